''' <summary>
''' Orders grid rows by the summary column, then date, then time, parsing each cell's text, so every
''' compared cell must hold a value that parses for its type.
''' </summary>
Public Class DataGridViewColumnComparer
    Implements IComparer

    Private ReadOnly isSummaryCol As String
    Private ReadOnly dateCol As String
    Private ReadOnly timeCol As String
    Private ReadOnly descending As Boolean

    Public Sub New(isSummaryCol As String, dateCol As String, timeCol As String, descending As Boolean)
        Me.isSummaryCol = isSummaryCol
        Me.dateCol = dateCol
        Me.timeCol = timeCol
        Me.descending = descending
    End Sub

    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        Dim rowX = CType(x, DataGridViewRow)
        Dim rowY = CType(y, DataGridViewRow)

        ' Extract isSummary values
        Dim summaryX As Integer = Integer.Parse(rowX.Cells(isSummaryCol).Value.ToString())
        Dim summaryY As Integer = Integer.Parse(rowY.Cells(isSummaryCol).Value.ToString())

        ' Summary order is always ascending, so even with descending set, rows flagged 0 come
        ' before rows flagged 1; only date and time flip.
        Dim result = summaryX.CompareTo(summaryY)
        If result <> 0 Then Return result ' isSummary takes priority

        Dim dateX As DateTime = DateTime.Parse(rowX.Cells(dateCol).Value.ToString())
        Dim dateY As DateTime = DateTime.Parse(rowY.Cells(dateCol).Value.ToString())

        result = dateX.CompareTo(dateY)
        If result <> 0 Then Return If(descending, -result, result) ' Apply direction only to date

        Dim timeX As TimeSpan = TimeSpan.Parse(rowX.Cells(timeCol).Value.ToString())
        Dim timeY As TimeSpan = TimeSpan.Parse(rowY.Cells(timeCol).Value.ToString())

        ' Time breaks ties within one date, e.g. descending with 08:00 and 09:30 on the same date
        ' puts 09:30 first.
        Return If(descending, -timeX.CompareTo(timeY), timeX.CompareTo(timeY)) ' Apply direction only to time
    End Function
End Class
