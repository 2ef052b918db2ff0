Imports System.Collections.Generic

''' <summary>
''' Linear interpolation over time-ordered samples; the list must be sorted ascending by
''' Timestamp, or the binary search brackets the wrong pair.
''' </summary>
Public Class InterpolatedSeries
    Private ReadOnly _points As List(Of AnalyticsDataPoint)

    Public Sub New(sortedPoints As List(Of AnalyticsDataPoint))
        ' Keeps the caller's list reference, so later changes to that list show up in lookups.
        _points = sortedPoints
    End Sub

    Public Function GetValueAt(ts As DateTime) As Double
        ' Returns NaN for missing or empty data; times outside the sample range clamp to the
        ' first or last value.
        If _points Is Nothing OrElse _points.Count = 0 Then Return Double.NaN
        If _points.Count = 1 Then Return _points(0).NumericValue
        If ts <= _points(0).Timestamp Then Return _points(0).NumericValue
        If ts >= _points(_points.Count - 1).Timestamp Then Return _points(_points.Count - 1).NumericValue

        Dim low As Integer = 0
        Dim high As Integer = _points.Count - 1

        ' The loop keeps _points(low).Timestamp <= ts < _points(high).Timestamp and stops when
        ' the two indexes are adjacent.
        While high - low > 1
            Dim mid As Integer = (low + high) \ 2
            If _points(mid).Timestamp <= ts Then
                low = mid
            Else
                high = mid
            End If
        End While

        If _points(low).Timestamp = ts Then Return _points(low).NumericValue
        If _points(high).Timestamp = ts Then Return _points(high).NumericValue

        Dim t1 As DateTime = _points(low).Timestamp
        Dim t2 As DateTime = _points(high).Timestamp
        Dim v1 As Double = _points(low).NumericValue
        Dim v2 As Double = _points(high).NumericValue

        Dim totalSeconds As Double = (t2 - t1).TotalSeconds
        If totalSeconds <= 0 Then Return v1

        ' For example, with 100 at 10:00:00 and 120 at 10:00:10, ts = 10:00:04 gives a
        ' fraction of 0.4 and a result of 108.
        Dim fraction As Double = (ts - t1).TotalSeconds / totalSeconds
        Return v1 + (v2 - v1) * fraction
    End Function
End Class
