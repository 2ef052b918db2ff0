Imports Profile.Database
''' <summary>
''' Manages database storage for WELVIMEX-specific DataLogSettings configurations
''' </summary>
Public Class DataLogConfigurationManager
    Private _databasePath As String
    ''' <summary>
    ''' Built once in the constructor and used by every method to open its own connection; each
    ''' public call opens and disposes a fresh connection, so no connection is shared between calls.
    ''' </summary>
    Private _connectionString As String

    ''' <summary>
    ''' Creating the tables here lets every later call assume the schema exists; an error from
    ''' EnsureDatabaseTables is rethrown, so construction fails instead of returning a manager
    ''' without tables.
    ''' </summary>
    Public Sub New(databasePath As String)
        _databasePath = databasePath
        _connectionString = $"Data Source={databasePath};Version=3;"
        EnsureDatabaseTables()
    End Sub

    ''' <summary>
    ''' Creates database tables if they don't exist
    ''' </summary>
    Private Sub EnsureDatabaseTables()
        Try
            Using conn As New SQLite.SQLiteConnection(_connectionString)
                conn.Open()

                ' One command object is reused for all four statements by swapping CommandText;
                ' every statement uses IF NOT EXISTS, so running this against an existing database
                ' changes nothing.
                Using cmd = conn.CreateCommand()
                    ' Main configuration table - one row per WELVIMEX
                    cmd.CommandText =
                vbLf &
                "                        CREATE TABLE IF NOT EXISTS DataLogConfigurations (" & vbLf &
                "                            ConfigId INTEGER PRIMARY KEY AUTOINCREMENT," & vbLf &
                "                            WELVIMEXNumber INTEGER NOT NULL," & vbLf &
                "                            ConfigName TEXT," & vbLf &
                "                            Description TEXT," & vbLf &
                "                            CreatedDate DATETIME DEFAULT CURRENT_TIMESTAMP," & vbLf &
                "                            ModifiedDate DATETIME DEFAULT CURRENT_TIMESTAMP," & vbLf &
                "                            IsActive BOOLEAN DEFAULT 1," & vbLf &
                "                            UNIQUE(WELVIMEXNumber)" & vbLf &
                "                        )"
                    ' UNIQUE(WELVIMEXNumber) allows at most one configuration row per controller
                    ' number, which SaveConfiguration relies on when it looks up an existing
                    ' ConfigId.
                    cmd.ExecuteNonQuery()

                    ' Settings table - stores individual property values
                    cmd.CommandText =
                vbLf &
                "                        CREATE TABLE IF NOT EXISTS DataLogSettings (" & vbLf &
                "                            SettingId INTEGER PRIMARY KEY AUTOINCREMENT," & vbLf &
                "                            ConfigId INTEGER NOT NULL," & vbLf &
                "                            SettingKey TEXT NOT NULL," & vbLf &
                "                            SettingValue TEXT," & vbLf &
                "                            SettingType TEXT," & vbLf &
                "                            FOREIGN KEY (ConfigId) REFERENCES DataLogConfigurations(ConfigId) ON DELETE CASCADE," & vbLf &
                "                            UNIQUE(ConfigId, SettingKey)" & vbLf &
                "                        )"
                    ' UNIQUE(ConfigId, SettingKey) permits one stored value per property name per
                    ' configuration, so a re-save must remove the old rows before inserting new
                    ' ones.
                    cmd.ExecuteNonQuery()

                    ' Create indexes for performance
                    cmd.CommandText = "CREATE INDEX IF NOT EXISTS idx_datalog_f4tnumber ON DataLogConfigurations(WELVIMEXNumber)"
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = "CREATE INDEX IF NOT EXISTS idx_datalog_configid ON DataLogSettings(ConfigId)"
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Saves a DataLogSettings configuration for a specific WELVIMEX
    ''' </summary>
    Public Function SaveConfiguration(welvimexNumber As Integer, settings As DataLogSettings,
                                     Optional configName As String = Nothing,
                                     Optional description As String = Nothing) As Boolean
        ' The range check sits inside the outer Try, so an out-of-range number, like any database
        ' error, comes back as False instead of an exception.
        Try
            If welvimexNumber < 1 OrElse welvimexNumber > 50 Then
                Throw New ArgumentException("WELVIMEX number must be between 1 and 50")
            End If

            Using conn As New SQLite.SQLiteConnection(_connectionString)
                conn.Open()

                Using trans = conn.BeginTransaction()
                    Try
                        ' Holds the ConfigId that the settings rows will point to, whether the
                        ' header row was found or newly inserted.
                        Dim configId As Long = 0

                        ' Check if configuration exists
                        Using cmd As New SQLite.SQLiteCommand("SELECT ConfigId FROM DataLogConfigurations WHERE WELVIMEXNumber = @welvimex", conn)
                            cmd.Parameters.AddWithValue("@welvimex", welvimexNumber)
                            Dim result = cmd.ExecuteScalar()

                            ' ExecuteScalar returns Nothing when no row matches, which selects the
                            ' insert branch; a matching row, active or not, is updated in place.
                            If result IsNot Nothing Then
                                ' Update existing configuration
                                configId = Convert.ToInt64(result)

                                Using updateCmd As New SQLite.SQLiteCommand(
                                "UPDATE DataLogConfigurations SET ModifiedDate = CURRENT_TIMESTAMP, " &
                                "ConfigName = @name, Description = @desc WHERE ConfigId = @id", conn)
                                    ' A null name falls back to a generated one, e.g. welvimexNumber 7
                                    ' gives "WELVIMEX7 Config"; a null description is stored as an
                                    ' empty string.
                                    updateCmd.Parameters.AddWithValue("@name", If(configName, $"WELVIMEX{welvimexNumber} Config"))
                                    updateCmd.Parameters.AddWithValue("@desc", If(description, ""))
                                    updateCmd.Parameters.AddWithValue("@id", configId)
                                    updateCmd.ExecuteNonQuery()
                                End Using

                                ' Delete existing settings
                                Using deleteCmd As New SQLite.SQLiteCommand("DELETE FROM DataLogSettings WHERE ConfigId = @id", conn)
                                    ' Old settings are cleared first so the reinsert below cannot
                                    ' collide with the unique ConfigId and SettingKey pair; a save
                                    ' therefore replaces the whole set of stored properties.
                                    deleteCmd.Parameters.AddWithValue("@id", configId)
                                    deleteCmd.ExecuteNonQuery()
                                End Using
                            Else
                                ' Insert new configuration
                                Using insertCmd As New SQLite.SQLiteCommand(
                                "INSERT INTO DataLogConfigurations (WELVIMEXNumber, ConfigName, Description) " &
                                "VALUES (@welvimex, @name, @desc); SELECT last_insert_rowid()", conn)
                                    insertCmd.Parameters.AddWithValue("@welvimex", welvimexNumber)
                                    insertCmd.Parameters.AddWithValue("@name", If(configName, $"WELVIMEX{welvimexNumber} Config"))
                                    insertCmd.Parameters.AddWithValue("@desc", If(description, ""))
                                    ' The batch inserts the row and then returns
                                    ' last_insert_rowid() on the same connection, giving the new
                                    ' ConfigId in one round trip.
                                    configId = Convert.ToInt64(insertCmd.ExecuteScalar())
                                End Using
                            End If
                        End Using

                        ' Save all settings
                        SaveSettingsToDatabase(conn, configId, settings)

                        ' Commit runs only after the header row and every setting insert have
                        ' executed, so the update, delete and reinsert are applied together.
                        trans.Commit()
                        Return True

                    Catch ex As Exception
                        ' Rollback undoes any header change or deleted settings before the
                        ' exception is rethrown to the outer Catch, which turns it into False.
                        trans.Rollback()
                        Throw
                    End Try
                End Using
            End Using

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads a DataLogSettings configuration for a specific WELVIMEX
    ''' </summary>
    Public Function LoadConfiguration(welvimexNumber As Integer) As DataLogSettings
        ' Returns Nothing for an out-of-range number, a missing or inactive configuration, or any
        ' error, so callers cannot tell these cases apart.
        Try
            If welvimexNumber < 1 OrElse welvimexNumber > 50 Then
                Throw New ArgumentException("WELVIMEX number must be between 1 and 50")
            End If

            Using conn As New SQLite.SQLiteConnection(_connectionString)
                conn.Open()

                ' Get configuration ID
                Dim configId As Long = 0
                Using cmd As New SQLite.SQLiteCommand("SELECT ConfigId FROM DataLogConfigurations WHERE WELVIMEXNumber = @welvimex AND IsActive = 1", conn)
                    cmd.Parameters.AddWithValue("@welvimex", welvimexNumber)
                    Dim result = cmd.ExecuteScalar()

                    ' No active row for this number means there is nothing to load, so Nothing is
                    ' returned before any settings object is built.
                    If result Is Nothing Then
                        Return Nothing
                    End If

                    configId = Convert.ToInt64(result)
                End Using

                ' Load settings
                Dim settings As New DataLogSettings()
                ' Starting from a new DataLogSettings means any property with no stored row, an
                ' unknown type or an unparsable value keeps its constructor default; a
                ' configuration with no setting rows still returns a default object.
                LoadSettingsFromDatabase(conn, configId, settings)

                Return settings
            End Using

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Saves all properties of DataLogSettings to database
    ''' </summary>
    Private Sub SaveSettingsToDatabase(conn As SQLite.SQLiteConnection, configId As Long, settings As DataLogSettings)
        ' Reflection over the runtime type picks up every public property, so a property added to
        ' DataLogSettings is stored with no schema change.
        Dim props = settings.GetType().GetProperties()

        Using cmd As New SQLite.SQLiteCommand(
        "INSERT INTO DataLogSettings (ConfigId, SettingKey, SettingValue, SettingType) " &
        "VALUES (@configId, @key, @value, @type)", conn)

            ' Parameters are created once with their types and only their values change per
            ' property, so one command serves the whole loop.
            cmd.Parameters.Add("@configId", DbType.Int64)
            cmd.Parameters.Add("@key", DbType.String)
            cmd.Parameters.Add("@value", DbType.String)
            cmd.Parameters.Add("@type", DbType.String)

            For Each prop As Reflection.PropertyInfo In props
                ' Each property is inserted on its own; a getter or insert that throws skips only
                ' that property and the loop continues with the rest.
                Try
                    cmd.Parameters("@configId").Value = configId
                    cmd.Parameters("@key").Value = prop.Name

                    Dim value = prop.GetValue(settings, Nothing)
                    If value Is Nothing Then
                        cmd.Parameters("@value").Value = DBNull.Value
                    Else
                        ' Values are stored as text via ToString, e.g. a Boolean True becomes
                        ' "True" and an Integer 250 becomes "250", which ConvertFromString parses
                        ' back on load.
                        cmd.Parameters("@value").Value = value.ToString()
                    End If

                    ' The type's short name, such as "Int32" or "Boolean", is saved so loading can
                    ' choose a parser without inspecting the property.
                    cmd.Parameters("@type").Value = prop.PropertyType.Name

                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Loads all properties of DataLogSettings from database
    ''' </summary>
    Private Sub LoadSettingsFromDatabase(conn As SQLite.SQLiteConnection, configId As Long, settings As DataLogSettings)
        ' Uses the target object's runtime type, so stored keys are matched against the same
        ' property set that SaveSettingsToDatabase wrote.
        Dim settingsType = settings.GetType()

        Using cmd As New SQLite.SQLiteCommand(
        "SELECT SettingKey, SettingValue, SettingType FROM DataLogSettings WHERE ConfigId = @configId", conn)

            cmd.Parameters.AddWithValue("@configId", configId)

            Using reader = cmd.ExecuteReader()
                While reader.Read()
                    ' A row that throws during reading, conversion or SetValue is skipped, so one
                    ' bad value does not stop the remaining settings from loading.
                    Try
                        Dim key = reader.GetString(0)
                        ' A NULL SettingValue becomes Nothing, which ConvertFromString passes
                        ' through as Nothing, so the property is left unchanged.
                        Dim value = If(reader.IsDBNull(1), Nothing, reader.GetString(1))
                        Dim typeName = reader.GetString(2)

                        ' Keys with no matching writable property, such as rows left from a
                        ' property that no longer exists, are ignored instead of failing the load.
                        Dim prop = settingsType.GetProperty(key)
                        If prop IsNot Nothing AndAlso prop.CanWrite Then
                            Dim convertedValue = ConvertFromString(value, typeName)
                            ' Only a successful conversion is assigned; Nothing means the value
                            ' was empty or unparsable and the default is kept.
                            If convertedValue IsNot Nothing Then
                                prop.SetValue(settings, convertedValue, Nothing)
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                End While
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Converts string value to appropriate type
    ''' </summary>
    Private Function ConvertFromString(value As String, typeName As String) As Object
        ' Both NULL and empty strings return Nothing, so an empty String property value saved
        ' earlier is not written back on load.
        If String.IsNullOrEmpty(value) Then Return Nothing

        Try
            ' The branch is chosen by the stored type name; e.g. ("12", "Int32") returns the
            ' Integer 12, while ("abc", "Int32") throws in Parse and returns Nothing.
            Select Case typeName
                Case "Boolean" : Return Boolean.Parse(value)
                Case "Int16", "Short" : Return Short.Parse(value)
                Case "Int32", "Integer" : Return Integer.Parse(value)
                Case "Int64", "Long" : Return Long.Parse(value)
                Case "Single" : Return Single.Parse(value)
                Case "Double" : Return Double.Parse(value)
                Case "String" : Return value
                ' Unlisted type names return the raw string; SetValue then succeeds only when the
                ' property accepts a String, otherwise the caller's per-row Catch skips it.
                Case Else : Return value
            End Select
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Migrates an existing XML configuration to database
    ''' </summary>
    Public Function MigrateFromXML(xmlFilePath As String, welvimexNumber As Integer) As Boolean
        Try
            ' A missing file returns False before any deserialization is attempted; the 1 to 50
            ' range check is left to SaveConfiguration.
            If Not IO.File.Exists(xmlFilePath) Then
                Return False
            End If

            ' Load from XML
            Dim serializer As New Xml.Serialization.XmlSerializer(GetType(DataLogSettings))
            Dim settings As DataLogSettings

            Using fs As New System.IO.StreamReader(xmlFilePath)
                ' The XML is read with the default XmlSerializer for DataLogSettings, so element
                ' names must match its public properties; malformed XML throws and is reported as
                ' False.
                settings = DirectCast(serializer.Deserialize(fs), DataLogSettings)
            End Using

            ' Save to database
            Return SaveConfiguration(welvimexNumber, settings, $"Migrated from {IO.Path.GetFileName(xmlFilePath)}", "Automatically migrated from XML file")

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Batch migrates all XML configurations in a folder
    ''' </summary>
    Public Function MigrateAllXMLFiles(folderPath As String) As Integer
        ' The count includes only files whose save returned True; skipped or failed files leave it
        ' unchanged, and an exception mid-loop returns the count reached so far.
        Dim migratedCount = 0

        Try
            If Not IO.Directory.Exists(folderPath) Then
                Return 0
            End If

            ' Find all DataLogSettings*.XML files
            Dim xmlFiles = IO.Directory.GetFiles(folderPath, "DataLogSettings*.XML")

            For Each xmlFile In xmlFiles
                Dim fileName = IO.Path.GetFileNameWithoutExtension(xmlFile)
                ' Extract WELVIMEX number from filename (e.g., "DataLogSettings001" -> 1)
                Dim numberStr = fileName.Replace("DataLogSettings", "")

                ' TryParse accepts leading zeros, so "DataLogSettings012" yields "012" and then 12; a
                ' name such as "DataLogSettings60" or "DataLogSettingsBackup" is skipped by the range
                ' check or the failed parse.
                Dim welvimexNumber As Integer
                If Integer.TryParse(numberStr, welvimexNumber) AndAlso welvimexNumber >= 1 AndAlso welvimexNumber <= 50 Then
                    ' Because SaveConfiguration replaces existing settings, migrating a file
                    ' overwrites any configuration already stored for that number.
                    If MigrateFromXML(xmlFile, welvimexNumber) Then
                        migratedCount += 1
                    End If
                End If
            Next

        Catch ex As Exception
        End Try

        Return migratedCount
    End Function

    ''' <summary>
    ''' Checks if a database configuration exists for an WELVIMEX
    ''' </summary>
    Public Function ConfigurationExists(welvimexNumber As Integer) As Boolean
        ' Only active rows are counted; unlike Save and Load there is no 1 to 50 check, so any
        ' other number simply finds no row and returns False.
        Try
            Using conn As New SQLite.SQLiteConnection(_connectionString)
                conn.Open()

                Using cmd As New SQLite.SQLiteCommand("SELECT COUNT(*) FROM DataLogConfigurations WHERE WELVIMEXNumber = @welvimex AND IsActive = 1", conn)
                    cmd.Parameters.AddWithValue("@welvimex", welvimexNumber)
                    Dim count = Convert.ToInt32(cmd.ExecuteScalar())
                    Return count > 0
                End Using
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes a configuration from database
    ''' </summary>
    Public Function DeleteConfiguration(welvimexNumber As Integer) As Boolean
        ' Removes the header row for the number regardless of IsActive; the result is True even
        ' when no row matched, and False only when opening or executing fails.
        Try
            Using conn As New SQLite.SQLiteConnection(_connectionString)
                conn.Open()

                Using cmd As New SQLite.SQLiteCommand("PRAGMA foreign_keys = ON; DELETE FROM DataLogConfigurations WHERE WELVIMEXNumber = @welvimex", conn)
                    cmd.Parameters.AddWithValue("@welvimex", welvimexNumber)
                    cmd.ExecuteNonQuery()

                    Return True
                End Using
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Gets list of all WELVIMEX numbers with configurations
    ''' </summary>
    Public Function GetConfiguredWELVIMEXNumbers() As List(Of Integer)
        ' The list is created before the Try, so an error yields an empty list, or the numbers
        ' read before the failure.
        Dim result As New List(Of Integer)

        Try
            Using conn As New SQLite.SQLiteConnection(_connectionString)
                conn.Open()

                ' ORDER BY returns the numbers ascending, e.g. configurations for 12, 3 and 7 come
                ' back as 3, 7, 12.
                Using cmd As New SQLite.SQLiteCommand("SELECT WELVIMEXNumber FROM DataLogConfigurations WHERE IsActive = 1 ORDER BY WELVIMEXNumber", conn)
                    Using reader = cmd.ExecuteReader()
                        While reader.Read()
                            result.Add(reader.GetInt32(0))
                        End While
                    End Using
                End Using
            End Using
        Catch ex As Exception
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Gets detailed information about a configuration
    ''' </summary>
    Public Function GetConfigurationInfo(welvimexNumber As Integer) As DataLogConfigInfo
        Try
            Using conn As New SQLite.SQLiteConnection(_connectionString)
                conn.Open()

                Using cmd As New SQLite.SQLiteCommand(
                "SELECT ConfigId, ConfigName, Description, CreatedDate, ModifiedDate " &
                "FROM DataLogConfigurations WHERE WELVIMEXNumber = @welvimex AND IsActive = 1", conn)
                    cmd.Parameters.AddWithValue("@welvimex", welvimexNumber)

                    ' CreatedDate keeps its insert-time default while SaveConfiguration resets
                    ' ModifiedDate to CURRENT_TIMESTAMP on every re-save, so the two differ once a
                    ' configuration has been saved again.
                    Using reader = cmd.ExecuteReader()
                        If reader.Read() Then
                            ' WELVIMEXNumber is filled from the argument rather than read back, which
                            ' matches because the query filtered on it; the first matching row is
                            ' used, and no row or an error returns Nothing.
                            Return New DataLogConfigInfo() With {
                                .ConfigId = reader.GetInt64(0),
                                .WELVIMEXNumber = welvimexNumber,
                                .ConfigName = reader.GetString(1),
                                .Description = reader.GetString(2),
                                .CreatedDate = reader.GetDateTime(3),
                                .ModifiedDate = reader.GetDateTime(4)
                            }
                        End If
                    End Using
                End Using
            End Using
        Catch ex As Exception
        End Try

        Return Nothing
    End Function
End Class

''' <summary>
''' Information about a DataLog configuration
''' </summary>
Public Class DataLogConfigInfo
    Public Property ConfigId As Long
    Public Property WELVIMEXNumber As Integer
    Public Property ConfigName As String
    Public Property Description As String
    Public Property CreatedDate As DateTime
    Public Property ModifiedDate As DateTime

    Public Overrides Function ToString() As String
        ' ModifiedDate is shown as year-month-day with 24-hour hours and minutes, so seconds are
        ' dropped from the displayed text.
        Return $"WELVIMEX{WELVIMEXNumber}: {ConfigName} (Modified: {ModifiedDate:yyyy-MM-dd HH:mm})"
    End Function
End Class
