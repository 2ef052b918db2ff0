Imports AxMBAXPLib
Imports ChartDirector
Imports Profile
Imports Utility

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class EditReport
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' TextBox.Text never returns Nothing; a cleared box yields an empty string. An emptiness check
    ''' on the notes therefore only needs to test for length zero.
    ''' </summary>
    Friend WithEvents UserNotesTxBx As System.Windows.Forms.TextBox
    Friend WithEvents G1Lbl11 As System.Windows.Forms.TextBox
    Friend WithEvents RUserTxBx9 As System.Windows.Forms.TextBox
    Friend WithEvents G1Lbl13 As System.Windows.Forms.TextBox
    Friend WithEvents RUserTxBx12 As System.Windows.Forms.TextBox
    Friend WithEvents RUserTxBx11 As System.Windows.Forms.TextBox
    Friend WithEvents RUserTxBx8 As System.Windows.Forms.TextBox
    Friend WithEvents RUserTxBx10 As System.Windows.Forms.TextBox
    Friend WithEvents G1Lbl16 As System.Windows.Forms.TextBox
    Friend WithEvents G1Lbl15 As System.Windows.Forms.TextBox
    Friend WithEvents G1Lbl12 As System.Windows.Forms.TextBox
    Friend WithEvents G1Lbl14 As System.Windows.Forms.TextBox
    Friend WithEvents Part3GpBx As System.Windows.Forms.GroupBox
    Friend WithEvents P3UserTxBx8 As System.Windows.Forms.TextBox
    Friend WithEvents P3TempLbl8 As System.Windows.Forms.TextBox
    Friend WithEvents P3UserTxBx7 As System.Windows.Forms.TextBox
    Friend WithEvents P3TempLbl7 As System.Windows.Forms.TextBox
    Friend WithEvents P3UserTxBx6 As System.Windows.Forms.TextBox
    Friend WithEvents P3UserTxBx5 As System.Windows.Forms.TextBox
    Friend WithEvents P3UserTxBx4 As System.Windows.Forms.TextBox
    Friend WithEvents P3UserTxBx3 As System.Windows.Forms.TextBox
    Friend WithEvents P3UserTxBx2 As System.Windows.Forms.TextBox
    Friend WithEvents P3UserTxBx1 As System.Windows.Forms.TextBox
    Friend WithEvents P3TempLbl6 As System.Windows.Forms.TextBox
    Friend WithEvents P3TempLbl5 As System.Windows.Forms.TextBox
    Friend WithEvents P3TempLbl4 As System.Windows.Forms.TextBox
    Friend WithEvents P3TempLbl3 As System.Windows.Forms.TextBox
    Friend WithEvents P3TempLbl1 As System.Windows.Forms.TextBox
    Friend WithEvents P3TempLbl2 As System.Windows.Forms.TextBox
    Friend WithEvents Part4GpBx As System.Windows.Forms.GroupBox
    Friend WithEvents P4UserTxBx8 As System.Windows.Forms.TextBox
    Friend WithEvents P4TempLbl8 As System.Windows.Forms.TextBox
    Friend WithEvents P4UserTxBx7 As System.Windows.Forms.TextBox
    Friend WithEvents P4TempLbl7 As System.Windows.Forms.TextBox
    Friend WithEvents P4UserTxBx6 As System.Windows.Forms.TextBox
    Friend WithEvents P4UserTxBx5 As System.Windows.Forms.TextBox
    Friend WithEvents P4UserTxBx4 As System.Windows.Forms.TextBox
    Friend WithEvents P4UserTxBx3 As System.Windows.Forms.TextBox
    Friend WithEvents P4UserTxBx2 As System.Windows.Forms.TextBox
    Friend WithEvents P4UserTxBx1 As System.Windows.Forms.TextBox
    Friend WithEvents P4TempLbl6 As System.Windows.Forms.TextBox
    Friend WithEvents P4TempLbl5 As System.Windows.Forms.TextBox
    Friend WithEvents P4TempLbl4 As System.Windows.Forms.TextBox
    Friend WithEvents P4TempLbl3 As System.Windows.Forms.TextBox
    Friend WithEvents P4TempLbl1 As System.Windows.Forms.TextBox
    Friend WithEvents P4TempLbl2 As System.Windows.Forms.TextBox
    Friend WithEvents P1UserTxBx11 As System.Windows.Forms.TextBox
    Friend WithEvents P1TempLbl11 As System.Windows.Forms.TextBox
    Friend WithEvents P1UserTxBx10 As System.Windows.Forms.TextBox
    Friend WithEvents P1TempLbl10 As System.Windows.Forms.TextBox
    Friend WithEvents P1UserTxBx9 As System.Windows.Forms.TextBox
    Friend WithEvents P1TempLbl9 As System.Windows.Forms.TextBox
    Friend WithEvents P2UserTxBx11 As System.Windows.Forms.TextBox
    Friend WithEvents P2TempLbl11 As System.Windows.Forms.TextBox
    Friend WithEvents P2UserTxBx10 As System.Windows.Forms.TextBox
    Friend WithEvents P2TempLbl10 As System.Windows.Forms.TextBox
    Friend WithEvents P2UserTxBx9 As System.Windows.Forms.TextBox
    Friend WithEvents P2TempLbl9 As System.Windows.Forms.TextBox
    Friend WithEvents P3UserTxBx11 As System.Windows.Forms.TextBox
    Friend WithEvents P3TempLbl11 As System.Windows.Forms.TextBox
    Friend WithEvents P3UserTxBx10 As System.Windows.Forms.TextBox
    Friend WithEvents P3TempLbl10 As System.Windows.Forms.TextBox
    Friend WithEvents P3UserTxBx9 As System.Windows.Forms.TextBox
    Friend WithEvents P3TempLbl9 As System.Windows.Forms.TextBox
    Friend WithEvents P4UserTxBx11 As System.Windows.Forms.TextBox
    Friend WithEvents P4TempLbl11 As System.Windows.Forms.TextBox
    Friend WithEvents P4UserTxBx10 As System.Windows.Forms.TextBox
    Friend WithEvents P4TempLbl10 As System.Windows.Forms.TextBox
    Friend WithEvents P4UserTxBx9 As System.Windows.Forms.TextBox
    Friend WithEvents P4TempLbl9 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' TitleTxBx4 and TitleTxBx5 extend TitleTxBx1 to TitleTxBx3, giving five title boxes. They are
    ''' declared apart from the first three, so a search for all titles has to cover both places.
    ''' </summary>
    Friend WithEvents TitleTxBx4 As System.Windows.Forms.TextBox
    Friend WithEvents TitleTxBx5 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' This is the only RUserTxBx declared as a RichTextBox. RichTextBox and TextBox both derive
    ''' from TextBoxBase, but neither derives from the other, so a loop that casts every RUserTxBx
    ''' to TextBox fails on this one. Casting to TextBoxBase reaches Text on all thirteen.
    ''' </summary>
    Friend WithEvents RUserTxBx13 As System.Windows.Forms.RichTextBox
    Friend WithEvents G1Lbl17 As System.Windows.Forms.TextBox
    Friend WithEvents P1UserTxBx12 As System.Windows.Forms.TextBox
    Friend WithEvents P1TempLbl12 As System.Windows.Forms.TextBox
    Friend WithEvents P2UserTxBx12 As System.Windows.Forms.TextBox
    Friend WithEvents P2TempLbl12 As System.Windows.Forms.TextBox
    Friend WithEvents P3UserTxBx12 As System.Windows.Forms.TextBox
    Friend WithEvents P3TempLbl12 As System.Windows.Forms.TextBox
    Friend WithEvents P4UserTxBx12 As System.Windows.Forms.TextBox
    Friend WithEvents P4TempLbl12 As System.Windows.Forms.TextBox
    Friend WithEvents PDFSaveCkBx As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' These four fields keep plain numbered names that share no index pattern with the P,
    ''' RUserTxBx or G1Lbl sets. They must be referenced by their exact names.
    ''' </summary>
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents BatchGrpBx As System.Windows.Forms.GroupBox

#Region "Form Variables"
	Private ControlMain As Main1
	Private SetupInfoTemp As SetupInfo
	''' <summary>
	''' Control is the only Public field in this region. Inside the class its name hides the
	''' System.Windows.Forms.Control type, so the type has to be written fully qualified wherever it
	''' is needed here.
	''' </summary>
	Public Control As Control1
	Private Alarm11 As Alarm1
	Private Alarm22 As Alarm2
	''' <summary>
	''' Several fields, such as Limit, Tune and Database, share their name with their type. In
	''' expressions inside the class the bare name refers to the field instance, while in As clauses
	''' it still names the type.
	''' </summary>
	Private Limit As Limit
	Private SetupGraph As SetupGraph
	Private Tune As Tune
	Private DataLogSetup As DataLogSetup
	Private SoftAlarms As SoftAlarms
	Private ProfileEditor As ProfileEditor
	Private ViewData As ViewData
	Private F4SetupEdit As F4SetupEdit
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
	''' ReportFile is Nothing until code assigns it. Combining it with a folder path before that
	''' assignment yields no usable file name.
	''' </summary>
	Dim ReportFile As String
#End Region
End Class
