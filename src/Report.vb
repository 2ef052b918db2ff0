Imports System
Imports System.Math
Imports System.IO
Imports Microsoft.VisualBasic.Interaction
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports ChartDirector

''' <summary>
''' Shows the report for the last run. Report_Load fills every label and the batch grid from the
''' main control form's run state and from this controller's report settings. The Exit button writes
''' the user entries back to that settings file. The Print button captures the form as a bitmap,
''' which PrintDocument1 prints as page 1, optionally followed by step statistics pages for the
''' first and second process values.
''' </summary>
Public Class Report

    ''' <summary>
    ''' ActiveX control wrapper created with each Report instance; in this class its only use is as
    ''' an argument to SelectForm.Used in Report_Load.
    ''' </summary>
    Private ComPort As New AxMBAXPLib.AxMbaxp

    ''' <summary>
    ''' Report_Load passes these references, and the fields declared after them, to SelectForm.Used.
    ''' Of them, this class reads ControlMain, SetupInfoTemp, DataLogSettingsTemp,
    ''' ReportSettingsTemp and ViewData.
    ''' </summary>
    Private ControlMain As Main1
    Private SetupInfoTemp As SetupInfo
    Public Control As Control1
    Private Alarm11 As Alarm1
    Private Alarm22 As Alarm2
    Private Limit As Limit
    Private SetupGraph As SetupGraph
    Private Tune As Tune
    Private DataLogSetup As DataLogSetup
    Private SoftAlarms As SoftAlarms
    Private ProfileEditor As ProfileEditor
    Private ViewData As ViewData
    Private F4SetupEdit As F4SetupEdit
    Private SetupEdit As SetupEdit
    ''' <summary>
    ''' Report_Load declares a local FileName inside its ViewReportNode branch, so the settings file
    ''' name built there never changes this field.
    ''' </summary>
    Friend FileName As String = ""

    Private PMSetupEdit As PMSetupEdit
    Private DataLogSettingsTemp As DataLogSettings

    Dim TempValue As String = ""
    Dim Variables As Variables
    Dim PidSets As PidSets
    Dim Tolerance As Tolerance
    Dim Analog As Analog
    Dim Database As Database
    ''' <summary>
    ''' Report settings (titles, captions, check boxes and saved user entries). Report_Load reads
    ''' them and the Exit handler writes them back to ReportSettings&lt;WelvimexNumber&gt;.XML.
    ''' </summary>
    Dim ReportSettingsTemp As ReportMgr

    ''' <summary>
    ''' Screen capture of the form, made by the Print button and drawn as printed page 1. It must be
    ''' set before a print run reaches PrintPage.
    ''' </summary>
    Dim bitmap As Bitmap

    ''' <summary>
    ''' Comparison value for the settings checks: a title or caption equal to it hides its label
    ''' instead of showing text.
    ''' </summary>
    Dim NoString As String = String.Empty

    ''' <summary>
    ''' Common application data folder plus ProcessView\Settings\. The trailing separator lets
    ''' Report_Load join the file name by plain concatenation. The Exit handler uses Path.Combine,
    ''' so both reach the same file.
    ''' </summary>
    Dim folderPath = System.IO.Path.Combine(
    Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings\")
    Dim ReportFile As String

    ''' <summary>
    ''' Page counter for PrintDocument1: BeginPrint resets it to 1 and PrintPage advances it to
    ''' choose each page's content.
    ''' </summary>
    Dim CurPage As Integer = 1
    ''' <summary>
    ''' Holds each step's EndTime minus StartTime while a statistics page is drawn; it is
    ''' overwritten for every row.
    ''' </summary>
    Dim StepTotMins As TimeSpan

    ''' <summary>
    ''' Copied from MainStartup when the form is created. EndTime below is initialised from it,
    ''' which works because field initialisers run in declaration order and this field comes first.
    ''' </summary>
    Dim MaxDataPoints As Integer = MainStartup.MaxDataPoints

    Dim CloseFlag As Boolean = False
    Public Maxreached As Boolean = False
    Public MaxReached1 As Integer = 0

    Public MaxYAxisValue As Double = 0.0
    Public MinYAxisValue As Double = 0.0


    Public MinXAxisValue As Double = 0.0
    Public MaxXAxisValue As Double = 0.0

    ' Original Zoom Values
    Public OrigMaxYAxisValue As Double = 0.0
    Public OrigMinYAxisValue As Double = 0.0
    Public OrigMinXAxisValue As Double = 0.0
    Public OrigMaxXAxisValue As Double = 0.0

    Public OldMaxy As Double = 0.0
    Public OldMiny As Double = 0.0
    Public OldMaxx As Double = 0.0
    Public OldMinx As Double = 0.0

    Public AckFlag As Boolean = False
    Public AckFlag1 As Boolean = False

    Friend PassFail As String = ""
    Friend TimeValue As Integer = 0
    Friend Eof As Integer = 0
    Friend StartTime As Integer = 0
    Friend EndTime As Integer = MaxDataPoints
    Friend LineNum As Integer = 0

    ''' <summary>
    ''' An upper bound of -1 makes each of these start as a zero-length array rather than Nothing.
    ''' </summary>
    Friend arrDate(-1) As String
    Friend arrTime(-1) As String
    Friend arrValue1(-1) As String
    Friend arrValue2(-1) As String
    Friend arrValue3(-1) As String
    Friend arrValue4(-1) As String
    Friend arrValue5(-1) As String
    Friend arrValue6(-1) As String
    Friend arrValue7(-1) As String
    Friend arrValue8(-1) As String
    Friend arrValue9(-1) As String
    Friend arrValue10(-1) As String
    Friend arrValue11(-1) As String
    Friend arrValue12(-1) As String
    Friend arrValue13(-1) As String
    Friend arrValue14(-1) As String
    Friend arrValue15(-1) As String
    Friend DateValue(-1) As Date
    Friend strFileName As String
    Friend DataAry As String()
    Friend vals As List(Of String())
    Friend rownum As Integer = 0

    Friend MouseStatus As Boolean = False
    Friend MousePosition1 As Point
    Friend MousePosition2 As Integer


    Friend ChartGraphMinX As Point
    Friend ChartGraphMaxY As Point
    Friend ChartGraphMinY

    Private OperatorText As String
    Private ProductText As String
    Private BatchText As String
    Private NotesText As String
    Private UnLoadOpTxBx As String
    Public Isloaded As Boolean = False

    ''' <summary>
    ''' Fills the report from the main control form: run times, operators, recipe, notes, initial
    ''' values, pass or fail state, titles and captions from the settings file, and the batch grid
    ''' with the labels it drives. Every step sits in one Try whose Catch shows the error and exits,
    ''' so any exception (a missing reference, too few grid rows) leaves the remaining steps undone.
    ''' </summary>
    Private Sub Report_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' An OS version of 6.1 or the DisplayScale menu setting skips FormScaler; any other
            ' version rescales the form.
            Dim myVersion As Version = System.Environment.OSVersion.Version
            If (myVersion.Major = 6 And myVersion.Minor = 1) Or MainStartup.Menus.DisplayScale = True Then
                ' We are running Win 7, so don't scale screen res.
            Else
                FormScaler.ScaleForm(Me) ' Rescale screen if resolution not set to 1920x1080
            End If

            ' Hands the form title and the reference fields to SelectForm.Used. Everything after
            ' this line dereferences ControlMain, SetupInfoTemp, ReportSettingsTemp and
            ' DataLogSettingsTemp, so if any is still Nothing the first use throws and the Catch
            ' ends the load.
            Call SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData,
                                           SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
                                           Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)


            ' ReportCkBx also triggers the automatic PDFBtn click near the end of this method.
            If ReportSettingsTemp.ReportCkBx = True Then
                ' Open on top
                Me.TopMost = True
            End If

            ' The signature button follows the main menu's DigitalSigCkBx; the signature text box
            ' stays visible either way.
            If MainStartup.Menus.DigitalSigCkBx = True Then 'Add Digital Signature Functionality
                DigitalSigBtn.Visible = True
            Else
                DigitalSigBtn.Visible = False
            End If


            ' When ViewReportNode is False, the Else branch shows a message and closes the form
            ' without filling anything.
            If SetupInfoTemp.ViewReportNode = True Then

                ' The settings file is per controller: WelvimexNumber 2 gives ReportSettings2.XML. The
                ' Exit handler builds the same name to save to.
                Dim FileName As String = "ReportSettings" & SetupInfoTemp.WelvimexNumber & ".XML"

                ' When the file is absent, ReportSettingsTemp keeps whatever SelectForm.Used
                ' supplied.
                If File.Exists(folderPath & FileName) Then
                    ReportSettingsTemp = GetReport.Readfile(ReportSettingsTemp, FileName)

                End If
                Dim DateTimeFormat As String = ""

                ' The current date and time, used for the report page date below.
                Dim tempTime As Date = Now

                ' Fixed-format timestamp, used as the run end time only in the autosave case
                ' below.
                Dim NowDate As String = DateTime.Now.ToString("MM/dd/yyyy HH:mm:ss")

                ' MonthName with False gives the full month name. DateTimeFormat stays empty, so
                ' the date label ends with the year followed by a space and no time.
                Dim MonthString As String = MonthName(tempTime.Month, False)

                ' Sets Report Page Date
                RDateLbl.Text = tempTime.DayOfWeek.ToString & ", " &
                    MonthString & " " &
                    tempTime.Day.ToString & ", " &
                    tempTime.Year.ToString & " " &
                    DateTimeFormat

                ' For a normal run, the times come from the main form's start and stop labels. If
                ' the stop label contains an X, the current time formatted with DateFormat plus
                ' HH:mm:ss is shown instead. For an autosave, the end is NowDate and the start is
                ' AutoSaveStart.
                If ControlMain.AutoSaveFlag = False Then
                    If ControlMain.StopTimeValue.Text.Contains("X") Then
                        RunEndLbl.Text = Format(Date.Now, DataLogSettingsTemp.DateFormat & " HH:mm:ss")
                    Else
                        RunEndLbl.Text = ControlMain.StopTimeValue.Text
                    End If
                    RunStartLbl.Text = ControlMain.StartTimeValue.Text
                Else
                    RunEndLbl.Text = NowDate
                    RunStartLbl.Text = ControlMain.AutoSaveStart
                End If

                ' These operator texts are provisional. When the batch grid has rows, grid rows 0
                ' and 1 replace or hide them further down.
                LoadOperatorLbl.Text = ControlMain.OperatorName
                UnloadOperatorLbl.Text = ControlMain.UnloadNameOp
                DataFileLbl.Text = ControlMain.DataFile

                RecipeNameLbl.Text = ControlMain.ProfileName
                ' RecipeModLbl is overwritten again from ChangeFlag near the end of this method,
                ' so this ProfileDate text is replaced on every path that reaches that point.
                RecipeModLbl.Text = ControlMain.ProfileDate

                UserNotesLbl.Text = ControlMain.UserNotes

                ' Hides the notes caption when there are no notes. The GILbl11 setting check
                ' further down can hide it as well, or rename it.
                If ControlMain.UserNotes = "" Then
                    GILbl11.Visible = False
                Else
                    GILbl11.Visible = True
                End If

                ' These checks test each label's current text before any batch value is written.
                ' The batch grid block below sets the visibility of every pair again.
                If RUserLbl0.Text = "" Then
                    GILbl8.Visible = False
                    RUserLbl0.Visible = False
                End If
                If RUserLbl1.Text = "" Then
                    GILbl1.Visible = False
                    RUserLbl1.Visible = False
                End If

                If RUserLbl2.Text = "" Then
                    GILbl12.Visible = False
                    RUserLbl2.Visible = False
                End If
                If RUserLbl3.Text = "" Then
                    GILbl13.Visible = False
                    RUserLbl3.Visible = False
                End If
                If RUserLbl4.Text = "" Then
                    GILbl14.Visible = False
                    RUserLbl4.Visible = False
                End If
                If RUserLbl5.Text = "" Then
                    GILbl10.Visible = False
                    RUserLbl5.Visible = False
                End If

                ' And evaluates both sides, but VB compares a Nothing string as equal to an empty
                ' one. A Nothing InitialPV1 therefore just takes the Else branch without an
                ' exception.
                If ControlMain.InitialPV1 IsNot Nothing And ControlMain.InitialPV1 <> "" Then
                    PV1Lbl.Visible = True
                    PVLbl1.Visible = True
                    PVLbl1.Text = ControlMain.InitialPV1
                Else
                    PV1Lbl.Visible = False
                    PVLbl1.Visible = False
                End If

                ' Same rule for the second initial value. Its caption text is set later from the
                ' zone labels.
                If ControlMain.InitialPV2 IsNot Nothing And ControlMain.InitialPV2 <> "" Then
                    IPV2Lbl.Visible = True
                    PVLbl2.Visible = True
                    PVLbl2.Text = ControlMain.InitialPV2
                Else
                    IPV2Lbl.Visible = False
                    PVLbl2.Visible = False
                End If

                ' PV2Number 2 is what lets PrintPage draw the second statistics page, because case
                ' 3 requires PV2Number above zero. It is set here only when a channel number is
                ' configured and the main form shows TargetSPLbl2.
                If SetupInfoTemp.F4ChannelNumber <> 0 And ControlMain.TargetSPLbl2.Visible = True Then
                    SetupInfoTemp.PV2Number = 2
                End If

                ' PASS needs a finished profile (ProfileCompleted 1) or an autosave, and no
                ' tolerance alarm on either value. For example, ProfileCompleted 1 with both
                ' alarms 0 shows a green PASS with an empty comment. The same run with
                ' ToleranceAlarm 1 falls to the FAIL branch.
                If (ControlMain.ProfileCompleted = 1 Or
                        ControlMain.AutoSaveFlag = True) And
                        ControlMain.ToleranceAlarm = 0 And
                        ControlMain.ToleranceAlarm2 = 0 Then
                    'ProfileCompleted
                    '0 = Not Ran or aborted prematurely
                    '1 = Completed All Steps without Excetion
                    '2 = Completed All Steps with Execetion
                    '3 = In Progress

                    PassLbl1.ForeColor = System.Drawing.Color.ForestGreen
                    PassLbl1.Text = "PASS"
                    CommentLbl1.Text = ""

                    CommentLbl1.Visible = True
                    CommentLbl1.ForeColor = Color.ForestGreen
                    CommentLbl2.Visible = False
                ElseIf ControlMain.ProfileCompleted = 2 Or ' Complete with errors
                    ControlMain.ToleranceAlarm <> 0 Or
                    ControlMain.ToleranceAlarm2 <> 0 Then

                    ' FAIL covers a completion with errors (ProfileCompleted 2) or any nonzero
                    ' alarm, even on an unfinished run, because this branch is tested before the
                    ' in-progress and not-run cases.
                    PassLbl1.ForeColor = System.Drawing.Color.DarkRed
                    PassLbl1.Text = "FAIL"


                    ' ToleranceAlarm codes 1 and 2 describe the first value; ToleranceAlarm2 codes
                    ' 3 and 4 describe the second. Any other nonzero code leaves the comment's
                    ' previous text. For example, ToleranceAlarm 2 with ToleranceAlarm2 0 shows
                    ' "<PV1Title> Low Tolerance Exceeded" in red and hides the second comment.
                    If ControlMain.ToleranceAlarm <> 0 Then
                        Select Case ControlMain.ToleranceAlarm
                            Case 1
                                CommentLbl1.Text = ControlMain.PV1Title & " High Tolerance Exceeded"
                            Case 2
                                CommentLbl1.Text = ControlMain.PV1Title & " Low Tolerance Exceeded"
                        End Select
                        CommentLbl1.Visible = True
                        CommentLbl1.ForeColor = System.Drawing.Color.DarkRed
                        If ControlMain.ToleranceAlarm2 = 0 Then
                            CommentLbl2.Visible = False
                        End If
                    End If

                    ' With both alarms set, both comments stay visible: the first value on the
                    ' first line, the second value below it. With only the second alarm set, the
                    ' first comment is hidden so the second value's text stands alone.
                    If ControlMain.ToleranceAlarm2 <> 0 Then
                        CommentLbl2.Visible = True
                        Select Case ControlMain.ToleranceAlarm2
                            Case 3
                                CommentLbl2.Text = ControlMain.PV2Title & " High Tolerance Exceeded"
                            Case 4
                                CommentLbl2.Text = ControlMain.PV2Title & " Low Tolerance Exceeded"
                        End Select
                        If ControlMain.ToleranceAlarm = 0 Then
                            CommentLbl1.Visible = False
                        End If
                        CommentLbl2.Visible = True
                        CommentLbl2.ForeColor = System.Drawing.Color.DarkRed
                    End If

                    ' Both alarms being zero here means the branch was reached through
                    ' ProfileCompleted 2 alone, so the aborted message is the only comment.
                    If ControlMain.ToleranceAlarm = 0 And
                            ControlMain.ToleranceAlarm2 = 0 Then
                        CommentLbl1.Text = "Profile Aborted Prematurely"
                        CommentLbl1.Visible = True
                        CommentLbl2.Visible = False
                        CommentLbl1.ForeColor = Color.DarkRed
                    End If

                ElseIf ControlMain.ProfileCompleted = 3 And ControlMain.AutoSaveFlag = False Then

                    'Report viewed while profile in progress (not autosave)
                    PassLbl1.ForeColor = System.Drawing.Color.DarkGray
                    ' IN PROGRESS appears only for ProfileCompleted 3 outside autosave; an
                    ' autosave with no alarms was already taken as PASS above.
                    PassLbl1.Text = "IN PROGRESS"
                    CommentLbl1.Visible = False

                Else
                    'No profile ran

                    PassLbl1.ForeColor = System.Drawing.Color.DarkGray
                    ' Every remaining state, including ProfileCompleted 0, shows NA with the first
                    ' comment hidden.
                    PassLbl1.Text = "NA"
                    CommentLbl1.Visible = False

                End If

                ' Runs after the chain above and can override it. A manual run with
                ' ProfileCompleted 0 and no alarms gets NA from the Else branch; this block then
                ' shows the red aborted comment under it. Autosave runs never get this message.
                If ControlMain.ToleranceAlarm = 0 And
                    ControlMain.ToleranceAlarm2 = 0 Then
                    If ControlMain.ProfileCompleted = 0 Then
                        If ControlMain.AutoSaveFlag = False Then
                            CommentLbl1.Text = "Profile aborted early"
                            CommentLbl1.Visible = True
                            CommentLbl2.Visible = False
                            CommentLbl1.ForeColor = System.Drawing.Color.DarkRed
                        End If
                    End If
                End If

                ' Each configured title replaces the designer placeholder, and an empty title
                ' hides its label, so only configured lines appear on the report.
                If ReportSettingsTemp.TitleLbl1 <> NoString Then
                    TitleLbl1.Text = ReportSettingsTemp.TitleLbl1
                Else : TitleLbl1.Visible = False
                End If

                If ReportSettingsTemp.TitleLbl2 <> NoString Then
                    TitleLbl2.Text = ReportSettingsTemp.TitleLbl2
                Else : TitleLbl2.Visible = False
                End If

                If ReportSettingsTemp.TitleLbl3 <> NoString Then
                    TitleLbl3.Text = ReportSettingsTemp.TitleLbl3
                Else : TitleLbl3.Visible = False
                End If

                If ReportSettingsTemp.TitleLbl4 <> NoString Then
                    TitleLbl4.Text = ReportSettingsTemp.TitleLbl4
                Else : TitleLbl4.Visible = False
                End If

                If ReportSettingsTemp.TitleLbl5 <> NoString Then
                    TitleLbl5.Text = ReportSettingsTemp.TitleLbl5
                Else : TitleLbl5.Visible = False
                End If

                'Populate the DataGrid with latest values from ReportSettings XML filename

                ' Use a DatatGridView to display the batch info

                If ControlMain.BatchInfo.Rows.Count > 0 Then

                    ' Put Data into grid
                    ReportDGV.DataSource = ControlMain.BatchInfo.Copy


                    ' The rest of this block relies on the bound column layout. Columns 2, 6, 10,
                    ' 14 and so on are tested as True/False flags for the two columns before each
                    ' of them. Columns 4 and 5, 8 and 9, and so on are renamed as the four batch
                    ' value and input pairs. At least 18 columns are needed, or the renaming below
                    ' throws.
                    ReportDGV.Refresh()

                    ' Rename Headings
                    ReportDGV.Columns(4).HeaderText = SetupInfoTemp.BatchCol1
                    ReportDGV.Columns(8).HeaderText = SetupInfoTemp.BatchCol2
                    ReportDGV.Columns(12).HeaderText = SetupInfoTemp.BatchCol3
                    ReportDGV.Columns(16).HeaderText = SetupInfoTemp.BatchCol4

                    ReportDGV.Columns(5).HeaderText = SetupInfoTemp.BatchCol1 & " Input"
                    ReportDGV.Columns(9).HeaderText = SetupInfoTemp.BatchCol2 & " Input"
                    ReportDGV.Columns(13).HeaderText = SetupInfoTemp.BatchCol3 & " Input"
                    ReportDGV.Columns(17).HeaderText = SetupInfoTemp.BatchCol4 & " Input"

                    ' Always hide the zone batch entries
                    For i As Integer = 3 To 0 Step -1 ' check each item
                        ReportDGV.Columns(i).Visible = False
                    Next

                    ' Set when any row has True in the flag column being checked, and reset after
                    ' each column.
                    Dim pNegResponse As Boolean
                    ' Walks the flag columns from the right. With 20 columns, i takes 18, 14, 10,
                    ' 6 and 2. A flag column with no True in any row hides itself, the column
                    ' after it and the two before it; for example, i = 6 hides columns 4 to 7.
                    For i As Integer = ReportDGV.Columns.Count - 2 To 2 Step -4 ' check each item
                        For J As Integer = 0 To ReportDGV.Rows.Count - 1
                            If ReportDGV.Rows(J).Cells(i).Value = True Then
                                pNegResponse = True
                                Exit For ' Hide the next columns if no data is checked
                            End If
                        Next
                        If pNegResponse = False Then
                            ReportDGV.Columns(i + 1).Visible = False
                            ReportDGV.Columns(i).Visible = False
                            ReportDGV.Columns(i - 1).Visible = False
                            ReportDGV.Columns(i - 2).Visible = False
                        End If
                        pNegResponse = False
                    Next

                    ' Hide the input row if all true values
                    Dim pPosResponse As Boolean = True

                    ' Rows are walked from last to first. A row stays visible only if at least one
                    ' of columns 6, 10, 14 and so on holds the text True. Column 2 is not tested
                    ' here, so a row flagged only there is hidden.
                    For K As Integer = ReportDGV.RowCount - 1 To 0 Step -1 ' check each row
                        For L As Integer = 6 To ReportDGV.ColumnCount - 1 Step 4
                            If ReportDGV.Rows(K).Cells(L).Value = "True" Then
                                pPosResponse = False
                                Exit For
                            End If
                        Next
                        If pPosResponse = True Then
                            ReportDGV.Rows(K).Visible = False
                        End If
                        pPosResponse = True
                    Next

                    ' Hide Notused Columns
                    For i As Integer = 2 To ReportDGV.Columns.Count - 2 Step 4 ' check each item
                        ' Hides every flag column and the column after it (2 and 3, 6 and 7, and
                        ' so on), leaving only the value and input columns visible.
                        ReportDGV.Columns(i).Visible = False
                        ReportDGV.Columns(i + 1).Visible = False
                    Next

                    ' In each row, a flag cell holding False blanks the two cells before it and
                    ' makes them read-only and light grey; for example, column 6 False blanks
                    ' columns 4 and 5 of that row. The flag cells keep their text, which the label
                    ' code below still reads.
                    For K As Integer = ReportDGV.RowCount - 1 To 0 Step -1 ' check each row
                        For L As Integer = 2 To ReportDGV.ColumnCount - 1 Step 4
                            If ReportDGV.Rows(K).Cells(L).Value = "False" Then
                                ReportDGV.Rows(K).Cells(L - 1).Value = ""
                                ReportDGV.Rows(K).Cells(L - 1).ReadOnly = True
                                ReportDGV.Rows(K).Cells(L - 2).Value = ""
                                ReportDGV.Rows(K).Cells(L - 2).ReadOnly = True
                                ReportDGV.Rows(K).Cells(L - 1).Style.BackColor = Color.LightGray
                                ReportDGV.Rows(K).Cells(L - 2).Style.BackColor = Color.LightGray
                            End If
                        Next
                    Next

                    ' Column 0 is cleared in every row. The label code below reads column 1 only
                    ' when column 2 is True, which is exactly the case where the blanking above
                    ' left column 1 intact.
                    Dim I1 As Integer = 0


                    For I1 = 0 To ReportDGV.RowCount - 1
                        ReportDGV.Rows(I1).Cells(0).Value = ""
                    Next
                    ' Set again after the edits so column widths follow the new, possibly blank,
                    ' cell contents.
                    ReportDGV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
                    ReportDGV.Refresh()
                    ' All the edits above are made in code, and the designer's
                    ' EditProgrammatically mode already kept the user from editing; ReadOnly now
                    ' locks the grid.
                    ReportDGV.ReadOnly = True

                    ' Disable the sort option.
                    For i As Integer = 0 To ReportDGV.ColumnCount - 1
                        ' NotSortable keeps rows in their bound order, which the label code below
                        ' relies on when it reads rows 0 to 7 by index.
                        ReportDGV.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                    Next

                    ' A grid no wider than 28 pixels hides both the grid and its group box.
                    If ReportDGV.Width <= 28 Then
                        ReportDGV.Visible = False
                        BatchGrpBx.Visible = False
                    Else
                        ReportDGV.Visible = True
                        BatchGrpBx.Visible = True
                    End If

                    ' Rows 2 to 7 feed the six parameter pairs in order: row 2 goes to GILbl8 and
                    ' RUserLbl0, row 3 to GILbl1 and RUserLbl1, then GILbl12, GILbl13, GILbl14 and
                    ' GILbl10. A pair shows only when its caption setting is not empty and column
                    ' 2 of its row holds True. Fewer than eight rows throws, and the Catch ends
                    ' the load.
                    If ReportSettingsTemp.GILbl8 <> NoString And ReportDGV.Rows(2).Cells(2).Value = "True" Then
                        GILbl8.Text = ReportSettingsTemp.GILbl8 ' Populate with text from configure report
                        RUserLbl0.Text = ReportDGV.Rows(2).Cells(1).Value.ToString ' The database dropdown menu name
                        GILbl8.Visible = True
                        RUserLbl0.Visible = True
                    Else
                        GILbl8.Visible = False
                        RUserLbl0.Visible = False
                    End If
                    If ReportSettingsTemp.GILbl1 <> NoString And ReportDGV.Rows(3).Cells(2).Value = "True" Then
                        GILbl1.Text = ReportSettingsTemp.GILbl1
                        RUserLbl1.Text = ReportDGV.Rows(3).Cells(1).Value.ToString ' The database dropdown menu name
                        GILbl1.Visible = True
                        RUserLbl1.Visible = True
                    Else
                        GILbl1.Visible = False
                        RUserLbl1.Visible = False
                    End If
                    If ReportSettingsTemp.GILbl12 <> NoString And ReportDGV.Rows(4).Cells(2).Value = "True" Then
                        GILbl12.Text = ReportSettingsTemp.GILbl12
                        RUserLbl2.Text = ReportDGV.Rows(4).Cells(1).Value.ToString ' The database dropdown menu name
                        GILbl12.Visible = True
                        RUserLbl2.Visible = True
                    Else
                        GILbl12.Visible = False
                        RUserLbl2.Visible = False
                    End If
                    If ReportSettingsTemp.GILbl13 <> NoString And ReportDGV.Rows(5).Cells(2).Value = "True" Then
                        GILbl13.Text = ReportSettingsTemp.GILbl13
                        RUserLbl3.Text = ReportDGV.Rows(5).Cells(1).Value.ToString ' The database dropdown menu name
                        GILbl13.Visible = True
                        RUserLbl3.Visible = True
                    Else
                        GILbl13.Visible = False
                        RUserLbl3.Visible = False
                    End If
                    If ReportSettingsTemp.GILbl14 <> NoString And ReportDGV.Rows(6).Cells(2).Value = "True" Then
                        GILbl14.Text = ReportSettingsTemp.GILbl14
                        RUserLbl4.Text = ReportDGV.Rows(6).Cells(1).Value.ToString ' The database dropdown menu name
                        GILbl14.Visible = True
                        RUserLbl4.Visible = True
                    Else
                        GILbl14.Visible = False
                        RUserLbl4.Visible = False
                    End If
                    If ReportSettingsTemp.GILbl10 <> NoString And ReportDGV.Rows(7).Cells(2).Value = "True" Then
                        GILbl10.Text = ReportSettingsTemp.GILbl10
                        RUserLbl5.Text = ReportDGV.Rows(7).Cells(1).Value.ToString ' The database dropdown menu name
                        GILbl10.Visible = True
                        RUserLbl5.Visible = True
                    Else
                        GILbl10.Visible = False
                        RUserLbl5.Visible = False
                    End If
                    ' Rows 0 and 1 hold the load and unload operators. Their labels take column 1
                    ' when column 2 is True; otherwise caption and value are hidden, which
                    ' overrides the texts set from ControlMain earlier.
                    If ReportDGV.Rows(0).Cells(2).Value = "True" And ReportDGV.Rows(0).Cells(1).Value.ToString <> Nothing Then
                        GILbl6.Visible = True
                        LoadOperatorLbl.Visible = True
                        LoadOperatorLbl.Text = ReportDGV.Rows(0).Cells(1).Value.ToString ' The database dropdown menu name

                    Else
                        GILbl6.Visible = False
                        LoadOperatorLbl.Visible = False
                    End If
                    If ReportDGV.Rows(1).Cells(2).Value = "True" And ReportDGV.Rows(1).Cells(1).Value.ToString <> Nothing Then
                        GILbl7.Visible = True
                        UnloadOperatorLbl.Visible = True
                        UnloadOperatorLbl.Text = ReportDGV.Rows(1).Cells(1).Value.ToString ' The database dropdown menu name

                    Else
                        GILbl7.Visible = False
                        UnloadOperatorLbl.Visible = False
                    End If
                Else
                    ' With no batch rows, every batch-driven label is hidden, including both
                    ' operators.
                    BatchGrpBx.Visible = False
                    GILbl1.Visible = False
                    GILbl8.Visible = False
                    GILbl6.Visible = False
                    GILbl7.Visible = False
                    GILbl10.Visible = False
                    GILbl12.Visible = False
                    GILbl13.Visible = False
                    GILbl14.Visible = False
                    RUserLbl0.Visible = False
                    RUserLbl1.Visible = False
                    RUserLbl2.Visible = False
                    RUserLbl3.Visible = False
                    RUserLbl4.Visible = False
                    RUserLbl5.Visible = False
                    LoadOperatorLbl.Visible = False
                    UnloadOperatorLbl.Visible = False
                End If

                ' Each General Information caption comes from its setting. An empty setting hides
                ' the caption together with the value label beside it.
                If ReportSettingsTemp.GILbl2 <> NoString Then
                    GILbl2.Text = ReportSettingsTemp.GILbl2
                Else
                    GILbl2.Visible = False
                    RecipeModLbl.Visible = False

                End If

                If ReportSettingsTemp.GILbl3 <> NoString Then
                    GILbl3.Text = ReportSettingsTemp.GILbl3
                Else
                    GILbl3.Visible = False
                    DataFileLbl.Visible = False
                End If

                If ReportSettingsTemp.GILbl4 <> NoString Then
                    GILbl4.Text = ReportSettingsTemp.GILbl4
                Else
                    GILbl4.Visible = False
                    RunStartLbl.Visible = False
                End If
                If ReportSettingsTemp.GILbl5 <> NoString Then
                    GILbl5.Text = ReportSettingsTemp.GILbl5
                Else
                    GILbl5.Visible = False
                    RunEndLbl.Visible = False
                End If


                If ReportSettingsTemp.GILbl9 <> NoString Then
                    GILbl9.Text = ReportSettingsTemp.GILbl9
                Else
                    GILbl9.Visible = False
                    RecipeNameLbl.Visible = False
                End If

                ' Unlike the others, this check never makes the caption visible. If the earlier
                ' empty-notes check hid it, a non-empty setting only renames it.
                If ReportSettingsTemp.GILbl11 <> NoString Then
                    GILbl11.Text = ReportSettingsTemp.GILbl11
                Else
                    GILbl11.Visible = False
                    UserNotesLbl.Visible = False
                End If

                ' The added-notes box is prefilled from GIBLbl17, the value the Exit handler saved
                ' last time, so entries carry over from one report to the next.
                If ReportSettingsTemp.GILbl17 <> NoString Then
                    GILbl17.Text = ReportSettingsTemp.GILbl17
                    UserNotes2TxBX.Text = ReportSettingsTemp.GIBLbl17
                Else
                    GILbl17.Visible = False
                    UserNotes2TxBX.Visible = False
                End If

                ' The first visible zone label, checked in order 1 to 4, names the first initial
                ' value; firstZoneShown records which one. The second caption then takes the next visible
                ' zone. For example, zones 2 and 4 visible give "Initial <zone 2 text>:" and
                ' "Initial <zone 4 text>:". With no zone visible, both captions keep their earlier
                ' text.
                Dim firstZoneShown As Integer = 0
                If ControlMain.Zone1Lbl.Visible = True Then
                    firstZoneShown = 1 ' For Multizone only
                    PV1Lbl.Text = "Initial " & ControlMain.Zone1Lbl.Text & ":"
                ElseIf ControlMain.Zone2Lbl.Visible = True Then
                    firstZoneShown = 2
                    PV1Lbl.Text = "Initial " & ControlMain.Zone2Lbl.Text & ":"
                ElseIf ControlMain.Zone3Lbl.Visible = True Then
                    firstZoneShown = 3
                    PV1Lbl.Text = "Initial " & ControlMain.Zone3Lbl.Text & ":"
                ElseIf ControlMain.Zone4Lbl.Visible = True Then
                    firstZoneShown = 4
                    PV1Lbl.Text = "Initial " & ControlMain.Zone4Lbl.Text & ":"
                End If
                If ControlMain.Zone1Lbl.Visible = True And Not firstZoneShown = 1 Then
                    IPV2Lbl.Text = "Initial " & ControlMain.Zone1Lbl.Text & ":"
                ElseIf ControlMain.Zone2Lbl.Visible = True And Not firstZoneShown = 2 Then
                    IPV2Lbl.Text = "Initial " & ControlMain.Zone2Lbl.Text & ":"
                ElseIf ControlMain.Zone3Lbl.Visible = True And Not firstZoneShown = 3 Then
                    IPV2Lbl.Text = "Initial " & ControlMain.Zone3Lbl.Text & ":"
                ElseIf ControlMain.Zone4Lbl.Visible = True And Not firstZoneShown = 4 Then
                    IPV2Lbl.Text = "Initial " & ControlMain.Zone4Lbl.Text & ":"
                End If

                ' With ReportCkBx set, SavePDFFlag is set before PerformClick, so it is already in
                ' place when the click is raised. Otherwise the flag is cleared. Save As PDF is still
                ' greyed here: the PDF is written by the chart timer's click (ReportGoFlag) once the
                ' report is shown.
                If ReportSettingsTemp.ReportCkBx = True Then
                    MainStartup.SavePDFFlag = True
                    PDFBtn.PerformClick()
                Else
                    MainStartup.SavePDFFlag = False
                End If

                ' ChangeFlag is consumed here: it is reset, so later reports show No Change until
                ' something sets it again. Either branch overwrites the ProfileDate text assigned
                ' earlier.
                If ControlMain.ChangeFlag = True Then
                    RecipeModLbl.Text = "Recipe Modified Since Last Run"
                    RecipeModLbl.BackColor = Color.LightYellow
                    ControlMain.ChangeFlag = False
                Else
                    RecipeModLbl.Text = "No Change"
                    RecipeModLbl.BackColor = Color.WhiteSmoke
                End If

            Else
                ' Closing from inside Load ends the form before it is ever shown.
                MessageBox.Show("Before a Report can be viewed it must be configured. Please select the Configure Report Menu and configure the Report first!")
                Me.Close()
            End If

        Catch ex As Exception

            ' Any exception ends the load with a message. Labels not yet reached keep their designer or
            ' partly set text.
            MessageBox.Show("Report Load Failure! " & ex.Message)
            Exit Sub

        End Try


    End Sub

    ''' <summary>
    ''' Save As PDF is greyed until the report is on screen, where its texts have their places.
    ''' </summary>
    Private Sub Report_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        PDFBtn.Enabled = True
    End Sub

    ''' <summary>
    ''' Save As PDF: the report's shown texts at their places on one page. The report opened at a
    ''' profile's end (ReportFlag, with automatic saving on) goes to the report folder of the
    ''' settings, ProcessView\Reports when none is set; otherwise the save dialog asks for the file.
    ''' </summary>
    Private Sub PDFBtn_Click(sender As Object, e As EventArgs) Handles PDFBtn.Click
        Try
            Dim SaveFilePath As String = "Report_" & SetupInfoTemp.WelvimexName & "_" & Date.Now.ToString("yyyyMMdd_HHmmss") & ".pdf"
            If ReportSettingsTemp.ReportCkBx AndAlso ControlMain.ReportFlag Then
                Dim ReportPath As String = ReportSettingsTemp.PDFReportFolder
                If String.IsNullOrEmpty(ReportPath) Then ReportPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Reports")
                Directory.CreateDirectory(ReportPath)
                SaveFilePath = Path.Combine(ReportPath, SaveFilePath)
                ControlMain.ReportFlag = False
            Else
                SaveFD.Filter = "PDF Files (*.pdf)|*.pdf"
                SaveFD.FileName = SaveFilePath
                If SaveFD.ShowDialog() <> DialogResult.OK Then Return
                SaveFilePath = SaveFD.FileName
            End If

            Dim page As New XYChart(ClientSize.Width, ClientSize.Height)
            page.setPlotArea(-1, -1, 0, 0)
            Dim parents As New Stack(Of Control)({Me})
            Do While parents.Count > 0
                For Each item As Control In parents.Pop().Controls
                    If item.Visible AndAlso (TypeOf item Is Label OrElse TypeOf item Is TextBoxBase) Then
                        Dim at As Point = PointToClient(item.PointToScreen(Point.Empty))
                        page.addText(at.X, at.Y, item.Text, "Arial", item.Font.SizeInPoints)
                    End If
                    parents.Push(item)
                Next
            Loop
            page.makeChart(SaveFilePath)
        Catch ex As Exception
            MessageBox.Show("PDF error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Exit button. Stores the six parameter values and the added notes in the report settings,
    ''' writes ReportSettings&lt;WelvimexNumber&gt;.XML to the settings folder, shows success or failure,
    ''' and closes. The label texts are saved whether or not the labels were shown.
    ''' </summary>
    Private Sub ExitBtn_Click(sender As Object, e As EventArgs) Handles ExitBtn.Click

        'Saving all the data and closing the settings from to exit
        ReportSettingsTemp.GIBLbl1 = RUserLbl1.Text
        ReportSettingsTemp.GIBLbl12 = RUserLbl2.Text
        ReportSettingsTemp.GIBLbl13 = RUserLbl3.Text
        ReportSettingsTemp.GIBLbl14 = RUserLbl4.Text
        ReportSettingsTemp.GIBLbl10 = RUserLbl5.Text
        ReportSettingsTemp.GIBLbl8 = RUserLbl0.Text
        ReportSettingsTemp.GIBLbl17 = UserNotes2TxBX.Text

        ' This is the same name Report_Load reads, so the next report loads these entries.
        ReportFile = "ReportSettings" & SetupInfoTemp.WelvimexNumber & ".XML"

        ' SaveXML's Boolean result only chooses the message; the form closes after either one.
        If File1.SaveXML(Path.Combine(folderPath, ReportFile), ReportSettingsTemp, GetType(ReportMgr)) = True Then
            MessageBox.Show("User Inputs Saved!")
        Else
            MessageBox.Show("User Inputs Save Error!")
        End If

        Me.Close()
        ' The designer never adds these dialogs to the components container, so disposing the form
        ' does not reach them; they are disposed explicitly after Close.
        PrintDialog1.Dispose()
        PrintPreviewDialog1.Dispose()
        PageSetupDialog1.Dispose()
        SaveFD.Dispose()


    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As System.Object,
                                          ByVal e As System.Drawing.Printing.PrintEventArgs) _
                                          Handles PrintDocument1.BeginPrint
        ' Each print run starts again at the first page
        CurPage = 1
    End Sub

    ''' <summary>
    ''' Called by PrintDocument1 once per page. CurPage selects the content: 1 is the captured form,
    ''' 2 the step statistics for the first process value, 3 those for the second. Setting
    ''' HasMorePages to True asks for another call; leaving it False ends the document.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object,
                                         ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
                                         Handles PrintDocument1.PrintPage

        Dim printFont As New Font("Arial", 18, FontStyle.Regular)
        Dim printFont2 As New Font("Arial", 10, FontStyle.Bold)
        Dim boldFont As New Font("Arial", 10, FontStyle.Bold)
        Dim tinyFont As New Font("Arial", 8, FontStyle.Bold)

        Dim p1 As New Pen(Color.Black, 1)

        ' Coordinates are in the page's default units, starting at the top-left. yIncrement2 is
        ' the row pitch, and each cell box is drawn 3 units left of and 4 above its text position.
        Dim xpos As Integer = 0
        Dim ypos As Integer = 0

        Dim xIncrement As Integer = 60
        Dim yIncrement As Integer = 25

        Dim yIncrement2 As Integer = 25

        Dim xIncrementFine As Integer = 60
        Dim xIncrementFine2 As Integer = 3
        Dim yIncrementFine As Integer = 4


        Dim rectF1 As System.Drawing.Rectangle

        Try
        Select Case CurPage

            Case 1

                ' Draws the capture made by the Print button at the top-left of the page. If Print
                ' has not run first, bitmap is Nothing and DrawImage throws.
                e.Graphics.DrawImage(bitmap, 0, 0)

                ' Returns the form and group box to WhiteSmoke after the Print button turned them
                ' white for the capture.
                BackColor = Color.WhiteSmoke
                RecipeGpBx.BackColor = Color.WhiteSmoke

                Me.Refresh()

                CurPage += 1

                ' A second page follows only with SummaryDataCkBx. Otherwise the case ends with
                ' HasMorePages False and the document is one page.
                If ReportSettingsTemp.SummaryDataCkBx = True Then
                    e.HasMorePages = True
                    Return
                End If

            Case 2

                ' With no step rows, the page returns without setting HasMorePages, so the
                ' document ends with this page blank.
                If ControlMain.SummaryStepData.Rows.Count > 0 Then
                    xpos = 45

                    ' Traced from ypos 0: the title is at 50, the seven legend lines at 100 to
                    ' 250, the column headings at TempY 300, and the first data row at 325, each
                    ' further row 25 lower.
                    ypos = ypos + yIncrement2 + yIncrement2
                    e.Graphics.DrawString(ControlMain.PV1Title & " Individual Step Statistics", printFont, Brushes.Black, xpos, ypos)

                    xpos = 45

                    ypos = ypos + yIncrement2 + yIncrement2
                    e.Graphics.DrawString("SP = Setpoint, " & ControlMain.PV1Title & " " & ControlMain.ProfileUnits1, boldFont, Brushes.Black, xpos, ypos)

                    xpos = 45

                    ypos = ypos + yIncrement2
                    e.Graphics.DrawString("PV = Process Value, " & ControlMain.PV1Title & " " & ControlMain.ProfileUnits1, boldFont, Brushes.Black, xpos, ypos)

                    xpos = 45

                    ypos = ypos + yIncrement2
                    e.Graphics.DrawString("ERR = PV - CUR SP (Process Error)", boldFont, Brushes.Black, xpos, ypos)

                    xpos = 45

                    ypos = ypos + yIncrement2
                    e.Graphics.DrawString("Tol = Tolerance (Low, High)", boldFont, Brushes.Black, xpos, ypos)

                    xpos = 45

                    ypos = ypos + yIncrement2
                    e.Graphics.DrawString("Duration = Step time, minutes", boldFont, Brushes.Black, xpos, ypos)

                    xpos = 45

                    ypos = ypos + yIncrement2
                    e.Graphics.DrawString("n = number of data points", boldFont, Brushes.Black, xpos, ypos)

                    xpos = 45

                    ypos = ypos + yIncrement2
                    e.Graphics.DrawString("STD = Standard Deviation", boldFont, Brushes.Black, xpos, ypos)

                    Dim TempY As Integer = 0

                    xpos = 45

                    TempY = ypos + yIncrement2 + yIncrement2
                    ypos = TempY
                    e.Graphics.DrawString("Step", tinyFont, Brushes.Black, xpos, ypos)

                    xpos = 45

                    ypos = ypos + yIncrement2
                    ' Each column is drawn as one pass down all the step rows; then xpos moves
                    ' right and ypos returns to TempY. Step boxes are 40 wide, Type boxes 85 and
                    ' all others 60, so the headings land at x 45, 85, 170, 230, 290 and so on up
                    ' to 890 for n.
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0}",
                                      ControlMain.SummaryStepData.Rows(I).Item("StepNumber")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle((xpos - xIncrementFine2), ypos - yIncrementFine, xIncrement - 20, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine - 20

                    ypos = TempY
                    e.Graphics.DrawString("  Type", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        ' N2 only applies when StepType holds a number; a text value prints
                        ' unchanged.
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                      ControlMain.SummaryStepData.Rows(I).Item("StepType")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle((xpos - xIncrementFine2), ypos - yIncrementFine, xIncrement + 25, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine + 25
                    ypos = TempY
                    e.Graphics.DrawString(" TGT SP", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                     ControlMain.SummaryStepData.Rows(I).Item("TargetSP")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("TOL LOW", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        ' The low limit prints as TargetSP plus TolLow, so the offset carries its
                        ' own sign: TargetSP 100 with TolLow -5 prints 95.00.
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                     ControlMain.SummaryStepData.Rows(I).Item("TargetSP") + ControlMain.SummaryStepData.Rows(I).Item("TolLow")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("TOL HI", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        ' The high limit is built the same way: TargetSP 100 with TolHigh 5 prints
                        ' 105.00.
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                        ControlMain.SummaryStepData.Rows(I).Item("TargetSP") + ControlMain.SummaryStepData.Rows(I).Item("TolHigh")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("Duration", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        ' EndTime minus StartTime must yield a TimeSpan. A step of 90 seconds
                        ' prints as 1.50 minutes.
                        StepTotMins = CType((ControlMain.SummaryStepData.Rows(I)("EndTime") -
                                        ControlMain.SummaryStepData.Rows(I)("StartTime")), TimeSpan)
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                     StepTotMins.TotalMinutes), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("PV MIN", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                     ControlMain.SummaryStepData.Rows(I).Item("MinPVOuter")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("PV MAX", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                     ControlMain.SummaryStepData.Rows(I).Item("MaxPVOuter")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("PV AVG", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                     ControlMain.SummaryStepData.Rows(I).Item("PVAvg")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("PV STD", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                     ControlMain.SummaryStepData.Rows(I).Item("PVStdDev")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("MIN ERR", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                     ControlMain.SummaryStepData.Rows(I).Item("StepMinError")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("MAX ERR", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                     ControlMain.SummaryStepData.Rows(I).Item("StepMaxError")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("AVG ERR", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                     ControlMain.SummaryStepData.Rows(I).Item("StepAvgError")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("STD ERR", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                     ControlMain.SummaryStepData.Rows(I).Item("StepStdError")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("  n", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0}",
                                     ControlMain.SummaryStepData.Rows(I).Item("StepDataPts")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle((xpos - xIncrementFine2), ypos - yIncrementFine, xIncrement - 20, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    ' The filename footer is at y 550, or on the line below the last row when
                    ' the rows reach it. Rows sit at 325 + 25 × I, so the ninth row (I = 8) is at
                    ' 525 and the footer stays at 550; with twelve rows it moves to 625.
                    xpos = 25
                    ypos = Math.Max(550, ypos)
                    e.Graphics.DrawString("Data Log Filename: " & Path.GetFileNameWithoutExtension(ControlMain.DataLogFile), printFont2, Brushes.Black, xpos, ypos)

                    ' A page for the second value is requested in three cases: the second zone
                    ' button is YES without cascade; it is YES with cascade and the third is also
                    ' YES; or the main form shows ZoneValue2. Page 3 still draws only when
                    ' PV2Number is positive.
                    If (SetupInfoTemp.ZoneButton2 = "YES" And Not ControlMain.Cascade1Used) Or
                                     (SetupInfoTemp.ZoneButton2 = "YES" And ControlMain.Cascade1Used And SetupInfoTemp.ZoneButton3 = "YES") Or
                                      ControlMain.ZoneValue2.Visible Then

                        CurPage += 1
                        e.HasMorePages = True
                        Return
                    Else
                        e.HasMorePages = False
                        Return

                    End If

                Else
                    Return
                End If
            Case 3
                ' Needs step rows and a PV2Number above zero; Report_Load sets PV2Number to 2
                ' under its channel and TargetSPLbl2 test. Otherwise the document ends here.
                If ControlMain.SummaryStepData.Rows.Count > 0 And SetupInfoTemp.PV2Number > 0 Then
                    xpos = 45

                    ypos = ypos + yIncrement2 + yIncrement2
                    ' This page repeats page 2's layout and coordinates but reads the columns with
                    ' a 2 suffix (TargetSP2, TolLow2, MinPVOuter2 and so on).
                    e.Graphics.DrawString(ControlMain.PV2Title & " Individual Step Statistics", printFont, Brushes.Black, xpos, ypos)

                    xpos = 45

                    ypos = ypos + yIncrement2 + yIncrement2
                    e.Graphics.DrawString("SP = Setpoint, " & ControlMain.PV2Title & " " & ControlMain.ProfileUnits2, boldFont, Brushes.Black, xpos, ypos)

                    xpos = 45

                    ypos = ypos + yIncrement2
                    e.Graphics.DrawString("PV = Process Value, " & ControlMain.PV2Title & " " & ControlMain.ProfileUnits2, boldFont, Brushes.Black, xpos, ypos)

                    xpos = 45

                    ypos = ypos + yIncrement2
                    e.Graphics.DrawString("ERR = PV - CUR SP (Process Error)", boldFont, Brushes.Black, xpos, ypos)

                    xpos = 45

                    ypos = ypos + yIncrement2
                    e.Graphics.DrawString("Tol = Tolerance (Low, High)", boldFont, Brushes.Black, xpos, ypos)

                    xpos = 45

                    ypos = ypos + yIncrement2
                    e.Graphics.DrawString("Duration = Step time, minutes", boldFont, Brushes.Black, xpos, ypos)

                    xpos = 45

                    ypos = ypos + yIncrement2
                    e.Graphics.DrawString("n = number of data points", boldFont, Brushes.Black, xpos, ypos)

                    xpos = 45

                    ypos = ypos + yIncrement2
                    e.Graphics.DrawString("STD = Standard Deviation", boldFont, Brushes.Black, xpos, ypos)

                    Dim TempY As Integer = 0

                    xpos = 45

                    TempY = ypos + yIncrement2 + yIncrement2
                    ypos = TempY
                    e.Graphics.DrawString("Step", tinyFont, Brushes.Black, xpos, ypos)

                    xpos = 45

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0}",
                                      ControlMain.SummaryStepData.Rows(I).Item("StepNumber")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle((xpos - xIncrementFine2), ypos - yIncrementFine, xIncrement - 20, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine - 20

                    ypos = TempY
                    e.Graphics.DrawString("  Type", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                      ControlMain.SummaryStepData.Rows(I).Item("StepType")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle((xpos - xIncrementFine2), ypos - yIncrementFine, xIncrement + 25, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine + 25
                    ypos = TempY
                    e.Graphics.DrawString(" TGT SP", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                     ControlMain.SummaryStepData.Rows(I).Item("TargetSP2")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("TOL LOW", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                     ControlMain.SummaryStepData.Rows(I).Item("TargetSP2") + ControlMain.SummaryStepData.Rows(I).Item("TolLow2")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("TOL HI", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                        ControlMain.SummaryStepData.Rows(I).Item("TargetSP2") + ControlMain.SummaryStepData.Rows(I).Item("TolHigh2")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("Duration", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        ' Duration and n use the same StartTime, EndTime and StepDataPts columns
                        ' as page 2, so they match that page row for row.
                        StepTotMins = CType((ControlMain.SummaryStepData.Rows(I)("EndTime") -
                                        ControlMain.SummaryStepData.Rows(I)("StartTime")), TimeSpan)
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                     StepTotMins.TotalMinutes), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("PV MIN", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                     ControlMain.SummaryStepData.Rows(I).Item("MinPVOuter2")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("PV MAX", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                     ControlMain.SummaryStepData.Rows(I).Item("MaxPVOuter2")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("PV AVG", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                     ControlMain.SummaryStepData.Rows(I).Item("PVAvg2")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("PV STD", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                     ControlMain.SummaryStepData.Rows(I).Item("PVStdDev2")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("MIN ERR", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                     ControlMain.SummaryStepData.Rows(I).Item("StepMinError2")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("MAX ERR", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                     ControlMain.SummaryStepData.Rows(I).Item("StepMaxError2")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("AVG ERR", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                     ControlMain.SummaryStepData.Rows(I).Item("StepAvgError2")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("STD ERR", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0:N2}",
                                     ControlMain.SummaryStepData.Rows(I).Item("StepStdError2")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle(xpos - xIncrementFine2, ypos - yIncrementFine, xIncrement, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = xpos + xIncrementFine
                    ypos = TempY
                    e.Graphics.DrawString("  n", tinyFont, Brushes.Black, xpos, ypos)

                    ypos = ypos + yIncrement2
                    For I As Integer = 0 To ControlMain.SummaryStepData.Rows.Count - 1
                        e.Graphics.DrawString(String.Format("{0}",
                                     ControlMain.SummaryStepData.Rows(I).Item("StepDataPts")), printFont2, Brushes.Black, xpos, ypos)
                        rectF1 = New Rectangle((xpos - xIncrementFine2), ypos - yIncrementFine, xIncrement - 20, yIncrement)
                        e.Graphics.DrawRectangle(p1, rectF1)
                        ypos = ypos + yIncrement2
                    Next

                    xpos = 25
                    ypos = Math.Max(550, ypos)
                    e.Graphics.DrawString("Data Log Filename: " & Path.GetFileNameWithoutExtension(ControlMain.DataLogFile), printFont2, Brushes.Black, xpos, ypos)

                    ' Same zone test as on page 2.
                    If (SetupInfoTemp.ZoneButton2 = "YES" And Not ControlMain.Cascade1Used) Or
                                     (SetupInfoTemp.ZoneButton2 = "YES" And ControlMain.Cascade1Used And SetupInfoTemp.ZoneButton3 = "YES") Or
                                      ControlMain.ZoneValue2.Visible Then

                        CurPage += 1
                        e.HasMorePages = False
                        Return
                    Else
                        e.HasMorePages = False
                        Return

                    End If

                Else
                    e.HasMorePages = False
                    Return

                End If

        End Select
        Finally
            printFont.Dispose()
            printFont2.Dispose()
            boldFont.Dispose()
            tinyFont.Dispose()
            p1.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Print button. Whitens the form and captures it into bitmap. With summary data, it only
    ''' records the main chart's settings in MainStartup. Without it, it hides the buttons and opens
    ''' a landscape print preview of PrintDocument1. Errors from these steps are shown in a message
    ''' box.
    ''' </summary>
    Private Sub PrintBtn_Click(sender As Object, e As EventArgs) Handles PrintBtn.Click

        Try

            ' ControlMain.PrintReportGraph is set to match SummaryDataCkBx before anything else
            ' runs.
            If ReportSettingsTemp.SummaryDataCkBx = True Then
                ControlMain.PrintReportGraph = True
            Else : ControlMain.PrintReportGraph = False
            End If

            ' The form, both rich text boxes and the group box turn white, and the form repaints
            ' before the capture. PrintPage page 1 restores the form and group box colours.
            BackColor = Color.White
            UserNotes2TxBX.BackColor = Color.White
            DigitalSigTxBx.BackColor = Color.White
            RecipeGpBx.BackColor = Color.White
            Me.Refresh()

            ' The panel is never added to the form. It supplies a Graphics for creating the bitmap
            ' and, through its Location of 0,0, the client origin for the screen copy.
            Dim ctlLeft As New System.Windows.Forms.Panel
            Dim g As System.Drawing.Graphics
            Dim r As System.Drawing.Size

            ' Create a graphic object for our image control.
            g = ctlLeft.CreateGraphics()
            ' And one for the bitmap
            r = Me.ClientSize
            ' The bitmap is 10 narrower and 80 shorter than the client area; at the designer size
            ' of 915 × 846 it is 905 × 766.
            If bitmap IsNot Nothing Then bitmap.Dispose()
            bitmap = New System.Drawing.Bitmap((r.Width - 10), (r.Height - 80), g)
            g.Dispose()

            ' Create a graphic object for the bitmap 
            g = System.Drawing.Graphics.FromImage(bitmap)

            ' Taken with summary data and a data log name other than the literal FileNameLbl. This
            ' branch only records print settings in MainStartup; it neither copies the screen nor
            ' opens the preview.
            If ReportSettingsTemp.SummaryDataCkBx = True And (ControlMain.DataLogFile <> "FileNameLbl") Then

                Dim FName As String = ViewData.FileLbl.Text

                Try

                    ' Save Values for Print Flag
                    MainStartup.PrintFlag = True
                    MainStartup.PDFFlag = False
                    MainStartup.ViewGraphFlag = False
                    ' ChartManager is read with ?., so if it is Nothing each axis value comes back
                    ' as Nothing and is stored as the target's default. The right-axis test then
                    ' counts as False, leaving YAxisName2 empty.
                    MainStartup.YAxisName = ControlMain.ChartManager?.GetLeftAxisTitle()

                    If ControlMain.ChartManager?.IsRightAxisEnabled() Then
                        MainStartup.YAxisName2 = ControlMain.ChartManager?.GetRightAxisTitle()
                    Else
                        MainStartup.YAxisName2 = ""
                    End If

                    MainStartup.YaxisScaleHigh = ControlMain.ChartManager?.GetLeftAxisMax()
                    MainStartup.YaxisScaleLow = ControlMain.ChartManager?.GetLeftAxisMin()

                    ' With no profile selected, an empty profile name is stored.
                    MainStartup.ProfileName = Convert.ToString(ControlMain.ProfileCmBx.SelectedItem)
                    MainStartup.DataFileNameTemp = ControlMain.DataLogFile

                    MainStartup.Y1ScaleMax = ControlMain.ChartManager?.GetLeftAxisMax()
                    MainStartup.Y1ScaleMin = ControlMain.ChartManager?.GetLeftAxisMin()
                    MainStartup.Y2ScaleMax = ControlMain.ChartManager?.GetRightAxisMax()
                    MainStartup.Y2ScaleMin = ControlMain.ChartManager?.GetRightAxisMin()

                    Try
                        ' Clearing TopMost lets other windows appear above the report; any failure
                        ' here is ignored.
                        TopMost = False
                        MainStartup.ControlMainNum = ControlMain.Name
                    Catch ex As Exception
                        Exit Try
                    End Try

                    Exit Try

                Catch ex As Exception

                End Try

            Else

                ' The buttons are hidden during the screen copy and the preview, and shown again
                ' after ShowDialog returns.
                ExitBtn.Visible = False
                PrintBtn.Visible = False
                PDFBtn.Visible = False

                ' CopyFromScreen takes the on-screen pixels at the form's client origin, so
                ' anything covering the form at that moment is captured too. The copy requests r,
                ' the full client size, but drawing into the smaller bitmap keeps only its own
                ' area.
                Dim formScreenPoint As Point = Me.PointToScreen(ctlLeft.Location)
                g.CopyFromScreen(
                             formScreenPoint.X,
                             formScreenPoint.Y,
                             0, 0,
                             r)

                ' The preview opens at 100 % zoom in landscape. Printing from it raises
                ' BeginPrint, which resets CurPage, and then PrintPage for each page.
                PrintPreviewDialog1.Document = PrintDocument1
                PrintPreviewDialog1.PrintPreviewControl.Zoom = 1.0

                ' Sets print orientation
                PrintPreviewDialog1.Document.DefaultPageSettings.Landscape = True
                PrintPreviewDialog1.ShowDialog()


                ExitBtn.Visible = True
                PrintBtn.Visible = True
                PDFBtn.Visible = True

            End If
            g.Dispose()
            ctlLeft.Dispose()
        Catch ex As Exception
            ' Errors from the capture or the preview are reported with their message; errors in
            ' the summary branch were already swallowed by its own Catch.
            ExitBtn.Visible = True
            PrintBtn.Visible = True
            PDFBtn.Visible = True
            MessageBox.Show("Report Print Failure! " & ex.Message)
        End Try
    End Sub

End Class
