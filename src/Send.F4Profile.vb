Imports System.Text
Imports AxMBAXPLib

''' <summary>
''' Contains procedures to send commands to other modules
''' </summary>
''' <remarks></remarks>
Partial Public Class Send

#Region "Multi Profile"

    ''' <summary>
    ''' Writes the profile in ProfileEditor.TempProfile into the controller at
    ''' SetupInfoTemp.NetworkAddr, then stores a copy in the matching ControlMain.ProfileTableN and
    ''' relabels the list entries. All traffic goes through request slot 0 of ComPort. Every
    ''' exchange follows one pattern: define the request, put the value in Register(0, 0), call
    ''' UpdateOnce(0), then ask WaitFor.F4CommOK, whose True result the code treats as success. Any
    ''' exception goes to the single Catch at the end, which lowers
    ''' MainStartup.PauseSerialComPort. On that path EnableComs.Address is called if the comms were
    ''' disabled, the progress bar is hidden and the exception message is shown.
    ''' </summary>
    Public Shared Sub ProfileF4Values(ByVal ControlMain As Main1, ByVal ComPort As AxMbaxp, ByVal SetupInfoTemp As SetupInfo, ByVal ProfileEditor As IProfileEditor)

        ' Result keeps its default, DialogResult.None, unless the empty-memory warning is shown.
        ' The Yes override in the memory check can therefore only come from that dialog. When the
        ' free-step read returns a nonzero count, the dialog never appears and only the count
        ' comparison decides.
        Dim Result As DialogResult
        ' SendGoodFlag starts True and is only ever cleared. Before the step loop, a failed write
        ' does not stop later writes: the prefix and name writes all run and the flag decides
        ' afterwards. Inside the step loop, most failures also leave the loop at once with Exit
        ' For.
        Dim SendGoodFlag As Boolean = True
        Dim OldProfileNumber As Integer = 0
        Dim TimeoutCount As UInt32
        ' NumToSend first holds the row count, which feeds the progress bar maximum, the memory
        ' check and the shortage message. Inside the step loop it is reused for each scaled
        ' register value. Because it is a Short, assignments from fractional values round to the
        ' nearest whole number, halves to even. Values outside -32768 to 32767 raise
        ' OverflowException, which ends the send in the Catch.
        Dim NumToSend As Short = 0
        Dim CommandString As String = ""
        Dim DecimalPlaceSP1 As Integer = 0
        Dim DecimalPlaceSP2 As Integer = 0
        Dim DecimalPlaceSP3 As Integer = 0
        Dim NewProfileString As String = ""
        Dim F4FreeSteps As Integer = 0
        Dim TotalSteps As Integer = 0
        Dim AutoStartYEAR As Integer = 0
        Dim ProfileStepLength As Integer = 0
        ' CommError1 holds a fixed code naming the call site that failed, and CommError2 holds
        ' ComPort.GetLastError at that moment. Each failure overwrites both, so the final message
        ' shows only the most recent recorded failure, not the first one.
        Dim CommError1 As Integer = 0
        Dim CommError2 As Integer = 0
        ' CurrentStep is the 1-based number of the row being written, and it is shown only in the
        ' failure message. A failure before the step loop leaves it at 0, so that message then
        ' reports step 0.
        Dim CurrentStep As Integer = 0
        Dim StatusStep As Integer = 0
        ' ProfileNumber is read back from register 4000 and then made 0-based. From that point it
        ' chooses the ten name registers, the default jump target, the ProfileTableN to fill, and
        ' the list index to relabel.
        Dim ProfileNumber As Integer = 0
        Dim StepNumber As Integer = 0
        Dim ProfileStartStep As Integer = 0
        Dim CurrentTimeOut As Integer = 0
        Dim ComsDisabled As Boolean = False

        Try

            Dim ProfileNameBytes As Byte()
            Dim NameLength As Integer = 0


            ' Maps the viewer's control name, ControlMain1 through ControlMain50, to the caption
            ' "Profile Viewer n" with the same n. Any other name leaves NewProfileString empty.
            ' The string is only compared with open form captions at the very end. A successful
            ' send on channels 1 to 3 replaces it with the upper-cased profile name before that
            ' comparison.
            Select Case ControlMain.Name

                Case "ControlMain1"
                    NewProfileString = "Profile Viewer 1"

                Case "ControlMain2"
                    NewProfileString = "Profile Viewer 2"

                Case "ControlMain3"
                    NewProfileString = "Profile Viewer 3"

                Case "ControlMain4"
                    NewProfileString = "Profile Viewer 4"

                Case "ControlMain5"
                    NewProfileString = "Profile Viewer 5"

                Case "ControlMain6"
                    NewProfileString = "Profile Viewer 6"

                Case "ControlMain7"
                    NewProfileString = "Profile Viewer 7"

                Case "ControlMain8"
                    NewProfileString = "Profile Viewer 8"

                Case "ControlMain9"
                    NewProfileString = "Profile Viewer 9"

                Case "ControlMain10"
                    NewProfileString = "Profile Viewer 10"

                Case "ControlMain11"
                    NewProfileString = "Profile Viewer 11"

                Case "ControlMain12"
                    NewProfileString = "Profile Viewer 12"

                Case "ControlMain13"
                    NewProfileString = "Profile Viewer 13"

                Case "ControlMain14"
                    NewProfileString = "Profile Viewer 14"

                Case "ControlMain15"
                    NewProfileString = "Profile Viewer 15"

                Case "ControlMain16"
                    NewProfileString = "Profile Viewer 16"

                Case "ControlMain17"
                    NewProfileString = "Profile Viewer 17"

                Case "ControlMain18"
                    NewProfileString = "Profile Viewer 18"

                Case "ControlMain19"
                    NewProfileString = "Profile Viewer 19"

                Case "ControlMain20"
                    NewProfileString = "Profile Viewer 20"

                Case "ControlMain21"
                    NewProfileString = "Profile Viewer 21"

                Case "ControlMain22"
                    NewProfileString = "Profile Viewer 22"

                Case "ControlMain23"
                    NewProfileString = "Profile Viewer 23"

                Case "ControlMain24"
                    NewProfileString = "Profile Viewer 24"

                Case "ControlMain25"
                    NewProfileString = "Profile Viewer 25"

                Case "ControlMain26"
                    NewProfileString = "Profile Viewer 26"

                Case "ControlMain27"
                    NewProfileString = "Profile Viewer 27"

                Case "ControlMain28"
                    NewProfileString = "Profile Viewer 28"

                Case "ControlMain29"
                    NewProfileString = "Profile Viewer 29"

                Case "ControlMain30"
                    NewProfileString = "Profile Viewer 30"

                Case "ControlMain31"
                    NewProfileString = "Profile Viewer 31"

                Case "ControlMain32"
                    NewProfileString = "Profile Viewer 32"

                Case "ControlMain33"
                    NewProfileString = "Profile Viewer 33"

                Case "ControlMain34"
                    NewProfileString = "Profile Viewer 34"

                Case "ControlMain35"
                    NewProfileString = "Profile Viewer 35"

                Case "ControlMain36"
                    NewProfileString = "Profile Viewer 36"

                Case "ControlMain37"
                    NewProfileString = "Profile Viewer 37"

                Case "ControlMain38"
                    NewProfileString = "Profile Viewer 38"

                Case "ControlMain39"
                    NewProfileString = "Profile Viewer 39"

                Case "ControlMain40"
                    NewProfileString = "Profile Viewer 40"

                Case "ControlMain41"
                    NewProfileString = "Profile Viewer 41"

                Case "ControlMain42"
                    NewProfileString = "Profile Viewer 42"

                Case "ControlMain43"
                    NewProfileString = "Profile Viewer 43"

                Case "ControlMain44"
                    NewProfileString = "Profile Viewer 44"

                Case "ControlMain45"
                    NewProfileString = "Profile Viewer 45"

                Case "ControlMain46"
                    NewProfileString = "Profile Viewer 46"

                Case "ControlMain47"
                    NewProfileString = "Profile Viewer 47"

                Case "ControlMain48"
                    NewProfileString = "Profile Viewer 48"

                Case "ControlMain49"
                    NewProfileString = "Profile Viewer 49"

                Case "ControlMain50"
                    NewProfileString = "Profile Viewer 50"

            End Select

            ' The pause flag is raised before the first request on ComPort. It is lowered again on
            ' every way out of the Try: the normal end, the no-profile path (which also reaches
            ' the normal end) and the Catch. Any new early Return must lower it as well.
            MainStartup.PauseSerialComPort = True


            SendGoodFlag = True
            OldProfileNumber = ProfileEditor.ProfileLstBx.SelectedIndex


            ' While the step type combo still shows its placeholder text, no profile has been
            ' built. In that case the whole send is skipped and only a message appears. If
            ' SelectedItem is Nothing, ToString throws and the Catch ends the call without a
            ' message.
            If ProfileEditor.StepTypeCmboBx.SelectedItem.ToString() <> "Select Step Type" Then

                ' The row count of the edited table is the number of steps to write. It sets the
                ' progress bar range and is compared with the controller's free-step count below.
                ' With zero rows the Maximum becomes 0, and the later assignment of 1 to Value
                ' throws into the Catch.
                NumToSend = ProfileEditor.TempProfile.Rows.Count

                ProfileEditor.ProfileProgressBar1.Value = 0
                ProfileEditor.ProfileProgressBar1.Maximum = NumToSend
                ProfileEditor.ProfileProgressBar1.Visible = True

                ' DisableComs.Address is called once here, and EnableComs.Address once after the
                ' exchanges. The second call runs on both the send path and the not-enough-memory
                ' path. Any new exit added between them should keep this pairing.
                DisableComs.Address(ComPort, ControlMain, SetupInfoTemp)
                ComsDisabled = True

                TimeoutCount = MainStartup.TimeoutCount
                ' This is a busy-wait of about TimeoutCount × 7 empty passes, sitting between
                ' DisableComs and the first read. Its length is counted in loop passes, not in
                ' time, so the real pause depends on processor speed and on
                ' MainStartup.TimeoutCount.
                For CountA As UInt32 = 0 To TimeoutCount

                    For CountB As UInt32 = 0 To 6
                    Next

                Next

                'Check the free F4 steps that are available
                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 1219, 1, MainStartup.UpdateRate0)
                ' UpdateOnce(0) performs the read just defined in slot 0 a single time, and the
                ' value read is then available in Register(0, 0). The value is copied out only
                ' after F4CommOK succeeds, because the slot is redefined by the next request.
                ComPort.UpdateOnce(0)
                If WaitFor.F4CommOK(ComPort) = True Then
                    ' The free-step count is the only input to the memory check. If the read
                    ' fails, the count stays 0, which also triggers the empty-memory warning
                    ' below, but SendGoodFlag is already False.
                    F4FreeSteps = ComPort.Register(0, 0)
                Else 'Comm error
                    SendGoodFlag = False
                    CommError1 = 1
                    CommError2 = ComPort.GetLastError()
                End If

                'Check the free F4 steps that are available
                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 1219, 1, MainStartup.UpdateRate0)
                ' The same read is issued a second time, and its result replaces the first. A
                ' failure in either read leaves SendGoodFlag False, so the send is refused even if
                ' the second read succeeds. Failure codes 1 and 2 tell the two reads apart.
                ComPort.UpdateOnce(0)
                If WaitFor.F4CommOK(ComPort) = True Then
                    F4FreeSteps = ComPort.Register(0, 0)
                Else 'Comm error
                    SendGoodFlag = False
                    CommError1 = 2
                    CommError2 = ComPort.GetLastError()
                End If

                ' A free count of 0 asks the user whether to send anyway. This also happens when
                ' the reads failed, because the count then stays 0. A Yes answer counts below only
                ' if SendGoodFlag is still True.
                If F4FreeSteps = 0 Then

                    Result = MessageBox.Show("Warning, the F4 Controller is communicating that there are no steps available in Memory.If you believe that there are steps remaining in memory then select YES otherwise select NO and delete some profiles to make room in the controller memory", "Profile Length Check", MessageBoxButtons.YesNo)

                End If

                ' The profile is sent when the free count is strictly greater than the row count,
                ' or the user answered Yes to the empty warning, and in both cases only if both
                ' reads succeeded. Example: 12 free steps and 12 rows fails the first test and
                ' leads to the shortage message, while 13 free steps passes. And evaluates both
                ' sides, which does no harm here because all operands are plain values.
                If ((F4FreeSteps > NumToSend) And SendGoodFlag) Or (Result = DialogResult.Yes And SendGoodFlag) Then
                    'The F4 has enough memory to hook the profile together!


                    ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 606, 1, MainStartup.UpdateRate0)
                    ComPort.UpdateOnce(0)
                    If WaitFor.F4CommOK(ComPort) = True Then
                        DecimalPlaceSP1 = ComPort.Register(0, 0)
                        ' The decimal-place count for setpoint 1 is accepted only from 0 to 3, and
                        ' anything else becomes 0, so values are then sent unscaled. This count is
                        ' the power of ten that turns TargetSP1 and WaitValue1 into whole register
                        ' values. Example: a reply of 7 becomes 0.
                        Select Case DecimalPlaceSP1
                            Case 0 To 3
                                'Everything is good
                            Case Else
                                DecimalPlaceSP1 = 0
                        End Select
                    Else 'Comm error
                        SendGoodFlag = False
                        CommError1 = 3
                        CommError2 = ComPort.GetLastError()
                    End If

                    ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 616, 1, MainStartup.UpdateRate0)
                    ComPort.UpdateOnce(0)
                    If WaitFor.F4CommOK(ComPort) = True Then
                        DecimalPlaceSP2 = ComPort.Register(0, 0)
                        ' The same 0 to 3 rule applies to setpoint 2. DecimalPlaceSP2 scales only
                        ' WaitValue2 and TargetSP2. A failed read leaves it at 0, and code 4
                        ' records the failure.
                        Select Case DecimalPlaceSP2
                            Case 0 To 3
                                'Everything is good
                            Case Else
                                DecimalPlaceSP2 = 0
                        End Select
                    Else 'Comm error
                        SendGoodFlag = False
                        CommError1 = 4
                        CommError2 = ComPort.GetLastError()
                    End If

                    ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 626, 1, MainStartup.UpdateRate0)
                    ComPort.UpdateOnce(0)
                    If WaitFor.F4CommOK(ComPort) = True Then
                        ' Unlike the two reads above, the setpoint 3 count is kept exactly as
                        ' read, with no 0 to 3 step. It scales only WaitValue3. A large count
                        ' makes that product exceed the Short range and ends the send in the
                        ' Catch.
                        DecimalPlaceSP3 = ComPort.Register(0, 0)
                    Else 'Comm error
                        SendGoodFlag = False
                        CommError1 = 5
                        CommError2 = ComPort.GetLastError()
                    End If
                    'find the profile total number of steps
                    '**************************************

                    TotalSteps = ProfileEditor.ProfileLstBx.SelectedIndex + 1

                    ' In edit mode, the slot chosen in ProfileLstBx is rewritten in place.
                    ' TotalSteps, the selected index plus 1, goes to 4000. Next come the step-0
                    ' write, the clearing of that index's local table, and a second write of 4001
                    ' and 4000. Example: index 4 writes 5 to 4000 and clears ProfileTable5.
                    ' Outside edit mode 4000 is not written here, and the profile number is
                    ' whatever the controller reports next.
                    If ProfileEditor.EditProfileFlag = True Then

                        ' Every write uses the same three calls in this order.
                        ' PresetSingleRegister defines the write in slot 0, Register(0, 0)
                        ' receives the value, and UpdateOnce(0) sends it. The value has to be in
                        ' the slot before UpdateOnce(0) runs.
                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4000, MainStartup.UpdateRate0)
                        ComPort.Register(0, 0) = TotalSteps
                        ComPort.UpdateOnce(0)

                        ' A failure is recorded with code 6, but the edit-mode sequence carries
                        ' on. With no selection, TotalSteps is 0; in that case 0 is written here,
                        ' and the read-back below ends with code 11.
                        If WaitFor.F4CommOK(ComPort) = True Then
                            'Everything is good
                        Else 'Comm error
                            SendGoodFlag = False
                            CommError1 = 6
                            CommError2 = ComPort.GetLastError()
                        End If

                        'Now write to step 0 with the pid set to 3
                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4002, MainStartup.UpdateRate0)
                        ComPort.Register(0, 0) = 3
                        ComPort.UpdateOnce(0)
                        ' On failure the user is also told the old profile could not be removed.
                        ' The send still continues, and the codes are reported again at the end.
                        ' In that final message code 7 may be replaced by any later failure.
                        If WaitFor.F4CommOK(ComPort) = True Then
                            'Everything is good
                        Else 'Comm error
                            SendGoodFlag = False
                            CommError1 = 7
                            CommError2 = ComPort.GetLastError()
                            MessageBox.Show("Unable to delete profile, before writing a new profile!  Make sure that there is not another profile that has a jump step to this profile!")
                        End If

                        'Clear the array since this actually deletes the table in the profileviewer
                        Select Case TotalSteps - 1

                            Case 0
                                ' TotalSteps - 1 is the selected index again. Index 0 clears
                                ' ProfileTable1 and index 39 clears ProfileTable40; larger indexes
                                ' and -1 match no case, so no table is cleared. The cleared table
                                ' is filled again only after a fully successful send, so after a
                                ' failed send it stays empty.
                                ControlMain.ProfileTable1.Clear()

                            Case 1
                                ControlMain.ProfileTable2.Clear()

                            Case 2
                                ControlMain.ProfileTable3.Clear()

                            Case 3
                                ControlMain.ProfileTable4.Clear()

                            Case 4
                                ControlMain.ProfileTable5.Clear()

                            Case 5
                                ControlMain.ProfileTable6.Clear()

                            Case 6
                                ControlMain.ProfileTable7.Clear()

                            Case 7
                                ControlMain.ProfileTable8.Clear()

                            Case 8
                                ControlMain.ProfileTable9.Clear()

                            Case 9
                                ControlMain.ProfileTable10.Clear()

                            Case 10
                                ControlMain.ProfileTable11.Clear()

                            Case 11
                                ControlMain.ProfileTable12.Clear()

                            Case 12
                                ControlMain.ProfileTable13.Clear()

                            Case 13
                                ControlMain.ProfileTable14.Clear()

                            Case 14
                                ControlMain.ProfileTable15.Clear()

                            Case 15
                                ControlMain.ProfileTable16.Clear()

                            Case 16
                                ControlMain.ProfileTable17.Clear()

                            Case 17
                                ControlMain.ProfileTable18.Clear()

                            Case 18
                                ControlMain.ProfileTable19.Clear()

                            Case 19
                                ControlMain.ProfileTable20.Clear()

                            Case 20
                                ControlMain.ProfileTable21.Clear()

                            Case 21
                                ControlMain.ProfileTable22.Clear()

                            Case 22
                                ControlMain.ProfileTable23.Clear()

                            Case 23
                                ControlMain.ProfileTable24.Clear()

                            Case 24
                                ControlMain.ProfileTable25.Clear()

                            Case 25
                                ControlMain.ProfileTable26.Clear()

                            Case 26
                                ControlMain.ProfileTable27.Clear()

                            Case 27
                                ControlMain.ProfileTable28.Clear()

                            Case 28
                                ControlMain.ProfileTable29.Clear()

                            Case 29
                                ControlMain.ProfileTable30.Clear()

                            Case 30
                                ControlMain.ProfileTable31.Clear()

                            Case 31
                                ControlMain.ProfileTable32.Clear()

                            Case 32
                                ControlMain.ProfileTable33.Clear()

                            Case 33
                                ControlMain.ProfileTable34.Clear()

                            Case 34
                                ControlMain.ProfileTable35.Clear()

                            Case 35
                                ControlMain.ProfileTable36.Clear()

                            Case 36
                                ControlMain.ProfileTable37.Clear()

                            Case 37
                                ControlMain.ProfileTable38.Clear()

                            Case 38
                                ControlMain.ProfileTable39.Clear()

                            Case 39
                                ' This is the last case, index 39. The copy-back at the end uses
                                ' the same mapping from 0-based number to table, so both lists
                                ' have to change together if more tables are added.
                                ControlMain.ProfileTable40.Clear()

                        End Select

                        ' After the local clear, 1 goes to 4001, the register the step loop later
                        ' fills with each step's 1-based number. TotalSteps is then written to
                        ' 4000 again, so the read-back below returns the chosen slot in edit mode.
                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4001, MainStartup.UpdateRate0)
                        ComPort.Register(0, 0) = 1
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            'Everything is good
                        Else 'Comm error
                            SendGoodFlag = False
                            CommError1 = 8
                            CommError2 = ComPort.GetLastError()
                        End If

                        ' This repeats the profile number write so that 4000 holds the chosen slot
                        ' right before the read-back. A failure here records code 9 and continues.
                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4000, MainStartup.UpdateRate0)
                        ComPort.Register(0, 0) = TotalSteps
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                            'Everything is good
                        Else 'Comm error
                            SendGoodFlag = False
                            CommError1 = 9
                            CommError2 = ComPort.GetLastError()
                        End If
                    End If

                    ' The bar is set to 1 for the prefix stage and reset to 0 before the step
                    ' loop. With an empty TempProfile the Maximum is 0, and this assignment
                    ' throws. The send then ends in the Catch after the edit-mode writes have
                    ' already gone out.
                    ProfileEditor.ProfileProgressBar1.Value = 1

                    'Now that the first value that the profile needs is placed at step 0, you can place the rest of the 
                    'profile in memory at step 1
                    '************************************************************************************************************

                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4002, MainStartup.UpdateRate0)
                    ComPort.Register(0, 0) = 1
                    ComPort.UpdateOnce(0)
                    ' This write runs in both edit mode and new-profile mode. Code 10 is kept on
                    ' failure, but the profile number read and the name writes still follow.
                    If WaitFor.F4CommOK(ComPort) = True Then
                        'Everything is good
                    Else 'Comm error
                        SendGoodFlag = False
                        CommError1 = 10
                        CommError2 = ComPort.GetLastError()
                    End If

                    'find the profile number
                    '************************
                    ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 4000, 1, MainStartup.UpdateRate0)
                    ComPort.UpdateOnce(0)
                    ' The controller's reply is taken as the 1-based profile number. A reply of 0,
                    ' or a failed read, is treated as a failure with code 11. For a reply of 0,
                    ' CommError2 is whatever GetLastError returns after a successful exchange.
                    If WaitFor.F4CommOK(ComPort) = True Then
                        ProfileNumber = ComPort.Register(0, 0)
                        If ProfileNumber = 0 Then
                            SendGoodFlag = False
                            CommError1 = 11
                            CommError2 = ComPort.GetLastError()
                        End If
                    Else 'Comm error
                        SendGoodFlag = False
                        CommError1 = 11
                        CommError2 = ComPort.GetLastError()
                    End If
                    ' The label shows the 1-based number exactly as read, before it is decremented
                    ' below. For example, a reply of 5 shows "Profile Number: 5" while
                    ' ProfileNumber becomes 4.
                    ProfileEditor.ProfileNumberLbl.Text = "Profile Number: " + ProfileNumber.ToString()
                    'Step starting point for the profile
                    '***********************************
                    StepNumber = ProfileNumber - 1
                    ' From here on ProfileNumber is 0-based. The jump default, the ProfileTableN
                    ' choice and the list index all use this value, and they add 1 back wherever a
                    ' 1-based number is sent or shown.
                    ProfileNumber = ProfileNumber - 1

                    ' Each profile owns ten consecutive name registers starting at 3500. Example:
                    ' 4000 reads 3, ProfileNumber becomes 2, and the name goes to 3520 through
                    ' 3529. Profile 1 uses 3500 through 3509.
                    ProfileStartStep = 3500 + ProfileNumber * 10

                    'Send over the Profile NAME
                    ProfileNameBytes = Encoding.ASCII.GetBytes(ProfileEditor.ProfileNameTxBx.Text.ToUpper())

                    ' byteNames holds one integer per character of the upper-cased name, followed
                    ' by space padding. Only its first ten entries are ever sent.
                    Dim byteNames As New List(Of Integer)
                    Dim textName As String = ""
                    Dim ByteName As Integer = 0

                    textName = ProfileEditor.ProfileNameTxBx.Text.ToUpper
                    ByteName = 0
                    ' With an empty name text, this loop adds nothing, and the padding loop below
                    ' supplies all ten entries as spaces.
                    For q As Integer = 0 To textName.Length - 1

                        ' Convert.ToByte on a Char takes the character's code. A character whose
                        ' code is above 255 throws OverflowException, which ends the send in the
                        ' Catch after the earlier controller writes.
                        ByteName = Convert.ToByte(textName.Chars(q))
                        byteNames.Add(ByteName)
                    Next
                    ' This loop pads with 32, the space code, up to index 9, so all ten name
                    ' registers always get a value. Example: "OVEN" adds six spaces, giving ten
                    ' entries. A ten-character name runs this loop zero times. A longer name keeps
                    ' its extra entries, which are never sent, so the stored name is cut to ten
                    ' characters.
                    For FillSpaces As Integer = textName.Length To 9
                        ByteName = 32
                        byteNames.Add(ByteName)
                    Next

                    'Step 1 bytes 1 and 2
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ProfileStartStep, MainStartup.UpdateRate0)
                    ' Each name register receives one entry of byteNames, in order from
                    ' ProfileStartStep upward. Register ProfileStartStep + k gets character k.
                    ' Failure codes 12 onward mark the position that failed.
                    ComPort.Register(0, 0) = byteNames(0)
                    ComPort.UpdateOnce(0)
                    If WaitFor.F4CommOK(ComPort) = True Then
                        'Everything is good
                    Else 'Comm error
                        SendGoodFlag = False
                        CommError1 = 12
                        CommError2 = ComPort.GetLastError()
                    End If

                    ' This second name register follows the same pattern. All ten writes run even
                    ' after a failure, because there is no loop to leave yet.
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ProfileStartStep + 1, MainStartup.UpdateRate0)
                    ComPort.Register(0, 0) = byteNames(1)
                    ComPort.UpdateOnce(0)
                    If WaitFor.F4CommOK(ComPort) = True Then
                        'Everything is good
                    Else 'Comm error
                        SendGoodFlag = False
                        CommError1 = 13
                        CommError2 = ComPort.GetLastError()
                    End If

                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ProfileStartStep + 2, MainStartup.UpdateRate0)
                    ComPort.Register(0, 0) = byteNames(2)
                    ComPort.UpdateOnce(0)
                    If WaitFor.F4CommOK(ComPort) = True Then
                        'Everything is good
                    Else 'Comm error
                        SendGoodFlag = False
                        CommError1 = 14
                        CommError2 = ComPort.GetLastError()
                    End If

                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ProfileStartStep + 3, MainStartup.UpdateRate0)
                    ComPort.Register(0, 0) = byteNames(3)
                    ComPort.UpdateOnce(0)
                    If WaitFor.F4CommOK(ComPort) = True Then
                        'Everything is good
                    Else 'Comm error
                        SendGoodFlag = False
                        CommError1 = 176
                        CommError2 = ComPort.GetLastError()
                    End If

                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ProfileStartStep + 4, MainStartup.UpdateRate0)
                    ComPort.Register(0, 0) = byteNames(4)
                    ComPort.UpdateOnce(0)
                    If WaitFor.F4CommOK(ComPort) = True Then
                        'Everything is good
                    Else 'Comm error
                        SendGoodFlag = False
                        CommError1 = 15
                        CommError2 = ComPort.GetLastError()
                    End If

                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ProfileStartStep + 5, MainStartup.UpdateRate0)
                    ComPort.Register(0, 0) = byteNames(5)
                    ComPort.UpdateOnce(0)
                    If WaitFor.F4CommOK(ComPort) = True Then
                        'Everything is good
                    Else 'Comm error
                        SendGoodFlag = False
                        CommError1 = 16
                        CommError2 = ComPort.GetLastError()
                    End If

                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ProfileStartStep + 6, MainStartup.UpdateRate0)
                    ComPort.Register(0, 0) = byteNames(6)
                    ComPort.UpdateOnce(0)
                    If WaitFor.F4CommOK(ComPort) = True Then
                        'Everything is good
                    Else 'Comm error
                        SendGoodFlag = False
                        CommError1 = 17
                        CommError2 = ComPort.GetLastError()
                    End If

                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ProfileStartStep + 7, MainStartup.UpdateRate0)
                    ComPort.Register(0, 0) = byteNames(7)
                    ComPort.UpdateOnce(0)
                    If WaitFor.F4CommOK(ComPort) = True Then
                        'Everything is good
                    Else 'Comm error
                        SendGoodFlag = False
                        CommError1 = 18
                        CommError2 = ComPort.GetLastError()
                    End If

                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ProfileStartStep + 8, MainStartup.UpdateRate0)
                    ComPort.Register(0, 0) = byteNames(8)
                    ComPort.UpdateOnce(0)
                    If WaitFor.F4CommOK(ComPort) = True Then
                        'Everything is good
                    Else 'Comm error
                        SendGoodFlag = False
                        CommError1 = 19
                        CommError2 = ComPort.GetLastError()
                    End If

                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ProfileStartStep + 9, MainStartup.UpdateRate0)
                    ' This is the tenth and last name register. A failure in any of the ten leaves
                    ' SendGoodFlag False, which skips the whole step loop below and leads to the
                    ' failure message with step 0.
                    ComPort.Register(0, 0) = byteNames(9)
                    ComPort.UpdateOnce(0)
                    If WaitFor.F4CommOK(ComPort) = True Then
                        'Everything is good
                    Else 'Comm error
                        SendGoodFlag = False
                        CommError1 = 20
                        CommError2 = ComPort.GetLastError()
                    End If

                    'start with a zero for the progress bar
                    '**************************************
                    ProfileEditor.ProfileProgressBar1.Value = 0

                    ' Only this block tests FileLbl for Nothing. The per-step status text and the
                    ' final hide use FileLbl directly, so a missing label makes those lines throw
                    ' into the Catch.
                    If ProfileEditor.FileLbl IsNot Nothing Then
                        ProfileEditor.FileLbl.Visible = True
                        ProfileEditor.FileLbl.Text = "Writing Steps to F4"
                        ProfileEditor.FileLbl.Refresh()
                    End If

                    ' The step loop runs only if everything up to here succeeded. Otherwise
                    ' nothing step-specific is written, and the failure message follows straight
                    ' away.
                    If SendGoodFlag = True Then

                        'Loop this send command here for each step, if there are any issues, dump the entire send and exit the sub
                        For s As Integer = 0 To ProfileEditor.TempProfile.Rows.Count - 1

                            ' Both counters hold the 1-based row number. CurrentStep is the one
                            ' shown in the failure message, so after an Exit For it names the step
                            ' that failed.
                            CurrentStep = s + 1
                            StatusStep = s + 1

                            ' Value goes from 1 up to the row count, which is the Maximum set
                            ' earlier, so it stays in range for every row.
                            ProfileEditor.ProfileProgressBar1.Value = s + 1

                            ' Because Maximum equals the row count, this test holds for every
                            ' pass, and the status text is refreshed once per step.
                            If s < ProfileEditor.ProfileProgressBar1.Maximum Then
                                ProfileEditor.FileLbl.Text = "Writing to Step:" + (s + 1).ToString
                                ProfileEditor.FileLbl.Refresh()
                            End If

                            'This puts the step number at the 4001 Register value in the F4
                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4001, MainStartup.UpdateRate0)
                            ' Row s is written as controller step s + 1, so the first row becomes
                            ' step 1. A failure here records code 21 and leaves the loop.
                            ComPort.Register(0, 0) = s + 1
                            ComPort.UpdateOnce(0)
                            If WaitFor.F4CommOK(ComPort) = True Then
                                'Everything is good
                            Else 'Comm error
                                SendGoodFlag = False
                                CommError1 = 21
                                CommError2 = ComPort.GetLastError()
                                Exit For
                            End If

                            'Give the F4 time to process the step that the PC put in 4001 Register
                            For iTry As UInt32 = 0 To MainStartup.TimeoutCount
                                ' This delay is about TimeoutCount × 3 empty passes per step,
                                ' counted in iterations rather than time. It lengthens every
                                ' step's write by the same amount.
                                For jprofile As UInt32 = 0 To 2
                                Next
                            Next

                            ' Every step except "End" first gets 2 in 4002. If that write fails,
                            ' GetResult(0) is called and the write is tried once more. Only a
                            ' second failure records code 22, and even then the loop goes on to
                            ' the type-specific writes. A row with a blank (DBNull) step type gets
                            ' neither the preamble nor any type-specific write.
                            If Not IsDBNull(ProfileEditor.TempProfile.Rows(s).Item("StepType")) AndAlso ProfileEditor.TempProfile.Rows(s).Item("StepType") <> "End" Then

                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4002, MainStartup.UpdateRate0)
                                ComPort.Register(0, 0) = 2
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                    'Everything is good
                                Else
                                    ' GetResult(0) is called on slot 0 before the same write is
                                    ' defined and sent again. The slot is then reused as usual.
                                    ComPort.GetResult(0)
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4002, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = 2
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 22
                                        CommError2 = ComPort.GetLastError()
                                    End If
                                End If
                            End If
                            'All of the different profile step types are done here.
                            'Select the step type to program.
                            Select Case ProfileEditor.TempProfile.Rows(s).Item("StepType").ToString


                                ' A "Ramp Time" step puts type 1 in 4003, then writes the wait
                                ' conditions, the eight event outputs, hours, minutes and seconds,
                                ' the setpoints, the PID sets and the two guaranteed soak flags. A
                                ' StepType matching no case writes nothing beyond the preamble.
                                ' The type codes used here are Autostart 0, Ramp Time 1, Ramp Rate
                                ' 2, Soak 3 and Jump 4.
                                Case "Ramp Time"
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4003, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = 1
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good

                                    Else

                                        ' If writing 1 to 4003 fails, 4002 is set to 2 again and
                                        ' 4003 is tried once more. A failure of the repeated 4002
                                        ' write leaves the loop with code 23.
                                        ComPort.GetResult(0)
                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4002, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 2
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 23
                                            CommError2 = ComPort.GetLastError()
                                            Exit For

                                        End If
                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4003, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good

                                        Else
                                            SendGoodFlag = False
                                            CommError1 = 24
                                            CommError2 = ComPort.GetLastError()
                                            ' A failure of the second 4003 attempt records code 24
                                            ' and shows this dialog. There is no Exit For, so the
                                            ' rest of this step is still written.
                                            MessageBox.Show("messed up command")

                                        End If

                                    End If

                                    'need to make sure and set the wait condition
                                    CommandString = ""
                                    CurrentTimeOut = ComPort.Timeout

                                    'Do the write of the condition wait up here, it requires 4 writes so you basically need 4 blocks of code
                                    'Code Block Number 1
                                    '*******************
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond1").ToString + ProfileEditor.TempProfile.Rows(s).Item("WaitCond2").ToString + ProfileEditor.TempProfile.Rows(s).Item("WaitCond3").ToString + ProfileEditor.TempProfile.Rows(s).Item("WaitCond4").ToString

                                    ' The four wait-condition cells are joined into one string
                                    ' only to test whether any of them is set. A match on "On",
                                    ' "Off" or "Wait Analog" writes 1 to 4012. Otherwise the Else
                                    ' branch writes 0, and 4013 to 4026 are not touched. Contains
                                    ' is case-sensitive, so "None" does not match "On". Example:
                                    ' "None" four times gives 0; "On" in WaitCond2 alone gives 1.
                                    If CommandString.Contains("On") = True Or CommandString.Contains("Off") = True Or CommandString.Contains("Wait Analog") = True Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4012, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 25
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                        'Code Block Number 2
                                        '********************

                                        CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond1").ToString

                                        ' Each condition is coded as On → 2, Off → 1, exactly
                                        ' "None" → 0, with one register per condition: 4013 to
                                        ' 4016 for WaitCond1 to WaitCond4. A "Wait Analog" cell
                                        ' matches none of the three tests, so its register in this
                                        ' range is not written. Its analog part follows further
                                        ' down.
                                        If CommandString.Contains("On") Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4013, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 2
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 26
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        ' The Off test is separate from the On test. A cell
                                        ' containing both words gets two writes, and the later
                                        ' value 1 is what remains in 4013.
                                        If CommandString.Contains("Off") Then
                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4013, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 1
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 27
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If

                                        End If

                                        ' "None" has to match exactly. A blank cell matches no
                                        ' test here, so 4013 is not written for this step.
                                        If CommandString = "None" Then
                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4013, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 0
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 28
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        'Code Block Number 3
                                        '********************
                                        CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond2").ToString

                                        ' WaitCond2 uses the same mapping into 4014, with codes 29
                                        ' to 31 and the same rule that "Wait Analog" writes
                                        ' nothing in this range.
                                        If CommandString.Contains("On") Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4014, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 2
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 29
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If
                                        If CommandString.Contains("Off") Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4014, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 1
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 30
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        ' Only the exact text "None" clears 4014. Failure code 31
                                        ' leaves the loop like the others.
                                        If CommandString = "None" Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4014, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 0
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 31
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        'Code Block Number 4
                                        '********************
                                        CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond3").ToString


                                        ' WaitCond3 uses the same mapping into 4015, with codes 32
                                        ' to 34.
                                        If CommandString.Contains("On") Then
                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4015, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 2
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 32
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        If CommandString.Contains("Off") Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4015, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 1
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 33
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        If CommandString = "None" Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4015, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 0
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 34
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        'Code Block Number 5
                                        '********************
                                        CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond4").ToString


                                        ' WaitCond4 uses the same mapping into 4016, with codes 35
                                        ' to 37. This is the last digital condition, and no analog
                                        ' form exists for it further down.
                                        If CommandString.Contains("On") Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4016, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 2
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 35
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        If CommandString.Contains("Off") Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4016, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 1
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 36
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        If CommandString = "None" Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4016, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 0
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 37
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If


                                        ' Only conditions 1 to 3 have an analog form. "Wait
                                        ' Analog" in WaitCond1 writes 1 to 4021 and the scaled
                                        ' WaitValue1 to 4022. WaitCond2 uses 4023 and 4024 with
                                        ' DecimalPlaceSP2, and WaitCond3 uses 4025 and 4026 with
                                        ' DecimalPlaceSP3.
                                        CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond1").ToString
                                        If CommandString = "Wait Analog" Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4021, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 1
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 38
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                            ' A WaitValue1 of zero is sent as 0 directly. Other
                                            ' values are multiplied by 10 to the power
                                            ' DecimalPlaceSP1. Example: 72.35 with one decimal
                                            ' place gives 723.5, which the Short assignment rounds
                                            ' to 724.
                                            If ProfileEditor.TempProfile.Rows(s).Item("WaitValue1") = 0 Then
                                                NumToSend = 0
                                            Else
                                                NumToSend = Convert.ToDecimal(ProfileEditor.TempProfile.Rows(s).Item("WaitValue1")) * 10 ^ DecimalPlaceSP1
                                            End If

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4022, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = NumToSend
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 39
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                            'Wait A condition 1 is an analog inout to the event so this could have a decimal point to it
                                        End If

                                        CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond2").ToString
                                        If CommandString = "Wait Analog" Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4023, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 1
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 40
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                            ' There is no zero shortcut here, but 0 scales to 0
                                            ' anyway. Example: a WaitValue2 of 1.5 with two
                                            ' decimal places gives 150 in 4024.
                                            NumToSend = Convert.ToDecimal(ProfileEditor.TempProfile.Rows(s).Item("WaitValue2")) * 10 ^ DecimalPlaceSP2
                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4024, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = NumToSend
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 41
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                            'Wait A condition 2 is an analog inout to the event so this could have a decimal point to it
                                        End If

                                        CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond3").ToString
                                        If CommandString = "Wait Analog" Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4025, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 1
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 42
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                            ' DecimalPlaceSP3 is used as read. Example: 12.5 with
                                            ' two places gives 1250 in 4026. A large place count
                                            ' makes the product exceed the Short range and ends
                                            ' the send in the Catch.
                                            NumToSend = Convert.ToDecimal(ProfileEditor.TempProfile.Rows(s).Item("WaitValue3")) * 10 ^ DecimalPlaceSP3
                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4026, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = NumToSend
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 43
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                    Else
                                        ' When no condition is set, 4012 gets 0 and the
                                        ' per-condition registers keep whatever the controller
                                        ' already holds for this step.
                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4012, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 44
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    ' EventOut1 to EventOut8 map to 4030 to 4037. Exactly "On"
                                    ' writes 1, and anything else writes 0. Here the cell is
                                    ' assigned without ToString, so a DBNull cell fails the
                                    ' conversion to String and ends the send in the Catch; the
                                    ' Soak case calls ToString first.
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut1")
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4030, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 45
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4030, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 46
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    ' EventOut2 maps to 4031. Codes 47 and 48 tell the On write
                                    ' from the Off write.
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut2")
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4031, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 47
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4031, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else
                                            SendGoodFlag = False
                                            CommError1 = 48
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    End If


                                    ' EventOut3 maps to 4032, with codes 49 and 50.
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut3")
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4032, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then

                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 49
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4032, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 50
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    End If

                                    ' EventOut4 maps to 4033, with codes 51 and 52.
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut4")
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4033, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 51
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4033, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 52
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    ' EventOut5 maps to 4034, with codes 53 and 54.
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut5")
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4034, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 53
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4034, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 54
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    ' EventOut6 maps to 4035, with codes 55 and 56.
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut6")
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4035, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 55
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4035, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 56
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    ' EventOut7 maps to 4036, with codes 57 and 58.
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut7")
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4036, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 57
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4036, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 58
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    ' EventOut8 maps to 4037. Every output register is written on
                                    ' every Ramp Time step, so each output gets an explicit 1 or 0
                                    ' for this step.
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut8")
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4037, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 59
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4037, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 60
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If


                                    ' Hours, minutes and seconds go to 4009, 4010 and 4011
                                    ' unscaled. The cell is converted straight to Short, so a
                                    ' fraction is rounded. Example: a step of 1 h 30 min sends 1,
                                    ' 30 and 0.
                                    NumToSend = ProfileEditor.TempProfile.Rows(s).Item("Hours")
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4009, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = NumToSend
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 61
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If


                                    ' Minutes go to 4010 with failure code 62.
                                    NumToSend = ProfileEditor.TempProfile.Rows(s).Item("Minutes")
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4010, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = NumToSend
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 62
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If


                                    ' Seconds go to 4011 with failure code 63. Autostart steps
                                    ' reuse these same three registers for their start time.
                                    NumToSend = ProfileEditor.TempProfile.Rows(s).Item("Seconds")
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4011, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = NumToSend
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 63
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If


                                    ' TargetSP1 is scaled like the analog waits and goes to 4044.
                                    ' Example: 150.0 with one decimal place gives 1500. Likewise
                                    ' 3500.0 with one place gives 35000, which exceeds the Short
                                    ' range and ends the send in the Catch.
                                    NumToSend = Convert.ToDecimal(ProfileEditor.TempProfile.Rows(s).Item("TargetSP1")) * 10 ^ DecimalPlaceSP1
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4044, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = NumToSend
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 64
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If


                                    ' The second setpoint is written only when ZoneButton2 is
                                    ' exactly "YES". Otherwise 4045 is not written for this step.
                                    If SetupInfoTemp.ZoneButton2 = "YES" Then
                                        NumToSend = Convert.ToDecimal(ProfileEditor.TempProfile.Rows(s).Item("TargetSP2")) * 10 ^ DecimalPlaceSP2
                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4045, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = NumToSend
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 65
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4046, MainStartup.UpdateRate0)
                                    ' The PID set cells are assigned to Register(0, 0) as they
                                    ' are, with no conversion. The Soak and Ramp Rate cases pass
                                    ' them through Convert.ToInt16 first.
                                    ComPort.Register(0, 0) = ProfileEditor.TempProfile.Rows(s).Item("Ch1PIDSet")
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 66
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If


                                    ' Ch2PIDSet goes unconverted to 4047, with code 67.
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4047, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = ProfileEditor.TempProfile.Rows(s).Item("Ch2PIDSet")
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 67
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If


                                    ' GuarSoakEnab1 maps to 4048 and GuarSoakEnab2 to 4049.
                                    ' Exactly "On" writes 1, and anything else writes 0.
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("GuarSoakEnab1")
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4048, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 68
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4048, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 69
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    ' The second guaranteed soak flag goes to 4049, with codes 70
                                    ' and 71. This ends the Ramp Time case.
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("GuarSoakEnab2")
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4049, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 70
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4049, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 71
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                ' A "Soak" step puts type 3 in 4003 and then follows the same
                                ' wait-condition and event-output pattern as Ramp Time, using
                                ' codes 72 to 116. It then writes the duration, both PID sets and
                                ' both soak flags. No setpoint is written for this type.
                                Case "Soak"
                                    'Step Type 3
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4003, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = 3
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 72
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If

                                    'Do the write of the condition wait up here, it requires 4 writes so you basically need 4 blocks of code
                                    'Code Block Number 1
                                    '*******************
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond1").ToString + ProfileEditor.TempProfile.Rows(s).Item("WaitCond2").ToString + ProfileEditor.TempProfile.Rows(s).Item("WaitCond3").ToString + ProfileEditor.TempProfile.Rows(s).Item("WaitCond4").ToString

                                    ' The same any-condition test sets 4012 to 1 or 0, with codes
                                    ' 73 and 92 for the two outcomes.
                                    If CommandString.Contains("On") = True Or CommandString.Contains("Off") = True Or CommandString.Contains("Wait Analog") = True Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4012, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 73
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                        'Code Block Number 2
                                        '********************
                                        CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond1").ToString

                                        ' WaitCond1 uses the same On, Off and "None" mapping into
                                        ' 4013, with codes 74 to 76.
                                        If CommandString.Contains("On") Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4013, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 2
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 74
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        If CommandString.Contains("Off") Then
                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4013, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 1
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 75
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If

                                        End If

                                        ' Only the exact text "None" writes 0. A blank or "Wait
                                        ' Analog" cell leaves 4013 unwritten.
                                        If CommandString = "None" Then
                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4013, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 0
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 76
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        'Code Block Number 3
                                        '********************
                                        CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond2").ToString

                                        ' WaitCond2 maps into 4014, with codes 77 to 79.
                                        If CommandString.Contains("On") Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4014, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 2
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 77
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If
                                        If CommandString.Contains("Off") Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4014, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 1
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 78
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        If CommandString = "None" Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4014, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 0
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 79
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        'Code Block Number 4
                                        '********************
                                        CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond3").ToString


                                        ' WaitCond3 maps into 4015, with codes 80 to 82.
                                        If CommandString.Contains("On") Then
                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4015, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 2
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 80
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        If CommandString.Contains("Off") Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4015, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 1
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 81
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        If CommandString = "None" Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4015, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 0
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 82
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        'Code Block Number 5
                                        '********************
                                        CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond4").ToString


                                        ' WaitCond4 maps into 4016, with codes 83 to 85.
                                        If CommandString.Contains("On") Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4016, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 2
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 83
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        If CommandString.Contains("Off") Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4016, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 1
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 84
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        If CommandString = "None" Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4016, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 0
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 85
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        ' The analog waits for conditions 1 to 3 use the same
                                        ' registers, 4021 to 4026, and the same decimal-place
                                        ' scaling as in Ramp Time, with codes 86 to 91.
                                        CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond1").ToString
                                        If CommandString = "Wait Analog" Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4021, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 1
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 86
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                            ' A zero WaitValue1 is sent as 0 without scaling.
                                            ' Example: 2.5 with DecimalPlaceSP1 of 2 gives 250 in
                                            ' 4022.
                                            If ProfileEditor.TempProfile.Rows(s).Item("WaitValue1") = 0 Then
                                                NumToSend = 0
                                            Else
                                                NumToSend = Convert.ToDecimal(ProfileEditor.TempProfile.Rows(s).Item("WaitValue1")) * 10 ^ DecimalPlaceSP1
                                            End If

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4022, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = NumToSend
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 87
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                            'Wait A condition 1 is an analog inout to the event so this could have a decimal point to it
                                        End If

                                        ' WaitCond2's analog value uses DecimalPlaceSP2, with
                                        ' codes 88 and 89.
                                        CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond2").ToString
                                        If CommandString = "Wait Analog" Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4023, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 1
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 88
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                            NumToSend = Convert.ToDecimal(ProfileEditor.TempProfile.Rows(s).Item("WaitValue2")) * 10 ^ DecimalPlaceSP2
                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4024, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = NumToSend
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 89
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                            'Wait A condition 2 is an analog inout to the event so this could have a decimal point to it
                                        End If

                                        ' WaitCond3's analog value uses DecimalPlaceSP3, whose
                                        ' range was not limited, with codes 90 and 91.
                                        CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond3").ToString
                                        If CommandString = "Wait Analog" Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4025, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 1
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 90
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                            NumToSend = Convert.ToDecimal(ProfileEditor.TempProfile.Rows(s).Item("WaitValue3")) * 10 ^ DecimalPlaceSP3
                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4026, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = NumToSend
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 91
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                    Else
                                        ' With no wait condition, 4012 gets 0, with code 92.
                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4012, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 92
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    ' Here the cells pass through ToString. A DBNull cell becomes
                                    ' an empty string, so it writes 0 instead of throwing.
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut1").ToString
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4030, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 93
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4030, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 94
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    ' EventOut2 maps to 4031, with codes 95 and 96.
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut2").ToString
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4031, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 95
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4031, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 96
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    ' EventOut3 maps to 4032. Both its On write and its Off write
                                    ' record code 97.
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut3").ToString
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4032, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 97
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4032, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 97
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    ' EventOut4 maps to 4033, with codes 98 and 99.
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut4").ToString
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4033, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 98
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4033, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 99
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut5").ToString
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4034, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 100
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4034, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 101
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut6").ToString
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4035, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 102
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4035, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 103
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut7").ToString
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4036, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 104
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4036, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 105
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    ' EventOut8 maps to 4037, with codes 106 and 107. All eight
                                    ' outputs are written for every Soak step.
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut8").ToString
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4037, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 106
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4037, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 107
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    ' The soak duration goes to 4009, 4010 and 4011 unscaled, with
                                    ' codes 108 to 110. These values set how long the soak lasts;
                                    ' there is no setpoint.
                                    NumToSend = ProfileEditor.TempProfile.Rows(s).Item("Hours")
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4009, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = NumToSend
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 108
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If

                                    NumToSend = ProfileEditor.TempProfile.Rows(s).Item("Minutes")
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4010, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = NumToSend
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 109
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If

                                    NumToSend = ProfileEditor.TempProfile.Rows(s).Item("Seconds")
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4011, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = NumToSend
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 110
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If


                                    'NOW SEND THE PID SETTINGS!
                                    NumToSend = Convert.ToInt16(ProfileEditor.TempProfile.Rows(s).Item("Ch1PIDSet"))
                                    ' Convert.ToInt16 rounds a fractional PID set to the nearest
                                    ' whole number, halves to even. A DBNull cell throws, which
                                    ' ends the send in the Catch. Code 111 marks this write.
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4046, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = NumToSend
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 111
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If
                                    ' Ch2PIDSet is converted the same way and goes to 4047, with
                                    ' code 112.
                                    NumToSend = Convert.ToInt16(ProfileEditor.TempProfile.Rows(s).Item("Ch2PIDSet"))
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4047, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = NumToSend
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 112
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If
                                    ' The guaranteed soak flag cells pass through ToString, so
                                    ' DBNull becomes an empty string and writes 0 to 4048.
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("GuarSoakEnab1").ToString
                                    If CommandString = "On" Then
                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4048, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 113
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    Else
                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4048, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 114
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If
                                    ' The second flag goes to 4049, with codes 115 and 116. This
                                    ' ends the Soak case.
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("GuarSoakEnab2").ToString
                                    If CommandString = "On" Then
                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4049, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 115
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    Else
                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4049, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 116
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                ' A "Ramp Rate" step puts type 2 in 4003, then writes the wait
                                ' conditions and event outputs with codes 117 to 153, followed by
                                ' the rate, TargetSP1, Ch1PIDSet and GuarSoakEnab1. No duration,
                                ' second setpoint, Ch2PIDSet or second soak flag is written for
                                ' this type.
                                Case "Ramp Rate"

                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4003, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = 2
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good

                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 117
                                        CommError2 = ComPort.GetLastError()
                                        Exit For

                                    End If

                                    'need to make sure and set the wait condition
                                    CommandString = ""

                                    'Do the write of the condition wait up here, it requires 4 writes so you basically need 4 blocks of code
                                    'Code Block Number 1
                                    '*******************
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond1").ToString + ProfileEditor.TempProfile.Rows(s).Item("WaitCond2").ToString + ProfileEditor.TempProfile.Rows(s).Item("WaitCond3").ToString + ProfileEditor.TempProfile.Rows(s).Item("WaitCond4").ToString

                                    ' The same any-condition test decides 4012, with codes 118 and
                                    ' 137.
                                    If CommandString.Contains("On") = True Or CommandString.Contains("Off") = True Or CommandString.Contains("Wait Analog") = True Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4012, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 118
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                        'Code Block Number 2
                                        '********************

                                        CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond1").ToString

                                        ' WaitCond1 maps into 4013, with codes 119 to 121.
                                        If CommandString.Contains("On") Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4013, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 2
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 119
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        If CommandString.Contains("Off") Then
                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4013, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 1
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 120
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        ' Only the exact text "None" writes 0 to 4013. Other text
                                        ' that matches neither On nor Off writes nothing.
                                        If CommandString = "None" Then
                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4013, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 0
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 121
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        'Code Block Number 3
                                        '********************
                                        CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond2").ToString

                                        If CommandString.Contains("On") Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4014, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 2
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 122
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If
                                        If CommandString.Contains("Off") Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4014, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 1
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 123
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        If CommandString = "None" Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4014, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 0
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 124
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        'Code Block Number 4
                                        '********************
                                        CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond3").ToString


                                        ' WaitCond3 maps into 4015, with codes 125 to 127.
                                        If CommandString.Contains("On") Then
                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4015, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 2
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 125
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        If CommandString.Contains("Off") Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4015, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 1
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 126
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        If CommandString = "None" Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4015, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 0
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 127
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        'Code Block Number 5
                                        '********************
                                        CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond4").ToString


                                        ' WaitCond4 maps into 4016, with codes 128 to 130.
                                        If CommandString.Contains("On") Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4016, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 2
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 128
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        If CommandString.Contains("Off") Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4016, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 1
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 129
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                        If CommandString = "None" Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4016, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 0
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 130
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If


                                        ' The analog waits for conditions 1 to 3 use 4021 to 4026,
                                        ' with codes 131 to 136.
                                        CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond1").ToString
                                        If CommandString = "Wait Analog" Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4021, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 1
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 131
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                            ' Zero is sent unscaled. Other values use
                                            ' DecimalPlaceSP1, as in the other step types.
                                            If ProfileEditor.TempProfile.Rows(s).Item("WaitValue1") = 0 Then
                                                NumToSend = 0
                                            Else
                                                NumToSend = Convert.ToDecimal(ProfileEditor.TempProfile.Rows(s).Item("WaitValue1")) * 10 ^ DecimalPlaceSP1
                                            End If

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4022, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = NumToSend
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 132
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                            'Wait A condition 1 is an analog inout to the event so this could have a decimal point to it
                                        End If


                                        ' WaitCond2's analog value uses DecimalPlaceSP2.
                                        CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond2").ToString
                                        If CommandString = "Wait Analog" Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4023, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 1
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 133
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                            NumToSend = Convert.ToDecimal(ProfileEditor.TempProfile.Rows(s).Item("WaitValue2")) * 10 ^ DecimalPlaceSP2
                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4024, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = NumToSend
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 134
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                            'Wait A condition 2 is an analog inout to the event so this could have a decimal point to it
                                        End If

                                        ' WaitCond3's analog value uses DecimalPlaceSP3, read
                                        ' without a range limit.
                                        CommandString = ProfileEditor.TempProfile.Rows(s).Item("WaitCond3").ToString
                                        If CommandString = "Wait Analog" Then

                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4025, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = 1
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 135
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                            NumToSend = Convert.ToDecimal(ProfileEditor.TempProfile.Rows(s).Item("WaitValue3")) * 10 ^ DecimalPlaceSP3
                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4026, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = NumToSend
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 136
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                        End If

                                    Else
                                        ' With no wait condition, 4012 gets 0, with code 137.
                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4012, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 137
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    ' The event outputs are assigned without ToString, as in Ramp
                                    ' Time, so a DBNull cell ends the send in the Catch. The
                                    ' registers run from 4030 to 4037.
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut1")
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4030, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 138
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4030, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 139
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut2")
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4031, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 140
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4031, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 141
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If


                                    ' EventOut3 maps to 4032, with codes 142 and 143.
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut3")
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4032, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then

                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 142
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4032, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 143
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    End If


                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut4")
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4033, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 144
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4033, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 145
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut5")
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4034, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 146
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4034, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 147
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut6")
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4035, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 148
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4035, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 149
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut7")
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4036, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 150
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4036, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 151
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    ' EventOut8 maps to 4037, with codes 152 and 153.
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("EventOut8")
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4037, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 152
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4037, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 153
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                    'RAMP RATE AND END POINT!
                                    NumToSend = Convert.ToInt16(ProfileEditor.TempProfile.Rows(s).Item("Rate1") * 10)
                                    ' Rate1 is multiplied by 10 and converted with
                                    ' Convert.ToInt16, so one decimal is kept whatever the
                                    ' setpoint decimal places are. Example: 2.5 gives 25; 0.25
                                    ' gives 2.5, which rounds to 2. The value goes to 4043 with
                                    ' code 154.
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4043, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = NumToSend
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 154
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If

                                    ' The end point TargetSP1 is scaled by DecimalPlaceSP1 and
                                    ' goes to 4044. Example: 80.5 with one place gives 805.
                                    NumToSend = Convert.ToDecimal(ProfileEditor.TempProfile.Rows(s).Item("TargetSP1")) * 10 ^ DecimalPlaceSP1
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4044, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = NumToSend
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 155
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If

                                    ' Only the channel 1 PID set is written for this type,
                                    ' converted with Convert.ToInt16, with code 156.
                                    NumToSend = Convert.ToInt16(ProfileEditor.TempProfile.Rows(s).Item("Ch1PIDSet"))
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4046, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = NumToSend
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 156
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If

                                    ' GuarSoakEnab1 maps to 4048, with codes 157 and 158. This
                                    ' ends the Ramp Rate case.
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("GuarSoakEnab1")
                                    If CommandString = "On" Then

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4048, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 1
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 157
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                    Else

                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4048, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = 0
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 158
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                Case "Jump"
                                    'Step Type
                                    CommandString = ""
                                    ' A "Jump" step puts type 4 in 4003. The target profile goes
                                    ' to 4050, the target step to 4051 and the repeat count to
                                    ' 4052, with codes 159 to 162.
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4003, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = 4
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 159
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If

                                    'Now send the jump Profile number, This code automatically sets the correct jump profile number based on the profile that the step is being saved too
                                    '*****************************************************************************************************************************************
                                    NumToSend = ProfileEditor.TempProfile.Rows(s).Item("JumpProfile")
                                    ' A JumpProfile of 0 means this same profile: the 0-based
                                    ' ProfileNumber plus 1. Example: 4000 read 5, ProfileNumber is
                                    ' 4, and 5 is sent. Any other value is sent as it is.
                                    If NumToSend = 0 Then
                                        NumToSend = ProfileNumber + 1
                                    End If
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4050, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = NumToSend
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 160
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If

                                    'Now send the jump step number
                                    '********************************
                                    NumToSend = ProfileEditor.TempProfile.Rows(s).Item("JumpStep")
                                    ' JumpStep is sent unchanged, so it must already be a step
                                    ' number the controller accepts.
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4051, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = NumToSend
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 161
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If

                                    'Now you need to send the number of times that this jump step needs to repeat
                                    '****************************************************************************
                                    NumToSend = ProfileEditor.TempProfile.Rows(s).Item("JumpCount")
                                    ' JumpCount is sent unchanged to 4052.
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4052, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = NumToSend
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 162
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If

                                Case "End"
                                    'Step Type
                                    Dim EndValue As Integer = 0
                                    ' An "End" step gets no 4003 write and, because of the check
                                    ' before the Select, no 4002 preamble. EndStep1 maps to 4060:
                                    ' Hold 0, Off 1, All Off 2, Idle 3. A cell that is Nothing or
                                    ' DBNull gets 2. Any other text leaves EndValue at 0, the Hold code.
                                    If ProfileEditor.TempProfile.Rows(s).Item("EndStep1") IsNot Nothing AndAlso Not IsDBNull(ProfileEditor.TempProfile.Rows(s).Item("EndStep1")) Then
                                        CommandString = ProfileEditor.TempProfile.Rows(s).Item("EndStep1")
                                        Select Case CommandString
                                            Case "Hold"
                                                EndValue = 0
                                            Case "Off"
                                                EndValue = 1
                                            Case "All Off"
                                                EndValue = 2
                                            Case "Idle"
                                                EndValue = 3
                                        End Select

                                    Else
                                        EndValue = 2 'all off this is the default value if it was not previously defined
                                    End If

                                    ' The end action goes to 4060 with code 163, and a failure
                                    ' leaves the loop.
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4060, MainStartup.UpdateRate0)
                                    ComPort.Register(0, 0) = EndValue
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 163
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If

                                    ' Only Idle sends the two end setpoints, EndF4SP1 to 4061 and
                                    ' EndF4SP2 to 4062. Unlike TargetSP1, these are sent with no
                                    ' decimal-place scaling.
                                    If EndValue = 3 Then
                                        NumToSend = ProfileEditor.TempProfile.Rows(s).Item("EndF4SP1")
                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4061, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = NumToSend
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 164
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If

                                        ' EndF4SP2 is converted straight to Short, with code 165.
                                        NumToSend = ProfileEditor.TempProfile.Rows(s).Item("EndF4SP2")
                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4062, MainStartup.UpdateRate0)
                                        ComPort.Register(0, 0) = NumToSend
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                            'Everything is good
                                        Else 'Comm error
                                            SendGoodFlag = False
                                            CommError1 = 165
                                            CommError2 = ComPort.GetLastError()
                                            Exit For
                                        End If
                                    End If

                                Case "Autostart"


                                    'Step Type is Zero  
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4003, MainStartup.UpdateRate0)
                                    ' An "Autostart" step puts type 0 in 4003. Register 4004 then
                                    ' selects the mode: "Day" writes 1 plus a weekday to 4008, and
                                    ' anything else writes 0 plus a date to 4005 to 4007. The
                                    ' start time then goes to 4009 to 4011, the same registers
                                    ' other types use for their duration.
                                    ComPort.Register(0, 0) = 0
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 166
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If

                                    'Set the Autostart enable to on
                                    '******************************
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4004, MainStartup.UpdateRate0)

                                    ' The 4004 write is defined before this Select. Each branch
                                    ' puts its value in Register(0, 0) and sends it before
                                    ' defining any other request, so a new branch must do the
                                    ' same.
                                    CommandString = ProfileEditor.TempProfile.Rows(s).Item("AutoStart")
                                    Select Case CommandString
                                        Case "Day"
                                            ComPort.Register(0, 0) = 1 'day
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 167
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If


                                            ' IntDOW starts at 0, so text matching no case below
                                            ' sends the same value as "Every Day".
                                            Dim IntDOW As Short = 0

                                            'set the autostart values for Day of week
                                            '****************************************
                                            Select Case CStr(ProfileEditor.TempProfile.Rows(s).Item("AutoStartDOW"))
                                                ' The weekday map is Every Day 0, Sunday 1 through
                                                ' Saturday 7. Example: "Wednesday" sends 4.
                                                Case "Every Day"
                                                    IntDOW = 0

                                                Case "Sunday"
                                                    IntDOW = 1

                                                Case "Monday"
                                                    IntDOW = 2

                                                Case "Tuesday"
                                                    IntDOW = 3

                                                Case "Wednesday"
                                                    IntDOW = 4

                                                Case "Thursday"
                                                    IntDOW = 5

                                                Case "Friday"
                                                    IntDOW = 6

                                                Case "Saturday"
                                                    IntDOW = 7

                                            End Select


                                            ' The weekday goes to 4008, with code 168.
                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4008, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = IntDOW 'day
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 168
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If
                                            'End of setting day of the week
                                        Case Else
                                            ComPort.Register(0, 0) = 0 '0 is month or toggle mode
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 169
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If

                                            ' IntMonth starts at 0, so text matching no case sends
                                            ' the same value as "None".
                                            Dim IntMonth As Integer = 0
                                            ' Month names are matched as upper-case three-letter
                                            ' text and map to 1 to 12. Example: "MAR" sends 3 to
                                            ' 4005, while "Mar" matches nothing and sends 0.
                                            Select Case CStr(ProfileEditor.TempProfile.Rows(s).Item("AutoStartMONTH"))
                                                Case "None"
                                                    IntMonth = 0
                                                Case "JAN"
                                                    IntMonth = 1
                                                Case "FEB"
                                                    IntMonth = 2
                                                Case "MAR"
                                                    IntMonth = 3
                                                Case "APR"
                                                    IntMonth = 4
                                                Case "MAY"
                                                    IntMonth = 5
                                                Case "JUN"
                                                    IntMonth = 6
                                                Case "JUL"
                                                    IntMonth = 7
                                                Case "AUG"
                                                    IntMonth = 8
                                                Case "SEP"
                                                    IntMonth = 9
                                                Case "OCT"
                                                    IntMonth = 10
                                                Case "NOV"
                                                    IntMonth = 11
                                                Case "DEC"
                                                    IntMonth = 12
                                            End Select

                                            ' The month goes to 4005, with code 170.
                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4005, MainStartup.UpdateRate0)
                                            ComPort.Register(0, 0) = IntMonth
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 170
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If


                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4006, MainStartup.UpdateRate0)
                                            ' AutoStartDAY is sent unconverted to 4006, with code
                                            ' 171.
                                            ComPort.Register(0, 0) = ProfileEditor.TempProfile.Rows(s).Item("AutoStartDAY")
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 171
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If


                                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4007, MainStartup.UpdateRate0)
                                            ' The AutoStartYEAR cell is sent unconverted to 4007,
                                            ' with code 172. The local variable of the same name
                                            ' is not involved.
                                            ComPort.Register(0, 0) = ProfileEditor.TempProfile.Rows(s).Item("AutoStartYEAR")
                                            ComPort.UpdateOnce(0)
                                            If WaitFor.F4CommOK(ComPort) = True Then
                                                'Everything is good
                                            Else 'Comm error
                                                SendGoodFlag = False
                                                CommError1 = 172
                                                CommError2 = ComPort.GetLastError()
                                                Exit For
                                            End If

                                    End Select


                                    'Send the autostart hour data
                                    '****************************

                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4009, MainStartup.UpdateRate0)
                                    ' AutoStartHR goes to 4009, with code 173.
                                    ComPort.Register(0, 0) = ProfileEditor.TempProfile.Rows(s).Item("AutoStartHR")
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 173
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If

                                    'Send the autostart minutes data
                                    '*******************************

                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4010, MainStartup.UpdateRate0)
                                    ' AutoStartMIN goes to 4010, with code 174.
                                    ComPort.Register(0, 0) = ProfileEditor.TempProfile.Rows(s).Item("AutoStartMIN")
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 174
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If


                                    'Send the autostart seconds data
                                    '*******************************

                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4011, MainStartup.UpdateRate0)
                                    ' AutoStartSEC goes to 4011, with code 175. This is the last
                                    ' write of an Autostart step.
                                    ComPort.Register(0, 0) = ProfileEditor.TempProfile.Rows(s).Item("AutoStartSEC")
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                        'Everything is good
                                    Else 'Comm error
                                        SendGoodFlag = False
                                        CommError1 = 175
                                        CommError2 = ComPort.GetLastError()
                                        Exit For
                                    End If


                            End Select

                        Next

                    End If


                    ' FileLbl is hidden whatever the outcome, once the loop ends or is skipped.
                    ProfileEditor.FileLbl.Visible = False

                    ' On failure, the message names the step held in CurrentStep and the last
                    ' recorded codes. StepLstBx is emptied, and no local table or list entry is
                    ' updated. Writes already sent to the controller stay as they are. In edit
                    ' mode, the local table cleared earlier stays empty.
                    If SendGoodFlag = False Then

                        MessageBox.Show("Error loading Profile in Step: " + CurrentStep.ToString + " Profile will not be saved Com Error Code 1:" + CommError1.ToString + " Error Code 2:" + CommError2.ToString)

                        SendGoodFlag = False

                        ' Emptying StepLstBx leaves TempProfile untouched, so the same table can
                        ' be sent again.
                        ProfileEditor.StepLstBx.Items.Clear()

                    Else
                        'SendGoodFlag is True and must've accomplished a successful programming of the steps of the new 
                        'profile into the F4 memory.
                        '***********************************************************************************************

                        'Send the zero to register 25 so that the SerialProfile bit on the F4 can be cleared. This tells the
                        'controller that the serial has been started.
                        '**************************************************************************************************

                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 25, MainStartup.UpdateRate0)
                        ComPort.Register(0, 0) = 0
                        ComPort.UpdateOnce(0)

                        ' Whether or not this write succeeds, the delay, the table copy and the
                        ' list update below still run.
                        If WaitFor.F4CommOK(ComPort) = True Then
                            'Everything is good
                        Else
                            'Comm error
                            SendGoodFlag = False


                        End If

                        'Wait to make sure the serial line is clear
                        '*********************************************************
                        For tryi As UInt32 = 0 To MainStartup.TimeoutCount
                            ' This delay is about TimeoutCount × 4 empty passes before the local
                            ' tables are updated.
                            For tryj As UInt32 = 0 To 3
                            Next
                        Next

                        'Programming new profile data into the array
                        Select Case ProfileNumber
                            Case 0
                                ' Copy() gives the viewer a separate table, so later edits in
                                ' TempProfile do not change it. The 0-based numbers 0 to 39 fill
                                ' ProfileTable1 to ProfileTable40. Higher numbers store nothing.
                                ControlMain.ProfileTable1 = ProfileEditor.TempProfile.Copy()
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
                                ' This is the last case, number 39. The mapping must match the
                                ' clear list used in edit mode.
                                ControlMain.ProfileTable40 = ProfileEditor.TempProfile.Copy


                        End Select

                        ' Only channel counts from 1 to 3 relabel the lists. Example:
                        ' ProfileNumber 4 and the name "oven" put "5:OVEN" at index 4 of
                        ' ProfileLstBx, ProfileNameArray and ProfileCmBx. Each list must already
                        ' have that index; otherwise the assignment throws into the Catch.
                        If (SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0) Then
                            NewProfileString = ProfileEditor.ProfileNameTxBx.Text.ToUpper
                            ProfileEditor.ProfileLstBx.Items(ProfileNumber) = (ProfileNumber + 1).ToString + ":" + ProfileEditor.ProfileNameTxBx.Text.ToUpper
                            ControlMain.ProfileNameArray(ProfileNumber) = (ProfileNumber + 1).ToString + ":" + ProfileEditor.ProfileNameTxBx.Text.ToUpper
                            ControlMain.ProfileCmBx.Items(ProfileNumber) = (ProfileNumber + 1).ToString + ":" + ProfileEditor.ProfileNameTxBx.Text.ToUpper
                            ' The new entry is selected here, but the selection is reset to -1
                            ' right after EnableComs below.
                            ProfileEditor.ProfileLstBx.SelectedIndex = ProfileNumber

                            ProfileEditor.ProfileLstBx.Refresh()
                        End If
                    End If

                Else

                    ' NumToSend still holds the row count here, because it is reused only inside
                    ' the step loop, which this path never reaches. When a free-step read failed,
                    ' a communication error message is shown instead.
                    If SendGoodFlag = False Then
                        MessageBox.Show("Unable to read the free steps from the F4 controller. Com Error Code 1:" + CommError1.ToString + " Error Code 2:" + CommError2.ToString)
                    Else
                    MessageBox.Show("There are not enough steps available for this profile in the F4 controller's memory. " + _
                                    "The controller is reporting that there are only " + F4FreeSteps.ToString + _
                                    " left in the F4 controller's memory. Your profile contains " + NumToSend.ToString + _
                                    " steps. Please delete some profiles to free up memory and steps!")
                    End If

                End If

                ' EnableComs.Address runs after both outcomes of the memory check. It takes no
                ' ControlMain, unlike DisableComs.Address.
                EnableComs.Address(ComPort, SetupInfoTemp)
                ComsDisabled = False

                ' Clearing the selection leaves no profile slot selected after every send, whether
                ' it succeeded or not.
                ProfileEditor.ProfileLstBx.SelectedIndex = -1
                For Each cc As Form In Application.OpenForms
                    If cc.Text = NewProfileString Then
                    End If
                Next

                ' The progress bar is hidden on both the send path and the shortage path. The
                ' Catch hides it as well.
                ProfileEditor.ProfileProgressBar1.Visible = False

            Else

                ' This message is the only outcome when the placeholder step type is selected. No
                ' port traffic takes place and DisableComs is never called.
                MessageBox.Show("Please create a Profile before sending it to the WELVIMEX/F4!")

            End If

            ' Lowering the pause flag is the last step of the normal path, reached after both the
            ' send branch and the no-profile branch.
            MainStartup.PauseSerialComPort = False

        Catch ex As Exception
            ' Any exception ends the send here. The pause flag is lowered, the comms are enabled
            ' again if they were disabled, the progress bar is hidden and the message is shown.
            ' FileLbl keeps its current state.
            MainStartup.PauseSerialComPort = False
            If ComsDisabled = True Then
                EnableComs.Address(ComPort, SetupInfoTemp)
            End If
            ProfileEditor.ProfileProgressBar1.Visible = False
            MessageBox.Show("Error loading Profile in Step: " + CurrentStep.ToString + " Profile will not be saved. " + ex.Message)
        End Try
    End Sub

#End Region

End Class
