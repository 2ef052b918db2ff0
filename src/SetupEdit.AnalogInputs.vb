Partial Class SetupEdit
    Inherits System.Windows.Forms.Form

#Region "Setup"
    ''' <summary>
    ''' Runs after controller 4's unit label passes validation, and copies its unit to whichever PV
    ''' units box SPLbl4 points at. Each string literal spans a line break, so SPLbl4 must contain
    ''' that break exactly where the literal has it. The four checks are independent Ifs, so every
    ''' setpoint the label mentions is updated. For example, typing C with SPLbl4 reading "... is
    ''' connected" / "to SP2" makes PV2UnitsTxBx show °C. The label itself becomes °C only at the
    ''' end of this handler.
    ''' </summary>
    Private Sub CntrlUnitLbl4_Validated(sender As Object, e As EventArgs) Handles CntrlUnitLbl4.Validated
        'Need to match SPLbl text to handle the units label
        If SPLbl4.Text.Contains("is connected
to SP1") Then
            ' Chr(176) is the degree sign. Only a bare F or C gets the prefix. If the label
            ' already shows °F from an earlier validation, it goes through the Else branch and is
            ' copied unchanged, so the PV box still ends up with °F.
            If CntrlUnitLbl4.Text = "F" Or CntrlUnitLbl4.Text = "C" Then
                PV1UnitsTxBx.Text = Chr(176) & CntrlUnitLbl4.Text
            Else
                PV1UnitsTxBx.Text = CntrlUnitLbl4.Text 'clear out degrees if plain units are picked
            End If
        End If

        ' Same mapping as above, aimed at PV2UnitsTxBx when the label names SP2.
        If SPLbl4.Text.Contains("is connected
to SP2") Then
            If CntrlUnitLbl4.Text = "F" Or CntrlUnitLbl4.Text = "C" Then
                PV2UnitsTxBx.Text = Chr(176) & CntrlUnitLbl4.Text
            Else
                PV2UnitsTxBx.Text = CntrlUnitLbl4.Text 'clear out degrees if plain units are picked
            End If
        End If

        ' Same mapping for SP3. The controller-name handlers below stop at SP2, but units are
        ' handled for all four setpoints.
        If SPLbl4.Text.Contains("is connected
to SP3") Then
            If CntrlUnitLbl4.Text = "F" Or CntrlUnitLbl4.Text = "C" Then
                PV3UnitsTxBx.Text = Chr(176) & CntrlUnitLbl4.Text
            Else
                PV3UnitsTxBx.Text = CntrlUnitLbl4.Text 'clear out degrees if plain units are picked
            End If
        End If

        ' Same mapping for SP4. All four PV checks run before the label is rewritten, so they
        ' compare against the bare letter the user typed.
        If SPLbl4.Text.Contains("is connected
to SP4") Then
            If CntrlUnitLbl4.Text = "F" Or CntrlUnitLbl4.Text = "C" Then
                PV4UnitsTxBx.Text = Chr(176) & CntrlUnitLbl4.Text
            Else
                PV4UnitsTxBx.Text = CntrlUnitLbl4.Text 'clear out degrees if plain units are picked
            End If
        End If

        'Add degree mark if necessary
        If CntrlUnitLbl4.Text = "F" Then CntrlUnitLbl4.Text = Chr(176) & "F"
        ' Runs after the F check. If that check already changed the text to °F, this comparison
        ' fails, so at most one degree sign is ever added.
        If CntrlUnitLbl4.Text = "C" Then CntrlUnitLbl4.Text = Chr(176) & "C"

    End Sub

    ''' <summary>
    ''' Copies controller 1's name into the working record and into ControlMain's title together, so
    ''' the two stay the same. The target is chosen by the multi-line text of SPLbl1. Only SP1 and
    ''' SP2 are recognised, so a label naming any other setpoint leaves both names untouched. An
    ''' empty box writes an empty name.
    ''' </summary>
    Private Sub CntrlTxBx1_Validated(sender As Object, e As EventArgs) Handles CntrlTxBx1.Validated
        'Need to match SPLbl text to handle the controller label
        If SPLbl1.Text.Contains("is connected
to SP1") Then
            ' The record field and the ControlMain title get the same text in the same step. Later
            ' validations overwrite both.
            SetupInfoTemp.PV1Name = CntrlTxBx1.Text
            ControlMain.PV1Title = CntrlTxBx1.Text
        End If
        ' Separate If rather than ElseIf: a label that matched both literals would write the name
        ' into PV1 and PV2.
        If SPLbl1.Text.Contains("is connected
to SP2") Then
            SetupInfoTemp.PV2Name = CntrlTxBx1.Text
            ControlMain.PV2Title = CntrlTxBx1.Text
        End If
    End Sub

    ''' <summary>
    ''' Same routing for controller 2, driven by SPLbl2. Any of the four controller boxes can write
    ''' PV1Name or PV2Name, so whichever box validates last for a given setpoint decides the stored
    ''' name.
    ''' </summary>
    Private Sub CntrlTxBx2_Validated(sender As Object, e As EventArgs) Handles CntrlTxBx2.Validated
        'Need to match SPLbl text to handle the controller label
        If SPLbl2.Text.Contains("is connected
to SP1") Then
            SetupInfoTemp.PV1Name = CntrlTxBx2.Text
            ControlMain.PV1Title = CntrlTxBx2.Text
        End If
        If SPLbl2.Text.Contains("is connected
to SP2") Then
            SetupInfoTemp.PV2Name = CntrlTxBx2.Text
            ControlMain.PV2Title = CntrlTxBx2.Text
        End If
    End Sub

    ''' <summary>
    ''' Same routing for controller 3, driven by SPLbl3.
    ''' </summary>
    Private Sub CntrlTxBx3_Validated(sender As Object, e As EventArgs) Handles CntrlTxBx3.Validated
        'Need to match SPLbl text to handle the controller label
        If SPLbl3.Text.Contains("is connected
to SP1") Then
            SetupInfoTemp.PV1Name = CntrlTxBx3.Text
            ControlMain.PV1Title = CntrlTxBx3.Text
        End If
        If SPLbl3.Text.Contains("is connected
to SP2") Then
            SetupInfoTemp.PV2Name = CntrlTxBx3.Text
            ControlMain.PV2Title = CntrlTxBx3.Text
        End If
    End Sub

    ''' <summary>
    ''' Same routing for controller 4, driven by SPLbl4. Its unit label is handled separately by
    ''' CntrlUnitLbl4_Validated above.
    ''' </summary>
    Private Sub CntrlTxBx4_Validated(sender As Object, e As EventArgs) Handles CntrlTxBx4.Validated
        'Need to match SPLbl text to handle the controller label
        If SPLbl4.Text.Contains("is connected
to SP1") Then
            SetupInfoTemp.PV1Name = CntrlTxBx4.Text
            ControlMain.PV1Title = CntrlTxBx4.Text
        End If
        If SPLbl4.Text.Contains("is connected
to SP2") Then
            SetupInfoTemp.PV2Name = CntrlTxBx4.Text
            ControlMain.PV2Title = CntrlTxBx4.Text
        End If
    End Sub
#End Region

#Region "Input Page"

#Region "Slot checkboxes"
    ''' <summary>
    ''' Mirrors the checkbox into the matching SetupInfoTemp flag. It reads Checked when mouse
    ''' capture changes, which happens around a click. A Checked change that happens without a
    ''' mouse-capture change does not pass through this handler.
    ''' </summary>
    Private Sub SlotCkBx11_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx11.MouseCaptureChanged
        ' Both branches simply store the current Checked value. The stored flag is a copy of the
        ' checkbox state, not a toggle.
        If SlotCkBx11.Checked = True Then
            SetupInfoTemp.SlotCkBx11 = True
        Else
            SetupInfoTemp.SlotCkBx11 = False
        End If
    End Sub

    ''' <summary>
    ''' Same mirroring for SlotCkBx12. Each checkbox writes only the record field with its own
    ''' two-digit name.
    ''' </summary>
    Private Sub SlotCkBx12_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx12.MouseCaptureChanged
        If SlotCkBx12.Checked = True Then
            SetupInfoTemp.SlotCkBx12 = True
        Else
            SetupInfoTemp.SlotCkBx12 = False
        End If
    End Sub

    Private Sub SlotCkBx13_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx13.MouseCaptureChanged
        If SlotCkBx13.Checked = True Then
            SetupInfoTemp.SlotCkBx13 = True
        Else
            SetupInfoTemp.SlotCkBx13 = False
        End If
    End Sub

    Private Sub SlotCkBx14_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx14.MouseCaptureChanged
        If SlotCkBx14.Checked = True Then
            SetupInfoTemp.SlotCkBx14 = True
        Else
            SetupInfoTemp.SlotCkBx14 = False
        End If
    End Sub

    ''' <summary>
    ''' The 2x group follows the same pattern. A handler with the wrong name pairing would set
    ''' another slot's flag without raising any error.
    ''' </summary>
    Private Sub SlotCkBx21_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx21.MouseCaptureChanged
        If SlotCkBx21.Checked = True Then
            SetupInfoTemp.SlotCkBx21 = True
        Else
            SetupInfoTemp.SlotCkBx21 = False
        End If
    End Sub

    Private Sub SlotCkBx22_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx22.MouseCaptureChanged
        If SlotCkBx22.Checked = True Then
            SetupInfoTemp.SlotCkBx22 = True
        Else
            SetupInfoTemp.SlotCkBx22 = False
        End If
    End Sub

    Private Sub SlotCkBx23_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx23.MouseCaptureChanged
        If SlotCkBx23.Checked = True Then
            SetupInfoTemp.SlotCkBx23 = True
        Else
            SetupInfoTemp.SlotCkBx23 = False
        End If
    End Sub

    Private Sub SlotCkBx24_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx24.MouseCaptureChanged
        If SlotCkBx24.Checked = True Then
            SetupInfoTemp.SlotCkBx24 = True
        Else
            SetupInfoTemp.SlotCkBx24 = False
        End If
    End Sub

    ''' <summary>
    ''' Same mirroring for SlotCkBx31.
    ''' </summary>
    Private Sub SlotCkBx31_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx31.MouseCaptureChanged
        If SlotCkBx31.Checked = True Then
            SetupInfoTemp.SlotCkBx31 = True
        Else
            SetupInfoTemp.SlotCkBx31 = False
        End If
    End Sub

    Private Sub SlotCkBx32_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx32.MouseCaptureChanged
        If SlotCkBx32.Checked = True Then
            SetupInfoTemp.SlotCkBx32 = True
        Else
            SetupInfoTemp.SlotCkBx32 = False
        End If
    End Sub

    Private Sub SlotCkBx33_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx33.MouseCaptureChanged
        If SlotCkBx33.Checked = True Then
            SetupInfoTemp.SlotCkBx33 = True
        Else
            SetupInfoTemp.SlotCkBx33 = False
        End If
    End Sub

    Private Sub SlotCkBx34_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx34.MouseCaptureChanged
        If SlotCkBx34.Checked = True Then
            SetupInfoTemp.SlotCkBx34 = True
        Else
            SetupInfoTemp.SlotCkBx34 = False
        End If
    End Sub

    ''' <summary>
    ''' Same mirroring for SlotCkBx41.
    ''' </summary>
    Private Sub SlotCkBx41_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx41.MouseCaptureChanged
        If SlotCkBx41.Checked = True Then
            SetupInfoTemp.SlotCkBx41 = True
        Else
            SetupInfoTemp.SlotCkBx41 = False
        End If
    End Sub

    Private Sub SlotCkBx42_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx42.MouseCaptureChanged
        If SlotCkBx42.Checked = True Then
            SetupInfoTemp.SlotCkBx42 = True
        Else
            SetupInfoTemp.SlotCkBx42 = False
        End If
    End Sub

    Private Sub SlotCkBx43_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx43.MouseCaptureChanged
        If SlotCkBx43.Checked = True Then
            SetupInfoTemp.SlotCkBx43 = True
        Else
            SetupInfoTemp.SlotCkBx43 = False
        End If
    End Sub

    Private Sub SlotCkBx44_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx44.MouseCaptureChanged
        If SlotCkBx44.Checked = True Then
            SetupInfoTemp.SlotCkBx44 = True
        Else
            SetupInfoTemp.SlotCkBx44 = False
        End If
    End Sub

    ''' <summary>
    ''' Same mirroring for SlotCkBx51.
    ''' </summary>
    Private Sub SlotCkBx51_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx51.MouseCaptureChanged
        If SlotCkBx51.Checked = True Then
            SetupInfoTemp.SlotCkBx51 = True
        Else
            SetupInfoTemp.SlotCkBx51 = False
        End If
    End Sub

    Private Sub SlotCkBx52_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx52.MouseCaptureChanged
        If SlotCkBx52.Checked = True Then
            SetupInfoTemp.SlotCkBx52 = True
        Else
            SetupInfoTemp.SlotCkBx52 = False
        End If
    End Sub

    Private Sub SlotCkBx53_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx53.MouseCaptureChanged
        If SlotCkBx53.Checked = True Then
            SetupInfoTemp.SlotCkBx53 = True
        Else
            SetupInfoTemp.SlotCkBx53 = False
        End If
    End Sub

    Private Sub SlotCkBx54_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx54.MouseCaptureChanged
        If SlotCkBx54.Checked = True Then
            SetupInfoTemp.SlotCkBx54 = True
        Else
            SetupInfoTemp.SlotCkBx54 = False
        End If
    End Sub

    ''' <summary>
    ''' Same mirroring for SlotCkBx61. The 6x group is the last one handled here.
    ''' </summary>
    Private Sub SlotCkBx61_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx61.MouseCaptureChanged
        If SlotCkBx61.Checked = True Then
            SetupInfoTemp.SlotCkBx61 = True
        Else
            SetupInfoTemp.SlotCkBx61 = False
        End If
    End Sub

    Private Sub SlotCkBx62_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx62.MouseCaptureChanged
        If SlotCkBx62.Checked = True Then
            SetupInfoTemp.SlotCkBx62 = True
        Else
            SetupInfoTemp.SlotCkBx62 = False
        End If
    End Sub

    Private Sub SlotCkBx63_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx63.MouseCaptureChanged
        If SlotCkBx63.Checked = True Then
            SetupInfoTemp.SlotCkBx63 = True
        Else
            SetupInfoTemp.SlotCkBx63 = False
        End If
    End Sub

    Private Sub SlotCkBx64_MouseCaptureChanged(sender As Object, e As EventArgs) Handles SlotCkBx64.MouseCaptureChanged
        If SlotCkBx64.Checked = True Then
            SetupInfoTemp.SlotCkBx64 = True
        Else
            ' Last slot handler. All 24 flags from 11 to 64 are written only by their own
            ' checkbox's capture change.
            SetupInfoTemp.SlotCkBx64 = False
        End If
    End Sub

#End Region

#Region "Input Name textboxes"

#End Region

#Region "Input Units Textboxes"
    ''' <summary>
    ''' Runs on every tab switch and hands SetupEditInit.SetupInit the working record together with
    ''' this form. The values written into SetupInfoTemp by the other handlers are what that call
    ''' receives.
    ''' </summary>
    Private Sub SetupTab_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SetupTab.SelectedIndexChanged

        SetupEditInit.SetupInit(SetupInfoTemp, Me)

    End Sub

    ''' <summary>
    ''' Stores the text before adding the degree sign. If the user types F, Units11 in the record
    ''' holds F while the box shows °F. If focus leaves again later, the box already reads °F, so
    ''' the record then holds °F. The record therefore reflects the box at the moment of the last
    ''' Leave.
    ''' </summary>
    Private Sub Units11_Leave(sender As Object, e As EventArgs) Handles Units11.Leave
        SetupInfoTemp.Units11 = Units11.Text
        ' The F test runs before the C test, and after it fires the C test cannot match, so only
        ' one prefix is added.
        If Units11.Text = "F" Then Units11.Text = Chr(176) & "F"
        If Units11.Text = "C" Then Units11.Text = Chr(176) & "C"
    End Sub

    Private Sub Units12_Leave(sender As Object, e As EventArgs) Handles Units12.Leave
        SetupInfoTemp.Units12 = Units12.Text
        If Units12.Text = "F" Then Units12.Text = Chr(176) & "F"
        If Units12.Text = "C" Then Units12.Text = Chr(176) & "C"
    End Sub

    Private Sub Units13_Leave(sender As Object, e As EventArgs) Handles Units13.Leave
        SetupInfoTemp.Units13 = Units13.Text
        If Units13.Text = "F" Then Units13.Text = Chr(176) & "F"
        If Units13.Text = "C" Then Units13.Text = Chr(176) & "C"
    End Sub

    Private Sub Units14_Leave(sender As Object, e As EventArgs) Handles Units14.Leave
        SetupInfoTemp.Units14 = Units14.Text
        If Units14.Text = "F" Then Units14.Text = Chr(176) & "F"
        If Units14.Text = "C" Then Units14.Text = Chr(176) & "C"
    End Sub

    ''' <summary>
    ''' Same store-then-decorate order for the 2x unit boxes. Reversing the order would put °F in
    ''' the record on the first Leave.
    ''' </summary>
    Private Sub Units21_Leave(sender As Object, e As EventArgs) Handles Units21.Leave
        SetupInfoTemp.Units21 = Units21.Text
        If Units21.Text = "F" Then Units21.Text = Chr(176) & "F"
        If Units21.Text = "C" Then Units21.Text = Chr(176) & "C"
    End Sub

    Private Sub Units22_Leave(sender As Object, e As EventArgs) Handles Units22.Leave
        SetupInfoTemp.Units22 = Units22.Text
        If Units22.Text = "F" Then Units22.Text = Chr(176) & "F"
        If Units22.Text = "C" Then Units22.Text = Chr(176) & "C"
    End Sub

    Private Sub Units23_Leave(sender As Object, e As EventArgs) Handles Units23.Leave
        SetupInfoTemp.Units23 = Units23.Text
        If Units23.Text = "F" Then Units23.Text = Chr(176) & "F"
        If Units23.Text = "C" Then Units23.Text = Chr(176) & "C"
    End Sub

    Private Sub Units24_Leave(sender As Object, e As EventArgs) Handles Units24.Leave
        SetupInfoTemp.Units24 = Units24.Text
        If Units24.Text = "F" Then Units24.Text = Chr(176) & "F"
        If Units24.Text = "C" Then Units24.Text = Chr(176) & "C"
    End Sub

    ''' <summary>
    ''' Same behaviour for the 3x unit boxes.
    ''' </summary>
    Private Sub Units31_Leave(sender As Object, e As EventArgs) Handles Units31.Leave
        SetupInfoTemp.Units31 = Units31.Text
        If Units31.Text = "F" Then Units31.Text = Chr(176) & "F"
        If Units31.Text = "C" Then Units31.Text = Chr(176) & "C"
    End Sub

    Private Sub Units32_Leave(sender As Object, e As EventArgs) Handles Units32.Leave
        SetupInfoTemp.Units32 = Units32.Text
        If Units32.Text = "F" Then Units32.Text = Chr(176) & "F"
        If Units32.Text = "C" Then Units32.Text = Chr(176) & "C"
    End Sub

    Private Sub Units33_Leave(sender As Object, e As EventArgs) Handles Units33.Leave
        SetupInfoTemp.Units33 = Units33.Text
        If Units33.Text = "F" Then Units33.Text = Chr(176) & "F"
        If Units33.Text = "C" Then Units33.Text = Chr(176) & "C"
    End Sub

    Private Sub Units34_Leave(sender As Object, e As EventArgs) Handles Units34.Leave
        SetupInfoTemp.Units34 = Units34.Text
        If Units34.Text = "F" Then Units34.Text = Chr(176) & "F"
        If Units34.Text = "C" Then Units34.Text = Chr(176) & "C"
    End Sub

    ''' <summary>
    ''' Same behaviour for the 4x unit boxes. Lowercase f or c is not matched, because the
    ''' comparison is exact.
    ''' </summary>
    Private Sub Units41_Leave(sender As Object, e As EventArgs) Handles Units41.Leave
        SetupInfoTemp.Units41 = Units41.Text
        If Units41.Text = "F" Then Units41.Text = Chr(176) & "F"
        If Units41.Text = "C" Then Units41.Text = Chr(176) & "C"
    End Sub

    Private Sub Units42_Leave(sender As Object, e As EventArgs) Handles Units42.Leave
        SetupInfoTemp.Units42 = Units42.Text
        If Units42.Text = "F" Then Units42.Text = Chr(176) & "F"
        If Units42.Text = "C" Then Units42.Text = Chr(176) & "C"
    End Sub

    Private Sub Units43_Leave(sender As Object, e As EventArgs) Handles Units43.Leave
        SetupInfoTemp.Units43 = Units43.Text
        If Units43.Text = "F" Then Units43.Text = Chr(176) & "F"
        If Units43.Text = "C" Then Units43.Text = Chr(176) & "C"
    End Sub

    Private Sub Units44_Leave(sender As Object, e As EventArgs) Handles Units44.Leave
        SetupInfoTemp.Units44 = Units44.Text
        If Units44.Text = "F" Then Units44.Text = Chr(176) & "F"
        If Units44.Text = "C" Then Units44.Text = Chr(176) & "C"
    End Sub

    ''' <summary>
    ''' Same behaviour for the 5x unit boxes.
    ''' </summary>
    Private Sub Units51_Leave(sender As Object, e As EventArgs) Handles Units51.Leave
        SetupInfoTemp.Units51 = Units51.Text
        If Units51.Text = "F" Then Units51.Text = Chr(176) & "F"
        If Units51.Text = "C" Then Units51.Text = Chr(176) & "C"
    End Sub

    Private Sub Units52_Leave(sender As Object, e As EventArgs) Handles Units52.Leave
        SetupInfoTemp.Units52 = Units52.Text
        If Units52.Text = "F" Then Units52.Text = Chr(176) & "F"
        If Units52.Text = "C" Then Units52.Text = Chr(176) & "C"
    End Sub

    Private Sub Units53_Leave(sender As Object, e As EventArgs) Handles Units53.Leave
        SetupInfoTemp.Units53 = Units53.Text
        If Units53.Text = "F" Then Units53.Text = Chr(176) & "F"
        If Units53.Text = "C" Then Units53.Text = Chr(176) & "C"
    End Sub

    Private Sub Units54_Leave(sender As Object, e As EventArgs) Handles Units54.Leave
        SetupInfoTemp.Units54 = Units54.Text
        If Units54.Text = "F" Then Units54.Text = Chr(176) & "F"
        If Units54.Text = "C" Then Units54.Text = Chr(176) & "C"
    End Sub

    ''' <summary>
    ''' Same behaviour for the 6x unit boxes.
    ''' </summary>
    Private Sub Units61_Leave(sender As Object, e As EventArgs) Handles Units61.Leave
        SetupInfoTemp.Units61 = Units61.Text
        If Units61.Text = "F" Then Units61.Text = Chr(176) & "F"
        If Units61.Text = "C" Then Units61.Text = Chr(176) & "C"
    End Sub

    Private Sub Units62_Leave(sender As Object, e As EventArgs) Handles Units62.Leave
        SetupInfoTemp.Units62 = Units62.Text
        If Units62.Text = "F" Then Units62.Text = Chr(176) & "F"
        If Units62.Text = "C" Then Units62.Text = Chr(176) & "C"
    End Sub

    Private Sub Units63_Leave(sender As Object, e As EventArgs) Handles Units63.Leave
        SetupInfoTemp.Units63 = Units63.Text
        If Units63.Text = "F" Then Units63.Text = Chr(176) & "F"
        If Units63.Text = "C" Then Units63.Text = Chr(176) & "C"
    End Sub

    ''' <summary>
    ''' Last units handler. Units64 follows exactly the same store-then-decorate rule.
    ''' </summary>
    Private Sub Units64_Leave(sender As Object, e As EventArgs) Handles Units64.Leave
        SetupInfoTemp.Units64 = Units64.Text
        If Units64.Text = "F" Then Units64.Text = Chr(176) & "F"
        If Units64.Text = "C" Then Units64.Text = Chr(176) & "C"
    End Sub

#End Region

#Region "Analog Input Combo Boxes"
    ''' <summary>
    ''' Stores the selected item's position, not its text, so changing the order of the combo items
    ''' changes what a saved value means. With no selection the index is -1.
    ''' </summary>
    Private Sub AnalogScaleCmBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AnalogScaleCmBx.SelectedIndexChanged
        SetupInfoTemp.AnalogScale = AnalogScaleCmBx.SelectedIndex
    End Sub
    ''' <summary>
    ''' Stores the position of the chosen input scale in the working record before the Select Case.
    ''' The record holds the index even though none of the cases runs any statement.
    ''' </summary>
    Private Sub InputScaleCmBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles InputScaleCmBx.SelectedIndexChanged
        SetupInfoTemp.InputScale = InputScaleCmBx.SelectedIndex
        Select Case InputScaleCmBx.SelectedIndex
            Case 0
                'Std 375 ma

            Case 1
                'Mod 375 ma

            Case 2
                'Std 150 ma

            Case 3
                'Extended 300 ma

        End Select

    End Sub

#End Region
#End Region

#Region "Output Page"

#End Region


End Class
