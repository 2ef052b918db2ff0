Imports System.Data.SQLite
Imports System.Text
''' <summary>
''' Database Property Inspector Tool
''' Shows what property names and settings keys are ACTUALLY in the database
''' Cross-references with code property names to help rewrite database loading
''' </summary>
Partial Public Class DatabaseInspectorTool
    Inherits Form

    ''' <summary>
    ''' Path passed in by the caller; the class opens the database only through the connection
    ''' string built from it.
    ''' </summary>
    Private _databasePath As String
    ''' <summary>
    ''' Built once in the constructor and reused, so each load, refresh and comparison opens its own
    ''' short-lived connection.
    ''' </summary>
    Private _connectionString As String

    Public Sub New(databasePath As String)
        _databasePath = databasePath
        _connectionString = $"Data Source={databasePath};Version=3;"

        InitializeComponents()
        ' Categories are filled only after InitializeComponents has created the combo boxes.
        ' Selecting index 0 there raises cmbCategory_SelectedIndexChanged, which lands on the
        ' first header entry and leaves the grid empty.
        LoadCategories()
    End Sub

    Private Sub InitializeComponents()
        Me.Text = "Database Inspector - Property Cross-Reference"
        Me.Size = New Size(1000, 700)
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Font = New Font("Segoe UI", 9)

        ' Create main layout
        Dim mainPanel As New TableLayoutPanel With {
            .Dock = DockStyle.Fill,
            .RowCount = 4,
            .ColumnCount = 1,
            .Padding = New Padding(10)
        }
        mainPanel.RowStyles.Add(New RowStyle(SizeType.Absolute, 80)) ' Top controls
        mainPanel.RowStyles.Add(New RowStyle(SizeType.Percent, 100)) ' Properties grid
        mainPanel.RowStyles.Add(New RowStyle(SizeType.Absolute, 30))  ' Status
        mainPanel.RowStyles.Add(New RowStyle(SizeType.Absolute, 50))  ' Buttons

        ' ============ Top Controls Panel ============
        Dim controlsPanel As New Panel With {.Dock = DockStyle.Fill}

        ' Category selection
        Dim lblCategory As New Label With {.Text = "Category:", .Location = New Point(10, 15), .AutoSize = True}
        controlsPanel.Controls.Add(lblCategory)

        cmbCategory = New ComboBox With {.Location = New Point(80, 12), .Width = 150, .DropDownStyle = ComboBoxStyle.DropDownList}
        controlsPanel.Controls.Add(cmbCategory)

        ' WELVIMEX Number selection
        Dim lblWELVIMEXNumber As New Label With {.Text = "WELVIMEX Number:", .Location = New Point(250, 15), .AutoSize = True}
        controlsPanel.Controls.Add(lblWELVIMEXNumber)

        cmbWELVIMEXNumber = New ComboBox With {.Location = New Point(330, 12), .Width = 100, .DropDownStyle = ComboBoxStyle.DropDownList}
        controlsPanel.Controls.Add(cmbWELVIMEXNumber)

        ' Refresh button
        btnRefresh = New Button With {.Text = "Refresh", .Location = New Point(450, 10), .Size = New Size(80, 30)}
        AddHandler btnRefresh.Click, AddressOf btnRefresh_Click
        controlsPanel.Controls.Add(btnRefresh)

        ' Compare button
        btnCompare = New Button With {
            .Text = "Compare WELVIMEX Instances",
            .Location = New Point(550, 10),
            .Size = New Size(150, 30),
            .Enabled = False
        }
        AddHandler btnCompare.Click, AddressOf btnCompare_Click
        controlsPanel.Controls.Add(btnCompare)

        ' Info label
        Dim lblInfo As New Label With {
            .Text = "💡 Tip: Select a category and WELVIMEX number to see properties stored in database",
            .Location = New Point(10, 50),
            .AutoSize = True,
            .ForeColor = Color.Gray
        }
        controlsPanel.Controls.Add(lblInfo)

        mainPanel.Controls.Add(controlsPanel, 0, 0)

        ' ============ Properties Grid ============
        Dim propPanel As New GroupBox With {.Text = "Properties Stored in Database", .Dock = DockStyle.Fill}

        dgvProperties = New DataGridView With {
            .Dock = DockStyle.Fill,
            .AllowUserToAddRows = False,
            .AllowUserToDeleteRows = False,
            .ReadOnly = True,
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect,
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill,
            .BackgroundColor = Color.White,
            .Font = New Font("Consolas", 9)
        }

        ' Add columns
        dgvProperties.Columns.Add("PropertyName", "Property Name (Your Code)")
        dgvProperties.Columns.Add("DatabaseKey", "Database SettingKey")
        dgvProperties.Columns.Add("Value", "Current Value")
        dgvProperties.Columns.Add("Type", "Data Type")
        dgvProperties.Columns.Add("CodeAccess", "Code Access Example")

        dgvProperties.Columns("PropertyName").Width = 200
        dgvProperties.Columns("DatabaseKey").Width = 200
        dgvProperties.Columns("Value").Width = 200
        dgvProperties.Columns("Type").Width = 100
        dgvProperties.Columns("CodeAccess").Width = 300

        propPanel.Controls.Add(dgvProperties)
        mainPanel.Controls.Add(propPanel, 0, 1)

        ' ============ Status Label ============
        lblStatus = New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft, .Text = "Ready. Select category to begin."}
        mainPanel.Controls.Add(lblStatus, 0, 2)

        ' ============ Buttons Panel ============
        Dim buttonsPanel As New FlowLayoutPanel With {
            .Dock = DockStyle.Fill,
            .FlowDirection = FlowDirection.RightToLeft,
            .Padding = New Padding(0, 10, 0, 0)
        }

        btnClose = New Button With {.Text = "Close", .Size = New Size(100, 35), .DialogResult = DialogResult.Cancel}
        AddHandler btnClose.Click, AddressOf btnClose_Click
        buttonsPanel.Controls.Add(btnClose)

        btnExport = New Button With {.Text = "Export to CSV", .Size = New Size(120, 35)}
        AddHandler btnExport.Click, AddressOf btnExport_Click
        buttonsPanel.Controls.Add(btnExport)

        mainPanel.Controls.Add(buttonsPanel, 0, 3)

        Me.Controls.Add(mainPanel)
        Me.CancelButton = btnClose
    End Sub

    ''' <summary>
    ''' Entries starting with "--" are group headers, not categories, and the rest of the class
    ''' recognises them only by that prefix, so a real category name must not begin with "--".
    ''' Entries under the first header are read without an instance number and entries under the
    ''' second header are read per instance.
    ''' </summary>
    Private Sub LoadCategories()
        Try
            cmbCategory.Items.Clear()
            cmbCategory.Items.Add("-- Application Settings --")
            cmbCategory.Items.Add("Menu")
            cmbCategory.Items.Add("Security")
            cmbCategory.Items.Add("-- Per-WELVIMEX Settings --")
            cmbCategory.Items.Add("DataLog")
            cmbCategory.Items.Add("Report")
            cmbCategory.Items.Add("Setup")
            cmbCategory.SelectedIndex = 0
        Catch ex As Exception
            MessageBox.Show($"Error loading categories: {ex.Message}", "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Wired through WithEvents, so it is active as soon as the constructor assigns cmbCategory. It
    ''' sets which controls are usable for the chosen entry, then loads the grid unless a header was
    ''' picked.
    ''' </summary>
    Private Sub cmbCategory_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCategory.SelectedIndexChanged
        Try
            Dim selectedCategory = cmbCategory.SelectedItem?.ToString()

            ' Application settings don't need WELVIMEX number
            If selectedCategory = "Menu" OrElse selectedCategory = "Security" Then
                ' For Menu and Security the number box is disabled and cleared, so LoadProperties
                ' falls back to instance 0. The comparison, which reads only per-instance
                ' settings, is switched off.
                cmbWELVIMEXNumber.Enabled = False
                cmbWELVIMEXNumber.SelectedIndex = -1
                btnCompare.Enabled = False
            ElseIf selectedCategory?.StartsWith("--") Then
                ' Picking a header empties the grid and returns early, so no query runs for an
                ' entry that is not a category.
                cmbWELVIMEXNumber.Enabled = False
                dgvProperties.Rows.Clear()
                lblStatus.Text = "Select a category"
                Exit Sub
            Else
                cmbWELVIMEXNumber.Enabled = True
                ' Repopulating the list resets the selection to WELVIMEX1 every time a per-instance
                ' category is chosen.
                LoadWELVIMEXNumbers()
                btnCompare.Enabled = True
            End If

            ' Load properties
            If Not selectedCategory?.StartsWith("--") Then
                LoadProperties()
            End If

        Catch ex As Exception
            MessageBox.Show($"Error: {ex.Message}", "Error")
        End Try
    End Sub

    ''' <summary>
    ''' The list always holds WELVIMEX1 through WELVIMEX50 in order, so an item's index plus one is its
    ''' instance number. LoadProperties relies on this rather than parsing the item text.
    ''' </summary>
    Private Sub LoadWELVIMEXNumbers()
        Try
            cmbWELVIMEXNumber.Items.Clear()
            For i As Integer = 1 To 50
                cmbWELVIMEXNumber.Items.Add($"WELVIMEX{i}")
            Next
            cmbWELVIMEXNumber.SelectedIndex = 0 ' Default to WELVIMEX1
        Catch ex As Exception
            MessageBox.Show($"Error loading WELVIMEX numbers: {ex.Message}", "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Fires when code changes the selection, as LoadWELVIMEXNumbers and the category handler do, as
    ''' well as on user picks.
    ''' </summary>
    Private Sub cmbWELVIMEXNumber_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbWELVIMEXNumber.SelectedIndexChanged
        LoadProperties()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid for the current category and instance by choosing one of three queries by
    ''' category. It fills each row's code-access column from GenerateCodeAccess.
    ''' </summary>
    Private Sub LoadProperties()
        Try
            dgvProperties.Rows.Clear()

            Dim category = cmbCategory.SelectedItem?.ToString()
            If String.IsNullOrEmpty(category) OrElse category.StartsWith("--") Then Exit Sub

            ' Determine WELVIMEX number (0 for application settings)
            Dim welvimexNumber As Integer = 0
            ' A disabled box means an application category, so the number stays 0; otherwise index
            ' 2 (WELVIMEX3) gives 3.
            If cmbWELVIMEXNumber.Enabled AndAlso cmbWELVIMEXNumber.SelectedIndex >= 0 Then
                welvimexNumber = cmbWELVIMEXNumber.SelectedIndex + 1
            End If

            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()

                Dim query As String = ""
                Dim cmd As SQLiteCommand

                ' The branches read different tables: ApplicationSettings filtered by category
                ' only, DataLogSettings joined to DataLogConfigurations on ConfigId and filtered
                ' by instance, and WELVIMEXSettings filtered by both instance and category.
                If category = "Menu" OrElse category = "Security" Then
                    ' Application settings
                    query = "SELECT SettingKey, SettingValue, SettingType, UserRole FROM ApplicationSettings WHERE Category = @cat ORDER BY SettingKey"
                    cmd = New SQLiteCommand(query, conn)
                    cmd.Parameters.AddWithValue("@cat", category)

                ElseIf category = "DataLog" Then
                    ' DataLog settings - stored in DataLogSettings linked to DataLogConfigurations
                    query = "SELECT s.SettingKey, s.SettingValue, s.SettingType FROM DataLogSettings s JOIN DataLogConfigurations c ON s.ConfigId = c.ConfigId WHERE c.WELVIMEXNumber = @welvimex ORDER BY s.SettingKey"
                    cmd = New SQLiteCommand(query, conn)
                    cmd.Parameters.AddWithValue("@welvimex", welvimexNumber)

                ElseIf category = "Report" OrElse category = "Setup" Then
                    ' Per-WELVIMEX settings
                    query = "SELECT SettingKey, SettingValue, SettingType FROM WELVIMEXSettings WHERE WELVIMEXNumber = @welvimex AND Category = @cat ORDER BY SettingKey"
                    cmd = New SQLiteCommand(query, conn)
                    cmd.Parameters.AddWithValue("@welvimex", welvimexNumber)
                    cmd.Parameters.AddWithValue("@cat", category)
                Else
                    ' Any other category leaves cmd unassigned, so returning here keeps
                    ' ExecuteReader from running without a command.
                    Exit Sub
                End If

                Dim recordCount As Integer = 0
                Using reader = cmd.ExecuteReader()
                    While reader.Read()
                        Dim settingKey = reader.GetString(0)
                        ' A NULL stored value is shown as an empty cell.
                        Dim settingValue = If(reader.IsDBNull(1), "", reader.GetString(1))
                        Dim settingType = reader.GetString(2)

                        ' Find potential code property name
                        Dim codeAccess = GenerateCodeAccess(category, settingKey, welvimexNumber)

                        ' The stored key fills both the property-name and database-key columns,
                        ' because the grid treats the key as the code property name.
                        dgvProperties.Rows.Add(settingKey, settingKey, settingValue, settingType, codeAccess)
                        recordCount += 1
                    End While
                End Using

                ' For example, 12 Report rows for WELVIMEX4 give "Loaded 12 properties for WELVIMEX4". With
                ' instance 0, Menu gives "Loaded n properties for Menu".
                lblStatus.Text = $"Loaded {recordCount} properties for {If(welvimexNumber > 0, $"WELVIMEX{welvimexNumber}", category)}"
            End Using

        Catch ex As Exception
            lblStatus.Text = $"Error: {ex.Message}"
            MessageBox.Show($"Error loading properties: {ex.Message}", "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Builds an example access path from the category, key and instance. For example, Report,
    ''' "Interval" and 7 give "ReportSettings7.Interval". Menu and Security share the
    ''' MainStartup.Menus prefix and ignore the instance, and any other category yields an empty
    ''' string.
    ''' </summary>
    Private Function GenerateCodeAccess(category As String, propertyName As String, welvimexNumber As Integer) As String
        Select Case category
            Case "Menu"
                Return $"MainStartup.Menus.{propertyName}"
            Case "Security"
                Return $"MainStartup.Menus.{propertyName}"
            Case "DataLog"
                Return $"DataLogSettings{welvimexNumber}.{propertyName}"
            Case "Report"
                Return $"ReportSettings{welvimexNumber}.{propertyName}"
            Case "Setup"
                Return $"SetupInfo{welvimexNumber}.{propertyName}"
            Case Else
                Return ""
        End Select
    End Function

    Private Sub btnExport_Click(sender As Object, e As EventArgs)
        Try
            ' Rows.Count counts only data rows here, because the grid does not allow the user-add
            ' row.
            If dgvProperties.Rows.Count = 0 Then
                MessageBox.Show("No data to export.", "Info")
                Exit Sub
            End If

            ' The suggested file name carries a timestamp in yyyyMMdd_HHmmss form, so repeated
            ' exports get distinct default names.
            Using dialog As New SaveFileDialog With {
                .Filter = "CSV Files (*.csv)|*.csv",
                .FileName = $"DatabaseProperties_{DateTime.Now:yyyyMMdd_HHmmss}.csv"
            }
                If dialog.ShowDialog() = DialogResult.OK Then
                    Dim sb As New StringBuilder()
                    sb.AppendLine("PropertyName,DatabaseKey,CurrentValue,DataType,CodeAccess")

                    For Each row As DataGridViewRow In dgvProperties.Rows
                        ' Writes the five grid columns in display order, each wrapped in double
                        ' quotes, matching the header line above.
                        sb.AppendLine($"""{row.Cells(0).Value}"",""{row.Cells(1).Value}"",""{row.Cells(2).Value}"",""{row.Cells(3).Value}"",""{row.Cells(4).Value}""")
                    Next

                    ' WriteAllText replaces any existing file at the chosen path.
                    System.IO.File.WriteAllText(dialog.FileName, sb.ToString())
                    MessageBox.Show($"Exported {dgvProperties.Rows.Count} properties to {System.IO.Path.GetFileName(dialog.FileName)}", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show($"Export error: {ex.Message}", "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Opens a modal window with one row per setting key and one column per instance. The values
    ''' come from WELVIMEXSettings for the selected category.
    ''' </summary>
    Private Sub btnCompare_Click(sender As Object, e As EventArgs)
        Try
            Dim category = cmbCategory.SelectedItem?.ToString()
            If String.IsNullOrEmpty(category) OrElse category.StartsWith("--") Then Exit Sub

            ' Create comparison form
            Dim compareForm As New Form With {
                .Text = $"Compare {category} Settings Across WELVIMEX Instances",
                .Size = New Size(1200, 800),
                .StartPosition = FormStartPosition.CenterParent
            }

            Dim compareGrid As New DataGridView With {
                .Dock = DockStyle.Fill,
                .AllowUserToAddRows = False,
                .ReadOnly = True,
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells,
                .BackgroundColor = Color.White
            }

            ' Add columns
            compareGrid.Columns.Add("Property", "Property Name")
            ' The 50 instance columns plus the Property column make 51 columns, which matches the
            ' length of rowData.
            For i As Integer = 1 To 50
                compareGrid.Columns.Add($"WELVIMEX{i}", $"WELVIMEX{i}")
            Next

            ' Get all properties
            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()

                ' Get unique property names
                Dim propNames As New List(Of String)
                Using cmd As New SQLiteCommand("SELECT DISTINCT SettingKey FROM WELVIMEXSettings WHERE Category = @cat ORDER BY SettingKey", conn)
                    cmd.Parameters.AddWithValue("@cat", category)
                    Using reader = cmd.ExecuteReader()
                        While reader.Read()
                            propNames.Add(reader.GetString(0))
                        End While
                    End Using
                End Using

                ' For each property, get values across all F4Ts
                For Each propName In propNames
                    ' VB array bounds are inclusive, so rowData(50) has 51 slots: slot 0 holds the
                    ' key and slots 1 to 50 hold WELVIMEX1 to WELVIMEX50, lining up with the grid columns.
                    Dim rowData(50) As Object
                    rowData(0) = propName

                    ' Runs one scalar query per key and instance on the same open connection; 20
                    ' keys give 1,000 queries.
                    For welvimex As Integer = 1 To 50
                        Using cmd As New SQLiteCommand("SELECT SettingValue FROM WELVIMEXSettings WHERE WELVIMEXNumber = @welvimex AND Category = @cat AND SettingKey = @key", conn)
                            cmd.Parameters.AddWithValue("@welvimex", welvimex)
                            cmd.Parameters.AddWithValue("@cat", category)
                            cmd.Parameters.AddWithValue("@key", propName)
                            Dim value = cmd.ExecuteScalar()
                            ' ExecuteScalar returns Nothing when an instance has no row for the
                            ' key, and that becomes an empty cell.
                            rowData(welvimex) = If(value Is Nothing, "", value.ToString())
                        End Using
                    Next

                    compareGrid.Rows.Add(rowData)
                Next
            End Using

            compareForm.Controls.Add(compareGrid)
            ' ShowDialog blocks until the comparison window is closed.
            compareForm.ShowDialog()

        Catch ex As Exception
            MessageBox.Show($"Compare error: {ex.Message}", "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Re-reads the current selection, so database changes made since the last load become visible.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs)
        LoadProperties()
    End Sub

    ''' <summary>
    ''' Also reached through the Escape key, because this button is the form's CancelButton.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

End Class
