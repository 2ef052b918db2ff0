''' <summary>
''' Wait message window without a control box; it carries no behavior.
''' </summary>
Public Class CSVFilePopup

End Class
