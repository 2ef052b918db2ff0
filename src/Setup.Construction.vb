Imports System.Data.SqlClient

Imports AxMBAXPLib
Imports MBAXPLib
Imports System.Net.Sockets
Imports System.ComponentModel


Partial Public Class Setup
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    ''' <summary>
    ''' These three flags start True and are public, so other forms can read or switch them
    ''' directly.
    ''' </summary>
    Public TuneMenu As Boolean = True
    Public Alarm14Menu As Boolean = True
    Public Alarm58Menu As Boolean = True
    Private FileName1 As String = ""
    Dim NewTab As New TabPage
    Dim ComPort As New AxMbaxp
    ''' <summary>
    ''' Field initializers run before InitializeComponent, so this takes the My.Forms default
    ''' instance of IDataLogSetup1 when Setup is constructed.
    ''' </summary>
    Private DataLogSetup As DataLogSetup = My.Forms.IDataLogSetup1
    Dim FileName As String = ""
    ''' <summary>
    ''' Shared, so one value is seen by every Setup instance.
    ''' </summary>
    Public Shared _isUpdatingListBox As Boolean = False
    Private FirstTimeFlag As Boolean = False
    Private workers As List(Of BackgroundWorker) = New List(Of BackgroundWorker)()
    Dim MenuMgrTemp As New MenuMgr
    ''' <summary>
    ''' LocalIPs runs once per Setup instance, during construction.
    ''' </summary>
    Public IParray() As String = MCT4Setup.LocalIPs()
    Public ListBoxFlag As Boolean = False
    Public ControllerExists As Boolean = True
    Public ScanErrorFlag As Boolean = True
    Public IPfoundFlag As Boolean = False
    Public IsLoaded As Boolean = False
    Public WELVIMEXConfig As String = ""
    Public Cascade1 As Boolean = False
    Public Cascade2 As Boolean = False
    ''' <summary>
    ''' Limit use is held as text starting at "NO", and the slot numbers start at 0.
    ''' </summary>
    Public LimitUsed1 As String = "NO"
    Public LimitUsed2 As String = "NO"
    Public LimitSlotNum1 As Integer = 0
    Public LimitSlotNum2 As Integer = 0
    ''' <summary>
    ''' Shared counters, so counts add up across all Setup instances.
    ''' </summary>
    Private Shared _eventCallCount As Integer = 0
    Private Shared _checkConnectionCallCount As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The components container may be Nothing, and Finally makes sure the base Dispose
            ' still runs if disposing it throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
