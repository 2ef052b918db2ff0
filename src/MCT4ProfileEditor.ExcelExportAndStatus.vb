Imports System.IO
Imports Microsoft.Office.Interop
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports Profile.Modbus
Imports System.Text.Json
Imports System.Text.RegularExpressions


Partial Public Class MCT4ProfileEditor
    Inherits System.Windows.Forms.Form

    Private Sub ExcelExportBtn_Click(sender As Object, e As EventArgs) Handles ExcelExportBtn.Click

        Dim ExcelApp As Excel.Application = Nothing
        Dim XlBook As Excel.Workbook = Nothing
        Dim XlSheet As Excel.Worksheet = Nothing
        Try


            ' Work on a copy so the column removals and renames below never touch TempProfile
            ' itself. The editor keeps using its original column names, and row 0's ProfileName is
            ' still read from there.
            Dim TempProftable As DataTable = TempProfile.Copy()
            Dim ColumnCount As Integer = 0
            Dim ProfileName As String = " "
            ' Excel is started before the save dialog opens, so a cancelled dialog has to close
            ' the empty workbook and quit Excel, as done just below.
            ExcelApp = New Excel.Application
            XlBook = ExcelApp.Workbooks.Add
            XlSheet = XlBook.Sheets.Item(1) ' Use first sheet
            SaveFD.OverwritePrompt = True
            Dim FileNameExcel As String
            FileNameExcel = ""
            With SaveFD 'SaveFileDialog

                ' Filter index 1 selects .xlsx and index 2 selects .xls. The chosen extension
                ' later decides which SaveAs overload is used.
                SaveFD.Filter = "XLSX File (*.xlsx)|*.xlsx| XLS File ( *.xls)|*.xls"
                SaveFD.Title = "Save Profile as Xcel Worksheet File"

                If SaveFD.ShowDialog() = DialogResult.OK Then
                    FileNameExcel = SaveFD.FileName
                End If
            End With

            ' An empty name means the dialog was cancelled or returned no file. The blank workbook
            ' is discarded without saving.
            If FileNameExcel = "" Then
                XlBook.Close(False)
                ExcelApp.Quit()
                Exit Sub
            End If

            ' Requires at least one row, because the profile name is taken only from the first
            ' step row. ProfileNameTxBx_Validated writes it there.
            ProfileName = TempProftable.Rows(0).Item("ProfileName").ToString
            ' Each of the listed characters becomes an underscore so the name can be used in the
            ' sheet name. For example, "Soak/Test:1" becomes "Soak_Test_1".
            Dim SafeName As String = Regex.Replace(ProfileName, "[\\\/\:\*\?\[\]\<\>\|]", "_")

            'Get number of columns on the table and insert the Step Number as the first column
            TempProftable.Columns.Add("Step Number")
            ' Columns.Add with only a name creates a String column. Moving it to ordinal 0 makes
            ' Step Number the first header and the first Excel column.
            TempProftable.Columns("Step Number").SetOrdinal(0)
            'Remove columns that are not required
            TempProftable.Columns.Remove("Password")
            TempProftable.Columns.Remove("LogData")
            TempProftable.Columns.Remove("ProfileName")
            TempProftable.Columns.Remove("EndF4SP1")
            TempProftable.Columns.Remove("EndF4SP2")
            TempProftable.Columns.Remove("Ch1PIDSet")
            TempProftable.Columns.Remove("Ch2PIDSet")
            TempProftable.Columns.Remove("SoakHR")
            TempProftable.Columns.Remove("SoakMIN")
            TempProftable.Columns.Remove("SoakSEC")
            'Save the last total number of columns
            ColumnCount = TempProftable.Columns.Count

            ' Each SetOrdinal to the last index pushes the previously moved column one place left.
            ' After these eight calls the table ends with GuarSoakEnab1..4 followed by
            ' GuarSoakDev1..4. This must run before the channel blocks rename or remove these
            ' columns, because it looks them up by their original names.
            TempProftable.Columns("GuarSoakEnab1").SetOrdinal(ColumnCount - 1)
            TempProftable.Columns("GuarSoakEnab2").SetOrdinal(ColumnCount - 1)
            TempProftable.Columns("GuarSoakEnab3").SetOrdinal(ColumnCount - 1)
            TempProftable.Columns("GuarSoakEnab4").SetOrdinal(ColumnCount - 1)
            TempProftable.Columns("GuarSoakDev1").SetOrdinal(ColumnCount - 1)
            TempProftable.Columns("GuarSoakDev2").SetOrdinal(ColumnCount - 1)
            TempProftable.Columns("GuarSoakDev3").SetOrdinal(ColumnCount - 1)
            TempProftable.Columns("GuarSoakDev4").SetOrdinal(ColumnCount - 1)


            ' After the rename the column can only be found by its new name. The two moves put
            ' Jump Step and then Jump Count after the guaranteed-soak columns at the very end.
            TempProftable.Columns("JumpStep").ColumnName = "Jump Step"
            TempProftable.Columns("Jump Step").SetOrdinal(TempProftable.Columns.Count - 1)
            TempProftable.Columns("JumpCount").ColumnName = "Jump Count"
            TempProftable.Columns("Jump Count").SetOrdinal(TempProftable.Columns.Count - 1)


            ' These renames must come before the toggle checks below, which remove columns by
            ' their new names. Only outputs 1 to 8 are tied to a toggle, so Event Output 9 is
            ' always exported.
            TempProftable.Columns("EventOut1").ColumnName = "Event Output 1"
            TempProftable.Columns("EventOut2").ColumnName = "Event Output 2"
            TempProftable.Columns("EventOut3").ColumnName = "Event Output 3"
            TempProftable.Columns("EventOut4").ColumnName = "Event Output 4"
            TempProftable.Columns("EventOut5").ColumnName = "Event Output 5"
            TempProftable.Columns("EventOut6").ColumnName = "Event Output 6"
            TempProftable.Columns("EventOut7").ColumnName = "Event Output 7"
            TempProftable.Columns("EventOut8").ColumnName = "Event Output 8"
            TempProftable.Columns("EventOut9").ColumnName = "Event Output 9"

            'Remove the Event outputs that are not turned on, adjust the profile columns according to the size.
            If ControlMain.Toggle1.Visible = False Then TempProftable.Columns.Remove("Event Output 1")
            If ControlMain.Toggle2.Visible = False Then TempProftable.Columns.Remove("Event Output 2")
            If ControlMain.Toggle3.Visible = False Then TempProftable.Columns.Remove("Event Output 3")
            If ControlMain.Toggle4.Visible = False Then TempProftable.Columns.Remove("Event Output 4")
            If ControlMain.Toggle5.Visible = False Then TempProftable.Columns.Remove("Event Output 5")
            If ControlMain.Toggle6.Visible = False Then TempProftable.Columns.Remove("Event Output 6")
            If ControlMain.Toggle7.Visible = False Then TempProftable.Columns.Remove("Event Output 7")
            If ControlMain.Toggle8.Visible = False Then TempProftable.Columns.Remove("Event Output 8")

            'Modify columns data Channels that are not available
            TempProftable.Columns("WaitEvent1").ColumnName = SetupInfoTemp.PV1Name & "Wait Event 1"
            TempProftable.Columns("WaitEvent2").ColumnName = SetupInfoTemp.PV1Name & "Wait Event 2"
            TempProftable.Columns("WaitEvent3").ColumnName = SetupInfoTemp.PV1Name & "Wait Event 3"
            TempProftable.Columns("WaitEvent4").ColumnName = SetupInfoTemp.PV1Name & "Wait Event 4"
            TempProftable.Columns("AutoStart").ColumnName = SetupInfoTemp.PV1Name & "AutoStart Mode"
            TempProftable.Columns("AutoStartHR").ColumnName = SetupInfoTemp.PV1Name & "AutoStart Hour"
            TempProftable.Columns("AutoStartMIN").ColumnName = SetupInfoTemp.PV1Name & "AutoStart Minute"
            TempProftable.Columns("AutoStartSEC").ColumnName = SetupInfoTemp.PV1Name & "AutoStart Second"
            TempProftable.Columns("AutoStartMONTH").ColumnName = SetupInfoTemp.PV1Name & "AutoStart Month"
            TempProftable.Columns("AutoStartYEAR").ColumnName = SetupInfoTemp.PV1Name & "AutoStart Year"
            TempProftable.Columns("AutoStartDOW").ColumnName = SetupInfoTemp.PV1Name & "AutoStart Day of Week"
            TempProftable.Columns("JumpProfile").ColumnName = SetupInfoTemp.PV1Name & "Jump Profile Number"
            TempProftable.Columns("InstHR").ColumnName = SetupInfoTemp.PV1Name & "Instant Hour"
            TempProftable.Columns("InstMIN").ColumnName = SetupInfoTemp.PV1Name & "Instant Minute"
            TempProftable.Columns("InstSEC").ColumnName = SetupInfoTemp.PV1Name & "Instant Second"
            TempProftable.Columns("StepType").ColumnName = "Step Type"


            ' A channel with a name gets its columns prefixed with that name and a space, so
            ' "Temp" turns Rate1 into "Temp Rate". An empty name removes eight of the channel's
            ' columns. In that case WaitAnlgValue1 is left in place under its original name.
            If SetupInfoTemp.PV1Name <> "" Then
                TempProftable.Columns("GuarSoakDev1").ColumnName = SetupInfoTemp.PV1Name & " Garanteed Soak Deviation"
                TempProftable.Columns("GuarSoakEnab1").ColumnName = SetupInfoTemp.PV1Name & " Garanteed Soak Enabled"
                TempProftable.Columns("Rate1").ColumnName = SetupInfoTemp.PV1Name & " Rate"
                TempProftable.Columns("TargetSP1").ColumnName = SetupInfoTemp.PV1Name & " Target Setpoint"
                TempProftable.Columns("WaitCond1").ColumnName = SetupInfoTemp.PV1Name & " Wait Condition"
                TempProftable.Columns("WaitValue1").ColumnName = SetupInfoTemp.PV1Name & " Wait Value"
                TempProftable.Columns("EndStep1").ColumnName = SetupInfoTemp.PV1Name & " End Step"
                TempProftable.Columns("WaitAnlg1").ColumnName = SetupInfoTemp.PV1Name & " Wait Analog Enable"
                TempProftable.Columns("WaitAnlgValue1").ColumnName = SetupInfoTemp.PV1Name & " Wait Analog Value"
            Else
                TempProftable.Columns.Remove("GuarSoakDev1")
                TempProftable.Columns.Remove("GuarSoakEnab1")
                TempProftable.Columns.Remove("Rate1")
                TempProftable.Columns.Remove("TargetSP1")
                TempProftable.Columns.Remove("WaitCond1")
                TempProftable.Columns.Remove("WaitValue1")
                TempProftable.Columns.Remove("EndStep1")
                TempProftable.Columns.Remove("WaitAnlg1")

            End If

            ' Same rule as channel 1. Renaming and removal act on the columns still named
            ' GuarSoakDev2 and GuarSoakEnab2, which were already moved to the end.
            If SetupInfoTemp.PV2Name <> "" Then

                TempProftable.Columns("GuarSoakDev2").ColumnName = SetupInfoTemp.PV2Name & " Garanteed Soak Deviation"
                TempProftable.Columns("GuarSoakEnab2").ColumnName = SetupInfoTemp.PV2Name & " Garanteed Soak Enabled"
                TempProftable.Columns("Rate2").ColumnName = SetupInfoTemp.PV2Name & " Rate"
                TempProftable.Columns("TargetSP2").ColumnName = SetupInfoTemp.PV2Name & " Target Setpoint"
                TempProftable.Columns("WaitCond2").ColumnName = SetupInfoTemp.PV2Name & " Wait Condition"
                TempProftable.Columns("WaitValue2").ColumnName = SetupInfoTemp.PV2Name & " Wait Value"
                TempProftable.Columns("EndStep2").ColumnName = SetupInfoTemp.PV2Name & " End Step"
                TempProftable.Columns("WaitAnlg2").ColumnName = SetupInfoTemp.PV2Name & " Wait Analog Enable"
                TempProftable.Columns("WaitAnlgValue2").ColumnName = SetupInfoTemp.PV2Name & " Wait Analog Value"

            Else
                TempProftable.Columns.Remove("GuarSoakDev2")
                TempProftable.Columns.Remove("GuarSoakEnab2")
                TempProftable.Columns.Remove("Rate2")
                TempProftable.Columns.Remove("TargetSP2")
                TempProftable.Columns.Remove("WaitCond2")
                TempProftable.Columns.Remove("WaitValue2")
                TempProftable.Columns.Remove("EndStep2")
                TempProftable.Columns.Remove("WaitAnlg2")

            End If

            ' Same rule as channel 1, applied to the channel 3 columns and PV3Name.
            If SetupInfoTemp.PV3Name <> "" Then

                TempProftable.Columns("GuarSoakDev3").ColumnName = SetupInfoTemp.PV3Name & " Garanteed Soak Deviation"
                TempProftable.Columns("GuarSoakEnab3").ColumnName = SetupInfoTemp.PV3Name & " Garanteed Soak Enabled"
                TempProftable.Columns("Rate3").ColumnName = SetupInfoTemp.PV3Name & " Rate"
                TempProftable.Columns("TargetSP3").ColumnName = SetupInfoTemp.PV3Name & " Target Setpoint"
                TempProftable.Columns("WaitCond3").ColumnName = SetupInfoTemp.PV3Name & " Wait Condition"
                TempProftable.Columns("WaitValue3").ColumnName = SetupInfoTemp.PV3Name & " Wait Value"
                TempProftable.Columns("EndStep3").ColumnName = SetupInfoTemp.PV3Name & " End Step"
                TempProftable.Columns("WaitAnlg3").ColumnName = SetupInfoTemp.PV3Name & " Wait Analog Enable"
                TempProftable.Columns("WaitAnlgValue3").ColumnName = SetupInfoTemp.PV3Name & " Wait Analog Value"

            Else
                TempProftable.Columns.Remove("GuarSoakDev3")
                TempProftable.Columns.Remove("GuarSoakEnab3")
                TempProftable.Columns.Remove("Rate3")
                TempProftable.Columns.Remove("TargetSP3")
                TempProftable.Columns.Remove("WaitCond3")
                TempProftable.Columns.Remove("WaitValue3")
                TempProftable.Columns.Remove("EndStep3")
                TempProftable.Columns.Remove("WaitAnlg3")

            End If

            ' Channel 4 handles only seven columns. No WaitAnlg column is renamed or removed here.
            If SetupInfoTemp.PV4Name <> "" Then

                TempProftable.Columns("GuarSoakDev4").ColumnName = SetupInfoTemp.PV4Name & " Garanteed Soak Deviation"
                TempProftable.Columns("GuarSoakEnab4").ColumnName = SetupInfoTemp.PV4Name & " Garanteed Soak Enabled"
                TempProftable.Columns("Rate4").ColumnName = SetupInfoTemp.PV4Name & " Rate"
                TempProftable.Columns("TargetSP4").ColumnName = SetupInfoTemp.PV4Name & " Target Setpoint"
                TempProftable.Columns("WaitCond4").ColumnName = SetupInfoTemp.PV4Name & " Wait Condition"
                TempProftable.Columns("WaitValue4").ColumnName = SetupInfoTemp.PV4Name & " Wait Value"
                TempProftable.Columns("EndStep4").ColumnName = SetupInfoTemp.PV4Name & " End Step"

            Else
                TempProftable.Columns.Remove("GuarSoakDev4")
                TempProftable.Columns.Remove("GuarSoakEnab4")
                TempProftable.Columns.Remove("Rate4")
                TempProftable.Columns.Remove("TargetSP4")
                TempProftable.Columns.Remove("WaitCond4")
                TempProftable.Columns.Remove("WaitValue4")
                TempProftable.Columns.Remove("EndStep4")

            End If

            'modify the profile table to add the step number at the beginning of the table
            For i As Integer = 0 To TempProftable.Rows.Count - 1
                ' Step numbers are 1-based and follow the row order of the copied table, so the
                ' third row is exported as step 3.
                TempProftable.Rows(i).Item("Step Number") = (i + 1)
            Next

            ' Excel cells are 1-based, so column i goes to sheet column i + 1. Headers are written
            ' on row 3, leaving rows 1 and 2 for the title.
            For i As Integer = 0 To TempProftable.Columns.Count - 1
                XlSheet.Cells(3, i + 1) = TempProftable.Columns(i).ColumnName
            Next

            ' Data starts on row 4, directly under the headers, one sheet row per step. Every cell
            ' is written with its own interop call.
            For j As Integer = 0 To TempProftable.Rows.Count - 1
                For i As Integer = 0 To TempProftable.Columns.Count - 1
                    XlSheet.Cells(j + 4, i + 1).Value = TempProftable.Rows(j).Item(i)
                Next
            Next

            ' The title goes in cell D1. The sheet name uses the sanitized name, cut to 23
            ' characters so that with "Profile_" it stays within Excel's 31; the title keeps the
            ' profile name unchanged.
            XlSheet.Cells(1, 4) = ProfileName & " Profile Table"
            XlSheet.Name = "Profile_" & If(SafeName.Length > 23, SafeName.Substring(0, 23), SafeName)

            ' Format title
            Dim TitleRange As Excel.Range = XlSheet.Cells(1, 4)
            TitleRange.Font.Name = "Arial"
            TitleRange.Font.Size = 16

            ' The range spans the header row plus every data row. For 30 columns and 10 steps it
            ' is "A3:AD13".
            Dim columnLetter As String = GetExcelColumnLetter(TempProftable.Columns.Count)
            Dim Xrange As Excel.Range = XlSheet.Range("A3:" & columnLetter & (TempProftable.Rows.Count + 3).ToString()) 'Adjust the table 
            ' xlYes makes Excel treat row 3 as the table's header row, so the column names become
            ' the table headers.
            Dim xTable As Excel.ListObject = XlSheet.ListObjects.Add(Excel.XlListObjectSourceType.xlSrcRange, Xrange, , Excel.XlYesNoGuess.xlYes)

            ' The comparison ignores letter case, so ".xlsx" and ".XLSX" take the first branch,
            ' and every other extension is saved with format 56.
            If String.Equals(Path.GetExtension(FileNameExcel), ".xlsx", StringComparison.OrdinalIgnoreCase) Then
                XlBook.SaveAs(Filename:=FileNameExcel)
            Else
                XlBook.SaveAs(Filename:=FileNameExcel, 56)

            End If

            ' Closing the workbook and quitting Excel come before the COM references are released.
            ' The sheet, then the book, then the application are released in the Finally below, on
            ' every path, so the Excel process is not held open.
            XlBook.Close()
            ExcelApp.Quit()

        Catch ex As Exception
            MessageBox.Show("Excel export failed: " & ex.Message, "Excel Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Try
                If XlBook IsNot Nothing Then XlBook.Close(False)
                If ExcelApp IsNot Nothing Then ExcelApp.Quit()
            Catch
            End Try
        Finally
            Try
                If XlSheet IsNot Nothing Then Runtime.InteropServices.Marshal.ReleaseComObject(XlSheet)
                If XlBook IsNot Nothing Then Runtime.InteropServices.Marshal.ReleaseComObject(XlBook)
                If ExcelApp IsNot Nothing Then Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Converts a 1-based column number to Excel letters, building the result from right to left.
    ''' Subtracting 1 before Mod makes 26 map to "Z" instead of rolling over. For 28: (27 Mod 26) =
    ''' 1 gives "B", then (28 - 1) \ 26 = 1, and 0 Mod 26 gives "A", so the result is "AB". A zero
    ''' or negative input returns an empty string.
    ''' </summary>
    Public Function GetExcelColumnLetter(ByVal columnNumber As Integer) As String
        Dim columnLetter As String = String.Empty
        While columnNumber > 0
            Dim mod26 As Integer = (columnNumber - 1) Mod 26
            columnLetter = Chr(65 + mod26) & columnLetter
            columnNumber = (columnNumber - mod26) \ 26
        End While
        Return columnLetter
    End Function

    ''' <summary>
    ''' Only row 0 is updated. The Excel export reads the profile name from that row alone.
    ''' </summary>
    Private Sub ProfileNameTxBx_Validated(sender As Object, e As EventArgs) Handles ProfileNameTxBx.Validated
        ' Update the table's ProfileName column with the new value
        TempProfile.Rows(0).Item("ProfileName") = ProfileNameTxBx.Text
    End Sub

    ''' <summary>
    ''' Updates the status display.
    ''' </summary>
    Private Sub UpdateStatus(ByVal message As String)
        ' Any error while looking up or writing the status is swallowed, so reporting status never
        ' interrupts the caller.
        Try
            ' Try to find textboxes by name
            Dim statusTextBox As TextBox = Nothing

            ' Only the form's direct child controls are searched, so a TextBox1 nested inside a
            ' panel or group box is not found.
            For Each ctrl As System.Windows.Forms.Control In Me.Controls
                If TypeOf ctrl Is TextBox AndAlso ctrl.Name = "TextBox1" Then
                    statusTextBox = DirectCast(ctrl, TextBox)
                    Exit For
                End If
            Next

            ' Update/append status textbox
            If statusTextBox IsNot Nothing Then
                ' Each entry is prefixed with the current time, for example "14:05:09 -
                ' Connected", and ends with a line break.
                Dim txt = $"{DateTime.Now:HH:mm:ss} - {message}{vbCrLf}"

                ' Clear the text once it grows too long
                If statusTextBox.Text.Length > 3000 Then
                    statusTextBox.Text = "... (previous messages cleared) ..." & vbCrLf & txt
                Else
                    statusTextBox.Text &= txt
                End If
                ' Auto-scroll to bottom
                statusTextBox.SelectionStart = statusTextBox.Text.Length
                statusTextBox.ScrollToCaret()
                statusTextBox.Refresh()
            Else
                ' Without a status box the message goes to the form's title bar, replacing any
                ' earlier status there.
                Me.Text = $"MCT4 Profile Editor - {message}"
            End If

        Catch ex As Exception
            ' Suppress errors to avoid crash
        End Try
    End Sub

    ''' <summary>
    ''' Reports download step progress.
    ''' </summary>
    Private Sub OnDownloadProgress(stepNumber As Integer, totalSteps As Integer, message As String)
        ' Progress can arrive from a non-UI thread. Invoke re-enters this method on the UI thread
        ' and blocks the caller until the status is written.
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Integer, Integer, String)(AddressOf OnDownloadProgress), stepNumber, totalSteps, message)
        Else
            ' For step 3 of 12 the status reads "Progress [3/12]: " followed by the message.
            UpdateStatus($"Progress [{stepNumber}/{totalSteps}]: {message}")

        End If
    End Sub

    ''' <summary>
    ''' Reports download completion.
    ''' </summary>
    Private Sub OnDownloadCompleted(success As Boolean, message As String)
        ' Marshalled to the UI thread the same way as progress reports, so UpdateStatus only ever
        ' touches the controls on the UI thread.
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Boolean, String)(AddressOf OnDownloadCompleted), success, message)
        Else
            ' The success flag chooses between "completed" and "failed". The caller's message is
            ' appended after the colon.
            UpdateStatus($"Download {If(success, "✅ completed", "❌ failed")}: {message}")

        End If
    End Sub

    ''' <summary>
    ''' Updates the Main1 form's program name in the dropdown and DataModel when profile name changes
    ''' </summary>
    Private Sub UpdateMainFormProgramName()
        ' Any exception from the main form's objects is turned into a warning status line and not
        ' passed to the caller.
        Try
            ' Update the Main1 form's ProfileCmBx and DataModel
            If ControlMain IsNot Nothing Then
                ' Update DataModel
                If ControlMain.modbusProcessor IsNot Nothing AndAlso ControlMain.modbusProcessor.DataModel IsNot Nothing Then
                    ' Skipped when the processor or its DataModel is Nothing. Only the ProfileCmBx
                    ' update below then takes place.
                    ControlMain.modbusProcessor.DataModel.ProgramName = ProfileNameTxBx.Text
                    UpdateStatus($"Updated DataModel program name to: {ProfileNameTxBx.Text}")
                End If

                ' Update ProfileCmBx dropdown
                If ControlMain.ProfileCmBx IsNot Nothing Then
                    ' Item 0 is replaced when present, otherwise the name is added as the first
                    ' item. Either way the dropdown then holds the new name at index 0, and
                    ' setting Text selects it.
                    If ControlMain.ProfileCmBx.Items.Count > 0 Then
                        ControlMain.ProfileCmBx.Items(0) = ProfileNameTxBx.Text
                    Else
                        ControlMain.ProfileCmBx.Items.Add(ProfileNameTxBx.Text)
                    End If
                    ControlMain.ProfileCmBx.Text = ProfileNameTxBx.Text
                    UpdateStatus($"Updated ProfileCmBx to: {ProfileNameTxBx.Text}")
                End If
            End If
        Catch ex As Exception
            UpdateStatus("Warning: Could not update main form program name")
        End Try
    End Sub

End Class
