<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ChartCustomizationDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base-class disposal run even if disposing the component container
        ' throws.
        Try
            ' When disposing is False, the call comes from finalization, and managed objects must
            ' not be touched then, so only the base disposal runs. The Nothing check covers a form
            ' whose designer never created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This runs last, so the form's window handle and child controls are released after
            ' the component container, whether or not the container was disposed.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Holds the non-visual designer components, such as tooltips, so that all of them are released
    ''' together in Dispose.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Controls declared without WithEvents cannot use Handles clauses, so any events on the tabs,
    ''' buttons, grid and inputs below must be attached with AddHandler.
    ''' </summary>
    Friend tabControl As TabControl
    Friend tabAppearance As TabPage
    Friend tabParameters As TabPage
    ''' <summary>
    ''' The chart title and each of the four value axes (left, right, left2, right2) get the same
    ''' set of four controls: a title text box, a font button, a colour button and a preview label.
    ''' </summary>
    Friend txtChartTitle As TextBox
    Friend btnChartTitleFont As Button
    Friend btnChartTitleColor As Button
    Friend lblChartTitlePreview As Label
    Friend txtLeftAxisTitle As TextBox
    Friend btnLeftAxisFont As Button
    Friend btnLeftAxisColor As Button
    Friend lblLeftAxisPreview As Label
    Friend txtRightAxisTitle As TextBox
    Friend btnRightAxisFont As Button
    Friend btnRightAxisColor As Button
    Friend lblRightAxisPreview As Label
    Friend txtLeft2AxisTitle As TextBox
    Friend btnLeft2AxisFont As Button
    Friend btnLeft2AxisColor As Button
    Friend lblLeft2AxisPreview As Label
    Friend txtRight2AxisTitle As TextBox
    Friend btnRight2AxisFont As Button
    Friend btnRight2AxisColor As Button
    Friend lblRight2AxisPreview As Label
    ''' <summary>
    ''' These controls hold the settings that apply to the whole chart rather than to one axis: the
    ''' background, plot-area and grid colours, the grid toggle and the line thickness.
    ''' </summary>
    Friend btnBackgroundColor As Button
    Friend btnPlotAreaColor As Button
    Friend btnGridLineColor As Button
    Friend chkShowGrid As CheckBox
    Friend nudLineThickness As NumericUpDown
    ''' <summary>
    ''' Tick labels have a font, a colour and a preview label for the X axis and for each of the
    ''' four value axes, in the same axis order as the titles above.
    ''' </summary>
    Friend btnXAxisLabelFont As Button
    Friend btnXAxisLabelColor As Button
    Friend lblXAxisLabelPreview As Label
    Friend btnLeftAxisLabelFont As Button
    Friend btnLeftAxisLabelColor As Button
    Friend lblLeftAxisLabelPreview As Label
    Friend btnRightAxisLabelFont As Button
    Friend btnRightAxisLabelColor As Button
    Friend lblRightAxisLabelPreview As Label
    Friend btnLeft2AxisLabelFont As Button
    Friend btnLeft2AxisLabelColor As Button
    Friend lblLeft2AxisLabelPreview As Label
    Friend btnRight2AxisLabelFont As Button
    Friend btnRight2AxisLabelColor As Button
    Friend lblRight2AxisLabelPreview As Label
    ''' <summary>
    ''' Each value axis has an auto-scale check box and a pair of minimum and maximum spinners, so
    ''' four axes make four sets of three controls.
    ''' </summary>
    Friend chkLeftAutoScale As CheckBox
    Friend nudLeftMin As NumericUpDown
    Friend nudLeftMax As NumericUpDown
    Friend chkRightAutoScale As CheckBox
    Friend nudRightMin As NumericUpDown
    Friend nudRightMax As NumericUpDown
    Friend chkLeft2AutoScale As CheckBox
    Friend nudLeft2Min As NumericUpDown
    Friend nudLeft2Max As NumericUpDown
    Friend chkRight2AutoScale As CheckBox
    Friend nudRight2Min As NumericUpDown
    Friend nudRight2Max As NumericUpDown
    ''' <summary>
    ''' The parameter grid has five columns: a visibility check box, a colour cell, a display name,
    ''' an axis combo box and a separate internal-name column.
    ''' </summary>
    Friend dgvParameters As DataGridView
    Friend colVisible As DataGridViewCheckBoxColumn
    Friend colColor As DataGridViewTextBoxColumn
    Friend colName As DataGridViewTextBoxColumn
    Friend colAxis As DataGridViewComboBoxColumn
    Friend colInternalName As DataGridViewTextBoxColumn
    ''' <summary>
    ''' These four buttons change every grid row at once, setting the axis column or the visibility
    ''' column for all parameters.
    ''' </summary>
    Friend btnAllLeft As Button
    Friend btnAllRight As Button
    Friend btnShowAll As Button
    Friend btnHideAll As Button
    ''' <summary>
    ''' The dialog buttons are declared WithEvents, so their click handlers can be wired with
    ''' Handles clauses instead of AddHandler.
    ''' </summary>
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnApply As Button
    Friend WithEvents btnReset As Button
    ''' <summary>
    ''' Group boxes and captions are also declared WithEvents, although the captions mainly serve as
    ''' static labels for the fields beside them.
    ''' </summary>
    Friend WithEvents grpTitle As GroupBox
    Friend WithEvents grpAxes As GroupBox
    Friend WithEvents lblLeft As Label
    Friend WithEvents lblRight As Label
    Friend WithEvents lblLeft2 As Label
    Friend WithEvents lblRight2 As Label
    Friend WithEvents grpAppearance As GroupBox
    Friend WithEvents lblBg As Label
    Friend WithEvents lblPlot As Label
    Friend WithEvents lblGridColor As Label
    Friend WithEvents lblThick As Label
    Friend WithEvents grpTickLabels As GroupBox
    Friend WithEvents lblXTick As Label
    Friend WithEvents lblLeftTick As Label
    Friend WithEvents lblRightTick As Label
    Friend WithEvents lblLeft2Tick As Label
    Friend WithEvents lblRight2Tick As Label
    Friend WithEvents lblTickNote As Label
    Friend WithEvents lblTips As Label
    Friend WithEvents grpScaling As GroupBox
    Friend WithEvents lblLeftScale As Label
    Friend WithEvents lblLeftMin As Label
    Friend WithEvents lblLeftMax As Label
    Friend WithEvents lblRightScale As Label
    Friend WithEvents lblRightMin As Label
    Friend WithEvents lblRightMax As Label
    Friend WithEvents lblLeft2Scale As Label
    Friend WithEvents lblLeft2Min As Label
    Friend WithEvents lblLeft2Max As Label
    Friend WithEvents lblRight2Scale As Label
    Friend WithEvents lblRight2Min As Label
    Friend WithEvents lblRight2Max As Label
    Friend WithEvents grpParams As GroupBox
    Friend WithEvents lblTheme As Label
    Friend WithEvents lblClickHint As Label

    ''' <summary>
    ''' Two fields of the same settings type are kept, so a working set and an earlier set can be
    ''' held apart while the dialog is open.
    ''' </summary>
    Private _settings As ChartAppearanceSettings
    Private _originalSettings As ChartAppearanceSettings
    Private _enabledParameters As List(Of String)
    ''' <summary>
    ''' Invoking this delegate hands a settings object to code supplied by the caller, which is what
    ''' lets a preview happen before the dialog closes.
    ''' </summary>
    Private _previewCallback As Action(Of ChartAppearanceSettings)
    Private _controlMain As Main1
    Private _setupInfo As SetupInfo
    ''' <summary>
    ''' These two controls are plain private fields and not designer-declared Friend fields, so they
    ''' are outside the designer's control list.
    ''' </summary>
    Private trendModeButton As Button
    Private trendModeLabel As Label


    ''' <summary>
    ''' Parameter names are stored both as plain strings and as ParameterNamePair objects, giving
    ''' two parallel views of the parameter set.
    ''' </summary>
    Private _parameterNames As List(Of String)
    Private _parameterPairs As List(Of ParameterNamePair)
    Private _dataLoggingService As DataLoggingService

    ' =========================================================================
    ' COLOR PALETTE DEFINITIONS - Each theme has 12 parameter/axis colors
    ' =========================================================================
    Private Shared ReadOnly PaletteIndustrial As Integer() = New Integer() {
      15680580,
      3900150,
      2278750,
      16096779,
      9133302,
      15485081,
      440020,
      16347926,
      8702998,
      11032055,
      1357990,
      16007006
    }

    ' Theme: Vivid -  Bright, playful colors
    Private Shared ReadOnly PaletteVivid As Integer() = New Integer() {
      16739179,
      5090295,
      5361510,
      16766011,
      13393384,
      15754645,
      2282478,
      16749099,
      11133771,
      14317554,
      3725737,
      16746375
    }

    ' Theme: High Contrast - projectors, accessibility
    Private Shared ReadOnly PaletteHighContrast As Integer() = New Integer() {
      16711680,
      255,
      43520,
      16711935,
      43690,
      16755200,
      9127187,
      9699539,
      25600,
      16716947,
      4915330,
      16729344
    }

    ' Theme: Serious - Muted, sophisticated colors - formal reports
    Private Shared ReadOnly PaletteDark As Integer() = New Integer() {
      12131356,
      1920728,
      1409085,
      11817737,
      7153881,
      12458077,
      947344,
      12730636,
      5078031,
      8266446,
      1013358,
      12456508
    }

    ' Theme: Colorblind Safe - Accessible for deuteranopia/protanopia
    ' Based on Wong (2011) Nature Methods; universally colorblind-friendly
    Private Shared ReadOnly PaletteColorblindSafe As Integer() = New Integer() {
      15113984,
      5682409,
      40563,
      15787074,
      29362,
      13983232,
      13400487,
      0,
      10066329,
      8921685,
      4500121,
      14535799
    }

End Class
