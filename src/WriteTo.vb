Public Class WriteTo

    ''' <summary>
    ''' Splits on commas and fills columns by position, as strings converted by each column's
    ''' type. More fields than columns throws, and the row is not added. Fewer fields leave the
    ''' later columns at their defaults.
    ''' </summary>
    Public Shared Sub DataTable(ByVal Data As String, ByRef DataTable As System.Data.DataTable)
        Try
            Dim eachRow As DataRow = DataTable.NewRow()
            Dim temp As String()
            temp = Data.Split(",")
            For j As Integer = 0 To temp.Length - 1
                eachRow(j) = temp(j)
            Next
            DataTable.Rows.Add(eachRow)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
