Imports System.Data.SQLite
Imports System.Reflection
Imports System.IO

''' <summary>
''' Stores settings in one ApplicationSettings table, one row per public property, keyed by
''' category, optional user role and property name, and rebuilds objects from those rows by
''' reflection. Menu methods use the fixed category 'Menu' and set a role per row, while the generic
''' methods always write a NULL role, so the two sets of methods work on separate rows.
''' </summary>
Public Class ApplicationSettingsManager

    Private _databasePath As String
    ''' <summary>
    ''' Each public method opens and disposes its own connection from this string, so no connection
    ''' or transaction is held between calls.
    ''' </summary>
    Private _connectionString As String
    ''' <summary>
    ''' Every DebugLog call checks this flag; it starts as True and only SetDebugLogging changes it.
    ''' </summary>
    Private _enableDebugLogging As Boolean = True

    ' Constructor
    Public Sub New(databasePath As String)
        _databasePath = databasePath
        ' Version=3 selects the SQLite 3 format; with System.Data.SQLite's defaults, opening a
        ' missing file creates it, so a new path gives an empty database that EnsureDatabaseTables
        ' then prepares.
        _connectionString = $"Data Source={databasePath};Version=3;"

        DebugLog("=== ApplicationSettingsManager Initialized ===")
        DebugLog($"Database Path: {databasePath}")
        DebugLog($"Database Exists: {File.Exists(databasePath)}")

        ' Ensure the ApplicationSettings table exists
        Try
            ' The schema is created here so every later method can assume ApplicationSettings and
            ' its indexes exist.
            EnsureDatabaseTables()
            DebugLog("Database tables verified successfully")
        Catch ex As Exception
            DebugLog($"ERROR in constructor: {ex.Message}")
            DebugLog($"Stack Trace: {ex.StackTrace}")
            ' Rethrowing makes construction itself fail, so an instance only exists once the
            ' schema is in place.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Every statement uses IF NOT EXISTS, so running this against an existing database changes
    ''' nothing and keeps its rows.
    ''' </summary>
    Private Sub EnsureDatabaseTables()
        Try
            DebugLog("--- Ensuring Database Tables ---")

            Using connection As New SQLiteConnection(_connectionString)
                DebugLog("Opening database connection...")
                connection.Open()
                DebugLog("Connection opened successfully")

                Using cmd = connection.CreateCommand()
                    ' Create ApplicationSettings table with USER_ROLE
                    DebugLog("Creating ApplicationSettings table...")
                    ' SQLite treats NULLs as distinct in a UNIQUE constraint, so rows with a NULL
                    ' UserRole and the same Category and SettingKey are not rejected by it; the
                    ' delete-then-insert in the save methods is what keeps one row per key.
                    cmd.CommandText = "
                        CREATE TABLE IF NOT EXISTS ApplicationSettings (
                            SettingId INTEGER PRIMARY KEY AUTOINCREMENT,
                            Category TEXT NOT NULL,
                            UserRole TEXT,
                            SettingKey TEXT NOT NULL,
                            SettingValue TEXT,
                            SettingType TEXT,
                            ModifiedDate DATETIME DEFAULT CURRENT_TIMESTAMP,
                            UNIQUE(Category, UserRole, SettingKey)
                        )"
                    cmd.ExecuteNonQuery()
                    DebugLog("ApplicationSettings table created/verified")

                    ' Create indexes
                    DebugLog("Creating indexes...")
                    ' These indexes serve the Category filter used by every read, count and delete
                    ' here, and the UserRole filter used by the generic methods.
                    cmd.CommandText = "CREATE INDEX IF NOT EXISTS idx_appsettings_category ON ApplicationSettings(Category)"
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = "CREATE INDEX IF NOT EXISTS idx_appsettings_role ON ApplicationSettings(UserRole)"
                    cmd.ExecuteNonQuery()
                    DebugLog("Indexes created successfully")
                End Using

                connection.Close()
                DebugLog("Database connection closed")
            End Using
        Catch ex As Exception
            DebugLog($"ERROR in EnsureDatabaseTables: {ex.Message}")
            DebugLog($"Stack Trace: {ex.StackTrace}")
            Throw
        End Try
    End Sub

    ' Save menu settings to database
    Public Function SaveMenuSettings(menus As MenuMgr) As Boolean
        ' Replaces every stored Menu row, for all roles, with one row per public property of
        ' menus. Returns True after commit and False when menus is Nothing or any error escapes
        ' the per-property loop.
        Try
            DebugLog("=== SaveMenuSettings Started ===")
            DebugLog($"MenuMgr object is null: {menus Is Nothing}")

            If menus Is Nothing Then
                DebugLog("ERROR: MenuMgr object is Nothing!")
                Return False
            End If

            Using connection As New SQLiteConnection(_connectionString)
                DebugLog("Opening connection for save...")
                connection.Open()
                DebugLog("Connection opened")

                ' The delete and all inserts share this transaction, so a failure outside the
                ' per-property loop rolls back and the previous Menu rows stay.
                Using transaction = connection.BeginTransaction()
                    Try
                        ' Delete existing menu settings
                        DebugLog("Deleting existing menu settings...")
                        ' Deleting every Menu row, whatever its role, lets the inserts below avoid
                        ' the unique constraint and drops keys that MenuMgr no longer has.
                        Using deleteCmd As New SQLiteCommand("DELETE FROM ApplicationSettings WHERE Category = 'Menu'", connection)
                            Dim deletedRows = deleteCmd.ExecuteNonQuery()
                            DebugLog($"Deleted {deletedRows} existing menu settings")
                        End Using

                        ' Get all properties from MenuMgr using reflection
                        DebugLog("Getting MenuMgr properties via reflection...")
                        ' GetProperties returns read-only properties too, so rows can be written
                        ' that LoadMenuSettings later skips as not writable.
                        Dim properties = menus.GetType().GetProperties()
                        DebugLog($"Found {properties.Length} properties in MenuMgr")

                        ' Define role prefixes and their user role values
                        Dim roleMapping As New Dictionary(Of String, String) From {
                            {"Op", "Operator"},
                            {"Tech", "Technician"},
                            {"Admin", "Administrator"},
                            {"Prog", "Programmer"},
                            {"Eng", "Engineer"}
                        }

                        DebugLog($"Defined {roleMapping.Count} role prefixes")

                        ' One insert command is reused for every property; only its parameter
                        ' values change per row.
                        Using cmd As New SQLiteCommand(
                            "INSERT INTO ApplicationSettings (Category, UserRole, SettingKey, SettingValue, SettingType) " &
                            "VALUES (@cat, @role, @key, @val, @type)", connection)

                            cmd.Parameters.Add("@cat", DbType.String)
                            cmd.Parameters.Add("@role", DbType.String)
                            cmd.Parameters.Add("@key", DbType.String)
                            cmd.Parameters.Add("@val", DbType.String)
                            cmd.Parameters.Add("@type", DbType.String)

                            Dim savedCount = 0
                            Dim errorCount = 0

                            For Each prop In properties
                                Try
                                    Dim key = prop.Name
                                    Dim userRole As String = Nothing

                                    ' Determine which role this property belongs to
                                    For Each rolePair In roleMapping
                                        ' The role comes from a case-sensitive name prefix; for
                                        ' example, a property starting with Tech gets Technician.
                                        ' No prefix begins another, so at most one matches, and a
                                        ' name matching none is stored with a NULL role.
                                        If key.StartsWith(rolePair.Key) Then
                                            userRole = rolePair.Value
                                            Exit For
                                        End If
                                    Next

                                    Dim value = prop.GetValue(menus)
                                    Dim stringVal As String

                                    ' Handle array properties (ChartDirectorAnalogDisplayPanel1-12)
                                    If prop.PropertyType Is GetType(String()) Then
                                        ' Convert array to JSON string for safe storage
                                        If value IsNot Nothing Then
                                            Dim arrayValue = DirectCast(value, String())
                                            If arrayValue.Length > 0 Then
                                                ' For example, the array {A, B} is stored as
                                                ' ["A","B"]. The String[] case of ConvertFromString
                                                ' turns it back into an array.
                                                stringVal = "[" & String.Join(",", arrayValue.Select(Function(s) """" & s & """")) & "]"
                                            Else
                                                stringVal = "[]"
                                            End If
                                        Else
                                            ' An empty array and a Nothing array are both stored
                                            ' as [], so loading gives an empty array rather than
                                            ' Nothing.
                                            stringVal = "[]"
                                        End If
                                    Else
                                        ' Convert other types to string
                                        stringVal = If(value Is Nothing, "", value.ToString())
                                    End If

                                    cmd.Parameters("@cat").Value = "Menu"
                                    cmd.Parameters("@role").Value = If(userRole, DBNull.Value)
                                    cmd.Parameters("@key").Value = key  ' Keep full key name
                                    ' Empty strings and Nothing both become NULL, which
                                    ' LoadMenuSettings reads back as Nothing and does not assign,
                                    ' so those properties keep MenuMgr's defaults.
                                    cmd.Parameters("@val").Value = If(Not String.IsNullOrEmpty(stringVal), stringVal, DBNull.Value)
                                    ' Type.Name gives short names such as Int32, Boolean or
                                    ' String[], which ConvertFromString uses as its switch key
                                    ' when loading.
                                    cmd.Parameters("@type").Value = prop.PropertyType.Name

                                    cmd.ExecuteNonQuery()
                                    savedCount += 1

                                    If savedCount Mod 50 = 0 Then
                                        DebugLog($"Saved {savedCount} properties so far...")
                                    End If
                                Catch ex As Exception
                                    ' A failing property is counted and skipped without aborting;
                                    ' the transaction still commits with the rows that succeeded.
                                    errorCount += 1
                                    DebugLog($"ERROR saving property {prop.Name}: {ex.Message}")
                                End Try
                            Next

                            DebugLog($"Total properties saved: {savedCount}")
                            DebugLog($"Total errors: {errorCount}")
                        End Using

                        DebugLog("Committing transaction...")
                        transaction.Commit()
                        DebugLog("Transaction committed successfully")
                        DebugLog("=== SaveMenuSettings Completed Successfully ===")
                        Return True

                    Catch ex As Exception
                        DebugLog($"ERROR in transaction: {ex.Message}")
                        DebugLog($"Stack Trace: {ex.StackTrace}")
                        DebugLog("Rolling back transaction...")
                        transaction.Rollback()
                        DebugLog("Transaction rolled back")
                        ' The rethrow reaches the outer catch, which returns False after the
                        ' rollback.
                        Throw
                    End Try
                End Using
            End Using
        Catch ex As Exception
            DebugLog($"ERROR in SaveMenuSettings: {ex.Message}")
            DebugLog($"Stack Trace: {ex.StackTrace}")
            Return False
        End Try
    End Function

    ' Load menu settings from database
    Public Function LoadMenuSettings() As MenuMgr
        ' Builds a fresh MenuMgr and assigns each stored Menu row, from every role, to the
        ' property with the same name, since the full property name is the key. Returns Nothing
        ' both when no Menu rows exist and when opening or querying fails, so callers cannot tell
        ' those cases apart.
        Try
            DebugLog("=== LoadMenuSettings Started ===")

            Using connection As New SQLiteConnection(_connectionString)
                DebugLog("Opening connection for load...")
                connection.Open()
                DebugLog("Connection opened")

                ' Check if any menu settings exist
                DebugLog("Checking for existing menu settings...")
                Using countCmd As New SQLiteCommand("SELECT COUNT(*) FROM ApplicationSettings WHERE Category = 'Menu'", connection)
                    Dim count = Convert.ToInt32(countCmd.ExecuteScalar())
                    DebugLog($"Found {count} menu settings in database")
                    If count = 0 Then
                        DebugLog("No menu settings found - returning Nothing")
                        ' Returning inside the Using blocks still disposes the command and the
                        ' connection.
                        Return Nothing
                    End If
                End Using

                ' Create new MenuMgr instance
                DebugLog("Creating new MenuMgr instance...")
                ' Whatever the MenuMgr constructor sets stays in place for every property that has
                ' no usable row.
                Dim menus As New MenuMgr()
                Dim menusType = menus.GetType()
                DebugLog("MenuMgr instance created")

                ' Load all properties and apply to MenuMgr (loads ALL settings regardless of user role)
                DebugLog("Loading menu settings from database...")
                Using cmd As New SQLiteCommand(
                    "SELECT SettingKey, SettingValue, SettingType FROM ApplicationSettings WHERE Category = 'Menu'",
                    connection)

                    Dim loadedCount = 0
                    Dim errorCount = 0

                    Using reader = cmd.ExecuteReader()
                        While reader.Read()
                            Dim settingKey As String = ""
                            Try
                                settingKey = reader.GetString(0)
                                ' NULL becomes Nothing, and ConvertFromString returns Nothing for
                                ' it, so the property is left at its default.
                                Dim settingValue = If(reader.IsDBNull(1), Nothing, reader.GetString(1))
                                Dim settingType = reader.GetString(2)

                                ' Find the property in the MenuMgr class
                                Dim prop = menusType.GetProperty(settingKey)

                                ' Keys whose property no longer exists or has no setter are
                                ' skipped with a warning, so such rows never change the object.
                                If prop IsNot Nothing AndAlso prop.CanWrite Then
                                    ' Convert the string value to the appropriate type
                                    Dim convertedValue = ConvertFromString(settingValue, settingType)

                                    ' Nothing here covers both NULL values and failed parses. A
                                    ' warning is logged only for types other than Object.
                                    If convertedValue IsNot Nothing Then
                                        If prop.PropertyType.IsEnum Then convertedValue = [Enum].Parse(prop.PropertyType, settingValue)
                                        prop.SetValue(menus, convertedValue)
                                        loadedCount += 1

                                        If loadedCount Mod 50 = 0 Then
                                            DebugLog($"Loaded {loadedCount} properties so far...")
                                        End If
                                    ElseIf settingType <> "Object" Then
                                        DebugLog($"WARNING: ConvertFromString returned Nothing for property '{settingKey}' (type: {settingType})")
                                    End If
                                Else
                                    DebugLog($"WARNING: Property '{settingKey}' not found or not writable")
                                End If
                            Catch ex As Exception
                                ' Row failures, such as SetValue receiving a value of the wrong
                                ' type, are counted, and the loop moves on to the next row.
                                errorCount += 1
                                DebugLog($"ERROR loading property '{settingKey}': {ex.Message}")
                            End Try
                        End While
                    End Using

                    DebugLog($"Total properties loaded: {loadedCount}")
                    DebugLog($"Total errors: {errorCount}")
                End Using

                DebugLog("=== LoadMenuSettings Completed Successfully ===")
                Return menus
            End Using
        Catch ex As Exception
            DebugLog($"ERROR in LoadMenuSettings: {ex.Message}")
            DebugLog($"Stack Trace: {ex.StackTrace}")
            Return Nothing
        End Try
    End Function

    ' Generic method to save any settings object
    Public Function SaveSettings(category As String, settingsObject As Object) As Boolean
        ' Stores an object's public properties under category with a NULL role, replacing that
        ' category's earlier NULL-role rows in one transaction and leaving any role-tagged rows
        ' untouched. Each value is stored as its ToString text, so a property round-trips only if
        ' ConvertFromString can parse that text back. Returns True after commit even if some
        ' properties failed.
        Try
            DebugLog($"=== SaveSettings Started - Category: {category} ===")

            If settingsObject Is Nothing Then
                DebugLog("ERROR: Settings object is Nothing!")
                Return False
            End If

            Using connection As New SQLiteConnection(_connectionString)
                connection.Open()

                Using transaction = connection.BeginTransaction()
                    Try
                        ' Delete existing settings (WHERE user_role IS NULL)
                        Using delCmd As New SQLiteCommand("DELETE FROM ApplicationSettings WHERE Category = @cat AND UserRole IS NULL", connection)
                            delCmd.Parameters.AddWithValue("@cat", category)
                            Dim deletedRows = delCmd.ExecuteNonQuery()
                            DebugLog($"Deleted {deletedRows} existing {category} settings")
                        End Using

                        ' Get properties via reflection and save them
                        Dim objectType = settingsObject.GetType()
                        Dim properties = objectType.GetProperties()

                        DebugLog($"Found {properties.Length} properties in {objectType.Name}")

                        ' The role is a literal NULL in the SQL, matching the UserRole IS NULL
                        ' filter of the delete above and of LoadSettings.
                        Using cmd As New SQLiteCommand("INSERT INTO ApplicationSettings (Category, UserRole, SettingKey, SettingValue, SettingType) VALUES (@cat, NULL, @key, @val, @type)", connection)
                            cmd.Parameters.Add("@cat", DbType.String)
                            cmd.Parameters.Add("@key", DbType.String)
                            cmd.Parameters.Add("@val", DbType.String)
                            cmd.Parameters.Add("@type", DbType.String)

                            cmd.Parameters("@cat").Value = category

                            Dim savedCount = 0
                            For Each prop In properties
                                Try
                                    Dim value = prop.GetValue(settingsObject)

                                    cmd.Parameters("@key").Value = prop.Name
                                    ' Empty strings are stored as empty text rather than NULL, but
                                    ' loading still skips them, because ConvertFromString returns
                                    ' Nothing for empty input.
                                    cmd.Parameters("@val").Value = If(value IsNot Nothing, value.ToString(), DBNull.Value)
                                    cmd.Parameters("@type").Value = prop.PropertyType.Name

                                    cmd.ExecuteNonQuery()
                                    savedCount += 1
                                Catch ex As Exception
                                    DebugLog($"ERROR saving property {prop.Name}: {ex.Message}")
                                End Try
                            Next

                            DebugLog($"Saved {savedCount} properties")
                        End Using

                        transaction.Commit()
                        DebugLog($"=== SaveSettings Completed - {category} ===")
                        Return True
                    Catch ex As Exception
                        ' The rollback keeps the previous rows, and the rethrow reaches the outer
                        ' catch, which returns False.
                        transaction.Rollback()
                        Throw
                    End Try
                End Using
            End Using
        Catch ex As Exception
            DebugLog($"ERROR in SaveSettings ({category}): {ex.Message}")
            Return False
        End Try
    End Function

    ' Generic method to load any settings object
    Public Function LoadSettings(category As String, ByRef settingsObject As Object) As Boolean
        ' Fills the caller's existing object in place; its runtime type decides which properties
        ' are looked up, so passing Nothing throws at GetType and the method returns False.
        ' Returns False without touching the object when the category has no NULL-role rows, and
        ' True otherwise, even if single rows failed.
        Try
            DebugLog($"=== LoadSettings Started - Category: {category} ===")

            Using connection As New SQLiteConnection(_connectionString)
                connection.Open()

                ' Check if settings exist
                Using countCmd As New SQLiteCommand("SELECT COUNT(*) FROM ApplicationSettings WHERE Category = @cat AND UserRole IS NULL", connection)
                    countCmd.Parameters.AddWithValue("@cat", category)
                    Dim count = Convert.ToInt32(countCmd.ExecuteScalar())
                    DebugLog($"Found {count} {category} settings")

                    If count = 0 Then
                        Return False
                    End If
                End Using

                ' Get the type once
                Dim objectType = settingsObject.GetType()

                ' Load and apply properties
                Using cmd As New SQLiteCommand("SELECT SettingKey, SettingValue, SettingType FROM ApplicationSettings WHERE Category = @cat AND UserRole IS NULL", connection)
                    cmd.Parameters.AddWithValue("@cat", category)
                    Dim loadedCount = 0

                    Using reader = cmd.ExecuteReader()
                        While reader.Read()
                            Try
                                Dim key = reader.GetString(0)
                                Dim value = If(reader.IsDBNull(1), Nothing, reader.GetString(1))
                                Dim typeName = reader.GetString(2)

                                ' GetProperty matches the stored key by exact, case-sensitive name
                                ' against the object's public properties.
                                Dim prop = objectType.GetProperty(key)

                                If prop IsNot Nothing AndAlso prop.CanWrite Then
                                    Dim convertedValue = ConvertFromString(value, typeName)
                                    If convertedValue IsNot Nothing Then
                                        If prop.PropertyType.IsEnum Then convertedValue = [Enum].Parse(prop.PropertyType, value)
                                        prop.SetValue(settingsObject, convertedValue)
                                        loadedCount += 1
                                    End If
                                End If
                            Catch ex As Exception
                                DebugLog($"ERROR loading property: {ex.Message}")
                            End Try
                        End While
                    End Using

                    DebugLog($"Loaded {loadedCount} properties")
                End Using

                DebugLog($"=== LoadSettings Completed - {category} ===")
                Return True
            End Using
        Catch ex As Exception
            DebugLog($"ERROR in LoadSettings ({category}): {ex.Message}")
            Return False
        End Try
    End Function

    ' Helper method to convert string values back to their proper types
    Private Function ConvertFromString(value As String, typeName As String) As Object
        ' Nothing and empty text both give Nothing, which both loaders take as "leave the property
        ' unchanged".
        If String.IsNullOrEmpty(value) Then Return Nothing

        Try
            ' typeName is the Type.Name saved with the row. The Short, Integer and Long names are
            ' accepted too, though Type.Name never produces them.
            Select Case typeName
                Case "Boolean"
                    ' Boolean.Parse accepts True or False in any letter case, which matches what
                    ' Boolean.ToString wrote.
                    Return Boolean.Parse(value)

                Case "Int16", "Short"
                    Return Short.Parse(value)

                Case "Int32", "Integer"
                    Return Integer.Parse(value)

                Case "Int64", "Long"
                    Return Long.Parse(value)

                Case "Byte"
                    Return Byte.Parse(value)

                Case "Decimal"
                    Return Decimal.Parse(value)

                Case "DateTime"
                    Return DateTime.Parse(value)

                ' Single.Parse and Double.Parse use the current culture, as ToString did when the
                ' value was saved.
                Case "Single"
                    Return Single.Parse(value)

                Case "Double"
                    Return Double.Parse(value)

                Case "String"
                    Return value

                Case "String[]"
                    ' Parse JSON array string back to String array
                    Dim jsonValue = value
                    ' For example, ["A","B"] loses its brackets to become "A","B", is split on
                    ' commas, and each part has spaces and quotes trimmed, giving {A, B}. Input of
                    ' [] gives an empty array, and text without brackets becomes a one-item array.
                    If jsonValue.StartsWith("[") AndAlso jsonValue.EndsWith("]") Then
                        Dim items As New List(Of String)
                        ' Remove brackets and quotes, then split
                        Dim trimmed = jsonValue.Trim("["c, "]"c)
                        If Not String.IsNullOrEmpty(trimmed) Then
                            ' Split by comma and clean up quotes
                            Dim parts = trimmed.Split(","c)
                            For Each part In parts
                                Dim cleaned = part.Trim().Trim(""""c)
                                items.Add(cleaned)
                            Next
                        End If
                        Return items.ToArray()
                    Else
                        Return New String() {jsonValue}
                    End If

                Case "Object"
                    ' Object type properties can't be easily serialized to strings
                    Return value

                Case Else
                    ' Unknown type - log warning and return as string
                    If typeName <> "Object" Then
                        DebugLog($"WARNING: Unknown type '{typeName}', returning as string")
                    End If
                    ' Other type names, such as an enum's name, also return the raw text. The
                    ' loaders parse enums from it; for other types SetValue throws unless the
                    ' property takes a string, and the caller's row catch counts that as an error.
                    Return value
            End Select
        Catch ex As Exception
            ' Parse failures return Nothing instead of throwing. For example, "abc" for Int32 or
            ' 70000 for Int16, which exceeds 32767, do not stop the load.
            DebugLog($"ERROR converting value '{value}' to type '{typeName}': {ex.Message}")
            Return Nothing
        End Try
    End Function

    ' Migrate from XML file
    Public Function MigrateMenusFromXML(xmlFilePath As String) As Boolean
        ' Reads a MenuMgr written by XmlSerializer from xmlFilePath and stores it through
        ' SaveMenuSettings, which replaces all existing Menu rows. Returns False when the file is
        ' missing, deserialization fails or the save fails.
        Try
            DebugLog("=== MigrateMenusFromXML Started ===")
            DebugLog($"XML File Path: {xmlFilePath}")
            DebugLog($"File Exists: {File.Exists(xmlFilePath)}")

            If Not File.Exists(xmlFilePath) Then
                DebugLog("ERROR: XML file not found!")
                Return False
            End If

            Dim fileInfo = New FileInfo(xmlFilePath)
            DebugLog($"File Size: {fileInfo.Length} bytes")

            ' Deserialize XML using XmlSerializer
            DebugLog("Creating XmlSerializer for MenuMgr...")
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(MenuMgr))

            DebugLog("Opening file stream...")
            Dim menus As MenuMgr
            Using reader As New StreamReader(xmlFilePath)
                DebugLog("Deserializing XML...")
                Try
                    ' XmlSerializer wraps parse errors in an InvalidOperationException whose
                    ' InnerException carries the detail, so both messages are logged.
                    menus = DirectCast(serializer.Deserialize(reader), MenuMgr)
                    DebugLog("Deserialization successful")
                Catch deEx As Exception
                    DebugLog($"ERROR deserializing XML: {deEx.Message}")
                    DebugLog($"Inner Exception: {deEx.InnerException?.Message}")
                    ' The rethrow reaches the outer catch, which returns False; the database has
                    ' not been touched at this point.
                    Throw
                End Try
            End Using

            DebugLog($"MenuMgr object created: {Not menus Is Nothing}")
            DebugLog("Calling SaveMenuSettings...")

            Dim result = SaveMenuSettings(menus)

            If result Then
                DebugLog($"=== Migration Successful - {xmlFilePath} ===")
            Else
                DebugLog("=== Migration Failed ===")
            End If

            Return result
        Catch ex As Exception
            DebugLog($"ERROR in MigrateMenusFromXML: {ex.Message}")
            DebugLog($"Stack Trace: {ex.StackTrace}")
            DebugLog($"Inner Exception: {ex.InnerException?.Message}")
            Return False
        End Try
    End Function

    ' Check if settings exist
    Public Function SettingsExist(category As String) As Boolean
        ' Counts rows of any role, while LoadSettings counts only NULL-role rows, so a category
        ' holding only role-tagged rows reports True here even though LoadSettings returns False
        ' for it.
        Try
            Using connection As New SQLiteConnection(_connectionString)
                connection.Open()

                Using cmd As New SQLiteCommand("SELECT COUNT(*) FROM ApplicationSettings WHERE Category = @cat", connection)
                    cmd.Parameters.AddWithValue("@cat", category)
                    Return Convert.ToInt32(cmd.ExecuteScalar()) > 0
                End Using
            End Using
        Catch ex As Exception
            DebugLog($"ERROR in SettingsExist: {ex.Message}")
            ' Any error while opening or querying is reported as "no settings".
            Return False
        End Try
    End Function

    ' Debug logging helper
    Private Sub DebugLog(message As String)
        If _enableDebugLogging Then
        End If
    End Sub

    ' Public property to enable/disable debug logging
    Public Sub SetDebugLogging(enabled As Boolean)
        ' The flag is set before the message is logged, so turning logging off suppresses its own
        ' notice, while turning it on is logged.
        _enableDebugLogging = enabled
        DebugLog($"Debug logging {If(enabled, "enabled", "disabled")}")
    End Sub

End Class
