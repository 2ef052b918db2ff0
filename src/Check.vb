''' <summary>
''' Decides whether the chart's right-axis auto-scale label may stay visible by checking the main
''' form's reading labels, the setup's pen enable flags and axis selections, and the loops' control
''' modes. The single shared method starts with a False flag. It raises the flag when any of these
''' holds: a shown reading has an enabled pen set to axis selection 1; a shown setpoint reading has
''' axis selection 1; an enabled pen from 9 to 16 sits beside a shown zone reading; or a loop reads
''' "Manual". F4ChannelNumber, or WELVIMEXConfig when that is zero, chooses which readings pair with
''' which pens. The label is hidden only when nothing raised the flag, and this code never sets it
''' visible.
''' </summary>
Public Class Check

    ''' <summary>
    ''' Reads both arguments and writes only RAutoScaleLbl.Visible on ControlMain. SetupInfoTemp is
    ''' left unchanged. Neither argument is checked for Nothing, so a Nothing argument raises inside
    ''' the Try and the label keeps its current state.
    ''' </summary>
    Public Shared Sub RightAxis(SetupInfoTemp As SetupInfo, ControlMain As Main1)
        ' Any exception from a read below is caught and dropped. A check that fails part way
        ' therefore leaves the label exactly as it was, rather than hiding it.
        Try
            ' The flag only ever moves from False to True below. The order of the checks never
            ' changes the result, and a later check cannot undo an earlier match.
            Dim RAuto As Boolean = False
            ' A nonzero channel number takes a fixed four-zone layout, where zone reading n pairs
            ' with pen n and axis selection n. Zero hands the pairing to the WELVIMEXConfig code in the
            ' Select below.
            If Not SetupInfoTemp.F4ChannelNumber = 0 Then
                ' And on two Booleans is a logical And that evaluates both sides, so the pen flag
                ' is read even when the zone label is hidden. The pen counts only when both sides
                ' are True.
                If (ControlMain.ZoneValue1.Visible And SetupInfoTemp.PenCkBx1 = True) = True Then
                    ' Axis selection 1 is the only value that counts toward keeping the label. Any
                    ' other value, including 0, leaves the flag alone.
                    If SetupInfoTemp.AxisSelect1 = 1 Then
                        RAuto = True
                    End If
                End If
                If (ControlMain.ZoneValue2.Visible And SetupInfoTemp.PenCkBx2 = True) = True Then
                    If SetupInfoTemp.AxisSelect2 = 1 Then
                        RAuto = True
                    End If
                End If
                If (ControlMain.ZoneValue3.Visible And SetupInfoTemp.PenCkBx3 = True) = True Then
                    If SetupInfoTemp.AxisSelect3 = 1 Then
                        RAuto = True
                    End If
                End If
                ' Zone 4 on pen 4 is the last pair read in this branch. Pens 5 and 6 never count
                ' while the channel number is nonzero.
                If (ControlMain.ZoneValue4.Visible And SetupInfoTemp.PenCkBx4 = True) = True Then
                    If SetupInfoTemp.AxisSelect4 = 1 Then
                        RAuto = True
                    End If
                End If
            Else
                ' WELVIMEXConfig is compared as a string, so the cases match the single characters "1"
                ' to "4", "6" to "9" and "A" to "C". Any value not listed checks no zone or
                ' cascade pen in this block, and the decision falls to the checks after End
                ' Select.
                Select Case SetupInfoTemp.WELVIMEXConfig
                    ' Cases "1" to "4" are plain layouts with that many zone readings, each zone n
                    ' on pen n and axis selection n.
                    Case "1"
                        If (ControlMain.ZoneValue1.Visible And SetupInfoTemp.PenCkBx1 = True) = True Then
                            If SetupInfoTemp.AxisSelect1 = 1 Then
                                RAuto = True
                            End If
                        End If
                    Case "2"
                        If (ControlMain.ZoneValue1.Visible And SetupInfoTemp.PenCkBx1 = True) = True Then
                            If SetupInfoTemp.AxisSelect1 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.ZoneValue2.Visible And SetupInfoTemp.PenCkBx2 = True) = True Then
                            If SetupInfoTemp.AxisSelect2 = 1 Then
                                RAuto = True
                            End If
                        End If
                    Case "3"
                        If (ControlMain.ZoneValue1.Visible And SetupInfoTemp.PenCkBx1 = True) = True Then
                            If SetupInfoTemp.AxisSelect1 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.ZoneValue2.Visible And SetupInfoTemp.PenCkBx2 = True) = True Then
                            If SetupInfoTemp.AxisSelect2 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.ZoneValue3.Visible And SetupInfoTemp.PenCkBx3 = True) = True Then
                            If SetupInfoTemp.AxisSelect3 = 1 Then
                                RAuto = True
                            End If
                        End If
                    ' Runs the same four checks as the nonzero-channel branch, so configuration
                    ' "4" and a nonzero channel number give the same result for pens 1 to 4.
                    Case "4"
                        If (ControlMain.ZoneValue1.Visible And SetupInfoTemp.PenCkBx1 = True) = True Then
                            If SetupInfoTemp.AxisSelect1 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.ZoneValue2.Visible And SetupInfoTemp.PenCkBx2 = True) = True Then
                            If SetupInfoTemp.AxisSelect2 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.ZoneValue3.Visible And SetupInfoTemp.PenCkBx3 = True) = True Then
                            If SetupInfoTemp.AxisSelect3 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.ZoneValue4.Visible And SetupInfoTemp.PenCkBx4 = True) = True Then
                            If SetupInfoTemp.AxisSelect4 = 1 Then
                                RAuto = True
                            End If
                        End If

                    ' From "6" on, a cascade inner reading sits directly after its zone and takes
                    ' the next pen number, which pushes every later zone up one pen. In "6", zone
                    ' 1 uses pen 1 and the inner reading uses pen 2.
                    Case "6"
                        If (ControlMain.ZoneValue1.Visible And SetupInfoTemp.PenCkBx1 = True) = True Then
                            If SetupInfoTemp.AxisSelect1 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.CascadeInnerValueLbl1.Visible And SetupInfoTemp.PenCkBx2 = True) = True Then
                            If SetupInfoTemp.AxisSelect2 = 1 Then
                                RAuto = True
                            End If
                        End If
                    ' Layout "7" adds zone 2 on pen 3, because pen 2 is already taken by the
                    ' cascade inner reading.
                    Case "7"
                        If (ControlMain.ZoneValue1.Visible And SetupInfoTemp.PenCkBx1 = True) = True Then
                            If SetupInfoTemp.AxisSelect1 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.CascadeInnerValueLbl1.Visible And SetupInfoTemp.PenCkBx2 = True) = True Then
                            If SetupInfoTemp.AxisSelect2 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.ZoneValue2.Visible And SetupInfoTemp.PenCkBx3 = True) = True Then
                            If SetupInfoTemp.AxisSelect3 = 1 Then
                                RAuto = True
                            End If
                        End If
                    ' Layout "8" extends "7" with zone 3, which moves to pen 4 and axis selection
                    ' 4.
                    Case "8"
                        If (ControlMain.ZoneValue1.Visible And SetupInfoTemp.PenCkBx1 = True) = True Then
                            If SetupInfoTemp.AxisSelect1 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.CascadeInnerValueLbl1.Visible And SetupInfoTemp.PenCkBx2 = True) = True Then
                            If SetupInfoTemp.AxisSelect2 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.ZoneValue2.Visible And SetupInfoTemp.PenCkBx3 = True) = True Then
                            If SetupInfoTemp.AxisSelect3 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.ZoneValue3.Visible And SetupInfoTemp.PenCkBx4 = True) = True Then
                            If SetupInfoTemp.AxisSelect4 = 1 Then
                                RAuto = True
                            End If
                        End If
                    ' Layout "9" is the only single-cascade layout that reaches zone 4. That zone
                    ' lands on pen 5 and axis selection 5.
                    Case "9"
                        If (ControlMain.ZoneValue1.Visible And SetupInfoTemp.PenCkBx1 = True) = True Then
                            If SetupInfoTemp.AxisSelect1 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.CascadeInnerValueLbl1.Visible And SetupInfoTemp.PenCkBx2 = True) = True Then
                            If SetupInfoTemp.AxisSelect2 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.ZoneValue2.Visible And SetupInfoTemp.PenCkBx3 = True) = True Then
                            If SetupInfoTemp.AxisSelect3 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.ZoneValue3.Visible And SetupInfoTemp.PenCkBx4 = True) = True Then
                            If SetupInfoTemp.AxisSelect4 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.ZoneValue4.Visible And SetupInfoTemp.PenCkBx5 = True) = True Then
                            If SetupInfoTemp.AxisSelect5 = 1 Then
                                RAuto = True
                            End If
                        End If


                    ' Layouts "A" to "C" have two cascade loops, and each inner reading follows
                    ' its own zone. The order is zone 1, inner 1, zone 2, inner 2 on pens 1 to 4.
                    Case "A"
                        If (ControlMain.ZoneValue1.Visible And SetupInfoTemp.PenCkBx1 = True) = True Then
                            If SetupInfoTemp.AxisSelect1 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.CascadeInnerValueLbl1.Visible And SetupInfoTemp.PenCkBx2 = True) = True Then
                            If SetupInfoTemp.AxisSelect2 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.ZoneValue2.Visible And SetupInfoTemp.PenCkBx3 = True) = True Then
                            If SetupInfoTemp.AxisSelect3 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.CascadeInnerValueLbl2.Visible And SetupInfoTemp.PenCkBx4 = True) = True Then
                            If SetupInfoTemp.AxisSelect4 = 1 Then
                                RAuto = True
                            End If
                        End If


                    ' Layout "B" adds zone 3 after the second inner reading, on pen 5.
                    Case "B"
                        If (ControlMain.ZoneValue1.Visible And SetupInfoTemp.PenCkBx1 = True) = True Then
                            If SetupInfoTemp.AxisSelect1 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.CascadeInnerValueLbl1.Visible And SetupInfoTemp.PenCkBx2 = True) = True Then
                            If SetupInfoTemp.AxisSelect2 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.ZoneValue2.Visible And SetupInfoTemp.PenCkBx3 = True) = True Then
                            If SetupInfoTemp.AxisSelect3 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.CascadeInnerValueLbl2.Visible And SetupInfoTemp.PenCkBx4 = True) = True Then
                            If SetupInfoTemp.AxisSelect4 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.ZoneValue3.Visible And SetupInfoTemp.PenCkBx5 = True) = True Then
                            If SetupInfoTemp.AxisSelect5 = 1 Then
                                RAuto = True
                            End If
                        End If

                    ' Layout "C" uses six pens: zones 3 and 4 take pens 5 and 6.
                    Case "C"
                        If (ControlMain.ZoneValue1.Visible And SetupInfoTemp.PenCkBx1 = True) = True Then
                            If SetupInfoTemp.AxisSelect1 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.CascadeInnerValueLbl1.Visible And SetupInfoTemp.PenCkBx2 = True) = True Then
                            If SetupInfoTemp.AxisSelect2 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.ZoneValue2.Visible And SetupInfoTemp.PenCkBx3 = True) = True Then
                            If SetupInfoTemp.AxisSelect3 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.CascadeInnerValueLbl2.Visible And SetupInfoTemp.PenCkBx4 = True) = True Then
                            If SetupInfoTemp.AxisSelect4 = 1 Then
                                RAuto = True
                            End If
                        End If
                        If (ControlMain.ZoneValue3.Visible And SetupInfoTemp.PenCkBx5 = True) = True Then
                            If SetupInfoTemp.AxisSelect5 = 1 Then
                                RAuto = True
                            End If
                        End If
                        ' Worked example: in layout "C" with ZoneValue4 visible, PenCkBx6 True and
                        ' AxisSelect6 = 1, the flag is set. With AxisSelect6 = 2, this pen leaves
                        ' the flag unchanged.
                        If (ControlMain.ZoneValue4.Visible And SetupInfoTemp.PenCkBx6 = True) = True Then
                            If SetupInfoTemp.AxisSelect6 = 1 Then
                                RAuto = True
                            End If
                        End If


                End Select
            End If
            ' The setpoint checks run after the layout block whatever the channel setting. They
            ' test only visibility and axis selection 9, with no pen enable flag involved.
            If ControlMain.CurSPValue1.Visible Then
                If SetupInfoTemp.AxisSelect9 = 1 Then
                    RAuto = True
                End If

            End If
            ' The second setpoint reading pairs with axis selection 10 in the same way.
            If ControlMain.CurSPValue2.Visible Then
                If SetupInfoTemp.AxisSelect10 = 1 Then
                    RAuto = True
                End If

            End If
            ' Pens 9 to 16 are tested in pairs against zone readings 1 to 4: 9 and 10 with zone 1,
            ' 11 and 12 with zone 2, and so on. No axis selection is read here, so any enabled pen
            ' in this range beside a shown zone keeps the label.
            If ControlMain.ZoneValue1.Visible Then
                If SetupInfoTemp.PenCkBx9 = True Then
                    RAuto = True
                End If
            End If
            If ControlMain.ZoneValue1.Visible Then
                If SetupInfoTemp.PenCkBx10 = True Then
                    RAuto = True
                End If
            End If
            ' Pens 11 and 12 depend only on zone reading 2 being shown, whatever the layout.
            If ControlMain.ZoneValue2.Visible Then
                If SetupInfoTemp.PenCkBx11 = True Then
                    RAuto = True
                End If
            End If
            If ControlMain.ZoneValue2.Visible Then
                If SetupInfoTemp.PenCkBx12 = True Then
                    RAuto = True
                End If
            End If
            ' Pens 13 and 14 follow zone reading 3.
            If ControlMain.ZoneValue3.Visible Then
                If SetupInfoTemp.PenCkBx13 = True Then
                    RAuto = True
                End If
            End If
            If ControlMain.ZoneValue3.Visible Then
                If SetupInfoTemp.PenCkBx14 = True Then
                    RAuto = True
                End If
            End If
            ' Pens 15 and 16 follow zone reading 4.
            If ControlMain.ZoneValue4.Visible Then
                If SetupInfoTemp.PenCkBx15 = True Then
                    RAuto = True
                End If
            End If
            If ControlMain.ZoneValue4.Visible Then
                If SetupInfoTemp.PenCkBx16 = True Then
                    RAuto = True
                End If
            End If
            ' A loop whose ControlMode equals "Manual" keeps the label regardless of pens,
            ' visibility or axis choice. All four modes are checked for every layout, even layouts
            ' with fewer zones.
            If ControlMain.ControlMode1 = "Manual" Then
                RAuto = True
            End If
            If ControlMain.ControlMode2 = "Manual" Then
                RAuto = True
            End If
            If ControlMain.ControlMode3 = "Manual" Then
                RAuto = True
            End If
            If ControlMain.ControlMode4 = "Manual" Then
                RAuto = True
            End If
            ' The flag is still False only when no condition matched. For example: a nonzero
            ' channel number, every enabled pen on axis selection 2, no setpoint shown, pens 9 to
            ' 16 off, and no loop in Manual.
            If RAuto = False Then
                ' When the flag is True, the current Visible value is left untouched, so a label
                ' already hidden stays hidden after this call.
                ControlMain.RAutoScaleLbl.Visible = False
            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
