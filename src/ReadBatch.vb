Imports System.IO

Public Class ReadBatch
    ''' <summary>
    ''' Parses the XML in BatchTable into a DataSet and uses its first table, which needs at least
    ''' 18 columns. Columns 0, 4, 8, 12 and 16 get the five batch names, and columns 1, 5, 9, 13 and
    ''' 17 get the same names plus " Inputs". A Nothing BatchTable does nothing, and any error, such
    ''' as two equal batch names, is swallowed.
    ''' </summary>
    Public Shared Sub Table(ByVal SetupInfoTemp As SetupInfo, ByRef ControlMain As Main1)
        Try
            If SetupInfoTemp.BatchTable IsNot Nothing Then
                Dim ds As New DataSet()
                Using StringReader As New StringReader(SetupInfoTemp.BatchTable)
                    ds.ReadXml(StringReader)
                End Using
                Dim dt As DataTable = ds.Tables(0)
                dt.Columns(0).ColumnName = SetupInfoTemp.BatchCol0
                dt.Columns(4).ColumnName = SetupInfoTemp.BatchCol1
                dt.Columns(8).ColumnName = SetupInfoTemp.BatchCol2
                dt.Columns(12).ColumnName = SetupInfoTemp.BatchCol3
                dt.Columns(16).ColumnName = SetupInfoTemp.BatchCol4
                dt.Columns(1).ColumnName = SetupInfoTemp.BatchCol0 & " Inputs"
                dt.Columns(5).ColumnName = SetupInfoTemp.BatchCol1 & " Inputs"
                dt.Columns(9).ColumnName = SetupInfoTemp.BatchCol2 & " Inputs"
                dt.Columns(13).ColumnName = SetupInfoTemp.BatchCol3 & " Inputs"
                dt.Columns(17).ColumnName = SetupInfoTemp.BatchCol4 & " Inputs"
                ' All renaming is done before this point, so a failure leaves BatchInfo untouched;
                ' Clear empties the old table's rows before the reference is replaced.
                ControlMain.BatchInfo.Clear()
                ControlMain.BatchInfo = dt
            End If
        Catch ex As Exception

        End Try

    End Sub
End Class
