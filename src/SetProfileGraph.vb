Imports System.Data.SqlClient

''' <summary>
''' Holds one shared routine that resets every profile trend series on the given main form and then
''' sets the trend start, stop and status labels.
''' </summary>
Public Class SetProfileGraph

    ''' <summary>
    ''' The ChartManager?. calls skip clearing when ChartManager is Nothing, but the label updates
    ''' still run; an exception while clearing skips the remaining clears but not the label updates,
    ''' and every exception is written to the trace output.
    ''' </summary>
    Public Shared Sub Parameters(ByVal MainControl As Main1)
        Try
            ' Each series is cleared by its display name, so these strings must match the chart's
            ' series names character for character.
            MainControl.ChartManager?.ClearSeriesData("Zone 1")
            MainControl.ChartManager?.ClearSeriesData("Zone 2")
            MainControl.ChartManager?.ClearSeriesData("Zone 3")
            MainControl.ChartManager?.ClearSeriesData("Zone 4")
            MainControl.ChartManager?.ClearSeriesData("Zone 5")
            MainControl.ChartManager?.ClearSeriesData("Zone 6")
            MainControl.ChartManager?.ClearSeriesData("PID 1 Heat PWR")
            MainControl.ChartManager?.ClearSeriesData("PID 1 Cool PWR")
            MainControl.ChartManager?.ClearSeriesData("PID 2 Heat PWR")
            MainControl.ChartManager?.ClearSeriesData("PID 2 Cool PWR")
            MainControl.ChartManager?.ClearSeriesData("PID 3 Heat PWR")
            MainControl.ChartManager?.ClearSeriesData("PID 3 Cool PWR")
            MainControl.ChartManager?.ClearSeriesData("PID 4 Heat PWR")
            MainControl.ChartManager?.ClearSeriesData("PID 4 Cool PWR")
            MainControl.ChartManager?.ClearSeriesData("Limit 1")
            MainControl.ChartManager?.ClearSeriesData("Limit 2")
            MainControl.ChartManager?.ClearSeriesData("Current Setpoint")
            MainControl.ChartManager?.ClearSeriesData("PID 1 Setpoint")
            MainControl.ChartManager?.ClearSeriesData("PID 2 Setpoint")
            MainControl.ChartManager?.ClearSeriesData("PID 3 Setpoint")
            MainControl.ChartManager?.ClearSeriesData("PID 4 Setpoint")
            MainControl.ChartManager?.ClearSeriesData("High Band")
            MainControl.ChartManager?.ClearSeriesData("Low Band")
            MainControl.ChartManager?.ClearSeriesData("Current Setpoint 2")
            MainControl.ChartManager?.ClearSeriesData("High Band 2")
            MainControl.ChartManager?.ClearSeriesData("Low Band 2")
            MainControl.ChartManager?.ClearSeriesData("PID 1 Current SP")
            MainControl.ChartManager?.ClearSeriesData("PID 2 Current SP")
            MainControl.ChartManager?.ClearSeriesData("PID 3 Current SP")
            MainControl.ChartManager?.ClearSeriesData("PID 4 Current SP")

            ' The analog series names follow a two-digit pattern: the first digit runs 1 to 6 and
            ' the second runs 1 to 4, which gives 24 series.
            MainControl.ChartManager?.ClearSeriesData("Analog 11")
            MainControl.ChartManager?.ClearSeriesData("Analog 12")
            MainControl.ChartManager?.ClearSeriesData("Analog 13")
            MainControl.ChartManager?.ClearSeriesData("Analog 14")
            MainControl.ChartManager?.ClearSeriesData("Analog 21")
            MainControl.ChartManager?.ClearSeriesData("Analog 22")
            MainControl.ChartManager?.ClearSeriesData("Analog 23")
            MainControl.ChartManager?.ClearSeriesData("Analog 24")
            MainControl.ChartManager?.ClearSeriesData("Analog 31")
            MainControl.ChartManager?.ClearSeriesData("Analog 32")
            MainControl.ChartManager?.ClearSeriesData("Analog 33")
            MainControl.ChartManager?.ClearSeriesData("Analog 34")
            MainControl.ChartManager?.ClearSeriesData("Analog 41")
            MainControl.ChartManager?.ClearSeriesData("Analog 42")
            MainControl.ChartManager?.ClearSeriesData("Analog 43")
            MainControl.ChartManager?.ClearSeriesData("Analog 44")
            MainControl.ChartManager?.ClearSeriesData("Analog 51")
            MainControl.ChartManager?.ClearSeriesData("Analog 52")
            MainControl.ChartManager?.ClearSeriesData("Analog 53")
            MainControl.ChartManager?.ClearSeriesData("Analog 54")
            MainControl.ChartManager?.ClearSeriesData("Analog 61")
            MainControl.ChartManager?.ClearSeriesData("Analog 62")
            MainControl.ChartManager?.ClearSeriesData("Analog 63")
            MainControl.ChartManager?.ClearSeriesData("Analog 64")
        Catch ex As Exception
            System.Diagnostics.Trace.TraceError(ex.ToString())
        End Try

        Try


            ' The start-time value and its label are always shown, whatever the profile state.
            MainControl.StartTimeValue.Visible = True
            MainControl.TrendStartLbl.Visible = True
            ' The text comparison is exact and case-sensitive, so only a status reading exactly
            ' "Running" shows the stop label with "Profile Running"; any other status hides both
            ' the stop label and the stop-time value.
            If MainControl.ProfileStatusValue1.Text = "Running" Then
                MainControl.StopTimeValue.Text = "Profile Running"
                MainControl.TrendStopLbl.Visible = True
                MainControl.StopTimeValue.Visible = True
            Else
                MainControl.TrendStopLbl.Visible = False
                MainControl.StopTimeValue.Visible = False
            End If
            ' The graph status is set to Trending with a lime background in both branches.
            MainControl.GraphStatLbl.Text = "Trending"
            MainControl.GraphStatLbl.BackColor = Color.Lime

        Catch ex As Exception
            System.Diagnostics.Trace.TraceError(ex.ToString())
        End Try

    End Sub

End Class
