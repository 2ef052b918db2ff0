Imports System.Text

Friend Module Program
    <STAThread>
    Public Sub Main()
        'Necessary to enable usage of ASCII Encoding Extension. Do not remove.
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
        Application.EnableVisualStyles()
        ' Must run before any window is created.
        Application.SetCompatibleTextRenderingDefault(False)
        ' Runs the message loop until the MainStartup form closes. A command-line command writes its
        ' registers and closes the form inside its Load; Mono's Run then still shows the closed form,
        ' and the program ends here instead of in that error.
        Dim Window As MainStartup = MainStartup
        Try
            Application.Run(Window)
        Catch ex As ObjectDisposedException When Window.IsDisposed
        End Try
    End Sub
End Module
