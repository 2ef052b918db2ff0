Imports System.Data.SQLite

''' <summary>
''' Dialog for filtering sessions by profile, equipment and date range
''' </summary>
Partial Public Class SessionFilterDialog
    Inherits Form

    ''' <summary>
    ''' One row of LoggingSessions plus the two values ParseSessionName derives from SessionName;
    ''' the filters compare against ProfileName and EquipmentNameParsed, not the stored
    ''' EquipmentName.
    ''' </summary>
    Private Class SessionData
        Public Property SessionId As Integer
        Public Property SessionName As String
        Public Property EquipmentName As String
        Public Property StartTime As DateTime
        Public Property ProfileName As String ' Parsed from session name
        Public Property EquipmentNameParsed As String ' Parsed from session name
    End Class

    Private _connectionString As String
    ''' <summary>
    ''' Filled once by the constructor, newest first by StartTime, and never changed afterwards;
    ''' every count, filter and returned id list is computed from it.
    ''' </summary>
    Private allSessionData As New List(Of SessionData)
    ''' <summary>
    ''' Distinct non-empty values taken from allSessionData, sorted, which become the dropdown
    ''' entries after the leading "All" item.
    ''' </summary>
    Private availableProfiles As New List(Of String)
    Private availableEquipment As New List(Of String)

    Public Property FilteredSessionIds As List(Of Integer)
    Public Property FilterEnabled As Boolean = False

    ''' <summary>
    ''' Order matters: controls must exist before PopulateDropdowns fills them, and sessions must be
    ''' loaded before options are extracted; setting the dropdown indexes and date pickers fires the
    ''' change handlers, which by then already see the loaded data.
    ''' </summary>
    Public Sub New(connectionString As String)
        _connectionString = connectionString
        InitializeComponent()
        LoadSessionsFromDatabase()
        ExtractFilterOptions()
        PopulateDropdowns()
        UpdateMatchCount()
    End Sub

    ''' <summary>
    ''' On any failure the error is shown and the method returns, leaving allSessionData with
    ''' whatever rows were read before it; the dialog still opens, with fewer or zero sessions.
    ''' </summary>
    Private Sub LoadSessionsFromDatabase()
        Try
            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()

                Dim query As String = "SELECT SessionId, SessionName, EquipmentName, StartTime 
                          FROM LoggingSessions 
                          ORDER BY StartTime DESC"

                Using cmd As New SQLiteCommand(query, conn)
                    Using reader As SQLiteDataReader = cmd.ExecuteReader()
                        While reader.Read()
                            ' StartTime is stored as text and parsed with DateTime.Parse under the
                            ' current culture; a value it cannot parse throws and ends loading
                            ' through the Catch below.
                            Dim sessionInfo As New SessionData With {
                            .SessionId = reader.GetInt32(0),
                            .SessionName = reader.GetString(1),
                            .EquipmentName = If(reader.IsDBNull(2), "", reader.GetString(2)),
                            .StartTime = DateTime.Parse(reader.GetString(3))
                        }

                            ' Parse session name components
                            ParseSessionName(sessionInfo)

                            allSessionData.Add(sessionInfo)
                        End While
                    End Using
                End Using
            End Using
        Catch ex As Exception
            MessageBox.Show("Error loading sessions: " & ex.Message, "Error",
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Splits on underscores: "Oven2_Soak_0915" gives equipment "Oven2" and profile "Soak", while
    ''' "Oven2_0915_1200" gives "Oven2" and an empty profile because the second part starts with a
    ''' digit.
    ''' </summary>
    Private Sub ParseSessionName(sessionInfo As SessionData)
        ' Session names typically follow format: Equipment_Profile_Date_Time
        Dim parts() As String = sessionInfo.SessionName.Split("_"c)

        If parts.Length >= 3 Then
            ' First part is usually equipment name
            sessionInfo.EquipmentNameParsed = parts(0)

            ' Second part might be profile name (if not a timestamp)
            ' Timestamps are usually dates or times starting with a digit
            If parts(1).Length > 0 AndAlso Char.IsDigit(parts(1)(0)) Then
                sessionInfo.ProfileName = ""
            Else
                sessionInfo.ProfileName = parts(1)
            End If
        ElseIf parts.Length = 2 Then
            ' With exactly two parts the second is never treated as a profile.
            sessionInfo.EquipmentNameParsed = parts(0)
            sessionInfo.ProfileName = ""
        Else
            ' Fallback: use full session name
            sessionInfo.EquipmentNameParsed = sessionInfo.SessionName
            ' A name without any underscore, including an empty name, lands in this branch, so the
            ' whole name becomes the equipment and there is no profile.
            sessionInfo.ProfileName = ""
        End If

        ' Also use the EquipmentName field if parsed name is empty
        If String.IsNullOrEmpty(sessionInfo.EquipmentNameParsed) AndAlso Not String.IsNullOrEmpty(sessionInfo.EquipmentName) Then
            ' Reached when the first part is empty, as in "_Soak_0915" or an empty name; the
            ' stored EquipmentName is used with surrounding brackets removed, so "[Oven2]" becomes
            ' "Oven2".
            sessionInfo.EquipmentNameParsed = sessionInfo.EquipmentName.Trim("["c, "]"c)
        End If
    End Sub

    ''' <summary>
    ''' Contains keeps each value once by exact string equality, so "Oven2" and "oven2" would both
    ''' appear; empty values are skipped so no blank entry reaches the dropdowns.
    ''' </summary>
    Private Sub ExtractFilterOptions()
        ' Extract unique profiles and equipment from session data
        For Each session In allSessionData
            ' Equipment
            If Not String.IsNullOrEmpty(session.EquipmentNameParsed) AndAlso
               Not availableEquipment.Contains(session.EquipmentNameParsed) Then
                availableEquipment.Add(session.EquipmentNameParsed)
            End If

            ' Profile
            If Not String.IsNullOrEmpty(session.ProfileName) AndAlso
               Not availableProfiles.Contains(session.ProfileName) Then
                availableProfiles.Add(session.ProfileName)
            End If
        Next

        ' Sort alphabetically
        availableProfiles.Sort()
        availableEquipment.Sort()
    End Sub

    Private Sub PopulateDropdowns()
        ' Populate profile dropdown
        cboProfileFilter.Items.Clear()
        ' Index 0 is always this placeholder; GetFilteredSessions treats any index above 0 as a
        ' real profile, so the placeholder must stay first.
        cboProfileFilter.Items.Add("-- All Profiles --")
        For Each profileName In availableProfiles
            cboProfileFilter.Items.Add(profileName)
        Next
        ' The placeholder guarantees at least one item, so index 0 always exists here.
        If cboProfileFilter.Items.Count > 0 Then
            cboProfileFilter.SelectedIndex = 0
        End If

        ' Populate equipment dropdown
        cboEquipmentFilter.Items.Clear()
        cboEquipmentFilter.Items.Add("-- All Furnaces --")
        For Each equipment In availableEquipment
            cboEquipmentFilter.Items.Add(equipment)
        Next
        If cboEquipmentFilter.Items.Count > 0 Then
            cboEquipmentFilter.SelectedIndex = 0
        End If

        ' Set date range defaults from session data
        If allSessionData.Count > 0 Then
            ' Because the list is ordered newest first, the first element is the latest session;
            ' the loop walks all of them to find the earliest start.
            Dim minDate As DateTime = allSessionData(0).StartTime
            For Each session In allSessionData
                If session.StartTime < minDate Then
                    minDate = session.StartTime
                End If
            Next
            ' The start picker gets midnight of the earliest session's day and the end picker the
            ' last second of today, so with the date filter on and untouched every loaded session
            ' up to now matches.
            dtpFilterStart.Value = minDate.Date
            dtpFilterEnd.Value = DateTime.Now.Date.AddDays(1).AddSeconds(-1)
        End If
    End Sub

    ' Control event handlers for enabling/disabling
    Private Sub chkFilterByProfile_CheckedChanged(sender As Object, e As EventArgs) Handles chkFilterByProfile.CheckedChanged
        ' The null check lets the handler do nothing if it fires before InitializeComponent has
        ' created the combo box.
        If cboProfileFilter IsNot Nothing Then
            cboProfileFilter.Enabled = chkFilterByProfile.Checked
            If Not chkFilterByProfile.Checked Then
                ' Resetting to index 0 fires SelectedIndexChanged when the index actually changes,
                ' so the count may be refreshed there as well as below.
                cboProfileFilter.SelectedIndex = 0 ' Reset to "All"
            End If
            UpdateMatchCount()
        End If
    End Sub

    Private Sub chkFilterByEquipment_CheckedChanged(sender As Object, e As EventArgs) Handles chkFilterByEquipment.CheckedChanged
        If cboEquipmentFilter IsNot Nothing Then
            cboEquipmentFilter.Enabled = chkFilterByEquipment.Checked
            If Not chkFilterByEquipment.Checked Then
                cboEquipmentFilter.SelectedIndex = 0 ' Reset to "All"
            End If
            UpdateMatchCount()
        End If
    End Sub

    Private Sub chkFilterByDate_CheckedChanged(sender As Object, e As EventArgs) Handles chkFilterByDate.CheckedChanged
        If dtpFilterStart IsNot Nothing AndAlso dtpFilterEnd IsNot Nothing Then
            ' The pickers keep their values while disabled; GetFilteredSessions ignores them
            ' unless the box is checked.
            dtpFilterStart.Enabled = chkFilterByDate.Checked
            dtpFilterEnd.Enabled = chkFilterByDate.Checked
            UpdateMatchCount()
        End If
    End Sub

    Private Sub cboProfileFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProfileFilter.SelectedIndexChanged
        ' Every filter control funnels into UpdateMatchCount so the label follows the current
        ' settings.
        UpdateMatchCount()
    End Sub

    Private Sub cboEquipmentFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboEquipmentFilter.SelectedIndexChanged
        UpdateMatchCount()
    End Sub

    Private Sub dtpFilterStart_ValueChanged(sender As Object, e As EventArgs) Handles dtpFilterStart.ValueChanged
        UpdateMatchCount()
    End Sub

    Private Sub dtpFilterEnd_ValueChanged(sender As Object, e As EventArgs) Handles dtpFilterEnd.ValueChanged
        UpdateMatchCount()
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        ' Reset all filter controls
        chkFilterByProfile.Checked = False
        chkFilterByEquipment.Checked = False
        chkFilterByDate.Checked = False
        cboProfileFilter.SelectedIndex = 0
        cboEquipmentFilter.SelectedIndex = 0

        ' Same defaults as PopulateDropdowns, restoring the full date span of the loaded sessions.
        If allSessionData.Count > 0 Then
            Dim minDate As DateTime = allSessionData(0).StartTime
            For Each session In allSessionData
                If session.StartTime < minDate Then
                    minDate = session.StartTime
                End If
            Next
            dtpFilterStart.Value = minDate.Date
            dtpFilterEnd.Value = DateTime.Now.Date.AddDays(1).AddSeconds(-1)
        End If

        UpdateMatchCount()
    End Sub

    ''' <summary>
    ''' Runs the full filter on every change; the label turns red for no matches (also when nothing
    ''' was loaded, since zero is tested first), dark green when all match and dark orange for a
    ''' subset.
    ''' </summary>
    Private Sub UpdateMatchCount()
        If lblMatchCount IsNot Nothing Then
            Dim filteredCount As Integer = GetFilteredSessions().Count
            Dim totalCount As Integer = allSessionData.Count

            lblMatchCount.Text = $"Matching sessions: {filteredCount} of {totalCount}"

            If filteredCount = 0 Then
                lblMatchCount.ForeColor = Color.Red
            ElseIf filteredCount = totalCount Then
                lblMatchCount.ForeColor = Color.DarkGreen
            Else
                lblMatchCount.ForeColor = Color.DarkOrange
            End If
        End If
    End Sub

    ''' <summary>
    ''' The three filters combine with AND; once one fails, the later checks are skipped through the
    ''' matches flag. The result keeps allSessionData's newest-first order.
    ''' </summary>
    Private Function GetFilteredSessions() As List(Of SessionData)
        Dim filtered As New List(Of SessionData)

        For Each session In allSessionData
            Dim matches As Boolean = True

            ' Filter by profile
            If chkFilterByProfile IsNot Nothing AndAlso cboProfileFilter IsNot Nothing Then
                ' A checked box with the "All" item selected applies no profile restriction.
                If chkFilterByProfile.Checked AndAlso cboProfileFilter.SelectedIndex > 0 Then
                    Dim selectedProfile As String = cboProfileFilter.SelectedItem.ToString()
                    If session.ProfileName <> selectedProfile Then
                        matches = False
                    End If
                End If
            End If

            ' Filter by equipment
            If matches AndAlso chkFilterByEquipment IsNot Nothing AndAlso cboEquipmentFilter IsNot Nothing Then
                If chkFilterByEquipment.Checked AndAlso cboEquipmentFilter.SelectedIndex > 0 Then
                    Dim selectedEquipment As String = cboEquipmentFilter.SelectedItem.ToString()
                    ' Compared with the parsed equipment name, so a session whose name has no
                    ' underscore matches only when its whole name equals the selected entry.
                    If session.EquipmentNameParsed <> selectedEquipment Then
                        matches = False
                    End If
                End If
            End If

            ' Filter by date range
            If matches AndAlso chkFilterByDate IsNot Nothing AndAlso
               dtpFilterStart IsNot Nothing AndAlso dtpFilterEnd IsNot Nothing Then
                If chkFilterByDate.Checked Then
                    Dim startDate As DateTime = dtpFilterStart.Value.Date
                    ' Whatever time the end picker holds, the range is widened to the end of its
                    ' day: a picked day D gives D at 23:59:59, so a session starting at 18:30 on D
                    ' still matches. The start is cut to midnight of its day.
                    Dim endDate As DateTime = dtpFilterEnd.Value.Date.AddDays(1).AddSeconds(-1)

                    If session.StartTime < startDate OrElse session.StartTime > endDate Then
                        matches = False
                    End If
                End If
            End If

            If matches Then
                filtered.Add(session)
            End If
        Next

        Return filtered
    End Function

    ''' <summary>
    ''' Public way to read the dialog's result. FilterEnabled is set as a side effect and is true
    ''' whenever any box is checked, even if that filter is left on "All".
    ''' </summary>
    Public Function GetSelectedSessionIds() As List(Of Integer)
        Dim filteredSessions As List(Of SessionData) = GetFilteredSessions()

        FilterEnabled = False

        ' Check if any filters are active
        If chkFilterByProfile IsNot Nothing AndAlso chkFilterByProfile.Checked Then
            FilterEnabled = True
        End If
        If chkFilterByEquipment IsNot Nothing AndAlso chkFilterByEquipment.Checked Then
            FilterEnabled = True
        End If
        If chkFilterByDate IsNot Nothing AndAlso chkFilterByDate.Checked Then
            FilterEnabled = True
        End If

        Dim sessionIds As New List(Of Integer)
        ' With no box checked every loaded id is returned, whatever the pickers and dropdowns
        ' hold.
        If FilterEnabled = False Then
            For Each session In allSessionData
                sessionIds.Add(session.SessionId)
            Next
            Return sessionIds
        End If

        For Each session In filteredSessions
            sessionIds.Add(session.SessionId)
        Next

        Return sessionIds
    End Function

    Private Sub SessionFilterDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs at Load, after the constructor has already filled the controls.
        ThemeManager.ApplyTheme(Me)
    End Sub
End Class
