Imports System.Data.OleDb
Imports AxMBAXPLib
Imports System.Net.Mail

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class F4Setup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form's Dispose still runs even if disposing the
        ' component container throws.
        Try
            ' Container components are released only on an explicit Dispose call; when disposing
            ' is False, only the base class cleanup below runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents IPaddressBtn As Button
    Friend WithEvents IPLabel0 As Label
    Friend WithEvents IPLabel As Label
    Friend WithEvents IPLabelGrpBx As GroupBox
    Friend WithEvents IPLbl6 As Label
    Friend WithEvents IPLbl5 As Label
    Friend WithEvents IPLbl4 As Label
    Friend WithEvents IPLbl3 As Label
    Friend WithEvents IPlbl2 As Label
    Friend WithEvents IPLbl1 As Label
    Friend WithEvents IpInfoLbl As Label
    Friend WithEvents IPNoteLbl As Label
    Friend WithEvents ModbusRTUCkBx As CheckBox
    Friend WithEvents ConnectLbl As Label
    Friend WithEvents TestModbusBtn As Button
    Friend WithEvents ThumbsUpPxBx As PictureBox
    ''' <summary>
    ''' The digital input text boxes and buttons are declared out of numeric order, with 3 and 4
    ''' ahead of 1 and 2; the order of declaration has no effect on how they are laid out.
    ''' </summary>
    Friend WithEvents DigitalInTxBx4 As TextBox
    Friend WithEvents DigitalInTxBx3 As TextBox
    Friend WithEvents DigitalInBtn4 As Button
    Friend WithEvents DigitalInBtn3 As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents DigitalInTxBx2 As TextBox
    Friend WithEvents DigitalInTxBx1 As TextBox
    Friend WithEvents DigitalInBtn2 As Button
    Friend WithEvents DigitalInBtn1 As Button
    Friend WithEvents InputScaleLbl As Label
    Friend WithEvents InputScaleCmBx As ComboBox

    ''' <summary>
    ''' A new, empty tab page is created for every instance of this form, before the constructor
    ''' body runs.
    ''' </summary>
    Dim NewTab As TabPage = New TabPage
    ''' <summary>
    ''' The Modbus ActiveX control is created with the form but is not yet part of any container or
    ''' control tree at this point.
    ''' </summary>
    Dim ComPort As AxMbaxp = New AxMbaxp
    ''' <summary>
    ''' This reference and the other form and helper references below stay Nothing until some code
    ''' assigns them, so any use of them before then needs a check for Nothing.
    ''' </summary>
    Dim ControlMain As Profile.Utility.Main1
    Private SetupInfoTemp As SetupInfo
    Private Alarm1 As Profile.Utility.Alarm1
    Private Alarm2 As Profile.Utility.Alarm2
    Private Limit As Limit
    Private SetupGraph As Profile.Utility.SetupGraph
    Private Tune As Profile.Utility.Tune
    Private DataLogSetup As Profile.Utility.DataLogSetup
    Private SoftAlarms As Profile.Utility.SoftAlarms
    Private ProfileEditor As Profile.Utility.ProfileEditor
    Private ViewData As Profile.Utility.ViewData
    Private F4SetupEdit As Profile.Utility.F4SetupEdit
    Private SetupEdit As Profile.Utility.SetupEdit
    Dim FileName As String = ""
    Private PMSetupEdit As Profile.Utility.PMSetupEdit
    Private DataLogSettingsTemp As Profile.Utility.DataLogSettings
    Private Variables As Profile.Utility.Variables
    Private PidSets As Profile.Utility.PidSets
    Private Tolerance As Profile.Utility.Tolerance
    Private Analog As Profile.Utility.Analog
    Private Database As Database
    Private ReportSettingsTemp As Profile.Utility.ReportMgr
    ''' <summary>
    ''' Unlike the references above, the menu manager is created as soon as the form is constructed.
    ''' </summary>
    Private MenuMgrTemp As MenuMgr = New MenuMgr()
    Dim myPort As Array ' NOTE!!! Need This variable for a COM message box, do not dispose of it
    ''' <summary>
    ''' The port number starts at zero until some code picks a port.
    ''' </summary>
    Dim NewPortNumber As Integer = 0
    ''' <summary>
    ''' Field initializers run before the constructor body, so the local IP list is filled in before
    ''' InitializeComponent builds any controls.
    ''' </summary>
    Public IParray() As String = LocalIPs()
    ''' <summary>
    ''' This array stays Nothing until a scan result is assigned to it.
    ''' </summary>
    Public ScannedArray() As String
    ''' <summary>
    ''' The flag starts True, so it reads as an error until some code clears it.
    ''' </summary>
    Public ScanErrorFlag As Boolean = True
    Public CurrentIParray() As String

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field is Nothing until
    ''' it creates that control.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
