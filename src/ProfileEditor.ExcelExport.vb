Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop
Partial Public Class ProfileEditor
    Inherits System.Windows.Forms.Form
    Implements IProfileEditor




    ''' <summary>
    ''' Builds an export table from a copy of TempProfile, writes it to the first sheet of a new
    ''' Excel workbook, and saves it to the path chosen in the save dialog. The export table gets a
    ''' Step Number column, loses internal columns, moves soak and jump columns to the end, and
    ''' drops event-output and channel columns that are not in use. Any exception ends the export
    ''' with a message.
    ''' </summary>
    Private Sub ExcelExportBtn_Click(sender As Object, e As EventArgs) Handles ExcelExportBtn.Click
        Dim excelApp As Excel.Application = Nothing
        Dim workbook As Excel.Workbook = Nothing
        Dim worksheet As Excel.Worksheet = Nothing
        Try
            ' Every rename and removal below happens on this copy, so TempProfile keeps its
            ' original column names for the rest of the editor.
            Dim dt As DataTable = TempProfile.Copy()
            Dim columncount = 0
            Dim profName = " "
            ' This local hides the FileName field, so the save path and the argument passed to
            ' SelectForm.Used below both refer to this variable.
            Dim FileName As String
            ' Opens a new Excel instance with one new workbook; everything is written to its first
            ' sheet.
            excelApp = New Excel.ApplicationClass()
            workbook = excelApp.Workbooks.Add()
            worksheet = workbook.Sheets(1)

            ' ControlMain.ToggleN and SetupInfoTemp.PVnName are read after this call to decide
            ' which columns stay in the export.
            SelectForm.Used(Text,
    ControlMain,
    ComPort,
    SetupInfoTemp,
    Control,
    Alarm11,
    Alarm22,
    FileName,
    Tune,
    DataLogSetup,
    Limit,
    ViewData,
    SetupEdit,
    F4SetupEdit,
    SoftAlarms,
    Me,
    SetupGraph,
    PMSetupEdit,
    DataLogSettingsTemp,
    Variables,
    Analog,
    Database,
    ReportSettingsTemp,
    Tolerance,
    PidSets
)
            Me.SaveFD.OverwritePrompt = True
            Dim SaveFD As New SaveFileDialog()
            ' The .xlsx entry comes first, so it is the default file type in the dialog.
            SaveFD.Filter = "XLSX File (*.xlsx)|*.xlsx| XLS File ( *.xls)|*.xls"
            SaveFD.Title = "Save Profile as Xcel Worksheet File"
            Dim result As DialogResult = SaveFD.ShowDialog()
            ' The chosen extension later selects the save format.
            If result = DialogResult.OK Then
                FileName = SaveFD.FileName
            Else
                ' A cancelled dialog discards the blank workbook and quits Excel without saving.
                workbook.Close(False)
                excelApp.Quit()
                Exit Sub
            End If
            ' The title and sheet name come from the first row's ProfileName, so this line throws
            ' on a table with no rows, and the Catch then reports it and ends the export.
            profName = dt.Rows(0)("ProfileName").ToString()
            ' Replaces each of \ / : * ? [ ] < > | with an underscore, so "Heat/Cool" becomes the
            ' sheet name "Profile_Heat_Cool".
            Dim sanitizedName As String = Regex.Replace(profName, "[\\\/\:\*\?\[\]\<\>\|]", "_")


            ' Added without a type, so this is a String column, and the step numbers written below
            ' are stored as text.
            dt.Columns.Add("Step Number")

            ' Moves Step Number to the first position so it becomes column A in the sheet.
            dt.Columns("Step Number").SetOrdinal(0)
            dt.Columns.Remove("Password")
            dt.Columns.Remove("LogData")
            dt.Columns.Remove("ProfileName")

            dt.Columns.Remove("EndF4SP1")
            dt.Columns.Remove("EndF4SP2")
            dt.Columns.Remove("Ch1PIDSet")
            dt.Columns.Remove("Ch2PIDSet")
            dt.Columns.Remove("SoakHR")
            dt.Columns.Remove("SoakMIN")
            dt.Columns.Remove("SoakSEC")
            ' Counted after the removals. No column is added before the moves below, so
            ' columncount - 1 is always the last index.
            columncount = dt.Columns.Count
            ' Each SetOrdinal(columncount - 1) sends a column to the end. The resulting tail order
            ' is GuarSoakEnab1 to 4, GuarSoakDev1 to 4, Jump Step, then Jump Count. Renaming these
            ' columns later does not change their position.
            dt.Columns("GuarSoakEnab1").SetOrdinal(columncount - 1)
            dt.Columns("GuarSoakEnab2").SetOrdinal(columncount - 1)
            dt.Columns("GuarSoakEnab3").SetOrdinal(columncount - 1)
            dt.Columns("GuarSoakEnab4").SetOrdinal(columncount - 1)

            dt.Columns("GuarSoakDev1").SetOrdinal(columncount - 1)
            dt.Columns("GuarSoakDev2").SetOrdinal(columncount - 1)
            dt.Columns("GuarSoakDev3").SetOrdinal(columncount - 1)
            dt.Columns("GuarSoakDev4").SetOrdinal(columncount - 1)

            ' The rename has to come before the move, because the next line looks the column up by
            ' its new name.
            dt.Columns("JumpStep").ColumnName = "Jump Step"
            dt.Columns("Jump Step").SetOrdinal(columncount - 1)

            dt.Columns("JumpCount").ColumnName = "Jump Count"
            dt.Columns("Jump Count").SetOrdinal(columncount - 1)


            ' The event-output removals below look these columns up by their new names, so these
            ' renames must run first.
            dt.Columns("EventOut1").ColumnName = "Event Output 1"
            dt.Columns("EventOut2").ColumnName = "Event Output 2"
            dt.Columns("EventOut3").ColumnName = "Event Output 3"
            dt.Columns("EventOut4").ColumnName = "Event Output 4"
            dt.Columns("EventOut5").ColumnName = "Event Output 5"
            dt.Columns("EventOut6").ColumnName = "Event Output 6"
            dt.Columns("EventOut7").ColumnName = "Event Output 7"
            dt.Columns("EventOut8").ColumnName = "Event Output 8"


            ' Drops each event-output column whose matching toggle on ControlMain is hidden. This
            ' keeps the sheet limited to the outputs the main form shows.
            If ControlMain.Toggle1.Visible = False Then
                dt.Columns.Remove("Event Output 1")
            End If
            If ControlMain.Toggle2.Visible = False Then
                dt.Columns.Remove("Event Output 2")
            End If
            If ControlMain.Toggle3.Visible = False Then
                dt.Columns.Remove("Event Output 3")
            End If
            If ControlMain.Toggle4.Visible = False Then
                dt.Columns.Remove("Event Output 4")
            End If
            If ControlMain.Toggle5.Visible = False Then
                dt.Columns.Remove("Event Output 5")
            End If
            If ControlMain.Toggle6.Visible = False Then
                dt.Columns.Remove("Event Output 6")
            End If
            If ControlMain.Toggle7.Visible = False Then
                dt.Columns.Remove("Event Output 7")
            End If
            If ControlMain.Toggle8.Visible = False Then
                dt.Columns.Remove("Event Output 8")
            End If
            ' PV1Name is joined with no space, so a channel named "Temp" gives the header
            ' "TempWait Event 1", and an empty name gives just "Wait Event 1".
            dt.Columns("WaitEvent1").ColumnName = SetupInfoTemp.PV1Name & "Wait Event 1"
            dt.Columns("WaitEvent2").ColumnName = SetupInfoTemp.PV1Name & "Wait Event 2"
            dt.Columns("WaitEvent3").ColumnName = SetupInfoTemp.PV1Name & "Wait Event 3"
            dt.Columns("WaitEvent4").ColumnName = SetupInfoTemp.PV1Name & "Wait Event 4"

            dt.Columns("AutoStart").ColumnName = SetupInfoTemp.PV1Name & "AutoStart Mode"
            dt.Columns("AutoStartHR").ColumnName = SetupInfoTemp.PV1Name & "AutoStart Hour"
            dt.Columns("AutoStartMIN").ColumnName = SetupInfoTemp.PV1Name & "AutoStart Minute"
            dt.Columns("AutoStartSEC").ColumnName = SetupInfoTemp.PV1Name & "AutoStart Second"
            dt.Columns("AutoStartMONTH").ColumnName = SetupInfoTemp.PV1Name & "AutoStart Month"
            dt.Columns("AutoStartYEAR").ColumnName = SetupInfoTemp.PV1Name & "AutoStart Year"
            dt.Columns("AutoStartDOW").ColumnName = SetupInfoTemp.PV1Name & "AutoStart Day of Week"
            dt.Columns("JumpProfile").ColumnName = SetupInfoTemp.PV1Name & "Jump Profile Number"
            dt.Columns("InstHR").ColumnName = SetupInfoTemp.PV1Name & "Instant Hour"
            dt.Columns("InstMIN").ColumnName = SetupInfoTemp.PV1Name & "Instant Minute"
            dt.Columns("InstSEC").ColumnName = SetupInfoTemp.PV1Name & "Instant Second"
            dt.Columns("StepType").ColumnName = "Step Type"

            ' A non-empty channel name turns that channel's columns into headers such as "Temp
            ' Rate" and "Temp Target Setpoint". An empty name drops those columns from the export
            ' instead.
            If SetupInfoTemp.PV1Name <> "" Then
                dt.Columns("GuarSoakDev1").ColumnName = SetupInfoTemp.PV1Name & " Garanteed Soak Deviation"

                dt.Columns("GuarSoakEnab1").ColumnName = SetupInfoTemp.PV1Name & " Garanteed Soak Enabled"

                dt.Columns("Rate1").ColumnName = SetupInfoTemp.PV1Name & " Rate"

                dt.Columns("TargetSP1").ColumnName = SetupInfoTemp.PV1Name & " Target Setpoint"

                dt.Columns("WaitCond1").ColumnName = SetupInfoTemp.PV1Name & " Wait Condition"
                dt.Columns("WaitValue1").ColumnName = SetupInfoTemp.PV1Name & " Wait Value"
                dt.Columns("EndStep1").ColumnName = SetupInfoTemp.PV1Name & " End Step"
                dt.Columns("WaitAnlg1").ColumnName = SetupInfoTemp.PV1Name & " Wait Analog Enable"
                dt.Columns("WaitAnlgValue1").ColumnName = SetupInfoTemp.PV1Name & " Wait Analog Value"
            Else
                dt.Columns.Remove("GuarSoakDev1")
                dt.Columns.Remove("GuarSoakEnab1")
                dt.Columns.Remove("Rate1")
                dt.Columns.Remove("TargetSP1")
                dt.Columns.Remove("WaitCond1")
                dt.Columns.Remove("WaitValue1")
                dt.Columns.Remove("EndStep1")
                dt.Columns.Remove("WaitAnlg1")
                dt.Columns.Remove("WaitAnlgValue1")
            End If

            ' Channels 2 to 4 follow the same rename-or-drop rule, each keyed on its own PV name.
            If SetupInfoTemp.PV2Name <> "" Then
                dt.Columns("GuarSoakDev2").ColumnName = SetupInfoTemp.PV2Name & " Garanteed Soak Deviation"

                dt.Columns("GuarSoakEnab2").ColumnName = SetupInfoTemp.PV2Name & " Garanteed Soak Enabled"
                dt.Columns("Rate2").ColumnName = SetupInfoTemp.PV2Name & " Rate"

                dt.Columns("TargetSP2").ColumnName = SetupInfoTemp.PV2Name & " Target Setpoint"

                dt.Columns("WaitCond2").ColumnName = SetupInfoTemp.PV2Name & " Wait Condition"
                dt.Columns("WaitValue2").ColumnName = SetupInfoTemp.PV2Name & " Wait Value"
                dt.Columns("EndStep2").ColumnName = SetupInfoTemp.PV2Name & " End Step"
                dt.Columns("WaitAnlg2").ColumnName = SetupInfoTemp.PV2Name & " Wait Analog Enable"
                dt.Columns("WaitAnlgValue2").ColumnName = SetupInfoTemp.PV2Name & " Wait Analog Value"
            Else
                dt.Columns.Remove("GuarSoakDev2")
                dt.Columns.Remove("GuarSoakEnab2")
                dt.Columns.Remove("Rate2")
                dt.Columns.Remove("TargetSP2")
                dt.Columns.Remove("WaitCond2")
                dt.Columns.Remove("WaitValue2")
                dt.Columns.Remove("EndStep2")
                dt.Columns.Remove("WaitAnlg2")
                dt.Columns.Remove("WaitAnlgValue2")
            End If
            If SetupInfoTemp.PV3Name <> "" Then
                dt.Columns("GuarSoakDev3").ColumnName = SetupInfoTemp.PV3Name & " Garanteed Soak Deviation"

                dt.Columns("GuarSoakEnab3").ColumnName = SetupInfoTemp.PV3Name & " Garanteed Soak Enabled"

                dt.Columns("Rate3").ColumnName = SetupInfoTemp.PV3Name & " Rate"
                dt.Columns("TargetSP3").ColumnName = SetupInfoTemp.PV3Name & " Target Setpoint"
                dt.Columns("WaitCond3").ColumnName = SetupInfoTemp.PV3Name & " Wait Condition"
                dt.Columns("WaitValue3").ColumnName = SetupInfoTemp.PV3Name & " Wait Value"
                dt.Columns("EndStep3").ColumnName = SetupInfoTemp.PV3Name & " End Step"
                dt.Columns("WaitAnlg3").ColumnName = SetupInfoTemp.PV3Name & " Wait Analog Enable"
                dt.Columns("WaitAnlgValue3").ColumnName = SetupInfoTemp.PV3Name & " Wait Analog Value"
            Else
                dt.Columns.Remove("GuarSoakDev3")
                dt.Columns.Remove("GuarSoakEnab3")
                dt.Columns.Remove("Rate3")
                dt.Columns.Remove("TargetSP3")
                dt.Columns.Remove("WaitCond3")
                dt.Columns.Remove("WaitValue3")
                dt.Columns.Remove("EndStep3")
                dt.Columns.Remove("WaitAnlg3")
                dt.Columns.Remove("WaitAnlgValue3")
            End If
            If SetupInfoTemp.PV4Name <> "" Then
                dt.Columns("GuarSoakDev4").ColumnName = SetupInfoTemp.PV4Name & " Garanteed Soak Deviation"

                dt.Columns("GuarSoakEnab4").ColumnName = SetupInfoTemp.PV4Name & " Garanteed Soak Enabled"

                dt.Columns("Rate4").ColumnName = SetupInfoTemp.PV4Name & " Rate"

                dt.Columns("TargetSP4").ColumnName = SetupInfoTemp.PV4Name & " Target Setpoint"

                dt.Columns("WaitCond4").ColumnName = SetupInfoTemp.PV4Name & " Wait Condition"
                dt.Columns("WaitValue4").ColumnName = SetupInfoTemp.PV4Name & " Wait Value"
                dt.Columns("EndStep4").ColumnName = SetupInfoTemp.PV4Name & " End Step"
            Else
                dt.Columns.Remove("GuarSoakDev4")
                dt.Columns.Remove("GuarSoakEnab4")
                dt.Columns.Remove("Rate4")
                dt.Columns.Remove("TargetSP4")
                dt.Columns.Remove("WaitCond4")
                dt.Columns.Remove("WaitValue4")
                dt.Columns.Remove("EndStep4")
            End If
            ' Numbers the steps from 1 in row order, so the third row gets 3.
            For i As Integer = 0 To dt.Rows.Count - 1
                dt.Rows(i)("Step Number") = i + 1
            Next

            ' Write column headers
            For i As Integer = 0 To dt.Columns.Count - 1
                ' Headers go in sheet row 3, leaving row 1 for the title.
                worksheet.Cells(3, i + 1) = dt.Columns(i).ColumnName

            Next

            ' Write data
            For i As Integer = 0 To dt.Rows.Count - 1
                For j As Integer = 0 To dt.Columns.Count - 1
                    ' Data starts at sheet row 4. Table row i goes to sheet row i + 4, and column
                    ' j goes to sheet column j + 1.
                    worksheet.Cells(i + 3 + 1, j + 1).Value = dt.Rows(i)(j)

                Next
            Next
            ' Puts the title in cell D1, for example "Soak Test Profile Table".
            worksheet.Cells(1, 4) = profName + " Profile Table"
            worksheet.Name = "Profile_" & If(sanitizedName.Length > 23, sanitizedName.Substring(0, 23), sanitizedName)
            With worksheet.Cells(1, 4)
                .Font.Name = "Arial"
                .Font.Size = 16
            End With
            ' Gives the letter of the last used column, for example "L" for 12 columns.
            Dim NewColumn As String = GetExcelColumnLetter(dt.Columns.Count())
            ' With 5 rows and 12 columns, this range is A3:L8, covering the header row plus every
            ' data row.
            Dim profileTable As Excel.Range = worksheet.Range("A3:" & NewColumn & (dt.Rows.Count + 3).ToString())
            ' xlYes makes Excel treat row 3 as the table's header row.
            worksheet.ListObjects.Add(Excel.XlListObjectSourceType.xlSrcRange, profileTable, , Excel.XlYesNoGuess.xlYes)
            ' Only a ".xlsx" extension, in any letter case, saves in the default workbook format.
            ' Every other extension, including .xls, saves as xlExcel8.
            If String.Equals(System.IO.Path.GetExtension(FileName), ".xlsx", StringComparison.OrdinalIgnoreCase) Then
                workbook.SaveAs(FileName)
            Else
                workbook.SaveAs(FileName, Excel.XlFileFormat.xlExcel8)
            End If
            ' The workbook is closed and Excel quits before the COM references are released.
            workbook.Close()
            excelApp.Quit()
        Catch ex As Exception
            MessageBox.Show("Excel export failed: " & ex.Message)
            Try
                If workbook IsNot Nothing Then workbook.Close(False)
                If excelApp IsNot Nothing Then excelApp.Quit()
            Catch
            End Try
        Finally
            ' Release COM objects, on every path, so the Excel process is not held open.
            ' References are released from the innermost object outward: worksheet, then workbook,
            ' then the application.
            Try
                If worksheet IsNot Nothing Then Marshal.ReleaseComObject(worksheet)
                If workbook IsNot Nothing Then Marshal.ReleaseComObject(workbook)
                If excelApp IsNot Nothing Then Marshal.ReleaseComObject(excelApp)
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Turns a 1-based column number into Excel letters, treating the letters as a base-26
    ''' numbering with no zero digit. Zero or a negative number returns an empty string.
    ''' </summary>
    Public Function GetExcelColumnLetter(ByVal columnNumber As Integer) As String
        Dim dividend As Integer = columnNumber
        Dim columnName As String = String.Empty
        Dim Modulo As Integer

        ' Each pass adds one letter to the front, working from the last letter to the first.
        While dividend > 0
            ' Subtracting 1 first maps 1 to 26 onto "A" to "Z"; for 28, (28 - 1) Mod 26 = 1 gives
            ' "B".
            Modulo = (dividend - 1) Mod 26
            columnName = Chr(65 + Modulo) & columnName
            ' For 28 the next dividend is (28 - 1) \ 26 = 1, which gives "A", so the result is
            ' "AB". For 26, Modulo is 25 ("Z") and the next dividend is (26 - 25) \ 26 = 0, so the
            ' result is just "Z".
            dividend = (dividend - Modulo) \ 26
        End While

        Return columnName
    End Function

    ''' <summary>
    ''' When the end-setpoint box loses focus, parses its text and stores the number in the EndF4SP1
    ''' column of the selected step's row. Any exception is swallowed.
    ''' </summary>
    Private Sub EndSP1TxBx_Validated(sender As Object, e As EventArgs) Handles EndSP1TxBx.Validated
        If (IsLoaded) Then
            SelectForm.Used(Text,
ControlMain,
ComPort,
SetupInfoTemp,
Control,
Alarm11,
Alarm22,
FileName,
Tune,
DataLogSetup,
Limit,
ViewData,
SetupEdit,
F4SetupEdit,
SoftAlarms,
Me,
SetupGraph,
PMSetupEdit,
DataLogSettingsTemp,
Variables,
Analog,
Database,
ReportSettingsTemp,
Tolerance,
PidSets
)
            Try
                Dim row As Integer
                If StepLstBx.SelectedIndex <> -1 Then '^^ reminder that if nothing is selected it equals -1
                    row = StepLstBx.SelectedIndex
                    ' Text equal to NoString leaves the row unchanged.
                    If Not EndSP1TxBx.Text = NoString Then
                        Dim i As Double

                        ' Parses with the current culture's number rules, so a thousands separator
                        ' is accepted, and "1,234.5" parses in an en-US culture.
                        If Double.TryParse(EndSP1TxBx.Text, i) Then
                            ' Shows the value rounded to two decimals in the current culture, for
                            ' example 25 as "25.00" and 1234.5 as "1,234.50". This text parses
                            ' back to the same value on the next validation.
                            EndSP1TxBx.Text = FormatNumber(i, 2)
                            ' The full parsed value is stored, not the two-decimal text shown in
                            ' the box.
                            TempProfile.Rows(row)("EndF4SP1") = i
                        Else
                            MessageBox.Show("Not a valid number")
                            ' Only the box is reset to "0". The row keeps its previous EndF4SP1
                            ' value until a valid number is entered.
                            EndSP1TxBx.Text = "0"
                        End If

                    End If
                End If
            Catch

            End Try
        End If
    End Sub

End Class
