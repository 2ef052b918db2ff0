Option Explicit Off

Imports System.Collections.Concurrent
Imports System.Reflection.Emit
Imports System.Threading
Imports MQTTnet
Imports MQTTnet.Protocol
Imports System.Text.Json


''' <summary>
''' Holds no logic of its own: every member is an auto-implemented property, so the two
''' DataTable properties and ImagePath stay Nothing and Id stays 0 until a caller assigns them.
''' </summary>
Public Class PostData

    ''' <summary>
    ''' Plain integer with no validation; any value, including 0 or negative, can be stored.
    ''' </summary>
    Public Property Id As Integer

    ''' <summary>
    ''' Defaults to False until assigned.
    ''' </summary>
    Public Property AlarmColExists As Boolean

    ''' <summary>
    ''' Holds whatever table reference is assigned, so a later change to that table is seen
    ''' through this property.
    ''' </summary>
    Public Property DataTable2 As DataTable

    Public Property ImagePath As String

    Public Property DataTable1 As DataTable

End Class

''' <summary>
''' Thread-safe storage for process data
''' </summary>
Public Class ProcessDataStore
    ' ========== THREAD-SAFE DICTIONARIES FOR ALL PROCESS DATA ==========
    Private _analogInputs As New ConcurrentDictionary(Of Integer, Double)
    ''' <summary>
    ''' Each category is keyed by the controller's index, and every write replaces the previous
    ''' reading for that index. The lookup by internal name only reaches positive indices,
    ''' although the setters accept any integer.
    ''' </summary>
    Private _variables As New ConcurrentDictionary(Of Integer, Double)
    Private _zones As New ConcurrentDictionary(Of Integer, Double)
    Private _pidHeatPwr As New ConcurrentDictionary(Of Integer, Double)
    Private _pidCoolPwr As New ConcurrentDictionary(Of Integer, Double)
    Private _pidSetpoints As New ConcurrentDictionary(Of Integer, Double)
    Private _pidCurrentSP As New ConcurrentDictionary(Of Integer, Double)
    Private _limits As New ConcurrentDictionary(Of Integer, Double)
    ''' <summary>
    ''' The only category stored as Boolean; the name lookup turns it into 1 or 0 so it can
    ''' share the numeric return type.
    ''' </summary>
    Private _eventOutputs As New ConcurrentDictionary(Of Integer, Boolean)
    ''' <summary>
    ''' The bands and the current setpoints are reached by name only at indices 1 and 2, through
    ''' exact names such as "High Band 2".
    ''' </summary>
    Private _highBand As New ConcurrentDictionary(Of Integer, Double)
    Private _lowBand As New ConcurrentDictionary(Of Integer, Double)
    Private _currentSetpoint As New ConcurrentDictionary(Of Integer, Double)
    Private _targetSetpoint As New ConcurrentDictionary(Of Integer, Double)

    ' ========== PROFILE EXECUTION STATE ==========
    Private _activeProfile As String = ""
    ''' <summary>
    ''' The profile state strings start as "" and the setters turn Nothing into "", so their
    ''' getters never return Nothing.
    ''' </summary>
    Private _profileStatus As String = ""
    ''' <summary>
    ''' 0 is both the starting value and the value after Clear.
    ''' </summary>
    Private _currentStep As Integer = 0
    Private _currentStepType As String = ""
    Private _userName As String = ""

    ' ========== LAST UPDATE TRACKING ==========
    Private _lastUpdate As DateTime = DateTime.MinValue

    ' ========== METHODS TO UPDATE PROCESS DATA ==========

    Public Sub SetAnalog(key As Integer, value As Double)
        ' The indexer assignment adds the key if it is missing and overwrites it otherwise,
        ' with no range check on the key.
        _analogInputs(key) = value
        ' Every setter in the class stamps this one shared local-time value, so LastUpdate
        ' tracks the most recent write to any category, not to this key.
        _lastUpdate = DateTime.Now
    End Sub

    ''' <summary>
    ''' Returns Nothing when the index has never been written, so callers can tell a missing
    ''' reading from a real 0.
    ''' </summary>
    Public Function GetAnalog(key As Integer) As Double?
        Dim val As Double
        If _analogInputs.TryGetValue(key, val) Then Return val
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns 0 for a missing index, so a missing reading and a true 0 look the same here; use
    ''' HasAnalog or GetAnalog to tell them apart.
    ''' </summary>
    Public Function GetAnalogValue(key As Integer) As Double
        Dim val As Double
        Return If(_analogInputs.TryGetValue(key, val), val, 0)
    End Function

    Public Function HasAnalog(key As Integer) As Boolean
        Return _analogInputs.ContainsKey(key)
    End Function

    ''' <summary>
    ''' Same add-or-overwrite pattern as SetAnalog, including the shared timestamp.
    ''' </summary>
    Public Sub SetVariable(index As Integer, value As Double)
        _variables(index) = value
        _lastUpdate = DateTime.Now
    End Sub

    Public Function GetVariable(index As Integer) As Double?
        Dim val As Double
        If _variables.TryGetValue(index, val) Then Return val
        Return Nothing
    End Function

    Public Function GetVariableValue(index As Integer) As Double
        Dim val As Double
        Return If(_variables.TryGetValue(index, val), val, 0)
    End Function

    Public Function HasVariable(index As Integer) As Boolean
        Return _variables.ContainsKey(index)
    End Function

    ''' <summary>
    ''' Zones follow the same Set, nullable Get, zero-default Value and Has pattern as analog
    ''' inputs.
    ''' </summary>
    Public Sub SetZone(index As Integer, value As Double)
        _zones(index) = value
        _lastUpdate = DateTime.Now
    End Sub

    Public Function GetZone(index As Integer) As Double?
        Dim val As Double
        If _zones.TryGetValue(index, val) Then Return val
        Return Nothing
    End Function

    Public Function GetZoneValue(index As Integer) As Double
        Dim val As Double
        Return If(_zones.TryGetValue(index, val), val, 0)
    End Function

    Public Function HasZone(index As Integer) As Boolean
        Return _zones.ContainsKey(index)
    End Function

    ''' <summary>
    ''' Unlike zones and variables, the PID categories have no Has method; check the nullable
    ''' Get for Nothing instead.
    ''' </summary>
    Public Sub SetPIDHeatPwr(index As Integer, value As Double)
        _pidHeatPwr(index) = value
        _lastUpdate = DateTime.Now
    End Sub

    Public Function GetPIDHeatPwr(index As Integer) As Double?
        Dim val As Double
        If _pidHeatPwr.TryGetValue(index, val) Then Return val
        Return Nothing
    End Function

    Public Function GetPIDHeatPwrValue(index As Integer) As Double
        Dim val As Double
        Return If(_pidHeatPwr.TryGetValue(index, val), val, 0)
    End Function

    Public Sub SetPIDCoolPwr(index As Integer, value As Double)
        _pidCoolPwr(index) = value
        _lastUpdate = DateTime.Now
    End Sub

    Public Function GetPIDCoolPwr(index As Integer) As Double?
        Dim val As Double
        If _pidCoolPwr.TryGetValue(index, val) Then Return val
        Return Nothing
    End Function

    Public Function GetPIDCoolPwrValue(index As Integer) As Double
        Dim val As Double
        Return If(_pidCoolPwr.TryGetValue(index, val), val, 0)
    End Function

    Public Sub SetPIDSetpoint(index As Integer, value As Double)
        _pidSetpoints(index) = value
        _lastUpdate = DateTime.Now
    End Sub

    Public Function GetPIDSetpoint(index As Integer) As Double?
        Dim val As Double
        If _pidSetpoints.TryGetValue(index, val) Then Return val
        Return Nothing
    End Function

    Public Function GetPIDSetpointValue(index As Integer) As Double
        Dim val As Double
        Return If(_pidSetpoints.TryGetValue(index, val), val, 0)
    End Function

    Public Sub SetPIDCurrentSP(index As Integer, value As Double)
        _pidCurrentSP(index) = value
        _lastUpdate = DateTime.Now
    End Sub

    Public Function GetPIDCurrentSP(index As Integer) As Double?
        Dim val As Double
        If _pidCurrentSP.TryGetValue(index, val) Then Return val
        Return Nothing
    End Function

    Public Function GetPIDCurrentSPValue(index As Integer) As Double
        Dim val As Double
        Return If(_pidCurrentSP.TryGetValue(index, val), val, 0)
    End Function

    ''' <summary>
    ''' Limits follow the same Set, nullable Get and zero-default Value pattern, with no Has
    ''' method.
    ''' </summary>
    Public Sub SetLimit(index As Integer, value As Double)
        _limits(index) = value
        _lastUpdate = DateTime.Now
    End Sub

    Public Function GetLimit(index As Integer) As Double?
        Dim val As Double
        If _limits.TryGetValue(index, val) Then Return val
        Return Nothing
    End Function

    Public Function GetLimitValue(index As Integer) As Double
        Dim val As Double
        Return If(_limits.TryGetValue(index, val), val, 0)
    End Function

    Public Sub SetEventOutput(index As Integer, value As Boolean)
        _eventOutputs(index) = value
        _lastUpdate = DateTime.Now
    End Sub

    ''' <summary>
    ''' Event outputs have no zero-default Value variant; Nothing means the index was never
    ''' written.
    ''' </summary>
    Public Function GetEventOutput(index As Integer) As Boolean?
        Dim val As Boolean
        If _eventOutputs.TryGetValue(index, val) Then Return val
        Return Nothing
    End Function

    Public Sub SetHighBand(index As Integer, value As Double)
        _highBand(index) = value
        _lastUpdate = DateTime.Now
    End Sub

    Public Function GetHighBand(index As Integer) As Double?
        Dim val As Double
        If _highBand.TryGetValue(index, val) Then Return val
        Return Nothing
    End Function

    Public Function GetHighBandValue(index As Integer) As Double
        Dim val As Double
        Return If(_highBand.TryGetValue(index, val), val, 0)
    End Function

    Public Sub SetLowBand(index As Integer, value As Double)
        _lowBand(index) = value
        _lastUpdate = DateTime.Now
    End Sub

    Public Function GetLowBand(index As Integer) As Double?
        Dim val As Double
        If _lowBand.TryGetValue(index, val) Then Return val
        Return Nothing
    End Function

    Public Function GetLowBandValue(index As Integer) As Double
        Dim val As Double
        Return If(_lowBand.TryGetValue(index, val), val, 0)
    End Function

    ''' <summary>
    ''' Current setpoints follow the same pattern; the name lookup maps "Current Setpoint" to
    ''' index 1 and "Current Setpoint 2" to index 2.
    ''' </summary>
    Public Sub SetCurrentSetpoint(index As Integer, value As Double)
        _currentSetpoint(index) = value
        _lastUpdate = DateTime.Now
    End Sub

    Public Function GetCurrentSetpoint(index As Integer) As Double?
        Dim val As Double
        If _currentSetpoint.TryGetValue(index, val) Then Return val
        Return Nothing
    End Function

    Public Function GetCurrentSetpointValue(index As Integer) As Double
        Dim val As Double
        Return If(_currentSetpoint.TryGetValue(index, val), val, 0)
    End Function

    Public Sub SetTargetSetpoint(index As Integer, value As Double)
        _targetSetpoint(index) = value
        _lastUpdate = DateTime.Now
    End Sub

    Public Function GetTargetSetpoint(index As Integer) As Double?
        Dim val As Double
        If _targetSetpoint.TryGetValue(index, val) Then Return val
        Return Nothing
    End Function

    Public Function GetTargetSetpointValue(index As Integer) As Double
        Dim val As Double
        Return If(_targetSetpoint.TryGetValue(index, val), val, 0)
    End Function

    ' ========== PROFILE EXECUTION STATE PROPERTIES ==========

    Public Property ActiveProfile As String
        Get
            Return _activeProfile
        End Get
        Set(value As String)
            ' If(value, "") replaces Nothing with an empty string before it is stored.
            _activeProfile = If(value, "")
            _lastUpdate = DateTime.Now
        End Set
    End Property

    Public Property ProfileStatus As String
        Get
            Return _profileStatus
        End Get
        Set(value As String)
            _profileStatus = If(value, "")
            _lastUpdate = DateTime.Now
        End Set
    End Property

    ''' <summary>
    ''' Stored as an integer; the string lookup turns it into text with ToString.
    ''' </summary>
    Public Property CurrentStep As Integer
        Get
            Return _currentStep
        End Get
        Set(value As Integer)
            _currentStep = value
            _lastUpdate = DateTime.Now
        End Set
    End Property

    Public Property CurrentStepType As String
        Get
            Return _currentStepType
        End Get
        Set(value As String)
            _currentStepType = If(value, "")
            _lastUpdate = DateTime.Now
        End Set
    End Property

    Public Property UserName As String
        Get
            Return _userName
        End Get
        Set(value As String)
            _userName = If(value, "")
            _lastUpdate = DateTime.Now
        End Set
    End Property

    ''' <summary>
    ''' DateTime.MinValue means nothing has been written since construction or since the last
    ''' Clear.
    ''' </summary>
    Public ReadOnly Property LastUpdate As DateTime
        Get
            Return _lastUpdate
        End Get
    End Property

    ' ========== CHECK IF DATA IS STALE (OLDER THAN SECONDS) ==========
    Public Function IsStale(maxAgeSeconds As Double) As Boolean
        ' The MinValue marker counts as stale for any maxAgeSeconds, so an empty store always
        ' reports stale.
        If _lastUpdate = DateTime.MinValue Then Return True
        ' Example: a last write 12 seconds ago with maxAgeSeconds 10 gives 12 > 10, which is
        ' True. An age exactly equal to the limit is not stale.
        Return (DateTime.Now - _lastUpdate).TotalSeconds > maxAgeSeconds
    End Function

    ' ========== CLEAR ALL DATA ==========
    Public Sub Clear()
        ' Empties every category and resets the profile strings to "" and the step to 0.
        _analogInputs.Clear()
        _variables.Clear()
        _zones.Clear()
        _pidHeatPwr.Clear()
        _pidCoolPwr.Clear()
        _pidSetpoints.Clear()
        _pidCurrentSP.Clear()
        _limits.Clear()
        _eventOutputs.Clear()
        _highBand.Clear()
        _lowBand.Clear()
        _currentSetpoint.Clear()
        _targetSetpoint.Clear()
        _activeProfile = ""
        _profileStatus = ""
        _currentStep = 0
        _currentStepType = ""
        _userName = ""
        ' Resetting to MinValue makes IsStale return True until the next setter runs.
        _lastUpdate = DateTime.MinValue
    End Sub

    ' ========== GENERIC VALUE LOOKUP (FOR UI COMPONENTS) ==========
    ' Maps internal names from UI components to actual stored values
    Public Function GetValueByInternalName(internalName As String) As Double?
        ' Null and empty names return Nothing before any prefix tests run.
        If String.IsNullOrEmpty(internalName) Then
            Return Nothing
        End If

        ' Any exception raised by the checks below ends the Try and falls through to the final
        ' Return Nothing.
        Try
            ' Zone: "Zone N" → GetZone(N)
            If internalName.StartsWith("Zone ") Then
                ' "Zone 3" gives 3. A name such as "Zone x" parses to 0, matches none of the
                ' later checks and ends at Nothing.
                Dim idx = ParseIndex(internalName, "Zone ")
                If idx > 0 Then Return GetZone(idx)
            End If

            ' PID: "PID N Heat PWR", "PID N Cool PWR", "PID N Setpoint", etc.
            If internalName.StartsWith("PID ") AndAlso internalName.EndsWith(" Heat PWR") Then
                ' The PID checks test the prefix and the suffix first, then take the number
                ' from the second space-separated word, so "PID 4 Heat PWR" reads heat power
                ' at index 4.
                Dim idx = ParsePIDIndex(internalName)
                If idx > 0 Then Return GetPIDHeatPwr(idx)
            End If

            If internalName.StartsWith("PID ") AndAlso internalName.EndsWith(" Cool PWR") Then
                Dim idx = ParsePIDIndex(internalName)
                If idx > 0 Then Return GetPIDCoolPwr(idx)
            End If

            ' " Setpoint" and " Current SP" are different suffixes, so "PID 2 Setpoint" and
            ' "PID 2 Current SP" read separate dictionaries.
            If internalName.StartsWith("PID ") AndAlso internalName.EndsWith(" Setpoint") Then
                Dim idx = ParsePIDIndex(internalName)
                If idx > 0 Then Return GetPIDSetpoint(idx)
            End If

            If internalName.StartsWith("PID ") AndAlso internalName.EndsWith(" Current SP") Then
                Dim idx = ParsePIDIndex(internalName)
                If idx > 0 Then Return GetPIDCurrentSP(idx)
            End If

            ' Variable: "Variable N" → GetVariable(N)
            If internalName.StartsWith("Variable ") Then
                ' "Variable 12" gives index 12; an unparsable number gives 0 and is skipped.
                Dim idx = ParseIndex(internalName, "Variable ")
                If idx > 0 Then Return GetVariable(idx)
            End If

            ' Analog: "Analog N" → GetAnalog(N)
            If internalName.StartsWith("Analog ") Then
                Dim idx = ParseIndex(internalName, "Analog ")
                If idx > 0 Then Return GetAnalog(idx)
            End If

            ' Limit: "Limit N" → GetLimit(N)
            If internalName.StartsWith("Limit ") Then
                Dim idx = ParseIndex(internalName, "Limit ")
                If idx > 0 Then Return GetLimit(idx)
            End If

            ' Event Output: "Event Output N" → returns 1 or 0
            If internalName.StartsWith("Event Output ") Then
                ' "Event Output 5" gives index 5; the prefix is 13 characters long, so
                ' ParseIndex sees only "5".
                Dim idx = ParseIndex(internalName, "Event Output ")
                If idx > 0 Then
                    Dim outputVal As Boolean? = GetEventOutput(idx)
                    ' True becomes 1 and False becomes 0. A missing output returns Nothing
                    ' here at once rather than falling through to the later checks.
                    If outputVal.HasValue Then Return If(outputVal.Value, 1, 0)
                    Return Nothing
                End If
            End If

            ' High/Low Bands and Setpoints
            If internalName = "High Band" Then Return GetHighBand(1)
            ' These are exact matches. Names without a number mean index 1, a trailing " 2"
            ' means index 2, and names such as "High Band 3" end at Nothing.
            If internalName = "Low Band" Then Return GetLowBand(1)
            If internalName = "High Band 2" Then Return GetHighBand(2)
            If internalName = "Low Band 2" Then Return GetLowBand(2)
            If internalName = "Current Setpoint" Then Return GetCurrentSetpoint(1)
            If internalName = "Current Setpoint 2" Then Return GetCurrentSetpoint(2)
            If internalName = "Target Setpoint" Then Return GetTargetSetpoint(1)
            ' The exact "Target Setpoint" was already handled above. This prefix needs a
            ' trailing space, so "Target Setpoint 3" reaches index 3, giving target setpoints
            ' any positive index, unlike current setpoints.
            If internalName.StartsWith("Target Setpoint ") Then
                Dim idx = ParseIndex(internalName, "Target Setpoint ")
                If idx > 0 Then Return GetTargetSetpoint(idx)
            End If

        Catch ex As Exception
        End Try

        ' Reached for unknown names, for unparsable or non-positive indices, and after any
        ' exception.
        Return Nothing
    End Function

    ' ========== GET STRING VALUE BY INTERNAL NAME ==========
    Public Function GetStringValueByInternalName(internalName As String) As String
        ' Only these five exact names are recognized; any other name, including Nothing or an
        ' empty string, returns Nothing.
        Select Case internalName
            Case "Active Profile"
                Return _activeProfile
            Case "Profile Status"
                Return _profileStatus
            Case "Current Step"
                Return _currentStep.ToString()
            Case "Current Step Type"
                Return _currentStepType
            Case "User Name"
                Return _userName
            Case Else
                Return Nothing
        End Select
    End Function

    ' ========== HELPER: Parse index from names like "Zone 1", "Variable 5", etc ==========
    Private Function ParseIndex(internalName As String, prefix As String) As Integer
        Try
            ' Takes everything after the prefix, trims it and parses it. Example:
            ' ParseIndex("Limit  7 ", "Limit ") parses "7" and returns 7. Non-numeric, empty
            ' or overflowing text throws and returns 0, which callers reject because they
            ' require an index greater than 0.
            Return Integer.Parse(internalName.Substring(prefix.Length).Trim())
        Catch
            Return 0
        End Try
    End Function

    ' ========== HELPER: Parse PID index from names like "PID 1 Heat PWR" ==========
    Private Function ParsePIDIndex(internalName As String) As Integer
        Try
            ' Splits on each single space, so "PID 2 Cool PWR" gives {"PID", "2", "Cool",
            ' "PWR"}, and parts(1) is "2".
            Dim parts = internalName.Split(" ".ToCharArray())
            If parts.Length >= 2 Then
                ' A double space, as in "PID  2 Cool PWR", leaves parts(1) empty, so Parse
                ' throws and the method returns 0.
                Return Integer.Parse(parts(1))
            End If
        Catch
        End Try
        ' Reached on a parse failure or when the name has fewer than two parts; callers treat
        ' 0 as no match.
        Return 0
    End Function

End Class
