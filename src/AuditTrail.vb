Imports System.IO
Public Class AuditTrail
    Private Sub AuditTrail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Windows 7 always skips FormScaler, because VB's And binds tighter than Or: the form is
        ' scaled only when the OS is not 6.1 and DisplayScale is false.
        Dim v As Version = Environment.OSVersion.Version ' 6.1 = Windows 7, 6.2 = Windows 8, 6.3 = Windows 8.1

        If Not ((v.Major = 6) And (v.Minor = 1) Or MainStartup.Menus.DisplayScale = True) Then
            FormScaler.ScaleForm(Me)
        End If
        ThemeManager.ApplyTheme(Me)

        ' The later Fill setting is the one left in effect, so columns share the grid's width
        ' instead of sizing to their cells.
        Me.AuditGridView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        Me.AuditGridView.Dock = DockStyle.None
        Me.AuditGridView.AutoSize = True
        Me.AuditGridView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

        Dim temp As String = ""
        Dim t2 As Date
        Dim fn As String = ""

        t2 = DateTime.Now()
        ' The "M" pattern is the current culture's month-and-day form, followed by the four-digit
        ' year and two spaces before the suffix.
        fn = t2.ToString("M") + " " + t2.ToString("yyyy")
        fn = fn + "  Audit Trail_csv.encrypt"

        temp = MainStartup.AuditFolderPath
        ' The folder is created before the label shows its path, so the path always names a folder
        ' that exists.
        If Not Directory.Exists(temp) Then
            Directory.CreateDirectory(temp)
        End If
        ' IsNot compares string references, not text, so the freshly built name replaces the
        ' shared one whenever it is a different instance.
        If fn IsNot MainStartup.AuditFileName Then
            MainStartup.AuditFileName = fn
        End If
        AuditTrailFileLbl.Text = MainStartup.AuditFolderPath + "\" + MainStartup.AuditFileName
    End Sub

    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        ' The form is hidden, not closed, so the same instance can be shown again; its dialogs are
        ' disposed.
        Me.Hide()
        Me.SaveAuditFileDialog.Dispose()
        Me.OpenAuditFileDialog.Dispose()
    End Sub

    Private Sub ResizeDataGridView(grid As DataGridView)
        ' Force recalculation of columns and rows
        grid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

        ' --- Determine total width needed for columns ---
        Dim totalColumnWidth As Integer = 0
        For Each col As DataGridViewColumn In grid.Columns
            totalColumnWidth += col.Width
        Next

        ' Account for vertical scrollbar if rows are too many
        If grid.DisplayedRowCount(False) < grid.Rows.Count Then
            totalColumnWidth += SystemInformation.VerticalScrollBarWidth
        End If

        ' Add margin padding so it doesn’t feel squished
        totalColumnWidth += 5

        ' --- Determine total height needed for rows ---
        Dim totalRowHeight As Integer = grid.ColumnHeadersHeight
        For i As Integer = 0 To grid.Rows.Count - 1
            totalRowHeight += grid.Rows(i).Height
        Next

        ' Account for horizontal scrollbar if needed
        If totalColumnWidth > grid.Parent.ClientSize.Width Then
            totalRowHeight += SystemInformation.HorizontalScrollBarHeight
        End If

        ' Add padding
        totalRowHeight += 2

        ' --- Apply size but keep within container ---
        grid.Width = Math.Min(totalColumnWidth, grid.Parent.ClientSize.Width - 20)
        grid.Height = totalRowHeight
    End Sub

    ''' <summary>
    ''' Each added batch of rows re-measures every row and column.
    ''' </summary>
    Private Sub AuditGridView_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles AuditGridView.RowsAdded
        ResizeDataGridView(CType(sender, DataGridView))
    End Sub

End Class
