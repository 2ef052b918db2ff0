Imports System.Net.Sockets
Imports System.Runtime.CompilerServices
Imports System.Security.Cryptography
Imports Interop.MBAXPLib
Imports Nancy
Imports ProcessView.multiComDev
Imports ProcessView.multiMeter
Imports ProcessView.multiMeterDev
Imports System.Text.Json
Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Adds one sample of every enabled pen to the live trend chart, then redraws it. Each call
    ''' claims the next DataPointIndex and stores the current time for it in DataPointTimes. It uses
    ''' that one index as the x position for every series, so all pens added on one tick line up. A
    ''' pen is plotted only when its SetupInfo checkbox is set and its source holds a reading rather
    ''' than an empty value or a placeholder. Some sources go through CDbl, while others are passed
    ''' on as text. Afterwards the chart's own counter advances, the chart redraws and the elapsed
    ''' time refreshes.
    ''' </summary>
    Public Sub WriteGraphPoints(SetupInfoTemp As SetupInfo)
        Try
            ' A frozen chart returns before the index or the time list changes, so ticks during a
            ' freeze leave no gaps and no extra timestamps; they are simply not counted.
            If IsChartFrozen = True Then
                Exit Sub
            End If
            ' Every counted tick adds exactly one time just below, so DataPointTimes grows by one
            ' entry per tick, in step with DataPointIndex.
            DataPointIndex += 1  ' Increment the data point index

            ' Add current time to the list for this data point
            DataPointTimes.Add(DateTime.Now)

            If DataPointIndex Mod 100 = 0 OrElse DataPointIndex <= 5 Then
                If ChartManager IsNot Nothing Then
                    Dim chartPoints = ChartManager.DataPointIndex
                End If
            End If

            ' Matches only on the tick where the index reaches 2. DataPointTimes(1) is the list's
            ' second entry, counting from zero. It is shown as the configured date format followed
            ' by a 24-hour time, so a DateFormat of dd/MM/yyyy gives the pattern dd/MM/yyyy
            ' HH:mm:ss.
            If DataPointIndex = 2 Then
                StartTimeValue.Text = DataPointTimes(1).ToString(DataLogSettingsTemp.DateFormat & " HH:mm:ss")
            End If

            ' The index is copied once so that every pen below is plotted at the same x position
            ' for this tick.
            Dim DataPointsLocal As Integer = DataPointIndex
            ' In Visual Basic a string compared with vbNullString counts as equal both when it is
            ' Nothing and when it is empty, so this skips an unset zone as well as a blank one.
            ' CDbl follows the current culture, so "23.5" becomes 23.5 where the decimal separator
            ' is a point.
            If SetupInfoTemp.PenCkBx1 = True And ZonePV1 <> vbNullString Then
                AddNumericDataPointToChart("Zone 1", DataPointsLocal, CDbl(ZonePV1))
            End If
            If SetupInfoTemp.PenCkBx2 = True And ZonePV2 <> vbNullString Then
                AddNumericDataPointToChart("Zone 2", DataPointsLocal, CDbl(ZonePV2))
            End If
            If SetupInfoTemp.PenCkBx3 = True And ZonePV3 <> vbNullString Then
                AddNumericDataPointToChart("Zone 3", DataPointsLocal, CDbl(ZonePV3))
            End If
            If SetupInfoTemp.PenCkBx4 = True And ZonePV4 <> vbNullString Then
                AddNumericDataPointToChart("Zone 4", DataPointsLocal, CDbl(ZonePV4))
            End If
            If SetupInfoTemp.PenCkBx5 = True And ZonePV5 <> vbNullString Then
                AddNumericDataPointToChart("Zone 5", DataPointsLocal, CDbl(ZonePV5))
            End If
            If SetupInfoTemp.PenCkBx6 = True And ZonePV6 <> vbNullString Then
                AddNumericDataPointToChart("Zone 6", DataPointsLocal, CDbl(ZonePV6))
            End If
            ' PID 1 heat and cool output come from TempHeatPwr and TempCoolPwr, and they follow
            ' the same rule as the zones: the checkbox must be set and the string non-empty before
            ' CDbl converts it.
            If SetupInfoTemp.PenCkBx9 = True And TempHeatPwr <> vbNullString Then
                AddNumericDataPointToChart("PID 1 Heat PWR", DataPointsLocal, CDbl(TempHeatPwr))
            End If
            If SetupInfoTemp.PenCkBx10 = True And TempCoolPwr <> vbNullString Then
                AddNumericDataPointToChart("PID 1 Cool PWR", DataPointsLocal, CDbl(TempCoolPwr))
            End If
            ' PID 2 reads HumHeatPwr and HumCoolPwr, while loops 3 and 4 read Pwr3/CoolPwr3 and
            ' Pwr4/CoolPwr4. Each value is sent under the series name given as the first argument,
            ' whatever its field is called.
            If SetupInfoTemp.PenCkBx11 = True And HumHeatPwr <> vbNullString Then
                AddNumericDataPointToChart("PID 2 Heat PWR", DataPointsLocal, CDbl(HumHeatPwr))
            End If
            If SetupInfoTemp.PenCkBx12 = True And HumCoolPwr <> vbNullString Then
                AddNumericDataPointToChart("PID 2 Cool PWR", DataPointsLocal, CDbl(HumCoolPwr))
            End If
            If SetupInfoTemp.PenCkBx13 = True And Pwr3 <> vbNullString Then
                AddNumericDataPointToChart("PID 3 Heat PWR", DataPointsLocal, CDbl(Pwr3))
            End If
            If SetupInfoTemp.PenCkBx14 = True And CoolPwr3 <> vbNullString Then
                AddNumericDataPointToChart("PID 3 Cool PWR", DataPointsLocal, CDbl(CoolPwr3))
            End If
            If SetupInfoTemp.PenCkBx15 = True And Pwr4 <> vbNullString Then
                AddNumericDataPointToChart("PID 4 Heat PWR", DataPointsLocal, CDbl(Pwr4))
            End If
            If SetupInfoTemp.PenCkBx16 = True And CoolPwr4 <> vbNullString Then
                AddNumericDataPointToChart("PID 4 Cool PWR", DataPointsLocal, CDbl(CoolPwr4))
            End If
            ' Both limit readings are plotted as numbers through CDbl, gated only by their
            ' checkbox and an empty check.
            If SetupInfoTemp.PenCkBx18 = True And Limit1 <> vbNullString Then
                AddNumericDataPointToChart("Limit 1", DataPointsLocal, CDbl(Limit1))
            End If
            If SetupInfoTemp.PenCkBx19 = True And Limit2 <> vbNullString Then
                AddNumericDataPointToChart("Limit 2", DataPointsLocal, CDbl(Limit2))
            End If
            ' Setpoints 1 and 2 can hold text containing Off anywhere in the string, and such text
            ' is skipped. Any other text is handed over unconverted through AddDataPointToChart
            ' rather than through CDbl.
            If SetupInfoTemp.PenCkBx20 = True AndAlso Setpoint1 <> vbNullString AndAlso Not Setpoint1.Contains("Off") Then
                AddDataPointToChart("PID 1 Setpoint", DataPointsLocal, Setpoint1)
            End If
            If SetupInfoTemp.PenCkBx21 = True AndAlso Setpoint2 <> vbNullString AndAlso Not Setpoint2.Contains("Off") Then
                AddDataPointToChart("PID 2 Setpoint", DataPointsLocal, Setpoint2)
            End If
            ' Setpoint3 and Setpoint4 get only the empty check before CDbl, so they need text that
            ' CDbl can convert to a number.
            If SetupInfoTemp.PenCkBx22 = True And Setpoint3 <> vbNullString Then
                AddNumericDataPointToChart("PID 3 Setpoint", DataPointsLocal, CDbl(Setpoint3))
            End If
            If SetupInfoTemp.PenCkBx23 = True And Setpoint4 <> vbNullString Then
                AddNumericDataPointToChart("PID 4 Setpoint", DataPointsLocal, CDbl(Setpoint4))
            End If
            ' Current setpoints split the same way: loops 1 and 2 skip any text containing Off and
            ' pass strings, while loops 3 and 4 are converted with CDbl.
            If SetupInfoTemp.PIDCurSPCkBx1 = True AndAlso CurrentSP1 <> vbNullString AndAlso Not CurrentSP1.Contains("Off") Then
                AddDataPointToChart("PID 1 Current SP", DataPointsLocal, CurrentSP1)
            End If
            If SetupInfoTemp.PIDCurSPCkBx2 = True AndAlso CurrentSP2 <> vbNullString AndAlso Not CurrentSP2.Contains("Off") Then
                AddDataPointToChart("PID 2 Current SP", DataPointsLocal, CurrentSP2)
            End If
            If SetupInfoTemp.PIDCurSPCkBx3 = True And CurrentSP3 <> vbNullString Then
                AddNumericDataPointToChart("PID 3 Current SP", DataPointsLocal, CDbl(CurrentSP3))
            End If
            If SetupInfoTemp.PIDCurSPCkBx4 = True And CurrentSP4 <> vbNullString Then
                AddNumericDataPointToChart("PID 4 Current SP", DataPointsLocal, CDbl(CurrentSP4))
            End If
            ' Both the three-dash and the four-dash placeholder mean there is no current setpoint.
            ' Any other non-empty text, such as a number, is plotted as text.
            If SetupInfoTemp.PenCkBx17 = True And SetpointTemperature <> vbNullString Then
                If SetpointTemperature <> "---" And SetpointTemperature <> "----" Then
                    AddDataPointToChart("Current Setpoint", DataPointsLocal, SetpointTemperature)
                End If
            End If
            If SetupInfoTemp.PenCkBx24 = True And SetpointTemperature2 <> vbNullString Then
                If SetpointTemperature2 <> "---" And SetpointTemperature2 <> "----" Then
                    AddDataPointToChart("Current Setpoint 2", DataPointsLocal, SetpointTemperature2)
                End If
            End If
            ' Band lines are gated on the current setpoint, not on their own text. While
            ' SetpointTemperature shows a dash placeholder, neither High Band nor Low Band is
            ' plotted, even if BandHighTxt or BandLowTxt holds a value.
            If SetupInfoTemp.BandHighCkBx = True And BandHighTxt <> vbNullString Then
                If SetpointTemperature <> "---" And SetpointTemperature <> "----" Then
                    AddDataPointToChart("High Band", DataPointsLocal, BandHighTxt)
                End If
            End If
            If SetupInfoTemp.BandLowCkBx = True And BandLowTxt <> vbNullString Then
                If SetpointTemperature <> "---" And SetpointTemperature <> "----" Then
                    AddDataPointToChart("Low Band", DataPointsLocal, BandLowTxt)
                End If
            End If
            ' The second band pair is tied to SetpointTemperature2 in the same way, so it appears
            ' and disappears together with Current Setpoint 2.
            If SetupInfoTemp.BandHighCkBx2 = True And BandHighTxt2 <> vbNullString Then
                If SetpointTemperature2 <> "---" And SetpointTemperature2 <> "----" Then
                    AddDataPointToChart("High Band 2", DataPointsLocal, BandHighTxt2)
                End If
            End If
            If SetupInfoTemp.BandLowCkBx2 = True And BandLowTxt2 <> vbNullString Then
                If SetpointTemperature2 <> "---" And SetpointTemperature2 <> "----" Then
                    AddDataPointToChart("Low Band 2", DataPointsLocal, BandLowTxt2)
                End If
            End If

            ' Analog values are read straight from the label text on the Analog control, so the
            ' chart records what is on screen. Only the exact text XXXXXX is skipped. The labels
            ' run 11–14 through 61–64, and each series name repeats that number.
            If SetupInfoTemp.AinPenCkBx11 = True And Analog.AinValueLbl11.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 11", DataPointsLocal, Analog.AinValueLbl11.Text)
            End If
            If SetupInfoTemp.AinPenCkBx12 = True And Analog.AinValueLbl12.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 12", DataPointsLocal, Analog.AinValueLbl12.Text)
            End If
            If SetupInfoTemp.AinPenCkBx13 = True And Analog.AinValueLbl13.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 13", DataPointsLocal, Analog.AinValueLbl13.Text)
            End If
            If SetupInfoTemp.AinPenCkBx14 = True And Analog.AinValueLbl14.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 14", DataPointsLocal, Analog.AinValueLbl14.Text)
            End If
            If SetupInfoTemp.AinPenCkBx21 = True And Analog.AinValueLbl21.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 21", DataPointsLocal, Analog.AinValueLbl21.Text)
            End If
            If SetupInfoTemp.AinPenCkBx22 = True And Analog.AinValueLbl22.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 22", DataPointsLocal, Analog.AinValueLbl22.Text)
            End If
            If SetupInfoTemp.AinPenCkBx23 = True And Analog.AinValueLbl23.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 23", DataPointsLocal, Analog.AinValueLbl23.Text)
            End If
            If SetupInfoTemp.AinPenCkBx24 = True And Analog.AinValueLbl24.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 24", DataPointsLocal, Analog.AinValueLbl24.Text)
            End If
            If SetupInfoTemp.AinPenCkBx31 = True And Analog.AinValueLbl31.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 31", DataPointsLocal, Analog.AinValueLbl31.Text)
            End If
            If SetupInfoTemp.AinPenCkBx32 = True And Analog.AinValueLbl32.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 32", DataPointsLocal, Analog.AinValueLbl32.Text)
            End If
            If SetupInfoTemp.AinPenCkBx33 = True And Analog.AinValueLbl33.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 33", DataPointsLocal, Analog.AinValueLbl33.Text)
            End If
            If SetupInfoTemp.AinPenCkBx34 = True And Analog.AinValueLbl34.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 34", DataPointsLocal, Analog.AinValueLbl34.Text)
            End If
            If SetupInfoTemp.AinPenCkBx41 = True And Analog.AinValueLbl41.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 41", DataPointsLocal, Analog.AinValueLbl41.Text)
            End If
            If SetupInfoTemp.AinPenCkBx42 = True And Analog.AinValueLbl42.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 42", DataPointsLocal, Analog.AinValueLbl42.Text)
            End If
            If SetupInfoTemp.AinPenCkBx43 = True And Analog.AinValueLbl43.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 43", DataPointsLocal, Analog.AinValueLbl43.Text)
            End If
            If SetupInfoTemp.AinPenCkBx44 = True And Analog.AinValueLbl44.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 44", DataPointsLocal, Analog.AinValueLbl44.Text)
            End If
            If SetupInfoTemp.AinPenCkBx51 = True And Analog.AinValueLbl51.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 51", DataPointsLocal, Analog.AinValueLbl51.Text)
            End If
            If SetupInfoTemp.AinPenCkBx52 = True And Analog.AinValueLbl52.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 52", DataPointsLocal, Analog.AinValueLbl52.Text)
            End If
            If SetupInfoTemp.AinPenCkBx53 = True And Analog.AinValueLbl53.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 53", DataPointsLocal, Analog.AinValueLbl53.Text)
            End If
            If SetupInfoTemp.AinPenCkBx54 = True And Analog.AinValueLbl54.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 54", DataPointsLocal, Analog.AinValueLbl54.Text)
            End If
            If SetupInfoTemp.AinPenCkBx61 = True And Analog.AinValueLbl61.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 61", DataPointsLocal, Analog.AinValueLbl61.Text)
            End If
            If SetupInfoTemp.AinPenCkBx62 = True And Analog.AinValueLbl62.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 62", DataPointsLocal, Analog.AinValueLbl62.Text)
            End If
            If SetupInfoTemp.AinPenCkBx63 = True And Analog.AinValueLbl63.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 63", DataPointsLocal, Analog.AinValueLbl63.Text)
            End If
            If SetupInfoTemp.AinPenCkBx64 = True And Analog.AinValueLbl64.Text <> "XXXXXX" Then
                AddDataPointToChart("Analog 64", DataPointsLocal, Analog.AinValueLbl64.Text)
            End If

            ' The sixteen user variables come from text boxes on the Variables control. They use a
            ' different placeholder, XXXXX.XX, which must match exactly for the value to be
            ' skipped.
            If SetupInfoTemp.VarCkBx1 = True And Variables.VarValueTxt1.Text <> "XXXXX.XX" Then
                AddDataPointToChart("Variable 1", DataPointsLocal, Variables.VarValueTxt1.Text)
            End If
            If SetupInfoTemp.VarCkBx2 = True And Variables.VarValueTxt2.Text <> "XXXXX.XX" Then
                AddDataPointToChart("Variable 2", DataPointsLocal, Variables.VarValueTxt2.Text)
            End If
            If SetupInfoTemp.VarCkBx3 = True And Variables.VarValueTxt3.Text <> "XXXXX.XX" Then
                AddDataPointToChart("Variable 3", DataPointsLocal, Variables.VarValueTxt3.Text)
            End If
            If SetupInfoTemp.VarCkBx4 = True And Variables.VarValueTxt4.Text <> "XXXXX.XX" Then
                AddDataPointToChart("Variable 4", DataPointsLocal, Variables.VarValueTxt4.Text)
            End If
            If SetupInfoTemp.VarCkBx5 = True And Variables.VarValueTxt5.Text <> "XXXXX.XX" Then
                AddDataPointToChart("Variable 5", DataPointsLocal, Variables.VarValueTxt5.Text)
            End If
            If SetupInfoTemp.VarCkBx6 = True And Variables.VarValueTxt6.Text <> "XXXXX.XX" Then
                AddDataPointToChart("Variable 6", DataPointsLocal, Variables.VarValueTxt6.Text)
            End If
            If SetupInfoTemp.VarCkBx7 = True And Variables.VarValueTxt7.Text <> "XXXXX.XX" Then
                AddDataPointToChart("Variable 7", DataPointsLocal, Variables.VarValueTxt7.Text)
            End If
            If SetupInfoTemp.VarCkBx8 = True And Variables.VarValueTxt8.Text <> "XXXXX.XX" Then
                AddDataPointToChart("Variable 8", DataPointsLocal, Variables.VarValueTxt8.Text)
            End If
            If SetupInfoTemp.VarCkBx9 = True And Variables.VarValueTxt9.Text <> "XXXXX.XX" Then
                AddDataPointToChart("Variable 9", DataPointsLocal, Variables.VarValueTxt9.Text)
            End If
            If SetupInfoTemp.VarCkBx10 = True And Variables.VarValueTxt10.Text <> "XXXXX.XX" Then
                AddDataPointToChart("Variable 10", DataPointsLocal, Variables.VarValueTxt10.Text)
            End If
            If SetupInfoTemp.VarCkBx11 = True And Variables.VarValueTxt11.Text <> "XXXXX.XX" Then
                AddDataPointToChart("Variable 11", DataPointsLocal, Variables.VarValueTxt11.Text)
            End If
            If SetupInfoTemp.VarCkBx12 = True And Variables.VarValueTxt12.Text <> "XXXXX.XX" Then
                AddDataPointToChart("Variable 12", DataPointsLocal, Variables.VarValueTxt12.Text)
            End If
            If SetupInfoTemp.VarCkBx13 = True And Variables.VarValueTxt13.Text <> "XXXXX.XX" Then
                AddDataPointToChart("Variable 13", DataPointsLocal, Variables.VarValueTxt13.Text)
            End If
            If SetupInfoTemp.VarCkBx14 = True And Variables.VarValueTxt14.Text <> "XXXXX.XX" Then
                AddDataPointToChart("Variable 14", DataPointsLocal, Variables.VarValueTxt14.Text)
            End If
            If SetupInfoTemp.VarCkBx15 = True And Variables.VarValueTxt15.Text <> "XXXXX.XX" Then
                AddDataPointToChart("Variable 15", DataPointsLocal, Variables.VarValueTxt15.Text)
            End If
            If SetupInfoTemp.VarCkBx16 = True And Variables.VarValueTxt16.Text <> "XXXXX.XX" Then
                AddDataPointToChart("Variable 16", DataPointsLocal, Variables.VarValueTxt16.Text)
            End If

            ' Increment chart's internal data point index
            If ChartManager IsNot Nothing Then
                ' Runs only after every pen has been given its point at DataPointsLocal, so the
                ' chart's counter moves on once per tick rather than once per series.
                ChartManager.IncrementDataPointIndex()
            End If

            If DataPointIndex Mod 100 = 0 Then
                Dim chartRef = ChartManager
            End If

            ' Update chart display
            ChartManager?.UpdateChart()

            ' The pause check reads the status label text, not IsChartFrozen. While the label says
            ' Paused, points are still added and the chart still redraws; only the elapsed-time
            ' display stops updating.
            If Not GraphStatLbl.Text.Contains("Paused") Then
                UpdateDurationDisplay()
            End If

        Catch ex As Exception

        End Try
    End Sub


End Class
