Imports System.Data
Imports System.Data.SQLite
Imports System.ComponentModel
Imports System.Text
Imports System.Windows.Forms

Imports System.Text.Json
Imports System.Text.Json.Serialization

Imports ChartDirector

Partial Public Class QAReportForm
    Inherits Form

    ' ═══════════════════════════════════════════════════════════
    '  WHOLE SESSION MODE  (one page per session, many params)
    ' ═══════════════════════════════════════════════════════════
    Private Function BuildWholeSessionPage(conn As SQLiteConnection, sessionId As Integer, sessionName As String) As List(Of XYChart)
        ' Reads every non-null Zone-category sample of the session in timestamp order and groups
        ' the values by display name. For each group it computes summary statistics. Both the
        ' statistics and the raw grouped series go to RenderStatsPage, which builds the charts.
        DebugLog($"BuildWholeSessionPage: START — sessionId={sessionId} name={sessionName}")

        ' Keyed by the name GetDisplayNameForParam returns, so parameters mapping to the same
        ' display name share one list; the ORDER BY keeps every list in timestamp order.
        Dim paramData As New Dictionary(Of String, List(Of KeyValuePair(Of DateTime, Double)))
        Using cmd As New SQLiteCommand("SELECT t.Timestamp, COALESCE(p.DefaultDisplayName, p.InternalName), t.Value " &
                          "FROM TimeSeriesData t " &
                          "JOIN ParameterDefinitions p ON t.ParameterId = p.ParameterId " &
                          "WHERE t.SessionId = @sid AND t.Value IS NOT NULL AND p.Category = 'Zone' ORDER BY t.Timestamp", conn)
            cmd.Parameters.AddWithValue("@sid", sessionId)
            Using rdr As SQLiteDataReader = cmd.ExecuteReader()
                While rdr.Read()
                    Dim ts As DateTime
                    ' A row whose timestamp text fails to parse is dropped, value included.
                    If DateTime.TryParse(rdr.GetString(0), ts) Then
                        Dim paramName As String = GetDisplayNameForParam(rdr.GetString(1))
                        If Not paramData.ContainsKey(paramName) Then paramData(paramName) = New List(Of KeyValuePair(Of DateTime, Double))
                        paramData(paramName).Add(New KeyValuePair(Of DateTime, Double)(ts, rdr.GetDouble(2)))
                    End If
                End While
            End Using
        End Using

        Dim allStats As New List(Of StepStats)
        For Each kvp In paramData
            Dim vals() As Double = (From kv In kvp.Value Select kv.Value).ToArray()
            ' A series with fewer than two samples gets no statistics, but it stays in paramData
            ' and still reaches the renderer.
            If vals.Length < 2 Then Continue For
            Dim avg As Double = vals.Average()
            ' Population standard deviation, dividing by n: for values 1 and 3, avg is 2, the
            ' squared deviations are 1 and 1, so stdDev is 1.
            Dim stdDev As Double = Math.Sqrt((From v In vals Select (v - avg) ^ 2).Average())
            Dim errs() As Double = (From v In vals Select Math.Abs(v - avg)).ToArray()
            Dim avgErr As Double = errs.Average()
            ' Spread of the absolute deviations around their own mean: for 1 and 3 both errors are
            ' 1, giving avgErr 1, MaxError 1 and stdErr 0.
            Dim stdErr As Double = Math.Sqrt((From v In errs Select (v - avgErr) ^ 2).Average())
            ' Minutes from the first to the last sample, which the timestamp ordering makes the
            ' earliest and latest.
            Dim dur As Double = If(kvp.Value.Count > 1, (kvp.Value.Last().Key - kvp.Value.First().Key).TotalMinutes, 0)
            allStats.Add(New StepStats With {
                .StepNumber = 0, .ParamName = kvp.Key,
                .PVMin = vals.Min(), .PVMax = vals.Max(), .PVAvg = avg,
                .StdDev = stdDev, .StdDevError = stdErr, .MaxError = errs.Max(),
                .AvgError = avgErr, .Duration = dur, .SampleCount = vals.Length
            })
        Next
        DebugLog($"BuildWholeSessionPage: paramData.Count={paramData.Count}  allStats.Count={allStats.Count}")

        Return RenderStatsPage(allStats, paramData, sessionName)
    End Function

End Class
