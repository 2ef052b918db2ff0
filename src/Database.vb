Imports System.Configuration
Imports System.Data.OleDb
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading
Imports ADOX
Imports Microsoft.Data.SqlClient

''' <summary>
''' Holds the database settings screen. The SqlConnection in conn is opened by the login handler,
''' reused by the upload handler for the server formats and closed by logout, so login must come
''' before any upload for formats 0, 2 and 3. The DatabaseTypeCmBx index selects the branch
''' everywhere: 0 SQL Server, 1 Access file, 2 and 3 cloud servers. Settings live in SetupInfoTemp,
''' which the load handler reads and the return handler writes back to an XML file.
''' </summary>
Public Class Database

    ''' <summary>
    ''' Working copy of the rows to upload; every upload branch reloads it from
    ''' ControlMain.SQLDataTable before using it.
    ''' </summary>
    Public dtResults As DataTable = New DataTable
    ''' <summary>
    ''' Command object reused for the CREATE DATABASE statement in both the SQL Server and cloud
    ''' branches; DBStr holds its text.
    ''' </summary>
    Public DBObj As SqlCommand
    Public DBStr As String
    Public DBExists As Byte = 0
    Public DatabaseName As String
    ''' <summary>
    ''' Shared server connection. It is created on each login, reused by uploads, closed by logout,
    ''' and repointed by ExecuteSQLStmt. It is Nothing until the
    ''' first login, so handlers that reach it earlier depend on their Try blocks.
    ''' </summary>
    Public conn As SqlConnection
    Public TempConnectString As String
    Public AccessPW As String
    Public AccessUN As String
    Private ComPort As New AxMBAXPLib.AxMbaxp
    ''' <summary>
    ''' ControlMain and SetupInfoTemp are read throughout this form but assigned nowhere in it; they
    ''' are passed with the other form fields to SelectForm.Used in the load handler.
    ''' </summary>
    Private ControlMain As Main1
    Private SetupInfoTemp As SetupInfo
    Private SetupEdit As SetupEdit
    Public Control As Control1
    Private Alarm11 As Alarm1
    Private Alarm22 As Alarm2
    Private Limit As Limit
    Private SetupGraph As SetupGraph
    Private Tune As Tune
    Private DataLogSetup As DataLogSetup
    Private SoftAlarms As SoftAlarms
    Private ProfileEditor As ProfileEditor
    Private ViewData As ViewData
    Private F4SetupEdit As F4SetupEdit
    Private FileName As String = ""
    Private PMSetupEdit As PMSetupEdit
    Private DataLogSettingsTemp As DataLogSettings
    Private Variables As Variables
    Private PidSets As PidSets
    Private Tolerance As Tolerance
    Private Analog As Analog
    Private ReportSettingsTemp As ReportMgr
    Public flash As Boolean = False
    ''' <summary>
    ''' Set only at the end of a successful load. The TextChanged handlers check it, so the text the
    ''' load handler writes into the boxes is not pushed back into the settings or the config file.
    ''' </summary>
    Private Isloaded As Boolean = False
    ''' <summary>
    ''' Used only by ExecuteSQLStmt, which overwrites it before use.
    ''' </summary>
    Public ConnectionString As String =
    "Integrated Security=SSPI;Initial Catalog=;Data Source=localhost;"
    Private reader As SqlDataReader = Nothing
    Private cmd As SqlCommand = Nothing
    Private sql As String = ""

    ''' <summary>
    ''' Fills the boxes with either prompt text or the values saved in SetupInfoTemp, depending on
    ''' whether a saved server string exists.
    ''' </summary>
    Private Sub Database_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim i As Version = Environment.OSVersion.Version

        If (i.Major = 6 And i.Minor = 1) Then
        Else FormScaler.ScaleForm(Me) 'scale if not win7
        End If

        Try
            ThemeManager.ApplyTheme(Me)
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Me, ReportSettingsTemp, Tolerance, PidSets)
            ' Reads the named entry from the application's connectionStrings section, which is
            ' Nothing when the entry is missing. Passing it through SqlConnectionStringBuilder
            ' rewrites it in the builder's normalized key form.
            Me.TempConnectString = GetConnectionStringByName("DefaultCloudConnection")
            Dim Builder As New SqlConnectionStringBuilder(TempConnectString)
            Me.TempConnectString = Builder.ConnectionString

            ' An empty saved server string is treated as no saved settings at all: the database
            ' name keeps whatever DatabaseName already holds, and the other boxes get prompt text.
            If SetupInfoTemp.ConnectString = "" Then
                Me.ServerTxBx.Text = "Server Name"

                If Me.DatabaseName = "" Then
                    Me.DataNameTxBx.Text = "database name"
                Else
                    Me.DataNameTxBx.Text = Me.DatabaseName
                End If

                Me.UsernameTxtBx.Text = "Username"
                Me.PasswordTxtBx.Text = "Password"
            Else
                Me.ServerTxBx.Text = SetupInfoTemp.ConnectString
                DBFileLocationTxBx.Text = SetupInfoTemp.SQLServerFile
                ' Setting SelectedIndex raises DatabaseTypeCmBx_SelectedIndexChanged, which shows
                ' or hides the credential and file controls for the saved format. A saved DBFormat
                ' outside -1 to 3 throws here; the catch shows the message and Isloaded stays
                ' False, so the TextChanged handlers stay inactive.
                Me.DatabaseTypeCmBx.SelectedIndex = SetupInfoTemp.DBFormat
                Me.DataNameTxBx.Text = SetupInfoTemp.DatabaseName
                Me.PasswordTxtBx.Text = SetupInfoTemp.DBPassword
                Me.UsernameTxtBx.Text = SetupInfoTemp.DBUsername
                LoginDBCkBx.Checked = SetupInfoTemp.LoginDBCkBx
            End If

            ' Whatever was saved, the local file box starts disabled; only
            ' LocalDBCkBx_CheckedChanged enables it.
            LocalDBCkBx.Checked = False
            DBFileLocationTxBx.Enabled = False
            DBFileNameLbl.Enabled = False
            Isloaded = True
        Catch ex As Exception
            MessageBox.Show("Database Connection Error! " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens conn from the current boxes and shows the result on ConnectLbl and on the main form's
    ''' DBLogInPxBx icon. The database name box only has to be non-empty. For format 0 the
    ''' connection string names master as the catalog, and for formats 2 and 3 no catalog is set.
    ''' The named database is created or selected later by the upload handler.
    ''' </summary>
    Private Sub LoginBtn_Click(sender As Object, e As EventArgs) Handles LoginBtn.Click

        Try


            'Access is handled by a separate client so other tabes can acess the db at the same time.
            'Login button is used to log onto a remote server - it is not needed for the local DB.
            'New table is created if it does not exist.
            'data is pulled from the SQL Data Table and uploaded to
            'the new table
            If Me.DataNameTxBx.Text <> "" Then

                Dim ConnectString As String = GetConnectionString(Me.DatabaseName)
                If conn IsNot Nothing Then conn.Dispose()
                conn = New SqlConnection(ConnectString)

                ' A failed Open only shows the message. The state check below then reports the
                ' failure a second time and resets the indicators.
                Try
                    conn.Open()
                Catch ex As Exception
                    MessageBox.Show("Unable to Establish Connection with Server! Check Server Name is correct and Database Name, User Name and Password are correct for your account!" + vbNewLine + ex.Message)
                End Try

                If conn.State = ConnectionState.Open Then
                    ConnectLbl.Text = "Connected"
                    ConnectLbl.ForeColor = Color.Green

                    ' SQLFlag is set True on the first successful login and is not reset anywhere
                    ' in this form. So the "Connected" message appears only while the flag is
                    ' still False, and the same flag gates the format 0 upload success message.
                    If ControlMain.SQLFlag = False Then
                        ControlMain.SQLFlag = True
                        MessageBox.Show("Connected to Server/Instance")

                    End If

                    ' The main form's login icon mirrors ConnectLbl; it is hidden again on a
                    ' failed login, a failed format 0 bulk copy, or logout.
                    ControlMain.DBLogInPxBx.Visible = True
                Else
                    MessageBox.Show("ERROR - not connected to Server/Instance!")
                    ConnectLbl.Text = "No Connection"
                    ConnectLbl.ForeColor = Color.Black
                    ControlMain.DBLogInPxBx.Visible = False
                End If
            Else
                MessageBox.Show("Please Enter a valid Database Name")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Uploads new data after Login button is activated. Data is continually uploaded until 
    ''' the Logout button is toggled - see serial port datta received event. The data is 
    ''' collected from SQLDate Table which contains the latest accumulated formatted data from the MBAXP control.
    ''' This data is then uploaded to the SQL DB or saved to an Aceess DB if enabled. OLE DB format is used for Access.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub UpLoadBtn_Click(sender As Object, e As EventArgs) Handles UpLoadBtn.Click

        dtResults = ControlMain.SQLDataTable
        ' An upload needs at least two rows. A table with exactly one row uploads nothing and
        ' shows no message.
        If dtResults.Rows.Count > 1 Then

            'Reminder: tables must start with an underscore "_" if number next is the first character.
            Select Case DatabaseTypeCmBx.SelectedIndex
                ' SQL Server path. It needs an open conn from login, creates the database if
                ' absent, switches to it, creates the log table if absent and bulk-copies the
                ' rows.
                Case 0
                    'Create SQL server database
                    Try
                        'Aceess is handled by a separate client so other tabes can acess the db at the same time.

                        'Login button is used to log onto a remote server - it is not needed for the local DB.
                        'New table is created if it does not exist.
                        'data is pulled from the SQL Data Table and uploaded to
                        'the new table


                        If conn IsNot Nothing AndAlso conn.State = ConnectionState.Open Then

                            ' Existence is checked with the box text, while CREATE DATABASE below
                            ' uses DatabaseName. The two match after load because
                            ' DataNameTxBx_TextChanged copies the lowercased box text into
                            ' DatabaseName.
                            If Not CheckDatabaseExists(conn, Me.DataNameTxBx.Text) Then


                                ' DatabaseCopy is shown as a modeless window while CREATE DATABASE
                                ' runs. It is closed afterwards whether creation succeeded or not.
                                DatabaseCopy.Show()

                                'Unlike setup info table, we need to create the DB if it does not exist.
                                Try
                                    DBObj = conn.CreateCommand
                                    ' Brackets quote the name and any closing bracket inside it is
                                    ' doubled, the same rule QuoteSqlName applies. For example,
                                    ' "a]b" becomes [a]]b].
                                    DBStr = "CREATE DATABASE [" + Replace(DatabaseName, "]", "]]") + "]"
                                    DBObj.CommandType = CommandType.Text
                                    DBObj.CommandText = DBStr
                                    ' Allows 300 seconds, because database creation can take much
                                    ' longer than the 30-second default command timeout.
                                    DBObj.CommandTimeout = 300
                                    DBObj.ExecuteNonQuery()
                                    MessageBox.Show(DatabaseName + " Database Created... OK to continue!")
                                Catch ex As Exception

                                    MessageBox.Show(ex.Message)
                                End Try

                                DatabaseCopy.Close()
                            End If


                            Dim ServerdbName As String = Me.DataNameTxBx.Text
                            ' Switches the open session from master to the target database, so the
                            ' unqualified OBJECT_ID, CREATE TABLE and bulk copy below act inside
                            ' it. It throws if the database does not exist, and the outer catch
                            ' then shows the error and ends the branch.
                            conn.ChangeDatabase(ServerdbName)


                            'server database should now be ok to continue.

                            If conn.State <> ConnectionState.Open Then
                                MessageBox.Show("ERROR - Not connected to database!")
                            End If

                            ' The table name comes from the data log file name. For example, "12
                            ' run-A.csv" gives "12 run-A", then "12_run_A", and because the first
                            ' character is a digit, "_12_run_A". An empty file name makes
                            ' _tableName(0) throw, which ends the branch through the outer catch.
                            Dim _tableName As String = Path.GetFileNameWithoutExtension(ControlMain.DataLogFile)
                            _tableName = _tableName.Replace(" ", "_").Replace("-", "_")
                            If IsNumeric(CStr(_tableName(0))) Then _tableName = _tableName.Insert(0, "_")
                            FileLbl.Text = "dbo." + _tableName
                            Dim SQLStatement As String = ""
                            ' CREATE TABLE is wrapped in IF NOT EXISTS, so repeated uploads append
                            ' to the same table. The OBJECT_ID argument is a string literal, so
                            ' single quotes in the quoted name are doubled, giving for example
                            ' N'[dbo].[_12_run_A]'. Type N'U' matches user tables only.
                            SQLStatement &= "IF Not EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'" & ("[dbo]." & QuoteSqlName(_tableName)).Replace("'", "''") & "') AND type in (N'U'))"
                            SQLStatement &= " BEGIN "
                            SQLStatement &= $"CREATE TABLE {QuoteSqlName(_tableName)}"
                            SQLStatement &= "("
                            ' The server fills the identity column. It gets no bulk copy mapping,
                            ' so only the DataTable's columns are supplied.
                            SQLStatement &= "data_id INT PRIMARY KEY IDENTITY (1, 1),"
                            dtResults = ControlMain.SQLDataTable

                            Dim count As Integer = 0
                            ' Every column becomes varchar(max). Only the last column omits the
                            ' trailing comma, so the list closes cleanly. The loop indexes by
                            ' count rather than using col.
                            For Each col In dtResults.Columns

                                Try
                                    If count <> dtResults.Columns.Count - 1 Then
                                        SQLStatement &= QuoteSqlName(dtResults.Columns(count).ColumnName) & " varchar(max),"
                                    Else
                                        SQLStatement &= QuoteSqlName(dtResults.Columns(count).ColumnName) & " varchar(max)"
                                    End If
                                    count += 1
                                Catch ex As Exception
                                    MessageBox.Show(ex.Message)
                                End Try
                            Next

                            SQLStatement &= ") "
                            SQLStatement &= "END "
                            ' These replacements run on the whole statement text. A column such as
                            ' "Zone_%" is created as "Zone", and any "*_" sequence is dropped,
                            ' including one inside the table name.
                            SQLStatement = SQLStatement.Replace("_%", "")
                            SQLStatement = SQLStatement.Replace("*_", "")
                            Dim cmd1 As New SqlCommand(SQLStatement, conn)
                            cmd1.CommandType = CommandType.Text
                            cmd1.CommandText = SQLStatement
                            Try
                                cmd1.ExecuteNonQuery()
                            Catch ex As Exception
                                MessageBox.Show(ex.Message)
                            End Try

                            ' Each DataTable column is mapped to the destination column created
                            ' from its name, with the same "_%" and "*_" removals applied.
                            Using bulkCopy As New SqlBulkCopy(conn)
                                bulkCopy.DestinationTableName = _tableName
                                For Each col In dtResults.Columns
                                    bulkCopy.ColumnMappings.Add(col.ToString(), col.ToString().Replace("_%", "").Replace("*_", ""))
                                Next
                                AddHandler bulkCopy.SqlRowsCopied, AddressOf OnSqlRowsCopied

                                ' This second assignment replaces the bare name set above.
                                ' WriteToServer uses this schema-qualified, bracket-quoted form.
                                bulkCopy.DestinationTableName = "dbo." + QuoteSqlName(_tableName)
                                ' SqlRowsCopied is raised after every 50 rows copied, and
                                ' OnSqlRowsCopied receives it.
                                bulkCopy.NotifyAfter = 50

                                Try

                                    bulkCopy.WriteToServer(dtResults)

                                    ' Unbinding and clearing first makes the grid rebuild its
                                    ' columns from dtResults instead of keeping columns from an
                                    ' earlier binding.
                                    SQLDataDGV.DataSource = Nothing
                                    SQLDataDGV.Rows.Clear()
                                    SQLDataDGV.Columns.Clear()
                                    SQLDataDGV.DataSource = dtResults
                                    SQLDataDGV.Refresh()
                                    ' COUNT(*) covers the whole table, so after earlier uploads to
                                    ' the same table the number includes those rows too.
                                    Dim numRecordscheck As Long = Convert.ToInt32((New SqlCommand("SELECT COUNT(*) FROM dbo." & QuoteSqlName(_tableName), conn)).ExecuteScalar)

                                    If ControlMain.SQLFlag = False Then MessageBox.Show("Database Upload Successful! " + numRecordscheck.ToString + " rows added")

                                Catch ex As Exception
                                    ' Any bulk copy failure is shown as a lost session: the
                                    ' indicators are reset to disconnected, but conn itself is
                                    ' left as it is.
                                    MessageBox.Show(ex.Message)
                                    ConnectLbl.Text = "No Connection"
                                    ConnectLbl.ForeColor = Color.Black
                                    ControlMain.DBLogInPxBx.Visible = False
                                End Try


                            End Using
                        Else
                            MessageBox.Show("Please Connect To SQL Server first!")
                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                ' Access path. It asks for a new .accdb file, creates it with ADOX, creates a
                ' table named after the data log file and inserts the rows through a data adapter.
                ' No server login is involved.
                Case 1
                    'Create ACCESS database

                    Try

                        ' The outer check already requires more than one row, so this test always
                        ' passes here.
                        If ControlMain.SQLDataTable.Rows.Count > 0 Then
                            Dim _tableName As String = ""
                            SaveFD.OverwritePrompt = True
                            MessageBox.Show("Please Create a Data base File To have data stored In")
                            Dim SaveFD1 As New SaveFileDialog
                            SaveFD1.Filter = "ACCDB File|*.accdb"
                            SaveFD1.Title = "Save As accdb File"


                            ' If the dialog is cancelled, the location box keeps its previous text
                            ' and SaveFD1.FileName stays empty, so the table name taken from it
                            ' below is empty.
                            If SaveFD1.ShowDialog = DialogResult.OK Then
                                DBFileLocationTxBx.Text = SaveFD1.FileName
                            End If

                            ' AccessLogin is shown modally before the file is created; its result
                            ' is not read here.
                            AccessLogin.ShowDialog()
                            _tableName = Path.GetFileNameWithoutExtension(SaveFD1.FileName)
                            DataNameTxBx.Text = _tableName
                            ' A failed creation, such as when the file already exists, only shows
                            ' the ADOX message. The branch carries on and opens whatever file is
                            ' at that path.
                            If CreateAccessDatabase(DBFileLocationTxBx.Text) Then
                                MsgBox("Database created")
                            End If


                            dtResults = ControlMain.SQLDataTable.Copy()
                            Dim AccessConn As New OleDbConnection

                            ' This string is overwritten below by the builder, which sets the same
                            ' provider, path and exclusive mode.
                            AccessConn.ConnectionString = GetConnectionString(DBFileLocationTxBx.Text)
                            Dim AccessBuilder As New OleDbConnectionStringBuilder
                            AccessBuilder("Provider") = "Microsoft.ACE.OLEDB.12.0"
                            AccessBuilder("Data Source") = DBFileLocationTxBx.Text
                            ' Exclusive mode keeps other connections out of the file while this
                            ' one is open.
                            AccessBuilder("Mode") = "Share Exclusive" '"ShareDenyNone"
                            AccessConn.ConnectionString = AccessBuilder.ConnectionString

                            Try
                                AccessConn.Open()
                            Catch ex As Exception
                                MessageBox.Show(ex.Message)
                            End Try

                            ' Unlike the SQL Server path, only spaces are replaced here.
                            ' QuoteAccessName then brackets the name and throws if it contains a
                            ' bracket, which ends the branch through the outer catch.
                            Dim dataLogFileName As String = Path.GetFileNameWithoutExtension(ControlMain.DataLogFile)
                            dataLogFileName = dataLogFileName.Replace(" ", "_")
                            FileLbl.Text = dataLogFileName

                            Dim SQLStatement As String = ""

                            SQLStatement &= $"CREATE TABLE {QuoteAccessName(dataLogFileName)}"
                            SQLStatement &= "("
                            Dim count As Integer = 0
                            For Each col In dtResults.Columns
                                ' Access column names drop "_%" and "*_", and "Time" gets a
                                ' suffix. For example, "Time" becomes "Time_HHMMSS" and "Zone_%"
                                ' becomes "Zone". Every column except the last is varchar(25); the
                                ' last is varchar(200).
                                Dim accessColumnName As String = dtResults.Columns(count).ColumnName.Replace("_%", "").Replace("*_", "").Replace("Time", "Time_HHMMSS")
                                If count <> dtResults.Columns.Count - 1 Then
                                    SQLStatement &= QuoteAccessName(accessColumnName) & " varchar(25),"
                                Else
                                    SQLStatement &= QuoteAccessName(accessColumnName) & " varchar(200)"
                                End If
                                count += 1
                            Next


                            SQLStatement &= ")"

                            ' Applies the same renaming to the DataTable's own columns, so the
                            ' names the command builder reads from the table match the created
                            ' columns.
                            For i As Integer = 0 To dtResults.Columns.Count - 1
                                dtResults.Columns(i).ColumnName = dtResults.Columns(i).ColumnName.Replace("_%", "")
                                dtResults.Columns(i).ColumnName = dtResults.Columns(i).ColumnName.Replace("*_", "")
                                dtResults.Columns(i).ColumnName = dtResults.Columns(i).ColumnName.Replace("Time", "Time_HHMMSS")
                            Next

                            SQLDataDGV.DataSource = dtResults

                            If AccessConn.State = ConnectionState.Open Then
                                ' The Using blocks dispose AccessConn, the command and the adapter
                                ' once the inserts finish.
                                Using AccessConn
                                    Using cmd As New OleDbCommand() 'If Caught there is Error with the file!
                                        With cmd
                                            .Connection = AccessConn
                                            .CommandText = SQLStatement

                                            Try
                                                ' If CREATE TABLE fails, for example because a
                                                ' reused file already holds the table, only a
                                                ' message is shown; the inserts still run against
                                                ' the existing table.
                                                .ExecuteNonQuery()
                                            Catch ex As Exception
                                                MessageBox.Show(ex.Message)
                                            End Try

                                            ' This SELECT becomes the adapter's SelectCommand.
                                            ' OleDbCommandBuilder derives the INSERT used by
                                            ' Update from it and from the table's columns.
                                            .CommandText = "SELECT * FROM " & QuoteAccessName(dataLogFileName)
                                            Try
                                                .ExecuteNonQuery()
                                            Catch ex As Exception
                                                MessageBox.Show(ex.Message)
                                            End Try

                                        End With
                                        Using adapter As New OleDbDataAdapter(cmd)
                                            Dim builder As New OleDbCommandBuilder(adapter)
                                            If Not IsNothing(dtResults) Then
                                                Using builder
                                                    ' Update sends an INSERT for each row whose RowState
                                                    ' is Added and returns how many rows it changed.
                                                    ' Rows already in the Unchanged state are not sent.
                                                    MsgBox(adapter.Update(dtResults) & " rows updated")
                                                End Using
                                            End If
                                        End Using
                                    End Using
                                End Using
                            End If

                            If AccessConn.State = ConnectionState.Open Then
                                Using AccessConn
                                    Using cmd As New OleDbCommand() 'If Caught there is Error with the file!
                                        With cmd
                                            .Connection = AccessConn
                                            .CommandText = "ALTER DATABASE PASSWORD " & MainStartup.AccessPW & " NULL"

                                            Try
                                                .ExecuteNonQuery()
                                            Catch ex As Exception
                                                MessageBox.Show(ex.Message)
                                            End Try
                                        End With
                                    End Using
                                End Using

                            End If

                            AccessConn.Close()
                        Else
                            MessageBox.Show("No Data Available, Cannot create database!")
                        End If
                    Catch ex As Exception
                    End Try

                ' Cloud path for formats 2 and 3. It checks for and creates the database over the
                ' login connection, which stays open for later uploads, then opens a second
                ' connection with the database as the initial catalog to create the table and
                ' bulk-copy the rows.
                Case 2, 3
                    'upload data to online database created through one of our servers, currently using MS Azure (Case 2) or Amazon AWS (Case 3)

                    Try
                        ' And does not short-circuit, so both tests are evaluated. A missing login
                        ' (conn is Nothing) or an empty DatabaseName leads to the message at the
                        ' bottom of the branch.
                        If Not conn Is Nothing And DatabaseName <> "" Then

                            If Not CheckDatabaseExists(conn, DatabaseName) Then

                                DatabaseCopy.Show()

                                'Unlike setup info table, we need to create the DB if it does not exist.
                                Try
                                    DBObj = conn.CreateCommand
                                    DBStr = "CREATE DATABASE [" + Replace(DatabaseName, "]", "]]") + "]"
                                    DBObj.CommandType = CommandType.Text
                                    DBObj.CommandText = DBStr
                                    DBObj.CommandTimeout = 300
                                    DBObj.ExecuteNonQuery()
                                    MessageBox.Show(DatabaseName + " Database Created... OK To continue!")
                                Catch ex As Exception

                                    MessageBox.Show(ex.Message)
                                End Try

                                DatabaseCopy.Close()
                            End If


                            ' GetConnectionString2 chooses its encryption settings from the server
                            ' text, not from the format box.
                            Dim ConnectString As String = GetConnectionString2(Me.DatabaseName)
                            Dim conn2 As New SqlConnection(ConnectString)
                            Try
                                conn2.Open()
                            Catch ex As Exception
                                MessageBox.Show(ex.Message)
                            End Try

                            ' The branch continues even if the open failed. The CREATE and the
                            ' bulk copy then fail on conn2 and show their own messages.
                            If conn2.State = ConnectionState.Open Then
                                MessageBox.Show("Connected To database " + DatabaseName)
                            Else
                                MessageBox.Show("Error - Not connected To database!")
                            End If

                            ' Uses the same table-name rules as the SQL Server path, except that
                            ' hyphens and a leading digit are left as they are. The bracket
                            ' quoting below still accepts them.
                            Dim dataLogFileName As String = Path.GetFileNameWithoutExtension(ControlMain.DataLogFile)
                            dataLogFileName = dataLogFileName.Replace(" ", "_")
                            FileLbl.Text = "dbo." + dataLogFileName
                            Dim SQLStatement As String = ""
                            SQLStatement &= "If Not EXISTS (Select * FROM sys.objects WHERE object_id = OBJECT_ID(N'" & ("[dbo]." & QuoteSqlName(dataLogFileName)).Replace("'", "''") & "') AND type in (N'U'))"
                            SQLStatement &= " BEGIN "
                            SQLStatement &= "CREATE TABLE " & QuoteSqlName(dataLogFileName)
                            SQLStatement &= "("
                            SQLStatement &= "data_id INT PRIMARY KEY IDENTITY (1, 1),"
                            dtResults = ControlMain.SQLDataTable

                            Dim count As Integer = 0
                            For Each col In dtResults.Columns

                                If count <> dtResults.Columns.Count - 1 Then
                                    SQLStatement &= QuoteSqlName(dtResults.Columns(count).ColumnName) & " varchar(max),"
                                Else
                                    SQLStatement &= QuoteSqlName(dtResults.Columns(count).ColumnName) & " varchar(max)"
                                End If
                                count += 1

                            Next

                            SQLStatement &= ") "
                            SQLStatement &= "END "
                            SQLStatement = SQLStatement.Replace("_%", "")
                            SQLStatement = SQLStatement.Replace("*_", "")
                            Dim cmd1 As New SqlCommand(SQLStatement, conn2)
                            cmd1.CommandType = CommandType.Text
                            cmd1.CommandText = SQLStatement

                            Try
                                cmd1.ExecuteNonQuery()
                            Catch ex As Exception
                                MessageBox.Show(ex.Message)
                            End Try

                            Using bulkCopy As New SqlBulkCopy(conn2)
                                bulkCopy.DestinationTableName = dataLogFileName

                                For Each col In dtResults.Columns
                                    bulkCopy.ColumnMappings.Add(col.ToString(), col.ToString().Replace("_%", "").Replace("*_", ""))
                                Next

                                AddHandler bulkCopy.SqlRowsCopied, AddressOf OnSqlRowsCopied

                                bulkCopy.DestinationTableName = "dbo." + QuoteSqlName(dataLogFileName)
                                bulkCopy.NotifyAfter = 50

                                Try
                                    bulkCopy.WriteToServer(dtResults)
                                    SQLDataDGV.DataSource = dtResults
                                    MessageBox.Show("Upload Successful")
                                Catch ex As Exception
                                    MessageBox.Show(ex.Message)
                                End Try


                            End Using

                            conn2.Close()

                            'Do not close cloud connection to kill it here, user may have to login or logout of that DB to access it again.
                        Else
                            MessageBox.Show("Please Connect to Cloud Service first!")
                        End If
                    Catch ex As Exception
                    End Try
            End Select

            ' Runs after every format branch, so any grid binding made inside a branch is cleared
            ' once the upload finishes.
            SQLDataDGV.DataSource = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Builds the login connection string for the chosen format. The username and password go into
    ''' the SQL builder for every format but appear in the result only for formats other than 1.
    ''' </summary>
    Private Function GetConnectionString(ByVal DatabaseName As String) As String

        Dim SqlBuilder As New SqlConnectionStringBuilder
        Dim AccessBuilder As New OleDbConnectionStringBuilder
        SqlBuilder.Password = Me.PasswordTxtBx.Text
        SqlBuilder.UserID = Me.UsernameTxtBx.Text

        Select Case DatabaseTypeCmBx.SelectedIndex
            ' With no format selected, the warning is shown and the returned string carries only
            ' the credentials, with no server.
            Case -1
                MessageBox.Show("Please select a Database Format")
            Case 0
                SqlBuilder("Data Source") = Me.ServerTxBx.Text
                ' Uses SQL authentication with the typed credentials. The catalog is master, so
                ' the login works before the target database exists, and the file location box
                ' supplies the attach file name.
                SqlBuilder("integrated Security") = False
                SqlBuilder("Initial Catalog") = "master"
                SqlBuilder("AttachDBFilename") = DBFileLocationTxBx.Text
            Case 1
                ' For Access the parameter is used as the file path. For example,
                ' "C:\data\log.accdb" yields a string with Provider, Data Source and exclusive
                ' Mode.
                AccessBuilder("Provider") = "Microsoft.ACE.OLEDB.12.0"
                AccessBuilder("Data Source") = DatabaseName
                AccessBuilder("Mode") = "Share Exclusive"

            Case 2
                ' Format 2 gets an explicit tcp: prefix, and both cloud formats append port 1433
                ' after a comma. For example, server text "host" becomes "tcp:host, 1433" for
                ' format 2 and "host, 1433" for format 3.
                SqlBuilder.DataSource = "tcp:" + Me.ServerTxBx.Text + ", 1433"
            Case 3
                SqlBuilder.DataSource = Me.ServerTxBx.Text + ", 1433"
        End Select

        Dim ConnectionString As String
        ' Index 1 returns the OLE DB string; every other index, including -1, returns the SQL
        ' string.
        If DatabaseTypeCmBx.SelectedIndex <> 1 Then
            ConnectionString = SqlBuilder.ConnectionString
        Else
            ConnectionString = AccessBuilder.ConnectionString
        End If

        Return ConnectionString

    End Function

    ''' <summary>
    ''' Builds the post-login string, which names the database as the initial catalog and sets a
    ''' 300-second connection timeout. Server text containing amazonaws.com gets a plain data source
    ''' with TrustServerCertificate=True. Any other server is given a tcp endpoint with Encrypt=True
    ''' and TrustServerCertificate=False.
    ''' </summary>
    Private Function GetConnectionString2(ByVal DatabaseName As String) As String

        If Me.ServerTxBx.Text.Contains("amazonaws.com") Then
            Return $"Data Source={Me.ServerTxBx.Text},1433;TrustServerCertificate=True;Connection Timeout=300;User ID={QuoteConnectionValue(Me.UsernameTxtBx.Text)};Password={QuoteConnectionValue(Me.PasswordTxtBx.Text)};Initial Catalog={DatabaseName};"
        Else
            Return $"Server = tcp:{Me.ServerTxBx.Text}, 1433;Persist Security Info=False;MultipleActiveResultSets=False;Encrypt=True;TrustServerCertificate=False;Connection Timeout=300;User ID={QuoteConnectionValue(Me.UsernameTxtBx.Text)};Password={QuoteConnectionValue(Me.PasswordTxtBx.Text)};Initial Catalog={DatabaseName};"
        End If


    End Function

    ''' <summary>
    ''' Receives the SqlRowsCopied progress event that both bulk copies raise every 50 rows; it
    ''' takes no action.
    ''' </summary>
    Private Sub OnSqlRowsCopied(sender As Object, args As SqlRowsCopiedEventArgs)

    End Sub

    ''' <summary>
    ''' Brackets a SQL Server identifier and doubles any closing bracket inside it, so "a]b" becomes
    ''' "[a]]b]" and cannot end the quoting early.
    ''' </summary>
    Private Shared Function QuoteSqlName(ByVal name As String) As String
        Return "[" & name.Replace("]", "]]") & "]"
    End Function

    ''' <summary>
    ''' Access names get no bracket escaping, so a name containing [ or ] is rejected with
    ''' ArgumentException rather than quoted.
    ''' </summary>
    Private Shared Function QuoteAccessName(ByVal name As String) As String
        If name.IndexOfAny(New Char() {"["c, "]"c}) >= 0 Then
            Throw New ArgumentException("Invalid name: " & name)
        End If
        Return "[" & name & "]"
    End Function

    ''' <summary>
    ''' Encloses a connection string value in double quotes and doubles any double quote inside it,
    ''' so ; and = in the value are read as part of the value.
    ''' </summary>
    Private Shared Function QuoteConnectionValue(ByVal value As String) As String
        Return """" & If(value, "").Replace("""", """""") & """"
    End Function

    ''' <summary>
    ''' Returns True when sys.databases on the connection's server has a row with the given name. A
    ''' Nothing connection shows a message and returns False. A query failure, such as a closed
    ''' connection, shows the error and also returns False, so callers then attempt CREATE DATABASE.
    ''' </summary>
    Public Shared Function CheckDatabaseExists(sqlConnection As SqlConnection, ByVal database As String) As Boolean
        Dim sql As String = "select * from sys.databases where name=@name"
        Dim databaseExists As Boolean = False

        ' sql is a non-empty literal, so only the connection test decides this branch.
        If sql <> "" And Not sqlConnection Is Nothing Then
            Using sqlCommand As New SqlCommand(sql, sqlConnection)
                ' The name is sent as a parameter rather than spliced into the query. A Nothing
                ' name is sent as an empty string, which matches no database.
                sqlCommand.Parameters.AddWithValue("@name", If(database, ""))
                Try
                    Using sqlDataReader As SqlDataReader = sqlCommand.ExecuteReader
                        databaseExists = sqlDataReader.HasRows
                    End Using
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End Using
        Else
            MessageBox.Show("SQL Connection not established! Please connect to cloud service first!")
        End If
        Return databaseExists

    End Function

    ''' <summary>
    ''' After load, keeps the box, DatabaseName and SetupInfoTemp.DatabaseName in step and
    ''' lowercase. Assigning Text inside this handler raises TextChanged once more, but that second
    ''' pass writes the same text, so the recursion ends there.
    ''' </summary>
    Private Sub DataNameTxBx_TextChanged(sender As Object, e As EventArgs) Handles DataNameTxBx.TextChanged
        If Isloaded Then
            Me.DataNameTxBx.Text = Me.DataNameTxBx.Text.ToLower()
            Me.DatabaseName = Me.DataNameTxBx.Text
            Me.SetupInfoTemp.DatabaseName = DataNameTxBx.Text
        End If


    End Sub

    ''' <summary>
    ''' Copies every box into SetupInfoTemp and writes it as XML under the common application data
    ''' folder, in ProcessView\Settings, with FileName as the file name. The form is hidden rather
    ''' than closed, so conn and the entered values remain for the next time it is shown. Hide runs
    ''' even if saving throws.
    ''' </summary>
    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click

        Try

            Me.SetupInfoTemp.SQLServerFile = Me.DBFileLocationTxBx.Text
            Me.SetupInfoTemp.DBFormat = Me.DatabaseTypeCmBx.SelectedIndex
            Me.SetupInfoTemp.ConnectString = Me.ServerTxBx.Text
            Me.SetupInfoTemp.DatabaseName = Me.DataNameTxBx.Text
            Me.SetupInfoTemp.DBPassword = Me.PasswordTxtBx.Text
            Me.SetupInfoTemp.DBUsername = Me.UsernameTxtBx.Text
            Me.SetupInfoTemp.LoginDBCkBx = LoginDBCkBx.Checked

            ' When File1.SaveXML returns False, "Save Error" is shown; an exception is swallowed
            ' by the empty catch.
            If Not File1.SaveXML(Path.Combine(Path.Combine(
                Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
               "ProcessView\Settings"), FileName), SetupInfoTemp, GetType(SetupInfo)) Then
                MessageBox.Show("Save Error")
            End If

        Catch ex As Exception
        End Try

        Me.Hide()

    End Sub

    ''' <summary>
    ''' Returns the named entry from the connectionStrings section, or Nothing when no such entry
    ''' exists.
    ''' </summary>
    Private Shared Function GetConnectionStringByName(ByVal name As String) As String

        Dim returnValue As String = Nothing

        Dim settings As ConnectionStringSettings = ConfigurationManager.ConnectionStrings(name)

        If Not settings Is Nothing Then
            returnValue = settings.ConnectionString
        End If

        Return returnValue

    End Function

    ''' <summary>
    ''' Every change after load, including each keystroke, updates SetupInfoTemp and rewrites the
    ''' ConnectString key in the application's config file.
    ''' </summary>
    Private Sub ServerTxBx_TextChanged(sender As Object, e As EventArgs) Handles ServerTxBx.TextChanged
        If Isloaded Then
            Me.SetupInfoTemp.ConnectString = Me.ServerTxBx.Text
            AddUpdateAppSettings("ConnectString", Me.ServerTxBx.Text)
        End If
    End Sub

    ''' <summary>
    ''' Adds the key when it is absent and updates it otherwise. It saves only the modified
    ''' sections, then refreshes the cached section so later ConfigurationManager.AppSettings reads
    ''' see the new value. Only ConfigurationErrorsException is caught; other exceptions reach the
    ''' caller.
    ''' </summary>
    Public Sub AddUpdateAppSettings(ByVal key As String, ByVal value As String)
        Try
            Dim oConfig As Configuration =
                    ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
            Dim settings As KeyValueConfigurationCollection = oConfig.AppSettings.Settings
            If IsNothing(settings(key)) Then
                settings.Add(key, value)
            Else
                settings(key).Value = value
            End If
            oConfig.Save(ConfigurationSaveMode.Modified)
            ConfigurationManager.RefreshSection(oConfig.AppSettings.SectionInformation.Name)

        Catch e As ConfigurationErrorsException
        End Try
    End Sub

    ''' <summary>
    ''' Creates an empty .accdb at the given path through ADOX with the ACE 12.0 provider and
    ''' returns True on success. A COMException, such as when the file already exists, shows a
    ''' message and returns False. Other exception types are not caught.
    ''' </summary>
    Public Function CreateAccessDatabase(ByVal DatabaseFullPath As String) As Boolean

        Dim Catalog As ADOX.Catalog
        Dim created As Boolean = False

        'Create a new ADOX Catalogue Class
        Catalog = New ADOX.Catalog

        'Try and create the database using the ACE 12.0 OLEDB provider
        Try
            Dim TargetString As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & DatabaseFullPath
            Catalog.Create(TargetString)
            created = True

        Catch COMExcept As COMException
            MessageBox.Show(COMExcept.Message & " , Database will not be created")
            created = False

        Finally
            'Release the resources that were created.
            Catalog = Nothing

        End Try

        Return created


    End Function
    ' To toggle a config encryption use the following method
    Public Shared Sub ToggleConfigEncryption(ByVal exeConfigName As String)
        ' Takes the exe configuration file name as a parameter
        Try
            ' Open the configuration file and retrieve 
            ' the connectionStrings section.
            Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(exeConfigName)
            ' Expects the config file to have a connectionStrings section. If the lookup returns
            ' Nothing, the property access below throws, and the empty catch ends the call with
            ' nothing changed.
            Dim section As ConnectionStringsSection = DirectCast(config.GetSection("connectionStrings"), ConnectionStringsSection)

            ' Each call flips the state: a protected section is decrypted, and an unprotected one
            ' is encrypted with the Windows Data Protection API provider.
            If section.SectionInformation.IsProtected Then
                ' Removes encryption.
                section.SectionInformation.UnprotectSection()
            Else
                ' Encrypts the section.
                section.SectionInformation.ProtectSection("DataProtectionConfigurationProvider")
            End If

            ' Saves the encrypted configuration file.
            config.Save()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Starts CastBlinkingEffectCallee on a new thread. IsBackground False makes it a foreground
    ''' thread, so the process does not exit until the loop ends.
    ''' </summary>
    Public Sub CastBlinkingEffectBG()
        ' Call this from your form
        ' Spread in a different thread
        Dim th As Thread = New Thread(AddressOf CastBlinkingEffectCallee) With {.IsBackground = False}
        th.Start()
    End Sub

    Private Sub CastBlinkingEffectCallee()
        ' This is a wrapper method, designed to be called from the thread
        CastBlinkingEffect(2000)
    End Sub

    ''' <summary>
    ''' Each pass sleeps _blinkSpeed - 1500 = 500 ms and then 2000 ms, so one pass takes 2.5
    ''' seconds. With the 2000 passes CastBlinkingEffectCallee requests, the loop runs for about
    ''' 5000 seconds.
    ''' </summary>
    Private Sub CastBlinkingEffect(ByVal _blinkCount As Integer)
        ' Non-UI thread... sort of
        Dim _blinkSpeed As Integer = 2000
        Dim _blinkColor As Color = Color.Green

        For x As Integer = 0 To _blinkCount - 1
            Application.DoEvents()
            Thread.Sleep(_blinkSpeed - 1500)
            Application.DoEvents()
            Thread.Sleep(_blinkSpeed)
        Next
    End Sub

    ''' <summary>
    ''' Closes conn if it is open, points it at a fixed Windows-authentication string for the local
    ''' server, reopens it and runs the statement. conn must already exist, and afterwards it no
    ''' longer targets the server chosen at login. Only a SqlException from the statement is caught;
    ''' an open failure reaches the caller.
    ''' </summary>
    Private Sub ExecuteSQLStmt(ByVal sql As String)

        If conn.State = ConnectionState.Open Then conn.Close()
        ConnectionString = "Integrated Security=SSPI;Initial Catalog=mydb;Data Source=localhost;"
        conn.ConnectionString = ConnectionString
        conn.Open()


        cmd = New SqlCommand(sql, conn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As SqlException
            MessageBox.Show(ex.Message.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' Toggles whether the password box masks its text.
    ''' </summary>
    Private Sub ShowPWBtn_Click(sender As Object, e As EventArgs) Handles ShowPWBtn.Click
        If PasswordTxtBx.UseSystemPasswordChar = True Then
            PasswordTxtBx.UseSystemPasswordChar = False
        Else
            PasswordTxtBx.UseSystemPasswordChar = True
        End If

    End Sub

    ''' <summary>
    ''' Format 1 (Access) hides the server, credential and login controls, since that path uses no
    ''' login. The file location controls are visible for formats 0 and 1, which read a file path,
    ''' and hidden for the cloud formats. An index of -1 takes the Else path and shows the login
    ''' controls.
    ''' </summary>
    Private Sub DatabaseTypeCmBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DatabaseTypeCmBx.SelectedIndexChanged
        If DatabaseTypeCmBx.SelectedIndex = 1 Then
            UserNameLbl.Visible = False
            UsernameTxtBx.Visible = False
            PasswordLbl.Visible = False
            PasswordTxtBx.Visible = False

            LoginBtn.Visible = False
            ConnectLbl.Visible = False
            ShowPWBtn.Visible = False
            ServerLbl.Visible = False
            ServerTxBx.Visible = False
        Else
            UserNameLbl.Visible = True
            UsernameTxtBx.Visible = True
            PasswordLbl.Visible = True
            PasswordTxtBx.Visible = True

            LoginBtn.Visible = True
            ConnectLbl.Visible = True
            ShowPWBtn.Visible = True
            ServerLbl.Visible = True
            ServerTxBx.Visible = True
        End If

        If DatabaseTypeCmBx.SelectedIndex = 0 Or DatabaseTypeCmBx.SelectedIndex = 1 Then
            DBFileLocationTxBx.Visible = True
            DBFileNameLbl.Visible = True
        Else
            DBFileLocationTxBx.Visible = False
            DBFileNameLbl.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Enables the file location box and its label only while the check box is checked; load starts
    ''' it unchecked.
    ''' </summary>
    Private Sub LocalDBCkBx_CheckedChanged(sender As Object, e As EventArgs) Handles LocalDBCkBx.CheckedChanged
        If LocalDBCkBx.Checked Then
            DBFileNameLbl.Enabled = True
            DBFileLocationTxBx.Enabled = True
        Else
            DBFileNameLbl.Enabled = False
            DBFileLocationTxBx.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Closes the shared connection if it is open; the empty catch covers conn being Nothing before
    ''' any login. The indicators are reset even when nothing was open.
    ''' </summary>
    Private Sub LogoutBtn_Click(sender As Object, e As EventArgs) Handles LogoutBtn.Click
        Try
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
        Catch

        End Try

        ConnectLbl.Text = "No Connection"
        ConnectLbl.ForeColor = Color.Black
        ControlMain.DBLogInPxBx.Visible = False

    End Sub
End Class
