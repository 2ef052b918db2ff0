Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel
Partial Public Class ChartCustomizationDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Constructor for ChartCustomizationDialog
    ''' </summary>
    Public Sub New(settings As ChartAppearanceSettings, enabledParameters As List(Of String), previewCallback As Action(Of ChartAppearanceSettings), Optional ByVal controlMain As Main1 = Nothing, Optional ByVal setupInfo As SetupInfo = Nothing)
        ' Deep clone to ensure independence
        _settings = settings.Clone()
        _originalSettings = settings.Clone()

        ' Make independent copy of enabled parameters
        _enabledParameters = enabledParameters
        ' The List constructor copies the entries, so later changes to the caller's list don't
        ' reach _parameterNames, while _enabledParameters above still refers to the caller's own
        ' list.
        _parameterNames = New List(Of String)(enabledParameters)
        _previewCallback = previewCallback
        _controlMain = controlMain  ' Store reference
        _setupInfo = setupInfo

        ' Get parameter pairs - filtered by PLC mapping if available
        If setupInfo IsNot Nothing Then
            ' Use PLC mapping order - only show parameters that have data
            _parameterPairs = GetEnabledParametersWithMapping(setupInfo)

            ' ALWAYS refresh SeriesVisible from SetupInfo to ensure engineering names
            _settings.SeriesVisible.Clear()
            ' SeriesVisible must be refilled before the filter below, because its keys decide
            ' which parameter pairs survive.
            InitializeSeriesVisibility(_settings, setupInfo)

            ' Filter parameter pairs to only visible series (based on SetupInfo)
            Dim visibleKeys As New HashSet(Of String)(_settings.SeriesVisible.Keys)
            ' The filter keeps the mapping order and drops unmatched names; for example, pairs A,
            ' B, C with visible keys A and C leave A, C. The HashSet uses the default comparer, so
            ' matching is case-sensitive, and an empty SeriesVisible leaves no pairs at all.
            _parameterPairs = _parameterPairs.Where(Function(p) visibleKeys.Contains(p.InternalName)).ToList()
        Else
            ' Fallback: no PLC mapping, use enabled parameters
            _parameterPairs = New List(Of ParameterNamePair)()
            ' Without a mapping, each enabled name is passed as both halves of its pair, so
            ' display and lookup use the same string and nothing is filtered out.
            For Each paramName In enabledParameters
                _parameterPairs.Add(New ParameterNamePair(paramName, paramName))
            Next
        End If

        InitializeComponent()
        BuildThemeButtons()
        PopulateParameterGrid()
        PopulateFromSettings()
        WireEventHandlers()


        ' Requiring both references matters: the click handler checks _controlMain but uses
        ' _setupInfo and trendModeButton without a check, and they are guaranteed to exist only
        ' because the button is never created without them.
        If Not controlMain Is Nothing AndAlso Not setupInfo Is Nothing Then
            InitializeTrendModeButton()
        End If
    End Sub

    ''' <summary>
    ''' This path only builds the designer controls and leaves settings, parameter pairs, callbacks
    ''' and the trend-mode controls as Nothing.
    ''' </summary>
    Private Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The handler toggles between the two modes. It updates the main control's mode and status
    ''' labels, this dialog's button and BatchRunFlag, then asks SwitchGraphMode to apply the
    ''' change. Any exception, including one rethrown from SwitchGraphMode, ends in an error message
    ''' box.
    ''' </summary>
    Private Sub TrendModeButton_Click(sender As Object, e As EventArgs)
        Try
            ' Check if chart is loaded
            If _controlMain Is Nothing OrElse Not _controlMain.Isloaded Then
                MessageBox.Show("Cannot change trend mode while chart is not loaded.", "Not Ready", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' Any mode other than Continuous falls to the Else branch and is switched to
            ' Continuous.
            If _controlMain.GraphMode = Main1.GraphModeEnum.Continuous Then
                ' Switch to Batch mode
                _controlMain.TrendModeLbl.Text = "Mode: Batch"
                _controlMain.GraphStatLbl.Text = "IDLE: Waiting for Start"
                _controlMain.GraphStatLbl.BackColor = Color.White
                trendModeButton.Text = "Batch Mode"
                trendModeButton.BackColor = Color.LightSteelBlue
                ' InitializeTrendModeButton reads BatchRunFlag to choose the button's initial
                ' caption and colour, so setting it here keeps the two in step the next time the
                ' dialog opens.
                _setupInfo.BatchRunFlag = True
                ' Switch the graph mode
                SwitchGraphMode(Main1.GraphModeEnum.Batch)
            Else
                ' Switch to Continuous mode
                trendModeButton.Text = "Continuous Mode"
                trendModeButton.BackColor = Color.LightGreen
                _controlMain.TrendModeLbl.Text = "Mode: Continuous"
                _controlMain.GraphStatLbl.Text = "Trending"
                _controlMain.GraphStatLbl.BackColor = Color.LimeGreen
                _setupInfo.BatchRunFlag = False
                ' Switch the graph mode
                SwitchGraphMode(Main1.GraphModeEnum.Continuous)
            End If


        Catch ex As Exception
            MessageBox.Show($"Error switching trend mode: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' When the requested mode is already current, the method returns early and skips rescaling and
    ''' redraw. Otherwise it stores the new mode before calling SetupAxisScaling, so the scaling
    ''' runs with the new mode already set. A Nothing ChartManager skips the redraw without raising
    ''' an error.
    ''' </summary>
    Private Sub SwitchGraphMode(newMode As Integer)
        Try
            ' Check if already in the requested mode
            If _controlMain.GraphMode = newMode Then
                Return
            End If

            ' Store old mode
            Dim oldMode As Integer = _controlMain.GraphMode

            ' Update the control's graph mode
            _controlMain.GraphMode = newMode

            ' Apply mode-specific configuration
            If newMode = Main1.GraphModeEnum.Continuous Then
                ' Switch to Continuous mode
                _controlMain.SetupAxisScaling()
                ' Update chart
                _controlMain.ChartManager?.UpdateChart()

            Else
                ' Switch to Batch mode
                ' Re-configure for batch mode
                _controlMain.SetupAxisScaling()

                ' Update chart
                _controlMain.ChartManager?.UpdateChart()
            End If

            ' Update chart
            _controlMain.ChartManager?.UpdateChart()
        Catch ex As Exception
            ' The exception is passed back to the caller; from TrendModeButton_Click it ends in
            ' that method's error message box.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' These controls are created at run time and added straight to the form's Controls, not to a
    ''' group box. The label sits at (20, 15) and the 150×35 button at (110, 10).
    ''' </summary>
    Private Sub InitializeTrendModeButton()
        ' trendModeLabel
        trendModeLabel = New Label()
        trendModeLabel.Text = "Chart Mode:"
        trendModeLabel.AutoSize = True
        trendModeLabel.Location = New Point(20, 15)
        trendModeLabel.Font = New Font("Segoe UI", 10, FontStyle.Bold)

        ' trendModeButton
        trendModeButton = New Button()
        trendModeButton.Size = New Size(150, 35)
        trendModeButton.Location = New Point(110, 10)
        trendModeButton.Font = New Font("Segoe UI", 10, FontStyle.Bold)

        ' The starting caption and colour follow BatchRunFlag, which may differ from
        ' _controlMain.GraphMode.
        If _setupInfo.BatchRunFlag Then
            Me.trendModeButton.Text = "Batch Mode"
            Me.trendModeButton.BackColor = Color.LightSteelBlue
        Else
            Me.trendModeButton.Text = "Continuous Mode"
            Me.trendModeButton.BackColor = Color.LightGreen
        End If

        ' The handler is attached once, here, because this method runs only from the constructor.
        AddHandler trendModeButton.Click, AddressOf TrendModeButton_Click

        Me.Controls.Add(trendModeLabel)
        Me.Controls.Add(trendModeButton)
        ' BringToFront puts both controls above any designer control that overlaps the top-left
        ' corner of the form.
        trendModeLabel.BringToFront()
        trendModeButton.BringToFront()
    End Sub

    ' ── Write-only service reference, hidden from the designer
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public WriteOnly Property DataLoggingService As DataLoggingService
        Set(value As DataLoggingService)
            ' The property has no getter, so the reference can only be set from outside; it is
            ' stored in _dataLoggingService.
            _dataLoggingService = value
        End Set
    End Property


    ' ── Data logging service reference


    ' ── Prevent TextChanged recursion during programmatic population
    Private _isPopulating As Boolean = False

    ' ── Store parameter name mapping for engineering name lookup

    ' ── Store parameter name pairs for display and console mapping

End Class
