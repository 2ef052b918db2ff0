Imports System.Configuration
Imports AxMBAXPLib
Public Class D4TConfigure

    ''' <summary>
    ''' Fills the setup form from the controller and returns nothing: every result is written
    ''' straight onto SetupEdit's controls. The steps run in a fixed order: open the link, read the
    ''' part number, hide all 24 sensor rows, read six presence words, then show and label only the
    ''' rows those words select. Each read is a blocking ReadHoldingRegisters, UpdateOnce, F4CommOK
    ''' sequence. If all six words are &amp;H1600, the call makes 1 + 6 + 24 = 31 reads.
    ''' </summary>
    Public Shared Sub D4TValues(ByRef SetupEdit As D4TSetupEdit, ByRef ComPort As AxMBAXPLib.AxMbaxp)
        ' Fifteen elements, indexes 0 to 14, one character for each of the 15 registers read for
        ' the part number.
        Dim D4T_PartNum(14) As String
        Dim D4T_SensorConfig(19) As String
        ' Six entries, one presence word for each group of four sensor slots: entry C4 covers
        ' slots 4*C4+1 to 4*C4+4.
        Dim D4T_Configure(5) As Integer
        ' Only element 0 is ever written; it is set to 0 before every units read and overwritten
        ' by a read that succeeds, so the value never carries from one sensor to the next.
        Dim D4T_Units(7) As Integer
        Dim ErrMssge(3) As Integer

        ' Passed unchanged as the second argument of every ReadHoldingRegisters call here, so
        ' every read goes to the same target.
        Dim slaveAddress As Integer = 1

        ComPort.IsConnected() 'check to see if connected

        ' MainStartup.LicenseFlag is shared across calls, so the key is applied only on the first
        ' call that reaches this point; setting the flag straight after makes every later call
        ' skip activation.
        If MainStartup.LicenseFlag = False Then
            ComPort.LicenseKey("YOUR-LICENSE-KEY") 'activate the com object
            MainStartup.LicenseFlag = True
        End If
        ' Set before the connection check so that any OpenConnection below uses this timeout.
        ComPort.ConnectTimeout = 5000
        ComPort.IsConnected()
        ' Opens only when IsConnected reports 0, so a link left open by an earlier call is reused
        ' rather than reopened.
        If ComPort.IsConnected = 0 Then
            ComPort.OpenConnection()
        End If
        ComPort.IsConnected()
        ' Starts at register 16 and reads 15 of them, so Register(0, 0) through Register(0, 14)
        ' hold addresses 16 through 30. Every read in this method uses slot 0, so each new read
        ' replaces what the previous one left there.
        Call ComPort.ReadHoldingRegisters(0, slaveAddress, 16, 15, MainStartup.UpdateRate0)     '16 and up is the sensor serial #
        'REM- VBMatrix Port configuration can poll a max of 16 registers at a time.  That seems to be the limit..
        Call ComPort.UpdateOnce(0)
        ' Register values are used only when F4CommOK returns True. If it fails, all 15 entries
        ' stay Nothing and the method does not stop: the sensor reads below still run.
        If WaitFor.F4CommOK(ComPort) = True Then
            ' Each register carries one character code, and Chr turns it into a one-character
            ' string. Element n of the array comes from address 16 + n.
            D4T_PartNum(0) = Chr(ComPort.Register(0, 0))
            D4T_PartNum(1) = Chr(ComPort.Register(0, 1))
            D4T_PartNum(2) = Chr(ComPort.Register(0, 2))
            D4T_PartNum(3) = Chr(ComPort.Register(0, 3))

            D4T_PartNum(4) = Chr(ComPort.Register(0, 4))
            D4T_PartNum(5) = Chr(ComPort.Register(0, 5))
            D4T_PartNum(6) = Chr(ComPort.Register(0, 6))
            D4T_PartNum(7) = Chr(ComPort.Register(0, 7))

            D4T_PartNum(8) = Chr(ComPort.Register(0, 8))
            D4T_PartNum(9) = Chr(ComPort.Register(0, 9))
            D4T_PartNum(10) = Chr(ComPort.Register(0, 10))
            D4T_PartNum(11) = Chr(ComPort.Register(0, 11))


            ' The last three characters come from addresses 28, 29 and 30, which ends the
            ' 15-register block.
            D4T_PartNum(12) = Chr(ComPort.Register(0, 12))
            D4T_PartNum(13) = Chr(ComPort.Register(0, 13))
            D4T_PartNum(14) = Chr(ComPort.Register(0, 14))
        End If

        ' Cleared first because the loop appends with +=. Without this, calling the method again
        ' on the same form would add the new part number after the old one.
        SetupEdit.WELVIMEXPartNumLbl.Text = ""
        ' Joins the 15 characters in register order; an entry left as Nothing after a failed read
        ' adds no characters.
        For x = 0 To 14 'format the array as a string 
            SetupEdit.WELVIMEXPartNumLbl.Text += (D4T_PartNum(x))
        Next
        ' Stores only the twelfth character, index 11 (read from address 27), on the form. It is
        ' Nothing when the part-number read failed.
        SetupEdit.D4TConfig = D4T_PartNum(11)

        ' All 24 rows are unchecked and hidden before any presence word is read. Only rows the
        ' controller reports are turned back on, so without this reset a sensor shown by an
        ' earlier call would stay checked and visible.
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


        ' The units boxes are hidden but their Text is not cleared, so a box keeps its old text
        ' until a later units read matches one of the four handled codes.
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

        ' First pass: collects all six presence words before any form work. The address is 4*30 +
        ' C4*120 = 120 + 120*C4, giving 120, 240, 360, 480, 600 and 720 for C4 = 0 to 5. Each read
        ' asks for a single register.
        For C4 As Integer = 0 To 5
            ComPort.ReadHoldingRegisters(0, slaveAddress, (4 * 30 + C4 * 120), 1, MainStartup.UpdateRate0)
            ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) = True Then
                ' On a failed read the entry keeps its Integer default of 0, which matches no Case
                ' below, so that whole group of four rows stays hidden.
                D4T_Configure(C4) = ComPort.Register(0, 0) 'register number with the sensor presence set
            End If
        Next

        ' Second pass: each presence word decides what happens to its own group of four slots.
        ' Only one of the If C4 = n blocks in each branch can run per iteration.
        For C4 As Integer = 0 To 5
            Select Case D4T_Configure(C4) 'D4T_Configure(x) represents sensors 1-24 reported in the D4T manual as "Four bytes are used to indicate the presence of the 24 sensors." 
                ' Any of these fifteen values shows only the first slot of the group (1, 5, 9, 13,
                ' 17 or 21 for C4 = 0 to 5) and reads only that slot's units. There is no Case
                ' Else, so a value not listed here or under &H1600 leaves all four rows hidden.
                Case &H1300, &H1301, &H1303, &H1305, &H1311, &H1313, &H1315, &H1320, &H1321, &H1323, &H1330, &H1331, &H1333, &H1341, &H1343 '5x Hum & Temp
                    ' C4 = 0 is the group of slots 1 to 4; this branch turns on only slot 1.
                    If C4 = 0 Then 'sensor1
                        SetupEdit.SensorCkBx1.Checked = True
                        SetupEdit.SensorCkBx1.Visible = True
                        SetupEdit.NameTxBx1.Visible = True
                        SetupEdit.UnitsTxBx1.Visible = True
                        ' Units register for slot 1. The units registers of consecutive slots are
                        ' &H6E (110) apart, so slot n uses &H6BDE + (n - 1) * &H6E; slot 1 is
                        ' 27614.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H6BDE, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        ' Only codes 73, 75, 1538 and 1540 set the text. Any other code, including
                        ' the 0 left by a failed read, leaves the now visible box with whatever
                        ' Text it already held.
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx1.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx1.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx1.Text = "%RH"
                            ' Unlike the other three codes, 1540 has no fixed string: it copies
                            ' MainStartup.D4TDisplayUnits, so the text shown depends on that
                            ' shared value at the moment this line runs.
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx1.Text = MainStartup.D4TDisplayUnits
                        End Select
                    End If
                    ' C4 = 1 is the group of slots 5 to 8; this branch shows slot 5 only.
                    If C4 = 1 Then 'sensor5
                        SetupEdit.SensorCkBx5.Checked = True
                        SetupEdit.SensorCkBx5.Visible = True
                        SetupEdit.NameTxBx5.Visible = True
                        SetupEdit.UnitsTxBx5.Visible = True
                        ' Slot 5: &H6BDE + 4 * &H6E = 27614 + 440 = 28054, which is &H6D96.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H6D96, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        ' Same code-to-text mapping as slot 1, applied to UnitsTxBx5.
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx5.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx5.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx5.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K


                                SetupEdit.UnitsTxBx5.Text = MainStartup.D4TDisplayUnits
                        End Select
                    End If

                    ' C4 = 2 is the group of slots 9 to 12; only slot 9 is shown.
                    If C4 = 2 Then 'sensor9
                        SetupEdit.SensorCkBx9.Checked = True
                        SetupEdit.SensorCkBx9.Visible = True
                        SetupEdit.NameTxBx9.Visible = True
                        SetupEdit.UnitsTxBx9.Visible = True
                        ' Slot 9: 27614 + 8 * 110 = 28494, which is &H6F4E.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H6F4E, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        ' Same mapping, written to UnitsTxBx9.
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx9.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx9.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx9.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx9.Text = MainStartup.D4TDisplayUnits
                        End Select
                    End If

                    ' C4 = 3 is the group of slots 13 to 16; only slot 13 is shown.
                    If C4 = 3 Then 'sensor13
                        SetupEdit.SensorCkBx13.Checked = True
                        SetupEdit.SensorCkBx13.Visible = True
                        SetupEdit.NameTxBx13.Visible = True
                        SetupEdit.UnitsTxBx13.Visible = True
                        ' Slot 13: 27614 + 12 * 110 = 28934, which is &H7106.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H7106, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        ' Same mapping, written to UnitsTxBx13.
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx13.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx13.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx13.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx13.Text = MainStartup.D4TDisplayUnits
                        End Select
                    End If

                    ' C4 = 4 is the group of slots 17 to 20; only slot 17 is shown.
                    If C4 = 4 Then 'sensor17
                        SetupEdit.SensorCkBx17.Checked = True
                        SetupEdit.SensorCkBx17.Visible = True
                        SetupEdit.NameTxBx17.Visible = True
                        SetupEdit.UnitsTxBx17.Visible = True
                        ' Slot 17: 27614 + 16 * 110 = 29374, which is &H72BE.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H72BE, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        ' Same mapping, written to UnitsTxBx17.
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx17.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx17.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx17.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx17.Text = MainStartup.D4TDisplayUnits
                        End Select
                    End If

                    ' C4 = 5 is the last group, slots 21 to 24; only slot 21 is shown.
                    If C4 = 5 Then 'sensor21
                        SetupEdit.SensorCkBx21.Checked = True
                        SetupEdit.SensorCkBx21.Visible = True
                        SetupEdit.NameTxBx21.Visible = True
                        SetupEdit.UnitsTxBx21.Visible = True
                        ' Slot 21: 27614 + 20 * 110 = 29814, which is &H7476.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H7476, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        ' Same mapping, written to UnitsTxBx21; this is the last branch for the
                        ' fifteen-value Case.
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx21.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx21.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx21.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx21.Text = MainStartup.D4TDisplayUnits
                        End Select
                    End If

                ' &H1600 turns on all four slots of the group and makes four units reads, one for
                ' each slot, in slot order.
                Case &H1600 '4x Hum or Temp = 1 or 2 RH&T Sensors 
                    ' C4 = 0: slots 1 to 4 are checked and made visible together.
                    If C4 = 0 Then 'sensor1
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
                        ' All four units boxes are made visible before their reads. A box whose
                        ' read returns an unhandled code stays visible with its previous text.
                        SetupEdit.UnitsTxBx1.Visible = True
                        SetupEdit.UnitsTxBx2.Visible = True
                        SetupEdit.UnitsTxBx3.Visible = True
                        SetupEdit.UnitsTxBx4.Visible = True
                        ' Same slot 1 address as in the single-sensor branch, because both
                        ' branches start at the group's first slot.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H6BDE, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        ' Each of the four reads below is followed by its own Select Case, because
                        ' the shared D4T_Units(0) is overwritten by the next read.
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx1.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx1.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx1.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K


                                SetupEdit.UnitsTxBx1.Text = MainStartup.D4TDisplayUnits
                        End Select

                        ' Slot 2: 27614 + 110 = 27724, which is &H6C4C.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H6C4C, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx2.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx2.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx2.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx2.Text = MainStartup.D4TDisplayUnits
                        End Select

                        ' Slot 3: 27614 + 2 * 110 = 27834, which is &H6CBA.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H6CBA, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx3.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx3.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx3.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx3.Text = MainStartup.D4TDisplayUnits
                        End Select

                        ' Slot 4: 27614 + 3 * 110 = 27944, which is &H6D28; this is the last read
                        ' for group 0.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H6D28, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx4.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx4.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx4.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx4.Text = MainStartup.D4TDisplayUnits
                        End Select


                    End If

                    ' C4 = 1: slots 5 to 8 are turned on together.
                    If C4 = 1 Then 'sensor5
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
                        ' The units boxes for slots 5 to 8 are shown before any of their four
                        ' reads.
                        SetupEdit.UnitsTxBx5.Visible = True
                        SetupEdit.UnitsTxBx6.Visible = True
                        SetupEdit.UnitsTxBx7.Visible = True
                        SetupEdit.UnitsTxBx8.Visible = True
                        ' Slot 5 again at &H6D96, the same register as in the single-sensor
                        ' branch.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H6D96, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx5.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx5.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx5.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K


                                SetupEdit.UnitsTxBx5.Text = MainStartup.D4TDisplayUnits
                        End Select

                        ' Slot 6: 27614 + 5 * 110 = 28164, which is &H6E04.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H6E04, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx6.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx6.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx6.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K


                                SetupEdit.UnitsTxBx6.Text = MainStartup.D4TDisplayUnits
                        End Select

                        ' Slot 7: 27614 + 6 * 110 = 28274, which is &H6E72.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H6E72, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx7.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx7.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx7.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K


                                SetupEdit.UnitsTxBx7.Text = MainStartup.D4TDisplayUnits
                        End Select

                        ' Slot 8: 27614 + 7 * 110 = 28384, which is &H6EE0; this is the last read
                        ' for group 1.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H6EE0, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx8.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx8.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx8.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K


                                SetupEdit.UnitsTxBx8.Text = MainStartup.D4TDisplayUnits
                        End Select

                    End If

                    ' C4 = 2: slots 9 to 12 are turned on together.
                    If C4 = 2 Then 'sensor9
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

                        ' Slot 9 again at &H6F4E, the same register as in the single-sensor
                        ' branch.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H6F4E, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx9.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx9.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx9.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx9.Text = MainStartup.D4TDisplayUnits
                        End Select

                        ' Slot 10: 27614 + 9 * 110 = 28604, which is &H6FBC.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H6FBC, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx10.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx10.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx10.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx10.Text = MainStartup.D4TDisplayUnits
                        End Select

                        ' Slot 11: 27614 + 10 * 110 = 28714, which is &H702A.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H702A, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx11.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx11.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx11.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx11.Text = MainStartup.D4TDisplayUnits
                        End Select

                        ' Slot 12: 27614 + 11 * 110 = 28824, which is &H7098; this is the last
                        ' read for group 2.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H7098, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx12.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx12.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx12.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx12.Text = MainStartup.D4TDisplayUnits
                        End Select
                    End If

                    ' C4 = 3: slots 13 to 16 are turned on together.
                    If C4 = 3 Then 'sensor13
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
                        ' Slot 13 again at &H7106, the same register as in the single-sensor
                        ' branch.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H7106, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx13.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx13.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx13.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx13.Text = MainStartup.D4TDisplayUnits
                        End Select

                        ' Slot 14: 27614 + 13 * 110 = 29044, which is &H7174.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H7174, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx14.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx14.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx14.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx14.Text = MainStartup.D4TDisplayUnits
                        End Select

                        ' Slot 15: 27614 + 14 * 110 = 29154, which is &H71E2.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H71E2, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx15.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx15.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx15.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx15.Text = MainStartup.D4TDisplayUnits
                        End Select

                        ' Slot 16: 27614 + 15 * 110 = 29264, which is &H7250; this is the last
                        ' read for group 3.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H7250, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx16.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx16.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx16.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx16.Text = MainStartup.D4TDisplayUnits
                        End Select
                    End If

                    ' C4 = 4: slots 17 to 20 are turned on together.
                    If C4 = 4 Then 'sensor17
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
                        ' Slot 17 again at &H72BE, the same register as in the single-sensor
                        ' branch.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H72BE, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx17.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx17.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx17.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx17.Text = MainStartup.D4TDisplayUnits
                        End Select

                        ' Slot 18: 27614 + 17 * 110 = 29484, which is &H732C.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H732C, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx18.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx18.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx18.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx18.Text = MainStartup.D4TDisplayUnits
                        End Select

                        ' Slot 19: 27614 + 18 * 110 = 29594, which is &H739A.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H739A, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx19.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx19.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx19.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx19.Text = MainStartup.D4TDisplayUnits
                        End Select

                        ' Slot 20: 27614 + 19 * 110 = 29704, which is &H7408; this is the last
                        ' read for group 4.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H7408, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx20.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx20.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx20.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx20.Text = MainStartup.D4TDisplayUnits
                        End Select
                    End If

                    ' C4 = 5: slots 21 to 24, the last group, are turned on together.
                    If C4 = 5 Then 'sensor21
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
                        ' Slot 21 again at &H7476, the same register as in the single-sensor
                        ' branch.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H7476, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx21.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx21.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx21.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx21.Text = MainStartup.D4TDisplayUnits
                        End Select


                        ' Slot 22: 27614 + 21 * 110 = 29924, which is &H74E4.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H74E4, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx22.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx22.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx22.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx22.Text = MainStartup.D4TDisplayUnits
                        End Select


                        ' Slot 23: 27614 + 22 * 110 = 30034, which is &H7552.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H7552, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx23.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx23.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx23.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx23.Text = MainStartup.D4TDisplayUnits
                        End Select

                        ' Slot 24: 27614 + 23 * 110 = 30144, which is &H75C0. This is the highest
                        ' register the method reads, so a slot 25 would need 30254.
                        D4T_Units(0) = 0
                        ComPort.ReadHoldingRegisters(0, slaveAddress, &H75C0, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            D4T_Units(0) = ComPort.Register(0, 0)
                        End If
                        ' Last units mapping of the method; after it the loop moves on to the next
                        ' presence word, or ends after C4 = 5.
                        Select Case D4T_Units(0)

                            Case 73
                                SetupEdit.UnitsTxBx24.Text = "%"
                            Case 75
                                SetupEdit.UnitsTxBx24.Text = "PRC"
                            Case 1538 ' hex 602
                                SetupEdit.UnitsTxBx24.Text = "%RH"
                            Case 1540 'hex 604 

                                '0 = C
                                'Hex 602 = 1538D msg=%RH
                                'Hex 604 = 1540 D=
                                '73 = I
                                '75 = K

                                SetupEdit.UnitsTxBx24.Text = MainStartup.D4TDisplayUnits
                        End Select
                    End If
            End Select

        Next
        ' Runs after all sensor reads and whether or not any of them succeeded. Windows Forms
        ' accepts only -1 up to the item count minus 1 for SelectedIndex, so an InputScale value
        ' outside that range makes this assignment throw.
        SetupEdit.InputScaleCmBx.SelectedIndex = MainStartup.Menus.InputScale 'set Scale and Gain according to D4_TN2 instead of backup files (or defaults)
    End Sub

End Class
