#Disable Warning SYSLIB5003 ' Legacy COM-dependent APIs are not supported

Imports System.ComponentModel

<CompilerServices.DesignerGenerated()>
Partial Public Class Setup
    Inherits Form

    ''' <summary>
    ''' Container of type IContainer, the kind Windows Forms uses to group non-visual components so
    ''' that they can be disposed together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' These four fields are typed TextBox, not Label, despite the Lbl in their names. They expose
    ''' TextBox members such as ReadOnly and TextChanged.
    ''' </summary>
    Friend WithEvents CntrlUnitLbl2 As TextBox
    Friend WithEvents CntrlUnitLbl1 As TextBox
    Friend WithEvents CntrlUnitLbl4 As TextBox
    Friend WithEvents CntrlUnitLbl3 As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents LoopLbl1 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents DigitalInTxBx4 As TextBox
    Friend WithEvents DigitalInTxBx3 As TextBox
    Friend WithEvents DigitalInTxBx2 As TextBox
    Friend WithEvents DigitalInTxBx1 As TextBox
    Friend WithEvents PV4UnitsTxBx As TextBox
    Friend WithEvents PV3UnitsTxBx As TextBox
    Friend WithEvents ProfileLbl4 As Label
    Friend WithEvents ProfileLbl3 As Label
    Friend WithEvents AnalogScaleLbl As Label
    ''' <summary>
    ''' Two scaling combo boxes, AnalogScaleCmBx and InputScaleCmBx, are declared side by side. Each
    ''' keeps its own selection.
    ''' </summary>
    Friend WithEvents AnalogScaleCmBx As ComboBox
    Friend WithEvents AnalogSclLbl As Label
    Friend WithEvents InputScaleCmBx As ComboBox
    Friend WithEvents SerialBtn As Button
    Friend WithEvents ComLbl As Label
    Friend WithEvents ReadOnlyCkBx1 As CheckBox
    ''' <summary>
    ''' The variables page repeats a row of four controls for each of 16 variables: VarText, a
    ''' VarNType combo box, a VarButton and a ReadOnlyCkBx. Note that VarButton fields are typed
    ''' CheckBox, not Button.
    ''' </summary>
    Friend WithEvents VarText1 As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Var1Type As ComboBox
    Friend WithEvents VarButton1 As CheckBox
    Friend WithEvents Var8Type As ComboBox
    Friend WithEvents VarButton8 As CheckBox
    Friend WithEvents ReadOnlyCkBx8 As CheckBox
    Friend WithEvents VarText8 As TextBox
    Friend WithEvents Var7Type As ComboBox
    Friend WithEvents VarButton7 As CheckBox
    Friend WithEvents ReadOnlyCkBx7 As CheckBox
    Friend WithEvents VarText7 As TextBox
    Friend WithEvents Var6Type As ComboBox
    Friend WithEvents VarButton6 As CheckBox
    Friend WithEvents ReadOnlyCkBx6 As CheckBox
    Friend WithEvents VarText6 As TextBox
    Friend WithEvents Var5Type As ComboBox
    Friend WithEvents VarButton5 As CheckBox
    Friend WithEvents ReadOnlyCkBx5 As CheckBox
    Friend WithEvents VarText5 As TextBox
    Friend WithEvents Var4Type As ComboBox
    Friend WithEvents VarButton4 As CheckBox
    Friend WithEvents ReadOnlyCkBx4 As CheckBox
    Friend WithEvents VarText4 As TextBox
    Friend WithEvents Var3Type As ComboBox
    Friend WithEvents VarButton3 As CheckBox
    Friend WithEvents ReadOnlyCkBx3 As CheckBox
    Friend WithEvents VarText3 As TextBox
    Friend WithEvents Var2Type As ComboBox
    Friend WithEvents VarButton2 As CheckBox
    Friend WithEvents ReadOnlyCkBx2 As CheckBox
    Friend WithEvents VarText2 As TextBox
    Friend WithEvents TypeLbl As Label
    Friend WithEvents VarName As Label
    Friend WithEvents Var16Type As ComboBox
    Friend WithEvents VarButton16 As CheckBox
    Friend WithEvents ReadOnlyCkBx16 As CheckBox
    Friend WithEvents VarText16 As TextBox
    Friend WithEvents Var15Type As ComboBox
    Friend WithEvents VarButton15 As CheckBox
    Friend WithEvents ReadOnlyCkBx15 As CheckBox
    Friend WithEvents VarText15 As TextBox
    Friend WithEvents Var14Type As ComboBox
    Friend WithEvents VarButton14 As CheckBox
    Friend WithEvents ReadOnlyCkBx14 As CheckBox
    Friend WithEvents VarText14 As TextBox
    Friend WithEvents Var13Type As ComboBox
    Friend WithEvents VarButton13 As CheckBox
    Friend WithEvents ReadOnlyCkBx13 As CheckBox
    Friend WithEvents VarText13 As TextBox
    Friend WithEvents Var12Type As ComboBox
    Friend WithEvents VarButton12 As CheckBox
    Friend WithEvents ReadOnlyCkBx12 As CheckBox
    Friend WithEvents VarText12 As TextBox
    Friend WithEvents Var11Type As ComboBox
    Friend WithEvents VarButton11 As CheckBox
    Friend WithEvents ReadOnlyCkBx11 As CheckBox
    Friend WithEvents VarText11 As TextBox
    Friend WithEvents Var10Type As ComboBox
    Friend WithEvents VarButton10 As CheckBox
    Friend WithEvents ReadOnlyCkBx10 As CheckBox
    Friend WithEvents VarText10 As TextBox
    Friend WithEvents Var9Type As ComboBox
    Friend WithEvents VarButton9 As CheckBox
    Friend WithEvents ReadOnlyCkBx9 As CheckBox
    Friend WithEvents VarText9 As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label

    ''' <summary>
    ''' The fields from here down are form state, not controls. Strings start as Nothing, Integers
    ''' as 0 and Booleans as False until code assigns them.
    ''' </summary>
    Private ControlMainName As String
    ''' <summary>
    ''' Starts at 0, so any check against it sees 0 before the first assignment.
    ''' </summary>
    Private ErrorCode As Integer
    Private MonitorExists As Boolean

    ''' <summary>
    ''' The private object fields from here to SaveSetupInfo are declared without New. Each is
    ''' Nothing until assigned, so use before assignment raises NullReferenceException.
    ''' </summary>
    Private ControlMain As Main1
    Private SetupInfoTemp As SetupInfo
    Private Alarm1 As Alarm1
    Private Alarm2 As Alarm2
    Private Limit As Limit
    Private SetupGraph As SetupGraph
    Private Tune As Tune
    Private SoftAlarms As SoftAlarms
    Private ProfileEditor As ProfileEditor
    Private ViewData As ViewData
    Private F4SetupEdit As F4SetupEdit

    ''' <summary>
    ''' Both FileName and FileName1 are String fields in this class. Each is assigned and read on
    ''' its own.
    ''' </summary>
    Private SetupEdit As SetupEdit
    Private PMSetupEdit As PMSetupEdit
    Private DataLogSettingsTemp As DataLogSettings
    Private Variables As Variables
    Private PidSets As PidSets
    Private Tolerance As Tolerance
    Private Analog As Analog
    Private Database As Database
    Private ReportSettingsTemp As ReportMgr
    ''' <summary>
    ''' Declared as the base Array type, so the element type is not fixed here. Elements read
    ''' through it come back as Object.
    ''' </summary>
    Private myPort As Array
    ''' <summary>
    ''' Second SetupInfo field next to SetupInfoTemp. The two are separate references and may point
    ''' to the same object or to different ones depending on how they are assigned.
    ''' </summary>
    Private SaveSetupInfo As SetupInfo
    ''' <summary>
    ''' Both names carry (), so each is a String array. Each is Nothing until assigned, so test for
    ''' Nothing before reading Length or indexing.
    ''' </summary>
    Public ScannedArray() As String


End Class
