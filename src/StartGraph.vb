Imports System.Drawing.Printing
Imports ChartDirector

''' <summary>
''' Holds the shared Trending routine and a few fields. Trending is Shared, so callers run it
''' without an instance. It works only through the forms and the settings object passed in, never
''' through the instance fields declared here.
''' </summary>
Public Class StartGraph

    ''' <summary>
    ''' Shared, so every caller sees one value. Trending reads it to decide how the start and stop
    ''' time labels and the record buttons appear, but never writes it. It is a different variable
    ''' from ControlMain.GraphMode, which Trending sets near its end, so changing one leaves the
    ''' other as it was.
    ''' </summary>
    Public Shared GraphMode As Integer
    Private OneTime As Integer = 0
    Private MaxReached As Integer = 0

    ''' <summary>
    ''' These four default to empty strings, so code that reads them before assigning them gets ""
    ''' rather than Nothing. StartTime and StopTime have no initializer and start as Nothing.
    ''' </summary>
    Public Chamber As String = ""
    Public Humidity As String = ""
    Public PartTemp As String = ""
    Public Setpoint As String = ""
    Public StartTime As String
    Public StopTime As String


    ''' <summary>
    ''' Packs a System.Drawing.Color into the integer form ChartDirector takes for colours: red in
    ''' bits 16-23, green in bits 8-15 and blue in bits 0-7. The alpha channel is dropped, so the
    ''' top byte is always zero, which ChartDirector treats as fully opaque. A semi-transparent
    ''' input colour therefore draws solid on the chart.
    ''' </summary>
    Private Shared Function ColorToChartDirectorInt(c As System.Drawing.Color) As Integer
        ' Each CInt widens a byte before the shift, so no bits are lost. Example: R=255, G=128 and
        ' B=0 give 255<<16 = 16711680 and 128<<8 = 32768, plus 0, which totals 16744448, or
        ' hexadecimal FF8000.
        Return (CInt(c.R) << 16) Or (CInt(c.G) << 8) Or CInt(c.B)
    End Function

    ''' <summary>
    ''' Rebuilds the live trend chart from the settings in SetupInfoTemp, in a fixed order. It sets
    ''' pen colours on the chart and the readouts, clears recorded points and disables every series.
    ''' It then applies display names and axis titles, calls SetPen.Values and places pens on y-axes
    ''' per zone. Last come button and status state, the timer interval and enabling ChartTimer. It
    ''' also writes ProfileUsed and a default SampleRateValue back into SetupInfoTemp, so the
    ''' settings object changes as a side effect.
    ''' </summary>
    Public Shared Sub Trending(SetupInfoTemp As SetupInfo, ControlMain As Main1, SetupGraph As SetupGraph, MenuMgrTemp As MenuMgr, Analog As Analog)
        ' Any exception from any step ends the method at that point. The Catch shows the error
        ' message, but every later step on that call is skipped while the earlier steps
        ' stay applied. The skipped steps include setting the timer interval and enabling
        ' ChartTimer.
        Try
            ' With no chart manager the method returns before touching anything. Labels, buttons,
            ' SetupInfoTemp and the timer all keep their previous state.
            If ControlMain.ChartManager Is Nothing Then Exit Sub
            Dim BottomPlotDesc As Boolean
            ' The right auto-scale label is hidden first. Further down only its text and colour
            ' are set, never its visibility, so it is still hidden when this method finishes.
            ControlMain.RAutoScaleLbl.Visible = False
            Select Case SetupInfoTemp.InputScale
                Case 0, 1, 2, 3
            End Select
            If SetupInfoTemp.LAutoScale = False Then
            End If
            If SetupInfoTemp.RAutoScale = False Then
            End If
            ' Each named series gets the colour from its own SetupInfoTemp slot, converted from
            ' the saved string to a Color and then to ChartDirector's integer. The series names
            ' are plain string keys and must match exactly the spelling used in the clear, enable,
            ' display-name and axis calls below. Zones 1 to 6 take Color1 to Color6; Color7 and
            ' Color8 are not read anywhere in this method.
            ControlMain.ChartManager?.SetSeriesColor("Zone 1", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color1))))
            ControlMain.ChartManager?.SetSeriesColor("Zone 2", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color2))))
            ControlMain.ChartManager?.SetSeriesColor("Zone 3", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color3))))
            ControlMain.ChartManager?.SetSeriesColor("Zone 4", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color4))))
            ControlMain.ChartManager?.SetSeriesColor("Zone 5", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color5))))
            ControlMain.ChartManager?.SetSeriesColor("Zone 6", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color6))))
            ' PID loops alternate heat and cool, so loop n takes Color(7+2n) for heat and
            ' Color(8+2n) for cool. Loop 1 gets Color9 and Color10, and loop 4 gets Color15 and
            ' Color16. The same indexes colour the PID readouts further down, which keeps each pen
            ' and its on-screen value in the same colour.
            ControlMain.ChartManager?.SetSeriesColor("PID 1 Heat PWR", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color9))))
            ControlMain.ChartManager?.SetSeriesColor("PID 1 Cool PWR", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color10))))
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Heat PWR", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color11))))
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Cool PWR", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color12))))
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Heat PWR", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color13))))
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Cool PWR", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color14))))
            ControlMain.ChartManager?.SetSeriesColor("PID 4 Heat PWR", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color15))))
            ControlMain.ChartManager?.SetSeriesColor("PID 4 Cool PWR", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color16))))
            ' The setpoint pens follow this numbering: Color17 for the first current setpoint and
            ' Color18 and Color19 for the two limits. Color20 to Color23 go to the PID setpoints,
            ' Color24 to the second current setpoint and Color25 to Color28 to the PID current
            ' setpoints.
            ControlMain.ChartManager?.SetSeriesColor("Current Setpoint", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color17))))
            ControlMain.ChartManager?.SetSeriesColor("Limit 1", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color18))))
            ControlMain.ChartManager?.SetSeriesColor("Limit 2", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color19))))
            ControlMain.ChartManager?.SetSeriesColor("PID 1 Setpoint", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color20))))
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Setpoint", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color21))))
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Setpoint", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color22))))
            ControlMain.ChartManager?.SetSeriesColor("PID 4 Setpoint", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color23))))
            ControlMain.ChartManager?.SetSeriesColor("Current Setpoint 2", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color24))))
            ControlMain.ChartManager?.SetSeriesColor("PID 1 Current SP", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color25))))
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Current SP", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color26))))
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Current SP", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color27))))
            ControlMain.ChartManager?.SetSeriesColor("PID 4 Current SP", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color28))))
            ' Analog pens are named by two digits and take the matching AInColor field, so "Analog
            ' 23" reads AInColor23. The first digit runs from 1 to 6 and the second from 1 to 4,
            ' giving 24 pens.
            ControlMain.ChartManager?.SetSeriesColor("Analog 11", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor11))))
            ControlMain.ChartManager?.SetSeriesColor("Analog 12", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor12))))
            ControlMain.ChartManager?.SetSeriesColor("Analog 13", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor13))))
            ControlMain.ChartManager?.SetSeriesColor("Analog 14", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor14))))
            ControlMain.ChartManager?.SetSeriesColor("Analog 21", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor21))))
            ControlMain.ChartManager?.SetSeriesColor("Analog 22", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor22))))
            ControlMain.ChartManager?.SetSeriesColor("Analog 23", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor23))))
            ControlMain.ChartManager?.SetSeriesColor("Analog 24", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor24))))
            ControlMain.ChartManager?.SetSeriesColor("Analog 31", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor31))))
            ControlMain.ChartManager?.SetSeriesColor("Analog 32", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor32))))
            ControlMain.ChartManager?.SetSeriesColor("Analog 33", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor33))))
            ControlMain.ChartManager?.SetSeriesColor("Analog 34", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor34))))
            ControlMain.ChartManager?.SetSeriesColor("Analog 41", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor41))))
            ControlMain.ChartManager?.SetSeriesColor("Analog 42", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor42))))
            ControlMain.ChartManager?.SetSeriesColor("Analog 43", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor43))))
            ControlMain.ChartManager?.SetSeriesColor("Analog 44", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor44))))
            ControlMain.ChartManager?.SetSeriesColor("Analog 51", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor51))))
            ControlMain.ChartManager?.SetSeriesColor("Analog 52", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor52))))
            ControlMain.ChartManager?.SetSeriesColor("Analog 53", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor53))))
            ControlMain.ChartManager?.SetSeriesColor("Analog 54", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor54))))
            ControlMain.ChartManager?.SetSeriesColor("Analog 61", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor61))))
            ControlMain.ChartManager?.SetSeriesColor("Analog 62", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor62))))
            ControlMain.ChartManager?.SetSeriesColor("Analog 63", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor63))))
            ControlMain.ChartManager?.SetSeriesColor("Analog 64", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.AInColor64))))
            ' Variable pens 1 to 16 take VarColor1 to VarColor16, one to one.
            ControlMain.ChartManager?.SetSeriesColor("Variable 1", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.VarColor1))))
            ControlMain.ChartManager?.SetSeriesColor("Variable 2", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.VarColor2))))
            ControlMain.ChartManager?.SetSeriesColor("Variable 3", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.VarColor3))))
            ControlMain.ChartManager?.SetSeriesColor("Variable 4", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.VarColor4))))
            ControlMain.ChartManager?.SetSeriesColor("Variable 5", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.VarColor5))))
            ControlMain.ChartManager?.SetSeriesColor("Variable 6", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.VarColor6))))
            ControlMain.ChartManager?.SetSeriesColor("Variable 7", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.VarColor7))))
            ControlMain.ChartManager?.SetSeriesColor("Variable 8", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.VarColor8))))
            ControlMain.ChartManager?.SetSeriesColor("Variable 9", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.VarColor9))))
            ControlMain.ChartManager?.SetSeriesColor("Variable 10", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.VarColor10))))
            ControlMain.ChartManager?.SetSeriesColor("Variable 11", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.VarColor11))))
            ControlMain.ChartManager?.SetSeriesColor("Variable 12", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.VarColor12))))
            ControlMain.ChartManager?.SetSeriesColor("Variable 13", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.VarColor13))))
            ControlMain.ChartManager?.SetSeriesColor("Variable 14", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.VarColor14))))
            ControlMain.ChartManager?.SetSeriesColor("Variable 15", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.VarColor15))))
            ControlMain.ChartManager?.SetSeriesColor("Variable 16", ColorToChartDirectorInt(ConvertStringToColor.Convert(CStr(SetupInfoTemp.VarColor16))))
            ' A non-zero F4ChannelNumber colours the first three zone readouts directly. When
            ' Cascade1Used is set, the cascade inner readout takes Color2 and ZoneValue2 moves on
            ' to Color3. Otherwise ZoneValue2 takes Color2.
            If SetupInfoTemp.F4ChannelNumber <> 0 Then
                ControlMain.ZoneValue1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color1))
                ' Cascade1Used is read from the main form, not from SetupInfoTemp, so it reflects
                ' whatever state that form holds when this runs.
                If ControlMain.Cascade1Used Then
                    ControlMain.CascadeInnerValueLbl1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color2))
                    ControlMain.ZoneValue2.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color3))
                Else
                    ControlMain.ZoneValue2.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color2))
                End If
                ControlMain.ZoneValue3.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color3))
            End If
            ' With F4ChannelNumber at zero, the colour layout comes from the WELVIMEXConfig code
            ' instead. Codes "1" to "4" colour that many zone readouts, starting at Color1. Codes
            ' "6" to "9" insert cascade inner readout 1 after zone 1, taking Color2 and shifting
            ' each later zone up one colour. For example, code "8" gives ZoneValue1 Color1, inner
            ' readout 1 Color2, ZoneValue2 Color3 and ZoneValue3 Color4. Any code not listed, such
            ' as "5", leaves these readouts in their current colours.
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                Select Case SetupInfoTemp.WELVIMEXConfig
                    Case "1"
                        ControlMain.ZoneValue1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color1))
                    Case "2"
                        ControlMain.ZoneValue1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color1))
                        ControlMain.ZoneValue2.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color2))
                    Case "3"
                        ControlMain.ZoneValue1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color1))
                        ControlMain.ZoneValue2.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color2))
                        ControlMain.ZoneValue3.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color3))
                    Case "4"
                        ControlMain.ZoneValue1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color1))
                        ControlMain.ZoneValue2.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color2))
                        ControlMain.ZoneValue3.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color3))
                        ControlMain.ZoneValue4.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color4))
                    ' Code "6" colours only zone 1 and its cascade inner readout, so ZoneValue2
                    ' and the later readouts keep their colours.
                    Case "6"
                        ControlMain.ZoneValue1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color1))
                        ControlMain.CascadeInnerValueLbl1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color2))
                    Case "7"
                        ControlMain.ZoneValue1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color1))
                        ControlMain.CascadeInnerValueLbl1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color2))
                        ControlMain.ZoneValue2.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color3))
                    Case "8"
                        ControlMain.ZoneValue1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color1))
                        ControlMain.CascadeInnerValueLbl1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color2))
                        ControlMain.ZoneValue2.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color3))
                        ControlMain.ZoneValue3.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color4))
                    Case "9"
                        ControlMain.ZoneValue1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color1))
                        ControlMain.CascadeInnerValueLbl1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color2))
                        ControlMain.ZoneValue2.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color3))
                        ControlMain.ZoneValue3.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color4))
                        ControlMain.ZoneValue4.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color5))
                    ' Codes "A" to "C" use two cascade readouts: zone 2 takes Color3 and inner
                    ' readout 2 takes Color4. "B" adds ZoneValue3 on Color5, and "C" adds that
                    ' plus ZoneValue4 on Color6.
                    Case "A"
                        ControlMain.ZoneValue1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color1))
                        ControlMain.CascadeInnerValueLbl1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color2))
                        ControlMain.ZoneValue2.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color3))
                        ControlMain.CascadeInnerValueLbl2.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color4))
                    Case "B"
                        ControlMain.ZoneValue1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color1))
                        ControlMain.CascadeInnerValueLbl1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color2))
                        ControlMain.ZoneValue2.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color3))
                        ControlMain.CascadeInnerValueLbl2.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color4))
                        ControlMain.ZoneValue3.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color5))
                    Case "C"
                        ControlMain.ZoneValue1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color1))
                        ControlMain.CascadeInnerValueLbl1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color2))
                        ControlMain.ZoneValue2.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color3))
                        ControlMain.CascadeInnerValueLbl2.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color4))
                        ControlMain.ZoneValue3.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color5))
                        ControlMain.ZoneValue4.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color6))
                End Select
            End If
            ' The PID, setpoint and limit readouts are coloured every time, whatever the channel
            ' number or config code. Each uses the same Color index its chart pen received above.
            ControlMain.PIDHeatValue1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color9))
            ControlMain.PIDCoolValue1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color10))
            ControlMain.PIDHeatValue2.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color11))
            ControlMain.PIDCoolValue2.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color12))
            ControlMain.PIDHeatValue3.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color13))
            ControlMain.PIDCoolValue3.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color14))
            ControlMain.PIDHeatValue4.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color15))
            ControlMain.PIDCoolValue4.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color16))
            ControlMain.CurrentSetpoint1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color17))
            ControlMain.LimitValue1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color18))
            ControlMain.LimitValue2.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color19))
            ControlMain.SPValue1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color20))
            ControlMain.SPValue2.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color21))
            ControlMain.SPValue3.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color22))
            ControlMain.SPValue4.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color23))
            ControlMain.CurrentSetpoint2.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color24))
            ControlMain.CurSPValue1.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color25))
            ControlMain.CurSPValue2.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color26))
            ControlMain.CurSPValue3.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color27))
            ControlMain.CurSPValue4.ForeColor = ConvertStringToColor.Convert(CStr(SetupInfoTemp.Color28))

            ' Every series' recorded points are discarded, so the restarted chart begins empty
            ' instead of joining onto the previous run. The band series are cleared here too,
            ' although this method sets no colour for them.
            ControlMain.ChartManager?.ClearSeriesData("Zone 1")
            ControlMain.ChartManager?.ClearSeriesData("Zone 2")
            ControlMain.ChartManager?.ClearSeriesData("Zone 3")
            ControlMain.ChartManager?.ClearSeriesData("Zone 4")
            ControlMain.ChartManager?.ClearSeriesData("Zone 5")
            ControlMain.ChartManager?.ClearSeriesData("Zone 6")
            ControlMain.ChartManager?.ClearSeriesData("PID 1 Heat PWR")
            ControlMain.ChartManager?.ClearSeriesData("PID 1 Cool PWR")
            ControlMain.ChartManager?.ClearSeriesData("PID 2 Heat PWR")
            ControlMain.ChartManager?.ClearSeriesData("PID 2 Cool PWR")
            ControlMain.ChartManager?.ClearSeriesData("PID 3 Heat PWR")
            ControlMain.ChartManager?.ClearSeriesData("PID 3 Cool PWR")
            ControlMain.ChartManager?.ClearSeriesData("PID 4 Heat PWR")
            ControlMain.ChartManager?.ClearSeriesData("PID 4 Cool PWR")
            ControlMain.ChartManager?.ClearSeriesData("Limit 1")
            ControlMain.ChartManager?.ClearSeriesData("Limit 2")
            ControlMain.ChartManager?.ClearSeriesData("Current Setpoint")
            ControlMain.ChartManager?.ClearSeriesData("High Band")
            ControlMain.ChartManager?.ClearSeriesData("Low Band")
            ControlMain.ChartManager?.ClearSeriesData("Current Setpoint 2")
            ControlMain.ChartManager?.ClearSeriesData("High Band 2")
            ControlMain.ChartManager?.ClearSeriesData("Low Band 2")
            ControlMain.ChartManager?.ClearSeriesData("PID 1 Setpoint")
            ControlMain.ChartManager?.ClearSeriesData("PID 2 Setpoint")
            ControlMain.ChartManager?.ClearSeriesData("PID 3 Setpoint")
            ControlMain.ChartManager?.ClearSeriesData("PID 4 Setpoint")
            ControlMain.ChartManager?.ClearSeriesData("PID 1 Current SP")
            ControlMain.ChartManager?.ClearSeriesData("PID 2 Current SP")
            ControlMain.ChartManager?.ClearSeriesData("PID 3 Current SP")
            ControlMain.ChartManager?.ClearSeriesData("PID 4 Current SP")
            ControlMain.ChartManager?.ClearSeriesData("Analog 11")
            ControlMain.ChartManager?.ClearSeriesData("Analog 12")
            ControlMain.ChartManager?.ClearSeriesData("Analog 13")
            ControlMain.ChartManager?.ClearSeriesData("Analog 14")
            ControlMain.ChartManager?.ClearSeriesData("Analog 21")
            ControlMain.ChartManager?.ClearSeriesData("Analog 22")
            ControlMain.ChartManager?.ClearSeriesData("Analog 23")
            ControlMain.ChartManager?.ClearSeriesData("Analog 24")
            ControlMain.ChartManager?.ClearSeriesData("Analog 31")
            ControlMain.ChartManager?.ClearSeriesData("Analog 32")
            ControlMain.ChartManager?.ClearSeriesData("Analog 33")
            ControlMain.ChartManager?.ClearSeriesData("Analog 34")
            ControlMain.ChartManager?.ClearSeriesData("Analog 41")
            ControlMain.ChartManager?.ClearSeriesData("Analog 42")
            ControlMain.ChartManager?.ClearSeriesData("Analog 43")
            ControlMain.ChartManager?.ClearSeriesData("Analog 44")
            ControlMain.ChartManager?.ClearSeriesData("Analog 51")
            ControlMain.ChartManager?.ClearSeriesData("Analog 52")
            ControlMain.ChartManager?.ClearSeriesData("Analog 53")
            ControlMain.ChartManager?.ClearSeriesData("Analog 54")
            ControlMain.ChartManager?.ClearSeriesData("Analog 61")
            ControlMain.ChartManager?.ClearSeriesData("Analog 62")
            ControlMain.ChartManager?.ClearSeriesData("Analog 63")
            ControlMain.ChartManager?.ClearSeriesData("Analog 64")
            ControlMain.ChartManager?.ClearSeriesData("Variable 1")
            ControlMain.ChartManager?.ClearSeriesData("Variable 2")
            ControlMain.ChartManager?.ClearSeriesData("Variable 3")
            ControlMain.ChartManager?.ClearSeriesData("Variable 4")
            ControlMain.ChartManager?.ClearSeriesData("Variable 5")
            ControlMain.ChartManager?.ClearSeriesData("Variable 6")
            ControlMain.ChartManager?.ClearSeriesData("Variable 7")
            ControlMain.ChartManager?.ClearSeriesData("Variable 8")
            ControlMain.ChartManager?.ClearSeriesData("Variable 9")
            ControlMain.ChartManager?.ClearSeriesData("Variable 10")
            ControlMain.ChartManager?.ClearSeriesData("Variable 11")
            ControlMain.ChartManager?.ClearSeriesData("Variable 12")
            ControlMain.ChartManager?.ClearSeriesData("Variable 13")
            ControlMain.ChartManager?.ClearSeriesData("Variable 14")
            ControlMain.ChartManager?.ClearSeriesData("Variable 15")
            ControlMain.ChartManager?.ClearSeriesData("Variable 16")

            ' Every series is then switched off, so none stays visible just because it was on in
            ' the previous configuration. Any series that should draw after this has to be turned
            ' back on by one of the later calls into other code in this method. Moving those calls
            ' above this block would let it undo their work.
            ControlMain.ChartManager?.SetSeriesEnabled("Zone 1", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Zone 2", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Zone 3", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Zone 4", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Zone 5", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Zone 6", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 1 Heat PWR", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 1 Cool PWR", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 2 Heat PWR", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 2 Cool PWR", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 3 Heat PWR", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 3 Cool PWR", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 4 Heat PWR", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 4 Cool PWR", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Limit 1", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Limit 2", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Current Setpoint", False)
            ControlMain.ChartManager?.SetSeriesEnabled("High Band", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Low Band", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Current Setpoint 2", False)
            ControlMain.ChartManager?.SetSeriesEnabled("High Band 2", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Low Band 2", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 1 Setpoint", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 2 Setpoint", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 3 Setpoint", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 4 Setpoint", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 1 Current SP", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 2 Current SP", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 3 Current SP", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 4 Current SP", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 11", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 12", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 13", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 14", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 21", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 22", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 23", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 24", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 31", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 32", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 33", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 34", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 41", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 42", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 43", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 44", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 51", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 52", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 53", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 54", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 61", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 62", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 63", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 64", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Variable 1", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Variable 2", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Variable 3", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Variable 4", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Variable 5", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Variable 6", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Variable 7", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Variable 8", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Variable 9", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Variable 10", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Variable 11", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Variable 12", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Variable 13", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Variable 14", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Variable 15", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Variable 16", False)

            ' The limit readout captions and the limit pens' legend names both come from
            ' LimitName1 and LimitName2, so they match each other after this runs.
            ControlMain.Limit1Lbl.Text = CStr(SetupInfoTemp.LimitName1)
            ControlMain.Limit2Lbl.Text = CStr(SetupInfoTemp.LimitName2)

            ' The PV captions copy whatever text the zone captions hold at this moment. If a zone
            ' caption changes later, the PV caption does not follow until this method runs again.
            ControlMain.PVLabel1.Text = ControlMain.Zone1Lbl.Text
            ControlMain.PVLabel2.Text = ControlMain.Zone2Lbl.Text
            ControlMain.PVLabel3.Text = ControlMain.Zone3Lbl.Text
            ControlMain.PVLabel4.Text = ControlMain.Zone4Lbl.Text
            ' SetSeriesDisplayName changes only what the chart shows. The internal key, such as
            ' "Limit 1", stays fixed, so every other call keeps using it.
            ControlMain.ChartManager?.SetSeriesDisplayName("Limit 1", CStr(SetupInfoTemp.LimitName1))
            ControlMain.ChartManager?.SetSeriesDisplayName("Limit 2", CStr(SetupInfoTemp.LimitName2))

            ' Analog pen legends come from the matching SlotTxBx text, so "Analog 42" takes
            ' SlotTxBx42. Variable pens take VarText1 to VarText16. The zone and PID pens are not
            ' renamed in this method.
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 11", CStr(SetupInfoTemp.SlotTxBx11))
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 12", CStr(SetupInfoTemp.SlotTxBx12))
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 13", CStr(SetupInfoTemp.SlotTxBx13))
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 14", CStr(SetupInfoTemp.SlotTxBx14))
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 21", CStr(SetupInfoTemp.SlotTxBx21))
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 22", CStr(SetupInfoTemp.SlotTxBx22))
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 23", CStr(SetupInfoTemp.SlotTxBx23))
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 24", CStr(SetupInfoTemp.SlotTxBx24))
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 31", CStr(SetupInfoTemp.SlotTxBx31))
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 32", CStr(SetupInfoTemp.SlotTxBx32))
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 33", CStr(SetupInfoTemp.SlotTxBx33))
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 34", CStr(SetupInfoTemp.SlotTxBx34))
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 41", CStr(SetupInfoTemp.SlotTxBx41))
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 42", CStr(SetupInfoTemp.SlotTxBx42))
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 43", CStr(SetupInfoTemp.SlotTxBx43))
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 44", CStr(SetupInfoTemp.SlotTxBx44))
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 51", CStr(SetupInfoTemp.SlotTxBx51))
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 52", CStr(SetupInfoTemp.SlotTxBx52))
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 53", CStr(SetupInfoTemp.SlotTxBx53))
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 54", CStr(SetupInfoTemp.SlotTxBx54))
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 61", CStr(SetupInfoTemp.SlotTxBx61))
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 62", CStr(SetupInfoTemp.SlotTxBx62))
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 63", CStr(SetupInfoTemp.SlotTxBx63))
            ControlMain.ChartManager?.SetSeriesDisplayName("Analog 64", CStr(SetupInfoTemp.SlotTxBx64))
            ControlMain.ChartManager?.SetSeriesDisplayName("Variable 1", CStr(SetupInfoTemp.VarText1))
            ControlMain.ChartManager?.SetSeriesDisplayName("Variable 2", CStr(SetupInfoTemp.VarText2))
            ControlMain.ChartManager?.SetSeriesDisplayName("Variable 3", CStr(SetupInfoTemp.VarText3))
            ControlMain.ChartManager?.SetSeriesDisplayName("Variable 4", CStr(SetupInfoTemp.VarText4))
            ControlMain.ChartManager?.SetSeriesDisplayName("Variable 5", CStr(SetupInfoTemp.VarText5))
            ControlMain.ChartManager?.SetSeriesDisplayName("Variable 6", CStr(SetupInfoTemp.VarText6))
            ControlMain.ChartManager?.SetSeriesDisplayName("Variable 7", CStr(SetupInfoTemp.VarText7))
            ControlMain.ChartManager?.SetSeriesDisplayName("Variable 8", CStr(SetupInfoTemp.VarText8))
            ControlMain.ChartManager?.SetSeriesDisplayName("Variable 9", CStr(SetupInfoTemp.VarText9))
            ControlMain.ChartManager?.SetSeriesDisplayName("Variable 10", CStr(SetupInfoTemp.VarText10))
            ControlMain.ChartManager?.SetSeriesDisplayName("Variable 11", CStr(SetupInfoTemp.VarText11))
            ControlMain.ChartManager?.SetSeriesDisplayName("Variable 12", CStr(SetupInfoTemp.VarText12))
            ControlMain.ChartManager?.SetSeriesDisplayName("Variable 13", CStr(SetupInfoTemp.VarText13))
            ControlMain.ChartManager?.SetSeriesDisplayName("Variable 14", CStr(SetupInfoTemp.VarText14))
            ControlMain.ChartManager?.SetSeriesDisplayName("Variable 15", CStr(SetupInfoTemp.VarText15))
            ControlMain.ChartManager?.SetSeriesDisplayName("Variable 16", CStr(SetupInfoTemp.VarText16))

            ' For channel numbers 1 to 3, the two current-setpoint pens are named after configured
            ' zones. For zero, and for 4 or more, they use the main form's PV titles. The And
            ' joins two plain comparisons with no side effects, so the lack of short-circuiting
            ' changes nothing.
            If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then

                ' A ZoneLoopComboBox1 value of 1 names the first setpoint pen after ZoneName3
                ' instead of ZoneName1. Example: with ZoneName1 "Air", ZoneName3 "Product" and
                ' value 1, the pen is named "Product Profile Current SP". Any other value gives
                ' "Air Profile Current SP".
                If SetupInfoTemp.ZoneLoopComboBox1 = 1 Then
                    ControlMain.ChartManager?.SetSeriesDisplayName("Current Setpoint", SetupInfoTemp.ZoneName3 & " Profile Current SP")
                Else

                    ControlMain.ChartManager?.SetSeriesDisplayName("Current Setpoint", SetupInfoTemp.ZoneName1 & " Profile Current SP")
                End If
                ' Within this range of channel numbers, the second current-setpoint pen always
                ' takes ZoneName2.
                ControlMain.ChartManager?.SetSeriesDisplayName("Current Setpoint 2", SetupInfoTemp.ZoneName2 & " Profile Current SP")

            Else

                ' PV1Title and PV2Title are read from the main form at call time, so the pen names
                ' follow whatever titles it holds then.
                ControlMain.ChartManager?.SetSeriesDisplayName("Current Setpoint", ControlMain.PV1Title & " Profile Current SP")
                ControlMain.ChartManager?.SetSeriesDisplayName("Current Setpoint 2", ControlMain.PV2Title & " Profile Current SP")
            End If
            ' Setting SelectedIndex raises the combo box's change events, so any handler attached
            ' to it runs here, before the axes are set up. The box must hold at least one item, or
            ' the setter throws and the rest of the method is skipped.
            SetupGraph.UnitsCmboBx.SelectedIndex = 0
            ' The left axis title is set here and set again after the per-zone axis passes, with
            ' the same value both times.
            ControlMain.ChartManager?.SetLeftAxisTitle(CStr(SetupInfoTemp.AxisTitleL))

            ' SetPen.Values runs after colours, names and disabling, and before the axis placement
            ' below. The axis calls that follow therefore take precedence over any axis it sets
            ' for the same series.
            SetPen.Values(SetupInfoTemp, ControlMain, SetupGraph)

            ' AxisSelect9 places the first current-setpoint pen and its high and low bands
            ' together. A value of 0 puts all three on axis 0 (left), and any other value puts
            ' them on axis 1 (right). The bands therefore always share their setpoint's scale.
            If SetupInfoTemp.AxisSelect9 = 0 Then
                ControlMain.ChartManager?.SetSeriesYAxis("High Band", 0)
                ControlMain.ChartManager?.SetSeriesYAxis("Low Band", 0)
                ControlMain.ChartManager?.SetSeriesYAxis("Current Setpoint", 0)
            Else
                ControlMain.ChartManager?.SetSeriesYAxis("High Band", 1)
                ControlMain.ChartManager?.SetSeriesYAxis("Low Band", 1)
                ControlMain.ChartManager?.SetSeriesYAxis("Current Setpoint", 1)
            End If
            ' AxisSelect10 does the same for the second current-setpoint pen and its two bands.
            If SetupInfoTemp.AxisSelect10 = 0 Then
                ControlMain.ChartManager?.SetSeriesYAxis("High Band 2", 0)
                ControlMain.ChartManager?.SetSeriesYAxis("Low Band 2", 0)
                ControlMain.ChartManager?.SetSeriesYAxis("Current Setpoint 2", 0)
            Else
                ControlMain.ChartManager?.SetSeriesYAxis("High Band 2", 1)
                ControlMain.ChartManager?.SetSeriesYAxis("Low Band 2", 1)
                ControlMain.ChartManager?.SetSeriesYAxis("Current Setpoint 2", 1)
            End If
            Dim ScreenDivider As Integer
            Dim ScreenHeight As Integer
            ScreenDivider = 1
            ScreenHeight = Screen.PrimaryScreen.Bounds.Height
            If ControlMain.GraphStatLbl.Text = "Paused" Then
                ScreenDivider = 4
            End If
            ' The start time is stamped and shown when the shared GraphMode is 1, or when it is 0
            ' and TrendRunFlag is off. Every other combination, such as GraphMode 0 with
            ' TrendRunFlag on, hides the start and stop labels and values. That path also shows
            ' the record button in place of the stop-record button. Only the start side is ever
            ' made visible here; the stop time stays hidden on both paths.
            If GraphMode = 1 Or (GraphMode = 0 And SetupInfoTemp.TrendRunFlag = False) Then
                ' The pattern gives the month without a leading zero, a two-digit day, a
                ' four-digit year and 24-hour time. In a custom pattern, "/" and ":" are replaced
                ' by the current culture's date and time separators.
                ControlMain.StartTimeValue.Text = Format(DateTime.Now, "M/dd/yyyy HH:mm:ss")
                ControlMain.StartTimeValue.Visible = True
                ControlMain.StopTimeValue.Visible = False
                ControlMain.TrendStartLbl.Visible = True
                ControlMain.TrendStopLbl.Visible = False
            Else
                ControlMain.StartTimeValue.Visible = False
                ControlMain.StopTimeValue.Visible = False
                ControlMain.TrendStartLbl.Visible = False
                ControlMain.TrendStopLbl.Visible = False
                ControlMain.StopRecordBtn.Visible = False
                ControlMain.RecordingBtn.Visible = True
            End If
            ' A running profile in GraphMode 0 swaps in the stop-record button. The status block
            ' further down sets both record buttons again on every path, so this choice does not
            ' last to the end of the method.
            If GraphMode = 0 And ControlMain.ProfileStatusValue1.Text = "Running" Then
                ControlMain.StopRecordBtn.Visible = True
                ControlMain.RecordingBtn.Visible = False
            End If

            ' Zone readouts and their PID controls are revealed only when F4ChannelNumber is
            ' non-zero. This block only ever sets Visible to True, so anything shown by an earlier
            ' call stays shown even if its zone has since been switched off.
            If Not SetupInfoTemp.F4ChannelNumber = 0 Then
                ' ZoneButton1 must be exactly "YES". Under the default Option Compare Binary the
                ' comparison is case-sensitive, so "Yes" leaves zone 1 hidden.
                If SetupInfoTemp.ZoneButton1 = "YES" Then
                    ControlMain.ZoneValue1.Visible = True
                    ControlMain.Zone1Lbl.Visible = True
                    ' ZoneLoopComboBox1 values 0 and 1 both reveal the PID 1 heat, cool and
                    ' setpoint readouts on the main form. They also reveal the matching pen tick
                    ' boxes, colour buttons and setpoint label on SetupGraph.
                    Select Case SetupInfoTemp.ZoneLoopComboBox1
                        Case 0
                            ControlMain.PIDHeatLbl1.Visible = True
                            ControlMain.PIDHeatValue1.Visible = True
                            ControlMain.PIDCoolLbl1.Visible = True
                            ControlMain.PIDCoolValue1.Visible = True
                            SetupGraph.PID1Heat.Visible = True
                            SetupGraph.PID1Cool.Visible = True
                            SetupGraph.PenColorBtn9.Visible = True
                            SetupGraph.PenColorBtn10.Visible = True
                            SetupGraph.PenChkBx9.Visible = True
                            SetupGraph.PenChkBx10.Visible = True
                            ControlMain.SPValue1.Visible = True
                            ControlMain.SPLbl1.Visible = True
                            SetupGraph.PenChkBx20.Visible = True
                            SetupGraph.PenColorBtn20.Visible = True
                            SetupGraph.SPLabel1.Visible = True
                        Case 1
                            ControlMain.PIDHeatLbl1.Visible = True
                            ControlMain.PIDHeatValue1.Visible = True
                            ControlMain.PIDCoolLbl1.Visible = True
                            ControlMain.PIDCoolValue1.Visible = True
                            SetupGraph.PID1Heat.Visible = True
                            SetupGraph.PID1Cool.Visible = True
                            SetupGraph.PenColorBtn9.Visible = True
                            SetupGraph.PenColorBtn10.Visible = True
                            SetupGraph.PenChkBx9.Visible = True
                            SetupGraph.PenChkBx10.Visible = True
                            ControlMain.SPValue1.Visible = True
                            ControlMain.SPLbl1.Visible = True
                            SetupGraph.PenChkBx20.Visible = True
                            SetupGraph.PenColorBtn20.Visible = True
                            SetupGraph.SPLabel1.Visible = True
                        Case 2

                    End Select

                End If
                ' For zone 2, a ZoneLoopComboBox2 value of 0 reveals the PID 2 heat, cool and
                ' setpoint readouts. It also reveals pens 11, 12 and 21 with their colour buttons
                ' and setpoint label on SetupGraph.
                If SetupInfoTemp.ZoneButton2 = "YES" Then
                    ControlMain.ZoneValue2.Visible = True
                    ControlMain.Zone2Lbl.Visible = True
                    Select Case SetupInfoTemp.ZoneLoopComboBox2
                        Case 0
                            ControlMain.PIDHeatLbl2.Visible = True
                            ControlMain.PIDHeatValue2.Visible = True
                            ControlMain.PIDCoolLbl2.Visible = True
                            ControlMain.PIDCoolValue2.Visible = True
                            SetupGraph.PID2Heat.Visible = True
                            SetupGraph.PID2Cool.Visible = True
                            SetupGraph.PenColorBtn11.Visible = True
                            SetupGraph.PenColorBtn12.Visible = True
                            SetupGraph.PenChkBx11.Visible = True
                            SetupGraph.PenChkBx12.Visible = True
                            ControlMain.SPValue2.Visible = True
                            ControlMain.SPLbl2.Visible = True
                            SetupGraph.PenChkBx21.Visible = True
                            SetupGraph.PenColorBtn21.Visible = True
                            SetupGraph.SPLabel2.Visible = True
                        Case 1

                    End Select

                End If
                ' Zone 3's readout and caption follow the same exact "YES" rule as zones 1 and 2.
                If SetupInfoTemp.ZoneButton3 = "YES" Then
                    ControlMain.ZoneValue3.Visible = True
                    ControlMain.Zone3Lbl.Visible = True
                    Select Case SetupInfoTemp.ZoneLoopComboBox3
                        Case 0
                            ControlMain.PIDHeatLbl1.Visible = True
                            ControlMain.PIDHeatValue1.Visible = True
                            ControlMain.PIDCoolLbl1.Visible = True
                            ControlMain.PIDCoolValue1.Visible = True
                            SetupGraph.PID1Heat.Visible = True
                            SetupGraph.PID1Cool.Visible = True
                            SetupGraph.PenColorBtn9.Visible = True
                            SetupGraph.PenColorBtn10.Visible = True
                            SetupGraph.PenChkBx9.Visible = True
                            SetupGraph.PenChkBx10.Visible = True
                            ControlMain.SPValue1.Visible = True
                            ControlMain.SPLbl1.Visible = True
                            SetupGraph.PenChkBx20.Visible = True
                            SetupGraph.PenColorBtn20.Visible = True
                            SetupGraph.SPLabel1.Visible = True
                        Case 1

                    End Select
                End If
            End If

            ' These copies must run after the reveal block so they pick up its result. Each
            ' setpoint caption, button and duplicate value control takes the current visibility of
            ' its SPLbl or SPValue partner. Nothing in this method changes setpoint slots 3 and 4,
            ' so their copies mirror whatever state those controls already had.
            ControlMain.SPLabel1.Visible = ControlMain.SPLbl1.Visible
            ControlMain.SPLabel2.Visible = ControlMain.SPLbl2.Visible
            ControlMain.SPLabel3.Visible = ControlMain.SPLbl3.Visible
            ControlMain.SPLabel4.Visible = ControlMain.SPLbl4.Visible
            ControlMain.SPBtn1.Visible = ControlMain.SPLbl1.Visible
            ControlMain.SPBtn2.Visible = ControlMain.SPLbl2.Visible
            ControlMain.SPBtn3.Visible = ControlMain.SPLbl3.Visible
            ControlMain.SPBtn4.Visible = ControlMain.SPLbl4.Visible
            ControlMain.SP1Value.Visible = ControlMain.SPValue1.Visible
            ControlMain.SP2Value.Visible = ControlMain.SPValue2.Visible
            ControlMain.SP3Value.Visible = ControlMain.SPValue3.Visible
            ControlMain.SP4Value.Visible = ControlMain.SPValue4.Visible

            ' Each zone pass places the zone pen, then the setpoint and current-setpoint pens of
            ' the PID loop chosen by that zone's ZoneLoopComboBox. Values 0 to 3 select PID 1 to
            ' 4, 4 and 5 select PID 1, and 6 and 7 select PID 2; any other value moves no PID pen.
            ' The left branch needs AxisSelect1 = 0 and ZoneButton1 "YES". Every other case,
            ' including a switched-off zone, takes the right branch, which also sets the right
            ' axis title.
            If SetupInfoTemp.AxisSelect1 = 0 And SetupInfoTemp.ZoneButton1 = "YES" Then
                ControlMain.ChartManager?.SetSeriesYAxis("Zone 1", 0)
                Select Case SetupInfoTemp.ZoneLoopComboBox1
                    Case 0
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                    Case 1
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                    Case 2
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Current SP", 0)
                    Case 3
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Current SP", 0)
                    Case 4
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                    Case 5
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                    Case 6
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                    Case 7
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                End Select

            Else
                ' Example: with AxisSelect1 = 0 but ZoneButton1 "NO", the zone still lands here.
                ' Zone 1 goes to axis 1, and with loop value 0 both PID 1 setpoint pens go to axis
                ' 1 as well.
                ControlMain.ChartManager?.SetSeriesYAxis("Zone 1", 1)
                Select Case SetupInfoTemp.ZoneLoopComboBox1
                    Case 0
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                    Case 1
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                    Case 2
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Current SP", 1)
                    Case 3
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Current SP", 1)
                    Case 4
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                    Case 5
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                    Case 6
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                    Case 7
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                End Select
                ControlMain.ChartManager?.SetRightAxisTitle(CStr(SetupInfoTemp.AxisTitleR))
            End If

            ' Zone 2 repeats the same pattern. The passes run in zone order and can target the
            ' same PID pens, so the last pass that names a pen decides its axis. Example: zone 1
            ' on the left with loop 0 puts the PID 1 setpoint pens on axis 0. Zone 2 with
            ' AxisSelect2 = 1 and loop 0 then moves them to axis 1, where they stay unless a later
            ' pass or the final PID 1 check moves them again.
            If SetupInfoTemp.AxisSelect2 = 0 And SetupInfoTemp.ZoneButton2 = "YES" Then
                ControlMain.ChartManager?.SetSeriesYAxis("Zone 2", 0)

                Select Case SetupInfoTemp.ZoneLoopComboBox2
                    Case 0
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                    Case 1
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                    Case 2
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Current SP", 0)
                    Case 3
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Current SP", 0)
                    Case 4
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                    Case 5
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                    Case 6
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                    Case 7
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                End Select

            Else
                ControlMain.ChartManager?.SetSeriesYAxis("Zone 2", 1)
                Select Case SetupInfoTemp.ZoneLoopComboBox2
                    Case 0
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                    Case 1
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                    Case 2
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Current SP", 1)
                    Case 3
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Current SP", 1)
                    Case 4
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                    Case 5
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                    Case 6
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                    Case 7
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                End Select
                ControlMain.ChartManager?.SetRightAxisTitle(CStr(SetupInfoTemp.AxisTitleR))
            End If

            ' Zone 3's right branch is an ElseIf that also requires ZoneButton3 "YES", unlike the
            ' other zones. A switched-off zone 3 therefore moves no pens and does not set the
            ' right axis title.
            If SetupInfoTemp.AxisSelect3 = 0 And SetupInfoTemp.ZoneButton3 = "YES" Then
                ControlMain.ChartManager?.SetSeriesYAxis("Zone 3", 0)

                Select Case SetupInfoTemp.ZoneLoopComboBox3
                    Case 0
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                    Case 1
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                    Case 2
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Current SP", 0)
                    Case 3
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Current SP", 0)
                    Case 4
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                    Case 5
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                    Case 6
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                    Case 7
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                End Select
            ElseIf SetupInfoTemp.ZoneButton3 = "YES" Then
                ControlMain.ChartManager?.SetSeriesYAxis("Zone 3", 1)
                Select Case SetupInfoTemp.ZoneLoopComboBox3
                    Case 0
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                    Case 1
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                    Case 2
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Current SP", 1)
                    Case 3
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Current SP", 1)
                    Case 4
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                    Case 5
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                    Case 6
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                    Case 7
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                End Select
                ControlMain.ChartManager?.SetRightAxisTitle(CStr(SetupInfoTemp.AxisTitleR))
            End If

            ' Zones 4, 5 and 6 follow the pattern of zones 1 and 2. Even when their zone button is
            ' not "YES", they send their zone pen and chosen PID pens to axis 1 and set the right
            ' axis title.
            If SetupInfoTemp.AxisSelect4 = 0 And SetupInfoTemp.ZoneButton4 = "YES" Then
                ControlMain.ChartManager?.SetSeriesYAxis("Zone 4", 0)

                Select Case SetupInfoTemp.ZoneLoopComboBox4
                    Case 0
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                    Case 1
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                    Case 2
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Current SP", 0)
                    Case 3
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Current SP", 0)
                    Case 4
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                    Case 5
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                    Case 6
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                    Case 7
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                End Select

            Else
                ControlMain.ChartManager?.SetSeriesYAxis("Zone 4", 1)
                Select Case SetupInfoTemp.ZoneLoopComboBox4
                    Case 0
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                    Case 1
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                    Case 2
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Current SP", 1)
                    Case 3
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Current SP", 1)
                    Case 4
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                    Case 5
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                    Case 6
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                    Case 7
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                End Select
                ' Each zone that takes the right branch writes the right axis title. The value is
                ' the same every time, so the repeats only restate it.
                ControlMain.ChartManager?.SetRightAxisTitle(CStr(SetupInfoTemp.AxisTitleR))
            End If

            If SetupInfoTemp.AxisSelect5 = 0 And SetupInfoTemp.ZoneButton5 = "YES" Then
                ControlMain.ChartManager?.SetSeriesYAxis("Zone 5", 0)

                Select Case SetupInfoTemp.ZoneLoopComboBox5
                    Case 0
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                    Case 1
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                    Case 2
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Current SP", 0)
                    Case 3
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Current SP", 0)
                    Case 4
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                    Case 5
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                    Case 6
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                    Case 7
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                End Select

            Else
                ControlMain.ChartManager?.SetSeriesYAxis("Zone 5", 1)
                Select Case SetupInfoTemp.ZoneLoopComboBox5
                    Case 0
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                    Case 1
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                    Case 2
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Current SP", 1)
                    Case 3
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Current SP", 1)
                    Case 4
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                    Case 5
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                    Case 6
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                    Case 7
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                End Select
                ControlMain.ChartManager?.SetRightAxisTitle(CStr(SetupInfoTemp.AxisTitleR))
            End If

            If SetupInfoTemp.AxisSelect6 = 0 And SetupInfoTemp.ZoneButton6 = "YES" Then
                ControlMain.ChartManager?.SetSeriesYAxis("Zone 6", 0)
                Select Case SetupInfoTemp.ZoneLoopComboBox6
                    Case 0
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                    Case 1
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                    Case 2
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Current SP", 0)
                    Case 3
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Current SP", 0)
                    Case 4
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                    Case 5
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
                    Case 6
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                    Case 7
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 0)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 0)
                End Select
            Else
                ControlMain.ChartManager?.SetSeriesYAxis("Zone 6", 1)
                Select Case SetupInfoTemp.ZoneLoopComboBox6
                    Case 0
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                    Case 1
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                    Case 2
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 3 Current SP", 1)
                    Case 3
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 4 Current SP", 1)
                    Case 4
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                    Case 5
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 1)
                    Case 6
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                    Case 7
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Setpoint", 1)
                        ControlMain.ChartManager?.SetSeriesYAxis("PID 2 Current SP", 1)
                End Select
                ControlMain.ChartManager?.SetRightAxisTitle(CStr(SetupInfoTemp.AxisTitleR))
            End If

            ' The left title is set again once all the zone passes are done, with the same
            ' AxisTitleL value used before them.
            ControlMain.ChartManager?.SetLeftAxisTitle(CStr(SetupInfoTemp.AxisTitleL))

            ' A running profile outside a batch run switches the chart to mode 1 and unfreezes it;
            ' otherwise the chart goes to mode 0. Both paths show "Trending" on a lime status
            ' label, show the record button and hide the stop-record button, overriding what the
            ' earlier block set. ControlMain.GraphMode is assigned before SwitchGraphMode is
            ' called, so the switch sees the new value if it reads that field.
            If ControlMain.ProfileStatusValue1.Text = "Running" And SetupInfoTemp.BatchRunFlag = False Then
                ControlMain.StopTimeValue.Visible = False
                ControlMain.TrendStopLbl.Visible = False
                ControlMain.StopRecordBtn.Visible = False
                ControlMain.RecordingBtn.Visible = True
                ControlMain.GraphStatLbl.Text = "Trending"
                ControlMain.GraphStatLbl.BackColor = System.Drawing.Color.Lime
                ' IsChartFrozen is cleared only on this path; on the mode 0 path it keeps its
                ' previous value.
                ControlMain.IsChartFrozen = False
                ControlMain.GraphMode = 1
                ControlMain.SwitchGraphMode(1)
            Else
                ControlMain.GraphMode = 0
                ControlMain.SwitchGraphMode(0)
                ' When TrendRunFlag is on, the start and stop captions and values are all hidden.
                ' This undoes any start time the earlier block showed.
                If SetupInfoTemp.TrendRunFlag = True Then
                    ControlMain.StopTimeValue.Visible = False
                    ControlMain.StartTimeValue.Visible = False
                    ControlMain.TrendStartLbl.Visible = False
                    ControlMain.TrendStopLbl.Visible = False
                End If
                ControlMain.RecordingBtn.Visible = True
                ControlMain.StopRecordBtn.Visible = False
                ControlMain.GraphStatLbl.Text = "Trending"
                ControlMain.GraphStatLbl.BackColor = System.Drawing.Color.Lime
            End If
            ' Channel numbers 1 to 9 mark the profile as used. Nothing here clears the flag, so
            ' once it is True it stays True on the settings object even after the channel number
            ' becomes 0 or 10 and above.
            If SetupInfoTemp.F4ChannelNumber <> 0 And SetupInfoTemp.F4ChannelNumber < 10 Then
                SetupInfoTemp.ProfileUsed = True
            End If

            ' Without a profile, both profile setpoint groups and the trend-run tick box are
            ' hidden. With a profile, only the first group and the tick box are shown, and the
            ' second group keeps whatever visibility it had.
            If SetupInfoTemp.ProfileUsed = False Then
                SetupGraph.ProfileSPGrpBx1.Visible = False
                SetupGraph.ProfileSPGrpBx2.Visible = False
                SetupGraph.TrendRunCkBx.Visible = False
            Else
                SetupGraph.ProfileSPGrpBx1.Visible = True
                SetupGraph.TrendRunCkBx.Visible = True
            End If
            BottomPlotDesc = False
            If SetupInfoTemp.AxisSelect1 = 1 AndAlso SetupGraph.PenChkBx1.Checked Then
                BottomPlotDesc = True
            End If
            If SetupInfoTemp.AxisSelect2 = 1 AndAlso SetupGraph.PenChkBx2.Checked Then
                BottomPlotDesc = True
            End If
            If SetupInfoTemp.AxisSelect3 = 1 AndAlso SetupGraph.PenChkBx3.Checked Then
                BottomPlotDesc = True
            End If
            If SetupInfoTemp.AxisSelect4 = 1 AndAlso SetupGraph.PenChkBx4.Checked Then
                BottomPlotDesc = True
            End If
            If SetupInfoTemp.AxisSelect5 = 1 AndAlso SetupGraph.PenChkBx5.Checked Then
                BottomPlotDesc = True
            End If
            If SetupInfoTemp.AxisSelect6 = 1 AndAlso SetupGraph.PenChkBx6.Checked Then
                BottomPlotDesc = True
            End If
            If SetupInfoTemp.AxisSelect9 = 1 Then
                BottomPlotDesc = True
            End If
            If SetupInfoTemp.AxisSelect10 = 1 Then
                BottomPlotDesc = True
            End If
            If SetupInfoTemp.PenCkBx9 = True Then
                BottomPlotDesc = True
            End If
            If SetupInfoTemp.PenCkBx10 = True Then
                BottomPlotDesc = True
            End If
            If SetupInfoTemp.PenCkBx11 = True Then
                BottomPlotDesc = True
            End If
            If SetupInfoTemp.PenCkBx12 = True Then
                BottomPlotDesc = True
            End If
            If SetupInfoTemp.PenCkBx13 = True Then
                BottomPlotDesc = True
            End If
            If SetupInfoTemp.PenCkBx14 = True Then
                BottomPlotDesc = True
            End If
            If SetupInfoTemp.PenCkBx15 = True Then
                BottomPlotDesc = True
            End If
            If SetupInfoTemp.PenCkBx16 = True Then
                BottomPlotDesc = True
            End If
            ' This check runs after all the zone passes and sends both PID 1 setpoint pens to axis
            ' 0 unless the first axis box shows "Right". It overrides whatever the zone passes
            ' chose for those pens. SelectedItem is compared as an Object through late binding.
            ' When nothing is selected the comparison is False, so the Not makes the condition
            ' true and the pens go to axis 0.
            If Not SetupGraph.AxisComboBox1.SelectedItem = "Right" Then
                ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Setpoint", 0)
                ControlMain.ChartManager?.SetSeriesYAxis("PID 1 Current SP", 0)
            End If
            ' Left auto-scale is reported only when both the left maximum and the left minimum are
            ' stored as the text "NaN". In that case the main form's axis limits are zeroed. If
            ' only one of them is "NaN", neither the limits nor the label change.
            If SetupInfoTemp.YaxisMaxL = "NaN" And SetupInfoTemp.YaxisMinL = "NaN" Then
                ControlMain.MaxYAxisValue = 0
                ControlMain.MinYAxisValue = 0
                ControlMain.LAutoScaleLbl.Text = "Left Auto Scale On"
                ControlMain.LAutoScaleLbl.ForeColor = System.Drawing.Color.Green
            End If
            ' The right side uses the same both-"NaN" rule but changes only the label's text and
            ' colour. The label stays hidden, as set at the start of the method.
            If SetupInfoTemp.YaxisMaxR = "NaN" And SetupInfoTemp.YaxisMinR = "NaN" Then
                ControlMain.RAutoScaleLbl.Text = "Right Auto Scale On"
                ControlMain.RAutoScaleLbl.ForeColor = System.Drawing.Color.Green
            End If
            ' A fresh reference time is taken, and MinHourTimer is set ten seconds after it.
            ' Example: a Time of 10:00:00 gives a MinHourTimer of 10:00:10.
            ControlMain.Time = Now
            ControlMain.MinHourTimer = DateAdd("s", 10, ControlMain.Time)
            ' Both flags are set True on every pass that gets this far, whatever the profile or
            ' graph mode.
            ControlMain.GraphStopFlag = True
            ControlMain.EOPTrendRunFlag = True
            ' A sample rate of 0 is replaced by a default written back into SetupInfoTemp: 4 when
            ' F4ChannelNumber is 0, otherwise 5. The default stays in the settings for later
            ' calls, and it keeps the interval below from working out to zero.
            If SetupInfoTemp.SampleRateValue = 0 Then
                If SetupInfoTemp.F4ChannelNumber = 0 Then
                    SetupInfoTemp.SampleRateValue = 4
                Else
                    SetupInfoTemp.SampleRateValue = 5
                End If
            End If

            Dim Interval As Double = Convert.ToDouble(SetupInfoTemp.SampleRateValue)

            ' The interval is recomputed only after the main form reports that it has loaded;
            ' until then the timer keeps its current interval. GraphSampleRate picks the unit: 0
            ' for seconds, 1 for minutes and 2 for hours. Any other value leaves the interval
            ' unchanged.
            If ControlMain.Isloaded = True Then
                Select Case SetupInfoTemp.GraphSampleRate
                    Case 0
                        ' The rate is parsed as a Decimal, so a fractional rate keeps its fraction
                        ' before scaling to milliseconds. Rate 5 with unit 0 gives 5 × 1000 = 5000
                        ' ms, and rate 2.5 gives 2500 ms.
                        ControlMain.ChartTimer.Interval = Convert.ToInt64(Decimal.Parse(SetupInfoTemp.SampleRateValue) * 1000)
                    Case 1
                        ' Minutes: rate 5 gives 5 × 1000 × 60 = 300000 ms, a tick every five
                        ' minutes.
                        ControlMain.ChartTimer.Interval = Convert.ToInt64(Decimal.Parse(SetupInfoTemp.SampleRateValue) * 1000 * 60)
                    Case 2
                        ' Hours: rate 2 gives 2 × 1000 × 60 × 60 = 7200000 ms.
                        ControlMain.ChartTimer.Interval = Convert.ToInt64(Decimal.Parse(SetupInfoTemp.SampleRateValue) * 1000 * 60 * 60)
                End Select
            End If

            ' Series visibility goes to ChartInitializer only after every series has been
            ' disabled, named and placed on an axis, and after the interval is set. It therefore
            ' works on the finished configuration.
            ChartInitializer.InitializeSeriesVisibility(ControlMain, SetupInfoTemp)
            ' The loading indicator is hidden only after all the setup above has succeeded; an
            ' exception earlier leaves it as it was.
            ControlMain.LoadingData.Visible = False


            ' The timer is enabled last, so its first tick comes only after the colours, data,
            ' axes and interval are all in place.
            ControlMain.ChartTimer.Enabled = True
            Dim begintime As DateTime = DateTime.Now
        Catch ex As Exception
            MsgBox("Trending could not be started: " & ex.Message, MsgBoxStyle.Exclamation)

        End Try

    End Sub
End Class
