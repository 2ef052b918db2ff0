Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports Utilities

Public Class ReadData

    ''' <summary>
    ''' Parses the file with TextFieldParser, using the first record as headers and each later
    ''' record as a row. It returns the table built so far even when reading fails, and NetworkError
    ''' reports whether this call failed.
    ''' </summary>
    Public Shared Function GetCsvData(ByVal strFolderPath As String, ByVal strFileName As String, ByRef NetworkError As Boolean) As DataTable

        Dim s As String = Path.Combine(strFolderPath, strFileName)

        Dim dt As New DataTable
        ' Static, so one failure counter is shared by every call; it counts consecutive failed
        ' reads and is reset by a success or by the third failure.
        Static Count As Integer
        Try

            If Count < 3 Then
                Using parser As New TextFieldParser(s)
                    parser.TextFieldType = FieldType.Delimited
                    parser.SetDelimiters(",")
                    parser.HasFieldsEnclosedInQuotes = True
                    If Not parser.EndOfData Then
                        Dim headers() As String = parser.ReadFields()
                        Dim dict As New Dictionary(Of String, Integer)

                        For Each head In headers
                            Dim columnName As String = head
                            ' Repeated headers get a numeric suffix: headers Temp, Temp, Time,
                            ' Temp become columns Temp, Temp_1, Time and Temp_2. A header that
                            ' already equals a generated name makes Columns.Add throw, which lands
                            ' in the catch block.
                            If dict.ContainsKey(head) Then dict(head) += 1 : columnName = $"{head}_{dict(head)}" Else dict.Add(head, 0)
                            dt.Columns.Add(New DataColumn(columnName) With {.AllowDBNull = True})
                        Next
                    End If

                    Do While Not parser.EndOfData
                        Dim values() As String = parser.ReadFields()
                        If values.Length = dt.Columns.Count Then
                            For i As Integer = 0 To values.Length - 1
                                ' Empty fields are stored as null instead of empty strings.
                                If String.IsNullOrEmpty(values(i)) Then values(i) = Nothing
                            Next
                            dt.Rows.Add(values)
                            Continue Do
                        End If
                        Dim newrow As DataRow = dt.NewRow()
                        ' Rows whose field count differs from the header count are aligned from
                        ' the left: extra fields are dropped and missing ones stay null, so a
                        ' three-field row in a five-column table fills columns 0 to 2.
                        For i As Integer = 0 To Math.Min(values.Length - 1, dt.Columns.Count - 1)
                            If Not String.IsNullOrEmpty(values(i)) Then newrow(i) = values(i)
                        Next
                        dt.Rows.Add(newrow)
                    Loop
                End Using
                Count = 0
                NetworkError = False
            End If

        Catch ex As Exception
            NetworkError = True
            Count += 1
            ' Only the third consecutive failure shows a message; the first two only set
            ' NetworkError.
            If Count >= 3 Then MessageBox.Show($"Error reading file: {s}{Environment.NewLine}{ex.Message}{Environment.NewLine}Three attempts were made and aborted.") : Count = 0
        End Try

        ' After an exception this is the partly filled table, not Nothing.
        Return dt

    End Function

    ''' <summary>
    ''' Reads the CSV through the Jet OLE DB text driver, which treats the folder as the database
    ''' and the file name as a table, with headers from the first row and UTF-8 text. Returns
    ''' Nothing when the file is missing, when its name contains a closing bracket that would end
    ''' the bracketed table name, or on any error.
    ''' </summary>
    Public Shared Function GetCsvData1(ByVal strFolderPath As String, ByVal strFileName As String, ByVal Database As Database) As DataTable


        Dim dataTable As DataTable


        Try

            ' Build the connection string with extended properties for CSV files
            Dim connectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strFolderPath & ";" & "Extended Properties='text;HDR=Yes;FMT=Delimited;CharacterSet=65001;'"

            Dim connection As OleDbConnection = New OleDbConnection(connectionString)

            Try

                ' Check if the CSV file exists and its name can be used as a table name
                If File.Exists(strFolderPath & "\" & strFileName) AndAlso Not strFileName.Contains("]") Then

                    ' Open the connection, closing it first if needed
                    Select Case connection.State

                        Case ConnectionState.Closed
                            connection.Open()

                        Case ConnectionState.Open
                            connection.Close()
                            connection.Open()

                        Case Else
                            connection.Close()
                            connection.Open()
                    End Select

                    ' Create the OleDbCommand for reading the CSV file
                    Dim command As OleDbCommand = New OleDbCommand("SELECT * FROM [" & strFileName & "]", connection)

                    ' Fill the DataTable with the results from the SQL query
                    Dim adapter As OleDbDataAdapter = New OleDbDataAdapter With {
                        .SelectCommand = command
                    }

                    Dim dataSet As DataSet = New DataSet()
                    ' The connection is closed in the Finally block whether or not Fill succeeds.
                    adapter.Fill(dataSet)
                    adapter.Dispose()

                    ' Get the first DataTable from the DataSet
                    dataTable = dataSet.Tables(0)

                Else
                    ' Return Nothing if the file doesn't exist
                    dataTable = Nothing

                End If

            Catch ex As Exception
                ' Return Nothing in case of any exception
                dataTable = Nothing

            Finally
                ' Close the connection after the operation
                connection.Close()

            End Try

        Catch ex As Exception
            ' Return Nothing in case of an exception
            dataTable = Nothing

        End Try

        Return (dataTable)

    End Function

End Class
