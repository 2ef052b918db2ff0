Imports System.IO

''' <summary>
''' Holds the ReportMgr the caller passed in and edits it in place, but only when Save is pressed;
''' until then the controls are the only copy of any edits. A Nothing argument is replaced by a
''' fresh ReportMgr during loading, and that instance reaches disk only through the XML file.
''' </summary>
Public Class ReportEditorForm
    Private _controlMain As Main1
    ''' <summary>
    ''' Supplies the part tab captions and the WelvimexNumber used in the settings filename. On a
    ''' successful save it also has its ViewReportNode flag set.
    ''' </summary>
    Private _setupInfo As SetupInfo
    Private _reportSettings As ReportMgr

    ''' <summary>
    ''' Shared by all users of the machine because it sits under CommonApplicationData. With an
    ''' WelvimexNumber of 2, SaveToXML would write ProcessView\Settings\ReportSettings2.XML here.
    ''' </summary>
    Private ReadOnly _settingsFolder As String = Path.Combine(
        Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
        "ProcessView\Settings\")

    ''' <summary>
    ''' Order matters here. The designer controls must exist before columns are added, and
    ''' SetupDataGridColumns must create the 12 part rows before LoadSettingsToUI writes into their
    ''' ParamLabel cells. The text handlers are attached only after loading, so filling the title
    ''' boxes does not fire them; LoadSettingsToUI calls the preview once itself instead.
    ''' </summary>
    Public Sub New(controlMain As Main1, setupInfo As SetupInfo, reportSettings As ReportMgr)
        _controlMain = controlMain
        _setupInfo = setupInfo
        _reportSettings = reportSettings

        InitializeComponent()
        SetupDataGridColumns()
        UpdatePartTabNames()
        LoadSettingsToUI()

        AddHandler txtTitle1.TextChanged, AddressOf UpdateTitlePreview
        AddHandler txtTitle2.TextChanged, AddressOf UpdateTitlePreview
        AddHandler txtTitle3.TextChanged, AddressOf UpdateTitlePreview
        AddHandler txtTitle4.TextChanged, AddressOf UpdateTitlePreview
        AddHandler txtTitle5.TextChanged, AddressOf UpdateTitlePreview

        ' Wired by hand because BrowseFolder_Click has no Handles clause.
        AddHandler btnBrowseFolder.Click, AddressOf BrowseFolder_Click
    End Sub

    ''' <summary>
    ''' Runs after the constructor, so the grids already have columns. In dark mode it replaces the
    ''' light colors set in the designer on specific controls with the ThemeManager palette.
    ''' </summary>
    Private Sub ReportEditorForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ThemeManager.ApplyTheme(Me)
        FormScaler.ScaleForm(Me)

        If ThemeManager.IsDarkMode Then
            Dim t = ThemeManager.Colors

            tabTitle.BackColor = t.Background
            tabGeneralInfo.BackColor = t.Background
            tabBatchParts.BackColor = t.Background
            tabOutput.BackColor = t.Background
            tabPart1.BackColor = t.Background
            tabPart2.BackColor = t.Background
            tabPart3.BackColor = t.Background
            tabPart4.BackColor = t.Background

            pnlPreview.BackColor = t.Surface
            lblPrevHeader.ForeColor = t.TextMuted
            lblTitlePreview.ForeColor = t.TextPrimary

            lblTitleInfo.ForeColor = t.TextMuted
            lblGIInfo.ForeColor = t.TextMuted
            lblPartsInfo.ForeColor = t.TextMuted
            lblOutInfo.ForeColor = t.TextMuted

            txtPDFFolder.BackColor = t.InputBackground
            txtPDFFolder.ForeColor = t.TextPrimary

            For Each dgv In {dgvGeneralInfo, dgvPart1, dgvPart2, dgvPart3, dgvPart4}
                dgv.BackgroundColor = t.Surface
                dgv.GridColor = t.Border
                dgv.DefaultCellStyle.BackColor = t.Surface
                dgv.DefaultCellStyle.ForeColor = t.TextPrimary
                dgv.DefaultCellStyle.SelectionBackColor = t.Selected
                dgv.DefaultCellStyle.SelectionForeColor = t.TextOnAccent
                dgv.ColumnHeadersDefaultCellStyle.BackColor = t.Card
                dgv.ColumnHeadersDefaultCellStyle.ForeColor = t.TextPrimary
                ' Without this, WinForms draws headers with the system visual style and ignores
                ' the header BackColor set just above.
                dgv.EnableHeadersVisualStyles = False
            Next

            ' The column-level gray from SetupDataGridColumns takes precedence over the grid's
            ' DefaultCellStyle, so it has to be replaced separately.
            If dgvGeneralInfo.Columns.Contains("Description") Then
                dgvGeneralInfo.Columns("Description").DefaultCellStyle.ForeColor = t.TextMuted
            End If

            btnSave.BackColor = Color.FromArgb(30, 60, 90)
            btnSave.ForeColor = Color.White
            btnCancel.BackColor = t.Card
            btnCancel.ForeColor = t.TextPrimary
            btnCancel.FlatAppearance.BorderColor = t.Border
        End If
    End Sub

    ''' <summary>
    ''' The general-info grid gets its columns here but no rows; LoadSettingsToUI clears and fills
    ''' 17 rows. The part grids get a fixed 12 rows each, and the designer disallows adding or
    ''' deleting rows. The column names are the keys that loading and saving use.
    ''' </summary>
    Private Sub SetupDataGridColumns()
        With dgvGeneralInfo
            .Columns.Add("FieldNum", "#")
            .Columns.Add("Description", "Field Purpose")
            .Columns.Add("LabelText", "Label Text (editable)")
            .Columns("FieldNum").Width = 35
            .Columns("FieldNum").ReadOnly = True
            .Columns("Description").Width = 260
            .Columns("Description").ReadOnly = True
            .Columns("Description").DefaultCellStyle.ForeColor = Color.Gray
        End With

        For Each dgv In {dgvPart1, dgvPart2, dgvPart3, dgvPart4}
            With dgv
                .Columns.Add("Row", "Row")
                .Columns.Add("ParamLabel", "Parameter Label (editable)")
                .Columns("Row").Width = 50
                .Columns("Row").ReadOnly = True

                ' The row number is display only. Loading and saving address part rows by
                ' position, never by this value.
                For i = 1 To 12
                    .Rows.Add(i.ToString(), "")
                Next
            End With
        Next
    End Sub

    ''' <summary>
    ''' Any BatchCol value that is empty keeps the designer caption "Part n". The empty Catch also
    ''' leaves the default captions if reading a value throws.
    ''' </summary>
    Private Sub UpdatePartTabNames()
        Try
            If _setupInfo IsNot Nothing Then
                If Not String.IsNullOrEmpty(_setupInfo.BatchCol1) Then tabPart1.Text = _setupInfo.BatchCol1
                If Not String.IsNullOrEmpty(_setupInfo.BatchCol2) Then tabPart2.Text = _setupInfo.BatchCol2
                If Not String.IsNullOrEmpty(_setupInfo.BatchCol3) Then tabPart3.Text = _setupInfo.BatchCol3
                If Not String.IsNullOrEmpty(_setupInfo.BatchCol4) Then tabPart4.Text = _setupInfo.BatchCol4
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Title lines that are Nothing are shown as empty boxes.
    ''' </summary>
    Private Sub LoadSettingsToUI()
        If _reportSettings Is Nothing Then _reportSettings = New ReportMgr()

        txtTitle1.Text = If(_reportSettings.TitleLbl1, "")
        txtTitle2.Text = If(_reportSettings.TitleLbl2, "")
        txtTitle3.Text = If(_reportSettings.TitleLbl3, "")
        txtTitle4.Text = If(_reportSettings.TitleLbl4, "")
        txtTitle5.Text = If(_reportSettings.TitleLbl5, "")
        UpdateTitlePreview(Nothing, EventArgs.Empty)

        ' The position in this array decides which description sits beside field number i. For
        ' example, i = 3 shows "Data File Label" next to GetGILabel(3). Reordering the array
        ' mislabels the stored fields, and if the array is shorter than 17, the extra rows get a
        ' blank description.
        Dim fieldDescriptions() As String = {
            "User Parameter 1 (e.g., Batch ID)",
            "Recipe Modified Label",
            "Data File Label",
            "Run Start Time Label",
            "Run End Time Label",
            "Load Operator Label",
            "Unload Operator Label",
            "User Parameter 0 Label",
            "Recipe / Profile Name Label",
            "User Parameter 5 Label",
            "User Notes Label",
            "User Parameter 2 Label",
            "User Parameter 3 Label",
            "User Parameter 4 Label",
            "Initial PV1 Label",
            "Initial PV2 Label",
            "Additional Notes / Comments Label"
        }

        dgvGeneralInfo.Rows.Clear()
        For i = 1 To 17
            Dim purpose As String = If(i <= fieldDescriptions.Length, fieldDescriptions(i - 1), "")
            dgvGeneralInfo.Rows.Add(i.ToString(), purpose, _reportSettings.GetGILabel(i))
        Next

        Dim dgvList() As DataGridView = {dgvPart1, dgvPart2, dgvPart3, dgvPart4}
        For part = 1 To 4
            For rowNum = 1 To 12
                ' Writes into the existing rows rather than adding new ones, so each grid must
                ' already hold exactly 12 rows.
                dgvList(part - 1).Rows(rowNum - 1).Cells("ParamLabel").Value = _reportSettings.GetPartLabel(part, rowNum)
            Next
        Next

        ' Shown only when no folder is stored. Because SaveUIToSettings reads the text box,
        ' pressing Save stores this default path even if the user never changed it.
        Dim defaultFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Reports")
        txtPDFFolder.Text = If(String.IsNullOrEmpty(_reportSettings.PDFReportFolder), defaultFolder, _reportSettings.PDFReportFolder)

        chkAutoSavePDF.Checked = _reportSettings.ReportCkBx
        chkIncludeSummary.Checked = _reportSettings.SummaryDataCkBx
        chkIncludeTolerance.Checked = _reportSettings.TolCkBx
    End Sub

    ''' <summary>
    ''' Title lines and the folder are trimmed, but grid labels are stored as typed. An empty cell,
    ''' whose Value is Nothing, becomes "".
    ''' </summary>
    Private Sub SaveUIToSettings()
        _reportSettings.TitleLbl1 = txtTitle1.Text.Trim()
        _reportSettings.TitleLbl2 = txtTitle2.Text.Trim()
        _reportSettings.TitleLbl3 = txtTitle3.Text.Trim()
        _reportSettings.TitleLbl4 = txtTitle4.Text.Trim()
        _reportSettings.TitleLbl5 = txtTitle5.Text.Trim()

        For Each row As DataGridViewRow In dgvGeneralInfo.Rows
            ' The field number is parsed back from the cell text "1"–"17", so each label returns
            ' to the field it was loaded from even if the row order changed.
            Dim fieldNum As Integer = CInt(row.Cells("FieldNum").Value)
            Dim customLabel As String = If(row.Cells("LabelText").Value?.ToString(), "")
            _reportSettings.SetGILabel(fieldNum, customLabel)
        Next

        Dim dgvList() As DataGridView = {dgvPart1, dgvPart2, dgvPart3, dgvPart4}
        For part = 1 To 4
            For rowNum = 1 To 12
                Dim customLabel As String = If(dgvList(part - 1).Rows(rowNum - 1).Cells("ParamLabel").Value?.ToString(), "")
                _reportSettings.SetPartLabel(part, rowNum, customLabel)
            Next
        Next

        _reportSettings.PDFReportFolder = txtPDFFolder.Text.Trim()
        _reportSettings.ReportCkBx = chkAutoSavePDF.Checked
        _reportSettings.SummaryDataCkBx = chkIncludeSummary.Checked
        _reportSettings.TolCkBx = chkIncludeTolerance.Checked
    End Sub

    ''' <summary>
    ''' Every failure ends in a message box rather than an exception, so the caller always
    ''' continues.
    ''' </summary>
    Private Sub SaveToXML()
        Try
            Dim filename As String = "ReportSettings" & _setupInfo.WelvimexNumber & ".XML"
            Dim fullpath As String = Path.Combine(_settingsFolder, filename)

            If Not Directory.Exists(_settingsFolder) Then Directory.CreateDirectory(_settingsFolder)

            ' ViewReportNode is set only when SaveXML reports success.
            If File1.SaveXML(fullpath, _reportSettings, GetType(ReportMgr)) Then
                If _setupInfo IsNot Nothing Then _setupInfo.ViewReportNode = True
            Else
                MessageBox.Show("Error saving report settings.", "Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            MessageBox.Show("Error saving report settings: " & ex.Message, "Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The controls must be copied into _reportSettings before the XML is written. The form closes
    ''' with OK even when SaveToXML has shown an error.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveUIToSettings()
        SaveToXML()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Also reached by the Esc key, since this button is the form's CancelButton. Nothing is copied
    ''' back into _reportSettings.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The text box is read-only, so this dialog is the only way to change the folder. The current
    ''' path is used as the starting selection, and only OK replaces it.
    ''' </summary>
    Private Sub BrowseFolder_Click(sender As Object, e As EventArgs)
        Using dlg As New FolderBrowserDialog()
            dlg.Description = "Select PDF Report Output Folder"
            dlg.SelectedPath = txtPDFFolder.Text
            dlg.RootFolder = Environment.SpecialFolder.MyComputer
            If dlg.ShowDialog() = DialogResult.OK Then
                txtPDFFolder.Text = dlg.SelectedPath
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Blank and whitespace-only boxes are skipped, and the remaining lines are trimmed. For
    ''' example, "Line A", a blank box and "  Line C" give two preview lines joined by CRLF. The
    ''' sender is ignored, which lets LoadSettingsToUI call this with Nothing.
    ''' </summary>
    Private Sub UpdateTitlePreview(sender As Object, e As EventArgs)
        Dim lines As New List(Of String)
        For Each txtBox In {txtTitle1, txtTitle2, txtTitle3, txtTitle4, txtTitle5}
            If Not String.IsNullOrWhiteSpace(txtBox.Text) Then lines.Add(txtBox.Text.Trim())
        Next
        lblTitlePreview.Text = If(lines.Count > 0, String.Join(vbCrLf, lines), "(no title lines configured)")
    End Sub

End Class
