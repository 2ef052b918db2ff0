Imports Nancy.Json
Imports ChartDirector
Imports System.IO

Partial Public Class Main1
    Inherits UserControl

    ''' <summary>
    ''' The panel's own Name chooses which numbered batch setup instance to title and show, e.g.
    ''' "ControlMain7" shows IScanSetup7 as "Batch Setup 7"; a Name outside ControlMain1 to
    ''' ControlMain20 matches no case and nothing opens.
    ''' </summary>
    Private Sub ScannerSetupMenuItem_Click(sender As Object, e As EventArgs) Handles BatchSetupMenuItem.Click
        Select Case Me.Name
            Case "ControlMain1"
                IScanSetup1.Text = "Batch Setup 1"
                IScanSetup1.Show()
            Case "ControlMain2"
                IScanSetup2.Text = "Batch Setup 2"
                IScanSetup2.Show()
            Case "ControlMain3"
                IScanSetup3.Text = "Batch Setup 3"
                IScanSetup3.Show()
            Case "ControlMain4"
                IScanSetup4.Text = "Batch Setup 4"
                IScanSetup4.Show()
            Case "ControlMain5"
                IScanSetup5.Text = "Batch Setup 5"
                IScanSetup5.Show()
            Case "ControlMain6"
                IScanSetup6.Text = "Batch Setup 6"
                IScanSetup6.Show()
            Case "ControlMain7"
                IScanSetup7.Text = "Batch Setup 7"
                IScanSetup7.Show()
            Case "ControlMain8"
                IScanSetup8.Text = "Batch Setup 8"
                IScanSetup8.Show()
            Case "ControlMain9"
                IScanSetup9.Text = "Batch Setup 9"
                IScanSetup9.Show()
            Case "ControlMain10"
                IScanSetup10.Text = "Batch Setup 10"
                IScanSetup10.Show()
            Case "ControlMain11"
                IScanSetup11.Text = "Batch Setup 11"
                IScanSetup11.Show()
            Case "ControlMain12"
                IScanSetup12.Text = "Batch Setup 12"
                IScanSetup12.Show()
            Case "ControlMain13"
                IScanSetup13.Text = "Batch Setup 13"
                IScanSetup13.Show()
            Case "ControlMain14"
                IScanSetup14.Text = "Batch Setup 14"
                IScanSetup14.Show()
            Case "ControlMain15"
                IScanSetup15.Text = "Batch Setup 15"
                IScanSetup15.Show()
            Case "ControlMain16"
                IScanSetup16.Text = "Batch Setup 16"
                IScanSetup16.Show()
            Case "ControlMain17"
                IScanSetup17.Text = "Batch Setup 17"
                IScanSetup17.Show()
            Case "ControlMain18"
                IScanSetup18.Text = "Batch Setup 18"
                IScanSetup18.Show()
            Case "ControlMain19"
                IScanSetup19.Text = "Batch Setup 19"
                IScanSetup19.Show()
            Case "ControlMain20"
                IScanSetup20.Text = "Batch Setup 20"
                IScanSetup20.Show()
        End Select
    End Sub

    'Only allow backspace and numeric values in the time boxes
    Private Sub StartStepTxBx_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' 8 is the backspace code and is let through before the range test; any other key outside
        ' 48 to 57 (the ASCII codes of "0" to "9") is marked handled and dropped, so "5" (53) is
        ' typed while "." (46) is not.
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same Name-based dispatch as batch setup, but only ControlMain1 to ControlMain10 have PID set
    ''' windows; panels 11 to 20 match no case and the click does nothing.
    ''' </summary>
    Private Sub PIDSetsMenuItem_Click(sender As Object, e As EventArgs) Handles PIDSetsMenuItem.Click
        Select Case Me.Name
            Case "ControlMain1"
                IPidSets1.Text = "PID Set 1"
                IPidSets1.Show()
            Case "ControlMain2"
                IPidSets2.Text = "PID Set 2"
                IPidSets2.Show()
            Case "ControlMain3"
                IPidSets3.Text = "PID Set 3"
                IPidSets3.Show()
            Case "ControlMain4"
                IPidSets4.Text = "PID Set 4"
                IPidSets4.Show()
            Case "ControlMain5"
                IPidSets5.Text = "PID Set 5"
                IPidSets5.Show()
            Case "ControlMain6"
                IPidSets6.Text = "PID Set 6"
                IPidSets6.Show()
            Case "ControlMain7"
                IPidSets7.Text = "PID Set 7"
                IPidSets7.Show()
            Case "ControlMain8"
                IPidSets8.Text = "PID Set 8"
                IPidSets8.Show()
            Case "ControlMain9"
                IPidSets9.Text = "PID Set 9"
                IPidSets9.Show()
            Case "ControlMain10"
                IPidSets10.Text = "PID Set 10"
                IPidSets10.Show()
        End Select
    End Sub

    Private Sub AnalogInputsMenuItem_Click(sender As Object, e As EventArgs) Handles AnalogInputsMenuItem.Click
        ' A window closed by the user is disposed, so IsDisposed tells a live window from a dead
        ' reference; a live one is only raised, keeping its current state.
        If _analogForm IsNot Nothing AndAlso Not _analogForm.IsDisposed Then
            _analogForm.BringToFront()
            Return
        End If

        ' The window receives this panel's analog table, the panel itself, its setup info and its
        ' file name at construction, so later changes to these fields are not seen by an already
        ' open window.
        _analogForm = New Analog(AnalogDataTable, Me, SetupInfoTemp, Filename)
        _analogForm.Show()
    End Sub

    Private Sub DiagMenuItem_Click(sender As Object, e As EventArgs) Handles DiagMenuItem.Click
        ' Closing a form removes it from Application.OpenForms, so the loop exits immediately
        ' after the first match rather than continuing over a changed collection.
        For Each frm As Form In Application.OpenForms
            If frm.Name = "Diagnostics" Then
                frm.Close()
                Exit For
            End If
        Next

        ' Records which panel opened diagnostics, by its Name such as "ControlMain3".
        MainStartup.ControlMainNum = Me.Name

        ' Channel number 0 sets control type 1 and passes model, revision, serial, manufacture
        ' date and all four PV sources, types and units.
        If SetupInfoTemp.F4ChannelNumber = 0 Then
            MainStartup.ControlType = 1
            MainStartup.ModelNumber = Me.ModelNumber
            MainStartup.SoftwareRev = Me.SoftwareRev
            MainStartup.SerialNum = Me.SerialNumber
            MainStartup.DateofMan = Me.DateofMan
            MainStartup.PV1Source = Me.PVSource1
            MainStartup.PV2Source = Me.PVSource2
            MainStartup.PV3Source = Me.PVSource3
            MainStartup.PV4Source = Me.PVSource4
            MainStartup.PV1Type = Me.PVType1
            MainStartup.PV2Type = Me.PVType2
            MainStartup.PV3Type = Me.PVType3
            MainStartup.PV4Type = Me.PVType4
            MainStartup.PV1Units = Me.PVUnits1
            MainStartup.PV2Units = Me.PVUnits2
            MainStartup.PV3Units = Me.PVUnits3
            MainStartup.PV4Units = Me.PVUnits4
        End If

        ' Any nonzero channel number below 9, e.g. 4, sets control type 2 and passes the identity
        ' fields plus the three F4 input types; the PV fields are not written in this branch.
        If SetupInfoTemp.F4ChannelNumber <> 0 And SetupInfoTemp.F4ChannelNumber < 9 Then
            MainStartup.ControlType = 2
            MainStartup.ModelNumber = Me.ModelNumber
            MainStartup.SoftwareRev = Me.SoftwareRev
            MainStartup.DateofMan = Me.DateofMan
            MainStartup.F4Input1 = Me.F4InputType1
            MainStartup.F4Input2 = Me.F4InputType2
            MainStartup.F4Input3 = Me.F4InputType3
            MainStartup.SerialNum = Me.SerialNumber
        End If

        ' With both bounds strict, only a channel number between 9 and 11, e.g. 10, takes this
        ' branch, setting control type 3 and passing the identity fields alone.
        If SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11 Then
            MainStartup.ControlType = 3
            MainStartup.ModelNumber = Me.ModelNumber
            MainStartup.SoftwareRev = Me.SoftwareRev
            MainStartup.DateofMan = Me.DateofMan
            MainStartup.SerialNum = Me.SerialNumber
        End If

        ' A new diagnostics form is created on every click; it gets its data from the MainStartup
        ' values written above, so those assignments must come first.
        Dim PCDiagForm As New PCDiagnostics
        PCDiagForm.Show()
    End Sub

    Private Sub ViewReportMenuItem_Click(sender As Object, e As EventArgs) Handles ViewReportMenuItem.Click
        ' Initialize must run before ShowDialog so the report has the panel, settings, data log
        ' settings and database path; Using disposes the form once the modal dialog returns.
        Using report As New QAReportForm()
            report.Initialize(Me, SetupInfoTemp, ReportSettingsTemp, DataLogSettingsTemp, _dbPath)
            report.ShowDialog(Me)
        End Using
    End Sub

    Private Sub ConfigureReportMenuItem_Click(sender As Object, e As EventArgs) Handles ConfigureReportMenuItem.Click
        ' Unlike the QA report, the editor receives its panel, setup info and report settings
        ' through its constructor and is disposed after its modal dialog closes.
        Using reportEditor As New ReportEditorForm(Me, SetupInfoTemp, ReportSettingsTemp)
            reportEditor.ShowDialog(Me)
        End Using
    End Sub
    Private Sub Chart1_KeyDown(sender As Object, e As KeyEventArgs)

    End Sub

    Private Sub AnnotateBtn_KeyDown(sender As Object, e As KeyEventArgs)
    End Sub

    Private Sub ZoomOutBtn_KeyDown(sender As Object, e As KeyEventArgs)

    End Sub

    Private Sub ForwardButton_KeyDown(sender As Object, e As KeyEventArgs)

    End Sub

    Private Sub PlayBtn_KeyDown(sender As Object, e As KeyEventArgs)

    End Sub

    Private Sub RewindButton_KeyDown(sender As Object, e As KeyEventArgs)

    End Sub

    Private Sub ClearTrendBtn_KeyDown(sender As Object, e As KeyEventArgs)

    End Sub

    Private Sub TrendMode_KeyDown(sender As Object, e As KeyEventArgs)

    End Sub

    Private Sub ButtonStartProfile_KeyDown(sender As Object, e As KeyEventArgs)

    End Sub

    Private Sub ButtonStopProfile_KeyDown(sender As Object, e As KeyEventArgs)

    End Sub

    ''' <summary>
    ''' This is the only key handler in this group with a Handles clause; its empty body leaves
    ''' KeyDown on ButtonPauseProfile to the default behavior.
    ''' </summary>
    Private Sub ButtonPauseProfile_KeyDown(sender As Object, e As KeyEventArgs) Handles ButtonPauseProfile.KeyDown
    End Sub


    Private Sub ButtonResumeProfile_KeyDown(sender As Object, e As KeyEventArgs)

    End Sub

    Private Sub AnnFontBtn_KeyDown(sender As Object, e As KeyEventArgs)

    End Sub

    ''' <summary>
    ''' Same Name-based dispatch as batch setup, covering ControlMain1 to ControlMain20; the caption
    ''' carries the panel number, e.g. "Open Loop Detect Alarm 12" for ControlMain12.
    ''' </summary>
    Private Sub OpenLoopDetectAlarmsMenuItem_Click(sender As Object, e As EventArgs) Handles OpenLoopDetectAlarmsMenuItem.Click
        Select Case Me.Name
            Case "ControlMain1"
                IOpenLoop1.Text = "Open Loop Detect Alarm 1"
                IOpenLoop1.Show()
            Case "ControlMain2"
                IOpenLoop2.Text = "Open Loop Detect Alarm 2"
                IOpenLoop2.Show()
            Case "ControlMain3"
                IOpenLoop3.Text = "Open Loop Detect Alarm 3"
                IOpenLoop3.Show()
            Case "ControlMain4"
                IOpenLoop4.Text = "Open Loop Detect Alarm 4"
                IOpenLoop4.Show()
            Case "ControlMain5"
                IOpenLoop5.Text = "Open Loop Detect Alarm 5"
                IOpenLoop5.Show()
            Case "ControlMain6"
                IOpenLoop6.Text = "Open Loop Detect Alarm 6"
                IOpenLoop6.Show()
            Case "ControlMain7"
                IOpenLoop7.Text = "Open Loop Detect Alarm 7"
                IOpenLoop7.Show()
            Case "ControlMain8"
                IOpenLoop8.Text = "Open Loop Detect Alarm 8"
                IOpenLoop8.Show()
            Case "ControlMain9"
                IOpenLoop9.Text = "Open Loop Detect Alarm 9"
                IOpenLoop9.Show()
            Case "ControlMain10"
                IOpenLoop10.Text = "Open Loop Detect Alarm 10"
                IOpenLoop10.Show()
            Case "ControlMain11"
                IOpenLoop11.Text = "Open Loop Detect Alarm 11"
                IOpenLoop11.Show()
            Case "ControlMain12"
                IOpenLoop12.Text = "Open Loop Detect Alarm 12"
                IOpenLoop12.Show()
            Case "ControlMain13"
                IOpenLoop13.Text = "Open Loop Detect Alarm 13"
                IOpenLoop13.Show()
            Case "ControlMain14"
                IOpenLoop14.Text = "Open Loop Detect Alarm 14"
                IOpenLoop14.Show()
            Case "ControlMain15"
                IOpenLoop15.Text = "Open Loop Detect Alarm 15"
                IOpenLoop15.Show()
            Case "ControlMain16"
                IOpenLoop16.Text = "Open Loop Detect Alarm 16"
                IOpenLoop16.Show()
            Case "ControlMain17"
                IOpenLoop17.Text = "Open Loop Detect Alarm 17"
                IOpenLoop17.Show()
            Case "ControlMain18"
                IOpenLoop18.Text = "Open Loop Detect Alarm 18"
                IOpenLoop18.Show()
            Case "ControlMain19"
                IOpenLoop19.Text = "Open Loop Detect Alarm 19"
                IOpenLoop19.Show()
            Case "ControlMain20"
                IOpenLoop20.Text = "Open Loop Detect Alarm 20"
                IOpenLoop20.Show()
        End Select
    End Sub

    Private Sub CurrentSPLbl1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub DoubleTrackBar1_LeftValueChanged_1(sender As Object, e As EventArgs)

    End Sub

    Private Sub DoubleTrackBar1_RightValueChanged_1(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' With no Return statement, a Visual Basic function gives its type's default value, so this
    ''' returns False.
    ''' </summary>
    Private Function ShouldUpdateAxisFromTrackbar() As Boolean

    End Function

    Private Sub UpdateXAxisFromLeftTrackbar(leftIndex As Integer)

    End Sub

    Private Sub UpdateXAxisFromRightTrackbar(rightIndex As Integer)

    End Sub

    Private Sub ApplyXAxisRange(minimum As Double, maximum As Double, source As String)

    End Sub

    Private Sub UpdateLeftPositionLabel(leftIndex As Integer)

    End Sub

    Private Sub UpdateRightPositionLabel(rightIndex As Integer)

    End Sub

    Private Sub ForceChartRefresh()

    End Sub

    ''' <summary>
    ''' With no Return statement this returns Nothing, the default for String.
    ''' </summary>
    Private Function GetTimeDisplayForIndex(dataIndex As Integer) As String

    End Function

    ''' <summary>
    ''' Opens this panel's tolerance window, ITolerance1 to ITolerance20 by the panel's number,
    ''' titled like the one SelectForm.Used picks, e.g. "Tolerance 12" for ControlMain12.
    ''' </summary>
    Private Sub ToleranceMenuItem_Click(sender As Object, e As EventArgs) Handles ToleranceMenuItem.Click
        Dim Number As String = Me.Name.Replace("ControlMain", "")
        Dim Slot = My.Forms.GetType().GetProperty("ITolerance" & Number)
        If Slot Is Nothing Then Exit Sub
        Dim ToleranceForm = CType(Slot.GetValue(My.Forms), Form)
        ToleranceForm.Text = "Tolerance " & Number
        ToleranceForm.Show()
    End Sub

End Class
