Public Class CheckSingleSP
    ''' <summary>
    ''' Refreshes the loop 1 cascade naming. When F4Channels is 0, it polls one holding register to
    ''' learn whether the single-setpoint option is on, stores the answer in SingleSP1 and the
    ''' checkbox, and then relabels the chart series, SetupGraph labels, Tolerance group box and
    ''' Main1 labels with the secondary or primary cascade input name. Otherwise no register is
    ''' read, and the stored SingleSP1 chooses the names, with zone names picked by F4ChannelNumber.
    ''' Nothing runs unless Cascade1Used is set.
    ''' </summary>
    Public Shared Sub Status1(ByVal SetupInfoTemp As SetupInfo, ByVal ControlMain As Main1, ByVal SlaveAddress As Integer, ByVal Control As Control1, ByVal ComPort As AxMBAXPLib.AxMbaxp, ByVal Tolerance As Tolerance)
        If ControlMain.Cascade1Used Then
            ' F4Channels of 0 is the only case that reads the controller; every other value
            ' chooses names from state already held in ControlMain.
            If ControlMain.F4Channels = 0 Then
                ' Queues a one-register read at CascadeSingleSPAddr1 on slot 0 of the Modbus
                ' control; UpdateOnce then runs that single transaction, and the reply is taken
                ' from Register(0, 0) after the wait.
                ComPort.ReadHoldingRegisters(0, CShort(SlaveAddress), ControlMain.CascadeSingleSPAddr1, 1, CInt(MainStartup.UpdateRate0))
                ComPort.UpdateOnce(0)

                Dim testcnt As Integer = 0
                ' Busy-waits by counting loop passes, not time: the loop ends when slot 0 is no
                ' longer busy, when testcnt reaches TimeoutCount, or when a comm error is already
                ' flagged. For example, with TimeoutCount 500, a read still busy after 500 passes
                ' shows the error once and sets CommError.
                Do While ComPort.IsBusy(0) And testcnt < MainStartup.TimeoutCount And Not ControlMain.CommError
                    testcnt = testcnt + 1
                    ' Reaching the limit inside the loop is the only place the error is reported;
                    ' the loop condition then fails and the loop exits.
                    If testcnt = MainStartup.TimeoutCount Then
                        MessageBox.Show("191-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                        ControlMain.CommError = True
                    End If
                Loop
                ' Any exit before the limit clears CommError. This includes a call where CommError
                ' was already True on entry: the loop body never runs, testcnt stays 0, and for a
                ' positive TimeoutCount the flag is cleared, so the next poll waits again.
                If testcnt < MainStartup.TimeoutCount Then
                    ControlMain.CommError = False
                End If

                Dim Value As Integer = If(ComPort.IsBusy(0) OrElse ComPort.GetResult(0) <> 0, 0, CInt(ComPort.Register(0, 0)))
                ' Only 62 and 63 are acted on: 62 clears and 63 sets both the checkbox and
                ' SingleSP1. Any other value leaves SingleSP1 as it was, so the branch below
                ' follows the previous state.
                Select Case Value
                    Case 62
                        Control.SingleSPCkBx1.Checked = False
                        ControlMain.SingleSP1 = False
                    Case 63
                        Control.SingleSPCkBx1.Checked = True
                        ControlMain.SingleSP1 = True
                End Select

                ' SingleSP1 True makes CascadeSecInput1 the prefix for every label, and False
                ' makes it CascadePriInput1. For example, a reply of 63 with CascadeSecInput1 set
                ' to Inner makes the heat label read Inner Heat PWR.
                If ControlMain.SingleSP1 = True Then

                    ' Chart renames sit in a Try so that an exception from SetSeriesDisplayName is
                    ' swallowed and the label updates below still run. Series are looked up by the
                    ' fixed keys given as the first argument.
                    Try
                        ' Update chart series names in ChartManager
                        If ControlMain.ChartManager IsNot Nothing Then
                            ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Current SP", ControlMain.CascadeSecInput1 & " Current SP")
                            ControlMain.ChartManager.SetSeriesDisplayName("Current Setpoint", ControlMain.CascadeSecInput1 & " Profile Current SP")
                            ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Heat PWR", ControlMain.CascadeSecInput1 & " Heat PWR")
                            ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Cool PWR", ControlMain.CascadeSecInput1 & " Cool PWR")
                        End If
                    Catch ex As Exception
                    End Try

                    ' The setpoint series name follows RampEnabled1, while the setpoint labels
                    ' below keep whichever wording they already show, so the chart and the labels
                    ' can differ.
                    If ControlMain.RampEnabled1 = True Then
                        ' The null-conditional call skips the rename when ChartManager is Nothing,
                        ' doing the job of the explicit check used inside the Try.
                        ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadeSecInput1 & " Target SP")
                    Else
                        ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadeSecInput1 & " Setpoint")
                    End If
                    ' Keeps the existing Target SP or Setpoint wording and only swaps the prefix;
                    ' for example, a label reading Zone Target SP becomes Inner Target SP when
                    ' CascadeSecInput1 is Inner.
                    If SetupGraph.SPLabel1.Text.Contains("Target SP") Then
                        SetupGraph.SPLabel1.Text = ControlMain.CascadeSecInput1 & " Target SP"
                    Else
                        SetupGraph.SPLabel1.Text = ControlMain.CascadeSecInput1 & " Setpoint"
                    End If
                    ' The tolerance group boxes on SetupGraph and on Tolerance get the same title,
                    ' so the two views stay in step.
                    SetupGraph.ProfileSPGrpBx1.Text = ControlMain.CascadeSecInput1 & " Tolerance Bands"
                    SetupGraph.PIDCurSP1.Text = ControlMain.CascadeSecInput1 & " Current SP"
                    SetupGraph.PID1Heat.Text = ControlMain.CascadeSecInput1 & " Heat PWR"
                    SetupGraph.PID1Cool.Text = ControlMain.CascadeSecInput1 & " Cool PWR"

                    Tolerance.TolGrpBx1.Text = ControlMain.CascadeSecInput1 & " Tolerance Bands"

                    ' Only the secondary branch assigns ControlLoopName1 here; the primary branch
                    ' below leaves the loop name untouched.
                    ControlMain.ControlLoopName1 = CStr(SetupInfoTemp.ZoneName1)

                    If ControlMain.SPLbl1.Text.Contains("Target SP") Then
                        ControlMain.SPLbl1.Text = ControlMain.CascadeSecInput1 & " Target SP"
                    Else
                        ControlMain.SPLbl1.Text = ControlMain.CascadeSecInput1 & " Setpoint"
                    End If
                    ControlMain.CurSPLbl1.Text = ControlMain.CascadeSecInput1 & " Current SP"
                    ControlMain.PIDHeatLbl1.Text = ControlMain.CascadeSecInput1 & " Heat PWR"
                    ControlMain.PIDCoolLbl1.Text = ControlMain.CascadeSecInput1 & " Cool PWR"

                Else

                    ' Mirrors the branch above with CascadePriInput1 as the prefix and no change
                    ' to ControlLoopName1.
                    Try
                        ' Update chart series names in ChartManager
                        If ControlMain.ChartManager IsNot Nothing Then
                            ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Current SP", ControlMain.CascadePriInput1 & " Current SP")
                            ControlMain.ChartManager.SetSeriesDisplayName("Current Setpoint", ControlMain.CascadePriInput1 & " Profile Current SP")
                            ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Heat PWR", ControlMain.CascadePriInput1 & " Heat PWR")
                            ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Cool PWR", ControlMain.CascadePriInput1 & " Cool PWR")
                        End If
                    Catch ex As Exception
                    End Try

                    If ControlMain.RampEnabled1 = True Then
                        ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadePriInput1 & " Target SP")
                    Else
                        ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadePriInput1 & " Setpoint")
                    End If

                    If SetupGraph.SPLabel1.Text.Contains("Target SP") Then
                        SetupGraph.SPLabel1.Text = ControlMain.CascadePriInput1 & " Target SP"
                    Else
                        SetupGraph.SPLabel1.Text = ControlMain.CascadePriInput1 & " Setpoint"
                    End If

                    SetupGraph.PIDCurSP1.Text = ControlMain.CascadePriInput1 & " Current SP"
                    SetupGraph.ProfileSPGrpBx1.Text = ControlMain.CascadePriInput1 & " Tolerance Bands"
                    SetupGraph.PID1Heat.Text = ControlMain.CascadePriInput1 & " Heat PWR"
                    SetupGraph.PID1Cool.Text = ControlMain.CascadePriInput1 & " Cool PWR"

                    Tolerance.TolGrpBx1.Text = ControlMain.CascadePriInput1 & " Tolerance Bands"

                    If ControlMain.SPLbl1.Text.Contains("Target SP") Then
                        ControlMain.SPLbl1.Text = ControlMain.CascadePriInput1 & " Target SP"
                    Else
                        ControlMain.SPLbl1.Text = ControlMain.CascadePriInput1 & " Setpoint"
                    End If
                    ControlMain.CurSPLbl1.Text = ControlMain.CascadePriInput1 & " Current SP"
                    ControlMain.PIDHeatLbl1.Text = ControlMain.CascadePriInput1 & " Heat PWR"
                    ControlMain.PIDCoolLbl1.Text = ControlMain.CascadePriInput1 & " Cool PWR"
                End If

            Else
                ' With F4Channels nonzero, SingleSP1 keeps the value it was given earlier.
                ' F4ChannelNumber 1 to 3 uses ZoneName1 or ZoneName3, while 0, or 4 and above,
                ' falls to the ZoneName2 or ZoneName1 branch. For example, F4ChannelNumber 2 with
                ' SingleSP1 False names the setpoint series from ZoneName3.
                If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                    If ControlMain.SingleSP1 = True Then
                        Try
                            ' Update chart series names in ChartManager
                            If ControlMain.ChartManager IsNot Nothing Then
                                ' In this branch the chart series and SetupGraph labels take the
                                ' zone name, while the Main1 labels and tolerance group boxes take
                                ' the cascade input name. There is no RampEnabled1 check, so the
                                ' setpoint series here ends in Setpoint.
                                ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Setpoint", CStr(SetupInfoTemp.ZoneName1 & " Setpoint"))
                                ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Heat PWR", CStr(SetupInfoTemp.ZoneName1 & " Heat PWR"))
                                ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Cool PWR", CStr(SetupInfoTemp.ZoneName1 & " Cool PWR"))
                                ControlMain.ChartManager.SetSeriesDisplayName("Current Setpoint", ControlMain.CascadeSecInput1 & " Profile Current SP")
                            End If
                        Catch ex As Exception
                        End Try
                        SetupGraph.ProfileSPGrpBx1.Text = ControlMain.CascadeSecInput1 & " Tolerance Bands"
                        SetupGraph.SPLabel1.Text = CStr(SetupInfoTemp.ZoneName1 & " " & "Setpoint")
                        SetupGraph.PID1Heat.Text = CStr(SetupInfoTemp.ZoneName1 & " " & "Heat PWR")
                        SetupGraph.PID1Cool.Text = CStr(SetupInfoTemp.ZoneName1 & " " & "Cool PWR")
                        Tolerance.TolGrpBx1.Text = ControlMain.CascadeSecInput1 & " Tolerance Bands"
                        ' ControlLoopName1 is set only when SingleSP1 is True; the primary case
                        ' below leaves it unchanged.
                        ControlMain.ControlLoopName1 = CStr(SetupInfoTemp.ZoneName1)
                        ControlMain.SPLbl1.Text = ControlMain.CascadeSecInput1 & " Setpoint"
                        ControlMain.PIDHeatLbl1.Text = ControlMain.CascadeSecInput1 & " Heat PWR"
                        ControlMain.PIDCoolLbl1.Text = ControlMain.CascadeSecInput1 & " Cool PWR"
                    Else
                        ' Primary input case: the chart and SetupGraph labels take ZoneName3, and
                        ' the Main1 labels and tolerance group boxes take CascadePriInput1.
                        Try
                            ' Update chart series names in ChartManager
                            If ControlMain.ChartManager IsNot Nothing Then
                                ControlMain.ChartManager.SetSeriesDisplayName("Current Setpoint", ControlMain.CascadePriInput1 & " Profile Current SP")
                                ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Setpoint", CStr(SetupInfoTemp.ZoneName3 & " Setpoint"))
                                ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Heat PWR", CStr(SetupInfoTemp.ZoneName3 & " Heat PWR"))
                                ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Cool PWR", CStr(SetupInfoTemp.ZoneName3 & " Cool PWR"))
                            End If
                        Catch ex As Exception
                        End Try
                        SetupGraph.ProfileSPGrpBx1.Text = ControlMain.CascadePriInput1 & " Tolerance Bands"
                        SetupGraph.SPLabel1.Text = CStr(SetupInfoTemp.ZoneName3 & " " & "Setpoint")
                        SetupGraph.PID1Heat.Text = CStr(SetupInfoTemp.ZoneName3 & " " & "Heat PWR")
                        SetupGraph.PID1Cool.Text = CStr(SetupInfoTemp.ZoneName3 & " " & "Cool PWR")
                        ControlMain.SPLbl1.Text = ControlMain.CascadePriInput1 & " Setpoint"
                        ControlMain.PIDHeatLbl1.Text = ControlMain.CascadePriInput1 & " Heat PWR"
                        ControlMain.PIDCoolLbl1.Text = ControlMain.CascadePriInput1 & " Cool PWR"
                        Tolerance.TolGrpBx1.Text = ControlMain.CascadePriInput1 & " Tolerance Bands"
                    End If
                Else
                    ' Channel numbers 0, or 4 and above, use the same split between zone names and
                    ' cascade input names, but with ZoneName2 for the secondary case and ZoneName1
                    ' for the primary case.
                    If ControlMain.SingleSP1 = True Then
                        Try
                            ' Update chart series names in ChartManager
                            If ControlMain.ChartManager IsNot Nothing Then
                                ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Setpoint", CStr(SetupInfoTemp.ZoneName2 & " Setpoint"))
                                ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Heat PWR", CStr(SetupInfoTemp.ZoneName2 & " Heat PWR"))
                                ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Cool PWR", CStr(SetupInfoTemp.ZoneName2 & " Cool PWR"))
                                ControlMain.ChartManager.SetSeriesDisplayName("Current Setpoint", ControlMain.CascadeSecInput1 & " Profile Current SP")
                            End If
                        Catch ex As Exception
                        End Try

                        ' Runs after the Try, so it overwrites the ZoneName2-based setpoint series
                        ' name just set, and the series ends up with the cascade input prefix
                        ' while SPLabel1 still takes the zone name.
                        If ControlMain.RampEnabled1 = True Then
                            ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadeSecInput1 & " Target SP")
                        Else
                            ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadeSecInput1 & " Setpoint")
                        End If

                        SetupGraph.ProfileSPGrpBx1.Text = ControlMain.CascadeSecInput1 & " Tolerance Bands"
                        SetupGraph.SPLabel1.Text = CStr(SetupInfoTemp.ZoneName2 & " " & "Setpoint")
                        SetupGraph.PID1Heat.Text = CStr(SetupInfoTemp.ZoneName2 & " " & "Heat PWR")
                        SetupGraph.PID1Cool.Text = CStr(SetupInfoTemp.ZoneName2 & " " & "Cool PWR")
                        ' ControlLoopName1 takes ZoneName2 here, unlike the ZoneName1 used by the
                        ' other secondary branches.
                        ControlMain.ControlLoopName1 = CStr(SetupInfoTemp.ZoneName2)
                        ControlMain.SPLbl1.Text = ControlMain.CascadeSecInput1 & " Setpoint"
                        ControlMain.PIDHeatLbl1.Text = ControlMain.CascadeSecInput1 & " Heat PWR"
                        ControlMain.PIDCoolLbl1.Text = ControlMain.CascadeSecInput1 & " Cool PWR"
                        Tolerance.TolGrpBx1.Text = ControlMain.CascadeSecInput1 & " Tolerance Bands"
                    Else
                        Try
                            ' Update chart series names in ChartManager
                            If ControlMain.ChartManager IsNot Nothing Then
                                ControlMain.ChartManager.SetSeriesDisplayName("Current Setpoint", ControlMain.CascadePriInput1 & " Profile Current SP")
                                ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Setpoint", CStr(SetupInfoTemp.ZoneName1 & " Setpoint"))
                                ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Heat PWR", CStr(SetupInfoTemp.ZoneName1 & " Heat PWR"))
                                ControlMain.ChartManager.SetSeriesDisplayName("PID 1 Cool PWR", CStr(SetupInfoTemp.ZoneName1 & " Cool PWR"))
                            End If
                        Catch ex As Exception
                        End Try

                        ' Likewise replaces the ZoneName1-based setpoint series name set inside
                        ' the Try with the primary cascade input name.
                        If ControlMain.RampEnabled1 = True Then
                            ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadePriInput1 & " Target SP")
                        Else
                            ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", ControlMain.CascadePriInput1 & " Setpoint")
                        End If

                        SetupGraph.ProfileSPGrpBx1.Text = ControlMain.CascadePriInput1 & " Tolerance Bands"
                        SetupGraph.SPLabel1.Text = CStr(SetupInfoTemp.ZoneName1 & " " & "Setpoint")
                        SetupGraph.PID1Heat.Text = CStr(SetupInfoTemp.ZoneName1 & " " & "Heat PWR")
                        SetupGraph.PID1Cool.Text = CStr(SetupInfoTemp.ZoneName1 & " " & "Cool PWR")
                        ControlMain.SPLbl1.Text = ControlMain.CascadePriInput1 & " Setpoint"
                        ControlMain.PIDHeatLbl1.Text = ControlMain.CascadePriInput1 & " Heat PWR"
                        ControlMain.PIDCoolLbl1.Text = ControlMain.CascadePriInput1 & " Cool PWR"
                        Tolerance.TolGrpBx1.Text = ControlMain.CascadePriInput1 & " Tolerance Bands"
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loop 2 counterpart of Status1, gated on Cascade2Used. Whenever it runs, it polls the
    ''' register at CascadeSingleSPAddr2, with no F4Channels or channel-number branching, and stores
    ''' the result in SingleSP2 and SingleSPCkBx2.
    ''' </summary>
    Public Shared Sub Status2(ByVal SetupInfoTemp As SetupInfo, ByVal ControlMain As Main1, ByVal SlaveAddress As Integer, ByVal Control As Control1, ByVal ComPort As AxMBAXPLib.AxMbaxp, ByVal Tolerance As Tolerance)
        If ControlMain.Cascade2Used Then

            ' Reuses slot 0, as Status1 does; the wait that follows is the same pass-counting
            ' loop, with its own error number in the message.
            ComPort.ReadHoldingRegisters(0, CShort(SlaveAddress), ControlMain.CascadeSingleSPAddr2, 1, CInt(MainStartup.UpdateRate0))
            ComPort.UpdateOnce(0)
            Dim testcnt As Integer = 0
            Do While ComPort.IsBusy(0) And testcnt < MainStartup.TimeoutCount And Not ControlMain.CommError
                testcnt = testcnt + 1
                If testcnt = MainStartup.TimeoutCount Then
                    MessageBox.Show("192-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                    ControlMain.CommError = True
                End If
            Loop
            ' As in Status1, any exit before the limit clears the flag, including skipping the
            ' loop because CommError was already set.
            If testcnt < MainStartup.TimeoutCount Then
                ControlMain.CommError = False
            End If

            Dim Value As Integer = If(ComPort.IsBusy(0) OrElse ComPort.GetResult(0) <> 0, 0, CInt(ComPort.Register(0, 0)))
            ' Same mapping as loop 1: 62 unchecks and 63 checks, and any other value keeps
            ' SingleSP2's prior state.
            Select Case Value
                Case 62
                    Control.SingleSPCkBx2.Checked = False
                    ControlMain.SingleSP2 = False
                Case 63
                    Control.SingleSPCkBx2.Checked = True
                    ControlMain.SingleSP2 = True
            End Select

            If ControlMain.SingleSP2 = True Then

                Try
                    ' Update chart series names in ChartManager
                    If ControlMain.ChartManager IsNot Nothing Then
                        ControlMain.ChartManager.SetSeriesDisplayName("PID 2 Current SP", ControlMain.CascadeSecInput2 & " Current SP")
                        ControlMain.ChartManager.SetSeriesDisplayName("Current Setpoint 2", ControlMain.CascadeSecInput2 & " Profile Current SP")
                        ControlMain.ChartManager.SetSeriesDisplayName("PID 2 Heat PWR", ControlMain.CascadeSecInput2 & " Heat PWR")
                        ControlMain.ChartManager.SetSeriesDisplayName("PID 2 Cool PWR", ControlMain.CascadeSecInput2 & " Cool PWR")
                    End If
                Catch ex As Exception
                End Try
                ' Keeps the current wording of SPLabel2 and only swaps the prefix; for example,
                ' Zone Setpoint becomes Inner Setpoint when CascadeSecInput2 is Inner.
                If SetupGraph.SPLabel2.Text.Contains("Target SP") Then
                    SetupGraph.SPLabel2.Text = ControlMain.CascadeSecInput2 & " Target SP"
                Else
                    SetupGraph.SPLabel2.Text = ControlMain.CascadeSecInput2 & " Setpoint"
                End If
                SetupGraph.ProfileSPGrpBx2.Text = ControlMain.CascadeSecInput2 & " Tolerance Bands"
                Tolerance.TolGrpBx2.Text = ControlMain.CascadeSecInput2 & " Tolerance Bands"
                SetupGraph.PIDCurSP2.Text = ControlMain.CascadeSecInput2 & " Current SP"
                SetupGraph.PID2Heat.Text = ControlMain.CascadeSecInput2 & " Heat PWR"
                SetupGraph.PID2Cool.Text = ControlMain.CascadeSecInput2 & " Cool PWR"

                ' Only the secondary branch sets ControlLoopName2, taking it from ZoneName2.
                ControlMain.ControlLoopName2 = CStr(SetupInfoTemp.ZoneName2)

                ' SPLbl2 keeps its current wording and only swaps the prefix, as SPLbl1 does in
                ' Status1.
                If ControlMain.SPLbl2.Text.Contains("Target SP") Then
                    ControlMain.SPLbl2.Text = ControlMain.CascadeSecInput2 & " Target SP"
                Else
                    ControlMain.SPLbl2.Text = ControlMain.CascadeSecInput2 & " Setpoint"
                End If
                ControlMain.CurSPLbl2.Text = ControlMain.CascadeSecInput2 & " Current SP"
                ControlMain.PIDHeatLbl2.Text = ControlMain.CascadeSecInput2 & " Heat PWR"
                ControlMain.PIDCoolLbl2.Text = ControlMain.CascadeSecInput2 & " Cool PWR"

            Else

                Try
                    ' Update chart series names in ChartManager
                    If ControlMain.ChartManager IsNot Nothing Then
                        ControlMain.ChartManager.SetSeriesDisplayName("PID 2 Current SP", ControlMain.CascadePriInput2 & " Current SP")
                        ControlMain.ChartManager.SetSeriesDisplayName("Current Setpoint 2", ControlMain.CascadePriInput2 & " Profile Current SP")
                        ControlMain.ChartManager.SetSeriesDisplayName("PID 2 Heat PWR", ControlMain.CascadePriInput2 & " Heat PWR")
                        ControlMain.ChartManager.SetSeriesDisplayName("PID 2 Cool PWR", ControlMain.CascadePriInput2 & " Cool PWR")
                    End If
                Catch ex As Exception
                End Try
                If SetupGraph.SPLabel2.Text.Contains("Target SP") Then
                    SetupGraph.SPLabel2.Text = ControlMain.CascadePriInput2 & " Target SP"
                Else
                    SetupGraph.SPLabel2.Text = ControlMain.CascadePriInput2 & " Setpoint"
                End If
                SetupGraph.PIDCurSP2.Text = ControlMain.CascadePriInput2 & " Current SP"
                SetupGraph.ProfileSPGrpBx2.Text = ControlMain.CascadePriInput2 & " Tolerance Bands"
                Tolerance.TolGrpBx2.Text = ControlMain.CascadePriInput2 & " Tolerance Bands"
                SetupGraph.PID2Heat.Text = ControlMain.CascadePriInput2 & " Heat PWR"
                SetupGraph.PID2Cool.Text = ControlMain.CascadePriInput2 & " Cool PWR"

                ' Same wording check, with the primary input prefix.
                If ControlMain.SPLbl2.Text.Contains("Target SP") Then
                    ControlMain.SPLbl2.Text = ControlMain.CascadePriInput2 & " Target SP"
                Else
                    ControlMain.SPLbl2.Text = ControlMain.CascadePriInput2 & " Setpoint"
                End If
                ControlMain.CurSPLbl2.Text = ControlMain.CascadePriInput2 & " Current SP"
                ControlMain.PIDHeatLbl2.Text = ControlMain.CascadePriInput2 & " Heat PWR"
                ControlMain.PIDCoolLbl2.Text = ControlMain.CascadePriInput2 & " Cool PWR"
            End If
        End If

    End Sub

End Class
