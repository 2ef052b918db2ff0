Imports System.IO.Ports
Imports Microsoft.VisualBasic.Devices
Imports System.Drawing

Partial Public Class SoftAlarms
    Inherits System.Windows.Forms.Form

#Region "FORMLOAD"
    ''' <summary>
    ''' Runs when the form first loads and fills it from SetupInfoTemp in a fixed order: apply the
    ''' theme, optionally scale, call SelectForm.Used, hide every alarm label and panel, show and
    ''' title only the panels the controller configuration marks active, and finally copy limits and
    ''' checkbox states into all eight panels. Every panel is hidden before any is shown, so each
    ''' branch below only has to switch boxes on.
    ''' </summary>
    Private Sub SoftAlarms_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        ' Everything runs inside one Try. If any step throws, the Catch ends the load
        ' with an error message, so every step after the failing one is skipped and those controls
        ' keep their designer values. For example, an exception while titling panels would leave
        ' all limit text boxes and checkboxes unfilled.
        Try

            ' The theme is applied before scaling and before the panels are hidden, so it reaches
            ' every control, including those that stay hidden.
            ThemeManager.ApplyTheme(Me)
            Dim os = Environment.OSVersion.Version
            ' VB evaluates And before Or, so this reads as (Major = 6 And Minor = 1) Or
            ' DisplayScale. FormScaler.ScaleForm runs only when the OS version is not 6.1 and
            ' DisplayScale is not True. For example, version 10.0 with DisplayScale False is
            ' scaled, while version 6.1, or any version with DisplayScale True, is left unscaled.
            ' And and Or do not short-circuit, so every comparison is evaluated.
            If Not (os.Major = 6 And os.Minor = 1 Or MainStartup.Menus.DisplayScale = True) Then
                FormScaler.ScaleForm(Me)
            End If

            ' Passes this form (Me) to SelectForm.Used along with the other form instances. The
            ' call comes after theming and scaling and before any alarm control is set.
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, Me, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            ' The eight high alarm labels are hidden here, and nothing later in this method makes
            ' them visible again.
            HighAlmLbl1.Visible = False
            HighAlmLbl2.Visible = False
            HighAlmLbl3.Visible = False
            HighAlmLbl4.Visible = False
            HighAlmLbl5.Visible = False
            HighAlmLbl6.Visible = False
            HighAlmLbl7.Visible = False
            HighAlmLbl8.Visible = False

            ' The low alarm labels are hidden the same way and also stay hidden for the rest of
            ' this method.
            LowAlmLbl1.Visible = False
            LowAlmLbl2.Visible = False
            LowAlmLbl3.Visible = False
            LowAlmLbl4.Visible = False
            LowAlmLbl5.Visible = False
            LowAlmLbl6.Visible = False
            LowAlmLbl7.Visible = False
            LowAlmLbl8.Visible = False

            ' All eight panels start hidden, and a panel appears only if a branch below sets it
            ' True. On the channel-number-0 path, any WELVIMEXConfig value not listed in the Select
            ' Case, such as "5" or an empty string, leaves every panel hidden.
            AlarmGrpBx1.Visible = False
            AlarmGrpBx2.Visible = False
            AlarmGrpBx3.Visible = False
            AlarmGrpBx4.Visible = False
            AlarmGrpBx5.Visible = False
            AlarmGrpBx6.Visible = False
            AlarmGrpBx7.Visible = False
            AlarmGrpBx8.Visible = False

            ' When F4ChannelNumber is zero, the layout comes from WELVIMEXConfig and the Loop flags.
            ' Any other value uses the eight ZoneButton flags, one per panel.
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                'F4 Controllers Input Types of F4 Controller NO Channal Number NOT Max31855 J,K,L etc
                Select Case SetupInfoTemp.WELVIMEXConfig

                    ' Cases "1" to "4" map one panel per loop: Loop N shows panel N, titled with
                    ' ZoneName N. The case value caps how many loops are checked, so "1" looks
                    ' only at Loop1.
                    Case "1"
                        If SetupInfoTemp.Loop1 = "YES" Then
                            AlarmGrpBx1.Visible = True
                            AlarmGrpBx1.Text = SetupInfoTemp.ZoneName1
                        End If

                    ' With "2", Loop1 and Loop2 are checked independently, so Loop2 "YES" alone
                    ' shows panel 2 without panel 1.
                    Case "2"
                        If SetupInfoTemp.Loop1 = "YES" Then
                            AlarmGrpBx1.Visible = True
                            AlarmGrpBx1.Text = SetupInfoTemp.ZoneName1
                        End If

                        If SetupInfoTemp.Loop2 = "YES" Then
                            AlarmGrpBx2.Visible = True
                            AlarmGrpBx2.Text = SetupInfoTemp.ZoneName2
                        End If

                    Case "3"
                        If SetupInfoTemp.Loop1 = "YES" Then
                            AlarmGrpBx1.Visible = True
                            AlarmGrpBx1.Text = SetupInfoTemp.ZoneName1
                        End If

                        If SetupInfoTemp.Loop2 = "YES" Then
                            AlarmGrpBx2.Visible = True
                            AlarmGrpBx2.Text = SetupInfoTemp.ZoneName2
                        End If

                        If SetupInfoTemp.Loop3 = "YES" Then
                            AlarmGrpBx3.Visible = True
                            AlarmGrpBx3.Text = SetupInfoTemp.ZoneName3
                        End If

                    ' With "4", all four loops each drive their own panel, and panels 5 to 8 stay
                    ' hidden.
                    Case "4"
                        If SetupInfoTemp.Loop1 = "YES" Then
                            AlarmGrpBx1.Visible = True
                            AlarmGrpBx1.Text = SetupInfoTemp.ZoneName1
                        End If

                        If SetupInfoTemp.Loop2 = "YES" Then
                            AlarmGrpBx2.Visible = True
                            AlarmGrpBx2.Text = SetupInfoTemp.ZoneName2
                        End If

                        If SetupInfoTemp.Loop3 = "YES" Then
                            AlarmGrpBx3.Visible = True
                            AlarmGrpBx3.Text = SetupInfoTemp.ZoneName3
                        End If

                        If SetupInfoTemp.Loop4 = "YES" Then
                            AlarmGrpBx4.Visible = True
                            AlarmGrpBx4.Text = SetupInfoTemp.ZoneName4
                        End If

                    ' From "6" on, Loop1 alone shows two panels, 1 and 2, and later loops shift up
                    ' by one panel. With "6", panel 2 takes ZoneName2 even though no Loop2 flag is
                    ' checked.
                    Case "6"
                        If SetupInfoTemp.Loop1 = "YES" Then
                            AlarmGrpBx1.Visible = True
                            AlarmGrpBx1.Text = SetupInfoTemp.ZoneName1

                            AlarmGrpBx2.Visible = True
                            AlarmGrpBx2.Text = SetupInfoTemp.ZoneName2

                        End If

                    ' With "7", Loop1 shows panels 1 and 2 and Loop2 shows panel 3. If Loop2 is
                    ' "YES" but Loop1 is not, only panel 3 appears.
                    Case "7"
                        If SetupInfoTemp.Loop1 = "YES" Then
                            AlarmGrpBx1.Visible = True
                            AlarmGrpBx1.Text = SetupInfoTemp.ZoneName1

                            AlarmGrpBx2.Visible = True
                            AlarmGrpBx2.Text = SetupInfoTemp.ZoneName2
                        End If

                        If SetupInfoTemp.Loop2 = "YES" Then
                            AlarmGrpBx3.Visible = True
                            AlarmGrpBx3.Text = SetupInfoTemp.ZoneName3
                        End If

                    ' "8" repeats the "7" layout and adds Loop3, which drives panel 4.
                    Case "8"

                        If SetupInfoTemp.Loop1 = "YES" Then
                            AlarmGrpBx1.Visible = True
                            AlarmGrpBx1.Text = SetupInfoTemp.ZoneName1

                            AlarmGrpBx2.Visible = True
                            AlarmGrpBx2.Text = SetupInfoTemp.ZoneName2
                        End If

                        If SetupInfoTemp.Loop2 = "YES" Then
                            AlarmGrpBx3.Visible = True
                            AlarmGrpBx3.Text = SetupInfoTemp.ZoneName3
                        End If

                        If SetupInfoTemp.Loop3 = "YES" Then
                            AlarmGrpBx4.Visible = True
                            AlarmGrpBx4.Text = SetupInfoTemp.ZoneName4
                        End If

                    ' "9" extends "8" with Loop4 driving panel 5, so all four loops set to "YES"
                    ' shows panels 1 to 5.
                    Case "9"
                        If SetupInfoTemp.Loop1 = "YES" Then
                            AlarmGrpBx1.Visible = True
                            AlarmGrpBx1.Text = SetupInfoTemp.ZoneName1

                            AlarmGrpBx2.Visible = True
                            AlarmGrpBx2.Text = SetupInfoTemp.ZoneName2
                        End If

                        If SetupInfoTemp.Loop2 = "YES" Then
                            AlarmGrpBx3.Visible = True
                            AlarmGrpBx3.Text = SetupInfoTemp.ZoneName3
                        End If

                        If SetupInfoTemp.Loop3 = "YES" Then
                            AlarmGrpBx4.Visible = True
                            AlarmGrpBx4.Text = SetupInfoTemp.ZoneName4
                        End If

                        If SetupInfoTemp.Loop4 = "YES" Then
                            AlarmGrpBx5.Visible = True
                            AlarmGrpBx5.Text = SetupInfoTemp.ZoneName5
                        End If

                    ' In "A", Loop1 and Loop2 each show a pair of panels: Loop1 shows panels 1 and
                    ' 2, and Loop2 shows panels 3 and 4.
                    Case "A"
                        If SetupInfoTemp.Loop1 = "YES" Then
                            AlarmGrpBx1.Visible = True
                            AlarmGrpBx1.Text = SetupInfoTemp.ZoneName1

                            AlarmGrpBx2.Visible = True
                            AlarmGrpBx2.Text = SetupInfoTemp.ZoneName2
                        End If

                        If SetupInfoTemp.Loop2 = "YES" Then
                            AlarmGrpBx3.Visible = True
                            AlarmGrpBx3.Text = SetupInfoTemp.ZoneName3

                            AlarmGrpBx4.Visible = True
                            AlarmGrpBx4.Text = SetupInfoTemp.ZoneName4
                        End If


                    ' "B" keeps the "A" pairs and adds Loop3, which drives panel 5. For example,
                    ' Loop1 and Loop3 "YES" with Loop2 "NO" shows panels 1, 2 and 5 and leaves 3
                    ' and 4 hidden.
                    Case "B"
                        If SetupInfoTemp.Loop1 = "YES" Then
                            AlarmGrpBx1.Visible = True
                            AlarmGrpBx1.Text = SetupInfoTemp.ZoneName1

                            AlarmGrpBx2.Visible = True
                            AlarmGrpBx2.Text = SetupInfoTemp.ZoneName2
                        End If

                        If SetupInfoTemp.Loop2 = "YES" Then
                            AlarmGrpBx3.Visible = True
                            AlarmGrpBx3.Text = SetupInfoTemp.ZoneName3

                            AlarmGrpBx4.Visible = True
                            AlarmGrpBx4.Text = SetupInfoTemp.ZoneName4
                        End If

                        If SetupInfoTemp.Loop3 = "YES" Then
                            AlarmGrpBx5.Visible = True
                            AlarmGrpBx5.Text = SetupInfoTemp.ZoneName5
                        End If


                    ' "C" is the widest layout on this path: pairs for Loop1 and Loop2, then Loop3
                    ' drives panel 5 and Loop4 drives panel 6. Panels 7 and 8 are never shown when
                    ' F4ChannelNumber is 0.
                    Case "C"
                        If SetupInfoTemp.Loop1 = "YES" Then
                            AlarmGrpBx1.Visible = True
                            AlarmGrpBx1.Text = SetupInfoTemp.ZoneName1

                            AlarmGrpBx2.Visible = True
                            AlarmGrpBx2.Text = SetupInfoTemp.ZoneName2
                        End If

                        If SetupInfoTemp.Loop2 = "YES" Then

                            AlarmGrpBx3.Visible = True
                            AlarmGrpBx3.Text = SetupInfoTemp.ZoneName3

                            AlarmGrpBx4.Visible = True
                            AlarmGrpBx4.Text = SetupInfoTemp.ZoneName4
                        End If

                        If SetupInfoTemp.Loop3 = "YES" Then
                            AlarmGrpBx5.Visible = True
                            AlarmGrpBx5.Text = SetupInfoTemp.ZoneName5
                        End If

                        If SetupInfoTemp.Loop4 = "YES" Then

                            AlarmGrpBx6.Visible = True
                            AlarmGrpBx6.Text = SetupInfoTemp.ZoneName6
                        End If
                End Select
                '***************************************************
            Else
                ' F4 Controllers Input Types of F4 Controller YES Channal Number ShowS Max31855 J,K,L etc

                If SetupInfoTemp.ZoneButton1 = "YES" Then
                    ' On this path each ZoneButtonN drives panel N directly, so any mix of the
                    ' eight panels can appear. For example, ZoneButton2 and ZoneButton7 set to
                    ' "YES" shows only panels 2 and 7. The title is set only when the panel is
                    ' shown.
                    AlarmGrpBx1.Visible = True
                    AlarmGrpBx1.Text = SetupInfoTemp.ZoneName1
                Else
                    ' The Else branch keeps the panel hidden, matching the state set before the
                    ' branch.
                    AlarmGrpBx1.Visible = False
                End If

                If SetupInfoTemp.ZoneButton2 = "YES" Then
                    AlarmGrpBx2.Visible = True
                    AlarmGrpBx2.Text = SetupInfoTemp.ZoneName2
                Else
                    AlarmGrpBx2.Visible = False
                End If

                If SetupInfoTemp.ZoneButton3 = "YES" Then
                    AlarmGrpBx3.Visible = True
                    AlarmGrpBx3.Text = SetupInfoTemp.ZoneName3
                Else
                    AlarmGrpBx3.Visible = False
                End If

                If SetupInfoTemp.ZoneButton4 = "YES" Then
                    AlarmGrpBx4.Visible = True
                    AlarmGrpBx4.Text = SetupInfoTemp.ZoneName4
                Else
                    AlarmGrpBx4.Visible = False
                End If

                If SetupInfoTemp.ZoneButton5 = "YES" Then
                    AlarmGrpBx5.Visible = True
                    AlarmGrpBx5.Text = SetupInfoTemp.ZoneName5
                Else
                    AlarmGrpBx5.Visible = False
                End If

                If SetupInfoTemp.ZoneButton6 = "YES" Then
                    AlarmGrpBx6.Visible = True
                    AlarmGrpBx6.Text = SetupInfoTemp.ZoneName6
                Else
                    AlarmGrpBx6.Visible = False
                End If

                If SetupInfoTemp.ZoneButton7 = "YES" Then
                    AlarmGrpBx7.Visible = True
                    AlarmGrpBx7.Text = SetupInfoTemp.ZoneName7
                Else
                    AlarmGrpBx7.Visible = False
                End If

                If SetupInfoTemp.ZoneButton8 = "YES" Then
                    AlarmGrpBx8.Visible = True
                    AlarmGrpBx8.Text = SetupInfoTemp.ZoneName8
                Else
                    AlarmGrpBx8.Visible = False
                End If
            End If
            '***************************************************

            HighAlmValue1.Text = SetupInfoTemp.AlarmHigh1
            ' Limits are copied into all eight panels, including hidden ones, so a panel that is
            ' not shown still holds its stored high and low values.
            HighAlmValue2.Text = SetupInfoTemp.AlarmHigh2
            HighAlmValue3.Text = SetupInfoTemp.AlarmHigh3
            HighAlmValue4.Text = SetupInfoTemp.AlarmHigh4
            HighAlmValue5.Text = SetupInfoTemp.AlarmHigh5
            HighAlmValue6.Text = SetupInfoTemp.AlarmHigh6
            HighAlmValue7.Text = SetupInfoTemp.AlarmHigh7
            HighAlmValue8.Text = SetupInfoTemp.AlarmHigh8
            LowAlmValue1.Text = SetupInfoTemp.AlarmLow1
            LowAlmValue2.Text = SetupInfoTemp.AlarmLow2
            LowAlmValue3.Text = SetupInfoTemp.AlarmLow3
            LowAlmValue4.Text = SetupInfoTemp.AlarmLow4
            LowAlmValue5.Text = SetupInfoTemp.AlarmLow5
            LowAlmValue6.Text = SetupInfoTemp.AlarmLow6
            LowAlmValue7.Text = SetupInfoTemp.AlarmLow7
            LowAlmValue8.Text = SetupInfoTemp.AlarmLow8

            ' Check states are loaded for all eight zones regardless of panel visibility. The
            ' high, low and audible boxes for a zone are each set on their own.
            HighAlarmCkBx1.Checked = SetupInfoTemp.AlarmHighCkBx1
            HighAlarmCkBx2.Checked = SetupInfoTemp.AlarmHighCkBx2
            HighAlarmCkBx3.Checked = SetupInfoTemp.AlarmHighCkBx3
            HighAlarmCkBx4.Checked = SetupInfoTemp.AlarmHighCkBx4
            HighAlarmCkBx5.Checked = SetupInfoTemp.AlarmHighCkBx5
            HighAlarmCkBx6.Checked = SetupInfoTemp.AlarmHighCkBx6
            HighAlarmCkBx7.Checked = SetupInfoTemp.AlarmHighCkBx7
            HighAlarmCkBx8.Checked = SetupInfoTemp.AlarmHighCkBx8

            LowAlarmCkBx1.Checked = SetupInfoTemp.AlarmLowCkBx1
            LowAlarmCkBx2.Checked = SetupInfoTemp.AlarmLowCkBx2
            LowAlarmCkBx3.Checked = SetupInfoTemp.AlarmLowCkBx3
            LowAlarmCkBx4.Checked = SetupInfoTemp.AlarmLowCkBx4
            LowAlarmCkBx5.Checked = SetupInfoTemp.AlarmLowCkBx5
            LowAlarmCkBx6.Checked = SetupInfoTemp.AlarmLowCkBx6
            LowAlarmCkBx7.Checked = SetupInfoTemp.AlarmLowCkBx7
            LowAlarmCkBx8.Checked = SetupInfoTemp.AlarmLowCkBx8

            ' The audible checkboxes are set last. Because of the shared Try, an exception in any
            ' earlier assignment leaves them at their designer values.
            AudibleCkBx1.Checked = SetupInfoTemp.AudibleCkBx1
            AudibleCkBx2.Checked = SetupInfoTemp.AudibleCkBx2
            AudibleCkBx3.Checked = SetupInfoTemp.AudibleCkBx3
            AudibleCkBx4.Checked = SetupInfoTemp.AudibleCkBx4
            AudibleCkBx5.Checked = SetupInfoTemp.AudibleCkBx5
            AudibleCkBx6.Checked = SetupInfoTemp.AudibleCkBx6
            AudibleCkBx7.Checked = SetupInfoTemp.AudibleCkBx7
            AudibleCkBx8.Checked = SetupInfoTemp.AudibleCkBx8

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


End Class
