Imports System.Deployment.Application
Imports System.Math
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Microsoft.Win32

Partial Public Class PidSets
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the channel A and channel B tuning text boxes whenever the user picks a parameter set
    ''' in the combo box, reading that set's seven-element arrays from shared state on ControlMain.
    ''' Combo index 0 to 4 selects the array pair PidSet1A1/PidSet1B1 through PidSet1A5/PidSet1B5.
    ''' Elements 0, 5 and 6 are divided by ControlMain.F4Divisor1 and formatted with
    ''' ControlMain.DecString1. Integral and derivative are stored in hundredths and shown with two
    ''' decimals. ControlMain.PIDUnits decides which two elements supply them. The handler only
    ''' reads ControlMain and writes nothing back, so the arrays must already be filled when the
    ''' selection changes.
    ''' </summary>
    Private Sub PidSetCmBx1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PidSetCmBx1.SelectedIndexChanged
        ' The index is -1 when the combo box has no selection. That case, and any index above 4,
        ' matches no branch below, so the text boxes keep whatever they showed before.

        ' Each Case repeats the same fourteen assignments, and only the array pair changes. A
        ' change to scaling or formatting has to be made in all five branches, or the sets will
        ' display inconsistently.
        Select Case PidSetCmBx1.SelectedIndex
            Case 0
                ' Element 0 is the proportional band, and the stored value is scaled down by
                ' F4Divisor1. For example, if F4Divisor1 were 10 and DecString1 were "F1", a
                ' stored 125 would display as 12.5.
                PB1ATxBx.Text = (ControlMain.PidSet1A1(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                ' PIDUnits is compared only against 1. Any other value, including 0 or an
                ' unexpected code, falls to the Else branch and reads elements 2 and 4 instead of
                ' 1 and 3.
                If ControlMain.PIDUnits = 1 Then
                    ' The element is turned into a string and then divided by 100, which converts
                    ' it back to a number. A stored 1250 therefore shows as 12.50, and a stored 5
                    ' shows as 0.05.
                    Int1ATxBx.Text = (ControlMain.PidSet1A1(1).ToString / 100).ToString("F2")
                    Der1ATxBx.Text = (ControlMain.PidSet1A1(3).ToString / 100).ToString("F2")
                Else
                    ' Both time-unit variants are kept side by side in the array. This branch only
                    ' chooses which pair to show, and no conversion between units happens here.
                    Int1ATxBx.Text = (ControlMain.PidSet1A1(2).ToString / 100).ToString("F2")
                    Der1ATxBx.Text = (ControlMain.PidSet1A1(4).ToString / 100).ToString("F2")
                End If
                ' Dead band (element 5) and hysteresis (element 6) use the same divisor and format
                ' string as the proportional band, so all three appear with matching precision.
                DB1ATxBx.Text = (ControlMain.PidSet1A1(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                His1ATxBx.Text = (ControlMain.PidSet1A1(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)

                ' Channel B reads the parallel B array of the same set, with identical indices and
                ' scaling, so the two columns of boxes line up field for field.
                PB1BTxBx.Text = (ControlMain.PidSet1B1(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                If ControlMain.PIDUnits = 1 Then
                    Int1BTxBx.Text = (ControlMain.PidSet1B1(1).ToString / 100).ToString("F2")
                    Der1BTxBx.Text = (ControlMain.PidSet1B1(3).ToString / 100).ToString("F2")
                Else
                    Int1BTxBx.Text = (ControlMain.PidSet1B1(2).ToString / 100).ToString("F2")
                    Der1BTxBx.Text = (ControlMain.PidSet1B1(4).ToString / 100).ToString("F2")
                End If
                DB1BTxBx.Text = (ControlMain.PidSet1B1(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                His1BTxBx.Text = (ControlMain.PidSet1B1(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)

            ' Index 1 selects the second set. Each set's A and B arrays are separate named fields
            ' rather than one indexed collection, which is why every set needs its own branch.
            Case 1
                PB1ATxBx.Text = (ControlMain.PidSet1A2(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                If ControlMain.PIDUnits = 1 Then
                    Int1ATxBx.Text = (ControlMain.PidSet1A2(1).ToString / 100).ToString("F2")
                    Der1ATxBx.Text = (ControlMain.PidSet1A2(3).ToString / 100).ToString("F2")
                Else
                    Int1ATxBx.Text = (ControlMain.PidSet1A2(2).ToString / 100).ToString("F2")
                    Der1ATxBx.Text = (ControlMain.PidSet1A2(4).ToString / 100).ToString("F2")
                End If
                DB1ATxBx.Text = (ControlMain.PidSet1A2(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                His1ATxBx.Text = (ControlMain.PidSet1A2(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)

                ' As in every branch, B is filled after A, but neither depends on the other.
                PB1BTxBx.Text = (ControlMain.PidSet1B2(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                If ControlMain.PIDUnits = 1 Then
                    Int1BTxBx.Text = (ControlMain.PidSet1B2(1).ToString / 100).ToString("F2")
                    Der1BTxBx.Text = (ControlMain.PidSet1B2(3).ToString / 100).ToString("F2")
                Else
                    Int1BTxBx.Text = (ControlMain.PidSet1B2(2).ToString / 100).ToString("F2")
                    Der1BTxBx.Text = (ControlMain.PidSet1B2(4).ToString / 100).ToString("F2")
                End If
                DB1BTxBx.Text = (ControlMain.PidSet1B2(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                His1BTxBx.Text = (ControlMain.PidSet1B2(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)

            ' Index 2 selects the third set. The PIDUnits test is evaluated again for each
            ' channel, so A and B always use the same unit choice within one call.
            Case 2
                PB1ATxBx.Text = (ControlMain.PidSet1A3(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                If ControlMain.PIDUnits = 1 Then
                    Int1ATxBx.Text = (ControlMain.PidSet1A3(1).ToString / 100).ToString("F2")
                    Der1ATxBx.Text = (ControlMain.PidSet1A3(3).ToString / 100).ToString("F2")
                Else
                    Int1ATxBx.Text = (ControlMain.PidSet1A3(2).ToString / 100).ToString("F2")
                    Der1ATxBx.Text = (ControlMain.PidSet1A3(4).ToString / 100).ToString("F2")
                End If
                DB1ATxBx.Text = (ControlMain.PidSet1A3(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                His1ATxBx.Text = (ControlMain.PidSet1A3(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)

                PB1BTxBx.Text = (ControlMain.PidSet1B3(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                If ControlMain.PIDUnits = 1 Then
                    Int1BTxBx.Text = (ControlMain.PidSet1B3(1).ToString / 100).ToString("F2")
                    Der1BTxBx.Text = (ControlMain.PidSet1B3(3).ToString / 100).ToString("F2")
                Else
                    Int1BTxBx.Text = (ControlMain.PidSet1B3(2).ToString / 100).ToString("F2")
                    Der1BTxBx.Text = (ControlMain.PidSet1B3(4).ToString / 100).ToString("F2")
                End If
                DB1BTxBx.Text = (ControlMain.PidSet1B3(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                His1BTxBx.Text = (ControlMain.PidSet1B3(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)

            ' Index 3 selects the fourth set, with the same element layout: 0 band, 1 to 4
            ' integral and derivative variants, 5 dead band, 6 hysteresis.
            Case 3
                PB1ATxBx.Text = (ControlMain.PidSet1A4(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                If ControlMain.PIDUnits = 1 Then
                    Int1ATxBx.Text = (ControlMain.PidSet1A4(1).ToString / 100).ToString("F2")
                    Der1ATxBx.Text = (ControlMain.PidSet1A4(3).ToString / 100).ToString("F2")
                Else
                    Int1ATxBx.Text = (ControlMain.PidSet1A4(2).ToString / 100).ToString("F2")
                    Der1ATxBx.Text = (ControlMain.PidSet1A4(4).ToString / 100).ToString("F2")
                End If
                DB1ATxBx.Text = (ControlMain.PidSet1A4(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                His1ATxBx.Text = (ControlMain.PidSet1A4(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)

                PB1BTxBx.Text = (ControlMain.PidSet1B4(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                If ControlMain.PIDUnits = 1 Then
                    Int1BTxBx.Text = (ControlMain.PidSet1B4(1).ToString / 100).ToString("F2")
                    Der1BTxBx.Text = (ControlMain.PidSet1B4(3).ToString / 100).ToString("F2")
                Else
                    Int1BTxBx.Text = (ControlMain.PidSet1B4(2).ToString / 100).ToString("F2")
                    Der1BTxBx.Text = (ControlMain.PidSet1B4(4).ToString / 100).ToString("F2")
                End If
                DB1BTxBx.Text = (ControlMain.PidSet1B4(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                His1BTxBx.Text = (ControlMain.PidSet1B4(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)

            ' Index 4 is the last set handled. Adding a sixth entry to the combo box needs a new
            ' Case here, or selecting it will leave the previous set's values on screen.
            Case 4
                PB1ATxBx.Text = (ControlMain.PidSet1A5(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                If ControlMain.PIDUnits = 1 Then
                    Int1ATxBx.Text = (ControlMain.PidSet1A5(1).ToString / 100).ToString("F2")
                    Der1ATxBx.Text = (ControlMain.PidSet1A5(3).ToString / 100).ToString("F2")
                Else
                    Int1ATxBx.Text = (ControlMain.PidSet1A5(2).ToString / 100).ToString("F2")
                    Der1ATxBx.Text = (ControlMain.PidSet1A5(4).ToString / 100).ToString("F2")
                End If
                DB1ATxBx.Text = (ControlMain.PidSet1A5(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                His1ATxBx.Text = (ControlMain.PidSet1A5(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)

                ' This is the final block of the last branch. The B5 array must hold at least
                ' seven elements, like every other array read here, or indexing element 6 fails.
                PB1BTxBx.Text = (ControlMain.PidSet1B5(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                If ControlMain.PIDUnits = 1 Then
                    Int1BTxBx.Text = (ControlMain.PidSet1B5(1).ToString / 100).ToString("F2")
                    Der1BTxBx.Text = (ControlMain.PidSet1B5(3).ToString / 100).ToString("F2")
                Else
                    Int1BTxBx.Text = (ControlMain.PidSet1B5(2).ToString / 100).ToString("F2")
                    Der1BTxBx.Text = (ControlMain.PidSet1B5(4).ToString / 100).ToString("F2")
                End If
                DB1BTxBx.Text = (ControlMain.PidSet1B5(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                His1BTxBx.Text = (ControlMain.PidSet1B5(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)

        End Select

    End Sub

End Class
