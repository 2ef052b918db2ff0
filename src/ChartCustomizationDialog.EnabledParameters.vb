Partial Public Class ChartCustomizationDialog
    Inherits Form

    ''' <summary>
    ''' Returns the display names of every parameter that is switched on, in a fixed order: loop
    ''' inputs, loop heat and cool power, setpoints, limit names, loop bands, slot names, then
    ''' variable names. It is Shared, so it can be called without a dialog instance. Duplicates are
    ''' never removed, so two slots with the same text both appear.
    ''' </summary>
    Public Shared Function GetEnabledParameters(ByVal setupInfo As SetupInfo) As List(Of String)
        ' The list is created outside the Try so that entries added before an exception are still
        ' returned.
        Dim parameters As New List(Of String)

        ' Any exception raised while building the list is caught and discarded, including one from
        ' ConfigureControlLoops or from a Nothing setupInfo, so the caller receives a partial or
        ' empty list.
        Try

            ' All the loop sections below read this one configuration object, so they agree on
            ' which loops are enabled and on the input names.
            Dim loopConfig = LoopConfiguration.ConfigureControlLoops(setupInfo)

            ' ========================================
            ' LOOP CONTROL DATA
            ' ========================================

            ' Loop 1: Controller and Timer parameters
            If loopConfig.Loop1Enabled Then
                ' The primary input name is the base for every later loop entry; power, setpoint
                ' and band names are this text with a suffix appended.
                parameters.Add(loopConfig.Loop1PrimaryInput)
                ' Only loops 1 and 2 check for cascade; a cascade secondary input is added right
                ' after its primary and gets no power, setpoint or band entries of its own.
                If loopConfig.Loop1IsCascade Then
                    parameters.Add(loopConfig.Loop1SecondaryInput)
                End If
            End If

            ' Loop 2: Controller and Timer parameters
            If loopConfig.Loop2Enabled Then
                parameters.Add(loopConfig.Loop2PrimaryInput)
                If loopConfig.Loop2IsCascade Then
                    parameters.Add(loopConfig.Loop2SecondaryInput)
                End If
            End If

            ' Loop 3 (No). Timer parameters
            If loopConfig.Loop3Enabled Then
                ' Loops 3 and 4 add only their primary input here, with no cascade check.
                parameters.Add(loopConfig.Loop3PrimaryInput)
            End If

            ' Loop 4 (No). Timer parameters
            If loopConfig.Loop4Enabled Then
                parameters.Add(loopConfig.Loop4PrimaryInput)
            End If

            ' Loop Percent Power
            If loopConfig.Loop1Enabled Then
                ' Power entries come in Heat/Cool pairs per enabled loop; for example, a primary
                ' input named "Temp" yields "Temp Heat PWR" followed by "Temp Cool PWR".
                parameters.Add(loopConfig.Loop1PrimaryInput & " Heat PWR")
                parameters.Add(loopConfig.Loop1PrimaryInput & " Cool PWR")
            End If
            If loopConfig.Loop2Enabled Then
                parameters.Add(loopConfig.Loop2PrimaryInput & " Heat PWR")
                parameters.Add(loopConfig.Loop2PrimaryInput & " Cool PWR")
            End If
            If loopConfig.Loop3Enabled Then
                parameters.Add(loopConfig.Loop3PrimaryInput & " Heat PWR")
                parameters.Add(loopConfig.Loop3PrimaryInput & " Cool PWR")
            End If
            If loopConfig.Loop4Enabled Then
                parameters.Add(loopConfig.Loop4PrimaryInput & " Heat PWR")
                parameters.Add(loopConfig.Loop4PrimaryInput & " Cool PWR")
            End If

            'Loop setpoint 
            If loopConfig.Loop1Enabled Then
                ' This suffix is joined with no leading space, unlike the others, so "Temp" yields
                ' "TempSetpoint"; code that looks these names up must use the same form.
                parameters.Add(loopConfig.Loop1PrimaryInput & "Setpoint")
            End If
            If loopConfig.Loop2Enabled Then
                parameters.Add(loopConfig.Loop2PrimaryInput & "Setpoint")
            End If
            If loopConfig.Loop3Enabled Then
                parameters.Add(loopConfig.Loop3PrimaryInput & "Setpoint")
            End If
            If loopConfig.Loop4Enabled Then
                parameters.Add(loopConfig.Loop4PrimaryInput & "Setpoint")
            End If

            'Loop SP
            If loopConfig.Loop1Enabled Then
                ' " Current SP" is added for all four loops, after every plain setpoint entry.
                parameters.Add(loopConfig.Loop1PrimaryInput & " Current SP")
            End If
            If loopConfig.Loop2Enabled Then
                parameters.Add(loopConfig.Loop2PrimaryInput & " Current SP")
            End If
            If loopConfig.Loop3Enabled Then
                parameters.Add(loopConfig.Loop3PrimaryInput & " Current SP")
            End If
            If loopConfig.Loop4Enabled Then
                parameters.Add(loopConfig.Loop4PrimaryInput & " Current SP")
            End If

            ' " Current Setpoint" is added for loops 1 and 2 only, so an enabled loop 1 named
            ' "Temp" yields both "Temp Current SP" and "Temp Current Setpoint".
            If loopConfig.Loop1Enabled Then
                parameters.Add(loopConfig.Loop1PrimaryInput & " Current Setpoint")
            End If
            If loopConfig.Loop2Enabled Then
                parameters.Add(loopConfig.Loop2PrimaryInput & " Current Setpoint")
            End If

            ' Limit Names
            If IsEnabled(setupInfo.LimitButton1) Then
                ' Limit entries use the stored name text as it stands rather than a loop-derived
                ' name, and they sit between the setpoint entries and the band entries.
                parameters.Add(setupInfo.LimitName1)
            End If
            If IsEnabled(setupInfo.LimitButton2) Then
                parameters.Add(setupInfo.LimitName2)
            End If

            ' Loop High/Low Band
            If loopConfig.Loop1Enabled Then
                ' High and low bands are added for loops 1 and 2 only, as a pair per loop with
                ' High first.
                parameters.Add(loopConfig.Loop1PrimaryInput & " High Band")
                parameters.Add(loopConfig.Loop1PrimaryInput & " Low Band")
            End If
            If loopConfig.Loop2Enabled Then
                parameters.Add(loopConfig.Loop2PrimaryInput & " High Band")
                parameters.Add(loopConfig.Loop2PrimaryInput & " Low Band")
            End If

            ' ========================================
            ' SLOT DATA
            ' ========================================

            ' Slot 11
            If IsEnabled(setupInfo.SlotCkBx11) Then
                ' The 24 slots are visited in a fixed order, 11–14, 21–24, 31–34, 41–44, 51–54 and
                ' 61–64. Each slot adds its text box value when its check box is enabled, without
                ' trimming or checking for blanks.
                parameters.Add(setupInfo.SlotTxBx11)
            End If

            ' Slot 12
            If IsEnabled(setupInfo.SlotCkBx12) Then
                parameters.Add(setupInfo.SlotTxBx12)
            End If

            ' Slot 13
            If IsEnabled(setupInfo.SlotCkBx13) Then
                parameters.Add(setupInfo.SlotTxBx13)
            End If

            ' Slot 14
            If IsEnabled(setupInfo.SlotCkBx14) Then
                parameters.Add(setupInfo.SlotTxBx14)
            End If

            ' Slot 21
            If IsEnabled(setupInfo.SlotCkBx21) Then
                parameters.Add(setupInfo.SlotTxBx21)
            End If

            ' Slot 22
            If IsEnabled(setupInfo.SlotCkBx22) Then
                parameters.Add(setupInfo.SlotTxBx22)
            End If

            ' Slot 23
            If IsEnabled(setupInfo.SlotCkBx23) Then
                parameters.Add(setupInfo.SlotTxBx23)
            End If

            ' Slot 24
            If IsEnabled(setupInfo.SlotCkBx24) Then
                parameters.Add(setupInfo.SlotTxBx24)
            End If

            ' Slot 31
            If IsEnabled(setupInfo.SlotCkBx31) Then
                parameters.Add(setupInfo.SlotTxBx31)
            End If

            ' Slot 32
            If IsEnabled(setupInfo.SlotCkBx32) Then
                parameters.Add(setupInfo.SlotTxBx32)
            End If

            ' Slot 33
            If IsEnabled(setupInfo.SlotCkBx33) Then
                parameters.Add(setupInfo.SlotTxBx33)
            End If

            ' Slot 34
            If IsEnabled(setupInfo.SlotCkBx34) Then
                parameters.Add(setupInfo.SlotTxBx34)
            End If

            ' Slot 41
            If IsEnabled(setupInfo.SlotCkBx41) Then
                parameters.Add(setupInfo.SlotTxBx41)
            End If

            ' Slot 42
            If IsEnabled(setupInfo.SlotCkBx42) Then
                parameters.Add(setupInfo.SlotTxBx42)
            End If

            ' Slot 43
            If IsEnabled(setupInfo.SlotCkBx43) Then
                parameters.Add(setupInfo.SlotTxBx43)
            End If

            ' Slot 44
            If IsEnabled(setupInfo.SlotCkBx44) Then
                parameters.Add(setupInfo.SlotTxBx44)
            End If

            ' Slot 51
            If IsEnabled(setupInfo.SlotCkBx51) Then
                parameters.Add(setupInfo.SlotTxBx51)
            End If

            ' Slot 52
            If IsEnabled(setupInfo.SlotCkBx52) Then
                parameters.Add(setupInfo.SlotTxBx52)
            End If

            ' Slot 53
            If IsEnabled(setupInfo.SlotCkBx53) Then
                parameters.Add(setupInfo.SlotTxBx53)
            End If

            ' Slot 54
            If IsEnabled(setupInfo.SlotCkBx54) Then
                parameters.Add(setupInfo.SlotTxBx54)
            End If

            ' Slot 61
            If IsEnabled(setupInfo.SlotCkBx61) Then
                parameters.Add(setupInfo.SlotTxBx61)
            End If

            ' Slot 62
            If IsEnabled(setupInfo.SlotCkBx62) Then
                parameters.Add(setupInfo.SlotTxBx62)
            End If

            ' Slot 63
            If IsEnabled(setupInfo.SlotCkBx63) Then
                parameters.Add(setupInfo.SlotTxBx63)
            End If

            ' Slot 64
            If IsEnabled(setupInfo.SlotCkBx64) Then
                parameters.Add(setupInfo.SlotTxBx64)
            End If


            ' The sixteen variable entries are added only when F4ChannelNumber is not 20; when it
            ' is 20, the list ends after the slot entries.
            If setupInfo.F4ChannelNumber <> 20 Then
                ' ========================================
                ' VARIABLE CONTROL DATA
                ' ========================================

                ' Variable 1
                If IsEnabled(setupInfo.VarButton1) Then
                    ' Variables are added in order 1 through 16, each contributing its stored text
                    ' when its button is enabled.
                    parameters.Add(setupInfo.VarText1)
                End If

                ' Variable 2
                If IsEnabled(setupInfo.VarButton2) Then
                    parameters.Add(setupInfo.VarText2)
                End If

                ' Variable 3
                If IsEnabled(setupInfo.VarButton3) Then
                    parameters.Add(setupInfo.VarText3)
                End If

                ' Variable 4
                If IsEnabled(setupInfo.VarButton4) Then
                    parameters.Add(setupInfo.VarText4)
                End If

                ' Variable 5
                If IsEnabled(setupInfo.VarButton5) Then
                    parameters.Add(setupInfo.VarText5)
                End If

                ' Variable 6
                If IsEnabled(setupInfo.VarButton6) Then
                    parameters.Add(setupInfo.VarText6)
                End If

                ' Variable 7
                If IsEnabled(setupInfo.VarButton7) Then
                    parameters.Add(setupInfo.VarText7)
                End If

                ' Variable 8
                If IsEnabled(setupInfo.VarButton8) Then
                    parameters.Add(setupInfo.VarText8)
                End If

                ' Variable 9
                If IsEnabled(setupInfo.VarButton9) Then
                    parameters.Add(setupInfo.VarText9)
                End If

                ' Variable 10
                If IsEnabled(setupInfo.VarButton10) Then
                    parameters.Add(setupInfo.VarText10)
                End If

                ' Variable 11
                If IsEnabled(setupInfo.VarButton11) Then
                    parameters.Add(setupInfo.VarText11)
                End If

                ' Variable 12
                If IsEnabled(setupInfo.VarButton12) Then
                    parameters.Add(setupInfo.VarText12)
                End If

                ' Variable 13
                If IsEnabled(setupInfo.VarButton13) Then
                    parameters.Add(setupInfo.VarText13)
                End If

                ' Variable 14
                If IsEnabled(setupInfo.VarButton14) Then
                    parameters.Add(setupInfo.VarText14)
                End If

                ' Variable 15
                If IsEnabled(setupInfo.VarButton15) Then
                    parameters.Add(setupInfo.VarText15)
                End If

                ' Variable 16
                If IsEnabled(setupInfo.VarButton16) Then
                    parameters.Add(setupInfo.VarText16)
                End If
            End If

        Catch ex As Exception
        End Try
        ' The result is never Nothing. For example, if only loop 1 is enabled, without cascade,
        ' and no limit, slot or variable is on, the list holds 8 entries: the input, two power
        ' entries, Setpoint, Current SP, Current Setpoint, High Band and Low Band.
        Return parameters
    End Function

End Class
