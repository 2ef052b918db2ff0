Imports AxMBAXPLib

''' <summary>
''' Holds one shared routine and no state of its own. Everything it reads or writes lives on the
''' passed setup form, the passed port control, the main form's Units text, or the shared
''' MainStartup flag and update rate.
''' </summary>
Public Class D4TInitConfig

    ''' <summary>
    ''' Fills the setup tab in four steps over one port. First it applies the licence once and makes
    ''' sure the link is open. Then it reads the 15-character part number, and hides and unchecks
    ''' all 24 sensor rows. Last, it reads one type register per slot and shows only the rows that
    ''' slot's module has, reading a units register for each row it shows. Every read reuses request
    ''' block 0 and is used only after WaitFor.F4CommOK returns True, so a failed read leaves
    ''' earlier values in place instead of stopping the routine.
    ''' </summary>
    Public Shared Sub TabPage(ByRef ControlMain As Main1, ByRef SetupEdit As D4TSetup, ByRef ComPort As AxMbaxp)
        ' One entry per part-number character, indexes 0 to 14, matching the 15 registers
        ' requested below. An entry stays Nothing if the read does not succeed.
        Dim DevName(14) As String
        Dim SensorName(19) As String
        ' Raw type code for each of the six slots, indexes 0 to 5. An entry stays 0 when its read
        ' fails, and 0 matches neither Case below, so that slot's rows stay hidden.
        Dim SensorType(5) As Integer
        Dim UnitsDesc(7) As Integer
        Dim MixUnitsDesc(3) As Integer
        ' Passed as the second argument of every read in this routine. It is set to 1 once and
        ' never changed, so all requests go out with the same value.
        Dim StartReg As Integer
        ' Holds the units code for the row being labelled and is shared by every row. It is set to
        ' 0 before each units read, so when that read fails it stays 0, which matches no Case, and
        ' the label keeps its text.
        Dim ScratchPad As Integer

        StartReg = 1
        ScratchPad = 0

        ComPort.IsConnected()

        ' The licence key is applied only once per run. The shared flag is set straight after, so
        ' later visits to this tab skip the call.
        If MainStartup.LicenseFlag = False Then
            'Enable Serial Comm
            ComPort.LicenseKey("YOUR-LICENSE-KEY")
            MainStartup.LicenseFlag = True
        End If
        ' Set before OpenConnection so that the opening attempt uses this timeout of 5000.
        ComPort.ConnectTimeout = 5000
        ComPort.IsConnected()
        ' The link is opened only when it is not already up. Calling the routine again while
        ' connected reuses the open link instead of reopening it.
        If ComPort.IsConnected = False Then
            ComPort.OpenConnection()
        End If
        ComPort.IsConnected()

        ' Requests 15 consecutive registers from address 16 into block 0, one register per
        ' part-number character. UpdateOnce triggers a single poll rather than a repeating one.
        ' The values must be taken out with Register(0, n) before the next ReadHoldingRegisters
        ' call redefines block 0.
        ComPort.ReadHoldingRegisters(0, StartReg, 16, 15, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0)

        ' Register values are copied only when the wait reports success. Otherwise DevName keeps
        ' Nothing in all 15 entries.
        If WaitFor.F4CommOK(ComPort) = True Then
            ' Each register holds one character code, which Chr turns into a one-character string.
            ' For example, a register value of 65 becomes "A".
            DevName(0) = Chr(ComPort.Register(0, 0))
            DevName(1) = Chr(ComPort.Register(0, 1))
            DevName(2) = Chr(ComPort.Register(0, 2))
            DevName(3) = Chr(ComPort.Register(0, 3))
            DevName(4) = Chr(ComPort.Register(0, 4))
            DevName(5) = Chr(ComPort.Register(0, 5))
            DevName(6) = Chr(ComPort.Register(0, 6))
            DevName(7) = Chr(ComPort.Register(0, 7))
            DevName(8) = Chr(ComPort.Register(0, 8))
            DevName(9) = Chr(ComPort.Register(0, 9))
            DevName(10) = Chr(ComPort.Register(0, 10))
            DevName(11) = Chr(ComPort.Register(0, 11))
            DevName(12) = Chr(ComPort.Register(0, 12))
            DevName(13) = Chr(ComPort.Register(0, 13))
            DevName(14) = Chr(ComPort.Register(0, 14))
        End If
        ' The label is cleared and then rebuilt by appending the 15 entries in order. Nothing
        ' entries concatenate as empty text, so after a failed read the label ends up empty
        ' instead of showing the old part number.
        SetupEdit.WELVIMEXPartNumLbl.Text = ""
        For J As Integer = 0 To 14
            SetupEdit.WELVIMEXPartNumLbl.Text = SetupEdit.WELVIMEXPartNumLbl.Text & DevName(J)
        Next
        ' The twelfth character (index 11) is stored on the form as its configuration value. It is
        ' Nothing when the part-number read failed.
        SetupEdit.D4TConfig = DevName(11)
        ' All 24 rows are unchecked and hidden first. This keeps rows shown by an earlier call
        ' from staying visible when their slot now reads as empty or as an unknown type. Rows come
        ' in groups of four per slot: slot 0 owns rows 1 to 4, slot 1 owns rows 5 to 8, and so on
        ' up to slot 5 with rows 21 to 24.
        SetupEdit.SensorCkBx1.Checked = False
        SetupEdit.SensorCkBx1.Visible = False
        SetupEdit.NameTxBx1.Visible = False
        SetupEdit.SensorCkBx2.Checked = False
        SetupEdit.SensorCkBx2.Visible = False
        SetupEdit.NameTxBx2.Visible = False
        SetupEdit.SensorCkBx3.Checked = False
        SetupEdit.SensorCkBx3.Visible = False
        SetupEdit.NameTxBx3.Visible = False
        SetupEdit.SensorCkBx4.Checked = False
        SetupEdit.SensorCkBx4.Visible = False
        SetupEdit.NameTxBx4.Visible = False


        ' Rows 5 to 8, the group that slot 1 shows again below.
        SetupEdit.SensorCkBx5.Checked = False
        SetupEdit.SensorCkBx5.Visible = False
        SetupEdit.NameTxBx5.Visible = False
        SetupEdit.SensorCkBx6.Checked = False
        SetupEdit.SensorCkBx6.Visible = False
        SetupEdit.NameTxBx6.Visible = False
        SetupEdit.SensorCkBx7.Checked = False
        SetupEdit.SensorCkBx7.Visible = False
        SetupEdit.NameTxBx7.Visible = False
        SetupEdit.SensorCkBx8.Checked = False
        SetupEdit.SensorCkBx8.Visible = False
        SetupEdit.NameTxBx8.Visible = False

        ' Rows 9 to 12, the group that slot 2 shows again below.
        SetupEdit.SensorCkBx9.Checked = False
        SetupEdit.SensorCkBx9.Visible = False
        SetupEdit.NameTxBx9.Visible = False
        SetupEdit.SensorCkBx10.Checked = False
        SetupEdit.SensorCkBx10.Visible = False
        SetupEdit.NameTxBx10.Visible = False
        SetupEdit.SensorCkBx11.Checked = False
        SetupEdit.SensorCkBx11.Visible = False
        SetupEdit.NameTxBx11.Visible = False
        SetupEdit.SensorCkBx12.Checked = False
        SetupEdit.SensorCkBx12.Visible = False
        SetupEdit.NameTxBx12.Visible = False

        ' Rows 13 to 16, the group that slot 3 shows again below.
        SetupEdit.SensorCkBx13.Checked = False
        SetupEdit.SensorCkBx13.Visible = False
        SetupEdit.NameTxBx13.Visible = False
        SetupEdit.SensorCkBx14.Checked = False
        SetupEdit.SensorCkBx14.Visible = False
        SetupEdit.NameTxBx14.Visible = False
        SetupEdit.SensorCkBx15.Checked = False
        SetupEdit.SensorCkBx15.Visible = False
        SetupEdit.NameTxBx15.Visible = False
        SetupEdit.SensorCkBx16.Checked = False
        SetupEdit.SensorCkBx16.Visible = False
        SetupEdit.NameTxBx16.Visible = False

        ' Rows 17 to 20, the group that slot 4 shows again below.
        SetupEdit.SensorCkBx17.Checked = False
        SetupEdit.SensorCkBx17.Visible = False
        SetupEdit.NameTxBx17.Visible = False
        SetupEdit.SensorCkBx18.Checked = False
        SetupEdit.SensorCkBx18.Visible = False
        SetupEdit.NameTxBx18.Visible = False
        SetupEdit.SensorCkBx19.Checked = False
        SetupEdit.SensorCkBx19.Visible = False
        SetupEdit.NameTxBx19.Visible = False
        SetupEdit.SensorCkBx20.Checked = False
        SetupEdit.SensorCkBx20.Visible = False
        SetupEdit.NameTxBx20.Visible = False

        ' Rows 21 to 24, the group that slot 5 shows again below.
        SetupEdit.SensorCkBx21.Checked = False
        SetupEdit.SensorCkBx21.Visible = False
        SetupEdit.NameTxBx21.Visible = False
        SetupEdit.SensorCkBx22.Checked = False
        SetupEdit.SensorCkBx22.Visible = False
        SetupEdit.NameTxBx22.Visible = False
        SetupEdit.SensorCkBx23.Checked = False
        SetupEdit.SensorCkBx23.Visible = False
        SetupEdit.NameTxBx23.Visible = False
        SetupEdit.SensorCkBx24.Checked = False
        SetupEdit.SensorCkBx24.Visible = False
        SetupEdit.NameTxBx24.Visible = False

        ' Units boxes are only hidden here, not cleared. A box keeps its old text until a later
        ' units read for its row returns one of the four mapped codes.
        SetupEdit.UnitsTxBx1.Visible = False
        SetupEdit.UnitsTxBx2.Visible = False
        SetupEdit.UnitsTxBx3.Visible = False
        SetupEdit.UnitsTxBx4.Visible = False
        SetupEdit.UnitsTxBx5.Visible = False
        SetupEdit.UnitsTxBx6.Visible = False
        SetupEdit.UnitsTxBx7.Visible = False
        SetupEdit.UnitsTxBx8.Visible = False
        SetupEdit.UnitsTxBx9.Visible = False
        SetupEdit.UnitsTxBx10.Visible = False
        SetupEdit.UnitsTxBx11.Visible = False
        SetupEdit.UnitsTxBx12.Visible = False
        SetupEdit.UnitsTxBx13.Visible = False
        SetupEdit.UnitsTxBx14.Visible = False
        SetupEdit.UnitsTxBx15.Visible = False
        SetupEdit.UnitsTxBx16.Visible = False
        SetupEdit.UnitsTxBx17.Visible = False
        SetupEdit.UnitsTxBx18.Visible = False
        SetupEdit.UnitsTxBx19.Visible = False
        SetupEdit.UnitsTxBx20.Visible = False
        SetupEdit.UnitsTxBx21.Visible = False
        SetupEdit.UnitsTxBx22.Visible = False
        SetupEdit.UnitsTxBx23.Visible = False
        SetupEdit.UnitsTxBx24.Visible = False


        ' Reads one type register per slot, starting at 120 and 120 apart: slot 0 at 120, slot 1
        ' at 240, up to slot 5 at 120 + 5 * 120 = 720. Each pass redefines block 0, so the value
        ' is copied into SensorType before the next request.
        For L As Integer = 0 To 5
            ComPort.ReadHoldingRegisters(0, StartReg, 120 + L * 120, 1, MainStartup.UpdateRate0)
            ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) = True Then
                ' The request size is 1, so only index 0 of block 0 holds this slot's value.
                SensorType(L) = ComPort.Register(0, 0)
            End If
        Next

        ' This second pass runs only after all six type codes are in. The row and units reads then
        ' happen in slot order, each reusing block 0 and ScratchPad.
        For K As Integer = 0 To 5
            ' Types that match neither Case show no rows for that slot, because the reset above
            ' already hid and unchecked them.
            Select Case SensorType(K)
                ' Any of these fifteen codes gives a single-channel slot. Only the first of the
                ' slot's four rows is checked and shown, and one units register is read. The
                ' slot's other three rows stay hidden from the reset above.
                Case 4864, 4865, 4867, 4869, 4881, 4883, 4885, 4896, 4897, 4899, 4912, 4913, 4915, 4929, 4931
                    ' Exactly one of the six If blocks matches for each K. Each block repeats the
                    ' same steps with its own row and address, so a change to the row or address
                    ' layout must be made in all six blocks here and in all six four-channel
                    ' blocks below.
                    If K = 0 Then
                        SetupEdit.SensorCkBx1.Checked = True
                        SetupEdit.SensorCkBx1.Visible = True
                        SetupEdit.NameTxBx1.Visible = True
                        SetupEdit.UnitsTxBx1.Visible = True
                        ' Units registers are 440 apart per slot and 110 apart per channel,
                        ' starting at 27614 for slot 0, channel 0. Here slot 0 reads 27614 + 0 *
                        ' 440 = 27614.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 27614, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        ' Four codes set the label: 73 gives "%", 75 gives "PRC", 1538 gives
                        ' "%RH", and 1540 copies the main form's Units text. Any other code leaves
                        ' the label as it was.
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx1.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx1.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx1.Text = "%RH"
                            Case 1540
                                ' For this code the label takes whatever ControlMain.Units holds
                                ' at the moment this runs, not a fixed string. A later change on
                                ' the main form is not reflected until the routine runs again.
                                SetupEdit.UnitsTxBx1.Text = ControlMain.Units
                        End Select
                    End If
                    ' Slot 1 shows row 5 and reads its units at 27614 + 1 * 440 = 28054.
                    If K = 1 Then
                        SetupEdit.SensorCkBx5.Checked = True
                        SetupEdit.SensorCkBx5.Visible = True
                        SetupEdit.NameTxBx5.Visible = True
                        SetupEdit.UnitsTxBx5.Visible = True
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 28054, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        ' Same four-code mapping as for slot 0. If the read just above failed,
                        ' ScratchPad is 0 and the label keeps its text.
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx5.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx5.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx5.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx5.Text = ControlMain.Units
                        End Select
                    End If
                    ' Slot 2 shows row 9 and reads its units at 27614 + 2 * 440 = 28494.
                    If K = 2 Then
                        SetupEdit.SensorCkBx9.Checked = True
                        SetupEdit.SensorCkBx9.Visible = True
                        SetupEdit.NameTxBx9.Visible = True
                        SetupEdit.UnitsTxBx9.Visible = True
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 28494, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx9.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx9.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx9.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx9.Text = ControlMain.Units
                        End Select
                    End If
                    ' Slot 3 shows row 13 and reads its units at 27614 + 3 * 440 = 28934.
                    If K = 3 Then
                        SetupEdit.SensorCkBx13.Checked = True
                        SetupEdit.SensorCkBx13.Visible = True
                        SetupEdit.NameTxBx13.Visible = True
                        SetupEdit.UnitsTxBx13.Visible = True
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 28934, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx13.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx13.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx13.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx13.Text = ControlMain.Units
                        End Select
                    End If
                    ' Slot 4 shows row 17 and reads its units at 27614 + 4 * 440 = 29374.
                    If K = 4 Then
                        SetupEdit.SensorCkBx17.Checked = True
                        SetupEdit.SensorCkBx17.Visible = True
                        SetupEdit.NameTxBx17.Visible = True
                        SetupEdit.UnitsTxBx17.Visible = True
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 29374, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx17.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx17.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx17.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx17.Text = ControlMain.Units
                        End Select
                    End If

                    ' Slot 5 shows row 21 and reads its units at 27614 + 5 * 440 = 29814, the
                    ' highest single-channel units address.
                    If K = 5 Then
                        SetupEdit.SensorCkBx21.Checked = True
                        SetupEdit.SensorCkBx21.Visible = True
                        SetupEdit.NameTxBx21.Visible = True
                        SetupEdit.UnitsTxBx21.Visible = True
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 29814, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx21.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx21.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx21.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx21.Text = ControlMain.Units
                        End Select
                    End If

                ' This code gives a four-channel slot. All four of the slot's rows and units boxes
                ' are checked or shown, and four units registers are read, one per channel, each
                ' 110 past the one before.
                Case 5632
                    ' Slot 0 shows rows 1 to 4 and reads units at 27614, 27724, 27834 and 27944.
                    If K = 0 Then
                        SetupEdit.SensorCkBx1.Checked = True
                        SetupEdit.SensorCkBx1.Visible = True
                        SetupEdit.NameTxBx1.Visible = True
                        SetupEdit.SensorCkBx2.Checked = True
                        SetupEdit.SensorCkBx2.Visible = True
                        SetupEdit.NameTxBx2.Visible = True
                        SetupEdit.SensorCkBx3.Checked = True
                        SetupEdit.SensorCkBx3.Visible = True
                        SetupEdit.NameTxBx3.Visible = True
                        SetupEdit.SensorCkBx4.Checked = True
                        SetupEdit.SensorCkBx4.Visible = True
                        SetupEdit.NameTxBx4.Visible = True
                        SetupEdit.UnitsTxBx1.Visible = True
                        SetupEdit.UnitsTxBx2.Visible = True
                        SetupEdit.UnitsTxBx3.Visible = True
                        SetupEdit.UnitsTxBx4.Visible = True
                        ' Channel 0 of slot 0 uses the same address as the single-channel case, so
                        ' the first row's units come from the same register whichever Case
                        ' applies.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 27614, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        ' Each label is set right after its own read, before the next request
                        ' reuses block 0 and ScratchPad. Moving the mapping after the later reads
                        ' would label every row from the last code read.
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx1.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx1.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx1.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx1.Text = ControlMain.Units
                        End Select
                        ' Channel 1 of slot 0 is at 27614 + 1 * 110 = 27724.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 27724, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx2.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx2.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx2.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx2.Text = ControlMain.Units
                        End Select
                        ' Channel 2 of slot 0 is at 27614 + 2 * 110 = 27834.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 27834, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx3.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx3.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx3.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx3.Text = ControlMain.Units
                        End Select
                        ' Channel 3 of slot 0 is at 27614 + 3 * 110 = 27944. The next slot starts
                        ' 110 further on at 28054, so the 440 step per slot equals four channel
                        ' steps.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 27944, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx4.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx4.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx4.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx4.Text = ControlMain.Units
                        End Select
                    End If
                    ' Slot 1 shows rows 5 to 8 and reads units at 28054, 28164, 28274 and 28384.
                    If K = 1 Then
                        SetupEdit.SensorCkBx5.Checked = True
                        SetupEdit.SensorCkBx5.Visible = True
                        SetupEdit.NameTxBx5.Visible = True
                        SetupEdit.SensorCkBx6.Checked = True
                        SetupEdit.SensorCkBx6.Visible = True
                        SetupEdit.NameTxBx6.Visible = True
                        SetupEdit.SensorCkBx7.Checked = True
                        SetupEdit.SensorCkBx7.Visible = True
                        SetupEdit.NameTxBx7.Visible = True
                        SetupEdit.SensorCkBx8.Checked = True
                        SetupEdit.SensorCkBx8.Visible = True
                        SetupEdit.NameTxBx8.Visible = True
                        SetupEdit.UnitsTxBx5.Visible = True
                        SetupEdit.UnitsTxBx6.Visible = True
                        SetupEdit.UnitsTxBx7.Visible = True
                        SetupEdit.UnitsTxBx8.Visible = True
                        ' Channel 0 of slot 1 is at 27614 + 440 = 28054, the same register the
                        ' single-channel branch reads for this slot.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 28054, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx5.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx5.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx5.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx5.Text = ControlMain.Units
                        End Select
                        ' Channel 1 of slot 1 is at 28054 + 110 = 28164.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 28164, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx6.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx6.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx6.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx6.Text = ControlMain.Units
                        End Select
                        ' Channel 2 of slot 1 is at 28054 + 2 * 110 = 28274.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 28274, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx7.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx7.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx7.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx7.Text = ControlMain.Units
                        End Select
                        ' Channel 3 of slot 1 is at 28054 + 3 * 110 = 28384.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 28384, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx8.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx8.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx8.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx8.Text = ControlMain.Units
                        End Select
                    End If
                    ' Slot 2 shows rows 9 to 12 and reads units at 28494, 28604, 28714 and 28824.
                    If K = 2 Then
                        SetupEdit.SensorCkBx9.Checked = True
                        SetupEdit.SensorCkBx9.Visible = True
                        SetupEdit.NameTxBx9.Visible = True
                        SetupEdit.SensorCkBx10.Checked = True
                        SetupEdit.SensorCkBx10.Visible = True
                        SetupEdit.NameTxBx10.Visible = True
                        SetupEdit.SensorCkBx11.Checked = True
                        SetupEdit.SensorCkBx11.Visible = True
                        SetupEdit.NameTxBx11.Visible = True
                        SetupEdit.SensorCkBx12.Checked = True
                        SetupEdit.SensorCkBx12.Visible = True
                        SetupEdit.NameTxBx12.Visible = True
                        SetupEdit.UnitsTxBx9.Visible = True
                        SetupEdit.UnitsTxBx10.Visible = True
                        SetupEdit.UnitsTxBx11.Visible = True
                        SetupEdit.UnitsTxBx12.Visible = True
                        ' Channel 0 of slot 2 is at 27614 + 2 * 440 = 28494.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 28494, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx9.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx9.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx9.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx9.Text = ControlMain.Units
                        End Select
                        ' Channel 1 of slot 2 is at 28494 + 110 = 28604.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 28604, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx10.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx10.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx10.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx10.Text = ControlMain.Units
                        End Select
                        ' Channel 2 of slot 2 is at 28494 + 2 * 110 = 28714.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 28714, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx11.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx11.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx11.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx11.Text = ControlMain.Units
                        End Select
                        ' Channel 3 of slot 2 is at 28494 + 3 * 110 = 28824.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 28824, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx12.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx12.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx12.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx12.Text = ControlMain.Units
                        End Select
                    End If
                    ' Slot 3 shows rows 13 to 16 and reads units at 28934, 29044, 29154 and 29264.
                    If K = 3 Then
                        SetupEdit.SensorCkBx13.Checked = True
                        SetupEdit.SensorCkBx13.Visible = True
                        SetupEdit.NameTxBx13.Visible = True
                        SetupEdit.SensorCkBx14.Checked = True
                        SetupEdit.SensorCkBx14.Visible = True
                        SetupEdit.NameTxBx14.Visible = True
                        SetupEdit.SensorCkBx15.Checked = True
                        SetupEdit.SensorCkBx15.Visible = True
                        SetupEdit.NameTxBx15.Visible = True
                        SetupEdit.SensorCkBx16.Checked = True
                        SetupEdit.SensorCkBx16.Visible = True
                        SetupEdit.NameTxBx16.Visible = True
                        SetupEdit.UnitsTxBx13.Visible = True
                        SetupEdit.UnitsTxBx14.Visible = True
                        SetupEdit.UnitsTxBx15.Visible = True
                        SetupEdit.UnitsTxBx16.Visible = True
                        ' Channel 0 of slot 3 is at 27614 + 3 * 440 = 28934.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 28934, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx13.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx13.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx13.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx13.Text = ControlMain.Units
                        End Select
                        ' Channel 1 of slot 3 is at 28934 + 110 = 29044.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 29044, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx14.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx14.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx14.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx14.Text = ControlMain.Units
                        End Select
                        ' Channel 2 of slot 3 is at 28934 + 2 * 110 = 29154.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 29154, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx15.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx15.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx15.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx15.Text = ControlMain.Units
                        End Select
                        ' Channel 3 of slot 3 is at 28934 + 3 * 110 = 29264.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 29264, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx16.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx16.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx16.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx16.Text = ControlMain.Units
                        End Select
                    End If

                    ' Slot 4 shows rows 17 to 20 and reads units at 29374, 29484, 29594 and 29704.
                    If K = 4 Then
                        SetupEdit.SensorCkBx17.Checked = True
                        SetupEdit.SensorCkBx17.Visible = True
                        SetupEdit.NameTxBx17.Visible = True
                        SetupEdit.SensorCkBx18.Checked = True
                        SetupEdit.SensorCkBx18.Visible = True
                        SetupEdit.NameTxBx18.Visible = True
                        SetupEdit.SensorCkBx19.Checked = True
                        SetupEdit.SensorCkBx19.Visible = True
                        SetupEdit.NameTxBx19.Visible = True
                        SetupEdit.SensorCkBx20.Checked = True
                        SetupEdit.SensorCkBx20.Visible = True
                        SetupEdit.NameTxBx20.Visible = True
                        SetupEdit.UnitsTxBx17.Visible = True
                        SetupEdit.UnitsTxBx18.Visible = True
                        SetupEdit.UnitsTxBx19.Visible = True
                        SetupEdit.UnitsTxBx20.Visible = True
                        ' Channel 0 of slot 4 is at 27614 + 4 * 440 = 29374.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 29374, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx17.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx17.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx17.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx17.Text = ControlMain.Units
                        End Select
                        ' Channel 1 of slot 4 is at 29374 + 110 = 29484.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 29484, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx18.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx18.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx18.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx18.Text = ControlMain.Units
                        End Select
                        ' Channel 2 of slot 4 is at 29374 + 2 * 110 = 29594.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 29594, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx19.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx19.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx19.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx19.Text = ControlMain.Units
                        End Select
                        ' Channel 3 of slot 4 is at 29374 + 3 * 110 = 29704.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 29704, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx20.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx20.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx20.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx20.Text = ControlMain.Units
                        End Select
                    End If

                    ' Slot 5 shows rows 21 to 24 and reads units at 29814, 29924, 30034 and 30144.
                    If K = 5 Then
                        SetupEdit.SensorCkBx21.Checked = True
                        SetupEdit.SensorCkBx21.Visible = True
                        SetupEdit.NameTxBx21.Visible = True
                        SetupEdit.SensorCkBx22.Checked = True
                        SetupEdit.SensorCkBx22.Visible = True
                        SetupEdit.NameTxBx22.Visible = True
                        SetupEdit.SensorCkBx23.Checked = True
                        SetupEdit.SensorCkBx23.Visible = True
                        SetupEdit.NameTxBx23.Visible = True
                        SetupEdit.SensorCkBx24.Checked = True
                        SetupEdit.SensorCkBx24.Visible = True
                        SetupEdit.NameTxBx24.Visible = True
                        SetupEdit.UnitsTxBx21.Visible = True
                        SetupEdit.UnitsTxBx22.Visible = True
                        SetupEdit.UnitsTxBx23.Visible = True
                        SetupEdit.UnitsTxBx24.Visible = True
                        ' Channel 0 of slot 5 is at 27614 + 5 * 440 = 29814.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 29814, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx21.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx21.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx21.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx21.Text = ControlMain.Units
                        End Select
                        ' Channel 1 of slot 5 is at 29814 + 110 = 29924.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 29924, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx22.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx22.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx22.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx22.Text = ControlMain.Units
                        End Select
                        ' Channel 2 of slot 5 is at 29814 + 2 * 110 = 30034.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 30034, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx23.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx23.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx23.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx23.Text = ControlMain.Units
                        End Select
                        ' The last units register read by the routine: 27614 + 5 * 440 + 3 * 110 =
                        ' 30144, for channel 3 of slot 5.
                        ScratchPad = 0
                        ComPort.ReadHoldingRegisters(0, StartReg, 30144, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ScratchPad = ComPort.Register(0, 0)
                        End If
                        ' This is the last label the routine sets. The port stays open afterwards,
                        ' so the next call skips OpenConnection.
                        Select Case ScratchPad
                            Case 73
                                SetupEdit.UnitsTxBx24.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx24.Text = "PRC"
                            Case 1538
                                SetupEdit.UnitsTxBx24.Text = "%RH"
                            Case 1540
                                SetupEdit.UnitsTxBx24.Text = ControlMain.Units
                        End Select
                    End If

            End Select
        Next
    End Sub

End Class
