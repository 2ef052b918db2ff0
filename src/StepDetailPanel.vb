''' <summary>
''' Panel that edits one row of the bound profile table at a time. The calls go in order: construct,
''' BindProfile, then LoadStep(index). Every control is created in BuildControls. Layout methods
''' show only the groups the row's StepType uses. The change and Validated handlers write straight
''' into that row and raise StepDataChanged.
''' </summary>
Public Class StepDetailPanel
    Inherits Panel

    ' =====================================================================
    ' Everything is built in code
    ' No .Designer.vb, no .resx, no embedded resources
    ' =====================================================================

#Region " Color Palette — Clean group colors "

    ' Group header colors
    Private Shared ReadOnly PanelGreen As Color = Color.FromArgb(39, 174, 96)
    Private Shared ReadOnly PanelBlue As Color = Color.FromArgb(59, 130, 246)
    Private Shared ReadOnly PanelOrange As Color = Color.FromArgb(230, 126, 34)
    Private Shared ReadOnly PanelPurple As Color = Color.Purple

#End Region

#Region " Events "
    ''' <summary>
    ''' Payload of StepDataChanged: the zero-based row index, the column written, and the values
    ''' before and after. OldValue is the raw cell value from TrySet, so it can be DBNull. For a
    ''' step-type change it is the text read by GetStr.
    ''' </summary>
    Public Class StepChangedEventArgs
        Inherits EventArgs
        Public Property StepIndex As Integer
        Public Property ColumnName As String
        Public Property OldValue As Object
        Public Property NewValue As Object
        Public Sub New(ByVal idx As Integer, ByVal col As String, ByVal oldVal As Object, ByVal newVal As Object)
            StepIndex = idx : ColumnName = col : OldValue = oldVal : NewValue = newVal
        End Sub
    End Class
    ''' <summary>
    ''' Raised only after a cell is actually written. It is not raised when the column is missing,
    ''' when the string forms of the old and new values match, or when the assignment throws.
    ''' </summary>
    Public Event StepDataChanged As EventHandler(Of StepChangedEventArgs)
#End Region

#Region " Private Fields "

    ''' <summary>
    ''' Rows of this table are the steps. Handlers assign into its DataRow objects directly, and
    ''' LoadStep reads from it.
    ''' </summary>
    Private _tempProfile As DataTable
    Private _setupInfo As SetupInfo
    Private _controlMain As Main1
    ''' <summary>
    ''' -1 means no step is loaded. Every change handler returns early while it is negative. Only
    ''' LoadStep sets it to a real row index.
    ''' </summary>
    Private _currentStepIndex As Integer = -1
    ''' <summary>
    ''' True while LoadStep or a step-type relayout fills controls. Handlers then ignore the
    ''' SelectedIndexChanged events those fills raise, so loaded values are not written back as
    ''' edits.
    ''' </summary>
    Private _isLoading As Boolean = False
    ''' <summary>
    ''' Zero-based loop indices in ascending order. DetectActiveLoops refills it on each BindProfile
    ''' and never leaves it empty. Until the first bind it is empty, so no loop group is placed.
    ''' </summary>
    Private _activeLoops As New List(Of Integer)
    ''' <summary>
    ''' Upper bound 3 gives four entries, one per loop. This array and the name arrays below must be
    ''' filled by ResolveConfiguredNames before BuildControls reads them for titles and labels.
    ''' </summary>
    Private _loopNames(3) As String
    Private _loopUnits(3) As String
    Private _waitNames(3) As String
    Private _endNames(3) As String
    ''' <summary>
    ''' Upper bound 7 gives eight entries, one per event output.
    ''' </summary>
    Private _eventNames(7) As String
    ''' <summary>
    ''' Multiplies every coordinate, size and font passed through S and SF. Setting the property
    ''' alone moves nothing, because values are applied only when controls are built. RebuildScaled
    ''' handles that.
    ''' </summary>
    Private _ScaleFactor As Single = 1.0F
    Public Property ScaleFactor As Single
        Get
            Return Me._ScaleFactor
        End Get
        Set(value As Single)
            Me._ScaleFactor = value
        End Set
    End Property

    ' Scaling helper methods
    Private Function S(ByVal v As Integer) As Integer
        ' CInt rounds half to even. At scale 1.25, 25 becomes 31 (31.25), and 10 becomes 12 (12.5
        ' rounds down to the even 12).
        Return CInt(v * ScaleFactor)
    End Function

    Private Function S(ByVal v As Single) As Single
        Return v * ScaleFactor
    End Function

    ''' <summary>
    ''' Font scaling - rounds to 0.5 increments to stay aligned with WinForms designer fonts
    ''' </summary>
    Private Function SF(ByVal baseSize As Single) As Single
        ' Rounds to the nearest half point. At scale 1.25, 9 pt gives 11.25; doubled that is 22.5,
        ' rounded away from zero 23, halved 11.5 pt.
        Return CSng(Math.Round(baseSize * ScaleFactor * 2, MidpointRounding.AwayFromZero) / 2)
    End Function

    ' Public method to rebuild with new scale
    Public Sub RebuildScaled(ByVal scale As Single)
        ' BuildControls throws away and recreates every child control, so all shown values are
        ' lost. The step is reloaded afterwards to rerun layout and refill the fields. Names and
        ' active loops keep their existing values.
        Me.ScaleFactor = scale
        Dim wasLocked As Boolean = StepTypeCmboBx IsNot Nothing AndAlso Not StepTypeCmboBx.Enabled
        BuildControls()
        If wasLocked Then SetLocked(True)

        ' Restore current step if any
        If _currentStepIndex >= 0 AndAlso _tempProfile IsNot Nothing Then
            LoadStep(_currentStepIndex)
        End If
    End Sub

    ' --- Control references ---
    Private CurrentStepLbl As Label
    ''' <summary>
    ''' AutoScroll container for the header row and every group panel. All group positions below are
    ''' relative to it.
    ''' </summary>
    Private ScrollPanel As Panel
    ''' <summary>
    ''' Sits on this panel rather than in ScrollPanel, docked to the top. Dbg writes every message
    ''' into it; it stays hidden.
    ''' </summary>
    Private DebugLbl As Label

    ' Step Type
    Private StepTypeLabel As Label, StepTypeCmboBx As ComboBox, SepLine As Label

    ' === GROUP BOXES ===
    Private TimeGrpBx As RoundedPanel
    Private HoursLabel As Label, HourTxBx As TextBox
    Private MinutesLabel As Label, MinTxBx As TextBox
    Private SecondsLabel As Label, SecTxBx As TextBox

    ''' <summary>
    ''' Per-loop arrays indexed 0 to 3. Each control's Tag holds that same index, so the shared
    ''' handlers know which numbered column (index + 1) to write.
    ''' </summary>
    Private LoopGrpBx(3) As RoundedPanel
    Private SPLabels(3) As Label, SPTxBx(3) As TextBox
    Private SPUnitLabels(3) As Label
    Private RateLabels(3) As Label, RateTxBx(3) As TextBox
    Private GSEnableLabels(3) As Label, GSEnableCmboBx(3) As ComboBox

    Private JumpGrpBx As RoundedPanel
    Private JumpStepTxBx As TextBox, JumpCountTxBx As TextBox, JumpProfileTxBx As TextBox

    Private EndGrpBx As RoundedPanel
    Private EndLoopLabels(3) As Label, EndActionLabels(3) As Label, EndCmboBx(3) As ComboBox

    Private WaitForGrpBx As RoundedPanel
    Private WaitLabels(3) As Label, WaitCondCmboBx(3) As ComboBox
    Private WaitValueLabels(3) As Label, WaitValueTxBx(3) As TextBox

    Private EventOutGrpBx As RoundedPanel
    Private EventOutLabels(7) As Label, EventOutCmboBx(7) As ComboBox

    ''' <summary>
    ''' Unscaled title-bar height. CreateStyledPanel uses it for the bar, and PlaceLoopGroups adds
    ''' it to the loop panel height. Both scale it at the point of use.
    ''' </summary>
    Private Const TBarH As Integer = 25
#End Region


#Region " Constructors "

    ' Parameterless constructor — used by WinForms Designer
    Public Sub New()
        ' Runs with no SetupInfo, so every name resolves to its default before the controls are
        ' built.
        Dock = DockStyle.Fill
        BackColor = Color.FromArgb(240, 240, 240)
        ' DebugLbl does not exist yet, so Dbg drops this message.
        Dbg("=== DESIGNER CONSTRUCTOR CALLED (design mode) ===")
        ResolveConfiguredNames()
        BuildControls()
    End Sub

    ' Runtime constructor — called from Main1
    Public Sub New(ByVal setupInfo As SetupInfo, ByVal controlMain As Main1)
        ' Me.New() has already built the controls once with default names. The setup is stored,
        ' names are resolved again, and the controls are rebuilt so titles and labels use the
        ' configured names.
        Me.New()
        _setupInfo = setupInfo
        _controlMain = controlMain
        Dbg("Runtime constructor called. SetupInfo=" & If(setupInfo IsNot Nothing, "OK", "NULL") & " ControlMain=" & If(controlMain IsNot Nothing, "OK", "NULL"))
        ResolveConfiguredNames()       ' user-configured names take priority
        BuildControls()
        Dbg("Constructor done. LoopNames: " & String.Join(", ", _loopNames))
    End Sub

    ' Empty stub, nothing to initialize
    Private Sub InitializeComponent()
    End Sub

    ''' <summary>
    ''' Any exception from the label is swallowed, and calls made before the label exists do
    ''' nothing.
    ''' </summary>
    Private Sub Dbg(ByVal msg As String)
        Try
            If DebugLbl IsNot Nothing Then DebugLbl.Text = msg
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Reads user-configured names from SetupInfo (PV names, units, digital input names,
    ''' event names) and populates the name/unit arrays. Must be called BEFORE BuildControls().
    ''' </summary>
    Private Sub ResolveConfiguredNames()
        ' === Control Loop Names (from Setup "PV Name" / "Setpoint Label") ===
        If _setupInfo IsNot Nothing Then
            ' SafeStr substitutes the default for Nothing or empty text. Whitespace-only names are
            ' kept as they are.
            _loopNames(0) = SafeStr(CStr(_setupInfo.PV1Name), "Control Loop 1")
            _loopNames(1) = SafeStr(CStr(_setupInfo.PV2Name), "Control Loop 2")
            _loopNames(2) = SafeStr(CStr(_setupInfo.PV3Name), "Control Loop 3")
            _loopNames(3) = SafeStr(CStr(_setupInfo.PV4Name), "Control Loop 4")
        Else
            _loopNames(0) = "Control Loop 1"
            _loopNames(1) = "Control Loop 2"
            _loopNames(2) = "Control Loop 3"
            _loopNames(3) = "Control Loop 4"
        End If
        ' Append "Control" if name doesn't already contain Control or Loop
        For i As Integer = 0 To 3
            ' Case-insensitive check. "Temperature" becomes "Temperature Control", while "Chamber
            ' Loop" and the defaults already contain a keyword and stay unchanged.
            If Not _loopNames(i).ToLower().Contains("control") AndAlso Not _loopNames(i).ToLower().Contains("loop") Then
                _loopNames(i) &= " Control"
            End If
        Next

        ' === Loop Units (from Setup "Unit Label") ===
        If _setupInfo IsNot Nothing Then
            ' Shown to the right of each loop's set-point box.
            _loopUnits(0) = SafeStr(CStr(_setupInfo.LoopUnits1), "Process Units")
            _loopUnits(1) = SafeStr(CStr(_setupInfo.LoopUnits2), "Process Units")
            _loopUnits(2) = SafeStr(CStr(_setupInfo.LoopUnits3), "Process Units")
            _loopUnits(3) = SafeStr(CStr(_setupInfo.LoopUnits4), "Process Units")
        Else
            For i As Integer = 0 To 3 : _loopUnits(i) = "Process Units" : Next
        End If

        ' === Wait For Names (from Setup Outputs "Digital Input Text Box") ===
        If _setupInfo IsNot Nothing Then
            ' Become the bold column headings of the Event Inputs group.
            _waitNames(0) = SafeStr(CStr(_setupInfo.DigitalInTxBx1), "Input 1")
            _waitNames(1) = SafeStr(CStr(_setupInfo.DigitalInTxBx2), "Input 2")
            _waitNames(2) = SafeStr(CStr(_setupInfo.DigitalInTxBx3), "Input 3")
            _waitNames(3) = SafeStr(CStr(_setupInfo.DigitalInTxBx4), "Input 4")
        Else
            For i As Integer = 0 To 3 : _waitNames(i) = "Input " & (i + 1).ToString() : Next
        End If

        ' === End Action Loop Names (follow control loop names) ===
        If _setupInfo IsNot Nothing Then
            ' Uses the raw PV names without the " Control" suffix added above, with "Loop n" as
            ' the default. These head the End Actions columns.
            _endNames(0) = SafeStr(CStr(_setupInfo.PV1Name), "Loop 1")
            _endNames(1) = SafeStr(CStr(_setupInfo.PV2Name), "Loop 2")
            _endNames(2) = SafeStr(CStr(_setupInfo.PV3Name), "Loop 3")
            _endNames(3) = SafeStr(CStr(_setupInfo.PV4Name), "Loop 4")
        Else
            For i As Integer = 0 To 3 : _endNames(i) = "Loop " & (i + 1).ToString() : Next
        End If

        ' === Event Output Names (from Setup Outputs "Event Text 1-8") ===
        ' Defaults first, then override with non-empty user values
        For i As Integer = 0 To 7 : _eventNames(i) = "Event " & (i + 1).ToString() : Next
        ' If reading any EventText property throws, overrides already applied stay, and the rest
        ' keep their "Event n" defaults.
        Try
            If _setupInfo IsNot Nothing Then
                If Not String.IsNullOrEmpty(CStr(_setupInfo.EventText1)) Then _eventNames(0) = CStr(_setupInfo.EventText1)
                If Not String.IsNullOrEmpty(CStr(_setupInfo.EventText2)) Then _eventNames(1) = CStr(_setupInfo.EventText2)
                If Not String.IsNullOrEmpty(CStr(_setupInfo.EventText3)) Then _eventNames(2) = CStr(_setupInfo.EventText3)
                If Not String.IsNullOrEmpty(CStr(_setupInfo.EventText4)) Then _eventNames(3) = CStr(_setupInfo.EventText4)
                If Not String.IsNullOrEmpty(CStr(_setupInfo.EventText5)) Then _eventNames(4) = CStr(_setupInfo.EventText5)
                If Not String.IsNullOrEmpty(CStr(_setupInfo.EventText6)) Then _eventNames(5) = CStr(_setupInfo.EventText6)
                If Not String.IsNullOrEmpty(CStr(_setupInfo.EventText7)) Then _eventNames(6) = CStr(_setupInfo.EventText7)
                If Not String.IsNullOrEmpty(CStr(_setupInfo.EventText8)) Then _eventNames(7) = CStr(_setupInfo.EventText8)
            End If
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Treats Nothing and "" alike and returns the fallback for both.
    ''' </summary>
    Private Function SafeStr(ByVal val As String, ByVal fallback As String) As String
        Return If(String.IsNullOrEmpty(val), fallback, val)
    End Function

#End Region



#Region " Style Helper — Theme palette colors "

    ''' <summary>Creates a themed RoundedPanel with theme border/bg colors.</summary>
    Private Function CreateStyledPanel(ByVal titleText As String, ByVal titleBarColor As Color,
            Optional ByVal iconType As RoundedPanel.TitleIconType = RoundedPanel.TitleIconType.None) As RoundedPanel
        ' Every group panel starts hidden; LayoutForStepType alone decides which ones appear. The
        ' scaled top padding of 30 keeps content below the title bar. The icon shows only when an
        ' icon type other than None is passed.
        Return New RoundedPanel() With {
            .BackColor = Color.White,
            .CornerRadius = S(12),
            .BorderColor = Color.FromArgb(190, 190, 190),
            .BorderWidth = 1,
            .ShowTitleBar = True,
            .TitleText = titleText,
            .TitleBarColor = titleBarColor,
            .TitleBarHeight = S(TBarH),
            .TitleBarPadding = S(10),
            .TitleFont = New Font("Segoe UI", SF(10.0F), FontStyle.Bold),
            .TitleTextColor = Color.White,
            .TitleAlignment = ContentAlignment.MiddleLeft,
            .TitleIconColor = Color.White,
            .TitleIconSize = S(18),
            .TitleIconStyle = iconType,
            .ShowTitleIcon = (iconType <> RoundedPanel.TitleIconType.None),
            .TitleIcon = "None",
            .Padding = New Padding(S(5), S(30), S(5), S(8)),
            .ShowAccentBorder = False,
            .AccentBorderColor = Color.FromArgb(59, 130, 246),
            .AccentBorderPosition = RoundedPanel.AccentPosition.Left,
            .AccentBorderWidth = 4,
            .Collapsible = False,
            .CollapseButtonColor = Color.White,
            .ShowSparkline = False,
            .SparklineColor = Color.FromArgb(59, 130, 246),
            .SparklineFillColor = Color.FromArgb(40, 59, 130, 246),
            .SparklineFillEnabled = False,
            .SparklineHeight = S(24),
            .SparklineLineWidth = 1.5F,
            .SparklineMaxPoints = 30,
            .SparklinePositionMode = RoundedPanel.SparklinePosition.TitleBarRight,
            .SparklineRightMargin = S(TBarH),
            .SparklineWidth = S(80),
            .Visible = False
        }
    End Function

#End Region

#Region " BuildControls — Constructs everything in code "

    Private Sub BuildControls()
        ' Clearing first lets RebuildScaled call this again without the old children staying on
        ' the panel.
        Dim oldControls(Me.Controls.Count - 1) As Control
        Me.Controls.CopyTo(oldControls, 0)
        Me.Controls.Clear()
        For Each oldCtrl As Control In oldControls : oldCtrl.Dispose() : Next
        Me.SuspendLayout()

        ' === Scroll container ===
        Me.ScrollPanel = New Panel()
        ScrollPanel.Dock = DockStyle.Fill
        ScrollPanel.AutoScroll = True
        ScrollPanel.Padding = New Padding(S(6), S(2), S(6), S(6))

        ' === Debug label at top ===
        DebugLbl = New Label() With {
            .Text = "(debug info will appear here)",
            .Visible = False,
            .Font = New Font("Consolas", SF(7.5F)),
            .ForeColor = Color.Red,
            .BackColor = Color.FromArgb(255, 255, 220),
            .Dock = DockStyle.Top,
            .Height = S(20),
            .TextAlign = ContentAlignment.MiddleLeft
        }
        ' DebugLbl goes on this panel itself, not inside the scrolling area.
        Me.Controls.Add(DebugLbl)

        ' === Current Step header ===
        Me.CurrentStepLbl = New Label() With {
            .Text = "",
            .Font = New Font("Segoe UI", SF(13.0F), FontStyle.Bold),
            .ForeColor = Color.FromArgb(40, 60, 100),
            .Location = New Point(S(10), S(6)),
            .AutoSize = True
        }
        ScrollPanel.Controls.Add(Me.CurrentStepLbl)

        ' === Step Type row ===
        StepTypeLabel = New Label() With {
            .Text = "Type",
            .Font = New Font("Segoe UI", SF(9.0F), FontStyle.Bold),
            .Location = New Point(S(120), S(11)),
            .AutoSize = True
        }
        ScrollPanel.Controls.Add(StepTypeLabel)

        StepTypeCmboBx = New ComboBox() With {
            .DropDownStyle = ComboBoxStyle.DropDownList,
            .Font = New Font("Segoe UI", SF(9.0F)),
            .Location = New Point(S(158), S(8)),
            .Width = S(130)
        }
        ' These texts must equal the StepType column values exactly. LoadStep finds the item with
        ' FindStringExact, and LayoutForStepType and the time handlers match the same strings.
        StepTypeCmboBx.Items.AddRange(New Object() {
            "Ramp Time", "Ramp Rate", "Soak", "Instant Change", "Jump", "Wait For", "End"})
        AddHandler StepTypeCmboBx.SelectedIndexChanged, AddressOf StepTypeCmboBx_Changed
        ScrollPanel.Controls.Add(StepTypeCmboBx)

        ' === Separator ===
        SepLine = New Label() With {
            .Location = New Point(S(8), S(36)),
            .Size = New Size(S(700), 1),
            .BackColor = Color.FromArgb(180, 190, 210)
        }
        ScrollPanel.Controls.Add(SepLine)

        ' ================================================================
        ' === GROUP BOXES — Colored title bars, no fill box ===
        ' ================================================================

        ' --- TIME ---
        TimeGrpBx = CreateStyledPanel("Time", PanelGreen, RoundedPanel.TitleIconType.Clock)

        ' The three time boxes share TimeField_Validated, which rewrites all three columns
        ' whenever any one of them loses focus. MaxLength is 3 for hours and 2 for minutes and
        ' seconds.
        HoursLabel = AddLabel("Hours", 15, 27, TimeGrpBx)
        HourTxBx = AddTextBox(15, 41, 70, 3, TimeGrpBx)
        AddHandler HourTxBx.Validated, AddressOf TimeField_Validated

        Dim colonLbl1 As New Label() With {.Text = ":", .Font = New Font("Segoe UI", SF(11.0F), FontStyle.Bold), .Location = New Point(S(90), S(39)), .AutoSize = True}
        TimeGrpBx.Controls.Add(colonLbl1)

        MinutesLabel = AddLabel("Minutes", 108, 27, TimeGrpBx)
        MinTxBx = AddTextBox(108, 41, 70, 2, TimeGrpBx)
        AddHandler MinTxBx.Validated, AddressOf TimeField_Validated

        Dim colonLbl2 As New Label() With {.Text = ":", .Font = New Font("Segoe UI", SF(11.0F), FontStyle.Bold), .Location = New Point(S(183), S(39)), .AutoSize = True}
        TimeGrpBx.Controls.Add(colonLbl2)

        SecondsLabel = AddLabel("Seconds", 200, 27, TimeGrpBx)
        SecTxBx = AddTextBox(200, 41, 70, 2, TimeGrpBx)
        AddHandler SecTxBx.Validated, AddressOf TimeField_Validated
        ScrollPanel.Controls.Add(TimeGrpBx)

        ' --- LOOPS 1-4 (Orange, Blue, Purple, Green) ---
        Dim loopColors() As Color = {PanelOrange, PanelBlue, PanelPurple, PanelGreen}
        ' One title colour and icon per loop index. The panel titles come from _loopNames.
        Dim loopIcons() As RoundedPanel.TitleIconType = {
            RoundedPanel.TitleIconType.Thermometer,
            RoundedPanel.TitleIconType.Humidity,
            RoundedPanel.TitleIconType.Thermometer,
            RoundedPanel.TitleIconType.Thermometer}
        ' Rate and Guaranteed Soak rows are both created at y 55. PlaceLoopGroups moves each shown
        ' row to its own slot, so these starting positions matter only for hidden controls.
        For i As Integer = 0 To 3
            LoopGrpBx(i) = CreateStyledPanel(_loopNames(i), loopColors(i), loopIcons(i))
            LoopGrpBx(i).Tag = i

            SPLabels(i) = AddLabel("Set Point", 12, 29, LoopGrpBx(i))
            SPTxBx(i) = AddTextBox(80, 27, 80, 8, LoopGrpBx(i))
            SPTxBx(i).Tag = i
            AddHandler SPTxBx(i).Validated, AddressOf SP_Validated
            SPUnitLabels(i) = New Label() With {
                .Text = _loopUnits(i),
                .Font = New Font("Segoe UI", SF(8.0F)),
                .ForeColor = Color.FromArgb(80, 80, 80),
                .Location = New Point(S(166), S(31)),
                .AutoSize = True
            }
            LoopGrpBx(i).Controls.Add(SPUnitLabels(i))

            RateLabels(i) = AddLabel("Rate", 12, 55, LoopGrpBx(i))
            RateTxBx(i) = AddTextBox(80, 53, 80, 8, LoopGrpBx(i))
            RateTxBx(i).Tag = i
            AddHandler RateTxBx(i).Validated, AddressOf Rate_Validated

            ' Placed on the same row as Rate; the final position is set in PlaceLoopGroups.
            GSEnableLabels(i) = AddLabel("Guaranteed Soak Enable", 12, 55, LoopGrpBx(i))
            GSEnableCmboBx(i) = New ComboBox() With {
                .DropDownStyle = ComboBoxStyle.DropDownList,
                .Font = New Font("Segoe UI", SF(9.0F)),
                .Location = New Point(S(170), S(53)),
                .Width = S(60),
                .Tag = i
            }
            GSEnableCmboBx(i).Items.AddRange(New Object() {"Off", "On"})
            AddHandler GSEnableCmboBx(i).SelectedIndexChanged, AddressOf GSEnable_Changed
            LoopGrpBx(i).Controls.Add(GSEnableCmboBx(i))
            ScrollPanel.Controls.Add(LoopGrpBx(i))
        Next

        ' --- JUMP ---
        JumpGrpBx = CreateStyledPanel("Jump Settings", PanelBlue, RoundedPanel.TitleIconType.Repeat)
        AddLabel("Jump to Step", 12, 33, JumpGrpBx)
        JumpStepTxBx = AddTextBox(120, 31, 60, 3, JumpGrpBx)
        AddHandler JumpStepTxBx.Validated, AddressOf JumpField_Validated
        AddLabel("Repeat Count", 12, 59, JumpGrpBx)
        JumpCountTxBx = AddTextBox(120, 57, 60, 3, JumpGrpBx)
        AddHandler JumpCountTxBx.Validated, AddressOf JumpField_Validated
        AddLabel("Jump to Profile", 12, 85, JumpGrpBx)
        JumpProfileTxBx = AddTextBox(120, 83, 60, 3, JumpGrpBx)
        AddHandler JumpProfileTxBx.Validated, AddressOf JumpField_Validated
        ScrollPanel.Controls.Add(JumpGrpBx)

        ' --- END ACTIONS ---
        EndGrpBx = CreateStyledPanel("End Actions", PanelOrange, RoundedPanel.TitleIconType.Finish)
        ' Four fixed columns 155 apart, at unscaled x 12, 167, 322 and 477. An inactive loop
        ' leaves its column empty rather than shifting the others.
        For i As Integer = 0 To 3
            Dim xPos As Integer = 12 + (i * 155)
            EndLoopLabels(i) = AddLabel(_endNames(i), xPos, 27, EndGrpBx, 8.0F, FontStyle.Bold)
            EndActionLabels(i) = AddLabel("End Action", xPos, 41, EndGrpBx)
            EndCmboBx(i) = New ComboBox() With {
                .DropDownStyle = ComboBoxStyle.DropDownList,
                .Font = New Font("Segoe UI", SF(9.0F)),
                .Location = New Point(S(xPos), S(55)),
                .Width = S(90),
                .Tag = i
            }
            ' An unmatched stored value falls back to index 0, so it shows as "Hold".
            EndCmboBx(i).Items.AddRange(New Object() {"Hold", "User"})
            AddHandler EndCmboBx(i).SelectedIndexChanged, AddressOf EndAction_Changed
            EndGrpBx.Controls.Add(EndCmboBx(i))
        Next
        ScrollPanel.Controls.Add(EndGrpBx)

        ' --- WAIT FOR ---
        WaitForGrpBx = CreateStyledPanel("Event Inputs", PanelPurple, RoundedPanel.TitleIconType.Hourglass)
        ' Same four-column grid as End Actions, one column per digital input.
        For i As Integer = 0 To 3
            Dim xPos As Integer = 12 + (i * 155)
            WaitLabels(i) = AddLabel(_waitNames(i), xPos, 29, WaitForGrpBx, 8.0F, FontStyle.Bold)
            WaitCondCmboBx(i) = New ComboBox() With {
                .DropDownStyle = ComboBoxStyle.DropDownList,
                .Font = New Font("Segoe UI", SF(9.0F)),
                .Location = New Point(S(xPos), S(45)),
                .Width = S(90),
                .Tag = i
            }
            ' "None" is index 0. PopulateFromRow falls back to it for unknown text, and both it
            ' and WaitCond_Changed treat "None" or empty as "no value needed".
            WaitCondCmboBx(i).Items.AddRange(New Object() {"None", "On", "Off", "Above", "Below"})
            AddHandler WaitCondCmboBx(i).SelectedIndexChanged, AddressOf WaitCond_Changed
            WaitForGrpBx.Controls.Add(WaitCondCmboBx(i))
            WaitValueLabels(i) = AddLabel("Input " & (i + 1).ToString() & " Value", xPos, 71, WaitForGrpBx)
            WaitValueTxBx(i) = AddTextBox(xPos + 80, 69, 65, 8, WaitForGrpBx)
            WaitValueTxBx(i).Tag = i
            ' The value row stays hidden until a condition other than None is chosen or loaded.
            WaitValueLabels(i).Visible = False
            WaitValueTxBx(i).Visible = False
            AddHandler WaitValueTxBx(i).Validated, AddressOf WaitValue_Validated
        Next
        ScrollPanel.Controls.Add(WaitForGrpBx)

        ' --- EVENT OUTPUTS ---
        EventOutGrpBx = CreateStyledPanel("Event Outputs", PanelGreen, RoundedPanel.TitleIconType.LightBulb)
        ' Eight outputs in a 4 by 2 grid. For example, i = 5 gives column 1 and row 1: label at x
        ' 167, y 59, combo at x 262, y 57.
        For i As Integer = 0 To 7
            Dim col As Integer = i Mod 4
            Dim row As Integer = i \ 4
            Dim xPos As Integer = 12 + (col * 155)
            Dim yPos As Integer = 31 + (row * 26)
            EventOutLabels(i) = AddLabel(_eventNames(i), xPos, yPos + 2, EventOutGrpBx)
            EventOutCmboBx(i) = New ComboBox() With {
                .DropDownStyle = ComboBoxStyle.DropDownList,
                .Font = New Font("Segoe UI", SF(9.0F)),
                .Location = New Point(S(xPos + 95), S(yPos)),
                .Width = S(55),
                .Tag = i
            }
            EventOutCmboBx(i).Items.AddRange(New Object() {"Off", "On"})
            AddHandler EventOutCmboBx(i).SelectedIndexChanged, AddressOf EventOut_Changed
            EventOutGrpBx.Controls.Add(EventOutCmboBx(i))
        Next
        ScrollPanel.Controls.Add(EventOutGrpBx)

        Me.Controls.Add(ScrollPanel)
        ' Layout is resumed without forcing an immediate layout pass.
        Me.ResumeLayout(False)
    End Sub

#End Region

#Region " Helper methods for BuildControls "

    ''' <summary>
    ''' Scales position and font at creation time, so a later ScaleFactor change takes effect only
    ''' after a rebuild.
    ''' </summary>
    Private Function AddLabel(ByVal text As String, ByVal x As Integer, ByVal y As Integer,
            ByVal parent As Control, Optional ByVal fontSize As Single = 8.0F,
            Optional ByVal style As FontStyle = FontStyle.Regular) As Label
        Dim lbl As New Label() With {
            .Text = text,
            .Font = New Font("Segoe UI", SF(fontSize), style),
            .ForeColor = Color.FromArgb(50, 50, 50),
            .Location = New Point(S(x), S(y)),
            .AutoSize = True
        }
        parent.Controls.Add(lbl)
        Return lbl
    End Function

    ''' <summary>
    ''' MaxLength counts every character, including sign and decimal point. A box of 8 holds
    ''' "-1234.56", and a box of 3 holds at most "999". All boxes are right-aligned and get the
    ''' Enter-key handler.
    ''' </summary>
    Private Function AddTextBox(ByVal x As Integer, ByVal y As Integer, ByVal w As Integer,
            ByVal maxLen As Integer, ByVal parent As Control) As TextBox
        Dim tb As New TextBox() With {
            .Font = New Font("Segoe UI", SF(9.0F)),
            .Location = New Point(S(x), S(y)),
            .Width = S(w),
            .MaxLength = maxLen,
            .TextAlign = HorizontalAlignment.Right
        }
        AddHandler tb.KeyDown, AddressOf TextBox_KeyDown
        parent.Controls.Add(tb)
        Return tb
    End Function

#End Region

#Region " Keyboard Helper Handler "

    ''' <summary>
    ''' Enter key moves focus away so the edited field gets validated
    ''' </summary>
    Private Sub TextBox_KeyDown(sender As Object, e As KeyEventArgs)
        ' Moving focus to the step-type combo makes the text box lose focus. Its Validated handler
        ' then parses and writes the value. Suppressing the key press stops the Enter character
        ' from reaching the box.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            StepTypeCmboBx.Focus()
        End If
    End Sub

#End Region

#Region " Public API "

    ''' <summary>
    ''' Resets to no loaded step and hides every group, so nothing shows until LoadStep is called.
    ''' Active loops are detected only here, so later changes to setup or to the TargetSP values
    ''' take effect on the next bind.
    ''' </summary>
    Public Sub BindProfile(ByVal profile As DataTable)
        _tempProfile = profile
        _currentStepIndex = -1
        Dim rowCountStr As String = If(profile IsNot Nothing, profile.Rows.Count.ToString(), "NULL")
        ' Collect actual column names
        Dim colNames As String = ""
        If profile IsNot Nothing Then
            For Each col As DataColumn In profile.Columns
                colNames &= col.ColumnName & ", "
            Next
        End If
        Dbg("BindProfile: Rows=" & rowCountStr)
        DetectActiveLoops()
        Dbg("BindProfile done. ActiveLoops={" & String.Join(",", _activeLoops.ConvertAll(Of String)(Function(x) (x + 1).ToString()).ToArray()) & "}")
        HideAllGroups()
    End Sub

    ''' <summary>
    ''' Locking makes text boxes read-only and disables the combos. It does not change which groups
    ''' are visible.
    ''' </summary>
    Public Sub SetLocked(ByVal locked As Boolean)
        SetControlsEnabled(Not locked)
    End Sub

    ''' <summary>
    ''' When a text box holds focus, moving focus away fires its Validated handler, so typed but
    ''' uncommitted text reaches the table before the caller reads it. Combos need no such step
    ''' because they write on selection change.
    ''' </summary>
    Public Sub CommitPendingEdits()
        If Me.ContainsFocus Then
            Dim focusCtrl As Control = FindFocusedControl(Me)
            If focusCtrl IsNot Nothing AndAlso TypeOf focusCtrl Is TextBox Then
                StepTypeCmboBx.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Depth-first search through nested containers (ScrollPanel, then group panels) for the
    ''' control that actually has focus. Returns Nothing when no child is focused.
    ''' </summary>
    Private Function FindFocusedControl(ByVal parent As Control) As Control
        For Each c As Control In parent.Controls
            If c.Focused Then Return c
            If c.ContainsFocus Then
                Dim found As Control = FindFocusedControl(c)
                If found IsNot Nothing Then Return found
            End If
        Next
        Return Nothing
    End Function

#End Region

#Region " Load step data into UI "

    ''' <summary>
    ''' A missing table or an out-of-range index hides everything and sets the index to -1, so later
    ''' edits are ignored. Otherwise layout runs before population, because PopulateFromRow fills
    ''' only controls that layout made visible.
    ''' </summary>
    Public Sub LoadStep(ByVal stepIndex As Integer)
        Dbg("LoadStep(" & stepIndex.ToString() & ") called. Profile=" & If(_tempProfile IsNot Nothing, _tempProfile.Rows.Count.ToString() & "rows", "NULL") & " ActiveLoops=" & _activeLoops.Count.ToString())
        If _tempProfile Is Nothing Then
            Dbg("ABORTED: _tempProfile is Nothing!")
            _currentStepIndex = -1
            HideAllGroups()
            Return
        End If
        If stepIndex < 0 OrElse stepIndex >= _tempProfile.Rows.Count Then
            Dbg("ABORTED: stepIndex " & stepIndex.ToString() & " out of range (0-" & (_tempProfile.Rows.Count - 1).ToString() & ")")
            _currentStepIndex = -1
            HideAllGroups()
            Return
        End If

        _isLoading = True
        _currentStepIndex = stepIndex
        Dim row As DataRow = _tempProfile.Rows(stepIndex)

        ' Use exact column name "StepType" matching the dtProfile table
        Dim stepType As String = GetStr(row, "StepType")
        Dbg("StepType='" & stepType & "' from column 'StepType'")

        CurrentStepLbl.Text = "Step " & (stepIndex + 1).ToString()
        ' If the stored type is not one of the items, the combo keeps its previous selection.
        ' Layout still uses the stored text, falls to Case Else, and leaves every group hidden.
        Dim idx As Integer = StepTypeCmboBx.FindStringExact(stepType)
        If idx >= 0 Then StepTypeCmboBx.SelectedIndex = idx

        LayoutForStepType(stepType)
        PopulateFromRow(row, stepType)

        Dbg("Done. Time=" & TimeGrpBx.Visible.ToString() & " Loop0=" & LoopGrpBx(0).Visible.ToString() & " Events=" & EventOutGrpBx.Visible.ToString())
        _isLoading = False
    End Sub

#End Region

#Region " Smart Loop Detection "

    ''' <summary>
    ''' The first source is setup: each non-empty PV name marks its loop active. For example,
    ''' PV1Name and PV3Name set and the others empty give {0, 2}. Without setup, or with all names
    ''' empty, any non-null, non-zero TargetSPn value in any row marks loop n−1. Unconvertible cells
    ''' are skipped. Loop 0 is the last resort.
    ''' </summary>
    Private Sub DetectActiveLoops()
        _activeLoops.Clear()
        If _setupInfo IsNot Nothing Then
            Dim pv1 As String = CStr(_setupInfo.PV1Name)
            Dim pv2 As String = CStr(_setupInfo.PV2Name)
            Dim pv3 As String = CStr(_setupInfo.PV3Name)
            Dim pv4 As String = CStr(_setupInfo.PV4Name)
            If Not String.IsNullOrEmpty(pv1) Then _activeLoops.Add(0)
            If Not String.IsNullOrEmpty(pv2) Then _activeLoops.Add(1)
            If Not String.IsNullOrEmpty(pv3) Then _activeLoops.Add(2)
            If Not String.IsNullOrEmpty(pv4) Then _activeLoops.Add(3)
        End If
        If _activeLoops.Count = 0 AndAlso _tempProfile IsNot Nothing Then
            For loopIdx As Integer = 0 To 3
                Dim colName As String = "TargetSP" & (loopIdx + 1).ToString()
                If _tempProfile.Columns.Contains(colName) Then
                    For Each r As DataRow In _tempProfile.Rows
                        Try
                            If Not r.IsNull(colName) AndAlso Convert.ToDouble(r(colName)) <> 0 Then
                                If Not _activeLoops.Contains(loopIdx) Then _activeLoops.Add(loopIdx)
                                Exit For
                            End If
                        Catch
                        End Try
                    Next
                End If
            Next
        End If
        If _activeLoops.Count = 0 Then _activeLoops.Add(0)
    End Sub

#End Region

#Region " Layout engine — hide all, show only what's needed "

    ''' <summary>
    ''' Hides only the group panels. Per-field visibility inside them is set by the placement
    ''' methods and PopulateFromRow.
    ''' </summary>
    Private Sub HideAllGroups()
        TimeGrpBx.Visible = False
        For i As Integer = 0 To 3
            LoopGrpBx(i).Visible = False
        Next
        JumpGrpBx.Visible = False
        EndGrpBx.Visible = False
        WaitForGrpBx.Visible = False
        EventOutGrpBx.Visible = False
    End Sub

    ''' <summary>
    ''' Y runs in unscaled units, starting at 42, just under the separator at 36. Each placed group
    ''' advances Y by its height plus a gap of 6. Every known type ends with the event outputs; an
    ''' unknown type leaves all groups hidden.
    ''' </summary>
    Private Sub LayoutForStepType(ByVal stepType As String)
        HideAllGroups()
        Dim currentY As Integer = 42

        ' Trimming lets stored values with surrounding spaces still match. A difference in case
        ' does not match.
        Select Case stepType.Trim()
            Case "Ramp Time"
                PlaceGroup(TimeGrpBx, 8, currentY, 350, 70)
                currentY += 76
                ' Ramp Time shows each loop's set point and Guaranteed Soak row, without Rate.
                currentY = PlaceLoopGroups(currentY, True, False, True)
                PlaceEventOutputs(currentY)

            Case "Ramp Rate"
                ' Ramp Rate has no time group; each loop shows set point, rate and Guaranteed Soak
                ' rows.
                currentY = PlaceLoopGroups(currentY, True, True, True)
                PlaceEventOutputs(currentY)

            Case "Soak"
                PlaceGroup(TimeGrpBx, 8, currentY, 350, 70)
                currentY += 76
                ' Soak shows only the Guaranteed Soak row in each loop group.
                currentY = PlaceLoopGroups(currentY, False, False, True)
                PlaceEventOutputs(currentY)

            Case "Instant Change"
                PlaceGroup(TimeGrpBx, 8, currentY, 350, 70)
                currentY += 76
                currentY = PlaceLoopGroups(currentY, True, False, True)
                PlaceEventOutputs(currentY)

            Case "Jump"
                PlaceGroup(JumpGrpBx, 8, currentY, 310, 115)
                currentY += 121
                PlaceEventOutputs(currentY)

            Case "Wait For"
                PlaceGroup(WaitForGrpBx, 8, currentY, 640, 100)
                currentY += 106
                PlaceEventOutputs(currentY)

            Case "End"
                PlaceGroup(EndGrpBx, 8, currentY, 640, 85)
                ' Hides the columns of inactive loops after the group is placed; the group keeps
                ' its full 640 width.
                ShowEndGroupForActiveLoops()
                currentY += 91
                PlaceEventOutputs(currentY)

            Case Else
                Dbg("WARNING: Unknown step type '" & stepType & "'")
        End Select
    End Sub

    ''' <summary>
    ''' Size and ExpandedHeight receive the same scaled height.
    ''' </summary>
    Private Sub PlaceGroup(ByVal grp As RoundedPanel, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        grp.Location = New Point(S(x), S(y))
        grp.Size = New Size(S(w), S(h))
        grp.ExpandedHeight = S(h)
        grp.Visible = True
    End Sub

    ''' <summary>
    ''' Height = TBarH + 4 + 24 per shown row, with at least 28 of content. Ramp Rate (three rows)
    ''' gives 25 + 76 = 101. Soak gives 25 + 28 = 53. Groups fill two columns 325 apart. Three
    ''' active loops use two rows, so the returned Y is yStart + 2 × 107.
    ''' </summary>
    Private Function PlaceLoopGroups(ByVal yStart As Integer, ByVal showSP As Boolean, ByVal showRate As Boolean, ByVal showGS As Boolean) As Integer
        ' Calculate group height from the visible rows
        Dim contentH As Integer = 4 ' padding top
        If showSP Then contentH += 24
        If showRate Then contentH += 24
        If showGS Then contentH += 24
        contentH = Math.Max(contentH, 28) ' minimum one row
        Dim gridTbH As Integer = TBarH + contentH
        Dim col As Integer = 0
        For Each loopIdx As Integer In _activeLoops
            Dim column As Integer = col Mod 2
            Dim rowIdx As Integer = col \ 2
            Dim xPos As Integer = 8 + (column * 325)
            Dim yPos As Integer = yStart + (rowIdx * (gridTbH + 6))
            LoopGrpBx(loopIdx).Location = New Point(S(xPos), S(yPos))
            LoopGrpBx(loopIdx).Size = New Size(S(310), S(gridTbH))
            LoopGrpBx(loopIdx).ExpandedHeight = S(gridTbH)
            LoopGrpBx(loopIdx).Visible = True

            ' Fixed rows: each control at its natural row, no stretching
            Dim rowS As Integer = 27
            ' Rows start at 27, just under the title bar, and each shown row pushes the next one
            ' down 24. Guaranteed Soak lands at 27 for Soak and at 75 for Ramp Rate.
            SPLabels(loopIdx).Visible = showSP : SPTxBx(loopIdx).Visible = showSP : SPUnitLabels(loopIdx).Visible = showSP
            If showSP Then
                SPLabels(loopIdx).Location = New Point(S(12), S(rowS + 2))
                SPTxBx(loopIdx).Location = New Point(S(80), S(rowS))
                SPUnitLabels(loopIdx).Location = New Point(S(166), S(rowS + 2))
                rowS += 24
            End If

            RateLabels(loopIdx).Visible = showRate : RateTxBx(loopIdx).Visible = showRate
            If showRate Then
                RateLabels(loopIdx).Location = New Point(S(12), S(rowS + 2))
                RateTxBx(loopIdx).Location = New Point(S(80), S(rowS))
                rowS += 24
            End If

            GSEnableLabels(loopIdx).Visible = showGS : GSEnableCmboBx(loopIdx).Visible = showGS
            If showGS Then
                GSEnableLabels(loopIdx).Location = New Point(S(12), S(rowS + 2))
                GSEnableCmboBx(loopIdx).Location = New Point(S(170), S(rowS))
            End If

            col += 1
        Next
        ' Row count rounds up: three groups make two rows. With no active loops it is zero, and
        ' yStart comes back unchanged.
        Dim numRows As Integer = CInt(Math.Ceiling(col / 2.0))
        Return yStart + (numRows * (gridTbH + 6))
    End Function

    ''' <summary>
    ''' Fields follow the active-loop set; a column shows only if its loop index is in the list.
    ''' </summary>
    Private Sub ShowEndGroupForActiveLoops()
        For i As Integer = 0 To 3
            Dim show As Boolean = _activeLoops.Contains(i)
            EndLoopLabels(i).Visible = show
            EndActionLabels(i).Visible = show
            EndCmboBx(i).Visible = show
        Next
    End Sub

    ''' <summary>
    ''' An output is shown unless its setup button is "Not Used". Without setup, or if reading a
    ''' setting throws, it stays shown. Shown outputs keep their fixed grid slots, and the group
    ''' height covers the last row that holds a shown output.
    ''' </summary>
    Private Sub PlaceEventOutputs(ByVal y As Integer)
        Dim visibleCount As Integer = 0
        Dim lastShown As Integer = 0
        For i As Integer = 0 To 7
            Dim show As Boolean = True
            Try
                If _setupInfo IsNot Nothing Then
                    Select Case i
                        Case 0 : show = (_setupInfo.OutButton1 <> "Not Used")
                        Case 1 : show = (_setupInfo.OutButton2 <> "Not Used")
                        Case 2 : show = (_setupInfo.OutButton3 <> "Not Used")
                        Case 3 : show = (_setupInfo.OutButton4 <> "Not Used")
                        Case 4 : show = (_setupInfo.OutButton5 <> "Not Used")
                        Case 5 : show = (_setupInfo.OutButton6 <> "Not Used")
                        Case 6 : show = (_setupInfo.OutButton7 <> "Not Used")
                        Case 7 : show = (_setupInfo.OutButton8 <> "Not Used")
                    End Select
                End If
            Catch
            End Try
            EventOutLabels(i).Visible = show
            EventOutCmboBx(i).Visible = show
            If show Then visibleCount += 1 : lastShown = i
        Next

        ' With every output marked "Not Used", the first two are forced visible so the group is
        ' never empty.
        If visibleCount = 0 Then
            For i As Integer = 0 To 1
                EventOutLabels(i).Visible = True
                EventOutCmboBx(i).Visible = True
            Next
            visibleCount = 2
        End If

        ' Any shown output among 5 to 8 gives 2 rows and a height of 35 + 52 + 10 = 97 (unscaled).
        ' Shown outputs only among 1 to 4 give 71.
        Dim numRows As Integer = (lastShown \ 4) + 1
        Dim grpH As Integer = 35 + (numRows * 26) + 10
        EventOutGrpBx.Location = New Point(S(8), S(y))
        EventOutGrpBx.Size = New Size(S(640), S(grpH))
        EventOutGrpBx.ExpandedHeight = S(grpH)
        EventOutGrpBx.Visible = True
    End Sub

#End Region

#Region " Populate field values "

    ''' <summary>
    ''' Fills only visible controls; hidden ones keep whatever they last held. Missing columns and
    ''' null cells show as 0, 0.00 or the first combo item, without writing anything back.
    ''' </summary>
    Private Sub PopulateFromRow(ByVal row As DataRow, ByVal stepType As String)

        ' --- TIME: show value for each step type's specific column ---
        If TimeGrpBx.Visible Then
            Select Case stepType.Trim()
                ' Ramp Time and Soak share the Hours, Minutes and Seconds columns.
                Case "Ramp Time", "Soak"
                    ' Uses Hours, Minutes, Seconds columns
                    HourTxBx.Text = GetInt(row, "Hours").ToString()
                    MinTxBx.Text = GetInt(row, "Minutes").ToString()
                    SecTxBx.Text = GetInt(row, "Seconds").ToString()

                ' Instant Change keeps its time in its own columns, so switching types does not
                ' carry the time across.
                Case "Instant Change"
                    ' Uses InstHR, InstMIN, InstSEC columns
                    HourTxBx.Text = GetInt(row, "InstHR").ToString()
                    MinTxBx.Text = GetInt(row, "InstMIN").ToString()
                    SecTxBx.Text = GetInt(row, "InstSEC").ToString()
            End Select
        End If

        ' --- LOOPS: Use exact column names matching dtProfile table ---
        For Each i As Integer In _activeLoops
            If LoopGrpBx(i).Visible Then
                If SPTxBx(i).Visible Then
                    ' Set points and rates show two decimals; a missing or null cell shows 0.00.
                    SPTxBx(i).Text = FmtDbl(GetDbl(row, "TargetSP" & (i + 1).ToString()), 2)
                End If
                If RateTxBx(i).Visible Then
                    RateTxBx(i).Text = FmtDbl(GetDbl(row, "Rate" & (i + 1).ToString()), 2)
                End If
                If GSEnableCmboBx(i).Visible Then
                    Dim val As String = GetStr(row, "GuarSoakEnab" & (i + 1).ToString())
                    ' Empty or unknown text selects index 0 ("Off"). That display is not written
                    ' to the row unless the user changes it.
                    Dim idx As Integer = GSEnableCmboBx(i).FindStringExact(val)
                    GSEnableCmboBx(i).SelectedIndex = If(idx >= 0, idx, 0)
                End If
            End If
        Next

        ' --- JUMP ---
        If JumpGrpBx.Visible Then
            JumpStepTxBx.Text = GetInt(row, "JumpStep").ToString()
            JumpCountTxBx.Text = GetInt(row, "JumpCount").ToString()
            JumpProfileTxBx.Text = GetInt(row, "JumpProfile").ToString()
        End If

        ' --- END ACTIONS: Use exact column names ---
        If EndGrpBx.Visible Then
            For i As Integer = 0 To 3
                If EndCmboBx(i).Visible Then
                    Dim val As String = GetStr(row, "EndStep" & (i + 1).ToString())
                    Dim idx As Integer = EndCmboBx(i).FindStringExact(val)
                    EndCmboBx(i).SelectedIndex = If(idx >= 0, idx, 0)
                End If
            Next
        End If

        ' --- WAIT FOR: Use exact column names ---
        If WaitForGrpBx.Visible Then
            ' All four inputs are filled because the whole Wait For group always shows its four
            ' columns.
            For i As Integer = 0 To 3
                Dim val As String = GetStr(row, "WaitCond" & (i + 1).ToString())
                Dim idx As Integer = WaitCondCmboBx(i).FindStringExact(val)
                WaitCondCmboBx(i).SelectedIndex = If(idx >= 0, idx, 0)
                ' Decided from the stored text, not from the combo. Any non-empty text other than
                ' "None" shows the value row.
                Dim showVal As Boolean = (val <> "None" AndAlso val <> "")
                WaitValueLabels(i).Visible = showVal
                WaitValueTxBx(i).Visible = showVal
                If showVal Then WaitValueTxBx(i).Text = FmtDbl(GetDbl(row, "WaitValue" & (i + 1).ToString()), 3)
            Next
        End If

        ' --- EVENT OUTPUTS: Use exact column names ---
        If EventOutGrpBx.Visible Then
            For i As Integer = 0 To 7
                If EventOutCmboBx(i).Visible Then
                    Dim val As String = GetStr(row, "EventOut" & (i + 1).ToString())
                    Dim idx As Integer = EventOutCmboBx(i).FindStringExact(val)
                    EventOutCmboBx(i).SelectedIndex = If(idx >= 0, idx, 0)
                End If
            Next
        End If
    End Sub

#End Region

#Region " UI Change Handlers "

    ''' <summary>
    ''' Writes StepType directly instead of through TrySet, then raises the event with the previous
    ''' text. It then relayouts and repopulates under _isLoading, so loading the new type's fields
    ''' writes nothing. Columns used only by the old type stay in the row.
    ''' </summary>
    Private Sub StepTypeCmboBx_Changed(sender As Object, e As EventArgs)
        If _isLoading OrElse _currentStepIndex < 0 OrElse _tempProfile Is Nothing OrElse _currentStepIndex >= _tempProfile.Rows.Count Then Return
        Dim val As String = If(StepTypeCmboBx.SelectedItem?.ToString(), "")
        If String.IsNullOrEmpty(val) Then Return
        Dim row As DataRow = _tempProfile.Rows(_currentStepIndex)
        Dim old As String = GetStr(row, "StepType")
        If old <> val Then
            row("StepType") = val
            RaiseEvent StepDataChanged(Me, New StepChangedEventArgs(_currentStepIndex, "StepType", old, val))
            _isLoading = True
            LayoutForStepType(val)
            PopulateFromRow(row, val)
            _isLoading = False
        End If
    End Sub

    ''' <summary>
    ''' Runs for any of the three boxes but writes all three values. Minutes and seconds are clamped
    ''' to 0–59 and shown again: "75" becomes 59, and "abc" becomes 0. Hours are not clamped. The
    ''' target columns follow the stored StepType, so other types write nothing.
    ''' </summary>
    Private Sub TimeField_Validated(sender As Object, e As EventArgs)
        If _isLoading OrElse _currentStepIndex < 0 Then Return
        Dim row As DataRow = _tempProfile.Rows(_currentStepIndex)
        Dim stepType As String = GetStr(row, "StepType")

        Dim h As Integer = ParseInt(HourTxBx.Text)
        Dim m As Integer = Math.Max(0, Math.Min(59, ParseInt(MinTxBx.Text)))
        Dim sec As Integer = Math.Max(0, Math.Min(59, ParseInt(SecTxBx.Text)))
        MinTxBx.Text = m.ToString()
        SecTxBx.Text = sec.ToString()

        ' Use the correct column names per StepType — matching dtProfile table
        Select Case stepType.Trim()
            Case "Ramp Time", "Soak"
                TrySet(row, "Hours", h)
                TrySet(row, "Minutes", m)
                TrySet(row, "Seconds", sec)
            Case "Instant Change"
                TrySet(row, "InstHR", h)
                TrySet(row, "InstMIN", m)
                TrySet(row, "InstSEC", sec)
        End Select
    End Sub

    ''' <summary>
    ''' The Tag gives the loop index, so box i writes TargetSP(i+1). The text is normalised to two
    ''' decimals, while the full parsed value is written.
    ''' </summary>
    Private Sub SP_Validated(sender As Object, e As EventArgs)
        If _isLoading OrElse _currentStepIndex < 0 Then Return
        Dim tb As TextBox = CType(sender, TextBox)
        Dim idx As Integer = CInt(tb.Tag)
        Dim val As Double = ParseDbl(tb.Text)
        tb.Text = FmtDbl(val, 2)
        TrySet(_tempProfile.Rows(_currentStepIndex), "TargetSP" & (idx + 1).ToString(), val)
    End Sub

    ''' <summary>
    ''' Same pattern as the set point, writing Rate(i+1).
    ''' </summary>
    Private Sub Rate_Validated(sender As Object, e As EventArgs)
        If _isLoading OrElse _currentStepIndex < 0 Then Return
        Dim tb As TextBox = CType(sender, TextBox)
        Dim idx As Integer = CInt(tb.Tag)
        Dim val As Double = ParseDbl(tb.Text)
        tb.Text = FmtDbl(val, 2)
        TrySet(_tempProfile.Rows(_currentStepIndex), "Rate" & (idx + 1).ToString(), val)
    End Sub

    ''' <summary>
    ''' Writes the selected text, "Off" or "On", to GuarSoakEnab(Tag+1).
    ''' </summary>
    Private Sub GSEnable_Changed(sender As Object, e As EventArgs)
        If _isLoading OrElse _currentStepIndex < 0 Then Return
        Dim cb As ComboBox = CType(sender, ComboBox)
        TrySet(_tempProfile.Rows(_currentStepIndex), "GuarSoakEnab" & (CInt(cb.Tag) + 1).ToString(), cb.SelectedItem?.ToString())
    End Sub

    ''' <summary>
    ''' Writes all three jump columns whenever any of the three boxes loses focus. Text that does
    ''' not parse as an integer becomes 0, and no range check is applied.
    ''' </summary>
    Private Sub JumpField_Validated(sender As Object, e As EventArgs)
        If _isLoading OrElse _currentStepIndex < 0 Then Return
        Dim row As DataRow = _tempProfile.Rows(_currentStepIndex)
        TrySet(row, "JumpStep", ParseInt(JumpStepTxBx.Text))
        TrySet(row, "JumpCount", ParseInt(JumpCountTxBx.Text))
        TrySet(row, "JumpProfile", ParseInt(JumpProfileTxBx.Text))
    End Sub

    ''' <summary>
    ''' Writes the selected text, "Hold" or "User", to EndStep(Tag+1).
    ''' </summary>
    Private Sub EndAction_Changed(sender As Object, e As EventArgs)
        If _isLoading OrElse _currentStepIndex < 0 Then Return
        Dim cb As ComboBox = CType(sender, ComboBox)
        TrySet(_tempProfile.Rows(_currentStepIndex), "EndStep" & (CInt(cb.Tag) + 1).ToString(), cb.SelectedItem?.ToString())
    End Sub

    ''' <summary>
    ''' Writes the condition text, then shows or hides that input's value row. Choosing None leaves
    ''' the stored WaitValue untouched.
    ''' </summary>
    Private Sub WaitCond_Changed(sender As Object, e As EventArgs)
        If _isLoading OrElse _currentStepIndex < 0 Then Return
        Dim cb As ComboBox = CType(sender, ComboBox)
        Dim idx As Integer = CInt(cb.Tag)
        Dim val As String = cb.SelectedItem?.ToString()
        TrySet(_tempProfile.Rows(_currentStepIndex), "WaitCond" & (idx + 1).ToString(), val)
        Dim show As Boolean = (val <> "None" AndAlso val <> "")
        WaitValueLabels(idx).Visible = show
        WaitValueTxBx(idx).Visible = show
    End Sub

    ''' <summary>
    ''' Wait values keep three decimals in the box, which matches how PopulateFromRow shows them.
    ''' </summary>
    Private Sub WaitValue_Validated(sender As Object, e As EventArgs)
        If _isLoading OrElse _currentStepIndex < 0 Then Return
        Dim tb As TextBox = CType(sender, TextBox)
        Dim idx As Integer = CInt(tb.Tag)
        Dim val As Double = ParseDbl(tb.Text)
        tb.Text = FmtDbl(val, 3)
        TrySet(_tempProfile.Rows(_currentStepIndex), "WaitValue" & (idx + 1).ToString(), val)
    End Sub

    ''' <summary>
    ''' Writes the selected text, "Off" or "On", to EventOut(Tag+1).
    ''' </summary>
    Private Sub EventOut_Changed(sender As Object, e As EventArgs)
        If _isLoading OrElse _currentStepIndex < 0 Then Return
        Dim cb As ComboBox = CType(sender, ComboBox)
        TrySet(_tempProfile.Rows(_currentStepIndex), "EventOut" & (CInt(cb.Tag) + 1).ToString(), cb.SelectedItem?.ToString())
    End Sub

#End Region

#Region " Value Setting (dirty check) "

    ''' <summary>
    ''' Silently skips columns the table lacks. Change detection compares string forms, with DBNull
    ''' read as "". For example, a stored Double 25 and a new 25.0 both give "25", so nothing is
    ''' written or raised.
    ''' </summary>
    Private Sub TrySet(ByVal row As DataRow, ByVal colName As String, ByVal newValue As Object)
        If Not _tempProfile.Columns.Contains(colName) Then Return

        ' Get old value
        Dim old As Object = Nothing
        Try : old = row(colName) : Catch : End Try
        Dim oldStr As String = If(old Is Nothing OrElse IsDBNull(old), "", old.ToString())
        Dim newStr As String = If(newValue Is Nothing, "", newValue.ToString())

        ' Only write and raise event if value actually changed
        If oldStr <> newStr Then
            ' If the assignment throws (for example, a value the column's type cannot take), the
            ' method returns without raising the event.
            Try
                row(colName) = newValue
            Catch
                Return
            End Try
            RaiseEvent StepDataChanged(Me, New StepChangedEventArgs(_currentStepIndex, colName, old, newValue))
        End If
    End Sub

#End Region

#Region " Safe Data Access "

    ''' <summary>
    ''' A missing column, a null cell or any read error all return "".
    ''' </summary>
    Private Function GetStr(ByVal row As DataRow, ByVal col As String) As String
        Try
            If Not row.Table.Columns.Contains(col) Then Return ""
            If row.IsNull(col) Then Return ""
            Return row(col).ToString()
        Catch
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Convert.ToInt32 rounds fractional numbers half to even, so 2.5 gives 2. Unconvertible text
    ''' lands in the Catch and gives 0.
    ''' </summary>
    Private Function GetInt(ByVal row As DataRow, ByVal col As String) As Integer
        Try
            If Not row.Table.Columns.Contains(col) Then Return 0
            If row.IsNull(col) Then Return 0
            Return Convert.ToInt32(row(col))
        Catch
            Return 0
        End Try
    End Function

    Private Function GetDbl(ByVal row As DataRow, ByVal col As String) As Double
        Try
            If Not row.Table.Columns.Contains(col) Then Return 0.0
            If row.IsNull(col) Then Return 0.0
            Return Convert.ToDouble(row(col))
        Catch
            Return 0.0
        End Try
    End Function

    ''' <summary>
    ''' Uses the current culture. Failure gives 0, so "1.5" or "abc" both give 0.
    ''' </summary>
    Private Function ParseInt(ByVal text As String) As Integer
        Dim val As Integer = 0
        Integer.TryParse(text, val)
        Return val
    End Function

    ''' <summary>
    ''' Uses the current culture's decimal separator; text that fails to parse gives 0.0.
    ''' </summary>
    Private Function ParseDbl(ByVal text As String) As Double
        Dim val As Double = 0.0
        Double.TryParse(text, val)
        Return val
    End Function

    ''' <summary>
    ''' Fixed-point formatting with the given number of decimals: 3.14159 with 2 gives "3.14", and
    ''' 25 gives "25.00".
    ''' </summary>
    Private Function FmtDbl(ByVal val As Double, Optional ByVal decimals As Integer = 2) As String
        Return val.ToString("F" & decimals.ToString())
    End Function

#End Region

#Region " Enable/Disable helper "

    ''' <summary>
    ''' Text boxes become read-only rather than disabled, while combos are disabled. This covers
    ''' hidden fields too, so a later relayout keeps the lock.
    ''' </summary>
    Private Sub SetControlsEnabled(ByVal enabled As Boolean)
        StepTypeCmboBx.Enabled = enabled
        HourTxBx.ReadOnly = Not enabled : MinTxBx.ReadOnly = Not enabled : SecTxBx.ReadOnly = Not enabled
        For i As Integer = 0 To 3
            SPTxBx(i).ReadOnly = Not enabled : RateTxBx(i).ReadOnly = Not enabled
            GSEnableCmboBx(i).Enabled = enabled : EndCmboBx(i).Enabled = enabled
            WaitCondCmboBx(i).Enabled = enabled : WaitValueTxBx(i).ReadOnly = Not enabled
        Next
        JumpStepTxBx.ReadOnly = Not enabled : JumpCountTxBx.ReadOnly = Not enabled : JumpProfileTxBx.ReadOnly = Not enabled
        For i As Integer = 0 To 7
            EventOutCmboBx(i).Enabled = enabled
        Next
    End Sub

#End Region

End Class
