Imports System.IO
Imports AxMBAXPLib
Imports Microsoft.Data.SqlClient

Public Class ScanSetup
    Inherits System.Windows.Forms.Form
    Dim ComPort As New AxMbaxp()
    Dim ControlMain As Main1
    Dim SetupInfoTemp As SetupInfo
    Public Control As Control1
    Dim Alarm11 As Alarm1
    Dim Alarm22 As Alarm2
    Dim Limit As Limit
    Dim SetupGraph As SetupGraph
    Dim Tune As Tune
    Dim DataLogSetup As DataLogSetup
    Dim SoftAlarms As SoftAlarms
    Dim ProfileEditor As ProfileEditor
    Dim ViewData As ViewData
    Dim F4SetupEdit As F4SetupEdit
    Dim SetupEdit As SetupEdit
    Dim FileName As String = ""
    Dim PMSetupEdit As PMSetupEdit
    Dim DataLogSettingsTemp As DataLogSettings
    Dim TempValue As String = ""
    Dim Variables As Variables
    Dim PidSets As PidSets
    Dim Tolerance As Tolerance
    Dim Analog As Analog
    Dim Database As Database
    Dim ReportSettingsTemp As ReportMgr
    Dim Isloaded As Boolean = False
    Dim dataTable As DataTable
    ''' <summary>
    ''' Runs when the form first shows. It applies the theme, may rescale the form, gets this form's
    ''' shared objects, fills BatchGV1 from saved XML or from defaults, and lists the text columns
    ''' in ColDGV. Isloaded is set last.
    ''' </summary>
    Private Sub ScanSetup_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ThemeManager.ApplyTheme(Me)
        Dim OS As Version = Environment.OSVersion.Version
        ' Comparisons bind tighter than And, and And binds tighter than Or. The form is scaled
        ' unless the OS version is 6.1 or MainStartup.Menus.DisplayScale is True.
        If Not (OS.Major = 6 And OS.Minor = 1 = True Or MainStartup.Menus.DisplayScale = True) Then
            FormScaler.ScaleForm(Me)
        End If
        ' Nothing else in this class assigns SetupInfoTemp or FileName. The load and save code
        ' reads both after this call, so it depends on them being filled here.
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        Try
            'Check for clear text boxes on startup
            If SetupInfoTemp.ClearFieldsCkBx IsNot Nothing Then
                ClearFieldsCkBx.Checked = SetupInfoTemp.ClearFieldsCkBx
            Else
                ClearFieldsCkBx.Checked = False
            End If

            'Setup Dataset Components
            If SetupInfoTemp.BatchInputTable Is Nothing Then
                ' Each row has 15 cells: a text cell followed by Enable and Required flags,
                ' repeated five times. Because the array is String, each False is stored as the
                ' text "False". ReturnBtn_Click turns it back into a Boolean with CBool.
                BatchGV1.Rows.Add(New String() {"Load Operator:", False, False, "Parameter A1:", False, False,
                                   "Parameter B1:", False, False, "Parameter C1:", False, False,
                                   "Parameter D1:", False, False})
                BatchGV1.Rows.Add(New String() {"Unload Operator:", False, False, "Parameter  A2:", False, False,
                                   "Parameter B2:", False, False, "Parameter C2:", False, False,
                                   "Parameter D2:", False, False})
                BatchGV1.Rows.Add(New String() {"Product ID:", False, False, "Parameter  A3:", False, False,
                                   "Parameter B3:", False, False, "Parameter C3:", False, False,
                                   "Parameter D3:", False, False})
                BatchGV1.Rows.Add(New String() {"Batch ID", False, False, "Parameter  A4:", False, False, "Parameter B4:", False, False,
                                   "Parameter C4:", False, False, "Parameter D4:", False, False})
                BatchGV1.Rows.Add(New String() {"Parameter 2:", False, False, "Parameter  A5:", False, False, "Parameter B5:", False, False,
                                   "Parameter C5:", False, False, "Parameter D5:", False, False})
                BatchGV1.Rows.Add(New String() {"Parameter 3:", False, False, "Parameter  A6:", False, False, "Parameter B6:", False, False,
                                   "Parameter C6:", False, False, "Parameter D6:", False, False})
                BatchGV1.Rows.Add(New String() {"Parameter 4:", False, False, "Parameter  A7:", False, False, "Parameter B7:", False, False,
                                   "Parameter C7:", False, False, "Parameter D7:", False, False})
                BatchGV1.Rows.Add(New String() {"Parameter 5:", False, False, "Parameter  A8:", False, False, "Parameter B8:", False, False,
                                   "Parameter C8:", False, False, "Parameter D8:", False, False})
                ' Rows 8 to 11 have blank labels in the first block. The enable-all handler relies
                ' on this layout.
                BatchGV1.Rows.Add(New String() {"", False, False, "Parameter  A9:", False, False, "Parameter B9:", False, False,
                                   "Parameter C9:", False, False, "Parameter D9:", False, False})
                BatchGV1.Rows.Add(New String() {"", False, False, "Parameter  A10:", False, False, "Parameter B10:", False, False,
                                   "Parameter C10:", False, False, "Parameter D10:", False, False})
                BatchGV1.Rows.Add(New String() {"", False, False, "Parameter  A11:", False, False, "Parameter B11:", False, False,
                                   "Parameter C11:", False, False, "Parameter D11:", False, False})
                BatchGV1.Rows.Add(New String() {"", False, False, "Parameter  A12:", False, False, "Parameter B12:", False, False,
                                   "Parameter C12:", False, False, "Parameter D12:", False, False})
                BatchGV1.ClearSelection()
                BatchGV1.AllowUserToAddRows = False
            Else
                ' Column headings come back from the saved names at indexes 0, 3, 6, 9 and 12, the
                ' same indexes ReturnBtn_Click reads them from.
                BatchGV1.Columns(0).HeaderText = SetupInfoTemp.BatchCol0
                BatchGV1.Columns(3).HeaderText = SetupInfoTemp.BatchCol1
                BatchGV1.Columns(6).HeaderText = SetupInfoTemp.BatchCol2
                BatchGV1.Columns(9).HeaderText = SetupInfoTemp.BatchCol3
                BatchGV1.Columns(12).HeaderText = SetupInfoTemp.BatchCol4

                Dim ds1 As New System.Data.DataSet

                ' The XML is written by ReturnBtn_Click without a schema, so ReadXml infers every
                ' column as a string. Only the first table is used.
                Using reader As TextReader = New StringReader(SetupInfoTemp.BatchInputTable)
                    ds1.ReadXml(reader)
                End Using
                dataTable = ds1.Tables.Item(0)
                For i As Integer = 0 To dataTable.Rows.Count - 1
                    ' The grid is empty at this point, so the row just added is row i.
                    BatchGV1.Rows.Add()
                    ' k takes the values 0, 3, 6, 9 and 12. The text cell is k and its two flags
                    ' are k+1 and k+2; for example, k=12 covers cells 12, 13 and 14.
                    For k As Integer = 0 To BatchGV1.Columns.Count - 1 Step 3
                        BatchGV1.Rows(i).Cells(k).Value = dataTable.Rows(i)(k)

                        ' WriteXml writes Booleans as "true" or "false". Any stored text other
                        ' than exactly "false" becomes True.
                        If dataTable.Rows(i)(k + 1) = "false" Then
                            BatchGV1.Rows(i).Cells(k + 1).Value = False
                        Else
                            BatchGV1.Rows(i).Cells(k + 1).Value = True
                        End If
                        If dataTable.Rows(i)(k + 2) = "false" Then
                            BatchGV1.Rows(i).Cells(k + 2).Value = False
                        Else
                            BatchGV1.Rows(i).Cells(k + 2).Value = True
                        End If
                    Next
                Next

                ' On this reload path the first three row labels are locked and greyed. The
                ' default path leaves them editable.
                BatchGV1.Rows(0).Cells(0).ReadOnly = True
                BatchGV1.Rows(0).Cells(0).Style.ForeColor = Color.DarkGray

                BatchGV1.Rows(1).Cells(0).ReadOnly = True
                BatchGV1.Rows(1).Cells(0).Style.ForeColor = Color.DarkGray

                BatchGV1.Rows(2).Cells(0).ReadOnly = True
                BatchGV1.Rows(2).Cells(0).Style.ForeColor = Color.DarkGray

                BatchGV1.AllowUserToAddRows = False

            End If

            ' ColDGV gets one row per text column, in grid order: row 0 for column 0, row 1 for
            ' column 3, and so on. ColDGV_CellValueChanged depends on this order.
            For Each col As DataGridViewColumn In Me.BatchGV1.Columns

                ' A text column whose heading is exactly "Enable" or "Required" is left out, which
                ' shifts every later row in ColDGV.
                If col.HeaderText = "Enable" = False And col.HeaderText = "Required" = False Then
                    ColDGV.Rows.Add(col.HeaderText)
                End If

            Next

            AutoFitTable()
        Catch ex As Exception
        End Try

        ' Set only after both grids are filled. This stops ColDGV_CellValueChanged from acting on
        ' values written during load.
        Isloaded = True

    End Sub
    ''' <summary>
    ''' Removes the selected item and reinserts it one place higher. For example, index 2 goes back
    ''' in at 1. With no selection, SelectedItems(0) throws and the Catch leaves the list unchanged.
    ''' </summary>
    Public Sub MoveListViewItemUp(ByVal _ListView As ListView)
        Try
            If _ListView.SelectedItems(0).Index <> 0 Then
                Dim i As Integer = _ListView.SelectedItems(0).Index
                Dim t As ListViewItem = _ListView.SelectedItems(0)
                _ListView.Items.Remove(t)
                _ListView.Items.Insert(i - 1, t)
            End If
        Catch
        End Try

    End Sub

    Public Sub MoveListViewItemDown(ByVal _ListView As ListView)
        Try
            ' Comparisons read left to right, so this tests that the selection is not the last
            ' item. Example: for index 3 of 5, removal leaves 4 items and Insert(4) appends the
            ' item at the end.
            If _ListView.SelectedItems(0).Index + 1 = _ListView.Items.Count = False Then
                Dim i As Integer = _ListView.SelectedItems(0).Index
                Dim t As ListViewItem = _ListView.SelectedItems(0)
                _ListView.Items.Remove(t)
                _ListView.Items.Insert(i + 1, t)
            End If
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Saves the grid, headings and clear-fields choice into SetupInfoTemp and writes it to
    ''' FileName in the settings folder. It may also rewrite the menu settings file, then closes the
    ''' form.
    ''' </summary>
    Private Sub ReturnBtn_Click(sender As System.Object, e As System.EventArgs) Handles ReturnBtn.Click
        Try
            Dim table As DataTable = New DataTable()
            ' The column names are fixed and do not follow renamed headings. The headings are
            ' stored separately in BatchCol0 to BatchCol4.
            table.Columns.Add("Batch Info", GetType(String))
            table.Columns.Add("Enabled 0", GetType(Boolean))
            table.Columns.Add("Required 0", GetType(Boolean))
            table.Columns.Add("Parameters A", GetType(String))
            table.Columns.Add("Enabled 1", GetType(Boolean))
            table.Columns.Add("Required 1", GetType(Boolean))
            table.Columns.Add("Parameters B", GetType(String))
            table.Columns.Add("Enabled 2", GetType(Boolean))
            table.Columns.Add("Required 2", GetType(Boolean))
            table.Columns.Add("Parameters C", GetType(String))
            table.Columns.Add("Enabled 3", GetType(Boolean))
            table.Columns.Add("Required 3", GetType(Boolean))
            table.Columns.Add("Parameters D", GetType(String))
            table.Columns.Add("Enabled 4", GetType(Boolean))
            table.Columns.Add("Required 4", GetType(Boolean))
            ' Empty text cells get a single space so that ToString below has a value. Empty flag
            ' cells need no patch, because CBool(Nothing) gives False.
            For Each dgvr As DataGridViewRow In BatchGV1.Rows

                If dgvr.Cells(0).Value Is Nothing Then
                    dgvr.Cells(0).Value = " "
                End If
                If dgvr.Cells(3).Value Is Nothing Then
                    dgvr.Cells(3).Value = " "
                End If
                If dgvr.Cells(6).Value Is Nothing Then
                    dgvr.Cells(6).Value = " "
                End If
                If dgvr.Cells(9).Value Is Nothing Then
                    dgvr.Cells(9).Value = " "
                End If
                If dgvr.Cells(12).Value Is Nothing Then
                    dgvr.Cells(12).Value = " "
                End If
            Next

            For Each row As DataGridViewRow In BatchGV1.Rows
                Dim values() As Object = {row.Cells(0).Value.ToString(), CBool(row.Cells(1).Value),
                                          CBool(row.Cells(2).Value), row.Cells(3).Value.ToString(), CBool(row.Cells(4).Value), CBool(row.Cells(5).Value),
                                          row.Cells(6).Value.ToString(), CBool(row.Cells(7).Value), CBool(row.Cells(8).Value),
                                          row.Cells(9).Value.ToString(), CBool(row.Cells(10).Value), CBool(row.Cells(11).Value),
                                          row.Cells(12).Value.ToString(), CBool(row.Cells(13).Value), CBool(row.Cells(14).Value)}
                table.Rows.Add(values)
            Next

            ' WriteXml needs a table name, and it becomes the element name repeated for each row.
            table.TableName = "BatchData"

            Dim myMemoryStream As New System.IO.MemoryStream()
            ' The second argument asks for the table and any child tables. The schema is not
            ' written, which is why the load path sees strings.
            table.WriteXml(myMemoryStream, True)
            ' Set the Position property to 0 to reset the stream
            myMemoryStream.Seek(0, System.IO.SeekOrigin.Begin)

            ' Create a StreamReader for reading from the memory stream
            Dim myStreamReader As New System.IO.StreamReader(myMemoryStream)

            ' Read the contents of the memory stream into a string variable
            Dim XMLString As String
            XMLString = myStreamReader.ReadToEnd()

            SetupInfoTemp.BatchInputTable = XMLString
            SetupInfoTemp.BatchTable = Nothing
            SetupInfoTemp.BatchCol0 = BatchGV1.Columns(0).HeaderText
            SetupInfoTemp.BatchCol1 = BatchGV1.Columns(3).HeaderText
            SetupInfoTemp.BatchCol2 = BatchGV1.Columns(6).HeaderText
            SetupInfoTemp.BatchCol3 = BatchGV1.Columns(9).HeaderText
            SetupInfoTemp.BatchCol4 = BatchGV1.Columns(12).HeaderText
            SetupInfoTemp.ClearFieldsCkBx = ClearFieldsCkBx.Checked

            ' The settings live under the shared application-data folder, in ProcessView\Settings.
            ' The folder is created if it is missing.
            Dim rpath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
            Dim filepath As String = Path.Combine(rpath, FileName)
            If System.IO.Directory.Exists(rpath) = False Then
                System.IO.Directory.CreateDirectory(rpath)
            End If

            ' The confirmation appears only when SaveXML reports success.
            If File1.SaveXML(filepath, SetupInfoTemp, GetType(SetupInfo)) Then
                MessageBox.Show("Batch Input Settings Updated!")
            End If

            ' The menu settings are saved again only if that file already exists. This call never
            ' creates it.
            If System.IO.File.Exists(rpath + "\SettingsF4TM.XML") = True Then
                ' Saving new settings to file "SettingsF4TM.XML" 
                If File1.SaveXML(rpath + "\SettingsF4TM.XML", MainStartup.Menus, GetType(MenuMgr)) = False Then MessageBox.Show("Error Saving XML File")
            End If

            ' The form closes only if every earlier step ran without throwing.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Error Saving Batch Input Settings: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Closes without writing the file. Any BatchCol fields already assigned by
    ''' ColDGV_CellValueChanged stay changed in SetupInfoTemp in memory.
    ''' </summary>
    Private Sub CancelBtn_Click(sender As System.Object, e As System.EventArgs) Handles CancelBtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Marks Enter as handled so the key goes no further in the control this handler is attached
    ''' to.
    ''' </summary>
    Private Sub EditNameRichTxBx_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Copies an edited ColDGV name onto the matching BatchGV1 column heading and name, then refits
    ''' both grids. ReturnBtn_Click copies the final headings into SetupInfoTemp again.
    ''' </summary>
    Private Sub ColDGV_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles ColDGV.CellValueChanged
        If Isloaded = True Then
            Dim colnum As Integer = 0
            ' The ColDGV row maps to a grid column at three times the row index. For example, row
            ' 2 maps to column 6.
            Select Case ColDGV.CurrentCell.RowIndex
                Case 0
                    'update indexing
                    colnum = 0
                    SetupInfoTemp.BatchCol0 = BatchGV1.Columns(colnum).HeaderText
                Case 1
                    'update indexing
                    colnum = 3
                    SetupInfoTemp.BatchCol1 = BatchGV1.Columns(colnum).HeaderText
                Case 2
                    colnum = 6
                    SetupInfoTemp.BatchCol2 = BatchGV1.Columns(colnum).HeaderText
                Case 3
                    colnum = 9
                    SetupInfoTemp.BatchCol3 = BatchGV1.Columns(colnum).HeaderText
                Case 4
                    colnum = 12
                    SetupInfoTemp.BatchCol4 = BatchGV1.Columns(colnum).HeaderText
            End Select
            BatchGV1.Columns(colnum).HeaderText = ColDGV.CurrentCell.Value
            BatchGV1.Columns(colnum).Name = ColDGV.CurrentCell.Value

            AutoFitTable()
        End If
    End Sub

    ''' <summary>
    ''' Ticks every Enable column, at indexes 1, 4, 7, 10 and 13, in every row. The Required columns
    ''' are left untouched.
    ''' </summary>
    Private Sub EnableBtn_Click(sender As Object, e As EventArgs) Handles EnableBtn.Click
        For k As Integer = 1 To BatchGV1.Columns.Count - 1 Step 3
            For i As Integer = 0 To BatchGV1.Rows.Count - 1
                BatchGV1.Rows(i).Cells(k).Value = True
            Next
        Next
        ' Then it clears the first Enable column from row 8 down, the rows whose labels are blank
        ' in the default layout.
        For i As Integer = 8 To BatchGV1.Rows.Count - 1
            BatchGV1.Rows(i).Cells(1).Value = False
        Next

    End Sub

    ''' <summary>
    ''' Clears the same Enable columns as the enable-all handler, with no row exceptions, and leaves
    ''' the Required flags as they are.
    ''' </summary>
    Private Sub DisableBtn_Click(sender As Object, e As EventArgs) Handles DisableBtn.Click

        For k As Integer = 1 To BatchGV1.Columns.Count - 1 Step 3
            For i As Integer = 0 To BatchGV1.Rows.Count - 1
                BatchGV1.Rows(i).Cells(k).Value = False
            Next
        Next

    End Sub

    ''' <summary>
    ''' Sizes each grid to fit its content. Both grids must have at least one row, because Rows(0)
    ''' is read for visibility and height.
    ''' </summary>
    Private Sub AutoFitTable()

        'resize table on active rows and columns - row
        Dim wide As Integer = 0
        Dim high As Integer = 0
        For j As Integer = 0 To BatchGV1.Columns.Count - 1 Step 1
            ' A cell's Visible follows its column, so this sums the widths of the visible columns.
            If BatchGV1.Rows(0).Cells(j).Visible = True Then
                wide = wide + BatchGV1.Columns(j).Width
            End If
        Next
        BatchGV1.Width = wide + 4
        ' Height is the visible row count times row 0's height. For example, 12 rows of 22 px give
        ' 264, plus 30 for the header band.
        high = BatchGV1.Rows.GetRowCount(DataGridViewElementStates.Visible) * BatchGV1.Rows(0).Height
        BatchGV1.Height = high + 30
        BatchGV1.RowHeadersVisible = False

        'resize table on active rows and columns - column
        high = 0
        wide = 0
        For j As Integer = 0 To ColDGV.Columns.Count - 1 Step 1
            If ColDGV.Rows(0).Cells(j).Visible = True Then
                wide = wide + ColDGV.Columns(j).Width
            End If
        Next
        ColDGV.Width = wide + 4
        high = ColDGV.Rows.GetRowCount(DataGridViewElementStates.Visible) * ColDGV.Rows(0).Height
        ' ColDGV hides its column headers, so only 4 is added instead of 30.
        ColDGV.Height = high + 4
        ColDGV.RowHeadersVisible = False

    End Sub
End Class
