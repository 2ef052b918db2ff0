Partial Public Class EditReport
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim ComPort As New AxMBAXPLib.AxMbaxp

    Dim FileName As String = ""
    Dim TempValue As String = ""

    ''' <summary>
    ''' Resolves to the machine-wide data folder, for example C:\ProgramData\ProcessView\Settings\,
    ''' ending in a separator.
    ''' </summary>
    Dim folderPath = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings\")
    Dim folderPath2 As String = ""

    ''' <summary>
    ''' Field initializers run before InitializeComponent, so the Modbus control and folder path
    ''' already exist when designer code runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Disposing is False on the finalizer path, where managed members must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is still released if component disposal throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
