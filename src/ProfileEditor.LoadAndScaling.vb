Imports System.Environment
Imports System.Linq

Partial Public Class ProfileEditor
    Inherits System.Windows.Forms.Form
    Implements IProfileEditor

    ''' <summary>
    ''' These interface members are Private, so they can only be reached through an IProfileEditor
    ''' reference, which gets the form's own controls rather than copies.
    ''' </summary>
    Private ReadOnly Property IProfileEditor_ProfileLstBx As ListBox Implements IProfileEditor.ProfileLstBx
        Get
            Return ProfileLstBx
        End Get
    End Property

    Private ReadOnly Property IProfileEditor_StepLstBx As ListBox Implements IProfileEditor.StepLstBx
        Get
            Return StepLstBx
        End Get
    End Property

    ''' <summary>
    ''' Read-write through the interface, so code holding the form as IProfileEditor can replace the
    ''' working table; the setter swaps the reference stored in TempProfile.
    ''' </summary>
    Private Property IProfileEditor_TempProfile As DataTable Implements IProfileEditor.TempProfile
        Get
            Return TempProfile
        End Get
        Set(value As DataTable)
            TempProfile = value
        End Set
    End Property

    Private ReadOnly Property IProfileEditor_ProfileProgressBar1 As ProgressBar Implements IProfileEditor.ProfileProgressBar1
        Get
            Return ProfileProgressBar1
        End Get
    End Property

    Private ReadOnly Property IProfileEditor_ProfileNameTxBx As TextBox Implements IProfileEditor.ProfileNameTxBx
        Get
            Return ProfileNameTxBx
        End Get
    End Property

    Private ReadOnly Property IProfileEditor_LogDataCkBx As CheckBox Implements IProfileEditor.LogDataCkBx
        Get
            Return LogDataCkBx
        End Get
    End Property

    Private ReadOnly Property IProfileEditor_ProfileNumberLbl As Label Implements IProfileEditor.ProfileNumberLbl
        Get
            Return ProfileNumberLbl
        End Get
    End Property

    Private ReadOnly Property IProfileEditor_StepTypeCmboBx As ComboBox Implements IProfileEditor.StepTypeCmboBx
        Get
            Return StepTypeCmboBx
        End Get
    End Property

    Private ReadOnly Property IProfileEditor_DayOfWeekCmboBx As ComboBox Implements IProfileEditor.DayOfWeekCmboBx
        Get
            Return DayOfWeekCmboBx
        End Get
    End Property

    Private ReadOnly Property IProfileEditor_WaitCondCmboBx1 As ComboBox Implements IProfileEditor.WaitCondCmboBx1
        Get
            Return WaitCondCmboBx1
        End Get
    End Property

    Private ReadOnly Property IProfileEditor_WaitValueLbl1 As Label Implements IProfileEditor.WaitValueLbl1
        Get
            Return WaitValueLbl1
        End Get
    End Property

    Private ReadOnly Property IProfileEditor_WaitValueTxBx1 As TextBox Implements IProfileEditor.WaitValueTxBx1
        Get
            Return WaitValueTxBx1
        End Get
    End Property

    Private ReadOnly Property IProfileEditor_WaitValueLbl2 As Label Implements IProfileEditor.WaitValueLbl2
        Get
            Return WaitValueLbl2
        End Get
    End Property

    Private ReadOnly Property IProfileEditor_WaitValueTxBx2 As TextBox Implements IProfileEditor.WaitValueTxBx2
        Get
            Return WaitValueTxBx2
        End Get
    End Property

    Private ReadOnly Property IProfileEditor_WaitValueLbl3 As Label Implements IProfileEditor.WaitValueLbl3
        Get
            Return WaitValueLbl3
        End Get
    End Property

    Private ReadOnly Property IProfileEditor_WaitValueTxBx3 As TextBox Implements IProfileEditor.WaitValueTxBx3
        Get
            Return WaitValueTxBx3
        End Get
    End Property

    Private ReadOnly Property IProfileEditor_WaitValueLbl4 As Label Implements IProfileEditor.WaitValueLbl4
        Get
            Return WaitValueLbl4
        End Get
    End Property

    Private ReadOnly Property IProfileEditor_WaitValueTxBx4 As TextBox Implements IProfileEditor.WaitValueTxBx4
        Get
            Return WaitValueTxBx4
        End Get
    End Property

    Private ReadOnly Property IProfileEditor_FileLbl As Label Implements IProfileEditor.FileLbl
        Get
            Return FileLbl
        End Get
    End Property

    Private ReadOnly Property IProfileEditor_DOWLbl As Label Implements IProfileEditor.DOWLbl
        Get
            Return DOWLbl
        End Get
    End Property

    ''' <summary>
    ''' Both mode flags are read-write through the interface so outside code can set or clear
    ''' DeleteProfileFlag and EditProfileFlag on this form.
    ''' </summary>
    Private Property IProfileEditor_DeleteProfileFlag As Boolean Implements IProfileEditor.DeleteProfileFlag
        Get
            Return DeleteProfileFlag
        End Get
        Set(value As Boolean)
            DeleteProfileFlag = value
        End Set
    End Property

    Private Property IProfileEditor_EditProfileFlag As Boolean Implements IProfileEditor.EditProfileFlag
        Get
            Return EditProfileFlag
        End Get
        Set(value As Boolean)
            EditProfileFlag = value
        End Set
    End Property

    Private ReadOnly Property IProfileEditor_PMProfCmBx As ComboBox Implements IProfileEditor.PMProfCmBx
        Get
            Return PMProfCmBx
        End Get
    End Property

    ''' <summary>
    ''' Runs the startup steps in an order they depend on. InitializeTemporaryProfile sets
    ''' SetupInfoTemp and, offline, OffLineEditorFlag; InitializeUIState reads that flag, and
    ''' InitializeControllerSpecificSettings reads SetupInfoTemp.F4ChannelNumber to pick the
    ''' controller family. The controller step runs after the default hiding in
    ''' InitializeDefaultValues, so the visibility it sets is what the user sees.
    ''' </summary>
    Private Sub ProfileEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' An exception from any step skips every step after it and is caught here, where its
        ' message is shown; the form still opens with only the steps that finished before it.
        Try
            ' Apply the theme to the form
            ThemeManager.ApplyTheme(Me)

            ' Initialize form scaling
            InitializeScaling()

            ' Initialize the profile data table
            InitializeTemporaryProfile()

            ' Initialize date and time fields
            InitializeDateTime()

            ' Initialize default textbox values
            InitializeDefaultValues()

            ' Setup controller-specific settings (F4, WELVIMEX, or PM)
            InitializeControllerSpecificSettings()

            ' Event outputs ComboBoxes
            InitializeEventOutputs()

            ' Wait for condition color initialize
            InitializeWaitConditions()

            ' Load profile list
            InitializeProfileList()

            ' Final initialization
            FinalizeInitialization()

        Catch ex As Exception

            MessageBox.Show("The Profile Editor could not finish loading: " & ex.Message)

        End Try

    End Sub

    Private Sub InitializeScaling()

        ' Windows reports version 6.1 for Windows 7 and Server 2008 R2; on that version, or when
        ' MainStartup.Menus.DisplayScale is True, no scaling step runs and the form keeps its
        ' designed size.
        Dim v = System.Environment.OSVersion.Version
        If (v.Major = 6 And v.Minor = 1) Or MainStartup.Menus.DisplayScale = True Then Return

        ' Worked example: Width 800, widthScale 1.25 and TestScale 1.0 give a factor of 0.75, so
        ' the width becomes CInt(800 * 1.25 * 0.75) = 750.
        Dim scaleFactor As Single = CalculateScaleFactor()
        Dim newSize As New Size(CInt(Size.Width * MainStartup.widthScale * scaleFactor), CInt(Height * MainStartup.heightScale * scaleFactor))

        ApplyScalingToControls(newSize, scaleFactor)

    End Sub

    ''' <summary>
    ''' A widthScale of 1 or less gives 1. Above that, only a TestScale of exactly 1.5 gives 1; any
    ''' other value gives 0.75, so widthScale 1.25 with TestScale 1.25 returns 0.75.
    ''' </summary>
    Private Function CalculateScaleFactor() As Single

        If MainStartup.widthScale <= 1 Then Return 1

        Return If(MainStartup.TestScale = 1.5, 1, 0.75)

    End Function

    ''' <summary>
    ''' FormScaler.ScaleForm handles the whole form first; the two numbers passed for each panel and
    ''' group box are width then height, in the order of those methods' parameters. WELVIMEXPanel and
    ''' Panel1 share the same 181 by 461 pair.
    ''' </summary>
    Private Sub ApplyScalingToControls(newSize As Size, scaleFactor As Single)

        FormScaler.ScaleForm(Me)

        ScalePanel(WELVIMEXPanel, 181, 461)
        ScalePanel(Panel1, 181, 461)

        ScaleGroupBox(JumpGrpBx, 214, 170)
        ScaleGroupBox(EndGrpBx, 275, 163)
        ScaleGroupBox(ControlGrpBx1, 154, 152)
        ScaleGroupBox(ControlGrpBx2, 154, 152)
        ScaleGroupBox(ControlGrpBx3, 154, 152)
        ScaleGroupBox(ControlGrpBx4, 154, 152)
        ScaleGroupBox(EventOutGrpBx, 393, 138)
        ScaleGroupBox(WaitForGrpBx, 652, 90)
        ScaleGroupBox(AutostartGpBx, 211, 151)
        ScaleGroupBox(TimeGrpBx, 258, 62)

    End Sub

#Disable Warning IDE1006 ' Naming Styles
    Private Sub ScalePanel(panel As Panel, width As Integer, height As Integer)
    End Sub
#Disable Warning IDE1006 ' Naming Styles

#Disable Warning IDE1006 ' Naming Styles
    Private Sub ScaleGroupBox(groupBox As GroupBox, width As Integer, height As Integer)
    End Sub
#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' The form's caption picks the mode: exactly "Profile Editor Main" means offline editing, any
    ''' other caption takes the online path.
    ''' </summary>
    Private Sub InitializeTemporaryProfile()

        ProfileLoading.Show()
        ProfileLoading.Hide()
        If Text = "Profile Editor Main" Then

            ' Offline Editor setup
            SetupOfflineEditor()

        Else
            SetupOnlineEditor()

        End If

        ' Load profile data into temp table
        TempProfile = GetProfile.Copy

        ' Add a default row to TempProfile
        Dim defaultRow As DataRow = TempProfile.NewRow()
        ' DataTable.Copy copies structure and rows, so edits to TempProfile leave the table
        ' GetProfile returned unchanged. The blank row added here means the working table always
        ' holds at least one row, with every column at its default value, usually DBNull.
        TempProfile.Rows.Add(defaultRow)
        TempProfile.TableName = "ProfileDataTable"

    End Sub

    ''' <summary>
    ''' Offline editing takes ControlMain and SetupInfoTemp from MainStartup's offline objects
    ''' instead of from SelectForm.Used.
    ''' </summary>
    Private Sub SetupOfflineEditor()
        ControlMain = MainStartup.ControlMainOffLine
        ControlMain.Name = "ControlMainOffLine"
        SetupInfoTemp = MainStartup.SetupInfoOffLine
        HideOnlineOnlyControls()
        ' ShowDialog blocks until the selection dialog closes, so OffLineEditorFlag becomes True
        ' only after the user is done there, yet still before InitializeUIState reads it.
        ProfileEditSelection.ShowDialog()
        OffLineEditorFlag = True

    End Sub
    ''' <summary>
    ''' Passes the caption, these fields and the form itself to SelectForm.Used. Every later step
    ''' that reads SetupInfoTemp or ControlMain depends on what this call leaves in them.
    ''' </summary>
    Private Sub SetupOnlineEditor()
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22,
                FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit,
                F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

    End Sub

    ''' <summary>
    ''' Because this runs before the controller setup, ShowF4SpecificControls later sets
    ''' JumpProfileLbl and JumpProfileTxBx visible again when the controller is an F4.
    ''' </summary>
    Private Sub HideOnlineOnlyControls()
        JumpProfileLbl.Visible = False
        JumpProfileTxBx.Visible = False
        WELVIMEXPanel.Visible = False

        SendF4Btn.Visible = False
        RefreshBtn.Visible = False
        CalendarStartBtn.Visible = False
        CreateProfileBtn.Visible = False
        ViewProfileBtn.Visible = False
        UpdateProfileBtn.Visible = False
        JoinProfileCkBx.Visible = False
        ProfileSeqLbl.Visible = False
        JoinProfileLstBx.Visible = False
        AddProfileBtn.Visible = False
        RemoveProfileBtn.Visible = False
        InfoLbl.Visible = False
        ' DeleteStepBtn moves into the place of the now hidden UpdateProfileBtn. That button stays
        ' hidden offline, since InitializeUIState shows it only when OffLineEditorFlag is False.
        DeleteStepBtn.Location = UpdateProfileBtn.Location
    End Sub

    ''' <summary>
    ''' Fills the autostart fields from the local clock. DayOfWeek.ToString yields English names
    ''' such as "Monday", which selects only if the combo holds an item equal to that string.
    ''' </summary>
    Private Sub InitializeDateTime()

        Dim now As DateTime = DateTime.Now
        AutoDayTxBx.Text = now.Day.ToString
        AutoYearTxBx.Text = now.Year.ToString
        AutoHourTxBx.Text = now.Hour.ToString
        AutoMinuteTxBx.Text = now.Minute.ToString
        AutoSecondTxBx.Text = now.Second.ToString
        DayOfWeekCmboBx.SelectedItem = now.DayOfWeek.ToString
        ' Month - 1 maps January to index 0, so MonthCmboBx needs its twelve months in calendar
        ' order; with fewer items than the index, setting SelectedIndex throws
        ' ArgumentOutOfRangeException.
        MonthCmboBx.SelectedIndex = now.Month - 1

    End Sub

    ''' <summary>
    ''' Sets every step entry box to its starting text, then hides the step groups and picks the
    ''' first entry of each combo.
    ''' </summary>
    Private Sub InitializeDefaultValues()
        HourTxBx.Text = "0"
        MinTxBx.Text = "0"
        SecTxBx.Text = "0"
        RampRate1TxBx.Text = "0"
        RampRate2TxBx.Text = "0"
        RampRate3TxBx.Text = "0"
        RampRate4TxBx.Text = "0"
        SP1TxBx.Text = "0"
        SP2TxBx.Text = "0"
        SP3TxBx.Text = "0"
        SP4TxBx.Text = "0"
        PID1TxBx.Text = "1"
        PID2TxBx.Text = "6"
        WaitValueTxBx1.Text = "0"
        WaitValueTxBx2.Text = "0"
        WaitValueTxBx3.Text = "0"
        WaitValueTxBx4.Text = "0"
        GSDevTxBx1.Text = "0"
        GSDevTxBx2.Text = "0"
        GSDevTxBx3.Text = "0"
        GSDevTxBx4.Text = "0"
        InitializeUIState()
        InitializeComboBoxDefaults()

    End Sub

    ''' <summary>
    ''' Starts with every step-detail group hidden; the controller-specific setup that runs
    ''' afterwards decides which groups come back.
    ''' </summary>
    Private Sub InitializeUIState()

        ProfileProgressBar1.Visible = False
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
        AutostartGpBx.Visible = False
        FileLbl.Visible = False
        If OffLineEditorFlag = False Then UpdateProfileBtn.Visible = True
        ' Setting SelectedIndex raises SelectedIndexChanged, so any handler for StepLstBx runs now
        ' for the first step; when the list is empty nothing is selected.
        If StepLstBx.Items.Count > 0 Then
            StepLstBx.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Index 0 picks the first entry of every wait, event and guaranteed soak combo.
    ''' </summary>
    Private Sub InitializeComboBoxDefaults()
        SetComboBoxDefault(WaitCondCmboBx1, 0)
        SetComboBoxDefault(WaitCondCmboBx2, 0)
        SetComboBoxDefault(WaitCondCmboBx3, 0)
        SetComboBoxDefault(WaitCondCmboBx4, 0)
        SetComboBoxDefault(EventCmboBx1, 0)
        SetComboBoxDefault(EventCmboBx2, 0)
        SetComboBoxDefault(EventCmboBx3, 0)
        SetComboBoxDefault(EventCmboBx4, 0)
        SetComboBoxDefault(EventCmboBx5, 0)
        SetComboBoxDefault(EventCmboBx6, 0)
        SetComboBoxDefault(EventCmboBx7, 0)
        SetComboBoxDefault(EventCmboBx8, 0)
        SetComboBoxDefault(GuarSoak1CmboBx, 0)
        SetComboBoxDefault(GuarSoak2CmboBx, 0)
        SetComboBoxDefault(GuarSoak3CmboBx, 0)
        SetComboBoxDefault(GuarSoak4CmboBx, 0)
    End Sub

    ''' <summary>
    ''' Selects only when the list holds more than index items; with 0 items and index 0 the combo
    ''' is left unselected instead of throwing.
    ''' </summary>
    Private Sub SetComboBoxDefault(comboBox As ComboBox, index As Integer)
        If comboBox.Items.Count > index Then
            comboBox.SelectedIndex = index
        End If
    End Sub

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' F4ChannelNumber picks the family: 0 means WELVIMEX, any other value below 4 (1 to 3, or a
    ''' negative number) means F4, and 4 or more means PM.
    ''' </summary>
    Private Sub InitializeControllerSpecificSettings()

        If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
            ConfigureF4Controller()
        ElseIf SetupInfoTemp.F4ChannelNumber = 0 Then
            ConfigureWELVIMEXController()
        Else
            ConfigurePMController()
        End If

        SetControllerSpecificLabels()

    End Sub
#Disable Warning IDE1006 ' Naming Styles

    ''' <summary>
    ''' For F4 only control groups 1 and 2 stay usable, and the profile name is limited to 10
    ''' characters.
    ''' </summary>
    Private Sub ConfigureF4Controller()

        UpdateProfileBtn.Text = "Update Profile" & vbCrLf & "F4 Controller"
        DeleteProfileBtn.Text = "Delete Profile" & vbCrLf & "F4 Controller"
        ProfileLbl.Text = "F4 Profiles"
        SendF4Btn.Text = "Send Profile" & vbCrLf & " to F4"
        ControlGrpBx3.Visible = False
        ControlGrpBx4.Visible = False
        ShowF4SpecificControls()
        HideWELVIMEXSpecificControls()
        ConfigureF4ComboBoxes()
        ProfileNameTxBx.MaxLength = 10
        CalendarStartBtn.Visible = False
        LogDataCkBx.Visible = False

    End Sub

    ''' <summary>
    ''' Profile sequencing controls appear only online; the offline caption "Profile Editor Main"
    ''' skips them.
    ''' </summary>
    Private Sub ConfigureWELVIMEXController()

        UpdateProfileBtn.Text = "Update Profile" & vbCrLf & "WELVIMEX Controller"
        DeleteProfileBtn.Text = "Delete Profile" & vbCrLf & "WELVIMEX Controller"
        ConfigureCascadeControlLabels()
        ShowWELVIMEXSpecificControls()
        HideF4SpecificControls()
        ConfigureCalendarAutostart()
        If Text <> "Profile Editor Main" Then ShowProfileSequencingControls()
        ConfigureWELVIMEXStepTypes()
        ConfigureJoinedProfiles()

    End Sub

    ''' <summary>
    ''' The PM profile name is read-only here, and its length is still capped at 10 characters.
    ''' </summary>
    Private Sub ConfigurePMController()

        UpdateProfileBtn.Text = "Update Profile" & vbCrLf & "PM Controller"
        DeleteProfileBtn.Text = "Delete Profile" & vbCrLf & "PM Controller"
        ProfileLbl.Text = "PM Profiles"
        ProfileNameTxBx.ReadOnly = True
        ProfileNameTxBx.MaxLength = 10
        HidePMUnusedControls()
        ShowPMSpecificControls()
        ConfigurePMComboBoxes()
        ConfigurePMStepTypes()
        SetupPMProfiles()

    End Sub

    ''' <summary>
    ''' The thresholds here match the ones that picked the family: 0 gives the WELVIMEX
    ''' texts, any other value below 4 the F4 texts, and 4 or more the PM texts. For example,
    ''' channel 12 gives "Profile to PM" and a 4-digit hour box.
    ''' </summary>
    Private Sub SetControllerSpecificLabels()

        If SetupInfoTemp.F4ChannelNumber = 0 Then

            SendF4Btn.Text = "Send/Copy" & vbCrLf & "Profile to WELVIMEX"
            HourTxBx.MaxLength = 3
            PMProfCmBx.Visible = False
            PMLlb.Visible = False
        ElseIf SetupInfoTemp.F4ChannelNumber <> 0 And SetupInfoTemp.F4ChannelNumber < 4 Then

            SendF4Btn.Text = "Send/Copy" & vbCrLf & "Profile to F4"
            HourTxBx.MaxLength = 2
            PMProfCmBx.Visible = False
            PMLlb.Visible = False
        Else

            SendF4Btn.Text = "Send/Copy" & vbCrLf & "Profile to PM"
            HourTxBx.MaxLength = 4
        End If
        SetWaitAndEndLabels()

    End Sub

    ''' <summary>
    ''' vbCrLf puts each digital input or process value name from SetupInfoTemp on the second line
    ''' of its label.
    ''' </summary>
    Private Sub SetWaitAndEndLabels()
        WaitLbl1.Text = "Wait For" & vbCrLf & SetupInfoTemp.DigitalInTxBx1
        WaitLbl2.Text = "Wait For" & vbCrLf & SetupInfoTemp.DigitalInTxBx2
        WaitLbl3.Text = "Wait For" & vbCrLf & SetupInfoTemp.DigitalInTxBx3
        WaitLbl4.Text = "Wait For" & vbCrLf & SetupInfoTemp.DigitalInTxBx4
        EndLbl1.Text = "End Action" & vbCrLf & SetupInfoTemp.PV1Name
        EndLbl2.Text = "End Action" & vbCrLf & SetupInfoTemp.PV2Name
        EndLbl3.Text = "End Action" & vbCrLf & SetupInfoTemp.PV3Name
        EndLbl4.Text = "End Action" & vbCrLf & SetupInfoTemp.PV4Name
    End Sub

    ''' <summary>
    ''' Shows the jump profile and jump count fields, then passes all four wait conditions to
    ''' SetWaitConditionVisibility as True.
    ''' </summary>
    Private Sub ShowF4SpecificControls()
        JumpProfileLbl.Visible = True
        JumpProfileTxBx.Visible = True
        JumpCountLbl.Visible = True
        JumpInfoLbl.Visible = True
        SetWaitConditionVisibility(True, True, True, True)
    End Sub

    ''' <summary>
    ''' Called on the F4 path, this leaves F4 with a single end action and no wait values.
    ''' </summary>
    Private Sub HideWELVIMEXSpecificControls()
        EndCmboBx2.Visible = False
        EndCmboBx3.Visible = False
        EndCmboBx4.Visible = False

        EndLbl2.Visible = False
        EndLbl3.Visible = False
        EndLbl4.Visible = False

        WaitValueLbl1.Visible = False
        WaitValueLbl2.Visible = False
        WaitValueLbl3.Visible = False
        WaitValueLbl4.Visible = False
        WaitValueTxBx1.Visible = False
        WaitValueTxBx2.Visible = False
        WaitValueTxBx3.Visible = False
        WaitValueTxBx4.Visible = False
    End Sub

    ''' <summary>
    ''' Repeats of this method would strip more items, so it relies on running once for each load.
    ''' </summary>
    Private Sub ConfigureF4ComboBoxes()
        RemoveUnchangedFromEventComboBoxes()

        EndCmboBx1.Items.RemoveAt(0)
        EndCmboBx1.Items.Add("All Off")
        EndCmboBx1.Items.Add("Idle")

        ' Index 7 is removed before index 1 because removing 1 first would shift the old item 7
        ' down to 6. The list must hold at least eight items, or RemoveAt throws.
        StepTypeCmboBx.Items.RemoveAt(7)
        StepTypeCmboBx.Items.RemoveAt(1)
    End Sub

    ''' <summary>
    ''' Called on the WELVIMEX path, this hides the jump profile label, box and info label; JumpCountLbl
    ''' is left as it was.
    ''' </summary>
    Private Sub ShowWELVIMEXSpecificControls()
        JumpProfileLbl.Visible = False
        JumpProfileTxBx.Visible = False
        JumpInfoLbl.Visible = False
    End Sub

    ''' <summary>
    ''' Called on the WELVIMEX path, this hides the calendar date fields and RefreshBtn.
    ''' ConfigureCalendarAutostart runs right after it in ConfigureWELVIMEXController, so anything that
    ''' method shows again stays shown.
    ''' </summary>
    Private Sub HideF4SpecificControls()
        MonthLbl.Visible = False
        YearLbl.Visible = False
        DayLbl.Visible = False
        RefreshBtn.Visible = False
        AutoYearTxBx.Visible = False
        AutoDayTxBx.Visible = False
        MonthCmboBx.Visible = False
        DayDateCmboBx.Visible = False
        DayDateLbl.Visible = False
        AutoSecondTxBx.Visible = False
        SecondLbl.Visible = False
    End Sub

End Class
