Imports ChartDirector.Internal
Imports System.IO.Ports
Imports System.Data.Sql

Partial Public Class PidSets
    Inherits System.Windows.Forms.Form


    Private Sub PidSets_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ThemeManager.ApplyTheme(Me)

            IsLoaded = False

            Dim osv = System.Environment.OSVersion.Version
            ' Scaling is skipped when the OS version is 6.1 or Menus.DisplayScale is True; for
            ' example, version 10.0 with DisplayScale False runs ScaleForm.
            If Not ((osv.Major = 6 And osv.Minor = 1) Or MainStartup.Menus.DisplayScale = True) Then
                FormScaler.ScaleForm(Me)
            End If

            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Me.Control1, Alarm11, Alarm22, FileName, Me.Tune, Me.DataLogSetup,
                         Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit, Me.SoftAlarms, Me.ProfileEditor, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, ReportSettingsTemp, Me.Tolerance, Me)

            ' When ControlMain is not loaded, the form gets only theming and scaling: no panels
            ' are hidden and nothing is read from the controller.
            If ControlMain.Isloaded = True Then
                ' Any nonzero channel number below 9 takes this path. Zero takes the branch below.
                ' Nine or more matches neither branch, so every group box keeps its designer
                ' visibility.
                If SetupInfoTemp.F4ChannelNumber <> 0 And
                    SetupInfoTemp.F4ChannelNumber < 9 Then

                    F4TPIDSetGrpBx.Visible = False
                    CasInnerGrpBx.Visible = False
                    CasOuterGrpBx.Visible = False
                    WELVIMEXCrossGrpBx.Visible = False
                    ZoneCmBx.Visible = False
                    ZoneLbl.Visible = False
                    PidSetActiveLbl.Visible = False
                    PIDActiveLbl.Visible = False

                    ' The divisor becomes a fixed-point format with as many decimals as the
                    ' divisor has zeros; for example, 100 gives "F2" (two decimals) and 1 gives
                    ' "F0". Any other divisor leaves DecString1 unchanged, and the same holds for
                    ' the second channel below.
                    Select Case ControlMain.F4Divisor1
                        Case 1
                            ControlMain.DecString1 = "F0"
                        Case 10
                            ControlMain.DecString1 = "F1"
                        Case 100
                            ControlMain.DecString1 = "F2"
                        Case 1000
                            ControlMain.DecString1 = "F3"
                    End Select
                    Select Case ControlMain.F4Divisor2
                        Case 1
                            ControlMain.DecString2 = "F0"
                        Case 10
                            ControlMain.DecString2 = "F1"
                        Case 100
                            ControlMain.DecString2 = "F2"
                        Case 1000
                            ControlMain.DecString2 = "F3"
                    End Select

                    ' The PID values are read before the displays are initialised, so the displays
                    ' show what was just read.
                    ReadPID1(ControlMain, ComPort, SetupInfoTemp)

                    InitF4Displays(ControlMain, ComPort, SetupInfoTemp, Me)

                End If
                If SetupInfoTemp.F4ChannelNumber = 0 Then

                    ' The WELVIMEX path hides the PID-set and cascade panels and reads four data blocks
                    ' and the cascade block, each with zone argument 0, before the matching
                    ' displays are initialised.
                    ZoneCmBx.Select()
                    PIDSet1GrpBx.Visible = False
                    PIDSet2GrpBx.Visible = False
                    CascadeGrpBx.Visible = False

                    CheckLoop(ControlMain, ComPort, SetupInfoTemp, Me)

                    ReadWELVIMEXData1(ControlMain, ComPort, SetupInfoTemp, 0)
                    ReadWELVIMEXData2(ControlMain, ComPort, SetupInfoTemp, 0)
                    ReadWELVIMEXData3(ControlMain, ComPort, SetupInfoTemp, 0)
                    ReadWELVIMEXData4(ControlMain, ComPort, SetupInfoTemp, 0)

                    InitWELVIMEXDisplays(ControlMain, ComPort, SetupInfoTemp, Me)

                    ReadCasWELVIMEXData1(ControlMain, ComPort, SetupInfoTemp, 0)

                    InitWELVIMEXCascadeDisplays(ControlMain, ComPort, SetupInfoTemp, Me)

                    InitCrossoverDisplays(ControlMain, ComPort, SetupInfoTemp, Me)

                    ' Setting -1 first makes the change to 0 a real index change, so any
                    ' SelectedIndexChanged handler runs for the first zone even if index 0 was
                    ' already selected.
                    ZoneCmBx.SelectedIndex = -1
                    ZoneCmBx.SelectedIndex = 0
                End If

            End If

            IsLoaded = True


        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub
End Class
