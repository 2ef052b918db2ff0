''' <summary>
''' Represents which zones are wired to which control loop inputs
''' </summary>
Public Class LoopConfiguration

    ''' <summary>
    ''' Primary input for Loop 1 (outer loop if cascade, single loop otherwise)
    ''' </summary>
    Public Property Loop1PrimaryInput As String = ""

    ''' <summary>
    ''' Secondary input for Loop 1 (inner loop if cascade)
    ''' </summary>
    Public Property Loop1SecondaryInput As String = ""

    Public Property Loop2PrimaryInput As String = ""
    Public Property Loop2SecondaryInput As String = ""
    Public Property Loop3PrimaryInput As String = ""
    Public Property Loop4PrimaryInput As String = ""

    ''' <summary>
    ''' Flags indicating which loops use cascade
    ''' </summary>
    Public Property Loop1IsCascade As Boolean = False
    Public Property Loop2IsCascade As Boolean = False
    Public Property Loop3IsCascade As Boolean = False
    Public Property Loop4IsCascade As Boolean = False

    ''' <summary>
    ''' Flags indicating which loops are enabled
    ''' </summary>
    Public Property Loop1Enabled As Boolean = False
    Public Property Loop2Enabled As Boolean = False
    Public Property Loop3Enabled As Boolean = False
    Public Property Loop4Enabled As Boolean = False

    ''' <summary>
    ''' Creates and configures a LoopConfiguration based on the controller type and setup settings
    ''' </summary>
    ''' <param name="setupInfo">The current setup information</param>
    ''' <returns>Configured LoopConfiguration object</returns>
    Public Shared Function ConfigureControlLoops(setupInfo As SetupInfo) As LoopConfiguration
        ' Every flag starts False and every input name starts empty, so a model or layout that
        ' matches no branch below comes back with all loops disabled and no input names.
        Dim config As New LoopConfiguration()

        ' The channel number alone picks the controller model. For example, 0 gives WELVIMEX, 5 gives
        ' PM, 20 gives MCT4, and 12 gives UNKNOWN, which then takes the non-MCT4 path below.
        Dim controllerType As String = GetControllerType(setupInfo.F4ChannelNumber)

        ' Runs the model's loop-count limits against the raw setup answers before any loop flags
        ' are set. It works from the setup fields directly, not from this config.
        ValidateConfiguration(controllerType, setupInfo)

        ' MCT4 takes its whole layout from the MCT4Config number and skips the Loop1–Loop4
        ' answers, the zone buttons and the sequential zone assignment used by the other models.
        If controllerType = "MCT4" Then
            ConfigureMCT4Loops(config, setupInfo)
        Else
            ' The Yes/No answers are compared case-insensitively. A Nothing answer makes the
            ' comparison False, so that loop stays disabled.
            config.Loop1Enabled = (setupInfo.Loop1?.ToUpper() = "YES")
            config.Loop2Enabled = (setupInfo.Loop2?.ToUpper() = "YES")
            config.Loop3Enabled = (setupInfo.Loop3?.ToUpper() = "YES")
            config.Loop4Enabled = (setupInfo.Loop4?.ToUpper() = "YES")

            ' reconcile zone buttons for PM: if zone buttons are active, enable corresponding loops
            If controllerType = "PM" Then
                ' A zone button can only switch a loop on, never off. For example, Loop2 "NO" with
                ' ZoneButton2 "yes" ends with Loop2Enabled True.
                If Not config.Loop1Enabled AndAlso setupInfo.ZoneButton1?.ToUpper() = "YES" Then
                    config.Loop1Enabled = True
                End If
                If Not config.Loop2Enabled AndAlso setupInfo.ZoneButton2?.ToUpper() = "YES" Then
                    config.Loop2Enabled = True
                End If
                If Not config.Loop3Enabled AndAlso setupInfo.ZoneButton3?.ToUpper() = "YES" Then
                    config.Loop3Enabled = True
                End If
                If Not config.Loop4Enabled AndAlso setupInfo.ZoneButton4?.ToUpper() = "YES" Then
                    config.Loop4Enabled = True
                End If
            End If

            ' Only loops 1 and 2 take cascade flags from setup, so loops 3 and 4 stay single-input
            ' on this path.
            config.Loop1IsCascade = setupInfo.CascadeUsed1
            config.Loop2IsCascade = setupInfo.CascadeUsed2

            ' This must run after the enabled and cascade flags are final, because it reads them
            ' to decide which zone index each loop takes.
            AssignLoopInputNames(config, setupInfo)
        End If
        Return config
    End Function

    ''' <summary>
    ''' Assigns zone names to loop inputs based on what's enabled and in what order
    ''' </summary>
    ''' <param name="config">The loop configuration being built</param>
    ''' <param name="setupInfo">The setup information</param>
    Private Shared Sub AssignLoopInputNames(config As LoopConfiguration, setupInfo As SetupInfo)
        ' Zones are handed out in order from index 1 across the enabled loops. A cascade loop uses
        ' up two indexes, so later loops shift along.
        Dim currentZoneIndex As Integer = 1

        If config.Loop1Enabled Then
            config.Loop1PrimaryInput = GetZoneNameByIndex(setupInfo, currentZoneIndex)
            currentZoneIndex += 1

            ' Example: Loop1 is cascade and Loop2 is plain. Loop1 takes ZoneName1 and
            ' CASInnerName1, the index skips to 3, and Loop2 then takes ZoneName3.
            If config.Loop1IsCascade Then
                ' cascade control loop shows innerName for second input
                config.Loop1SecondaryInput = CStr(setupInfo.CASInnerName1)
                ' The index moves past the zone slot that the cascade inner input occupies, even
                ' though the name shown for that input comes from CASInnerName1 and not from a
                ' zone name.
                currentZoneIndex += 1
            End If
        End If

        If config.Loop2Enabled Then
            config.Loop2PrimaryInput = GetZoneNameByIndex(setupInfo, currentZoneIndex)
            currentZoneIndex += 1

            If config.Loop2IsCascade Then
                ' cascade control loop shows innerName for second input
                config.Loop2SecondaryInput = CStr(setupInfo.CASInnerName2)
                ' The same skip applies to Loop2's cascade, so an enabled Loop3 after two cascades
                ' starts at zone index 5.
                currentZoneIndex += 1
            End If
        End If

        If config.Loop3Enabled Then
            config.Loop3PrimaryInput = GetZoneNameByIndex(setupInfo, currentZoneIndex)
            currentZoneIndex += 1
        End If

        If config.Loop4Enabled Then
            ' The index can pass 4 here, for example with two cascades and loops 3 and 4 enabled.
            ' GetZoneNameByIndex then returns an empty string, and GetLoopInputs leaves that
            ' loop's list empty.
            config.Loop4PrimaryInput = GetZoneNameByIndex(setupInfo, currentZoneIndex)
            currentZoneIndex += 1
        End If
    End Sub

    ''' <summary>
    ''' Configures MCT4 dual loop layouts based on MCT4Config setting (0-4)
    ''' </summary>
    ''' <param name="config">The loop configuration being built</param>
    ''' <param name="setupInfo">The setup information</param>
    Private Shared Sub ConfigureMCT4Loops(config As LoopConfiguration, setupInfo As SetupInfo)
        ' Each case turns on exactly the loops it names and fills their inputs directly. A value
        ' outside 0–4 matches no case, so every loop stays disabled.
        Select Case setupInfo.MCT4Config
            Case 0 ' 1 LOOP with Z1 TEMP
                ' Loop 1: 1 primary input
                config.Loop1Enabled = True
                ' When the setup zone name is Nothing or empty, the fixed label in the second
                ' argument is used instead. The same rule applies to every assignment in this
                ' method.
                config.Loop1PrimaryInput = If(Not String.IsNullOrEmpty(setupInfo.ZoneName1), setupInfo.ZoneName1, "Zone 1")

            Case 1 ' 1 LOOP Z2 PRIMARY & Z1 SECONDARY
                ' Loop 1: primary (inner), secondary (outer)
                config.Loop1Enabled = True
                ' Only the cascade flag makes GetLoopInputs return the secondary input. Without
                ' it, Loop1 would report just its primary.
                config.Loop1IsCascade = True
                config.Loop1PrimaryInput = If(Not String.IsNullOrEmpty(setupInfo.ZoneName2), setupInfo.ZoneName2, "Zone 1")
                config.Loop1SecondaryInput = If(Not String.IsNullOrEmpty(setupInfo.ZoneName1), setupInfo.ZoneName1, "Zone 2")

            Case 2 ' 2 LOOPS WITH Z1 & 2
                ' Loop 1 & 2: 1 primary input each
                config.Loop1Enabled = True
                config.Loop2Enabled = True
                config.Loop1PrimaryInput = If(Not String.IsNullOrEmpty(setupInfo.ZoneName1), setupInfo.ZoneName1, "Zone 1")
                config.Loop2PrimaryInput = If(Not String.IsNullOrEmpty(setupInfo.ZoneName2), setupInfo.ZoneName2, "Zone 2")

            Case 3 ' 2 LOOPS WITH Z1 PRIMARY & Z3 SECONDARY & Z2 PRIMARY
                ' loops 2 primary(inner), secondary (outer), loop 1 has 1 primary
                config.Loop1Enabled = True
                config.Loop2Enabled = True
                ' In this layout only Loop2 is cascade, so Loop1 reports one input and Loop2
                ' reports two.
                config.Loop2IsCascade = True
                config.Loop1PrimaryInput = If(Not String.IsNullOrEmpty(setupInfo.ZoneName1), setupInfo.ZoneName1, "Zone 1")
                config.Loop2PrimaryInput = If(Not String.IsNullOrEmpty(setupInfo.ZoneName3), setupInfo.ZoneName3, "Zone 2")
                config.Loop2SecondaryInput = If(Not String.IsNullOrEmpty(setupInfo.ZoneName2), setupInfo.ZoneName2, "Zone 3")

            Case 4 ' 3 LOOPS WITH Z1, Z2 & Z3
                ' Loop 1, 2 & 3: 1 primary input each
                config.Loop1Enabled = True
                config.Loop2Enabled = True
                ' This is the one layout that enables Loop3. Loop4 is never enabled on the MCT4
                ' path.
                config.Loop3Enabled = True
                config.Loop1PrimaryInput = If(Not String.IsNullOrEmpty(setupInfo.ZoneName1), setupInfo.ZoneName1, "Zone 1")
                config.Loop2PrimaryInput = If(Not String.IsNullOrEmpty(setupInfo.ZoneName2), setupInfo.ZoneName2, "Zone 2")
                config.Loop3PrimaryInput = If(Not String.IsNullOrEmpty(setupInfo.ZoneName3), setupInfo.ZoneName3, "Zone 3")
        End Select
    End Sub

    ''' <summary>
    ''' Gets the zone name for a given zone index (1-4)
    ''' </summary>
    ''' <param name="setupInfo">The setup information</param>
    ''' <param name="zoneIndex">The zone index (1-4)</param>
    ''' <returns>The zone name or empty string</returns>
    Private Shared Function GetZoneNameByIndex(setupInfo As SetupInfo, zoneIndex As Integer) As String
        ' Indexes outside 1–4, which can come from AssignLoopInputNames after cascade skips, give
        ' an empty string rather than an error.
        Select Case zoneIndex
            Case 1
                ' If() returns "" in place of a Nothing zone name, so callers always get a
                ' non-null string back.
                Return CStr(If(setupInfo.ZoneName1, ""))
            Case 2
                Return CStr(If(setupInfo.ZoneName2, ""))
            Case 3
                Return CStr(If(setupInfo.ZoneName3, ""))
            Case 4
                Return CStr(If(setupInfo.ZoneName4, ""))
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Maps F4 channel number to controller type
    ''' </summary>
    ''' <param name="channelNumber">F4 channel number</param>
    ''' <returns>Controller type string</returns>
    Private Shared Function GetControllerType(channelNumber As Integer) As String
        ' The mapping is fixed: 1–3 give F4 and 4 through 11 give PM. Channels 12–19 and anything
        ' above 20 fall to UNKNOWN.
        Select Case channelNumber
            Case 0
                Return "WELVIMEX"
            Case 1, 2, 3
                Return "F4"
            Case 4 To 11
                Return "PM"
            Case 20
                Return "MCT4"
            Case Else
                Return "UNKNOWN"
        End Select
    End Function

    ''' <summary>
    ''' Validates the configuration based on controller type and configuration constraints
    ''' </summary>
    ''' <param name="controllerType">The controller type (WELVIMEX, F4, MCT4, PM)</param>
    ''' <param name="setupInfo">The setup information</param>
    ''' <returns>True if configuration is valid, false otherwise</returns>
    Private Shared Function ValidateConfiguration(controllerType As String, setupInfo As SetupInfo) As Boolean
        Try
            ' cascadeCount counts the cascade setup flags whether or not the matching loop is
            ' answered Yes.
            Dim cascadeCount As Integer = 0
            Dim controlCount As Integer = 0

            If setupInfo.CascadeUsed1 Then cascadeCount += 1

            If setupInfo.CascadeUsed2 Then cascadeCount += 1

            ' A loop answered Yes counts as a plain control loop only when its cascade flag is
            ' off. Example: Loop1 Yes with cascade, Loop2 Yes, Loop3 Yes gives cascadeCount 1 and
            ' controlCount 2.
            If setupInfo.Loop1?.ToUpper() = "YES" And Not setupInfo.CascadeUsed1 Then controlCount += 1
            If setupInfo.Loop2?.ToUpper() = "YES" And Not setupInfo.CascadeUsed2 Then controlCount += 1
            ' Loops 3 and 4 have no cascade flag, so a Yes always adds to controlCount.
            If setupInfo.Loop3?.ToUpper() = "YES" Then controlCount += 1
            If setupInfo.Loop4?.ToUpper() = "YES" Then controlCount += 1

            Select Case controllerType
                Case "WELVIMEX"
                    ' WELVIMEX and PM both read the limit code from WELVIMEXConfig. F4 and MCT4 use fixed
                    ' limits instead.
                    Return ValidateWELVIMEX(setupInfo.WELVIMEXConfig, cascadeCount, controlCount)

                Case "F4"
                    Return ValidateF4(cascadeCount, controlCount)

                Case "MCT4"
                    Return ValidateMCT4(cascadeCount, controlCount)

                Case "PM"
                    Return ValidatePM(setupInfo.WELVIMEXConfig, cascadeCount, controlCount)

                Case Else
                    ' An UNKNOWN model is reported invalid.
                    Return False
            End Select

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Validates WELVIMEX (CX) configuration constraints
    ''' </summary>
    ''' <param name="welvimexConfig">WELVIMEX configuration string</param>
    ''' <param name="cascadeCount">Number of cascade loops</param>
    ''' <param name="controlCount">Number of control loops</param>
    ''' <returns>True if valid</returns>
    Private Shared Function ValidateWELVIMEX(welvimexConfig As String, cascadeCount As Integer, controlCount As Integer) As Boolean
        ' The code is uppercased, so "a" matches "A". A Nothing code goes to Case Else and is
        ' invalid.
        Select Case welvimexConfig?.ToUpper()
            Case "1" ' 1L1P - 1 Loop 1 Process
                ' Each plain-loop code caps controlCount at its number of processes and allows no
                ' cascade. For example, code "2" accepts 0, 1 or 2 plain loops.
                Return (cascadeCount = 0) And (controlCount <= 1)

            Case "2" ' 1L2P - 1 Loop 2 Processes
                Return (cascadeCount = 0) And (controlCount <= 2)

            Case "3" ' 1L3P - 1 Loop 3 Processes
                Return (cascadeCount = 0) And (controlCount <= 3)

            Case "4" ' 1L4P - 1 Loop 4 Processes
                Return (cascadeCount = 0) And (controlCount <= 4)

            Case "6" ' 1C1P - 1 Cascade 1 Primary Variable
                ' Each single-cascade code allows at most one cascade, with one fewer plain loop
                ' than the code's primary-variable count. For example, code "7" accepts
                ' cascadeCount 1 with controlCount 1, but rejects controlCount 2.
                Return (cascadeCount <= 1) And (controlCount = 0)

            Case "7" ' 1C2P - 1 Cascade 2 Primary Variables
                Return (cascadeCount <= 1) And (controlCount <= 1)

            Case "8" ' 1C3P - 1 Cascade 3 Primary Variables
                Return (cascadeCount <= 1) And (controlCount <= 2)

            Case "9" ' 1C4P - 1 Cascade 4 Primary Variables
                Return (cascadeCount <= 1) And (controlCount <= 3)

            Case "A" ' 2L1P - 2 Loops 1 Process
                ' Code "A" accepts up to two cascades but no plain loop, so any plain loop
                ' answered Yes makes the layout invalid.
                Return (cascadeCount <= 2) And (controlCount = 0)

            Case "B" ' 2C1P - 2 Cascades 1 Primary Variable
                Return (cascadeCount <= 2) And (controlCount <= 1)

            Case "C" ' 2C2P - 2 Cascades 2 Primary Variables
                Return (cascadeCount <= 2) And (controlCount <= 2)

            Case Else
                ' Codes not listed, such as "5", are rejected.
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Validates F4 configuration constraints
    ''' </summary>
    ''' <param name="cascadeCount">Number of cascade loops</param>
    ''' <param name="controlCount">Number of control loops</param>
    ''' <returns>True if valid</returns>
    Private Shared Function ValidateF4(cascadeCount As Integer, controlCount As Integer) As Boolean
        ' Any combination of up to 2 sets of cascade or control loops. But only one cascade at a time
        If (cascadeCount + controlCount) > 2 Then
            ' The total is checked first. For example, cascade 1 with control 2 gives 3 and is
            ' rejected.
            Return False ' Too many total loops
        End If

        If cascadeCount > 1 Then
            ' This catches two cascades with no plain loop, a total of 2 that passes the first
            ' check.
            Return False ' Only one cascade loop allowed
        End If

        ' Any remaining combination has at most one cascade and at most two loops in total, for
        ' example cascade 1 with control 1.
        Return True
    End Function

    ''' <summary>
    ''' Validates MCT4 configuration constraints
    ''' </summary>
    ''' <param name="cascadeCount">Number of cascade loops</param>
    ''' <param name="controlCount">Number of control loops</param>
    ''' <returns>True if valid</returns>
    Private Shared Function ValidateMCT4(cascadeCount As Integer, controlCount As Integer) As Boolean
        ' 1 Loop 4 processes
        If (cascadeCount = 0) And (controlCount <= 3) Then
            ' With no cascade, up to three plain loops are accepted. For example, control 3
            ' passes.
            Return True

            ' 1 Cascade 2 Primaries
        ElseIf (cascadeCount = 1) And (controlCount <= 1) Then
            ' With one cascade, at most one plain loop is accepted. Cascade 1 with control 2 falls
            ' through to False.
            Return True

        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Validates PM configuration constraints (same as WELVIMEX)
    ''' </summary>
    ''' <param name="welvimexConfig">PM configuration string</param>
    ''' <param name="cascadeCount">Number of cascade loops</param>
    ''' <param name="controlCount">Number of control loops</param>
    ''' <returns>True if valid</returns>
    Private Shared Function ValidatePM(welvimexConfig As String, cascadeCount As Integer, controlCount As Integer) As Boolean
        ' PM has the same constraints as WELVIMEX
        Return ValidateWELVIMEX(welvimexConfig, cascadeCount, controlCount)
    End Function

    ''' <summary>
    ''' Gets the loop inputs for a specific loop, returns the zone names for that loop's primary and secondary inputs if cascade, arranged in order from innermost to outermost
    ''' Eg if returning 1, then only returns zone names of inputs for loop 1, not loop 2
    ''' </summary>
    ''' <param name="config">The LoopConfiguration to query</param>
    ''' <param name="loopNumber">The loop number (1-4)</param>
    ''' <returns>List of zone names for the specified loop, ordered from innermost to outermost</returns>
    Public Shared Function GetLoopInputs(config As LoopConfiguration, loopNumber As Integer) As List(Of String)
        ' A new list is built on each call, so a caller can change it without touching the config.
        Dim inputs As New List(Of String)

        ' A loop number outside 1–4 matches no case and returns an empty list.
        Select Case loopNumber
            Case 1
                If config.Loop1Enabled Then
                    ' Empty input names are skipped, so a loop whose zone index ran past 4
                    ' contributes nothing.
                    If Not String.IsNullOrEmpty(config.Loop1PrimaryInput) Then
                        inputs.Add(config.Loop1PrimaryInput)
                    End If
                    ' The primary input is always added before the secondary, so the list has the
                    ' primary first and the cascade secondary second.
                    If config.Loop1IsCascade And Not String.IsNullOrEmpty(config.Loop1SecondaryInput) Then
                        inputs.Add(config.Loop1SecondaryInput)
                    End If
                End If
            Case 2
                If config.Loop2Enabled Then
                    If Not String.IsNullOrEmpty(config.Loop2PrimaryInput) Then
                        inputs.Add(config.Loop2PrimaryInput)
                    End If
                    If config.Loop2IsCascade And Not String.IsNullOrEmpty(config.Loop2SecondaryInput) Then
                        inputs.Add(config.Loop2SecondaryInput)
                    End If
                End If
            Case 3
                ' Loops 3 and 4 only ever report their primary input, because no secondary
                ' property exists for them.
                If config.Loop3Enabled And Not String.IsNullOrEmpty(config.Loop3PrimaryInput) Then
                    inputs.Add(config.Loop3PrimaryInput)
                End If
            Case 4
                If config.Loop4Enabled And Not String.IsNullOrEmpty(config.Loop4PrimaryInput) Then
                    inputs.Add(config.Loop4PrimaryInput)
                End If
        End Select

        ' An empty list means the loop is disabled or has no named inputs, and callers cannot tell
        ' which.
        Return inputs
    End Function

End Class
