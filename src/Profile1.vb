Option Strict Off

Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Data.OleDb
Imports System.Data.SqlClient.SqlException
Imports System.Text.RegularExpressions
Imports System.ComponentModel
Imports ChartDirector
Imports System.Net.NetworkInformation
Imports Microsoft.Office.Interop.Excel


''' <summary>
''' Two shared helpers that switch the main form's profile run controls as one block, so the
''' setpoint buttons, start/pause buttons, profile selector and eight toggles always share one
''' enabled state.
''' </summary>
Public Class ProfileControl

    ''' <summary>
    ''' Disables profiles
    ''' </summary>
    ''' <param name="ControlMain"></param>
    ''' <remarks></remarks> disables profiles controls if there is no profile running for stability
    Public Shared Sub Disable(ControlMain As Main1)

        ' Sets every control to False in one pass, so no single run control is left usable while
        ' the others are locked; a control added to the main form must also be added here and in
        ' Enable to keep both lists matched.
        ControlMain.SPBtn1.Enabled = False
        ControlMain.SPBtn2.Enabled = False
        ControlMain.SPBtn3.Enabled = False
        ControlMain.SPBtn4.Enabled = False
        ControlMain.ButtonPauseProfile.Enabled = False
        ControlMain.ButtonStartProfile.Enabled = False
        ControlMain.ProfileCmBx.Enabled = False
        ControlMain.Toggle1.Enabled = False
        ControlMain.Toggle2.Enabled = False
        ControlMain.Toggle3.Enabled = False
        ControlMain.Toggle4.Enabled = False
        ControlMain.Toggle5.Enabled = False
        ControlMain.Toggle6.Enabled = False
        ControlMain.Toggle7.Enabled = False
        ControlMain.Toggle8.Enabled = False

    End Sub
    ''' <summary>
    ''' Enables profiles
    ''' </summary>
    ''' <param name="ControlMain"></param>
    ''' <remarks></remarks> enables profiles controls if there is a profile running for stability purpose
    Public Shared Sub Enable(ControlMain As Main1)

        ' Mirrors Disable control for control, so calling Enable after Disable restores exactly
        ' the set that Disable locked.
        ControlMain.SPBtn1.Enabled = True
        ControlMain.SPBtn2.Enabled = True
        ControlMain.SPBtn3.Enabled = True
        ControlMain.SPBtn4.Enabled = True
        ControlMain.ButtonPauseProfile.Enabled = True
        ControlMain.ButtonStartProfile.Enabled = True
        ControlMain.ProfileCmBx.Enabled = True
        ControlMain.Toggle1.Enabled = True
        ControlMain.Toggle2.Enabled = True
        ControlMain.Toggle3.Enabled = True
        ControlMain.Toggle4.Enabled = True
        ControlMain.Toggle5.Enabled = True
        ControlMain.Toggle6.Enabled = True
        ControlMain.Toggle7.Enabled = True
        ControlMain.Toggle8.Enabled = True

    End Sub

End Class

''' <summary>
''' Holds one step of a profile. The numbered properties come in parallel sets: four per loop for
''' setpoints, guaranteed soak and end settings, and eight event outputs. Flags are stored as text
''' rather than Boolean, and the two indexed properties below turn them into Booleans.
''' </summary>
Public Class ProfileDataRow
    Public Property ProfileName As String = ""
    Public Property LogData As String = ""
    Public Property GuarSoakDev1 As Double = 0
    Public Property GuarSoakDev2 As Double = 0
    Public Property GuarSoakDev3 As Double = 0
    Public Property GuarSoakDev4 As Double = 0
    Public Property StepType As String = ""
    Public Property Hours As Integer = 0
    Public Property Minutes As Integer = 0
    Public Property Seconds As Integer = 0
    Public Property JumpStep As Integer = 0
    Public Property JumpCount As Integer = 0
    Public Property TargetSP1 As Double = 0
    Public Property TargetSP2 As Double = 0
    Public Property TargetSP3 As Double = 0
    Public Property TargetSP4 As Double = 0
    ''' <summary>
    ''' Soak and event flags start as "Off", so a newly created row reads as disabled through
    ''' IsGuarSoakEnabled and IsEventOn until a value is set.
    ''' </summary>
    Public Property GuarSoakEnab1 As String = "Off"
    Public Property GuarSoakEnab2 As String = "Off"
    Public Property GuarSoakEnab3 As String = "Off"
    Public Property GuarSoakEnab4 As String = "Off"
    Public Property EventOut1 As String = "Off"
    Public Property EventOut2 As String = "Off"
    Public Property EventOut3 As String = "Off"
    Public Property EventOut4 As String = "Off"
    Public Property EventOut5 As String = "Off"
    Public Property EventOut6 As String = "Off"
    Public Property EventOut7 As String = "Off"
    Public Property EventOut8 As String = "Off"
    Public Property EndStep1 As String = ""
    Public Property EndStep2 As String = ""
    Public Property EndStep3 As String = ""
    Public Property EndStep4 As String = ""
    Public Property EndF4SP1 As Integer = 0
    Public Property EndF4SP2 As Integer = 0
    ''' <summary>
    ''' Because this is the Default property, row(3) reads the same as row.IsEventOn(3).
    ''' </summary>
    Default Public ReadOnly Property IsEventOn(eventNumber As Integer) As Boolean
        Get
            ' The comparison ignores case, so "on", "On" and "ON" all count as on. Any other text,
            ' including "", counts as off. The chosen EventOut string must not be Nothing, or
            ' ToUpper throws before the comparison runs.
            Select Case eventNumber
                Case 1
                    Return EventOut1.ToUpper = "ON"
                Case 2
                    Return EventOut2.ToUpper = "ON"
                Case 3
                    Return EventOut3.ToUpper = "ON"
                Case 4
                    Return EventOut4.ToUpper = "ON"
                Case 5
                    Return EventOut5.ToUpper = "ON"
                Case 6
                    Return EventOut6.ToUpper = "ON"
                Case 7
                    Return EventOut7.ToUpper = "ON"
                Case 8
                    Return EventOut8.ToUpper = "ON"
                ' Numbers outside 1 to 8, such as 0 or 9, return False and do not throw, so
                ' callers can loop past the last output safely.
                Case Else
                    Return False
            End Select
        End Get
    End Property
    Public ReadOnly Property IsGuarSoakEnabled(loopNumber As Integer) As Boolean
        Get
            ' Uses the same case-insensitive "ON" test as IsEventOn, but there are only four
            ' loops. Loop numbers outside 1 to 4 return False.
            Select Case loopNumber
                Case 1
                    Return GuarSoakEnab1.ToUpper = "ON"
                Case 2
                    Return GuarSoakEnab2.ToUpper = "ON"
                Case 3
                    Return GuarSoakEnab3.ToUpper = "ON"
                Case 4
                    Return GuarSoakEnab4.ToUpper = "ON"
                Case Else
                    Return False
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Converts the step duration to whole minutes, rounding the seconds to the nearest minute.
    ''' </summary>
    Public ReadOnly Property TotalTimeInMinutes() As Integer
        Get
            ' With Hours=1, Minutes=29, Seconds=45, the result is 60+29+1 = 90; with Seconds=29 it
            ' is 89. Seconds are not range-checked, so Seconds=90 still adds only 1, and minutes
            ' above 59 are kept as they are.
            Return (Hours * 60) + Minutes + If(Seconds >= 30, 1, 0)
        End Get
    End Property
End Class

''' <summary>
''' Sets which per-loop groups the profile editor shows, based on the setup's process-value names or
''' zone settings.
''' </summary>
Public Class ProfileGroup
    ''' <summary>
    ''' Shows bar of specified pvs
    ''' </summary>
    ''' <param name="SetupInfoTemp"></param>
    ''' <param name="ProfileEditor"></param>
    ''' <param name="ControlMain"></param>
    ''' <remarks></remarks> used the implement visibility of the bars to user according to the installed pvs
    Public Shared Sub View(SetupInfoTemp As SetupInfo, ProfileEditor As ProfileEditor, ControlMain As Main1)

        Try


            ' Every group, end combo, wait combo and wait label is hidden first, so each call
            ' starts from the same state and only the items re-enabled below appear, whatever an
            ' earlier call showed.
            ProfileEditor.ControlGrpBx1.Visible = False
            ProfileEditor.ControlGrpBx2.Visible = False
            ProfileEditor.ControlGrpBx3.Visible = False
            ProfileEditor.ControlGrpBx4.Visible = False

            ProfileEditor.EndCmboBx1.Visible = False
            ProfileEditor.EndCmboBx2.Visible = False
            ProfileEditor.EndCmboBx3.Visible = False
            ProfileEditor.EndCmboBx4.Visible = False

            ProfileEditor.EndLbl1.Visible = False
            ProfileEditor.EndLbl2.Visible = False
            ProfileEditor.EndLbl3.Visible = False
            ProfileEditor.EndLbl4.Visible = False

            ProfileEditor.WaitCondCmboBx1.Visible = False
            ProfileEditor.WaitCondCmboBx2.Visible = False
            ProfileEditor.WaitCondCmboBx3.Visible = False
            ProfileEditor.WaitCondCmboBx4.Visible = False

            ProfileEditor.WaitLbl1.Visible = False
            ProfileEditor.WaitLbl2.Visible = False
            ProfileEditor.WaitLbl3.Visible = False
            ProfileEditor.WaitLbl4.Visible = False

            ProfileEditor.WaitValueLbl1.Visible = False
            ProfileEditor.WaitValueLbl2.Visible = False
            ProfileEditor.WaitValueLbl3.Visible = False
            ProfileEditor.WaitValueLbl4.Visible = False


            ' WaitValueLbl and WaitValueTxBx are only ever hidden in this method; no branch below
            ' shows them.
            ProfileEditor.WaitValueTxBx1.Visible = False
            ProfileEditor.WaitValueTxBx2.Visible = False
            ProfileEditor.WaitValueTxBx3.Visible = False
            ProfileEditor.WaitValueTxBx4.Visible = False
            ' F4ChannelNumber chooses one of three branches: 0 uses the PV names; 1 to 3, and any
            ' negative value, use the middle zone branch; 4 and above fall to the final Else.
            If SetupInfoTemp.F4ChannelNumber = 0 Then  'Make sure ONLY the support channels/groups have this value

                ' An empty or Nothing name leaves group 1 and its end and wait controls hidden.
                ' Each of the four PV blocks checks its own name independently, so PV2 can show
                ' while PV1 stays hidden.
                If SetupInfoTemp.PV1Name <> "" Then

                    ProfileEditor.ControlGrpBx1.Visible = True
                    ProfileEditor.EndCmboBx1.Visible = True
                    ProfileEditor.EndLbl1.Visible = True

                    ProfileEditor.WaitCondCmboBx1.Visible = True
                    ProfileEditor.WaitLbl1.Visible = True

                    ' The group caption is replaced with the PV name, so the editor labels the box
                    ' with whatever name the setup defines.
                    ProfileEditor.ControlGrpBx1.Text = SetupInfoTemp.PV1Name

                End If

                ' The same pattern as PV1 applies to group 2; the groups are not required to be
                ' contiguous.
                If SetupInfoTemp.PV2Name <> "" Then

                    ProfileEditor.ControlGrpBx2.Visible = True
                    ProfileEditor.EndCmboBx2.Visible = True
                    ProfileEditor.EndLbl2.Visible = True

                    ProfileEditor.WaitCondCmboBx2.Visible = True
                    ProfileEditor.WaitLbl2.Visible = True

                    ProfileEditor.ControlGrpBx2.Text = SetupInfoTemp.PV2Name

                End If

                If SetupInfoTemp.PV3Name <> "" Then

                    ProfileEditor.ControlGrpBx3.Visible = True
                    ProfileEditor.EndCmboBx3.Visible = True
                    ProfileEditor.EndLbl3.Visible = True

                    ProfileEditor.WaitCondCmboBx3.Visible = True
                    ProfileEditor.WaitLbl3.Visible = True

                    ProfileEditor.ControlGrpBx3.Text = SetupInfoTemp.PV3Name

                End If

                If SetupInfoTemp.PV4Name <> "" Then

                    ProfileEditor.ControlGrpBx4.Visible = True
                    ProfileEditor.EndCmboBx4.Visible = True
                    ProfileEditor.EndLbl4.Visible = True

                    ProfileEditor.WaitCondCmboBx4.Visible = True
                    ProfileEditor.WaitLbl4.Visible = True

                    ProfileEditor.ControlGrpBx4.Text = SetupInfoTemp.PV4Name

                End If
            ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                'Make sure ONLY the channels which have a single F4 channel channel/group have this value
                If SetupInfoTemp.ZoneButton1 = "YES" Then

                    ' In the zone branches only ControlGrpBx visibility changes. The end and wait
                    ' controls stay hidden from the reset above, and the group captions keep
                    ' whatever text they had before.
                    Select Case SetupInfoTemp.ZoneLoopComboBox1
                        'One SP
                        Case 0

                            ProfileEditor.ControlGrpBx1.Visible = True

                            'Two SPs
                        Case 1

                            ProfileEditor.ControlGrpBx1.Visible = True

                            'Three SPs
                        Case 2

                    End Select

                End If

                If SetupInfoTemp.ZoneButton2 = "YES" Then

                    Select Case SetupInfoTemp.ZoneLoopComboBox2

                        'One SP
                        Case 0

                            ProfileEditor.ControlGrpBx2.Visible = True

                            'Two SPs
                        Case 1

                    End Select

                End If

                ' When zone 3 is selected with a setting of 0, the group shown is ControlGrpBx1,
                ' the same box zone 1 uses.
                If SetupInfoTemp.ZoneButton3 = "YES" Then


                    Select Case SetupInfoTemp.ZoneLoopComboBox3

                        Case 0

                            ProfileEditor.ControlGrpBx1.Visible = True

                            'Two SPs
                        Case 1

                    End Select

                End If

            Else

                ' For channel numbers of 4 and above, only zones 1 and 2 are examined. Zone 1
                ' shows group 1 for either of the two loop settings handled.
                If SetupInfoTemp.ZoneButton1 = "YES" Then

                    Select Case SetupInfoTemp.ZoneLoopComboBox1

                        Case 0

                            ProfileEditor.ControlGrpBx1.Visible = True

                            'Two SPs
                        Case 1

                            ProfileEditor.ControlGrpBx1.Visible = True

                    End Select

                End If

                If SetupInfoTemp.ZoneButton2 = "YES" Then

                    Select Case SetupInfoTemp.ZoneLoopComboBox2

                        'One SP
                        Case 0
                            ' A zone 2 setting of 0 shows its own group 2.
                            ProfileEditor.ControlGrpBx2.Visible = True
                        'Two SPs

                        Case 1
                            ' A zone 2 setting of 1 reveals group 1 instead, so when zone 1 is
                            ' also on, both zones resolve to the same box.
                            ProfileEditor.ControlGrpBx1.Visible = True




                    End Select
                End If
                'If Zone2 is there and Zone 1 is not installed then ,we are using ControlBox1 to show the group


            End If

        Catch
        End Try

    End Sub

End Class
