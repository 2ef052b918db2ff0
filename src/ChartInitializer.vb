Option Explicit On

Imports System.Drawing

''' <summary>
''' Central class responsible for initializing chart series properties including:
''' - Series names (display names for legend)
''' - Series colors (derived from setup values)
''' - Series visibility (derived from zone checkboxes and pen checkboxes)
'''
''' This class bridges the gap between setup configuration values and ChartDirector
''' visual properties, ensuring chart behavior is driven by setup data.
''' </summary>
Public Class ChartInitializer

    ''' <summary>
    ''' Initializes all chart series properties from setup data.
    ''' </summary>
    ''' <param name="controlMain">The Main1 control containing the chart</param>
    ''' <param name="setupInfo">The setup data containing colors and visibility settings</param>
    Public Shared Sub Initialize(ByVal controlMain As Main1, ByVal setupInfo As SetupInfo)
        ' Each step below has its own Try, so an exception inside one step is swallowed there and
        ' the later steps still run. This outer Catch only sees what escapes. One example is a
        ' Nothing controlMain: it throws at the guard and skips every step.
        Try
            ' Guard clause - ChartManager must be initialized
            If controlMain.ChartManager Is Nothing Then Return

            ' Initialize chart appearance (plot area and grid colors)
            InitializeChartAppearance(controlMain, setupInfo)

            ' Initialize series display names
            InitializeSeriesDisplayNames(controlMain, setupInfo)

            ' Initialize series colors
            InitializeSeriesColors(controlMain, setupInfo)

            ' Initialize series visibility based on zone checkboxes
            InitializeSeriesVisibility(controlMain, setupInfo)

            ' Initialize tolerance band visibility
            InitializeToleranceBands(controlMain, setupInfo)

        Catch ex As Exception
            ' Ignore error - allow application to continue
            ' The chart will just use default colors/visibility
        End Try
    End Sub

    ''' <summary>
    ''' Initializes chart appearance (plot area background and grid line colors).
    ''' Sets default values if setup data is not yet populated.
    ''' </summary>
    Private Shared Sub InitializeChartAppearance(ByVal controlMain As Main1,
                                                  ByVal setupInfo As SetupInfo)
        ' An empty or Nothing colour string is replaced with a default before conversion, so
        ' ConvertStringToColor is never handed an empty value from here. Anything thrown during
        ' conversion or by ChartManager is swallowed, and the colours not yet applied stay as they
        ' were.
        Try
            ' Set default values if setup data is not yet populated
            If String.IsNullOrEmpty(setupInfo.GraphBackColor) Then
                ' The default is written onto setupInfo itself rather than into a local, so the
                ' string converted below is the same one the setup now carries.
                setupInfo.GraphBackColor = ColorToString.Convert(Color.White)
            End If

            ' The grid colour is defaulted independently of the back colour. A setup with only one
            ' of the two filled keeps that one and defaults the other.
            If String.IsNullOrEmpty(setupInfo.GridLineColor) Then
                setupInfo.GridLineColor = ColorToString.Convert(Color.LightGray)
            End If

            ' Apply to chart (using ChartManager methods)
            Dim plotAreaColor As System.Drawing.Color = Profile.Utility.ConvertStringToColor.Convert(setupInfo.GraphBackColor)
            ' The plot colour is applied before the grid colour is converted. An exception while
            ' converting GridLineColor still leaves the new plot colour in place.
            controlMain.ChartManager?.SetPlotAreaColor(ColorToChartDirectorInt(plotAreaColor))

            Dim gridLineColor As System.Drawing.Color = Profile.Utility.ConvertStringToColor.Convert(setupInfo.GridLineColor)
            controlMain.ChartManager?.SetGridColor(ColorToChartDirectorInt(gridLineColor))

        Catch ex As Exception
            ' Ignore error, don't throw
        End Try
    End Sub

    ''' <summary>
    ''' Initializes series display names using SeriesNameMapper.
    ''' </summary>
    Private Shared Sub InitializeSeriesDisplayNames(ByVal controlMain As Main1,
                                                     ByVal setupInfo As SetupInfo)
        ' ChartManager is passed without a Nothing check. This step relies on the guard in
        ' Initialize having returned early when it is Nothing.
        Try
            ' Create name mapper
            Dim mapper As New SeriesNameMapper(setupInfo)

            ' Apply all display names to chart
            mapper.ApplyAllDisplayNames(controlMain.ChartManager)

        Catch ex As Exception
            ' Ignore error, don't throw
        End Try
    End Sub

    ''' <summary>
    ''' Initializes all series colors from setup data.
    ''' </summary>
    Private Shared Sub InitializeSeriesColors(ByVal controlMain As Main1,
                                               ByVal setupInfo As SetupInfo)
        ' Each SetSeriesColorIfValid call catches its own errors, so a bad colour string for one
        ' series leaves the rest unaffected. This Catch is reached only when reading a setupInfo
        ' property throws, for example when setupInfo is Nothing. Every remaining series then
        ' keeps its current colour.
        Try
            ' Zone Temperature Series
            SetSeriesColorIfValid(controlMain, "Zone 1", setupInfo.Color1)
            SetSeriesColorIfValid(controlMain, "Zone 2", setupInfo.Color2)
            SetSeriesColorIfValid(controlMain, "Zone 3", setupInfo.Color3)
            SetSeriesColorIfValid(controlMain, "Zone 4", setupInfo.Color4)
            SetSeriesColorIfValid(controlMain, "Zone 5", setupInfo.Color5)
            SetSeriesColorIfValid(controlMain, "Zone 6", setupInfo.Color6)

            ' PID Heat/Cool Power Series
            SetSeriesColorIfValid(controlMain, "PID 1 Heat PWR", setupInfo.Color9)
            ' The pairing continues with two properties per PID, heat first: Color9 and Color10
            ' for PID 1, through Color15 and Color16 for PID 4.
            SetSeriesColorIfValid(controlMain, "PID 1 Cool PWR", setupInfo.Color10)
            SetSeriesColorIfValid(controlMain, "PID 2 Heat PWR", setupInfo.Color11)
            SetSeriesColorIfValid(controlMain, "PID 2 Cool PWR", setupInfo.Color12)
            SetSeriesColorIfValid(controlMain, "PID 3 Heat PWR", setupInfo.Color13)
            SetSeriesColorIfValid(controlMain, "PID 3 Cool PWR", setupInfo.Color14)
            SetSeriesColorIfValid(controlMain, "PID 4 Heat PWR", setupInfo.Color15)
            SetSeriesColorIfValid(controlMain, "PID 4 Cool PWR", setupInfo.Color16)

            ' Setpoint Series (global + per-PID)
            SetSeriesColorIfValid(controlMain, "Current Setpoint", setupInfo.Color17)
            ' The series-to-property pairing follows the series name, not numeric order. Current
            ' Setpoint 2 takes Color24 even though it sits next to Current Setpoint's Color17, so
            ' renumbering a Color property means updating its line here.
            SetSeriesColorIfValid(controlMain, "Current Setpoint 2", setupInfo.Color24)
            SetSeriesColorIfValid(controlMain, "Limit 1", setupInfo.Color18)
            SetSeriesColorIfValid(controlMain, "Limit 2", setupInfo.Color19)
            ' Per-PID setpoints use Color20 to Color23 for PID 1 to PID 4. Their visibility is set
            ' only inside the matching ZoneButton block of InitializeSeriesVisibility.
            SetSeriesColorIfValid(controlMain, "PID 1 Setpoint", setupInfo.Color20)
            SetSeriesColorIfValid(controlMain, "PID 2 Setpoint", setupInfo.Color21)
            SetSeriesColorIfValid(controlMain, "PID 3 Setpoint", setupInfo.Color22)
            SetSeriesColorIfValid(controlMain, "PID 4 Setpoint", setupInfo.Color23)

            ' Current SP per PID
            SetSeriesColorIfValid(controlMain, "PID 1 Current SP", setupInfo.Color25)
            ' Current SP series take Color25 to Color28. Their visibility comes from PIDCurSPCkBx1
            ' to PIDCurSPCkBx4 rather than from a PenCkBx property.
            SetSeriesColorIfValid(controlMain, "PID 2 Current SP", setupInfo.Color26)
            SetSeriesColorIfValid(controlMain, "PID 3 Current SP", setupInfo.Color27)
            SetSeriesColorIfValid(controlMain, "PID 4 Current SP", setupInfo.Color28)

            ' Analog Input Series
            SetSeriesColorIfValid(controlMain, "Analog 11", setupInfo.AInColor11)
            ' Each analog series name carries the two digits of its AInColor property, so Analog
            ' 23 takes AInColor23. The same suffix selects SlotCkBx and AinPenCkBx in
            ' InitializeAnalogVisibility.
            SetSeriesColorIfValid(controlMain, "Analog 12", setupInfo.AInColor12)
            SetSeriesColorIfValid(controlMain, "Analog 13", setupInfo.AInColor13)
            SetSeriesColorIfValid(controlMain, "Analog 14", setupInfo.AInColor14)
            SetSeriesColorIfValid(controlMain, "Analog 21", setupInfo.AInColor21)
            SetSeriesColorIfValid(controlMain, "Analog 22", setupInfo.AInColor22)
            SetSeriesColorIfValid(controlMain, "Analog 23", setupInfo.AInColor23)
            SetSeriesColorIfValid(controlMain, "Analog 24", setupInfo.AInColor24)
            SetSeriesColorIfValid(controlMain, "Analog 31", setupInfo.AInColor31)
            SetSeriesColorIfValid(controlMain, "Analog 32", setupInfo.AInColor32)
            SetSeriesColorIfValid(controlMain, "Analog 33", setupInfo.AInColor33)
            SetSeriesColorIfValid(controlMain, "Analog 34", setupInfo.AInColor34)
            SetSeriesColorIfValid(controlMain, "Analog 41", setupInfo.AInColor41)
            SetSeriesColorIfValid(controlMain, "Analog 42", setupInfo.AInColor42)
            SetSeriesColorIfValid(controlMain, "Analog 43", setupInfo.AInColor43)
            SetSeriesColorIfValid(controlMain, "Analog 44", setupInfo.AInColor44)
            SetSeriesColorIfValid(controlMain, "Analog 51", setupInfo.AInColor51)
            SetSeriesColorIfValid(controlMain, "Analog 52", setupInfo.AInColor52)
            SetSeriesColorIfValid(controlMain, "Analog 53", setupInfo.AInColor53)
            SetSeriesColorIfValid(controlMain, "Analog 54", setupInfo.AInColor54)
            SetSeriesColorIfValid(controlMain, "Analog 61", setupInfo.AInColor61)
            SetSeriesColorIfValid(controlMain, "Analog 62", setupInfo.AInColor62)
            SetSeriesColorIfValid(controlMain, "Analog 63", setupInfo.AInColor63)
            SetSeriesColorIfValid(controlMain, "Analog 64", setupInfo.AInColor64)

            ' Variable Series
            SetSeriesColorIfValid(controlMain, "Variable 1", setupInfo.VarColor1)
            ' Variable N takes VarColorN for N from 1 to 16, matching the VarButtonN and VarCkBxN
            ' used for its visibility.
            SetSeriesColorIfValid(controlMain, "Variable 2", setupInfo.VarColor2)
            SetSeriesColorIfValid(controlMain, "Variable 3", setupInfo.VarColor3)
            SetSeriesColorIfValid(controlMain, "Variable 4", setupInfo.VarColor4)
            SetSeriesColorIfValid(controlMain, "Variable 5", setupInfo.VarColor5)
            SetSeriesColorIfValid(controlMain, "Variable 6", setupInfo.VarColor6)
            SetSeriesColorIfValid(controlMain, "Variable 7", setupInfo.VarColor7)
            SetSeriesColorIfValid(controlMain, "Variable 8", setupInfo.VarColor8)
            SetSeriesColorIfValid(controlMain, "Variable 9", setupInfo.VarColor9)
            SetSeriesColorIfValid(controlMain, "Variable 10", setupInfo.VarColor10)
            SetSeriesColorIfValid(controlMain, "Variable 11", setupInfo.VarColor11)
            SetSeriesColorIfValid(controlMain, "Variable 12", setupInfo.VarColor12)
            SetSeriesColorIfValid(controlMain, "Variable 13", setupInfo.VarColor13)
            SetSeriesColorIfValid(controlMain, "Variable 14", setupInfo.VarColor14)
            SetSeriesColorIfValid(controlMain, "Variable 15", setupInfo.VarColor15)
            SetSeriesColorIfValid(controlMain, "Variable 16", setupInfo.VarColor16)
        Catch ex As Exception
            ' Ignore error, don't throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets a series color using ChartManager API.
    ''' Converts System.Drawing.Color to ChartDirector RGB integer format.
    ''' </summary>
    Private Shared Sub SetSeriesColorIfValid(ByVal controlMain As Main1, ByVal seriesName As String, ByVal colorString As String)
        ' Colouring is all or nothing per series. If either the conversion or SetSeriesColor
        ' throws, the exception is swallowed and that series keeps the colour it had.
        Try
            ' An empty or Nothing string means no colour is configured, so the series is left
            ' untouched rather than defaulted, unlike the plot and grid colours.
            If Not String.IsNullOrEmpty(colorString) Then
                Dim netColor As System.Drawing.Color = Profile.Utility.ConvertStringToColor.Convert(colorString)
                ' The System.Drawing colour is reduced to a 0xRRGGBB integer, and any alpha in the
                ' parsed colour is discarded.
                controlMain.ChartManager?.SetSeriesColor(seriesName, ColorToChartDirectorInt(netColor))
            End If
        Catch ex As Exception
            ' Ignore error, don't throw
        End Try
    End Sub

    ''' <summary>
    ''' Initializes all series visibility flags from setup data.
    ''' </summary>
    Public Shared Sub InitializeSeriesVisibility(ByVal controlMain As Main1,
                                                  ByVal setupInfo As SetupInfo)
        ' This method is Public, unlike the other steps, so it can run without the ChartManager
        ' guard in Initialize. Every ChartManager call it reaches uses ?., so a Nothing
        ' ChartManager makes those calls no-ops instead of exceptions.
        Try
            ' Zone Temperature Series
            InitializeZoneVisibility(controlMain, "Zone 1", setupInfo.ZoneButton1, setupInfo.PenCkBx1)
            InitializeZoneVisibility(controlMain, "Zone 2", setupInfo.ZoneButton2, setupInfo.PenCkBx2)
            InitializeZoneVisibility(controlMain, "Zone 3", setupInfo.ZoneButton3, setupInfo.PenCkBx3)
            InitializeZoneVisibility(controlMain, "Zone 4", setupInfo.ZoneButton4, setupInfo.PenCkBx4)
            InitializeZoneVisibility(controlMain, "Zone 5", setupInfo.ZoneButton5, setupInfo.PenCkBx5)
            InitializeZoneVisibility(controlMain, "Zone 6", setupInfo.ZoneButton6, setupInfo.PenCkBx6)

            ' PID Heat/Cool Power Series
            If IsEnabled(setupInfo.ZoneButton1) Then
                ' The four PID 1 series follow their pen check boxes only when ZoneButton1 is
                ' enabled. When it is not, the Else branch hides them and their legend entries.
                SetSeriesVisibility(controlMain, "PID 1 Heat PWR", setupInfo.PenCkBx9)
                SetSeriesVisibility(controlMain, "PID 1 Cool PWR", setupInfo.PenCkBx10)
                SetSeriesVisibility(controlMain, "PID 1 Setpoint", setupInfo.PenCkBx20)
                SetSeriesVisibility(controlMain, "PID 1 Current SP", setupInfo.PIDCurSPCkBx1)
            Else
                SetSeriesVisibility(controlMain, "PID 1 Heat PWR", False)
                SetSeriesVisibility(controlMain, "PID 1 Cool PWR", False)
                SetSeriesVisibility(controlMain, "PID 1 Setpoint", False)
                SetSeriesVisibility(controlMain, "PID 1 Current SP", False)
            End If
            If IsEnabled(setupInfo.ZoneButton2) Then
                ' PID 2 follows ZoneButton2 the same way. PID N is gated by the zone button of the
                ' same number, not by a separate PID setting.
                SetSeriesVisibility(controlMain, "PID 2 Heat PWR", setupInfo.PenCkBx11)
                SetSeriesVisibility(controlMain, "PID 2 Cool PWR", setupInfo.PenCkBx12)
                SetSeriesVisibility(controlMain, "PID 2 Setpoint", setupInfo.PenCkBx21)
                SetSeriesVisibility(controlMain, "PID 2 Current SP", setupInfo.PIDCurSPCkBx2)
            Else
                SetSeriesVisibility(controlMain, "PID 2 Heat PWR", False)
                SetSeriesVisibility(controlMain, "PID 2 Cool PWR", False)
                SetSeriesVisibility(controlMain, "PID 2 Setpoint", False)
                SetSeriesVisibility(controlMain, "PID 2 Current SP", False)
            End If
            If IsEnabled(setupInfo.ZoneButton3) Then
                SetSeriesVisibility(controlMain, "PID 3 Heat PWR", setupInfo.PenCkBx13)
                SetSeriesVisibility(controlMain, "PID 3 Cool PWR", setupInfo.PenCkBx14)
                SetSeriesVisibility(controlMain, "PID 3 Setpoint", setupInfo.PenCkBx22)
                SetSeriesVisibility(controlMain, "PID 3 Current SP", setupInfo.PIDCurSPCkBx3)
            Else
                SetSeriesVisibility(controlMain, "PID 3 Heat PWR", False)
                SetSeriesVisibility(controlMain, "PID 3 Cool PWR", False)
                SetSeriesVisibility(controlMain, "PID 3 Setpoint", False)
                SetSeriesVisibility(controlMain, "PID 3 Current SP", False)
            End If
            If IsEnabled(setupInfo.ZoneButton4) Then
                SetSeriesVisibility(controlMain, "PID 4 Heat PWR", setupInfo.PenCkBx15)
                SetSeriesVisibility(controlMain, "PID 4 Cool PWR", setupInfo.PenCkBx16)
                SetSeriesVisibility(controlMain, "PID 4 Setpoint", setupInfo.PenCkBx23)
                SetSeriesVisibility(controlMain, "PID 4 Current SP", setupInfo.PIDCurSPCkBx4)
            Else
                SetSeriesVisibility(controlMain, "PID 4 Heat PWR", False)
                SetSeriesVisibility(controlMain, "PID 4 Cool PWR", False)
                SetSeriesVisibility(controlMain, "PID 4 Setpoint", False)
                SetSeriesVisibility(controlMain, "PID 4 Current SP", False)
            End If

            ' Setpoint Series (global, both PID 1 and PID 2)
            SetSeriesVisibility(controlMain, "Current Setpoint", setupInfo.PenCkBx17)
            ' Like Current Setpoint above, this series and the two Limit series depend only on
            ' their pen check box, with no zone gate. They can therefore be visible while every
            ' zone is disabled.
            SetSeriesVisibility(controlMain, "Current Setpoint 2", setupInfo.PenCkBx24)
            SetSeriesVisibility(controlMain, "Limit 1", setupInfo.PenCkBx18)
            SetSeriesVisibility(controlMain, "Limit 2", setupInfo.PenCkBx19)

            ' Analog Input Series
            InitializeAnalogVisibility(controlMain, setupInfo)

            ' Variable Series
            InitializeVariableVisibility(controlMain, setupInfo)
        Catch ex As Exception
            ' Ignore error, don't throw
        End Try
    End Sub

    ''' <summary>
    ''' Initializes visibility for a zone series.
    ''' Zone series are visible if both ZoneButtonN and PenCkBxN are enabled.
    ''' </summary>
    Private Shared Sub InitializeZoneVisibility(ByVal controlMain As Main1,
                                                 ByVal seriesName As String,
                                                 ByVal zoneButton As Object,
                                                 ByVal penCkBx As Object)
        ' An exception here is swallowed for this zone only, so the caller still processes the
        ' remaining zones.
        Try
            ' Visibility is zone AND pen. ZoneButton2 "Yes" with PenCkBx2 "No" gives False, and
            ' ZoneButton2 Nothing gives False whatever the pen says; only two true-like values
            ' give True.
            If IsEnabled(zoneButton) Then
                ' Zone is enabled - visibility depends on pen checkbox
                Dim visible As Boolean = IsEnabled(penCkBx)
                ' The series' enabled state and its legend entry are always set to the same value.
                ' A hidden series never keeps a legend entry, and a shown one never lacks it.
                controlMain.ChartManager?.SetSeriesEnabled(seriesName, visible)
                controlMain.ChartManager?.SetSeriesLegendVisible(seriesName, visible)
            Else
                ' Zone is disabled - ensure series is hidden
                controlMain.ChartManager?.SetSeriesEnabled(seriesName, False)
                controlMain.ChartManager?.SetSeriesLegendVisible(seriesName, False)
            End If
        Catch ex As Exception
            ' Ignore error, don't throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets visibility for a series based on pen checkbox.
    ''' </summary>
    Private Shared Sub SetSeriesVisibility(ByVal controlMain As Main1, ByVal seriesName As String, ByVal penCkBx As Object)
        ' Used where there is no zone, slot or variable gate, so visibility comes from the single
        ' check box. A Nothing or unrecognised value hides the series, because IsEnabled returns
        ' False for it.
        Try
            Dim visible As Boolean = IsEnabled(penCkBx)
            controlMain.ChartManager?.SetSeriesEnabled(seriesName, visible)
            controlMain.ChartManager?.SetSeriesLegendVisible(seriesName, visible)
        Catch ex As Exception
            ' Ignore error, don't throw
        End Try
    End Sub

    ''' <summary>
    ''' Initializes visibility for all analog input series.
    ''' </summary>
    Private Shared Sub InitializeAnalogVisibility(ByVal controlMain As Main1, ByVal setupInfo As SetupInfo)
        ' Slot 1
        InitializeAnalogSeriesVisibility(controlMain, "Analog 11", setupInfo.SlotCkBx11, setupInfo.AinPenCkBx11)
        ' There is no Try in this method, but each InitializeAnalogSeriesVisibility call catches
        ' internally, so one failing channel does not stop the others. An exception while reading
        ' setupInfo here escapes to InitializeSeriesVisibility's Catch and skips the remaining
        ' analog series and all variable series.
        InitializeAnalogSeriesVisibility(controlMain, "Analog 12", setupInfo.SlotCkBx12, setupInfo.AinPenCkBx12)
        InitializeAnalogSeriesVisibility(controlMain, "Analog 13", setupInfo.SlotCkBx13, setupInfo.AinPenCkBx13)
        InitializeAnalogSeriesVisibility(controlMain, "Analog 14", setupInfo.SlotCkBx14, setupInfo.AinPenCkBx14)
        ' Slot 2
        InitializeAnalogSeriesVisibility(controlMain, "Analog 21", setupInfo.SlotCkBx21, setupInfo.AinPenCkBx21)
        ' Every channel is checked against its own SlotCkBx, so two channels in the same slot can
        ' differ in whether their slot counts as enabled.
        InitializeAnalogSeriesVisibility(controlMain, "Analog 22", setupInfo.SlotCkBx22, setupInfo.AinPenCkBx22)
        InitializeAnalogSeriesVisibility(controlMain, "Analog 23", setupInfo.SlotCkBx23, setupInfo.AinPenCkBx23)
        InitializeAnalogSeriesVisibility(controlMain, "Analog 24", setupInfo.SlotCkBx24, setupInfo.AinPenCkBx24)
        ' Slot 3
        InitializeAnalogSeriesVisibility(controlMain, "Analog 31", setupInfo.SlotCkBx31, setupInfo.AinPenCkBx31)
        InitializeAnalogSeriesVisibility(controlMain, "Analog 32", setupInfo.SlotCkBx32, setupInfo.AinPenCkBx32)
        InitializeAnalogSeriesVisibility(controlMain, "Analog 33", setupInfo.SlotCkBx33, setupInfo.AinPenCkBx33)
        InitializeAnalogSeriesVisibility(controlMain, "Analog 34", setupInfo.SlotCkBx34, setupInfo.AinPenCkBx34)
        ' Slot 4
        InitializeAnalogSeriesVisibility(controlMain, "Analog 41", setupInfo.SlotCkBx41, setupInfo.AinPenCkBx41)
        InitializeAnalogSeriesVisibility(controlMain, "Analog 42", setupInfo.SlotCkBx42, setupInfo.AinPenCkBx42)
        InitializeAnalogSeriesVisibility(controlMain, "Analog 43", setupInfo.SlotCkBx43, setupInfo.AinPenCkBx43)
        InitializeAnalogSeriesVisibility(controlMain, "Analog 44", setupInfo.SlotCkBx44, setupInfo.AinPenCkBx44)
        ' Slot 5
        InitializeAnalogSeriesVisibility(controlMain, "Analog 51", setupInfo.SlotCkBx51, setupInfo.AinPenCkBx51)
        InitializeAnalogSeriesVisibility(controlMain, "Analog 52", setupInfo.SlotCkBx52, setupInfo.AinPenCkBx52)
        InitializeAnalogSeriesVisibility(controlMain, "Analog 53", setupInfo.SlotCkBx53, setupInfo.AinPenCkBx53)
        InitializeAnalogSeriesVisibility(controlMain, "Analog 54", setupInfo.SlotCkBx54, setupInfo.AinPenCkBx54)
        ' Slot 6
        InitializeAnalogSeriesVisibility(controlMain, "Analog 61", setupInfo.SlotCkBx61, setupInfo.AinPenCkBx61)
        InitializeAnalogSeriesVisibility(controlMain, "Analog 62", setupInfo.SlotCkBx62, setupInfo.AinPenCkBx62)
        InitializeAnalogSeriesVisibility(controlMain, "Analog 63", setupInfo.SlotCkBx63, setupInfo.AinPenCkBx63)
        InitializeAnalogSeriesVisibility(controlMain, "Analog 64", setupInfo.SlotCkBx64, setupInfo.AinPenCkBx64)
    End Sub

    ''' <summary>
    ''' Initializes visibility for an analog input series.
    ''' Analog series are visible if both SlotCkBxN and AinPenCkBxN are enabled.
    ''' </summary>
    Private Shared Sub InitializeAnalogSeriesVisibility(ByVal controlMain As Main1,
                                                         ByVal seriesName As String,
                                                         ByVal slotCkBx As Object,
                                                         ByVal ainPenCkBx As Object)
        ' Both flags are read before branching, so the result equals slotEnabled AndAlso
        ' penEnabled. Slot "Y" with pen "1" shows the series, while slot "N" hides it even with
        ' pen "TRUE".
        Try
            ' First check if the slot is enabled
            Dim slotEnabled As Boolean = IsEnabled(slotCkBx)

            ' Then check if the pen checkbox is enabled
            Dim penEnabled As Boolean = IsEnabled(ainPenCkBx)

            ' Series is visible only if BOTH slot and pen are enabled
            If slotEnabled Then
                ' With the slot enabled, the pen flag alone decides both the series and its legend
                ' entry.
                controlMain.ChartManager?.SetSeriesEnabled(seriesName, penEnabled)
                controlMain.ChartManager?.SetSeriesLegendVisible(seriesName, penEnabled)
            Else
                ' Slot not enabled - ensure series is hidden
                controlMain.ChartManager?.SetSeriesEnabled(seriesName, False)
                controlMain.ChartManager?.SetSeriesLegendVisible(seriesName, False)
            End If
        Catch ex As Exception
            ' Ignore error, don't throw
        End Try
    End Sub

    ''' <summary>
    ''' Initializes visibility for all variable series.
    ''' </summary>
    Private Shared Sub InitializeVariableVisibility(ByVal controlMain As Main1, ByVal setupInfo As SetupInfo)
        ' This has the same shape as InitializeAnalogVisibility: no Try here, and each
        ' per-variable call catches its own errors. An exception while reading setupInfo escapes
        ' to InitializeSeriesVisibility's Catch and skips the variables after it.
        InitializeVariableSeriesVisibility(controlMain, "Variable 1", setupInfo.VarButton1, setupInfo.VarCkBx1)
        InitializeVariableSeriesVisibility(controlMain, "Variable 2", setupInfo.VarButton2, setupInfo.VarCkBx2)
        InitializeVariableSeriesVisibility(controlMain, "Variable 3", setupInfo.VarButton3, setupInfo.VarCkBx3)
        InitializeVariableSeriesVisibility(controlMain, "Variable 4", setupInfo.VarButton4, setupInfo.VarCkBx4)
        InitializeVariableSeriesVisibility(controlMain, "Variable 5", setupInfo.VarButton5, setupInfo.VarCkBx5)
        InitializeVariableSeriesVisibility(controlMain, "Variable 6", setupInfo.VarButton6, setupInfo.VarCkBx6)
        InitializeVariableSeriesVisibility(controlMain, "Variable 7", setupInfo.VarButton7, setupInfo.VarCkBx7)
        InitializeVariableSeriesVisibility(controlMain, "Variable 8", setupInfo.VarButton8, setupInfo.VarCkBx8)
        InitializeVariableSeriesVisibility(controlMain, "Variable 9", setupInfo.VarButton9, setupInfo.VarCkBx9)
        InitializeVariableSeriesVisibility(controlMain, "Variable 10", setupInfo.VarButton10, setupInfo.VarCkBx10)
        InitializeVariableSeriesVisibility(controlMain, "Variable 11", setupInfo.VarButton11, setupInfo.VarCkBx11)
        InitializeVariableSeriesVisibility(controlMain, "Variable 12", setupInfo.VarButton12, setupInfo.VarCkBx12)
        InitializeVariableSeriesVisibility(controlMain, "Variable 13", setupInfo.VarButton13, setupInfo.VarCkBx13)
        InitializeVariableSeriesVisibility(controlMain, "Variable 14", setupInfo.VarButton14, setupInfo.VarCkBx14)
        InitializeVariableSeriesVisibility(controlMain, "Variable 15", setupInfo.VarButton15, setupInfo.VarCkBx15)
        InitializeVariableSeriesVisibility(controlMain, "Variable 16", setupInfo.VarButton16, setupInfo.VarCkBx16)
    End Sub

    ''' <summary>
    ''' Initializes visibility for a variable series.
    ''' Variable series are visible if both VarButtonN and VarCkBxN are enabled.
    ''' </summary>
    Private Shared Sub InitializeVariableSeriesVisibility(ByVal controlMain As Main1,
                                                           ByVal seriesName As String,
                                                           ByVal varButton As Object,
                                                           ByVal varCkBx As Object)
        ' The logic matches InitializeAnalogSeriesVisibility, with VarButtonN in place of the slot
        ' flag. For example, VarButton5 True with VarCkBx5 " yes " shows Variable 5, while
        ' VarButton5 False hides it whatever VarCkBx5 holds.
        Try
            ' First check if the variable is enabled
            Dim varEnabled As Boolean = IsEnabled(varButton)

            ' Then check if the pen checkbox is enabled
            Dim penEnabled As Boolean = IsEnabled(varCkBx)

            ' Series is visible only if BOTH variable and pen are enabled
            If varEnabled Then
                ' With the variable enabled, its pen check box alone decides both the series and
                ' its legend entry.
                controlMain.ChartManager?.SetSeriesEnabled(seriesName, penEnabled)
                controlMain.ChartManager?.SetSeriesLegendVisible(seriesName, penEnabled)
            Else
                ' Variable not enabled - ensure series is hidden
                controlMain.ChartManager?.SetSeriesEnabled(seriesName, False)
                controlMain.ChartManager?.SetSeriesLegendVisible(seriesName, False)
            End If
        Catch ex As Exception
            ' Ignore error, don't throw
        End Try
    End Sub

    ''' <summary>
    ''' Initializes tolerance band visibility based on checkboxes.
    ''' </summary>
    Private Shared Sub InitializeToleranceBands(ByVal controlMain As Main1, ByVal setupInfo As SetupInfo)
        ' The bands use only their own check boxes, so they can be visible with every zone off,
        ' and the second pair has check boxes separate from the first. SetSeriesVisibility already
        ' catches its own errors, so this Catch only covers reading setupInfo.
        Try
            SetSeriesVisibility(controlMain, "High Band", setupInfo.BandHighCkBx)
            SetSeriesVisibility(controlMain, "Low Band", setupInfo.BandLowCkBx)
            SetSeriesVisibility(controlMain, "High Band 2", setupInfo.BandHighCkBx2)
            SetSeriesVisibility(controlMain, "Low Band 2", setupInfo.BandLowCkBx2)
        Catch ex As Exception
            ' Ignore error, don't throw
        End Try
    End Sub

    ''' <summary>
    ''' Converts a System.Drawing.Color to ChartDirector RGB integer format.
    ''' ChartDirector uses: 0xRRGGBB (e.g., 0xFF0000 for red)
    ''' </summary>
    Private Shared Function ColorToChartDirectorInt(ByVal c As System.Drawing.Color) As Integer
        ' Red goes into bits 16 to 23, green into 8 to 15 and blue into 0 to 7. For example,
        ' R=255, G=128, B=0 gives 16711680 + 32768 + 0 = 16744448 (0xFF8000). Alpha is dropped, so
        ' the top byte is always zero whatever transparency the input had.
        Return (CInt(c.R) << 16) Or (CInt(c.G) << 8) Or CInt(c.B)
    End Function

    ''' <summary>
    ''' Helper method to check if a value should be treated as "enabled".
    ''' Handles boolean, string, and object types.
    ''' </summary>
    ''' <param name="value">The value to check (can be Boolean, String, or Object)</param>
    ''' <returns>True if the value represents "enabled/true", False otherwise</returns>
    Private Shared Function IsEnabled(ByVal value As Object) As Boolean
        ' Nothing is treated as disabled, so a setup field that was never set hides its series.
        If value Is Nothing Then Return False

        If TypeOf value Is Boolean Then
            ' A boxed Boolean is returned unchanged, so True and False stored directly in setup
            ' fields work without string parsing.
            Return CBool(value)
        ElseIf TypeOf value Is String Then
            ' Strings are trimmed and upper-cased first, so " yes ", "True" and "y" all match. Any
            ' other text, such as "ON" or "0", gives False.
            Dim str As String = CStr(value).Trim().ToUpper()
            Return str = "YES" OrElse str = "TRUE" OrElse str = "Y" OrElse str = "1"
        Else
            ' Any other type gives False, numbers included. A boxed Integer 1 counts as disabled
            ' even though the string "1" counts as enabled.
            Return False
        End If
    End Function

End Class
