Partial Class DatabaseInspectorTool
    Inherits System.Windows.Forms.Form

    Private WithEvents cmbCategory As ComboBox
    Private WithEvents cmbWELVIMEXNumber As ComboBox
    Private dgvProperties As DataGridView
    Private WithEvents btnExport As Button
    Private WithEvents btnRefresh As Button
    Private WithEvents btnClose As Button
    Private lblStatus As Label
    Private WithEvents btnCompare As Button

End Class
