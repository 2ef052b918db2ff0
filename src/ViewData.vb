Imports System.Data.OleDb
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports AxMBAXPLib

''' <summary>
''' A data-log viewer window: it binds a CSV log (plain, or decrypted to a temporary copy) to
''' DataViewerDGV, starts and stops logging through the main controller form, appends user notes and
''' signature rows to the live file, re-sorts the grid, and exports signed XML that VerifyBtn later
''' checks. Nearly all state it changes lives on ControlMain and MainStartup, not on this form.
''' </summary>
Public Class ViewData
    ''' <summary>
    ''' ActiveX communications object created per form instance; in this class it is only handed on
    ''' to SelectForm.Used.
    ''' </summary>
    Private ComPort As New AxMbaxp
    ''' <summary>
    ''' Nothing in this class assigns ControlMain, DataLogSettingsTemp or the other reference
    ''' fields, except by passing them to SelectForm.Used. Load and Note1Btn call it before reading
    ''' them, so the other handlers rely on Load having run first.
    ''' </summary>
    Private ControlMain As Main1
    Private SetupInfoTemp As SetupInfo
    Private SetupEdit As SetupEdit
    Public Control As Control1
    Private Alarm11 As Alarm1
    Private Alarm22 As Alarm2
    Private Limit As Limit
    Private SetupGraph As SetupGraph
    Private Tune As Tune
    Private DataLogSetup As DataLogSetup
    Private SoftAlarms As SoftAlarms
    Private ProfileEditor As ProfileEditor
    Private op As ViewData
    Private F4SetupEdit As F4SetupEdit
    Private FileName As String = ""
    Private PMSetupEdit As PMSetupEdit
    ''' <summary>
    ''' Settings read here: EncryptCkBx picks the plain or encrypted file path, DataLogProfCkBx
    ''' locks the start button, and DataFileFolderPath is where signed CSVs are written.
    ''' </summary>
    Private DataLogSettingsTemp As DataLogSettings
    Private Variables As Variables
    Private PidSets As PidSets
    Private Tolerance As Tolerance
    Private Analog As Analog
    Private Database As Database
    Private ReportSettingsTemp As ReportMgr
    Public NoteStatus As Boolean = False
    Public CurrentIndex As Integer = 0
    Public SortDir As Boolean = True
    ''' <summary>
    ''' Table that the sort and visibility handlers re-sort and rebind. The note and signature
    ''' handlers replace it with ControlMain.StoreDataTable after each write.
    ''' </summary>
    Public DataLogTable As New DataTable
    ''' <summary>
    ''' Stays False until Load finishes, so the sort and VisibleChanged handlers do nothing while
    ''' the designer sets the initial checkbox state. It is set after the Try block, so it becomes
    ''' True even when Load throws part-way.
    ''' </summary>
    Private Isloaded As Boolean = False
    Public UserSignature As String = ""
    Public MeanofChange As String = ""

    ''' <summary>
    ''' Sets up the buttons from the controller's logging state. Several blocks below write the same
    ''' Enabled flags, so the last matching block wins. Any exception is reported and leaves the
    ''' remaining setup undone.
    ''' </summary>
    Private Sub ViewData_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim osVersion As Version = Environment.OSVersion.Version
            ' In VB, And binds tighter than Or, so scaling is skipped when the OS version is
            ' exactly 6.1 or when DisplayScale is set.
            If Not (osVersion.Major = 6 And osVersion.Minor = 1 Or MainStartup.Menus.DisplayScale = True) Then
                FormScaler.ScaleForm(Me)
            End If
            If DataViewerDGV.DataSource IsNot Nothing Then
                DataViewerDGV.Columns.Clear()
                DataViewerDGV.DataSource = Nothing
                DataViewerDGV.DataSource = DataViewerDGV.DataSource
                DataViewerDGV.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
                DataViewerDGV.Refresh()
            End If
            ' Fills the form's reference fields for this window's Text before any of them are read
            ' below.
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, Me, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            ' With digital signatures turned off, both signing and verification are hidden. Later
            ' code only re-evaluates SignBtn, so VerifyBtn stays hidden.
            If MainStartup.Menus.DigitalSigCkBx = False Then
                SignBtn.Visible = False
                VerifyBtn.Visible = False
            End If
            ' First pass: stopping is only offered when the grid already has rows. The blocks
            ' below can override this.
            If DataViewerDGV.Rows.Count = 0 Then
                EndDataLogBtn.Enabled = False
            Else
                EndDataLogBtn.Enabled = True
            End If
            ' The label is the value the sign, graph and decrypt handlers later inspect, so its
            ' form matters. A plain log shows its full path. An encrypted log shows the full path
            ' with ".csv" turned into "_csv.encrypt", so "Run1.csv" shows as
            ' "Run1_csv.encrypt".
            If Not ControlMain.DataLogFile = "" Then ' disable other fuctions until data starts logging
                MainStartup.DataFileNameTemp = ControlMain.DataLogFile 'assign the data log file from the setup menu to the variable.
                If DataLogSettingsTemp.EncryptCkBx = False Then
                    FileLbl.Text = Path.GetFullPath(ControlMain.DataLogFile)
                Else
                    FileLbl.Text = Path.GetFullPath(ControlMain.DataLogFile).Replace(".csv", "_csv.encrypt")
                End If
            End If
            ' Profile mode or an active logger (label text exactly " ON ", with spaces) means
            ' logging is already under control, so only stopping is offered.
            If SetupInfoTemp.ProfileUsed = True Or ControlMain.EnableLbl.Text = " ON " Then 'disable if it is not being used in profile mode.
                StartDataLogBtn.Enabled = False
                EndDataLogBtn.Enabled = True
            Else
                StartDataLogBtn.Enabled = True
                EndDataLogBtn.Enabled = False
            End If
            ' Logging tied to profiles also forces the stop-only state, even when the check above
            ' chose otherwise.
            If DataLogSettingsTemp.DataLogProfCkBx = True Then ' disable if it is not being used in profile mode.
                StartDataLogBtn.Enabled = False
                EndDataLogBtn.Enabled = True
            End If
            ' Runs last, so it decides the state. Example: logger not ON and empty grid gives
            ' Start enabled and End disabled, even when DataLogProfCkBx was set. Not applies to
            ' the comparison, before the And.
            If Not ControlMain.EnableLbl.Text = " ON " And DataViewerDGV.Rows.Count = 0 Then ' disable other fuctions until data starts logging
                StartDataLogBtn.Enabled = True
                EndDataLogBtn.Enabled = False
            End If
            ' Re-evaluates sign visibility independently of the check near the top of the method.
            If MainStartup.Menus.DigitalSigCkBx = False Then
                SignBtn.Visible = False
            Else
                SignBtn.Visible = True
            End If
            ' The decrypt button is only revealed by LoadDataBtn when an .encrypt file is opened.
            ProgressBar.Visible = False
            DecryptBtn.Visible = False
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Isloaded = True
    End Sub

    ''' <summary>
    ''' Closes the window and releases both file dialogs. The dialogs are still referenced by the
    ''' designer fields afterwards.
    ''' </summary>
    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        Me.Close()
        OpenDataLogFileDialog.Dispose()
        SaveDataLogFileDialog.Dispose()
    End Sub

    ''' <summary>
    ''' Appends the text box contents as a note row to the file currently being logged. It does
    ''' nothing unless the controller's data timer is running.
    ''' </summary>
    Private Sub Note1Btn_Click_1(sender As Object, e As EventArgs) Handles Note1Btn.Click
        Try
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, Me, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            ' Notes go into the current live row, so without an active logger there is no row to
            ' annotate and the handler exits quietly.
            If Not ControlMain.DataTimer.Enabled Then
                Exit Sub
            End If

            Dim NumofColData = DataViewerDGV.ColumnCount
            Dim NumofColMain = ControlMain.SQLDataTable.Columns.Count
            Dim newRow
            ' Column position of the notes column in the bound grid. The note is inserted into the
            ' CSV row at this same position, which assumes the grid columns line up with the CSV
            ' fields.
            Dim DLNotesColumn = DataViewerDGV.Columns.IndexOf(DataViewerDGV.Columns("Data_Log_Notes"))
            Dim BUPathFile As String = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.Temp, "DataLogTemp")

            ' A plain log is appended in place. An encrypted log is written as a plain copy in the
            ' temp DataLogTemp folder under the same file name, and is only encrypted when logging
            ' ends.
            If DataLogSettingsTemp.EncryptCkBx = False Then
                ControlMain.FullPath = (Path.GetFullPath(ControlMain.DataLogFile))
                ControlMain.FolderPath = Path.GetDirectoryName(ControlMain.DataLogFile)
            Else
                ControlMain.FolderPath = (Path.GetFullPath(BUPathFile))
                ControlMain.FullPath = ControlMain.FolderPath & "\" & Path.GetFileName(ControlMain.DataLogFile)
            End If

            ControlMain.FileName2 = Path.GetFileName(ControlMain.DataLogFile)

            Dim NumofColumns = NumofColData - 2
            ' Splits the controller's current row on commas. A field that itself contains a comma
            ' shifts every later index by one.
            Dim rowData() As String = ControlMain.DataRow.Split(","c)
            ' An index equal to the field count is allowed and appends the note at the end.
            ' Example: row "a,b,c" with the notes column at 3 becomes "a,b,c,User Note: text". A
            ' negative index only shows the message, and the unchanged row is still written below.
            If DLNotesColumn >= 0 AndAlso DLNotesColumn <= rowData.Length Then
                Dim rowDataList = New List(Of String)(rowData)
                rowDataList.Insert(DLNotesColumn, "User Note: " & NoteTxtBx.Text)
                Dim UpdatedRow As String = String.Join(",", rowDataList)
                ControlMain.DataRow = UpdatedRow
            Else
                MessageBox.Show("Column not found or index out of range.")
            End If
            ' Writes ControlMain.DataRow to ControlMain.FullPath as chosen above, and refreshes
            ' ControlMain.StoreDataTable, which is then copied into DataLogTable.
            WriteData.CreateCSVfile(ControlMain.BackupPath, ControlMain.FullPath, ControlMain.HeaderRow, ControlMain.DataRow, DataLogSettingsTemp, ControlMain.StoreDataTable, Me, True, True, Nothing)
            DataLogTable = ControlMain.StoreDataTable
            ' Confirmation and the text box reset happen only when the write reported no network
            ' error. Otherwise the typed note stays in the box.
            If ControlMain.NetworkError = False Then
                DataLogTable = ControlMain.StoreDataTable
                MessageBox.Show("Note Added to Data Log")
                NoteTxtBx.Text = "Enter Text To Add To The Data Log File Here"
                DataViewerDGV.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Appends a signature block to a finished CSV log, then exports the file as signed XML.
    ''' Signing needs a .csv label, and a last row whose note is either the end-of-log or
    ''' end-of-signature marker.
    ''' </summary>
    Private Sub SignBtn_Click(sender As Object, e As EventArgs) Handles SignBtn.Click
        Dim HeaderText As String = ""
        ' Index of the last log row (before the grid's new-row line, when it shows one), used to
        ' read its notes cell. This method has no Try, so a missing "Data_Log_Notes" column or
        ' an empty grid raises an exception to the caller.
        Dim EndofFile As Integer = If(DataViewerDGV.NewRowIndex >= 0, DataViewerDGV.NewRowIndex, DataViewerDGV.Rows.Count) - 1
        Dim NumofCol = DataViewerDGV.ColumnCount
        Dim Signature As String = ""

        Dim BUPathFile As String = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.Temp, "DataLogTemp")
        Dim Form As New ElectronicSignature
        ' Each numbered viewer window uses the signature dialog instance with the same number.
        ' Text that matches no case leaves the fresh ElectronicSignature created above.
        Select Case Text
            Case "View Data 1"
                IElectronicSignature1.Text = "Electronic Signature 1"
                Form = IElectronicSignature1
            Case "View Data 2"
                IElectronicSignature2.Text = "Electronic Signature 2"
                Form = IElectronicSignature2
            Case "View Data 3"
                IElectronicSignature3.Text = "Electronic Signature 3"
                Form = IElectronicSignature3
            Case "View Data 4"
                IElectronicSignature4.Text = "Electronic Signature 4"
                Form = IElectronicSignature4
            Case "View Data 5"
                IElectronicSignature5.Text = "Electronic Signature 5"
                Form = IElectronicSignature5
            Case "View Data 6"
                IElectronicSignature6.Text = "ElectronicSignature 6"
                Form = IElectronicSignature6
            Case "View Data 7"
                IElectronicSignature7.Text = "Electronic Signature 7"
                Form = IElectronicSignature7
            Case "View Data 8"
                IElectronicSignature8.Text = "Electronic Signature 8"
                Form = IElectronicSignature8
            Case "View Data 9"
                IElectronicSignature9.Text = "Electronic Signature 9"
                Form = IElectronicSignature9
            Case "View Data 10"
                IElectronicSignature10.Text = "Electronic Signature 10"
                Form = IElectronicSignature10
            Case "View Data 11"
                IElectronicSignature11.Text = "Electronic Signature 11"
                Form = IElectronicSignature11
            Case "View Data 12"
                IElectronicSignature12.Text = "Electronic Signature 12"
                Form = IElectronicSignature12
            Case "View Data 13"
                IElectronicSignature13.Text = "Electronic Signature 13"
                Form = IElectronicSignature13
            Case "View Data 14"
                IElectronicSignature14.Text = "Electronic Signature 14"
                Form = IElectronicSignature14
            Case "View Data 15"
                IElectronicSignature15.Text = "Electronic Signature 15"
                Form = IElectronicSignature15
            Case "View Data 16"
                IElectronicSignature16.Text = "Electronic Signature 16"
                Form = IElectronicSignature16
            Case "View Data 17"
                IElectronicSignature17.Text = "Electronic Signature 17"
                Form = IElectronicSignature17
            Case "View Data 18"
                IElectronicSignature18.Text = "Electronic Signature 18"
                Form = IElectronicSignature18
            Case "View Data 19"
                IElectronicSignature19.Text = "Electronic Signature 19"
                Form = IElectronicSignature19
            Case "View Data 20"
                IElectronicSignature20.Text = "Electronic Signature 20"
                Form = IElectronicSignature20
            Case "View Data 21"
                IElectronicSignature21.Text = "Electronic Signature 21"
                Form = IElectronicSignature21
            Case "View Data 22"
                IElectronicSignature22.Text = "Electronic Signature 22"
                Form = IElectronicSignature22
            Case "View Data 23"
                IElectronicSignature23.Text = "Electronic Signature 23"
                Form = IElectronicSignature23
            Case "View Data 24"
                IElectronicSignature24.Text = "Electronic Signature 24"
                Form = IElectronicSignature24
            Case "View Data 25"
                IElectronicSignature25.Text = "Electronic Signature 25"
                Form = IElectronicSignature25
            Case "View Data 26"
                IElectronicSignature26.Text = "Electronic Signature 26"
                Form = IElectronicSignature26
            Case "View Data 27"
                IElectronicSignature27.Text = "Electronic Signature 27"
                Form = IElectronicSignature27
            Case "View Data 28"
                IElectronicSignature28.Text = "Electronic Signature 28"
                Form = IElectronicSignature28
            Case "View Data 29"
                IElectronicSignature29.Text = "Electronic Signature 29"
                Form = IElectronicSignature29
            Case "View Data 30"
                IElectronicSignature30.Text = "Electronic Signature 30"
                Form = IElectronicSignature30
            Case "View Data 31"
                IElectronicSignature31.Text = "Electronic Signature 31"
                Form = IElectronicSignature31
            Case "View Data 32"
                IElectronicSignature32.Text = "Electronic Signature 32"
                Form = IElectronicSignature32
            Case "View Data 33"
                IElectronicSignature33.Text = "Electronic Signature 33"
                Form = IElectronicSignature33
            Case "View Data 34"
                IElectronicSignature34.Text = "Electronic Signature 34"
                Form = IElectronicSignature34
            Case "View Data 35"
                IElectronicSignature35.Text = "Electronic Signature 35"
                Form = IElectronicSignature35
            Case "View Data 36"
                IElectronicSignature36.Text = "Electronic Signature 36"
                Form = IElectronicSignature36
            Case "View Data 37"
                IElectronicSignature37.Text = "Electronic Signature 37"
                Form = IElectronicSignature37
            Case "View Data 38"
                IElectronicSignature38.Text = "Electronic Signature 38"
                Form = IElectronicSignature38
            Case "View Data 39"
                IElectronicSignature39.Text = "Electronic Signature 39"
                Form = IElectronicSignature39
            Case "View Data 40"
                IElectronicSignature40.Text = "Electronic Signature 40"
                Form = IElectronicSignature40
            Case "View Data 41"
                IElectronicSignature41.Text = "Electronic Signature 41"
                Form = IElectronicSignature41
            Case "View Data 42"
                IElectronicSignature42.Text = "Electronic Signature 42"
                Form = IElectronicSignature42
            Case "View Data 43"
                IElectronicSignature43.Text = "Electronic Signature 43"
                Form = IElectronicSignature43
            Case "View Data 44"
                IElectronicSignature44.Text = "Electronic Signature 44"
                Form = IElectronicSignature44
            Case "View Data 45"
                IElectronicSignature45.Text = "Electronic Signature 45"
                Form = IElectronicSignature45
            Case "View Data 46"
                IElectronicSignature46.Text = "Electronic Signature 46"
                Form = IElectronicSignature46
            Case "View Data 47"
                IElectronicSignature47.Text = "Electronic Signature 47"
                Form = IElectronicSignature47
            Case "View Data 48"
                IElectronicSignature48.Text = "Electronic Signature 48"
                Form = IElectronicSignature48
            Case "View Data 49"
                IElectronicSignature49.Text = "Electronic Signature 49"
                Form = IElectronicSignature49
            Case "View Data 50"
                IElectronicSignature50.Text = "Electronic Signature 50"
                Form = IElectronicSignature50
        End Select

        ' Checks the label's extension, not the file content. Loaded encrypted files and encrypted
        ' live logs show .encrypt and are refused.
        If IO.Path.GetExtension(FileLbl.Text) = ".csv" Then ' checks for csv file extension
            ' The required markers mean logging has finished, or the file was signed before.
            ' Because a previous signature ends with "End of Digital Signature", a file can be
            ' signed again.
            If DataViewerDGV.Item("Data_Log_Notes", EndofFile).Value.ToString = "End of Datalog File" Or DataViewerDGV.Item("Data_Log_Notes", EndofFile).Value.ToString = "End of Digital Signature" Then
                Dim dr As DialogResult
                ' The block below runs only on OK. Whichever button is pressed, the dialog is
                ' closed and disposed afterwards.
                dr = Form.ShowDialog
                If dr = System.Windows.Forms.DialogResult.OK Then
                    BUPathFile = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.Temp, "DataLogTemp")

                    If IO.Path.GetExtension(FileLbl.Text) = ".csv" Then
                        ' The signature rows are appended to the loaded file, in the folder it
                        ' was loaded from.
                        ControlMain.FolderPath = Path.GetDirectoryName(Path.GetFullPath(FileLbl.Text))
                        ControlMain.FullPath = ControlMain.FolderPath & "\" & Path.GetFileName(FileLbl.Text)
                    Else
                        ControlMain.FolderPath = (Path.GetFullPath(BUPathFile))
                        ControlMain.FullPath = ControlMain.FolderPath & "\" & Path.GetFileName(FileLbl.Text.Replace("_csv.encrypt", ".csv"))
                    End If
                    ControlMain.FileName2 = Path.GetFileName(FileLbl.Text.Replace("_csv.encrypt", ".csv"))
                    ' Builds one leading comma per column before the notes column, so each
                    ' signature line lands in the notes field. Example: notes as the fourth column
                    ' gives ",,," and then the text.
                    For Each col As DataGridViewColumn In DataViewerDGV.Columns
                        If col.HeaderText = "Data_Log_Notes" Then
                            Exit For
                        Else
                            HeaderText = HeaderText & ","
                        End If
                    Next
                    ' The dialog's accept radio button decides the wording of the decision row.
                    ' Any other state counts as rejected.
                    Dim DecisionInfo As String = ""
                    If Form.AcceptRBtn.Checked = True Then
                        DecisionInfo = "Acceptance: Document Accepted "
                    Else
                        DecisionInfo = "Acceptance: Document Rejected "
                    End If

                    ReadData.GetCsvData(DataLogSettingsTemp.DataFileFolderPath, ControlMain.FileName2, ControlMain.NetworkError)
                    ControlMain.DataRow = ""
                    ' Reloads the table from the target file, so that the rows appended next
                    ' extend what is on disk.
                    DataLogTable = ReadData.GetCsvData(ControlMain.FolderPath, ControlMain.FileName2, ControlMain.NetworkError)
                    WriteData.CreateCSVfile(ControlMain.BackupPath, ControlMain.FullPath, ControlMain.HeaderRow, ControlMain.DataRow, DataLogSettingsTemp, ControlMain.StoreDataTable, Me, True, True, Nothing)
                    If ControlMain.NetworkError = False Then
                        DataLogTable = ControlMain.StoreDataTable
                    End If
                    ' The block rows are written one per call, in a fixed order: heading, user,
                    ' time, decision, meaning, end marker. Each row ends with the IsSummary flag (0) that
                    ' CreateCSVfile drops; each call appends ControlMain.DataRow to FullPath, and each is
                    ' followed by a refresh of DataLogTable when no network error is reported.
                    ControlMain.DataRow = HeaderText & "Digital Signature:,0"
                    WriteData.CreateCSVfile(ControlMain.BackupPath, ControlMain.FullPath, ControlMain.HeaderRow, ControlMain.DataRow, DataLogSettingsTemp, ControlMain.StoreDataTable, Me, True, True, Nothing)
                    If ControlMain.NetworkError = False Then
                        DataLogTable = ControlMain.StoreDataTable
                    End If
                    ControlMain.DataRow = HeaderText & "User: " & MainStartup.UserSignature & ",0"
                    WriteData.CreateCSVfile(ControlMain.BackupPath, ControlMain.FullPath, ControlMain.HeaderRow, ControlMain.DataRow, DataLogSettingsTemp, ControlMain.StoreDataTable, Me, True, True, Nothing)
                    If ControlMain.NetworkError = False Then
                        DataLogTable = ControlMain.StoreDataTable
                    End If
                    ControlMain.DataRow = HeaderText & " Signature Signing Time: " & Date.Now.ToString & ",0"
                    WriteData.CreateCSVfile(ControlMain.BackupPath, ControlMain.FullPath, ControlMain.HeaderRow, ControlMain.DataRow, DataLogSettingsTemp, ControlMain.StoreDataTable, Me, True, True, Nothing)
                    If ControlMain.NetworkError = False Then
                        DataLogTable = ControlMain.StoreDataTable
                    End If
                    ControlMain.DataRow = HeaderText & DecisionInfo & ",0"
                    WriteData.CreateCSVfile(ControlMain.BackupPath, ControlMain.FullPath, ControlMain.HeaderRow, ControlMain.DataRow, DataLogSettingsTemp, ControlMain.StoreDataTable, Me, True, True, Nothing)
                    If ControlMain.NetworkError = False Then
                        DataLogTable = ControlMain.StoreDataTable
                    End If
                    ControlMain.DataRow = HeaderText & "Meaning of change: " & MainStartup.MeanofChange & ",0"
                    WriteData.CreateCSVfile(ControlMain.BackupPath, ControlMain.FullPath, ControlMain.HeaderRow, ControlMain.DataRow, DataLogSettingsTemp, ControlMain.StoreDataTable, Me, True, True, Nothing)
                    If ControlMain.NetworkError = False Then
                        DataLogTable = ControlMain.StoreDataTable
                    End If
                    ' This marker is what the check at the top of this method accepts on a later
                    ' signing attempt.
                    ControlMain.DataRow = HeaderText & "End of Digital Signature,0"
                    WriteData.CreateCSVfile(ControlMain.BackupPath, ControlMain.FullPath, ControlMain.HeaderRow, ControlMain.DataRow, DataLogSettingsTemp, ControlMain.StoreDataTable, Me, True, True, Nothing)
                    DataLogTable = ControlMain.StoreDataTable
                    If ControlMain.NetworkError = False Then
                        DataLogTable = ControlMain.StoreDataTable
                    End If
                    DataViewerDGV.Refresh()

                    ProgressBar.Visible = True
                    ProgressBar.Value = 0
                    ' Both encrypted and plain suffixes map to one signed name, so "Run1.csv"
                    ' becomes "Run1_csv_signed.xml". GetName then strips any folder part of the
                    ' label.
                    Dim SignedfileName As String = FileLbl.Text.Replace("_csv.encrypt", "_csv_signed.xml").Replace(".csv", "_csv_signed.xml")
                    ' The same folder that VerifyBtn opens by default. It is created on first use.
                    Dim SigneddirectoryPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Signed Data Log Files")
                    If Not Directory.Exists(SigneddirectoryPath) Then
                        Directory.CreateDirectory(SigneddirectoryPath)
                    End If
                    Dim GetSignedFileName As String = My.Computer.FileSystem.GetName(SignedfileName)
                    Dim SignedFileSaveTo As String = Path.Combine(SigneddirectoryPath, GetSignedFileName)

                    ' The CSV at FullPath, which now includes the signature rows, is converted to
                    ' XML at the signed-file path. The signing call is then given that same path,
                    ' so the conversion must happen first.
                    ConvertCSVto.Xml(ControlMain.FullPath, "Data Log", ","c, SignedFileSaveTo, Nothing)
                    ' The progress bar is shown, and reset to zero, around this call only.
                    Sign.AndCreateSignedXMLFile(ProgressBar, SignedFileSaveTo)
                    ProgressBar.Value = 0
                    ProgressBar.Visible = False

                    ' Writes an audit entry only after a successful export. Cancelling the dialog
                    ' writes none.
                    AddAudit.Controller(ControlMain, "", "", "Digital Signature added to file", SetupInfoTemp, DataLogSettingsTemp)
                    MessageBox.Show("Digital Signature added to the file!")
                End If
                Form.Close()
                Form.Dispose()
            Else
                MessageBox.Show("File cannot be signed while datalogging, please wait until datalog is finished logging!")
            End If
        Else
            MessageBox.Show("Electronic Signatures can only be added to CSV files not encrypted files, please load a CSV file to be signed!")
        End If

    End Sub

    ''' <summary>
    ''' Prepares the shared MainStartup graph settings for this log, provided the log has finished.
    ''' The graph window itself is not opened in this handler.
    ''' </summary>
    Private Sub ViewGraphBtn_Click(sender As Object, e As EventArgs) Handles ViewGraphBtn.Click
        Try
            ' These flags and values are global and are read by other windows. They are set before
            ' the row checks, so they change even when no graph is prepared.
            MainStartup.UserNotes2 = ControlMain.UserNotes2
            MainStartup.ManualDataView = True
            Dim openForms As Boolean = Application.OpenForms.OfType(Of DataView).Any()
            ' An empty grid skips everything and shows the no-data message.
            If DataViewerDGV.Rows.Count > 0 Then
                Dim DataLine As String = ""
                Dim Counter2 As Integer = 0
                Dim column = DataViewerDGV.Columns.Count - 1
                ' Row is the last index, and the notes cell is read from row - 1. Example: 10 grid
                ' rows give row = 9, and index 8 is read.
                Dim row = DataViewerDGV.Rows.Count - 1

                MainStartup.DataFileNameTemp = ControlMain.DataLogFile
                For i As Integer = 0 To DataViewerDGV.Columns.Count - 1
                    If DataViewerDGV.Columns(i).Name = "Data_Log_Notes" Then
                        ' A DBNull notes cell leaves DataLine empty, which leads to the
                        ' still-logging message.
                        If DataViewerDGV.Rows(row - 1).Cells(i).Value IsNot DBNull.Value Then
                            DataLine = DataViewerDGV.Rows(row - 1).Cells(i).Value
                            ' Exit the loop after finding the desired value
                            Exit For
                        End If
                    End If
                Next
                ' Process the data from the DataGridView
                If DataLine.Contains("End of Datalog File") Then

                    ' Axis titles and scales are copied from the controller's chart. With no
                    ' ChartManager the null-conditional calls yield Nothing.
                    MainStartup.ViewGraphFlag = True
                    MainStartup.ViewGraphFlag2 = True
                    MainStartup.PrintFlag = True

                    MainStartup.YAxisName = ControlMain.ChartManager?.GetLeftAxisTitle()
                    ' If ChartManager is Nothing, the Boolean? result is Nothing, which VB If
                    ' treats as False, so the right-axis title becomes "".
                    If ControlMain.ChartManager?.IsRightAxisEnabled() Then
                        MainStartup.YAxisName2 = ControlMain.ChartManager?.GetRightAxisTitle()
                    Else
                        MainStartup.YAxisName2 = ""
                    End If
                    MainStartup.YaxisScaleHigh = ControlMain.ChartManager?.GetLeftAxisMax()
                    MainStartup.YaxisScaleLow = ControlMain.ChartManager?.GetLeftAxisMin()
                    MainStartup.YaxisScaleHigh = ControlMain.ChartManager?.GetLeftAxisMax()

                    MainStartup.Y1ScaleMax = ControlMain.ChartManager?.GetLeftAxisMax()
                    MainStartup.Y1ScaleMin = ControlMain.ChartManager?.GetLeftAxisMin()
                    MainStartup.Y2ScaleMax = ControlMain.ChartManager?.GetRightAxisMax()
                    MainStartup.Y2ScaleMin = ControlMain.ChartManager?.GetRightAxisMin()

                    ' The profile currently selected on the controller is recorded with the graph
                    ' settings.
                    MainStartup.ProfileName = ControlMain.ProfileCmBx.SelectedItem

                    ' Encrypted logs are decrypted to a plain CSV in the temp DataLogTemp folder
                    ' before graphing, named like "Run1_csv.encrypt" becoming "Run1.csv".
                    If FileLbl.Text.Contains(".encrypt") Then ' need to decrypt file before graphing
                        Dim strFileToDecrypt As String = FileLbl.Text
                        Dim OutputDirectory As String
                        OutputDirectory = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.Temp, "DataLogTemp")
                        Dim strOutputDecryptFile As String = My.Computer.FileSystem.GetName(strFileToDecrypt)
                        ' Replace acts on the whole combined path, so only the "_csv.encrypt"
                        ' ending is expected to change.
                        Dim strdecryptfile = My.Computer.FileSystem.CombinePath(OutputDirectory, strOutputDecryptFile).Replace("_csv.encrypt", ".csv")

                        Dim key() As Byte
                        Dim IV() As Byte

                        Dim strSourceFile As String = strFileToDecrypt

                        ' Key and IV are both derived from the audit password. The same derivation
                        ' is used in every encrypt and decrypt call in this class, which lets
                        ' files written at stop time be read here.
                        key = Profile.Utility.Key.CreateKey(MainStartup.AuditPassword) ' the key used to decrypt the target file
                        IV = IVector.CreateIV(MainStartup.AuditPassword)

                        ' The source of the decryption is the file named in the label.
                        EncryptOrDecryptFile(strSourceFile, Path.GetFullPath(strdecryptfile), key, IV, CryptoAction.ActionDecrypt, ControlMain, False)
                        MainStartup.DataFileNameTemp = strdecryptfile
                    End If

                    MainStartup.ViewDataFile = FileLbl.Text
                    If Not FileLbl.Text.Contains(".encrypt") Then MainStartup.DataFileNameTemp = FileLbl.Text

                    Try
                        ' Records which numbered viewer asked for the graph. Any failure here is
                        ' ignored.
                        MainStartup.ControlMainNum = Me.Text
                    Catch
                    End Try
                Else
                    ' Reached when the notes cell lacks "End of Datalog File", which includes a
                    ' signed file ending in the signature marker.
                    MessageBox.Show("Cannot display a graph since the data is still being logged and has not finished logging data!")
                End If
            Else
                MessageBox.Show("Cannot display a graph since the Data Log File Viewer has no data!")
            End If

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Lets the operator pick a CSV or encrypted log and shows it. Encrypted files are decrypted to
    ''' a temporary CSV first. The loaded table goes to ControlMain.DataLogTable, not to this form's
    ''' DataLogTable.
    ''' </summary>
    Private Sub LoadDataBtn_Click(sender As Object, e As EventArgs) Handles LoadDataBtn.Click
        Try
            DataViewerDGV.DataSource = Nothing
            DataViewerDGV.Rows.Clear()
            OpenDataLogFileDialog.Dispose()
            If Not ControlMain.DataLogFile = "" Then
                ' A file path, not a folder, is given as the start location when a log is
                ' configured. Otherwise the shared ProcessView data-log folder is used.
                OpenDataLogFileDialog.InitialDirectory = Path.GetFullPath(ControlMain.DataLogFile)
            Else
                OpenDataLogFileDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\ProcessView\Data Log Files"
            End If
            OpenDataLogFileDialog.Title = "Open Data Log File"
            ' The filter index chosen in the dialog does not decide the branch below. The file
            ' name does.
            OpenDataLogFileDialog.Filter = "CSV Files (*.csv)|*.csv|ENCRYPT Files (*.encrypt) |*.encrypt"
            OpenDataLogFileDialog.FileName = ""
            Dim FileName As String = ""
            If OpenDataLogFileDialog.ShowDialog() = DialogResult.OK Then
                FileName = OpenDataLogFileDialog.FileName
                FileLbl.Text = FileName
                ' Any name containing ".encrypt" is treated as encrypted, and DecryptBtn is
                ' revealed so the file can also be decrypted next to its source.
                If FileName.Contains(".encrypt") Then ' need to decrypt file before displaying
                    DecryptBtn.Visible = True
                    Dim filename2 As String = ""
                    Dim BUName As String = ""
                    Dim OutputDirectory As String
                    OutputDirectory = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.Temp, "DataLogTemp")
                    Dim strOutputDecryptFile As String = My.Computer.FileSystem.GetName(FileName)
                    ' Example: "Run1_csv.encrypt" opens as "Run1.csv" in the temp DataLogTemp
                    ' folder.
                    Dim strdecryptfile = My.Computer.FileSystem.CombinePath(OutputDirectory, strOutputDecryptFile).Replace("_csv.encrypt", ".csv")
                    OpenDataLogFileDialog.Dispose()
                    Dim key() As Byte
                    Dim IV() As Byte
                    Dim data As String = ""
                    Dim number As String = ""
                    Dim strSourceFile As String = FileName ' put in data log file name here
                    key = Profile.Utility.Key.CreateKey(MainStartup.AuditPassword) ' the key used to decrypt the target file
                    IV = IVector.CreateIV(MainStartup.AuditPassword)
                    ' Decryption must finish before GetCsvData reads the temporary CSV on the next
                    ' line.
                    EncryptOrDecryptFile(FileName, Path.GetFullPath(strdecryptfile), key, IV, CryptoAction.ActionDecrypt, ControlMain, False)
                    Dim filetaken = strOutputDecryptFile.Replace("_csv.encrypt", ".csv")
                    ' Reads the decrypted copy by folder and file name. The network-error flag is
                    ' set by the read.
                    ControlMain.DataLogTable = ReadData.GetCsvData(OutputDirectory, filetaken, ControlMain.NetworkError)
                Else
                    ' A plain CSV is read straight from where it was picked.
                    ControlMain.DataLogTable = ReadData.GetCsvData(Path.GetDirectoryName(FileLbl.Text),
                                                        Path.GetFileName(FileLbl.Text), ControlMain.NetworkError)
                End If

                ' Old rows and columns are dropped before rebinding, so columns from a previous
                ' file do not remain beside the new ones.
                DataViewerDGV.Rows.Clear()
                DataViewerDGV.Columns.Clear()
                DataViewerDGV.DataSource = ControlMain.DataLogTable

                ' The loop uses the table's column count as grid indices, which relies on the grid
                ' generating one column per table column.
                For iCount = 0 To ControlMain.DataLogTable.Columns.Count - 1 'This statement reformats the column width to autosize so data is easier to view if longer values are present.
                    DataViewerDGV.Columns(iCount).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                Next
                ' Errors anywhere in this handler are reported, and may leave the grid cleared or
                ' partly bound.
                If ControlMain.NetworkError = False Then
                    DataViewerDGV.Refresh() 'This line forces screen refresh
                End If
            End If
            OpenDataLogFileDialog.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Starts logging to a new data file. It needs the data-log folder to be configured, and leaves
    ''' the grid empty until new rows arrive.
    ''' </summary>
    Private Sub StartDataLogBtn_Click(sender As Object, e As EventArgs) Handles StartDataLogBtn.Click
        Try
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, Me, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            ' Without a saved folder path nothing is cleared or started, and the setup message is
            ' shown.
            If DataLogSettingsTemp.DataFileFolderPath IsNot Nothing Then
                DataViewerDGV.DataSource = Nothing
                DataLogTable.Clear()
                DataLogTable.Columns.Clear()
                DataViewerDGV.Rows.Clear()
                DataViewerDGV.Columns.Clear()
                DataViewerDGV.Refresh()
                ' Creates the data file through the controller before the header is built and the
                ' timer is started.
                CreateDataFile.Save(DataLogSetup, ControlMain, SetupInfoTemp, DataLogSettingsTemp)
                ' The header row is only built when the timer is idle. A running logger keeps its
                ' current parameters and shows the message, but the code below still runs.
                If Not ControlMain.DataTimer.Enabled Then
                    If HeaderRow(ControlMain, DataLogSettingsTemp, Alarm11, Limit, SetupInfoTemp, DataLogSetup) Then
                    End If
                Else
                    MessageBox.Show("Data is already logging, no parameters will be saved while logging!")
                End If
                ' Sets the main window's logging indicator to " ON ", which Load, the sort handler
                ' and the other viewers compare against.
                ControlMain.EnableLbl.Text = " ON "
                ControlMain.EnableLbl.ForeColor = Color.Green
                ControlMain.EnableLbl.BackColor = Color.Transparent
                ControlMain.DataLogOffPxBx.Visible = False
                ControlMain.DataLogPxBx.Visible = True
                MainStartup.LoginFlag = True
                ' Encrypted logging shows the .encrypt name, "Run1.csv" becoming
                ' "Run1_csv.encrypt". EndDataLogBtn later encrypts into this exact label path.
                If DataLogSettingsTemp.EncryptCkBx = False Then
                    FileLbl.Text = ControlMain.DataLogFile
                Else
                    FileLbl.Text = ControlMain.DataLogFile.Replace(".csv", "_csv.encrypt")
                End If
                ' The timer only starts when a file name exists and the prepared row has more than
                ' two characters. Otherwise the indicator returns to OFF, the error message is
                ' shown, and the buttons keep their start state.
                If ControlMain.DataLogFile IsNot Nothing And ControlMain.DataRow.Length > 2 Then
                    ControlMain.DataTimer.Enabled = True
                Else
                    ControlMain.EnableLbl.Text = "OFF"
                    ControlMain.EnableLbl.ForeColor = Color.Gray
                    ControlMain.DataLogOffPxBx.Visible = True
                    ControlMain.DataLogPxBx.Visible = False
                    MessageBox.Show("Data File or Data Error!")
                    Exit Sub
                End If
                'setup view data buttons accordingly
                StartDataLogBtn.Enabled = False
                ' Pairs with the Start disable just above, so only stopping is offered from now
                ' on.
                EndDataLogBtn.Enabled = True
                ' The audit text carries the data file path on a new line.
                AddAudit.Controller(ControlMain, "", "", "Data Logging Started to File: " & vbCrLf & ControlMain.DataLogFile, SetupInfoTemp, DataLogSettingsTemp)
            Else
                MessageBox.Show("Datalog folder path not found, please select the Data Log Setup menu" & "and save settings before trying to start datalogging!")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stops an active logger, writes the final data, and for encrypted logging encrypts the plain
    ''' temp copy into the .encrypt file shown in FileLbl.
    ''' </summary>
    Private Sub EndDataLogBtn_Click(sender As Object, e As EventArgs) Handles EndDataLogBtn.Click
        Try
            ' When the timer is already off, only the indicator is reset and the message shown. No
            ' data is written.
            If ControlMain.DataTimer.Enabled = True Then
                AddAudit.Controller(ControlMain, "", "", "Data Logging Disabled", SetupInfoTemp, DataLogSettingsTemp)
                ' The timer is stopped before AppendData.Write performs the final write.
                ControlMain.DataTimer.Enabled = False
                ControlMain.EnableLbl.BackColor = Color.Transparent
                ControlMain.EnableLbl.Text = "OFF"
                ControlMain.EnableLbl.ForeColor = Color.Gray
                ControlMain.DataLogOffPxBx.Visible = True
                ControlMain.DataLogPxBx.Visible = False
                StartDataLogBtn.Enabled = True
                ' Final write for the stopped log. The row count read after it is not used further
                ' in this handler.
                AppendData.Write(ControlMain, SetupInfoTemp, Me, DataLogSetup, DataLogSettingsTemp)
                EndDataLogBtn.Enabled = False
                StartDataLogBtn.Enabled = True
                Dim NumOfRows = ControlMain.SQLDataTable.Rows.Count
                ' Encryption happens only at stop time. Until then, the encrypted log exists as
                ' plain text in the temp DataLogTemp folder under the .csv name.
                If DataLogSettingsTemp.EncryptCkBx = True Then
                    Dim strFileToEncrypt As String
                    Dim strOutputEncrypt As String
                    Dim strFileToDecrypt As String
                    Dim strOutputDecryptFile As String
                    Dim strDirectoryToDecryptIn As String
                    Dim Password As String = MainStartup.AuditPassword
                    strDirectoryToDecryptIn = ""
                    strFileToDecrypt = ""
                    strOutputDecryptFile = ""
                    ' Plain source: the temp DataLogTemp copy with the log's own file name, which
                    ' is where Note1Btn wrote in encrypted mode.
                    strFileToEncrypt = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.Temp, "DataLogTemp") & "\" & Path.GetFileName(ControlMain.DataLogFile)
                    ControlMain.strFileToEncrypt = strFileToEncrypt

                    Dim pos As Integer
                    pos = 0


                    Do While ControlMain.strFileToEncrypt.IndexOf("\"c, pos) <> -1
                        pos = ControlMain.strFileToEncrypt.IndexOf("\"c, pos) + 1
                    Loop

                    ' The bare file name is stored on the controller alongside the full paths set
                    ' here.
                    ControlMain.strOutputEncrypt = System.IO.Path.GetFileName(ControlMain.strFileToEncrypt)

                    strDirectoryToDecryptIn = ""
                    strFileToDecrypt = ""
                    strOutputDecryptFile = ""
                    strOutputDecryptFile = strFileToEncrypt
                    strOutputEncrypt = strFileToEncrypt
                    ' The destination is the label text that StartDataLogBtn set to the
                    ' "_csv.encrypt" name, so the label must not change between start and stop.
                    strFileToDecrypt = FileLbl.Text
                    ControlMain.strFileToDecrypt = strFileToDecrypt
                    Dim key() As Byte
                    Dim IV() As Byte
                    key = Profile.Utility.Key.CreateKey(Password)
                    IV = IVector.CreateIV(Password)

                    ' Encrypts the temp CSV into the destination with the password-derived key and
                    ' IV, the pair that the decrypt handlers rebuild.
                    EncryptOrDecryptFile(ControlMain.strFileToEncrypt, strFileToDecrypt, key, IV, CryptoAction.ActionEncrypt, ControlMain, True)
                    ' Notes are locked once the encrypted file has been produced, since later
                    ' notes would go to the plain temp copy.
                    Note1Btn.Enabled = False
                    NoteTxtBx.Enabled = False
                End If
            Else
                ' Resets the main window's indicator to "OFF" even though no logging was active.
                ControlMain.EnableLbl.BackColor = Color.Transparent
                ControlMain.EnableLbl.Text = "OFF"
                ControlMain.EnableLbl.ForeColor = Color.Gray
                ControlMain.DataLogOffPxBx.Visible = True
                ControlMain.DataLogPxBx.Visible = False
                MessageBox.Show("Data Logging is not active!")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Decrypts the loaded .encrypt file to a CSV in the same folder, for example
    ''' "Run1_csv.encrypt" to "Run1.csv". This handler has no Try, so failures reach the caller.
    ''' </summary>
    Private Sub DecryptBtn_Click(sender As Object, e As EventArgs) Handles DecryptBtn.Click
        Dim Directory As String = My.Computer.FileSystem.GetParentPath(FileLbl.Text)
        Dim filename2 As String = FileLbl.Text
        Dim BUName As String = My.Computer.FileSystem.GetName(filename2)
        ' Only the "_csv.encrypt" ending is replaced, so a file without it would get the source
        ' path as its output.
        Dim strdecryptfile = filename2.Replace("_csv.encrypt", ".csv")
        Dim key() As Byte
        Dim IV() As Byte

        Dim strSourceFile As String = filename2

        key = Profile.Utility.Key.CreateKey(MainStartup.AuditPassword) ' the key used to decrypt the target file
        IV = IVector.CreateIV(MainStartup.AuditPassword)
        ' Uses the same audit-password key and IV as encryption at stop time. A different password
        ' gives a different key.
        EncryptOrDecryptFile(filename2, Path.GetFullPath(strdecryptfile), key, IV, CryptoAction.ActionDecrypt, ControlMain, False)
        MessageBox.Show("File decrypted and saved as CSV file")
    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs)
        DigitalSignature.Show()
    End Sub

    ''' <summary>
    ''' Lets the operator choose a signed XML file and checks its XML digital signature, reporting
    ''' the result in a message box.
    ''' </summary>
    Private Sub VerifyBtn_Click(sender As Object, e As EventArgs) Handles VerifyBtn.Click
        OpenDataLogFileDialog.Dispose()
        OpenDataLogFileDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\ProcessView\Signed Data Log Files"

        OpenDataLogFileDialog.Title = "Verify Signed Data Log File"
        OpenDataLogFileDialog.Filter = "SIGNED XML Files (*.xml)|*.xml"
        OpenDataLogFileDialog.FileName = ""
        Dim FileName As String = ""
        If OpenDataLogFileDialog.ShowDialog() = DialogResult.OK Then
            FileName = OpenDataLogFileDialog.FileName

            Dim xmlDoc As New System.Xml.XmlDocument()
            ' Whitespace must be kept as written. The signature covers the exact document, so
            ' reformatting it would make the check fail.
            xmlDoc.PreserveWhitespace = True
            xmlDoc.Load(FileName)

            Dim signedXml As New System.Security.Cryptography.Xml.SignedXml(xmlDoc)
            ' Looks for Signature elements in the standard XML-DSig namespace. Only the first one
            ' found is checked.
            Dim nodeList As System.Xml.XmlNodeList = xmlDoc.GetElementsByTagName("Signature", System.Security.Cryptography.Xml.SignedXml.XmlDsigNamespaceUrl)
            ' A file with no Signature element is reported as an invalid signature.
            If nodeList.Count = 0 Then
                MessageBox.Show("Invalid signature!!! Do not use this file as it may have been tampered with!")
                Return
            End If
            signedXml.LoadXml(CType(nodeList(0), System.Xml.XmlElement))
            ' CheckSignature with no arguments validates against the key carried in the
            ' signature's own KeyInfo element.
            Dim signatureIsVerified As Boolean = signedXml.CheckSignature()


            ' The result only produces a message. The file is neither opened nor moved.
            If signatureIsVerified = True Then
                MessageBox.Show("Signature verified and file is safe to use!  You can import the XML file into Excel and use!")
            Else
                MessageBox.Show("Invalid signature!!! Do not use this file as it may have been tampered with!")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Re-sorts DataLogTable when the checkbox changes, unless logging is active. Checked means
    ''' newest first. Any failure, such as a missing Date, Time or IsSummary column, is swallowed.
    ''' </summary>
    Private Sub SortDataCkBx_CheckedChanged(sender As Object, e As EventArgs) Handles SortDataCkBx.CheckedChanged
        Try
            Dim suspendEvents As Boolean = False
            ' Ignores the designer's initial Checked assignment, which runs before Load has set
            ' Isloaded.
            If Isloaded = True Then
                ' Sorting is allowed only when the indicator reads exactly "OFF". Any other text,
                ' including " ON ", leads to the refusal branch.
                If Not suspendEvents And ControlMain.EnableLbl.Text = "OFF" Then
                    With DataViewerDGV
                        .SuspendLayout()

                        .Columns.Clear()
                        .DataSource = Nothing

                        ' IsSummary ASC comes first in both orders, so rows marked 1 always stay
                        ' below the ordinary rows (0), whatever the date order.
                        If SortDataCkBx.Checked = True Then
                            DataLogTable.DefaultView.Sort = "IsSummary ASC, Date DESC, Time DESC"
                        Else
                            DataLogTable.DefaultView.Sort = "IsSummary ASC, Date ASC, Time ASC"
                        End If

                        ' Binding the DefaultView, not the table, is what makes the sort visible.
                        ' Clearing the columns first lets the grid regenerate them.
                        .DataSource = DataLogTable.DefaultView

                        ' IsSummary is a helper column that is never shown.
                        If .Columns.Contains("IsSummary") Then .Columns("IsSummary").Visible = False

                        .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
                        .ResumeLayout()
                        .Refresh()
                    End With
                Else
                    MessageBox.Show("Data cannot be sorted while Data Logging is active, wait until data logging has completed or stopped!")
                    ' Sets the box back to checked after a refusal, which raises this handler
                    ' again.
                    SortDataCkBx.Checked = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each time the form becomes visible, it adds the helper sort columns to DataLogTable if
    ''' missing, sorts the view by full date-time, and rebinds the grid. Errors are suppressed.
    ''' </summary>
    Private Sub ViewData_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        Try
            ' Skips the first show, before Load completes, and also skips hiding.
            If Isloaded AndAlso Me.Visible AndAlso DataLogTable IsNot Nothing AndAlso DataViewerDGV IsNot Nothing Then

                With DataViewerDGV
                    .SuspendLayout()
                    ' Ensure helper columns exist
                    If Not DataLogTable.Columns.Contains("IsSummary") Then
                        ' Added as Integer so that the sort expressions above can order on it.
                        ' Rows without a value count as ordinary rows (0).
                        DataLogTable.Columns.Add("IsSummary", GetType(Integer))
                    End If
                    For Each row As DataRow In DataLogTable.Rows
                        If row.IsNull("IsSummary") Then
                            row("IsSummary") = 0
                        End If
                    Next

                    ' SortDateTime is filled only when the column is first created. Rows added
                    ' later keep a null value in it.
                    If Not DataLogTable.Columns.Contains("SortDateTime") Then
                        DataLogTable.Columns.Add("SortDateTime", GetType(DateTime))
                        For Each row As DataRow In DataLogTable.Rows
                            Try
                                If Not row.IsNull("Date") And Not row.IsNull("Time") Then
                                    Dim dateString As String = row("Date").ToString()
                                    Dim timeString As String = row("Time").ToString()
                                    Dim dt As DateTime
                                    ' Tries the fixed format "MM-dd-yyyy HH:mm:ss" first, then a
                                    ' parse in the current culture. If both fail, the current time
                                    ' is used, which puts unreadable rows among the newest.
                                    If DateTime.TryParseExact(dateString & " " & timeString, "MM-dd-yyyy HH:mm:ss",
                                        CultureInfo.InvariantCulture, DateTimeStyles.None, dt) Then
                                        row("SortDateTime") = dt
                                    ElseIf DateTime.TryParse(dateString & " " & timeString, dt) Then
                                        row("SortDateTime") = dt
                                    Else
                                        ' Rows whose Date or Time is null are skipped and keep a
                                        ' null SortDateTime.
                                        row("SortDateTime") = DateTime.Now
                                    End If
                                End If
                            Catch
                                row("SortDateTime") = DateTime.Now
                            End Try
                        Next
                    End If

                    Try
                        ' Checked means newest first, matching the checkbox handler, but here the
                        ' whole combined date-time is used instead of separate Date and Time
                        ' columns.
                        If SortDataCkBx.Checked = True And DataLogTable.Columns.Contains("SortDateTime") Then
                            ' Sort on the helper column that contains full datetime
                            DataLogTable.DefaultView.Sort = "SortDateTime DESC"
                        Else
                            DataLogTable.DefaultView.Sort = "SortDateTime ASC"
                        End If
                    Catch ex As Exception
                        ' If sort fails, clear it to avoid exceptions
                        DataLogTable.DefaultView.Sort = ""
                    End Try

                    ' Rebinds only when the grid is not already bound to this view. This avoids
                    ' regenerating columns on every show.
                    If .DataSource Is Nothing OrElse Not Object.ReferenceEquals(.DataSource, DataLogTable.DefaultView) Then
                        .DataSource = DataLogTable.DefaultView
                    End If

                    ' Both helper columns exist only for sorting and are hidden from the operator.
                    If .Columns.Contains("IsSummary") Then
                        .Columns("IsSummary").Visible = False
                    End If

                    If .Columns.Contains("SortDateTime") Then
                        .Columns("SortDateTime").Visible = False
                    End If

                    ' Only the displayed header changes. The table column keeps the name
                    ' DataPoints.
                    If .Columns.Contains("DataPoints") Then
                        .Columns("DataPoints").HeaderText = "N Data Points"
                    End If

                    ' Column widths are recalculated after the rebind, because the helper columns
                    ' and the new sort can change the displayed content.
                    .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

                    .ResumeLayout()
                    .PerformLayout()
                    .Refresh()
                End With
            End If
        Catch ex As Exception
            ' suppress errors from UI refresh logic
        End Try

    End Sub

End Class
