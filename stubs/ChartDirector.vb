' Plain stand-in for the ChartDirector charting library (a renderer, not served here).
' It holds the chart objects the program builds (axes, layers, data sets, boxes), maps data
' values to pixels linearly over the plot area, converts chart time for real (seconds since
' 0001-01-01) and lets WinChartViewer keep its chart and raise its viewport events.
' It draws nothing: every image it returns or writes is blank, of the asked size; a PDF page carries the
' chart's texts (addText, addTitle) at their places, so what a report writes can be read back.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Text

Namespace ChartDirector

    Public Class Chart
        Public Const Transparent As Integer = &HFF000000
        Public Const NoValue As Double = 1.7E+308
        Public Const SameAsMainColor As Integer = &HFF0001
        Public Const PNG As Integer = 0
        ' Alignments follow the keypad: the code passes 5 for centred and 6 for right-aligned text.
        Public Const BottomLeft As Integer = 1
        Public Const BottomCenter As Integer = 2
        Public Const BottomRight As Integer = 3
        Public Const Left As Integer = 4
        Public Const Center As Integer = 5
        Public Const Right As Integer = 6
        Public Const TopLeft As Integer = 7
        Public Const TopCenter As Integer = 8
        Public Const TopRight As Integer = 9
        Public Const SquareSymbol As Integer = 1
        Public Const DiamondSymbol As Integer = 2
        Public Const CircleSymbol As Integer = 7

        Private Const TicksPerSecond As Double = 10000000.0

        Public Shared Function CTime(t As Date) As Double
            Return t.Ticks / TicksPerSecond
        End Function

        Public Shared Function NTime(t As Double) As Date
            Return New Date(CLng(Math.Round(t * TicksPerSecond)))
        End Function

        Public Shared Function Cross2Shape(Optional width As Double = 0.5) As Integer
            Return &H1000 + CInt(width * 100)
        End Function

        Public Shared Sub setLicenseCode(code As String)
        End Sub
    End Class

    Public Class Box
        Protected BgColor As Integer = Chart.Transparent
        Protected EdgeColor As Integer = Chart.Transparent
        Protected Friend X As Integer, Y As Integer
        Protected Alignment As Integer = Chart.TopLeft
        Protected FontColor As Integer
        Protected FontName As String
        Protected Friend FontSize As Double

        Public Sub setBackground(color As Integer, Optional edgeColor As Integer = -1, Optional raisedEffect As Integer = 0)
            BgColor = color
            Me.EdgeColor = edgeColor
        End Sub

        Public Sub setPos(x As Integer, y As Integer)
            Me.X = x
            Me.Y = y
        End Sub

        Public Sub setRoundedCorners(Optional r As Integer = 10)
        End Sub

        Public Sub setAlignment(a As Integer)
            Alignment = a
        End Sub

        Public Sub setFontColor(color As Integer)
            FontColor = color
        End Sub

        Public Sub setFontStyle(font As String)
            FontName = font
        End Sub

        Public Sub setFontSize(size As Double)
            FontSize = size
        End Sub

        Public Sub setMargin2(leftMargin As Integer, rightMargin As Integer, topMargin As Integer, bottomMargin As Integer)
        End Sub
    End Class

    Public Class TextBox
        Inherits Box

        Public ReadOnly Property Text As String

        Public Sub New(x As Integer, y As Integer, text As String, font As String, size As Double, color As Integer, alignment As Integer)
            setPos(x, y)
            Me.Text = text
            FontName = font
            FontSize = size
            FontColor = color
            Me.Alignment = alignment
        End Sub
    End Class

    Public Class Mark
        Inherits TextBox

        Public ReadOnly Property Value As Double
        Private _lineWidth As Integer = 1

        Public Sub New(value As Double, color As Integer, text As String)
            MyBase.New(0, 0, text, "", 8, color, Chart.Left)
            Me.Value = value
        End Sub

        Public Sub setMarkColor(lineColor As Integer, Optional textColor As Integer = -1, Optional tickColor As Integer = -1)
            If textColor <> -1 Then FontColor = textColor
        End Sub

        Public Sub setLineWidth(w As Integer)
            _lineWidth = w
        End Sub
    End Class

    Public Class LegendBox
        Inherits TextBox

        Public Sub New(x As Integer, y As Integer, vertical As Boolean, font As String, size As Double)
            MyBase.New(x, y, "", font, size, 0, Chart.TopLeft)
        End Sub

        Public Sub setMaxWidth(w As Integer)
        End Sub

        Public Sub setLineStyleKey(Optional b As Boolean = True)
        End Sub

        Public Sub setKeyBorder(edgeColor As Integer, Optional raisedEffect As Integer = 0)
        End Sub
    End Class

    Public Class Line
        Public ReadOnly Property Source As DataSet
        Public Sub New(source As DataSet)
            Me.Source = source
        End Sub
    End Class

    Public Class PlotArea
        Private ReadOnly _x As Integer, _y As Integer, _w As Integer, _h As Integer

        Public Sub New(x As Integer, y As Integer, w As Integer, h As Integer)
            _x = x : _y = y : _w = w : _h = h
        End Sub

        Public Function getLeftX() As Integer
            Return _x
        End Function
        Public Function getRightX() As Integer
            Return _x + _w
        End Function
        Public Function getTopY() As Integer
            Return _y
        End Function
        Public Function getBottomY() As Integer
            Return _y + _h
        End Function
        Public Function getWidth() As Integer
            Return _w
        End Function
        Public Function getHeight() As Integer
            Return _h
        End Function
    End Class

    Public Class Axis
        Private ReadOnly _alignment As Integer
        Private _fixed As Boolean
        Private _min As Double = 0, _max As Double = 1
        Private _topExt As Double = 0.05, _bottomExt As Double = 0.05
        Friend ReadOnly Marks As New List(Of Mark)

        Public Sub New(alignment As Integer)
            _alignment = alignment
        End Sub

        Public Function setTitle(text As String, Optional font As String = "", Optional size As Double = 8, Optional color As Integer = 0) As TextBox
            Return New TextBox(0, 0, text, font, size, color, Chart.Center)
        End Function

        Public Sub setLabelFormat(format As String)
        End Sub

        Public Function setLabelStyle(Optional font As String = "", Optional size As Double = 8, Optional color As Integer = 0, Optional angle As Double = 0) As TextBox
            Return New TextBox(0, 0, "", font, size, color, Chart.Center)
        End Function

        Public Sub setDateScale(lowerLimit As Double, upperLimit As Double)
            setLinearScale(lowerLimit, upperLimit)
        End Sub

        Public Sub setLinearScale(lowerLimit As Double, upperLimit As Double)
            _fixed = True
            _min = lowerLimit
            _max = upperLimit
        End Sub

        Public Sub setAutoScale(topExtension As Double, bottomExtension As Double, zeroAffinity As Double)
            _fixed = False
            _topExt = topExtension
            _bottomExt = bottomExtension
        End Sub

        Public Sub setTickDensity(spacing As Integer)
        End Sub

        Public Sub setColors(axisColor As Integer, Optional labelColor As Integer = -1, Optional titleColor As Integer = -1, Optional tickColor As Integer = -1)
        End Sub

        Public Sub setOffset(x As Integer, y As Integer)
        End Sub

        Public Function addMark(value As Double, color As Integer, Optional text As String = "") As Mark
            Dim m As New Mark(value, color, text)
            Marks.Add(m)
            Return m
        End Function

        Public Sub addZone(startValue As Double, endValue As Double, color As Integer)
        End Sub

        Public Function getMinValue() As Double
            Return _min
        End Function

        Public Function getMaxValue() As Double
            Return _max
        End Function

        Public Function getAlignment() As Integer
            Return _alignment
        End Function

        ' Fixes the scale from the values plotted on this axis unless a scale was set.
        Friend Sub Fit(values As IEnumerable(Of Double))
            If _fixed Then Return
            Dim lo = Double.MaxValue, hi = Double.MinValue
            For Each v In values
                If v = Chart.NoValue OrElse Double.IsNaN(v) Then Continue For
                lo = Math.Min(lo, v)
                hi = Math.Max(hi, v)
            Next
            If lo > hi Then lo = 0 : hi = 1
            If hi = lo Then hi = lo + 1 : lo -= 1
            Dim span = hi - lo
            _min = lo - span * _bottomExt
            _max = hi + span * _topExt
        End Sub

        Friend Function Ratio(v As Double) As Double
            Return If(_max = _min, 0, (v - _min) / (_max - _min))
        End Function

        Friend Function ValueAt(ratio As Double) As Double
            Return _min + ratio * (_max - _min)
        End Function
    End Class

    Public Class DataSet
        Friend ReadOnly Layer As Layer
        Friend ReadOnly Values As Double()
        Private _color As Integer
        Private _name As String
        Private _axis As Axis

        Public Sub New(layer As Layer, values As Double(), color As Integer, name As String)
            Me.Layer = layer
            Me.Values = If(values, New Double() {})
            _color = color
            _name = If(name, "")
        End Sub

        Public Function getDataColor() As Integer
            Return _color
        End Function
        Public Sub setDataColor(color As Integer, Optional edgeColor As Integer = -1, Optional shadowColor As Integer = -1, Optional shadowEdgeColor As Integer = -1)
            _color = color
        End Sub
        Public Function getDataName() As String
            Return _name
        End Function
        Public Sub setDataName(name As String)
            _name = name
        End Sub

        Public Function getValue(i As Integer) As Double
            Return If(i >= 0 AndAlso i < Values.Length, Values(i), Chart.NoValue)
        End Function

        Public Function getPosition(i As Integer) As Double
            Return getValue(i)
        End Function

        Public Function getUseYAxis() As Axis
            Return If(_axis, Layer.YAxis)
        End Function
        Public Sub setUseYAxis(a As Axis)
            _axis = a
        End Sub
        Public Sub setUseYAxis2(Optional b As Boolean = True)
            _axis = If(b, Layer.Owner.yAxis2(), Layer.Owner.yAxis())
        End Sub

        Public Sub setDataSymbol(symbol As Integer, Optional size As Integer = 5, Optional fillColor As Integer = -1, Optional edgeColor As Integer = -1, Optional lineWidth As Integer = 1)
        End Sub

        Public Sub setLineWidth(w As Integer)
        End Sub
    End Class

    Public Class Layer
        Friend ReadOnly Owner As XYChart
        Friend XData As Double()
        Friend YAxis As Axis
        Protected ReadOnly DataSets As New List(Of DataSet)

        Public Sub New(owner As XYChart)
            Me.Owner = owner
            YAxis = owner.yAxis()
        End Sub

        Public Sub setXData(data As Double())
            XData = data
        End Sub

        Public Sub setXData(data As Date())
            XData = If(data Is Nothing, Nothing, data.Select(Function(d) Chart.CTime(d)).ToArray())
        End Sub

        Public Sub setLineWidth(w As Integer)
        End Sub

        Public Sub setUseYAxis(a As Axis)
            YAxis = a
        End Sub

        Public Sub setUseYAxis2(Optional b As Boolean = True)
            YAxis = If(b, Owner.yAxis2(), Owner.yAxis())
        End Sub

        Public Function addDataSet(data As Double(), Optional color As Integer = -1, Optional name As String = "") As DataSet
            Dim ds As New DataSet(Me, data, color, name)
            DataSets.Add(ds)
            Return ds
        End Function

        Public Function getDataSetCount() As Integer
            Return DataSets.Count
        End Function

        Public Function getDataSet(i As Integer) As DataSet
            Return DataSets(i)
        End Function

        Public Function getDataSetByZ(i As Integer) As DataSet
            Return DataSets(i)
        End Function

        ' X values: the layer's x data, or the point indices where it has none.
        Friend Function XValues() As IEnumerable(Of Double)
            If XData IsNot Nothing Then Return XData
            Dim n = If(DataSets.Count = 0, 0, DataSets.Max(Function(d) d.Values.Length))
            Return Enumerable.Range(0, n).Select(Function(i) CDbl(i))
        End Function

        Friend Function DataSetsOn(axis As Axis) As IEnumerable(Of Double)
            Return DataSets.Where(Function(d) d.getUseYAxis() Is axis).SelectMany(Function(d) d.Values)
        End Function

        Public Function getXIndexOf(xValue As Double, Optional tolerance As Double = 0) As Integer
            Dim i = 0
            For Each x In XValues()
                If Math.Abs(x - xValue) <= tolerance Then Return i
                i += 1
            Next
            Return -1
        End Function
    End Class

    Public Class LineLayer
        Inherits Layer
        Public Sub New(owner As XYChart)
            MyBase.New(owner)
        End Sub

        Public Function getLine(Optional dataSet As Integer = 0) As Line
            Return New Line(If(dataSet < DataSets.Count, DataSets(dataSet), Nothing))
        End Function
    End Class

    Public Class StepLineLayer
        Inherits LineLayer
        Public Sub New(owner As XYChart)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class TrendLayer
        Inherits Layer
        Public Sub New(owner As XYChart)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class InterLineLayer
        Inherits Layer
        Public Sub New(owner As XYChart)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class TTFText
        Private ReadOnly _text As String
        Private ReadOnly _size As Double

        Public Sub New(text As String, size As Double)
            _text = If(text, "")
            _size = size
        End Sub

        Public Sub draw(x As Integer, y As Integer, color As Integer, Optional alignment As Integer = Chart.TopLeft)
        End Sub

        Public Function getWidth() As Integer
            Return CInt(Math.Ceiling(_text.Length * _size * 0.6))
        End Function

        Public Function getHeight() As Integer
            Return CInt(Math.Ceiling(_size * 1.4))
        End Function
    End Class

    Public Class DrawArea
        Public Sub rect(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, edgeColor As Integer, fillColor As Integer, Optional raisedEffect As Integer = 0)
        End Sub
        Public Sub circle(cx As Integer, cy As Integer, rx As Integer, ry As Integer, edgeColor As Integer, fillColor As Integer)
        End Sub
        Public Sub line(x1 As Double, y1 As Double, x2 As Double, y2 As Double, color As Integer, Optional lineWidth As Integer = 1)
        End Sub
        Public Sub vline(y1 As Integer, y2 As Integer, x As Integer, color As Integer)
        End Sub
        Public Sub hline(x1 As Integer, x2 As Integer, y As Integer, color As Integer)
        End Sub
        Public Function dashLineColor(color As Integer, Optional dashPattern As Integer = &H505) As Integer
            Return color
        End Function
        Public Function text(str As String, font As String, fontSize As Double) As TTFText
            Return New TTFText(str, fontSize)
        End Function
        Public Sub text(str As String, font As String, fontSize As Double, x As Integer, y As Integer, color As Integer)
        End Sub
    End Class

    Public Class BaseChart
        Protected ReadOnly Width As Integer, Height As Integer
        Protected BgColor As Integer
        Private _drawArea As DrawArea
        Friend ReadOnly Texts As New List(Of TextBox)

        Public Sub New(width As Integer, height As Integer, bgColor As Integer)
            Me.Width = width
            Me.Height = height
            Me.BgColor = bgColor
        End Sub

        Public Function getWidth() As Integer
            Return Width
        End Function
        Public Function getHeight() As Integer
            Return Height
        End Function

        Public Function addText(x As Integer, y As Integer, text As String, Optional font As String = "", Optional fontSize As Double = 8, Optional fontColor As Integer = 0, Optional alignment As Integer = Chart.TopLeft) As TextBox
            Dim box As New TextBox(x, y, text, font, fontSize, fontColor, alignment)
            Texts.Add(box)
            Return box
        End Function

        Public Function addTitle(text As String, Optional font As String = "", Optional fontSize As Double = 12, Optional fontColor As Integer = 0) As TextBox
            Dim box As New TextBox(Width \ 2, 0, text, font, fontSize, fontColor, Chart.TopCenter)
            Texts.Add(box)
            Return box
        End Function

        Public Function addLine(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, Optional color As Integer = 0, Optional lineWidth As Integer = 1) As Line
            Return New Line(Nothing)
        End Function

        Public Function addLegend(x As Integer, y As Integer, Optional vertical As Boolean = True, Optional font As String = "", Optional fontSize As Double = 10) As LegendBox
            Return New LegendBox(x, y, vertical, font, fontSize)
        End Function

        Public Sub setBackground(color As Integer, Optional edgeColor As Integer = Chart.Transparent, Optional raisedEffect As Integer = 0)
            BgColor = color
        End Sub

        Public Function dashLineColor(color As Integer, Optional dashPattern As Integer = &H505) As Integer
            Return color
        End Function

        Public Sub setAntiAlias(Optional antiAliasShape As Boolean = True, Optional antiAliasText As Integer = 0)
        End Sub

        Public Overridable Sub layout()
        End Sub

        Public Function initDynamicLayer() As DrawArea
            If _drawArea Is Nothing Then _drawArea = New DrawArea()
            Return _drawArea
        End Function

        Public Function getHTMLImageMap(url As String, Optional queryFormat As String = "", Optional extraAttr As String = "") As String
            Return ""
        End Function

        ' A blank image of the chart's size in its background colour.
        Public Function makeImage() As Image
            layout()
            Dim bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
            Using g = Graphics.FromImage(bmp)
                g.Clear(If(BgColor = Chart.Transparent, Color.Transparent, Color.FromArgb(255, Color.FromArgb(BgColor))))
            End Using
            Return bmp
        End Function

        Public Function makeChart() As Boolean
            layout()
            Return True
        End Function

        Public Function makeChart(format As Integer) As Byte()
            Return makeChart2(format)
        End Function

        Public Function makeChart2(format As Integer) As Byte()
            Using img = makeImage(), ms As New MemoryStream()
                img.Save(ms, ImageFormat.Png)
                Return ms.ToArray()
            End Using
        End Function

        ' Writes the chart to a file; the extension picks the format (PDF, JPEG, GIF, BMP, else PNG).
        Public Function makeChart(filename As String) As Boolean
            Select Case Path.GetExtension(filename).ToLowerInvariant()
                Case ".pdf"
                    MultiPagePDF.WritePdf(filename, {Me})
                Case Else
                    Using img = makeImage()
                        img.Save(filename, ImageFormatOf(filename))
                    End Using
            End Select
            Return True
        End Function

        Private Shared Function ImageFormatOf(filename As String) As ImageFormat
            Select Case Path.GetExtension(filename).ToLowerInvariant()
                Case ".jpg", ".jpeg" : Return ImageFormat.Jpeg
                Case ".gif" : Return ImageFormat.Gif
                Case ".bmp" : Return ImageFormat.Bmp
                Case Else : Return ImageFormat.Png
            End Select
        End Function
    End Class

    Public Class XYChart
        Inherits BaseChart

        Private ReadOnly _xAxis As New Axis(Chart.BottomCenter)
        Private ReadOnly _yAxis As New Axis(Chart.Left)
        Private ReadOnly _yAxis2 As New Axis(Chart.Right)
        Private ReadOnly _extraAxes As New List(Of Axis)
        Private ReadOnly _layers As New List(Of Layer)
        Private _plotArea As PlotArea
        Private _laidOut As Boolean

        Public Sub New(width As Integer, height As Integer, Optional bgColor As Integer = &HFFFFFF, Optional edgeColor As Integer = Chart.Transparent, Optional raisedEffect As Integer = 0)
            MyBase.New(width, height, bgColor)
            _plotArea = New PlotArea(0, 0, width, height)
        End Sub

        Public Function xAxis() As Axis
            Return _xAxis
        End Function
        Public Function yAxis() As Axis
            Return _yAxis
        End Function
        Public Function yAxis2() As Axis
            Return _yAxis2
        End Function

        Public Function addAxis(alignment As Integer, offset As Integer) As Axis
            Dim a As New Axis(alignment)
            _extraAxes.Add(a)
            Return a
        End Function

        Public Function setPlotArea(x As Integer, y As Integer, width As Integer, height As Integer, Optional bgColor As Integer = Chart.Transparent, Optional altBgColor As Integer = -1, Optional edgeColor As Integer = -1, Optional hGridColor As Integer = &HC0C0C0, Optional vGridColor As Integer = Chart.Transparent) As PlotArea
            _plotArea = New PlotArea(x, y, width, height)
            Return _plotArea
        End Function

        Public Function getPlotArea() As PlotArea
            Return _plotArea
        End Function

        Public Sub setClipping(Optional margin As Integer = 0)
        End Sub

        Private Function AddLayer(Of T As Layer)(layer As T, data As Double(), color As Integer, name As String) As T
            If data IsNot Nothing Then layer.addDataSet(data, color, name)
            _layers.Add(layer)
            _laidOut = False
            Return layer
        End Function

        Public Function addLineLayer(data As Double(), Optional color As Integer = -1, Optional name As String = "") As LineLayer
            Return AddLayer(New LineLayer(Me), data, color, name)
        End Function

        Public Function addLineLayer2() As LineLayer
            Return AddLayer(New LineLayer(Me), Nothing, 0, "")
        End Function

        Public Function addStepLineLayer(data As Double(), Optional color As Integer = -1, Optional name As String = "") As StepLineLayer
            Return AddLayer(New StepLineLayer(Me), data, color, name)
        End Function

        Public Function addTrendLayer2(xData As Double(), yData As Double(), Optional color As Integer = -1, Optional name As String = "") As TrendLayer
            Dim layer = AddLayer(New TrendLayer(Me), yData, color, name)
            layer.setXData(xData)
            Return layer
        End Function

        Public Function addInterLineLayer(line1 As Line, line2 As Line, color As Integer, Optional color2 As Integer = -1) As InterLineLayer
            Return AddLayer(New InterLineLayer(Me), Nothing, color, "")
        End Function

        Public Function getLayerCount() As Integer
            Return _layers.Count
        End Function

        Public Function getLayerByZ(i As Integer) As Layer
            Return _layers(i)
        End Function

        ' Fixes the axis scales from the plotted data; coordinates map linearly afterwards.
        Public Overrides Sub layout()
            _xAxis.Fit(_layers.SelectMany(Function(l) l.XValues()))
            For Each a In {_yAxis, _yAxis2}.Concat(_extraAxes)
                Dim axis = a
                axis.Fit(_layers.SelectMany(Function(l) l.DataSetsOn(axis)))
            Next
            _laidOut = True
        End Sub

        Private Sub EnsureLayout()
            If Not _laidOut Then layout()
        End Sub

        Public Function getXCoor(v As Double) As Integer
            EnsureLayout()
            Return CInt(Math.Round(_plotArea.getLeftX() + _xAxis.Ratio(v) * _plotArea.getWidth()))
        End Function

        Public Function getYCoor(v As Double, Optional yAxis As Axis = Nothing) As Integer
            EnsureLayout()
            Dim a = If(yAxis, _yAxis)
            Return CInt(Math.Round(_plotArea.getBottomY() - a.Ratio(v) * _plotArea.getHeight()))
        End Function

        Public Function getXValue(xCoor As Integer) As Double
            EnsureLayout()
            Return _xAxis.ValueAt((xCoor - _plotArea.getLeftX()) / Math.Max(1, _plotArea.getWidth()))
        End Function

        Public Function getYValue(yCoor As Integer, Optional yAxis As Axis = Nothing) As Double
            EnsureLayout()
            Return If(yAxis, _yAxis).ValueAt((_plotArea.getBottomY() - yCoor) / Math.Max(1, _plotArea.getHeight()))
        End Function

        ' The x value of the data nearest to the pixel.
        Public Function getNearestXValue(xCoor As Double) As Double
            Dim target = getXValue(CInt(xCoor))
            Dim best = target, bestDist = Double.MaxValue
            For Each x In _layers.SelectMany(Function(l) l.XValues())
                If Math.Abs(x - target) < bestDist Then best = x : bestDist = Math.Abs(x - target)
            Next
            Return best
        End Function
    End Class

    Public Class MultiPagePDF
        Private ReadOnly _pages As New List(Of BaseChart)

        Public Sub addPage(page As BaseChart)
            _pages.Add(page)
        End Sub

        Public Function outPDF(filename As String) As Boolean
            WritePdf(filename, _pages)
            Return True
        End Function

        ' A PDF with one blank page a chart, each of the chart's size in points.
        Friend Shared Sub WritePdf(filename As String, pages As IEnumerable(Of BaseChart))
            Dim list = pages.ToList()
            Dim objs As New List(Of String) From {"<< /Type /Catalog /Pages 2 0 R >>",
                "<< /Type /Pages /Kids [" & String.Join(" ", list.Select(Function(p, i) (2 * i + 3) & " 0 R")) & "] /Count " & list.Count & " >>"}
            ' Each page is followed by its content: the chart's texts in Helvetica (object 3 + 2n + 1).
            Dim font = 3 + 2 * list.Count
            For Each p In list
                objs.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " & p.getWidth() & " " & p.getHeight() & "] /Contents " & (objs.Count + 2) & " 0 R /Resources << /Font << /F1 " & font & " 0 R >> >> >>")
                Dim content As New StringBuilder()
                For Each t In p.Texts.Where(Function(x) Not String.IsNullOrEmpty(x.Text))
                    For Each line In t.Text.Split({vbCrLf, vbLf}, StringSplitOptions.None).Select(Function(l, i) New With {l, i})
                        content.Append("BT /F1 " & CInt(t.FontSize) & " Tf " & t.X & " " & (p.getHeight() - t.Y - CInt(t.FontSize) * (line.i + 1)) & " Td (" & line.l.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") Tj ET" & vbLf)
                    Next
                Next
                objs.Add("<< /Length " & content.Length & " >>" & vbLf & "stream" & vbLf & content.ToString() & "endstream")
            Next
            objs.Add("<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica >>")
            Dim sb As New StringBuilder("%PDF-1.4" & vbLf)
            Dim offsets As New List(Of Integer)
            For i = 0 To objs.Count - 1
                offsets.Add(sb.Length)
                sb.Append(i + 1).Append(" 0 obj" & vbLf).Append(objs(i)).Append(vbLf & "endobj" & vbLf)
            Next
            Dim xref = sb.Length
            sb.Append("xref" & vbLf & "0 " & (objs.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
            For Each o In offsets
                sb.Append(o.ToString("D10")).Append(" 00000 n " & vbLf)
            Next
            sb.Append("trailer" & vbLf & "<< /Size " & (objs.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            File.WriteAllText(filename, sb.ToString(), Encoding.ASCII)
        End Sub
    End Class

    Public Enum WinChartMouseUsage
        [Default]
        ScrollOnDrag
        ZoomIn
        ZoomOut
    End Enum

    Public Enum WinChartDirection
        Horizontal
        Vertical
        HorizontalVertical
    End Enum

    Public Class WinViewPortEventArgs
        Inherits EventArgs
        Public ReadOnly Property NeedUpdateChart As Boolean
        Public ReadOnly Property NeedUpdateImageMap As Boolean
        Public Sub New(needUpdateChart As Boolean, needUpdateImageMap As Boolean)
            Me.NeedUpdateChart = needUpdateChart
            Me.NeedUpdateImageMap = needUpdateImageMap
        End Sub
    End Class

    Public Delegate Sub WinViewPortEventHandler(sender As Object, e As WinViewPortEventArgs)

    Public Class WinChartViewer
        Inherits PictureBox
        Implements ISupportInitialize

        Private _chart As BaseChart
        Private ReadOnly _fullRanges As New Dictionary(Of String, Double())

        Public Event ViewPortChanged As WinViewPortEventHandler
        Public Event MouseMovePlotArea As MouseEventHandler
        Public Event MouseLeavePlotArea As EventHandler

        Public Property ImageMap As String
        Public Property ViewPortLeft As Double = 0
        Public Property ViewPortWidth As Double = 1
        Public Property ViewPortTop As Double = 0
        Public Property ViewPortHeight As Double = 1
        Public Property MouseUsage As WinChartMouseUsage
        Public Property ZoomDirection As WinChartDirection
        Public Property ScrollDirection As WinChartDirection
        Public Property ZoomInWidthLimit As Double = 0.01
        Public Property ZoomOutWidthLimit As Double = 1
        Public Property MouseWheelZoomRatio As Double = 1
        Public ReadOnly Property ChartMouseX As Integer
        Public ReadOnly Property ChartMouseY As Integer
        Public ReadOnly Property PlotAreaMouseX As Integer
        Public ReadOnly Property PlotAreaMouseY As Integer
        Private _inPlotArea As Boolean

        Public Property Chart As BaseChart
            Get
                Return _chart
            End Get
            Set(value As BaseChart)
                _chart = value
                updateDisplay()
            End Set
        End Property

        Public Sub updateDisplay()
            Invalidate()
        End Sub

        Public Sub updateViewPort(needUpdateChart As Boolean, needUpdateImageMap As Boolean)
            RaiseEvent ViewPortChanged(Me, New WinViewPortEventArgs(needUpdateChart, needUpdateImageMap))
        End Sub

        Public Sub setFullRange(id As String, minValue As Double, maxValue As Double)
            _fullRanges(id) = {minValue, maxValue}
        End Sub

        Public Function getValueAtViewPort(id As String, ratio As Double, Optional isLogScale As Boolean = False) As Double
            Dim r As Double() = Nothing
            If Not _fullRanges.TryGetValue(id, r) Then Return ratio
            Return r(0) + ratio * (r(1) - r(0))
        End Function

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            _ChartMouseX = e.X
            _ChartMouseY = e.Y
            Dim c = TryCast(_chart, XYChart)
            If c Is Nothing Then Return
            Dim pa = c.getPlotArea()
            Dim inside = e.X >= pa.getLeftX() AndAlso e.X <= pa.getRightX() AndAlso e.Y >= pa.getTopY() AndAlso e.Y <= pa.getBottomY()
            If inside Then
                _PlotAreaMouseX = e.X
                _PlotAreaMouseY = e.Y
                _inPlotArea = True
                RaiseEvent MouseMovePlotArea(Me, e)
            ElseIf _inPlotArea Then
                _inPlotArea = False
                RaiseEvent MouseLeavePlotArea(Me, EventArgs.Empty)
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            If _inPlotArea Then
                _inPlotArea = False
                RaiseEvent MouseLeavePlotArea(Me, EventArgs.Empty)
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class WinViewPortControl
        Inherits PictureBox

        Public Property Chart As BaseChart
        Public Property Viewer As WinChartViewer

        Public Sub updateDisplay()
            Invalidate()
        End Sub
    End Class
End Namespace
