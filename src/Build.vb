Namespace DataLogging
    ''' <summary>
    ''' Builds the CSV data log's header and data rows from the values DataCollector gathers for the
    ''' parameters checked in the data log settings, in the same order for both. The header is
    ''' Date, Time, one column per value, Data_Log_Notes and the IsSummary flag that WriteData
    ''' drops from the file; the store and SQL tables get the same columns without the flag. Each
    ''' data row ends with an empty notes field, and its values are also added to the SQL table.
    ''' </summary>
    Public Module Build
        Public Function HeaderRow(ControlMain As Main1, DataLogSettingsTemp As DataLogSettings, Alarm1 As Alarm1, Limit As Limit,
                                  SetupInfoTemp As SetupInfo, DataLogSetup As DataLogSetup) As Boolean
            Dim values As Dictionary(Of String, String) = Collect(ControlMain, DataLogSettingsTemp, SetupInfoTemp)
            If values.Count = 0 Then Return False
            Dim names As New List(Of String) From {"Date", "Time"}
            names.AddRange(values.Keys.Select(Function(k) k.Replace(",", " ")))
            names.Add("Data_Log_Notes")
            ControlMain.HeaderRow = String.Join(",", names) & ",IsSummary"
            ControlMain.StoreDataTable = New DataTable
            ControlMain.SQLDataTable = New DataTable
            For Each columnName As String In names
                ControlMain.StoreDataTable.Columns.Add(columnName)
                ControlMain.SQLDataTable.Columns.Add(columnName)
            Next
            Return True
        End Function

        ''' <summary>
        ''' Appends the values to ControlMain.DataRow, which already holds the date and time.
        ''' Returns 0 when the row was built and 1 when no value could be read.
        ''' </summary>
        Public Function DataRow(ControlMain As Main1, DataLogSettingsTemp As DataLogSettings, SetupInfoTemp As SetupInfo,
                                Limit As Limit, Analog As Analog) As Integer
            Dim values As Dictionary(Of String, String) = Collect(ControlMain, DataLogSettingsTemp, SetupInfoTemp)
            If values.Count = 0 Then Return 1
            ControlMain.DataRow &= "," & String.Join(",", values.Values.Select(Function(v) If(v, "").Replace(",", " "))) & ","
            Dim fields() As String = ControlMain.DataRow.Split(","c)
            Dim row As System.Data.DataRow = ControlMain.SQLDataTable.NewRow()
            For i As Integer = 0 To Math.Min(fields.Length, ControlMain.SQLDataTable.Columns.Count) - 1
                row(i) = fields(i)
            Next
            ControlMain.SQLDataTable.Rows.Add(row)
            Return 0
        End Function

        Private Function Collect(ControlMain As Main1, DataLogSettingsTemp As DataLogSettings, SetupInfoTemp As SetupInfo) As Dictionary(Of String, String)
            Return New DataCollector(ControlMain, Nothing, DataLogSettingsTemp, SetupInfoTemp).CollectAll()
        End Function
    End Module
End Namespace
