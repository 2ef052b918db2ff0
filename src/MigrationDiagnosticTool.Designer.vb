Partial Class MigrationDiagnosticTool
    Inherits System.Windows.Forms.Form

    Private rtbResults As RichTextBox
    Private WithEvents btnRunTests As Button
    Private WithEvents btnSaveReport As Button
    Private WithEvents btnClose As Button

End Class
