Imports Profile.Profiler
Imports System.Threading
Partial Public Class SetupEdit
    Inherits Form
    ' The Profile Block input each cascade loop is linked to, as the LPnCkBx handlers choose it.
    Private PV1Title, PV2Title, PV3Title, PV4Title As String
    Private PV1Number, PV2Number As Integer

    ''' <summary>
    ''' Rewrites the labels for the control loops, slot inputs and event outputs to match the
    ''' chamber type picked. Every case except index 0 marks loop 1 as used ("YES") and loops 2 to 4
    ''' as not used, then names the inputs. The result also depends on state set elsewhere: whether
    ''' LoopLbl1 or LoopLbl2 contains "Cascade", and whether the slot text boxes are visible. Those
    ''' must be in place before the selection changes.
    ''' </summary>
    Private Sub ChamberLstBx_SelectedIndexChanged_1(ByVal sender As Object, ByVal e As EventArgs) Handles ChamberLstBx.SelectedIndexChanged
        ' Until IsLoaded is True, selection changes leave every label as it is, so filling the
        ' list during start-up does not overwrite the loaded names.
        If IsLoaded = True Then
            ' Index 0 restores the generic names and indexes 1 to 5 apply chamber-specific names.
            ' Any other index, such as -1 when nothing is selected, matches no case, and nothing
            ' changes.
            Select Case ChamberLstBx.SelectedIndex
                Case 0
                    ' Only cases 1 to 5 set LastTypeFlag to True. So index 0 restores the generic
                    ' names only after a specific chamber type has been applied. Picking index 0
                    ' first changes nothing.
                    If LastTypeFlag = True Then
                        LPBtn1.Text = "YES"
                        LPBtn2.Text = "NO"
                        LPBtn3.Text = "NO"
                        LPBtn4.Text = "NO"
                        ' A cascade loop 1 takes both an outer and an inner PV label. Loops 2 to 4
                        ' are then named PV 1 to PV 3. Without cascade, loops 1 to 4 are named PV
                        ' 1 to PV 4 in order.
                        If LoopLbl1.Text.Contains("Cascade") = True Then
                            CntrlTxBx1.Text = "PV 1 Outer LP"
                            InnerTxBx1.Text = "PV 1 Inner LP"
                            CntrlTxBx2.Text = "PV 1"
                            CntrlTxBx3.Text = "PV 2"
                            CntrlTxBx4.Text = "PV 3"

                        Else
                            CntrlTxBx1.Text = "PV 1"
                            CntrlTxBx2.Text = "PV 2"
                            CntrlTxBx3.Text = "PV 3"
                            CntrlTxBx4.Text = "PV 4"
                        End If
                        ' This runs after the loop 1 block, so it overrides the loop 2 to 4 names
                        ' set there. For example, with both loops in cascade, loop 2 becomes "PV 2
                        ' Outer LP", loop 3 becomes "PV 1" and loop 4 becomes "PV 2".
                        If LoopLbl2.Text.Contains("Cascade") = True Then
                            CntrlTxBx2.Text = "PV 2 Outer LP"
                            InnerTxBx2.Text = "PV 2 Inner LP"
                            CntrlTxBx3.Text = "PV 1"
                            CntrlTxBx4.Text = "PV 2"

                        End If
                        ' vbCrLf splits each event label over two lines. All six outputs go back
                        ' to their generic names, undoing any names a chamber type set.
                        EventText1.Text = "Event 1" & vbCrLf & "Output"
                        EventText2.Text = "Event 2" & vbCrLf & "Output"
                        EventText3.Text = "Event 3" & vbCrLf & "Output"
                        EventText4.Text = "Event 4" & vbCrLf & "Output"
                        EventText5.Text = "Event 5" & vbCrLf & "Output"
                        EventText6.Text = "Event 6" & vbCrLf & "Output"
                        ' Each slot goes back to the generic name of its first input.
                        SlotTxBx11.Text = "Slot 1 Input 1"
                        SlotTxBx21.Text = "Slot 2 Input 1"
                        SlotTxBx31.Text = "Slot 3 Input 1"
                        SlotTxBx41.Text = "Slot 4 Input 1"
                        SlotTxBx51.Text = "Slot 5 Input 1"
                    End If
                ' In cascade, slot 5 input 1 is the product temperature used as the outer loop,
                ' and slot 1 (air temperature) feeds the inner loop. EventText1 and EventText4 are
                ' not set in this branch, so they keep their earlier text unless the humidity
                ' block below sets them.
                Case 1
                    If LoopLbl1.Text.Contains("Cascade") Then
                        LPBtn1.Text = "YES"
                        LPBtn2.Text = "NO"
                        LPBtn3.Text = "NO"
                        LPBtn4.Text = "NO"
                        SlotTxBx11.Text = "Air Temp"
                        SlotTxBx51.Text = "Product Temp"
                        SlotTxBx31.Text = "Slot 3 Input 1"
                        SlotTxBx41.Text = "Slot 4 Input 1"
                        SlotTxBx21.Text = "Slot 2 Input 1"
                        CntrlTxBx1.Text = "Product Temp"
                        InnerTxBx1.Text = "Air Temp"
                        EventText2.Text = "BOOST COOL"
                        EventText3.Text = "AMB LOCK ON"
                        EventText5.Text = "DRY AIR PURGE"
                        EventText6.Text = "GN2 PURGE"
                        ' All six output buttons are marked "Used" only in the cascade branch. The
                        ' non-cascade branch leaves them as they were.
                        OutButton1.Text = "Used"
                        OutButton2.Text = "Used"
                        OutButton3.Text = "Used"
                        OutButton4.Text = "Used"
                        OutButton5.Text = "Used"
                        OutButton6.Text = "Used"

                    Else
                        ' Without cascade, loop 1 controls air temperature from slot 1, and the
                        ' inner box gets back its generic label. Only events 1 to 3 are renamed
                        ' here; events 4 to 6 keep their earlier text.
                        LPBtn1.Text = "YES"
                        LPBtn2.Text = "NO"
                        LPBtn3.Text = "NO"
                        LPBtn4.Text = "NO"
                        CntrlTxBx1.Text = "Air Temp"
                        InnerTxBx1.Text = "PV 1 Inner LP"
                        SlotTxBx11.Text = "Air Temp"
                        SlotTxBx21.Text = "Slot 2 Input 1"
                        SlotTxBx31.Text = "Slot 3 Input 1"
                        SlotTxBx41.Text = "Slot 4 Input 1"
                        SlotTxBx51.Text = "Slot 5 Input 1"
                        EventText1.Text = "BOOST COOL"
                        EventText2.Text = "GAS PURGE"
                        EventText3.Text = "BOOST HEAT"
                    End If
                    ' The slot 2 box is always made visible for this type. Humidity is added only
                    ' when SlotCkBx21 is checked. Because this block runs after both branches, it
                    ' replaces the loop 2 name and event 1 set above: in the non-cascade branch,
                    ' "BOOST COOL" becomes "RH ENABLE".
                    SlotTxBx21.Visible = True
                    If SlotCkBx21.Checked = True Then
                        CntrlTxBx2.Text = "Humidity"
                        SlotTxBx21.Text = "Humidity"
                        LPBtn2.Text = "YES"
                        EventText1.Text = "RH ENABLE"
                        EventText4.Text = "DEHUMID AIR"
                        ' The unit text keeps its leading space. Setting Text in code does not
                        ' raise the Validated event, so the PV unit boxes are updated only when
                        ' the user leaves the unit field.
                        CntrlUnitLbl2.Text = " %RH"
                    End If
                    ' Records that chamber-specific names are in place, so a later pick of index 0
                    ' will restore the generic ones.
                    LastTypeFlag = True
                ' Case 2 has the same cascade split as case 1 but leaves the event and output
                ' names as they were.
                Case 2
                    If LoopLbl1.Text.Contains("Cascade") Then
                        LPBtn1.Text = "YES"
                        LPBtn2.Text = "NO"
                        LPBtn3.Text = "NO"
                        LPBtn4.Text = "NO"
                        SlotTxBx11.Text = "Air Temp"
                        SlotTxBx51.Text = "Product Temp"
                        SlotTxBx21.Text = "Slot 2 Input 1"
                        SlotTxBx31.Text = "Slot 3 Input 1"
                        SlotTxBx41.Text = "Slot 4 Input 1"
                        CntrlTxBx1.Text = "Product Temp"
                        InnerTxBx1.Text = "Air Temp"
                    Else
                        LPBtn1.Text = "YES"
                        LPBtn2.Text = "NO"
                        LPBtn3.Text = "NO"
                        LPBtn4.Text = "NO"
                        CntrlTxBx1.Text = "Air Temp"
                        SlotTxBx11.Text = "Air Temp"
                        SlotTxBx21.Text = "Slot 2 Input 1"
                        SlotTxBx31.Text = "Slot 3 Input 1"
                        SlotTxBx41.Text = "Slot 4 Input 1"
                        SlotTxBx51.Text = "Slot 5 Input 1"
                    End If

                    ' Visibility of the slot 4 box, set elsewhere, decides whether slot 4 input 1
                    ' is named "Trace Oxygen". A hidden box keeps the generic name set just above.
                    If SlotTxBx41.Visible = True Then
                        SlotTxBx41.Text = "Trace Oxygen"
                    End If
                    LastTypeFlag = True

                ' Case 3 has no cascade branch, so loop 1 always controls air temperature from
                ' slot 1. Slots 3 to 5 are reset only inside the humidity block. When the slot 2
                ' box is hidden, they keep their earlier names.
                Case 3
                    LPBtn1.Text = "YES"
                    LPBtn2.Text = "NO"
                    LPBtn3.Text = "NO"
                    LPBtn4.Text = "NO"
                    CntrlTxBx1.Text = "Air Temp"
                    SlotTxBx11.Text = "Air Temp"
                    ' The humidity test uses the visibility of the slot 2 box, not SlotCkBx21 as
                    ' case 1 does. Loop 2 is switched to "YES" along with it.
                    If SlotTxBx21.Visible = True Then
                        SlotTxBx21.Text = "Humidity"
                        SlotTxBx31.Text = "Slot 3 Input 1"
                        SlotTxBx41.Text = "Slot 4 Input 1"
                        SlotTxBx51.Text = "Slot 5 Input 1"
                        LPBtn2.Text = "YES"
                        CntrlTxBx2.Text = "Humidity"
                    End If
                    LastTypeFlag = True
                ' Case 4 resets all five slots first, so the humidity test below can only rename
                ' slot 4.
                Case 4
                    LPBtn1.Text = "YES"
                    LPBtn2.Text = "NO"
                    LPBtn3.Text = "NO"
                    LPBtn4.Text = "NO"
                    CntrlTxBx1.Text = "Air Temp"
                    SlotTxBx11.Text = "Air Temp"
                    SlotTxBx21.Text = "Slot 2 Input 1"
                    SlotTxBx31.Text = "Slot 3 Input 1"
                    SlotTxBx41.Text = "Slot 4 Input 1"
                    SlotTxBx51.Text = "Slot 5 Input 1"
                    ' Humidity is taken from slot 4 here instead of slot 2. Loop 2 is enabled to
                    ' control it.
                    If SlotTxBx41.Visible = True Then
                        SlotTxBx41.Text = "Humidity"
                        LPBtn2.Text = "YES"
                        CntrlTxBx2.Text = "Humidity"

                    End If
                    LastTypeFlag = True

                ' In cascade, case 5 reads product temperature from slot 3 rather than slot 5.
                ' Slot 1 air temperature still drives the inner loop.
                Case 5
                    If LoopLbl1.Text.Contains("Cascade") Then
                        LPBtn1.Text = "YES"
                        LPBtn2.Text = "NO"
                        LPBtn3.Text = "NO"
                        LPBtn4.Text = "NO"
                        SlotTxBx11.Text = "Air Temp"
                        SlotTxBx31.Text = "Product Temp"
                        SlotTxBx21.Text = "Slot 2 Input 1"
                        SlotTxBx41.Text = "Slot 4 Input 1"
                        SlotTxBx51.Text = "Slot 5 Input 1"
                        CntrlTxBx1.Text = "Product Temp"
                        InnerTxBx1.Text = "Air Temp"
                    Else
                        LPBtn1.Text = "YES"
                        LPBtn2.Text = "NO"
                        LPBtn3.Text = "NO"
                        LPBtn4.Text = "NO"
                        CntrlTxBx1.Text = "Air Temp"
                        SlotTxBx11.Text = "Air Temp"
                        SlotTxBx31.Text = "Slot 3 Input 1"
                        SlotTxBx21.Text = "Slot 2 Input 1"
                        SlotTxBx41.Text = "Slot 4 Input 1"
                        SlotTxBx51.Text = "Slot 5 Input 1"
                    End If
                    ' As in case 3, a visible slot 2 box means humidity on loop 2. This runs after
                    ' either branch, so it overrides the generic slot 2 name set there.
                    If SlotTxBx21.Visible = True Then
                        CntrlTxBx2.Text = "Humidity"
                        SlotTxBx21.Text = "Humidity"
                        LPBtn2.Text = "YES"
                    End If
                    LastTypeFlag = True
            End Select
        End If
    End Sub
    '----------------------------------------------------------------------------------------------
    Private Sub LP1CkBx_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LP1CkBx.CheckedChanged
        ' Links cascade loop 1 to the first free setpoint of the Profile Block, trying SP1, SP2,
        ' SP3 and SP4 in that order. A setpoint is free when the text of SPLbl2, SPLbl3 and SPLbl4
        ' does not claim it. FoundActiveFlag stops the search at the first match. The link is
        ' stored in SPLbl1, in the matching PVnTitle and in PV1Number, which holds 1 to 4.
        ' Matching depends on the exact label phrases, vbCrLf included, so rewording those labels
        ' elsewhere changes the result.
        Dim FoundActiveFlag As Boolean = False
        ' The search runs only when the box is being checked, loop 1 is a cascade loop and the
        ' form has finished loading. All other changes go to the Else branch.
        If LP1CkBx.Checked = True And LoopLbl1.Text.Contains("Cascade") = True And IsLoaded = True Then
            ' SP1 counts as free when loop 2 either does not report a loop connected to SP1 or
            ' reports "Cascade Loop is not connected", and neither loop 3 nor loop 4
            ' claims SP1.
            If (SPLbl2.Text.Contains("Loop is connected" & vbCrLf & "to SP1") = False Or SPLbl2.Text.Contains("Cascade Loop is not connected") = True) And SPLbl3.Text.Contains("Control Loop is connected" & vbCrLf & "to SP1") = False And SPLbl4.Text.Contains("Control Loop is connected" & vbCrLf & "to SP1") = False Then
                ' Besides a free SP1, the link needs loop 1 marked "YES" and a PV1 input label
                ' other than "None". Otherwise the user is told and the box is unchecked. That
                ' change raises CheckedChanged again, which runs the Else branch.
                If LPBtn1.Text = "YES" And PVInputLbl1.Text <> "None" Then
                    PV1Title = CntrlTxBx1.Text
                    FoundActiveFlag = True
                    SPLbl1.Text = "Cascade Loop is connected" & vbCrLf & "to SP1 of Profile Block"
                    PV1Number = 1
                Else
                    MessageBox.Show("There is no input connection to PV1 of the Profile Block or Control Loop Used is set to NO")
                    LP1CkBx.Checked = False
                    Exit Sub
                End If
            ElseIf SPLbl3.Text.Contains("Control Loop is connected" & vbCrLf & "to SP1") = True And SPLbl4.Text.Contains("Control Loop is connected" & vbCrLf & "to SP2") = True Then
                MessageBox.Show("Control Loop 1 and Control Loop 2 are connected to SP1 and SP2, Cascade Loop cannot be connected to SP1 or SP2 of the Profile Block")
                LP1CkBx.Checked = False
                Exit Sub
            End If
            ' SP2 is tried only while FoundActiveFlag is still False. For example, if loop 3 holds
            ' SP1 and nothing holds SP2, the SP1 test fails. If PVInputLbl2 is not "None", the
            ' loop is then linked to SP2, and PV1Number becomes 2.
            If SPLbl2.Text.Contains("Loop is connected" & vbCrLf & "to SP2") = False Or SPLbl2.Text.Contains("Cascade Loop is not connected") = True Then
                If SPLbl3.Text.Contains("Control Loop is connected" & vbCrLf & "to SP2") = False Then
                    If SPLbl4.Text.Contains("Control Loop is connected" & vbCrLf & "to SP2") = False And FoundActiveFlag = False Then
                        If LPBtn1.Text = "YES" And PVInputLbl2.Text <> "None" Then
                            PV2Title = CntrlTxBx1.Text
                            FoundActiveFlag = True
                            SPLbl1.Text = "Cascade Loop is connected" & vbCrLf & "to SP2 of Profile Block"
                            PV1Number = 2
                        Else
                            MessageBox.Show("There is no input connection to PV2 of the Profile Block or Control Loop Used is set to NO")
                            LP1CkBx.Checked = False
                            Exit Sub
                        End If
                    End If

                End If
            End If
            ' Same test for SP3. It is reached only when SP1 and SP2 gave no link. On success,
            ' PV3Title takes the loop 1 name and PV1Number becomes 3.
            If SPLbl2.Text.Contains("Loop is connected" & vbCrLf & "to SP3") = False Or SPLbl2.Text.Contains("Cascade Loop is not connected") = True Then
                If SPLbl3.Text.Contains("Control Loop is connected" & vbCrLf & "to SP3") = False Then
                    If SPLbl4.Text.Contains("Control Loop is connected" & vbCrLf & "to SP3") = False And FoundActiveFlag = False Then
                        If LPBtn1.Text = "YES" And PVInputLbl3.Text <> "None" Then
                            PV3Title = CntrlTxBx1.Text
                            FoundActiveFlag = True
                            SPLbl1.Text = "Cascade Loop is connected" & vbCrLf & "to SP3 of Profile Block"
                            PV1Number = 3
                        Else
                            MessageBox.Show("There is no input connection to PV3 of the Profile Block or Control Loop Used is set to NO")
                            LP1CkBx.Checked = False
                            Exit Sub
                        End If
                    End If

                End If
            End If
            ' The last candidate is SP4. On success, PV1Number becomes 4. If SP4 is free but has
            ' no input, the user is told and the box is unchecked.
            If SPLbl2.Text.Contains("Loop is connected" & vbCrLf & "to SP4") = False Or SPLbl2.Text.Contains("Cascade Loop is not connected") = True Then
                If SPLbl3.Text.Contains("Control Loop is connected" & vbCrLf & "to SP4") = False Then
                    If SPLbl4.Text.Contains("Control Loop is connected" & vbCrLf & "to SP4") = False And FoundActiveFlag = False Then
                        If LPBtn1.Text = "YES" And PVInputLbl4.Text <> "None" Then
                            PV4Title = CntrlTxBx1.Text
                            FoundActiveFlag = True
                            SPLbl1.Text = "Cascade Loop is connected" & vbCrLf & "to SP4 of Profile Block"
                            PV1Number = 4
                        Else
                            MessageBox.Show("There is no input connection to PV4 of the Profile Block or Control Loop Used is set to NO")
                            LP1CkBx.Checked = False
                        End If
                    End If
                End If
            End If

        Else
            ' This runs when the box is cleared, when loop 1 is not a cascade loop, or before
            ' loading ends. If LoopLbl1 does not mention "Control" while loops 3 and 4 hold SP1
            ' and SP2, the user is told and the box is cleared.
            If LoopLbl1.Text.Contains("Control") = False Then
                If SPLbl3.Text.Contains("Control Loop is connected" & vbCrLf & "to SP1") = True Then
                    If SPLbl4.Text.Contains("Control Loop is connected" & vbCrLf & "to SP2") = True Then
                        MessageBox.Show("Control Loop 1 and Control Loop 2 are connected to SP1 and SP2, Cascade Loop cannot be connected to SP1 or SP2 of the Profile Block")
                        LP1CkBx.Checked = False
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub LP2CkBx_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LP2CkBx.CheckedChanged
        ' Does the same first-free-setpoint search for cascade loop 2, storing the result in
        ' SPLbl2, the matching PVnTitle and PV2Number. Loop 1's claim is read from SPLbl1. Loops 3
        ' and 4 are read from SPLbl3 and SPLbl4.
        Dim FoundActiveFlag As Boolean = False
        If LP2CkBx.Checked = True And LoopLbl2.Text.Contains("Cascade") = True And IsLoaded = True Then
            ' SP1 is considered only while SPLbl1 reports that cascade loop 1 is not connected.
            ' As for the other slots, LPBtn2 and the PV input label are checked.
            If SPLbl1.Text.Contains("Cascade Loop is not connected") = True Then
                If SPLbl3.Text.Contains("Control Loop is connected" & vbCrLf & "to SP1") = False Then
                    If SPLbl4.Text.Contains("Control Loop is connected" & vbCrLf & "to SP1") = False Then
                        If LPBtn2.Text = "YES" And PVInputLbl1.Text <> "None" Then
                            PV1Title = CntrlTxBx2.Text
                            FoundActiveFlag = True
                            SPLbl2.Text = "Cascade Loop is connected" & vbCrLf & "to SP1 of Profile Block"
                            PV2Number = 1
                        Else
                            MessageBox.Show("There is no input connection to PV1 of the Profile Block or Control Loop Used is set to NO")
                            LP2CkBx.Checked = False
                            Exit Sub
                        End If
                    End If
                End If
            End If
            ' SP2 is tried when SPLbl1 does not report a loop on SP2, and loops 3 and 4
            ' do not hold it. The PV2 input label must not be "None".
            If SPLbl1.Text.Contains("Loop is connected" & vbCrLf & "to SP2") = False Then
                If SPLbl3.Text.Contains("Control Loop is connected" & vbCrLf & "to SP2") = False Then
                    If SPLbl4.Text.Contains("Control Loop is connected" & vbCrLf & "to SP2") = False And FoundActiveFlag = False Then
                        If LPBtn2.Text = "YES" And PVInputLbl2.Text <> "None" Then
                            PV2Title = CntrlTxBx2.Text
                            FoundActiveFlag = True
                            SPLbl2.Text = "Cascade Loop is connected" & vbCrLf & "to SP2 of Profile Block"
                            PV2Number = 2
                        Else
                            MessageBox.Show("There is no input connection to PV2 of the Profile Block or Control Loop Used is set to NO")
                            LP2CkBx.Checked = False
                            Exit Sub
                        End If
                    End If
                End If
            End If
            ' SP3 is tried under the same rules. On success, PV3Title takes the loop 2 name and
            ' PV2Number becomes 3.
            If SPLbl1.Text.Contains("Loop is connected" & vbCrLf & "to SP3") = False Then
                If SPLbl3.Text.Contains("Control Loop is connected" & vbCrLf & "to SP3") = False Then
                    If SPLbl4.Text.Contains("Control Loop is connected" & vbCrLf & "to SP3") = False And FoundActiveFlag = False Then
                        If LPBtn2.Text = "YES" And PVInputLbl3.Text <> "None" Then
                            PV3Title = CntrlTxBx2.Text
                            FoundActiveFlag = True
                            SPLbl2.Text = "Cascade Loop is connected" & vbCrLf & "to SP3 of Profile Block"
                            PV2Number = 3
                        Else
                            MessageBox.Show("There is no input connection to PV3 of the Profile Block or Control Loop Used is set to NO")
                            LP2CkBx.Checked = False
                            Exit Sub
                        End If
                    End If
                End If
            End If
            ' SP4 is the last candidate. A failure here clears the box, which raises
            ' CheckedChanged again and runs the Else branch.
            If SPLbl1.Text.Contains("Loop is connected" & vbCrLf & "to SP4") = False Then
                If SPLbl3.Text.Contains("Control Loop is connected" & vbCrLf & "to SP4") = False Then
                    If SPLbl4.Text.Contains("Control Loop is connected" & vbCrLf & "to SP4") = False And FoundActiveFlag = False Then
                        If LPBtn2.Text = "YES" And PVInputLbl4.Text <> "None" Then
                            PV4Title = CntrlTxBx2.Text
                            FoundActiveFlag = True
                            SPLbl2.Text = "Cascade Loop is connected" & vbCrLf & "to SP4 of Profile Block"
                            PV2Number = 4
                        Else
                            MessageBox.Show("There is no input connection to PV4 to the Profile Block or Control Loop Used is set to NO")
                            LP2CkBx.Checked = False
                        End If
                    End If
                End If
            End If
        Else
            ' When loop 2 is not a control loop, SPLbl2 goes back to the "not connected" phrase.
            ' That is the exact text the loop 1 handler looks for to treat loop 2 as holding no
            ' setpoint.
            If LoopLbl2.Text.Contains("Control") = False Then
                SPLbl2.Text = "Cascade Loop is not connected" & vbCrLf & "to Profile Block"
                LP2CkBx.Checked = False
            End If
        End If
    End Sub
    '--------------------------------------------------------------------------------------------------------
    Private Sub CntrlUnitLbl1_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles CntrlUnitLbl1.Validated
        ' When the user leaves the loop 1 unit field, the unit is copied to the PV unit box of
        ' each setpoint SPLbl1 reports loop 1 connected to. The match covers both "Cascade" and
        ' "Control" wording. A bare "F" or "C" gets a degree sign (Chr(176)) in front. Any other
        ' text, such as "%RH", is copied unchanged.
        If SPLbl1.Text.Contains("is connected" & vbCrLf & "to SP1") = True Then
            If CntrlUnitLbl1.Text = "F" Or CntrlUnitLbl1.Text = "C" Then
                PV1UnitsTxBx.Text = Chr(176) & CntrlUnitLbl1.Text
            Else
                PV1UnitsTxBx.Text = CntrlUnitLbl1.Text
            End If
        End If
        If SPLbl1.Text.Contains("is connected" & vbCrLf & "to SP2") = True Then
            If CntrlUnitLbl1.Text = "F" Or CntrlUnitLbl1.Text = "C" Then
                PV2UnitsTxBx.Text = Chr(176) & CntrlUnitLbl1.Text
            Else
                PV2UnitsTxBx.Text = CntrlUnitLbl1.Text
            End If
        End If
        If SPLbl1.Text.Contains("is connected" & vbCrLf & "to SP3") = True Then
            If CntrlUnitLbl1.Text = "F" Or CntrlUnitLbl1.Text = "C" Then
                PV3UnitsTxBx.Text = Chr(176) & CntrlUnitLbl1.Text
            Else
                PV3UnitsTxBx.Text = CntrlUnitLbl1.Text
            End If
        End If
        If SPLbl1.Text.Contains("is connected" & vbCrLf & "to SP4") = True Then
            If CntrlUnitLbl1.Text = "F" Or CntrlUnitLbl1.Text = "C" Then
                PV4UnitsTxBx.Text = Chr(176) & CntrlUnitLbl1.Text
            Else
                PV4UnitsTxBx.Text = CntrlUnitLbl1.Text
            End If
        End If

        ' The label itself is rewritten only after the copies. For example, typing "C" while loop
        ' 1 holds SP3 gives "°C" in both PV3UnitsTxBx and the label. On the next validation, "°C"
        ' no longer equals "C", so the degree sign is never added twice.
        If CntrlUnitLbl1.Text = "F" Then
            CntrlUnitLbl1.Text = Chr(176) & "F"
        End If
        If CntrlUnitLbl1.Text = "C" Then
            CntrlUnitLbl1.Text = Chr(176) & "C"
        End If
    End Sub
    ''' <summary>
    ''' Same unit copy for loop 2, using the setpoint links recorded in SPLbl2.
    ''' </summary>
    Private Sub CntrlUnitLbl2_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles CntrlUnitLbl2.Validated
        If SPLbl2.Text.Contains("is connected" & vbCrLf & "to SP1") = True Then
            If CntrlUnitLbl2.Text = "F" Or CntrlUnitLbl2.Text = "C" Then
                PV1UnitsTxBx.Text = Chr(176) & CntrlUnitLbl2.Text
            Else
                PV1UnitsTxBx.Text = CntrlUnitLbl2.Text
            End If
        End If
        If SPLbl2.Text.Contains("is connected" & vbCrLf & "to SP2") = True Then
            If CntrlUnitLbl2.Text = "F" Or CntrlUnitLbl2.Text = "C" Then
                PV2UnitsTxBx.Text = Chr(176) & CntrlUnitLbl2.Text
            Else
                PV2UnitsTxBx.Text = CntrlUnitLbl2.Text
            End If
        End If
        If SPLbl2.Text.Contains("is connected" & vbCrLf & "to SP3") = True Then
            If CntrlUnitLbl2.Text = "F" Or CntrlUnitLbl2.Text = "C" Then
                PV3UnitsTxBx.Text = Chr(176) & CntrlUnitLbl2.Text
            Else
                PV3UnitsTxBx.Text = CntrlUnitLbl2.Text
            End If
        End If
        If SPLbl2.Text.Contains("is connected" & vbCrLf & "to SP4") = True Then
            If CntrlUnitLbl2.Text = "F" Or CntrlUnitLbl2.Text = "C" Then
                PV4UnitsTxBx.Text = Chr(176) & CntrlUnitLbl2.Text
            Else
                PV4UnitsTxBx.Text = CntrlUnitLbl2.Text
            End If
        End If
        ' The loop 2 label gets its degree sign only after the copies above, so the PV boxes and
        ' the label end up with the same text.
        If CntrlUnitLbl2.Text = "F" Then
            CntrlUnitLbl2.Text = Chr(176) & "F"
        End If
        If CntrlUnitLbl2.Text = "C" Then
            CntrlUnitLbl2.Text = Chr(176) & "C"
        End If
    End Sub
    ''' <summary>
    ''' Same unit copy for loop 3, using the setpoint links recorded in SPLbl3. A loop with no link
    ''' in its label changes only its own unit text.
    ''' </summary>
    Private Sub CntrlUnitLbl3_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles CntrlUnitLbl3.Validated
        If SPLbl3.Text.Contains("is connected" & vbCrLf & "to SP1") = True Then
            If CntrlUnitLbl3.Text = "F" Or CntrlUnitLbl3.Text = "C" Then
                PV1UnitsTxBx.Text = Chr(176) & CntrlUnitLbl3.Text
            Else
                PV1UnitsTxBx.Text = CntrlUnitLbl3.Text
            End If
        End If
        If SPLbl3.Text.Contains("is connected" & vbCrLf & "to SP2") = True Then
            If CntrlUnitLbl3.Text = "F" Or CntrlUnitLbl3.Text = "C" Then
                PV2UnitsTxBx.Text = Chr(176) & CntrlUnitLbl3.Text
            Else
                PV2UnitsTxBx.Text = CntrlUnitLbl3.Text
            End If
        End If
        If SPLbl3.Text.Contains("is connected" & vbCrLf & "to SP3") = True Then
            If CntrlUnitLbl3.Text = "F" Or CntrlUnitLbl3.Text = "C" Then
                PV3UnitsTxBx.Text = Chr(176) & CntrlUnitLbl3.Text
            Else
                PV3UnitsTxBx.Text = CntrlUnitLbl3.Text
            End If
        End If
        If SPLbl3.Text.Contains("is connected" & vbCrLf & "to SP4") = True Then
            If CntrlUnitLbl3.Text = "F" Or CntrlUnitLbl3.Text = "C" Then
                PV4UnitsTxBx.Text = Chr(176) & CntrlUnitLbl3.Text
            Else
                PV4UnitsTxBx.Text = CntrlUnitLbl3.Text
            End If
        End If
        ' A bare "F" or "C" becomes a degree unit here. Text that already carries the sign is left
        ' as it is.
        If CntrlUnitLbl3.Text = "F" Then
            CntrlUnitLbl3.Text = Chr(176) & "F"
        End If
        If CntrlUnitLbl3.Text = "C" Then
            CntrlUnitLbl3.Text = Chr(176) & "C"
        End If
    End Sub

End Class
