Imports System.IO

''' <summary>
''' Keeps the viewer's state across events: AuditDataTable, filled by the load button, is the source
''' for every search, and mRow and newpage carry the print position from one PrintPage call to the
''' next.
''' </summary>
Public Class AuditTrailHistory
    ''' <summary>
    ''' Index of the next grid row to print; BeginPrint sets it to 0 and PrintPage moves it one past
    ''' each printed row, so the next page resumes there.
    ''' </summary>
    Public mRow As Integer = 0
    ''' <summary>
    ''' True when the next PrintPage call must draw the column header band first; it is set again at
    ''' each page break, so every page repeats the headers.
    ''' </summary>
    Public newpage As Boolean = True
    ''' <summary>
    ''' Kept for the form's lifetime and reused on each print; its Document is PrintDocument1, so
    ''' margin and orientation choices land in that document's DefaultPageSettings.
    ''' </summary>
    Dim PSD As New PageSetupDialog

    Private Sub AuditTrailHistory_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ThemeManager.ApplyTheme(Me, Nothing) 'Apply theme changes 
        Dim osVersion As Version = Environment.OSVersion.Version
        ' In VB, And binds tighter than Or, so scaling is skipped when the OS version is exactly
        ' 6.1 or when Menus.DisplayScale is True, and it runs otherwise.
        If Not (osVersion.Major = 6 And osVersion.Minor = 1 Or Menus.DisplayScale = True) Then
            FormScaler.ScaleForm(Me)
        End If

        'Reset 
        AuditHistoryGridView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        AuditHistoryGridView.Dock = DockStyle.None
        AuditHistoryGridView.AutoSize = False

        ' These assignments override the three above, so the grid ends with Fill column sizing and
        ' AutoSize on until a file is bound.
        AuditHistoryGridView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        AuditHistoryGridView.Dock = DockStyle.None
        AuditHistoryGridView.AutoSize = True

        'When form first loads disable 
        SearchBtn.Enabled = False
        ' There is nothing to search, print or export until a file is decrypted into
        ' AuditDataTable; LoadAuditBtn_Click enables these buttons only after the table is shown.
        PrintAuditBtn.Enabled = False
        ExportBtn.Enabled = False

    End Sub

    Private Sub LoadAuditBtn_Click(sender As Object, e As EventArgs) Handles LoadAuditBtn.Click
        Try
            ' Unbinding comes first because Rows.Clear is not allowed while the grid is bound, and
            ' the grid may be bound from an earlier load or hold unbound rows from a search.
            AuditHistoryGridView.DataSource = Nothing
            AuditHistoryGridView.Rows.Clear()

            'Dispose of the OpenFileDialog object
            OpenAuditFileDialog.Dispose()
            OpenAuditFileDialog.InitialDirectory = AuditFolderPath
            OpenAuditFileDialog.Title = "Open Encrypted Audit Trail Log File"
            OpenAuditFileDialog.Filter = "ENCRYPT Files|*.encrypt"

            Dim filename As String = ""
            If OpenAuditFileDialog.ShowDialog() = DialogResult.OK Then
                filename = OpenAuditFileDialog.FileName
                AuditTrailFileLbl.Text = filename

                'Create Temp Folder If Needed 
                ' The special Temp directory itself, with a trailing separator.
                Dim TempPath As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\"
                Dim baseFileName As String = My.Computer.FileSystem.GetName(filename)
                ' The decrypted copy keeps the encrypted file's own name, e.g. Log_csv.encrypt,
                ' and GetCsvData below is given that same baseFileName to find it.
                Dim TempFileName As String = My.Computer.FileSystem.CombinePath(TempPath, baseFileName)

                OpenAuditFileDialog.Dispose()

                If Not Directory.Exists(TempPath) Then
                    Directory.CreateDirectory(TempPath)
                End If

                'Decrypt the Log file with the key of audit password.
                Dim encryptKey() As Byte = Key.CreateKey(Menus.AuditPassword)
                ' Key and IV both come from Menus.AuditPassword, built the same way as in
                ' ExportBtn_Click, so viewing and exporting decrypt a given file identically.
                Dim encryptIV() As Byte = IVector.CreateIV(Menus.AuditPassword)
                Try
                    Security.AuditEncryptOrDecryptFile(filename, System.IO.Path.GetFullPath(TempFileName), encryptKey, encryptIV, Security.CryptoAction.ActionDecrypt, AuditfsInput, AuditfsOutput)

                    Dim Header As Boolean = False
                    'Get the Decrypted Audit CSV log
                    AuditDataTable = ReadData.GetCsvData(TempPath, baseFileName, Header)
                Finally
                    If File.Exists(TempFileName) AndAlso Not String.Equals(Path.GetFullPath(TempFileName), Path.GetFullPath(filename), StringComparison.OrdinalIgnoreCase) Then File.Delete(TempFileName)
                End Try

                'Clear out the table
                AuditHistoryGridView.Rows.Clear()
                ' Removing the designer's columns, or those of an earlier search, lets the binding
                ' generate one column per table column, in table order.
                AuditHistoryGridView.Columns.Clear()
                'Display the decrypted Audit log in the table. 
                AuditHistoryGridView.DataSource = AuditDataTable
                ' Indexes 0 through 8 assume the table has at least nine columns; with fewer,
                ' Columns(n) throws and the Catch reports it, leaving the grid cleared and the
                ' buttons unchanged.
                AuditHistoryGridView.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                AuditHistoryGridView.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                AuditHistoryGridView.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                AuditHistoryGridView.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                AuditHistoryGridView.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                AuditHistoryGridView.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                ' The seventh column gets a fixed width of 200 instead of sizing to its content;
                ' SearchBtn_Click repeats this layout.
                AuditHistoryGridView.Columns(6).Width = 200
                AuditHistoryGridView.Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                AuditHistoryGridView.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells


                AuditHistoryGridView.Refresh()

                ' These are enabled only here, after a successful bind, so search and print always
                ' have AuditDataTable and a file name in the label.
                SearchBtn.Enabled = True
                PrintAuditBtn.Enabled = True
                ExportBtn.Enabled = True

            End If

            OpenAuditFileDialog.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Export asks for its own file rather than reusing the loaded one, so the CSV written may
    ''' differ from the file on screen. Decryption writes straight to the export path, with no temp
    ''' copy.
    ''' </summary>
    Private Sub ExportBtn_Click(sender As Object, e As EventArgs) Handles ExportBtn.Click

        OpenAuditFileDialog.Dispose()
        OpenAuditFileDialog.InitialDirectory = AuditFolderPath
        OpenAuditFileDialog.Title = "Open Encrypted Audit Trail Log File"
        OpenAuditFileDialog.Filter = "ENCRYPT Files|*.encrypt"

        If OpenAuditFileDialog.ShowDialog() = DialogResult.OK Then
            Dim filename As String = OpenAuditFileDialog.FileName

            'Log file for export.
            Dim exportFilename As String = filename.Replace("_csv.encrypt", ".csv").Replace("Audit Trails", "CSV Audit Trails")

            ' The folder created comes from AuditFolderPath, not from the chosen file, so it
            ' matches the export target only when the file was picked from under AuditFolderPath.
            Dim AuditPath As String = AuditFolderPath.Replace("Audit Trails", "CSV Audit Trails")

            OpenAuditFileDialog.Dispose()

            If String.Equals(Path.GetFullPath(exportFilename), Path.GetFullPath(filename), StringComparison.OrdinalIgnoreCase) Then
                MessageBox.Show("The selected file cannot be exported because the CSV file would replace it.")
                Return
            End If

            'Create the path to the file if it does not exist yet' 
            If Not Directory.Exists(AuditPath) Then
                Directory.CreateDirectory(AuditPath)
            End If

            ' First you need to decrypt the Log file with the key of audit password. 
            Dim encryptKey() As Byte = Key.CreateKey(Menus.AuditPassword)
            Dim encryptIV() As Byte = IVector.CreateIV(Menus.AuditPassword)

            Security.AuditEncryptOrDecryptFile(filename, System.IO.Path.GetFullPath(exportFilename), encryptKey, encryptIV, Security.CryptoAction.ActionDecrypt, AuditfsInput, AuditfsOutput)

            MessageBox.Show("Encrypted Audit Trail file exported as a CSV file!")

        End If

        OpenAuditFileDialog.Dispose()

    End Sub

    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        Me.Close()
        OpenAuditFileDialog.Dispose()
        PrintPreviewDialog1.Dispose()
    End Sub

    Private Sub PrintAuditBtn_Click(sender As Object, e As EventArgs) Handles PrintAuditBtn.Click
        ' "No File Loaded" is the label's designer text and is replaced only when a file is chosen
        ' in LoadAuditBtn_Click, so it marks whether a log was loaded.
        If Me.AuditTrailFileLbl.Text <> "No File Loaded" Then

            With PSD

                .AllowMargins = True

                .AllowOrientation = True

                .AllowPaper = True

                .AllowPrinter = True

                .ShowHelp = True

                .ShowNetwork = True

                .Document = Me.PrintDocument1

                With .Document.DefaultPageSettings

                    ' PageSettings margins are in hundredths of an inch, so 25 is a quarter inch
                    ' on every side. These margins and Landscape are reapplied on every click,
                    ' overriding choices made in the previous setup dialog.
                    .Margins.Top = 25

                    .Margins.Left = 25

                    .Margins.Right = 25

                    .Margins.Bottom = 25

                    .Landscape = True

                End With

            End With

            ' The dialog result is not checked, so the preview opens whether the user presses OK
            ' or Cancel.
            PSD.ShowDialog()

            Me.PrintPreviewDialog1.Document = PrintDocument1
            ' Showing the preview raises BeginPrint, then PrintPage once per page. Printing from
            ' the preview runs the document again, which is why BeginPrint resets the row counter.
            Me.PrintPreviewDialog1.ShowDialog()

        Else
            MessageBox.Show("No file is loaded, please load an Audit Trial file!")
        End If
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try

            ' LineLimit keeps partial lines out of a cell and EllipsisCharacter marks cut-off
            ' text. The one StringFormat is shared by all cells, with Alignment reset per cell.
            Dim sf As New StringFormat(StringFormatFlags.LineLimit)
            sf.LineAlignment = StringAlignment.Center
            sf.Trimming = StringTrimming.EllipsisCharacter
            Dim iTopMargin As Integer = e.MarginBounds.Top

            Dim nLeftMargin As Integer
            Dim r As Rectangle
            Dim x As Integer
            Dim h As Integer = 0

            Dim row As DataGridViewRow

            Dim printingGrid As New DataGridView

            ' Passed as the x position of both title lines; fHeaderTopPos is their y, 25 and then
            ' 50.
            Dim fHeaderFontSize As Single = 50
            Dim fHeaderTopPos As Single = 25
            ' printingGrid refers to the on-screen grid itself, so the printout shows exactly the
            ' rows currently displayed, including a search result.
            printingGrid = AuditHistoryGridView

            'Print Program name and Title 
            Dim MainFont As New Font("Arial", 14)
            e.Graphics.DrawString("ProcessView", MainFont, Brushes.Navy, fHeaderFontSize, fHeaderTopPos, sf)

            fHeaderTopPos = 50
            'Print Audit Trail file name
            e.Graphics.DrawString("Audit Trail File: " + Me.AuditTrailFileLbl.Text, MainFont, Brushes.Black, fHeaderFontSize, fHeaderTopPos, sf)

            If Me.newpage Then

                ' Header widths and heights come from row mRow, the first row on this page, so
                ' they line up with the data cells below. With an empty grid this index throws,
                ' and the Catch ends the page with only the titles drawn.
                row = printingGrid.Rows(Me.mRow)

                nLeftMargin = e.MarginBounds.Left

                For Each cell As DataGridViewCell In row.Cells

                    If cell.Visible Then
                        ' The table starts 75 units below the top margin to clear the titles. Each
                        ' rectangle is 15 narrower than its on-screen cell: with left margin 25
                        ' and cell widths 120 and 80, rectangles start at x 25 (width 105) and x
                        ' 130 (width 65).
                        r = New Rectangle(nLeftMargin, iTopMargin + 75, cell.Size.Width - 15, cell.Size.Height)

                        e.Graphics.FillRectangle(Brushes.LightGray, r)

                        e.Graphics.DrawRectangle(Pens.Black, r)

                        ' The border is drawn before this Offset, so only the text moves: 1 left
                        ' for right-aligned text, 2 right otherwise. nLeftMargin still advances by
                        ' the width alone.
                        Select Case printingGrid.Columns(cell.ColumnIndex).DefaultCellStyle.Alignment

                            Case DataGridViewContentAlignment.BottomCenter, DataGridViewContentAlignment.MiddleCenter

                                sf.Alignment = StringAlignment.Center

                            Case DataGridViewContentAlignment.BottomRight, DataGridViewContentAlignment.MiddleRight

                                sf.Alignment = StringAlignment.Far

                                r.Offset(-1, 0)

                            Case Else

                                sf.Alignment = StringAlignment.Near

                                r.Offset(2, 0)

                        End Select

                        e.Graphics.DrawString(printingGrid.Columns(cell.ColumnIndex).HeaderText, printingGrid.Font, Brushes.Black, r, sf)

                        nLeftMargin += r.Width

                        h = Math.Max(h, r.Height)

                    End If

                Next


                iTopMargin += h

            End If

            Me.newpage = False

            ' Starting at mRow lets a page resume at the first row not yet printed.
            For x = mRow To printingGrid.RowCount - 1

                If printingGrid.Rows(x).IsNewRow Then Exit For

                row = printingGrid.Rows(x)

                nLeftMargin = e.MarginBounds.Left

                h = 0

                nLeftMargin = e.MarginBounds.Left

                For Each cell As DataGridViewCell In row.Cells

                    If cell.Visible Then

                        r = New Rectangle(nLeftMargin, iTopMargin + 75, cell.Size.Width - 15, cell.Size.Height)

                        e.Graphics.DrawRectangle(Pens.Black, r)

                        Select Case printingGrid.Columns(cell.ColumnIndex).DefaultCellStyle.Alignment

                            Case DataGridViewContentAlignment.BottomCenter, DataGridViewContentAlignment.MiddleCenter

                                sf.Alignment = StringAlignment.Center

                            Case DataGridViewContentAlignment.BottomRight, DataGridViewContentAlignment.MiddleRight

                                sf.Alignment = StringAlignment.Far

                                r.Offset(-1, 0)

                            Case Else

                                sf.Alignment = StringAlignment.Near

                                r.Offset(2, 0)

                        End Select

                        e.Graphics.DrawString(cell.FormattedValue.ToString(), printingGrid.Font, Brushes.Black, r, sf)

                        nLeftMargin += r.Width

                        h = Math.Max(h, r.Height)

                    End If

                Next

                iTopMargin += h

                ' Set before the overflow test, so the next page starts on the following row and
                ' this row is not printed twice.
                mRow = x + 1

                ' After moving down by this row's height, the test asks whether one more row of
                ' the same height would cross the bottom margin; if so the page ends. When the
                ' loop finishes, HasMorePages stays False and the job ends.
                If iTopMargin + 75 + h > e.MarginBounds.Bottom Then
                    e.HasMorePages = True
                    newpage = True
                    MainFont.Dispose()
                    sf.Dispose()
                    Return

                End If

            Next

            MainFont.Dispose()
            sf.Dispose()

        Catch
        End Try
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

        ' Each print or preview run starts at the first row with a header, even after an earlier
        ' run left mRow at the end of the grid.
        mRow = 0
        newpage = True

        Me.PrintPreviewDialog1.PrintPreviewControl.StartPage = 0
        Me.PrintPreviewDialog1.PrintPreviewControl.Zoom = 1
    End Sub

    Private Sub SearchBtn_Click(sender As Object, e As EventArgs) Handles SearchBtn.Click
        ' The grid is rebuilt unbound so rows can be added one at a time. Rows come from
        ' AuditDataTable, the whole loaded log, so each search starts from all entries, not from
        ' the previous result.
        AuditHistoryGridView.DataSource = Nothing
        AuditHistoryGridView.Rows.Clear()
        AuditHistoryGridView.Columns.Clear()

        'Create column names 
        Dim TimeStamp As New DataGridViewTextBoxColumn()
        TimeStamp.HeaderText = "Time Stamp"
        ' The loop below reads AuditDataTable by column name, so the table must have columns named
        ' exactly "Time Stamp", "User", "Catagory", "Description", "Old Value", "New Value",
        ' "Comments", "WELVIMEX Name" and "Revision".
        TimeStamp.Name = "Time Stamp"
        AuditHistoryGridView.Columns.Insert(0, TimeStamp)

        Dim User As New DataGridViewTextBoxColumn()
        User.HeaderText = "Username"
        User.Name = "User"
        AuditHistoryGridView.Columns.Insert(1, User)

        Dim Catagory As New DataGridViewTextBoxColumn()
        Catagory.HeaderText = "Catagory"
        Catagory.Name = "Catagory"
        AuditHistoryGridView.Columns.Insert(2, Catagory)

        Dim Description As New DataGridViewTextBoxColumn()
        Description.HeaderText = "Description"
        Description.Name = "Description"
        AuditHistoryGridView.Columns.Insert(3, Description)

        Dim OldValue As New DataGridViewTextBoxColumn()
        OldValue.HeaderText = "Old Value"
        OldValue.Name = "Old Value"
        AuditHistoryGridView.Columns.Insert(4, OldValue)

        Dim NewValue As New DataGridViewTextBoxColumn()
        NewValue.HeaderText = "New Value"
        NewValue.Name = "New Value"
        AuditHistoryGridView.Columns.Insert(5, NewValue)

        Dim Comments As New DataGridViewTextBoxColumn()
        Comments.HeaderText = "Comments"
        Comments.Name = "Comments"
        AuditHistoryGridView.Columns.Insert(6, Comments)

        Dim WELVIMEXName As New DataGridViewTextBoxColumn()
        WELVIMEXName.HeaderText = "WELVIMEX Name"
        WELVIMEXName.Name = "WELVIMEX Name"
        AuditHistoryGridView.Columns.Insert(7, WELVIMEXName)

        Dim Revision As New DataGridViewTextBoxColumn()
        Revision.HeaderText = "Revision"
        Revision.Name = "Revision"
        AuditHistoryGridView.Columns.Insert(8, Revision)

        'Automatically set the width of the columns based on the content
        AuditHistoryGridView.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        AuditHistoryGridView.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        AuditHistoryGridView.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        AuditHistoryGridView.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        AuditHistoryGridView.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        AuditHistoryGridView.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        AuditHistoryGridView.Columns(6).Width = 200
        AuditHistoryGridView.Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        AuditHistoryGridView.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

        'Create a search for that column name and value text box, then add to the load the table with values
        For Each row As DataRow In AuditDataTable.Rows

            If row("Time Stamp").ToString().Contains(SearchTxBx.Text) Then
                ' ItemArray fills cells by position, so the table's column order must match the
                ' nine columns inserted above.
                AuditHistoryGridView.Rows.Add(row.ItemArray)
            ElseIf row("User").ToString().Contains(SearchTxBx.Text) Then
                AuditHistoryGridView.Rows.Add(row.ItemArray)
            ElseIf row("Catagory").ToString().Contains(SearchTxBx.Text) Then
                AuditHistoryGridView.Rows.Add(row.ItemArray)
            ElseIf row("Description").ToString().Contains(SearchTxBx.Text) Then
                AuditHistoryGridView.Rows.Add(row.ItemArray)
            ElseIf row("Old Value").ToString().Contains(SearchTxBx.Text) Then
                AuditHistoryGridView.Rows.Add(row.ItemArray)
            ElseIf row("New Value").ToString().Contains(SearchTxBx.Text) Then
                AuditHistoryGridView.Rows.Add(row.ItemArray)
            ElseIf row("Comments").ToString().Contains(SearchTxBx.Text) Then
                AuditHistoryGridView.Rows.Add(row.ItemArray)
            ElseIf row("WELVIMEX Name").ToString().Contains(SearchTxBx.Text) Then
                AuditHistoryGridView.Rows.Add(row.ItemArray)
            ElseIf row("Revision").ToString().Contains(SearchTxBx.Text) Then
                AuditHistoryGridView.Rows.Add(row.ItemArray)
            End If

        Next

    End Sub
End Class
