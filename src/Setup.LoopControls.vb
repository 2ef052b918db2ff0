Partial Public Class Setup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Links loop 1 to the first free SP slot of the profile block, trying SP1 to SP4 in order. A
    ''' slot counts as free when no other row's status text claims it. Taking a
    ''' slot also needs LPBtn1 to read "YES" and that slot's PV input to be other than "None".
    ''' </summary>
    Private Sub LP1CkBx_CheckedChanged(sender As Object, e As EventArgs) Handles LP1CkBx.CheckedChanged

        ' Set once a slot is taken, so the later SP blocks are skipped and the loop claims one
        ' slot at most.
        Dim CheckedCkBx As Boolean = False

        ' The row label must contain "Cascade" and the form must be loaded. Otherwise the Else
        ' branch only resets the status text.
        If LP1CkBx.Checked = True And LoopLbl1.Text.Contains("Cascade") And IsLoaded = True Then

            ' VB And and Or evaluate both sides. The SPLbl2 test passes if row 2 does not show a
            ' loop on SP1, or if it shows a cascade loop that is not connected.
            If (SPLbl2.Text.Contains("Loop is connected" & vbCrLf & "to SP1") = False Or SPLbl2.Text.Contains("Cascade Loop is not connected") = True) And SPLbl3.Text.Contains("Control Loop is connected" & vbCrLf & "to SP1") = False And SPLbl4.Text.Contains("Control Loop is connected" & vbCrLf & "to SP1") = False Then

                ' Example: LPBtn1 is "YES" and PVInputLbl1 is "Temp". SP1 is taken, PV1Title gets
                ' the loop 1 name, SPLbl1 reads "Cascade Loop is connected to SP1…" and PV1Number
                ' becomes 1.
                If LPBtn1.Text = "YES" And PVInputLbl1.Text <> "None" Then

                    ControlMain.PV1Title = CntrlTxBx1.Text

                    CheckedCkBx = True

                    SPLbl1.Text = "Cascade Loop is connected" & vbCrLf & "to SP1 of Profile Block"

                    ControlMain.PV1Number = 1

                Else

                    ' Clearing Checked inside this handler raises CheckedChanged again. That
                    ' nested call takes the Else branch and rewrites SPLbl1, then the outer call
                    ' returns without trying the next SP block.
                    LP1CkBx.Checked = False

                    Exit Sub

                End If

            End If

            ' Runs only when SP1 was not taken above. The slot tests are the same as for SP1, but
            ' against "to SP2" and PVInputLbl2.
            If (SPLbl2.Text.Contains("Loop is connected" & vbCrLf & "to SP2") = False Or SPLbl2.Text.Contains("Cascade Loop is not connected") = True) And SPLbl3.Text.Contains("Control Loop is connected" & vbCrLf & "to SP2") = False And SPLbl4.Text.Contains("Control Loop is connected" & vbCrLf & "to SP2") = False And Not CheckedCkBx Then

                If LPBtn1.Text = "YES" And PVInputLbl2.Text <> "None" Then

                    ControlMain.PV2Title = CntrlTxBx1.Text

                    CheckedCkBx = True

                    SPLbl1.Text = "Cascade Loop is connected" & vbCrLf & "to SP2 of Profile Block"

                    ' PV1Number records the slot index (2 here) for loop 1, whichever PV title was
                    ' written.
                    ControlMain.PV1Number = 2

                Else

                    LP1CkBx.Checked = False

                    Exit Sub

                End If

            End If

            If (SPLbl2.Text.Contains("Loop is connected" & vbCrLf & "to SP3") = False Or SPLbl2.Text.Contains("Cascade Loop is not connected") = True) And SPLbl3.Text.Contains("Control Loop is connected" & vbCrLf & "to SP3") = False And SPLbl4.Text.Contains("Control Loop is connected" & vbCrLf & "to SP3") = False And Not CheckedCkBx Then

                If LPBtn1.Text = "YES" And PVInputLbl3.Text <> "None" Then

                    ControlMain.PV3Title = CntrlTxBx1.Text

                    CheckedCkBx = True

                    SPLbl1.Text = "Cascade Loop is connected" & vbCrLf & "to SP3 of Profile Block"

                    ControlMain.PV1Number = 3

                Else

                    LP1CkBx.Checked = False

                    Exit Sub

                End If

            End If

            If (SPLbl2.Text.Contains("Loop is connected" & vbCrLf & "to SP4") = False Or SPLbl2.Text.Contains("Cascade Loop is not connected") = True) And SPLbl3.Text.Contains("Control Loop is connected" & vbCrLf & "to SP4") = False And SPLbl4.Text.Contains("Control Loop is connected" & vbCrLf & "to SP4") = False And Not CheckedCkBx Then

                If LPBtn1.Text = "YES" And PVInputLbl4.Text <> "None" Then

                    ControlMain.PV4Title = CntrlTxBx1.Text

                    CheckedCkBx = True

                    SPLbl1.Text = "Cascade Loop is connected" & vbCrLf & "to SP4 of Profile Block"

                    ControlMain.PV1Number = 4

                Else

                    LP1CkBx.Checked = False

                End If

            End If

        Else

            ' Text holding "Control" is kept. Any other text, including a cascade-connected
            ' message, becomes the not-connected message when the box is unchecked or the gate
            ' fails.
            If SPLbl1.Text.Contains("Control") = False Then

                SPLbl1.Text = "Cascade Loop is not connected" & vbCrLf & "to Profile Block"

            End If

        End If

    End Sub

    ''' <summary>
    ''' Links loop 2 to a profile block SP slot, following the same pattern as loop 1 with row 2's
    ''' controls. The occupancy tests read SPLbl1 for loop 1's state instead of SPLbl2. Results go
    ''' to ControlMain.PV2Number and the PVnTitle matching the chosen slot.
    ''' </summary>
    Private Sub LP2CkBx_CheckedChanged(sender As Object, e As EventArgs) Handles LP2CkBx.CheckedChanged

        Dim CheckedCkBx As Boolean = False

        If LP2CkBx.Checked = True And LoopLbl2.Text.Contains("Cascade") And IsLoaded = True Then

            ' SP1 is offered only while loop 1 shows "Cascade Loop is not connected" and rows 3
            ' and 4 do not hold SP1 as control loops. As for the other slots, the PV input label is
            ' checked too.
            If SPLbl1.Text.Contains("Cascade Loop is not connected") And SPLbl3.Text.Contains("Control Loop is connected" & vbCrLf & "to SP1") = False And SPLbl4.Text.Contains("Control Loop is connected" & vbCrLf & "to SP1") = False Then

                ' LPBtn2 must read "YES" and PVInputLbl1 must be other than "None" for SP1.
                If LPBtn2.Text = "YES" And PVInputLbl1.Text <> "None" Then

                    ControlMain.PV1Title = CntrlTxBx2.Text

                    CheckedCkBx = True

                    SPLbl2.Text = "Cascade Loop is connected" & vbCrLf & "to SP1 of Profile Block"

                    ControlMain.PV2Number = 1

                Else

                    LP2CkBx.Checked = False

                    Exit Sub

                End If

            End If

            ' For SP2, loop 1 blocks the slot if its text says it is cascade- or control-connected to
            ' SP2. Rows 3 and 4 are tested for control-loop links as before.
            If SPLbl1.Text.Contains("Loop is connected" & vbCrLf & "to SP2") = False And SPLbl3.Text.Contains("Control Loop is connected" & vbCrLf & "to SP2") = False And SPLbl4.Text.Contains("Control Loop is connected" & vbCrLf & "to SP2") = False And Not CheckedCkBx Then

                If LPBtn2.Text = "YES" And PVInputLbl2.Text <> "None" Then

                    ControlMain.PV2Title = CntrlTxBx2.Text

                    CheckedCkBx = True

                    SPLbl2.Text = "Cascade Loop is connected" & vbCrLf & "to SP2 of Profile Block"

                    ControlMain.PV2Number = 2

                Else

                    LP2CkBx.Checked = False

                    Exit Sub

                End If

            End If

            ' For SP3 and SP4, loop 1 blocks the slot when its text shows a loop on that
            ' slot, unless loop 1's text reads not connected.
            If (SPLbl1.Text.Contains("Loop is connected" & vbCrLf & "to SP3") = False Or SPLbl1.Text.Contains("Cascade Loop is not connected") = True) And SPLbl3.Text.Contains("Control Loop is connected" & vbCrLf & "to SP3") = False And SPLbl4.Text.Contains("Control Loop is connected" & vbCrLf & "to SP3") = False And Not CheckedCkBx Then

                If LPBtn2.Text = "YES" And PVInputLbl3.Text <> "None" Then

                    ControlMain.PV3Title = CntrlTxBx2.Text

                    CheckedCkBx = True

                    SPLbl2.Text = "Cascade Loop is connected" & vbCrLf & "to SP3 of Profile Block"

                    ControlMain.PV2Number = 3

                Else

                    LP2CkBx.Checked = False

                    Exit Sub

                End If

            End If

            If (SPLbl1.Text.Contains("Loop is connected" & vbCrLf & "to SP4") = False Or SPLbl1.Text.Contains("Cascade Loop is not connected") = True) And SPLbl3.Text.Contains("Control Loop is connected" & vbCrLf & "to SP4") = False And SPLbl4.Text.Contains("Control Loop is connected" & vbCrLf & "to SP4") = False And Not CheckedCkBx Then

                If LPBtn2.Text = "YES" And PVInputLbl4.Text <> "None" Then

                    ControlMain.PV4Title = CntrlTxBx2.Text

                    CheckedCkBx = True

                    SPLbl2.Text = "Cascade Loop is connected" & vbCrLf & "to SP4 of Profile Block"

                    ControlMain.PV2Number = 4

                Else

                    LP2CkBx.Checked = False

                End If

            End If

        Else

            ' As for loop 1: unchecking, or failing the gate, resets SPLbl2 unless its text
            ' contains "Control".
            If SPLbl2.Text.Contains("Control") = False Then

                SPLbl2.Text = "Cascade Loop is not connected" & vbCrLf & "to Profile Block"

            End If

        End If

    End Sub

    Private Function ValidateIPAddress(ipAddress As String) As Boolean

        WriteToLog("=== Starting IP Address Validation ===")
        WriteToLog($"Input IP address: {ipAddress}")

        Try

            If String.IsNullOrEmpty(ipAddress) Then
                WriteToLog("IP address is null or empty")
                Return False
            End If

            ' Empty parts are kept, so "1..2.3" gives four parts, one of them empty, and that part
            ' then fails to parse.
            Dim Parts() As String = ipAddress.Split("."c)
            WriteToLog($"Number of IP address parts: {Parts.Length}")

            If Parts.Length <> 4 Then
                WriteToLog($"Invalid number of parts in IP address. Expected: 4, Got: {Parts.Length}")
                Return False
            End If

            For I As Integer = 0 To Parts.Length - 1

                WriteToLog($"Validating part {I + 1}: {Parts(I)}")

                Dim Octet As Integer

                ' Integer.TryParse with default styles allows surrounding whitespace and a leading
                ' sign. So " 7" and "+7" pass, while "-1" parses and is then rejected by the range
                ' check.
                If Not Integer.TryParse(Parts(I), Octet) Then
                    WriteToLog($"Part {I + 1} is not a valid number: {Parts(I)}")
                    Return False
                End If

                If Octet < 0 Or Octet > 255 Then
                    WriteToLog($"Part {I + 1} is out of range (0-255): {Octet}")
                    Return False
                End If

                WriteToLog($"Part {I + 1} validated successfully: {Octet}")

            Next

            WriteToLog($"=== IP Address Validation Successful: {ipAddress} ===")

            Return True

        Catch Ex As Exception

            ' Any exception is logged with its type, message and stack trace, and reported as
            ' False rather than rethrown.
            WriteToLog("=== IP Address Validation Error ===")
            WriteToLog($"Error Type: {Ex.GetType().FullName}")
            WriteToLog($"Error Message: {Ex.Message}")
            WriteToLog($"Stack Trace: {Ex.StackTrace}")

            Return False

        End Try

    End Function

    ''' <summary>
    ''' When loop 1's unit box loses focus after validation, its text is copied into the PV units
    ''' box for every SP slot that SPLbl1 reports as connected. A bare "F" or "C" gains a degree
    ''' sign. The unit box itself is then rewritten the same way.
    ''' </summary>
    Private Sub CntrlUnitLbl1_Validated(sender As Object, e As EventArgs) Handles CntrlUnitLbl1.Validated

        ' "is connected" matches both the cascade and control wording but not "is not connected",
        ' so an unlinked loop updates no PV units.
        If SPLbl1.Text.Contains("is connected" & vbCrLf & "to SP1") Then

            ' Example: typing "F" gives PV1UnitsTxBx the text "°F". A later validation sees "°F",
            ' which is neither bare letter, so it is copied unchanged and no second degree sign is
            ' added.
            If CntrlUnitLbl1.Text = "F" Or CntrlUnitLbl1.Text = "C" Then

                PV1UnitsTxBx.Text = Chr(176) & CntrlUnitLbl1.Text

            Else

                PV1UnitsTxBx.Text = CntrlUnitLbl1.Text

            End If

        End If

        If SPLbl1.Text.Contains("is connected" & vbCrLf & "to SP2") Then

            If CntrlUnitLbl1.Text = "F" Or CntrlUnitLbl1.Text = "C" Then

                PV2UnitsTxBx.Text = Chr(176) & CntrlUnitLbl1.Text

            Else

                PV2UnitsTxBx.Text = CntrlUnitLbl1.Text

            End If

        End If

        If SPLbl1.Text.Contains("is connected" & vbCrLf & "to SP3") Then

            If CntrlUnitLbl1.Text = "F" Or CntrlUnitLbl1.Text = "C" Then

                PV3UnitsTxBx.Text = Chr(176) & CntrlUnitLbl1.Text

            Else

                PV3UnitsTxBx.Text = CntrlUnitLbl1.Text

            End If

        End If

        If SPLbl1.Text.Contains("is connected" & vbCrLf & "to SP4") Then

            If CntrlUnitLbl1.Text = "F" Or CntrlUnitLbl1.Text = "C" Then

                PV4UnitsTxBx.Text = Chr(176) & CntrlUnitLbl1.Text

            Else

                PV4UnitsTxBx.Text = CntrlUnitLbl1.Text

            End If

        End If

        ' Runs after the PV copies, whether or not any slot matched, so the unit box always ends
        ' up showing "°F" or "°C" for a bare F or C.
        If CntrlUnitLbl1.Text = "F" Then

            CntrlUnitLbl1.Text = Chr(176) & "F"

        End If

        If CntrlUnitLbl1.Text = "C" Then

            CntrlUnitLbl1.Text = Chr(176) & "C"

        End If

    End Sub

    ''' <summary>
    ''' Same as for loop 1, driven by SPLbl2 and CntrlUnitLbl2. It writes the same PVnUnitsTxBx
    ''' boxes, so the last loop validated for a given slot sets that slot's units.
    ''' </summary>
    Private Sub CntrlUnitLbl2_Validated(sender As Object, e As EventArgs) Handles CntrlUnitLbl2.Validated

        If SPLbl2.Text.Contains("is connected" & vbCrLf & "to SP1") Then

            If CntrlUnitLbl2.Text = "F" Or CntrlUnitLbl2.Text = "C" Then

                PV1UnitsTxBx.Text = Chr(176) & CntrlUnitLbl2.Text

            Else

                PV1UnitsTxBx.Text = CntrlUnitLbl2.Text

            End If

        End If

        If SPLbl2.Text.Contains("is connected" & vbCrLf & "to SP2") Then

            If CntrlUnitLbl2.Text = "F" Or CntrlUnitLbl2.Text = "C" Then

                PV2UnitsTxBx.Text = Chr(176) & CntrlUnitLbl2.Text

            Else

                PV2UnitsTxBx.Text = CntrlUnitLbl2.Text

            End If

        End If

        If SPLbl2.Text.Contains("is connected" & vbCrLf & "to SP3") Then

            If CntrlUnitLbl2.Text = "F" Or CntrlUnitLbl2.Text = "C" Then

                PV3UnitsTxBx.Text = Chr(176) & CntrlUnitLbl2.Text

            Else

                PV3UnitsTxBx.Text = CntrlUnitLbl2.Text

            End If

        End If

        If SPLbl2.Text.Contains("is connected" & vbCrLf & "to SP4") Then

            If CntrlUnitLbl2.Text = "F" Or CntrlUnitLbl2.Text = "C" Then

                PV4UnitsTxBx.Text = Chr(176) & CntrlUnitLbl2.Text

            Else

                PV4UnitsTxBx.Text = CntrlUnitLbl2.Text

            End If

        End If

        If CntrlUnitLbl2.Text = "F" Then

            CntrlUnitLbl2.Text = Chr(176) & "F"

        End If

        If CntrlUnitLbl2.Text = "C" Then

            CntrlUnitLbl2.Text = Chr(176) & "C"

        End If

    End Sub

    ''' <summary>
    ''' Same unit copy and degree-sign handling for row 3, keyed on SPLbl3.
    ''' </summary>
    Private Sub CntrlUnitLbl3_Validated(sender As Object, e As EventArgs) Handles CntrlUnitLbl3.Validated

        If SPLbl3.Text.Contains("is connected" & vbCrLf & "to SP1") Then

            If CntrlUnitLbl3.Text = "F" Or CntrlUnitLbl3.Text = "C" Then

                PV1UnitsTxBx.Text = Chr(176) & CntrlUnitLbl3.Text

            Else

                PV1UnitsTxBx.Text = CntrlUnitLbl3.Text

            End If

        End If

        If SPLbl3.Text.Contains("is connected" & vbCrLf & "to SP2") Then

            If CntrlUnitLbl3.Text = "F" Or CntrlUnitLbl3.Text = "C" Then

                PV2UnitsTxBx.Text = Chr(176) & CntrlUnitLbl3.Text

            Else

                PV2UnitsTxBx.Text = CntrlUnitLbl3.Text

            End If

        End If

        If SPLbl3.Text.Contains("is connected" & vbCrLf & "to SP3") Then

            If CntrlUnitLbl3.Text = "F" Or CntrlUnitLbl3.Text = "C" Then

                PV3UnitsTxBx.Text = Chr(176) & CntrlUnitLbl3.Text

            Else

                PV3UnitsTxBx.Text = CntrlUnitLbl3.Text

            End If

        End If

        If SPLbl3.Text.Contains("is connected" & vbCrLf & "to SP4") Then

            If CntrlUnitLbl3.Text = "F" Or CntrlUnitLbl3.Text = "C" Then

                PV4UnitsTxBx.Text = Chr(176) & CntrlUnitLbl3.Text

            Else

                PV4UnitsTxBx.Text = CntrlUnitLbl3.Text

            End If

        End If

        If CntrlUnitLbl3.Text = "F" Then

            CntrlUnitLbl3.Text = Chr(176) & "F"

        End If

        If CntrlUnitLbl3.Text = "C" Then

            CntrlUnitLbl3.Text = Chr(176) & "C"

        End If

    End Sub

    ''' <summary>
    ''' Same unit copy and degree-sign handling for row 4, keyed on SPLbl4.
    ''' </summary>
    Private Sub CntrlUnitLbl4_Validated(sender As Object, e As EventArgs) Handles CntrlUnitLbl4.Validated

        If SPLbl4.Text.Contains("is connected" & vbCrLf & "to SP1") Then

            If CntrlUnitLbl4.Text = "F" Or CntrlUnitLbl4.Text = "C" Then

                PV1UnitsTxBx.Text = Chr(176) & CntrlUnitLbl4.Text

            Else

                PV1UnitsTxBx.Text = CntrlUnitLbl4.Text

            End If

        End If

        If SPLbl4.Text.Contains("is connected" & vbCrLf & "to SP2") Then

            If CntrlUnitLbl4.Text = "F" Or CntrlUnitLbl4.Text = "C" Then

                PV2UnitsTxBx.Text = Chr(176) & CntrlUnitLbl4.Text

            Else

                PV2UnitsTxBx.Text = CntrlUnitLbl4.Text

            End If

        End If

        If SPLbl4.Text.Contains("is connected" & vbCrLf & "to SP3") Then

            If CntrlUnitLbl4.Text = "F" Or CntrlUnitLbl4.Text = "C" Then

                PV3UnitsTxBx.Text = Chr(176) & CntrlUnitLbl4.Text

            Else

                PV3UnitsTxBx.Text = CntrlUnitLbl4.Text

            End If

        End If

        If SPLbl4.Text.Contains("is connected" & vbCrLf & "to SP4") Then

            If CntrlUnitLbl4.Text = "F" Or CntrlUnitLbl4.Text = "C" Then

                PV4UnitsTxBx.Text = Chr(176) & CntrlUnitLbl4.Text

            Else

                PV4UnitsTxBx.Text = CntrlUnitLbl4.Text

            End If

        End If

        If CntrlUnitLbl4.Text = "F" Then

            CntrlUnitLbl4.Text = Chr(176) & "F"

        End If

        If CntrlUnitLbl4.Text = "C" Then

            CntrlUnitLbl4.Text = Chr(176) & "C"

        End If

    End Sub

    ''' <summary>
    ''' Stores loop 1's name as the PV name of each slot that SPLbl1 reports as connected. This runs
    ''' separately from the check handler, which wrote ControlMain's PV title when the link was
    ''' made.
    ''' </summary>
    Private Sub CntrlTxBx1_Validated(sender As Object, e As EventArgs) Handles CntrlTxBx1.Validated

        If SPLbl1.Text.Contains("is connected" & vbCrLf & "to SP1") Then

            SetupInfoTemp.PV1Name = CntrlTxBx1.Text

        End If

        If SPLbl1.Text.Contains("is connected" & vbCrLf & "to SP2") Then

            SetupInfoTemp.PV2Name = CntrlTxBx1.Text

        End If

        If SPLbl1.Text.Contains("is connected" & vbCrLf & "to SP3") Then

            SetupInfoTemp.PV3Name = CntrlTxBx1.Text

        End If

        If SPLbl1.Text.Contains("is connected" & vbCrLf & "to SP4") Then

            SetupInfoTemp.PV4Name = CntrlTxBx1.Text

        End If

    End Sub

    ''' <summary>
    ''' Same name copy for row 2 into SetupInfoTemp. When several rows report the same slot, the row
    ''' validated last sets that PV name.
    ''' </summary>
    Private Sub CntrlTxBx2_Validated(sender As Object, e As EventArgs) Handles CntrlTxBx2.Validated

        If SPLbl2.Text.Contains("is connected" & vbCrLf & "to SP1") Then

            SetupInfoTemp.PV1Name = CntrlTxBx2.Text

        End If

        If SPLbl2.Text.Contains("is connected" & vbCrLf & "to SP2") Then

            SetupInfoTemp.PV2Name = CntrlTxBx2.Text

        End If

        If SPLbl2.Text.Contains("is connected" & vbCrLf & "to SP3") Then

            SetupInfoTemp.PV3Name = CntrlTxBx2.Text

        End If

        If SPLbl2.Text.Contains("is connected" & vbCrLf & "to SP4") Then

            SetupInfoTemp.PV4Name = CntrlTxBx2.Text

        End If

    End Sub

    ''' <summary>
    ''' Same name copy for row 3, keyed on SPLbl3.
    ''' </summary>
    Private Sub CntrlTxBx3_Validated(sender As Object, e As EventArgs) Handles CntrlTxBx3.Validated

        If SPLbl3.Text.Contains("is connected" & vbCrLf & "to SP1") Then

            SetupInfoTemp.PV1Name = CntrlTxBx3.Text

        End If

        If SPLbl3.Text.Contains("is connected" & vbCrLf & "to SP2") Then

            SetupInfoTemp.PV2Name = CntrlTxBx3.Text

        End If

        If SPLbl3.Text.Contains("is connected" & vbCrLf & "to SP3") Then

            SetupInfoTemp.PV3Name = CntrlTxBx3.Text

        End If

        If SPLbl3.Text.Contains("is connected" & vbCrLf & "to SP4") Then

            SetupInfoTemp.PV4Name = CntrlTxBx3.Text

        End If

    End Sub

    ''' <summary>
    ''' Same name copy for row 4, keyed on SPLbl4. A row whose status reads not connected leaves
    ''' SetupInfoTemp unchanged.
    ''' </summary>
    Private Sub CntrlTxBx4_Validated(sender As Object, e As EventArgs) Handles CntrlTxBx4.Validated

        If SPLbl4.Text.Contains("is connected" & vbCrLf & "to SP1") Then

            SetupInfoTemp.PV1Name = CntrlTxBx4.Text

        End If

        If SPLbl4.Text.Contains("is connected" & vbCrLf & "to SP2") Then

            SetupInfoTemp.PV2Name = CntrlTxBx4.Text

        End If

        If SPLbl4.Text.Contains("is connected" & vbCrLf & "to SP3") Then

            SetupInfoTemp.PV3Name = CntrlTxBx4.Text

        End If

        If SPLbl4.Text.Contains("is connected" & vbCrLf & "to SP4") Then

            SetupInfoTemp.PV4Name = CntrlTxBx4.Text

        End If

    End Sub

End Class
