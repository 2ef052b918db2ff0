#Region "Imports"

Imports System.IO.Ports
Imports System.Math
Imports System.Diagnostics
Imports Profile.Utility.WaitFor
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Text
Imports ChartDirector
Imports PdfSharpCore.Drawing
Imports PdfSharpCore.Pdf

Imports Profile.FTP
Imports Profile.FileIO
Imports Profile.Devices.Helper
Imports Profile.Devices.Helper.WaitFor
Imports Profile.DownloadDataTable

#End Region ' Imports

Partial Public Class ProfileEditor
    Inherits Form
    Implements IProfileEditor

#Region "Events"
#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Toggles between two states keyed on the button caption. With the create caption it resets
    ''' the editor to a blank one-step profile held in TempProfile. With any other caption it only
    ''' restores the create caption, re-enables the update button and hides the send and PM
    ''' controls. Any exception is swallowed by the empty Catch.
    ''' </summary>
    Private Sub CreateProfileBtn_Click(sender As Object, e As EventArgs) Handles CreateProfileBtn.Click
#Enable Warning IDE1006 ' Naming Styles

        ' The handler does nothing while IsLoaded is false, so events raised before the form is
        ' marked loaded leave the editor untouched.
        If IsLoaded Then
            Try
                ' Called before any editor work, with this form and its related forms and
                ' settings; the same call opens every handler in this class.
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, _
                    Alarm22, FileName, Me.Tune, Me.DataLogSetup, Me.Limit, _
                    Me.ViewData, Me.SetupEdit, Me.F4SetupEdit, Me.SoftAlarms, Me, Me.SetupGraph, _
                    Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)

                ' The caption is compared as an exact string, so changing the button's text
                ' elsewhere changes which branch runs.
                If CreateProfileBtn.Text = "Create New Profile" Then
                    ' The PM profile selector is shown only for channel numbers of 10 and above;
                    ' the same threshold is tested again further down and in the else branch.
                    If SetupInfoTemp.F4ChannelNumber > 9 Then
                        PMLlb.Visible = True
                        PMProfCmBx.Visible = True
                    Else
                        PMLlb.Visible = False
                        PMProfCmBx.Visible = False
                    End If
                    ProfileNumberLbl.Text = ""
                    UpdateProfileBtn.Enabled = False
                    ' Sending to the controller is offered only outside offline editing; offline,
                    ' the new profile stays local to the editor.
                    If OffLineEditorFlag = False Then
                        SendF4Btn.Visible = True
                        UpdateProfileBtn.Enabled = False
                    Else
                        SendF4Btn.Visible = False
                    End If

                    ' Clearing and adding one placeholder leaves the step list with exactly one
                    ' item at index 0, and the TextChanged handlers use the selected index of this
                    ' list as the row index into TempProfile.
                    StepLstBx.Items.Clear()

                    StepLstBx.Items.Add("Select Step Type")


                    StepLstBx.SelectedIndex = 0

                    ' TempProfile is emptied and given a single blank row so that row 0 exists for
                    ' the step selected above; the jump and PID handlers write to
                    ' TempProfile.Rows(StepNumber) and need that row to be there.
                    TempProfile.Clear()
                    Dim tdr As DataRow = TempProfile.NewRow
                    TempProfile.Rows.Add(tdr)

                    ' Every step-type editor is hidden until a step type is chosen for the new
                    ' step.
                    JumpGrpBx.Visible = False

                    EndGrpBx.Visible = False

                    TimeGrpBx.Visible = False

                    ControlGrpBx1.Visible = False

                    ControlGrpBx2.Visible = False

                    ControlGrpBx3.Visible = False

                    ControlGrpBx4.Visible = False

                    EventOutGrpBx.Visible = False

                    RampRatelbl1.Visible = False
                    RampRate1TxBx.Visible = False

                    WaitForGrpBx.Visible = False

                    ' The table name and the name box start with the same default text, so the two
                    ' agree until the user renames the profile.
                    TempProfile.TableName = "NewProfile"
                    ProfileNameTxBx.Text = "NewProfile"

                    ' Numeric values are assigned to Text and converted implicitly, so every box
                    ' shows "0" rather than staying empty.
                    HourTxBx.Text = 0
                    MinTxBx.Text = 0
                    SecTxBx.Text = 0
                    RampRate1TxBx.Text = 0
                    RampRate2TxBx.Text = 0
                    RampRate3TxBx.Text = 0
                    RampRate4TxBx.Text = 0

                    SP1TxBx.Text = 0
                    SP2TxBx.Text = 0
                    SP3TxBx.Text = 0
                    SP4TxBx.Text = 0

                    'this one is to remove the ramp profile step which is only added once used with the tune button
                    If StepTypeCmboBx.Items.Count = 8 Then
                        ' Index 7 is the last entry only when the count is exactly eight, as
                        ' tested above; a list of any other length is left as it is.
                        StepTypeCmboBx.Items.RemoveAt(7)
                    End If

                    ' Clearing the profile selection detaches the editor from any stored profile
                    ' while the new one is built.
                    ProfileLstBx.SelectedIndex = -1

                    ' For channel numbers above 9 the PM selector is shown again and reset to its
                    ' first entry, so a new profile starts from that default.
                    If SetupInfoTemp.F4ChannelNumber > 9 Then
                        PMProfCmBx.Visible = True
                        PMLlb.Visible = True
                        PMProfCmBx.SelectedIndex = 0
                    End If

                Else
                    ' Any caption other than the create text lands here; the update button is
                    ' re-enabled and the caption restored, so the next click resets the editor
                    ' again.
                    UpdateProfileBtn.Enabled = True
                    CreateProfileBtn.Text = "Create New Profile"
                    SendF4Btn.Visible = False

                    If SetupInfoTemp.F4ChannelNumber > 9 Then
                        PMProfCmBx.Visible = False
                        PMLlb.Visible = False
                    End If
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub


    ''' <summary>
    ''' Deletes the selected profile after a Yes answer, using one of three register schemes chosen
    ''' by SetupInfoTemp.F4ChannelNumber: 0, 1 to 3, or 4 and above. Each Modbus exchange is
    ''' prepared with a Read or Preset call, given its value through Register(0, n), sent by
    ''' UpdateOnce(0) and then checked with F4CommOK. Any exception ends the handler silently.
    ''' </summary>
    Private Sub DeleteProfileBtn_Click(sender As Object, e As EventArgs) Handles DeleteProfileBtn.Click
        If IsLoaded Then
            Try
                ' Starts False and becomes True only once a profile is selected; every failed
                ' exchange below sets it back to False.
                Dim ResultOK As Boolean
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, _
                    Alarm22, FileName, Me.Tune, Me.DataLogSetup, Me.Limit, _
                    Me.ViewData, Me.SetupEdit, Me.F4SetupEdit, Me.SoftAlarms, Me, Me.SetupGraph, _
                    Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)

                ' Answering No skips all controller traffic and only shows a cancel message.
                If MessageBox.Show("Are you sure you want to delete the selected Profile? All steps will be erased!", "Profile Delete?", MessageBoxButtons.YesNo) = DialogResult.Yes Then

                    ' A Short defaults to 0, so if the read below fails, 0 is the value written
                    ' back.
                    Dim result As Short
                    ' Nothing is logged or sent unless a profile is selected; otherwise the user
                    ' is asked to pick one.
                    If ProfileLstBx.SelectedIndex <> -1 Then

                        ' The audit entry is written before any register traffic, so it is
                        ' recorded even when later controller writes fail.
                        AddAudit.Controller(ControlMain, "", "", "Delete Profile: " & ProfileLstBx.SelectedItem.ToString, SetupInfoTemp, DataLogSettingsTemp)
                        ' Nothing in this handler resets DeleteProfileFlag, so it stays set after
                        ' the handler ends.
                        DeleteProfileFlag = True

                        Dim addr As Integer
                        ResultOK = True
                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                            ' Each profile takes two register addresses in this block; for example
                            ' the fourth profile, index 3, is read at 48002 + 6 = 48008.
                            addr = 48002 + (ProfileLstBx.SelectedIndex * 2)
                            ' Queues a one-register read at the device's network address;
                            ' UpdateOnce performs it and F4CommOK reports whether it succeeded.
                            ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, addr, 1, MainStartup.UpdateRate1)
                            ComPort.UpdateOnce(0)
                            ' The register value is taken only when the exchange succeeded;
                            ' otherwise result keeps its default.
                            If F4CommOK(ComPort) = True Then
                                result = ComPort.Register(0, 0) 'this is the profile runstop, we want to read that back so we can start and stop it again when we write the profile steps, since the controller does not like to have the register written to while it is not stopped which is what happens when you write a profile as part of the download process
                            End If
                            ' The value read back is written to 18888, first at the configured
                            ' network address and then at address 1, and the command below then
                            ' goes to 18890 at address 1; each failed write clears ResultOK.
                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 18888, MainStartup.UpdateRate1)
                            ComPort.Register(0, 0) = result
                            ComPort.UpdateOnce(0)
                            If F4CommOK(ComPort) <> True Then
                                ResultOK = False
                            End If
                            ComPort.PresetSingleRegister(0, 1, 18888, MainStartup.UpdateRate1)
                            ComPort.Register(0, 0) = result
                            ComPort.UpdateOnce(0)
                            If F4CommOK(ComPort) <> True Then
                                ResultOK = False
                            End If
                            ComPort.PresetSingleRegister(0, 1, 18890, MainStartup.UpdateRate1)
                            ComPort.Register(0, 0) = &H6EC 'run cmd
                            ComPort.UpdateOnce(0)
                            If F4CommOK(ComPort) <> True Then
                                ResultOK = False
                            End If
                            If ResultOK = True Then
                            ' The name slot at this index is blanked rather than removed, so later
                            ' slots in ProfileNameArray keep their indexes.
                            ControlMain.ProfileNameArray(ProfileLstBx.SelectedIndex) = ""

                            ' The main form's combo box is changed first because removing the item
                            ' from ProfileLstBx changes its SelectedIndex; both removals use the
                            ' same index, so the two lists drop the same position.
                            If ProfileLstBx.Items.Count <> 0 Then
                                ControlMain.ProfileCmBx.Items.RemoveAt(ProfileLstBx.SelectedIndex)
                                ProfileLstBx.Items.RemoveAt(ProfileLstBx.SelectedIndex)

                                ' With profiles left, the first one is selected. With none left,
                                ' the step list goes back to its placeholder and sending is
                                ' hidden.
                                If Not ProfileLstBx.Items.Count = 0 Then
                                    ProfileLstBx.SelectedIndex = 0
                                Else
                                    StepLstBx.Items.Clear()
                                    StepLstBx.Items.Add("Select Step Type")
                                    StepLstBx.SelectedIndex = 0
                                    SendF4Btn.Visible = False


                                End If
                                ProfileLstBx.Refresh()
                            Else
                                StepLstBx.Items.Clear()
                                StepLstBx.Items.Add("Select Step Type")
                                StepLstBx.SelectedIndex = 0
                                SendF4Btn.Visible = False

                            End If
                            MessageBox.Show("Profile has been deleted!")
                            Else
                                MessageBox.Show("Unable to Delete Profile!")
                            End If

                        Else

                            'dl series update
                            If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                ' Channel numbers 1 to 3 take this branch: register 4000 receives
                                ' the one-based profile number, e.g. index 2 sends 3, and register
                                ' 4002 then receives the action code.
                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4000, MainStartup.UpdateRate1)
                                ComPort.Register(0, 0) = ProfileLstBx.SelectedIndex + 1
                                ComPort.UpdateOnce(0)
                                If F4CommOK(ComPort) <> True Then
                                    ResultOK = False
                                End If
                                'need to write zero or 3
                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4002, MainStartup.UpdateRate1)
                                ComPort.Register(0, 0) = 3 ' do writes and reads
                                ComPort.UpdateOnce(0)
                                If F4CommOK(ComPort) <> True Then
                                    ' When that write fails, the controller's result code is
                                    ' fetched. Only code 3 produces the jump-reference message;
                                    ' other failures show nothing here apart from clearing
                                    ' ResultOK.
                                    result = ComPort.GetResult(0)
                                    ResultOK = False
                                    If result = 3 Then
                                        MessageBox.Show("Unable to Delete Profile, make sure there is not another Profile that has a jump command to the Profile being deleted")
                                    End If
                                End If

                                Dim ProfileListIndex As Integer = ProfileLstBx.SelectedIndex

                                ' The name takes ten registers per profile starting at 3500; index
                                ' 4 writes registers 3540 to 3549.
                                Dim StartAddress As Integer = 3500 + (ProfileListIndex * 10)

                                ' The name is reset to "PROFILE" plus the one-based number, one
                                ' ASCII byte per register, e.g. "PROFILE5" for index 4.
                                Dim StringProfileName() As Byte = System.Text.Encoding.ASCII.GetBytes("PROFILE" & (ProfileLstBx.SelectedIndex + 1).ToString)
                                Dim StringProfileNameTemp As String = ("PROFILE" & (ProfileLstBx.SelectedIndex + 1).ToString)


                                Dim i As Integer
                                Dim j As Integer

                                i = 0

                                'write a 0 to the F4 address
                                'write the new number to any of the system addresses that are needed to write the binary data
                                'write the profile name
                                ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, StartAddress, 10, MainStartup.UpdateRate1)
                                ' After this loop i equals the byte count, because a VB For loop
                                ' leaves its counter one past the last value.
                                For i = 0 To StringProfileName.Length - 1
                                    ComPort.Register(0, i) = StringProfileName(i)
                                Next
                                ' The remaining registers up to index 9 are filled with spaces;
                                ' for "PROFILE5", registers 8 and 9 get spaces.
                                For j = i To 9
                                    ComPort.Register(0, j) = Asc(" ")
                                Next
                                ComPort.UpdateOnce(0)
                                If F4CommOK(ComPort) <> True Then
                                    ResultOK = False
                                End If

                                ' The local tables and list entries change only when every write
                                ' above succeeded; otherwise they are left as they were and no
                                ' deleted message appears.
                                If ResultOK = True Then
                                    ' Maps the list index to one of forty fixed tables on the main
                                    ' form; an index above 39 matches no case and clears nothing.
                                    Select Case ProfileLstBx.SelectedIndex
                                        Case 0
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
                                            ControlMain.ProfileTable40.Clear()

                                    End Select

                                    'this needs to coincide in the main form delete too JIC
                                    StepLstBx.Items.Clear()
                                    ' The step list is left empty with no selection here, while
                                    ' the other branches add the placeholder entry back.
                                    StepLstBx.SelectedIndex = -1


                                    ' Stays 0 when no profile is selected, and the name box and
                                    ' label then show profile 1.
                                    Dim index As Integer = 0

                                    If ProfileLstBx.SelectedIndex > -1 Then
                                        index = ProfileLstBx.SelectedIndex
                                        ' Example: index 4 becomes "5:PROFILE5" in the name array
                                        ' and in both lists.
                                        ControlMain.ProfileNameArray(index) = (index + 1).ToString & ":PROFILE" & (index + 1).ToString
                                        ' The main form's entry is replaced before ProfileLstBx's
                                        ' own entry, because removing from ProfileLstBx changes
                                        ' its SelectedIndex; the saved index keeps both inserts at
                                        ' the original position.
                                        ControlMain.ProfileCmBx.Items.RemoveAt(ProfileLstBx.SelectedIndex)
                                        ControlMain.ProfileCmBx.Items.Insert(index, (index + 1).ToString & ":PROFILE" & (index + 1).ToString)
                                        ProfileLstBx.Items.RemoveAt(ProfileLstBx.SelectedIndex)
                                        ProfileLstBx.Items.Insert(index, (index + 1).ToString & ":PROFILE" & (index + 1).ToString)
                                    End If
                                    ' The selection is cleared after the rename, so the renamed
                                    ' entry is left unselected.
                                    ProfileLstBx.SelectedIndex = -1

                                    ProfileNameTxBx.Text = "PROFILE" & (index + 1).ToString
                                    ProfileNumberLbl.Text = "Profile Number: " & (index + 1).ToString
                                    MessageBox.Show("Profile has been deleted")

                                End If

                            Else

                                ' Channel numbers 4 and above take this branch, which resets all
                                ' ten steps of the profile in place.
                                Dim ProfileListIdx As Integer = 0
                                Dim AddressTemp As Integer = 0

                                ProfileListIdx = ProfileLstBx.SelectedIndex

                                ' Each of the first four profiles has its own 10000-wide register
                                ' range; any other index keeps an offset of 0, the same as index
                                ' 0.
                                Select Case ProfileListIdx
                                    Case 0
                                        AddressTemp = 0
                                    Case 1
                                        AddressTemp = 10000
                                    Case 2
                                        AddressTemp = 20000
                                    Case 3
                                        AddressTemp = 30000
                                End Select

                                Dim ZeroBase As Integer = 0
                                Dim StpNum As Integer = 0


                                ' Steps sit 1000 registers apart, and each is written to device
                                ' address 1 rather than SetupInfoTemp.NetworkAddr. For profile
                                ' index 2, step 3 is written at 4500 + 20000 + 3000 = 27500 and
                                ' step 9 at 33500.
                                For StpNum = 0 To 9 'go through all 10 steps in the profile

                                    'write the step which should also update the profile
                                    '50 is clear counter info
                                    ComPort.PresetSingleRegister(0, 1, 4500 + AddressTemp + ZeroBase, MainStartup.UpdateRate1)
                                    ComPort.Register(0, 0) = 50
                                    ComPort.UpdateOnce(0)
                                    If F4CommOK(ComPort) <> True Then
                                        ResultOK = False
                                    End If

                                    ZeroBase = ZeroBase + 1000


                                Next


                                If ResultOK = True Then
                                ' Only the first four tables are cleared here, matching the four
                                ' address offsets above.
                                Select Case ProfileLstBx.SelectedIndex
                                    Case 0
                                        ControlMain.ProfileTable1.Clear()
                                    Case 1
                                        ControlMain.ProfileTable2.Clear()
                                    Case 2
                                        ControlMain.ProfileTable3.Clear()
                                    Case 3
                                        ControlMain.ProfileTable4.Clear()
                                End Select

                                'this needs to coincide in the main form delete too JIC
                                StepLstBx.Items.Clear()
                                ' The step list goes back to its single placeholder entry and the
                                ' step type to its first entry, so the editor shows no step data.
                                StepLstBx.Items.Add("Select Step Type")
                                StepLstBx.SelectedIndex = 0
                                StepTypeCmboBx.SelectedIndex = 0

                                MessageBox.Show("Profile has been deleted")
                                Else
                                    MessageBox.Show("Unable to Delete Profile!")
                                End If
                            End If
                        End If
                    Else
                        MessageBox.Show("Please Select a Profile, before trying to delete it in the Controller!")
                    End If


                Else
                    MessageBox.Show("Delete Profile Canceled!")
                End If


            Catch

            End Try
        End If
    End Sub

#End Region ' Events


#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Stores the typed jump target in the JumpProfile column of the selected step's row in
    ''' TempProfile. StepLstBx's selected index is used directly as the row index, so list items and
    ''' table rows must line up.
    ''' </summary>
    Private Sub JumpProfileTxBx_TextChanged(sender As Object, e As EventArgs) Handles JumpProfileTxBx.TextChanged
#Enable Warning IDE1006 ' Naming Styles
        If IsLoaded Then
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, _
                                Alarm22, FileName, Me.Tune, Me.DataLogSetup, Me.Limit, _
                                Me.ViewData, Me.SetupEdit, Me.F4SetupEdit, Me.SoftAlarms, Me, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim StepNumber As Integer
                    StepNumber = StepLstBx.SelectedIndex

                    ' Text equal to NoString is skipped and nothing is stored.
                    If JumpProfileTxBx.Text <> NoString Then
                        ' Values 0 to 40 are stored (0 jumps within the same profile), while -1
                        ' or 41 shows the range message. Non-numeric text reaches the parse below
                        ' and shows the invalid-number message.
                        Dim JumpValue As Integer
                        If Not Int32.TryParse(JumpProfileTxBx.Text, JumpValue) OrElse (JumpValue < 41 And JumpValue >= 0) Then

                            Dim ChannelPIDSet As Integer
                            ' The value is parsed again and stored as typed, with no offset,
                            ' unlike the PID handlers.
                            If Int32.TryParse(JumpProfileTxBx.Text, ChannelPIDSet) Then
                                TempProfile.Rows(StepNumber).Item("JumpProfile") = ChannelPIDSet
                            Else
                                ' Not an integer, do something else
                                MessageBox.Show("Not a valid number")
                            End If
                        Else
                            MessageBox.Show("Enter A Step Number that is between 1-40")
                        End If
                    End If


                End If
            Catch

            End Try
        End If
    End Sub


#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Stores the channel 1 PID set for the selected step as a zero-based value in Ch1PIDSet: typed
    ''' values 1 to 5 become 0 to 4, so 3 is stored as 2.
    ''' </summary>
    Private Sub PID1TxBx_TextChanged(sender As Object, e As EventArgs) Handles PID1TxBx.TextChanged
#Enable Warning IDE1006 ' Naming Styles
        If IsLoaded Then

            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, _
                                Alarm22, FileName, Me.Tune, Me.DataLogSetup, Me.Limit, _
                                Me.ViewData, Me.SetupEdit, Me.F4SetupEdit, Me.SoftAlarms, Me, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim StepNumber As Integer
                    StepNumber = StepLstBx.SelectedIndex

                    If PID1TxBx.Text <> NoString Then
                        Dim PID1 As Integer
                        ' Non-numeric text passes on to the parse below, which shows the
                        ' invalid-number message.
                        Dim PID1Valid As Boolean = Int32.TryParse(PID1TxBx.Text, PID1)
                        ' Both bounds are strict, so 0 and 6 are rejected with the range message.
                        If Not PID1Valid OrElse (PID1 < 6 And PID1 > 0) Then
                            Dim PIDSet As Integer
                            If Int32.TryParse(PID1TxBx.Text, PIDSet) Then
                                PIDSet = PIDSet - 1
                                TempProfile.Rows(StepNumber).Item("Ch1PIDSet") = PIDSet
                            Else
                                ' Not an integer, do something else
                                MessageBox.Show("Not a valid number")
                            End If
                        Else
                            MessageBox.Show("Enter A PID Set Number that is between 1-5")
                        End If
                    ElseIf PID1TxBx.Text = "" Then
                        TempProfile.Rows(StepNumber).Item("Ch1PIDSet") = 0
                    End If


                End If
            Catch

            End Try
        End If
    End Sub

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Channel 2 uses PID sets 6 to 10, stored zero-based in Ch2PIDSet by subtracting 6: typing 8
    ''' stores 2, so both channels store values 0 to 4.
    ''' </summary>
    Private Sub PID2TxBx_TextChanged(sender As Object, e As EventArgs) Handles PID2TxBx.TextChanged
#Enable Warning IDE1006 ' Naming Styles
        If IsLoaded Then

            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, _
                                Alarm22, FileName, Me.Tune, Me.DataLogSetup, Me.Limit, _
                                Me.ViewData, Me.SetupEdit, Me.F4SetupEdit, Me.SoftAlarms, Me, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim StepNumber As Integer
                    StepNumber = StepLstBx.SelectedIndex

                    If PID2TxBx.Text <> NoString Then
                        Dim PID2 As Integer
                        ' As with channel 1, non-numeric text passes on to the parse below, which
                        ' shows the invalid-number message.
                        Dim PID2Valid As Boolean = Int32.TryParse(PID2TxBx.Text, PID2)
                        If Not PID2Valid OrElse (PID2 < 11 And PID2 > 5) Then
                            Dim PIDSet As Integer
                            If Int32.TryParse(PID2TxBx.Text, PIDSet) Then
                                PIDSet = PIDSet - 6
                                TempProfile.Rows(StepNumber).Item("Ch2PIDSet") = PIDSet
                            Else
                                ' Not an integer, do something else
                                MessageBox.Show("Not a valid number")
                            End If
                        Else
                            MessageBox.Show("Enter A PID Set Number that is between 6-10")
                        End If
                    ElseIf PID2TxBx.Text = "" Then
                        ' A cleared box stores 0, the same as typing 6.
                        TempProfile.Rows(StepNumber).Item("Ch2PIDSet") = 0
                    End If


                End If
            Catch

            End Try
        End If
    End Sub

End Class
