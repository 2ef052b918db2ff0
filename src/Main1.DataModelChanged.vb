Imports System.ComponentModel
Imports System.IO.Ports
Imports System.Net.WebRequestMethods
Imports System.Security.Permissions
Imports Profile.Utility.MainStartup
Imports System.Text.Json
Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Handles every property change from the controller's data model by switching on
    ''' e.PropertyName and reading the current value back from modbusProcessor.DataModel, not from
    ''' sender or e. Each case updates labels, the shared grids in MainStartup and the data store
    ''' through the WriteMCT4…ToStore helpers. Because it writes Windows Forms controls directly,
    ''' the event has to be raised on the UI thread.
    ''' </summary>
    Private Sub OnDataModelPropertyChanged(sender As Object, e As PropertyChangedEventArgs)
        ' Mono's data binding follows only <Property>Changed events, not PropertyChanged: the controls bound to the
        ' changed property (on this panel and its Control window) read it here, before the code below reads them.
        For Each bound In BindingContext(modbusProcessor.DataModel).Bindings.Cast(Of Binding).Concat(Me.Control.BindingContext(modbusProcessor.DataModel).Bindings.Cast(Of Binding))
            If bound.BindingMemberInfo.BindingField = e.PropertyName Then bound.ReadValue()
        Next
        ' This runs before the Select Case for every property name, so ZonePV1Formatted must
        ' already hold a string: LastIndexOf on Nothing would throw even when an unrelated
        ' property such as CyclesRemaining changed.
        Dim PVString As String = modbusProcessor.DataModel.ZonePV1Formatted
        ' The unit is whatever follows the last space. For "72.5 F" the space is at index 4, so
        ' PVUnit becomes "F". With no space, LastIndexOf returns -1 and Substring(0) keeps the
        ' whole string. PVUnit is later appended to the loop 3 limit value.
        Dim Lastindex As Integer = PVString.LastIndexOf(" ")
        Dim PVUnit As String = PVString.Substring(Lastindex + 1)
        Dim PVFormatting As String = ""
        ' InputScale is the number of decimal places, 0 to 3, mapped to a fixed-point format
        ' string. Any other value leaves PVFormatting empty, and ToString("") then falls back to
        ' the general numeric format.
        Select Case SetupInfoTemp.InputScale
            Case 0
                PVFormatting = "F0"
            Case 1
                PVFormatting = "F1"
            Case 2
                PVFormatting = "F2"
            Case 3
                PVFormatting = "F3"

        End Select
        Select Case e.PropertyName

            Case "Loop1ProcessVariable", "ZonePV1Formatted"
                ' Actualizar la UI2 con datos de la UI1
                Dim PVString1 As String = modbusProcessor.DataModel.ZonePV1Formatted
                ' The number is the text before the last space. Index 0 or -1 (no space) means the
                ' whole string is parsed as it stands.
                Dim Lastindex1 As Integer = PVString1.LastIndexOf(" ")
                Dim PVValue1 As Double
                If Lastindex1 > 0 Then
                    Dim PVNumber1 As String = PVString1.Substring(0, Lastindex1)

                    ' TryParse uses the current culture. With InputScale 1, "72.456 F" gives
                    ' 72.456, stored as "72.5". If parsing fails, the number text is kept
                    ' unformatted, so ZonePV1 never throws here.
                    If Double.TryParse(PVNumber1, PVValue1) Then
                        ZonePV1 = PVValue1.ToString(PVFormatting)
                    Else
                        ZonePV1 = PVString1.Substring(0, Lastindex1)
                    End If
                Else
                    If Double.TryParse(PVString1, PVValue1) Then
                        ZonePV1 = PVValue1.ToString(PVFormatting)
                    Else
                        ZonePV1 = PVString1
                    End If
                End If

                ' The grid cell is built from the Zone1Lbl and ZoneValue1 label texts, not from
                ' ZonePV1. The row at WELVIMEXRowNumber must already exist in WebGridView2, because no
                ' row check is made before indexing.
                MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV1").Value = Zone1Lbl.Text & "=" & ZoneValue1.Text
                WriteMCT4ZonePVToStore(1, ZonePV1)
            Case "Loop2ProcessVariable", "ZonePV2Formatted"
                ' Actualizar la UI2 con datos de la UI1
                Dim PVString2 As String = modbusProcessor.DataModel.ZonePV2Formatted
                ' Zone 2 is trimmed and reformatted exactly like zone 1 above.
                Dim Lastindex2 As Integer = PVString2.LastIndexOf(" ")
                Dim PVValue As Double
                If Lastindex2 > 0 Then
                    Dim PVstring3 As String = PVString2.Substring(0, Lastindex2)

                    If Double.TryParse(PVstring3, PVValue) Then
                        ZonePV2 = PVValue.ToString(PVFormatting)
                    Else
                        ZonePV2 = PVString2.Substring(0, Lastindex2)
                    End If
                Else
                    If Double.TryParse(PVString2, PVValue) Then
                        ZonePV2 = PVValue.ToString(PVFormatting)
                    Else
                        ZonePV2 = PVString2
                    End If
                End If
                MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV2").Value = Zone2Lbl.Text & "=" & ZoneValue2.Text
                WriteMCT4ZonePVToStore(2, ZonePV2)
                ' The limit display follows zone 2 only when the limit option is on and MCT4Config
                ' is 0. Configurations 1 and 2 take it from zone 3 instead, and the Loop2/Loop3
                ' status cases below use the same split.
                If SetupInfoTemp.MCTLimit = True And SetupInfoTemp.MCT4Config = 0 AndAlso IsNumeric(ZonePV2) Then
                    Dim ZonePV2Formatted As String
                    If SetupInfoTemp.InputScale = 0 Then
                        ' ZonePV2 holds the text formatted just above. Subtracting 1999 converts
                        ' it to a number, and the result is parsed back to Decimal, rounded and
                        ' formatted. For example, "2071" gives 72, written as "72". No scaling
                        ' division is applied for zone 2, unlike zone 3.
                        ZonePV2 = ZonePV2 - 1999
                        ZonePV2Formatted = Math.Round(Decimal.Parse(ZonePV2), 0).ToString("F0")
                        WriteMCT4LimitToStore(ZonePV2Formatted)
                        Limit.LimitTemp1.Text = ZonePV2Formatted
                        LimitValue1.Text = ZonePV2Formatted
                    ElseIf SetupInfoTemp.InputScale = 1 Then
                        ZonePV2 = ZonePV2 - 1999
                        ' With InputScale 1, "2071.4" minus 1999 is 72.4, rounded to one place and
                        ' shown as "72.4". The same value goes to the store and to both limit
                        ' labels.
                        ZonePV2Formatted = Math.Round(Decimal.Parse(ZonePV2), 1).ToString("F1") ' Formatear el valor de la variable a una cadena con un decimal
                        WriteMCT4LimitToStore(ZonePV2Formatted)
                        Limit.LimitTemp1.Text = ZonePV2Formatted
                        LimitValue1.Text = ZonePV2Formatted
                    ElseIf SetupInfoTemp.InputScale = 2 Then
                        ZonePV2 = ZonePV2 - 1999
                        ZonePV2Formatted = Math.Round(Decimal.Parse(ZonePV2), 2).ToString("F2")
                        WriteMCT4LimitToStore(ZonePV2Formatted)
                        Limit.LimitTemp1.Text = ZonePV2Formatted
                        LimitValue1.Text = ZonePV2Formatted
                    ElseIf SetupInfoTemp.InputScale = 3 Then
                        ZonePV2 = ZonePV2 - 1999
                        ZonePV2Formatted = Math.Round(Decimal.Parse(ZonePV2), 3).ToString("F3")
                        WriteMCT4LimitToStore(ZonePV2Formatted)
                        Limit.LimitTemp1.Text = ZonePV2Formatted
                        LimitValue1.Text = ZonePV2Formatted
                    End If
                Else
                    ' Outside this limit configuration, or when zone 2 is not numeric, both limit
                    ' labels show zone 2 exactly as formatted, without the offset. The store is not
                    ' written in this path.
                    Limit.LimitTemp1.Text = ZonePV2
                    LimitValue1.Text = ZonePV2
                End If

            Case "Loop3ProcessVariable", "ZonePV3Formatted"
                ' Actualizar la UI2 con datos de la UI1
                Dim PVString3 As String = modbusProcessor.DataModel.ZonePV3Formatted
                Dim Lastindex3 As Integer = PVString3.LastIndexOf(" ")
                Dim PVUnit3 As String = PVString3.Substring(Lastindex3 + 1)
                ' Unlike zones 1 and 2, zone 3 keeps the raw number text and does not reformat it
                ' with PVFormatting before the offset arithmetic below.
                If Lastindex3 > 0 Then
                    ZonePV3 = PVString3.Substring(0, Lastindex3)
                Else
                    ZonePV3 = PVString3
                End If
                WriteMCT4ZonePVToStore(3, ZonePV3)
                ' Limit mode with MCT4Config 1 or 2 takes the limit value from zone 3.
                If SetupInfoTemp.MCTLimit = True And (SetupInfoTemp.MCT4Config = 1 Or SetupInfoTemp.MCT4Config = 2) AndAlso IsNumeric(ZonePV3) Then
                    Dim ZonePV3Formatted As String
                    If SetupInfoTemp.InputScale = 0 Then
                        ' The value is offset by 19999 and then divided by 10 to the power
                        ' InputScale. Example with InputScale 1: "20724" minus 19999 is 725,
                        ' divided by 10 gives 72.5, shown as "72.5" followed by the zone 1 unit.
                        ZonePV3 = ZonePV3 - 19999
                        ZonePV3Formatted = Math.Round(CDec(ZonePV3), 0).ToString("F0")
                        WriteMCT4LimitToStore(ZonePV3Formatted)
                        Limit.LimitTemp1.Text = ZonePV3Formatted & " " & PVUnit
                        LimitValue1.Text = ZonePV3Formatted & " " & PVUnit
                    ElseIf SetupInfoTemp.InputScale = 1 Then
                        ZonePV3 = ZonePV3 - 19999
                        ZonePV3Formatted = Math.Round(CDec(ZonePV3 / 10), 1).ToString("F1") ' Formatear el valor de la variable a una cadena con un decimal
                        Limit.LimitTemp1.Text = ZonePV3Formatted & " " & PVUnit
                        WriteMCT4LimitToStore(ZonePV3Formatted)
                        LimitValue1.Text = ZonePV3Formatted & " " & PVUnit
                    ElseIf SetupInfoTemp.InputScale = 2 Then
                        ZonePV3 = ZonePV3 - 19999
                        ZonePV3Formatted = Math.Round(CDec(ZonePV3 / 100), 2).ToString("F2")
                        WriteMCT4LimitToStore(ZonePV3Formatted)
                        Limit.LimitTemp1.Text = ZonePV3Formatted & " " & PVUnit
                        LimitValue1.Text = ZonePV3Formatted & " " & PVUnit
                    ElseIf SetupInfoTemp.InputScale = 3 Then
                        ZonePV3 = ZonePV3 - 19999
                        ' With InputScale 3, "92499" minus 19999 is 72500, divided by 1000 gives
                        ' 72.5, formatted as "72.500".
                        ZonePV3Formatted = Math.Round(CDec(ZonePV3 / 1000), 3).ToString("F3")
                        WriteMCT4LimitToStore(ZonePV3Formatted)
                        Limit.LimitTemp1.Text = ZonePV3Formatted & " " & PVUnit
                        LimitValue1.Text = ZonePV3Formatted & " " & PVUnit
                    End If
                Else
                    ' Outside limit mode, or when zone 3 is not numeric, the full zone 3 string,
                    ' unit included, goes to both labels, and no limit value is written to the store.
                    Limit.LimitTemp1.Text = PVString3
                    LimitValue1.Text = PVString3
                End If

            Case "ProgramName"
                ' The combo box keeps the active program name in slot 0, replacing it rather than
                ' adding entries, so it holds at most one name set by this code.
                If Me.ProfileCmBx.Items.Count > 0 Then
                    Me.ProfileCmBx.Items(0) = modbusProcessor.DataModel.ProgramName
                    Me.ProfileCmBx.SelectedIndex = 0
                Else
                    Me.ProfileCmBx.Items.Add(modbusProcessor.DataModel.ProgramName)
                    Me.ProfileCmBx.SelectedIndex = 0
                End If

                ' The count check only rules out an empty grid. WELVIMEXRowNumber must still be a valid
                ' row index in DataGridView1.
                If MainStartup.DataGridView1.Rows.Count > 0 Then
                    MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("ActiveProfile").Value = modbusProcessor.DataModel.ProgramName
                End If


                ' Actualizar la UI2 con datos de la UI1
                WriteMCT4ProfileToStore()

            Case "CyclesRemaining"

                If MainStartup.DataGridView1.Rows.Count > 0 Then
                    ' The jump counter is shown only while more than one cycle remains. A count of
                    ' 1 or 0 hides it. Nothing is shown when DataGridView1 is empty, because the
                    ' check sits inside the grid guard.
                    If modbusProcessor.DataModel.CyclesRemaining > 1 Then
                        JumpLbl.Visible = True

                        JumpLbl.Text = "Jump Cycles" & vbCrLf & "Left: " & modbusProcessor.DataModel.CyclesRemaining.ToString ' Convertir a cadena
                    Else
                        JumpLbl.Visible = False

                    End If

                End If

            Case "CurrentStep"

                ' Actualizar la UI2 con datos de la UI1
                If MainStartup.DataGridView1.Rows.Count > 0 Then

                    MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("StepNumber").Value = modbusProcessor.DataModel.CurrentStep

                End If
                ' Actualizar la UI2 con datos de la UI1
                WriteMCT4ProfileToStore()

            Case "TimeRemaining"

                ' Actualizar la UI2 con datos de la UI1
                If MainStartup.DataGridView1.Rows.Count > 0 Then
                    ' TotalTime is always set to "NA"; the TimeRemaining value itself is never
                    ' read.
                    MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("TotalTime").Value = "NA"

                End If

            Case "StepTimeRemaining"

                ' Actualizar la UI2 con datos de la UI1
                If MainStartup.DataGridView1.Rows.Count > 0 Then

                    ' Step time is written without formatting and is not saved to the store,
                    ' unlike the step number.
                    MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("StepTime").Value = modbusProcessor.DataModel.StepTimeRemaining

                End If


            Case "ProgramStatus"
                ' Actualizar la UI2 con datos de la UI1
                If MainStartup.DataGridView1.Rows.Count > 0 Then
                    ' The raw status text goes to the grid. Only "Completed", "Paused" and
                    ' "Running" change the label colour, and only "Running" also sets its text.
                    ' Any other status leaves the label as it was.
                    MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("ProfileStatus").Value = modbusProcessor.DataModel.ProgramStatus
                    If modbusProcessor.DataModel.ProgramStatus = "Completed" Then
                        ProfileStatusValue1.BackColor = Color.White
                    End If
                    If modbusProcessor.DataModel.ProgramStatus = "Paused" Then
                        ProfileStatusValue1.BackColor = Color.Yellow
                    End If
                    If modbusProcessor.DataModel.ProgramStatus = "Running" Then
                        ProfileStatusValue1.BackColor = Color.Lime
                        ProfileStatusValue1.Text = "Running"
                    End If
                End If
                ' Actualizar la UI2 con datos de la UI1
                WriteMCT4ProfileToStore()
            Case "ProgramOperationalStatus"
                ' Actualizar la UI2 con datos de la UI1
                If MainStartup.DataGridView1.Rows.Count > 0 Then
                    ' The operational status ("Ramp", "Soak" and so on) is written to the
                    ' CurrentStep column, while the step number goes to StepNumber in the
                    ' CurrentStep case above.
                    MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("CurrentStep").Value = modbusProcessor.DataModel.ProgramOperationalStatus
                    If modbusProcessor.DataModel.ProgramOperationalStatus = "Ramp" Then
                        ' For ramps, MCT4RampUnit 0 to 3 selects the time-label caption. For
                        ' soaks, MCT4DwellUnit only 0 and 1 are handled. Out-of-range units, or
                        ' any other status, leave TimeLbl unchanged.
                        If SetupInfoTemp.MCT4RampUnit = 0 Then
                            TimeLbl.Text = "HH:MM"
                        ElseIf SetupInfoTemp.MCT4RampUnit = 1 Then
                            TimeLbl.Text = "MM:SS"

                        ElseIf SetupInfoTemp.MCT4RampUnit = 2 Then
                            TimeLbl.Text = "Units/Min"
                        ElseIf SetupInfoTemp.MCT4RampUnit = 3 Then
                            TimeLbl.Text = "Units/Hr"
                        End If
                    End If
                    If modbusProcessor.DataModel.ProgramOperationalStatus = "Soak" Then
                        If SetupInfoTemp.MCT4DwellUnit = 0 Then
                            TimeLbl.Text = "HH:MM"
                        ElseIf SetupInfoTemp.MCT4DwellUnit = 1 Then
                            TimeLbl.Text = "MM:SS"

                        End If
                    End If
                End If

                ' Actualizar la UI2 con datos de la UI1
                WriteMCT4ProfileToStore()
            Case "Loop2OperationalStatusRegister"
                ' Actualizar la UI2 con datos de la UI1
                If MainStartup.DataGridView1.Rows.Count > 0 Then

                    ' The limit status comes from loop 2 under the same condition that makes zone
                    ' 2 drive the limit value. Exactly "Alarm" turns both labels red; anything
                    ' else, empty text included, turns them green.
                    If SetupInfoTemp.MCTLimit = True And SetupInfoTemp.MCT4Config = 0 Then
                        Limit.LimitStatusLbl1.Text = modbusProcessor.DataModel.Loop2OperationalStatus
                        LimitStatus1.Text = modbusProcessor.DataModel.Loop2OperationalStatus
                        If Limit.LimitStatusLbl1.Text = "Alarm" Then

                            Limit.LimitStatusLbl1.BackColor = Color.Red
                            LimitStatus1.BackColor = Color.Red
                        Else
                            Limit.LimitStatusLbl1.BackColor = Color.Green
                            LimitStatus1.BackColor = Color.Green

                        End If
                    End If
                End If
            Case "Loop3OperationalStatusRegister"
                ' Actualizar la UI2 con datos de la UI1
                If MainStartup.DataGridView1.Rows.Count > 0 Then

                    ' Loop 3 drives the limit status for MCT4Config 1 or 2, mirroring the zone 3
                    ' limit value case.
                    If SetupInfoTemp.MCTLimit = True And (SetupInfoTemp.MCT4Config = 1 Or SetupInfoTemp.MCT4Config = 2) Then
                        Limit.LimitStatusLbl1.Text = modbusProcessor.DataModel.Loop3OperationalStatus
                        LimitStatus1.Text = modbusProcessor.DataModel.Loop3OperationalStatus
                        If Limit.LimitStatusLbl1.Text = "Alarm" Then
                            Limit.LimitStatusLbl1.BackColor = Color.Red
                            LimitStatus1.BackColor = Color.Red

                        Else
                            Limit.LimitStatusLbl1.BackColor = Color.Green
                            LimitStatus1.BackColor = Color.Green

                        End If
                    End If
                End If

            Case "AlarmStatus"


                If MainStartup.DataGridView1.Rows.Count > 0 Then

                    ' The alarm cell always gets white text. Only the exact string "Safe" gives a
                    ' green background; every other value, including an empty one, gives red.
                    MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("AlarmState").Value = modbusProcessor.DataModel.AlarmStatus
                    MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("AlarmState").Style.ForeColor = Color.White
                    If modbusProcessor.DataModel.AlarmStatus = "Safe" Then

                        MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("AlarmState").Style.BackColor = Color.Green
                    Else
                        MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("AlarmState").Style.BackColor = Color.Red

                    End If

                End If

            Case "Alarm1SetpointFormatted", "Alarm2Setpoint", "Alarm8SetpointFormatted"
                ' All three names read Alarm8Setpoint into a local string.
                Dim Setpoint As String = CStr(modbusProcessor.DataModel.Alarm8Setpoint)

            Case "ManualStatusRegister"

                ' The manual status register value is only stored in ManualStatus; no control or
                ' grid cell is touched here.
                ManualStatus = modbusProcessor.DataModel.ManualStatusRegister

                ' Actualizar la UI2 con datos de la UI1


            Case "Loop1InputUnits"
                SetupInfoTemp.Unit1 = modbusProcessor.DataModel.Loop1InputUnits

            Case "Loop2InputUnits"
                SetupInfoTemp.Unit2 = modbusProcessor.DataModel.Loop2InputUnits

            Case "Loop3InputUnits"
                ' In limit mode, Unit3 is taken from loop 1's input units rather than loop 3's.
                If SetupInfoTemp.MCTLimit = True Then
                    SetupInfoTemp.Unit3 = modbusProcessor.DataModel.Loop1InputUnits
                Else
                    SetupInfoTemp.Unit3 = modbusProcessor.DataModel.Loop3InputUnits
                End If

            Case "Loop4InputUnits"
                SetupInfoTemp.Unit4 = modbusProcessor.DataModel.Loop4InputUnits

            Case "Loop5InputUnits"
                SetupInfoTemp.Unit5 = modbusProcessor.DataModel.Loop5InputUnits

            Case "Loop6InputUnits"
                SetupInfoTemp.Unit6 = modbusProcessor.DataModel.Loop6InputUnits

            Case "Loop7InputUnits"
                SetupInfoTemp.Unit7 = modbusProcessor.DataModel.Loop7InputUnits

            Case "Loop8InputUnits"
                SetupInfoTemp.Unit8 = modbusProcessor.DataModel.Loop8InputUnits

            Case "Loop1PercentOutputFormatted"
                Dim output1 As Double
                ' The percent output is divided by 100 before display. A raw 7550 gives 75.5,
                ' shown as "75.5%" in the default Double format. The store write then saves all
                ' PID values, not just this one.
                output1 = modbusProcessor.DataModel.Loop1PercentOutput / 100

                PIDHeatValue1.Text = output1.ToString() & "%"
                ' Actualizar la UI2 con datos de la UI1
                WriteMCT4AllPIDToStore()

            ' The TSP1 cell combines the TargetSPLbl1 caption with SPValue1's text, the same value
            ' label that the Loop1SetpointFormatted case below reads for SP1.
            Case "Loop1TargetSetpointFormatted"
                ' Actualizar la UI2 con datos de la UI1

                MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("TSP1").Value = TargetSPLbl1.Text & "=" & SPValue1.Text
                WriteMCT4AllPIDToStore()

            ' Likewise, TSP2 and SP2 both take their value from SPValue2.
            Case "Loop2TargetSetpointFormatted"
                ' Actualizar la UI2 con datos de la UI1

                MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("TSP2").Value = TargetSPLbl2.Text & "=" & SPValue2.Text
                WriteMCT4AllPIDToStore()
            Case "Loop1SetpointFormatted"
                ' Actualizar la UI2 con datos de la UI1

                MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("SP1").Value = SPLbl1.Text & "=" & SPValue1.Text
                WriteMCT4AllPIDToStore()

            Case "Loop2SetpointFormatted"
                ' Actualizar la UI2 con datos de la UI1

                MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("SP2").Value = SPLbl2.Text & "=" & SPValue2.Text
                WriteMCT4AllPIDToStore()

            ' A change to any one of the eight event flags rewrites the whole event set to the
            ' store.
            Case "Event1Active", "Event2Active", "Event3Active", "Event4Active", "Event5Active", "Event6Active", "Event7Active", "Event8Active"
                ' Actualizar la UI2 con datos de la UI1
                WriteMCT4EventsToStore()

        End Select
    End Sub

End Class
