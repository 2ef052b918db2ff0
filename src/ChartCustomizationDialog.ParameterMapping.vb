Imports ChartDirector
Imports System.Text.Json

Partial Public Class ChartCustomizationDialog
    Inherits System.Windows.Forms.Form

    '*****************************************************************
    '* Method: GetEnabledParametersWithMapping
    '* Purpose: Check which parameters are enabled on this specific unit's setup
    '*****************************************************************

    Public Shared Function GetEnabledParametersWithMapping(setupInfo As SetupInfo) As List(Of ParameterNamePair)
        ' Pairs are appended in a fixed order (zones, heat and cool power, setpoints, current SPs,
        ' current setpoints, limits, bands, analog slots, variables), and the list is returned in
        ' that same insertion order. Each pair takes the name built from the setup first and the
        ' standard series name second.
        Dim parameterPairs As New List(Of ParameterNamePair)()

        ' The single Try covers every step. An exception from ConfigureControlLoops leaves the
        ' list empty. An exception later on keeps the pairs already added and drops the rest, so
        ' the result can be a partial list but never Nothing.
        Try
            'Use LoopConfiguration to determine which loops are enabled based on setup
            Dim loopConfig = LoopConfiguration.ConfigureControlLoops(setupInfo)

            'Zone assignments - match the exact pattern from QuartzModbusSvr.vb SetupLogging()
            'Loop 1 (PID 1/2): Primary is Zone 1, Secondary (if cascade) is Zone 2
            '(* DEFINE LOOP 1 LOGGING *)
            'LL (Loop Log) = Loop1PrimaryInput + " Process" 
            'Ll (Loop Log) = Loop1SecondaryInput + " Process"
            If loopConfig.Loop1Enabled Then
                ' The loop's primary input name is used as the display name. Zone 1 always belongs
                ' to loop 1's primary, so the zones listed below count upward from here.
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop1PrimaryInput, "Zone 1"))
                ' A cascade loop adds its secondary input as a second zone, and that shifts every
                ' zone number loop 2 would otherwise take. A non-cascade loop 1 contributes only
                ' Zone 1.
                If loopConfig.Loop1IsCascade Then
                    parameterPairs.Add(New ParameterNamePair(loopConfig.Loop1SecondaryInput, "Zone 2"))
                End If
            End If
            '(* DEFINE LOOP 2 LOGGING *)
            '(*1- 2 loops = 4 zones - Order is P1P2P3P4 *)
            '(*2- 2 cascade loops = 3 zones - Order is P1P2P3 (P2 = S1)*)
            '(*3 - 1 cascade loop = 2 zones - Loop 1 is top zone always*)
            '(*4 - 1 non-cascade loop = 1 zone*)

            '(*2- 2 cascade loops = 3 zones - Order is P1P2P3 (P2 = S1)*)
            'LL = Loop2PrimaryInput + " Process"
            If loopConfig.Loop2Enabled Then
                ' Loop 2's zone numbers depend on whether loop 1 cascades. With both loops
                ' cascading, the zones are P1 = Zone 1, S1 = Zone 2, P2 = Zone 3 and S2 = Zone 4.
                ' With only loop 2 cascading, they are P1 = Zone 1, P2 = Zone 2 and S2 = Zone 3.
                If loopConfig.Loop1IsCascade Then
                    '(*1- 2 loops = 4 zones - Order is P1P2P3P4 *)
                    parameterPairs.Add(New ParameterNamePair(loopConfig.Loop2PrimaryInput, "Zone 3"))
                    'Ll = Loop2SecondaryInput + " Process"
                    If loopConfig.Loop2IsCascade Then
                        ' Zone 4 is reached only when both loop 1 and loop 2 are cascade loops.
                        parameterPairs.Add(New ParameterNamePair(loopConfig.Loop2SecondaryInput, "Zone 4"))
                    End If
                Else
                    ' Loop 1 has no secondary here, so loop 2's primary moves up to fill Zone 2.
                    parameterPairs.Add(New ParameterNamePair(loopConfig.Loop2PrimaryInput, "Zone 2"))
                    ' Ll = Loop2SecondaryInput + " Process"
                    If loopConfig.Loop2IsCascade Then
                        ' For example, loop 1 non-cascade and loop 2 cascade gives loop 2's
                        ' secondary the label Zone 3.
                        parameterPairs.Add(New ParameterNamePair(loopConfig.Loop2SecondaryInput, "Zone 3"))
                    End If
                End If
            End If


            '(* DEFINE LOOP 3/4 LOGGING *)
            'LL = Loop3PrimaryInput + " Process"
            'Ll = Loop3SecondaryInput + " Process"
            'LL = Loop4PrimaryInput + " Process"
            If loopConfig.Loop3Enabled Then
                ' Loop 3 and loop 4 primaries always get the fixed labels Zone 3 and Zone 4,
                ' whatever zones loops 1 and 2 took above. Secondary inputs of loops 3 and 4 are
                ' never listed.
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop3PrimaryInput, "Zone 3"))
            End If
            If loopConfig.Loop4Enabled Then
                ' Loop 4 is checked on its own flag and does not depend on loop 3 being enabled.
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop4PrimaryInput, "Zone 4"))
            End If

            'Heat/Cool power: Heat PWR and Cool PWR for all enabled loops
            '(* DEFINE LOOP 1/2 POWER LOGGING *)
            '*****************************
            '* check us11 for heat & cool power logging
            'Heat PWR
            'Cool PWR
            '*****************************
            'Loop 1/2 power params use "PID 1/2 Heat/Cool PWR" names for grouping
            If loopConfig.Loop1Enabled Then
                ' Only the primary input name is used, so a cascade secondary has no power
                ' entries. The standard name carries the loop number instead of the input name.
                ' For example, a primary input "Input X" gives "Input X Heat PWR" paired with "PID
                ' 1 Heat PWR", so the series keeps its grouping even if the input is renamed.
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop1PrimaryInput + " Heat PWR", "PID 1 Heat PWR"))
                ' Heat and cool entries are always added together for an enabled loop; neither has
                ' a separate flag.
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop1PrimaryInput + " Cool PWR", "PID 1 Cool PWR"))
            End If
            If loopConfig.Loop2Enabled Then
                ' Loop 2 power is labeled PID 2 no matter which zone number loop 2's primary
                ' received above.
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop2PrimaryInput + " Heat PWR", "PID 2 Heat PWR"))
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop2PrimaryInput + " Cool PWR", "PID 2 Cool PWR"))
            End If
            If loopConfig.Loop3Enabled Then
                ' Loops 3 and 4 follow the same pattern, each adding two power entries numbered by
                ' loop.
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop3PrimaryInput + " Heat PWR", "PID 3 Heat PWR"))
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop3PrimaryInput + " Cool PWR", "PID 3 Cool PWR"))
            End If
            If loopConfig.Loop4Enabled Then
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop4PrimaryInput + " Heat PWR", "PID 4 Heat PWR"))
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop4PrimaryInput + " Cool PWR", "PID 4 Cool PWR"))
            End If

            'Setpoints: one per enabled loop
            '(* DEFINE LOOP 1 PID SETPOINT LOGGING *)
            '****************************************
            'Setpoint = LL + " Setpoint"*
            '****************************************

            If loopConfig.Loop1Enabled Then
                ' One setpoint per enabled loop, named from the primary input and numbered by loop
                ' in the standard name, in the same way as the power entries.
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop1PrimaryInput + " Setpoint", "PID 1 Setpoint"))
            End If
            If loopConfig.Loop2Enabled Then
                ' Loop 2's setpoint is gated only on Loop2Enabled, like every other loop 2 entry.
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop2PrimaryInput + " Setpoint", "PID 2 Setpoint"))
            End If
            If loopConfig.Loop3Enabled Then
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop3PrimaryInput + " Setpoint", "PID 3 Setpoint"))
            End If
            If loopConfig.Loop4Enabled Then
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop4PrimaryInput + " Setpoint", "PID 4 Setpoint"))
            End If

            '(* DEFINE LOOP 1 PID CURRENT SETINT LOGGING *)
            'Current SP = LL + " Current SP"
            If loopConfig.Loop1Enabled Then
                ' The " Current SP" entries cover all four loops. This is separate from the "
                ' Current Setpoint" entries added next, so loops 1 and 2 each contribute both
                ' kinds.
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop1PrimaryInput + " Current SP", "PID 1 Current SP"))
            End If
            If loopConfig.Loop2Enabled Then
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop2PrimaryInput + " Current SP", "PID 2 Current SP"))
            End If
            If loopConfig.Loop3Enabled Then
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop3PrimaryInput + " Current SP", "PID 3 Current SP"))
            End If
            If loopConfig.Loop4Enabled Then
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop4PrimaryInput + " Current SP", "PID 4 Current SP"))
            End If
            '*** Note: Current Setpoint is only for loops 1 & 2 *** (legacy)
            ' 1302 tables:
            'Field: Current Setpoint English:LL + " Current Setpoint"  VariableState: MB0022.VarSt
            '       Input X, Input Y, Output 1, Output 2, Output 3, Output 4
            ' Options: English:
            'User Text: LL + "Current Setpoint" Variable State UM0022 Variable State/Process Coupled 
            If loopConfig.Loop1Enabled Then
                ' Only loops 1 and 2 get a " Current Setpoint" entry. Loop 1's standard name has
                ' no number, while loop 2's ends in " 2"; a maintainer matching on these names
                ' must handle both forms.
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop1PrimaryInput + " Current Setpoint", "Current Setpoint"))
            End If
            If loopConfig.Loop2Enabled Then
                ' With both loops enabled, this adds the pair ("<loop 2 input> Current Setpoint",
                ' "Current Setpoint 2").
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop2PrimaryInput + " Current Setpoint", "Current Setpoint 2"))
            End If

            '"Limit 1", "Limit 2",
            If IsEnabled(setupInfo.LimitButton1) Then
                ' Limits come from the setup directly, not from the loop configuration. The button
                ' value decides inclusion through IsEnabled, and the limit's name field, converted
                ' with CStr, becomes the display name.
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.LimitName1), "Limit 1"))
            End If
            If IsEnabled(setupInfo.LimitButton2) Then
                ' Limit 2 is checked independently, so it can appear without Limit 1.
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.LimitName2), "Limit 2"))
            End If

            '"High Band", "Low Band", "High Band 2", "Low Band 2"
            'Loop 1 bands
            '(* DEFINE LOOP 1 PID BAND LOGGING *)
            '*****************************
            '* check us11 for band logging
            'LL + " High Band"
            'LL + " Low Band"
            '*****************************
            If loopConfig.Loop1Enabled Then
                ' Bands exist only for loops 1 and 2 and are added in high-then-low order for each
                ' loop.
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop1PrimaryInput + " High Band", "High Band"))
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop1PrimaryInput + " Low Band", "Low Band"))
            End If
            '(* DEFINE LOOP 2 PID BAND LOGGING *)
            'LL + " High Band 2"
            'LL + " Low Band 2"
            If loopConfig.Loop2Enabled Then
                ' The display name uses the same " High Band" and " Low Band" suffixes as loop 1.
                ' Only the standard names "High Band 2" and "Low Band 2" tell the loops apart.
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop2PrimaryInput + " High Band", "High Band 2"))
                parameterPairs.Add(New ParameterNamePair(loopConfig.Loop2PrimaryInput + " Low Band", "Low Band 2"))
            End If

            'Analog Inputs: Check which slots are enabled
            If IsEnabled(setupInfo.SlotCkBx11) Then
                ' There are twenty-four analog slots, numbered 11–14 through 61–64, checked in
                ' ascending order. Each checkbox field gates its slot, the matching text field
                ' becomes the display name, and the standard name reuses the slot's two-digit
                ' suffix.
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx11), "Analog 11"))
            End If
            If IsEnabled(setupInfo.SlotCkBx12) Then
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx12), "Analog 12"))
            End If
            If IsEnabled(setupInfo.SlotCkBx13) Then
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx13), "Analog 13"))
            End If
            If IsEnabled(setupInfo.SlotCkBx14) Then
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx14), "Analog 14"))
            End If
            If IsEnabled(setupInfo.SlotCkBx21) Then
                ' The second digit group restarts at 1 for each first digit, so slot 21 follows
                ' slot 14 with nothing in between.
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx21), "Analog 21"))
            End If
            If IsEnabled(setupInfo.SlotCkBx22) Then
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx22), "Analog 22"))
            End If
            If IsEnabled(setupInfo.SlotCkBx23) Then
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx23), "Analog 23"))
            End If
            If IsEnabled(setupInfo.SlotCkBx24) Then
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx24), "Analog 24"))
            End If
            If IsEnabled(setupInfo.SlotCkBx31) Then
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx31), "Analog 31"))
            End If
            If IsEnabled(setupInfo.SlotCkBx32) Then
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx32), "Analog 32"))
            End If
            If IsEnabled(setupInfo.SlotCkBx33) Then
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx33), "Analog 33"))
            End If
            If IsEnabled(setupInfo.SlotCkBx34) Then
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx34), "Analog 34"))
            End If
            If IsEnabled(setupInfo.SlotCkBx41) Then
                ' Each slot is independent, so any subset of the twenty-four can be listed, with
                ' gaps kept as missing numbers rather than renumbered.
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx41), "Analog 41"))
            End If
            If IsEnabled(setupInfo.SlotCkBx42) Then
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx42), "Analog 42"))
            End If
            If IsEnabled(setupInfo.SlotCkBx43) Then
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx43), "Analog 43"))
            End If
            If IsEnabled(setupInfo.SlotCkBx44) Then
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx44), "Analog 44"))
            End If
            If IsEnabled(setupInfo.SlotCkBx51) Then
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx51), "Analog 51"))
            End If
            If IsEnabled(setupInfo.SlotCkBx52) Then
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx52), "Analog 52"))
            End If
            If IsEnabled(setupInfo.SlotCkBx53) Then
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx53), "Analog 53"))
            End If
            If IsEnabled(setupInfo.SlotCkBx54) Then
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx54), "Analog 54"))
            End If
            If IsEnabled(setupInfo.SlotCkBx61) Then
                ' Slots 61 to 64 close the analog section; no slot with first digit 7 or above is
                ' checked.
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx61), "Analog 61"))
            End If
            If IsEnabled(setupInfo.SlotCkBx62) Then
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx62), "Analog 62"))
            End If
            If IsEnabled(setupInfo.SlotCkBx63) Then
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx63), "Analog 63"))
            End If
            If IsEnabled(setupInfo.SlotCkBx64) Then
                parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.SlotTxBx64), "Analog 64"))
            End If
            '*********************************************************************************************************
            ' Variables
            '*********************************************************************************************************

            If setupInfo.F4ChannelNumber <> 20 Then

                'Variables
                If IsEnabled(setupInfo.VarButton1) Then
                    ' Variables are listed only when F4ChannelNumber is not 20. When it equals 20,
                    ' all sixteen variable entries are skipped while everything above stays. Each
                    ' enabled button adds its text field as the display name.
                    parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.VarText1), "Variable 1"))
                End If
                If IsEnabled(setupInfo.VarButton2) Then
                    parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.VarText2), "Variable 2"))
                End If
                If IsEnabled(setupInfo.VarButton3) Then
                    parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.VarText3), "Variable 3"))
                End If
                If IsEnabled(setupInfo.VarButton4) Then
                    parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.VarText4), "Variable 4"))
                End If
                If IsEnabled(setupInfo.VarButton5) Then
                    parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.VarText5), "Variable 5"))
                End If

                ' Variables 6 to 10 follow the same rule, and each button is tested on its own.
                If IsEnabled(setupInfo.VarButton6) Then
                    parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.VarText6), "Variable 6"))
                End If
                If IsEnabled(setupInfo.VarButton7) Then
                    parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.VarText7), "Variable 7"))
                End If
                If IsEnabled(setupInfo.VarButton8) Then
                    parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.VarText8), "Variable 8"))
                End If
                If IsEnabled(setupInfo.VarButton9) Then
                    parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.VarText9), "Variable 9"))
                End If
                If IsEnabled(setupInfo.VarButton10) Then
                    parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.VarText10), "Variable 10"))
                End If

                ' Variables 11 to 16 complete the sixteen. Their standard names run "Variable 1"
                ' to "Variable 16" with no zero padding.
                If IsEnabled(setupInfo.VarButton11) Then
                    parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.VarText11), "Variable 11"))
                End If
                If IsEnabled(setupInfo.VarButton12) Then
                    parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.VarText12), "Variable 12"))
                End If
                If IsEnabled(setupInfo.VarButton13) Then
                    parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.VarText13), "Variable 13"))
                End If
                If IsEnabled(setupInfo.VarButton14) Then
                    parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.VarText14), "Variable 14"))
                End If
                If IsEnabled(setupInfo.VarButton15) Then
                    parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.VarText15), "Variable 15"))
                End If
                If IsEnabled(setupInfo.VarButton16) Then
                    parameterPairs.Add(New ParameterNamePair(CStr(setupInfo.VarText16), "Variable 16"))
                End If
            End If

        Catch ex As Exception
            'Silently fail - return what was collected so far
        End Try

        ' This is reached after success and after a caught exception, so the caller always
        ' receives a list. It is empty when nothing is enabled or when the loop configuration
        ' failed.
        Return parameterPairs
    End Function
    ''' <summary>
    ''' Turns a setup value of unknown type into an on/off decision. Nothing gives False, a Boolean
    ''' is returned as is, and any other type, such as a number, gives False.
    ''' </summary>
    Private Shared Function IsEnabled(value As Object) As Boolean
        If value Is Nothing Then Return False
        If TypeOf value Is Boolean Then Return CBool(value)
        If TypeOf value Is String Then
            ' Trimming and upper-casing make " yes ", "Yes" and "YES" compare the same.
            Dim s As String = CStr(value).Trim().ToUpper()
            ' Any non-empty text other than "NO", "N", "FALSE", "OFF" or "0" counts as enabled, so
            ' the "YES", "TRUE" and "Y" tests never change the outcome. For example, " no ",
            ' "FALSE", "0" and a blank string all give False.
            Return s = "YES" OrElse s = "TRUE" OrElse s = "Y" OrElse (s <> "NO" AndAlso s <> "N" AndAlso s <> "FALSE" AndAlso s <> "OFF" AndAlso s <> "0" AndAlso s.Length > 0)
        End If
        ' This is reached for any value that is neither Boolean nor String.
        Return False
    End Function


End Class
