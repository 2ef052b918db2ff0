''' <summary>
''' Translates between internal names (Zone 1, PID 1 Heat PWR) and setup panel display names
''' Handles bidirectional mapping, is protocol-agnostic, supports dynamic loop configurations, caches results
''' </summary>
Public Class SeriesNameMapper
    ''' <summary>
    ''' Keys compare case-insensitively, so "zone 1" and "Zone 1" find the same entry. The keys
    ''' of this dictionary also decide whether AddMapping accepts an entry at all: an internal
    ''' name already present is never added again.
    ''' </summary>
    Private _internalToDisplay As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)      ' InternalName -> DisplayName
    ''' <summary>
    ''' This is the reverse lookup, also case-insensitive. When two internal names share a
    ''' display name, only the one added first is kept here, so GetInternalName resolves to
    ''' whichever series BuildAllMappings registered earlier.
    ''' </summary>
    Private _displayToInternal As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)      ' DisplayName -> InternalName  
    ''' <summary>
    ''' AddMapping writes this in the same step and with the same key as _internalToDisplay, so
    ''' both always hold the same set of internal names. The values are descriptive strings such
    ''' as Loop1PrimaryInput + " Heat PWR", not always a bare property name.
    ''' </summary>
    Private _internalToSetupInfoProp As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) ' InternalName -> SetupInfo Property

    ''' <summary>
    ''' Keeps every accepted mapping in the order the builders ran. GetAllMappings hands out
    ''' this very list, so a caller that changes it also changes what ApplyAllDisplayNames and
    ''' GetMappingsByCategory see.
    ''' </summary>
    Private _allEntries As New List(Of SeriesMappingEntry)
    ''' <summary>
    ''' The constructor stores this once and nothing here replaces it. Changes made to the setup
    ''' object later only appear in the mappings if BuildAllMappings runs again.
    ''' </summary>
    Private _setupInfo As SetupInfo
    ''' <summary>
    ''' Nothing means the loop configuration has not been computed yet. GetLoopConfig fills it
    ''' on first use.
    ''' </summary>
    Private _cachedLoopConfig As LoopConfiguration = Nothing

    ''' <summary>
    ''' Creates mapper loads display names at startup from setup info
    ''' </summary>
    Public Sub New(setupInfo As SetupInfo)
        ' This must be assigned before BuildAllMappings runs, because every builder reads it,
        ' either directly or through GetLoopConfig.
        _setupInfo = setupInfo
        ' All mapping tables are complete when the constructor returns. No public member of
        ' this class rebuilds them afterwards.
        BuildAllMappings()
    End Sub

    ''' <summary>
    ''' Checks if configuration value indicates enabled responding to various true indicators (Boolean True/False, String: "YES", "True", "Y", "1")
    ''' </summary>
    Private Shared Function IsEnabled(value As Object) As Boolean
        ' A missing setting counts as disabled, so the matching Analog or Variable series is
        ' skipped.
        If value Is Nothing Then Return False

        ' A Boolean is returned as it stands.
        If TypeOf value Is Boolean Then
            Return DirectCast(value, Boolean)
        End If

        If TypeOf value Is String Then
            ' Trimming and upper-casing let " yes " and "Yes" match. For example, "y" becomes
            ' "Y" and returns True, while "On" or "0" returns False.
            Dim s = DirectCast(value, String).Trim().ToUpper()
            ' Handle common ways CKBx11 might be stored
            Return s = "YES" OrElse s = "TRUE" OrElse s = "Y" OrElse s = "1"
        End If

        ' Any other runtime type, for example an Integer 1, is read as disabled. Only Boolean
        ' and String values can ever turn a series on.
        Return False
    End Function

    ''' <summary>
    ''' Safely gets LoopConfiguration with automatic caching
    ''' </summary>
    Private Function GetLoopConfig() As LoopConfiguration
        ' ConfigureControlLoops runs at most once per build, because BuildAllMappings resets
        ' the cache to Nothing first. If it throws, the cache stays Nothing and the exception
        ' reaches the caller of this method.
        If _cachedLoopConfig Is Nothing Then
            _cachedLoopConfig = LoopConfiguration.ConfigureControlLoops(_setupInfo)
        End If
        Return _cachedLoopConfig
    End Function

    Private Sub BuildAllMappings()
        ' Clearing all four collections and the cache first means a rebuild cannot mix entries
        ' from an older setup with new ones.
        _internalToDisplay.Clear()
        _displayToInternal.Clear()
        _internalToSetupInfoProp.Clear()
        _allEntries.Clear()
        _cachedLoopConfig = Nothing

        ' Trigger initial loop config setup
        GetLoopConfig()
        ' The order of these calls matters. AddMapping keeps the first entry for an internal
        ' name and the first owner of a display name, so earlier builders win conflicts. For
        ' example, a zone whose display name equals a limit name keeps that name in the
        ' reverse lookup.
        BuildZoneMappings()
        BuildPIDMappings()
        BuildLimitMappings()
        BuildToleranceMappings()
        BuildAnalogMappings()
        BuildVariableMappings()
    End Sub

    Private Sub BuildZoneMappings()
        ' Any exception from the loop configuration ends this builder early. It keeps the
        ' zones already added and lets the remaining builders run.
        Try
            Dim loopConfig = GetLoopConfig()

            ' Zone numbers are compacted because zoneIndex only advances when a zone is added.
            ' Example: loop 1 has a primary and a cascade secondary, loop 2 is disabled and
            ' loop 3 is enabled. That gives Zone 1 for loop 1's primary, Zone 2 for its
            ' secondary and Zone 3 for loop 3.
            Dim zoneIndex As Integer = 1
            If loopConfig.Loop1Enabled Then
                If Not String.IsNullOrEmpty(loopConfig.Loop1PrimaryInput) Then
                    AddMapping($"Zone {zoneIndex}", "Loop1PrimaryInput", loopConfig.Loop1PrimaryInput, "Zone")
                    zoneIndex += 1
                End If
                ' Add cascade secondary input (CAZone)
                If loopConfig.Loop1IsCascade AndAlso Not String.IsNullOrEmpty(loopConfig.Loop1SecondaryInput) Then
                    AddMapping($"Zone {zoneIndex}", "CASInnerName1", loopConfig.Loop1SecondaryInput, "Zone")
                    zoneIndex += 1
                End If
            End If
            If loopConfig.Loop2Enabled Then
                If Not String.IsNullOrEmpty(loopConfig.Loop2PrimaryInput) Then
                    AddMapping($"Zone {zoneIndex}", "Loop2PrimaryInput", loopConfig.Loop2PrimaryInput, "Zone")
                    zoneIndex += 1
                End If

                ' Add cascade secondary input (CAZone)
                If loopConfig.Loop2IsCascade AndAlso Not String.IsNullOrEmpty(loopConfig.Loop2SecondaryInput) Then
                    AddMapping($"Zone {zoneIndex}", "CASInnerName2", loopConfig.Loop2SecondaryInput, "Zone")
                    zoneIndex += 1
                End If
            End If
            ' Loops 3 and 4 have no cascade branch, so only their primary input ever becomes a
            ' zone.
            If loopConfig.Loop3Enabled AndAlso Not String.IsNullOrEmpty(loopConfig.Loop3PrimaryInput) Then
                AddMapping($"Zone {zoneIndex}", "Loop3PrimaryInput", loopConfig.Loop3PrimaryInput, "Zone")
                zoneIndex += 1
            End If
            If loopConfig.Loop4Enabled AndAlso Not String.IsNullOrEmpty(loopConfig.Loop4PrimaryInput) Then
                AddMapping($"Zone {zoneIndex}", "Loop4PrimaryInput", loopConfig.Loop4PrimaryInput, "Zone")
                zoneIndex += 1
            End If
        Catch ex As Exception
            ' Fallback: No zones configured, but we process Non-Zone series from setup info
        End Try
    End Sub

    Private Sub BuildPIDMappings()
        Try
            ' Unlike zones, PID internal names keep the fixed loop number, so a disabled loop
            ' 1 leaves "PID 1 …" unmapped rather than shifting the others down. Each loop that
            ' is enabled and has a primary input yields four entries.
            Dim config = GetLoopConfig()

            ' PID Heat/Cool Power and Current Setpoint (4 PID outputs per loop across 4 loops)
            If config.Loop1Enabled AndAlso Not String.IsNullOrEmpty(config.Loop1PrimaryInput) Then
                Dim zoneName = config.Loop1PrimaryInput
                ' Example: if Loop1PrimaryInput is "B1", then "PID 1 Heat PWR" displays as "B1
                ' Heat PWR". GetSetupInfoProperty for that series returns the descriptive text
                ' Loop1PrimaryInput + " Heat PWR".
                AddMapping("PID 1 Heat PWR", "Loop1PrimaryInput + "" Heat PWR""", zoneName & " Heat PWR", "PID")
                AddMapping("PID 1 Cool PWR", "Loop1PrimaryInput + "" Cool PWR""", zoneName & " Cool PWR", "PID")
                AddMapping("PID 1 Setpoint", "Loop1PrimaryInput + "" Setpoint""", zoneName & " Setpoint", "PID")
                AddMapping("PID 1 Current SP", "Loop1PrimaryInput + "" Current SP""", zoneName & " Current SP", "PID")
            End If

            If config.Loop2Enabled AndAlso Not String.IsNullOrEmpty(config.Loop2PrimaryInput) Then
                Dim zoneName = config.Loop2PrimaryInput
                AddMapping("PID 2 Heat PWR", "Loop2PrimaryInput + "" Heat PWR""", zoneName & " Heat PWR", "PID")
                AddMapping("PID 2 Cool PWR", "Loop2PrimaryInput + "" Cool PWR""", zoneName & " Cool PWR", "PID")
                AddMapping("PID 2 Setpoint", "Loop2PrimaryInput + "" Setpoint""", zoneName & " Setpoint", "PID")
                AddMapping("PID 2 Current SP", "Loop2PrimaryInput + "" Current SP""", zoneName & " Current SP", "PID")
            End If

            If config.Loop3Enabled AndAlso Not String.IsNullOrEmpty(config.Loop3PrimaryInput) Then
                Dim zoneName = config.Loop3PrimaryInput
                AddMapping("PID 3 Heat PWR", "Loop3PrimaryInput + "" Heat PWR""", zoneName & " Heat PWR", "PID")
                AddMapping("PID 3 Cool PWR", "Loop3PrimaryInput + "" Cool PWR""", zoneName & " Cool PWR", "PID")
                AddMapping("PID 3 Setpoint", "Loop3PrimaryInput + "" Setpoint""", zoneName & " Setpoint", "PID")
                AddMapping("PID 3 Current SP", "Loop3PrimaryInput + "" Current SP""", zoneName & " Current SP", "PID")
            End If

            If config.Loop4Enabled AndAlso Not String.IsNullOrEmpty(config.Loop4PrimaryInput) Then
                Dim zoneName = config.Loop4PrimaryInput
                AddMapping("PID 4 Heat PWR", "Loop4PrimaryInput + "" Heat PWR""", zoneName & " Heat PWR", "PID")
                AddMapping("PID 4 Cool PWR", "Loop4PrimaryInput + "" Cool PWR""", zoneName & " Cool PWR", "PID")
                AddMapping("PID 4 Setpoint", "Loop4PrimaryInput + "" Setpoint""", zoneName & " Setpoint", "PID")
                AddMapping("PID 4 Current SP", "Loop4PrimaryInput + "" Current SP""", zoneName & " Current SP", "PID")
            End If

            ' Current Setpoint series located in Setpoint category per user requirements
            If config.Loop1Enabled AndAlso Not String.IsNullOrEmpty(config.Loop1PrimaryInput) Then
                ' These entries go in the Setpoint category. Their display names end in "
                ' Current Setpoint", which differs from the " Current SP" of the PID entries,
                ' so the reverse lookup keeps both.
                AddMapping("Current Setpoint", "Loop1PrimaryInput + "" Current Setpoint""", config.Loop1PrimaryInput & " Current Setpoint", "Setpoint")
            End If

            If config.Loop2Enabled AndAlso Not String.IsNullOrEmpty(config.Loop2PrimaryInput) Then
                AddMapping("Current Setpoint 2", "Loop2PrimaryInput + "" Current Setpoint""", config.Loop2PrimaryInput & " Current Setpoint", "Setpoint")
            End If

        Catch ex As Exception
            ' PID mapping configuration error
        End Try
    End Sub

    Private Sub BuildLimitMappings()
        ' Direct mappings from SetupInfo properties
        If Not String.IsNullOrEmpty(CStr(_setupInfo.LimitName1)) Then
            AddMapping("Limit 1", "LimitName1", CStr(_setupInfo.LimitName1), "Limit")
        End If

        If Not String.IsNullOrEmpty(CStr(_setupInfo.LimitName2)) Then
            AddMapping("Limit 2", "LimitName2", CStr(_setupInfo.LimitName2), "Limit")
        End If
    End Sub

    Private Sub BuildToleranceMappings()
        Try
            ' Only loops 1 and 2 get a band pair. For loop 1 the zone name comes from
            ' ZoneName1, not from Loop1PrimaryInput.
            Dim loopConfig = GetLoopConfig()

            ' Tolerance mappings follow the same logical pattern as zone mappings
            ' "Zone B1" -> "B1 High Band", "Zone C3" -> "C3 High Band"
            If loopConfig.Loop1Enabled Then
                Dim zoneName = CStr(_setupInfo.ZoneName1)
                ' An empty ZoneName1 still produces the display name " High Band", because
                ' AddMapping only rejects a display name that is wholly empty.
                AddMapping("High Band", "ZoneName1 + "" High Band""", zoneName & " High Band", "Tolerance")
                AddMapping("Low Band", "ZoneName1 + "" Low Band""", zoneName & " Low Band", "Tolerance")
            End If

            If loopConfig.Loop2Enabled Then
                ' For cascade loops, use the loop 2 primary input name if available
                Dim zoneName As String
                ' When loop 1 is cascade and Loop2PrimaryInput is set, the band names come
                ' from Loop2PrimaryInput; otherwise they come from ZoneName2. The recorded
                ' property text is ZoneName2 + " High Band" in both cases.
                If loopConfig.Loop1IsCascade AndAlso Not String.IsNullOrEmpty(loopConfig.Loop2PrimaryInput) Then
                    zoneName = loopConfig.Loop2PrimaryInput
                Else
                    zoneName = CStr(_setupInfo.ZoneName2)
                End If
                ' If loop 2's zone name equals loop 1's, both display as the same "X High
                ' Band". The reverse lookup then resolves that name to "High Band".
                AddMapping("High Band 2", "ZoneName2 + "" High Band""", zoneName & " High Band", "Tolerance")
                AddMapping("Low Band 2", "ZoneName2 + "" Low Band""", zoneName & " Low Band", "Tolerance")
            End If

        Catch ex As Exception
            ' Fallback: No zones configured, but we process Non-Zone series from setup info
        End Try
    End Sub

    Private Sub BuildAnalogMappings()
        ' Analog naming: "Analog " + ChannelNumber
        ' SetupInfo slots organized as 6 groups of 4 (CKBx11-14, CKBx21-24, etc.)
        ' Enabled via checkboxes, names stored in corresponding TxBx text boxes

        ' Group 1x (slots 11-14)
        If IsEnabled(_setupInfo.SlotCkBx11) Then
            AddMapping("Analog 11", "SlotTxBx11", CStr(_setupInfo.SlotTxBx11), "Analog")
        End If
        If IsEnabled(_setupInfo.SlotCkBx12) Then
            AddMapping("Analog 12", "SlotTxBx12", CStr(_setupInfo.SlotTxBx12), "Analog")
        End If
        If IsEnabled(_setupInfo.SlotCkBx13) Then
            AddMapping("Analog 13", "SlotTxBx13", CStr(_setupInfo.SlotTxBx13), "Analog")
        End If
        If IsEnabled(_setupInfo.SlotCkBx14) Then
            AddMapping("Analog 14", "SlotTxBx14", CStr(_setupInfo.SlotTxBx14), "Analog")
        End If

        ' Group 2x (slots 21-24)
        If IsEnabled(_setupInfo.SlotCkBx21) Then
            AddMapping("Analog 21", "SlotTxBx21", CStr(_setupInfo.SlotTxBx21), "Analog")
        End If
        If IsEnabled(_setupInfo.SlotCkBx22) Then
            AddMapping("Analog 22", "SlotTxBx22", CStr(_setupInfo.SlotTxBx22), "Analog")
        End If
        If IsEnabled(_setupInfo.SlotCkBx23) Then
            AddMapping("Analog 23", "SlotTxBx23", CStr(_setupInfo.SlotTxBx23), "Analog")
        End If
        If IsEnabled(_setupInfo.SlotCkBx24) Then
            AddMapping("Analog 24", "SlotTxBx24", CStr(_setupInfo.SlotTxBx24), "Analog")
        End If

        ' Group 3x (slots 31-34)
        If IsEnabled(_setupInfo.SlotCkBx31) Then
            AddMapping("Analog 31", "SlotTxBx31", CStr(_setupInfo.SlotTxBx31), "Analog")
        End If
        If IsEnabled(_setupInfo.SlotCkBx32) Then
            AddMapping("Analog 32", "SlotTxBx32", CStr(_setupInfo.SlotTxBx32), "Analog")
        End If
        If IsEnabled(_setupInfo.SlotCkBx33) Then
            AddMapping("Analog 33", "SlotTxBx33", CStr(_setupInfo.SlotTxBx33), "Analog")
        End If
        If IsEnabled(_setupInfo.SlotCkBx34) Then
            AddMapping("Analog 34", "SlotTxBx34", CStr(_setupInfo.SlotTxBx34), "Analog")
        End If

        ' Group 4x (slots 41-44)
        If IsEnabled(_setupInfo.SlotCkBx41) Then
            AddMapping("Analog 41", "SlotTxBx41", CStr(_setupInfo.SlotTxBx41), "Analog")
        End If
        If IsEnabled(_setupInfo.SlotCkBx42) Then
            AddMapping("Analog 42", "SlotTxBx42", CStr(_setupInfo.SlotTxBx42), "Analog")
        End If
        If IsEnabled(_setupInfo.SlotCkBx43) Then
            AddMapping("Analog 43", "SlotTxBx43", CStr(_setupInfo.SlotTxBx43), "Analog")
        End If
        If IsEnabled(_setupInfo.SlotCkBx44) Then
            AddMapping("Analog 44", "SlotTxBx44", CStr(_setupInfo.SlotTxBx44), "Analog")
        End If

        ' Group 5x (slots 51-54)
        If IsEnabled(_setupInfo.SlotCkBx51) Then
            AddMapping("Analog 51", "SlotTxBx51", CStr(_setupInfo.SlotTxBx51), "Analog")
        End If
        If IsEnabled(_setupInfo.SlotCkBx52) Then
            AddMapping("Analog 52", "SlotTxBx52", CStr(_setupInfo.SlotTxBx52), "Analog")
        End If
        If IsEnabled(_setupInfo.SlotCkBx53) Then
            AddMapping("Analog 53", "SlotTxBx53", CStr(_setupInfo.SlotTxBx53), "Analog")
        End If
        If IsEnabled(_setupInfo.SlotCkBx54) Then
            AddMapping("Analog 54", "SlotTxBx54", CStr(_setupInfo.SlotTxBx54), "Analog")
        End If

        ' Group 6x (slots 61-64)
        If IsEnabled(_setupInfo.SlotCkBx61) Then
            AddMapping("Analog 61", "SlotTxBx61", CStr(_setupInfo.SlotTxBx61), "Analog")
        End If
        If IsEnabled(_setupInfo.SlotCkBx62) Then
            AddMapping("Analog 62", "SlotTxBx62", CStr(_setupInfo.SlotTxBx62), "Analog")
        End If
        If IsEnabled(_setupInfo.SlotCkBx63) Then
            AddMapping("Analog 63", "SlotTxBx63", CStr(_setupInfo.SlotTxBx63), "Analog")
        End If
        If IsEnabled(_setupInfo.SlotCkBx64) Then
            AddMapping("Analog 64", "SlotTxBx64", CStr(_setupInfo.SlotTxBx64), "Analog")
        End If
    End Sub

    Private Sub BuildVariableMappings()
        ' The sixteen variables use fixed numbers, so gaps are allowed: Variable 3 can exist
        ' without Variable 2. A VarButton holding a non-Boolean, non-String value counts as
        ' off.
        If IsEnabled(_setupInfo.VarButton1) Then
            AddMapping("Variable 1", "VarText1", CStr(_setupInfo.VarText1), "Variable")
        End If
        If IsEnabled(_setupInfo.VarButton2) Then
            AddMapping("Variable 2", "VarText2", CStr(_setupInfo.VarText2), "Variable")
        End If
        If IsEnabled(_setupInfo.VarButton3) Then
            AddMapping("Variable 3", "VarText3", CStr(_setupInfo.VarText3), "Variable")
        End If
        If IsEnabled(_setupInfo.VarButton4) Then
            AddMapping("Variable 4", "VarText4", CStr(_setupInfo.VarText4), "Variable")
        End If
        If IsEnabled(_setupInfo.VarButton5) Then
            AddMapping("Variable 5", "VarText5", CStr(_setupInfo.VarText5), "Variable")
        End If
        If IsEnabled(_setupInfo.VarButton6) Then
            AddMapping("Variable 6", "VarText6", CStr(_setupInfo.VarText6), "Variable")
        End If
        If IsEnabled(_setupInfo.VarButton7) Then
            AddMapping("Variable 7", "VarText7", CStr(_setupInfo.VarText7), "Variable")
        End If
        If IsEnabled(_setupInfo.VarButton8) Then
            AddMapping("Variable 8", "VarText8", CStr(_setupInfo.VarText8), "Variable")
        End If
        If IsEnabled(_setupInfo.VarButton9) Then
            AddMapping("Variable 9", "VarText9", CStr(_setupInfo.VarText9), "Variable")
        End If
        If IsEnabled(_setupInfo.VarButton10) Then
            AddMapping("Variable 10", "VarText10", CStr(_setupInfo.VarText10), "Variable")
        End If
        If IsEnabled(_setupInfo.VarButton11) Then
            AddMapping("Variable 11", "VarText11", CStr(_setupInfo.VarText11), "Variable")
        End If
        If IsEnabled(_setupInfo.VarButton12) Then
            AddMapping("Variable 12", "VarText12", CStr(_setupInfo.VarText12), "Variable")
        End If
        If IsEnabled(_setupInfo.VarButton13) Then
            AddMapping("Variable 13", "VarText13", CStr(_setupInfo.VarText13), "Variable")
        End If
        If IsEnabled(_setupInfo.VarButton14) Then
            AddMapping("Variable 14", "VarText14", CStr(_setupInfo.VarText14), "Variable")
        End If
        If IsEnabled(_setupInfo.VarButton15) Then
            AddMapping("Variable 15", "VarText15", CStr(_setupInfo.VarText15), "Variable")
        End If
        If IsEnabled(_setupInfo.VarButton16) Then
            AddMapping("Variable 16", "VarText16", CStr(_setupInfo.VarText16), "Variable")
        End If
    End Sub

    Private Sub AddMapping(internalName As String, setupInfoProp As String, displayName As String, category As String)
        ' Empty or missing display names produce no entry in any collection, so lookups for
        ' that series fall back to their pass-through behaviour.
        If String.IsNullOrEmpty(displayName) Then Return

        ' A repeated internal name is silently ignored, and the first display name and
        ' property text stay.
        If Not _internalToDisplay.ContainsKey(internalName) Then
            _internalToDisplay(internalName) = displayName
            _internalToSetupInfoProp(internalName) = setupInfoProp

            ' Handle display name conflicts (edge case with same display names)
            If Not _displayToInternal.ContainsKey(displayName) Then
                ' Example: "Analog 11" and "Variable 1" both display as "Pressure".
                ' GetInternalName("Pressure") returns "Analog 11", yet
                ' GetDisplayName("Variable 1") still returns "Pressure" and both stay in
                ' _allEntries.
                _displayToInternal(displayName) = internalName
            End If

            ' Entries are appended only for new internal names, so _allEntries has exactly one
            ' entry per key in _internalToDisplay.
            _allEntries.Add(New SeriesMappingEntry(internalName, setupInfoProp, displayName, category))
        End If
    End Sub

    Public Function GetDisplayName(internalName As String) As String
        ' Unmapped names, Nothing and "" come back unchanged. Callers therefore can't tell a
        ' mapped name from an unmapped one by the result and should use HasMapping for that.
        If String.IsNullOrEmpty(internalName) Then Return internalName

        ' Matching ignores case, but the result has the stored casing. For example, "pid 1
        ' heat pwr" returns the display name recorded for "PID 1 Heat PWR".
        Return If(_internalToDisplay.ContainsKey(internalName), _internalToDisplay(internalName), internalName)
    End Function

    Public Function GetInternalName(displayName As String) As String
        If String.IsNullOrEmpty(displayName) Then Return displayName

        ' Like GetDisplayName, a miss returns the input unchanged. Example: with
        ' Loop1PrimaryInput "B1", the call with "b1 heat pwr" returns "PID 1 Heat PWR".
        Return If(_displayToInternal.ContainsKey(displayName), _displayToInternal(displayName), displayName)
    End Function

    ''' <summary>
    ''' Gets SetupInfo property name for bidirectional sync Returns empty string for series without a mapping
    ''' </summary>
    ''' <param name="internalName">Internal series name</param>
    ''' <returns>SetupInfo property name or empty string if not found</returns>
    Public Function GetSetupInfoProperty(internalName As String) As String
        ' Unlike the two name lookups, a miss here returns "" rather than the input.
        If String.IsNullOrEmpty(internalName) Then Return ""

        ' Dictionary guarantees one-to-one mapping: one SetupInfo property per internal series
        Return If(_internalToSetupInfoProp.ContainsKey(internalName), _internalToSetupInfoProp(internalName), "")
    End Function

    Public Function HasMapping(internalName As String) As Boolean
        ' There is no Nothing guard here, and Dictionary.ContainsKey throws
        ' ArgumentNullException for a Nothing key. GetDisplayName, by contrast, returns
        ' Nothing unchanged.
        Return _internalToDisplay.ContainsKey(internalName)
    End Function

    Public Function GetAllMappings() As List(Of SeriesMappingEntry)
        ' Returns the live list in build order, not a copy.
        Return _allEntries
    End Function

    Public Function GetMappingsByCategory(category As String) As List(Of SeriesMappingEntry)
        ' Builds a new list on each call and keeps build order. The category comparison
        ' ignores case, and an unknown category yields an empty list.
        Return _allEntries.Where(Function(e) String.Equals(e.Category, category, StringComparison.OrdinalIgnoreCase)).ToList()
    End Function

    ''' <summary>
    ''' Gets LoopConfiguration for checking if legacy series are active
    ''' </summary>
    Public ReadOnly Property LoopConfig As LoopConfiguration
        Get
            ' Returns the same cached instance the builders used. ConfigureControlLoops runs
            ' again only if the cache is still Nothing.
            Return GetLoopConfig()
        End Get
    End Property

    Public Sub ApplyAllDisplayNames(chartManager As RealTimeChartManager)
        ' A missing chart manager is ignored, and no display names are pushed.
        If chartManager Is Nothing Then Return

        Dim appliedCount As Integer = 0
        ' Names are pushed in build order, keyed by internal name.
        For Each entry In _allEntries
            ' Each entry has its own Try, so a failure for one series does not stop the rest
            ' from being applied.
            Try
                chartManager.SetSeriesDisplayName(entry.InternalName, entry.DisplayName)
                appliedCount += 1
            Catch ex As Exception
                ' Series may not exist in chart manager yet, continue
            End Try
        Next
    End Sub

    Public Sub PrintMappingSummary()
        ' The categories are visited in this fixed order, with Setpoint placed after PID even
        ' though those entries come from the PID builder. A category missing from this array
        ' is never visited.
        Dim categories = {"Zone", "PID", "Setpoint", "Limit", "Tolerance", "Analog", "Variable"}

        For Each category In categories
            ' Each category is fetched through GetMappingsByCategory, so the comparison
            ' ignores case, and categories with no entries are skipped.
            Dim entries = GetMappingsByCategory(category)
            If entries.Count > 0 Then
                For Each entry In entries
                    ' Mapping detail
                Next
            End If
        Next
    End Sub
End Class
