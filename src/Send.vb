Imports AxMBAXPLib
Imports Profile.Utility.ProfileMasterSetupComm

Partial Public Class Send

    ''' <summary>
    ''' Sends the editor's profile to the controller at SetupInfoTemp.NetworkAddr through ComPort,
    ''' one Modbus transaction per value, then rebuilds the editor's 40-entry profile list. Every
    ''' transaction uses the same pattern on buffer 0. A Preset or Read call names the target
    ''' register, the value goes into Register(0,0) or Float(0,0), and UpdateOnce(0) carries it out
    ''' before WaitFor.F4CommOK is consulted. A transaction it reports failed, or an exception not
    ''' caught locally, ends the whole send and is reported with the step number reached.
    ''' </summary>
    Public Shared Sub ProfileValues(ByVal ControlMain As Main1, ByVal ComPort As AxMBAXPLib.AxMbaxp, ByVal SetupInfoTemp As SetupInfo, ByVal ProfileEditor As IProfileEditor)

        'Send all of the information needed for a Profile to the proper registers given in the PGM tacking into consideration user ID
        'and F4 placement
        Dim PrfNumber As Integer = 0
        ' Filled from ControlMain.Name by the Select Case below and compared with open form
        ' captions further down. It stays empty when the name matches none of ControlMain1 to
        ' ControlMain50.
        Dim ViewerCaption As String = ""

        ' Serves two purposes on the new-slot path. It first holds the entry count read from
        ' register 48000, then the lowest profile number from 1 to 40 not found in the
        ' controller's map, which is what gets written to 18888.
        Dim RegAddor As Integer = 0
        ' Compared with each name when the list box is rebuilt. A name equal to it, or Nothing, is
        ' shown as a numbered "(empty)" placeholder instead of a name.
        Dim ProfileEmpty As String = String.Empty
        ' Holds the value read from the controller's table entry for the chosen profile number in
        ' edit mode. It stays 0 outside edit mode; a failed read ends the send. A
        ' value of 0 sends the code into the free-slot search instead of reusing PrfNumber.
        Dim ChosenProfileEntry As Integer = 0
        ' One-based number of the row being sent, set at the top of each loop pass so the error
        ' message can say where the send stopped. It is still 0 if the failure happens before the
        ' first step, for example during slot selection or the name write.
        Dim StepTypeInt As Integer = 0

        ' True only when the step type combo box has a selection and that selection is not the
        ' "Select Step Type" prompt. A combo box with nothing selected gives False instead of
        ' throwing on SelectedItem.ToString. This is the only check made on the editor before
        ' registers are written.
        Dim StepTypeComboBoxNot0 As Boolean = If(ProfileEditor.StepTypeCmboBx.SelectedItem IsNot Nothing, ProfileEditor.StepTypeCmboBx.SelectedItem.ToString() <> "Select Step Type", False)
        Try

            ' Maps the ControlMain instance's name to its viewer window caption, so "ControlMain7"
            ' gives "Profile Viewer 7", for names 1 through 50. Any other name leaves
            ' ViewerCaption empty, and the rest of the send runs the same way.
            Select Case ControlMain.Name
                Case "ControlMain1"
                    ViewerCaption = "Profile Viewer 1"

                Case "ControlMain2"
                    ViewerCaption = "Profile Viewer 2"

                Case "ControlMain3"
                    ViewerCaption = "Profile Viewer 3"

                Case "ControlMain4"
                    ViewerCaption = "Profile Viewer 4"

                Case "ControlMain5"
                    ViewerCaption = "Profile Viewer 5"

                Case "ControlMain6"
                    ViewerCaption = "Profile Viewer 6"

                Case "ControlMain7"
                    ViewerCaption = "Profile Viewer 7"

                Case "ControlMain8"
                    ViewerCaption = "Profile Viewer 8"

                Case "ControlMain9"
                    ViewerCaption = "Profile Viewer 9"

                Case "ControlMain10"
                    ViewerCaption = "Profile Viewer 10"
                Case "ControlMain11"
                    ViewerCaption = "Profile Viewer 11"

                Case "ControlMain12"
                    ViewerCaption = "Profile Viewer 12"

                Case "ControlMain13"
                    ViewerCaption = "Profile Viewer 13"

                Case "ControlMain14"
                    ViewerCaption = "Profile Viewer 14"

                Case "ControlMain15"
                    ViewerCaption = "Profile Viewer 15"

                Case "ControlMain16"
                    ViewerCaption = "Profile Viewer 16"

                Case "ControlMain17"
                    ViewerCaption = "Profile Viewer 17"

                Case "ControlMain18"
                    ViewerCaption = "Profile Viewer 18"

                Case "ControlMain19"
                    ViewerCaption = "Profile Viewer 19"

                Case "ControlMain20"
                    ViewerCaption = "Profile Viewer 20"
                Case "ControlMain21"
                    ViewerCaption = "Profile Viewer 21"

                Case "ControlMain22"
                    ViewerCaption = "Profile Viewer 22"

                Case "ControlMain23"
                    ViewerCaption = "Profile Viewer 23"

                Case "ControlMain24"
                    ViewerCaption = "Profile Viewer 24"

                Case "ControlMain25"
                    ViewerCaption = "Profile Viewer 25"

                Case "ControlMain26"
                    ViewerCaption = "Profile Viewer 26"

                Case "ControlMain27"
                    ViewerCaption = "Profile Viewer 27"

                Case "ControlMain28"
                    ViewerCaption = "Profile Viewer 28"

                Case "ControlMain29"
                    ViewerCaption = "Profile Viewer 29"

                Case "ControlMain30"
                    ViewerCaption = "Profile Viewer 30"
                Case "ControlMain31"
                    ViewerCaption = "Profile Viewer 31"

                Case "ControlMain32"
                    ViewerCaption = "Profile Viewer 32"

                Case "ControlMain33"
                    ViewerCaption = "Profile Viewer 33"

                Case "ControlMain34"
                    ViewerCaption = "Profile Viewer 34"

                Case "ControlMain35"
                    ViewerCaption = "Profile Viewer 35"

                Case "ControlMain36"
                    ViewerCaption = "Profile Viewer 36"

                Case "ControlMain37"
                    ViewerCaption = "Profile Viewer 37"

                Case "ControlMain38"
                    ViewerCaption = "Profile Viewer 38"

                Case "ControlMain39"
                    ViewerCaption = "Profile Viewer 39"

                Case "ControlMain40"
                    ViewerCaption = "Profile Viewer 40"
                Case "ControlMain41"
                    ViewerCaption = "Profile Viewer 41"

                Case "ControlMain42"
                    ViewerCaption = "Profile Viewer 42"

                Case "ControlMain43"
                    ViewerCaption = "Profile Viewer 43"

                Case "ControlMain44"
                    ViewerCaption = "Profile Viewer 44"

                Case "ControlMain45"
                    ViewerCaption = "Profile Viewer 45"

                Case "ControlMain46"
                    ViewerCaption = "Profile Viewer 46"

                Case "ControlMain47"
                    ViewerCaption = "Profile Viewer 47"

                Case "ControlMain48"
                    ViewerCaption = "Profile Viewer 48"

                Case "ControlMain49"
                    ViewerCaption = "Profile Viewer 49"

                Case "ControlMain50"
                    ViewerCaption = "Profile Viewer 50"

            End Select

            ' Profile number chosen in edit mode, from either the free-slot search or the list box
            ' selection. It is copied into PrfNumber right after the choice and not used again.
            Dim EditProfileNumber As Integer = 0
            ' Returns before the progress bar is shown or any register is touched. No profile data
            ' reaches the controller when no real step type has been chosen.
            If Not StepTypeComboBoxNot0 Then

                MessageBox.Show("Please create a Profile before sending it To the WELVIMEX/F4!")
                Exit Sub

            Else

                ' The bar is made visible and set to 1 here. The step loop later drives it from 3
                ' up to a cap of 10, and it is hidden again after the list box has been rebuilt
                ' or when the send fails.
                ProfileEditor.ProfileProgressBar1.Visible = True

                ProfileEditor.ProfileProgressBar1.Value = 1
                ' Only edit mode picks a profile number before anything is written. Outside edit
                ' mode PrfNumber and ChosenProfileEntry both stay 0, so the slot is always chosen by scanning
                ' the controller's profile map further down.
                If ProfileEditor.EditProfileFlag = True Then
                    ' With no list box selection, FindAvailableProfileSlot supplies the number.
                    ' Otherwise the selected row decides, so the list position, not the profile
                    ' name, fixes which slot is overwritten.
                    If ProfileEditor.ProfileLstBx.SelectedIndex = -1 Then
                        EditProfileNumber = FindAvailableProfileSlot(ProfileEditor)
                    Else
                        ' List box rows are zero-based while profile numbers start at 1. Selecting
                        ' the third row, index 2, gives profile 3.
                        EditProfileNumber = ProfileEditor.ProfileLstBx.SelectedIndex + 1
                    End If
                    PrfNumber = EditProfileNumber
                    ' Updated before any register is written, so the label shows the intended
                    ' target even if the send later fails. It is not updated when the free-slot
                    ' search below picks a different number.
                    ProfileEditor.ProfileNumberLbl.Text = "Profile Number: " & PrfNumber.ToString

                    ' Reads one register from a table at 48002 that has one entry every two
                    ' registers, entry 0 for profile 1. Profile 3 reads 48002 + 2 × 2 = 48006, as
                    ' the list's other readers do. The value read decides further down whether
                    ' PrfNumber is kept (nonzero) or a free slot is searched for (zero).
                    ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 48002 + ((PrfNumber - 1) * 2), 1, MainStartup.UpdateRate0)
                    ComPort.UpdateOnce(0)
                    If (WaitFor.F4CommOK(ComPort) = True) Then
                        ' Only a successful read replaces ChosenProfileEntry. A failed read ends
                        ' the send, as every failed transaction below does.
                        ChosenProfileEntry = ComPort.Register(0, 0)
                    Else
                        Throw New Exception("Communication Error.")
                    End If

                    ' Writes the chosen number to 18888 early in edit mode. The same register is
                    ' written again below with either PrfNumber or the searched slot, so that
                    ' later write determines what the register finally holds.
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 18888, MainStartup.UpdateRate0)
                    ComPort.Register(0, 0) = PrfNumber
                    ' For every write in this method, a False F4CommOK result throws, so the send
                    ' stops at the first transaction that fails and the Catch at the end reports
                    ' it.
                    ComPort.UpdateOnce(0)

                    If (WaitFor.F4CommOK(ComPort) = True) Then
                    Else
                        Throw New Exception("Communication Error.")
                    End If
                    ' The 1772 command to 18890 goes out only when editing a profile chosen in the
                    ' list box. It always precedes the 1375 written to the same register for every
                    ' send.
                    If ProfileEditor.ProfileLstBx.SelectedIndex <> -1 Then

                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 18890, MainStartup.UpdateRate0)
                        ComPort.Register(0, 0) = 1772
                        ComPort.UpdateOnce(0)

                        If (WaitFor.F4CommOK(ComPort) = True) Then
                        Else
                            Throw New Exception("Communication Error.")
                        End If
                    End If


                End If

                ' Zero means the chosen number had no table entry, or edit mode was off. The code
                ' then reads the controller's list of used profile numbers and picks the lowest
                ' unused one from 1 to 40.
                If ChosenProfileEntry = 0 Then


                    ' Register 48000 supplies how many map entries to read, starting at 48002.
                    ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 48000, 1, MainStartup.UpdateRate0)
                    ComPort.UpdateOnce(0)

                    If (WaitFor.F4CommOK(ComPort) = True) Then
                        ' A failed read ends the send (the Else below), so a count that was never
                        ' read cannot make profile 1 the chosen slot.
                        RegAddor = ComPort.Register(0, 0)
                        ' The code treats the value -32000 in the count register as a firmware
                        ' problem and tells the user so.
                        If RegAddor = -32000 Then
                            MessageBox.Show("Profile Count Register In WELVIMEX Is Not correct!  Update WELVIMEX Firmware!")


                        End If
                    Else
                        Throw New Exception("Communication Error.")
                    End If

                    ' Sized to hold one entry per map slot, indexes 0 to RegAddor - 1. A count of
                    ' 0 gives an empty array and the read loop below does not run, so profile 1 is
                    ' picked.
                    Dim ProfileMap(RegAddor - 1) As Integer
                    For p = 0 To RegAddor - 1

                        ' Entry p is read from 48002 + 2p, the same stride as the single edit-mode
                        ' read. Entry 0 is at 48002 and entry 3 at 48008.
                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 48002 + (p * 2), 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)

                        If (WaitFor.F4CommOK(ComPort) = True) Then

                            ' An entry whose read fails ends the send, so a used profile number
                            ' that was never read cannot be taken for a free slot.
                            ProfileMap(p) = ComPort.Register(0, 0)

                        Else
                            Throw New Exception("Communication Error.")
                        End If
                    Next p
                    ' Picks the lowest number from 1 to 40 that does not appear in the map. With
                    ' map values {1, 2, 4}, the first miss is 3, so RegAddor becomes 3. If all
                    ' forty numbers appear, nothing is assigned and RegAddor keeps the count read
                    ' from 48000.
                    For p = 1 To 40
                        If Array.IndexOf(ProfileMap, p) = -1 Then
                            RegAddor = p
                            Exit For

                        End If
                    Next

                    ' Writes the searched slot, not PrfNumber, to 18888. PrfNumber and
                    ' ProfileNumberLbl are left as they were.
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 18888, MainStartup.UpdateRate0)
                    ComPort.Register(0, 0) = RegAddor
                    ComPort.UpdateOnce(0)

                    If (WaitFor.F4CommOK(ComPort) = True) Then
                    Else
                        Throw New Exception("Communication Error.")
                    End If
                Else
                    ' A nonzero ChosenProfileEntry means the chosen profile number is written unchanged, so
                    ' editing an existing profile targets the same slot it came from.
                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 18888, MainStartup.UpdateRate0)
                    ComPort.Register(0, 0) = PrfNumber
                    ComPort.UpdateOnce(0)

                    If (WaitFor.F4CommOK(ComPort) = True) Then
                    Else
                        Throw New Exception("Communication Error.")
                    End If

                End If

                ' Every path reaches this write after 18888 has been set, and before the name and
                ' step registers are written. Those later writes go to fixed addresses, so this
                ' ordering is the only thing tying them to the chosen slot.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 18890, MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = 1375
                ComPort.UpdateOnce(0)

                If (WaitFor.F4CommOK(ComPort) = True) Then
                Else
                    Throw New Exception("Communication Error.")
                End If

                'get the profile name written to the WELVIMEX
                Dim bytes() As Byte = System.Text.ASCIIEncoding.ASCII.GetBytes(ProfileEditor.ProfileNameTxBx.Text)
                ' Fixed 20-byte name buffer. ASCII encoding turns each character outside ASCII
                ' into '?', so "Oven Ä" is sent as "Oven ?".
                Dim stringBytes(19) As Byte
                ' Copies at most 20 bytes. Longer names are cut to their first 20 characters on
                ' the controller.
                For i As Integer = 0 To Math.Min(bytes.Length, 20) - 1
                    stringBytes(i) = bytes(i)
                Next

                ' Pads with 32, the ASCII space. For "Oven A" (6 bytes), positions 6 to 19 become
                ' spaces. When the name is 20 bytes or longer, the start index exceeds 19 and the
                ' loop does not run.
                For i As Integer = bytes.Length To 19
                    stringBytes(i) = 32
                Next

                ' Presets 20 registers from 18606, one per character. Each register holds a single
                ' byte value, not two packed characters, so the last character lands at 18625.
                ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 18606, stringBytes.Length, MainStartup.UpdateRate0)

                For i As Integer = 0 To stringBytes.Length - 1

                    ComPort.Register(0, i) = stringBytes(i)
                Next

                ' The whole name goes out in one transaction, unlike the step values, which are
                ' sent one register or register pair at a time.
                ComPort.UpdateOnce(0)

                If (WaitFor.F4CommOK(ComPort) = True) Then
                Else
                    Throw New Exception("Communication Error.")
                End If
                ' Row 0, column 0 of TempProfile receives the full, untruncated text, so the local
                ' copy can differ from the 20 characters sent. An empty TempProfile throws here,
                ' and the error is reported as step 0.
                ProfileEditor.TempProfile.Rows(0).Item(0) = ProfileEditor.ProfileNameTxBx.Text

                ' Register 19038, labelled CH1 LOG DATA, receives 106 when the first row's LogData
                ' cell reads exactly "Yes". Any other text, including "yes" or DBNull, sends 59.
                Dim HighByte As Integer = 0

                'CH1 LOG DATA
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19038, MainStartup.UpdateRate0)
                If ProfileEditor.TempProfile.Rows(0).Item("LogData").ToString = "Yes" Then
                    HighByte = 106
                Else
                    HighByte = 59

                End If
                ComPort.Register(0, 0) = HighByte
                ComPort.UpdateOnce(0)

                If (WaitFor.F4CommOK(ComPort) = True) Then
                Else
                    Throw New Exception("Communication Error.")
                End If

                ' Progress value for the first step. Each later step adds 1 until the value
                ' reaches 10. With 12 steps the bar shows 3, 4, …, 10 for steps 1 to 8 and stays
                ' at 10 for steps 8 to 12.
                Dim PrfProgress As Integer = 3
                Dim GuarSoakSetPoint1InValue As Single
                Dim ProfileName As String = System.Text.Encoding.ASCII.GetString(bytes)

                'loop to enter all the steps to send
                For n As Integer = 0 To ProfileEditor.TempProfile.Rows.Count - 1

                    ' Row n is step n + 1 and owns a block of registers offset by 170 × n from row
                    ' 0's addresses. The step type register is 19094 for row 0, 19264 for row 1
                    ' and 19434 for row 2. A block spans 19086 + 170n to 19176 + 170n, so the next
                    ' block, starting at 19256 + 170n, never shares a register with it.
                    StepTypeInt = n + 1

                    ' Set before the step's writes, so the bar reflects the step in progress
                    ' rather than the one just finished.
                    ProfileEditor.ProfileProgressBar1.Value = PrfProgress
                    If PrfProgress < 10 Then
                        PrfProgress += 1
                    End If

                    ' Only rows that pass this check are sent. Both the step-specific registers
                    ' and the event outputs after the Select Case sit inside it.
                    If ProfileEditor.TempProfile.Rows(n).Item("StepType") IsNot DBNull.Value Then

                        ' Compares the StepType cell with each label exactly. A label matching
                        ' none of them writes no step-specific registers for that row, but the
                        ' row's event outputs below are still sent.
                        Select Case ProfileEditor.TempProfile.Rows(n).Item("StepType")
                            Case "Ramp Time"

                                '==================================================================================================================
                                'Eng
                                '   HR =19096
                                '   MIN=19098
                                '   SEC=19100
                                'SP#1=19114
                                'SP#2=19116
                                'SP#3=19118
                                'SP#4=19120
                                '==================================================================================================================
                                'Event 1 Dev 1 =19138
                                'Event 2 Dev 1 =19140
                                'Event 3 Dev 1 =19142
                                'Event 4 Dev 1 =19144
                                '==================================================================================================================
                                'WC#1L/EN 1=19122 Off/On
                                'WC#2L/EN 2=19126 Off/On
                                'WC#3L/EN 3=19130 Off/On
                                'WC#4L/EN 4=19134 Off/On
                                '==================================================================================================================
                                'EndStep1 By 19170
                                'EndStep2 By 19172
                                'EndStep3 By 19174
                                'EndStep4 By 19176
                                '==================================================================================================================
                                'Event Out#1=19146
                                'Event Out#2=19148
                                'Event Out#3=19150
                                'Event Out#4=19152
                                '==================================================================================================================

                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19094 + (170 * n), MainStartup.UpdateRate0)
                                ' Ramp Time writes 1928 to the step type register. It then writes
                                ' hours, minutes, seconds, four target setpoints and four enables
                                ' at the offsets listed above plus 170n. For row 2, the hours
                                ' register is 19096 + 340 = 19436.
                                ComPort.Register(0, 0) = 1928
                                ComPort.UpdateOnce(0)
                                If (WaitFor.F4CommOK(ComPort) = True) Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If
                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19096 + (170 * n), MainStartup.UpdateRate0)
                                ' Hours, Minutes and Seconds are written without a DBNull check,
                                ' unlike the setpoints and enables that follow.
                                ComPort.Register(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("Hours")
                                ComPort.UpdateOnce(0)
                                If (WaitFor.F4CommOK(ComPort) = True) Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If
                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19098 + (170 * n), MainStartup.UpdateRate0)
                                ComPort.Register(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("Minutes")
                                ComPort.UpdateOnce(0)
                                If (WaitFor.F4CommOK(ComPort) = True) Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If
                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19100 + (170 * n), MainStartup.UpdateRate0)
                                ComPort.Register(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("Seconds")
                                ComPort.UpdateOnce(0)
                                If (WaitFor.F4CommOK(ComPort) = True) Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ' Each setpoint is a single-precision float spread over two 16-bit
                                ' registers. That is why the four setpoint addresses are two apart
                                ' and each preset covers 2 registers; for row 1, TargetSP1
                                ' occupies 19284 and 19285. A DBNull cell skips the write and
                                ' leaves whatever the controller already holds there.
                                If ProfileEditor.TempProfile.Rows(n).Item("TargetSP1") IsNot DBNull.Value Then
                                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19114 + (170 * n), 2, MainStartup.UpdateRate0)

                                    ComPort.Float(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("TargetSP1")
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If
                                ' TargetSP2 uses the register pair directly above TargetSP1 and
                                ' follows the same DBNull rule.
                                If ProfileEditor.TempProfile.Rows(n).Item("TargetSP2") IsNot DBNull.Value Then
                                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19116 + (170 * n), 2, MainStartup.UpdateRate0)
                                    ComPort.Float(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("TargetSP2")
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If
                                If ProfileEditor.TempProfile.Rows(n).Item("TargetSP3") IsNot DBNull.Value Then
                                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19118 + (170 * n), 2, MainStartup.UpdateRate0)
                                    ComPort.Float(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("TargetSP3")
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If
                                If ProfileEditor.TempProfile.Rows(n).Item("TargetSP4") IsNot DBNull.Value Then
                                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19120 + (170 * n), 2, MainStartup.UpdateRate0)
                                    ComPort.Float(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("TargetSP4")
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If

                                ' GuarSoakEnab1 to GuarSoakEnab4 go to 19138, 19140, 19142 and
                                ' 19144 plus 170n. "On" is sent as 63 and "Off" as 62, and a
                                ' DBNull cell skips that register.
                                If ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab1") IsNot DBNull.Value Then
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19138 + (170 * n), MainStartup.UpdateRate0)
                                    Select Case ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab1")
                                        'Reversed because output is inverted for physical output board transitor 
                                        Case "On"
                                            ComPort.Register(0, 0) = 63
                                        Case "Off"
                                            ComPort.Register(0, 0) = 62

                                    End Select
                                    ' The preset was already issued before the Select Case picked
                                    ' the value. The transaction therefore carries whatever
                                    ' Register(0,0) holds at this point.
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If

                                If ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab2") IsNot DBNull.Value Then
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19140 + (170 * n), MainStartup.UpdateRate0)
                                    Select Case ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab2")
                                            'Reversed because output is inverted for physical output board transitor 
                                        Case "On"
                                            ComPort.Register(0, 0) = 63
                                        Case "Off"
                                            ComPort.Register(0, 0) = 62

                                    End Select
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If

                                If ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab3") IsNot DBNull.Value Then
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19142 + (170 * n), MainStartup.UpdateRate0)
                                    Select Case ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab3")
                                            'Reversed because output is inverted for physical output board transitor 
                                        Case "On"
                                            ComPort.Register(0, 0) = 63
                                        Case "Off"
                                            ComPort.Register(0, 0) = 62

                                    End Select
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If

                                If ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab4") IsNot DBNull.Value Then
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19144 + (170 * n), MainStartup.UpdateRate0)
                                    Select Case ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab4")
                                            'Reversed because output is inverted for physical output board transitor 
                                        Case "On"
                                            ComPort.Register(0, 0) = 63
                                        Case "Off"
                                            ComPort.Register(0, 0) = 62

                                    End Select
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If

                            Case "Instant Change"

                                ' Instant Change writes 1927 as the step type. Its time comes from
                                ' InstHR, InstMIN and InstSEC rather than Hours, Minutes and
                                ' Seconds, but lands in the same three time registers as Ramp
                                ' Time.
                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19094 + (170 * n), MainStartup.UpdateRate0)
                                ComPort.Register(0, 0) = 1927
                                ComPort.UpdateOnce(0)
                                If (WaitFor.F4CommOK(ComPort) = True) Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If
                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19096 + (170 * n), MainStartup.UpdateRate0)
                                ComPort.Register(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("InstHR")
                                ComPort.UpdateOnce(0)
                                If (WaitFor.F4CommOK(ComPort) = True) Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If
                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19098 + (170 * n), MainStartup.UpdateRate0)
                                ComPort.Register(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("InstMIN")
                                ComPort.UpdateOnce(0)
                                If (WaitFor.F4CommOK(ComPort) = True) Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If
                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19100 + (170 * n), MainStartup.UpdateRate0)
                                ComPort.Register(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("InstSEC")
                                ComPort.UpdateOnce(0)
                                If (WaitFor.F4CommOK(ComPort) = True) Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If
                                ' Setpoints and enables for Instant Change use exactly the
                                ' addresses and encoding of Ramp Time, so a change to that layout
                                ' has to be made in both branches.
                                If ProfileEditor.TempProfile.Rows(n).Item("TargetSP1") IsNot DBNull.Value Then
                                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19114 + (170 * n), 2, MainStartup.UpdateRate0)

                                    ComPort.Float(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("TargetSP1")
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If
                                If ProfileEditor.TempProfile.Rows(n).Item("TargetSP2") IsNot DBNull.Value Then
                                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19116 + (170 * n), 2, MainStartup.UpdateRate0)
                                    ComPort.Float(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("TargetSP2")
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If
                                If ProfileEditor.TempProfile.Rows(n).Item("TargetSP3") IsNot DBNull.Value Then
                                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19118 + (170 * n), 2, MainStartup.UpdateRate0)
                                    ComPort.Float(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("TargetSP3")
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If
                                If ProfileEditor.TempProfile.Rows(n).Item("TargetSP4") IsNot DBNull.Value Then
                                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19120 + (170 * n), 2, MainStartup.UpdateRate0)
                                    ComPort.Float(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("TargetSP4")
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If

                                If ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab1") IsNot DBNull.Value Then
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19138 + (170 * n), MainStartup.UpdateRate0)
                                    Select Case ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab1")
                                            'Reversed because output is inverted for physical output board transitor 
                                        Case "On"
                                            ComPort.Register(0, 0) = 63
                                        Case "Off"
                                            ComPort.Register(0, 0) = 62

                                    End Select
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If

                                If ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab2") IsNot DBNull.Value Then
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19140 + (170 * n), MainStartup.UpdateRate0)
                                    Select Case ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab2")
                                            'Reversed because output is inverted for physical output board transitor 
                                        Case "On"
                                            ComPort.Register(0, 0) = 63
                                        Case "Off"
                                            ComPort.Register(0, 0) = 62

                                    End Select
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If

                                If ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab3") IsNot DBNull.Value Then
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19142 + (170 * n), MainStartup.UpdateRate0)
                                    Select Case ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab3")
                                            'Reversed because output is inverted for physical output board transitor 
                                        Case "On"
                                            ComPort.Register(0, 0) = 63
                                        Case "Off"
                                            ComPort.Register(0, 0) = 62

                                    End Select
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If

                                If ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab4") IsNot DBNull.Value Then
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19144 + (170 * n), MainStartup.UpdateRate0)
                                    Select Case ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab4")
                                            'Reversed because output is inverted for physical output board transitor 
                                        Case "On"
                                            ComPort.Register(0, 0) = 63
                                        Case "Off"
                                            ComPort.Register(0, 0) = 62

                                    End Select
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If

                            Case "Soak"
                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19094 + (170 * n), MainStartup.UpdateRate0)
                                ' Soak writes 87 with the Hours, Minutes and Seconds time. It
                                ' writes no target setpoints, so the setpoint registers of this
                                ' block keep their previous contents for a Soak step.
                                ComPort.Register(0, 0) = 87
                                ComPort.UpdateOnce(0)
                                If (WaitFor.F4CommOK(ComPort) = True) Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If
                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19096 + (170 * n), MainStartup.UpdateRate0)
                                ComPort.Register(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("Hours")
                                ComPort.UpdateOnce(0)
                                If (WaitFor.F4CommOK(ComPort) = True) Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If
                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19098 + (170 * n), MainStartup.UpdateRate0)
                                ComPort.Register(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("Minutes")
                                ComPort.UpdateOnce(0)
                                If (WaitFor.F4CommOK(ComPort) = True) Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If
                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19100 + (170 * n), MainStartup.UpdateRate0)
                                ComPort.Register(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("Seconds")
                                ComPort.UpdateOnce(0)
                                If (WaitFor.F4CommOK(ComPort) = True) Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ' The four enables are sent with the same On 63 and Off 62
                                ' encoding and the same addresses as in the ramp branches.
                                If ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab1") IsNot DBNull.Value Then
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19138 + (170 * n), MainStartup.UpdateRate0)
                                    Select Case ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab1")
                                            'Reversed because output is inverted for physical output board transitor 
                                        Case "On"
                                            ComPort.Register(0, 0) = 63
                                        Case "Off"
                                            ComPort.Register(0, 0) = 62

                                    End Select
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If

                                If ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab2") IsNot DBNull.Value Then
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19140 + (170 * n), MainStartup.UpdateRate0)
                                    Select Case ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab2")
                                            'Reversed because output is inverted for physical output board transitor 
                                        Case "On"
                                            ComPort.Register(0, 0) = 63
                                        Case "Off"
                                            ComPort.Register(0, 0) = 62

                                    End Select
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If

                                If ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab3") IsNot DBNull.Value Then
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19142 + (170 * n), MainStartup.UpdateRate0)
                                    Select Case ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab3")
                                            'Reversed because output is inverted for physical output board transitor 
                                        Case "On"
                                            ComPort.Register(0, 0) = 63
                                        Case "Off"
                                            ComPort.Register(0, 0) = 62

                                    End Select
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If

                                If ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab4") IsNot DBNull.Value Then
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19144 + (170 * n), MainStartup.UpdateRate0)
                                    Select Case ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab4")
                                            'Reversed because output is inverted for physical output board transitor 
                                        Case "On"
                                            ComPort.Register(0, 0) = 63
                                        Case "Off"
                                            ComPort.Register(0, 0) = 62

                                    End Select
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If
                                ' GuarSoakDev1 to GuarSoakDev4 go as floats to 19086, 19088, 19090
                                ' and 19092, the four register pairs just below the step type
                                ' register. For row 1 they sit at 19256 to 19263 and the type
                                ' register is 19264. Only the Soak branch writes them.
                                If ProfileEditor.TempProfile.Rows(n).Item("GuarSoakDev1") IsNot DBNull.Value Then
                                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19086 + (170 * n), 2, MainStartup.UpdateRate0)
                                    ComPort.Float(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("GuarSoakDev1")
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If
                                If ProfileEditor.TempProfile.Rows(n).Item("GuarSoakDev2") IsNot DBNull.Value Then
                                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19088 + (170 * n), 2, MainStartup.UpdateRate0)
                                    ComPort.Float(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("GuarSoakDev2")
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If
                                If ProfileEditor.TempProfile.Rows(n).Item("GuarSoakDev3") IsNot DBNull.Value Then
                                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19090 + (170 * n), 2, MainStartup.UpdateRate0)
                                    ComPort.Float(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("GuarSoakDev3")
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If
                                If ProfileEditor.TempProfile.Rows(n).Item("GuarSoakDev4") IsNot DBNull.Value Then
                                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19092 + (170 * n), 2, MainStartup.UpdateRate0)
                                    ComPort.Float(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("GuarSoakDev4")
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If


                            Case "Ramp Rate"

                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19094 + (170 * n), MainStartup.UpdateRate0)
                                ' Ramp Rate writes 81 and no time registers. Instead, Rate1 to
                                ' Rate4 go as floats just below the setpoints, which follow at the
                                ' usual 19114 to 19120.
                                ComPort.Register(0, 0) = 81
                                ComPort.UpdateOnce(0)
                                If (WaitFor.F4CommOK(ComPort) = True) Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                If ProfileEditor.TempProfile.Rows(n).Item("TargetSP1") IsNot DBNull.Value Then
                                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19114 + (170 * n), 2, MainStartup.UpdateRate0)
                                    ComPort.Float(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("TargetSP1")
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If
                                If ProfileEditor.TempProfile.Rows(n).Item("TargetSP2") IsNot DBNull.Value Then
                                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19116 + (170 * n), 2, MainStartup.UpdateRate0)
                                    ComPort.Float(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("TargetSP2")
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If
                                If ProfileEditor.TempProfile.Rows(n).Item("TargetSP3") IsNot DBNull.Value Then
                                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19118 + (170 * n), 2, MainStartup.UpdateRate0)
                                    ComPort.Float(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("TargetSP3")
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If
                                If ProfileEditor.TempProfile.Rows(n).Item("TargetSP4") IsNot DBNull.Value Then
                                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19120 + (170 * n), 2, MainStartup.UpdateRate0)
                                    ComPort.Float(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("TargetSP4")
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If

                                ' Rate k lands at 19106 + 2(k - 1) + 170n, so Rate3 on row 2 goes
                                ' to 19110 + 340 = 19450. A DBNull rate is skipped like a DBNull
                                ' setpoint.
                                If ProfileEditor.TempProfile.Rows(n).Item("Rate1") IsNot DBNull.Value Then
                                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19106 + (170 * n), 2, MainStartup.UpdateRate0)
                                    ComPort.Float(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("Rate1")
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If
                                If ProfileEditor.TempProfile.Rows(n).Item("Rate2") IsNot DBNull.Value Then
                                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19108 + (170 * n), 2, MainStartup.UpdateRate0)
                                    ComPort.Float(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("Rate2")
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If
                                If ProfileEditor.TempProfile.Rows(n).Item("Rate3") IsNot DBNull.Value Then
                                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19110 + (170 * n), 2, MainStartup.UpdateRate0)
                                    ComPort.Float(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("Rate3")
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If
                                If ProfileEditor.TempProfile.Rows(n).Item("Rate4") IsNot DBNull.Value Then
                                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19112 + (170 * n), 2, MainStartup.UpdateRate0)
                                    ComPort.Float(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("Rate4")
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If

                                ' Ramp Rate sends the same four enables as the other ramp types,
                                ' after its rates.
                                If ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab1") IsNot DBNull.Value Then
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19138 + (170 * n), MainStartup.UpdateRate0)
                                    Select Case ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab1")
                                            'Reversed because output is inverted for physical output board transitor 
                                        Case "On"
                                            ComPort.Register(0, 0) = 63
                                        Case "Off"
                                            ComPort.Register(0, 0) = 62

                                    End Select
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If

                                If ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab2") IsNot DBNull.Value Then
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19140 + (170 * n), MainStartup.UpdateRate0)
                                    Select Case ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab2")
                                            'Reversed because output is inverted for physical output board transitor 
                                        Case "On"
                                            ComPort.Register(0, 0) = 63
                                        Case "Off"
                                            ComPort.Register(0, 0) = 62

                                    End Select
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If

                                If ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab3") IsNot DBNull.Value Then
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19142 + (170 * n), MainStartup.UpdateRate0)
                                    Select Case ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab3")
                                            'Reversed because output is inverted for physical output board transitor 
                                        Case "On"
                                            ComPort.Register(0, 0) = 63
                                        Case "Off"
                                            ComPort.Register(0, 0) = 62

                                    End Select
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If

                                If ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab4") IsNot DBNull.Value Then
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19144 + (170 * n), MainStartup.UpdateRate0)
                                    Select Case ProfileEditor.TempProfile.Rows(n).Item("GuarSoakEnab4")
                                            'Reversed because output is inverted for physical output board transitor 
                                        Case "On"
                                            ComPort.Register(0, 0) = 63
                                        Case "Off"
                                            ComPort.Register(0, 0) = 62

                                    End Select
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If


                            Case "Jump"
                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19094 + (170 * n), MainStartup.UpdateRate0)
                                ' Jump writes 116 and then only JumpStep to 19102 and JumpCount to
                                ' 19104. Both are single registers written without a DBNull check,
                                ' and no times, setpoints or enables are sent for this step.
                                ComPort.Register(0, 0) = 116
                                ComPort.UpdateOnce(0)
                                If (WaitFor.F4CommOK(ComPort) = True) Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If
                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19102 + (170 * n), MainStartup.UpdateRate0)
                                ComPort.Register(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("JumpStep")
                                ComPort.UpdateOnce(0)
                                If (WaitFor.F4CommOK(ComPort) = True) Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If
                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19104 + (170 * n), MainStartup.UpdateRate0)
                                ComPort.Register(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("JumpCount")
                                ComPort.UpdateOnce(0)
                                If (WaitFor.F4CommOK(ComPort) = True) Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                            Case "End"
                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19094 + (170 * n), MainStartup.UpdateRate0)
                                ' End writes 27. Its four EndStep cells go to 19170, 19172, 19174
                                ' and 19176 plus 170n, the last registers of the step's block.
                                ComPort.Register(0, 0) = 27
                                ComPort.UpdateOnce(0)
                                If (WaitFor.F4CommOK(ComPort) = True) Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If
                                If ProfileEditor.TempProfile.Rows(n).Item("EndStep1") IsNot DBNull.Value Then
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19170 + (170 * n), MainStartup.UpdateRate0)

                                    ' "Hold" is sent as 47, "Off" as 62 and "User" as 100. A
                                    ' DBNull cell skips the register entirely.
                                    Select Case ProfileEditor.TempProfile.Rows(n).Item("EndStep1")
                                        Case "Hold"
                                            ComPort.Register(0, 0) = 47
                                        Case "Off"
                                            ComPort.Register(0, 0) = 62
                                        Case "User"
                                            ComPort.Register(0, 0) = 100
                                        ' An unrecognized label assigns nothing, but the
                                        ' UpdateOnce below still runs the preset that was already
                                        ' set up.
                                        Case Else

                                    End Select

                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If
                                If ProfileEditor.TempProfile.Rows(n).Item("EndStep2") IsNot DBNull.Value Then
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19172 + (170 * n), MainStartup.UpdateRate0)

                                    Select Case ProfileEditor.TempProfile.Rows(n).Item("EndStep2")
                                        Case "Hold"
                                            ComPort.Register(0, 0) = 47
                                        Case "Off"
                                            ComPort.Register(0, 0) = 62
                                        Case "User"
                                            ComPort.Register(0, 0) = 100
                                        Case Else

                                    End Select

                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If


                                If ProfileEditor.TempProfile.Rows(n).Item("EndStep3") IsNot DBNull.Value Then
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19174 + (170 * n), MainStartup.UpdateRate0)

                                    Select Case ProfileEditor.TempProfile.Rows(n).Item("EndStep3")
                                        Case "Hold"
                                            ComPort.Register(0, 0) = 47
                                        Case "Off"
                                            ComPort.Register(0, 0) = 62
                                        Case "User"
                                            ComPort.Register(0, 0) = 100
                                        Case Else

                                    End Select
                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If

                                If ProfileEditor.TempProfile.Rows(n).Item("EndStep4") IsNot DBNull.Value Then
                                    ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19176 + (170 * n), MainStartup.UpdateRate0)

                                    Select Case ProfileEditor.TempProfile.Rows(n).Item("EndStep4")
                                        Case "Hold"
                                            ComPort.Register(0, 0) = 47
                                        Case "Off"
                                            ComPort.Register(0, 0) = 62
                                        Case "User"
                                            ComPort.Register(0, 0) = 100
                                        Case Else

                                    End Select

                                    ComPort.UpdateOnce(0)
                                    If (WaitFor.F4CommOK(ComPort) = True) Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                End If


                            Case "Wait For"

                                'WC1/EN1=19122 OFF/ON
                                'WC2/EN2=19126 OFF/ON
                                'WC3/EN3=19130 OFF/ON
                                'WC4/EN4=19134 OFF/ON
                                '

                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19094 + (170 * n), MainStartup.UpdateRate0)
                                ' Wait For writes 1542. Condition k goes to 19122 + 4(k - 1), and
                                ' its float value goes to the pair two registers above, 19124 +
                                ' 4(k - 1), so conditions and values alternate: 19122 condition 1,
                                ' 19124 value 1, 19126 condition 2, and so on.
                                ComPort.Register(0, 0) = 1542
                                ComPort.UpdateOnce(0)
                                If (WaitFor.F4CommOK(ComPort) = True) Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ' Each condition is sent inside its own Try. A failure on one
                                ' condition is passed on to the outer error message, which ends
                                ' the send.
                                If ProfileEditor.TempProfile.Rows(n).Item("WaitCond1") IsNot DBNull.Value Then
                                    Try
                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19122 + (170 * n), MainStartup.UpdateRate0)

                                        ' The cell is compared as text. "On" is sent as 63, "Off"
                                        ' as 62, "Below" as 1965, "Above" as 1964 and "None" as
                                        ' 61.
                                        Select Case ProfileEditor.TempProfile.Rows(n).Item("WaitCond1").ToString
                                            Case "On"
                                                ComPort.Register(0, 0) = 63
                                            Case "Off"
                                                ComPort.Register(0, 0) = 62
                                            Case "Below"
                                                ComPort.Register(0, 0) = 1965
                                            Case "Above"
                                                ComPort.Register(0, 0) = 1964
                                            Case "None"
                                                ComPort.Register(0, 0) = 61
                                            Case Else

                                        End Select
                                        ComPort.UpdateOnce(0)
                                        If (WaitFor.F4CommOK(ComPort) = True) Then
                                        Else
                                            Throw New Exception("Communication Error.")
                                        End If
                                    Catch
                                        Throw
                                    End Try

                                End If
                                ' Condition 2 goes to 19126 + 170n, four registers above condition
                                ' 1, leaving 19124 for value 1.
                                If ProfileEditor.TempProfile.Rows(n).Item("WaitCond2") IsNot DBNull.Value Then
                                    Try
                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19126 + (170 * n), MainStartup.UpdateRate0)

                                        Select Case ProfileEditor.TempProfile.Rows(n).Item("WaitCond2").ToString
                                            Case "On"
                                                ComPort.Register(0, 0) = 63
                                            Case "Off"
                                                ComPort.Register(0, 0) = 62
                                            Case "Below"
                                                ComPort.Register(0, 0) = 1965
                                            Case "Above"
                                                ComPort.Register(0, 0) = 1964
                                            Case "None"
                                                ComPort.Register(0, 0) = 61
                                            Case Else

                                        End Select
                                        ComPort.UpdateOnce(0)
                                        If (WaitFor.F4CommOK(ComPort) = True) Then
                                        Else
                                            Throw New Exception("Communication Error.")
                                        End If
                                    Catch
                                        Throw
                                    End Try

                                End If
                                If ProfileEditor.TempProfile.Rows(n).Item("WaitCond3") IsNot DBNull.Value Then
                                    Try
                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19130 + (170 * n), MainStartup.UpdateRate0)

                                        Select Case ProfileEditor.TempProfile.Rows(n).Item("WaitCond3").ToString
                                            Case "On"
                                                ComPort.Register(0, 0) = 63
                                            Case "Off"
                                                ComPort.Register(0, 0) = 62
                                            Case "Below"
                                                ComPort.Register(0, 0) = 1965
                                            Case "Above"
                                                ComPort.Register(0, 0) = 1964
                                            Case "None"
                                                ComPort.Register(0, 0) = 61
                                            Case Else

                                        End Select
                                        ComPort.UpdateOnce(0)
                                        If (WaitFor.F4CommOK(ComPort) = True) Then
                                        Else
                                            Throw New Exception("Communication Error.")
                                        End If
                                    Catch
                                        Throw
                                    End Try

                                End If
                                If ProfileEditor.TempProfile.Rows(n).Item("WaitCond4") IsNot DBNull.Value Then
                                    Try
                                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19134 + (170 * n), MainStartup.UpdateRate0)

                                        Select Case ProfileEditor.TempProfile.Rows(n).Item("WaitCond4").ToString
                                            Case "On"
                                                ComPort.Register(0, 0) = 63
                                            Case "Off"
                                                ComPort.Register(0, 0) = 62
                                            Case "Below"
                                                ComPort.Register(0, 0) = 1965
                                            Case "Above"
                                                ComPort.Register(0, 0) = 1964
                                            Case "None"
                                                ComPort.Register(0, 0) = 61
                                            Case Else
                                        End Select
                                        ComPort.UpdateOnce(0)
                                        If (WaitFor.F4CommOK(ComPort) = True) Then
                                        Else
                                            Throw New Exception("Communication Error.")
                                        End If
                                    Catch
                                        Throw
                                    End Try

                                End If
                                ' A wait value is sent only when the matching condition is "Above"
                                ' or "Below". With "On", "Off" or "None", the value is not written
                                ' even if the cell holds one. Like the conditions, a failure here
                                ' is passed on to the outer error message.
                                If ProfileEditor.TempProfile.Rows(n).Item("WaitValue1") IsNot DBNull.Value Then
                                    Try
                                        If ProfileEditor.TempProfile.Rows(n).Item("WaitCond1").ToString = "Above" Or ProfileEditor.TempProfile.Rows(n).Item("WaitCond1").ToString = "Below" Then

                                            ' Value 1 occupies the register pair 19124 and 19125
                                            ' plus 170n, between condition 1 and condition 2.
                                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19124 + (170 * n), 2, MainStartup.UpdateRate0)
                                            ComPort.Float(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("WaitValue1")
                                            ComPort.UpdateOnce(0)
                                            If (WaitFor.F4CommOK(ComPort) = True) Then
                                            Else
                                                Throw New Exception("Communication Error.")
                                            End If
                                        End If

                                    Catch
                                        Throw
                                    End Try

                                End If
                                If ProfileEditor.TempProfile.Rows(n).Item("WaitValue2") IsNot DBNull.Value Then
                                    Try
                                        If ProfileEditor.TempProfile.Rows(n).Item("WaitCond2").ToString = "Above" Or ProfileEditor.TempProfile.Rows(n).Item("WaitCond2").ToString = "Below" Then

                                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19128 + (170 * n), 2, MainStartup.UpdateRate0)
                                            ComPort.Float(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("WaitValue2")
                                            ComPort.UpdateOnce(0)
                                            If (WaitFor.F4CommOK(ComPort) = True) Then
                                            Else
                                                Throw New Exception("Communication Error.")
                                            End If
                                        End If

                                    Catch
                                        Throw
                                    End Try

                                End If
                                If ProfileEditor.TempProfile.Rows(n).Item("WaitValue3") IsNot DBNull.Value Then
                                    Try
                                        If ProfileEditor.TempProfile.Rows(n).Item("WaitCond3").ToString = "Above" Or ProfileEditor.TempProfile.Rows(n).Item("WaitCond3").ToString = "Below" Then

                                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19132 + (170 * n), 2, MainStartup.UpdateRate0)
                                            ' WaitValue3 is converted to Single through
                                            ' GuarSoakSetPoint1InValue before the float write. The
                                            ' other three wait values are assigned to Float(0,0)
                                            ' directly from the cell.
                                            GuarSoakSetPoint1InValue = ProfileEditor.TempProfile.Rows(n).Item("WaitValue3")
                                            ComPort.Float(0, 0) = GuarSoakSetPoint1InValue
                                            ComPort.UpdateOnce(0)
                                            If (WaitFor.F4CommOK(ComPort) = True) Then
                                            Else
                                                Throw New Exception("Communication Error.")
                                            End If
                                        End If

                                    Catch
                                        Throw
                                    End Try

                                End If
                                If ProfileEditor.TempProfile.Rows(n).Item("WaitValue4") IsNot DBNull.Value Then
                                    Try
                                        If ProfileEditor.TempProfile.Rows(n).Item("WaitCond4").ToString = "Above" Or ProfileEditor.TempProfile.Rows(n).Item("WaitCond4").ToString = "Below" Then

                                            ' Value 4 goes to 19136 and 19137 plus 170n, the pair
                                            ' just below the first enable register at 19138.
                                            ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 19136 + (170 * n), 2, MainStartup.UpdateRate0)
                                            ComPort.Float(0, 0) = ProfileEditor.TempProfile.Rows(n).Item("WaitValue4")
                                            ComPort.UpdateOnce(0)
                                            If (WaitFor.F4CommOK(ComPort) = True) Then
                                            Else
                                                Throw New Exception("Communication Error.")
                                            End If

                                            ComPort.UpdateOnce(0)
                                            If (WaitFor.F4CommOK(ComPort) = True) Then
                                            Else
                                                Throw New Exception("Communication Error.")
                                            End If
                                        End If

                                    Catch
                                        Throw
                                    End Try

                                End If

                        End Select

                        ' Event outputs are sent for every step type, after the step-specific
                        ' registers. Outputs 1 to 4 go to 19146 to 19152, and outputs 5 to 8 go to
                        ' 19162 to 19168, leaving 19154 to 19160 unwritten.
                        If ProfileEditor.TempProfile.Rows(n).Item("EventOut1") IsNot DBNull.Value Then
                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19146 + (170 * n), MainStartup.UpdateRate0)

                            'WELVIMEX main program uses the output board for an output
                            '           On => Off
                            '           OFF => On
                            Select Case ProfileEditor.TempProfile.Rows(n).Item("EventOut1")
                                ' "On" is sent as 63, "Off" as 62 and "Unchanged" as 1557. This is
                                ' the same 63 and 62 pair used for enables and wait conditions.
                                Case "On"
                                    ComPort.Register(0, 0) = 63
                                Case "Off"
                                    ComPort.Register(0, 0) = 62
                                Case "Unchanged"
                                    ComPort.Register(0, 0) = 1557
                                Case Else
                            End Select


                            ComPort.UpdateOnce(0)
                            If (WaitFor.F4CommOK(ComPort) = True) Then
                            Else
                                Throw New Exception("Communication Error.")
                            End If
                        End If
                        ' Output 2 is sent exactly like output 1, two registers higher at 19148 +
                        ' 170n.
                        If ProfileEditor.TempProfile.Rows(n).Item("EventOut2") IsNot DBNull.Value Then
                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19148 + (170 * n), MainStartup.UpdateRate0)

                            Select Case ProfileEditor.TempProfile.Rows(n).Item("EventOut2")
                                Case "On"
                                    ComPort.Register(0, 0) = 63
                                Case "Off"
                                    ComPort.Register(0, 0) = 62
                                Case "Unchanged"
                                    ComPort.Register(0, 0) = 1557
                                Case Else
                            End Select


                            ComPort.UpdateOnce(0)
                            If (WaitFor.F4CommOK(ComPort) = True) Then
                            Else
                                Throw New Exception("Communication Error.")
                            End If
                        End If
                        If ProfileEditor.TempProfile.Rows(n).Item("EventOut3") IsNot DBNull.Value Then
                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19150 + (170 * n), MainStartup.UpdateRate0)

                            Select Case ProfileEditor.TempProfile.Rows(n).Item("EventOut3")
                                Case "On"
                                    ComPort.Register(0, 0) = 63
                                Case "Off"
                                    ComPort.Register(0, 0) = 62
                                Case "Unchanged"
                                    ComPort.Register(0, 0) = 1557
                                Case Else
                            End Select


                            ComPort.UpdateOnce(0)
                            If (WaitFor.F4CommOK(ComPort) = True) Then
                            Else
                                Throw New Exception("Communication Error.")
                            End If
                        End If
                        If ProfileEditor.TempProfile.Rows(n).Item("EventOut4") IsNot DBNull.Value Then
                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19152 + (170 * n), MainStartup.UpdateRate0)

                            Select Case ProfileEditor.TempProfile.Rows(n).Item("EventOut4")
                                Case "On"
                                    ComPort.Register(0, 0) = 63
                                Case "Off"
                                    ComPort.Register(0, 0) = 62
                                Case "Unchanged"
                                    ComPort.Register(0, 0) = 1557
                                Case Else
                            End Select


                            ComPort.UpdateOnce(0)
                            If (WaitFor.F4CommOK(ComPort) = True) Then
                            Else
                                Throw New Exception("Communication Error.")
                            End If
                        End If

                        ' Output 5 starts at 19162, ten registers after output 4 instead of two.
                        ' For row 1, it is written to 19332.
                        If ProfileEditor.TempProfile.Rows(n).Item("EventOut5") IsNot DBNull.Value Then
                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19162 + (170 * n), MainStartup.UpdateRate0)

                            Select Case ProfileEditor.TempProfile.Rows(n).Item("EventOut5")
                                Case "On"
                                    ComPort.Register(0, 0) = 63
                                Case "Off"
                                    ComPort.Register(0, 0) = 62
                                Case "Unchanged"
                                    ComPort.Register(0, 0) = 1557
                                Case Else
                            End Select


                            ComPort.UpdateOnce(0)
                            If (WaitFor.F4CommOK(ComPort) = True) Then
                            Else
                                Throw New Exception("Communication Error.")
                            End If
                        End If
                        ' Outputs 6 to 8 continue in steps of two from output 5, ending at 19168,
                        ' just below the End step registers that start at 19170.
                        If ProfileEditor.TempProfile.Rows(n).Item("EventOut6") IsNot DBNull.Value Then
                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19164 + (170 * n), MainStartup.UpdateRate0)

                            Select Case ProfileEditor.TempProfile.Rows(n).Item("EventOut6")
                                Case "On"
                                    ComPort.Register(0, 0) = 63
                                Case "Off"
                                    ComPort.Register(0, 0) = 62
                                Case "Unchanged"
                                    ComPort.Register(0, 0) = 1557
                                Case Else
                            End Select


                            ComPort.UpdateOnce(0)
                            If (WaitFor.F4CommOK(ComPort) = True) Then
                            Else
                                Throw New Exception("Communication Error.")
                            End If
                        End If

                        If ProfileEditor.TempProfile.Rows(n).Item("EventOut7") IsNot DBNull.Value Then
                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19166 + (170 * n), MainStartup.UpdateRate0)

                            Select Case ProfileEditor.TempProfile.Rows(n).Item("EventOut7")
                                Case "On"
                                    ComPort.Register(0, 0) = 63
                                Case "Off"
                                    ComPort.Register(0, 0) = 62
                                Case "Unchanged"
                                    ComPort.Register(0, 0) = 1557
                                Case Else
                            End Select


                            ComPort.UpdateOnce(0)
                            If (WaitFor.F4CommOK(ComPort) = True) Then
                            Else
                                Throw New Exception("Communication Error.")
                            End If
                        End If
                        If ProfileEditor.TempProfile.Rows(n).Item("EventOut8") IsNot DBNull.Value Then
                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 19168 + (170 * n), MainStartup.UpdateRate0)

                            Select Case ProfileEditor.TempProfile.Rows(n).Item("EventOut8")
                                Case "On"
                                    ComPort.Register(0, 0) = 63
                                Case "Off"
                                    ComPort.Register(0, 0) = 62
                                Case "Unchanged"
                                    ComPort.Register(0, 0) = 1557
                                Case Else
                            End Select


                            ComPort.UpdateOnce(0)
                            If (WaitFor.F4CommOK(ComPort) = True) Then
                            Else
                                Throw New Exception("Communication Error.")
                            End If
                        End If

                    End If
                Next
                ' The sent table is stored by slot index, so index 0 goes to ProfileTable1 and
                ' index 39 to ProfileTable40. With a selection, the slot written to the controller
                ' decides the index, which is the searched slot when one was searched for.
                ' DataTable.Copy copies structure and data, so later
                ' edits to TempProfile do not change the stored table. With no selection (index
                ' -1), nothing is stored, even when a free slot was used.
                Select Case If(ChosenProfileEntry = 0 AndAlso ProfileEditor.ProfileLstBx.SelectedIndex <> -1, RegAddor - 1, ProfileEditor.ProfileLstBx.SelectedIndex)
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

                'save index to reset back after the listbox is cleared
                Dim index As Integer = ProfileEditor.ProfileLstBx.SelectedIndex
                ' clear and add all profile names to the list box.
                ProfileEditor.ProfileLstBx.Items.Clear()
                ' Names are read back from the controller only for channel 0, with communication
                ' disabled before and re-enabled after. Other channels rebuild the list from
                ' ControlMain.ProfileNameArray as it already stands.
                If SetupInfoTemp.F4ChannelNumber = 0 Then
                    DisableComs.Address(ComPort, ControlMain, SetupInfoTemp)
                    Try
                        ReadF4Profile.WELVIMEXNames(ControlMain, ComPort, SetupInfoTemp, ProfileEditor)
                    Finally
                        EnableComs.Address(ComPort, SetupInfoTemp)
                    End Try
                End If

                For Each frm As Form In Application.OpenForms
                    If frm.Text = ViewerCaption Then
                    Else

                    End If

                Next
                ' Adds exactly forty entries, one per slot, so any saved index from -1 to 39 is
                ' valid to restore. A slot with no name shows its one-based number, so slot index
                ' 4 appears as "5: (empty)".
                For i = 0 To 39
                    Dim ProfileNameItem As String = ControlMain.ProfileNameArray(i)
                    ' Only null or empty names get a placeholder. A name made only of the 32
                    ' padding bytes is shown as it is.
                    If ProfileNameItem IsNot Nothing AndAlso ProfileNameItem <> ProfileEmpty Then
                        ProfileEditor.ProfileLstBx.Items.Add(ProfileNameItem)
                    Else
                        ProfileEditor.ProfileLstBx.Items.Add((i + 1).ToString & ": " & "(empty)")
                    End If
                Next
                ' Hidden here on the success path. The Catch below hides it when the send
                ' fails.
                ProfileEditor.ProfileProgressBar1.Visible = False
                ' Only the concrete ProfileEditor form exposes SendF4Btn. Other IProfileEditor
                ' implementations skip this step.
                If TypeOf ProfileEditor Is ProfileEditor Then
                    'set visible on the send to WELVIMEX if visible=false
                    CType(ProfileEditor, ProfileEditor).SendF4Btn.Visible = True
                End If

                ' Restores the selection that Items.Clear removed. Restoring -1 leaves the list
                ' with nothing selected.
                ProfileEditor.ProfileLstBx.SelectedIndex = index
            End If

        Catch ex As Exception
            ' Every exception lands here: a failed transaction's, ones passed on by the wait-condition
            ' Try blocks, and failures during slot selection, the name write and the list refresh.
            ' StepTypeInt gives the one-based row reached, or 0 before the loop. Register writes
            ' already sent are not undone by this handler.
            ProfileEditor.ProfileProgressBar1.Visible = False
            MessageBox.Show(ex.Message & " There was an Error downloading the profile To the controller at Step number: " & StepTypeInt.ToString & " The profile was not updated!")
        End Try


    End Sub
End Class
