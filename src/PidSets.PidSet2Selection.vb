Partial Public Class PidSets
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the tuning values for station 2 each time the operator changes the selection in
    ''' PidSetCmBx2, reading from shared arrays on ControlMain without writing back to them. The
    ''' selected index picks a pair of seven-element arrays, PidSet2An for loop A and PidSet2Bn for
    ''' loop B, where n is one more than the index. Elements 0, 5 and 6 are divided by F4Divisor2
    ''' and formatted with DecString2, while elements 1 to 4 hold two integral and derivative pairs
    ''' chosen by ControlMain.PIDUnits. All of these values are read at the moment the selection
    ''' changes.
    ''' </summary>
    Private Sub PidSetCmBx2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PidSetCmBx2.SelectedIndexChanged

        ' Only indexes 0 to 4 have a case; any other index, such as -1 when the selection is
        ' cleared, matches nothing and leaves all twelve boxes showing what they held before.
        Select Case PidSetCmBx2.SelectedIndex

            ' Every case repeats the same seven reads for loop A and then for loop B, differing
            ' only in which pair of arrays it uses, so a change to the element mapping must be
            ' made in all five cases.
            Case 0 ' Pid Set 1, Station 2
                ' Visual Basic's / operator gives a floating result even for whole-number
                ' operands, so the fraction is kept; a raw 250 with a divisor of 10 gives 25,
                ' which a DecString2 of "F1" would show as 25.0.
                PB2ATxBx.Text = (ControlMain.PidSet2A1(0) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)
                ' Only a units value of exactly 1 takes elements 1 and 3; every other value,
                ' including 0, falls to the Else branch and reads elements 2 and 4, so each array
                ' holds both forms side by side.
                If ControlMain.PIDUnits = 1 Then
                    ' The element is turned into text, and Visual Basic converts that text back to
                    ' a number for the division by 100; a raw 1234 becomes 12.34, and "F2" always
                    ' prints two decimals, so 5 shows as 0.05.
                    Int2ATxBx.Text = (ControlMain.PidSet2A1(1).ToString / 100.0).ToString("F2")
                    Der2ATxBx.Text = (ControlMain.PidSet2A1(3).ToString / 100.0).ToString("F2")
                Else
                    ' These elements are scaled by a fixed 100 rather than by F4Divisor2, so
                    ' changing the station divisor never alters the integral or derivative
                    ' display.
                    Int2ATxBx.Text = (ControlMain.PidSet2A1(2).ToString / 100.0).ToString("F2")
                    Der2ATxBx.Text = (ControlMain.PidSet2A1(4).ToString / 100.0).ToString("F2")
                End If
                ' Dead band and hysteresis use the same divisor and format string as the band, so
                ' all three always show the same number of decimals.
                DB2ATxBx.Text = (ControlMain.PidSet2A1(5) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)
                His2ATxBx.Text = (ControlMain.PidSet2A1(6) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)

                ' Loop B reads the identical layout from its own array, so the A and B boxes can
                ' differ only through their stored values, never through scaling or the choice of
                ' units.
                PB2BTxBx.Text = (ControlMain.PidSet2B1(0) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)
                If ControlMain.PIDUnits = 1 Then
                    Int2BTxBx.Text = (ControlMain.PidSet2B1(1).ToString / 100.0).ToString("F2")
                    Der2BTxBx.Text = (ControlMain.PidSet2B1(3).ToString / 100.0).ToString("F2")
                Else
                    Int2BTxBx.Text = (ControlMain.PidSet2B1(2).ToString / 100.0).ToString("F2")
                    Der2BTxBx.Text = (ControlMain.PidSet2B1(4).ToString / 100.0).ToString("F2")
                End If
                DB2BTxBx.Text = (ControlMain.PidSet2B1(5) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)
                His2BTxBx.Text = (ControlMain.PidSet2B1(6) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)

            ' The second pair of arrays is chosen purely by position in the list, so each list
            ' entry must stay in step with its array pair.
            Case 1 ' Pid Set 2, Station 2
                PB2ATxBx.Text = (ControlMain.PidSet2A2(0) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)
                If ControlMain.PIDUnits = 1 Then
                    Int2ATxBx.Text = (ControlMain.PidSet2A2(1).ToString / 100.0).ToString("F2")
                    Der2ATxBx.Text = (ControlMain.PidSet2A2(3).ToString / 100.0).ToString("F2")
                Else
                    Int2ATxBx.Text = (ControlMain.PidSet2A2(2).ToString / 100.0).ToString("F2")
                    Der2ATxBx.Text = (ControlMain.PidSet2A2(4).ToString / 100.0).ToString("F2")
                End If
                DB2ATxBx.Text = (ControlMain.PidSet2A2(5) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)
                His2ATxBx.Text = (ControlMain.PidSet2A2(6) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)

                PB2BTxBx.Text = (ControlMain.PidSet2B2(0) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)
                If ControlMain.PIDUnits = 1 Then
                    Int2BTxBx.Text = (ControlMain.PidSet2B2(1).ToString / 100.0).ToString("F2")
                    Der2BTxBx.Text = (ControlMain.PidSet2B2(3).ToString / 100.0).ToString("F2")
                Else
                    Int2BTxBx.Text = (ControlMain.PidSet2B2(2).ToString / 100.0).ToString("F2")
                    Der2BTxBx.Text = (ControlMain.PidSet2B2(4).ToString / 100.0).ToString("F2")
                End If
                DB2BTxBx.Text = (ControlMain.PidSet2B2(5) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)
                His2BTxBx.Text = (ControlMain.PidSet2B2(6) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)

            ' Same layout as the cases above, reading the third pair of arrays.
            Case 2 ' Pid Set 3, Station 2
                PB2ATxBx.Text = (ControlMain.PidSet2A3(0) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)
                If ControlMain.PIDUnits = 1 Then
                    Int2ATxBx.Text = (ControlMain.PidSet2A3(1).ToString / 100.0).ToString("F2")
                    Der2ATxBx.Text = (ControlMain.PidSet2A3(3).ToString / 100.0).ToString("F2")
                Else
                    Int2ATxBx.Text = (ControlMain.PidSet2A3(2).ToString / 100.0).ToString("F2")
                    Der2ATxBx.Text = (ControlMain.PidSet2A3(4).ToString / 100.0).ToString("F2")
                End If
                DB2ATxBx.Text = (ControlMain.PidSet2A3(5) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)
                His2ATxBx.Text = (ControlMain.PidSet2A3(6) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)

                PB2BTxBx.Text = (ControlMain.PidSet2B3(0) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)
                If ControlMain.PIDUnits = 1 Then
                    Int2BTxBx.Text = (ControlMain.PidSet2B3(1).ToString / 100.0).ToString("F2")
                    Der2BTxBx.Text = (ControlMain.PidSet2B3(3).ToString / 100.0).ToString("F2")
                Else
                    Int2BTxBx.Text = (ControlMain.PidSet2B3(2).ToString / 100.0).ToString("F2")
                    Der2BTxBx.Text = (ControlMain.PidSet2B3(4).ToString / 100.0).ToString("F2")
                End If
                DB2BTxBx.Text = (ControlMain.PidSet2B3(5) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)
                His2BTxBx.Text = (ControlMain.PidSet2B3(6) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)

            ' Same layout again, reading the fourth pair of arrays.
            Case 3 ' Pid Set 4, Station 2
                PB2ATxBx.Text = (ControlMain.PidSet2A4(0) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)
                If ControlMain.PIDUnits = 1 Then
                    Int2ATxBx.Text = (ControlMain.PidSet2A4(1).ToString / 100.0).ToString("F2")
                    Der2ATxBx.Text = (ControlMain.PidSet2A4(3).ToString / 100.0).ToString("F2")
                Else
                    Int2ATxBx.Text = (ControlMain.PidSet2A4(2).ToString / 100.0).ToString("F2")
                    Der2ATxBx.Text = (ControlMain.PidSet2A4(4).ToString / 100.0).ToString("F2")
                End If
                DB2ATxBx.Text = (ControlMain.PidSet2A4(5) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)
                His2ATxBx.Text = (ControlMain.PidSet2A4(6) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)

                PB2BTxBx.Text = (ControlMain.PidSet2B4(0) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)
                If ControlMain.PIDUnits = 1 Then
                    Int2BTxBx.Text = (ControlMain.PidSet2B4(1).ToString / 100.0).ToString("F2")
                    Der2BTxBx.Text = (ControlMain.PidSet2B4(3).ToString / 100.0).ToString("F2")
                Else
                    Int2BTxBx.Text = (ControlMain.PidSet2B4(2).ToString / 100.0).ToString("F2")
                    Der2BTxBx.Text = (ControlMain.PidSet2B4(4).ToString / 100.0).ToString("F2")
                End If
                DB2BTxBx.Text = (ControlMain.PidSet2B4(5) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)
                His2BTxBx.Text = (ControlMain.PidSet2B4(6) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)

            ' Last handled index, reading the fifth pair; there is no Case Else.
            Case 4 ' Pid Set 5, Station 2
                PB2ATxBx.Text = (ControlMain.PidSet2A5(0) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)
                If ControlMain.PIDUnits = 1 Then
                    Int2ATxBx.Text = (ControlMain.PidSet2A5(1).ToString / 100.0).ToString("F2")
                    Der2ATxBx.Text = (ControlMain.PidSet2A5(3).ToString / 100.0).ToString("F2")
                Else
                    Int2ATxBx.Text = (ControlMain.PidSet2A5(2).ToString / 100.0).ToString("F2")
                    Der2ATxBx.Text = (ControlMain.PidSet2A5(4).ToString / 100.0).ToString("F2")
                End If
                DB2ATxBx.Text = (ControlMain.PidSet2A5(5) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)
                His2ATxBx.Text = (ControlMain.PidSet2A5(6) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)

                PB2BTxBx.Text = (ControlMain.PidSet2B5(0) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)
                If ControlMain.PIDUnits = 1 Then
                    Int2BTxBx.Text = (ControlMain.PidSet2B5(1).ToString / 100.0).ToString("F2")
                    Der2BTxBx.Text = (ControlMain.PidSet2B5(3).ToString / 100.0).ToString("F2")
                Else
                    Int2BTxBx.Text = (ControlMain.PidSet2B5(2).ToString / 100.0).ToString("F2")
                    Der2BTxBx.Text = (ControlMain.PidSet2B5(4).ToString / 100.0).ToString("F2")
                End If
                DB2BTxBx.Text = (ControlMain.PidSet2B5(5) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)
                ' This is the final write. Nothing after the Select checks or refreshes the boxes,
                ' so the display shows exactly the values read here.
                His2BTxBx.Text = (ControlMain.PidSet2B5(6) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)

        End Select

    End Sub

End Class
