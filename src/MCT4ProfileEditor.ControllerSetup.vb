Imports System.Runtime.CompilerServices
Imports System.Text.RegularExpressions
Imports ChartDirector.Chart
Imports MQTTnet
Imports Profile.BaseCode.ProcessOutputs
Imports Profile.DatabaseModule
Imports Profile.UILogic.HelpIcons


Partial Public Class MCT4ProfileEditor
    Inherits Form

#Region ":: Offline Mode"

    ''' <summary>
    ''' Binds this profile editor to one of up to twenty-five controllers and then shapes its
    ''' controls to that controller's setup. SetupInfoTempInit takes the number from the window
    ''' title and fills the shared fields SetupInfoTemp, ComPort, ControlMain and FileName, which
    ''' nearly every other method reads, so it has to run before them. Loop, hold-back and ramp-unit
    ''' controls follow SetupInfoTemp.MCT4Config, and event-output labels use generic names offline
    ''' or the setup's texts online. When online, input-event states are read as single Modbus
    ''' holding registers through ComPort, and OffLineEditorFlag picks between the offline and
    ''' online paths.
    ''' </summary>
    Private Sub HideOnlineOnlyControls()
        CreateProfileBtn.Visible = False
        ViewProfileBtn.Visible = False
        UpdateProfileBtn.Visible = False
    End Sub

    ''' <summary>
    ''' Reads the number in the window title and points the shared fields at the matching
    ''' controller's setup, Modbus control, main control and settings file name.
    ''' </summary>
    Private Sub SetupInfoTempInit()
        ' FIND Cross Poll Number and Temp MBAXP
        FormText = Me.Text
        ' ex: MCT4 - Mainframe System 1
        If FormText <> "" And FormText <> "0" Then
            ' Does Form Name contain a number?
            Dim SELPOLL As Integer = 0
            ' A title with no digit, or a title that is empty or exactly "0", leaves all four
            ' shared fields as they were.
            Dim shouldloop = Regex.IsMatch(FormText, "\d")
            If (shouldloop) Then
                ' All digits in the title are joined in order, so "Station 12" gives "12", and
                ' "Unit 2 Bay 5" gives "25", not 2 or 5.
                Dim result As String = Regex.Replace(FormText, "[^\d]", "")
                ' The digit string has only digits, so Parse fails only when it is too long for an
                ' Int32, and then it throws OverflowException.
                SELPOLL = (Int32.Parse(result)) ' Convert to Number
                ' Only 1 to 25 match a case, and any other number changes nothing; for example, 12
                ' selects SetupInfo12, AxMbaxp12, ControlMain12 and "SettingsWELVIMEX12.XML".
                Select Case SELPOLL
                    Case 1
                        SetupInfoTemp = MainStartup.SetupInfo1
                        ComPort = MainStartup.AxMbaxp1
                        ControlMain = MainStartup.ControlMain1
                        FileName = "SettingsWELVIMEX1.XML"
                    Case 2
                        SetupInfoTemp = MainStartup.SetupInfo2
                        ComPort = MainStartup.AxMbaxp2
                        ControlMain = MainStartup.ControlMain2
                        FileName = "SettingsWELVIMEX2.XML"
                    Case 3
                        SetupInfoTemp = MainStartup.SetupInfo3
                        ComPort = MainStartup.AxMbaxp3
                        ControlMain = MainStartup.ControlMain3
                        FileName = "SettingsWELVIMEX3.XML"
                    Case 4
                        SetupInfoTemp = MainStartup.SetupInfo4
                        ComPort = MainStartup.AxMbaxp4
                        ControlMain = MainStartup.ControlMain4
                        FileName = "SettingsWELVIMEX4.XML"
                    Case 5
                        SetupInfoTemp = MainStartup.SetupInfo5
                        ComPort = MainStartup.AxMbaxp5
                        ControlMain = MainStartup.ControlMain5
                        FileName = "SettingsWELVIMEX5.XML"
                    Case 6
                        SetupInfoTemp = MainStartup.SetupInfo6
                        ComPort = MainStartup.AxMbaxp6
                        ControlMain = MainStartup.ControlMain6
                        FileName = "SettingsWELVIMEX6.XML"
                    Case 7
                        SetupInfoTemp = MainStartup.SetupInfo7
                        ComPort = MainStartup.AxMbaxp7
                        ControlMain = MainStartup.ControlMain7
                        FileName = "SettingsWELVIMEX7.XML"
                    Case 8
                        SetupInfoTemp = MainStartup.SetupInfo8
                        ComPort = MainStartup.AxMbaxp8
                        ControlMain = MainStartup.ControlMain8
                        FileName = "SettingsWELVIMEX8.XML"
                    Case 9
                        SetupInfoTemp = MainStartup.SetupInfo9
                        ComPort = MainStartup.AxMbaxp9
                        ControlMain = MainStartup.ControlMain9
                        FileName = "SettingsWELVIMEX9.XML"
                    Case 10
                        SetupInfoTemp = MainStartup.SetupInfo10
                        ComPort = MainStartup.AxMbaxp10
                        ControlMain = MainStartup.ControlMain10
                        FileName = "SettingsWELVIMEX10.XML"
                    Case 11
                        SetupInfoTemp = MainStartup.SetupInfo11
                        ComPort = MainStartup.AxMbaxp11
                        ControlMain = MainStartup.ControlMain11
                        FileName = "SettingsWELVIMEX11.XML"
                    Case 12
                        SetupInfoTemp = MainStartup.SetupInfo12
                        ComPort = MainStartup.AxMbaxp12
                        ControlMain = MainStartup.ControlMain12
                        FileName = "SettingsWELVIMEX12.XML"
                    Case 13
                        SetupInfoTemp = MainStartup.SetupInfo13
                        ComPort = MainStartup.AxMbaxp13
                        ControlMain = MainStartup.ControlMain13
                        FileName = "SettingsWELVIMEX13.XML"
                    Case 14
                        SetupInfoTemp = MainStartup.SetupInfo14
                        ComPort = MainStartup.AxMbaxp14
                        ControlMain = MainStartup.ControlMain14
                        FileName = "SettingsWELVIMEX14.XML"
                    Case 15
                        SetupInfoTemp = MainStartup.SetupInfo15
                        ComPort = MainStartup.AxMbaxp15
                        ControlMain = MainStartup.ControlMain15
                        FileName = "SettingsWELVIMEX15.XML"
                    Case 16
                        SetupInfoTemp = MainStartup.SetupInfo16
                        ComPort = MainStartup.AxMbaxp16
                        ControlMain = MainStartup.ControlMain16
                        FileName = "SettingsWELVIMEX16.XML"
                    Case 17
                        SetupInfoTemp = MainStartup.SetupInfo17
                        ComPort = MainStartup.AxMbaxp17
                        ControlMain = MainStartup.ControlMain17
                        FileName = "SettingsWELVIMEX17.XML"
                    Case 18
                        SetupInfoTemp = MainStartup.SetupInfo18
                        ComPort = MainStartup.AxMbaxp18
                        ControlMain = MainStartup.ControlMain18
                        FileName = "SettingsWELVIMEX18.XML"
                    Case 19
                        SetupInfoTemp = MainStartup.SetupInfo19
                        ComPort = MainStartup.AxMbaxp19
                        ControlMain = MainStartup.ControlMain19
                        FileName = "SettingsWELVIMEX19.XML"
                    Case 20
                        SetupInfoTemp = MainStartup.SetupInfo20
                        ComPort = MainStartup.AxMbaxp20
                        ControlMain = MainStartup.ControlMain20
                        FileName = "SettingsWELVIMEX20.XML"
                    Case 21
                        SetupInfoTemp = MainStartup.SetupInfo21
                        ComPort = MainStartup.AxMbaxp21
                        ControlMain = MainStartup.ControlMain21
                        FileName = "SettingsWELVIMEX21.XML"
                    Case 22
                        SetupInfoTemp = MainStartup.SetupInfo22
                        ComPort = MainStartup.AxMbaxp22
                        ControlMain = MainStartup.ControlMain22
                        FileName = "SettingsWELVIMEX22.XML"
                    Case 23
                        SetupInfoTemp = MainStartup.SetupInfo23
                        ComPort = MainStartup.AxMbaxp23
                        ControlMain = MainStartup.ControlMain23
                        FileName = "SettingsWELVIMEX23.XML"
                    Case 24
                        SetupInfoTemp = MainStartup.SetupInfo24
                        ComPort = MainStartup.AxMbaxp24
                        ControlMain = MainStartup.ControlMain24
                        FileName = "SettingsWELVIMEX24.XML"
                    Case 25
                        SetupInfoTemp = MainStartup.SetupInfo25
                        ComPort = MainStartup.AxMbaxp25
                        ControlMain = MainStartup.ControlMain25
                        FileName = "SettingsWELVIMEX25.XML"
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets the step time and both setpoint boxes to zero, then resets panel visibility and the
    ''' event combo selections.
    ''' </summary>
    Private Sub InitializeDefaultValues()
        ' Initialize timer to zero
        HourTxBx.Text = "0"
        MinTxBx.Text = "0"
        SecTxBx.Text = "0"
        ' ControlMain comes from SetupInfoTempInit, so that must have matched a controller first,
        ' or this line works on whatever ControlMain held before.
        ControlMain.TimeLbl.Visible = True
        ControlMain.TimeLbl.Text = "HH:MM"

        SP1TxBx.Text = "0"
        SP2TxBx.Text = "0"

        ' InitializeUIState hides ControlGrpBx1 and ControlGrpBx2, so if it ran after
        ' HideWELVIMEXSpecificControls it would undo the loop visibility chosen there.
        InitializeUIState()
        InitializeComboBoxDefaults()
    End Sub

    ''' <summary>
    ''' Hides every editing panel so that only later configuration steps show the ones the
    ''' controller uses, and shows the update button only when the editor is online.
    ''' </summary>
    Private Sub InitializeUIState()
        ProfileProgressBar1.Visible = False
        JumpGrpBx.Visible = False
        TimeGrpBx.Visible = False
        ControlGrpBx1.Visible = False
        ControlGrpBx2.Visible = False
        EventOutGrpBx.Visible = False
        FileLbl.Visible = False

        If Not OffLineEditorFlag Then
            UpdateProfileBtn.Visible = True
        End If

        ' The check stops an empty step list from throwing when index 0 is selected.
        If StepLstBx.Items.Count > 0 Then
            StepLstBx.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Selects the first entry in event combos 1 to 6; combos 7 to 9 are not touched here.
    ''' </summary>
    Private Sub InitializeComboBoxDefaults()
        SetComboBoxDefault(EventCmboBx1, 0)
        SetComboBoxDefault(EventCmboBx2, 0)
        SetComboBoxDefault(EventCmboBx3, 0)
        SetComboBoxDefault(EventCmboBx4, 0)
        SetComboBoxDefault(EventCmboBx5, 0)
        SetComboBoxDefault(EventCmboBx6, 0)
    End Sub

    Private Sub SetComboBoxDefault(comboBox As ComboBox, index As Integer)
        ' The count check lets boxes with too few entries keep their selection instead of throwing
        ' ArgumentOutOfRangeException.
        If comboBox.Items.Count > index Then comboBox.SelectedIndex = index
    End Sub

    Private Sub InitializeControllerSpecificSettings()
        ConfigureF4Controller()
    End Sub

    ''' <summary>
    ''' Sets the update button caption, shows the jump count, lays out the loop panels, and trims
    ''' the event combos for this controller type.
    ''' </summary>
    Private Sub ConfigureF4Controller()

        ' vbCrLf splits the caption so the button shows two lines.
        UpdateProfileBtn.Text = "Update Profile" & vbCrLf & "MCT4 Controller"
        ShowF4SpecificControls()
        HideWELVIMEXSpecificControls()
        ConfigureF4ComboBoxes()
        ' MaxLength limits only what the user types; text set from code is not cut to 10
        ' characters.
        ProfileNameTxBx.MaxLength = 10
    End Sub

    Private Sub SetWaitAndEndLabels()

    End Sub

    Private Sub ShowF4SpecificControls()
        JumpCountLbl.Visible = True
    End Sub

    ''' <summary>
    ''' Hides StatusLabel and then shows one, two or three control loops with their hold-back and
    ''' final-setpoint panels according to MCT4Config.
    ''' </summary>
    Private Sub HideWELVIMEXSpecificControls()
        StatusLabel.Visible = False

        ' Values outside 0 to 4 match no case, so the loop panels keep their visibility and the
        ' ramp-unit list is left as it is.
        Select Case SetupInfoTemp.MCT4Config
            ' Configuration 0 is the only one that adds the two ramp units, and each call appends
            ' another pair, so this method is meant to run once per form.
            Case 0
                ControlGrpBx1.Visible = True
                ControlGrpBx2.Visible = False
                ' Allow Single Pressure Complementary Loop Configuration
                HoldbackGrpBx2.Visible = False
                FinalSPGrpBx2.Visible = False
                ControlGrpBx3.Visible = False
                FinalSPGrpBx3.Visible = False
                HoldbackGrpBx3.Visible = False
                HoldBackLbl3.Visible = False
                HoldBackLimTxBx3.Visible = False
                HoldbackLimLbl3.Visible = False
                ' Entries are appended after any that are already in RampUnitCmBx.
                RampUnitCmBx.Items.Add("Units/MIN")
                RampUnitCmBx.Items.Add("Units/HR")
            ' Configuration 1 shows the same single loop as 0 but without the two ramp units;
            ' Items.Remove does nothing when the entry is not there.
            Case 1
                ControlGrpBx1.Visible = True
                ControlGrpBx2.Visible = False
                ' Allow Single Pressure Complementary Loop Configuration
                HoldbackGrpBx2.Visible = False
                FinalSPGrpBx2.Visible = False
                ControlGrpBx3.Visible = False
                FinalSPGrpBx3.Visible = False
                HoldbackGrpBx3.Visible = False
                HoldBackLbl3.Visible = False
                HoldBackLimTxBx3.Visible = False
                HoldbackLimLbl3.Visible = False
                RampUnitCmBx.Items.Remove("Units/MIN")
                RampUnitCmBx.Items.Remove("Units/HR")
            ' Configurations 2 and 3 set the same layout, with loops 1 and 2 and the hold-back and
            ' final-setpoint panels for loop 2.
            Case 2
                ControlGrpBx1.Visible = True
                ControlGrpBx2.Visible = True
                HoldbackGrpBx2.Visible = True
                FinalSPGrpBx2.Visible = True
                ControlGrpBx3.Visible = False
                FinalSPGrpBx3.Visible = False
                HoldbackGrpBx3.Visible = False
                HoldBackLbl3.Visible = False
                HoldBackLimTxBx3.Visible = False
                HoldbackLimLbl3.Visible = False
                RampUnitCmBx.Items.Remove("Units/MIN")
                RampUnitCmBx.Items.Remove("Units/HR")
            Case 3
                ControlGrpBx1.Visible = True
                ControlGrpBx2.Visible = True
                HoldbackGrpBx2.Visible = True
                FinalSPGrpBx2.Visible = True
                ControlGrpBx3.Visible = False
                FinalSPGrpBx3.Visible = False
                HoldbackGrpBx3.Visible = False
                HoldBackLbl3.Visible = False
                HoldBackLimTxBx3.Visible = False
                HoldbackLimLbl3.Visible = False
                RampUnitCmBx.Items.Remove("Units/MIN")
                RampUnitCmBx.Items.Remove("Units/HR")
            ' Configuration 4 is the only one that shows loop 3 with its hold-back limit box and
            ' labels.
            Case 4
                ControlGrpBx1.Visible = True
                ControlGrpBx2.Visible = True
                HoldbackGrpBx2.Visible = True
                FinalSPGrpBx2.Visible = True
                ControlGrpBx3.Visible = True
                FinalSPGrpBx3.Visible = True
                HoldbackGrpBx3.Visible = True
                HoldBackLbl3.Visible = True
                HoldBackLimTxBx3.Visible = True
                HoldbackLimLbl3.Visible = True
                RampUnitCmBx.Items.Remove("Units/MIN")
                RampUnitCmBx.Items.Remove("Units/HR")
        End Select

    End Sub

    ''' <summary>
    ''' Only event combos 1 to 6 are trimmed.
    ''' </summary>
    Private Sub ConfigureF4ComboBoxes()
        RemoveUnchangedFromEventComboBoxes()
    End Sub

    ''' <summary>
    ''' Retitles each loop panel whose cascade is in use: with a single setpoint it uses the setup's
    ''' inner name, for example "Temp" gives "Temp Control Loop", and otherwise the PV title plus "
    ''' Cascade Loop". Loops whose cascade is not in use keep their titles.
    ''' </summary>
    Private Sub ConfigureCascadeControlLabels()
        If ControlMain.Cascade1Used Then
            If ControlMain.SingleSP1 Then
                ControlGrpBx1.Text = SetupInfoTemp.CASInnerName1 & " Control Loop"
            Else
                ControlGrpBx1.Text = ControlMain.PV1Title & " Cascade Loop"
            End If
        End If

        If ControlMain.Cascade2Used Then
            If ControlMain.SingleSP2 Then
                ControlGrpBx2.Text = SetupInfoTemp.CASInnerName2 & " Control Loop"
            Else
                ControlGrpBx2.Text = ControlMain.PV2Title & " Cascade Loop"
            End If
        End If
    End Sub

    Private Sub HidePMUnusedControls()
    End Sub

    Private Sub ShowPMSpecificControls()
        CreateProfileBtn.Visible = True
    End Sub

    ''' <summary>
    ''' Offline there is no controller setup to read, so the labels get fixed numbered names; online
    ''' they get the controller's event texts and visibility.
    ''' </summary>
    Private Sub InitializeEventOutputs()

        If OffLineEditorFlag Then
            ConfigureOfflineEventOutputs()
        Else
            ConfigureOnlineEventOutputs()
        End If
    End Sub

    ''' <summary>
    ''' All nine labels get generic names, and their visibility and EventOutGrpBx are left
    ''' unchanged.
    ''' </summary>
    Private Sub ConfigureOfflineEventOutputs()
        EventOutLbl1.Text = "Event Output 1"
        EventOutLbl2.Text = "Event Output 2"
        EventOutLbl3.Text = "Event Output 3"
        EventOutLbl4.Text = "Event Output 4"
        EventOutLbl5.Text = "Event Output 5"
        EventOutLbl6.Text = "Event Output 6"
        EventOutLbl7.Text = "Event Output 7"
        EventOutLbl8.Text = "Event Output 8"
        EventOutLbl9.Text = "Event Output 9"
    End Sub

    ''' <summary>
    ''' Copies the nine event texts into the labels, so outputs marked "Not Used" still carry their
    ''' setup text while they are hidden.
    ''' </summary>
    Private Sub ConfigureOnlineEventOutputs()
        EventOutLbl1.Text = SetupInfoTemp.EventText1
        EventOutLbl2.Text = SetupInfoTemp.EventText2
        EventOutLbl3.Text = SetupInfoTemp.EventText3
        EventOutLbl4.Text = SetupInfoTemp.EventText4
        EventOutLbl5.Text = SetupInfoTemp.EventText5
        EventOutLbl6.Text = SetupInfoTemp.EventText6
        EventOutLbl7.Text = SetupInfoTemp.EventText7
        EventOutLbl8.Text = SetupInfoTemp.EventText8
        EventOutLbl9.Text = SetupInfoTemp.EventText9

        ' Visibility is set after the texts, so every visible label ends up showing its setup
        ' text.
        ConfigureEventOutputVisibility()
    End Sub

    ''' <summary>
    ''' Applies each output's OutButton setting to its combo and label, then shows the group box
    ''' only if any label is left visible.
    ''' </summary>
    Private Sub ConfigureEventOutputVisibility()
        ConfigureEventOutput(1, SetupInfoTemp.OutButton1, EventCmboBx1, EventOutLbl1)
        ConfigureEventOutput(2, SetupInfoTemp.OutButton2, EventCmboBx2, EventOutLbl2)
        ConfigureEventOutput(3, SetupInfoTemp.OutButton3, EventCmboBx3, EventOutLbl3)
        ConfigureEventOutput(4, SetupInfoTemp.OutButton4, EventCmboBx4, EventOutLbl4)
        ConfigureEventOutput(5, SetupInfoTemp.OutButton5, EventCmboBx5, EventOutLbl5)
        ConfigureEventOutput(6, SetupInfoTemp.OutButton6, EventCmboBx6, EventOutLbl6)
        ConfigureEventOutput(7, SetupInfoTemp.OutButton7, EventCmboBx7, EventOutLbl7)
        ConfigureEventOutput(8, SetupInfoTemp.OutButton8, EventCmboBx8, EventOutLbl8)
        ConfigureEventOutput(9, SetupInfoTemp.OutButton9, EventCmboBx9, EventOutLbl9)

        CheckEventGroupBoxVisibility()
    End Sub

    ''' <summary>
    ''' A status of exactly "Not Used" hides both controls; any other value, including an empty
    ''' string, shows them with the event's text.
    ''' </summary>
    Private Sub ConfigureEventOutput(eventNum As Integer, buttonStatus As String, comboBox As ComboBox, label As Label)
        If buttonStatus = "Not Used" Then
            comboBox.Visible = False
            label.Visible = False
        Else
            comboBox.Visible = True
            label.Visible = True
            label.Text = GetEventText(eventNum)
        End If
    End Sub

    ''' <summary>
    ''' Maps an output number from 1 to 9 to its setup text, and any other number gives an empty
    ''' string.
    ''' </summary>
    Private Function GetEventText(eventNum As Integer) As String
        Select Case eventNum
            Case 1 : Return SetupInfoTemp.EventText1
            Case 2 : Return SetupInfoTemp.EventText2
            Case 3 : Return SetupInfoTemp.EventText3
            Case 4 : Return SetupInfoTemp.EventText4
            Case 5 : Return SetupInfoTemp.EventText5
            Case 6 : Return SetupInfoTemp.EventText6
            Case 7 : Return SetupInfoTemp.EventText7
            Case 8 : Return SetupInfoTemp.EventText8
            Case 9 : Return SetupInfoTemp.EventText9
            Case Else : Return ""
        End Select
    End Function

    Private Sub CheckEventGroupBoxVisibility()
        ' Or evaluates all nine terms, so the group is visible when at least one label is.
        Dim isVisible = EventOutLbl1.Visible Or EventOutLbl2.Visible Or EventOutLbl3.Visible Or EventOutLbl4.Visible Or EventOutLbl5.Visible Or EventOutLbl6.Visible Or EventOutLbl7.Visible Or EventOutLbl8.Visible Or EventOutLbl9.Visible
        EventOutGrpBx.Visible = isVisible
    End Sub

    ''' <summary>
    ''' Removes the entry at index 2 from event combos 1 to 6 and selects the first entry.
    ''' </summary>
    Private Sub RemoveUnchangedFromEventComboBoxes()
        Dim eventComboBoxes = {EventCmboBx1, EventCmboBx2, EventCmboBx3, EventCmboBx4, EventCmboBx5, EventCmboBx6}

        For Each comboBox In eventComboBoxes
            ' Only the third entry goes, so a box with four entries keeps its fourth, which moves
            ' to index 2.
            If comboBox.Items.Count > 2 Then comboBox.Items.RemoveAt(2)
            ' This has no guard, so an event combo with no entries makes this assignment throw.
            comboBox.SelectedIndex = 0
        Next
    End Sub

    ''' <summary>
    ''' Offline has no serial link to read from, so only the online branch can query the controller.
    ''' </summary>
    Private Sub InitializeWaitConditions()

        If OffLineEditorFlag Then
            ConfigureOfflineWaitConditions()
        Else
            ConfigureOnlineWaitConditions()
        End If
    End Sub

    Private Sub ConfigureOfflineWaitConditions()
        If SetupInfoTemp.F4ChannelNumber <> 0 And SetupInfoTemp.F4ChannelNumber < 9 Then
        ElseIf SetupInfoTemp.F4ChannelNumber = 0 Then
        End If
    End Sub

    Private Sub ConfigureOnlineWaitConditions()
        ' Only channel number 0 reads the input events; channels 1 to 8 and negative numbers take
        ' no action.
        If SetupInfoTemp.F4ChannelNumber <> 0 And SetupInfoTemp.F4ChannelNumber < 9 Then
        ElseIf SetupInfoTemp.F4ChannelNumber = 0 Then
            ConfigureWELVIMEXOnlineWaitConditions()
        End If
    End Sub

    ''' <summary>
    ''' Adds wait choices to a combo: "YES" adds "Wait Analog", and a used digital input named
    ''' "Door" adds "Door On" and "Door Off". Nothing is cleared first, so repeated calls add
    ''' duplicates.
    ''' </summary>
    Private Sub ConfigureF4WaitCondition(comboBox As ComboBox, zoneButton As String, digitalInUsed As Boolean, digitalInText As String)
        If zoneButton = "YES" Then comboBox.Items.Add("Wait Analog")
        If digitalInUsed Then
            comboBox.Items.Add(digitalInText & " On")
            comboBox.Items.Add(digitalInText & " Off")
        End If
    End Sub

    Private Sub ConfigureWELVIMEXOnlineWaitConditions()
        ReadInputEventStatuses()
    End Sub

    ''' <summary>
    ''' Reads four input-event statuses from registers spaced two apart into the shared InputEvent
    ''' fields.
    ''' </summary>
    Private Sub ReadInputEventStatuses()
        InputEvent1Status = ReadInputEventStatus(16544)
        InputEvent2Status = ReadInputEventStatus(16546)
        InputEvent3Status = ReadInputEventStatus(16548)
        InputEvent4Status = ReadInputEventStatus(16550)
    End Sub

    ''' <summary>
    ''' Reads one holding register over ComPort and returns its value, or 0 when the link reports
    ''' failure or any exception is raised, so a failed read looks the same as a register that holds
    ''' 0.
    ''' </summary>
    ' The request slot the read above uses.
    Private Const MbaxProcessIDCode As Integer = 0
    Private Function ReadInputEventStatus(registerAddress As Integer) As Integer
        Try
            ' Queues a one-register read in request slot 0 for the controller at
            ' SetupInfoTemp.NetworkAddr.
            ComPort.ReadHoldingRegisters(MbaxProcessIDCode, SetupInfoTemp.NetworkAddr, registerAddress, 1, MainStartup.UpdateRate1)
            ' UpdateOnce sends the queued request once instead of polling it again and again.
            ComPort.UpdateOnce(MbaxProcessIDCode)
            ' The value is read only after WaitFor.F4CommOK accepts the exchange, and it is taken
            ' from the first register of the request slot named by MbaxProcessIDCode.
            If WaitFor.F4CommOK(ComPort) Then Return ComPort.Register(MbaxProcessIDCode, 0)
        Catch ex As Exception
            ' handle exception silently
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Sets one input event's wait controls from its status: 246 hides the combo, the value box and
    ''' both labels, 61 offers "On" and "Off", and every other status offers "Above" and "Below".
    ''' Entries are appended and not cleared.
    ''' </summary>
    Private Sub ConfigureWELVIMEXInputEvent(eventStatus As Integer, comboBox As ComboBox, valueLabel As Label, valueTextBox As TextBox, waitLabel As Label)
        Select Case eventStatus
            Case 246
                comboBox.Visible = False
                valueLabel.Visible = False
                valueTextBox.Visible = False
                waitLabel.Visible = False
            Case 61
                comboBox.Items.Add("On")
                comboBox.Items.Add("Off")
                comboBox.Visible = True
                valueLabel.Visible = True
                valueTextBox.Visible = True
                waitLabel.Visible = True
            Case Else
                comboBox.Items.Add("Above")
                comboBox.Items.Add("Below")
                comboBox.Visible = True
                valueLabel.Visible = True
                valueTextBox.Visible = True
                waitLabel.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Appends the given conditions and selects the first entry; an empty array on an empty box
    ''' makes the selection throw.
    ''' </summary>
    Private Sub AddWaitConditionsToComboBox(comboBox As ComboBox, conditions As String())
        For Each condition In conditions
            comboBox.Items.Add(condition)
        Next
        comboBox.SelectedIndex = 0
    End Sub

    Private Sub InitializeProfileList()

        If OffLineEditorFlag Then
        End If

    End Sub

    ''' <summary>
    ''' Selects the first step when there is one and then marks the form as loaded.
    ''' </summary>
    Private Sub FinalizeInitialization()
        If StepLstBx.Items.Count > 0 Then
            StepLstBx.SelectedIndex = 0
        End If

        ' The flag is set after the selection, so any handler triggered by that selection still
        ' sees IsLoaded unset by this method.
        IsLoaded = True
    End Sub

#End Region

#Region ":: Online Mode "
    ''' <summary>
    ''' Applies the same trim to event combos 1 to 6 as ConfigureF4ComboBoxes.
    ''' </summary>
    Private Sub ConfigurePMComboBoxes()
        RemoveUnchangedFromEventComboBoxes()
    End Sub

    Private Sub SetupPMProfiles()
        ' Unlike InitializeUIState and FinalizeInitialization, this has no count check, so it
        ' throws ArgumentOutOfRangeException when StepLstBx is empty.
        StepLstBx.SelectedIndex = 0
    End Sub

#End Region

End Class
