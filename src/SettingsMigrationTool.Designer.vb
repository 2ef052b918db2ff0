Partial Public Class SettingsMigrationTool
    Inherits System.Windows.Forms.Form

    ' UI Controls
    Private WithEvents btnMigrateAll As Button
    Private WithEvents btnMigrateSelected As Button
    Private WithEvents btnClose As Button
    Private WithEvents chkMenus As CheckBox
    Private WithEvents chkDataLog As CheckBox
    Private WithEvents chkReports As CheckBox
    Private WithEvents chkSetupInfo As CheckBox
    Private progressBar As ProgressBar
    Private rtbLog As RichTextBox
    Private lblStatus As Label
    Private chkDeleteXml As CheckBox
    Private WithEvents btnViewDatabase As Button

End Class
