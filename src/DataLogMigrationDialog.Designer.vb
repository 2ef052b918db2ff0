Partial Class DataLogMigrationDialog

    Private lblInstructions As Label
    Private lstXmlFiles As ListBox
    Private lblStatus As Label
    Private btnMigrate As Button
    Private btnClose As Button
    Private progressBar As ProgressBar
    Private lblProgress As Label
    Private chkDeleteXml As CheckBox

End Class
