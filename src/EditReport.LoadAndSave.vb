Imports System.IO
Partial Public Class EditReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form opens. It scales the form if needed, loads the saved settings for
    ''' the current WelvimexNumber and resolves the PDF report folder. It then fills the batch values
    ''' from ControlMain.BatchInfo and labels the two initial-zone fields. Everything sits in one
    ''' Try, so any failure stops loading at that point, shows its message and leaves the
    ''' remaining steps undone. One such failure is a BatchInfo table with too few rows.
    ''' </summary>
    Private Sub EditReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim version As System.Version = System.Environment.OSVersion.Version
            ' And binds tighter than Or. So the form scales when the OS version is exactly 6.1, or
            ' whenever Menus.DisplayScale is True, whatever the version.
            If version.Major = 6 And version.Minor = 1 Or Menus.DisplayScale = True Then
                FormScaler.ScaleForm(Me)
            End If
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit, Me.SoftAlarms, Me.ProfileEditor, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)

            Dim FileNameTemp As String
            ' The file name is keyed by SetupInfoTemp.WelvimexNumber, so each number keeps its own
            ' settings file. ReturnBtn_Click builds the same name when saving; for example,
            ' WelvimexNumber 2 gives ReportSettings2.XML.
            FileNameTemp = "ReportSettings" & SetupInfoTemp.WelvimexNumber & ".XML"
            'Vista/Win7 folder path
            Dim FolderPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Reports")
            ' ReportPath starts as the stored folder and is reassigned in both branches below, so
            ' this first value is never the one used.
            Dim ReportPath As String = ReportSettingsTemp.PDFReportFolder
            If File.Exists(Path.Combine(Me.folderPath, FileNameTemp)) Then
                ' Readfile's result replaces ReportSettingsTemp entirely. If it returns another
                ' type, the DirectCast to ReportMgr throws, and the outer Catch ends the load.
                ReportSettingsTemp = DirectCast(GetReport.Readfile(ReportSettingsTemp, FileNameTemp), ReportMgr)
                ' Loaded values are pushed onto the controls only when GILbl6 holds text.
                ' Otherwise the file's values stay in ReportSettingsTemp, but the controls keep
                ' the values they started with.
                If ReportSettingsTemp.GILbl6 <> "" Then
                    ReadReport.Settings(ReportSettingsTemp, Me)
                End If
            End If
            ' ReportName always takes the form's title, overriding whatever the file stored.
            ReportSettingsTemp.ReportName = Me.Text
            ' With no stored folder, the common application data ProcessView\Reports folder is
            ' used and created on first use. If creating it fails, the error is shown, but the
            ' path is still put on the label.
            If ReportSettingsTemp.PDFReportFolder Is Nothing Then
                Try
                    If Not Directory.Exists(FolderPath) Then
                        Directory.CreateDirectory(FolderPath)
                        Dim folderInfo As New DirectoryInfo(FolderPath)
                        ' Clears only the ReadOnly and Hidden bits and keeps any other attributes
                        ' the new folder has.
                        folderInfo.Attributes = folderInfo.Attributes And Not (FileAttributes.ReadOnly Or FileAttributes.Hidden)
                    End If
                Catch ex As Exception
                    MessageBox.Show(ReadException(ex) & "Directory Create Error")
                End Try
                ReportPath = FolderPath
                ReportPathLbl.Text = ReportPath
            Else
                ReportPath = ReportSettingsTemp.PDFReportFolder
                ReportPathLbl.Text = ReportPath
            End If

            ' Batch values come from ControlMain.BatchInfo after ReadBatch.Table runs. They
            ' overwrite any label text that ReadReport.Settings just set.
            If SetupInfoTemp.BatchInputTable IsNot Nothing Then
                ' For batch input to OLE data file 
                ReadBatch.Table(SetupInfoTemp, ControlMain)
                Part1GpBx.Text = CStr(SetupInfoTemp.BatchCol1)
                Part2GpBx.Text = CStr(SetupInfoTemp.BatchCol2)
                Part3GpBx.Text = CStr(SetupInfoTemp.BatchCol3)
                Part4GpBx.Text = CStr(SetupInfoTemp.BatchCol4)
                ' The header labels read column 0 of rows 2 through 7, in the fixed order shown
                ' here, not in label-number order.
                G1Lbl8.Text = ControlMain.BatchInfo.Rows(2)(0).ToString
                G1Lbl1.Text = ControlMain.BatchInfo.Rows(3)(0).ToString
                G1Lbl12.Text = ControlMain.BatchInfo.Rows(4)(0).ToString
                G1Lbl13.Text = ControlMain.BatchInfo.Rows(5)(0).ToString
                G1Lbl14.Text = ControlMain.BatchInfo.Rows(6)(0).ToString
                G1Lbl10.Text = ControlMain.BatchInfo.Rows(7)(0).ToString
                ' Each part reads rows 0 to 11 into its labels 1 to 12, each part from its own
                ' column. Part 1 uses column 4, part 2 column 8, part 3 column 12 and part 4
                ' column 16. For example, P3TempLbl5 comes from row 4, column 12. The table
                ' therefore needs at least 12 rows and 17 columns, or the load stops here.
                P1TempLbl1.Text = ControlMain.BatchInfo.Rows(0)(4).ToString
                P1TempLbl2.Text = ControlMain.BatchInfo.Rows(1)(4).ToString
                P1TempLbl3.Text = ControlMain.BatchInfo.Rows(2)(4).ToString
                P1TempLbl4.Text = ControlMain.BatchInfo.Rows(3)(4).ToString
                P1TempLbl5.Text = ControlMain.BatchInfo.Rows(4)(4).ToString
                P1TempLbl6.Text = ControlMain.BatchInfo.Rows(5)(4).ToString
                P1TempLbl7.Text = ControlMain.BatchInfo.Rows(6)(4).ToString
                P1TempLbl8.Text = ControlMain.BatchInfo.Rows(7)(4).ToString
                P1TempLbl9.Text = ControlMain.BatchInfo.Rows(8)(4).ToString
                P1TempLbl10.Text = ControlMain.BatchInfo.Rows(9)(4).ToString
                P1TempLbl11.Text = ControlMain.BatchInfo.Rows(10)(4).ToString
                P1TempLbl12.Text = ControlMain.BatchInfo.Rows(11)(4).ToString

                P2TempLbl1.Text = ControlMain.BatchInfo.Rows(0)(8).ToString
                P2TempLbl2.Text = ControlMain.BatchInfo.Rows(1)(8).ToString
                P2TempLbl3.Text = ControlMain.BatchInfo.Rows(2)(8).ToString
                P2TempLbl4.Text = ControlMain.BatchInfo.Rows(3)(8).ToString
                P2TempLbl5.Text = ControlMain.BatchInfo.Rows(4)(8).ToString
                P2TempLbl6.Text = ControlMain.BatchInfo.Rows(5)(8).ToString
                P2TempLbl7.Text = ControlMain.BatchInfo.Rows(6)(8).ToString
                P2TempLbl8.Text = ControlMain.BatchInfo.Rows(7)(8).ToString
                P2TempLbl9.Text = ControlMain.BatchInfo.Rows(8)(8).ToString
                P2TempLbl10.Text = ControlMain.BatchInfo.Rows(9)(8).ToString
                P2TempLbl11.Text = ControlMain.BatchInfo.Rows(10)(8).ToString
                P2TempLbl12.Text = ControlMain.BatchInfo.Rows(11)(8).ToString

                P3TempLbl1.Text = ControlMain.BatchInfo.Rows(0)(12).ToString
                P3TempLbl2.Text = ControlMain.BatchInfo.Rows(1)(12).ToString
                P3TempLbl3.Text = ControlMain.BatchInfo.Rows(2)(12).ToString
                P3TempLbl4.Text = ControlMain.BatchInfo.Rows(3)(12).ToString
                P3TempLbl5.Text = ControlMain.BatchInfo.Rows(4)(12).ToString
                P3TempLbl6.Text = ControlMain.BatchInfo.Rows(5)(12).ToString
                P3TempLbl7.Text = ControlMain.BatchInfo.Rows(6)(12).ToString
                P3TempLbl8.Text = ControlMain.BatchInfo.Rows(7)(12).ToString
                P3TempLbl9.Text = ControlMain.BatchInfo.Rows(8)(12).ToString
                P3TempLbl10.Text = ControlMain.BatchInfo.Rows(9)(12).ToString
                P3TempLbl11.Text = ControlMain.BatchInfo.Rows(10)(12).ToString
                P3TempLbl12.Text = ControlMain.BatchInfo.Rows(11)(12).ToString

                P4TempLbl1.Text = ControlMain.BatchInfo.Rows(0)(16).ToString
                P4TempLbl2.Text = ControlMain.BatchInfo.Rows(1)(16).ToString
                P4TempLbl3.Text = ControlMain.BatchInfo.Rows(2)(16).ToString
                P4TempLbl4.Text = ControlMain.BatchInfo.Rows(3)(16).ToString
                P4TempLbl5.Text = ControlMain.BatchInfo.Rows(4)(16).ToString
                P4TempLbl6.Text = ControlMain.BatchInfo.Rows(5)(16).ToString
                P4TempLbl7.Text = ControlMain.BatchInfo.Rows(6)(16).ToString
                P4TempLbl8.Text = ControlMain.BatchInfo.Rows(7)(16).ToString
                P4TempLbl9.Text = ControlMain.BatchInfo.Rows(8)(16).ToString
                P4TempLbl10.Text = ControlMain.BatchInfo.Rows(9)(16).ToString
                P4TempLbl11.Text = ControlMain.BatchInfo.Rows(10)(16).ToString
                P4TempLbl12.Text = ControlMain.BatchInfo.Rows(11)(16).ToString

                ' These captions end in "PV", but the zone code below replaces them whenever a
                ' matching zone label is visible.
                G1Lbl15.Text = "Initial " & ControlMain.Zone1Lbl.Text & "PV"
                G1Lbl16.Text = "Initial " & ControlMain.Zone2Lbl.Text & "PV"

            End If

            ' In Windows Forms, setting Checked raises PDFSaveCkBx_CheckedChanged when the value
            ' changes. So loading a True value also clears and saves the data log auto print and
            ' PDF options.
            PDFSaveCkBx.Checked = ReportSettingsTemp.ReportCkBx
            ' this code finds first present zone
            Dim firstZone As Integer = 0
            If ControlMain.Zone1Lbl.Visible Then
                firstZone = 1
                G1Lbl15.Text = "Initial " & ControlMain.Zone1Lbl.Text & ":"
            ElseIf ControlMain.Zone2Lbl.Visible Then
                firstZone = 2
                G1Lbl15.Text = "Initial " & ControlMain.Zone2Lbl.Text & ":"
            ElseIf ControlMain.Zone3Lbl.Visible Then
                firstZone = 3
                G1Lbl15.Text = "Initial " & ControlMain.Zone3Lbl.Text & ":"
            ElseIf ControlMain.Zone4Lbl.Visible Then
                firstZone = 4
                G1Lbl15.Text = "Initial " & ControlMain.Zone4Lbl.Text & ":"
            End If
            ' G1Lbl16 takes the first visible zone other than firstZone. Example: zones 2 and 4 are
            ' visible, so firstZone is 2 and G1Lbl15 uses Zone2Lbl. This chain then skips zone 1
            ' (hidden), zone 2 (taken) and zone 3 (hidden), and picks Zone4Lbl. With only one
            ' visible zone, G1Lbl16 keeps its earlier text.
            If ControlMain.Zone1Lbl.Visible And Not (firstZone = 1) Then
                G1Lbl16.Text = "Initial " & ControlMain.Zone1Lbl.Text & ":"
            ElseIf ControlMain.Zone2Lbl.Visible And Not (firstZone = 2) Then
                G1Lbl16.Text = "Initial " & ControlMain.Zone2Lbl.Text & ":"
            ElseIf ControlMain.Zone3Lbl.Visible And Not (firstZone = 3) Then
                G1Lbl16.Text = "Initial " & ControlMain.Zone3Lbl.Text & ":"
            ElseIf ControlMain.Zone4Lbl.Visible And Not (firstZone = 4) Then
                G1Lbl16.Text = "Initial " & ControlMain.Zone4Lbl.Text & ":"
            End If
        Catch ex As Exception
            MessageBox.Show(ReadException(ex) & "Report Settings Load Error")
        End Try

    End Sub

    ''' <summary>
    ''' Copies every control value into ReportSettingsTemp, writes it as XML, sets
    ''' SetupInfoTemp.ViewReportNode and closes the form. Only the folder creation below has its own
    ''' error handling.
    ''' </summary>
    Private Sub ReturnBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReturnBtn.Click
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit, Me.SoftAlarms, Me.ProfileEditor, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)

        ' The fields map one to one: G1LblN to GILblN, PnTempLblN to PnLblN and TitleTxBxN to
        ' TitleLblN. Adding or renaming a control means adding or changing its pairing here.
        ReportSettingsTemp.GILbl1 = G1Lbl1.Text : ReportSettingsTemp.GILbl2 = G1Lbl2.Text
        ReportSettingsTemp.GILbl3 = G1Lbl3.Text : ReportSettingsTemp.GILbl4 = G1Lbl4.Text
        ReportSettingsTemp.GILbl5 = G1Lbl5.Text : ReportSettingsTemp.GILbl6 = G1Lbl6.Text
        ReportSettingsTemp.GILbl7 = G1Lbl7.Text : ReportSettingsTemp.GILbl8 = G1Lbl8.Text
        ReportSettingsTemp.GILbl9 = G1Lbl9.Text : ReportSettingsTemp.GILbl10 = G1Lbl10.Text
        ReportSettingsTemp.GILbl11 = G1Lbl11.Text : ReportSettingsTemp.GILbl12 = G1Lbl12.Text
        ReportSettingsTemp.GILbl13 = G1Lbl13.Text : ReportSettingsTemp.GILbl14 = G1Lbl14.Text
        ReportSettingsTemp.GILbl15 = G1Lbl15.Text : ReportSettingsTemp.GILbl16 = G1Lbl16.Text
        ReportSettingsTemp.GILbl17 = G1Lbl17.Text : ReportSettingsTemp.P1Lbl1 = P1TempLbl1.Text
        ReportSettingsTemp.P1Lbl2 = P1TempLbl2.Text : ReportSettingsTemp.P1Lbl3 = P1TempLbl3.Text
        ReportSettingsTemp.P1Lbl4 = P1TempLbl4.Text : ReportSettingsTemp.P1Lbl5 = P1TempLbl5.Text
        ReportSettingsTemp.P1Lbl6 = P1TempLbl6.Text : ReportSettingsTemp.P1Lbl7 = P1TempLbl7.Text
        ReportSettingsTemp.P1Lbl8 = P1TempLbl8.Text : ReportSettingsTemp.P1Lbl9 = P1TempLbl9.Text
        ReportSettingsTemp.P1Lbl10 = P1TempLbl10.Text : ReportSettingsTemp.P1Lbl11 = P1TempLbl11.Text
        ReportSettingsTemp.P1Lbl12 = P1TempLbl12.Text : ReportSettingsTemp.P2Lbl1 = P2TempLbl1.Text
        ReportSettingsTemp.P2Lbl2 = P2TempLbl2.Text : ReportSettingsTemp.P2Lbl3 = P2TempLbl3.Text
        ReportSettingsTemp.P2Lbl4 = P2TempLbl4.Text : ReportSettingsTemp.P2Lbl5 = P2TempLbl5.Text
        ReportSettingsTemp.P2Lbl6 = P2TempLbl6.Text : ReportSettingsTemp.P2Lbl7 = P2TempLbl7.Text
        ReportSettingsTemp.P2Lbl8 = P2TempLbl8.Text : ReportSettingsTemp.P2Lbl9 = P2TempLbl9.Text
        ReportSettingsTemp.P2Lbl10 = P2TempLbl10.Text : ReportSettingsTemp.P2Lbl11 = P2TempLbl11.Text
        ReportSettingsTemp.P2Lbl12 = P2TempLbl12.Text : ReportSettingsTemp.P3Lbl1 = P3TempLbl1.Text
        ReportSettingsTemp.P3Lbl2 = P3TempLbl2.Text : ReportSettingsTemp.P3Lbl3 = P3TempLbl3.Text
        ReportSettingsTemp.P3Lbl4 = P3TempLbl4.Text : ReportSettingsTemp.P3Lbl5 = P3TempLbl5.Text
        ReportSettingsTemp.P3Lbl6 = P3TempLbl6.Text : ReportSettingsTemp.P3Lbl7 = P3TempLbl7.Text
        ReportSettingsTemp.P3Lbl8 = P3TempLbl8.Text : ReportSettingsTemp.P3Lbl9 = P3TempLbl9.Text
        ReportSettingsTemp.P3Lbl10 = P3TempLbl10.Text : ReportSettingsTemp.P3Lbl11 = P3TempLbl11.Text
        ReportSettingsTemp.P3Lbl12 = P3TempLbl12.Text : ReportSettingsTemp.P4Lbl1 = P4TempLbl1.Text
        ReportSettingsTemp.P4Lbl2 = P4TempLbl2.Text : ReportSettingsTemp.P4Lbl3 = P4TempLbl3.Text
        ReportSettingsTemp.P4Lbl4 = P4TempLbl4.Text : ReportSettingsTemp.P4Lbl5 = P4TempLbl5.Text
        ReportSettingsTemp.P4Lbl6 = P4TempLbl6.Text : ReportSettingsTemp.P4Lbl7 = P4TempLbl7.Text
        ReportSettingsTemp.P4Lbl8 = P4TempLbl8.Text : ReportSettingsTemp.P4Lbl9 = P4TempLbl9.Text
        ReportSettingsTemp.P4Lbl10 = P4TempLbl10.Text : ReportSettingsTemp.P4Lbl11 = P4TempLbl11.Text
        ReportSettingsTemp.P4Lbl12 = P4TempLbl12.Text
        ReportSettingsTemp.TitleLbl1 = TitleTxBx1.Text
        ReportSettingsTemp.TitleLbl2 = TitleTxBx2.Text
        ReportSettingsTemp.TitleLbl3 = TitleTxBx3.Text
        ReportSettingsTemp.TitleLbl4 = TitleTxBx4.Text
        ReportSettingsTemp.TitleLbl5 = TitleTxBx5.Text
        ' These checkbox values are written again here, even though their CheckedChanged handlers
        ' already keep ReportSettingsTemp in step.
        ReportSettingsTemp.SummaryDataCkBx = SummaryDataCkBx.Checked

        ReportSettingsTemp.ReportCkBx = PDFSaveCkBx.Checked

        ' The label text "File Path" is treated as meaning no folder was ever shown or chosen. In
        ' that case the stored PDFReportFolder is left as it is.
        If Not ReportPathLbl.Text = "File Path" Then ReportSettingsTemp.PDFReportFolder = ReportPathLbl.Text

        ' The settings file is written into folderPath, which is created first if it is absent. A
        ' failure there is only shown, and the save below still runs.
        Try
            If Not Directory.Exists(folderPath) Then
                Directory.CreateDirectory(folderPath)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
        ' Uses the same name pattern as the load, keyed by WelvimexNumber, so the next load finds this
        ' file.
        ReportFile = "ReportSettings" & SetupInfoTemp.WelvimexNumber & ".XML"
        ' Name of file to save to... 
        Dim FilePath As String = Path.Combine(folderPath, ReportFile)
        ' SaveXML reports success as a Boolean. The message reflects that result, and the form
        ' closes either way.
        If File1.SaveXML(FilePath, ReportSettingsTemp, GetType(ReportMgr)) Then
            MessageBox.Show("Report Settings Saved!")
        Else
            MessageBox.Show("Report Settings Save Error!")
        End If
        ' ViewReportNode is set whether or not the save succeeded.
        SetupInfoTemp.ViewReportNode = True
        Me.Close()
        FolderBrowserDialog1.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the folder browser at the stored report folder. When none is stored, it opens at the
    ''' default ProcessView\Reports folder, creating it if missing.
    ''' </summary>
    Private Sub FileLocationBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileLocationBtn.Click
        'Vista/Win7 folder path
        Dim FolderPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Reports")
        Dim ReportPath As String = ReportSettingsTemp.PDFReportFolder
        If ReportSettingsTemp.PDFReportFolder Is Nothing Then
            Try
                If Not Directory.Exists(FolderPath) Then
                    Directory.CreateDirectory(FolderPath)
                    Dim folderInfo As New DirectoryInfo(FolderPath)
                    folderInfo.Attributes = folderInfo.Attributes And Not (FileAttributes.ReadOnly Or FileAttributes.Hidden)
                End If
            Catch ex As Exception
                MessageBox.Show(ReadException(ex) & "Directory Create Error")
            End Try
            ReportPath = FolderPath
        Else
            ReportPath = ReportSettingsTemp.PDFReportFolder
        End If
        FolderBrowserDialog1.SelectedPath = ReportPath

        ' Set to explore local machine
        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
        ' Show the dialog.
        Dim result As DialogResult = FolderBrowserDialog1.ShowDialog()

        ' On Cancel, neither the label nor the stored folder changes. On OK, both change at once,
        ' so ReportSettingsTemp holds the new folder even before ReturnBtn_Click writes it to
        ' file.
        If result = DialogResult.OK Then
            ' Do something with the selected path.
            Dim Temp As String = FolderBrowserDialog1.SelectedPath
            ReportPathLbl.Text = Temp
            ReportSettingsTemp.PDFReportFolder = Temp
        End If
    End Sub
    ''' <summary>
    ''' Builds one message from the whole exception chain by recursing into InnerException,
    ''' separating levels with a line of dashes. For example, an outer "A" wrapping an inner "B"
    ''' gives "A", a line break, "---------", a line break, then "B". Callers append their own text
    ''' directly after the last message.
    ''' </summary>
    Public Function ReadException(ByVal ex As Exception) As String
        Dim Exception As String = ex.Message
        If ex.InnerException IsNot Nothing Then
            Exception = Exception & vbCrLf & _
                        "---------" & vbCrLf & _
                        ReadException(ex.InnerException)
        End If
        Return Exception
    End Function

    ''' <summary>
    ''' Mirrors ReportSaveCkBx into SavePDFFlag only; ReportSettingsTemp is not touched here.
    ''' </summary>
    Private Sub ReportSaveCkBx_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportSaveCkBx.CheckedChanged
        If ReportSaveCkBx.Checked = True Then
            SavePDFFlag = True
        Else
            SavePDFFlag = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps ReportSettingsTemp.SummaryDataCkBx in step with the box. Checking it also turns off
    ''' the data log print option, and unchecking it does not turn that option back on.
    ''' </summary>
    Private Sub SummaryDataCkBx_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SummaryDataCkBx.CheckedChanged
        If SummaryDataCkBx.Checked = True Then
            ReportSettingsTemp.SummaryDataCkBx = True
            DataLogSettingsTemp.PrintProfCkBx = False
        Else
            ReportSettingsTemp.SummaryDataCkBx = False
        End If
    End Sub

    ''' <summary>
    ''' Report PDF auto-save and the data log auto print or PDF save exclude each other. Checking
    ''' this box warns if either data log option was on, then clears both. It writes the data log
    ''' settings file at once rather than waiting for ReturnBtn_Click.
    ''' </summary>
    Private Sub PDFSaveCkBx_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PDFSaveCkBx.CheckedChanged
        If PDFSaveCkBx.Checked = True Then
            If (DataLogSettingsTemp.PDFProfCkBx = True) Or (DataLogSettingsTemp.PrintProfCkBx = True) Then
                MessageBox.Show("Auto Save Report PDF will replace the Auto Data Log Print or Auto PDF Save function!")
            End If
            SavePDFFlag = True
            ReportSettingsTemp.ReportCkBx = True
            DataLogSettingsTemp.PrintProfCkBx = False
            DataLogSettingsTemp.PDFProfCkBx = False
            ' FileName is not declared in this handler, so reassigning it here changes the value
            ' that later calls such as SelectForm.Used receive.
            FileName = "DataLogSettings" & SetupInfoTemp.WelvimexNumber & ".XML"
            ' The data log settings live in ProcessView\Settings, a different folder from the
            ' report settings, and use the same WelvimexNumber naming pattern.
            Dim SettingsFile As String = Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings"), FileName)
            Try
                File1.SaveXML(SettingsFile, DataLogSettingsTemp, GetType(DataLogSettings))
            Catch ex As Exception
            End Try
        Else
            ' Besides the report flags, unchecking clears only the data log PDF option. The data
            ' log print option stays as it was, and nothing is written to file here.
            SavePDFFlag = False
            DataLogSettingsTemp.PDFProfCkBx = False
            ReportSettingsTemp.ReportCkBx = False
        End If
    End Sub
End Class
