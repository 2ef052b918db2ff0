Imports System.IO.Ports
Imports Interop.MBAXPLib

Partial Public Class PidSets
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the ten text boxes of the cascade tuning dialog from one of five stored parameter sets
    ''' whenever the operator changes the set chosen in PidSetCmBx3. Each set is a pair of arrays,
    ''' PidSet3An for the A loop and PidSet3Bn for the B loop, with the same element layout.
    ''' Proportional band, deadband and hysteresis are divided by ControlMain.F4Divisor1 and
    ''' formatted with ControlMain.DecString1. Integral and derivative are divided by 100 and shown
    ''' to two decimals. ControlMain.PIDUnits, read on every change, decides which pair of elements
    ''' supplies them.
    ''' </summary>
    Private Sub CascadeCmBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PidSetCmBx3.SelectedIndexChanged
        ' Combo index n selects the arrays with suffix n+1, so index 0 reads PidSet3A1 and
        ' PidSet3B1. A SelectedIndex of -1 (no selection) or anything above 4 matches no case, and
        ' the boxes keep whatever text they already had.
        Select Case PidSetCmBx3.SelectedIndex
            Case 0
                ' Element 0 is the proportional band. It shares its scaling with deadband and
                ' hysteresis: with a divisor of 10, a stored 250 shows as 25 with as many decimals
                ' as DecString1 asks for.
                PB3ATxBx.Text = (ControlMain.PidSet3A1(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                ' Only a PIDUnits of exactly 1 takes this branch. Every other value, including 0,
                ' falls to the Else and reads elements 2 and 4.
                If ControlMain.PIDUnits = 1 Then
                    ' The element becomes text first, and VB then converts that text back to a
                    ' number for the division by 100. A stored 1234 shows as "12.34", and a stored
                    ' 5 as "0.05".
                    Int3ATxBx.Text = (ControlMain.PidSet3A1(1).ToString / 100).ToString("F2")
                    ' In the units-1 layout the derivative sits at element 3, so elements 1 and 3
                    ' form one pair and 2 and 4 the other.
                    Der3ATxBx.Text = (ControlMain.PidSet3A1(3).ToString / 100).ToString("F2")
                Else
                    ' In the other unit layout, element 2 holds the integral, under the same
                    ' divide-by-100 and two-decimal formatting.
                    Int3ATxBx.Text = (ControlMain.PidSet3A1(2).ToString / 100).ToString("F2")
                    ' Element 4 holds the derivative in the other unit layout, so every array
                    ' needs at least five elements for either branch to work.
                    Der3ATxBx.Text = (ControlMain.PidSet3A1(4).ToString / 100).ToString("F2")
                End If
                ' Element 5 is the deadband, under the same divisor and format string as the
                ' proportional band.
                DB3ATxBx.Text = (ControlMain.PidSet3A1(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                ' Element 6 is the hysteresis, the highest index used, so each set array must hold
                ' at least seven elements or this line throws.
                His3ATxBx.Text = (ControlMain.PidSet3A1(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                ' The B loop repeats the A loop's layout and scaling exactly, reading the matching
                ' PidSet3Bn array for the same set.
                PB3BTxBx.Text = (ControlMain.PidSet3B1(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                ' The units test is repeated rather than shared with the A loop's, so both loops
                ' always use the same pair of elements for a given PIDUnits.
                If ControlMain.PIDUnits = 1 Then
                    Int3BTxBx.Text = (ControlMain.PidSet3B1(1).ToString / 100).ToString("F2")
                    Der3BTxBx.Text = (ControlMain.PidSet3B1(3).ToString / 100).ToString("F2")
                Else
                    Int3BTxBx.Text = (ControlMain.PidSet3B1(2).ToString / 100).ToString("F2")
                    Der3BTxBx.Text = (ControlMain.PidSet3B1(4).ToString / 100).ToString("F2")
                End If
                DB3BTxBx.Text = (ControlMain.PidSet3B1(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                His3BTxBx.Text = (ControlMain.PidSet3B1(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
            ' The second combo entry reads PidSet3A2 and PidSet3B2. The combo items must stay in
            ' suffix order, or the dialog shows a different set from the one picked.
            Case 1
                PB3ATxBx.Text = (ControlMain.PidSet3A2(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                If ControlMain.PIDUnits = 1 Then
                    Int3ATxBx.Text = (ControlMain.PidSet3A2(1).ToString / 100).ToString("F2")
                    Der3ATxBx.Text = (ControlMain.PidSet3A2(3).ToString / 100).ToString("F2")
                Else
                    Int3ATxBx.Text = (ControlMain.PidSet3A2(2).ToString / 100).ToString("F2")
                    Der3ATxBx.Text = (ControlMain.PidSet3A2(4).ToString / 100).ToString("F2")
                End If
                DB3ATxBx.Text = (ControlMain.PidSet3A2(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                His3ATxBx.Text = (ControlMain.PidSet3A2(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                PB3BTxBx.Text = (ControlMain.PidSet3B2(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                If ControlMain.PIDUnits = 1 Then
                    Int3BTxBx.Text = (ControlMain.PidSet3B2(1).ToString / 100).ToString("F2")
                    Der3BTxBx.Text = (ControlMain.PidSet3B2(3).ToString / 100).ToString("F2")
                Else
                    Int3BTxBx.Text = (ControlMain.PidSet3B2(2).ToString / 100).ToString("F2")
                    Der3BTxBx.Text = (ControlMain.PidSet3B2(4).ToString / 100).ToString("F2")
                End If
                DB3BTxBx.Text = (ControlMain.PidSet3B2(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                His3BTxBx.Text = (ControlMain.PidSet3B2(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
            ' The third entry maps to the arrays with suffix 3 and fills the same ten boxes.
            Case 2
                PB3ATxBx.Text = (ControlMain.PidSet3A3(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                If ControlMain.PIDUnits = 1 Then
                    Int3ATxBx.Text = (ControlMain.PidSet3A3(1).ToString / 100).ToString("F2")
                    Der3ATxBx.Text = (ControlMain.PidSet3A3(3).ToString / 100).ToString("F2")
                Else
                    Int3ATxBx.Text = (ControlMain.PidSet3A3(2).ToString / 100).ToString("F2")
                    Der3ATxBx.Text = (ControlMain.PidSet3A3(4).ToString / 100).ToString("F2")
                End If
                DB3ATxBx.Text = (ControlMain.PidSet3A3(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                His3ATxBx.Text = (ControlMain.PidSet3A3(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                PB3BTxBx.Text = (ControlMain.PidSet3B3(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                If ControlMain.PIDUnits = 1 Then
                    Int3BTxBx.Text = (ControlMain.PidSet3B3(1).ToString / 100).ToString("F2")
                    Der3BTxBx.Text = (ControlMain.PidSet3B3(3).ToString / 100).ToString("F2")
                Else
                    Int3BTxBx.Text = (ControlMain.PidSet3B3(2).ToString / 100).ToString("F2")
                    Der3BTxBx.Text = (ControlMain.PidSet3B3(4).ToString / 100).ToString("F2")
                End If
                DB3BTxBx.Text = (ControlMain.PidSet3B3(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                His3BTxBx.Text = (ControlMain.PidSet3B3(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
            ' The fourth entry maps to the arrays with suffix 4.
            Case 3
                PB3ATxBx.Text = (ControlMain.PidSet3A4(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                If ControlMain.PIDUnits = 1 Then
                    Int3ATxBx.Text = (ControlMain.PidSet3A4(1).ToString / 100).ToString("F2")
                    Der3ATxBx.Text = (ControlMain.PidSet3A4(3).ToString / 100).ToString("F2")
                Else
                    Int3ATxBx.Text = (ControlMain.PidSet3A4(2).ToString / 100).ToString("F2")
                    Der3ATxBx.Text = (ControlMain.PidSet3A4(4).ToString / 100).ToString("F2")
                End If
                DB3ATxBx.Text = (ControlMain.PidSet3A4(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                His3ATxBx.Text = (ControlMain.PidSet3A4(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                PB3BTxBx.Text = (ControlMain.PidSet3B4(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                If ControlMain.PIDUnits = 1 Then
                    Int3BTxBx.Text = (ControlMain.PidSet3B4(1).ToString / 100).ToString("F2")
                    Der3BTxBx.Text = (ControlMain.PidSet3B4(3).ToString / 100).ToString("F2")
                Else
                    Int3BTxBx.Text = (ControlMain.PidSet3B4(2).ToString / 100).ToString("F2")
                    Der3BTxBx.Text = (ControlMain.PidSet3B4(4).ToString / 100).ToString("F2")
                End If
                DB3BTxBx.Text = (ControlMain.PidSet3B4(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                His3BTxBx.Text = (ControlMain.PidSet3B4(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
            ' The last case maps index 4 to the arrays with suffix 5. A sixth combo entry would
            ' need both a new case and its own pair of arrays.
            Case 4
                PB3ATxBx.Text = (ControlMain.PidSet3A5(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                If ControlMain.PIDUnits = 1 Then
                    Int3ATxBx.Text = (ControlMain.PidSet3A5(1).ToString / 100).ToString("F2")
                    Der3ATxBx.Text = (ControlMain.PidSet3A5(3).ToString / 100).ToString("F2")
                Else
                    Int3ATxBx.Text = (ControlMain.PidSet3A5(2).ToString / 100).ToString("F2")
                    Der3ATxBx.Text = (ControlMain.PidSet3A5(4).ToString / 100).ToString("F2")
                End If
                DB3ATxBx.Text = (ControlMain.PidSet3A5(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                His3ATxBx.Text = (ControlMain.PidSet3A5(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                PB3BTxBx.Text = (ControlMain.PidSet3B5(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                If ControlMain.PIDUnits = 1 Then
                    Int3BTxBx.Text = (ControlMain.PidSet3B5(1).ToString / 100).ToString("F2")
                    Der3BTxBx.Text = (ControlMain.PidSet3B5(3).ToString / 100).ToString("F2")
                Else
                    Int3BTxBx.Text = (ControlMain.PidSet3B5(2).ToString / 100).ToString("F2")
                    Der3BTxBx.Text = (ControlMain.PidSet3B5(4).ToString / 100).ToString("F2")
                End If
                DB3BTxBx.Text = (ControlMain.PidSet3B5(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)
                ' Once this line runs, all ten boxes hold set 5's values. None of the cases reads
                ' the boxes back, so editing them here leaves the stored arrays unchanged.
                His3BTxBx.Text = (ControlMain.PidSet3B5(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)

        End Select
    End Sub
End Class
