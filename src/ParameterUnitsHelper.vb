''' <summary>
''' The helper resolves a parameter's display unit text from its InternalName by matching name
''' patterns. It reads the unit strings from SetupInfo columns, and LoopConfiguration decides
''' which loop column a zone uses. Every unmatched, malformed or failing lookup returns ""
''' instead of throwing.
''' </summary>
Public Class ParameterUnitsHelper

    ''' <summary>
    ''' UnitsUid for percentage units (Heat PWR, Cool PWR)
    ''' </summary>
    Public Const UNIT_PERCENT As String = "%"

    ''' <summary>
    ''' UnitsUid for process variable / variable parameters
    ''' </summary>
    Public Const UNIT_PROC As String = "PROC"

    ''' <summary>
    ''' UnitsUid for no units (profile info, status, etc.)
    ''' </summary>
    Public Const UNIT_NONE As String = ""

    ''' <summary>
    ''' When this is Nothing, GetUnitsForParameter returns "" for every name. The reference is
    ''' read at lookup time, so later lookups pick up any changes to the object it points to.
    ''' </summary>
    Private _setupInfo As SetupInfo
    ''' <summary>
    ''' Nothing here means zones map straight to loop numbers. This field is consulted only for
    ''' "Zone " names; PID, setpoint, limit and band lookups ignore it.
    ''' </summary>
    Private _loopConfig As LoopConfiguration

    ''' <summary>
    ''' Creates a new ParameterUnitsHelper with the specified SetupInfo.
    ''' When LoopConfiguration is not provided, zone index maps directly to loop number.
    ''' </summary>
    Public Sub New(setupInfo As SetupInfo)
        ' Clearing the loop configuration selects the direct zone-to-loop mapping in
        ' GetLoopUnitsIndexForZone.
        _setupInfo = setupInfo
        _loopConfig = Nothing
    End Sub

    ''' <summary>
    ''' Creates a new ParameterUnitsHelper with SetupInfo and LoopConfiguration.
    ''' Handles cascade configurations where multiple zones share loop units.
    ''' </summary>
    Public Sub New(setupInfo As SetupInfo, loopConfig As LoopConfiguration)
        ' A Nothing loopConfig behaves the same as the single-argument constructor.
        _setupInfo = setupInfo
        _loopConfig = loopConfig
    End Sub

    ''' <summary>
    ''' Updates the setup info reference (call when SetupInfo changes)
    ''' </summary>
    Public Sub UpdateSetupInfo(setupInfo As SetupInfo)
        ' Passing Nothing makes every later lookup return "" until a SetupInfo is supplied
        ' again.
        _setupInfo = setupInfo
    End Sub

    ''' <summary>
    ''' Updates the loop configuration reference
    ''' </summary>
    Public Sub UpdateLoopConfig(loopConfig As LoopConfiguration)
        ' Passing Nothing reverts zone lookups to the direct mapping, where zones 5 and 6 get
        ' no units.
        _loopConfig = loopConfig
    End Sub

    ''' <summary>
    ''' Determines the appropriate UnitsUid for a parameter based on its internal name.
    ''' Returns UnitsUid values (abbreviations) like "F", "%", etc.
    ''' </summary>
    ''' <param name="internalName">The parameter's InternalName</param>
    ''' <returns>The UnitsUid string, or "" if no units should be displayed</returns>
    Public Function GetUnitsForParameter(internalName As String) As String
        If String.IsNullOrEmpty(internalName) Then Return ""
        If _setupInfo Is Nothing Then Return ""

        Try
            ' Select Case True takes the first Case whose expression is True, so the order
            ' matters; for example, "PID 1 Heat PWR" ends with " Heat PWR" and returns "%"
            ' before the PID cases are tested. String.StartsWith and EndsWith compare
            ' case-sensitively here.
            Select Case True
                ' --- Zone parameters (Zone 1-6) ---
                ' Units come from LoopUnits1-4 based on how zones map to loops
                Case internalName.StartsWith("Zone ")
                    Return GetZoneUnits(internalName)

                ' --- Heat/Cool PWR ---
                Case internalName.EndsWith(" Heat PWR"), internalName.EndsWith(" Cool PWR")
                    Return UNIT_PERCENT

                ' --- PID setpoint parameters ---
                Case internalName.StartsWith("PID ") AndAlso internalName.EndsWith(" Setpoint")
                    ' Both the "PID N Setpoint" and "PID N Current SP" forms go to
                    ' GetPIDUnits, which takes N from the second space-separated word.
                    Return GetPIDUnits(internalName)
                Case internalName.StartsWith("PID ") AndAlso internalName.EndsWith(" Current SP")
                    Return GetPIDUnits(internalName)

                ' --- CSP/TSP parameters ---
                Case internalName = "Current Setpoint", internalName = "Target Setpoint"
                    ' Each unit column goes through SafeGetString, so a blank, whitespace-only
                    ' or DBNull column yields "" instead of an exception.
                    Return SafeGetString(_setupInfo.LoopUnits1, "")
                Case internalName = "Current Setpoint 2", internalName = "Target Setpoint 2"
                    Return SafeGetString(_setupInfo.LoopUnits2, "")
                Case internalName = "Target Setpoint 3"
                    Return SafeGetString(_setupInfo.LoopUnits3, "")
                Case internalName = "Target Setpoint 4"
                    Return SafeGetString(_setupInfo.LoopUnits4, "")

                ' --- Limit parameters ---
                Case internalName = "Limit 1", internalName = "Limit 2"
                    ' Both limits take loop 1's unit; there is no per-limit column.
                    Return SafeGetString(_setupInfo.LoopUnits1, "")

                ' --- High/Low Band parameters ---
                Case internalName = "High Band", internalName = "Low Band"
                    Return SafeGetString(_setupInfo.LoopUnits1, "")
                Case internalName = "High Band 2", internalName = "Low Band 2"
                    Return SafeGetString(_setupInfo.LoopUnits2, "")

                ' --- Variable parameters (V1-V10) ---
                Case internalName.StartsWith("Variable ")
                    ' This returns the fixed "PROC" marker for every Variable parameter and
                    ' does not read SetupInfo.
                    Return UNIT_PROC

                ' --- Analog sensor parameters ---
                Case internalName.StartsWith("Analog ")
                    Return GetAnalogUnits(internalName)

                ' --- Event Output parameters (Event Output 1-44) ---
                ' Event outputs are boolean on/off indicators - no units needed
                Case internalName.StartsWith("Event Output ")
                    ' No suffix is parsed here, so any name with this prefix returns "",
                    ' whatever number follows it.
                    Return UNIT_NONE

                ' --- Profile info, status, and no-unit parameters ---
                Case internalName = "Active Profile"
                Case internalName = "Profile Status"
                Case internalName = "Current Step"
                Case internalName = "User Name"

                Case Else
                    Return UNIT_NONE
            End Select
        Catch ex As Exception
            ' Any exception thrown while reading SetupInfo properties or matching the name
            ' ends in "" rather than propagating to the caller.
            Return UNIT_NONE
        End Try

        ' Control reaches this line only through the empty-bodied cases for Active Profile,
        ' Profile Status, Current Step and User Name, which leave the Select without
        ' returning; the result is the same as Case Else.
        Return UNIT_NONE
    End Function

    ''' <summary>
    ''' Resolves Zone N units, accounting for cascade configurations where
    ''' zones may share a loop. When LoopConfiguration is provided, uses
    ''' GetLoopUnitsIndexForZone to find the correct LoopUnits1-4 index.
    ''' </summary>
    Private Function GetZoneUnits(internalName As String) As String
        ' An unparsable suffix gives 0, and "Zone 7" gives 7; both fall outside 1 to 6 and
        ' return "".
        Dim zoneIndex As Integer = ParseIndex(internalName, "Zone ")
        If zoneIndex < 1 OrElse zoneIndex > 6 Then Return UNIT_NONE

        ' Worked example: with loop 1 in cascade and loop 2 not, Zone 3 maps to loop index 2
        ' and so returns LoopUnits2.
        Dim loopIndex As Integer = GetLoopUnitsIndexForZone(zoneIndex)
        Select Case loopIndex
            Case 1 : Return SafeGetString(_setupInfo.LoopUnits1, "")
            Case 2 : Return SafeGetString(_setupInfo.LoopUnits2, "")
            Case 3 : Return SafeGetString(_setupInfo.LoopUnits3, "")
            Case 4 : Return SafeGetString(_setupInfo.LoopUnits4, "")
            ' A loop index of 0 means the zone has no loop under the current layout, so it
            ' gets no units.
            Case Else : Return UNIT_NONE
        End Select
    End Function

    ''' <summary>
    ''' Maps a zone index to its LoopUnits index (1-4), handling cascade configurations.
    ''' Without LoopConfiguration, zone index maps directly to loop index.
    ''' </summary>
    Private Function GetLoopUnitsIndexForZone(zoneIndex As Integer) As Integer
        ' With no configuration, zones 1 to 4 use LoopUnits1 to 4 directly, and zones 5 and 6
        ' return 0, which gives no units.
        If _loopConfig Is Nothing Then
            ' No loop config - zone index maps directly to loop index
            Return If(zoneIndex <= 4, zoneIndex, 0)
        End If

        Dim loop1IsCascade = _loopConfig.Loop1IsCascade
        Dim loop2IsCascade = _loopConfig.Loop2IsCascade

        ' Non-cascade: direct mapping
        If Not loop1IsCascade AndAlso Not loop2IsCascade Then
            Return If(zoneIndex <= 4, zoneIndex, 0)
        End If

        ' At least one cascade: map zones to loop indices
        If loop1IsCascade AndAlso Not loop2IsCascade Then
            ' Zone 1-2 = Loop 1, Zone 3 = Loop 2, Zone 4 = Loop 3, Zone 5 = Loop 4
            Select Case zoneIndex
                ' Under this layout Zone 6 has no loop and falls to Case Else, giving 0.
                Case 1, 2 : Return 1
                Case 3 : Return 2
                Case 4 : Return 3
                Case 5 : Return 4
                Case Else : Return 0
            End Select
        ElseIf Not loop1IsCascade AndAlso loop2IsCascade Then
            ' Zone 1 = Loop 1, Zone 2-3 = Loop 2, Zone 4 = Loop 3, Zone 5 = Loop 4
            Select Case zoneIndex
                ' Under this layout zones 2 and 3 share LoopUnits2, zones 4 and 5 move to
                ' loops 3 and 4, and Zone 6 has no loop and falls to Case Else, giving 0.
                Case 1 : Return 1
                Case 2, 3 : Return 2
                Case 4 : Return 3
                Case 5 : Return 4
                Case Else : Return 0
            End Select
        Else
            ' Both cascade: Zone 1-2 = Loop 1, Zone 3-4 = Loop 2, Zone 5 = Loop 3, Zone 6 = Loop 4
            Select Case zoneIndex
                ' Each cascade loop covers two zones, so all six zones map to a loop under
                ' this layout.
                Case 1, 2 : Return 1
                Case 3, 4 : Return 2
                Case 5 : Return 3
                Case 6 : Return 4
                Case Else : Return 0
            End Select
        End If
    End Function

    ''' <summary>
    ''' Resolves PID setpoint/CurrentSP units from the PID's loop assignment (1-4).
    ''' </summary>
    Private Function GetPIDUnits(internalName As String) As String
        ' Worked examples: "PID 3 Setpoint" parses to 3 and reads LoopUnits3; "PID 5 Setpoint"
        ' parses to 5 and returns ""; a non-numeric second word parses to 0 and also returns
        ' "".
        Dim pidIndex As Integer = ParsePIDIndex(internalName)
        If pidIndex < 1 OrElse pidIndex > 4 Then Return UNIT_NONE

        Select Case pidIndex
            Case 1 : Return SafeGetString(_setupInfo.LoopUnits1, "")
            Case 2 : Return SafeGetString(_setupInfo.LoopUnits2, "")
            Case 3 : Return SafeGetString(_setupInfo.LoopUnits3, "")
            Case 4 : Return SafeGetString(_setupInfo.LoopUnits4, "")
            Case Else : Return UNIT_NONE
        End Select
    End Function

    ''' <summary>
    ''' Resolves Analog N units from SetupInfo Units11-Units64 columns.
    ''' </summary>
    Private Function GetAnalogUnits(internalName As String) As String
        ' Only indices whose tens digit is 1 to 6 and whose last digit is 1 to 4 have a
        ' column; values inside 11 to 64 such as 15 or 20 reach Case Else and return "".
        Dim index As Integer = ParseIndex(internalName, "Analog ")
        If index < 11 OrElse index > 64 Then Return UNIT_NONE

        ' Map index to the correct Units column (Units11-Units64)
        Select Case index
            Case 11 : Return SafeGetString(_setupInfo.Units11, "")
            Case 12 : Return SafeGetString(_setupInfo.Units12, "")
            Case 13 : Return SafeGetString(_setupInfo.Units13, "")
            Case 14 : Return SafeGetString(_setupInfo.Units14, "")
            Case 21 : Return SafeGetString(_setupInfo.Units21, "")
            Case 22 : Return SafeGetString(_setupInfo.Units22, "")
            Case 23 : Return SafeGetString(_setupInfo.Units23, "")
            Case 24 : Return SafeGetString(_setupInfo.Units24, "")
            Case 31 : Return SafeGetString(_setupInfo.Units31, "")
            Case 32 : Return SafeGetString(_setupInfo.Units32, "")
            Case 33 : Return SafeGetString(_setupInfo.Units33, "")
            Case 34 : Return SafeGetString(_setupInfo.Units34, "")
            Case 41 : Return SafeGetString(_setupInfo.Units41, "")
            Case 42 : Return SafeGetString(_setupInfo.Units42, "")
            Case 43 : Return SafeGetString(_setupInfo.Units43, "")
            Case 44 : Return SafeGetString(_setupInfo.Units44, "")
            Case 51 : Return SafeGetString(_setupInfo.Units51, "")
            Case 52 : Return SafeGetString(_setupInfo.Units52, "")
            Case 53 : Return SafeGetString(_setupInfo.Units53, "")
            Case 54 : Return SafeGetString(_setupInfo.Units54, "")
            Case 61 : Return SafeGetString(_setupInfo.Units61, "")
            Case 62 : Return SafeGetString(_setupInfo.Units62, "")
            Case 63 : Return SafeGetString(_setupInfo.Units63, "")
            Case 64 : Return SafeGetString(_setupInfo.Units64, "")
            Case Else : Return UNIT_NONE
        End Select
    End Function

    ''' <summary>
    ''' Extracts a numeric index from the end of an internal name after a prefix.
    ''' E.g., ParseIndex("Zone 3", "Zone ") returns 3.
    ''' </summary>
    Private Function ParseIndex(internalName As String, prefix As String) As Integer
        Try
            ' The text after the prefix is trimmed and parsed, so "Analog 23" gives 23. Any
            ' non-integer remainder, such as "3 PV", makes Integer.Parse throw, and the Catch
            ' turns that into 0, which every caller treats as out of range.
            Dim numPart As String = internalName.Substring(prefix.Length).Trim()
            Return Integer.Parse(numPart)
        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Extracts the PID number from a PID parameter internal name.
    ''' E.g., ParsePIDIndex("PID 3 Setpoint") returns 3.
    ''' </summary>
    Private Function ParsePIDIndex(internalName As String) As Integer
        ' The name is split on single spaces, so "PID  3 Setpoint" (two spaces) yields an
        ' empty second word that fails to parse and gives 0.
        Try
            ' "PID N Setpoint" or "PID N Current SP"
            Dim parts() As String = internalName.Split(" "c)
            ' parts(0) = "PID", parts(1) = "N", ...
            If parts.Length >= 2 Then
                Return Integer.Parse(parts(1))
            End If
        Catch
        End Try
        ' The method returns 0 when the name has fewer than two words or the second word is
        ' not an integer; both callers treat 0 as no units.
        Return 0
    End Function

    ''' <summary>
    ''' Safely retrieves a string value, returning defaultValue if the value is
    ''' Nothing, DBNull, or empty/whitespace after trimming.
    ''' </summary>
    Private Function SafeGetString(value As Object, defaultValue As String) As String
        ' Convert.IsDBNull covers values that come straight from database-backed columns;
        ' those values, like Nothing, return the default without calling ToString.
        If value Is Nothing OrElse Convert.IsDBNull(value) Then
            Return defaultValue
        End If
        ' Trimming turns " F " into "F", and a whitespace-only value becomes empty and returns
        ' the default.
        Dim str As String = value.ToString().Trim()
        Return If(String.IsNullOrEmpty(str), defaultValue, str)
    End Function

    ''' <summary>
    ''' Returns a StringComparer.OrdinalIgnoreCase dictionary mapping InternalNames to UnitsUid values.
    ''' </summary>
    Public Function GetUnitsForParameters(parameters As IEnumerable(Of ParameterDefinition)) As Dictionary(Of String, String)
        ' The keys ignore case, so two parameters whose names differ only in case share one
        ' entry; the indexer assignment overwrites it, and the later parameter's units win
        ' without a duplicate-key exception.
        Dim result As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each param In parameters
            ' Every name goes through GetUnitsForParameter, so unrecognized names still get an
            ' entry holding "".
            result(param.InternalName) = GetUnitsForParameter(param.InternalName)
        Next
        Return result
    End Function

End Class
