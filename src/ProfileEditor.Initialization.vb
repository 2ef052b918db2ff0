Option Explicit On
Imports Profile.Utility.DBSelect
Imports Profile.Utility.EnableComs
Imports Profile.Utility.FileHandleClass
Imports Profile.Utility.InputBox
Imports Profile.Utility.ReadF4Profile
Imports static_MySQLInter = Profile.Utility.MySQLInterface
Imports Profile.Utility.ControlParameters
Imports Profile.Utility.UpdateForm4
Imports ProcessView.ProgramVariables

Partial Public Class ProfileEditor
    Inherits System.Windows.Forms.Form
    Implements IProfileEditor

#Region " TWO"
#Region " Database"
#End Region
#Region "Events"
#End Region
#Region "Form"

#End Region
#Region "Timers"
#End Region

#End Region
#Region " THREE"
#Region " Database"
#Region "Adding Data to Database from DataTable"
#End Region

#End Region
#Region "Table Setup"
#End Region
#End Region
#Region " Properties"
#End Region
#Region "Initialization"
    ''' <summary>
    ''' Each cascade group box is renamed only when its loop is in cascade use; otherwise its
    ''' existing text stays. SingleSP decides the wording. For example, SingleSP1 True with
    ''' CASInnerName1 "Oven" gives "Oven Control Loop". SingleSP1 False with PV1Title "Temp" gives
    ''' "Temp Cascade Loop".
    ''' </summary>
    Private Sub ConfigureCascadeControlLabels()
        If ControlMain.Cascade1Used Then
            ControlGrpBx1.Text = If(ControlMain.SingleSP1,
                                    SetupInfoTemp.CASInnerName1 & " Control Loop",
                                    ControlMain.PV1Title & " Cascade Loop")
        End If

        If ControlMain.Cascade2Used Then
            ControlGrpBx2.Text = If(ControlMain.SingleSP2,
                                    SetupInfoTemp.CASInnerName2 & " Control Loop",
                                    ControlMain.PV2Title & " Cascade Loop")
        End If
    End Sub
    ''' <summary>
    ''' The first day-of-week entry is removed without a check, so an empty list throws and a second
    ''' call removes another entry. The selection then uses the English day name from
    ''' DayOfWeek.ToString, such as "Monday", so it only matches when the list holds that exact
    ''' text.
    ''' </summary>
    Private Sub ConfigureCalendarAutostart()
        AutostartGpBx.Text = "Calendar Start"
        AutostartGpBx.Visible = False
        DOWLbl.Visible = True
        DayOfWeekCmboBx.Visible = True
        ' Runs before the SelectedItem assignment so that the removed entry can never be the one
        ' chosen.
        DayOfWeekCmboBx.Items.RemoveAt(0)
        DayOfWeekCmboBx.SelectedItem = DateTime.Now.DayOfWeek.ToString()
    End Sub
    ''' <summary>
    ''' Only turns the profile-joining controls on; nothing here hides them again.
    ''' </summary>
    Private Sub ShowProfileSequencingControls()
        JoinProfileCkBx.Visible = True
        ProfileSeqLbl.Visible = True
        JoinProfileLstBx.Visible = True
        AddProfileBtn.Visible = True
        RemoveProfileBtn.Visible = True
        InfoLbl.Visible = True
    End Sub
    Private Sub HidePMUnusedControls()
        ' PM has far fewer inputs and comes up blank
        ControlGrpBx3.Visible = False
        ControlGrpBx4.Visible = False
        RefreshBtn.Visible = False
        EndCmboBx2.Visible = False
        EndCmboBx3.Visible = False
        EndCmboBx4.Visible = False
        EndLbl2.Visible = False
        EndLbl3.Visible = False
        EndLbl4.Visible = False
        GSoakLbl1.Visible = False
        GSoakLbl2.Visible = False
        GSoakLbl3.Visible = False
        GSoakLbl4.Visible = False
        GuarSoak1CmboBx.Visible = False
        GuarSoak2CmboBx.Visible = False
        GuarSoak3CmboBx.Visible = False
        GuarSoak4CmboBx.Visible = False
        SendF4Btn.Visible = False
        PMProfCmBx.Visible = False
        PMLlb.Visible = False
        LogDataCkBx.Visible = False
        CalendarStartBtn.Visible = False
    End Sub
    ''' <summary>
    ''' Turns on the jump-profile controls and hides wait slots 3 and 4, which leaves only wait
    ''' conditions 1 and 2 usable in this mode.
    ''' </summary>
    Private Sub ShowPMSpecificControls()
        JumpProfileLbl.Visible = True
        JumpProfileTxBx.Visible = True
        JumpInfoLbl.Visible = True
        CreateProfileBtn.Visible = True
        ' Hide Wait 3 & 4
        WaitLbl3.Visible = False
        WaitLbl4.Visible = False
        WaitCondCmboBx3.Visible = False
        WaitCondCmboBx4.Visible = False
    End Sub
    ''' <summary>
    ''' OffLineEditorFlag picks the branch. The offline path only sets generic label text. The
    ''' online path also hides unused outputs and the group box.
    ''' </summary>
    Private Sub InitializeEventOutputs()
        ' Handle the initialization of event outputs
        If OffLineEditorFlag Then
            ConfigureOfflineEventOutputs()
        Else
            ConfigureOnlineEventOutputs()
        End If
    End Sub
    ''' <summary>
    ''' Visibility is left untouched here, so all eight outputs keep whatever state the designer
    ''' gave them.
    ''' </summary>
    Private Sub ConfigureOfflineEventOutputs()
        ' Method to set the labels for event outputs in offline mode
        EventOutLbl1.Text = "Event Output 1"
        EventOutLbl2.Text = "Event Output 2"
        EventOutLbl3.Text = "Event Output 3"
        EventOutLbl4.Text = "Event Output 4"
        EventOutLbl5.Text = "Event Output 5"
        EventOutLbl6.Text = "Event Output 6"
        EventOutLbl7.Text = "Event Output 7"
        EventOutLbl8.Text = "Event Output 8"
    End Sub
    ''' <summary>
    ''' Labels get the device text first so that even hidden outputs carry a name.
    ''' ConfigureEventOutputVisibility then hides or shows each one.
    ''' </summary>
    Private Sub ConfigureOnlineEventOutputs()
        ' Assign event output texts and configure visibility for online mode
        EventOutLbl1.Text = SetupInfoTemp.EventText1
        EventOutLbl2.Text = SetupInfoTemp.EventText2
        EventOutLbl3.Text = SetupInfoTemp.EventText3
        EventOutLbl4.Text = SetupInfoTemp.EventText4
        EventOutLbl5.Text = SetupInfoTemp.EventText5
        EventOutLbl6.Text = SetupInfoTemp.EventText6
        EventOutLbl7.Text = SetupInfoTemp.EventText7
        EventOutLbl8.Text = SetupInfoTemp.EventText8

        ' Configure the visibility based on the setup flags
        ConfigureEventOutputVisibility()
    End Sub
    ''' <summary>
    ''' Every output is configured before the group box check, because that check reads the label
    ''' visibility these calls set.
    ''' </summary>
    Private Sub ConfigureEventOutputVisibility()
        ' Handle the visibility of event outputs in online mode
        ConfigureEventOutput(1, SetupInfoTemp.OutButton1, EventCmboBx1, EventOutLbl1)
        ConfigureEventOutput(2, SetupInfoTemp.OutButton2, EventCmboBx2, EventOutLbl2)
        ConfigureEventOutput(3, SetupInfoTemp.OutButton3, EventCmboBx3, EventOutLbl3)
        ConfigureEventOutput(4, SetupInfoTemp.OutButton4, EventCmboBx4, EventOutLbl4)
        ConfigureEventOutput(5, SetupInfoTemp.OutButton5, EventCmboBx5, EventOutLbl5)
        ConfigureEventOutput(6, SetupInfoTemp.OutButton6, EventCmboBx6, EventOutLbl6)
        ConfigureEventOutput(7, SetupInfoTemp.OutButton7, EventCmboBx7, EventOutLbl7)
        ConfigureEventOutput(8, SetupInfoTemp.OutButton8, EventCmboBx8, EventOutLbl8)

        ' Call method to check EventOutGrpBx visibility
        CheckEventGroupBoxVisibility()
    End Sub
    ''' <summary>
    ''' Only the exact, case-sensitive string "Not Used" hides an output. Any other value shows the
    ''' combo box and label, including empty text or Nothing, which VB compares as an empty string.
    ''' </summary>
    Private Sub ConfigureEventOutput(eventNum As Integer, buttonStatus As String, comboBox As ComboBox, label As Label)
        ' Configure a single event output based on its button status
        If buttonStatus = "Not Used" Then
            comboBox.Visible = False
            label.Visible = False
        Else
            comboBox.Visible = True
            label.Visible = True
            ' Rewrites the same SetupInfoTemp text that ConfigureOnlineEventOutputs already
            ' assigned, chosen by eventNum through GetEventText.
            label.Text = GetEventText(eventNum)
        End If
    End Sub
    ''' <summary>
    ''' Maps 1 to 8 onto EventText1 to EventText8. Any other number yields an empty string rather
    ''' than an error.
    ''' </summary>
    Private Function GetEventText(eventNum As Integer) As String
        ' Method to retrieve the event text based on the event number
        Select Case eventNum
            Case 1 : Return SetupInfoTemp.EventText1
            Case 2 : Return SetupInfoTemp.EventText2
            Case 3 : Return SetupInfoTemp.EventText3
            Case 4 : Return SetupInfoTemp.EventText4
            Case 5 : Return SetupInfoTemp.EventText5
            Case 6 : Return SetupInfoTemp.EventText6
            Case 7 : Return SetupInfoTemp.EventText7
            Case 8 : Return SetupInfoTemp.EventText8
            Case Else : Return ""
        End Select
    End Function
    ''' <summary>
    ''' The group box is hidden only when all eight labels report not visible, so one used output
    ''' keeps the whole box on screen.
    ''' </summary>
    Private Sub CheckEventGroupBoxVisibility()
        ' Method to check if any event output label is visible
        Dim anyEventOutVisible As Boolean = EventOutLbl1.Visible Or
                                             EventOutLbl2.Visible Or
                                             EventOutLbl3.Visible Or
                                             EventOutLbl4.Visible Or
                                             EventOutLbl5.Visible Or
                                             EventOutLbl6.Visible Or
                                             EventOutLbl7.Visible Or
                                             EventOutLbl8.Visible

        ' Set the visibility of EventOutGrpBx based on the labels
        EventOutGrpBx.Visible = anyEventOutVisible
    End Sub
    ''' <summary>
    ''' At most one entry is removed per box, the one at index 2, and only when the box has three or
    ''' more entries. A box with two entries is left as is.
    ''' </summary>
    Private Sub RemoveUnchangedFromEventComboBoxes()
        Dim comboBoxes As ComboBox() = {
            EventCmboBx1, EventCmboBx2, EventCmboBx3, EventCmboBx4,
            EventCmboBx5, EventCmboBx6, EventCmboBx7, EventCmboBx8
        }

        For Each comboBox As ComboBox In comboBoxes
            If comboBox.Items.Count > 2 Then
                comboBox.Items.RemoveAt(2) ' Remove the third item
            End If

            ' Set the SelectedIndex to 0 after removing items
            comboBox.SelectedIndex = 0
        Next
    End Sub
    ''' <summary>
    ''' Unlike the event outputs, both modes fill the lists here by controller channel, not by
    ''' device settings alone.
    ''' </summary>
    Private Sub InitializeWaitConditions()
        ' Handle wait condition initialization for both offline and online modes
        If OffLineEditorFlag Then
            ConfigureOfflineWaitConditions()
        Else
            ConfigureOnlineWaitConditions()
        End If
    End Sub
    ''' <summary>
    ''' The And here does not short-circuit, and both sides are plain comparisons. Any nonzero value
    ''' below 9, negatives included, takes the F4 list; 0 takes the WELVIMEX list. A value of 9 or more
    ''' adds nothing, leaving the boxes as designed.
    ''' </summary>
    Private Sub ConfigureOfflineWaitConditions()
        ' Method to configure wait conditions for offline mode
        If SetupInfoTemp.F4ChannelNumber <> 0 And SetupInfoTemp.F4ChannelNumber < 9 Then
            AddF4WaitConditions()
        ElseIf SetupInfoTemp.F4ChannelNumber = 0 Then
            AddWELVIMEXWaitConditions()
        End If
    End Sub
    ''' <summary>
    ''' Uses the same channel split as the offline path, but the lists come from the device setup
    ''' and, for WELVIMEX, from live register reads.
    ''' </summary>
    Private Sub ConfigureOnlineWaitConditions()
        ' Configure wait conditions based on the channel number
        If SetupInfoTemp.F4ChannelNumber <> 0 And SetupInfoTemp.F4ChannelNumber < 9 Then
            ConfigureF4OnlineWaitConditions()
        ElseIf SetupInfoTemp.F4ChannelNumber = 0 Then
            ConfigureWELVIMEXOnlineWaitConditions()
        End If
    End Sub
    ''' <summary>
    ''' Boxes 1 to 3 can offer "Wait Analog" plus a digital pair, while box 4 only ever gets a
    ''' digital pair. No selection is set here, unlike the offline path.
    ''' </summary>
    Private Sub ConfigureF4OnlineWaitConditions()
        ' Configure F4 wait conditions for ComboBox1
        ConfigureF4WaitCondition(WaitCondCmboBx1, SetupInfoTemp.ZoneButton1, SetupInfoTemp.DigitalInUsed1, SetupInfoTemp.DigitalInTxBx1)

        ' Configure F4 wait conditions for ComboBox2
        ConfigureF4WaitCondition(WaitCondCmboBx2, SetupInfoTemp.ZoneButton2, SetupInfoTemp.DigitalInUsed2, SetupInfoTemp.DigitalInTxBx2)

        ' Configure F4 wait conditions for ComboBox3
        ConfigureF4WaitCondition(WaitCondCmboBx3, SetupInfoTemp.ZoneButton3, SetupInfoTemp.DigitalInUsed3, SetupInfoTemp.DigitalInTxBx3)

        ' Handle Digital Input 4 if used
        If SetupInfoTemp.DigitalInUsed4 Then
            WaitCondCmboBx4.Items.Add(SetupInfoTemp.DigitalInTxBx4 & " On")
            WaitCondCmboBx4.Items.Add(SetupInfoTemp.DigitalInTxBx4 & " Off")
        End If
    End Sub
    ''' <summary>
    ''' Entries are appended in a fixed order. For example, zoneButton "YES", digitalInUsed True and
    ''' text "Door" give "Wait Analog", "Door On", "Door Off". zoneButton must be exactly "YES";
    ''' "Yes" adds nothing.
    ''' </summary>
    Private Sub ConfigureF4WaitCondition(comboBox As ComboBox, zoneButton As String, digitalInUsed As Boolean, digitalInText As String)
        ' Helper method to configure F4 wait conditions for a given ComboBox
        If zoneButton = "YES" Then
            comboBox.Items.Add("Wait Analog")
        End If

        If digitalInUsed Then
            comboBox.Items.Add(digitalInText & " On")
            comboBox.Items.Add(digitalInText & " Off")
        End If
    End Sub
    ''' <summary>
    ''' The read must come first because the configure step uses the InputEventNStatus values that
    ''' ReadInputEventStatuses stores.
    ''' </summary>
    Private Sub ConfigureWELVIMEXOnlineWaitConditions()
        ' Handle WELVIMEX specific wait conditions via Modbus
        ReadInputEventStatuses()
        ConfigureWELVIMEXWaitConditionsFromStatus()
    End Sub
    ''' <summary>
    ''' Each status is read with a separate single-register request, one after another, and stored
    ''' for ConfigureWELVIMEXWaitConditionsFromStatus.
    ''' </summary>
    Private Sub ReadInputEventStatuses()
        ' Reads the input event statuses from the Modbus registers
        InputEvent1Status = ReadInputEventStatus(16544)
        InputEvent2Status = ReadInputEventStatus(16546)
        InputEvent3Status = ReadInputEventStatus(16548)
        InputEvent4Status = ReadInputEventStatus(16550)
    End Sub
    ''' <summary>
    ''' Queues a one-register holding-register read at the device's network address, forces one
    ''' update, then takes Register(0, 0) only if WaitFor.F4CommOK passes. A failed check returns
    ''' 0, which matches no special status, so the slot then shows with "Above" and "Below". Any
    ''' exception returns 246, so the slot is hidden.
    ''' </summary>
    Private Function ReadInputEventStatus(registerAddress As Integer) As Integer
        Dim eventStatus As Integer = 0
        Try
            ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, registerAddress, 1, MainStartup.UpdateRate1)
            ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) Then
                eventStatus = ComPort.Register(0, 0)
            End If
        Catch ex As Exception
            eventStatus = 246 ' Not configured
        End Try
        Return eventStatus
    End Function
    ''' <summary>
    ''' Slots 1 to 4 are paired in order with the four stored statuses. Each slot's combo box, value
    ''' label, value box and wait label move together.
    ''' </summary>
    Private Sub ConfigureWELVIMEXWaitConditionsFromStatus()
        ' Configure wait conditions based on the input event statuses
        ConfigureWELVIMEXInputEvent(InputEvent1Status, WaitCondCmboBx1, WaitValueLbl1, WaitValueTxBx1, WaitLbl1)
        ConfigureWELVIMEXInputEvent(InputEvent2Status, WaitCondCmboBx2, WaitValueLbl2, WaitValueTxBx2, WaitLbl2)
        ConfigureWELVIMEXInputEvent(InputEvent3Status, WaitCondCmboBx3, WaitValueLbl3, WaitValueTxBx3, WaitLbl3)
        ConfigureWELVIMEXInputEvent(InputEvent4Status, WaitCondCmboBx4, WaitValueLbl4, WaitValueTxBx4, WaitLbl4)
    End Sub
    ''' <summary>
    ''' Status 246 hides all four controls of a slot. Status 61 offers "On" and "Off". Every other
    ''' value, including 0 from a failed read, offers "Above" and "Below". Entries are appended
    ''' without clearing, so a second call duplicates them.
    ''' </summary>
    Private Sub ConfigureWELVIMEXInputEvent(eventStatus As Integer, comboBox As ComboBox, valueLabel As Label, valueTextBox As TextBox, waitLabel As Label)
        ' Helper method to configure WELVIMEX input events based on status
        If eventStatus = 246 Then ' Not configured
            comboBox.Visible = False
            valueLabel.Visible = False
            valueTextBox.Visible = False
            waitLabel.Visible = False
        Else
            If eventStatus = 61 Then
                comboBox.Items.Add("On")
                comboBox.Items.Add("Off")
            Else
                comboBox.Items.Add("Above")
                comboBox.Items.Add("Below")
            End If
            comboBox.Visible = True
            valueLabel.Visible = True
            valueTextBox.Visible = True
            waitLabel.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Boxes 1 to 3 each get "Wait Analog" plus one numbered input pair, and box 4 gets only the
    ''' fourth pair. AddWaitConditionsToComboBox selects the first entry in each.
    ''' </summary>
    Private Sub AddF4WaitConditions()
        ' Define common conditions to avoid repeating "Wait Analog"
        Dim commonConditions1 As String() = {"Wait Analog", "Digital Input 1 On", "Digital Input 1 Off"}
        Dim commonConditions2 As String() = {"Wait Analog", "Digital Input 2 On", "Digital Input 2 Off"}
        Dim commonConditions3 As String() = {"Wait Analog", "Digital Input 3 On", "Digital Input 3 Off"}
        Dim conditionsOnly As String() = {"Digital Input 4 On", "Digital Input 4 Off"}
        AddWaitConditionsToComboBox(WaitCondCmboBx1, commonConditions1)
        AddWaitConditionsToComboBox(WaitCondCmboBx2, commonConditions2)
        AddWaitConditionsToComboBox(WaitCondCmboBx3, commonConditions3)
        AddWaitConditionsToComboBox(WaitCondCmboBx4, conditionsOnly)

        ' Insert "Wait Analog" at position 0 for WaitCondCmboBx4 if the channel number is 0 or >= 9
        If SetupInfoTemp.F4ChannelNumber = 0 Or SetupInfoTemp.F4ChannelNumber >= 9 Then
            WaitCondCmboBx4.Items.Insert(0, "Wait Analog")
        End If
    End Sub
    ''' <summary>
    ''' All four boxes get the same four conditions in the same order, so each starts on "On".
    ''' </summary>
    Private Sub AddWELVIMEXWaitConditions()
        Dim welvimexConditions As String() = {"On", "Off", "Above", "Below"}
        For Each comboBox As ComboBox In {WaitCondCmboBx1, WaitCondCmboBx2, WaitCondCmboBx3, WaitCondCmboBx4}
            AddWaitConditionsToComboBox(comboBox, welvimexConditions)
        Next
    End Sub
    ''' <summary>
    ''' Items are appended after any existing ones. Index 0 can therefore be an earlier designer
    ''' entry rather than the first condition given, and a box left empty makes the selection throw.
    ''' </summary>
    Private Sub AddWaitConditionsToComboBox(comboBox As ComboBox, conditions As String())
        For Each condition As String In conditions
            comboBox.Items.Add(condition)
        Next
        comboBox.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Only the condition combo boxes change here; the matching labels and value boxes keep their
    ''' current visibility.
    ''' </summary>
    Private Sub SetWaitConditionVisibility(wait1 As Boolean, wait2 As Boolean, wait3 As Boolean, wait4 As Boolean)
        WaitCondCmboBx1.Visible = wait1
        WaitCondCmboBx2.Visible = wait2
        WaitCondCmboBx3.Visible = wait3
        WaitCondCmboBx4.Visible = wait4
    End Sub


    ''' <summary>
    ''' Offline mode lists nothing. Channel 0 loads WELVIMEX names. Nonzero values below 4, negatives
    ''' included, go to the F4 path. Values above 9 get the fixed PM list. Channels 4 to 9 fall
    ''' through with an empty list, a narrower band than the wait-condition split at 9.
    ''' </summary>
    Private Sub InitializeProfileList()
        If Not OffLineEditorFlag Then
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                LoadWELVIMEXProfiles()
            ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                LoadF4Profiles()
            ElseIf SetupInfoTemp.F4ChannelNumber > 9 Then
                LoadPMProfiles()
            End If
        End If
    End Sub
    ''' <summary>
    ''' WELVIMEXNames is called first because it fills ControlMain.ProfileNameArray, which the loop then
    ''' scans across its 40 slots, 0 to 39. Slots equal to NoString are skipped, so list positions
    ''' can differ from slot numbers. For example, names in slots 0 and 2 with slot 1 empty give two
    ''' entries, and the second is slot 2.
    ''' </summary>
    Private Sub LoadWELVIMEXProfiles()
        ' Handle loading profiles for WELVIMEX
        ReadF4Profile.WELVIMEXNames(ControlMain, ComPort, SetupInfoTemp, Me)
        For i = 0 To 39
            If ControlMain.ProfileNameArray(i) <> NoString Then
                ProfileLstBx.Items.Add(ControlMain.ProfileNameArray(i).ToString)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Communications are disabled first. PauseSerialComPort stays True only around
    ''' EnableComs.Address so that the main serial routine does not use the port during that call.
    ''' No entries are added to ProfileLstBx here.
    ''' </summary>
    Private Sub LoadF4Profiles()
        DisableComs.Address(ComPort, ControlMain, SetupInfoTemp)
        MainStartup.PauseSerialComPort = True ' Pause Main Com routine
        EnableComs.Address(ComPort, SetupInfoTemp)
        MainStartup.PauseSerialComPort = False ' Restart Communications 
    End Sub
    ''' <summary>
    ''' The four PM entries are fixed, and each begins with its profile number before the colon.
    ''' </summary>
    Private Sub LoadPMProfiles()
        ProfileLstBx.Items.Add("1:Profile 1")
        ProfileLstBx.Items.Add("2:Profile 2")
        ProfileLstBx.Items.Add("3:Profile 3")
        ProfileLstBx.Items.Add("4:Profile 4")
    End Sub
#End Region

#Region "Finalization"
    ''' <summary>
    ''' Setting SelectedIndex raises SelectedIndexChanged while IsLoaded is still False. The
    ''' explicit call afterwards runs the handler once more with IsLoaded True, and it also covers
    ''' empty lists, where no event fires at all.
    ''' </summary>
    Private Sub FinalizeInitialization()
        If ProfileLstBx.Items.Count > 0 Then ProfileLstBx.SelectedIndex = 0
        If StepLstBx.Items.Count > 0 Then StepLstBx.SelectedIndex = 0
        IsLoaded = True
        ProfileLstBx_SelectedIndexChanged(ProfileLstBx, EventArgs.Empty)
    End Sub
#End Region

#Region "JoinProfiles"

    ''' <summary>
    ''' Both settings are optional: Nothing leaves the check box and list unchanged. CBool throws if
    ''' the stored value cannot convert. Joined profiles are appended in array order without
    ''' clearing, so a repeat call duplicates them.
    ''' </summary>
    Private Sub ConfigureJoinedProfiles()
        ' Configure joined profiles
        If SetupInfoTemp.JoinProfileCkBx IsNot Nothing Then
            JoinProfileCkBx.Checked = CBool(SetupInfoTemp.JoinProfileCkBx)
        End If

        If SetupInfoTemp.JoinedProfiles IsNot Nothing Then
            For i = 0 To SetupInfoTemp.JoinedProfiles.Length - 1
                JoinProfileLstBx.Items.Add(SetupInfoTemp.JoinedProfiles(i))
            Next
        End If
    End Sub
#End Region

#Region "Configure Controls"

    ''' <summary>
    ''' Removes the ninth step type by position, so it depends on the designer order and throws if
    ''' fewer than nine entries exist.
    ''' </summary>
    Private Sub ConfigureWELVIMEXStepTypes()
        StepTypeCmboBx.Items.RemoveAt(8)
    End Sub
    ''' <summary>
    ''' Remove does nothing when "Autostart" is absent. The four wait types are appended at the end
    ''' of the list. "Week Days" goes at index 1 before today's English day name is selected.
    ''' </summary>
    Private Sub ConfigurePMStepTypes()
        StepTypeCmboBx.Items.Remove("Autostart")
        StepTypeCmboBx.Items.Add("Wait Event")
        StepTypeCmboBx.Items.Add("Wait Process")
        StepTypeCmboBx.Items.Add("Wait Both")
        StepTypeCmboBx.Items.Add("Wait Time")
        DayOfWeekCmboBx.Items.Insert(1, "Week Days")
        DayOfWeekCmboBx.SelectedItem = DateTime.Now.DayOfWeek.ToString()
    End Sub
    ''' <summary>
    ''' Index 7 is removed before index 1 because removing 1 first would shift the list. The later
    ''' RemoveAt(7) would then drop what was originally the ninth entry. At least eight entries are
    ''' needed.
    ''' </summary>
    Private Sub ConfigurePMComboBoxes()
        Dim smartSPAutostartIndex As Integer = 7
        RemoveUnchangedFromEventComboBoxes()
        StepTypeCmboBx.Items.RemoveAt(smartSPAutostartIndex)
        StepTypeCmboBx.Items.RemoveAt(1)
        ' Wait slots 1 and 2 get event pairs appended. Their later SelectedIndex = 0 therefore
        ' picks the first entry these boxes hold, which may predate these additions.
        WaitCondCmboBx1.Items.Add("Event 1 On")
        WaitCondCmboBx1.Items.Add("Event 1 Off")
        WaitCondCmboBx2.Items.Add("Event 2 On")
        WaitCondCmboBx2.Items.Add("Event 2 Off")
        WaitCondCmboBx1.SelectedIndex = 0
        WaitCondCmboBx2.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' The profile list is emptied and left unselected. Setting StepLstBx to index 0 throws if that
    ''' list has no entries.
    ''' </summary>
    Private Sub SetupPMProfiles()
        ProfileLstBx.Items.Clear()
        ProfileLstBx.SelectedIndex = -1
        StepLstBx.SelectedIndex = 0
    End Sub
#End Region

#Region "DataTable Setup"
    ''' <summary>
    ''' Each call returns a new table with only the column schema and no rows, so callers add one
    ''' row per step. Values stored must fit each column's type, or DataTable raises a conversion
    ''' error.
    ''' </summary>
    Private Function GetProfile() As DataTable Implements IProfileEditor.GetProfile
        Dim dtProfile As New DataTable
        dtProfile.Columns.Add("ProfileName", GetType(String))
        dtProfile.Columns.Add("Password", GetType(String))
        dtProfile.Columns.Add("LogData", GetType(String))
        ' Guaranteed-soak deviations are Double, while their enable flags further down are stored
        ' as strings.
        dtProfile.Columns.Add("GuarSoakDev1", GetType(Double))
        dtProfile.Columns.Add("GuarSoakDev2", GetType(Double))
        dtProfile.Columns.Add("GuarSoakDev3", GetType(Double))
        dtProfile.Columns.Add("GuarSoakDev4", GetType(Double))
        dtProfile.Columns.Add("StepType", GetType(String))
        ' The step duration is split into separate Integer hours, minutes and seconds columns, not
        ' held as one time value.
        dtProfile.Columns.Add("Hours", GetType(Integer))
        dtProfile.Columns.Add("Minutes", GetType(Integer))
        dtProfile.Columns.Add("Seconds", GetType(Integer))
        dtProfile.Columns.Add("JumpStep", GetType(Integer))
        dtProfile.Columns.Add("JumpCount", GetType(Integer))
        ' Rates and target setpoints are kept per loop, 1 to 4, as Double, matching the four
        ' control group boxes.
        dtProfile.Columns.Add("Rate1", GetType(Double))
        dtProfile.Columns.Add("Rate2", GetType(Double))
        dtProfile.Columns.Add("Rate3", GetType(Double))
        dtProfile.Columns.Add("Rate4", GetType(Double))
        dtProfile.Columns.Add("TargetSP1", GetType(Double))
        dtProfile.Columns.Add("TargetSP2", GetType(Double))
        dtProfile.Columns.Add("TargetSP3", GetType(Double))
        dtProfile.Columns.Add("TargetSP4", GetType(Double))
        ' Each of the four wait slots pairs a condition string with a Double value, in the same
        ' order as the WaitCondCmboBx1 to 4 boxes.
        dtProfile.Columns.Add("WaitCond1", GetType(String))
        dtProfile.Columns.Add("WaitValue1", GetType(Double))
        dtProfile.Columns.Add("WaitCond2", GetType(String))
        dtProfile.Columns.Add("WaitValue2", GetType(Double))
        dtProfile.Columns.Add("WaitCond3", GetType(String))
        dtProfile.Columns.Add("WaitValue3", GetType(Double))
        dtProfile.Columns.Add("WaitCond4", GetType(String))
        dtProfile.Columns.Add("WaitValue4", GetType(Double))
        dtProfile.Columns.Add("GuarSoakEnab1", GetType(String))
        dtProfile.Columns.Add("GuarSoakEnab2", GetType(String))
        dtProfile.Columns.Add("GuarSoakEnab3", GetType(String))
        dtProfile.Columns.Add("GuarSoakEnab4", GetType(String))
        dtProfile.Columns.Add("EventOut1", GetType(String))
        dtProfile.Columns.Add("EventOut2", GetType(String))
        dtProfile.Columns.Add("EventOut3", GetType(String))
        dtProfile.Columns.Add("EventOut4", GetType(String))
        dtProfile.Columns.Add("EventOut5", GetType(String))
        dtProfile.Columns.Add("EventOut6", GetType(String))
        dtProfile.Columns.Add("EventOut7", GetType(String))
        dtProfile.Columns.Add("EventOut8", GetType(String))
        dtProfile.Columns.Add("EndStep1", GetType(String))
        dtProfile.Columns.Add("EndStep2", GetType(String))
        dtProfile.Columns.Add("EndStep3", GetType(String))
        dtProfile.Columns.Add("EndStep4", GetType(String))
        ' PID set selections and end setpoints exist only for channels 1 and 2 and are Integer,
        ' unlike the Double target setpoints.
        dtProfile.Columns.Add("Ch1PIDSet", GetType(Integer))
        dtProfile.Columns.Add("Ch2PIDSet", GetType(Integer))
        dtProfile.Columns.Add("EndF4SP1", GetType(Integer))
        dtProfile.Columns.Add("EndF4SP2", GetType(Integer))
        ' soak times for End to End soak time (F4 End functionality)
        dtProfile.Columns.Add("SoakHR", GetType(Integer))
        dtProfile.Columns.Add("SoakMIN", GetType(Integer))
        dtProfile.Columns.Add("SoakSEC", GetType(Integer))
        'WaitCond And values
        dtProfile.Columns.Add("WaitAnlg1", GetType(String))
        ' Analog wait values are Integer, unlike the Double WaitValue columns, and only three
        ' analog slots exist.
        dtProfile.Columns.Add("WaitAnlgValue1", GetType(Integer))
        dtProfile.Columns.Add("WaitAnlg2", GetType(String))
        dtProfile.Columns.Add("WaitAnlgValue2", GetType(Integer))
        dtProfile.Columns.Add("WaitAnlg3", GetType(String))
        dtProfile.Columns.Add("WaitAnlgValue3", GetType(Integer))

        'Wait events
        dtProfile.Columns.Add("WaitEvent1", GetType(String))
        dtProfile.Columns.Add("WaitEvent2", GetType(String))
        dtProfile.Columns.Add("WaitEvent3", GetType(String))
        dtProfile.Columns.Add("WaitEvent4", GetType(String))
        'Autostart delay times in hours, minutes and seconds

        dtProfile.Columns.Add("AutoStart", GetType(String))
        dtProfile.Columns.Add("AutoStartHR", GetType(Integer))
        dtProfile.Columns.Add("AutoStartMIN", GetType(Integer))
        dtProfile.Columns.Add("AutoStartSEC", GetType(Integer))
        'calendar start 
        dtProfile.Columns.Add("AutoStartDAY", GetType(String))
        ' Calendar start parts, the day, month, year and day of week, are kept as strings, so no
        ' date validation happens at the table level.
        dtProfile.Columns.Add("AutoStartMONTH", GetType(String))
        dtProfile.Columns.Add("AutoStartYEAR", GetType(String))
        dtProfile.Columns.Add("AutoStartDOW", GetType(String))
        ' JumpProfile is an Integer profile number, separate from JumpStep and JumpCount, which
        ' jump within one profile.
        dtProfile.Columns.Add("JumpProfile", GetType(Integer))
        ' InstHR, InstMIN and InstSEC close the schema as a further hours, minutes and seconds
        ' triple of Integers.
        dtProfile.Columns.Add("InstHR", GetType(Integer))
        dtProfile.Columns.Add("InstMIN", GetType(Integer))
        dtProfile.Columns.Add("InstSEC", GetType(Integer))
        Return dtProfile
    End Function
#End Region
End Class
