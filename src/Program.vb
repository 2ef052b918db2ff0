Imports System.Text

Friend Module Program
    <STAThread>
    Public Sub Main()
        'Necessary to enable usage of ASCII Encoding Extension. Do not remove.
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
        Application.EnableVisualStyles()
        ' Must run before any window is created.
        Application.SetCompatibleTextRenderingDefault(False)
        ' Runs the message loop until the MainStartup form closes.
        Application.Run(MainStartup)
    End Sub
End Module
