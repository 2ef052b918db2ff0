Imports Profile.Forms

''' <summary>
''' Reads profile step data from the controller over the Modbus control. F4Data and FromF4 use
''' fixed addresses around 4000 and pick a step by writing a register first. WELVIMEXData and PMData
''' walk per-step address fields kept on Main1 and move them on after each step. Every member is
''' Shared and keeps its state on the Main1, SetupInfo and IProfileEditor objects passed in.
''' </summary>
Public Class GetF4Profile

    ''' <summary>
    ''' Fills one row of ControlMain.F4StepsAll per call, at row ProfileStepNumber - 1, with
    ''' display text, event values and setpoints. A caller repeats the call while ShowGraphFlag
    ''' stays set. Each pass reads the current step and writes the step number to register 4001
    ''' for the next pass. Once an End step or row 49 sets ProfileEndCount, the step number
    ''' stops advancing. When the row just filled matches ProfileEndCount, ShowGraphFlag is
    ''' cleared and the sequence ends.
    ''' </summary>
    Public Shared Sub F4Data(ByVal ControlMain As Main1, ByVal ComPort As AxMBAXPLib.AxMbaxp, ByVal SetupInfoTemp As SetupInfo, ByVal ProfileEditor As IProfileEditor)

        Try

            ' Column indexes into the second dimension of F4StepsAll. The finished step text
            ' goes in column 3. Columns 9 to 11 hold the three values read from registers 4009
            ' to 4011, which the display text later shows as hours, minutes and seconds.
            Const iProgStep As Short = 3
            Const iProgStatus As Short = 9
            Const iComStepNumber As Short = 10
            Const iProgTemp As Short = 11

            ' Columns for the four wait values read from the block at 4013, spaced two apart
            ' at 21, 23, 25 and 27.
            Const iWaitForDout1 As Integer = 21
            Const iWaitForDout2 As Integer = 23
            Const iWaitForDout3 As Integer = 25
            Const iWaitForDout4 As Integer = 27

            ' Columns 30 to 37 receive the eight event On/Off strings from registers 4030 to
            ' 4037 in register order, whatever the constant names say. This happens only for
            ' steps that are not Autostart steps.
            Const iCh1GSoakDevAddr As Integer = 30
            Const iCH2GSoakDevAddr As Integer = 31

            Const iEventOut1 As Integer = 32
            Const iEventOut2 As Integer = 33
            Const iEventOut3 As Integer = 34
            Const iEventOut4 As Integer = 35
            Const iEventOut5 As Integer = 36
            Const iEventOut6 As Integer = 37

            Const iTempRate As Double = 43

            ' Columns for the two target setpoints. They are filled from registers 4044 and
            ' 4045 scaled by the divisors, or from the last values read, depending on the step
            ' type.
            Const iTargetSP1 As Integer = 44
            Const iTargetSP2 As Integer = 45

            ' Columns 48 and 49 receive the plain values of registers 4048 and 4049. Column 50
            ' receives the first of the three jump registers read from 4050.
            Const iRampSoakHrAddr As Integer = 48
            Const iRampSoakMinAddr As Integer = 49
            Const iRampSoakSecAddr As Integer = 50

            ' Jump target step and repeat count, read from registers 4051 and 4052 and padded
            ' to two digits.
            Const iJumpStepAddr As Integer = 51
            Const iJumpCountAddr As Integer = 52


            Dim lProfileType As Short = 0

            'get the most current info on the state of this F4H
            ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 4000, 1, MainStartup.UpdateRate0)

            ' UpdateOnce runs the transfer set up on slot 0 by the preceding
            ' ReadHoldingRegisters call. Every exchange in this file is such a pair, and
            ' results are then taken from Register(0, n), where n counts from the start
            ' address.
            ComPort.UpdateOnce(0)

            If WaitFor.F4CommOK(ComPort) = True Then

                ' Keeps the value of register 4000 only when WaitFor.F4CommOK reports success;
                ' otherwise lProfileType stays 0.
                lProfileType = ComPort.Register(0, 0)
            End If

            ' The network address from setup. It is passed as the second argument of every
            ' read and write below.
            Dim lRegOffset As Integer = SetupInfoTemp.NetworkAddr
            Dim RowIterator As Short

            ' Everything below runs only while the graph is being filled. With ShowGraphFlag
            ' False the call performs only the 4000 read and leaves F4StepsAll untouched.
            If ControlMain.ShowGraphFlag Then

                ' ProfileStepNumber counts from 1 in this method, so step 1 fills row 0 and
                ' step 50 fills row 49, the last row this method fills.
                RowIterator = ControlMain.ProfileStepNumber - 1

                ' True means a full step read. False means only the current row's two target
                ' setpoints are refreshed. The flag is cleared once the End step or row 49 has
                ' been reached.
                If ControlMain.FillArrayFlag Then

                    ' receive this information only once at the beginning of the ProfileStep

                    ComPort.ReadHoldingRegisters(0, lRegOffset, 4003, 1, MainStartup.UpdateRate0)

                    ' Runs the read of the step type register 4003 for the step selected
                    ' through register 4001.
                    ComPort.UpdateOnce(0)

                    Dim iTimeout As Integer = 0

                    ' Counts passes while the port reports busy, up to
                    ' MainStartup.TimeoutCount. Reaching the limit shows message 16 and sets
                    ' CommError. That also ends this loop and makes every later loop of this
                    ' kind skip its wait until CommError is cleared.
                    Do While ComPort.IsBusy(0) And (iTimeout < MainStartup.TimeoutCount) And ControlMain.CommError = False
                        iTimeout = iTimeout + 1
                        If iTimeout = MainStartup.TimeoutCount Then
                            MessageBox.Show("16-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop

                    ' Clears CommError whenever the count stayed below the limit. If an
                    ' earlier call left CommError set, the loop above skips at once with
                    ' iTimeout at 0, so the flag is cleared here and the next wait runs
                    ' normally.
                    If iTimeout < MainStartup.TimeoutCount Then
                        ControlMain.CommError = False
                    End If

                    Dim sStringHolder As String = ""

                    ' The step type becomes a string such as "3". The same value drives both
                    ' Select Case blocks and is later turned into display text with Replace.
                    sStringHolder = sStringHolder & String.Format("{0:0}", ComPort.Register(0, 0))

                    ' Types 0 to 5 are known. Type 0 needs no read here because the Autostart
                    ' details come from registers 4004 to 4011 further down. Type 5 needs none
                    ' because an End step shows no time or rate.
                    Select Case sStringHolder

                        Case "0"


                        Case "1"

                            ' For a time ramp, three consecutive registers from 4009 are read;
                            ' Register(0, 0) to (0, 2) hold 4009, 4010 and 4011.
                            ComPort.ReadHoldingRegisters(0, lRegOffset, 4009, 3, MainStartup.UpdateRate0)

                            ComPort.UpdateOnce(0)

                            If WaitFor.F4CommOK(ComPort) = True Then
                            End If

                            ' "{0:00}" pads to two digits, so a register value of 5 is stored
                            ' as "05" and the time text later reads like "01:05:00". Values of
                            ' 100 or more keep all their digits.
                            ControlMain.F4StepsAll(RowIterator, iProgStatus) = String.Format("{0:00}", ComPort.Register(0, 0))
                            ControlMain.F4StepsAll(RowIterator, iComStepNumber) = String.Format("{0:00}", ComPort.Register(0, 1))
                            ControlMain.F4StepsAll(RowIterator, iProgTemp) = String.Format("{0:00}", ComPort.Register(0, 2))
                            ' Reads the wait block from 4013. The values are stored as numbers
                            ' and compared later, as strings, against "1" and "2".
                            ComPort.ReadHoldingRegisters(0, lRegOffset, 4013, 4, MainStartup.UpdateRate0)

                            ComPort.UpdateOnce(0)

                            If WaitFor.F4CommOK(ComPort) = True Then
                            End If

                            ControlMain.F4StepsAll(RowIterator, iWaitForDout1) = ComPort.Register(0, 0)
                            ControlMain.F4StepsAll(RowIterator, iWaitForDout2) = ComPort.Register(0, 1)
                            ControlMain.F4StepsAll(RowIterator, iWaitForDout3) = ComPort.Register(0, 2)
                            ControlMain.F4StepsAll(RowIterator, iWaitForDout4) = ComPort.Register(0, 3)
                        Case "2"

                            ' A rate ramp has no duration; its rate comes from the single
                            ' register 4043.
                            ComPort.ReadHoldingRegisters(0, lRegOffset, 4043, 1, MainStartup.UpdateRate0)

                            ComPort.UpdateOnce(0)

                            If WaitFor.F4CommOK(ComPort) = True Then
                            End If

                            Dim lTempRate As Decimal = ComPort.Register(0, 0)

                            ' The register carries tenths, so dividing by 10 as Decimal gives
                            ' the rate: 25 becomes 2.5 and is stored as "2.5". "{0:0.0}"
                            ' always shows one decimal, so 30 is stored as "3.0".
                            lTempRate = lTempRate / 10

                            ControlMain.F4StepsAll(RowIterator, iTempRate) = String.Format("{0:0.0}", lTempRate)
                            ComPort.ReadHoldingRegisters(0, lRegOffset, 4013, 4, MainStartup.UpdateRate0)

                            ComPort.UpdateOnce(0)

                            If WaitFor.F4CommOK(ComPort) = True Then
                            End If


                            ControlMain.F4StepsAll(RowIterator, iWaitForDout1) = ComPort.Register(0, 0)
                            ControlMain.F4StepsAll(RowIterator, iWaitForDout2) = ComPort.Register(0, 1)
                            ControlMain.F4StepsAll(RowIterator, iWaitForDout3) = ComPort.Register(0, 2)
                            ControlMain.F4StepsAll(RowIterator, iWaitForDout4) = ComPort.Register(0, 3)

                        ' A soak reads the same registers as a time ramp, because both are
                        ' shown with an hours:minutes:seconds duration.
                        Case "3" '/ Soak

                            ComPort.ReadHoldingRegisters(0, lRegOffset, 4009, 3, MainStartup.UpdateRate0)

                            ComPort.UpdateOnce(0)

                            If WaitFor.F4CommOK(ComPort) = True Then
                            End If

                            ControlMain.F4StepsAll(RowIterator, iProgStatus) = String.Format("{0:00}", ComPort.Register(0, 0))
                            ControlMain.F4StepsAll(RowIterator, iComStepNumber) = String.Format("{0:00}", ComPort.Register(0, 1))
                            ControlMain.F4StepsAll(RowIterator, iProgTemp) = String.Format("{0:00}", ComPort.Register(0, 2))
                            ComPort.ReadHoldingRegisters(0, lRegOffset, 4013, 4, MainStartup.UpdateRate0)

                            ComPort.UpdateOnce(0)

                            If WaitFor.F4CommOK(ComPort) = True Then
                            End If

                            ControlMain.F4StepsAll(RowIterator, iWaitForDout1) = ComPort.Register(0, 0)
                            ControlMain.F4StepsAll(RowIterator, iWaitForDout2) = ComPort.Register(0, 1)
                            ControlMain.F4StepsAll(RowIterator, iWaitForDout3) = ComPort.Register(0, 2)
                            ControlMain.F4StepsAll(RowIterator, iWaitForDout4) = ComPort.Register(0, 3)

                        Case "4" ' / Jump

                            ' A jump step reads three registers from 4050. The first goes to
                            ' column 50, the second is the target step and the third is the
                            ' repeat count.
                            ComPort.ReadHoldingRegisters(0, lRegOffset, 4050, 3, MainStartup.UpdateRate0)

                            ComPort.UpdateOnce(0)

                            If WaitFor.F4CommOK(ComPort) = True Then
                            End If

                            ControlMain.F4StepsAll(RowIterator, iRampSoakSecAddr) = String.Format("{0:00}", ComPort.Register(0, 0))
                            ControlMain.F4StepsAll(RowIterator, iJumpStepAddr) = String.Format("{0:00}", ComPort.Register(0, 1))
                            ControlMain.F4StepsAll(RowIterator, iJumpCountAddr) = String.Format("{0:00}", ComPort.Register(0, 2))

                        Case "5"

                        ' Any other type code ends the graph fill. ShowGraphFlag goes False so
                        ' the text section below is skipped, the step list is cleared and the
                        ' selected profile entry gets its default label. The serial pause is
                        ' lifted and the user is told the profile is empty.
                        Case Else

                            ControlMain.ShowGraphFlag = False
                            ProfileEditor.StepLstBx.Items.Clear()

                            If ProfileEditor.ProfileLstBx.SelectedIndex <> -1 Then
                                ' Rebuilds the default label from the list index: selected
                                ' index 2 gives "3:PROFILE3". This is the same "number:name"
                                ' form that FromF4 later splits at the colon.
                                ProfileEditor.ProfileLstBx.Items(ProfileEditor.ProfileLstBx.SelectedIndex) = ((ProfileEditor.ProfileLstBx.SelectedIndex + 1).ToString & ":" & "PROFILE" & (ProfileEditor.ProfileLstBx.SelectedIndex + 1).ToString)
                            End If

                            ' The pause has to be lifted here because the normal end of the
                            ' sequence further down is skipped once ShowGraphFlag is False.
                            MainStartup.PauseSerialComPort = False

                            MessageBox.Show("Profile is empty, please select another Profile in the list")

                    End Select

                    ' Re-checked because the Case Else above can clear ShowGraphFlag. In that
                    ' case no text, events or setpoints are written for the row.
                    If ControlMain.ShowGraphFlag Then

                        ' Hr, Min and Sec take the columns filled from registers 4009 to 4011;
                        ' only the time ramp and soak texts use them.
                        Dim Hr As String = ControlMain.F4StepsAll(RowIterator, iProgStatus)
                        Dim Min As String = ControlMain.F4StepsAll(RowIterator, iComStepNumber)
                        Dim Sec As String = ControlMain.F4StepsAll(RowIterator, iProgTemp)

                        ' The displayed step number is one more than the row, so row 0 is
                        ' shown as "1".
                        Dim Step_Number_String As String = String.Format("{0:0}", (RowIterator + 1))

                        ' Each case swaps the one-digit type code for its full text with
                        ' Replace. Because sStringHolder holds only that digit, the replace
                        ' acts as an assignment. For example, type "3" on row 4 with 01, 30
                        ' and 00 gives "5: Soak", "Time:" and "01:30:00" on separate lines.
                        Select Case sStringHolder

                            Case "0"

                                ' Autostart text carries only the step number; the start date
                                ' or day is appended later from registers 4004 to 4011.
                                sStringHolder = sStringHolder.Replace("0", Step_Number_String & ":" & " " & "Autostart")

                            Case "1"

                                sStringHolder = sStringHolder.Replace("1", Step_Number_String & ":" & " " & "Ramp" & vbNewLine & "Time:" & vbNewLine & Hr & ":" & Min & ":" & Sec)

                                ' Each of the four wait values adds a "Wait for:" line with
                                ' the matching digital input label from setup. A value of 1
                                ' appends the label with "Off", 2 with "On", and any other
                                ' value adds nothing. Inputs are checked in order 1 to 4, so
                                ' several waits stack in that order under the step text.
                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout1).ToString = "1" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx1 & " " & "Off"

                                End If

                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout1).ToString = "2" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx1 & " " & "On"
                                End If

                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout2).ToString = "1" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx2 & " " & "Off"
                                End If

                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout2).ToString = "2" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx2 & " " & "On"
                                End If

                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout3).ToString = "1" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx3 & " " & "Off"
                                End If

                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout3).ToString = "2" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx3 & " " & "On"
                                End If


                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout4).ToString = "1" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx4 & " " & "Off"
                                End If

                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout4).ToString = "2" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx4 & " " & "On"
                                End If

                            Case "2"

                                ' Rate-ramp text shows the rate string stored earlier in this
                                ' pass, e.g. "2: Ramp", "Rate: ", "2.5". The wait lines below
                                ' follow the same rule as the time ramp: 1 is Off, 2 is On.
                                sStringHolder = sStringHolder.Replace("2", Step_Number_String & ":" & " " & "Ramp" & vbNewLine & "Rate: " & vbNewLine & ControlMain.F4StepsAll(RowIterator, iTempRate))

                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout1).ToString = "1" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx1 & " " & "Off"
                                End If

                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout1).ToString = "2" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx1 & " " & "On"
                                End If

                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout2).ToString = "1" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx2 & " " & "Off"
                                End If

                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout2).ToString = "2" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx2 & " " & "On"
                                End If

                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout3).ToString = "1" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx3 & " " & "Off"
                                End If

                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout3).ToString = "2" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx3 & " " & "On"
                                End If

                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout4).ToString = "1" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx4 & " " & "Off"
                                End If

                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout4).ToString = "2" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx4 & " " & "On"
                                End If

                            ' Soak text uses the same duration layout and wait rules as the
                            ' time ramp, with "Soak" in place of "Ramp".
                            Case "3"   '/ Soak

                                sStringHolder = sStringHolder.Replace("3", Step_Number_String & ":" & " " & "Soak" & vbNewLine & "Time:" & vbNewLine & Hr & ":" & Min & ":" & Sec)

                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout1).ToString = "1" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx1 & " " & "Off"
                                End If

                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout1).ToString = "2" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx1 & " " & "On"
                                End If

                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout2).ToString = "1" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx2 & " " & "Off"
                                End If

                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout2).ToString = "2" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx2 & " " & "On"
                                End If

                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout3).ToString = "1" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx3 & " " & "Off"
                                End If

                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout3).ToString = "2" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx3 & " " & "On"
                                End If

                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout4).ToString = "1" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx4 & " " & "Off"
                                End If

                                If ControlMain.F4StepsAll(RowIterator, iWaitForDout4).ToString = "2" Then

                                    sStringHolder = sStringHolder & vbNewLine & "Wait for:" & vbNewLine & SetupInfoTemp.DigitalInTxBx4 & " " & "On"
                                End If

                            Case "4" ' / Jump


                                ' F4ChannelNumber picks the layout. A value of 0 or above 9
                                ' gives the short form with only the target step and count.
                                ' Values 1 to 9 give the longer form that adds a "to Profile:"
                                ' section. Example of the short form, for row 6 jumping to
                                ' step 2 three times: "7: Jump", " to Step 02", "Count = 03".
                                If SetupInfoTemp.F4ChannelNumber = 0 Or SetupInfoTemp.F4ChannelNumber > 9 Then

                                    sStringHolder = sStringHolder.Replace("4", Step_Number_String & ":" & " " & "Jump" & vbNewLine & " to Step " & ControlMain.F4StepsAll(RowIterator, iJumpStepAddr) & vbNewLine & "Count = " & ControlMain.F4StepsAll(RowIterator, iJumpCountAddr))
                                Else

                                    Dim profilenumber As Integer = 0

                                    profilenumber = ControlMain.F4StepsAll(RowIterator, iRampSoakSecAddr) - 1

                                    Dim sProfName As String = ""

                                    sStringHolder = sStringHolder.Replace("4", Step_Number_String & ":" & " " & "Jump" & vbNewLine & "to Profile:" & vbNewLine & sProfName _
                                                                          & vbNewLine & vbNewLine & "to Step " & ControlMain.F4StepsAll(RowIterator, iJumpStepAddr) _
                                                                          & vbNewLine & "Count = " & ControlMain.F4StepsAll(RowIterator, iJumpCountAddr))

                                End If

                            Case "5" 'End

                                ' An End step gets no step number, only "End" and two line
                                ' breaks. The word End is what the tests below use to mark
                                ' this row as the last one.
                                sStringHolder = sStringHolder.Replace("5", "End" & vbNewLine & vbNewLine)

                        End Select

                        ' The step text is stored before the event text is appended, so the
                        ' Autostart test below sees only the step text.
                        ControlMain.F4StepsAll(RowIterator, iProgStep) = sStringHolder

                        ' Holders for the eight event values. The first two briefly hold
                        ' registers 4048 and 4049 before being overwritten by the event
                        ' registers.
                        Dim EventOut1String As String = ""
                        Dim EventOut2String As String = ""
                        Dim EventOut3String As String = ""
                        Dim EventOut4String As String = ""
                        Dim EventOut5String As String = ""
                        Dim EventOut6String As String = ""
                        Dim EventOut7String As String = ""
                        Dim EventOut8String As String = ""

                        ' Registers 4048 and 4049 are kept as plain numbers in columns 48 and
                        ' 49 for every step shown, whatever its type.
                        ComPort.ReadHoldingRegisters(0, lRegOffset, 4048, 2, MainStartup.UpdateRate0)

                        ComPort.UpdateOnce(0)

                        If WaitFor.F4CommOK(ComPort) = True Then
                        End If

                        EventOut1String = EventOut1String & String.Format("{0:0}", ComPort.Register(0, 0))
                        EventOut2String = EventOut2String & String.Format("{0:0}", ComPort.Register(0, 1))
                        ControlMain.F4StepsAll(RowIterator, iRampSoakHrAddr) = EventOut1String
                        ControlMain.F4StepsAll(RowIterator, iRampSoakMinAddr) = EventOut2String
                        ' Reads the eight event registers 4030 to 4037. Their values replace
                        ' the two values just taken from 4048 and 4049 in the first two
                        ' holders.
                        ComPort.ReadHoldingRegisters(0, lRegOffset, 4030, 8, MainStartup.UpdateRate0)

                        ComPort.UpdateOnce(0)

                        If WaitFor.F4CommOK(ComPort) = True Then
                        End If

                        EventOut1String = String.Format("{0:0}", ComPort.Register(0, 0))
                        EventOut2String = String.Format("{0:0}", ComPort.Register(0, 1))
                        EventOut3String = String.Format("{0:0}", ComPort.Register(0, 2))
                        EventOut4String = String.Format("{0:0}", ComPort.Register(0, 3))
                        EventOut5String = String.Format("{0:0}", ComPort.Register(0, 4))
                        EventOut6String = String.Format("{0:0}", ComPort.Register(0, 5))
                        EventOut7String = String.Format("{0:0}", ComPort.Register(0, 6))
                        EventOut8String = String.Format("{0:0}", ComPort.Register(0, 7))

                        ' Each value becomes On or Off: "1" turns into "On" first, then "0"
                        ' into "Off". Neither replacement text contains a digit, so the second
                        ' replace cannot alter the result of the first.
                        EventOut1String = EventOut1String.Replace("1", "On")
                        EventOut1String = EventOut1String.Replace("0", "Off")

                        EventOut2String = EventOut2String.Replace("1", "On")
                        EventOut2String = EventOut2String.Replace("0", "Off")

                        EventOut3String = EventOut3String.Replace("1", "On")
                        EventOut3String = EventOut3String.Replace("0", "Off")

                        EventOut4String = EventOut4String.Replace("1", "On")
                        EventOut4String = EventOut4String.Replace("0", "Off")

                        EventOut5String = EventOut5String.Replace("1", "On")
                        EventOut5String = EventOut5String.Replace("0", "Off")

                        EventOut6String = EventOut6String.Replace("1", "On")
                        EventOut6String = EventOut6String.Replace("0", "Off")

                        EventOut7String = EventOut7String.Replace("1", "On")
                        EventOut7String = EventOut7String.Replace("0", "Off")

                        EventOut8String = EventOut8String.Replace("1", "On")
                        EventOut8String = EventOut8String.Replace("0", "Off")

                        Dim EventString As String = ""
                        ' Registers 4004 to 4011 hold the Autostart settings. They are read
                        ' for every step but used only when the step text contains
                        ' "Autostart".
                        ComPort.ReadHoldingRegisters(0, lRegOffset, 4004, 8, MainStartup.UpdateRate0)

                        ComPort.UpdateOnce(0)

                        If WaitFor.F4CommOK(ComPort) = True Then
                        End If

                        ' Autostart steps get start date or day text instead of event text,
                        ' and their event columns keep whatever they held before.
                        If ControlMain.F4StepsAll(RowIterator, iProgStep).Contains("Autostart") Then

                            Dim strTemp As Short
                            ' Register 4004 chooses the form. A value of 0 shows a date made
                            ' from 4005, 4006 and 4007 joined by slashes; any other value
                            ' shows a day of the week from 4008. Both forms end with a time
                            ' from 4009 to 4011 padded to two digits, so 7, 5 and 0 give
                            ' "07:05:00".
                            Select Case ComPort.Register(0, 0)

                                Case 0
                                    ' Date
                                    EventString = "" & vbNewLine & vbNewLine & "Date: "
                                    EventString = EventString & ComPort.Register(0, 1).ToString
                                    EventString = EventString & "/"
                                    EventString = EventString & ComPort.Register(0, 2).ToString
                                    EventString = EventString & "/"
                                    EventString = EventString & ComPort.Register(0, 3).ToString
                                    EventString = EventString & vbNewLine & "Time: " & String.Format("{0:00}", ComPort.Register(0, 5)) _
                                                  & ":" & String.Format("{0:00}", ComPort.Register(0, 6)) & ":" & String.Format("{0:00}", ComPort.Register(0, 7))

                                Case Else
                                    Dim iDOW As String = ""
                                    strTemp = ComPort.Register(0, 4)
                                    ' Day code 0 means every day, and 1 to 7 run from Sunday
                                    ' to Saturday. Any other value leaves the day text empty.
                                    Select Case strTemp
                                        Case 0
                                            iDOW = "Every Day"
                                        Case 1
                                            iDOW = "Sunday"
                                        Case 2
                                            iDOW = "Monday"

                                        Case 3
                                            iDOW = "Tuesday"
                                        Case 4
                                            iDOW = "Wednesday"
                                        Case 5
                                            iDOW = "Thursday"
                                        Case 6
                                            iDOW = "Friday"
                                        Case 7
                                            iDOW = "Saturday"
                                    End Select

                                    EventString = vbNewLine & vbNewLine & "Day: " & iDOW & vbNewLine & "Time: " & String.Format("{0:00}", ComPort.Register(0, 5)) _
                                                  & ":" & String.Format("{0:00}", ComPort.Register(0, 6)) & ":" & String.Format("{0:00}", ComPort.Register(0, 7))

                            End Select

                        Else

                            ' The eight On/Off strings go into columns 30 to 37 in register
                            ' order. They are also passed to BuildEvent.StringIt, and the text
                            ' it returns is appended to the step text below.
                            ControlMain.F4StepsAll(RowIterator, iCh1GSoakDevAddr) = EventOut1String
                            ControlMain.F4StepsAll(RowIterator, iCH2GSoakDevAddr) = EventOut2String
                            ControlMain.F4StepsAll(RowIterator, iEventOut1) = EventOut3String
                            ControlMain.F4StepsAll(RowIterator, iEventOut2) = EventOut4String
                            ControlMain.F4StepsAll(RowIterator, iEventOut3) = EventOut5String
                            ControlMain.F4StepsAll(RowIterator, iEventOut4) = EventOut6String
                            ControlMain.F4StepsAll(RowIterator, iEventOut5) = EventOut7String
                            ControlMain.F4StepsAll(RowIterator, iEventOut6) = EventOut8String
                            EventString = BuildEvent.StringIt(ControlMain, EventOut1String, EventOut2String, EventOut3String, EventOut4String, EventOut5String, EventOut6String, EventOut7String, EventOut8String)

                        End If

                        ' Appends the Autostart or event text to the step text stored in
                        ' column 3.
                        ControlMain.F4StepsAll(RowIterator, iProgStep) = ControlMain.F4StepsAll(RowIterator, iProgStep) & EventString

                        ' End, Soak, Jump and Autostart rows, and row 49, take their setpoints
                        ' from the last values read instead of the controller. Such a row
                        ' repeats the setpoint of the latest step that had its own; only time
                        ' and rate ramps read new setpoints here.
                        If ControlMain.F4StepsAll(RowIterator, iProgStep).ToString.Contains("End") _
                        Or RowIterator = 49 _
                         Or ControlMain.F4StepsAll(RowIterator, iProgStep).ToString.Contains("Soak") _
                         Or ControlMain.F4StepsAll(RowIterator, iProgStep).ToString.Contains("Jump") _
                        Or ControlMain.F4StepsAll(RowIterator, iProgStep).ToString.Contains("Autostart") Then

                            ' "{0}" formats without rounding, so a last value of 72.5 is
                            ' stored as "72.5".
                            ControlMain.F4StepsAll(RowIterator, iTargetSP1) = String.Concat(String.Format("{0}", ControlMain.F4LastTempRead))
                            ControlMain.F4StepsAll(RowIterator, iTargetSP2) = String.Concat(String.Format("{0}", ControlMain.F4LastTempRead2))


                        Else

                            ComPort.ReadHoldingRegisters(0, lRegOffset, 4044, 2, MainStartup.UpdateRate0)

                            ComPort.UpdateOnce(0)

                            If WaitFor.F4CommOK(ComPort) = True Then
                            End If

                            ' Registers 4044 and 4045 are divided by F4Divisor1 and
                            ' F4Divisor2; with a divisor of 10, a register value of 1500 gives
                            ' "150". The scaled values are also kept as F4LastTempRead and
                            ' F4LastTempRead2 for rows that carry setpoints forward.
                            ControlMain.F4StepsAll(RowIterator, iTargetSP1) = String.Concat(String.Format("{0}", ComPort.Register(0, 0) / ControlMain.F4Divisor1))
                            ControlMain.F4LastTempRead = ComPort.Register(0, 0) / ControlMain.F4Divisor1
                            ControlMain.F4StepsAll(RowIterator, iTargetSP2) = String.Concat(String.Format("{0}", ComPort.Register(0, 1) / ControlMain.F4Divisor2))
                            ControlMain.F4LastTempRead2 = ComPort.Register(0, 1) / ControlMain.F4Divisor2


                        End If

                        ' An End step or row 49 closes the sequence. ProfileEndCount records
                        ' the 1-based number of this last step, and FillArrayFlag is cleared
                        ' so later passes only refresh setpoints.
                        If ControlMain.F4StepsAll(RowIterator, iProgStep).ToString.Contains("End") _
                        Or RowIterator = 49 Then

                            ControlMain.ProfileEndCount = ControlMain.ProfileStepNumber
                            ControlMain.FillArrayFlag = False

                        End If

                        ' The step counter moves on only until the end has been found; once
                        ' ProfileEndCount is nonzero, it stays on the last step. Example: a
                        ' three-step profile ending at step 3 fills rows 0, 1 and 2, then
                        ' ProfileEndCount becomes 3 and the counter stays at 3.
                        ' ProfileEndCount therefore has to be 0 when a new sequence starts.
                        If ControlMain.ProfileEndCount = 0 Then
                            ControlMain.ProfileStepNumber = ControlMain.ProfileStepNumber + 1
                        End If

                        ' Writes the step number to register 4001, the same register FromF4
                        ' writes before reading a step's type from 4003. After the last step,
                        ' the number written is the last step again.
                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4001, MainStartup.UpdateRate0)
                        ComPort.Register(0, 0) = ControlMain.ProfileStepNumber

                        ComPort.UpdateOnce(0)

                        ' Same busy-wait as above, reporting message 17. The counter is reset
                        ' because it still holds the count from the first wait.
                        iTimeout = 0

                        Do While ComPort.IsBusy(0) And (iTimeout < MainStartup.TimeoutCount) And ControlMain.CommError = False

                            iTimeout = iTimeout + 1

                            If iTimeout = MainStartup.TimeoutCount Then
                                MessageBox.Show("17-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")

                                ControlMain.CommError = True
                            End If
                        Loop

                    End If

                Else

                    'populate target sp 1 and target sp 2 in case the profile program is running
                    ComPort.ReadHoldingRegisters(0, lRegOffset, 4044, 2, MainStartup.UpdateRate0)

                    ' With FillArrayFlag False, the step data is not read again, only
                    ' setpoints 4044 and 4045. This keeps the current row up to date with
                    ' setpoint changes while the profile runs.
                    ComPort.UpdateOnce(0)

                    If WaitFor.F4CommOK(ComPort) = True Then
                    End If

                    If ControlMain.ShowGraphFlag Then

                        ' Same scaling as the full read; the values are also kept as the last
                        ' read for carry-forward.
                        ControlMain.F4StepsAll(RowIterator, iTargetSP1) = String.Concat(String.Format("{0}", ComPort.Register(0, 0) / ControlMain.F4Divisor1))
                        ControlMain.F4LastTempRead = ComPort.Register(0, 0) / ControlMain.F4Divisor1
                        ControlMain.F4StepsAll(RowIterator, iTargetSP2) = String.Concat(String.Format("{0}", ComPort.Register(0, 1) / ControlMain.F4Divisor2))
                        ControlMain.F4LastTempRead2 = ComPort.Register(0, 1) / ControlMain.F4Divisor2
                    End If

                End If

                If ControlMain.ShowGraphFlag Then

                    ' When the row just handled is the last step (ProfileEndCount equals row +
                    ' 1), the serial pause is lifted and ShowGraphFlag is cleared. Later calls
                    ' then do nothing beyond the initial 4000 read. In the three-step example,
                    ' the pass on row 2 sets ProfileEndCount to 3 and this test matches in
                    ' that same pass.
                    If ControlMain.ProfileEndCount = RowIterator + 1 Then

                        MainStartup.PauseSerialComPort = False
                        ControlMain.ShowGraphFlag = False


                        'Make sure if one profile step endes it finishes processing the data
                        ControlMain.ShowGraphFlag = False

                    End If

                End If

            End If

        Catch ex As Exception

            ' Any exception lifts PauseSerialComPort, so the pause is not left set. No message
            ' is shown, and whatever was already written to F4StepsAll stays there.
            MainStartup.PauseSerialComPort = False

        End Try


    End Sub

    ''' <summary>
    ''' Loads one profile into ProfileEditor.TempProfile and the step list box. The table for
    ''' the selected index is first copied from one of forty cached ProfileTable fields. If that
    ''' copy has no rows, the profile is read step by step from the controller, and the result
    ''' is copied back into the cache, so later selections of the same profile need no
    ''' communication. If the copy has rows, only the step list is rebuilt from it.
    ''' </summary>
    Public Shared Sub FromF4(ByVal ControlMain As Main1, ByVal ComPort As AxMBAXPLib.AxMbaxp, ByVal SetupInfoTemp As SetupInfo, ByVal ProfileEditor As IProfileEditor)

        Try

            ' Highest step index read. The loop runs at most 256 times (0 to 255) and normally
            ' stops earlier, on an End step or an unknown type.
            Const iLastMember As Integer = 255

            ' Offset from 4000 of the register that selects the step. Writing k + 1 to 4001
            ' picks step k + 1 before its registers are read.
            Const iStepTypeAddr As Short = 1
            'Type Binary table in F4H manual
            'Ramp time, Ramp rate constant, Soak time, Jump, Instant change

            Const WaitforDin1 As Integer = 1
            ' Used as register indexes into the six-register read from 4021 in the analog
            ' wait section: the wait values 4022, 4024 and 4026.
            Const WaitforDin2 As Integer = 3
            Const WaitforDin3 As Integer = 5

            ' Set when an unknown step type appears without DeleteProfileFlag. It stops the
            ' result from being copied back to the cache and is reset afterwards.
            Dim EmptyProfileFlag As Boolean = False

            ' Collects the name registers; the result is stored in each row's ProfileName
            ' column.
            Dim sID As New System.Text.StringBuilder

            Dim stepTypeCode As Integer = 0
            Dim k As Integer = 0

            ' Moves an existing step selection back to the first item before the list is
            ' cleared below.
            If ProfileEditor.StepLstBx.SelectedIndex <> -1 Then ProfileEditor.StepLstBx.SelectedIndex = 0


            ' Index 0 to 39 maps to ProfileTable1 to ProfileTable40. DataTable.Copy gives the
            ' editor its own table, so edits to TempProfile do not touch the cache until a
            ' copy is stored back. With no selection (-1) or an index above 39, TempProfile
            ' keeps whatever it held before.
            Select Case ProfileEditor.ProfileLstBx.SelectedIndex

                Case 0

                    ProfileEditor.TempProfile = ControlMain.ProfileTable1.Copy

                Case 1

                    ProfileEditor.TempProfile = ControlMain.ProfileTable2.Copy

                Case 2

                    ProfileEditor.TempProfile = ControlMain.ProfileTable3.Copy

                Case 3

                    ProfileEditor.TempProfile = ControlMain.ProfileTable4.Copy

                Case 4

                    ProfileEditor.TempProfile = ControlMain.ProfileTable5.Copy

                Case 5

                    ProfileEditor.TempProfile = ControlMain.ProfileTable6.Copy

                Case 6

                    ProfileEditor.TempProfile = ControlMain.ProfileTable7.Copy

                Case 7

                    ProfileEditor.TempProfile = ControlMain.ProfileTable8.Copy

                Case 8

                    ProfileEditor.TempProfile = ControlMain.ProfileTable9.Copy

                Case 9

                    ProfileEditor.TempProfile = ControlMain.ProfileTable10.Copy

                Case 10

                    ProfileEditor.TempProfile = ControlMain.ProfileTable11.Copy

                Case 11

                    ProfileEditor.TempProfile = ControlMain.ProfileTable12.Copy

                Case 12

                    ProfileEditor.TempProfile = ControlMain.ProfileTable13.Copy

                Case 13

                    ProfileEditor.TempProfile = ControlMain.ProfileTable14.Copy

                Case 14

                    ProfileEditor.TempProfile = ControlMain.ProfileTable15.Copy

                Case 15

                    ProfileEditor.TempProfile = ControlMain.ProfileTable16.Copy

                Case 16

                    ProfileEditor.TempProfile = ControlMain.ProfileTable17.Copy

                Case 17

                    ProfileEditor.TempProfile = ControlMain.ProfileTable18.Copy

                Case 18

                    ProfileEditor.TempProfile = ControlMain.ProfileTable19.Copy

                Case 19

                    ProfileEditor.TempProfile = ControlMain.ProfileTable20.Copy

                Case 20

                    ProfileEditor.TempProfile = ControlMain.ProfileTable21.Copy

                Case 21

                    ProfileEditor.TempProfile = ControlMain.ProfileTable22.Copy

                Case 22

                    ProfileEditor.TempProfile = ControlMain.ProfileTable23.Copy

                Case 23

                    ProfileEditor.TempProfile = ControlMain.ProfileTable24.Copy

                Case 24

                    ProfileEditor.TempProfile = ControlMain.ProfileTable25.Copy

                Case 25

                    ProfileEditor.TempProfile = ControlMain.ProfileTable26.Copy

                Case 26

                    ProfileEditor.TempProfile = ControlMain.ProfileTable27.Copy

                Case 27

                    ProfileEditor.TempProfile = ControlMain.ProfileTable28.Copy

                Case 28

                    ProfileEditor.TempProfile = ControlMain.ProfileTable29.Copy

                Case 29

                    ProfileEditor.TempProfile = ControlMain.ProfileTable30.Copy

                Case 30

                    ProfileEditor.TempProfile = ControlMain.ProfileTable31.Copy

                Case 31

                    ProfileEditor.TempProfile = ControlMain.ProfileTable32.Copy

                Case 32

                    ProfileEditor.TempProfile = ControlMain.ProfileTable33.Copy

                Case 33

                    ProfileEditor.TempProfile = ControlMain.ProfileTable34.Copy

                Case 34

                    ProfileEditor.TempProfile = ControlMain.ProfileTable35.Copy

                Case 35

                    ProfileEditor.TempProfile = ControlMain.ProfileTable36.Copy

                Case 36

                    ProfileEditor.TempProfile = ControlMain.ProfileTable37.Copy

                Case 37

                    ProfileEditor.TempProfile = ControlMain.ProfileTable38.Copy

                Case 38

                    ProfileEditor.TempProfile = ControlMain.ProfileTable39.Copy

                Case 39

                    ProfileEditor.TempProfile = ControlMain.ProfileTable40.Copy

            End Select

            'Populate the name of the profile in the text box
            Dim indexTemp2 As Integer

            If ProfileEditor.ProfileLstBx.SelectedIndex <> -1 Then

                ' Shows the part of the list entry after the first colon: "3:PROFILE3" gives
                ' "PROFILE3". Without a colon, IndexOf returns -1 and the whole entry is
                ' shown.
                indexTemp2 = ProfileEditor.ProfileLstBx.SelectedItem.ToString.IndexOf(":")

                ProfileEditor.ProfileNameTxBx.Text = ProfileEditor.ProfileLstBx.SelectedItem.ToString.Substring(indexTemp2 + 1, ProfileEditor.ProfileLstBx.SelectedItem.ToString.Length - (indexTemp2 + 1))

            End If


            ' Clears the list before it is refilled, either from the controller or from the
            ' cached rows.
            ProfileEditor.StepLstBx.Items.Clear()
            ProfileEditor.StepLstBx.SelectedIndex = -1

            Dim lRegOffset2 As Integer = SetupInfoTemp.NetworkAddr

            ' An empty table means this profile has not been read yet, so it is fetched from
            ' the controller. Otherwise the cached rows are listed without any communication.
            If ProfileEditor.TempProfile.Rows.Count = 0 Then


                ' The progress bar and label track the read; they are filled and hidden again
                ' after the loop.
                ProfileEditor.ProfileProgressBar1.Value = 0
                ProfileEditor.ProfileProgressBar1.Visible = True
                ProfileEditor.FileLbl.Visible = True
                ProfileEditor.FileLbl.Text = "Reading Steps"
                ProfileEditor.FileLbl.Refresh()


                'load profile info in F4 memory
                ComPort.PresetSingleRegister(0, lRegOffset2, 4000, MainStartup.UpdateRate0)
                ' Writes the 1-based profile number (list index + 1) to register 4000 before
                ' any step is read.
                ComPort.Register(0, 0) = ProfileEditor.ProfileLstBx.SelectedIndex + 1

                ComPort.UpdateOnce(0)

                If WaitFor.F4CommOK(ComPort) = True Then
                End If

                ' Get the Profile Name
                ComPort.ReadHoldingRegisters(0, lRegOffset2, 3500 + (ProfileEditor.ProfileLstBx.SelectedIndex) * 10, 10, MainStartup.UpdateRate0)

                ' The name comes from a block of ten registers per profile starting at 3500.
                ' Index 0 uses 3500 to 3509, and index 2 uses 3520 to 3529.
                ComPort.UpdateOnce(0)

                If WaitFor.F4CommOK(ComPort) = True Then
                End If

                'Cycle through the Profile name characters
                For j As Integer = 0 To 9

                    ' Each register's value is appended with ToString, giving its decimal
                    ' digits in register order.
                    sID.Append(ComPort.Register(0, j).ToString)

                Next

                ProfileEditor.ProfileLstBx.SelectedItem = sID

                ' One pass per step: select the step, read its type, add a row, then read the
                ' registers that type needs. The row index equals k because TempProfile starts
                ' empty here and gains exactly one row per pass.
                For k = 0 To iLastMember

                    ' The bar is moved only while k fits its Maximum, so a Maximum below 255
                    ' does not throw on long profiles.
                    If (k <= ProfileEditor.ProfileProgressBar1.Maximum) Then

                        ProfileEditor.ProfileProgressBar1.Value = k

                        ProfileEditor.FileLbl.Text = "Reading Step: " & (k + 1).ToString
                        ProfileEditor.FileLbl.Refresh()

                    End If

                    ' Selects step k + 1 through register 4001; its type is then read from
                    ' 4003.
                    ComPort.PresetSingleRegister(0, lRegOffset2, 4000 + iStepTypeAddr, MainStartup.UpdateRate0)
                    ComPort.Register(0, 0) = k + 1

                    ComPort.UpdateOnce(0)

                    If WaitFor.F4CommOK(ComPort) = True Then
                    End If

                    ComPort.ReadHoldingRegisters(0, lRegOffset2, 4003, 1, MainStartup.UpdateRate0)

                    ComPort.UpdateOnce(0)

                    If WaitFor.F4CommOK(ComPort) = True Then
                    End If

                    'load newtemprow
                    Dim ProfileNewRow As DataRow = ProfileEditor.TempProfile.NewRow

                    'Add the row to Temp Queue
                    ProfileEditor.TempProfile.Rows.Add(ProfileNewRow)


                    ' The row is added before any field is set, so every exit below, including
                    ' an unknown type, leaves the new row in TempProfile.
                    ProfileEditor.TempProfile.Rows.Item(k)("ProfileName") = sID

                    'Get the Step Type or pricess
                    stepTypeCode = ComPort.Register(0, 0)

                    ' Type codes 0 to 5 become Autostart, Ramp Time, Ramp Rate, Soak, Jump and
                    ' End, written to both the StepType column and the list box. F4Data turns
                    ' these same codes into graph text.
                    Select Case stepTypeCode

                        Case 0

                            ProfileEditor.TempProfile.Rows.Item(k)("StepType") = "Autostart"

                            ProfileEditor.StepLstBx.Items.Add("Autostart")

                        Case 1

                            ProfileEditor.TempProfile.Rows.Item(k)("StepType") = "Ramp Time"
                            ProfileEditor.StepLstBx.Items.Add("Ramp Time")

                        Case 2

                            ProfileEditor.TempProfile.Rows.Item(k)("StepType") = "Ramp Rate"
                            ProfileEditor.StepLstBx.Items.Add("Ramp Rate")

                        Case 3

                            ProfileEditor.TempProfile.Rows.Item(k)("StepType") = "Soak"
                            ProfileEditor.StepLstBx.Items.Add("Soak")

                        Case 4

                            ProfileEditor.TempProfile.Rows.Item(k)("StepType") = "Jump"
                            ProfileEditor.StepLstBx.Items.Add("Jump")

                        Case 5

                            ProfileEditor.TempProfile.Rows.Item(k)("StepType") = "End"
                            ProfileEditor.StepLstBx.Items.Add("End")

                        Case Else

                            ' An unknown type ends the read. Normally it is reported as a
                            ' blank profile and blocks the copy back to the cache. When
                            ' DeleteProfileFlag is set, the message is skipped and the flag is
                            ' cleared instead; EmptyProfileFlag then stays False, so the rows
                            ' read so far are cached.
                            If Not (ProfileEditor.DeleteProfileFlag) Then

                                ProfileEditor.StepLstBx.Items.Clear()

                                EmptyProfileFlag = True

                                MessageBox.Show("Profile is blank, no steps will be loaded!  Please select another Profile!")

                            Else

                                ProfileEditor.DeleteProfileFlag = False

                            End If

                            GoTo exit_input2

                    End Select

                    'end step
                    If stepTypeCode = 5 Then
                        ' An End step reads its end option from 4060 and then leaves the loop,
                        ' so the End row is the last row added.
                        ComPort.ReadHoldingRegisters(0, lRegOffset2, 4060, 1, MainStartup.UpdateRate0)

                        ComPort.UpdateOnce(0)

                        If WaitFor.F4CommOK(ComPort) = True Then
                        End If

                        Dim lEndOption As Integer = ComPort.Register(0, 0)

                        ' Options 0 to 3 map to Hold, Control Off, All Off and Idle; other
                        ' values leave EndStep1 unset. Only Idle also reads 4061 and 4062,
                        ' which are stored unscaled in EndF4SP1 and EndF4SP2.
                        Select Case lEndOption

                            Case 0

                                ProfileEditor.TempProfile.Rows.Item(k)("EndStep1") = "Hold"

                            Case 1

                                ProfileEditor.TempProfile.Rows.Item(k)("EndStep1") = "Control Off"

                            Case 2

                                ProfileEditor.TempProfile.Rows.Item(k)("EndStep1") = "All Off"

                            Case 3

                                ProfileEditor.TempProfile.Rows.Item(k)("EndStep1") = "Idle"

                                ComPort.ReadHoldingRegisters(0, lRegOffset2, 4061, 2, MainStartup.UpdateRate0)

                                ComPort.UpdateOnce(0)

                                If WaitFor.F4CommOK(ComPort) = True Then
                                End If

                                ProfileEditor.TempProfile.Rows.Item(k)("EndF4SP1") = ComPort.Register(0, 0)
                                ProfileEditor.TempProfile.Rows.Item(k)("EndF4SP2") = ComPort.Register(0, 1)

                            Case Else

                        End Select

                        GoTo exit_input2

                    End If

                    If stepTypeCode = 4 Then
                        ' A jump reads 4050 to 4052: the first register goes to JumpProfile,
                        ' the second to JumpStep and the third to JumpCount.
                        ComPort.ReadHoldingRegisters(0, lRegOffset2, 4050, 3, MainStartup.UpdateRate0)

                        ComPort.UpdateOnce(0)

                        If WaitFor.F4CommOK(ComPort) = True Then
                        End If

                        ProfileEditor.TempProfile.Rows.Item(k)("JumpStep") = ComPort.Register(0, 1)
                        ProfileEditor.TempProfile.Rows.Item(k)("JumpCount") = ComPort.Register(0, 2)
                        ProfileEditor.TempProfile.Rows.Item(k)("JumpProfile") = ComPort.Register(0, 0)


                    End If


                    ' Types 1, 2 and 3 read setpoints, events and wait conditions. Types 0 and
                    ' 4 instead get "None" in every wait column.
                    If (stepTypeCode = 1 Or stepTypeCode = 2 Or stepTypeCode = 3) Then

                        ' Time ramps and soaks store a duration from 4009 to 4011 in Hours,
                        ' Minutes and Seconds; the rate ramp stores a rate instead.
                        If (stepTypeCode = 1 Or stepTypeCode = 3) Then

                            ComPort.ReadHoldingRegisters(0, lRegOffset2, 4009, 3, MainStartup.UpdateRate0)

                            ComPort.UpdateOnce(0)

                            If WaitFor.F4CommOK(ComPort) = True Then
                            End If

                            ProfileEditor.TempProfile.Rows.Item(k)("Hours") = ComPort.Register(0, 0)
                            ProfileEditor.TempProfile.Rows.Item(k)("Minutes") = ComPort.Register(0, 1)
                            ProfileEditor.TempProfile.Rows.Item(k)("Seconds") = ComPort.Register(0, 2)


                        End If

                        If (stepTypeCode = 2) Then

                            'Get Ramp Rate
                            ComPort.ReadHoldingRegisters(0, lRegOffset2, 4043, 1, MainStartup.UpdateRate0)

                            ComPort.UpdateOnce(0)

                            If WaitFor.F4CommOK(ComPort) = True Then
                            End If
                            Dim ltemprate As Decimal = ComPort.Register(0, 0)
                            ' Converts tenths to units, as F4Data does: 25 gives 2.5 in Rate1.
                            ltemprate = ltemprate / 10
                            ProfileEditor.TempProfile.Rows.Item(k)("Rate1") = ltemprate

                        End If

                        'get Target SP 1 and Target SP 2
                        ComPort.ReadHoldingRegisters(0, lRegOffset2, 4044, 6, MainStartup.UpdateRate0)

                        ComPort.UpdateOnce(0)

                        If WaitFor.F4CommOK(ComPort) = True Then
                        End If

                        ' Six registers from 4044. The two setpoints are scaled by F4Divisor1
                        ' and F4Divisor2, and Ch1PIDSet and Ch2PIDSet are stored raw. For
                        ' GuarSoakEnab1 and GuarSoakEnab2 below, 1 means On and any other
                        ' value Off.
                        ProfileEditor.TempProfile.Rows.Item(k)("TargetSP1") = (ComPort.Register(0, 0) / ControlMain.F4Divisor1)
                        ProfileEditor.TempProfile.Rows.Item(k)("TargetSP2") = (ComPort.Register(0, 1) / ControlMain.F4Divisor2)
                        ProfileEditor.TempProfile.Rows.Item(k)("Ch1PIDSet") = (ComPort.Register(0, 2))
                        ProfileEditor.TempProfile.Rows.Item(k)("Ch2PIDSet") = (ComPort.Register(0, 3))

                        ' GuarSoakEnab1
                        If ComPort.Register(0, 4) = 1 Then

                            ProfileEditor.TempProfile.Rows.Item(k)("GuarSoakEnab1") = "On"

                        Else

                            ProfileEditor.TempProfile.Rows.Item(k)("GuarSoakEnab1") = "Off"

                        End If

                        ' GuarSoakEnab2
                        If ComPort.Register(0, 5) = 1 Then

                            ProfileEditor.TempProfile.Rows.Item(k)("GuarSoakEnab2") = "On"

                        Else

                            ProfileEditor.TempProfile.Rows.Item(k)("GuarSoakEnab2") = "Off"

                        End If


                        'get Event Info
                        ComPort.ReadHoldingRegisters(0, lRegOffset2, 4030, 8, MainStartup.UpdateRate0)

                        ComPort.UpdateOnce(0)

                        If WaitFor.F4CommOK(ComPort) = True Then
                        End If

                        'Internal Digital Out 1
                        If ComPort.Register(0, 0) = 0 Then

                            ' Events 4030 to 4037 fill EventOut1 to EventOut8. Here 0 is Off
                            ' and any other value is On, whereas F4Data turns only the digit 1
                            ' into On.
                            ProfileEditor.TempProfile.Rows.Item(k)("EventOut1") = "Off"

                        Else

                            ProfileEditor.TempProfile.Rows.Item(k)("EventOut1") = "On"

                        End If

                        'Internal Digital Out 2
                        If ComPort.Register(0, 1) = 0 Then

                            ProfileEditor.TempProfile.Rows.Item(k)("EventOut2") = "Off"

                        Else

                            ProfileEditor.TempProfile.Rows.Item(k)("EventOut2") = "On"

                        End If


                        'Internal Digital Out 3
                        If ComPort.Register(0, 2) = 0 Then

                            ProfileEditor.TempProfile.Rows.Item(k)("EventOut3") = "Off"

                        Else

                            ProfileEditor.TempProfile.Rows.Item(k)("EventOut3") = "On"

                        End If

                        'Internal Ditial Out 4
                        If ComPort.Register(0, 3) = 0 Then

                            ProfileEditor.TempProfile.Rows.Item(k)("EventOut4") = "Off"

                        Else

                            ProfileEditor.TempProfile.Rows.Item(k)("EventOut4") = "On"

                        End If

                        'Internal Ditial Out 5
                        If ComPort.Register(0, 4) = 0 Then

                            ProfileEditor.TempProfile.Rows.Item(k)("EventOut5") = "Off"

                        Else

                            ProfileEditor.TempProfile.Rows.Item(k)("EventOut5") = "On"

                        End If
                        'Internal Ditial Out 6
                        If ComPort.Register(0, 5) = 0 Then

                            ProfileEditor.TempProfile.Rows.Item(k)("EventOut6") = "Off"

                        Else

                            ProfileEditor.TempProfile.Rows.Item(k)("EventOut6") = "On"

                        End If
                        'Internal Ditial Out 7
                        If ComPort.Register(0, 6) = 0 Then

                            ProfileEditor.TempProfile.Rows.Item(k)("EventOut7") = "Off"

                        Else

                            ProfileEditor.TempProfile.Rows.Item(k)("EventOut7") = "On"

                        End If
                        'Internal Ditial Out 8
                        If ComPort.Register(0, 7) = 0 Then

                            ProfileEditor.TempProfile.Rows.Item(k)("EventOut8") = "Off"

                        Else

                            ProfileEditor.TempProfile.Rows.Item(k)("EventOut8") = "On"

                        End If


                        'Get the wait conditions for the profile step

                        'Din1
                        If SetupInfoTemp.DigitalInUsed1 = True Then

                            ' Each digital input is read only when setup marks it used. Input
                            ' n reads a block starting at 4012 + n and looks at its first
                            ' register: 0 gives "None", 1 and 2 give the setup label plus
                            ' "Off" or "On". Other values and unused inputs leave WaitCond
                            ' unset until the analog check below.
                            ComPort.ReadHoldingRegisters(0, lRegOffset2, 4013, 4, MainStartup.UpdateRate0)

                            ComPort.UpdateOnce(0)

                            If WaitFor.F4CommOK(ComPort) = True Then
                            End If

                            Dim iTempValue As Integer = ComPort.Register(0, 0)

                            Select Case iTempValue

                                Case 0

                                    ProfileEditor.TempProfile.Rows.Item(k)("WaitCond1") = "None"

                                Case 1

                                    ProfileEditor.TempProfile.Rows.Item(k)("WaitCond1") = SetupInfoTemp.DigitalInTxBx1 & " " & "Off"

                                Case 2

                                    ProfileEditor.TempProfile.Rows.Item(k)("WaitCond1") = SetupInfoTemp.DigitalInTxBx1 & " " & "On"

                            End Select

                        End If


                        'Din 2
                        If SetupInfoTemp.DigitalInUsed2 = True Then

                            ComPort.ReadHoldingRegisters(0, lRegOffset2, 4014, 4, MainStartup.UpdateRate0)

                            ComPort.UpdateOnce(0)

                            If WaitFor.F4CommOK(ComPort) = True Then
                            End If

                            Dim iTempValue As Integer = ComPort.Register(0, 0)

                            Select Case iTempValue

                                Case 0

                                    ProfileEditor.TempProfile.Rows.Item(k)("WaitCond2") = "None"

                                Case 1

                                    ProfileEditor.TempProfile.Rows.Item(k)("WaitCond2") = SetupInfoTemp.DigitalInTxBx2 & " " & "Off"

                                Case 2

                                    ProfileEditor.TempProfile.Rows.Item(k)("WaitCond2") = SetupInfoTemp.DigitalInTxBx2 & " " & "On"

                            End Select

                        End If


                        'Din 3
                        If SetupInfoTemp.DigitalInUsed3 = True Then

                            ComPort.ReadHoldingRegisters(0, lRegOffset2, 4015, 4, MainStartup.UpdateRate0)

                            ComPort.UpdateOnce(0)

                            If WaitFor.F4CommOK(ComPort) = True Then
                            End If

                            Dim iTempValue As Integer = ComPort.Register(0, 0)

                            Select Case iTempValue

                                Case 0

                                    ProfileEditor.TempProfile.Rows.Item(k)("WaitCond3") = "None"

                                Case 1

                                    ProfileEditor.TempProfile.Rows.Item(k)("WaitCond3") = SetupInfoTemp.DigitalInTxBx3 & " " & "Off"

                                Case 2

                                    ProfileEditor.TempProfile.Rows.Item(k)("WaitCond3") = SetupInfoTemp.DigitalInTxBx3 & " " & "On"

                            End Select

                        End If

                        'Din 4
                        If SetupInfoTemp.DigitalInUsed4 = True Then

                            ComPort.ReadHoldingRegisters(0, lRegOffset2, 4016, 4, MainStartup.UpdateRate0)

                            ComPort.UpdateOnce(0)

                            If WaitFor.F4CommOK(ComPort) = True Then
                            End If

                            Dim iTempValue As Integer = ComPort.Register(0, 0)

                            Select Case iTempValue

                                Case 0

                                    ProfileEditor.TempProfile.Rows.Item(k)("WaitCond4") = "None"

                                Case 1

                                    ProfileEditor.TempProfile.Rows.Item(k)("WaitCond4") = SetupInfoTemp.DigitalInTxBx4 & " " & "Off"

                                Case 2

                                    ProfileEditor.TempProfile.Rows.Item(k)("WaitCond4") = SetupInfoTemp.DigitalInTxBx4 & " " & "On"

                            End Select

                        End If


                        'get the wait analog values
                        ComPort.ReadHoldingRegisters(0, lRegOffset2, 4021, 6, MainStartup.UpdateRate0)

                        ' Registers 4021, 4023 and 4025 flag analog waits. A value of 1 overwrites
                        ' WaitCond1 to 3 with "Wait Analog", so an analog wait wins over a
                        ' digital one on the same channel, and stores a value scaled by that
                        ' channel's divisor. Any other value sets both value columns to 0.
                        ComPort.UpdateOnce(0)

                        If WaitFor.F4CommOK(ComPort) = True Then
                        End If

                        'Wait Analog 1
                        If ComPort.Register(0, 0) = 1 Then

                            ProfileEditor.TempProfile.Rows.Item(k)("WaitCond1") = "Wait Analog"

                            ProfileEditor.TempProfile.Rows.Item(k)("WaitAnlgValue1") = (ComPort.Register(0, WaitforDin1) / ControlMain.F4Divisor1)

                            ProfileEditor.TempProfile.Rows.Item(k)("WaitValue1") = (ComPort.Register(0, WaitforDin1) / ControlMain.F4Divisor1)

                        Else

                            ProfileEditor.TempProfile.Rows.Item(k)("WaitAnlgValue1") = 0
                            ProfileEditor.TempProfile.Rows.Item(k)("WaitValue1") = 0

                        End If

                        'Wait Analog 2
                        If ComPort.Register(0, 2) = 1 Then

                            ProfileEditor.TempProfile.Rows.Item(k)("WaitCond2") = "Wait Analog"
                            ProfileEditor.TempProfile.Rows.Item(k)("WaitAnlgValue2") = (ComPort.Register(0, WaitforDin2) / ControlMain.F4Divisor2)
                            ProfileEditor.TempProfile.Rows.Item(k)("WaitValue2") = (ComPort.Register(0, WaitforDin2) / ControlMain.F4Divisor2)

                        Else

                            ProfileEditor.TempProfile.Rows.Item(k)("WaitAnlgValue2") = 0
                            ProfileEditor.TempProfile.Rows.Item(k)("WaitValue2") = 0

                        End If

                        'Wait Analog 3
                        If ComPort.Register(0, 4) = 1 Then

                            ProfileEditor.TempProfile.Rows.Item(k)("WaitCond3") = "Wait Analog"
                            ProfileEditor.TempProfile.Rows.Item(k)("WaitAnlgValue3") = (ComPort.Register(0, WaitforDin3) / ControlMain.F4Divisor3)
                            ProfileEditor.TempProfile.Rows.Item(k)("WaitValue3") = (ComPort.Register(0, WaitforDin3) / ControlMain.F4Divisor3)
                        Else

                            ProfileEditor.TempProfile.Rows.Item(k)("WaitAnlgValue3") = 0
                            ProfileEditor.TempProfile.Rows.Item(k)("WaitValue3") = 0

                        End If


                        'these values are blank for the F4H

                    Else

                        ' Autostart and jump rows get "None" in all four WaitEvent and all
                        ' four WaitCond columns.
                        ProfileEditor.TempProfile.Rows.Item(k)("WaitEvent1") = "None"
                        ProfileEditor.TempProfile.Rows.Item(k)("WaitEvent2") = "None"
                        ProfileEditor.TempProfile.Rows.Item(k)("WaitEvent3") = "None"
                        ProfileEditor.TempProfile.Rows.Item(k)("WaitEvent4") = "None"


                        ProfileEditor.TempProfile.Rows.Item(k)("WaitCond1") = "None"
                        ProfileEditor.TempProfile.Rows.Item(k)("WaitCond2") = "None"
                        ProfileEditor.TempProfile.Rows.Item(k)("WaitCond3") = "None"
                        ProfileEditor.TempProfile.Rows.Item(k)("WaitCond4") = "None"

                    End If

                    'Get Autostart info
                    If stepTypeCode = 0 Then


                        ComPort.ReadHoldingRegisters(0, lRegOffset2, 4004, 8, MainStartup.UpdateRate0)

                        ComPort.UpdateOnce(0)

                        If WaitFor.F4CommOK(ComPort) = True Then
                        End If

                        ' Register 4004 picks the start mode: 0 is "Date" and hides the
                        ' day-of-week controls; any other value is "Day" and shows them. The
                        ' controls therefore follow the last Autostart step read.
                        If ComPort.Register(0, 0) = 0 Then

                            ProfileEditor.TempProfile.Rows.Item(k)("AutoStart") = "Date"
                            ProfileEditor.DOWLbl.Visible = False
                            ProfileEditor.DayOfWeekCmboBx.Visible = False

                        Else

                            ProfileEditor.TempProfile.Rows.Item(k)("AutoStart") = "Day"
                            ProfileEditor.DOWLbl.Visible = True
                            ProfileEditor.DayOfWeekCmboBx.Visible = True

                        End If

                        Dim lMonth As Integer = 0

                        lMonth = ComPort.Register(0, 1)

                        ' Month 0 is "None" and 1 to 12 are JAN to DEC; other values leave the
                        ' column unset.
                        Select Case lMonth

                            Case 0

                                ProfileEditor.TempProfile.Rows.Item(k)("AutoStartMONTH") = "None"

                            Case 1

                                ProfileEditor.TempProfile.Rows.Item(k)("AutoStartMONTH") = "JAN"

                            Case 2

                                ProfileEditor.TempProfile.Rows.Item(k)("AutoStartMONTH") = "FEB"

                            Case 3

                                ProfileEditor.TempProfile.Rows.Item(k)("AutoStartMONTH") = "MAR"

                            Case 4

                                ProfileEditor.TempProfile.Rows.Item(k)("AutoStartMONTH") = "APR"

                            Case 5

                                ProfileEditor.TempProfile.Rows.Item(k)("AutoStartMONTH") = "MAY"

                            Case 6

                                ProfileEditor.TempProfile.Rows.Item(k)("AutoStartMONTH") = "JUN"

                            Case 7

                                ProfileEditor.TempProfile.Rows.Item(k)("AutoStartMONTH") = "JUL"

                            Case 8

                                ProfileEditor.TempProfile.Rows.Item(k)("AutoStartMONTH") = "AUG"

                            Case 9

                                ProfileEditor.TempProfile.Rows.Item(k)("AutoStartMONTH") = "SEP"

                            Case 10

                                ProfileEditor.TempProfile.Rows.Item(k)("AutoStartMONTH") = "OCT"

                            Case 11

                                ProfileEditor.TempProfile.Rows.Item(k)("AutoStartMONTH") = "NOV"

                            Case 12

                                ProfileEditor.TempProfile.Rows.Item(k)("AutoStartMONTH") = "DEC"

                        End Select


                        Dim lDow As Integer = ComPort.Register(0, 4)

                        ' Day code 0 is "Every Day" and 1 to 7 run Sunday to Saturday, the
                        ' same table F4Data uses for its graph text.
                        Select Case lDow

                            Case 0

                                ProfileEditor.TempProfile.Rows.Item(k)("AutoStartDOW") = "Every Day"

                            Case 1

                                ProfileEditor.TempProfile.Rows.Item(k)("AutoStartDOW") = "Sunday"

                            Case 2

                                ProfileEditor.TempProfile.Rows.Item(k)("AutoStartDOW") = "Monday"

                            Case 3

                                ProfileEditor.TempProfile.Rows.Item(k)("AutoStartDOW") = "Tuesday"

                            Case 4

                                ProfileEditor.TempProfile.Rows.Item(k)("AutoStartDOW") = "Wednesday"

                            Case 5

                                ProfileEditor.TempProfile.Rows.Item(k)("AutoStartDOW") = "Thursday"

                            Case 6

                                ProfileEditor.TempProfile.Rows.Item(k)("AutoStartDOW") = "Friday"

                            Case 7

                                ProfileEditor.TempProfile.Rows.Item(k)("AutoStartDOW") = "Saturday"

                        End Select

                        ' Day, year and start time are stored as the raw register values from
                        ' 4006, 4007 and 4009 to 4011.
                        ProfileEditor.TempProfile.Rows.Item(k)("AutoStartDAY") = ComPort.Register(0, 2)
                        ProfileEditor.TempProfile.Rows.Item(k)("AutoStartYEAR") = ComPort.Register(0, 3)

                        ProfileEditor.TempProfile.Rows.Item(k)("AutoStartHR") = ComPort.Register(0, 5)
                        ProfileEditor.TempProfile.Rows.Item(k)("AutoStartMIN") = ComPort.Register(0, 6)
                        ProfileEditor.TempProfile.Rows.Item(k)("AutoStartSEC") = ComPort.Register(0, 7)

                    End If

                Next

' Reached after the loop runs out, after an End step, and after an unknown type.
exit_input2:

                If Not (EmptyProfileFlag) Then

                    ' Stores a copy of the finished table back in the cached field for this
                    ' index, so the next call for this profile finds rows and skips the
                    ' controller.
                    Select Case ProfileEditor.ProfileLstBx.SelectedIndex

                        Case 0

                            ControlMain.ProfileTable1 = ProfileEditor.TempProfile.Copy

                        Case 1

                            ControlMain.ProfileTable2 = ProfileEditor.TempProfile.Copy

                        Case 2

                            ControlMain.ProfileTable3 = ProfileEditor.TempProfile.Copy

                        Case 3

                            ControlMain.ProfileTable4 = ProfileEditor.TempProfile.Copy

                        Case 4

                            ControlMain.ProfileTable5 = ProfileEditor.TempProfile.Copy

                        Case 5

                            ControlMain.ProfileTable6 = ProfileEditor.TempProfile.Copy

                        Case 6

                            ControlMain.ProfileTable7 = ProfileEditor.TempProfile.Copy

                        Case 7

                            ControlMain.ProfileTable8 = ProfileEditor.TempProfile.Copy

                        Case 8

                            ControlMain.ProfileTable9 = ProfileEditor.TempProfile.Copy

                        Case 9

                            ControlMain.ProfileTable10 = ProfileEditor.TempProfile.Copy

                        Case 10

                            ControlMain.ProfileTable11 = ProfileEditor.TempProfile.Copy

                        Case 11

                            ControlMain.ProfileTable12 = ProfileEditor.TempProfile.Copy

                        Case 12

                            ControlMain.ProfileTable13 = ProfileEditor.TempProfile.Copy

                        Case 13

                            ControlMain.ProfileTable14 = ProfileEditor.TempProfile.Copy

                        Case 14

                            ControlMain.ProfileTable15 = ProfileEditor.TempProfile.Copy

                        Case 15

                            ControlMain.ProfileTable16 = ProfileEditor.TempProfile.Copy

                        Case 16

                            ControlMain.ProfileTable17 = ProfileEditor.TempProfile.Copy

                        Case 17

                            ControlMain.ProfileTable18 = ProfileEditor.TempProfile.Copy

                        Case 18

                            ControlMain.ProfileTable19 = ProfileEditor.TempProfile.Copy

                        Case 19

                            ControlMain.ProfileTable20 = ProfileEditor.TempProfile.Copy

                        Case 20

                            ControlMain.ProfileTable21 = ProfileEditor.TempProfile.Copy

                        Case 21

                            ControlMain.ProfileTable22 = ProfileEditor.TempProfile.Copy

                        Case 22

                            ControlMain.ProfileTable23 = ProfileEditor.TempProfile.Copy

                        Case 23

                            ControlMain.ProfileTable24 = ProfileEditor.TempProfile.Copy

                        Case 24

                            ControlMain.ProfileTable25 = ProfileEditor.TempProfile.Copy

                        Case 25

                            ControlMain.ProfileTable26 = ProfileEditor.TempProfile.Copy

                        Case 26

                            ControlMain.ProfileTable27 = ProfileEditor.TempProfile.Copy

                        Case 27

                            ControlMain.ProfileTable28 = ProfileEditor.TempProfile.Copy

                        Case 28

                            ControlMain.ProfileTable29 = ProfileEditor.TempProfile.Copy

                        Case 29

                            ControlMain.ProfileTable30 = ProfileEditor.TempProfile.Copy

                        Case 30

                            ControlMain.ProfileTable31 = ProfileEditor.TempProfile.Copy

                        Case 31

                            ControlMain.ProfileTable32 = ProfileEditor.TempProfile.Copy

                        Case 32

                            ControlMain.ProfileTable33 = ProfileEditor.TempProfile.Copy

                        Case 33

                            ControlMain.ProfileTable34 = ProfileEditor.TempProfile.Copy

                        Case 34

                            ControlMain.ProfileTable35 = ProfileEditor.TempProfile.Copy

                        Case 35

                            ControlMain.ProfileTable36 = ProfileEditor.TempProfile.Copy

                        Case 36

                            ControlMain.ProfileTable37 = ProfileEditor.TempProfile.Copy

                        Case 37

                            ControlMain.ProfileTable38 = ProfileEditor.TempProfile.Copy

                        Case 38

                            ControlMain.ProfileTable39 = ProfileEditor.TempProfile.Copy

                        Case 39

                            ControlMain.ProfileTable40 = ProfileEditor.TempProfile.Copy

                    End Select

                Else

                    ' Resets the flag for the next call. The cache stays empty for this
                    ' profile, so it is read from the controller again next time.
                    EmptyProfileFlag = False

                End If


                ' Fills and hides the bar and label, whichever way the loop ended.
                ProfileEditor.ProfileProgressBar1.Value = ProfileEditor.ProfileProgressBar1.Maximum
                ProfileEditor.ProfileProgressBar1.Visible = False
                ProfileEditor.FileLbl.Visible = False

                If ProfileEditor.StepLstBx.SelectedIndex <> -1 Then ProfileEditor.StepLstBx.SelectedIndex = 0

            Else ' Don't read from F4HT

                ' Cached path: rebuilds the list from each row's StepType column and selects
                ' the first entry. This needs at least one row, which the row-count test
                ' guarantees.
                ProfileEditor.StepLstBx.Items.Clear()

                ProfileEditor.StepLstBx.SelectedIndex = -1


                For k2 = 0 To ProfileEditor.TempProfile.Rows.Count - 1

                    ProfileEditor.StepLstBx.Items.Add(ProfileEditor.TempProfile.Rows.Item(k2)("StepType"))

                Next

                ProfileEditor.StepLstBx.SelectedIndex = 0


            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Follows the same one-step-per-call pattern as F4Data, but finds each step through
    ''' address fields on Main1 that advance by 170 registers per step. Results go into
    ''' StepsTime, StepsRate and StepsEvent at row ProfileStepNumber, counted from 0 in this
    ''' method. Numeric type and event codes are turned into text with Replace. When the last
    ''' step is handled, the address fields return to their first-step values and ShowGraphFlag2
    ''' is cleared.
    ''' </summary>
    Public Shared Sub WELVIMEXData(ByVal ControlMain As Main1, ByVal ComPort As AxMBAXPLib.AxMbaxp, ByVal SetupInfoTemp As SetupInfo)

        Try

            Dim WaitType1String As String = ""
            Dim WaitProcess1String As String = ""
            Dim WaitType2String As String = ""
            Dim WaitProcess2String As String = ""
            Dim WaitType3String As String = ""
            Dim WaitProcess3String As String = ""
            Dim WaitType4String As String = ""
            Dim WaitProcess4String As String = ""

            Dim lRegOffset As Integer = SetupInfoTemp.NetworkAddr


            ' Reads only while ShowGraphFlag2 and FillArrayFlag are both set. FillArrayFlag is
            ' cleared when the end step or row 49 is reached.
            If ControlMain.ShowGraphFlag2 Then

                If ControlMain.FillArrayFlag Then
                    ' If program shows, don't require any comm and the dataarray is erased

                    Dim lStepNumber As Short = ControlMain.ProfileStepNumber
                    ' Column indexes. StepsTime uses 0 for the text, 1 to 3 for hours, minutes
                    ' and seconds, and 4 and 5 for jump target and count. StepsRate uses 0 for
                    ' the rate and 4 and 5 for the two setpoints.
                    Dim Step_Type As Short = 0
                    Dim Hour As Short = 1
                    Dim Minutes As Short = 2
                    Dim Seconds As Short = 3
                    Dim Count As Short = 4
                    Dim Iteration As Short = 5
                    Dim StepRate As Short = 0
                    Dim TargetSp1 As Short = 4
                    Dim TargetSP2 As Short = 5

                    Dim FillArrayFlag2 As Boolean = False

                    If ProfileEditor.ProfileLstBx.SelectedIndex <> -1 Then
                        Dim indexTemp2 As Integer = ProfileEditor.ProfileLstBx.SelectedItem.ToString.IndexOf(":")

                        ProfileEditor.ProfileNameTxBx.Text = ProfileEditor.ProfileLstBx.SelectedItem.ToString.Substring(indexTemp2 + 1, ProfileEditor.ProfileLstBx.SelectedItem.ToString.Length - (indexTemp2 + 1))

                    End If

                    'get profile step time
                    ComPort.ReadHoldingRegisters(0, lRegOffset, ControlMain.ProfileStepTimeDataAddr, 12, 500)
                    ' Twelve registers from the current step's time block. The first holds the
                    ' step type code.
                    ComPort.UpdateOnce(0)

                    Dim iTimeout As Integer = 0

                    ' Same busy-wait as in F4Data, reporting message 4. This method never
                    ' clears CommError itself.
                    Do While ComPort.IsBusy(0) And (iTimeout < MainStartup.TimeoutCount) And ControlMain.CommError = False
                        iTimeout = iTimeout + 1
                        If iTimeout = MainStartup.TimeoutCount Then
                            MessageBox.Show("4-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop

                    Dim sHexId As String = ""
                    ' The type code as a decimal string, e.g. "87"; every test and replacement
                    ' below works on this text.
                    sHexId = sHexId & String.Format("{0:0}", ComPort.Register(0, 0))

                    ' A rate-ramp code reads ten registers from the step's rate block and
                    ' keeps the first float, formatted "{0:00}", as the rate.
                    If sHexId.Contains("81") Then
                        ComPort.ReadHoldingRegisters(0, lRegOffset, ControlMain.ProfileStepRateTempAddr, 10, 500)
                        ComPort.UpdateOnce(0)

                        Dim iTimeout4 As Integer = 0

                        Do While ComPort.IsBusy(0) And (iTimeout4 < MainStartup.TimeoutCount) And ControlMain.CommError = False
                            iTimeout4 = iTimeout4 + 1
                            If iTimeout4 = MainStartup.TimeoutCount Then
                                MessageBox.Show("5-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        ControlMain.StepsRate(lStepNumber, StepRate) = String.Concat(String.Format("{0:00}", ComPort.Float(0, StepRate)))
                    End If


                    ' Hours, minutes and seconds are padded to two digits, and the jump target
                    ' and count keep at least one digit. They are taken from offsets 2, 4, 6,
                    ' 8 and 10 of the last read.
                    Dim sHours As String = String.Concat(String.Format("{0:00}", ComPort.Register(0, 2)))
                    ControlMain.StepsTime(lStepNumber, Hour) = sHours
                    Dim sMinutes As String = String.Concat(String.Format("{0:00}", ComPort.Register(0, 4)))
                    ControlMain.StepsTime(lStepNumber, Minutes) = sMinutes
                    Dim sSeconds As String = String.Concat(String.Format("{0:00}", ComPort.Register(0, 6)))
                    ControlMain.StepsTime(lStepNumber, Seconds) = sSeconds
                    ControlMain.StepsTime(lStepNumber, Count) = String.Concat(String.Format("{0:0}", ComPort.Register(0, 8)))
                    ControlMain.StepsTime(lStepNumber, Iteration) = String.Concat(String.Format("{0:0}", ComPort.Register(0, 10)))

                    ' Row number plus one, so row 0 is shown as step "1".
                    Dim StepNumberString As String = String.Format("{0:0}", lStepNumber + 1)

                    ' Each known code is swapped for its text: 87 soak time, 81 ramp rate,
                    ' 1542 wait, 116 jump, 1927 instant change, 1928 ramp time, 27 end. Only
                    ' an exact code is swapped, so "1927" becomes the instant-change text
                    ' rather than "19" followed by "End".
                    If sHexId = "87" Then sHexId = sHexId.Replace("87", StepNumberString & ": Soak" & vbNewLine & "Time:" & vbNewLine & sHours & ":" & sMinutes & ":" & sSeconds)
                    If sHexId = "81" Then sHexId = sHexId.Replace("81", StepNumberString & ": Ramp" & vbNewLine & "Rate: " & vbNewLine & ControlMain.StepsRate(lStepNumber, StepRate))
                    If sHexId = "1542" Then sHexId = sHexId.Replace("1542", StepNumberString & ": Wait For")
                    If sHexId = "116" Then sHexId = sHexId.Replace("116", StepNumberString & ": Jump" & vbNewLine & " to Step " & ControlMain.StepsTime(lStepNumber, Count) & vbNewLine & "Count = " & ControlMain.StepsTime(lStepNumber, Iteration))
                    If sHexId = "1927" Then sHexId = sHexId.Replace("1927", StepNumberString & ": Inst" & vbNewLine & "Change")
                    If sHexId = "1928" Then sHexId = sHexId.Replace("1928", StepNumberString & ": Ramp" & vbNewLine & "Time:" & vbNewLine & sHours & ":" & sMinutes & ":" & sSeconds)
                    If sHexId = "27" Then sHexId = sHexId.Replace("27", "End" & vbNewLine & vbNewLine)

                    ' Wait For, determine the code for the wait

                    If sHexId.Contains("Wait For") Then
                        ' wait for information
                        ComPort.ReadHoldingRegisters(0, lRegOffset, 18954, 16, 500)

                        ' A wait step reads sixteen registers from 18954, with the four wait
                        ' types at offsets 0, 4, 8 and 12.
                        ComPort.UpdateOnce(0)

                        iTimeout = 0

                        Do While ComPort.IsBusy(0) And (iTimeout < MainStartup.TimeoutCount) And ControlMain.CommError = False
                            iTimeout = iTimeout + 1
                            If iTimeout = MainStartup.TimeoutCount Then
                                MessageBox.Show("7-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop

                        WaitType1String = String.Concat(String.Format("{0:0}", ComPort.Register(0, 0)))
                        WaitType2String = String.Concat(String.Format("{0:0}", ComPort.Register(0, 4)))
                        WaitType3String = String.Concat(String.Format("{0:0}", ComPort.Register(0, 8)))
                        WaitType4String = String.Concat(String.Format("{0:0}", ComPort.Register(0, 12)))

                        ' Each wait value is a two-register float at 18956, 18960, 18964 or
                        ' 18968, four apart like the types. A failed read sets CommError.
                        ComPort.ReadHoldingRegisters(0, lRegOffset, 18956, 2, 500)
                        ComPort.UpdateOnce(0)

                        If WaitFor.F4CommOK(ComPort) = False Then
                            ControlMain.CommError = True
                        End If

                        WaitProcess1String = String.Concat(String.Format("{0:00}", ComPort.Float(0, 0)))

                        ComPort.ReadHoldingRegisters(0, lRegOffset, 18960, 2, 500)
                        ComPort.UpdateOnce(0)

                        If WaitFor.F4CommOK(ComPort) = False Then
                            ControlMain.CommError = True
                        End If


                        WaitProcess2String = String.Concat(String.Format("{0:00}", ComPort.Float(0, 0)))

                        ComPort.ReadHoldingRegisters(0, lRegOffset, 18964, 2, 500)
                        ComPort.UpdateOnce(0)

                        If WaitFor.F4CommOK(ComPort) = False Then
                            ControlMain.CommError = True
                        End If

                        WaitProcess3String = String.Concat(String.Format("{0:00}", ComPort.Float(0, 0)))

                        ComPort.ReadHoldingRegisters(0, lRegOffset, 18968, 2, 500)
                        ComPort.UpdateOnce(0)

                        If WaitFor.F4CommOK(ComPort) = False Then
                            ControlMain.CommError = True
                        End If

                        WaitProcess4String = String.Concat(String.Format("{0:00}", ComPort.Float(0, 0)))


                        ' For each of the four waits: 61 adds nothing, and 62 and 63 add the
                        ' setup input label with "= Off" or "= On". 1964 and 1965 add the
                        ' label, then "Above" or "Below" with the value on the next line; for
                        ' example, 1964 with a value of 75 adds "Above 75".
                        Select Case WaitType1String
                            Case "61"
                                sHexId = sHexId
                            Case "62"
                                sHexId = sHexId & vbNewLine & SetupInfoTemp.DigitalInTxBx1 & " = Off"
                            Case "63"
                                sHexId = sHexId & vbNewLine & SetupInfoTemp.DigitalInTxBx1 & " = On"
                            Case "1964"
                                sHexId = sHexId & vbNewLine & SetupInfoTemp.DigitalInTxBx1 & vbNewLine & "Above " & WaitProcess1String
                            Case "1965"
                                sHexId = sHexId & vbNewLine & SetupInfoTemp.DigitalInTxBx1 & vbNewLine & "Below " & WaitProcess1String
                        End Select

                        Select Case WaitType2String
                            Case "61"
                                sHexId = sHexId
                            Case "62"
                                sHexId = sHexId & vbNewLine & SetupInfoTemp.DigitalInTxBx2 & " = Off"
                            Case "63"
                                sHexId = sHexId & vbNewLine & SetupInfoTemp.DigitalInTxBx2 & " = On"
                            Case "1964"
                                sHexId = sHexId & vbNewLine & SetupInfoTemp.DigitalInTxBx2 & vbNewLine & "Above " & WaitProcess2String
                            Case "1965"
                                sHexId = sHexId & vbNewLine & SetupInfoTemp.DigitalInTxBx2 & vbNewLine & "Below " & WaitProcess2String
                        End Select

                        Select Case WaitType3String
                            Case "61"
                                sHexId = sHexId
                            Case "62"
                                sHexId = sHexId & vbNewLine & SetupInfoTemp.DigitalInTxBx3 & " = Off"
                            Case "63"
                                sHexId = sHexId & vbNewLine & SetupInfoTemp.DigitalInTxBx3 & " = On"
                            Case "1964"
                                sHexId = sHexId & vbNewLine & SetupInfoTemp.DigitalInTxBx3 & vbNewLine & "Above " & WaitProcess3String
                            Case "1965"
                                sHexId = sHexId & vbNewLine & SetupInfoTemp.DigitalInTxBx3 & vbNewLine & "Below " & WaitProcess3String
                        End Select

                        Select Case WaitType4String
                            Case "61"
                                sHexId = sHexId
                            Case "62"
                                sHexId = sHexId & vbNewLine & SetupInfoTemp.DigitalInTxBx4 & " = Off"
                            Case "63"
                                sHexId = sHexId & vbNewLine & SetupInfoTemp.DigitalInTxBx4 & " = On"
                            Case "1964"
                                sHexId = sHexId & vbNewLine & SetupInfoTemp.DigitalInTxBx4 & vbNewLine & "Above " & WaitProcess4String
                            Case "1965"
                                sHexId = sHexId & vbNewLine & SetupInfoTemp.DigitalInTxBx4 & vbNewLine & "Below " & WaitProcess4String
                        End Select
                    End If

                    ' Stores the step text before events are added; the type tests below read
                    ' this stored text.
                    ControlMain.StepsTime(lStepNumber, Step_Type) = sHexId

                    ' Moves on to the next step: the counter goes up by one and the time block
                    ' address by 170 registers, the spacing between steps.
                    ControlMain.ProfileStepNumber = ControlMain.ProfileStepNumber + 1
                    ControlMain.ProfileStepTimeDataAddr = ControlMain.ProfileStepTimeDataAddr + 170

                    ' Flags for step types whose setpoints are carried forward instead of
                    ' read. Despite its name, Rampstep_TF marks an End step.
                    Dim Soak_Step_TF As Boolean = False
                    If ControlMain.StepsTime(lStepNumber, Step_Type).Contains("Soak") Then
                        Soak_Step_TF = True
                    End If
                    Dim Rampstep_TF As Boolean = False
                    If ControlMain.StepsTime(lStepNumber, Step_Type).Contains("End") Then
                        Rampstep_TF = True
                    End If

                    Dim Jump_Step_TF As Boolean = False
                    If ControlMain.StepsTime(lStepNumber, Step_Type).Contains("Jump") Then
                        Jump_Step_TF = True
                    End If


                    ' This FillArrayFlag2 is a local flag marking wait steps, separate from
                    ' ControlMain.FillArrayFlag2 set just below.
                    FillArrayFlag2 = False
                    If ControlMain.StepsTime(lStepNumber, Step_Type).Contains("Wait") Then
                        FillArrayFlag2 = True
                    End If

                    'mark as end of profile when end step is detected or 49 is the number of the row
                    If ControlMain.StepsTime(lStepNumber, Step_Type).Contains("End") Or lStepNumber = 49 Then

                        ' At the end step or row 49, ProfileEndCount records the number of
                        ' steps. The counter has already been increased, so an end on row 4
                        ' gives 5. The time address returns to ProfileTimeAddr1, and
                        ' FillArrayFlag is cleared so later calls stop reading steps.
                        ControlMain.ProfileEndCount = ControlMain.ProfileStepNumber
                        ControlMain.ProfileStepTimeDataAddr = ControlMain.ProfileTimeAddr1
                        ControlMain.FillArrayFlag = False
                        ControlMain.FillArrayFlag2 = True  'Tells the first part of the systems to fill the profile array

                    Else

                        ControlMain.FillArrayFlag2 = False

                    End If

                    ' Offsets of the four digital event codes within the sixteen-register
                    ' event block. The same numbers are used as StepsEvent columns.
                    Dim Digital_1 As Short = 8
                    Dim Digital_2 As Short = 10
                    Dim Digital_3 As Short = 12
                    Dim Digital_4 As Short = 14

                    ' Event Information, determine the code for the event
                    ComPort.ReadHoldingRegisters(0, lRegOffset, ControlMain.ProfileStepEventAddr, 16, 500)

                    ComPort.UpdateOnce(0)

                    iTimeout = 0

                    Do While ComPort.IsBusy(0) And (iTimeout < MainStartup.TimeoutCount) And ControlMain.CommError = False
                        iTimeout = iTimeout + 1
                        If iTimeout = MainStartup.TimeoutCount Then
                            MessageBox.Show("6-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop

                    Dim eventString_Digital1 As String = ""
                    Dim eventString_Digital2 As String = ""
                    Dim eventString_Digital3 As String = ""
                    Dim eventString_Digital4 As String = ""

                    eventString_Digital1 = eventString_Digital1 & String.Format("{0:0}", ComPort.Register(0, Digital_1))
                    eventString_Digital2 = eventString_Digital2 & String.Format("{0:0}", ComPort.Register(0, Digital_2))
                    eventString_Digital3 = eventString_Digital3 & String.Format("{0:0}", ComPort.Register(0, Digital_3))
                    eventString_Digital4 = eventString_Digital4 & String.Format("{0:0}", ComPort.Register(0, Digital_4))

                    ' Event codes become text: 63 is On, 62 is Off, and 1557 is a line break
                    ' plus "No Change". Other codes stay as digits.
                    eventString_Digital1 = eventString_Digital1.Replace("63", "On")
                    eventString_Digital1 = eventString_Digital1.Replace("62", "Off")
                    eventString_Digital1 = eventString_Digital1.Replace("1557", vbNewLine & "No Change")

                    eventString_Digital2 = eventString_Digital2.Replace("63", "On")
                    eventString_Digital2 = eventString_Digital2.Replace("62", "Off")
                    eventString_Digital2 = eventString_Digital2.Replace("1557", vbNewLine & "No Change")

                    eventString_Digital3 = eventString_Digital3.Replace("63", "On")
                    eventString_Digital3 = eventString_Digital3.Replace("62", "Off")
                    eventString_Digital3 = eventString_Digital3.Replace("1557", vbNewLine & "No Change")

                    eventString_Digital4 = eventString_Digital4.Replace("63", "On")
                    eventString_Digital4 = eventString_Digital4.Replace("62", "Off")
                    eventString_Digital4 = eventString_Digital4.Replace("1557", vbNewLine & "No Change")

                    ControlMain.StepsEvent(lStepNumber, Digital_1) = eventString_Digital1
                    ControlMain.StepsEvent(lStepNumber, Digital_2) = eventString_Digital2
                    ControlMain.StepsEvent(lStepNumber, Digital_3) = eventString_Digital3
                    ControlMain.StepsEvent(lStepNumber, Digital_4) = eventString_Digital4

                    ' Event addresses advance 170 per step like the time address. On the last
                    ' step (ProfileEndCount equals row + 1), they go back to the first-step
                    ' value.
                    ControlMain.ProfileStepEventAddr = ControlMain.ProfileStepEventAddr + 170

                    If ControlMain.ProfileEndCount = lStepNumber + 1 Then
                        ControlMain.ProfileStepEventAddr = ControlMain.ProfileEventAddr1
                    End If

                    Dim Internal_1 As Short = 0
                    Dim Internal_2 As Short = 2
                    Dim Internal_3 As Short = 4
                    Dim Internal_4 As Short = 6

                    ' Internal events come from a second block of eighteen registers, at
                    ' offsets 0, 2, 4 and 6. They are stored in StepsEvent columns 0, 2, 4 and
                    ' 6, beside the digital ones.
                    ComPort.ReadHoldingRegisters(0, lRegOffset, ControlMain.ProfileStepEventAddr2, 18, 500)

                    ComPort.UpdateOnce(0)

                    iTimeout = 0

                    Do While ComPort.IsBusy(0) And (iTimeout < MainStartup.TimeoutCount) And ControlMain.CommError = False
                        iTimeout = iTimeout + 1
                        If iTimeout = MainStartup.TimeoutCount Then
                            MessageBox.Show("7-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop


                    Dim eventString_Internal1 As String = ""
                    Dim eventString_Internal2 As String = ""
                    Dim eventString_Internal3 As String = ""
                    Dim eventString_Internal4 As String = ""


                    eventString_Internal1 = eventString_Internal1 & String.Format("{0:0}", ComPort.Register(0, Internal_1))
                    eventString_Internal2 = eventString_Internal2 & String.Format("{0:0}", ComPort.Register(0, Internal_2))
                    eventString_Internal3 = eventString_Internal3 & String.Format("{0:0}", ComPort.Register(0, Internal_3))
                    eventString_Internal4 = eventString_Internal4 & String.Format("{0:0}", ComPort.Register(0, Internal_4))

                    eventString_Internal1 = eventString_Internal1.Replace("63", "On")
                    eventString_Internal1 = eventString_Internal1.Replace("62", "Off")
                    eventString_Internal1 = eventString_Internal1.Replace("1557", vbNewLine & "No Change")

                    eventString_Internal2 = eventString_Internal2.Replace("63", "On")
                    eventString_Internal2 = eventString_Internal2.Replace("62", "Off")
                    eventString_Internal2 = eventString_Internal2.Replace("1557", vbNewLine & "No Change")

                    eventString_Internal3 = eventString_Internal3.Replace("63", "On")
                    eventString_Internal3 = eventString_Internal3.Replace("62", "Off")
                    eventString_Internal3 = eventString_Internal3.Replace("1557", vbNewLine & "No Change")

                    eventString_Internal4 = eventString_Internal4.Replace("63", "On")
                    eventString_Internal4 = eventString_Internal4.Replace("62", "Off")
                    eventString_Internal4 = eventString_Internal4.Replace("1557", vbNewLine & "No Change")


                    ControlMain.StepsEvent(lStepNumber, Internal_1) = eventString_Internal1
                    ControlMain.StepsEvent(lStepNumber, Internal_2) = eventString_Internal2
                    ControlMain.StepsEvent(lStepNumber, Internal_3) = eventString_Internal3
                    ControlMain.StepsEvent(lStepNumber, Internal_4) = eventString_Internal4


                    ' BuildEvent.StringIt receives the four digital strings and then the four
                    ' internal ones. The text it returns is appended to the step text.
                    Dim sEventString As String = BuildEvent.StringIt(ControlMain, eventString_Digital1, eventString_Digital2, eventString_Digital3, eventString_Digital4, eventString_Internal1, eventString_Internal2, eventString_Internal3, eventString_Internal4)

                    ControlMain.StepsTime(lStepNumber, Step_Type) = ControlMain.StepsTime(lStepNumber, Step_Type) & sEventString

                    ControlMain.ProfileStepEventAddr2 = ControlMain.ProfileStepEventAddr2 + 170

                    'assign new event 2 addr to the first group of addresses
                    If ControlMain.ProfileEndCount = lStepNumber + 1 Then
                        ControlMain.ProfileStepEventAddr2 = ControlMain.ProfileEventAddr2
                    End If

                    ' Target State Points and Step Rates
                    ' Step Type Ramp or End Type Ramp get the step rate
                    ComPort.ReadHoldingRegisters(0, lRegOffset, ControlMain.ProfileStepRateTempAddr, 12, 500)

                    ' Twelve registers from the step's rate block; the setpoint floats are
                    ' used only for step types that need new setpoints.
                    ComPort.UpdateOnce(0)

                    iTimeout = 0

                    Do While ComPort.IsBusy(0) And (iTimeout < MainStartup.TimeoutCount) And ControlMain.CommError = False
                        iTimeout = iTimeout + 1
                        If iTimeout = MainStartup.TimeoutCount Then
                            MessageBox.Show("8-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop

                    ' Soak, End, Jump and wait steps repeat LastTempRead and LastTempRead2.
                    ' Other steps take Float(0, 4) and Float(0, 5), store them padded to two
                    ' digits and keep them as the new last values. Example: 75.4 is stored as
                    ' "75", while LastTempRead keeps 75.4.
                    If Soak_Step_TF Or Rampstep_TF Or Jump_Step_TF Or FillArrayFlag2 Then
                        ControlMain.StepsRate(lStepNumber, TargetSp1) = ControlMain.LastTempRead
                        ControlMain.StepsRate(lStepNumber, TargetSP2) = ControlMain.LastTempRead2

                        Soak_Step_TF = False
                        Rampstep_TF = False
                        Jump_Step_TF = False

                    Else

                        ControlMain.StepsRate(lStepNumber, TargetSp1) = String.Concat(String.Format("{0:00}", ComPort.Float(0, TargetSp1)))
                        ControlMain.LastTempRead = ComPort.Float(0, TargetSp1)

                        ControlMain.StepsRate(lStepNumber, TargetSP2) = String.Concat(String.Format("{0:00}", ComPort.Float(0, TargetSP2)))
                        ControlMain.LastTempRead2 = ComPort.Float(0, TargetSP2)


                    End If


                    ' The rate block address advances by 170 and resets on the last step, like
                    ' the other address fields.
                    ControlMain.ProfileStepRateTempAddr = ControlMain.ProfileStepRateTempAddr + 170

                    'assign new step rate addr to the first group of addresses
                    If ControlMain.ProfileEndCount = lStepNumber + 1 Then

                        ' Last step: resets the step counters and the rate address, clears
                        ' FillArrayFlag2, and reads the active step from the StepNumber text
                        ' box.
                        ControlMain.ProfileStepNumber2 = 0
                        lStepNumber = 0
                        ControlMain.ProfileStepRateTempAddr = ControlMain.ProfileRateAddr1
                        ControlMain.FillArrayFlag2 = False

                        Dim StepNumberTextInt As Integer = 0

                        Try

                            ' Converting through Decimal turns text like "3.0" into 3. A
                            ' result of 0 leaves ActiveStepNum unchanged, and text that does
                            ' not parse is ignored by the inner Catch.
                            StepNumberTextInt = Convert.ToInt32(Convert.ToDecimal(ControlMain.StepNumber.Text))

                            If StepNumberTextInt <> 0 Then

                                ControlMain.ActiveStepNum = StepNumberTextInt

                            End If

                        Catch ex As Exception


                        End Try

                        ' Clearing ShowGraphFlag2 and the serial pause ends the sequence;
                        ' later calls do nothing until ShowGraphFlag2 is set again.
                        ControlMain.ShowGraphFlag2 = False
                        MainStartup.PauseSerialComPort = False

                    End If

                End If

            End If

            Exit Sub

        Catch ex As Exception

            ' Any exception leaves silently, and the address fields and counters keep whatever
            ' values they had reached.
            Exit Sub

        End Try

    End Sub


    ''' <summary>
    ''' Another one-step-per-call reader. Each step field is found at a per-step address on
    ''' Main1 plus SetupInfoTemp.RuiOffset, and these addresses move up 100 registers per step.
    ''' Results go into PMStepsAll at row ProfileStepNumber, counted from 0, up to row 39. A
    ''' step type of 50 or 0 stops the sequence and sets PMProfileError, which then blocks
    ''' reading in later calls.
    ''' </summary>
    Public Shared Sub PMData(ByVal ControlMain As Main1, ByVal ComPort As AxMBAXPLib.AxMbaxp, ByVal SetupInfoTemp As SetupInfo)

        Try

            Dim lRegOffset As Integer = SetupInfoTemp.NetworkAddr


            If ControlMain.ShowGraphFlag3 Then

                ' While PMProfileError is set, nothing is read; this method never clears it.
                If ControlMain.FillArrayFlag And ControlMain.PMProfileError = False Then
                    ' If program shows, don't require any comm and the dataarray is erased

                    Dim iStepNumber As Short = ControlMain.ProfileStepNumber

                    ' PMStepsAll columns: 0 holds the text and 1 and 18 the two setpoints.
                    ' Columns 3 to 5 hold hours, minutes and seconds, and 6 holds the rate.
                    ' Columns 8 to 11 hold events, 14 to 16 the jump target, jump count and
                    ' end type, and 20 the day-of-week code.
                    Dim Type As Short = 0
                    Dim RateTemp As Short = 1
                    Dim Hour As Short = 3
                    Dim Minutes As Short = 4
                    Dim Seconds As Short = 5
                    Dim SOT As Short = 6

                    Dim Event1 As Short = 8
                    Dim Event2 As Short = 9
                    Dim Event3 As Short = 10
                    Dim Event4 As Short = 11
                    Dim StepEndPoint As Short = 20
                    Dim Jumpstep As Short = 14
                    Dim JumpCount As Short = 15
                    Dim EndType As Short = 16
                    Dim Tspd2 As Short = 18

                    Dim Sys74String As String = ""
                    Dim Sys75String As String = ""
                    Dim Sys87String As String = ""

                    Dim WaitProcess As String = ""
                    Dim WaitTemp As String = ""
                    Dim EventString As String = ""


                    ' One register gives the step type code.
                    ComPort.ReadHoldingRegisters(0, lRegOffset, ControlMain.ProfileStepTypeAddr + SetupInfoTemp.RuiOffset, 1, 500)

                    ComPort.UpdateOnce(0)

                    Dim iTimeout7 As Integer = 0

                    Do While ComPort.IsBusy(0) And (iTimeout7 < MainStartup.TimeoutCount) And ControlMain.CommError = False
                        iTimeout7 = iTimeout7 + 1
                        If iTimeout7 = MainStartup.TimeoutCount Then
                            MessageBox.Show("9-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    Loop

                    Dim Sys73String As String = ""

                    Sys73String = Sys73String & String.Format("{0:0}", ComPort.Register(0, 0))

                    ' Codes 50 and 0 go to the error branch; every other code is read and
                    ' shown.
                    If Not (Sys73String = "50" Or Sys73String = "0") Then
                        ' Contains tests on the decimal text decide the reads: 81 reads the
                        ' rate float, and 81 or 143 read the two setpoint floats.
                        If (Sys73String.Contains("81")) Then
                            ComPort.ReadHoldingRegisters(0, lRegOffset, ControlMain.ProfileRateAddr + SetupInfoTemp.RuiOffset, 2, 500)
                            ComPort.UpdateOnce(0)

                            Dim iTimeout8 As Integer = 0

                            Do While ComPort.IsBusy(0) And (iTimeout8 < MainStartup.TimeoutCount) And ControlMain.CommError = False
                                iTimeout8 = iTimeout8 + 1
                                If iTimeout8 = MainStartup.TimeoutCount Then
                                    MessageBox.Show("10-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                    ControlMain.CommError = True
                                End If
                            Loop

                            ' The rate is padded to two digits, so 5.0 becomes "05".
                            ControlMain.PMStepsAll(iStepNumber, SOT) = String.Concat(String.Format("{0:00}", ComPort.Float(0, 0)))


                        End If

                        If Sys73String.Contains("81") Or Sys73String.Contains("143") Then
                            ComPort.ReadHoldingRegisters(0, lRegOffset, ControlMain.ProfileTarget1SPAddr + SetupInfoTemp.RuiOffset, 2, 500)
                            ComPort.UpdateOnce(0)

                            Dim iTimeout9 As Integer = 0

                            Do While ComPort.IsBusy(0) And (iTimeout9 < MainStartup.TimeoutCount) And ControlMain.CommError = False
                                iTimeout9 = iTimeout9 + 1
                                If iTimeout9 = MainStartup.TimeoutCount Then
                                    MessageBox.Show("11-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                    ControlMain.CommError = True
                                End If
                            Loop

                            ControlMain.PMStepsAll(iStepNumber, RateTemp) = String.Concat(String.Format("{0:00}", ComPort.Float(0, 0)))

                            ComPort.ReadHoldingRegisters(0, lRegOffset, ControlMain.ProfileTargetSP2Addr + SetupInfoTemp.RuiOffset, 2, 500)
                            ComPort.UpdateOnce(0)

                            Dim iTimeout10 As Integer = 0

                            Do While ComPort.IsBusy(0) And (iTimeout10 < MainStartup.TimeoutCount) And ControlMain.CommError = False
                                iTimeout10 = iTimeout10 + 1
                                If iTimeout10 = MainStartup.TimeoutCount Then
                                    MessageBox.Show("12-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                    ControlMain.CommError = True
                                End If
                            Loop

                            ControlMain.PMStepsAll(iStepNumber, Tspd2) = String.Concat(String.Format("{0:00}", ComPort.Float(0, 0)))

                        End If

                        ' Code 1543 reads one day-of-week register, which is stored only when
                        ' the read succeeds.
                        If Sys73String.Contains("1543") Then  'day of the week in wait time mode
                            ComPort.ReadHoldingRegisters(0, lRegOffset, ControlMain.ProfileDayOfWeekAddr + SetupInfoTemp.RuiOffset, 1, 500)
                            ComPort.UpdateOnce(0)

                            If WaitFor.F4CommOK(ComPort) = True Then
                                ControlMain.PMStepsAll(iStepNumber, StepEndPoint) = String.Concat(String.Format("{0:00}", ComPort.Register(0, 0)))
                            End If

                        End If

                        ' Jump (116) and End (27) steps read six registers from the jump
                        ' address. Offsets 0, 2 and 4 hold the target step, the count and the
                        ' end type.
                        If Sys73String.Contains("116") Or Sys73String.Contains("27") Then
                            ComPort.ReadHoldingRegisters(0, lRegOffset, ControlMain.ProfileJumpStepAddr + SetupInfoTemp.RuiOffset, 6, 500)
                            ComPort.UpdateOnce(0)

                            Dim iTimeout13 As Integer = 0

                            Do While ComPort.IsBusy(0) And (iTimeout13 < MainStartup.TimeoutCount) And ControlMain.CommError = False
                                iTimeout13 = iTimeout13 + 1
                                If iTimeout13 = MainStartup.TimeoutCount Then
                                    MessageBox.Show("13-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                    ControlMain.CommError = True
                                End If
                            Loop

                            ControlMain.PMStepsAll(iStepNumber, Jumpstep) = String.Concat(String.Format("{0:00}", ComPort.Register(0, 0)))
                            ControlMain.PMStepsAll(iStepNumber, JumpCount) = String.Concat(String.Format("{0:00}", ComPort.Register(0, 2)))
                            ControlMain.PMStepsAll(iStepNumber, EndType) = String.Concat(String.Format("{0:00}", ComPort.Register(0, 4)))

                        End If

                        Dim iTimeout3 As Integer = 0

                        ' Hours, minutes and seconds sit at offsets 0, 2 and 4, padded to two
                        ' digits. They are kept both in the table and in the Sys74, Sys75 and
                        ' Sys87 strings used in the step text.
                        ComPort.ReadHoldingRegisters(0, lRegOffset, ControlMain.ProfileTimeAddr + SetupInfoTemp.RuiOffset, 6, 500)

                        ComPort.UpdateOnce(0)

                        Do While ComPort.IsBusy(0) And (iTimeout3 < MainStartup.TimeoutCount) And ControlMain.CommError = False
                            iTimeout3 = iTimeout3 + 1
                            If iTimeout3 = MainStartup.TimeoutCount Then
                                MessageBox.Show("14-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop

                        'Hour
                        Sys74String = String.Concat(String.Format("{0:00}", ComPort.Register(0, 0)))
                        ControlMain.PMStepsAll(iStepNumber, Hour) = Sys74String
                        'Minutes
                        Sys75String = String.Concat(String.Format("{0:00}", ComPort.Register(0, 2)))
                        ControlMain.PMStepsAll(iStepNumber, Minutes) = Sys75String
                        'Seconds
                        Sys87String = String.Concat(String.Format("{0:00}", ComPort.Register(0, 4)))
                        ControlMain.PMStepsAll(iStepNumber, Seconds) = Sys87String


                        ' Event Information, determine the code for the event
                        ComPort.ReadHoldingRegisters(0, lRegOffset, ControlMain.ProfileEvent1Addr + SetupInfoTemp.RuiOffset, 8, 500)

                        ComPort.UpdateOnce(0)

                        Dim iTimeout4 As Integer = 0

                        Do While ComPort.IsBusy(0) And (iTimeout4 < MainStartup.TimeoutCount) And ControlMain.CommError = False
                            iTimeout4 = iTimeout4 + 1
                            If iTimeout4 = MainStartup.TimeoutCount Then
                                MessageBox.Show("15-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop

                        'events
                        ControlMain.PMStepsAll(iStepNumber, Event1) = String.Concat(String.Format("{0:00}", ComPort.Register(0, 0))).Replace("62", "Off").Replace("63", "On")
                        ' Four events at offsets 0, 2, 4 and 6: 62 is shown as Off and 63 as
                        ' On, and other codes stay as digits.
                        ControlMain.PMStepsAll(iStepNumber, Event2) = String.Concat(String.Format("{0:00}", ComPort.Register(0, 2))).Replace("62", "Off").Replace("63", "On")
                        ControlMain.PMStepsAll(iStepNumber, Event3) = String.Concat(String.Format("{0:00}", ComPort.Register(0, 4))).Replace("62", "Off").Replace("63", "On")
                        ControlMain.PMStepsAll(iStepNumber, Event4) = String.Concat(String.Format("{0:00}", ComPort.Register(0, 6))).Replace("62", "Off").Replace("63", "On")

                        'replace the following codes with detailed string

                        Dim sStringStep As String = String.Format("{0:0}", (iStepNumber + 1))

                        ' Code-to-text swaps: 87 soak, 81 ramp rate, 144 wait event, 209 wait
                        ' process, 210 wait both, 1543 wait time, 50 unused, 116 jump, 143
                        ' ramp time, and last 27 end. Example: code 143 on row 2 with 00, 10
                        ' and 30 gives "3: Ramp", "Time:" and "00:10:30".
                        If Sys73String = "87" Then Sys73String = Sys73String.Replace("87", sStringStep & ": Soak" & vbNewLine & "Time:" & vbNewLine & Sys74String & ":" & Sys75String & ":" & Sys87String)
                        If Sys73String = "81" Then Sys73String = Sys73String.Replace("81", sStringStep & ": Ramp" & vbNewLine & "Rate: " & vbNewLine & ControlMain.PMStepsAll(iStepNumber, SOT))
                        If Sys73String = "144" Then Sys73String = Sys73String.Replace("144", sStringStep & ": Wait Event")
                        If Sys73String = "209" Then Sys73String = Sys73String.Replace("209", sStringStep & ": Wait Process")
                        If Sys73String = "210" Then Sys73String = Sys73String.Replace("210", sStringStep & ": Wait Both")
                        If Sys73String = "1543" Then Sys73String = Sys73String.Replace("1543", sStringStep & ": Wait Time" & vbNewLine & "Time:" & vbNewLine & Sys74String & ":" & Sys75String & ":" & Sys87String)
                        If Sys73String = "50" Then Sys73String = Sys73String.Replace("50", sStringStep & ": Unused")
                        If Sys73String = "116" Then Sys73String = Sys73String.Replace("116", sStringStep & ": Jump" & vbNewLine & " to Step " & ControlMain.PMStepsAll(iStepNumber, Jumpstep) & vbNewLine & "Count = " & ControlMain.PMStepsAll(iStepNumber, JumpCount))
                        If Sys73String = "143" Then Sys73String = Sys73String.Replace("143", sStringStep & ": Ramp" & vbNewLine & "Time:" & vbNewLine & Sys74String & ":" & Sys75String & ":" & Sys87String)
                        If Sys73String = "27" Then Sys73String = Sys73String.Replace("27", "End" & vbNewLine & vbNewLine)

                        ControlMain.PMStepsAll(iStepNumber, Type) = Sys73String

                        ' Advances the counter for the next call before the end test, so
                        ' ProfileEndCount below holds the number of steps.
                        ControlMain.ProfileStepNumber = ControlMain.ProfileStepNumber + 1

                        Dim FillArrayFlag2 As Boolean = False

                        Dim Soak_Step_TF As Boolean = False
                        If ControlMain.PMStepsAll(iStepNumber, Type).Contains("Soak") Then
                            Soak_Step_TF = True
                        End If

                        Dim Rampstep_TF As Boolean = False
                        If ControlMain.PMStepsAll(iStepNumber, Type).Contains("End") Then
                            Rampstep_TF = True
                        End If

                        Dim Jump_Step_TF As Boolean = False
                        If ControlMain.PMStepsAll(iStepNumber, Type).Contains("Jump") Then
                            Jump_Step_TF = True
                        End If

                        FillArrayFlag2 = False
                        If ControlMain.PMStepsAll(iStepNumber, Type).Contains("Wait") Then
                            FillArrayFlag2 = True
                        End If


                        ' An End step or row 39 marks the last step: ProfileEndCount gets the
                        ' step count and FillArrayFlag is cleared.
                        If ControlMain.PMStepsAll(iStepNumber, Type).Contains("End") Or iStepNumber = 39 Then

                            ControlMain.ProfileEndCount = ControlMain.ProfileStepNumber
                            ControlMain.FillArrayFlag = False
                            ControlMain.FillArrayFlag2 = True  'Tells the first part of the systems to fill the profile array

                        Else

                            ControlMain.FillArrayFlag2 = False

                        End If

                        ' Resets ProfileStepEventAddr on the last step, as WELVIMEXData does.
                        If ControlMain.ProfileEndCount = iStepNumber + 1 Then
                            ControlMain.ProfileStepEventAddr = ControlMain.ProfileEventAddr1
                        End If

                        If ControlMain.PMStepsAll(iStepNumber, Type).Contains("Wait Time") Then

                            Dim lDOW As String = ""
                            ' The day code is stored as text such as "1567" and compared with
                            ' numbers, which VB converts. 1567 is Every Day, 1566 Week Days
                            ' and 1565 Sunday, and 1559 to 1564 run Monday to Saturday; other
                            ' codes leave the day blank.
                            Select Case ControlMain.PMStepsAll(iStepNumber, StepEndPoint)

                                Case 1567
                                    lDOW = "Every Day"
                                Case 1566
                                    lDOW = "Week Days"
                                Case 1565
                                    lDOW = "Sunday"
                                Case 1559
                                    lDOW = "Monday"
                                Case 1560
                                    lDOW = "Tuesday"
                                Case 1561
                                    lDOW = "Wednesday"
                                Case 1562
                                    lDOW = "Thursday"
                                Case 1563
                                    lDOW = "Friday"
                                Case 1564
                                    lDOW = "Saturday"

                            End Select

                            EventString = vbNewLine & vbNewLine & "Day of Week:" & vbNewLine & lDOW

                        End If

                        If ControlMain.PMStepsAll(iStepNumber, Type).Contains("End") Then
                            ' End type codes become text: 62 is Control Off, 47 SP Hold and
                            ' 100 SP User. "End Type:" and that text are then appended to the
                            ' event text.
                            ControlMain.PMStepsAll(iStepNumber, EndType) = ControlMain.PMStepsAll(iStepNumber, EndType).Replace("62", "Control Off").Replace("47", "SP Hold").Replace("100", "SP User")
                            EventString = EventString & "End Type:" & vbNewLine & ControlMain.PMStepsAll(iStepNumber, EndType)
                        End If

                        ' The first two events are shown only when the matching event label on
                        ' Main1 is visible, and each is labelled with that label's text.
                        If ControlMain.EventText1.Visible Then
                            EventString = EventString & vbNewLine & vbNewLine & ControlMain.EventText1.Text & ": " & ControlMain.PMStepsAll(iStepNumber, Event1)
                        End If

                        If ControlMain.EventText2.Visible Then
                            EventString = EventString & vbNewLine & ControlMain.EventText2.Text & ": " & ControlMain.PMStepsAll(iStepNumber, Event2)
                        End If

                        ' Wait-process and wait-both steps read an instance number and a float
                        ' value, each kept only if its read succeeds. They add a line such as
                        ' "Wait 01:75".
                        If ControlMain.PMStepsAll(iStepNumber, Type).Contains("Wait Both") Or ControlMain.PMStepsAll(iStepNumber, Type).Contains("Wait Process") Then

                            ComPort.ReadHoldingRegisters(0, lRegOffset, ControlMain.ProfileWaitProcessInstAddr + SetupInfoTemp.RuiOffset, 1, 500)
                            ComPort.UpdateOnce(0)

                            If WaitFor.F4CommOK(ComPort) = True Then
                                WaitTemp = String.Concat(String.Format("{0:00}", ComPort.Register(0, 0)))
                            End If

                            ComPort.ReadHoldingRegisters(0, lRegOffset, ControlMain.ProfileWaitProcessAddr + SetupInfoTemp.RuiOffset, 2, 500)
                            ComPort.UpdateOnce(0)

                            If WaitFor.F4CommOK(ComPort) = True Then
                                WaitProcess = String.Concat(String.Format("{0:00}", ComPort.Float(0, 0)))
                            End If

                            EventString = EventString & vbNewLine & "Wait" & " " & WaitTemp & ":" & WaitProcess

                        End If

                        ' The day, end type, event and wait text is appended to the step text
                        ' in column 0.
                        ControlMain.PMStepsAll(iStepNumber, Type) = ControlMain.PMStepsAll(iStepNumber, Type) & EventString

                        ' Soak, End, Jump and wait steps take LastTempRead and LastTempRead2
                        ' as their setpoints. Other steps store their own setpoint columns as
                        ' the new last values.
                        If Soak_Step_TF Or Rampstep_TF Or Jump_Step_TF Or FillArrayFlag2 Then
                            ControlMain.PMStepsAll(iStepNumber, RateTemp) = ControlMain.LastTempRead
                            ControlMain.PMStepsAll(iStepNumber, Tspd2) = ControlMain.LastTempRead2

                            Soak_Step_TF = False
                            Rampstep_TF = False
                            Jump_Step_TF = False
                            FillArrayFlag2 = False
                        Else
                            ControlMain.LastTempRead = ControlMain.PMStepsAll(iStepNumber, RateTemp)
                            ControlMain.LastTempRead2 = ControlMain.PMStepsAll(iStepNumber, Tspd2)
                        End If

                        ' Every step field address moves on 100 registers, the spacing between
                        ' steps, so the next call reads the next step.
                        ControlMain.ProfileStepTypeAddr = ControlMain.ProfileStepTypeAddr + 100
                        ControlMain.ProfileTarget1SPAddr = ControlMain.ProfileTarget1SPAddr + 100
                        ControlMain.ProfileTimeAddr = ControlMain.ProfileTimeAddr + 100
                        ControlMain.ProfileRateAddr = ControlMain.ProfileRateAddr + 100
                        ControlMain.ProfileEvent1Addr = ControlMain.ProfileEvent1Addr + 100
                        ControlMain.ProfileWaitProcessAddr = ControlMain.ProfileWaitProcessAddr + 100
                        ControlMain.ProfileJumpStepAddr = ControlMain.ProfileJumpStepAddr + 100
                        ControlMain.ProfileTargetSP2Addr = ControlMain.ProfileTargetSP2Addr + 100
                        ControlMain.ProfileWaitProcessInstAddr = ControlMain.ProfileWaitProcessInstAddr + 100
                        ControlMain.ProfileDayOfWeekAddr = ControlMain.ProfileDayOfWeekAddr + 100

                        ' Last step: clears the counters, reads the active step from the text
                        ' box as WELVIMEXData does, and clears ShowGraphFlag3.
                        If iStepNumber + 1 = ControlMain.ProfileEndCount Then
                            ControlMain.ProfileStepNumber2 = 0
                            iStepNumber = 0
                            ControlMain.FillArrayFlag2 = False

                            Dim StepNumberTextInt As Integer = 0

                            Try

                                StepNumberTextInt = Convert.ToInt32(Convert.ToDecimal(ControlMain.StepNumber.Text))

                                If StepNumberTextInt <> 0 Then

                                    ControlMain.ActiveStepNum = StepNumberTextInt

                                End If

                            Catch ex As Exception


                            End Try

                            ControlMain.ShowGraphFlag3 = False
                        End If
                    Else
                        'PMProfileError
                        If Not (ControlMain.PMProfileError) Then
                            ' The message appears only once. PMProfileError then stays set,
                            ' the sequence stops and the serial pause is lifted.
                            ControlMain.PMProfileError = True
                            MessageBox.Show("Profile not present or Profile Program is uncomplete!  Unused Step Type  detected in profile program, please edit the profile and get rid of the Unused step")
                        End If
                        ControlMain.ShowGraphFlag3 = False
                        ControlMain.FillArrayFlag = False
                        MainStartup.PauseSerialComPort = False
                    End If

                End If

            End If


            ' Exceptions are swallowed without a message.
            Exit Sub

        Catch ex As Exception

        End Try

    End Sub

End Class
