Imports ProcessView
Imports ProcessView.Utilities
Imports Profile.Main.FlowPID

Partial Public Class Setup
    Inherits Form

#Region "SPs LP Buttons"

    ''' <summary>
    ''' Flips loop-power channel 2 between YES and NO. The state lives only in the button's caption.
    ''' When the channel goes to NO, the handler clears the process-value name that SPLbl2 reports
    ''' as linked to it. Switching back to YES restores nothing, so a cleared name stays empty until
    ''' it is set again.
    ''' </summary>
    Private Sub LPBtn2_Click(sender As Object, e As EventArgs) Handles LPBtn2.Click

        ' Only a caption of exactly YES becomes NO. Any other caption becomes YES, including an
        ' empty one. So the first click on a button with a blank caption turns the channel on, not
        ' off.
        If LPBtn2.Text = "YES" Then
            LPBtn2.Text = "NO"
        Else
            LPBtn2.Text = "YES"
        End If

        ' This test reads the caption after the flip, so the clearing below runs only on a
        ' YES-to-NO click. For example, YES, click, NO, and the linked name is cleared. Click
        ' again, YES, and nothing is touched.
        If LPBtn2.Text = "NO" Then
            ' The match needs a carriage return and line feed pair exactly between "is connected"
            ' and "to SP1". A label built with a bare line feed, or with other wording or spacing,
            ' never matches, and then nothing is cleared.
            If SPLbl2.Text.Contains("is connected" & vbCrLf & "to SP1") Then
                ' The name is blanked in both the temporary setup record and the main control
                ' screen's title. Neither one keeps the old name after the channel is switched
                ' off.
                SetupInfoTemp.PV1Name = ""
                ControlMain.PV1Title = ""
            End If
            ' This is a separate If, not an ElseIf of the SP1 test. A label holding both phrases
            ' clears both process-value names in a single click.
            If SPLbl2.Text.Contains("is connected" & vbCrLf & "to SP2") Then
                SetupInfoTemp.PV2Name = ""
                ControlMain.PV2Title = ""
            End If
        End If

    End Sub


    ''' <summary>
    ''' Same toggle and clearing as channel 2, driven by LPBtn3 and read from SPLbl3. Any change to
    ''' the match text or to the cleared members has to be repeated in all three button handlers.
    ''' </summary>
    Private Sub LPBtn3_Click(sender As Object, e As EventArgs) Handles LPBtn3.Click

        ' The caption alone carries the channel state. Code that reads whether channel 3 is on
        ' must compare against these exact strings.
        If LPBtn3.Text = "YES" Then
            LPBtn3.Text = "NO"
        Else
            LPBtn3.Text = "YES"
        End If

        ' SPLbl3 is read once, at the moment of the click. If the label changes later while the
        ' channel is already NO, nothing is cleared, because no further click has run this check.
        If LPBtn3.Text = "NO" Then
            If SPLbl3.Text.Contains("is connected" & vbCrLf & "to SP1") Then
                SetupInfoTemp.PV1Name = ""
                ControlMain.PV1Title = ""
            End If
            If SPLbl3.Text.Contains("is connected" & vbCrLf & "to SP2") Then
                SetupInfoTemp.PV2Name = ""
                ControlMain.PV2Title = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Channel 4 version of the same handler, reading SPLbl4. Channels 2, 3 and 4 all write the
    ''' same PV1 and PV2 members, so any one of them linked to SP1 clears the same PV1Name and
    ''' PV1Title.
    ''' </summary>
    Private Sub LPBtn4_Click(sender As Object, e As EventArgs) Handles LPBtn4.Click

        If LPBtn4.Text = "YES" Then
            LPBtn4.Text = "NO"
        Else
            LPBtn4.Text = "YES"
        End If

        ' If SPLbl4 mentions neither SP1 nor SP2, switching to NO only changes the caption, and
        ' both names stay as they were.
        If LPBtn4.Text = "NO" Then
            If SPLbl4.Text.Contains("is connected" & vbCrLf & "to SP1") Then
                SetupInfoTemp.PV1Name = ""
                ControlMain.PV1Title = ""
            End If
            If SPLbl4.Text.Contains("is connected" & vbCrLf & "to SP2") Then
                SetupInfoTemp.PV2Name = ""
                ControlMain.PV2Title = ""
            End If
        End If

    End Sub

#End Region
#Region "Check Boxes"
    ''' <summary>
    ''' Mirrors this check box into the SetupInfoTemp member of the same name each time its state
    ''' changes. The If/Else gives the same result as assigning Checked directly. CheckedChanged
    ''' also fires when code sets Checked to a different value. It does not fire when the new value
    ''' equals the current one, so the member is not rewritten then.
    ''' </summary>
    Private Sub SlotCkBx11_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx11.CheckedChanged

        If SlotCkBx11.Checked Then
            SetupInfoTemp.SlotCkBx11 = True
        Else
            SetupInfoTemp.SlotCkBx11 = False
        End If
    End Sub

    ''' <summary>
    ''' Every slot check box follows this pattern. The two digits in the control's name select the
    ''' SetupInfoTemp member with the same name. A new slot therefore needs a control, a member and
    ''' a handler that all share one name.
    ''' </summary>
    Private Sub SlotCkBx12_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx12.CheckedChanged

        If SlotCkBx12.Checked Then
            SetupInfoTemp.SlotCkBx12 = True
        Else
            SetupInfoTemp.SlotCkBx12 = False
        End If
    End Sub

    Private Sub SlotCkBx13_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx13.CheckedChanged

        If SlotCkBx13.Checked Then
            SetupInfoTemp.SlotCkBx13 = True
        Else
            SetupInfoTemp.SlotCkBx13 = False
        End If
    End Sub

    Private Sub SlotCkBx14_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx14.CheckedChanged

        If SlotCkBx14.Checked Then
            SetupInfoTemp.SlotCkBx14 = True
        Else
            SetupInfoTemp.SlotCkBx14 = False
        End If
    End Sub

    ''' <summary>
    ''' The handlers here write only SetupInfoTemp. They touch no other control and do not check
    ''' that a label or units are filled in for an enabled slot.
    ''' </summary>
    Private Sub SlotCkBx21_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx21.CheckedChanged

        If SlotCkBx21.Checked Then
            SetupInfoTemp.SlotCkBx21 = True
        Else
            SetupInfoTemp.SlotCkBx21 = False
        End If
    End Sub

    Private Sub SlotCkBx22_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx22.CheckedChanged

        If SlotCkBx22.Checked Then
            SetupInfoTemp.SlotCkBx22 = True
        Else
            SetupInfoTemp.SlotCkBx22 = False
        End If
    End Sub

    Private Sub SlotCkBx23_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx23.CheckedChanged

        If SlotCkBx23.Checked Then
            SetupInfoTemp.SlotCkBx23 = True
        Else
            SetupInfoTemp.SlotCkBx23 = False
        End If
    End Sub

    Private Sub SlotCkBx24_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx24.CheckedChanged

        If SlotCkBx24.Checked Then
            SetupInfoTemp.SlotCkBx24 = True
        Else
            SetupInfoTemp.SlotCkBx24 = False
        End If
    End Sub

    Private Sub SlotCkBx31_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx31.CheckedChanged

        If SlotCkBx31.Checked Then
            SetupInfoTemp.SlotCkBx31 = True
        Else
            SetupInfoTemp.SlotCkBx31 = False
        End If
    End Sub

    Private Sub SlotCkBx32_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx32.CheckedChanged

        If SlotCkBx32.Checked Then
            SetupInfoTemp.SlotCkBx32 = True
        Else
            SetupInfoTemp.SlotCkBx32 = False
        End If
    End Sub

    Private Sub SlotCkBx33_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx33.CheckedChanged

        If SlotCkBx33.Checked Then
            SetupInfoTemp.SlotCkBx33 = True
        Else
            SetupInfoTemp.SlotCkBx33 = False
        End If
    End Sub

    Private Sub SlotCkBx34_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx34.CheckedChanged

        If SlotCkBx34.Checked Then
            SetupInfoTemp.SlotCkBx34 = True
        Else
            SetupInfoTemp.SlotCkBx34 = False
        End If
    End Sub

    ''' <summary>
    ''' Each handler writes exactly one member, so enabling one slot never changes another slot's
    ''' setting. Copying a handler without renaming both the control and the member would overwrite
    ''' the wrong slot.
    ''' </summary>
    Private Sub SlotCkBx41_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx41.CheckedChanged

        If SlotCkBx41.Checked Then
            SetupInfoTemp.SlotCkBx41 = True
        Else
            SetupInfoTemp.SlotCkBx41 = False
        End If
    End Sub

    Private Sub SlotCkBx42_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx42.CheckedChanged

        If SlotCkBx42.Checked Then
            SetupInfoTemp.SlotCkBx42 = True
        Else
            SetupInfoTemp.SlotCkBx42 = False
        End If
    End Sub

    Private Sub SlotCkBx43_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx43.CheckedChanged

        If SlotCkBx43.Checked Then
            SetupInfoTemp.SlotCkBx43 = True
        Else
            SetupInfoTemp.SlotCkBx43 = False
        End If
    End Sub

    Private Sub SlotCkBx44_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx44.CheckedChanged
        If SlotCkBx44.Checked Then
            SetupInfoTemp.SlotCkBx44 = True
        Else
            SetupInfoTemp.SlotCkBx44 = False
        End If
    End Sub

    Private Sub SlotCkBx51_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx51.CheckedChanged

        If SlotCkBx51.Checked Then
            SetupInfoTemp.SlotCkBx51 = True
        Else
            SetupInfoTemp.SlotCkBx51 = False
        End If
    End Sub

    Private Sub SlotCkBx52_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx52.CheckedChanged

        If SlotCkBx52.Checked Then
            SetupInfoTemp.SlotCkBx52 = True
        Else
            SetupInfoTemp.SlotCkBx52 = False
        End If
    End Sub

    Private Sub SlotCkBx53_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx53.CheckedChanged

        If SlotCkBx53.Checked Then
            SetupInfoTemp.SlotCkBx53 = True
        Else
            SetupInfoTemp.SlotCkBx53 = False
        End If
    End Sub

    Private Sub SlotCkBx54_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx54.CheckedChanged

        If SlotCkBx54.Checked Then
            SetupInfoTemp.SlotCkBx54 = True
        Else
            SetupInfoTemp.SlotCkBx54 = False
        End If
    End Sub

    Private Sub SlotCkBx61_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx61.CheckedChanged

        If SlotCkBx61.Checked Then
            SetupInfoTemp.SlotCkBx61 = True
        Else
            SetupInfoTemp.SlotCkBx61 = False
        End If
    End Sub

    Private Sub SlotCkBx62_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx62.CheckedChanged

        If SlotCkBx62.Checked Then
            SetupInfoTemp.SlotCkBx62 = True
        Else
            SetupInfoTemp.SlotCkBx62 = False
        End If
    End Sub

    Private Sub SlotCkBx63_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx63.CheckedChanged

        If SlotCkBx63.Checked Then
            SetupInfoTemp.SlotCkBx63 = True
        Else
            SetupInfoTemp.SlotCkBx63 = False
        End If
    End Sub

    ''' <summary>
    ''' Last check box handler. Like the rest, it copies the state as a plain Boolean, with True
    ''' meaning checked.
    ''' </summary>
    Private Sub SlotCkBx64_CheckedChanged(sender As Object, e As EventArgs) Handles SlotCkBx64.CheckedChanged

        If SlotCkBx64.Checked Then
            SetupInfoTemp.SlotCkBx64 = True
        Else
            SetupInfoTemp.SlotCkBx64 = False
        End If
    End Sub
#End Region
#Region "Text Boxes"
    ''' <summary>
    ''' Copies the slot label into SetupInfoTemp when focus leaves the box, not on every keystroke.
    ''' The member holds the text as it was the last time focus moved away. Text still being typed
    ''' in a focused box is not stored yet. An empty box stores an empty string.
    ''' </summary>
    Private Sub SlotTxBx11_Leave(sender As Object, e As EventArgs) Handles SlotTxBx11.Leave
        SetupInfoTemp.SlotTxBx11 = SlotTxBx11.Text
    End Sub
    ''' <summary>
    ''' Same Leave pattern for every slot label. Nothing here trims, limits or checks the text, so
    ''' spaces and any length are stored exactly as typed.
    ''' </summary>
    Private Sub SlotTxBx12_Leave(sender As Object, e As EventArgs) Handles SlotTxBx12.Leave
        SetupInfoTemp.SlotTxBx12 = SlotTxBx12.Text
    End Sub
    Private Sub SlotTxBx13_Leave(sender As Object, e As EventArgs) Handles SlotTxBx13.Leave
        SetupInfoTemp.SlotTxBx13 = SlotTxBx13.Text
    End Sub
    Private Sub SlotTxBx14_Leave(sender As Object, e As EventArgs) Handles SlotTxBx14.Leave
        SetupInfoTemp.SlotTxBx14 = SlotTxBx14.Text
    End Sub
    Private Sub SlotTxBx21_Leave(sender As Object, e As EventArgs) Handles SlotTxBx21.Leave
        SetupInfoTemp.SlotTxBx21 = SlotTxBx21.Text
    End Sub
    Private Sub SlotTxBx22_Leave(sender As Object, e As EventArgs) Handles SlotTxBx22.Leave
        SetupInfoTemp.SlotTxBx22 = SlotTxBx22.Text
    End Sub
    Private Sub SlotTxBx23_Leave(sender As Object, e As EventArgs) Handles SlotTxBx23.Leave
        SetupInfoTemp.SlotTxBx23 = SlotTxBx23.Text
    End Sub
    Private Sub SlotTxBx24_Leave(sender As Object, e As EventArgs) Handles SlotTxBx24.Leave
        SetupInfoTemp.SlotTxBx24 = SlotTxBx24.Text
    End Sub
    Private Sub SlotTxBx31_Leave(sender As Object, e As EventArgs) Handles SlotTxBx31.Leave
        SetupInfoTemp.SlotTxBx31 = SlotTxBx31.Text
    End Sub
    Private Sub SlotTxBx32_Leave(sender As Object, e As EventArgs) Handles SlotTxBx32.Leave
        SetupInfoTemp.SlotTxBx32 = SlotTxBx32.Text
    End Sub
    Private Sub SlotTxBx33_Leave(sender As Object, e As EventArgs) Handles SlotTxBx33.Leave
        SetupInfoTemp.SlotTxBx33 = SlotTxBx33.Text
    End Sub
    Private Sub SlotTxBx34_Leave(sender As Object, e As EventArgs) Handles SlotTxBx34.Leave
        SetupInfoTemp.SlotTxBx34 = SlotTxBx34.Text
    End Sub
    ''' <summary>
    ''' These handlers run independently of the matching check boxes. A label is stored even for a
    ''' slot that is not enabled.
    ''' </summary>
    Private Sub SlotTxBx41_Leave(sender As Object, e As EventArgs) Handles SlotTxBx41.Leave
        SetupInfoTemp.SlotTxBx41 = SlotTxBx41.Text
    End Sub
    Private Sub SlotTxBx42_Leave(sender As Object, e As EventArgs) Handles SlotTxBx42.Leave
        SetupInfoTemp.SlotTxBx42 = SlotTxBx42.Text
    End Sub
    Private Sub SlotTxBx43_Leave(sender As Object, e As EventArgs) Handles SlotTxBx43.Leave
        SetupInfoTemp.SlotTxBx43 = SlotTxBx43.Text
    End Sub
    Private Sub SlotTxBx44_Leave(sender As Object, e As EventArgs) Handles SlotTxBx44.Leave
        SetupInfoTemp.SlotTxBx44 = SlotTxBx44.Text
    End Sub
    Private Sub SlotTxBx51_Leave(sender As Object, e As EventArgs) Handles SlotTxBx51.Leave
        SetupInfoTemp.SlotTxBx51 = SlotTxBx51.Text
    End Sub
    Private Sub SlotTxBx52_Leave(sender As Object, e As EventArgs) Handles SlotTxBx52.Leave
        SetupInfoTemp.SlotTxBx52 = SlotTxBx52.Text
    End Sub
    Private Sub SlotTxBx53_Leave(sender As Object, e As EventArgs) Handles SlotTxBx53.Leave
        SetupInfoTemp.SlotTxBx53 = SlotTxBx53.Text
    End Sub
    Private Sub SlotTxBx54_Leave(sender As Object, e As EventArgs) Handles SlotTxBx54.Leave
        SetupInfoTemp.SlotTxBx54 = SlotTxBx54.Text
    End Sub
    Private Sub SlotTxBx61_Leave(sender As Object, e As EventArgs) Handles SlotTxBx61.Leave
        SetupInfoTemp.SlotTxBx61 = SlotTxBx61.Text
    End Sub
    Private Sub SlotTxBx62_Leave(sender As Object, e As EventArgs) Handles SlotTxBx62.Leave
        SetupInfoTemp.SlotTxBx62 = SlotTxBx62.Text
    End Sub
    Private Sub SlotTxBx63_Leave(sender As Object, e As EventArgs) Handles SlotTxBx63.Leave
        SetupInfoTemp.SlotTxBx63 = SlotTxBx63.Text
    End Sub
    ''' <summary>
    ''' Last label handler. As with the others, the SetupInfoTemp member name matches the control
    ''' name, and that name is how each box is tied to its slot.
    ''' </summary>
    Private Sub SlotTxBx64_Leave(sender As Object, e As EventArgs) Handles SlotTxBx64.Leave
        SetupInfoTemp.SlotTxBx64 = SlotTxBx64.Text
    End Sub
#End Region
#Region "Units"
    ''' <summary>
    ''' Stores the typed units, then shows a bare F or C with a degree sign in front. The store runs
    ''' before the conversion. So after typing F and leaving, SetupInfoTemp holds "F" while the box
    ''' shows the degree form. If focus enters and leaves again, the box already holds the degree
    ''' form, and that text is stored unchanged.
    ''' </summary>
    Private Sub Units11_Leave(sender As Object, e As EventArgs) Handles Units11.Leave
        SetupInfoTemp.Units11 = Units11.Text
        ' Only text equal to the single letter is converted. "F " with a trailing space, or
        ' "degF", is kept as typed both in the box and in the member.
        If Units11.Text = "F" Then Units11.Text = Chr(176) & "F"
        ' This runs after the F test and reads the possibly updated text, so at most one
        ' conversion applies. A box just turned into degree F no longer equals C.
        If Units11.Text = "C" Then Units11.Text = Chr(176) & "C"
    End Sub
    ''' <summary>
    ''' Same store-then-convert order as Units11. Each units box has its own copy of both tests, so
    ''' accepting another letter means editing all twenty-four handlers.
    ''' </summary>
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
    ''' The units member keeps what was typed at the time of leaving. Code that reads Units21 must
    ''' accept both the bare letter and the degree form.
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
    ''' Changing Text inside Leave does not move focus. The conversion takes effect without running
    ''' this handler again, so the store above sees the text only as it was before conversion.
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
    ''' Last units handler. Like the rest, it changes only Units64 and SetupInfoTemp.Units64. The
    ''' degree form it writes to the box reaches the member only on a later leave.
    ''' </summary>
    Private Sub Units64_Leave(sender As Object, e As EventArgs) Handles Units64.Leave
        SetupInfoTemp.Units64 = Units64.Text
        If Units64.Text = "F" Then Units64.Text = Chr(176) & "F"
        If Units64.Text = "C" Then Units64.Text = Chr(176) & "C"
    End Sub
#End Region

End Class
