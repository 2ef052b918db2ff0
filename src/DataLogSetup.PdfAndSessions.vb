Imports System.IO
Imports AxMBAXPLib

Partial Public Class DataLogSetup
    Inherits System.Windows.Forms.Form

#Region "Locals"

#End Region


#Region "Data Log Funciton "

    ''' <summary>
    ''' Converts the interval text into a timer interval in milliseconds using the chosen unit. It
    ''' then reformats the text and records the old and new values in seconds in the audit log. For
    ''' example, "2.5" with Min gives 2.5*1000*60 = 150000 ms. Any unit text other than Sec or Min
    ''' takes the last branch, where "1" gives 1*1000*60*60 = 3600000 ms.
    ''' </summary>
    Private Sub UnitsCmboBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles UnitsCmboBx.SelectedIndexChanged
        If IsLoaded Then
            ' Runs before the old interval is read, handing SelectForm.Used this form's caption
            ' and every shared object.
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, Me, Limit1, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            ' Captured in seconds before the Try, so the audit entry can compare it with the new
            ' value; for example, 60000 ms gives 60.
            Dim DataTimerOld As Double = ControlMain.DataTimer.Interval / 1000
            Try
                If UnitsCmboBx.Text = "Sec" Then
                    ' Only values strictly above 4 are accepted for seconds, so 4 itself is
                    ' rejected.
                    If Convert.ToDecimal(LogIntervalValue.Text) > 4 Then
                        ' The string is multiplied as a Double, and Convert.ToInt64 rounds to the
                        ' nearest whole millisecond; for example, "5.0004" gives 5000.4 and then
                        ' 5000.
                        ControlMain.DataTimer.Interval = Convert.ToInt64(LogIntervalValue.Text * 1000)
                    Else
                        MsgBox("Enter a value greater than 4 seconds")
                        ' If this changes the index, the same handler is raised again and
                        ' recomputes the interval under the unit at index 1 with the same number.
                        ' Afterwards execution continues below, so formatting and the audit entry
                        ' still run for this call.
                        UnitsCmboBx.SelectedIndex = 1
                    End If
                ElseIf UnitsCmboBx.Text = "Min" Then
                    ControlMain.DataTimer.Interval = Convert.ToInt64(LogIntervalValue.Text * 1000 * 60)
                Else
                    ControlMain.DataTimer.Interval = Convert.ToInt64(LogIntervalValue.Text * 1000 * 60 * 60)
                End If
                Dim DataTimerNew As Double = (ControlMain.DataTimer.Interval) / 1000

                ' Text that is not numeric throws before any interval is assigned. The Catch below
                ' shows the error, so the timer keeps its old value and no audit entry is written.
                Dim intervalValue As Single = Convert.ToSingle(Convert.ToDecimal(LogIntervalValue.Text))
                ' The custom format keeps its leading space literally and shows one decimal place,
                ' so "7" becomes " 7.0" and "12.34" becomes " 12.3".
                LogIntervalValue.Text = String.Format("{0: 0.0}", intervalValue)


                AddAudit.Controller(ControlMain, DataTimerOld.ToString, DataTimerNew.ToString, "Changed Data Interval (seconds) ", SetupInfoTemp, DataLogSettingsTemp)
            Catch ex As Exception
                MessageBox.Show("Enter a numeric interval value" & vbNewLine & ex.Message, "Data Interval Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Indexes 0 to 2 choose month-first, day-first or year-first. Any other index, such as -1 when
    ''' the selection is cleared, changes neither the preview nor the stored setting.
    ''' </summary>
    Private Sub DateCboBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DateCboBx.SelectedIndexChanged
        If IsLoaded Then
            Dim currentDateTime As DateTime = DateTime.Now
            Select Case DateCboBx.SelectedIndex
                Case 0
                    ' In .NET custom formats "/" stands for the current culture's date separator,
                    ' so the preview may show another separator while DateFormat stores the
                    ' pattern with slashes.
                    TodayDateLbl.Text = DateTime.Now.ToString("MM/dd/yyyy")
                    DataLogSettingsTemp.DateFormat = "MM/dd/yyyy"
                Case 1
                    TodayDateLbl.Text = DateTime.Now.ToString("dd/MM/yyyy")
                    DataLogSettingsTemp.DateFormat = "dd/MM/yyyy"
                Case 2
                    TodayDateLbl.Text = DateTime.Now.ToString("yyyy/MM/dd")
                    DataLogSettingsTemp.DateFormat = "yyyy/MM/dd"
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Runs only when the box becomes checked; unchecking writes nothing here. Turning auto print
    ''' on clears the report module's auto PDF flag and immediately persists that to the report
    ''' settings file.
    ''' </summary>
    Private Sub PrintProfCkBx_CheckedChanged(sender As Object, e As EventArgs) Handles PrintProfCkBx.CheckedChanged
        ' Auto Print Selection

        If PrintProfCkBx.Checked = True Then
            If ReportSettingsTemp.ReportCkBx = True Then
                MessageBox.Show("Auto Print will replace the Auto Report Save PDF function")
            End If
            ReportSettingsTemp.ReportCkBx = False

            ' For example, WelvimexNumber 3 gives "ReportSettings3.XML" inside folderPath. The PDF
            ' handler uses the same name, so both handlers write the same file.
            Dim ReportFileName As String = "ReportSettings" & SetupInfoTemp.WelvimexNumber & ".XML"
            Dim DataFilePath As String = Path.Combine(folderPath, ReportFileName)

            File1.SaveXML(DataFilePath, ReportSettingsTemp, GetType(ReportMgr))
        End If
    End Sub

    ''' <summary>
    ''' Unlike auto print, this runs on both checking and unchecking. It copies the box state into
    ''' PDFProfCkBx, always clears ReportCkBx, then writes both settings files. It has no IsLoaded
    ''' check, so setting Checked from code also triggers the saves.
    ''' </summary>
    Private Sub PDFProfCkBx_CheckedChanged(sender As Object, e As EventArgs) Handles PDFProfCkBx.CheckedChanged
        ' Auto Save to date stamped file pdf

        If PDFProfCkBx.Checked = True Then
            If ReportSettingsTemp.ReportCkBx = True Then
                MessageBox.Show("Auto Save PDF will replace the Auto Report Save PDF function")
            End If
            DataLogSettingsTemp.PDFProfCkBx = True
        Else
            DataLogSettingsTemp.PDFProfCkBx = False
        End If
        ReportSettingsTemp.ReportCkBx = False

        ' Overwrites the shared FileName field; for example, WelvimexNumber 3 gives
        ' "DataLogSettings3.XML".
        FileName = "DataLogSettings" & SetupInfoTemp.WelvimexNumber & ".XML"

        ' Data log settings go under the machine-wide CommonApplicationData folder, while report
        ' settings go to folderPath.
        Dim settingsFolder As String = System.IO.Path.Combine(System.Environment.GetFolderPath(System.
                                            Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")

        Dim DataFilePath As String = System.IO.Path.Combine(settingsFolder, FileName)
        ' A failed data log save is shown and the report save below still runs. Both saves
        ' report failure through SaveXML's Boolean result.
        If Not File1.SaveXML(DataFilePath, DataLogSettingsTemp, GetType(DataLogSettings)) Then
            MessageBox.Show("Data Log Settings Save Error!")
        End If

        Dim ReportFileName As String = "ReportSettings" & SetupInfoTemp.WelvimexNumber & ".XML"
        DataFilePath = Path.Combine(folderPath, ReportFileName)
        If Not File1.SaveXML(DataFilePath, ReportSettingsTemp, GetType(ReportMgr)) Then
            MessageBox.Show("Report Settings Save Error!")
        End If


    End Sub

    ''' <summary>
    ''' Chooses the folder for graph PDFs. With no stored folder it starts from ProcessView\Graphs
    ''' under CommonApplicationData and creates that folder if needed; otherwise it starts from the
    ''' stored folder. Only an OK result stores the choice.
    ''' </summary>
    Private Sub PDFSaveBtn_Click(sender As Object, e As EventArgs) Handles PDFSaveBtn.Click
        If IsLoaded = True Then
            Dim pdfDefaultFolder As String = System.IO.Path.Combine(System.Environment.GetFolderPath(System.
                                            Environment.SpecialFolder.CommonApplicationData), "ProcessView\Graphs")
            Dim OpenDataFile As String = Nothing
            Dim test As String

            test = DataLogSettingsTemp.GraphFolderPath

            ' Only Nothing selects the default; an empty string is kept as the starting path.
            If DataLogSettingsTemp.GraphFolderPath Is Nothing Then

                Try
                    If Not System.IO.Directory.Exists(pdfDefaultFolder) Then
                        System.IO.Directory.CreateDirectory(pdfDefaultFolder)

                        ' The read-only attribute is cleared only when the folder has just been
                        ' created; an existing default folder is left as it is.
                        Dim directoryInfo As New System.IO.DirectoryInfo(pdfDefaultFolder)
                        directoryInfo.Attributes = directoryInfo.Attributes And Not System.IO.FileAttributes.ReadOnly

                    End If
                Catch ex As Exception
                    ' A creation error is shown, but the default path still becomes the starting
                    ' folder.
                    MessageBox.Show(ex.Message & " Directory Create Error")
                End Try
                OpenDataFile = pdfDefaultFolder
            Else
                OpenDataFile = DataLogSettingsTemp.GraphFolderPath

            End If


            ' The label shows the starting folder even if the user then cancels, while
            ' GraphFolderPath stays unchanged in that case.
            PDFPathLbl.Text = OpenDataFile
            FolderBrowserDialog1.SelectedPath = OpenDataFile
            FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
            Dim opt As DialogResult

            opt = FolderBrowserDialog1.ShowDialog()

            ' Cancel or closing the dialog stores nothing.
            If opt = DialogResult.OK Then
                OpenDataFile = FolderBrowserDialog1.SelectedPath
                PDFPathLbl.Text = OpenDataFile
                DataLogSettingsTemp.GraphFolderPath = OpenDataFile
            End If
        End If
    End Sub

    ''' <summary>
    ''' Persists the settings and closes the form. The collector settings are refreshed and
    ''' SettingsSave runs first; then the two path labels are copied into the settings and the main
    ''' control; last, the settings go to the database.
    ''' </summary>
    Private Sub ReturnBtn_Click_1(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, Me, Limit1, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Try
            ControlMain.RefreshDataCollectorSettings()
            SaveDataLog.SettingsSave(Me, DataLogSettingsTemp)
            ' These label values are copied after SettingsSave returns, so they are part of what
            ' reaches the database save below.
            DataLogSettingsTemp.DataFileFolderPath = DataLogPathLbl.Text
            DataLogSettingsTemp.BackUpFile = BackupFileLbl.Text

            ControlMain.FullPath = DataLogPathLbl.Text
            ControlMain.BackupPath = BackupFileLbl.Text

            Dim settingsFolder As String = System.IO.Path.Combine(System.Environment.GetFolderPath(System.
                                        Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")

            ' A database failure is shown as a warning and does not stop the close. An exception
            ' in an earlier step skips everything after it, including the database save, shows its
            ' message, and the form still closes.
            Try
                _dataLogConfigMgr.SaveConfiguration(
                    SetupInfoTemp.WelvimexNumber, DataLogSettingsTemp, Nothing, Nothing)
            Catch ex As Exception
                MessageBox.Show("Error saving to database: " & ex.Message,
                               "Save Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Excepetion", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End Try
        ' Close runs on every path. The save and folder dialogs are disposed after it, while the
        ' colour dialog is disposed in its own handler.
        Me.Close()
        Me.SaveFD.Dispose()
        Me.FolderBrowserDialog1.Dispose()
    End Sub

#End Region

    ''' <summary>
    ''' Moves one character a single step left or right, wrapping at the ends. With "abcd": right
    ''' from 1 gives "acbd", right from 3 gives "dabc", left from 2 gives "acbd", left from 0 gives
    ''' "bcda". An empty string or an out-of-range position returns the input unchanged.
    ''' </summary>
    Public Function RotateChar(ByVal input As String, direction As String, ByVal position As Integer) As String
        ' Check if the input string is not empty and the position is within the range of the string length
        If input <> "" And position >= 0 And position < input.Length Then
            ' Get the character at the specified position and store it in temp variable
            Dim temp As String = input(position)
            ' Remove the character at the specified position from the input string
            input = input.Remove(position, 1)
            ' Insert the removed character at the next position to the right
            ' Handle the case where the next position is beyond the last character
            If direction = "right" Then
                ' After removal the string is one character shorter, so a position equal to the
                ' new length means the character was last and it wraps to index 0.
                input = input.Insert(If((position = input.Length), 0, position + 1), temp)

            ElseIf direction = "left" Then
                ' Moving left from index 0 inserts at the shortened length, which appends the
                ' character at the end.
                input = input.Insert(If((position = 0), input.Length, position - 1), temp)

            End If

            Return input
        Else
            Return input
        End If

    End Function

    ''' <summary>
    ''' On OK, the button's back colour previews the choice and BadgeColor stores its string form;
    ''' Cancel leaves both unchanged. The dialog is disposed on either path, and errors are
    ''' swallowed.
    ''' </summary>
    Private Sub PenColorBtn1_Click(sender As Object, e As EventArgs) Handles PenColorBtn1.Click
        Try


            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, Me, Limit1, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            If ColorDialog1.ShowDialog() = DialogResult.OK Then
                PenColorBtn1.BackColor = ColorDialog1.Color

                DataLogSettingsTemp.BadgeColor = ColorToString.Convert(ColorDialog1.Color)
                ColorDialog1.Dispose()
            Else
                ColorDialog1.Dispose()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ' ===== SESSION LOGGING UI CONTROLS =====
    Private WithEvents txtSessionName As TextBox
    Private WithEvents txtBatchId As TextBox
    Private WithEvents txtOperator As TextBox
    ''' <summary>
    ''' Assigning these WithEvents fields is what hooks up their Handles clauses, so the session
    ''' buttons respond only after InitializeSessionControls has created them.
    ''' </summary>
    Private WithEvents btnStartLogging As Button
    Private WithEvents btnStopLogging As Button
    Private WithEvents lblLoggingStatus As Label
    Private WithEvents grpSessionInfo As GroupBox

    ''' <summary>
    ''' Builds the session panel in code. A group box at (10,10), 400 by 180, holds the name, batch
    ''' and operator fields, a status label, and start and stop buttons. It then asks
    ''' UpdateLoggingStatus for the real state; any failure is shown as an initialization error.
    ''' </summary>
    Private Sub InitializeSessionControls()
        ' Initialize session information and data logging controls
        Try
            ' Create GroupBox for Session Info
            grpSessionInfo = New GroupBox()
            grpSessionInfo.Text = "Data Logging Session"
            grpSessionInfo.Location = New System.Drawing.Point(10, 10)
            grpSessionInfo.Size = New System.Drawing.Size(400, 180)
            grpSessionInfo.Font = New System.Drawing.Font("Segoe UI", 10, System.Drawing.FontStyle.Bold)

            ' Session Name Label
            Dim lblSessionName As New Label()
            lblSessionName.Text = "Session Name:"
            lblSessionName.Location = New System.Drawing.Point(10, 25)
            lblSessionName.Size = New System.Drawing.Size(100, 20)
            lblSessionName.Font = New System.Drawing.Font("Segoe UI", 9)

            ' Session Name TextBox
            txtSessionName = New TextBox()
            txtSessionName.Location = New System.Drawing.Point(110, 23)
            txtSessionName.Size = New System.Drawing.Size(270, 22)
            txtSessionName.Font = New System.Drawing.Font("Segoe UI", 9)

            ' Batch ID Label
            Dim lblBatchId As New Label()
            lblBatchId.Text = "Batch ID:"
            lblBatchId.Location = New System.Drawing.Point(10, 55)
            lblBatchId.Size = New System.Drawing.Size(100, 20)
            lblBatchId.Font = New System.Drawing.Font("Segoe UI", 9)

            ' Batch ID TextBox
            txtBatchId = New TextBox()
            txtBatchId.Location = New System.Drawing.Point(110, 53)
            txtBatchId.Size = New System.Drawing.Size(130, 22)
            txtBatchId.Font = New System.Drawing.Font("Segoe UI", 9)

            ' Operator Label
            Dim lblOperator As New Label()
            lblOperator.Text = "Operator:"
            lblOperator.Location = New System.Drawing.Point(10, 85)
            lblOperator.Size = New System.Drawing.Size(100, 20)
            lblOperator.Font = New System.Drawing.Font("Segoe UI", 9)

            ' Operator TextBox
            txtOperator = New TextBox()
            txtOperator.Location = New System.Drawing.Point(110, 83)
            txtOperator.Size = New System.Drawing.Size(130, 22)
            txtOperator.Font = New System.Drawing.Font("Segoe UI", 9)
            ' Prefilled with the name of the account running the process; the user can still edit
            ' it.
            txtOperator.Text = Environment.UserName
            ' Logging Status Label
            lblLoggingStatus = New Label()
            lblLoggingStatus.Text = "Not Logging"
            lblLoggingStatus.Location = New System.Drawing.Point(10, 115)
            lblLoggingStatus.Size = New System.Drawing.Size(370, 25)
            lblLoggingStatus.Font = New System.Drawing.Font("Segoe UI", 10, System.Drawing.FontStyle.Bold)
            lblLoggingStatus.BackColor = System.Drawing.Color.LightGray
            lblLoggingStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            lblLoggingStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

            ' Start Logging Button
            btnStartLogging = New Button()
            btnStartLogging.Text = "▶ Start Logging"
            btnStartLogging.Location = New System.Drawing.Point(10, 145)
            btnStartLogging.Size = New System.Drawing.Size(185, 30)
            btnStartLogging.Font = New System.Drawing.Font("Segoe UI", 9, System.Drawing.FontStyle.Bold)
            btnStartLogging.BackColor = System.Drawing.Color.LightGreen
            btnStartLogging.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            btnStartLogging.FlatAppearance.BorderSize = 1

            ' Stop Logging Button
            btnStopLogging = New Button()
            btnStopLogging.Text = "⏹ Stop Logging"
            btnStopLogging.Location = New System.Drawing.Point(200, 145)
            btnStopLogging.Size = New System.Drawing.Size(185, 30)
            btnStopLogging.Font = New System.Drawing.Font("Segoe UI", 9, System.Drawing.FontStyle.Bold)
            btnStopLogging.BackColor = System.Drawing.Color.LightCoral
            btnStopLogging.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            btnStopLogging.FlatAppearance.BorderSize = 1
            ' Stop begins disabled. UpdateLoggingStatus enables it only when the main control
            ' reports an active session, so if no main control is found, only Start stays enabled.
            btnStopLogging.Enabled = False

            ' Add controls to GroupBox
            grpSessionInfo.Controls.Add(lblSessionName)
            grpSessionInfo.Controls.Add(txtSessionName)
            grpSessionInfo.Controls.Add(lblBatchId)
            grpSessionInfo.Controls.Add(txtBatchId)
            grpSessionInfo.Controls.Add(lblOperator)
            grpSessionInfo.Controls.Add(txtOperator)
            grpSessionInfo.Controls.Add(lblLoggingStatus)
            grpSessionInfo.Controls.Add(btnStartLogging)
            grpSessionInfo.Controls.Add(btnStopLogging)

            ' Add GroupBox to form
            Me.Controls.Add(grpSessionInfo)

            ' Update UI status
            UpdateLoggingStatus()

        Catch ex As Exception
            MessageBox.Show("Error initializing session controls:" & vbNewLine & ex.Message,
                           "Initialization Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Requires a non-blank session name, then shows a summary and asks for confirmation. A blank
    ''' batch ID is shown as "(none)". The rate line joins LogIntervalValue from the settings with
    ''' GetIntervalUnits().
    ''' </summary>
    Private Sub btnStartLogging_Click(sender As Object, e As EventArgs) Handles btnStartLogging.Click
        ' Start a new data logging session
        Try
            ' Validate session name
            If String.IsNullOrWhiteSpace(txtSessionName.Text) Then
                MessageBox.Show("Please enter a session name.", "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtSessionName.Focus()
                Exit Sub
            End If

            Dim result = MessageBox.Show(
                "Start data logging session?" & vbNewLine & vbNewLine &
                "Session: " & txtSessionName.Text & vbNewLine &
                "Batch ID: " & If(String.IsNullOrWhiteSpace(txtBatchId.Text), "(none)", txtBatchId.Text) & vbNewLine &
                "Operator: " & txtOperator.Text & vbNewLine & vbNewLine &
                "Logging Rate: " & DataLogSettingsTemp.LogIntervalValue.ToString() & " " & GetIntervalUnits(),
                "Start Logging", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            ' Any answer other than Yes ends the handler with nothing changed.
            If result <> DialogResult.Yes Then Exit Sub

            ' Get main control
            Dim mainControl = GetMainControl()
            ' If no main control can be reached, an error is shown and the handler returns.
            If mainControl Is Nothing Then
                MessageBox.Show("Cannot access main control to start logging.", "Error",
                               MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            mainControl.StartDataLoggingSession(txtSessionName.Text)
            UpdateLoggingStatus()
            SetInputsEnabled(False)

        Catch ex As Exception
            MessageBox.Show("Error starting logging session:" & vbNewLine & ex.Message,
                           "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, asks the main control to stop, then refreshes the status, unlocks the
    ''' inputs and fills in a fresh default name. Without a main control it returns silently. If the
    ''' stop call throws, the UI steps are skipped and the error is shown.
    ''' </summary>
    Private Sub btnStopLogging_Click(sender As Object, e As EventArgs) Handles btnStopLogging.Click
        ' Stop the current data logging session
        Try
            Dim result = MessageBox.Show(
                "Stop the current data logging session?",
                "Stop Logging", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If result <> DialogResult.Yes Then Exit Sub

            Dim mainControl = GetMainControl()
            If mainControl Is Nothing Then Exit Sub

            mainControl.StopDataLoggingSession()

            ' Update UI
            UpdateLoggingStatus()
            SetInputsEnabled(True)
            GenerateDefaultSessionName()

        Catch ex As Exception
            MessageBox.Show("Error stopping logging session:" & vbNewLine & ex.Message,
                           "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the state from the main control on every call. Without a main control, the label and
    ''' buttons keep whatever they last showed.
    ''' </summary>
    Private Sub UpdateLoggingStatus()
        ' Update UI based on current logging state
        Try
            Dim mainControl = GetMainControl()
            If mainControl Is Nothing Then Exit Sub

            If mainControl.IsDataLoggingActive() Then
                lblLoggingStatus.Text = "● LOGGING ACTIVE"
                lblLoggingStatus.BackColor = System.Drawing.Color.LightGreen
                lblLoggingStatus.ForeColor = System.Drawing.Color.DarkGreen
                btnStartLogging.Enabled = False
                btnStopLogging.Enabled = True

                Dim sessionInfo = mainControl.GetLoggingSessionInfo()
                If Not String.IsNullOrEmpty(sessionInfo) Then
                    ' Extract session name from info string
                    Dim sessionNameLine = sessionInfo.Split(New String() {vbNewLine}, StringSplitOptions.None)(0)
                    lblLoggingStatus.Text = lblLoggingStatus.Text & " - " & sessionNameLine
                End If
            Else
                lblLoggingStatus.Text = "○ Not Logging"
                lblLoggingStatus.BackColor = System.Drawing.Color.LightGray
                lblLoggingStatus.ForeColor = System.Drawing.Color.Black
                btnStartLogging.Enabled = True
                btnStopLogging.Enabled = False
            End If

        Catch ex As Exception
            ' Silently ignore update errors
        End Try
    End Sub

    ''' <summary>
    ''' Applies one flag to all three inputs. Errors, such as calling this before
    ''' InitializeSessionControls has created the boxes, are ignored.
    ''' </summary>
    Private Sub SetInputsEnabled(enabled As Boolean)
        ' Enable or disable session input controls
        Try
            txtSessionName.Enabled = enabled
            txtBatchId.Enabled = enabled
            txtOperator.Enabled = enabled
        Catch ex As Exception
            ' Silently ignore
        End Try
    End Sub

    ''' <summary>
    ''' In this pattern "-" and "_" are literal and HH is the 24-hour clock, so the name is
    ''' "Session_" followed by year, month and day, then hours, minutes and seconds. It uses no
    ''' culture-dependent separators.
    ''' </summary>
    Private Sub GenerateDefaultSessionName()
        ' Generate a default session name based on current timestamp
        Try
            Dim timestamp = DateTime.Now.ToString("yyyy-MM-dd_HHmmss")
            txtSessionName.Text = "Session_" & timestamp
        Catch ex As Exception
            ' Silently ignore
        End Try
    End Sub

End Class
