Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' Builds a batch-entry grid from the layout XML in SetupInfoTemp, or from the previously saved
''' batch table, and then drives entry and saving from it. Every row is laid out as five groups of
''' four columns (label, input, enable, required). Load decides which groups, rows and cells are
''' visible or grayed, and sets Isloaded only at the end so the CellValueChanged handler ignores the
''' writes made during setup. After that, each edit moves the cursor to the next open input with
''' SendKeys and may map a product entry to a controller profile. Pressing Enter in the profile box
''' writes the chosen profile number to the controller over Modbus. The Exit and Save button copies
''' the grid into ControlMain.BatchInfo, stores it as XML in SetupInfoTemp, pushes row values into
''' ControlMain and serializes SetupInfoTemp to the settings folder.
''' </summary>
Public Class ScanInput
    ''' <summary>
    ''' Modbus control created with the form; ProfileTxBx_KeyDown sends profile-selection register
    ''' writes through request 0 of this control, and the instance is also handed to SelectForm.Used
    ''' during load.
    ''' </summary>
    Private ComPort As New AxMBAXPLib.AxMbaxp
    ''' <summary>
    ''' Shared state with the main screen: notes, profile ID, product table, profile combo box,
    ''' comm-error flag and the BatchInfo table all pass through this object.
    ''' </summary>
    Private ControlMain As Main1
    ''' <summary>
    ''' Carries the layout XML (BatchInputTable), the saved grid (BatchTable), the product table,
    ''' header captions and print copies; the whole object is serialized to the settings file on
    ''' save.
    ''' </summary>
    Public SetupInfoTemp As SetupInfo
    Public Control As Control1
    Private Alarm11 As Alarm1
    Private Alarm22 As Alarm2
    Private Limit As Limit
    Private SetupGraph As SetupGraph
    Private Tune As Tune
    Private DataLogSetup As DataLogSetup
    Private SoftAlarms As SoftAlarms
    Private ProfileEditor As ProfileEditor
    Private ViewData As ViewData
    Private F4SetupEdit As F4SetupEdit
    Private SetupEdit As SetupEdit
    ''' <summary>
    ''' Settings file name combined with the settings folder when saving; it is passed to
    ''' SelectForm.Used during load.
    ''' </summary>
    Public FileName As String = ""
    Private PMSetupEdit As PMSetupEdit
    Private DataLogSettingsTemp As DataLogSettings
    Private TempValue As String = ""
    Private Variables As Variables
    Private PidSets As PidSets
    Private Tolerance As Tolerance
    ''' <summary>
    ''' Counts Enter presses in the profile box; when it equals CheckBoxCount the form saves and
    ''' closes automatically.
    ''' </summary>
    Private ScanStateNum As Integer = 1
    Private Analog As Analog
    Private Database As Database
    Private ReportSettingsTemp As ReportMgr
    Private CheckBoxCount As Int16 = 0
    Private ScanInputUsed1 As Boolean = False
    Private ScanInputUsed2 As Boolean = False
    Private ScanInputUsed3 As Boolean = False
    Private ScanInputUsed4 As Boolean = False
    Private ScanInputUsed5 As Boolean = False
    Private ScanInputUsed6 As Boolean = False
    Private TempNotes As String = ""
    Private TempOperator As String = ""
    Private TempProfileID As String = ""
    Private TempUnload As String = ""
    ''' <summary>
    ''' Set by the profile box handler to make it trigger the save button after the profile is
    ''' applied.
    ''' </summary>
    Private ReturnFlag As Boolean = False
    ''' <summary>
    ''' Stays False for the whole of Load so that the many cell writes made while building the grid,
    ''' including those made by the clear-on-open click, do not run the navigation and audit logic
    ''' in BatchEntryGV_CellValueChanged.
    ''' </summary>
    Private Isloaded As Boolean = False
    ''' <summary>
    ''' Last non-empty value seen on entering a cell, used as the old value in the per-cell audit
    ''' entry.
    ''' </summary>
    Private SavedCell As String = ""

    ''' <summary>
    ''' Runs once when the form opens. It fills the grid from one of two XML sources, hides unused
    ''' groups and rows, grays disabled cells, sets captions, optionally clears the inputs and sizes
    ''' the grid. Any exception ends in the outer Catch, which shows its message and skips the
    ''' remaining setup steps, but Isloaded is still set afterwards.
    ''' </summary>
    Private Sub ScanInput_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ThemeManager.ApplyTheme(Me)
        Dim version As Version = Environment.OSVersion.Version
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        ' Form scaling is skipped on OS version 6.1 and whenever the DisplayScale menu setting is
        ' on.
        If Not ((version.Major = 6 And version.Minor = 1) Or MainStartup.Menus.DisplayScale = True) Then
            FormScaler.ScaleForm(Me)
        End If
        Try
            Dim XMLDataSet As New DataSet
            Dim XMLDataTable As New DataTable
            Dim XMLDataSet1 As New DataSet
            Dim XMLDataTable1 As New DataTable
            Dim XMLDataSet2 As New DataSet
            Dim XMLDataTable2 As New DataTable
            Dim CounterColumn As Integer
            Dim CounterRow As Integer
            ControlMain.ProfileID = ""
            ' Without a layout table there is nothing to build, so the Else branch at the end
            ' warns the user and closes the form.
            If SetupInfoTemp.BatchInputTable IsNot Nothing Then
                If ControlMain.UserNotes <> "" Then
                    UserNotesTxtBx.Text = ControlMain.UserNotes
                End If
                TempNotes = UserNotesTxtBx.Text
                If ControlMain.ProfileID <> "" Then
                    ProfileTxBx.Text = ControlMain.ProfileID
                End If
                ' PrintCopies holds whatever was typed in the copies box at the last save; a
                ' missing value falls back to one copy.
                If SetupInfoTemp.PrintCopies IsNot Nothing Then
                    CopyTxBx.Text = SetupInfoTemp.PrintCopies
                Else
                    CopyTxBx.Text = "1"
                End If
                ProfileTxBx.Clear()
                ' With product mapping on, the profile comes only from the product lookup in
                ' CellValueChanged, so the box is read-only; otherwise both the box and its label
                ' are hidden.
                If SetupInfoTemp.ProductMapCkBx = True Then
                    ProfileTxBx.Enabled = False
                    ProfileLbl.Visible = True
                Else
                    ProfileTxBx.Visible = False
                    ProfileLbl.Visible = False
                End If
                UserNotesLbl.Visible = True
                UserNotesTxtBx.Visible = True
                BatchEntryGV.AllowUserToAddRows = False

                ' In VB, comparing a String to Nothing with = is also True for an empty string, so
                ' an empty saved batch table also builds the grid fresh from the layout.
                If SetupInfoTemp.BatchTable = Nothing Then
                    ' Read XML String to Dataset
                    Using Reader As New StringReader(SetupInfoTemp.BatchInputTable)
                        XMLDataSet.ReadXml(Reader)
                    End Using
                    ' Get the data to show on F4 data-table
                    XMLDataTable = XMLDataSet.Tables(0)
                    ' Reset counters for column and rows
                    CounterColumn = 0
                    ' CounterRow is used as the grid column index: layout triple k (label, enable,
                    ' required) lands in grid group k at columns 4k to 4k+3.
                    CounterRow = 0

                    Dim RowCount As Integer = XMLDataTable.Rows.Count - 1
                    For RowIndex As Integer = 0 To RowCount
                        ' Add new empty row to the batch entry table
                        BatchEntryGV.Rows.Add()

                        ' Loop through table columns one by one
                        Dim ColCount As Integer = XMLDataTable.Columns.Count - 1
                        ' The layout stores three columns per group while the grid uses four. For
                        ' example, layout column 6 (the third group's label) goes to grid column
                        ' 8, its enable flag to column 10 and its required flag to column 11, and
                        ' input column 9 starts empty.
                        For CounterColumn = 0 To ColCount Step 3
                            If CounterColumn = 0 Then
                                'When counter column needs reset
                                CounterRow = 0
                            End If
                            ' Load cell values from datatable
                            BatchEntryGV.Rows(RowIndex).Cells(CounterRow).Value = XMLDataTable.Rows(RowIndex)(CounterColumn)
                            BatchEntryGV.Rows(RowIndex).Cells(CounterRow + 1).Value = ""
                            'Enable input text
                            If XMLDataTable.Rows(RowIndex)(CounterColumn + 1) = "false" Or XMLDataTable.Rows(RowIndex)(CounterColumn + 1) = "False" Then
                                BatchEntryGV.Rows(RowIndex).Cells(CounterRow + 2).Value = False
                            Else
                                BatchEntryGV.Rows(RowIndex).Cells(CounterRow + 2).Value = True
                            End If
                            'Required Text
                            If XMLDataTable.Rows(RowIndex)(CounterColumn + 2) = "false" Or XMLDataTable.Rows(RowIndex)(CounterColumn + 2) = "False" Then
                                BatchEntryGV.Rows(RowIndex).Cells(CounterRow + 3).Value = False
                            Else
                                BatchEntryGV.Rows(RowIndex).Cells(CounterRow + 3).Value = True
                            End If

                            ' Increment column counter with amount of columns written
                            CounterRow = CounterRow + 4
                        Next
                    Next
                    ' Check if all rows are True by default.
                    Dim ColumCountTrue As Boolean = False
                    ' Starts at column 18, the last Enable column, and walks back through 14, 10,
                    ' 6 and 2. A group whose Enable cell is unchecked in every row has all four of
                    ' its columns hidden. For example, if Enable5 is False everywhere, columns 16
                    ' to 19 disappear.
                    CounterColumn = BatchEntryGV.Columns.Count - 2
                    While CounterColumn >= 2

                        For RowIndex As Integer = 0 To BatchEntryGV.Rows.Count - 1
                            If BatchEntryGV.Rows(RowIndex).Cells(CounterColumn).Value = True Then
                                ColumCountTrue = True
                                Exit For
                            End If
                        Next
                        If Not ColumCountTrue Then
                            BatchEntryGV.Columns(CounterColumn + 1).Visible = False
                            BatchEntryGV.Columns(CounterColumn).Visible = False
                            BatchEntryGV.Columns(CounterColumn - 1).Visible = False
                            BatchEntryGV.Columns(CounterColumn - 2).Visible = False
                        End If
                        ColumCountTrue = False
                        CounterColumn = CounterColumn + (-4)
                    End While

                    Dim checkSumCount As Boolean = True
                    ' A row with no checked Enable cell in any group has no input to offer, so the
                    ' whole row is hidden.
                    For row = BatchEntryGV.RowCount - 1 To 0 Step -1
                        For CounterColumn = 2 To BatchEntryGV.ColumnCount - 1 Step 4
                            If BatchEntryGV.Rows(row).Cells(CounterColumn).Value = True Then
                                checkSumCount = False
                                Exit For
                            End If
                        Next
                        If checkSumCount Then
                            BatchEntryGV.Rows(row).Visible = False
                        End If
                        checkSumCount = True
                    Next

                    ' For each group that is disabled in this row, the label and input cells are
                    ' emptied, made read-only and grayed. Later code depends on that LightGray
                    ' color: navigation treats a cell with no back color set as open, and
                    ' CellStateChanged refuses to select gray cells.
                    For row = BatchEntryGV.RowCount - 1 To 0 Step -1
                        For CounterColumn = 2 To BatchEntryGV.ColumnCount - 1 Step 4
                            If BatchEntryGV.Rows(row).Cells(CounterColumn).Value = False Then
                                BatchEntryGV.Rows(row).Cells(CounterColumn - 1).Value = ""
                                BatchEntryGV.Rows(row).Cells(CounterColumn - 1).ReadOnly = True
                                BatchEntryGV.Rows(row).Cells(CounterColumn - 2).Value = ""
                                BatchEntryGV.Rows(row).Cells(CounterColumn - 2).ReadOnly = True

                                BatchEntryGV.Rows(row).Cells(CounterColumn - 1).Style.BackColor = Color.LightGray
                                BatchEntryGV.Rows(row).Cells(CounterColumn - 2).Style.BackColor = Color.LightGray


                            End If
                        Next

                    Next
                    ' The Enable and Required columns only served the visibility decisions above,
                    ' so they are always hidden now. Their values stay in the cells and are saved
                    ' with the grid.
                    For CounterColumn = 2 To BatchEntryGV.ColumnCount - 1 Step 4
                        BatchEntryGV.Columns(CounterColumn).Visible = False
                        BatchEntryGV.Columns(CounterColumn + 1).Visible = False
                    Next
                    For RowIndex1 As Integer = 0 To BatchEntryGV.RowCount - 1

                        ' The last bound is column 17, so label columns 0, 4, 8, 12 and 16 become
                        ' read-only and only the input columns can be edited.
                        For CounterColumn = 0 To BatchEntryGV.ColumnCount - 3 Step 4
                            BatchEntryGV.Rows(RowIndex1).Cells(CounterColumn).ReadOnly = True
                            Dim CellText As String = CStr(BatchEntryGV.Rows(RowIndex1).Cells(CounterColumn).Value)
                        Next
                    Next
                    ' Puts the cursor into the first input cell, when it is visible, and opens it
                    ' for typing at once; EditOnEnter keeps every later cell opening for editing as
                    ' soon as it is entered.
                    If BatchEntryGV.Rows(0).Cells(1).Visible Then
                        BatchEntryGV.CurrentCell = BatchEntryGV.Rows(0).Cells(1)
                        BatchEntryGV.BeginEdit(True)
                    End If
                    BatchEntryGV.EditMode = DataGridViewEditMode.EditOnEnter
                    BatchEntryGV.SelectionMode = DataGridViewSelectionMode.CellSelect
                Else
                    ' Read XML String to Dataset
                    Using Reader As New StringReader(SetupInfoTemp.BatchTable)
                        ' The saved table has the same four-column groups as the grid, written by
                        ' ReturnBtn_Click, so columns copy across one to one.
                        XMLDataSet1.ReadXml(Reader)
                    End Using
                    ' Get the data to show on F4 data-table
                    XMLDataTable1 = XMLDataSet1.Tables(0)
                    Dim ColCount As Integer
                    CounterColumn = 0
                    For RowIndex As Integer = 0 To XMLDataTable1.Rows.Count - 1
                        ' Add new empty row to the batch entry table
                        BatchEntryGV.Rows.Add("", "", False, False, "", "", False, False, "", "", False, False, "", "", False, False, "", "", False, False)

                        ' Loop through table columns one by one
                        ColCount = XMLDataTable1.Columns.Count - 1
                        ' Unlike the layout path, the input column keeps its saved value here, so
                        ' previous entries reappear when the form opens again.
                        For CounterColumn = 0 To ColCount Step 4
                            ' Load cell values from datatable
                            BatchEntryGV.Rows(RowIndex).Cells(CounterColumn).Value = XMLDataTable1.Rows(RowIndex)(CounterColumn)
                            BatchEntryGV.Rows(RowIndex).Cells(CounterColumn + 1).Value = XMLDataTable1.Rows(RowIndex)(CounterColumn + 1)
                            'Enable input text
                            If XMLDataTable1.Rows(RowIndex)(CounterColumn + 2) = "false" Or XMLDataTable1.Rows(RowIndex)(CounterColumn + 2) = "False" Then
                                BatchEntryGV.Rows(RowIndex).Cells(CounterColumn + 2).Value = False
                            Else
                                BatchEntryGV.Rows(RowIndex).Cells(CounterColumn + 2).Value = True
                            End If
                            'Required Text
                            If XMLDataTable1.Rows(RowIndex)(CounterColumn + 3) = "false" Or XMLDataTable1.Rows(RowIndex)(CounterColumn + 3) = "False" Then
                                BatchEntryGV.Rows(RowIndex).Cells(CounterColumn + 3).Value = False
                            Else
                                BatchEntryGV.Rows(RowIndex).Cells(CounterColumn + 3).Value = True
                            End If
                        Next
                    Next
                    ' Check if all rows are True by default.
                    Dim ColumCountTrue As Boolean = False
                    ' Same group, row and gray-cell rules as the layout path, applied to the
                    ' reloaded values.
                    CounterColumn = BatchEntryGV.Columns.Count - 2
                    While CounterColumn >= 2

                        For RowIndex As Integer = 0 To BatchEntryGV.Rows.Count - 1
                            If BatchEntryGV.Rows(RowIndex).Cells(CounterColumn).Value = True Then
                                ColumCountTrue = True
                                Exit For
                            End If
                        Next
                        If Not ColumCountTrue Then
                            BatchEntryGV.Columns(CounterColumn + 1).Visible = False
                            BatchEntryGV.Columns(CounterColumn).Visible = False
                            BatchEntryGV.Columns(CounterColumn - 1).Visible = False
                            BatchEntryGV.Columns(CounterColumn - 2).Visible = False
                        End If
                        ColumCountTrue = False
                        CounterColumn = CounterColumn + (-4)
                    End While

                    Dim checkSumCount As Boolean = True
                    For row = BatchEntryGV.RowCount - 1 To 0 Step -1
                        For CounterColumn = 2 To BatchEntryGV.ColumnCount - 1 Step 4
                            If BatchEntryGV.Rows(row).Cells(CounterColumn).Value = True Then
                                checkSumCount = False
                                Exit For
                            End If
                        Next
                        If checkSumCount Then
                            BatchEntryGV.Rows(row).Visible = False
                        End If
                        checkSumCount = True
                    Next

                    For Row = BatchEntryGV.RowCount - 1 To 0 Step -1
                        For CounterColumn = 2 To BatchEntryGV.ColumnCount - 1 Step 4
                            If BatchEntryGV.Rows(Row).Cells(CounterColumn).Value = False Then
                                BatchEntryGV.Rows(Row).Cells(CounterColumn - 1).Value = ""
                                BatchEntryGV.Rows(Row).Cells(CounterColumn - 1).ReadOnly = True
                                BatchEntryGV.Rows(Row).Cells(CounterColumn - 2).Value = ""
                                BatchEntryGV.Rows(Row).Cells(CounterColumn - 2).ReadOnly = True
                                BatchEntryGV.Rows(Row).Cells(CounterColumn - 1).Style.BackColor = Color.LightGray
                                BatchEntryGV.Rows(Row).Cells(CounterColumn - 2).Style.BackColor = Color.LightGray
                            End If
                        Next

                    Next
                    For CounterColumn = 2 To BatchEntryGV.ColumnCount - 1 Step 4
                        BatchEntryGV.Columns(CounterColumn).Visible = False
                        BatchEntryGV.Columns(CounterColumn + 1).Visible = False
                    Next
                    For RowIndex1 As Integer = 0 To BatchEntryGV.RowCount - 1

                        For CounterColumn = 0 To BatchEntryGV.ColumnCount - 3 Step 4
                            BatchEntryGV.Rows(RowIndex1).Cells(CounterColumn).ReadOnly = True
                            Dim CellText As String = CStr(BatchEntryGV.Rows(RowIndex1).Cells(CounterColumn).Value)
                        Next
                    Next
                    ' Walks the Required columns 3, 7, 11, 15 and 19. Where a row's Required box
                    ' is checked, the input two columns to the left is blanked, so required
                    ' entries must be typed fresh each time while optional ones carry over.
                    For CounterColumn = 3 To BatchEntryGV.Columns.Count - 1 Step 4

                        For Row = 0 To BatchEntryGV.Rows.Count - 1
                            If BatchEntryGV.Rows(Row).Cells(CounterColumn).Value = "True" Then
                                BatchEntryGV.Rows(Row).Cells(CounterColumn - 2).Value = ""
                            End If
                        Next
                    Next
                    BatchEntryGV.EditMode = DataGridViewEditMode.EditOnEnter
                    BatchEntryGV.SelectionMode = DataGridViewSelectionMode.CellSelect
                End If

                ' The product table is kept on ControlMain for the product-to-profile lookup made
                ' when row 2's input changes.
                If SetupInfoTemp.ProductTable IsNot Nothing Then
                    Using Reader As New StringReader(SetupInfoTemp.ProductTable)
                        XMLDataSet2.ReadXml(Reader)
                    End Using
                    ControlMain.ProductTable = XMLDataSet2.Tables(0)
                End If

                ' Captions come from the setup: label columns 0, 4, 8, 12 and 16 take BatchCol0 to
                ' BatchCol4, and the input column beside each takes the same text with " Inputs"
                ' added.
                BatchEntryGV.Columns(0).HeaderText = SetupInfoTemp.BatchCol0
                BatchEntryGV.Columns(4).HeaderText = SetupInfoTemp.BatchCol1
                BatchEntryGV.Columns(8).HeaderText = SetupInfoTemp.BatchCol2
                BatchEntryGV.Columns(12).HeaderText = SetupInfoTemp.BatchCol3
                BatchEntryGV.Columns(16).HeaderText = SetupInfoTemp.BatchCol4
                BatchEntryGV.Columns(1).HeaderText = SetupInfoTemp.BatchCol0 & " Inputs"
                BatchEntryGV.Columns(5).HeaderText = SetupInfoTemp.BatchCol1 & " Inputs"
                BatchEntryGV.Columns(9).HeaderText = SetupInfoTemp.BatchCol2 & " Inputs"
                BatchEntryGV.Columns(13).HeaderText = SetupInfoTemp.BatchCol3 & " Inputs"
                BatchEntryGV.Columns(17).HeaderText = SetupInfoTemp.BatchCol4 & " Inputs"


                BatchEntryGV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
                BatchEntryGV.Refresh()

                ' Shrinks the grid control to the visible columns and rows after auto-sizing has
                ' set column widths.
                AutoFitTable()
                For countA As Integer = 0 To BatchEntryGV.ColumnCount - 1
                    BatchEntryGV.Columns.Item(countA).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                BatchEntryGV.EditMode = DataGridViewEditMode.EditOnEnter
                BatchEntryGV.SelectionMode = DataGridViewSelectionMode.CellSelect

                ' Clearing through PerformClick reuses the clear handler and its audit entry;
                ' because Isloaded is still False, the emptied cells do not trigger navigation.
                If SetupInfoTemp.ClearFieldsCkBx = True Then
                    'Call the clear button click event to save clear batch table values before screen is nothing
                    ClearBtn.PerformClick()
                End If



                ' Run again because clearing can change auto-sized column widths.
                AutoFitTable()
            Else
                MessageBox.Show("Please setup the Batch Input Table First with the Batch Setup Menu")
                Me.Close()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Isloaded = True
    End Sub
    ''' <summary>
    ''' Saves the grid and notes, then closes. Rows 0 to 7 are read directly when they exist; rows
    ''' missing from the layout are skipped. With no rows at all, the form only closes.
    ''' </summary>
    Private Sub ReturnBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReturnBtn.Click
        Try
            Dim xmlData As String
            If BatchEntryGV.Rows.Count > 0 Then
                ' UserNotes2 keeps the notes exactly as typed. The copies stored afterwards have
                ' commas and line breaks replaced: " : " in the notes and a space in the profile
                ' ID.
                ControlMain.UserNotes2 = UserNotesTxtBx.Text
                UserNotesTxtBx.Text = Regex.Replace(UserNotesTxtBx.Text, "[,\r\n]", " : ")
                ProfileTxBx.Text = Regex.Replace(ProfileTxBx.Text, "[,\r\n]", " ")
                ' Reset empties both rows and columns, so the 20 columns are re-added unnamed and
                ' take the DataTable default names Column1 to Column20.
                ControlMain.BatchInfo.Reset()
                ' Add re-defined columns to the batch info table
                For countC As Integer = 0 To (BatchEntryGV.ColumnCount - 1)
                    ControlMain.BatchInfo.Columns.Add()
                Next
                ' Add data and correct column to the info update table.
                For Each row As DataGridViewRow In BatchEntryGV.Rows

                    If Not row.IsNewRow Then
                        Dim newRow As New List(Of Object)
                        For Each cell As DataGridViewCell In row.Cells
                            newRow.Add(cell.Value)
                        Next
                        ControlMain.BatchInfo.Rows.Add(newRow.ToArray())
                    End If
                Next
                ' DataTable.WriteXml omits null fields, so nulls become empty strings and every
                ' row writes all 20 elements.
                Dim dataRows As DataRow() = ControlMain.BatchInfo.Select()
                For Each row As DataRow In dataRows
                    For Each column As DataColumn In ControlMain.BatchInfo.Columns
                        If row.IsNull(column) Then
                            row(column) = String.Empty
                        End If
                    Next
                Next
                ControlMain.BatchInfo.TableName = "BatchInfo"
                SetupInfoTemp.BatchTable = ""
                Dim mstream As New IO.MemoryStream()
                ' The XML is written to memory and read back as a string so that it can travel
                ' inside SetupInfoTemp. On the next load this string is parsed as the saved-table
                ' path.
                ControlMain.BatchInfo.WriteXml(mstream, True)
                mstream.Seek(0, SeekOrigin.Begin)
                Dim sr As StreamReader = New StreamReader(mstream)
                xmlData = sr.ReadToEnd
                SetupInfoTemp.BatchTable = xmlData
                If MainStartup.Menus.AuditEnableCkBx = True Then
                    If TempNotes <> UserNotesTxtBx.Text Then
                        AddAudit.Controller(ControlMain, TempNotes, UserNotesTxtBx.Text, "Notes Changed", SetupInfoTemp, DataLogSettingsTemp)
                    End If
                End If
                ' The notes and profile change go to the controller's data log only while the main
                ' screen's enable label reads " ON ".
                If ControlMain.EnableLbl.Text = " ON " Then
                    Dim Txt As String = ""
                    If TempProfileID <> ProfileTxBx.Text Then
                        Txt += (" Profile ID changed to: " & ProfileTxBx.Text)

                    End If

                    If TempNotes <> UserNotesTxtBx.Text Then
                        Txt += ("User Added Notes: " & UserNotesTxtBx.Text)
                    End If
                    If Txt <> "" Then
                        AddUser.Note(Txt, ControlMain, ViewData, DataLogSetup, DataLogSettingsTemp)
                    End If

                End If
                ' Rows 0 to 7 of the input column fill fixed ControlMain fields by position: 0
                ' operator, 1 unload, 2 product and Parameter0, 3 batch and Parameter1, 4 to 7
                ' Parameter2 to Parameter5. Reordering the layout rows changes which value lands
                ' where.
                If BatchEntryGV.Rows(0).Cells(1).Value IsNot Nothing Then
                    ControlMain.OperaterID = BatchEntryGV.Rows(0).Cells(1).Value.ToString
                End If
                If BatchEntryGV.Rows.Count > 1 AndAlso BatchEntryGV.Rows(1).Cells(1).Value IsNot Nothing Then
                    ControlMain.UnloadID = BatchEntryGV.Rows(1).Cells(1).Value.ToString
                End If
                If BatchEntryGV.Rows.Count > 2 AndAlso BatchEntryGV.Rows(2).Cells(1).Value IsNot Nothing Then
                    ControlMain.Parameter0 = BatchEntryGV.Rows(2).Cells(1).Value.ToString
                    ControlMain.ProductID = BatchEntryGV.Rows(2).Cells(1).Value.ToString
                End If
                If BatchEntryGV.Rows.Count > 3 AndAlso BatchEntryGV.Rows(3).Cells(1).Value IsNot Nothing Then
                    ControlMain.Parameter1 = BatchEntryGV.Rows(3).Cells(1).Value.ToString
                    ControlMain.BatchID = BatchEntryGV.Rows(3).Cells(1).Value.ToString
                End If
                If BatchEntryGV.Rows.Count > 4 AndAlso BatchEntryGV.Rows(4).Cells(1).Value IsNot Nothing Then
                    ControlMain.Parameter2 = BatchEntryGV.Rows(4).Cells(1).Value.ToString
                End If
                If BatchEntryGV.Rows.Count > 5 AndAlso BatchEntryGV.Rows(5).Cells(1).Value IsNot Nothing Then
                    ControlMain.Parameter3 = BatchEntryGV.Rows(5).Cells(1).Value.ToString
                End If
                If BatchEntryGV.Rows.Count > 6 AndAlso BatchEntryGV.Rows(6).Cells(1).Value IsNot Nothing Then
                    ControlMain.Parameter4 = BatchEntryGV.Rows(6).Cells(1).Value.ToString
                End If
                If BatchEntryGV.Rows.Count > 7 AndAlso BatchEntryGV.Rows(7).Cells(1).Value IsNot Nothing Then
                    ControlMain.Parameter5 = BatchEntryGV.Rows(7).Cells(1).Value.ToString
                End If
                ControlMain.UserNotes = UserNotesTxtBx.Text
                ' These read the label column (column 0), not the input, so the menus receive the
                ' row captions.
                MainStartup.Menus.ScanInput1 = BatchEntryGV.Rows(0).Cells(0).Value.ToString
                If BatchEntryGV.Rows.Count > 1 Then MainStartup.Menus.ScanInput2 = BatchEntryGV.Rows(1).Cells(0).Value.ToString
                If BatchEntryGV.Rows.Count > 2 Then MainStartup.Menus.ScanInput3 = BatchEntryGV.Rows(2).Cells(0).Value.ToString
                If BatchEntryGV.Rows.Count > 3 Then MainStartup.Menus.ScanInput4 = BatchEntryGV.Rows(3).Cells(0).Value.ToString
                If BatchEntryGV.Rows.Count > 4 Then MainStartup.Menus.ScanInput5 = BatchEntryGV.Rows(4).Cells(0).Value.ToString
                SetupInfoTemp.PrintCopies = CopyTxBx.Text

                ' Settings live under the common application data folder in ProcessView\Settings.
                ' The folder is created if missing before SetupInfoTemp is serialized there.
                Dim BinPath As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
                Dim XMLPath As String = System.IO.Path.Combine(BinPath, FileName)
                If Not Directory.Exists(BinPath) Then Directory.CreateDirectory(BinPath)
                File1.SaveXML(XMLPath, SetupInfoTemp, GetType(SetupInfo))




            End If
            Me.Close()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On Enter, looks up the typed name among the controller's profile names and, if found, sends
    ''' the profile's 1-based position to the controller, selects it on the main screen, records the
    ''' ID and moves to the notes box.
    ''' </summary>
    Private Sub ProfileTxBx_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ProfileTxBx.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim Profinfo() As String = CType(ControlMain.ProfileNameArray.Clone(), String())
                Dim TypedProfNameStr As String = ProfileTxBx.Text
                Dim Intidx As Integer = 0
                Dim Profnum As Integer = 0
                Dim NewProfile As String = ""

                Dim CharPos As Integer
                ' Each entry of the copy loses everything up to and including its first colon. An entry
                ' with no colon has IndexOf return -1, which makes Remove(0, 0) leave it
                ' unchanged.
                For i = 0 To Profinfo.Length - 1
                    If Profinfo(i) <> "" Then
                        CharPos = Profinfo(i).IndexOf(":")
                        Profinfo(i) = Profinfo(i).Remove(0, CharPos + 1)

                    End If
                Next

                ' A match needs the entry to contain the typed text and, after trimming trailing
                ' spaces, to be the same length, so it equals the text apart from padding. For
                ' example, typing "Ramp1" matches "Ramp1   " but not "Ramp10". Intidx gives a
                ' 1-based position, and if several entries match, the last one wins.
                For Each InfoCount As String In Profinfo
                    Intidx += 1
                    Try
                        If (Profinfo(Intidx - 1) <> "") Then
                            If (InfoCount.Contains(TypedProfNameStr) And (InfoCount.TrimEnd(" "c).Length = ProfileTxBx.Text.Length)) Then

                                Profnum = Intidx
                                NewProfile = InfoCount

                            End If
                        End If
                    Catch
                    End Try
                Next
                If (Profnum <> 0) Then

                    ' Two write sequences depend on the channel setup. With no F4 channels, one
                    ' single-register write of Profnum is sent to register 16558. With
                    ' F4ChannelNumber from 1 to 3, Profnum goes to register 4000 and then the
                    ' value 1 goes to register 4001. Any other channel number sends nothing but
                    ' still selects the profile on the main screen.
                    If ControlMain.F4Channels = 0 Then
                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 16558, MainStartup.UpdateRate0)
                        ComPort.set_Register(0, 0, Profnum)
                        ComPort.UpdateOnce(0)
                        Dim busyWaitCount As Integer = 0
                        ' Busy-waits for the write to finish, counting up to
                        ' MainStartup.TimeoutCount polls. On reaching the limit, it reports and
                        ' sets CommError, which also ends every later wait loop immediately until
                        ' the flag is reset.
                        While ComPort.IsBusy(0) = True And busyWaitCount < MainStartup.TimeoutCount And ControlMain.CommError = False
                            busyWaitCount += 1
                            If busyWaitCount = MainStartup.TimeoutCount Then
                                MessageBox.Show("214-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        End While
                    ElseIf (SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0) Then
                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4000, MainStartup.UpdateRate0)
                        ComPort.set_Register(0, 0, Profnum)
                        ComPort.UpdateOnce(0)
                        Dim busyWaitCount As Integer = 0
                        While ComPort.IsBusy(0) = True And busyWaitCount < MainStartup.TimeoutCount And ControlMain.CommError = False
                            busyWaitCount += 1
                            If busyWaitCount = MainStartup.TimeoutCount Then
                                MessageBox.Show("212-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        End While
                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4001, MainStartup.UpdateRate0)
                        ComPort.set_Register(0, 0, 1)
                        ComPort.UpdateOnce(0)
                        busyWaitCount = 0
                        While ComPort.IsBusy(0) = True And busyWaitCount < MainStartup.TimeoutCount And ControlMain.CommError = False
                            busyWaitCount += 1
                            If busyWaitCount = MainStartup.TimeoutCount Then
                                MessageBox.Show("213-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        End While
                    End If
                    ControlMain.ProfileCmBx.SelectedItem = ControlMain.ProfileNameArray(Profnum - 1)
                Else
                    MessageBox.Show("Profile Name was not found in WELVIMEX/F4 Controller, Profile will not be made the Active Profile!")
                End If
                ' CheckBoxCount starts at 0 and ScanStateNum at 1, and ScanStateNum grows by one
                ' on each Enter press, so the automatic save fires only when the two counts meet.
                If CheckBoxCount = ScanStateNum Then
                    ReturnFlag = True
                End If
                ControlMain.ProfileID = ProfileTxBx.Text
                If ReturnFlag = True Then
                    ReturnBtn.PerformClick()
                End If
                ScanStateNum += 1
                UserNotesTxtBx.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Marks Enter as handled once the notes already have five lines, to stop a sixth line; the
    ''' designer also limits the box to 120 characters.
    ''' </summary>
    Private Sub UserNotesTxtBx_KeyDown(sender As Object, e As KeyEventArgs) Handles UserNotesTxtBx.KeyDown
        If (UserNotesTxtBx.Text.Length > 0 AndAlso (UserNotesTxtBx.Lines.Length = 5 And e.KeyCode = Keys.Enter)) Then
            e.Handled = True
            MessageBox.Show("Maximum Number Of Lines Reached!")
        End If

    End Sub

    ''' <summary>
    ''' Blanks the notes, the profile box unless product mapping is active, and every input column
    ''' (1, 5, 9, 13, 17) in all rows, including grayed and hidden ones. The audit entry passes
    ''' TempOperator as both the old and the new value.
    ''' </summary>
    Private Sub ClearBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ClearBtn.Click
        Try
            UserNotesTxtBx.Text = ""
            If ControlMain.ProductMapFlag = False Then
                ProfileTxBx.Text = ""
            End If
            Dim WasLoaded As Boolean = Isloaded
            Isloaded = False
            For ColumnA As Integer = 1 To BatchEntryGV.Columns.Count - 1 Step 4
                For RowA As Integer = 0 To BatchEntryGV.Rows.Count - 1
                    BatchEntryGV.Rows(RowA).Cells(ColumnA).Value = ""
                Next
            Next
            Isloaded = WasLoaded
            BatchEntryGV.Refresh()
            If MainStartup.Menus.AuditEnableCkBx = True Then
                AddAudit.Controller(ControlMain, TempOperator, TempOperator, "All Fields Cleared", SetupInfoTemp, DataLogSettingsTemp)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns True as soon as any row holds a value equal to "true" in the given column. A
    ''' row-less grid gives False, and so does an exception, because the Catch falls through to the
    ''' Boolean default.
    ''' </summary>
    Private Function CheckForTrueValueInColumn(columnIndex As Integer, ByRef DGV As DataGridView) As Boolean
        Try

            For Each row As DataGridViewRow In DGV.Rows
                ' Access the current cell in the specified column
                Dim currentCell As DataGridViewCell = row.Cells(columnIndex)

                If currentCell.Value = "true" Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Writes the marker "z" into the cell just left of each cell in the column that holds False.
    ''' </summary>
    Private Sub BlankFalseValueInColumn(columnIndex As Integer, ByRef DGV As DataGridView)
        Try

            For Each row As DataGridViewRow In DGV.Rows
                ' Access the current cell in the specified column
                Dim currentCell As DataGridViewCell = row.Cells(columnIndex)
                Dim currentCell2 As DataGridViewCell = row.Cells(columnIndex - 1)
                If currentCell.Value = False Then
                    currentCell2.Value = "z"
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Moves non-"z" values in a column up into the first "z" slot found from the top, and copies
    ''' the values from columns +2 and +3 of the source row to the target row. Only slots above the
    ''' current row are used. Trace for rows A, z, B: A stays, then B moves up into row 1, giving A,
    ''' B, z.
    ''' </summary>
    Private Sub MoveDataInColumn(columnIndex As Integer, ByRef DVG As DataGridView)
        Try

            Dim rowCount As Integer = DVG.Rows.Count


            ' Loop through each row
            For currentRow As Integer = 0 To rowCount - 1
                Dim cellValue As Object = DVG.Rows(currentRow).Cells(columnIndex).Value
                Dim cellValue1 As Object = DVG.Rows(currentRow).Cells(columnIndex + 2).Value
                Dim cellValue2 As Object = DVG.Rows(currentRow).Cells(columnIndex + 3).Value

                ' Check if the current cell has a non-z value
                If cellValue <> "z" Then
                    ' If it's not "z", find the first row with a "z"
                    Dim nextZRow As Integer = currentRow
                    Dim targetRow As Integer = 0

                    ' Find the first row with "z" in the column
                    While targetRow < currentRow AndAlso DVG.Rows(targetRow).Cells(columnIndex).Value <> "z"
                        targetRow += 1
                    End While

                    ' Ensure targetRow is within the row count range
                    If targetRow < currentRow Then
                        ' Move the current row's value to the z row
                        DVG.Rows(targetRow).Cells(columnIndex).Value = cellValue
                        DVG.Rows(nextZRow).Cells(columnIndex).Value = "z"
                        DVG.Rows(targetRow).Cells(columnIndex + 2).Value = cellValue1
                        DVG.Rows(targetRow).Cells(columnIndex + 3).Value = cellValue2
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the source values into a DataTable, with each column named after the source column
    ''' and using its ValueType, and skips the new-row placeholder. It then empties the target grid
    ''' and refills it from that table one row at a time.
    ''' </summary>
    Private Sub CopyDataBetweenDataGridViews(TargetDGV As DataGridView, SourceDGV As DataGridView)
        Try
            ' Step 1: Create a DataTable from the source DataGridView
            Dim sourceDataTable As New DataTable()

            ' Add columns to DataTable based on the SourceDGV column count
            For Each column As DataGridViewColumn In SourceDGV.Columns
                sourceDataTable.Columns.Add(column.Name, column.ValueType)
            Next

            ' Add rows from the source DataGridView to the DataTable
            For Each row As DataGridViewRow In SourceDGV.Rows
                If Not row.IsNewRow Then ' Skip the new row
                    Dim dataRow As DataRow = sourceDataTable.NewRow()

                    ' Populate dataRow with cell values from DataGridViewRow
                    For Each cell As DataGridViewCell In row.Cells
                        dataRow(cell.ColumnIndex) = cell.Value
                    Next

                    ' Add the populated row to the DataTable
                    sourceDataTable.Rows.Add(dataRow)
                End If
            Next

            ' Step 2: Fill the target DataGridView from the DataTable

            ' Clear existing rows and columns in TargetDGV
            TargetDGV.Rows.Clear()
            TargetDGV.Columns.Clear()

            ' Create columns in TargetDGV to match the structure of the DataTable
            For Each dataColumn As DataColumn In sourceDataTable.Columns
                Dim targetTextBoxColumn As New DataGridViewTextBoxColumn()
                targetTextBoxColumn.Name = dataColumn.ColumnName
                TargetDGV.Columns.Add(targetTextBoxColumn)
            Next

            ' Add rows to TargetDGV from the DataTable
            For Each dataRow As DataRow In sourceDataTable.Rows
                Dim newRowIndex As Integer = TargetDGV.Rows.Add() ' Add a new row in TargetDGV

                Dim targetRow As DataGridViewRow = TargetDGV.Rows(newRowIndex)

                For i As Integer = 0 To sourceDataTable.Columns.Count - 1
                    targetRow.Cells(i).Value = dataRow(i)
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Clones columns and rows from the source grid. A row clone gives cells of the same types, so
    ''' the values are then copied cell by cell. A source without columns leaves the target
    ''' untouched.
    ''' </summary>
    Private Sub CopyDataGridView(sourceGrid As DataGridView, targetGrid As DataGridView)
        Try
            If sourceGrid.Columns.Count > 0 Then
                ' Clear existing columns in the target DataGridView
                targetGrid.Columns.Clear()

                ' Add columns from the source DataGridView to the target DataGridView
                For Each column As DataGridViewColumn In sourceGrid.Columns
                    targetGrid.Columns.Add(CType(column.Clone(), DataGridViewColumn))
                Next

                ' Copy data from the source DataGridView to the target DataGridView
                For Each row As DataGridViewRow In sourceGrid.Rows
                    If Not row.IsNewRow Then ' Skip the new row
                        Dim newRow As DataGridViewRow = CType(row.Clone(), DataGridViewRow)
                        For Each cell As DataGridViewCell In row.Cells
                            ' Copy each cell's value
                            newRow.Cells(cell.ColumnIndex).Value = cell.Value
                        Next

                        ' Add the new row to the target DataGridView
                        targetGrid.Rows.Add(newRow)
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' After an edit, it rejects special characters, moves the cursor to the next open input with
    ''' SendKeys, maps a product entry to a profile and resizes the grid. Audit logging runs even
    ''' when the character check fails. The handler does nothing until Load has finished.
    ''' </summary>
    Private Sub BatchEntryGV_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles BatchEntryGV.CellValueChanged
        Try
            If Isloaded = True Then
                Dim ExitFailCheck As Boolean = False
                If CheckSpecialChar.Check(BatchEntryGV.CurrentCell.Value) = True Then
                    MessageBox.Show("Please enter a different character than ""*|\:<>?/")
                    ExitFailCheck = True
                End If
                If Not ExitFailCheck Then
                    Dim BCol As Integer = BatchEntryGV.CurrentCell.ColumnIndex
                    Dim BRow As Integer = BatchEntryGV.CurrentCell.RowIndex
                    Dim Escape As Boolean = False
                    Dim EscapeRow As Integer = 0
                    Dim EscapeCol As Integer = 0
                    Dim RowCheckValue As Integer = 0
                    Dim ColCheckValue As Integer = 0
                    Dim CellBackColor As Color = BatchEntryGV.CurrentCell.Style.BackColor

                    ' ColCheckValue counts the hidden columns in row 0; the branches below recount
                    ' it before using it.
                    For ColumnCount = 0 To (BatchEntryGV.ColumnCount - 1)
                        If Not BatchEntryGV.Rows(0).Cells(ColumnCount).Visible Then
                            ColCheckValue += 1
                        End If
                    Next

                    ' Columns before 17 take this branch. The Else branch handles column 17, the
                    ' last group's input, by only looking further down that column.
                    If BatchEntryGV.CurrentCell.ColumnIndex < BatchEntryGV.ColumnCount - 3 Then

                        If BRow < BatchEntryGV.RowCount - 1 Then

                            For RowCount = BRow To BatchEntryGV.RowCount - 1
                                If Not BatchEntryGV.Rows(RowCount).Cells(BCol).Visible Then
                                    RowCheckValue += 1
                                End If
                                ' Looks for the next row down whose cell has no back color set,
                                ' meaning it was not grayed at load, and counts the hidden cells
                                ' passed on the way.
                                If RowCount < BatchEntryGV.RowCount - 1 AndAlso BatchEntryGV.Rows(RowCount + 1).Cells(BCol).Style.BackColor = Color.Empty Then

                                    Escape = True
                                    EscapeRow = RowCount + 1

                                    Exit For
                                End If
                            Next
                            If Escape Then
                                If RowCheckValue > 0 Then
                                    ' DOWN presses are sent only when hidden rows lay between. For
                                    ' example, with BRow 0, row 1 hidden, row 2 visible but gray
                                    ' and row 3 open, RowCheckValue is 1 and EscapeRow is 3, so
                                    ' the loop runs from 0 to 3 - 3 = 0 and sends one DOWN. With
                                    ' no hidden rows between, no keys are sent.
                                    For RowCount = BRow To EscapeRow - (RowCheckValue + 2)
                                        SendKeys.Send("{DOWN}")
                                    Next
                                End If
                            Else
                                ColCheckValue = 0
                                ' No open cell remains below, so the columns to the right are
                                ' scanned for the first visible, ungrayed cell. That is usually a
                                ' label cell, which is read-only, so EscapeCol points one column
                                ' further, at its input.
                                For ColumnCount = BCol + 1 To BatchEntryGV.ColumnCount - 1
                                    If Not BatchEntryGV.Rows(0).Cells(ColumnCount).Visible Then
                                        ColCheckValue += 1
                                    End If
                                    RowCheckValue = 0
                                    For RowCount = 0 To BatchEntryGV.RowCount - 1
                                        If Not BatchEntryGV.Rows(RowCount).Cells(BCol).Visible Then
                                            RowCheckValue += 1
                                        End If
                                        If (BatchEntryGV.Rows(RowCount).Cells(ColumnCount).Style.BackColor = Color.Empty) And (BatchEntryGV.Rows(RowCount).Cells(ColumnCount).Visible) Then
                                            Escape = True
                                            EscapeRow = RowCount
                                            EscapeCol = ColumnCount + 1
                                            Exit For
                                        End If
                                    Next
                                    If Escape Then
                                        Exit For
                                    End If
                                Next
                                If Escape Then
                                    ' For example, from column 1 with Enable1 and Required1
                                    ' hidden, the scan stops at label column 4, so EscapeCol is 5
                                    ' and ColCheckValue is 2. The loop runs from 1 to 5 - 3 = 2
                                    ' and sends two RIGHTs, which skip the hidden columns and
                                    ' reach column 5.
                                    For ColumnCount = BCol To EscapeCol - (ColCheckValue + 1)
                                        SendKeys.Send("{RIGHT}")
                                    Next

                                    If BRow < EscapeRow Then
                                        For RowCount = BRow To EscapeRow + RowCheckValue + 1
                                            SendKeys.Send("{DOWN}")
                                        Next
                                    Else
                                        For RowCount = EscapeRow To BRow - (EscapeRow + RowCheckValue)
                                            SendKeys.Send("{UP}")
                                        Next

                                    End If
                                End If
                            End If
                        Else
                            ' The edit was in the last row, so the column scan runs straight away.
                            ' Here EscapeRow is stored one row below the found cell, and
                            ' RowCheckValue keeps adding across columns.
                            ColCheckValue = 0
                            For ColumnCount = BCol + 1 To BatchEntryGV.ColumnCount - 1
                                If Not BatchEntryGV.Rows(0).Cells(ColumnCount).Visible Then
                                    ColCheckValue += 1
                                End If
                                For RowCount = 0 To BatchEntryGV.RowCount - 1
                                    If Not BatchEntryGV.Rows(RowCount).Cells(BCol).Visible Then
                                        RowCheckValue += 1
                                    End If
                                    If (BatchEntryGV.Rows(RowCount).Cells(ColumnCount).Style.BackColor = Color.Empty) And (BatchEntryGV.Rows(RowCount).Cells(ColumnCount).Visible) Then
                                        Escape = True
                                        EscapeRow = RowCount + 1
                                        EscapeCol = ColumnCount + 1
                                        Exit For
                                    End If
                                Next
                                If Escape Then
                                    Exit For
                                End If
                            Next
                            If Escape Then
                                For ColumnCount = 1 To EscapeCol - (BCol + ColCheckValue)
                                    SendKeys.Send("{RIGHT}")
                                Next

                                If BRow > EscapeRow Then
                                    For RowCount = 0 To BRow - (EscapeRow - RowCheckValue)
                                        SendKeys.Send("{UP}")
                                    Next
                                Else
                                    For RowCount = BRow To EscapeRow - (BRow + RowCheckValue + 1)
                                        SendKeys.Send("{DOWN}")
                                    Next
                                End If
                            End If
                        End If
                    Else
                        For RowCount = BRow To BatchEntryGV.RowCount - 1
                            If Not BatchEntryGV.Rows(RowCount).Cells(BCol).Visible Then
                                RowCheckValue += 1
                            End If
                            If (RowCount < BatchEntryGV.RowCount - 1) AndAlso ((BatchEntryGV.Rows(RowCount + 1).Cells(BCol).Style.BackColor = Color.Empty) And (BatchEntryGV.Rows(RowCount + 1).Cells(BCol).Visible)) Then
                                Escape = True
                                EscapeRow = RowCount + 1
                                Exit For
                            End If
                        Next
                        If Escape Then
                            For RowCount = BRow To EscapeRow - (RowCheckValue + 2)
                                SendKeys.Send("{DOWN}")
                            Next
                        Else
                            ' Nothing open remains in the last group, so focus leaves the grid: it
                            ' goes to the profile box, or to the notes when product mapping
                            ' controls the profile.
                            If ControlMain.ProductMapFlag = False Then
                                ProfileTxBx.Focus()
                            Else
                                UserNotesTxtBx.Focus()
                            End If
                        End If
                    End If
                    ' Row 2's input holds the product. Each ProductTable column matches a
                    ' ProfileCmBx item by index, and any row of a column holding the entered value
                    ' selects that profile. Exit For leaves only the row loop, so a later matching
                    ' column overrides an earlier one. With no match, the profile box stays hidden
                    ' and ProfileID stays empty.
                    If SetupInfoTemp.ProductMapCkBx = True And e.RowIndex = 2 And e.ColumnIndex = 1 Then
                        ProfileTxBx.Text = ""
                        ControlMain.ProfileID = ""
                        ProfileTxBx.Visible = False
                        ProfileLbl.Visible = False
                        For Column As Integer = 0 To ControlMain.ProductTable.Columns.Count - 1 Step 1
                            For Row As Integer = 0 To ControlMain.ProductTable.Rows.Count - 1 Step 1
                                If ControlMain.ProductTable.Rows(Row).Item(Column) = BatchEntryGV.CurrentCell.Value Then
                                    ProfileTxBx.Text = ControlMain.ProfileCmBx.Items(Column)
                                    ControlMain.ProfileCmBx.SelectedIndex = Column
                                    ' The mapped profile becomes the controller's active profile, as when it is chosen on the panel.
                                    ControlMain.ProfileCmBx_SelectionChangeCommitted(ControlMain.ProfileCmBx, EventArgs.Empty)
                                    ProfileTxBx.Enabled = False
                                    ProfileTxBx.Visible = True
                                    ProfileLbl.Visible = True
                                    ControlMain.ProfileID = ProfileTxBx.Text
                                    Exit For
                                End If
                            Next
                        Next
                    End If
                    Dim AutoColumn As Integer = BatchEntryGV.CurrentCell.ColumnIndex
                    BatchEntryGV.AutoResizeColumn(AutoColumn, DataGridViewAutoSizeColumnMode.AllCells)
                    AutoFitTable()
                End If
                If MainStartup.Menus.AuditEnableCkBx = True Then
                    Dim CurrentRow As Integer = BatchEntryGV.CurrentCell.RowIndex
                    Dim CurrentColumn As Integer = BatchEntryGV.CurrentCell.ColumnIndex
                    ' The old value is SavedCell from CellEnter, and the entry name comes from the
                    ' label cell to the left in the same row.
                    AddAudit.Controller(ControlMain, SavedCell, BatchEntryGV.CurrentCell.Value.ToString, (BatchEntryGV.Rows(CurrentRow).Cells(CurrentColumn - 1).Value & " Entry Value Changed"), SetupInfoTemp, DataLogSettingsTemp)
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Sizes the grid control to its content instead of leaving blank area. Width is the sum of the
    ''' visible column widths plus 15, and height is the number of visible rows times row 0's height
    ''' plus 42. For example, visible columns of 65 and 92 give a width of 172, and six rows of 22
    ''' give a height of 174. Visibility is read from the columns, and at least one row must
    ''' exist.
    ''' </summary>
    Private Sub AutoFitTable()
        Dim ColumnWidth As Integer = 0
        Dim RowHeight As Integer = 0
        BatchEntryGV.RowHeadersVisible = False
        For counterA As Integer = 0 To BatchEntryGV.Columns.Count - 1
            If BatchEntryGV.Columns(counterA).Visible = True Then
                ColumnWidth = ColumnWidth + BatchEntryGV.Columns(counterA).Width
            End If
        Next
        BatchEntryGV.Width = ColumnWidth + 15
        RowHeight = BatchEntryGV.Rows.GetRowCount(DataGridViewElementStates.Visible) * BatchEntryGV.Rows(0).Height
        BatchEntryGV.Height = RowHeight + 42

    End Sub
    ''' <summary>
    ''' Keeps cells from showing as selected. A gray cell's selection is cleared, and the loop,
    ''' which runs five times for 20 columns, then clears any selection unconditionally, so only the
    ''' current-cell outline remains.
    ''' </summary>
    Private Sub BatchEntryGV_CellStateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellStateChangedEventArgs) Handles BatchEntryGV.CellStateChanged
        If e.StateChanged = DataGridViewElementStates.Selected Then
            Dim BRow As Integer = e.Cell.RowIndex
            Dim BCol As Integer = e.Cell.ColumnIndex
            If BatchEntryGV.Rows(BRow).Cells(BCol).Style.BackColor = Color.LightGray Then
                BatchEntryGV.ClearSelection()
                BatchEntryGV.Rows(BRow).Cells(BCol).Selected = False
            End If
            For ColumnCount = 0 To (BatchEntryGV.ColumnCount - 1) Step 4
                BatchEntryGV.ClearSelection()
                BatchEntryGV.Rows(BRow).Cells(BCol).Selected = False
            Next
        End If
    End Sub

    Private Sub ScanInput_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' Focus is set here rather than in Load because the form is not yet visible while Load
        ' runs.
        BatchEntryGV.Focus()
    End Sub

    Private Sub BatchEntryGV_CellEnter(ByVal sender As Object, e As DataGridViewCellEventArgs) Handles BatchEntryGV.CellEnter
        Try
            ' Entering an empty cell leaves SavedCell unchanged, so the audit's old value can be
            ' one carried over from an earlier cell.
            If BatchEntryGV.CurrentCell.Value IsNot Nothing Then
                If BatchEntryGV.CurrentCell.Value.ToString() <> "" Then
                    SavedCell = BatchEntryGV.CurrentCell.Value
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub CopyTxBx_KeyPress(sender As Object, e As KeyPressEventArgs) Handles CopyTxBx.KeyPress
        ' Blocks typed characters other than digits; control characters such as Backspace still
        ' pass.
        If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            MessageBox.Show("Please only enter a number!")
            e.Handled = True
        End If
    End Sub

End Class
