Imports System.IO
Imports AxMBAXPLib

Partial Public Class DataLogSetup
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

#Region "Variables"
    ''' <summary>
    ''' Holds the logging form's state (mode, file format, encryption flag, file name) with a status
    ''' timer and a communications control, and frees designer components on disposal.
    ''' </summary>
    Private WithEvents statusUpdateTimer As New System.Windows.Forms.Timer
    Private ComPort As New AxMbaxp()
    Private FileName As String = ""
    Private IsLoaded As Boolean = False
    ''' <summary>
    ''' Combines a ProcessView\Settings path under the machine-wide application data folder, shared
    ''' by all users; combining does not create the folder.
    ''' </summary>
    Private folderPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")

    Public FileFormat As String = ""
    Public EncrptEnable As Boolean = False
    Public DataLogMode As Boolean = False

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only on an explicit Dispose call, not from finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so base disposal still happens if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
