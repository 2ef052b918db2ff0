Imports System.ComponentModel
Imports Microsoft.Win32
''' <summary>
''' Manages layout and animations for collapsible panels.
''' Handles three-panel layout with chart area including trackbar and viewport.
''' </summary>
Public Class CollapsibleLayoutManager
    Implements IDisposable

#Region "Fields"

    ' Parent and panel references
    Private _parentControl As UserControl
    ''' <summary>
    ''' The three required panels are sized and placed only by UpdateLayout through SetBounds.
    ''' DisableConflictingLayoutProperties resets their Dock and Anchor so the framework does
    ''' not move them as well.
    ''' </summary>
    Private _leftPanel As Panel
    Private _centerPanel As Panel
    Private _rightPanel As Panel
    ''' <summary>
    ''' When a top panel is given and not docked to the top, each layout pass stretches it to
    ''' the parent's width and places it just below the menu strip, keeping its own height.
    ''' </summary>
    Private _topPanel As Panel ' Optional menu/title bar panel
    Private _chartControl As Control ' Optional chart control (Panel, ChartViewer, etc.)
    ''' <summary>
    ''' Only one of the viewport and the trackbar takes part in a layout pass. When a viewport
    ''' is set, UpdateLayout does not position the trackbar at all.
    ''' </summary>
    Private _trackBarControl As Control ' Optional trackbar control under chart
    Private _viewPortControl As Control ' Optional viewport/scrollbar control under trackbar
    ''' <summary>
    ''' The constructor sets this to the first MenuStrip among the parent's direct children.
    ''' Every layout pass then forces it visible and brings it to the front.
    ''' </summary>
    Private _menuStrip As MenuStrip ' Optional menu strip in top panel

    ' State tracking
    Private _leftPanelState As PanelState = PanelState.Expanded
    ''' <summary>
    ''' Both panels start Expanded. Expanding and Collapsing exist only while the animation
    ''' timer runs, and CompleteAnimation turns them into Expanded or Collapsed.
    ''' </summary>
    Private _rightPanelState As PanelState = PanelState.Expanded

    ' Visibility state tracking for controls within panels
    Private _leftPanelVisibilityStates As New Dictionary(Of Control, Boolean)
    ''' <summary>
    ''' These snapshots hold each child's Visible value, keyed by control reference, and are
    ''' taken just before a collapse. Expanding uses them, so a control that was hidden before
    ''' the collapse stays hidden instead of every child being shown.
    ''' </summary>
    Private _rightPanelVisibilityStates As New Dictionary(Of Control, Boolean)

    ' Controls to exclude from show/hide during collapse/expand
    Private _leftPanelExcludedControls As New List(Of Control)
    ''' <summary>
    ''' Controls in these lists are never hidden by a collapse, and both collapse and expand
    ''' force them visible. AutoExcludeTopControls rebuilds both lists from scratch each time it
    ''' runs.
    ''' </summary>
    Private _rightPanelExcludedControls As New List(Of Control)

    ' Layout dimensions
    Private _leftExpandedWidth As Integer = 390
    ''' <summary>
    ''' The constructors overwrite these width defaults with the panels' current widths before
    ''' any layout pass uses them.
    ''' </summary>
    Private _rightExpandedWidth As Integer = 256
    ''' <summary>
    ''' This is the strip a collapsed panel keeps on screen. The CollapsedWidth setter clamps it
    ''' to 0..50.
    ''' </summary>
    Private _collapsedWidth As Integer = 8
    Private _topPanelHeight As Integer = 66
    ''' <summary>
    ''' The constructors copy each panel's current Height into these fields. The parent-height
    ''' fallback in UpdateLayout therefore applies only to a panel that had zero height at that
    ''' moment; any other panel keeps a fixed height when the parent grows.
    ''' </summary>
    Private _leftPanelHeight As Integer = 0 ' 0 means use topPanel bottom
    Private _centerPanelHeight As Integer = 0 ' 0 means use topPanel bottom
    Private _rightPanelHeight As Integer = 0 ' 0 means use topPanel bottom

    ' Button dimensions
    Private _buttonWidth As Integer = 24
    ''' <summary>
    ''' Both toggle buttons are sized from these values when created and again on every layout
    ''' pass.
    ''' </summary>
    Private _buttonHeight As Integer = 70

    ' Panel spacing (gap between left and right panels and center area)
    Private _panelSpacing As Integer = 4 ' 4 pixels between panels

    ' Chart layout margins/gaps
    Private _chartBottomMargin As Integer = 100 ' Bottom margin for chart (space for trackbar+viewport+legend)
    ''' <summary>
    ''' The same margin is also taken off the right side, so the chart is inset evenly: chart
    ''' width = center width - 2 x margin, never below 100.
    ''' </summary>
    Private _chartLeftMargin As Integer = 7 ' Left margin from center panel edge
    Private _chartTopMargin As Integer = 12 ' Top margin from center panel edge
    ''' <summary>
    ''' Used only when a viewport control is present. The ViewPortHeight setter keeps it at 30
    ''' or more.
    ''' </summary>
    Private _viewPortHeight As Integer = 70 ' Height of viewport/scrollbar control
    ''' <summary>
    ''' Used only in the viewport branch of UpdateLayout. The setter clamps it to 5..50.
    ''' </summary>
    Private _chartViewPortGap As Integer = 20 ' Gap between chart and viewport

    ' Animation settings
    Private _animationTimer As Timer
    ''' <summary>
    ''' Each tick divides the elapsed time by this value. The AnimationDuration setter keeps it
    ''' between 50 and 1000, so the divisor is never zero.
    ''' </summary>
    Private _animationDuration As Integer = 250 ' milliseconds
    ''' <summary>
    ''' At 16 ms per tick, a 250 ms animation takes about 16 ticks. Progress comes from the wall
    ''' clock, so a late tick jumps ahead rather than stretching the animation.
    ''' </summary>
    Private _animationInterval As Integer = 16 ' ~60fps
    Private _easingType As EasingType = EasingType.EaseOut
    ''' <summary>
    ''' StartAnimation sets this, and every tick measures its elapsed time from it.
    ''' </summary>
    Private _animationStartTime As DateTime
    ''' <summary>
    ''' Each tick interpolates from the start width toward the target width, and
    ''' CompleteAnimation copies the target into the current width.
    ''' </summary>
    Private _leftStartWidth As Integer
    Private _leftTargetWidth As Integer
    Private _rightStartWidth As Integer
    Private _rightTargetWidth As Integer
    ''' <summary>
    ''' UpdateLayout applies these current widths to the side panels. The animation ticks, the
    ''' instant expand and collapse methods, and LoadState change them.
    ''' </summary>
    Private _currentLeftWidth As Integer
    Private _currentRightWidth As Integer

    ' Flags
    Private _isUpdatingLayout As Boolean = False
    ''' <summary>
    ''' While this flag is set, toggles, instant expand/collapse and resize-driven layout are
    ''' all refused. Only one transition can therefore run at a time.
    ''' </summary>
    Private _isAnimating As Boolean = False
    ''' <summary>
    ''' This holds the last client size a layout pass saw. Parent_Resize compares against it and
    ''' skips changes of 5 pixels or less.
    ''' </summary>
    Private _lastParentWidth As Integer = 0
    Private _lastParentHeight As Integer = 0
    ''' <summary>
    ''' UpdateLayout raises this count for the length of its pass. ForceUpdateLayout and
    ''' Parent_Resize return early while it is above zero, so a Resize or a chart event raised
    ''' inside a pass cannot start a nested pass.
    ''' </summary>
    Private _layoutLockCount As Integer = 0

    ' Track last known container sizes to detect size changes
    Private _lastChartWidth As Integer = 0
    ''' <summary>
    ''' UpdateLayout compares the chart size it computes against these values to decide whether
    ''' to raise ChartResized or ChartSizeChanged.
    ''' </summary>
    Private _lastChartHeight As Integer = 0

    ' Toggle buttons - managed internally
    Private _leftToggleButton As CollapsiblePanelButton
    ''' <summary>
    ''' This class creates both buttons, parents them to the parent control rather than to the
    ''' panels, and removes and disposes them in Dispose.
    ''' </summary>
    Private _rightToggleButton As CollapsiblePanelButton

    ' Settings
    Private _rememberState As Boolean = True
#End Region

#Region "Enums"

    ''' <summary>
    ''' Toggles refuse the two transitional values, and PanelStateChanged reports them as the
    ''' new state when an animation starts.
    ''' </summary>
    Public Enum PanelState
        Expanded
        Collapsed
        Expanding
        Collapsing
    End Enum

    ''' <summary>
    ''' Selects the curve ApplyEasing uses to map linear progress. The default is EaseOut.
    ''' </summary>
    Public Enum EasingType
        Linear
        EaseIn
        EaseOut
        EaseInOut
    End Enum

#End Region

#Region "Events"

    ''' <summary>
    ''' Raised only when an animation completes. The instant expand and collapse methods,
    ''' LoadState and resizes never raise it.
    ''' </summary>
    Public Event LayoutChanged As EventHandler
    ''' <summary>
    ''' ToggleLeftPanel and ToggleRightPanel raise this right after starting the timer, with the
    ''' transitional state as NewState. The instant methods and LoadState do not raise it.
    ''' </summary>
    Public Event PanelStateChanged As EventHandler(Of PanelStateChangedEventArgs)
    ''' <summary>
    ''' UpdateLayout raises this only when no viewport control is set and the chart's width or
    ''' height differs from the last recorded size.
    ''' </summary>
    Public Event ChartResized As EventHandler ' Raised when chart container is resized
    ''' <summary>
    ''' Raised only in the viewport branch, carrying the new chart size, and only when a chart
    ''' control is set and its width differs from the last recorded width. A change in height
    ''' alone updates the record without raising it.
    ''' </summary>
    Public Event ChartSizeChanged As EventHandler(Of Size) ' Raised with chart container size

    ''' <summary>
    ''' PanelName is "Left" or "Right". Comparing OldState with NewState tells a collapse from
    ''' an expand.
    ''' </summary>
    Public Class PanelStateChangedEventArgs
        Inherits EventArgs
        Public Property PanelName As String
        Public Property OldState As PanelState
        Public Property NewState As PanelState

        Public Sub New(name As String, oldState As PanelState, newState As PanelState)
            Me.PanelName = name
            Me.OldState = oldState
            Me.NewState = newState
        End Sub
    End Class

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Initializes the layout manager with panels, chart area, and toggle buttons.
    ''' </summary>
    ''' <param name="parent">The parent UserControl</param>
    ''' <param name="leftPanel">Left panel reference</param>
    ''' <param name="centerPanel">Center panel reference</param>
    ''' <param name="rightPanel">Right panel reference</param>
    ''' <param name="topPanel">Optional top/menu panel reference</param>
    ''' <param name="chartControl">Optional chart control (Panel, ChartViewer)</param>
    Public Sub New(parent As UserControl,
                   leftPanel As Panel,
                   centerPanel As Panel,
                   rightPanel As Panel,
                   Optional topPanel As Panel = Nothing,
                   Optional chartControl As Control = Nothing)

        ' Only the four required references are checked. The optional top panel and chart may
        ' be Nothing, and every later use checks for that.
        If parent Is Nothing Then Throw New ArgumentNullException(NameOf(parent))
        If leftPanel Is Nothing Then Throw New ArgumentNullException(NameOf(leftPanel))
        If centerPanel Is Nothing Then Throw New ArgumentNullException(NameOf(centerPanel))
        If rightPanel Is Nothing Then Throw New ArgumentNullException(NameOf(rightPanel))

        _parentControl = parent
        _leftPanel = leftPanel
        _centerPanel = centerPanel
        _rightPanel = rightPanel
        _topPanel = topPanel
        _chartControl = chartControl

        ' CRITICAL: Disable conflicting layout properties BEFORE any other setup
        DisableConflictingLayoutProperties()

        ' Find MenuStrip in parent form
        For Each ctrl As Control In parent.Controls
            ' Only the parent's direct children are searched, and the first MenuStrip found is
            ' used.
            If TypeOf ctrl Is MenuStrip Then
                _menuStrip = CType(ctrl, MenuStrip)
                Exit For
            End If
        Next

        ' Get reference sizes from designer (before user can resize panels)
        _leftExpandedWidth = leftPanel.Width
        ' These widths become the widths that expanding returns to. If a panel is narrower
        ' than its full width when the manager is built, that narrower width becomes its
        ' expanded width.
        _rightExpandedWidth = rightPanel.Width
        _leftPanelHeight = leftPanel.Height ' Capture design-time main content height
        _centerPanelHeight = centerPanel.Height ' Capture design-time center height
        _rightPanelHeight = rightPanel.Height ' Capture design-time right height

        ' Capture design-time top panel position
        If leftPanel.Top > 0 Then
            ' If the left panel already sits below something, its Top becomes the vertical
            ' start for all three panels. Otherwise the top panel's bottom edge is used, and
            ' with neither the default of 66 stays.
            _topPanelHeight = leftPanel.Top
        ElseIf topPanel IsNot Nothing Then
            ' Example: a top panel at Top 24 with Height 42 gives a start of 24 + 42 = 66.
            _topPanelHeight = topPanel.Height + topPanel.Top
        End If

        ' Start, target and current widths all begin at the expanded width, so the first
        ' animation starts from the real panel width.
        _currentLeftWidth = _leftExpandedWidth
        _currentRightWidth = _rightExpandedWidth
        _leftTargetWidth = _leftExpandedWidth
        _rightTargetWidth = _rightExpandedWidth
        _leftStartWidth = _leftExpandedWidth
        _rightStartWidth = _rightExpandedWidth

        ' Initialize last known parent dimensions
        _lastParentWidth = parent.ClientSize.Width
        ' Recording the size now lets Parent_Resize apply its 5-pixel threshold to the very
        ' first Resize.
        _lastParentHeight = parent.ClientSize.Height

        ' Populate excluded controls list with common top/menu controls
        AutoExcludeTopControls()

        ' Store initial visibility states of panel child controls
        StoreVisibilityStates(_leftPanel, _leftPanelVisibilityStates)
        ' This runs after AutoExcludeTopControls, so excluded controls are left out of the
        ' first snapshot.
        StoreVisibilityStates(_rightPanel, _rightPanelVisibilityStates)

        ' Setup animation timer
        _animationTimer = New Timer With {
            .Interval = _animationInterval
        }
        ' The timer is created stopped. StartAnimation and StopAnimation are the only calls
        ' that start and stop it.
        AddHandler _animationTimer.Tick, AddressOf AnimationTimer_Tick

        ' Create toggle buttons
        CreateToggleButtons()

        ' Listen to parent form events
        AddHandler _parentControl.Resize, AddressOf Parent_Resize
        ' On Load the parent handler rebuilds the exclusion lists and restores the saved
        ' state. That restore uses the toggle buttons, so they must already exist by this
        ' point.
        AddHandler _parentControl.Load, AddressOf Parent_Load

        ' Initial layout update
        ForceUpdateLayout()
    End Sub

    ''' <summary>
    ''' Initializes the layout manager with panels, chart area, and toggle buttons.
    ''' </summary>
    ''' <param name="parentControl">The parent UserControl</param>
    ''' <param name="leftPanel">Left panel reference</param>
    ''' <param name="centerPanel">Center panel reference</param>
    ''' <param name="rightPanel">Right panel reference</param>
    ''' <param name="topPanel">Optional top/menu panel reference</param>
    ''' <param name="chartControl">Optional chart control (Panel, ChartViewer)</param>
    ''' <param name="trackBarControl">Optional trackbar control below chart</param>
    ''' <param name="viewPortControl">Optional viewport/scrollbar control below trackbar</param>
    Public Sub New(parentControl As UserControl,
                   leftPanel As Panel,
                   centerPanel As Panel,
                   rightPanel As Panel,
                   Optional topPanel As Panel = Nothing,
                   Optional chartControl As Control = Nothing,
                   Optional trackBarControl As Control = Nothing,
                   Optional viewPortControl As Control = Nothing)

        ' This constructor follows the same sequence as the first one. It also stores the
        ' trackbar and viewport before DisableConflictingLayoutProperties, so their Dock and
        ' Anchor are reset too. A change to either constructor's setup needs the same change
        ' in the other.
        If parentControl Is Nothing Then Throw New ArgumentNullException(NameOf(parentControl))
        If leftPanel Is Nothing Then Throw New ArgumentNullException(NameOf(leftPanel))
        If centerPanel Is Nothing Then Throw New ArgumentNullException(NameOf(centerPanel))
        If rightPanel Is Nothing Then Throw New ArgumentNullException(NameOf(rightPanel))

        _parentControl = parentControl
        _leftPanel = leftPanel
        _centerPanel = centerPanel
        _rightPanel = rightPanel
        _topPanel = topPanel
        _chartControl = chartControl
        _trackBarControl = trackBarControl
        _viewPortControl = viewPortControl

        ' CRITICAL: Disable conflicting layout properties BEFORE any other setup
        DisableConflictingLayoutProperties()

        ' Find MenuStrip in parent form
        For Each ctrl As Control In parentControl.Controls
            If TypeOf ctrl Is MenuStrip Then
                _menuStrip = CType(ctrl, MenuStrip)
                Exit For
            End If
        Next

        ' Get reference sizes from designer (before user can resize panels)
        _leftExpandedWidth = leftPanel.Width
        _rightExpandedWidth = rightPanel.Width
        _leftPanelHeight = leftPanel.Height ' Capture design-time main content height
        _centerPanelHeight = centerPanel.Height ' Capture design-time center height
        _rightPanelHeight = rightPanel.Height ' Capture design-time right height

        ' Capture design-time top panel position
        If leftPanel.Top > 0 Then
            _topPanelHeight = leftPanel.Top
        ElseIf topPanel IsNot Nothing Then
            _topPanelHeight = topPanel.Height + topPanel.Top
        End If

        _currentLeftWidth = _leftExpandedWidth
        _currentRightWidth = _rightExpandedWidth
        _leftTargetWidth = _leftExpandedWidth
        _rightTargetWidth = _rightExpandedWidth
        _leftStartWidth = _leftExpandedWidth
        _rightStartWidth = _rightExpandedWidth

        ' Initialize last known parent dimensions
        _lastParentWidth = parentControl.ClientSize.Width
        _lastParentHeight = parentControl.ClientSize.Height

        ' Populate excluded controls list with common top/menu controls
        AutoExcludeTopControls()

        ' Store initial visibility states of panel child controls
        StoreVisibilityStates(_leftPanel, _leftPanelVisibilityStates)
        StoreVisibilityStates(_rightPanel, _rightPanelVisibilityStates)

        ' Setup animation timer
        _animationTimer = New Timer With {
            .Interval = _animationInterval
        }
        AddHandler _animationTimer.Tick, AddressOf AnimationTimer_Tick

        ' Create toggle buttons
        CreateToggleButtons()

        ' Listen to parent form events
        AddHandler _parentControl.Resize, AddressOf Parent_Resize
        AddHandler _parentControl.Load, AddressOf Parent_Load

        ' Initial layout update
        ForceUpdateLayout()
    End Sub

    ''' <summary>
    ''' Disables layout-related properties on controls that conflict with manual positioning.
    ''' This prevents double layout passes, layout lock errors, and dimension feedback loops.
    ''' </summary>
    Private Sub DisableConflictingLayoutProperties()
        ' Disable AutoSize on parent if enabled - it causes layout recalculation on every child SetBounds
        If _parentControl.AutoSize Then
            ' With AutoSize off, the parent's own size does not depend on the child bounds
            ' that UpdateLayout sets.
            _parentControl.AutoSize = False
        End If

        ' Disable Dock on all panels - they conflict with manual positioning and anchor-based sizing
        _leftPanel.Dock = DockStyle.None
        _centerPanel.Dock = DockStyle.None
        _rightPanel.Dock = DockStyle.None

        ' Disable problematic anchoring - only allow Top | Left
        _leftPanel.Anchor = AnchorStyles.Top Or AnchorStyles.Left
        ' With Anchor limited to Top and Left, a parent resize neither moves nor stretches the
        ' panels, which leaves UpdateLayout as the only code that sizes them.
        _centerPanel.Anchor = AnchorStyles.Top Or AnchorStyles.Left
        _rightPanel.Anchor = AnchorStyles.Top Or AnchorStyles.Left

        ' Disable layout properties on chart control if provided
        If _chartControl IsNot Nothing Then
            DisableControlLayoutProperties(_chartControl)
        End If

        ' Disable layout properties on trackbar control if provided
        If _trackBarControl IsNot Nothing Then
            DisableControlLayoutProperties(_trackBarControl)
        End If

        ' Disable layout properties on viewport control if provided
        If _viewPortControl IsNot Nothing Then
            DisableControlLayoutProperties(_viewPortControl)
        End If
    End Sub

    ''' <summary>
    ''' The constructors and the three control property setters share this helper. A Nothing
    ''' argument is ignored.
    ''' </summary>
    Private Sub DisableControlLayoutProperties(ctrl As Control)
        If ctrl IsNot Nothing Then
            ctrl.Dock = DockStyle.None
            ctrl.Anchor = AnchorStyles.Top Or AnchorStyles.Left
        End If
    End Sub

    ''' <summary>
    ''' Both buttons start with IsExpanded True to match the initial Expanded states. They are
    ''' added to the parent and brought to the front so they draw over the panels they sit
    ''' beside.
    ''' </summary>
    Private Sub CreateToggleButtons()
        ' Create CollapsiblePanelButton for left panel
        _leftToggleButton = New CollapsiblePanelButton With {
            .Name = "LeftToggleButton",
            .Direction = CollapsiblePanelButton.CollapseDirection.Left,
            .IsExpanded = True,
            .Size = New Size(_buttonWidth, _buttonHeight)
        }
        ' ToggleRequested goes through ToggleLeftPanel, so a request made during any animation
        ' is ignored.
        AddHandler _leftToggleButton.ToggleRequested, AddressOf LeftToggle_Click
        _parentControl.Controls.Add(_leftToggleButton)
        _leftToggleButton.BringToFront()

        ' Create CollapsiblePanelButton for right panel
        _rightToggleButton = New CollapsiblePanelButton With {
            .Name = "RightToggleButton",
            .Direction = CollapsiblePanelButton.CollapseDirection.Right,
            .IsExpanded = True,
            .Size = New Size(_buttonWidth, _buttonHeight)
        }
        AddHandler _rightToggleButton.ToggleRequested, AddressOf RightToggle_Click
        _parentControl.Controls.Add(_rightToggleButton)
        _rightToggleButton.BringToFront()
    End Sub

    Private Sub LeftToggle_Click(sender As Object, e As EventArgs)
        ToggleLeftPanel()
    End Sub

    Private Sub RightToggle_Click(sender As Object, e As EventArgs)
        ToggleRightPanel()
    End Sub

    ''' <summary>
    ''' The snapshot is rebuilt from scratch: clearing first drops controls removed since the
    ''' last snapshot. Excluded controls are skipped, so expanding never restores them from
    ''' here.
    ''' </summary>
    Private Sub StoreVisibilityStates(panel As Panel, stateDict As Dictionary(Of Control, Boolean))
        If panel Is Nothing Then Exit Sub

        stateDict.Clear()

        ' Determine which excluded list to use based on panel
        Dim excludedList As List(Of Control) = Nothing
        ' The excluded list is chosen by reference to the managed panels. Any other panel gets
        ' no exclusions.
        If panel Is _leftPanel Then
            excludedList = _leftPanelExcludedControls
        ElseIf panel Is _rightPanel Then
            excludedList = _rightPanelExcludedControls
        End If

        For Each ctrl As Control In panel.Controls
            ' Skip excluded controls
            If excludedList IsNot Nothing AndAlso excludedList.Contains(ctrl) Then
                Continue For
            End If
            ' Assigning through the indexer adds or overwrites an entry, so repeated snapshots
            ' never fail on duplicate keys.
            stateDict(ctrl) = ctrl.Visible
        Next
    End Sub

    ''' <summary>
    ''' Toggles the visibility of left panel.
    ''' </summary>
    Public Sub ToggleLeftPanel()
        ' Any running animation blocks this call, including one on the right panel, so toggles
        ' never animate both panels at once.
        If _isAnimating Then Return

        Dim oldState As PanelState = _leftPanelState

        ' Collapse path: visibility is snapshotted now, but the content is hidden only in
        ' CompleteAnimation, so it stays visible while the panel narrows.
        If _leftPanelState = PanelState.Expanded Then
            ' Store content visibility before collapsing
            StoreVisibilityStates(_leftPanel, _leftPanelVisibilityStates)
            _leftPanelState = PanelState.Collapsing
            _leftTargetWidth = _collapsedWidth
        ElseIf _leftPanelState = PanelState.Collapsed Then
            ' Expand path: the content is shown before the first tick, so it is revealed as
            ' the panel widens.
            _leftPanelState = PanelState.Expanding
            _leftTargetWidth = _leftExpandedWidth
            ' Show content when starting to expand
            SetPanelContentVisibility(_leftPanel, True, _leftPanelVisibilityStates)
        Else
            Return ' Already animating, ignore
        End If

        ' Update button to show the target state
        _leftToggleButton.IsExpanded = (_leftPanelState = PanelState.Expanding)
        ' Starting from the current width rather than the stored expanded or collapsed width
        ' makes the first frame continue from where the panel actually is.
        _leftStartWidth = _currentLeftWidth
        StartAnimation()

        ' This event fires after the timer has started and carries the transitional state.
        ' Saving and LayoutChanged wait for CompleteAnimation.
        RaiseEvent PanelStateChanged(Me, New PanelStateChangedEventArgs("Left", oldState, _leftPanelState))
    End Sub

    ''' <summary>
    ''' Toggles the visibility of right panel.
    ''' </summary>
    Public Sub ToggleRightPanel()
        ' Mirrors ToggleLeftPanel for the right panel, with the same animation guard,
        ' visibility handling and event order.
        If _isAnimating Then Return

        Dim oldState As PanelState = _rightPanelState

        If _rightPanelState = PanelState.Expanded Then
            ' Store content visibility before collapsing
            StoreVisibilityStates(_rightPanel, _rightPanelVisibilityStates)
            _rightPanelState = PanelState.Collapsing
            _rightTargetWidth = _collapsedWidth
        ElseIf _rightPanelState = PanelState.Collapsed Then
            _rightPanelState = PanelState.Expanding
            _rightTargetWidth = _rightExpandedWidth
            ' Show content when starting to expand
            SetPanelContentVisibility(_rightPanel, True, _rightPanelVisibilityStates)
        Else
            Return
        End If

        ' Update button to show the target state
        _rightToggleButton.IsExpanded = (_rightPanelState = PanelState.Expanding)
        _rightStartWidth = _currentRightWidth
        StartAnimation()

        RaiseEvent PanelStateChanged(Me, New PanelStateChangedEventArgs("Right", oldState, _rightPanelState))
    End Sub

    ''' <summary>
    ''' Expands left panel without animation.
    ''' </summary>
    Public Sub ExpandLeftPanel()
        ' Instant change: no timer, no PanelStateChanged and no LayoutChanged. The call is
        ' skipped during an animation or when the panel is already expanded.
        If _isAnimating OrElse _leftPanelState = PanelState.Expanded Then Return

        _leftPanelState = PanelState.Expanded
        _currentLeftWidth = _leftExpandedWidth
        _leftTargetWidth = _leftExpandedWidth
        _leftStartWidth = _leftExpandedWidth
        _leftToggleButton.IsExpanded = True

        ' Restore content visibility
        SetPanelContentVisibility(_leftPanel, True, _leftPanelVisibilityStates)

        ' The layout pass uses the new width straight away, and then the state is saved.
        ' SaveState does nothing when RememberState is off.
        ForceUpdateLayout()
        SaveState()
    End Sub

    ''' <summary>
    ''' Collapses left panel without animation.
    ''' </summary>
    Public Sub CollapseLeftPanel()
        ' Instant collapse, skipped during an animation or when the panel is already
        ' collapsed. Unlike the animated path, the content is hidden before the layout pass
        ' runs.
        If _isAnimating OrElse _leftPanelState = PanelState.Collapsed Then Return

        ' Store content visibility before collapsing
        StoreVisibilityStates(_leftPanel, _leftPanelVisibilityStates)

        _leftPanelState = PanelState.Collapsed
        _currentLeftWidth = _collapsedWidth
        _leftTargetWidth = _collapsedWidth
        _leftStartWidth = _collapsedWidth
        _leftToggleButton.IsExpanded = False

        ' Hide content immediately
        SetPanelContentVisibility(_leftPanel, False, _leftPanelVisibilityStates)

        ForceUpdateLayout()
        SaveState()
    End Sub

    ''' <summary>
    ''' Expands right panel without animation.
    ''' </summary>
    Public Sub ExpandRightPanel()
        ' Same rules as ExpandLeftPanel, applied to the right panel's width, button and
        ' snapshot.
        If _isAnimating OrElse _rightPanelState = PanelState.Expanded Then Return

        _rightPanelState = PanelState.Expanded
        _currentRightWidth = _rightExpandedWidth
        _rightTargetWidth = _rightExpandedWidth
        _rightStartWidth = _rightExpandedWidth
        _rightToggleButton.IsExpanded = True

        ' Restore content visibility
        SetPanelContentVisibility(_rightPanel, True, _rightPanelVisibilityStates)

        ForceUpdateLayout()
        SaveState()
    End Sub

    ''' <summary>
    ''' Collapses right panel without animation.
    ''' </summary>
    Public Sub CollapseRightPanel()
        ' Same rules as CollapseLeftPanel: the right panel's snapshot is taken first, and its
        ' content is hidden before layout.
        If _isAnimating OrElse _rightPanelState = PanelState.Collapsed Then Return

        ' Store content visibility before collapsing
        StoreVisibilityStates(_rightPanel, _rightPanelVisibilityStates)

        _rightPanelState = PanelState.Collapsed
        _currentRightWidth = _collapsedWidth
        _rightTargetWidth = _collapsedWidth
        _rightStartWidth = _collapsedWidth
        _rightToggleButton.IsExpanded = False

        ' Hide content immediately
        SetPanelContentVisibility(_rightPanel, False, _rightPanelVisibilityStates)

        ForceUpdateLayout()
        SaveState()
    End Sub

    ''' <summary>
    ''' Expands both left and right panels without animation.
    ''' </summary>
    Public Sub ExpandAll()
        ' Each call lays out and saves on its own, so this makes two layout passes and two
        ' registry writes. During an animation both calls return without doing anything.
        ExpandLeftPanel()
        ExpandRightPanel()
    End Sub

    ''' <summary>
    ''' Collapses both left and right panels without animation.
    ''' </summary>
    Public Sub CollapseAll()
        ' Collapses left then right, each with its own layout pass and save. Both calls are
        ' refused while an animation runs.
        CollapseLeftPanel()
        CollapseRightPanel()
    End Sub

    ''' <summary>
    ''' Forces layout update. Use after manually resizing panels or chart area.
    ''' </summary>
    Public Sub RefreshLayout()
        ' Runs a full pass unless one is already in progress. A call made from a ChartResized
        ' or ChartSizeChanged handler is therefore ignored.
        ForceUpdateLayout()
    End Sub

    ''' <summary>
    ''' Sets the theme color for toggle buttons.
    ''' </summary>
    Public Sub SetButtonTheme(primaryColor As Color)
        ' Apply theme to CollapsiblePanelButton controls
        If _leftToggleButton IsNot Nothing Then
            _leftToggleButton.ApplyTheme(primaryColor)
        End If
        If _rightToggleButton IsNot Nothing Then
            _rightToggleButton.ApplyTheme(primaryColor)
        End If
    End Sub

    ''' <summary>
    ''' Sets which controls in left panel should NOT be hidden when collapsing.
    ''' These controls remain visible and accessible during collapse.
    ''' </summary>
    Public Sub ExcludeLeftPanelControls(ParamArray controls() As Control)
        ' The list is replaced, not added to, and passing no controls clears it. Parent_Load
        ' calls AutoExcludeTopControls, which also replaces this list, so a list set before
        ' Load is lost.
        _leftPanelExcludedControls.Clear()
        If controls IsNot Nothing Then
            _leftPanelExcludedControls.AddRange(controls)
        End If
    End Sub

    ''' <summary>
    ''' Sets which controls in right panel should NOT be hidden when collapsing.
    ''' These controls remain visible and accessible during collapse.
    ''' </summary>
    Public Sub ExcludeRightPanelControls(ParamArray controls() As Control)
        ' Replaces the right panel's exclusions on the same terms as ExcludeLeftPanelControls,
        ' including being overwritten by the Load-time rebuild.
        _rightPanelExcludedControls.Clear()
        If controls IsNot Nothing Then
            _rightPanelExcludedControls.AddRange(controls)
        End If
    End Sub

    ''' <summary>
    ''' Automatically excludes controls that are typically at top of panels
    ''' (TabControl, MenuStrip, or Dock.Top controls) from hiding during collapse.
    ''' Call this during initialization to set up intelligent defaults.
    ''' </summary>
    Public Sub AutoExcludeTopControls()
        ' Clear previous lists
        If _leftPanel IsNot Nothing Then
            ' Clearing first means any list set through ExcludeLeftPanelControls is replaced
            ' by the automatic rules each time this runs.
            _leftPanelExcludedControls.Clear()
            ' A child can match more than one rule, such as a TabControl docked to the top,
            ' and the Contains checks keep it in the list only once.
            For Each ctrl As Control In _leftPanel.Controls
                ' Exclude TabControl - it's the menu/header for left panel content
                If TypeOf ctrl Is TabControl AndAlso Not _leftPanelExcludedControls.Contains(ctrl) Then
                    _leftPanelExcludedControls.Add(ctrl)
                End If
                ' Exclude MenuStrip - it's a menu control
                If TypeOf ctrl Is MenuStrip AndAlso Not _leftPanelExcludedControls.Contains(ctrl) Then
                    _leftPanelExcludedControls.Add(ctrl)
                End If
                ' Exclude controls docked to top
                If ctrl.Dock = DockStyle.Top AndAlso Not _leftPanelExcludedControls.Contains(ctrl) Then
                    _leftPanelExcludedControls.Add(ctrl)
                End If
            Next
        End If

        ' The right panel gets the same three rules: TabControl, MenuStrip or docked to the
        ' top.
        If _rightPanel IsNot Nothing Then
            _rightPanelExcludedControls.Clear()
            For Each ctrl As Control In _rightPanel.Controls
                ' Exclude TabControl - it's the menu/header for right panel content
                If TypeOf ctrl Is TabControl AndAlso Not _rightPanelExcludedControls.Contains(ctrl) Then
                    _rightPanelExcludedControls.Add(ctrl)
                End If
                ' Exclude MenuStrip - it's a menu control
                If TypeOf ctrl Is MenuStrip AndAlso Not _rightPanelExcludedControls.Contains(ctrl) Then
                    _rightPanelExcludedControls.Add(ctrl)
                End If
                ' Exclude controls docked to top
                If ctrl.Dock = DockStyle.Top AndAlso Not _rightPanelExcludedControls.Contains(ctrl) Then
                    _rightPanelExcludedControls.Add(ctrl)
                End If
            Next
        End If
    End Sub
#End Region

#Region "Layout Management"

    ''' <summary>
    ''' There are two guards. _isUpdatingLayout stops re-entry through this method, and
    ''' _layoutLockCount stops a call while UpdateLayout is running. The Finally block clears
    ''' the flag even if UpdateLayout throws, so later passes are not blocked.
    ''' </summary>
    Public Sub ForceUpdateLayout()
        If _isUpdatingLayout OrElse _layoutLockCount > 0 Then Return

        Try
            _isUpdatingLayout = True
            UpdateLayout()
        Finally
            _isUpdatingLayout = False
        End Try
    End Sub

#End Region

#Region "Animation"

    ''' <summary>
    ''' Each tick measures its elapsed time against this DateTime.Now reading.
    ''' </summary>
    Private Sub StartAnimation()
        _animationStartTime = DateTime.Now
        _isAnimating = True
        _animationTimer.Start()
    End Sub

    ''' <summary>
    ''' CompleteAnimation and Dispose both call this. It stops the timer and clears the flag
    ''' that blocks toggles and resize-driven layout.
    ''' </summary>
    Private Sub StopAnimation()
        _animationTimer.Stop()
        _isAnimating = False
    End Sub

    Private Sub AnimationTimer_Tick(sender As Object, e As EventArgs)
        ' Example with the default 250 ms: a tick at 125 ms gives progress 0.5. Math.Min caps
        ' late ticks at 1.0, so the width never passes its target.
        Dim elapsed As Double = (DateTime.Now - _animationStartTime).TotalMilliseconds
        Dim progress As Double = Math.Min(1.0, elapsed / _animationDuration)

        ' Apply easing
        Dim easedProgress As Double = ApplyEasing(progress)

        ' Animate left panel
        If _leftPanelState = PanelState.Expanding OrElse _leftPanelState = PanelState.Collapsing Then
            ' Only a panel in a transitional state moves. Example: collapsing the left panel
            ' from 390 to 8 with EaseOut at progress 0.5 (eased 0.75) gives 390 + (8 - 390) x
            ' 0.75 = 103.5, which CInt rounds to 104.
            _currentLeftWidth = CInt(_leftStartWidth + (_leftTargetWidth - _leftStartWidth) * easedProgress)
        End If

        ' Animate right panel
        If _rightPanelState = PanelState.Expanding OrElse _rightPanelState = PanelState.Collapsing Then
            _currentRightWidth = CInt(_rightStartWidth + (_rightTargetWidth - _rightStartWidth) * easedProgress)
        End If

        ' Each tick runs a full layout pass, so the center panel, chart group and buttons
        ' follow the moving edge.
        ForceUpdateLayout()

        ' Check if animation complete
        If progress >= 1.0 Then
            ' The last tick has already laid out at eased progress 1.0. CompleteAnimation then
            ' snaps the widths to their exact targets.
            CompleteAnimation()
        End If
    End Sub

    ''' <summary>
    ''' Finishes whichever panel was moving. A collapsing panel has its content hidden only now,
    ''' both states become final, and the start widths are reset for the next animation. Layout,
    ''' save and LayoutChanged then follow in that order.
    ''' </summary>
    Private Sub CompleteAnimation()
        StopAnimation()

        ' Set final widths
        _currentLeftWidth = _leftTargetWidth
        ' Both sides are snapped to their targets. For the panel that was not animating, its
        ' target already equals its current width.
        _currentRightWidth = _rightTargetWidth

        ' Update states
        If _leftPanelState = PanelState.Collapsing Then
            _leftPanelState = PanelState.Collapsed
            _leftToggleButton.IsExpanded = False
            ' Hiding after the final frame keeps the content visible while the panel shrinks.
            ' Expanding later restores the snapshot taken in ToggleLeftPanel.
            SetPanelContentVisibility(_leftPanel, False, _leftPanelVisibilityStates)
        ElseIf _leftPanelState = PanelState.Expanding Then
            _leftPanelState = PanelState.Expanded
            _leftToggleButton.IsExpanded = True
        End If

        If _rightPanelState = PanelState.Collapsing Then
            _rightPanelState = PanelState.Collapsed
            _rightToggleButton.IsExpanded = False
            SetPanelContentVisibility(_rightPanel, False, _rightPanelVisibilityStates)
        ElseIf _rightPanelState = PanelState.Expanding Then
            _rightPanelState = PanelState.Expanded
            _rightToggleButton.IsExpanded = True
        End If

        ' Store values for next animation
        _leftStartWidth = _currentLeftWidth
        _rightStartWidth = _currentRightWidth

        ' This pass runs after _isAnimating is cleared, so a parent resize that was skipped
        ' during the animation is reflected now.
        ForceUpdateLayout()

        ' Save state if enabled
        If _rememberState Then
            ' Only settled states reach the registry, because the transitional states have
            ' been resolved by this point.
            SaveState()
        End If

        RaiseEvent LayoutChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Maps linear progress t in 0..1 to eased progress, sending 0 to 0 and 1 to 1 on every
    ''' curve. Examples at t = 0.5: Linear 0.5, EaseIn 0.25, EaseOut 0.75, EaseInOut 0.5.
    ''' </summary>
    Private Function ApplyEasing(t As Double) As Double
        Select Case _easingType
            Case EasingType.Linear
                Return t
            Case EasingType.EaseIn
                Return t * t
            Case EasingType.EaseOut
                Return t * (2 - t)
            Case EasingType.EaseInOut
                ' EaseInOut is two quadratic halves that meet at 0.5. At t = 0.25 it gives 2 x
                ' 0.0625 = 0.125, and at t = 0.75 it gives -1 + 2.5 x 0.75 = 0.875.
                Return If(t < 0.5,
                    2 * t * t,
                    -1 + (4 - 2 * t) * t)
            Case Else
                Return t
        End Select
    End Function

#End Region

#Region "Layout Update"

    ''' <summary>
    ''' Computes every bound in one pass from the parent's client size and the current side
    ''' widths. Order: side and center panels, then menu strip and top panel, then the chart
    ''' group inside the center panel, then the toggle buttons. It is reached only through
    ''' ForceUpdateLayout.
    ''' </summary>
    Private Sub UpdateLayout()
        If _parentControl Is Nothing OrElse _leftPanel Is Nothing OrElse _centerPanel Is Nothing OrElse _rightPanel Is Nothing Then Return

        ' The lock is taken before SuspendLayout and released in the Finally block. The early
        ' return for a narrow parent below therefore still resumes layout and releases the
        ' lock.
        _layoutLockCount += 1

        ' Use SuspendLayout to batch all bounds changes and prevent cascading layout events
        _parentControl.SuspendLayout()

        Try
            ' Get current parent dimensions
            Dim parentWidth As Integer = _parentControl.ClientSize.Width
            Dim parentHeight As Integer = _parentControl.ClientSize.Height

            ' Update last known for change detection
            _lastParentWidth = parentWidth
            ' The last size is recorded even when the pass stops early for a narrow parent.
            _lastParentHeight = parentHeight

            ' Vertical layout constants
            Dim topStart As Integer = _topPanelHeight

            ' Use configured panel heights if set, otherwise calculate based on design
            Dim leftContentHeight As Integer = If(_leftPanelHeight > 0, _leftPanelHeight, Math.Max(100, parentHeight - topStart))
            ' Example: with captured heights of 0, a parent 800 high and a start of 66, each
            ' panel gets 734. The 100 minimum applies only when the parent is shorter than the
            ' start plus 100.
            Dim centerContentHeight As Integer = If(_centerPanelHeight > 0, _centerPanelHeight, Math.Max(100, parentHeight - topStart))
            ' A parent narrower than 200 pixels ends the pass right after these heights are
            ' computed, leaving every control at its previous bounds.
            Dim rightContentHeight As Integer = If(_rightPanelHeight > 0, _rightPanelHeight, Math.Max(100, parentHeight - topStart))

            ' Horizontal layout: [4px][left][4px][center][4px][right][4px]
            If parentWidth < 200 Then Return

            ' LEFT PANEL: at x=4, width = current width
            Dim leftPanelX As Integer = _panelSpacing
            Dim leftPanelWidth As Integer = _currentLeftWidth

            ' RIGHT PANEL: at x = parentWidth - rightPanelWidth - 4
            Dim rightPanelWidth2 As Integer = _currentRightWidth
            ' Example with a 1200-pixel parent, left 390, right 256 and spacing 4: the left
            ' panel sits at x 4, the right at x 1200 - 256 - 4 = 940, and the center at x 398
            ' with width 940 - 398 - 4 = 538.
            Dim rightPanelX As Integer = parentWidth - rightPanelWidth2 - _panelSpacing

            ' CENTER PANEL: between left and right panels with 4px spacing on each side
            Dim centerPanelX As Integer = leftPanelX + leftPanelWidth + _panelSpacing
            ' In the same example, collapsing the left panel to 8 moves the center to x 16 and
            ' widens it to 940 - 16 - 4 = 920.
            Dim centerPanelWidth As Integer = rightPanelX - centerPanelX - _panelSpacing

            ' Ensure center panel has minimum width
            centerPanelWidth = Math.Max(100, centerPanelWidth)

            ' Set panel bounds - DO NOT dock or auto-size the main panels
            _leftPanel.SetBounds(leftPanelX, topStart, leftPanelWidth, leftContentHeight)
            ' With a 300-pixel parent and the same widths, the raw center width is 40 - 398 -
            ' 4 = -362, which the minimum raises to 100.
            _centerPanel.SetBounds(centerPanelX, topStart, centerPanelWidth, centerContentHeight)
            _rightPanel.SetBounds(rightPanelX, topStart, rightPanelWidth2, rightContentHeight)

            ' Ensure menu strip stays visible and on top
            If _menuStrip IsNot Nothing Then
                _menuStrip.Visible = True
                _menuStrip.BringToFront()
            End If

            ' Top panel (menu/title bar) - if MenuStrip is present, position below it
            If _topPanel IsNot Nothing Then
                _topPanel.Visible = True
                _topPanel.BringToFront()

                ' Calculate top panel position based on MenuStrip height
                If _topPanel.Dock <> DockStyle.Top Then
                    ' A top panel that is not docked spans the full parent width, starting
                    ' below the menu strip, and keeps its own height. A docked one is only
                    ' shown and brought to the front.
                    Dim menuStripHeight As Integer = If(_menuStrip IsNot Nothing, _menuStrip.Height, 0)
                    _topPanel.SetBounds(0, menuStripHeight, parentWidth, _topPanel.Height)
                End If
            End If

            ' CENTER CHART AREA: in centerPanel with configured margins
            Dim chartX As Integer = _chartLeftMargin
            Dim chartY As Integer = _chartTopMargin
            ' For the 538-pixel center in the example above, the chart width is 538 - 7 - 7 =
            ' 524.
            Dim chartWidth As Integer = Math.Max(100, centerPanelWidth - chartX - _chartLeftMargin)

            ' Check if chart control should resize (if size changed)
            Dim chartSizeChanged As Boolean = (chartWidth <> _lastChartWidth)

            ' Determine which controls exist and position accordingly
            Dim hasViewPort As Boolean = (_viewPortControl IsNot Nothing)
            Dim hasTrackBar As Boolean = (_trackBarControl IsNot Nothing)

            ' The three arrangements are chart plus viewport, chart plus trackbar, or chart
            ' alone. The viewport takes precedence when both controls are set.
            If hasViewPort Then
                ' Viewport follows chart directly - chart gets reduced height
                Dim viewportH As Integer = _viewPortHeight
                Dim gap As Integer = _chartViewPortGap
                Dim bottomMargin As Integer = _chartBottomMargin

                Dim chartViewportY As Integer = _chartTopMargin

                ' Calculate chart height with only margins and gap for viewport
                Dim chartY_end As Integer = chartViewportY + viewportH + gap + bottomMargin
                ' Example with a 600-pixel center height: the chart gets 600 - (12 + 70 + 20 +
                ' 100) = 398. The viewport then starts at 12 + 398 + 20 = 430 and ends at 500,
                ' leaving the 100-pixel bottom margin below it.
                Dim chartHeight As Integer = Math.Max(100, centerContentHeight - chartY_end)

                ' Check if chart size changed in view with viewport
                If chartWidth <> _lastChartWidth OrElse chartHeight <> _lastChartHeight Then
                    _lastChartWidth = chartWidth
                    _lastChartHeight = chartHeight
                End If

                If _chartControl IsNot Nothing Then
                    ' Disable Dock and Anchor before sizing the chart
                    _chartControl.Anchor = AnchorStyles.None
                    _chartControl.Dock = DockStyle.None
                    ' Clearing MinimumSize and MaximumSize keeps SetBounds from clamping the
                    ' computed size.
                    _chartControl.MinimumSize = Drawing.Size.Empty
                    _chartControl.MaximumSize = Drawing.Size.Empty
                    _chartControl.SetBounds(_chartLeftMargin, _chartTopMargin, chartWidth, chartHeight)
                End If

                ' ViewportControl: directly below chart with gap, reduced height
                Dim viewportY As Integer = _chartTopMargin + chartHeight + gap
                If _viewPortControl IsNot Nothing Then
                    ' Disable Dock and Anchor before sizing the viewport
                    _viewPortControl.Anchor = AnchorStyles.None
                    _viewPortControl.Dock = DockStyle.None
                    _viewPortControl.MinimumSize = Drawing.Size.Empty
                    _viewPortControl.MaximumSize = Drawing.Size.Empty
                    _viewPortControl.SetBounds(_chartLeftMargin, viewportY, chartWidth, viewportH)
                    ' In this branch the viewport is forced visible and to the front on every
                    ' pass.
                    _viewPortControl.Visible = True
                    _viewPortControl.BringToFront()
                End If

                ' Raise chart resize event if size changed
                If chartSizeChanged AndAlso _chartControl IsNot Nothing Then
                    RaiseEvent ChartSizeChanged(Me, New Size(chartWidth, chartHeight))
                End If

            ElseIf hasTrackBar Then
                ' TrackBar follows chart directly - chart gets reduced height
                Dim chartHeight As Integer = Math.Max(100, centerContentHeight - _chartBottomMargin)
                Dim chartSizeChangedFlag As Boolean = False

                ' Check if chart size changed
                If chartWidth <> _lastChartWidth OrElse chartHeight <> _lastChartHeight Then
                    chartSizeChangedFlag = True
                    _lastChartWidth = chartWidth
                    _lastChartHeight = chartHeight
                End If

                If _chartControl IsNot Nothing Then
                    _chartControl.SetBounds(_chartLeftMargin, _chartTopMargin, chartWidth, chartHeight)
                End If

                ' TrackBarControl: directly below chart, full width
                Dim trackBarY As Integer = centerContentHeight - _chartBottomMargin + 10
                ' The trackbar sits 10 pixels below the start of the bottom margin (600 - 100
                ' + 10 = 510 for a 600-pixel center). Only its position and width change; it
                ' keeps its own height.
                _trackBarControl.SetBounds(_chartLeftMargin, trackBarY, chartWidth, _trackBarControl.Height)

                ' Raise chart resize event
                If chartSizeChangedFlag Then
                    RaiseEvent ChartResized(Me, EventArgs.Empty)
                End If

            Else
                ' No trackbar or viewport - just chart filling the space
                Dim chartHeight As Integer = Math.Max(100, centerContentHeight - _chartBottomMargin)
                ' Sizing matches the trackbar branch, but nothing is placed below the chart.
                Dim sizeChanged As Boolean = False

                ' Check if chart size changed
                If chartWidth <> _lastChartWidth OrElse chartHeight <> _lastChartHeight Then
                    sizeChanged = True
                    _lastChartWidth = chartWidth
                    _lastChartHeight = chartHeight
                End If

                If _chartControl IsNot Nothing Then
                    _chartControl.SetBounds(_chartLeftMargin, _chartTopMargin, chartWidth, chartHeight)
                End If

                ' Raise chart resize event
                If sizeChanged Then
                    RaiseEvent ChartResized(Me, EventArgs.Empty)
                End If
            End If

            ' Position toggle buttons at vertical center
            Dim minContentHeight As Integer = Math.Min(Math.Min(leftContentHeight, centerContentHeight), rightContentHeight)
            ' The buttons center on the shortest of the three content heights. Example:
            ' heights of 600, a start of 66 and 70-pixel buttons give y = 66 + (600 - 70) \ 2
            ' = 331, with integer division dropping any half pixel.
            Dim buttonY As Integer = topStart + (minContentHeight - _buttonHeight) \ 2

            ' Left collapse button (positioned right after left panel)
            Dim leftButtonX As Integer = _panelSpacing + leftPanelWidth + _panelSpacing
            ' The left button starts at the same x as the center panel (398 in the example
            ' above), so it lies over the center panel's leftmost 24 pixels.
            _leftToggleButton?.SetBounds(leftButtonX, buttonY, _buttonWidth, _buttonHeight)

            ' Right collapse button (positioned right before right panel)
            Dim rightButtonX As Integer = rightPanelX - _panelSpacing - _buttonWidth
            ' In the example, the right button spans 940 - 4 - 24 = 912 to 936, which is the
            ' center panel's right edge.
            _rightToggleButton?.SetBounds(rightButtonX, buttonY, _buttonWidth, _buttonHeight)

        Finally
            ' Always resume and decrement layout lock in finally block to ensure cleanup even if exception occurs
            _parentControl.ResumeLayout(False)
            _layoutLockCount -= 1
        End Try
    End Sub

#End Region

#Region "Visibility Management"

    ''' <summary>
    ''' Sets content visibility in a panel.
    ''' When showing (restoring), restores visibility states.
    ''' When hiding (collapsing), hides all controls except excluded ones.
    ''' </summary>
    Private Sub SetPanelContentVisibility(panel As Panel, visible As Boolean, stateDict As Dictionary(Of Control, Boolean))
        ' Expanding restores each child from the snapshot, shows children missing from it
        ' (such as ones added after the snapshot), and forces excluded children visible.
        ' Collapsing hides every non-excluded child and forces excluded ones visible, even if
        ' they were hidden before.
        If panel Is Nothing Then Exit Sub

        ' Determine which excluded list to use based on panel
        Dim excludedList As List(Of Control) = Nothing
        If panel Is _leftPanel Then
            excludedList = _leftPanelExcludedControls
        ElseIf panel Is _rightPanel Then
            excludedList = _rightPanelExcludedControls
        End If
        ' If collapsing (visible=False), hide all non-excluded controls
        If visible Then
            ' Show controls - restore from stateDict, or show if not in dict
            For Each ctrl As Control In panel.Controls
                If excludedList IsNot Nothing AndAlso excludedList.Contains(ctrl) Then
                    ' Excluded controls should stay visible
                    ctrl.Visible = True
                ElseIf stateDict.ContainsKey(ctrl) Then
                    ' A control that was hidden before the collapse stays hidden after
                    ' expanding, because its snapshot value is False.
                    ctrl.Visible = stateDict(ctrl)
                Else
                    ' Not excluded and not in stateDict - show it
                    ctrl.Visible = True
                End If
            Next
        Else
            ' Hide controls - but exclude any controls in excludedList
            For Each ctrl As Control In panel.Controls
                If excludedList IsNot Nothing AndAlso excludedList.Contains(ctrl) Then
                    ' Excluded controls stay visible even when panel collapses
                    ctrl.Visible = True
                Else
                    ctrl.Visible = False
                End If
            Next
        End If
    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Skipped during a layout pass or an animation; CompleteAnimation's final pass covers a
    ''' resize made during an animation. Example: going from 1200 to 1204 pixels wide with no
    ''' height change does nothing, while 1200 to 1206 runs a layout pass.
    ''' </summary>
    Private Sub Parent_Resize(sender As Object, e As EventArgs)
        If _layoutLockCount > 0 OrElse _isAnimating Then Return

        Dim parentWidth As Integer = _parentControl.ClientSize.Width
        Dim parentHeight As Integer = _parentControl.ClientSize.Height

        ' Only relayout if dimensions actually changed significantly (> 5px)
        If Math.Abs(parentWidth - _lastParentWidth) <= 5 AndAlso Math.Abs(parentHeight - _lastParentHeight) <= 5 Then
            Return
        End If

        ForceUpdateLayout()
    End Sub

    ''' <summary>
    ''' Rebuilding the exclusions here picks up controls added to the side panels after
    ''' construction. It also replaces any lists set before Load through
    ''' ExcludeLeftPanelControls or ExcludeRightPanelControls. LoadState runs before the layout
    ''' pass, so that pass applies any restored collapsed widths.
    ''' </summary>
    Private Sub Parent_Load(sender As Object, e As EventArgs)
        ' Refresh auto-exclusion list when parent form loads (ensures all controls are created)
        AutoExcludeTopControls()

        ' Load state if enabled
        If _rememberState Then
            LoadState()
        End If

        ForceUpdateLayout()
    End Sub

#End Region

#Region "State Persistence"

    ''' <summary>
    ''' Writes both flags under the current user's hive, creating the key if it is missing. Only
    ''' Expanded writes 1, so any other state is saved as collapsed. Registry errors are
    ''' swallowed, so a failed save leaves the previous values in place.
    ''' </summary>
    Public Sub SaveState()
        If Not _rememberState Then Exit Sub

        Try
            ' The key path includes Application.ProductName, so each product keeps its own
            ' pair of values.
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey($"SOFTWARE\{Application.ProductName}\CollapsibleLayout")
                If key Is Nothing Then Exit Sub

                key.SetValue("LeftExpanded", If(_leftPanelState = PanelState.Expanded, 1, 0))
                key.SetValue("RightExpanded", If(_rightPanelState = PanelState.Expanded, 1, 0))
            End Using
        Catch
            ' Ignore registry errors
        End Try
    End Sub

    ''' <summary>
    ''' This only ever collapses: a saved 1 or a missing value leaves a panel as it is, and a
    ''' missing key changes nothing. Both values are read before anything is applied, so an
    ''' unconvertible value sends control to the Catch with no state changed. It neither lays
    ''' out nor raises events, so callers other than Parent_Load need RefreshLayout afterwards.
    ''' </summary>
    Public Sub LoadState()
        If Not _rememberState Then Exit Sub

        Try
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey($"SOFTWARE\{Application.ProductName}\CollapsibleLayout")
                If key Is Nothing Then Exit Sub

                ' Missing values default to 1, so a first run keeps both panels expanded.
                Dim leftExpanded As Boolean = CInt(key.GetValue("LeftExpanded", 1)) = 1
                Dim rightExpanded As Boolean = CInt(key.GetValue("RightExpanded", 1)) = 1

                ' Apply instant states (no animation on load)
                If Not leftExpanded Then
                    ' Store content visibility before collapsing
                    StoreVisibilityStates(_leftPanel, _leftPanelVisibilityStates)
                    ' Start, target and current widths are all set, so a later toggle animates
                    ' from the collapsed width. No animation guard is checked here.
                    _leftPanelState = PanelState.Collapsed
                    _currentLeftWidth = _collapsedWidth
                    _leftTargetWidth = _collapsedWidth
                    _leftStartWidth = _collapsedWidth
                    _leftToggleButton.IsExpanded = False
                    ' Hide content
                    SetPanelContentVisibility(_leftPanel, False, _leftPanelVisibilityStates)
                End If

                If Not rightExpanded Then
                    ' Store content visibility before collapsing
                    StoreVisibilityStates(_rightPanel, _rightPanelVisibilityStates)
                    _rightPanelState = PanelState.Collapsed
                    _currentRightWidth = _collapsedWidth
                    _rightTargetWidth = _collapsedWidth
                    _rightStartWidth = _collapsedWidth
                    _rightToggleButton.IsExpanded = False
                    ' Hide content
                    SetPanelContentVisibility(_rightPanel, False, _rightPanelVisibilityStates)
                End If
            End Using
        Catch
            ' Ignore registry errors
        End Try
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Set when the first Dispose call finishes, so any later call does nothing.
    ''' </summary>
    Private disposedValue As Boolean

    ''' <summary>
    ''' Gets the left panel width in expanded state.
    ''' </summary>
    Public Property LeftExpandedWidth As Integer
        Get
            Return _leftExpandedWidth
        End Get
        Set(value As Integer)
            ' Only the stored width changes and no layout pass runs. A panel that is already
            ' expanded keeps its width until it is collapsed and expanded again. Example: 50
            ' is stored as 100.
            _leftExpandedWidth = Math.Max(100, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets the right panel width in expanded state.
    ''' </summary>
    Public Property RightExpandedWidth As Integer
        Get
            Return _rightExpandedWidth
        End Get
        Set(value As Integer)
            _rightExpandedWidth = Math.Max(100, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets the collapsed panel width.
    ''' </summary>
    Public Property CollapsedWidth As Integer
        Get
            Return _collapsedWidth
        End Get
        Set(value As Integer)
            ' Clamped to 0..50, so 80 becomes 50. A panel that is already collapsed keeps its
            ' old width until it is expanded and collapsed again.
            _collapsedWidth = Math.Max(0, Math.Min(value, 50))
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the top panel height (for menu/title bar).
    ''' </summary>
    Public Property TopPanelHeight As Integer
        Get
            Return _topPanelHeight
        End Get
        Set(value As Integer)
            ' Negative values become 0. UpdateLayout uses this as the top of all three panels
            ' and the base of the button position; call RefreshLayout to apply a change.
            _topPanelHeight = Math.Max(0, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the animation duration in milliseconds.
    ''' </summary>
    Public Property AnimationDuration As Integer
        Get
            Return _animationDuration
        End Get
        Set(value As Integer)
            ' Every tick reads this, so a change during an animation alters the remaining
            ' progress at once. Example: 2000 becomes 1000, and 10 becomes 50.
            _animationDuration = Math.Max(50, Math.Min(value, 1000))
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the easing type for animations.
    ''' </summary>
    Public Property Easing As EasingType
        Get
            Return _easingType
        End Get
        Set(value As EasingType)
            ' ApplyEasing reads this on every tick, so a change during an animation switches
            ' curves at the next tick.
            _easingType = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets whether to remember panel states across sessions using registry.
    ''' </summary>
    Public Property RememberState As Boolean
        Get
            Return _rememberState
        End Get
        Set(value As Boolean)
            ' With this off, SaveState and LoadState return at once, so neither Load nor a
            ' finished animation touches the registry. Existing registry values are left in
            ' place.
            _rememberState = value
        End Set
    End Property

    ''' <summary>
    ''' Gets whether left panel is expanded.
    ''' </summary>
    Public ReadOnly Property IsLeftExpanded As Boolean
        Get
            ' This reads False during Expanding as well as Collapsing, so a panel in the
            ' middle of an animation reports not expanded in either direction.
            Return _leftPanelState = PanelState.Expanded
        End Get
    End Property

    ''' <summary>
    ''' Gets whether right panel is expanded.
    ''' </summary>
    Public ReadOnly Property IsRightExpanded As Boolean
        Get
            Return _rightPanelState = PanelState.Expanded
        End Get
    End Property

    ''' <summary>
    ''' Gets whether any animation is currently running.
    ''' </summary>
    Public ReadOnly Property IsAnimating As Boolean
        Get
            ' True from StartAnimation until CompleteAnimation or Dispose stops the timer.
            Return _isAnimating
        End Get
    End Property

    ''' <summary>
    ''' Gets the current state of left panel.
    ''' </summary>
    Public ReadOnly Property LeftPanelState As PanelState
        Get
            Return _leftPanelState
        End Get
    End Property

    ''' <summary>
    ''' Gets the current state of right panel.
    ''' </summary>
    Public ReadOnly Property RightPanelState As PanelState
        Get
            Return _rightPanelState
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets bottom margin for chart (space reserved for trackbar, viewport, legend below).
    ''' Default is 100 pixels.
    ''' </summary>
    Public Property ChartBottomMargin As Integer
        Get
            Return _chartBottomMargin
        End Get
        Set(value As Integer)
            ' Setters in this group only store a clamped value. None of them triggers a layout
            ' pass, so call RefreshLayout after changing them.
            _chartBottomMargin = Math.Max(0, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets left margin for chart (space from center panel edge).
    ''' Default is 7 pixels.
    ''' </summary>
    Public Property ChartLeftMargin As Integer
        Get
            Return _chartLeftMargin
        End Get
        Set(value As Integer)
            _chartLeftMargin = Math.Max(0, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets top margin for chart (space from center panel top).
    ''' Default is 12 pixels.
    ''' </summary>
    Public Property ChartTopMargin As Integer
        Get
            Return _chartTopMargin
        End Get
        Set(value As Integer)
            _chartTopMargin = Math.Max(0, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets viewport/scrollbar control height.
    ''' Default is 70 pixels.
    ''' </summary>
    Public Property ViewPortHeight As Integer
        Get
            Return _viewPortHeight
        End Get
        Set(value As Integer)
            ' Example: 20 is stored as 30.
            _viewPortHeight = Math.Max(30, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets gap between chart and viewport control.
    ''' Default is 20 pixels.
    ''' </summary>
    Public Property ChartViewPortGap As Integer
        Get
            Return _chartViewPortGap
        End Get
        Set(value As Integer)
            ' Example: 2 becomes 5 and 80 becomes 50.
            _chartViewPortGap = Math.Max(5, Math.Min(value, 50))
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the trackbar control below chart.
    ''' </summary>
    Public Property TrackBarControl As Control
        Get
            Return _trackBarControl
        End Get
        Set(value As Control)
            ' Setting the trackbar only resets its Dock and Anchor. It is not positioned until
            ' the next layout pass, and not at all while a viewport is set.
            _trackBarControl = value
            If value IsNot Nothing Then
                DisableControlLayoutProperties(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the viewport/scrollbar control below trackbar.
    ''' </summary>
    Public Property ViewPortControl As Control
        Get
            Return _viewPortControl
        End Get
        Set(value As Control)
            ' Assigning a viewport switches UpdateLayout to the viewport branch on its next
            ' pass, and assigning Nothing switches it back.
            _viewPortControl = value
            If value IsNot Nothing Then
                DisableControlLayoutProperties(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the chart container control.
    ''' Can be a Panel, ChartViewer, or other container (like formsPlot).
    ''' </summary>
    Public Property ChartControl As Control
        Get
            Return _chartControl
        End Get
        Set(value As Control)
            ' Assigning a new chart neither moves it nor resets the recorded chart size. The
            ' next pass sizes it, and a resize event fires only if the computed size differs
            ' from the last one.
            _chartControl = value
            If value IsNot Nothing Then
                DisableControlLayoutProperties(value)
            End If
        End Set
    End Property

#End Region

#Region "IDisposable"

    ''' <summary>
    ''' Releases only what this class created or subscribed to: the timer, the two toggle
    ''' buttons and the parent's Resize and Load handlers. The panels and the chart group belong
    ''' to the caller and are left alone. When disposing is False, the instance is only marked
    ''' disposed.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
            If disposing Then
                ' Stop animation before disposing timer
                StopAnimation()

                ' Dispose animation timer
                If _animationTimer IsNot Nothing Then
                    ' The timer was stopped just above, and its handler is detached before the
                    ' timer is disposed.
                    RemoveHandler _animationTimer.Tick, AddressOf AnimationTimer_Tick
                    _animationTimer.Dispose()
                    _animationTimer = Nothing
                End If

                ' Dispose toggle buttons
                If _leftToggleButton IsNot Nothing Then
                    RemoveHandler _leftToggleButton.ToggleRequested, AddressOf LeftToggle_Click
                    ' Each button is removed from the parent's Controls before it is disposed,
                    ' so the parent no longer holds it.
                    _parentControl?.Controls.Remove(_leftToggleButton)
                    _leftToggleButton.Dispose()
                    _leftToggleButton = Nothing
                End If

                If _rightToggleButton IsNot Nothing Then
                    RemoveHandler _rightToggleButton.ToggleRequested, AddressOf RightToggle_Click
                    _parentControl?.Controls.Remove(_rightToggleButton)
                    _rightToggleButton.Dispose()
                    _rightToggleButton = Nothing
                End If

                ' Remove event handlers
                If _parentControl IsNot Nothing Then
                    ' Detaching these handlers stops later Resize or Load events from running
                    ' layout or state restore through this instance.
                    RemoveHandler _parentControl.Resize, AddressOf Parent_Resize
                    RemoveHandler _parentControl.Load, AddressOf Parent_Load
                End If

                ' Clear collections
                _leftPanelVisibilityStates?.Clear()
                _rightPanelVisibilityStates?.Clear()
                _leftPanelExcludedControls?.Clear()
                _rightPanelExcludedControls?.Clear()
            End If

            ' Mark as disposed
            disposedValue = True
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' Standard dispose pattern: Dispose(True) does the cleanup, and SuppressFinalize keeps
        ' a finalizer, if a derived class adds one, from running afterwards.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
