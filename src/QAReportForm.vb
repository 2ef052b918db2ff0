Imports System.IO
Imports ChartDirector


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class QAReportForm
    Inherits System.Windows.Forms.Form

#Region "Class Variables"
    Private Const CompanyName As String = "ProcessView+"
    Private Const ConfidentialityText As String = "Confidential — Internal Use Only"

    ''' <summary>
    ''' RM sits 40 in from 612 just as LM sits 40 in from zero, which leaves a usable width of 572 −
    ''' 40 = 532. Top and bottom margins are set apart from the sides, at 52 and 38.
    ''' </summary>
    Private Const PW As Integer = 612
    Private Const PH As Integer = 792
    Private Const LM As Integer = 40
    Private Const RM As Integer = 572
    Private Const TopMargin As Integer = 52
    Private Const BotMargin As Integer = 38
    ''' <summary>
    ''' The L-prefixed set exchanges 612 and 792. LRM 764 lies 28 short of 792, mirroring LLM, so
    ''' the usable width grows to 764 − 28 = 736 while the top and bottom margins stay at 52 and 38.
    ''' </summary>
    Private Const LPW As Integer = 792
    Private Const LPH As Integer = 612
    Private Const LLM As Integer = 28
    Private Const LRM As Integer = 764
    Private Const LTopMargin As Integer = 52
    Private Const LBotMargin As Integer = 38

    ''' <summary>
    ''' Colours are packed integers in the 0xRRGGBB form that ChartDirector takes, so each pair of
    ''' hex digits is one channel.
    ''' </summary>
    Private Const ClrTitle As Integer = &H333355
    Private Const ClrSubtitle As Integer = &H445566
    Private Const ClrBody As Integer = &H222222
    Private Const ClrMuted As Integer = &H666666
    Private Const ClrLight As Integer = &H888888
    Private Const ClrLabelKey As Integer = &H556677
    Private Const ClrPass As Integer = &H148C3C
    Private Const ClrFail As Integer = &HC81E1E
    Private Const ClrWarnBg As Integer = &HFFFDE7
    Private Const ClrWarnBorder As Integer = &HFFD54F
    Private Const ClrRule As Integer = &HD0D0D0
    Private Const ClrGridLine As Integer = &HE0E0E0
    Private Const ClrHeaderBg As Integer = &HF0F0F5
    Private Const ClrAltRow As Integer = &HF8F8FA
    Private Const ClrWhite As Integer = &HFFFFFF

    Private Const ClrHeaderRule As Integer = &HAAAAAA

    ''' <summary>
    ''' Fonts are passed by name. FontBold names a bold face outright rather than adding a style to
    ''' FontFamily, so changing the family means changing both strings.
    ''' </summary>
    Private Const FontFamily As String = "Segoe UI"
    Private Const FontBold As String = "Segoe UI Bold"
    Private Const FontMono As String = "Consolas"

    Private Const SzMainTitle As Integer = 15
    Private Const SzSubTitle As Integer = 11
    Private Const SzSectionHdr As Integer = 11
    Private Const SzFieldLabel As Integer = 9
    Private Const SzFieldValue As Integer = 9
    Private Const SzBody As Integer = 9
    Private Const SzTableHdr As Integer = 7
    Private Const SzTableCell As Integer = 7
    Private Const SzFootnote As Integer = 7
    Private Const SzHeaderFooter As Integer = 7

    Private Const StatsRowH As Integer = 15

    ''' <summary>
    ''' These references to the main form and to the setup, report and data-log settings start as
    ''' Nothing and must be assigned before any member reads them.
    ''' </summary>
    Dim ControlMain As Main1
    Dim SetupInfoTemp As SetupInfo, ReportSettingsTemp As ReportMgr, DataLogSettingsTemp As DataLogSettings

    Dim _databasePath As String
    ''' <summary>
    ''' Stays Nothing until a right-axis footnote is set, so readers must take Nothing to mean no
    ''' footnote.
    ''' </summary>
    Dim _chartRightAxisFootnote As String = Nothing

    Dim NoString As String = String.Empty
    ''' <summary>
    ''' The chart and the name mapper start as Nothing, so any code that draws or labels the trend
    ''' must first check that they were built.
    ''' </summary>
    Private _trendChart As XYChart = Nothing
    Private _nameMapper As SeriesNameMapper = Nothing
    ''' <summary>
    ''' Shared and read-only, so every instance of the form writes to one file in the user's temp
    ''' folder, and the path is fixed when the class is first used.
    ''' </summary>
    Private Shared ReadOnly DebugLogPath As String = Path.Combine(Path.GetTempPath(), "QAReport_Debug.txt")

#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses can attach event handlers. Each field stays
    ''' Nothing until InitializeComponent creates the control.
    ''' </summary>
    Friend WithEvents pnlContent As Panel
    Friend WithEvents TitleLbl1 As Label
    Friend WithEvents TitleLbl2 As Label
    Friend WithEvents TitleLbl3 As Label
    Friend WithEvents TitleLbl4 As Label
    Friend WithEvents TitleLbl5 As Label
    Friend WithEvents ReportDateLbl As Label
    Friend WithEvents RDateLbl As Label
    Friend WithEvents ResultsLbl As Label
    Friend WithEvents PassLbl1 As Label
    Friend WithEvents CommentLbl1 As Label
    Friend WithEvents CommentLbl2 As Label
    Friend WithEvents SepLine1 As Label
    Friend WithEvents RecipeGpBx As GroupBox
    Friend WithEvents GILbl9 As Label
    Friend WithEvents RecipeNameLbl As Label
    Friend WithEvents GILbl2 As Label
    Friend WithEvents RecipeModLbl As Label
    Friend WithEvents GILbl3 As Label
    Friend WithEvents DataFileLbl As Label
    Friend WithEvents GILbl4 As Label
    Friend WithEvents RunStartLbl As Label
    Friend WithEvents GILbl5 As Label
    Friend WithEvents RunEndLbl As Label
    Friend WithEvents GILbl6 As Label
    Friend WithEvents LoadOperatorLbl As Label
    Friend WithEvents GILbl7 As Label
    Friend WithEvents UnloadOperatorLbl As Label
    Friend WithEvents GILbl8 As Label
    Friend WithEvents RUserLbl0 As Label
    Friend WithEvents GILbl1 As Label
    Friend WithEvents RUserLbl1 As Label
    Friend WithEvents GILbl12 As Label
    Friend WithEvents RUserLbl2 As Label
    Friend WithEvents GILbl13 As Label
    Friend WithEvents RUserLbl3 As Label
    Friend WithEvents GILbl14 As Label
    Friend WithEvents RUserLbl4 As Label
    Friend WithEvents GILbl10 As Label
    Friend WithEvents RUserLbl5 As Label
    Friend WithEvents PV1Lbl As Label
    Friend WithEvents PVLbl1 As Label
    Friend WithEvents IPV2Lbl As Label
    Friend WithEvents PVLbl2 As Label
    Friend WithEvents GILbl11 As Label
    Friend WithEvents UserNotesLbl As Label
    Friend WithEvents BatchGrpBx As GroupBox
    Friend WithEvents ReportDGV As DataGridView
    Friend WithEvents GILbl17 As Label
    Friend WithEvents UserNotes2TxBX As RichTextBox
    Friend WithEvents DigitalSigTxBx As RichTextBox
    Friend WithEvents pnlButtons As Panel
    Friend WithEvents DigitalSigBtn As Button
    Friend WithEvents PrintBtn As Button
    Friend WithEvents ExitBtn As Button
    Friend WithEvents PDFBtn As Button
    Friend WithEvents SaveFD As SaveFileDialog

    ''' <summary>
    ''' InitializeComponent has to run first, because until then every control field is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Dispose still runs even if disposing the component
        ' container throws.
        Try
            ' The container is disposed only when disposing is True, meaning an explicit Dispose
            ' call. During finalization, other managed objects may already be gone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
