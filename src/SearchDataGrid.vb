''' <summary>
''' Finds the controller behind a change in the network view (MainStartup.DataGridView1), as a
''' 1-based controller number, so that the alarm and end-of-profile notices go to the right one.
''' 0 means no row matches.
''' </summary>
Public Class SearchDataGrid
    ''' <summary>The first row whose cell in Column holds Text.</summary>
    Public Shared Function Alarm(ByVal Text As String, ByVal Column As Integer) As Integer
        For Each row As DataGridViewRow In MainStartup.DataGridView1.Rows
            If CStr(row.Cells(Column).Value) = Text Then Return row.Index + 1
        Next
        Return 0
    End Function

    ''' <summary>Row RowIndex, when its cell in Column holds Text.</summary>
    Public Shared Function EOP(ByVal Text As String, ByVal Column As Integer, ByVal RowIndex As Integer) As Integer
        If RowIndex < 0 OrElse RowIndex >= MainStartup.DataGridView1.Rows.Count Then Return 0
        If CStr(MainStartup.DataGridView1.Rows(RowIndex).Cells(Column).Value) = Text Then Return RowIndex + 1
        Return 0
    End Function
End Class
