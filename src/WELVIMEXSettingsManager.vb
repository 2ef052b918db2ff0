Imports System.Data.SQLite
Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Stores a settings object in SQLite as one row per public property, keyed by an WELVIMEX number from 1
''' to 50 and a category name such as "Report" or "Setup". It rebuilds the object from those rows by
''' reflection.
''' </summary>
Public Class WELVIMEXSettingsManager
    Private _databasePath As String
    Private _connectionString As String

    ''' <summary>
    ''' Tables are ensured on every construction, and any database error here escapes the
    ''' constructor instead of becoming a return value.
    ''' </summary>
    Public Sub New(databasePath As String)
        _databasePath = databasePath
        ' Version=3 selects the SQLite 3 format. Opening a connection creates the file if it does
        ' not exist.
        _connectionString = $"Data Source={databasePath};Version=3;"
        EnsureDatabaseTables()
    End Sub

    ''' <summary>
    ''' Ensure the database tables exist
    ''' </summary>
    Private Sub EnsureDatabaseTables()
        Try
            ' IF NOT EXISTS makes each statement a no-op on an existing database, so repeated runs
            ' leave stored rows untouched.
            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()

                Using cmd As SQLiteCommand = conn.CreateCommand()
                    ' Create WELVIMEXSettings table for storing all WELVIMEX configuration
                    cmd.CommandText = "
                        CREATE TABLE IF NOT EXISTS WELVIMEXSettings (
                            SettingId INTEGER PRIMARY KEY AUTOINCREMENT,
                            WELVIMEXNumber INTEGER NOT NULL,
                            Category TEXT NOT NULL,
                            SettingKey TEXT NOT NULL,
                            SettingValue TEXT,
                            SettingType TEXT,
                            ModifiedDate DATETIME DEFAULT CURRENT_TIMESTAMP,
                            UNIQUE(WELVIMEXNumber, Category, SettingKey)
                        )"
                    ' The UNIQUE constraint allows at most one row per property name within an WELVIMEX
                    ' and category.
                    cmd.ExecuteNonQuery()

                    ' Create index for faster queries
                    cmd.CommandText = "CREATE INDEX IF NOT EXISTS idx_f4tsettings_f4tnumber ON WELVIMEXSettings(WELVIMEXNumber)"
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = "CREATE INDEX IF NOT EXISTS idx_f4tsettings_category ON WELVIMEXSettings(Category)"
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "Report Settings"

    ''' <summary>
    ''' Save report manager settings to database for a specific WELVIMEX
    ''' </summary>
    Public Function SaveReportSettings(welvimexNumber As Integer, report As ReportMgr) As Boolean
        Return SaveWELVIMEXSettings(welvimexNumber, "Report", report)
    End Function

    ''' <summary>
    ''' Load report manager settings from database for a specific WELVIMEX
    ''' </summary>
    Public Function LoadReportSettings(welvimexNumber As Integer) As ReportMgr
        Dim report As New ReportMgr()
        ' LoadWELVIMEXSettings fills this instance in place, so properties without a usable stored
        ' value keep the ReportMgr constructor's defaults. Nothing is returned when no rows exist
        ' or the load fails.
        If LoadWELVIMEXSettings(welvimexNumber, "Report", report) Then
            Return report
        End If
        Return Nothing
    End Function

#End Region

#Region "Setup Information"

    ''' <summary>
    ''' Save setup information to database for a specific WELVIMEX
    ''' </summary>
    Public Function SaveSetupInfo(welvimexNumber As Integer, setup As SetupInfo) As Boolean
        Return SaveWELVIMEXSettings(welvimexNumber, "Setup", setup)
    End Function

    ''' <summary>
    ''' Load setup information from database for a specific WELVIMEX
    ''' </summary>
    Public Function LoadSetupInfo(welvimexNumber As Integer) As SetupInfo
        Dim setup As New SetupInfo()
        ' As with reports, properties without a usable stored value keep the SetupInfo
        ' constructor's defaults. Missing rows or a failed load give Nothing.
        If LoadWELVIMEXSettings(welvimexNumber, "Setup", setup) Then
            Return setup
        End If
        Return Nothing
    End Function

#End Region

#Region "Generic Settings Methods"

    ''' <summary>
    ''' Generic method to save any settings object to database
    ''' </summary>
    Private Function SaveWELVIMEXSettings(welvimexNumber As Integer, category As String, settingsObject As Object) As Boolean
        Try
            ' The thrown exception reaches the outer Catch, so callers see only a False return for
            ' an out-of-range number.
            If welvimexNumber < 1 OrElse welvimexNumber > 50 Then
                Throw New ArgumentException("WELVIMEX number must be between 1 and 50")
            End If

            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()
                ' The delete and all inserts share one transaction, so a failure part-way leaves
                ' the previous rows for this WELVIMEX and category in place.
                Using transaction As SQLiteTransaction = conn.BeginTransaction()
                    Try
                        ' Delete existing settings for this WELVIMEX and category
                        Using deleteCmd As New SQLiteCommand("DELETE FROM WELVIMEXSettings WHERE WELVIMEXNumber = @welvimex AND Category = @cat", conn)
                            deleteCmd.Parameters.AddWithValue("@welvimex", welvimexNumber)
                            deleteCmd.Parameters.AddWithValue("@cat", category)
                            deleteCmd.ExecuteNonQuery()
                        End Using

                        ' Get all properties of the settings object
                        Dim properties = settingsObject.GetType().GetProperties()

                        ' Insert new settings
                        Using insertCmd As New SQLiteCommand(
                            "INSERT INTO WELVIMEXSettings (WELVIMEXNumber, Category, SettingKey, SettingValue, SettingType) VALUES (@welvimex, @cat, @key, @val, @type)", conn)

                            insertCmd.Parameters.Add("@welvimex", DbType.Int32)
                            insertCmd.Parameters.Add("@cat", DbType.String)
                            insertCmd.Parameters.Add("@key", DbType.String)
                            insertCmd.Parameters.Add("@val", DbType.String)
                            insertCmd.Parameters.Add("@type", DbType.String)

                            insertCmd.Parameters("@welvimex").Value = welvimexNumber
                            insertCmd.Parameters("@cat").Value = category

                            For Each prop In properties
                                Try
                                    ' A property that throws on read, or an indexed property that
                                    ' needs arguments, is skipped by the inner Catch without
                                    ' aborting the transaction.
                                    Dim value = prop.GetValue(settingsObject, Nothing)
                                    insertCmd.Parameters("@key").Value = prop.Name
                                    ' Values are stored as ToString text in the current culture.
                                    ' For example, an Int32 property holding 5 becomes a row with
                                    ' its name, value "5" and type "Int32". Nothing becomes NULL.
                                    insertCmd.Parameters("@val").Value = If(value IsNot Nothing, value.ToString(), DBNull.Value)
                                    ' PropertyType.Name gives the short CLR name, such as Int32,
                                    ' Boolean or Double, which ConvertFromString matches on load.
                                    insertCmd.Parameters("@type").Value = prop.PropertyType.Name
                                    insertCmd.ExecuteNonQuery()
                                Catch ex As Exception
                                    ' Skip properties that can't be saved
                                End Try
                            Next
                        End Using

                        transaction.Commit()
                        Return True

                    Catch ex As Exception
                        ' Rollback also undoes the delete, and the rethrow reaches the outer
                        ' Catch, which returns False.
                        transaction.Rollback()
                        Throw
                    End Try
                End Using
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Generic method to load any settings object from database
    ''' </summary>
    Private Function LoadWELVIMEXSettings(welvimexNumber As Integer, category As String, ByRef settingsObject As Object) As Boolean
        Try
            If welvimexNumber < 1 OrElse welvimexNumber > 50 Then
                Throw New ArgumentException("WELVIMEX number must be between 1 and 50")
            End If

            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()

                ' Check if settings exist for this WELVIMEX and category
                Using checkCmd As New SQLiteCommand("SELECT COUNT(*) FROM WELVIMEXSettings WHERE WELVIMEXNumber = @welvimex AND Category = @cat", conn)
                    checkCmd.Parameters.AddWithValue("@welvimex", welvimexNumber)
                    checkCmd.Parameters.AddWithValue("@cat", category)
                    Dim count As Integer = Convert.ToInt32(checkCmd.ExecuteScalar())
                    If count = 0 Then
                        Return False ' No settings found
                    End If
                End Using

                ' Load all settings
                Dim objType = settingsObject.GetType()

                Using selectCmd As New SQLiteCommand("SELECT SettingKey, SettingValue, SettingType FROM WELVIMEXSettings WHERE WELVIMEXNumber = @welvimex AND Category = @cat", conn)
                    selectCmd.Parameters.AddWithValue("@welvimex", welvimexNumber)
                    selectCmd.Parameters.AddWithValue("@cat", category)

                    Using reader = selectCmd.ExecuteReader()
                        While reader.Read()
                            Try
                                Dim key As String = reader.GetString(0)
                                Dim stringValue As String = If(reader.IsDBNull(1), Nothing, reader.GetString(1))
                                Dim typeName As String = reader.GetString(2)

                                ' Find the property by name
                                Dim prop = objType.GetProperty(key)
                                If prop IsNot Nothing AndAlso prop.CanWrite Then
                                    Dim value As Object = ConvertFromString(stringValue, typeName)
                                    ' A NULL, empty or unparsable value yields Nothing and leaves
                                    ' the property unchanged. So a String saved as "" comes back
                                    ' as the constructor's default, not "".
                                    If value IsNot Nothing Then
                                        ' For a type that ConvertFromString does not handle, such
                                        ' as an enum or DateTime, the raw string arrives here.
                                        ' SetValue then throws, and the property keeps its
                                        ' default.
                                        prop.SetValue(settingsObject, value, Nothing)
                                    End If
                                End If
                            Catch ex As Exception
                                ' Skip settings that can't be loaded
                            End Try
                        End While
                    End Using
                End Using
                ' True means at least one row existed, even if every row was skipped.
                Return True
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Convert string value back to original type
    ''' </summary>
    Private Function ConvertFromString(value As String, typeName As String) As Object
        If String.IsNullOrEmpty(value) Then Return Nothing

        Try
            ' Parsing uses the current culture, matching the ToString used on save. So "True"
            ' returns a Boolean and "1.5" a Double, but text saved under a culture with another
            ' decimal separator fails and yields Nothing.
            Select Case typeName
                Case "Boolean"
                    Return Boolean.Parse(value)
                Case "Int16", "Short"
                    Return Short.Parse(value)
                Case "Int32", "Integer"
                    Return Integer.Parse(value)
                Case "Int64", "Long"
                    Return Long.Parse(value)
                Case "Single"
                    Return Single.Parse(value)
                Case "Double"
                    Return Double.Parse(value)
                Case "String"
                    Return value
                ' Unknown type names return the text unchanged, leaving the property setter to
                ' accept or reject it.
                Case Else
                    Return value
            End Select
        Catch
            Return Nothing
        End Try
    End Function

#End Region

#Region "Utility Methods"

    ''' <summary>
    ''' Check if settings exist for a specific WELVIMEX and category
    ''' </summary>
    Public Function SettingsExist(welvimexNumber As Integer, category As String) As Boolean
        ' Unlike save and load, this has no 1 to 50 range check. A database error also returns
        ' False, which callers cannot tell apart from no rows.
        Try
            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()
                Using cmd As New SQLiteCommand("SELECT COUNT(*) FROM WELVIMEXSettings WHERE WELVIMEXNumber = @welvimex AND Category = @cat", conn)
                    cmd.Parameters.AddWithValue("@welvimex", welvimexNumber)
                    cmd.Parameters.AddWithValue("@cat", category)
                    Dim count As Integer = Convert.ToInt32(cmd.ExecuteScalar())
                    Return count > 0
                End Using
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Delete settings for a specific WELVIMEX and category
    ''' </summary>
    Public Function DeleteSettings(welvimexNumber As Integer, category As String) As Boolean
        Try
            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()
                Using cmd As New SQLiteCommand("DELETE FROM WELVIMEXSettings WHERE WELVIMEXNumber = @welvimex AND Category = @cat", conn)
                    cmd.Parameters.AddWithValue("@welvimex", welvimexNumber)
                    cmd.Parameters.AddWithValue("@cat", category)
                    cmd.ExecuteNonQuery()
                    ' True is returned even when no rows matched.
                    Return True
                End Using
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Get list of all F4Ts that have settings configured for a specific category
    ''' </summary>
    Public Function GetConfiguredWELVIMEXNumbers(category As String) As List(Of Integer)
        Dim welvimexList As New List(Of Integer)
        Try
            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()
                ' DISTINCT with ORDER BY lists each configured WELVIMEX once, in ascending order.
                Using cmd As New SQLiteCommand("SELECT DISTINCT WELVIMEXNumber FROM WELVIMEXSettings WHERE Category = @cat ORDER BY WELVIMEXNumber", conn)
                    cmd.Parameters.AddWithValue("@cat", category)
                    Using reader = cmd.ExecuteReader()
                        While reader.Read()
                            welvimexList.Add(reader.GetInt32(0))
                        End While
                    End Using
                End Using
            End Using
        Catch ex As Exception
        End Try
        ' After a database error the list holds whatever numbers were read before the failure,
        ' possibly none.
        Return welvimexList
    End Function

#End Region

#Region "Migration Methods"

    ''' <summary>
    ''' Migrate report info from XML file to database for a specific WELVIMEX
    ''' </summary>
    Public Function MigrateReportFromXML(xmlFilePath As String, welvimexNumber As Integer) As Boolean
        Try
            ' A missing file returns False without touching the database.
            If Not File.Exists(xmlFilePath) Then
                Return False
            End If

            Dim ser As New XmlSerializer(GetType(ReportMgr))
            Dim report As ReportMgr
            Using sr As New StreamReader(xmlFilePath)
                ' Malformed XML or a type mismatch throws here and becomes False. Otherwise the
                ' values replace every stored Report row for this WELVIMEX through SaveReportSettings.
                report = CType(ser.Deserialize(sr), ReportMgr)
            End Using

            ' Save to database
            Return SaveReportSettings(welvimexNumber, report)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Migrate setup info from XML file to database for a specific WELVIMEX
    ''' </summary>
    Public Function MigrateSetupInfoFromXML(xmlFilePath As String, welvimexNumber As Integer) As Boolean
        Try
            If Not File.Exists(xmlFilePath) Then
                Return False
            End If

            Dim ser As New XmlSerializer(GetType(SetupInfo))
            Dim setupInfo As SetupInfo
            Using sr As New StreamReader(xmlFilePath)
                ' Deserialization errors become False. Otherwise the values replace every stored
                ' Setup row for this WELVIMEX through SaveSetupInfo.
                setupInfo = CType(ser.Deserialize(sr), SetupInfo)
            End Using

            ' Save to database
            Return SaveSetupInfo(welvimexNumber, setupInfo)
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

End Class
