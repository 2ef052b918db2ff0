''' <summary>
''' Holds every chart appearance value as a plain property with an initializer. The readers fall
''' back to those same values when a stored field is empty or does not parse, for example 11 for the
''' title size and 240,240,240 for the background. A fresh instance and one read from a blank record
''' therefore match, except for the line thickness and the grid and auto-scale flags, which are read
''' without a fallback.
''' </summary>
Public Class ChartAppearanceSettings
    ' Appearance Settings
    Public Property ChartTitle As String = ""
    Public Property ChartTitleFontName As String = "Arial Bold"
    Public Property ChartTitleFontSize As Single = 11
    Public Property ChartTitleColor As Color = Color.Black

    ''' <summary>
    ''' The readers restore "Values" whenever the stored left title is empty, so saving a blank left
    ''' title and reading it back yields "Values" again.
    ''' </summary>
    Public Property LeftAxisTitle As String = "Values"
    Public Property LeftAxisFontName As String = "Arial Bold"
    Public Property LeftAxisFontSize As Single = 10
    Public Property LeftAxisColor As Color = Color.Black

    ''' <summary>
    ''' Starts empty, and the readers copy any stored right title that is not Nothing, empty text
    ''' included, so a blank right title survives a save and reload.
    ''' </summary>
    Public Property RightAxisTitle As String = ""
    Public Property RightAxisFontName As String = "Arial Bold"
    Public Property RightAxisFontSize As Single = 10
    ''' <summary>
    ''' This colour comes from RGB components rather than a colour name, so ColorToString writes it
    ''' as "102,0,204" and ParseColor rebuilds it through its three-part branch.
    ''' </summary>
    Public Property RightAxisColor As Color = Color.FromArgb(102, 0, 204)

    Public Property BackgroundColor As Color = Color.FromArgb(240, 240, 240)
    Public Property PlotAreaColor As Color = Color.White
    Public Property GridLineColor As Color = Color.Silver
    ''' <summary>
    ''' Both save methods narrow this value with CShort, so it has to fit the Short range. A larger
    ''' value throws there, and the catch ends the save with the later fields left unwritten.
    ''' </summary>
    Public Property LineThickness As Integer = 2
    Public Property ShowGrid As Boolean = True

    Public Property XAxisLabelFontName As String = "Arial"
    Public Property XAxisLabelFontSize As Single = 8
    Public Property XAxisLabelColor As Color = Color.Black

    Public Property LeftAxisLabelFontName As String = "Arial"
    Public Property LeftAxisLabelFontSize As Single = 8
    Public Property LeftAxisLabelColor As Color = Color.Black

    Public Property RightAxisLabelFontName As String = "Arial"
    Public Property RightAxisLabelFontSize As Single = 8
    Public Property RightAxisLabelColor As Color = Color.FromArgb(102, 0, 204)

    ''' <summary>
    ''' Maps a series key to an integer axis index. It is stored as "key=index" pairs joined by ";",
    ''' for example "Temp=0;Flow=2". The dictionary uses the default comparer, so "Temp" and "temp"
    ''' are separate keys.
    ''' </summary>
    Public Property AxisAssignments As New Dictionary(Of String, Integer)()
    ''' <summary>
    ''' Clone copies SeriesColors and SeriesVisible, but none of the load or save methods read or
    ''' write them, so their entries exist only in memory.
    ''' </summary>
    Public Property SeriesColors As New Dictionary(Of String, Integer)()
    Public Property SeriesVisible As New Dictionary(Of String, Boolean)()

    ''' <summary>
    ''' Each axis keeps an auto-scale flag plus a fixed Min and Max. The two bounds are saved and
    ''' loaded whether or not the flag is set, so a fixed range survives switching auto-scale on and
    ''' off.
    ''' </summary>
    Public Property LeftAutoScale As Boolean = True
    Public Property LeftAxisMin As Double = 0
    Public Property LeftAxisMax As Double = 100
    Public Property RightAutoScale As Boolean = True
    Public Property RightAxisMin As Double = 0
    Public Property RightAxisMax As Double = 100

    ''' <summary>
    ''' The second left and right axes follow the same pattern as the first pair: title, title font,
    ''' label font, colours and scale. Each has its own default colours.
    ''' </summary>
    Public Property Left2AxisTitle As String = ""
    Public Property Left2AxisFontName As String = "Arial Bold"
    Public Property Left2AxisFontSize As Single = 10
    Public Property Left2AxisColor As Color = Color.FromArgb(0, 0, 64)

    Public Property Right2AxisTitle As String = ""
    Public Property Right2AxisFontName As String = "Arial Bold"
    Public Property Right2AxisFontSize As Single = 10
    Public Property Right2AxisColor As Color = Color.FromArgb(0, 128, 255)

    Public Property Left2AxisLabelFontName As String = "Arial"
    Public Property Left2AxisLabelFontSize As Single = 8
    Public Property Left2AxisLabelColor As Color = Color.FromArgb(0, 128, 0)

    Public Property Right2AxisLabelFontName As String = "Arial"
    Public Property Right2AxisLabelFontSize As Single = 8
    Public Property Right2AxisLabelColor As Color = Color.FromArgb(204, 102, 0)

    Public Property Left2AutoScale As Boolean = True
    Public Property Left2AxisMin As Double = 0
    Public Property Left2AxisMax As Double = 100
    Public Property Right2AutoScale As Boolean = True
    Public Property Right2AxisMin As Double = 0
    Public Property Right2AxisMax As Double = 100

    Private _dataLoggingService As DataLoggingService

    ''' <summary>
    ''' Builds a new instance and copies every scalar property. It then fills the new instance's own
    ''' dictionaries entry by entry, so the copy can be edited, for example in a dialog, without
    ''' touching this object.
    ''' </summary>
    Public Function Clone() As ChartAppearanceSettings
        Dim c As New ChartAppearanceSettings()
        c.ChartTitle = Me.ChartTitle
        c.ChartTitleFontName = Me.ChartTitleFontName
        c.ChartTitleFontSize = Me.ChartTitleFontSize
        c.ChartTitleColor = Me.ChartTitleColor
        c.LeftAxisTitle = Me.LeftAxisTitle
        c.LeftAxisFontName = Me.LeftAxisFontName
        c.LeftAxisFontSize = Me.LeftAxisFontSize
        c.LeftAxisColor = Me.LeftAxisColor
        c.RightAxisTitle = Me.RightAxisTitle
        c.RightAxisFontName = Me.RightAxisFontName
        c.RightAxisFontSize = Me.RightAxisFontSize
        c.RightAxisColor = Me.RightAxisColor
        c.BackgroundColor = Me.BackgroundColor
        c.PlotAreaColor = Me.PlotAreaColor
        c.GridLineColor = Me.GridLineColor
        c.LineThickness = Me.LineThickness
        c.ShowGrid = Me.ShowGrid
        c.XAxisLabelFontName = Me.XAxisLabelFontName
        c.XAxisLabelFontSize = Me.XAxisLabelFontSize
        c.XAxisLabelColor = Me.XAxisLabelColor
        c.LeftAxisLabelFontName = Me.LeftAxisLabelFontName
        c.LeftAxisLabelFontSize = Me.LeftAxisLabelFontSize
        c.LeftAxisLabelColor = Me.LeftAxisLabelColor
        c.RightAxisLabelFontName = Me.RightAxisLabelFontName
        c.RightAxisLabelFontSize = Me.RightAxisLabelFontSize
        c.RightAxisLabelColor = Me.RightAxisLabelColor
        c.LeftAutoScale = Me.LeftAutoScale
        c.LeftAxisMin = Me.LeftAxisMin
        c.LeftAxisMax = Me.LeftAxisMax
        c.RightAutoScale = Me.RightAutoScale
        c.RightAxisMin = Me.RightAxisMin
        c.RightAxisMax = Me.RightAxisMax
        c.Left2AxisTitle = Me.Left2AxisTitle
        c.Left2AxisFontName = Me.Left2AxisFontName
        c.Left2AxisFontSize = Me.Left2AxisFontSize
        c.Left2AxisColor = Me.Left2AxisColor
        c.Right2AxisTitle = Me.Right2AxisTitle
        c.Right2AxisFontName = Me.Right2AxisFontName
        c.Right2AxisFontSize = Me.Right2AxisFontSize
        c.Right2AxisColor = Me.Right2AxisColor
        c.Left2AxisLabelFontName = Me.Left2AxisLabelFontName
        c.Left2AxisLabelFontSize = Me.Left2AxisLabelFontSize
        c.Left2AxisLabelColor = Me.Left2AxisLabelColor
        c.Right2AxisLabelFontName = Me.Right2AxisLabelFontName
        c.Right2AxisLabelFontSize = Me.Right2AxisLabelFontSize
        c.Right2AxisLabelColor = Me.Right2AxisLabelColor
        c.Left2AutoScale = Me.Left2AutoScale
        c.Left2AxisMin = Me.Left2AxisMin
        c.Left2AxisMax = Me.Left2AxisMax
        c.Right2AutoScale = Me.Right2AutoScale
        c.Right2AxisMin = Me.Right2AxisMin
        c.Right2AxisMax = Me.Right2AxisMax

        ' Copying per entry, instead of assigning the dictionary reference, gives the clone
        ' separate maps. The keys and values are strings, integers and Booleans, so no entry is
        ' shared between the two objects.
        For Each kvp In Me.AxisAssignments
            c.AxisAssignments(kvp.Key) = kvp.Value
        Next
        For Each kvp In Me.SeriesColors
            c.SeriesColors(kvp.Key) = kvp.Value
        Next
        For Each kvp In Me.SeriesVisible
            c.SeriesVisible(kvp.Key) = kvp.Value
        Next

        Return c
    End Function

    ''' <summary>
    ''' Reads the setup record into a new instance. Text fields override a default only when they
    ''' hold text, and sizes, colours and bounds go through the Parse helpers with the same defaults
    ''' as the property initializers.
    ''' </summary>
    Public Shared Function FromSetupInfo(setupInfo As SetupInfo) As ChartAppearanceSettings
        Dim s As New ChartAppearanceSettings()
        ' The whole read sits in one Try with an empty Catch. A failing step stops the read:
        ' fields assigned before it keep their loaded values, and the rest keep their defaults. If
        ' setupInfo is Nothing, the first access throws and an all-default instance is returned.
        Try
            ' An empty or missing title leaves the initializer value, so a record that never
            ' stored a title still yields a usable chart.
            If Not String.IsNullOrEmpty(setupInfo.ChartTitle) Then s.ChartTitle = setupInfo.ChartTitle
            If Not String.IsNullOrEmpty(setupInfo.ChartTitleFontName) Then s.ChartTitleFontName = setupInfo.ChartTitleFontName
            ' ParseSingle falls back on bad text. For example, "12.5" gives 12.5, while "" or
            ' "big" gives 11.
            s.ChartTitleFontSize = ParseSingle(setupInfo.ChartTitleFontSize, 11.0F)
            s.ChartTitleColor = ParseColor(setupInfo.ChartTitleColor, Color.Black)

            If Not String.IsNullOrEmpty(setupInfo.ChartLeftAxisTitle) Then s.LeftAxisTitle = setupInfo.ChartLeftAxisTitle
            If Not String.IsNullOrEmpty(setupInfo.ChartLeftAxisFontName) Then s.LeftAxisFontName = setupInfo.ChartLeftAxisFontName
            s.LeftAxisFontSize = ParseSingle(setupInfo.ChartLeftAxisFontSize, 10.0F)
            s.LeftAxisColor = ParseColor(setupInfo.ChartLeftAxisColor, Color.Black)

            ' Unlike the other titles, only Nothing is rejected here, so an empty stored right
            ' title replaces the default.
            If setupInfo.ChartRightAxisTitle IsNot Nothing Then s.RightAxisTitle = setupInfo.ChartRightAxisTitle
            If Not String.IsNullOrEmpty(setupInfo.ChartRightAxisFontName) Then s.RightAxisFontName = setupInfo.ChartRightAxisFontName
            s.RightAxisFontSize = ParseSingle(setupInfo.ChartRightAxisFontSize, 10.0F)
            s.RightAxisColor = ParseColor(setupInfo.ChartRightAxisColor, Color.FromArgb(102, 0, 204))

            ' ParseColor accepts a known colour name or "R,G,B" text, and anything else gives the
            ' default shown.
            s.BackgroundColor = ParseColor(setupInfo.ChartBackgroundColor, Color.FromArgb(240, 240, 240))
            s.PlotAreaColor = ParseColor(setupInfo.ChartPlotAreaColor, Color.White)
            s.GridLineColor = ParseColor(setupInfo.ChartGridLineColor, Color.Silver)
            ' Thickness and the grid flag are converted directly with CInt and CBool, with no
            ' fallback, so the stored value is used as is. A conversion that throws ends the read
            ' here, leaving everything from this point at its defaults.
            s.LineThickness = CInt(setupInfo.ChartLineThickness)
            s.ShowGrid = CBool(setupInfo.ChartShowGrid)

            If Not String.IsNullOrEmpty(setupInfo.ChartXAxisLabelFontName) Then s.XAxisLabelFontName = setupInfo.ChartXAxisLabelFontName
            s.XAxisLabelFontSize = ParseSingle(setupInfo.ChartXAxisLabelFontSize, 8.0F)
            s.XAxisLabelColor = ParseColor(setupInfo.ChartXAxisLabelColor, Color.Black)

            If Not String.IsNullOrEmpty(setupInfo.ChartLeftAxisLabelFontName) Then s.LeftAxisLabelFontName = setupInfo.ChartLeftAxisLabelFontName
            s.LeftAxisLabelFontSize = ParseSingle(setupInfo.ChartLeftAxisLabelFontSize, 8.0F)
            s.LeftAxisLabelColor = ParseColor(setupInfo.ChartLeftAxisLabelColor, Color.Black)

            If Not String.IsNullOrEmpty(setupInfo.ChartRightAxisLabelFontName) Then s.RightAxisLabelFontName = setupInfo.ChartRightAxisLabelFontName
            s.RightAxisLabelFontSize = ParseSingle(setupInfo.ChartRightAxisLabelFontSize, 8.0F)
            s.RightAxisLabelColor = ParseColor(setupInfo.ChartRightAxisLabelColor, Color.FromArgb(102, 0, 204))

            ' Auto-scale flags are converted directly like ShowGrid, while the bounds fall back to
            ' 0 and 100 when their text does not parse.
            s.LeftAutoScale = CBool(setupInfo.ChartLeftAutoScale)
            s.LeftAxisMin = ParseDouble(setupInfo.ChartLeftAxisMin, 0)
            s.LeftAxisMax = ParseDouble(setupInfo.ChartLeftAxisMax, 100)
            s.RightAutoScale = CBool(setupInfo.ChartRightAutoScale)
            s.RightAxisMin = ParseDouble(setupInfo.ChartRightAxisMin, 0)
            s.RightAxisMax = ParseDouble(setupInfo.ChartRightAxisMax, 100)

            If Not String.IsNullOrEmpty(setupInfo.ChartLeft2AxisTitle) Then s.Left2AxisTitle = setupInfo.ChartLeft2AxisTitle
            If Not String.IsNullOrEmpty(setupInfo.ChartLeft2AxisFontName) Then s.Left2AxisFontName = setupInfo.ChartLeft2AxisFontName
            s.Left2AxisFontSize = ParseSingle(setupInfo.ChartLeft2AxisFontSize, 10.0F)
            s.Left2AxisColor = ParseColor(setupInfo.ChartLeft2AxisColor, Color.FromArgb(0, 0, 64))

            If Not String.IsNullOrEmpty(setupInfo.ChartRight2AxisTitle) Then s.Right2AxisTitle = setupInfo.ChartRight2AxisTitle
            If Not String.IsNullOrEmpty(setupInfo.ChartRight2AxisFontName) Then s.Right2AxisFontName = setupInfo.ChartRight2AxisFontName
            s.Right2AxisFontSize = ParseSingle(setupInfo.ChartRight2AxisFontSize, 10.0F)
            s.Right2AxisColor = ParseColor(setupInfo.ChartRight2AxisColor, Color.FromArgb(0, 128, 255))

            If Not String.IsNullOrEmpty(setupInfo.ChartLeft2AxisLabelFontName) Then s.Left2AxisLabelFontName = setupInfo.ChartLeft2AxisLabelFontName
            s.Left2AxisLabelFontSize = ParseSingle(setupInfo.ChartLeft2AxisLabelFontSize, 8.0F)
            s.Left2AxisLabelColor = ParseColor(setupInfo.ChartLeft2AxisLabelColor, Color.FromArgb(0, 128, 0))

            If Not String.IsNullOrEmpty(setupInfo.ChartRight2AxisLabelFontName) Then s.Right2AxisLabelFontName = setupInfo.ChartRight2AxisLabelFontName
            s.Right2AxisLabelFontSize = ParseSingle(setupInfo.ChartRight2AxisLabelFontSize, 8.0F)
            s.Right2AxisLabelColor = ParseColor(setupInfo.ChartRight2AxisLabelColor, Color.FromArgb(204, 102, 0))

            s.Left2AutoScale = CBool(setupInfo.ChartLeft2AutoScale)
            s.Left2AxisMin = ParseDouble(setupInfo.ChartLeft2AxisMin, 0)
            s.Left2AxisMax = ParseDouble(setupInfo.ChartLeft2AxisMax, 100)
            s.Right2AutoScale = CBool(setupInfo.ChartRight2AutoScale)
            s.Right2AxisMin = ParseDouble(setupInfo.ChartRight2AxisMin, 0)
            s.Right2AxisMax = ParseDouble(setupInfo.ChartRight2AxisMax, 100)

            ' Parses "key=index" pairs separated by ";". For example, "Temp=0; Flow = 2" gives
            ' Temp→0 and Flow→2, because both key and value are trimmed.
            Dim assignStr As String = setupInfo.ChartAxisAssignments
            If Not String.IsNullOrEmpty(assignStr) Then
                For Each entry In assignStr.Split(";"c)
                    Dim parts = entry.Split("="c)
                    Dim val As Integer
                    ' Skips entries that do not split into exactly two parts or whose index is not
                    ' an integer. For example, an empty trailing entry from "Temp=0;", "Flow" or
                    ' "Flow=x" is dropped. A key containing "=" splits into three parts and is
                    ' also dropped.
                    If parts.Length = 2 AndAlso Integer.TryParse(parts(1).Trim(), val) Then
                        ' Assigning by index instead of calling Add means a repeated key never
                        ' throws; the last occurrence wins.
                        s.AxisAssignments(parts(0).Trim()) = val
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
        ' Always returns an instance, never Nothing, even when the read stopped early.
        Return s
    End Function

    ''' <summary>
    ''' Writes every field back into the setup record in the text form that FromSetupInfo reads, so
    ''' saving and then loading gives back the same values. Empty strings are written as they are,
    ''' and the left-title exception noted above still applies on the way back in.
    ''' </summary>
    Public Sub SaveToSetupInfo(setupInfo As SetupInfo)
        ' As in the reader, one Try covers the whole save. A failure leaves earlier fields written
        ' and later ones untouched, and a Nothing record writes nothing at all.
        Try
            setupInfo.ChartTitle = Me.ChartTitle
            setupInfo.ChartTitleFontName = Me.ChartTitleFontName
            ' Sizes are written with ToString and read back with Single.TryParse, so 10.5 is
            ' stored as text and restored as 10.5.
            setupInfo.ChartTitleFontSize = Me.ChartTitleFontSize.ToString()
            ' Colours go through ColorToString, which writes a name such as "Black" or components
            ' such as "102,0,204".
            setupInfo.ChartTitleColor = ColorToString(Me.ChartTitleColor)

            setupInfo.ChartLeftAxisTitle = Me.LeftAxisTitle
            setupInfo.ChartLeftAxisFontName = Me.LeftAxisFontName
            setupInfo.ChartLeftAxisFontSize = Me.LeftAxisFontSize.ToString()
            setupInfo.ChartLeftAxisColor = ColorToString(Me.LeftAxisColor)

            setupInfo.ChartRightAxisTitle = Me.RightAxisTitle
            setupInfo.ChartRightAxisFontName = Me.RightAxisFontName
            setupInfo.ChartRightAxisFontSize = Me.RightAxisFontSize.ToString()
            setupInfo.ChartRightAxisColor = ColorToString(Me.RightAxisColor)

            setupInfo.ChartBackgroundColor = ColorToString(Me.BackgroundColor)
            setupInfo.ChartPlotAreaColor = ColorToString(Me.PlotAreaColor)
            setupInfo.ChartGridLineColor = ColorToString(Me.GridLineColor)
            ' The record receives thickness as a Short. A value above 32767 makes CShort throw,
            ' and the catch then skips every field written after this line.
            setupInfo.ChartLineThickness = CShort(Me.LineThickness)
            setupInfo.ChartShowGrid = Me.ShowGrid

            setupInfo.ChartXAxisLabelFontName = Me.XAxisLabelFontName
            setupInfo.ChartXAxisLabelFontSize = Me.XAxisLabelFontSize.ToString()
            setupInfo.ChartXAxisLabelColor = ColorToString(Me.XAxisLabelColor)

            setupInfo.ChartLeftAxisLabelFontName = Me.LeftAxisLabelFontName
            setupInfo.ChartLeftAxisLabelFontSize = Me.LeftAxisLabelFontSize.ToString()
            setupInfo.ChartLeftAxisLabelColor = ColorToString(Me.LeftAxisLabelColor)

            setupInfo.ChartRightAxisLabelFontName = Me.RightAxisLabelFontName
            setupInfo.ChartRightAxisLabelFontSize = Me.RightAxisLabelFontSize.ToString()
            setupInfo.ChartRightAxisLabelColor = ColorToString(Me.RightAxisLabelColor)

            setupInfo.ChartLeftAutoScale = Me.LeftAutoScale
            ' Bounds are written as their ToString text. ParseDouble reads them back and returns 0
            ' or 100 if the text fails to parse.
            setupInfo.ChartLeftAxisMin = Me.LeftAxisMin.ToString()
            setupInfo.ChartLeftAxisMax = Me.LeftAxisMax.ToString()
            setupInfo.ChartRightAutoScale = Me.RightAutoScale
            setupInfo.ChartRightAxisMin = Me.RightAxisMin.ToString()
            setupInfo.ChartRightAxisMax = Me.RightAxisMax.ToString()

            setupInfo.ChartLeft2AxisTitle = Me.Left2AxisTitle
            setupInfo.ChartLeft2AxisFontName = Me.Left2AxisFontName
            setupInfo.ChartLeft2AxisFontSize = Me.Left2AxisFontSize.ToString()
            setupInfo.ChartLeft2AxisColor = ColorToString(Me.Left2AxisColor)

            setupInfo.ChartRight2AxisTitle = Me.Right2AxisTitle
            setupInfo.ChartRight2AxisFontName = Me.Right2AxisFontName
            setupInfo.ChartRight2AxisFontSize = Me.Right2AxisFontSize.ToString()
            setupInfo.ChartRight2AxisColor = ColorToString(Me.Right2AxisColor)

            setupInfo.ChartLeft2AxisLabelFontName = Me.Left2AxisLabelFontName
            setupInfo.ChartLeft2AxisLabelFontSize = Me.Left2AxisLabelFontSize.ToString()
            setupInfo.ChartLeft2AxisLabelColor = ColorToString(Me.Left2AxisLabelColor)

            setupInfo.ChartRight2AxisLabelFontName = Me.Right2AxisLabelFontName
            setupInfo.ChartRight2AxisLabelFontSize = Me.Right2AxisLabelFontSize.ToString()
            setupInfo.ChartRight2AxisLabelColor = ColorToString(Me.Right2AxisLabelColor)

            setupInfo.ChartLeft2AutoScale = Me.Left2AutoScale
            setupInfo.ChartLeft2AxisMin = Me.Left2AxisMin.ToString()
            setupInfo.ChartLeft2AxisMax = Me.Left2AxisMax.ToString()
            setupInfo.ChartRight2AutoScale = Me.Right2AutoScale
            setupInfo.ChartRight2AxisMin = Me.Right2AxisMin.ToString()
            setupInfo.ChartRight2AxisMax = Me.Right2AxisMax.ToString()

            ' Builds one "key=value" string per assignment. For example, Temp→0 and Flow→2 become
            ' "Temp=0;Flow=2". An empty dictionary gives an empty string, which the reader skips,
            ' so the loaded map is also empty.
            Dim assignParts As New List(Of String)()
            For Each kvp In Me.AxisAssignments
                assignParts.Add($"{kvp.Key}={kvp.Value}")
            Next
            ' The pair order follows the dictionary's enumeration order. The readers do not depend
            ' on that order, because each key is stored independently.
            setupInfo.ChartAxisAssignments = String.Join(";", assignParts)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads the data-logging settings with the same rules and defaults as FromSetupInfo. The
    ''' second axis pair is read before the background, grid and scale fields, so a failure part-way
    ''' leaves a different set of fields loaded than the setup-record reader would.
    ''' </summary>
    Public Shared Function FromDataLogSettings(dls As DataLogSettings) As ChartAppearanceSettings
        Dim s = New ChartAppearanceSettings()
        ' A Nothing dls throws on first access, and the catch returns an instance that still holds
        ' all its defaults.
        Try
            If Not String.IsNullOrEmpty(dls.ChartTitle) Then s.ChartTitle = dls.ChartTitle
            If Not String.IsNullOrEmpty(dls.ChartTitleFontName) Then s.ChartTitleFontName = dls.ChartTitleFontName
            s.ChartTitleFontSize = ParseSingle(dls.ChartTitleFontSize, 11.0F)
            s.ChartTitleColor = ParseColor(dls.ChartTitleColor, Color.Black)

            If Not String.IsNullOrEmpty(dls.ChartLeftAxisTitle) Then s.LeftAxisTitle = dls.ChartLeftAxisTitle
            If Not String.IsNullOrEmpty(dls.ChartLeftAxisFontName) Then s.LeftAxisFontName = dls.ChartLeftAxisFontName
            s.LeftAxisFontSize = ParseSingle(dls.ChartLeftAxisFontSize, 10.0F)
            s.LeftAxisColor = ParseColor(dls.ChartLeftAxisColor, Color.Black)

            ' Like the setup-record reader, this accepts an empty right title and rejects only
            ' Nothing.
            If dls.ChartRightAxisTitle IsNot Nothing Then s.RightAxisTitle = dls.ChartRightAxisTitle
            If Not String.IsNullOrEmpty(dls.ChartRightAxisFontName) Then s.RightAxisFontName = dls.ChartRightAxisFontName
            s.RightAxisFontSize = ParseSingle(dls.ChartRightAxisFontSize, 10.0F)
            s.RightAxisColor = ParseColor(dls.ChartRightAxisColor, Color.FromArgb(102, 0, 204))

            If Not String.IsNullOrEmpty(dls.ChartLeft2AxisTitle) Then s.Left2AxisTitle = dls.ChartLeft2AxisTitle
            If Not String.IsNullOrEmpty(dls.ChartLeft2AxisFontName) Then s.Left2AxisFontName = dls.ChartLeft2AxisFontName
            s.Left2AxisFontSize = ParseSingle(dls.ChartLeft2AxisFontSize, 10.0F)
            s.Left2AxisColor = ParseColor(dls.ChartLeft2AxisColor, Color.FromArgb(0, 0, 64))

            If Not String.IsNullOrEmpty(dls.ChartRight2AxisTitle) Then s.Right2AxisTitle = dls.ChartRight2AxisTitle
            If Not String.IsNullOrEmpty(dls.ChartRight2AxisFontName) Then s.Right2AxisFontName = dls.ChartRight2AxisFontName
            s.Right2AxisFontSize = ParseSingle(dls.ChartRight2AxisFontSize, 10.0F)
            s.Right2AxisColor = ParseColor(dls.ChartRight2AxisColor, Color.FromArgb(0, 128, 255))

            s.BackgroundColor = ParseColor(dls.ChartBackgroundColor, Color.FromArgb(240, 240, 240))
            s.PlotAreaColor = ParseColor(dls.ChartPlotAreaColor, Color.White)
            s.GridLineColor = ParseColor(dls.ChartGridLineColor, Color.Silver)
            ' Taken as stored, with no fallback.
            s.LineThickness = CInt(dls.ChartLineThickness)
            s.ShowGrid = dls.ChartShowGrid

            If Not String.IsNullOrEmpty(dls.ChartXAxisLabelFontName) Then s.XAxisLabelFontName = dls.ChartXAxisLabelFontName
            s.XAxisLabelFontSize = ParseSingle(dls.ChartXAxisLabelFontSize, 8.0F)
            s.XAxisLabelColor = ParseColor(dls.ChartXAxisLabelColor, Color.Black)

            If Not String.IsNullOrEmpty(dls.ChartLeftAxisLabelFontName) Then s.LeftAxisLabelFontName = dls.ChartLeftAxisLabelFontName
            s.LeftAxisLabelFontSize = ParseSingle(dls.ChartLeftAxisLabelFontSize, 8.0F)
            s.LeftAxisLabelColor = ParseColor(dls.ChartLeftAxisLabelColor, Color.Black)

            If Not String.IsNullOrEmpty(dls.ChartRightAxisLabelFontName) Then s.RightAxisLabelFontName = dls.ChartRightAxisLabelFontName
            s.RightAxisLabelFontSize = ParseSingle(dls.ChartRightAxisLabelFontSize, 8.0F)
            s.RightAxisLabelColor = ParseColor(dls.ChartRightAxisLabelColor, Color.FromArgb(102, 0, 204))

            If Not String.IsNullOrEmpty(dls.ChartLeft2AxisLabelFontName) Then s.Left2AxisLabelFontName = dls.ChartLeft2AxisLabelFontName
            s.Left2AxisLabelFontSize = ParseSingle(dls.ChartLeft2AxisLabelFontSize, 8.0F)
            s.Left2AxisLabelColor = ParseColor(dls.ChartLeft2AxisLabelColor, Color.FromArgb(0, 128, 0))

            If Not String.IsNullOrEmpty(dls.ChartRight2AxisLabelFontName) Then s.Right2AxisLabelFontName = dls.ChartRight2AxisLabelFontName
            s.Right2AxisLabelFontSize = ParseSingle(dls.ChartRight2AxisLabelFontSize, 8.0F)
            s.Right2AxisLabelColor = ParseColor(dls.ChartRight2AxisLabelColor, Color.FromArgb(204, 102, 0))

            ' The four auto-scale flags are taken as stored. Their Min and Max bounds fall back
            ' to 0 and 100 on unreadable text.
            s.LeftAutoScale = dls.ChartLeftAutoScale
            s.LeftAxisMin = ParseDouble(dls.ChartLeftAxisMin, 0)
            s.LeftAxisMax = ParseDouble(dls.ChartLeftAxisMax, 100)
            s.RightAutoScale = dls.ChartRightAutoScale
            s.RightAxisMin = ParseDouble(dls.ChartRightAxisMin, 0)
            s.RightAxisMax = ParseDouble(dls.ChartRightAxisMax, 100)
            s.Left2AutoScale = dls.ChartLeft2AutoScale
            s.Left2AxisMin = ParseDouble(dls.ChartLeft2AxisMin, 0)
            s.Left2AxisMax = ParseDouble(dls.ChartLeft2AxisMax, 100)
            s.Right2AutoScale = dls.ChartRight2AutoScale
            s.Right2AxisMin = ParseDouble(dls.ChartRight2AxisMin, 0)
            s.Right2AxisMax = ParseDouble(dls.ChartRight2AxisMax, 100)

            ' Uses the same "key=index;…" parsing as the setup-record reader, with the same
            ' skipping of malformed entries and last-one-wins handling of repeated keys.
            Dim assignStr As String = dls.ChartAxisAssignments
            If Not String.IsNullOrEmpty(assignStr) Then
                For Each entry In assignStr.Split(";"c)
                    Dim parts = entry.Split("="c)
                    Dim val As Integer
                    If parts.Length = 2 AndAlso Integer.TryParse(parts(1).Trim(), val) Then
                        s.AxisAssignments(parts(0).Trim()) = val
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
        Return s
    End Function

    ''' <summary>
    ''' Writes the same fields as SaveToSetupInfo in the format FromDataLogSettings reads. The
    ''' second axis pair is written before the background and grid fields, matching the read order.
    ''' </summary>
    Public Sub SaveToDataLogSettings(dls As DataLogSettings)
        ' A failure stops the remaining writes; fields already assigned stay changed in dls.
        Try
            dls.ChartTitle = Me.ChartTitle
            dls.ChartTitleFontName = Me.ChartTitleFontName
            dls.ChartTitleFontSize = Me.ChartTitleFontSize.ToString()
            dls.ChartTitleColor = ColorToString(Me.ChartTitleColor)

            dls.ChartLeftAxisTitle = Me.LeftAxisTitle
            dls.ChartLeftAxisFontName = Me.LeftAxisFontName
            dls.ChartLeftAxisFontSize = Me.LeftAxisFontSize.ToString()
            dls.ChartLeftAxisColor = ColorToString(Me.LeftAxisColor)

            dls.ChartRightAxisTitle = Me.RightAxisTitle
            dls.ChartRightAxisFontName = Me.RightAxisFontName
            dls.ChartRightAxisFontSize = Me.RightAxisFontSize.ToString()
            dls.ChartRightAxisColor = ColorToString(Me.RightAxisColor)

            dls.ChartLeft2AxisTitle = Me.Left2AxisTitle
            dls.ChartLeft2AxisFontName = Me.Left2AxisFontName
            dls.ChartLeft2AxisFontSize = Me.Left2AxisFontSize.ToString()
            dls.ChartLeft2AxisColor = ColorToString(Me.Left2AxisColor)

            dls.ChartRight2AxisTitle = Me.Right2AxisTitle
            dls.ChartRight2AxisFontName = Me.Right2AxisFontName
            dls.ChartRight2AxisFontSize = Me.Right2AxisFontSize.ToString()
            dls.ChartRight2AxisColor = ColorToString(Me.Right2AxisColor)

            dls.ChartBackgroundColor = ColorToString(Me.BackgroundColor)
            dls.ChartPlotAreaColor = ColorToString(Me.PlotAreaColor)
            dls.ChartGridLineColor = ColorToString(Me.GridLineColor)
            ' The same CShort limit applies here: thickness above the Short range throws, and the
            ' rest of the save is skipped.
            dls.ChartLineThickness = CShort(Me.LineThickness)
            dls.ChartShowGrid = Me.ShowGrid

            dls.ChartXAxisLabelFontName = Me.XAxisLabelFontName
            dls.ChartXAxisLabelFontSize = Me.XAxisLabelFontSize.ToString()
            dls.ChartXAxisLabelColor = ColorToString(Me.XAxisLabelColor)

            dls.ChartLeftAxisLabelFontName = Me.LeftAxisLabelFontName
            dls.ChartLeftAxisLabelFontSize = Me.LeftAxisLabelFontSize.ToString()
            dls.ChartLeftAxisLabelColor = ColorToString(Me.LeftAxisLabelColor)

            dls.ChartRightAxisLabelFontName = Me.RightAxisLabelFontName
            dls.ChartRightAxisLabelFontSize = Me.RightAxisLabelFontSize.ToString()
            dls.ChartRightAxisLabelColor = ColorToString(Me.RightAxisLabelColor)

            dls.ChartLeft2AxisLabelFontName = Me.Left2AxisLabelFontName
            dls.ChartLeft2AxisLabelFontSize = Me.Left2AxisLabelFontSize.ToString()
            dls.ChartLeft2AxisLabelColor = ColorToString(Me.Left2AxisLabelColor)

            dls.ChartRight2AxisLabelFontName = Me.Right2AxisLabelFontName
            dls.ChartRight2AxisLabelFontSize = Me.Right2AxisLabelFontSize.ToString()
            dls.ChartRight2AxisLabelColor = ColorToString(Me.Right2AxisLabelColor)

            dls.ChartLeftAutoScale = Me.LeftAutoScale
            dls.ChartLeftAxisMin = Me.LeftAxisMin.ToString()
            dls.ChartLeftAxisMax = Me.LeftAxisMax.ToString()
            dls.ChartRightAutoScale = Me.RightAutoScale
            dls.ChartRightAxisMin = Me.RightAxisMin.ToString()
            dls.ChartRightAxisMax = Me.RightAxisMax.ToString()
            dls.ChartLeft2AutoScale = Me.Left2AutoScale
            dls.ChartLeft2AxisMin = Me.Left2AxisMin.ToString()
            dls.ChartLeft2AxisMax = Me.Left2AxisMax.ToString()
            dls.ChartRight2AutoScale = Me.Right2AutoScale
            dls.ChartRight2AxisMin = Me.Right2AxisMin.ToString()
            dls.ChartRight2AxisMax = Me.Right2AxisMax.ToString()

            ' Serialises AxisAssignments as "key=value" pairs joined by ";", the same form
            ' SaveToSetupInfo uses.
            Dim assignParts As New List(Of String)()
            For Each kvp In Me.AxisAssignments
                assignParts.Add($"{kvp.Key}={kvp.Value}")
            Next
            dls.ChartAxisAssignments = String.Join(";", assignParts)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Turns a colour into text that ParseColor can read. A named colour such as Color.Black or
    ''' Color.Silver gives its name, "Black" or "Silver". Any other colour gives its red, green and
    ''' blue components, for example "0,128,255". Only those three components are written, so the
    ''' alpha value is not kept.
    ''' </summary>
    Private Shared Function ColorToString(c As Color) As String
        If c.IsNamedColor Then Return c.Name
        Return $"{c.R},{c.G},{c.B}"
    End Function

    ''' <summary>
    ''' Reads colour text written by ColorToString. Empty text returns the default. A known colour
    ''' name returns that colour. Three comma-separated integers are rebuilt as an opaque colour.
    ''' Anything else returns the default.
    ''' </summary>
    Private Shared Function ParseColor(value As String, defaultColor As Color) As Color
        Try
            If String.IsNullOrEmpty(value) Then Return defaultColor
            ' Color.FromName does not throw for an unknown name such as "0,128,255". It returns a
            ' colour with IsKnownColor False, which sends the text on to the component branch
            ' below.
            Dim c As Color = Color.FromName(value)
            If c.IsKnownColor Then Return c
            Dim parts = value.Split(","c)
            ' For example, "204, 102, 0" trims to 204, 102 and 0 and becomes that RGB colour.
            ' "1,2" or "1,2,3,4" does not have three parts and falls through to the default.
            If parts.Length = 3 Then
                ' A part that is not an integer makes Integer.Parse throw, and a component outside
                ' 0 to 255 makes FromArgb throw. The empty Catch turns both into the default
                ' colour.
                Return Color.FromArgb(Integer.Parse(parts(0).Trim()), Integer.Parse(parts(1).Trim()), Integer.Parse(parts(2).Trim()))
            End If
        Catch
        End Try
        ' Reached for text that is neither a known name nor three components, and after any caught
        ' exception.
        Return defaultColor
    End Function

    ''' <summary>
    ''' Single.TryParse returns False for Nothing, empty or non-numeric text, and the default is
    ''' returned instead. For example, ParseSingle("x", 8.0F) returns 8.
    ''' </summary>
    Private Shared Function ParseSingle(value As String, defaultVal As Single) As Single
        Dim v As Single
        If Single.TryParse(value, v) Then Return v
        Return defaultVal
    End Function

    ''' <summary>
    ''' Works the same way for axis bounds. For example, "250.5" gives 250.5, while Nothing or ""
    ''' gives the default, 0 for a Min and 100 for a Max.
    ''' </summary>
    Private Shared Function ParseDouble(value As String, defaultVal As Double) As Double
        Dim v As Double
        If Double.TryParse(value, v) Then Return v
        Return defaultVal
    End Function
End Class
