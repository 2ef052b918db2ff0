Imports System.ComponentModel
Imports System.IO
Imports System.Xml.Serialization
Imports MBAXPLib
Imports System.Runtime.InteropServices


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class SetupEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The IContainer type disposes every component added to it when the container itself is
    ''' disposed; this field starts as Nothing, so anything that adds a component to it must create
    ''' it first.
    ''' </summary>
    Private components As IContainer
    Friend WithEvents SlotTxBx41 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx34 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx33 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx32 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx31 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx24 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx23 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx22 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx21 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx14 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx13 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx12 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx11 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The 24 SlotCkBx check boxes use the same suffix grid as SlotTxBx. SlotCkBx11 is declared
    ''' apart from the rest, which changes nothing, because declaration order does not affect
    ''' behaviour.
    ''' </summary>
    Friend WithEvents SlotCkBx64 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx63 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx62 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx61 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx54 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx53 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx52 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx51 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx44 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx43 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx42 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx41 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx34 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx33 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx32 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx31 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx24 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx23 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx22 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx21 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx14 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx13 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx12 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents SlotCkBx11 As System.Windows.Forms.CheckBox
    Friend WithEvents ProfileCkBx As System.Windows.Forms.CheckBox
    Friend WithEvents SPLbl1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SPLbl2 As System.Windows.Forms.Label
    Friend WithEvents SPLbl4 As System.Windows.Forms.Label
    Friend WithEvents SPLbl3 As System.Windows.Forms.Label
    ''' <summary>
    ''' When a GroupBox such as PVGpBx or LimitGrpBx has Enabled set to False, every child control
    ''' placed inside it is disabled too, whatever each child's own Enabled value is.
    ''' </summary>
    Friend WithEvents PVGpBx As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label

    ''' <summary>
    ''' ControlMain stays Nothing until it is assigned, and any member access before then throws
    ''' NullReferenceException.
    ''' </summary>
    Private ControlMain As Main1

    ''' <summary>
    ''' SetupInfoTemp, DataLogSettingsTemp and ReportSettingsTemp are private references that start
    ''' as Nothing; each must be assigned before its members are read.
    ''' </summary>
    Private SetupInfoTemp As SetupInfo

    Private nd As SetupEdit

    ''' <summary>
    ''' Alarm11 holds an Alarm1 and Alarm22 holds an Alarm2; the doubled digit in each field name is
    ''' all that separates the name from its type's name.
    ''' </summary>
    Private Alarm11 As Alarm1
    Private Alarm22 As Alarm2


    ''Added 10-5-10
    Private Limit As Limit

    ''' <summary>
    ''' SetupGraph, Tune, DataLogSetup and ProfileEditor each share their name with their own type.
    ''' They are private references that stay Nothing until assigned.
    ''' </summary>
    Private SetupGraph As SetupGraph

    Private Tune As Tune

    Private DataLogSetup As DataLogSetup

    ''Added 2-28-17
    Private SoftAlarms As SoftAlarms

    Private ProfileEditor As ProfileEditor

    ''Added 10-21-22
    Private ViewData As ViewData

    ''Added 7-2-24
    Private F4SetupEdit As F4SetupEdit

    ''Added 7-10-24

    ''Added 9-14-11
    Private PMSetupEdit As PMSetupEdit

    ''Added 11-6-23
    Private DataLogSettingsTemp As DataLogSettings

    ''Added 11-23-23
    Private Variables As Variables

    ''Added 1-3-25
    Private PidSets As PidSets

    ''Added 1-31-25
    Private Tolerance As Tolerance

    ''Added 2-4-25
    Private Analog As Analog

    ''Added 2-18-25
    Private Database As Database

    ''Added 3-7-25
    Private ReportSettingsTemp As ReportMgr



    'Flag to hold the last type selected for Input, Req Speed, Act Speed...used with OneTimeFlag
    'Holds WELVIMEX config read in from file

    ''Added 1-14-26

End Class
