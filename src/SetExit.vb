''' <summary>
''' Every member shown is Shared: the class holds a fixed register map for each standard and cascade
''' loop layout, plus the routines that push one saved setup onto the operator forms. SaveValues is
''' the only public entry point, and it calls the private helpers in a fixed order.
''' </summary>
Public Class SetExit
    ' =========================================================================
    ' Register addresses for one control loop
    ' =========================================================================

    Public Structure LoopAddresses
        ''' <summary>
        ''' Each field holds one controller register address. Zero marks a register the loop does
        ''' not have. AssignAddresses skips ManualPower, CurrentSetpointProfile and PVInner when
        ''' they are zero, but copies every other field even when it is zero.
        ''' </summary>
        Dim PV As Integer
        ''' <summary>
        ''' This is the second measured value of a cascade loop. It is zero on all four standard
        ''' tables and is copied to Main1 only when the setup is flagged as cascade.
        ''' </summary>
        Dim PVInner As Integer
        Dim Setpoint As Integer
        ''' <summary>
        ''' CurrentSP is the only field that AdjustCurSP replaces. That happens when StdLoop1 runs
        ''' beside a cascade loop.
        ''' </summary>
        Dim CurrentSP As Integer
        ''' <summary>
        ''' This profile-level current setpoint register is nonzero only on the cascade tables.
        ''' There it feeds CurrentSetpointAddr for logical loop 1, or CurrentSetpointAddr2 for
        ''' logical loop 2.
        ''' </summary>
        Dim CurrentSetpointProfile As Integer
        ''' <summary>
        ''' HeatPower and CoolPower sit 2 apart in every table, for example 2804 and 2806 on
        ''' StdLoop1 and 4174 and 4176 on CasLoop1.
        ''' </summary>
        Dim HeatPower As Integer
        Dim CoolPower As Integer
        Dim ManualPower As Integer
        ''' <summary>
        ''' Mode is 2730 on StdLoop1, CasLoop1 and CasLoop2 alike, so the cascade tables share
        ''' StdLoop1's mode register.
        ''' </summary>
        Dim Mode As Integer
        Dim ModeActive As Integer
        Dim ControlAction As Integer
        Dim RampAction As Integer
        Dim RampScale As Integer
        Dim RampRate As Integer
        Dim Integral As Integer
        Dim Derivative As Integer
        Dim DeadBand As Integer
        Dim HeatPB As Integer
        Dim CoolPB As Integer
        Dim AutoAg As Integer
        Dim AutoSP As Integer
        Dim Autotune As Integer
        Dim AutoStatus As Integer
    End Structure

    ' =========================================================================
    ' Private structure: one configured control loop to apply
    ' =========================================================================

    Private Structure LogicalLoopSetup
        ''' <summary>
        ''' A new structure has Enabled False, so any slot of the BuildLoopSetups array that no Case
        ''' fills is skipped by the loop in SaveValues.
        ''' </summary>
        Dim Enabled As Boolean
        ''' <summary>
        ''' IsCascade selects the cascade tune labels, the inner PV display and the inner PV address
        ''' copy. It also makes SaveValues advance its hardware zone counter by two instead of one.
        ''' </summary>
        Dim IsCascade As Boolean
        ''' <summary>
        ''' LoopAddresses is a structure, so each setup holds its own copy of the addresses, and
        ''' changing it never alters the shared tables.
        ''' </summary>
        Dim Addresses As LoopAddresses
        ''' <summary>
        ''' PrimaryName comes from the LoopConfiguration input name for the logical loop. An empty
        ''' name makes ConfigureLoopUI skip every form update for that loop, although
        ''' AssignAddresses has already copied its registers.
        ''' </summary>
        Dim PrimaryName As String
        ''' <summary>
        ''' SecondaryName is filled only for a cascade in logical loop 1 or 2. In every other case
        ''' it is an empty string.
        ''' </summary>
        Dim SecondaryName As String
        ''' <summary>
        ''' Units come from the SetupInfo LoopUnits field matching the logical loop number, not the
        ''' hardware loop whose table is used.
        ''' </summary>
        Dim Units As String
    End Structure

    ' =========================================================================
    ' Standard loop addresses
    ' =========================================================================

    Private Shared ReadOnly StdLoop1 As LoopAddresses
    ''' <summary>
    ''' The four standard tables are filled in the Shared constructor below, which is where a
    ''' ReadOnly shared field may be assigned.
    ''' </summary>
    Private Shared ReadOnly StdLoop2 As LoopAddresses
    Private Shared ReadOnly StdLoop3 As LoopAddresses
    Private Shared ReadOnly StdLoop4 As LoopAddresses

    ''' <summary>
    ''' This is the replacement CurrentSP for StdLoop1 when it follows a cascade loop, in configs
    ''' "7", "8", "9", "B" and "C". AdjustCurSP swaps it in.
    ''' </summary>
    Private Const STD1_CURSP_CASCADE As Integer = 2880
    Private Const STD2_CURSP_CASCADE As Integer = 3040

    ' =========================================================================
    ' Cascade loop addresses
    ' =========================================================================

    Private Shared ReadOnly CasLoop1 As LoopAddresses
    ''' <summary>
    ''' Unlike the standard tables, the cascade tables fill PVInner and CurrentSetpointProfile, and
    ''' their registers sit in a separate block starting around 4000.
    ''' </summary>
    Private Shared ReadOnly CasLoop2 As LoopAddresses

    ''' <summary>
    ''' This runs once, before any Shared member is first used, so every table is complete before
    ''' SaveValues reads it. Each standard loop block sits 160 above the previous one: PV goes 2820,
    ''' 2980, 3140, 3300 and Setpoint goes 2782, 2942, 3102, 3262.
    ''' </summary>
    Shared Sub New()
        StdLoop1.PV = 2820
        ' Zero here means no inner PV register. AssignAddresses copies PVInner only when it is
        ' above zero and the setup is cascade.
        StdLoop1.PVInner = 0
        StdLoop1.Setpoint = 2782
        StdLoop1.CurrentSP = 2810
        StdLoop1.CurrentSetpointProfile = 0
        StdLoop1.HeatPower = 2804
        StdLoop1.CoolPower = 2806
        ' With ManualPower at zero, ManualPwrAddr1 or ManualPwrAddr2 on Main1 is left unchanged
        ' for this loop.
        StdLoop1.ManualPower = 0
        StdLoop1.Mode = 2730
        StdLoop1.ModeActive = 2814
        StdLoop1.ControlAction = 2816
        StdLoop1.RampAction = 2794
        StdLoop1.RampScale = 2796
        StdLoop1.RampRate = 2798
        StdLoop1.Integral = 2736
        StdLoop1.Derivative = 2738
        StdLoop1.DeadBand = 2740
        StdLoop1.HeatPB = 2742
        StdLoop1.CoolPB = 2746
        StdLoop1.AutoAg = 2750
        StdLoop1.AutoSP = 2752
        StdLoop1.Autotune = 2754
        StdLoop1.AutoStatus = 2818

        ' =========================================================================
        ' Standard loop 2 addresses
        ' =========================================================================

        StdLoop2.PV = 2980
        ' Every StdLoop2 address is its StdLoop1 counterpart plus 160. For example, CurrentSP 2810
        ' + 160 = 2970, Mode 2730 + 160 = 2890 and AutoStatus 2818 + 160 = 2978.
        StdLoop2.PVInner = 0
        StdLoop2.Setpoint = 2942
        StdLoop2.CurrentSP = 2970
        StdLoop2.CurrentSetpointProfile = 0
        StdLoop2.HeatPower = 2964
        StdLoop2.CoolPower = 2966
        StdLoop2.ManualPower = 0
        StdLoop2.Mode = 2890
        StdLoop2.ModeActive = 2974
        StdLoop2.ControlAction = 2976
        StdLoop2.RampAction = 2954
        StdLoop2.RampScale = 2956
        StdLoop2.RampRate = 2958
        StdLoop2.Integral = 2896
        StdLoop2.Derivative = 2898
        StdLoop2.DeadBand = 2900
        StdLoop2.HeatPB = 2902
        StdLoop2.CoolPB = 2906
        StdLoop2.AutoAg = 2910
        StdLoop2.AutoSP = 2912
        StdLoop2.Autotune = 2914
        StdLoop2.AutoStatus = 2978

        ' =========================================================================
        ' Standard loop 3 addresses
        ' =========================================================================

        StdLoop3.PV = 3140
        ' StdLoop3 repeats the step from StdLoop2: Mode 2890 becomes 3050 and RampRate 2958
        ' becomes 3118.
        StdLoop3.PVInner = 0
        StdLoop3.Setpoint = 3102
        StdLoop3.CurrentSP = 3130
        StdLoop3.CurrentSetpointProfile = 0
        StdLoop3.HeatPower = 3124
        StdLoop3.CoolPower = 3126
        StdLoop3.ManualPower = 0
        StdLoop3.Mode = 3050
        StdLoop3.ModeActive = 3134
        StdLoop3.ControlAction = 3136
        StdLoop3.RampAction = 3114
        StdLoop3.RampScale = 3116
        StdLoop3.RampRate = 3118
        StdLoop3.Integral = 3056
        StdLoop3.Derivative = 3058
        StdLoop3.DeadBand = 3060
        StdLoop3.HeatPB = 3062
        StdLoop3.CoolPB = 3066
        StdLoop3.AutoAg = 3070
        StdLoop3.AutoSP = 3072
        StdLoop3.Autotune = 3074
        StdLoop3.AutoStatus = 3138

        ' =========================================================================
        ' Standard loop 4 addresses
        ' =========================================================================

        StdLoop4.PV = 3300
        ' StdLoop4 follows the same 160 step: Integral 3056 becomes 3216 and AutoStatus 3138
        ' becomes 3298.
        StdLoop4.PVInner = 0
        StdLoop4.Setpoint = 3262
        StdLoop4.CurrentSP = 3290
        StdLoop4.CurrentSetpointProfile = 0
        StdLoop4.HeatPower = 3284
        StdLoop4.CoolPower = 3286
        StdLoop4.ManualPower = 0
        StdLoop4.Mode = 3210
        StdLoop4.ModeActive = 3294
        StdLoop4.ControlAction = 3296
        StdLoop4.RampAction = 3274
        StdLoop4.RampScale = 3276
        StdLoop4.RampRate = 3278
        StdLoop4.Integral = 3216
        StdLoop4.Derivative = 3218
        StdLoop4.DeadBand = 3220
        StdLoop4.HeatPB = 3222
        StdLoop4.CoolPB = 3226
        StdLoop4.AutoAg = 3230
        StdLoop4.AutoSP = 3232
        StdLoop4.Autotune = 3234
        StdLoop4.AutoStatus = 3298

        ' =========================================================================
        ' Cascade loop 1 (PID 1)
        ' =========================================================================

        CasLoop1.PV = 4180
        ' The inner PV register goes to ZoneTempAddr2 when this table is used for logical loop 1.
        CasLoop1.PVInner = 4182
        CasLoop1.Setpoint = 4042
        CasLoop1.CurrentSP = 4190
        ' Only the cascade tables carry a profile setpoint register. AssignAddresses sends it to
        ' CurrentSetpointAddr or CurrentSetpointAddr2 and ignores it for logical loops 3 and 4.
        CasLoop1.CurrentSetpointProfile = 16610
        CasLoop1.HeatPower = 4174
        CasLoop1.CoolPower = 4176
        CasLoop1.ManualPower = 4044
        ' This is the same 2730 as StdLoop1.Mode.
        CasLoop1.Mode = 2730
        CasLoop1.ModeActive = 4012
        ' This zero is still copied onto the ControlActionAddr field, because AssignAddresses does
        ' not test ControlAction.
        CasLoop1.ControlAction = 0
        CasLoop1.RampAction = 4054
        CasLoop1.RampScale = 4056
        CasLoop1.RampRate = 4058
        CasLoop1.Integral = 4070
        CasLoop1.Derivative = 4072
        CasLoop1.DeadBand = 4106
        CasLoop1.HeatPB = 4066
        CasLoop1.CoolPB = 4068
        CasLoop1.AutoAg = 4016
        CasLoop1.AutoSP = 4018
        CasLoop1.Autotune = 4020
        CasLoop1.AutoStatus = 4022

        ' =========================================================================
        ' Cascade loop 2 (PID 2)
        ' =========================================================================

        CasLoop2.PV = 4380
        ' CasLoop2 addresses are CasLoop1's plus 200, for example PV 4180 to 4380 and PVInner 4182
        ' to 4382. The exceptions are CurrentSetpointProfile, which steps by 2 (16610 to 16612),
        ' and Mode, which stays 2730.
        CasLoop2.PVInner = 4382
        CasLoop2.Setpoint = 4242
        CasLoop2.CurrentSP = 4390
        CasLoop2.CurrentSetpointProfile = 16612
        CasLoop2.HeatPower = 4374
        CasLoop2.CoolPower = 4376
        CasLoop2.ManualPower = 4244
        CasLoop2.Mode = 2730
        CasLoop2.ModeActive = 4212
        CasLoop2.ControlAction = 0
        CasLoop2.RampAction = 4254
        CasLoop2.RampScale = 4256
        CasLoop2.RampRate = 4258
        CasLoop2.Integral = 4270
        CasLoop2.Derivative = 4272
        CasLoop2.DeadBand = 4306
        CasLoop2.HeatPB = 4266
        CasLoop2.CoolPB = 4268
        CasLoop2.AutoAg = 4216
        CasLoop2.AutoSP = 4218
        CasLoop2.Autotune = 4220
        CasLoop2.AutoStatus = 4222

    End Sub

    ''' <summary>
    ''' This holds one limit controller's registers. LimitSlots holds six of them, picked by index
    ''' from the limit slot values in SetupInfo.
    ''' </summary>
    Private Structure LimitAddresses
        Dim LimitTemp As Integer
        Dim HiLimit As Integer
        Dim LoLimit As Integer
        Dim ClearLimit As Integer
        Dim LimitStatus As Integer
    End Structure

    ''' <summary>
    ''' Index 0..5 is the slot selection. From one slot to the next, LimitTemp rises by 440 (27586
    ''' to 28026) and the other four registers rise by 60 (11246 to 11306, 11250 to 11310).
    ''' ConfigureLimits ignores an index outside this range.
    ''' </summary>
    Private Shared ReadOnly LimitSlots As LimitAddresses() = New LimitAddresses() {
        New LimitAddresses With {.LimitTemp = 27586, .HiLimit = 11246, .LoLimit = 11244, .ClearLimit = 11266, .LimitStatus = 11250},
        New LimitAddresses With {.LimitTemp = 28026, .HiLimit = 11306, .LoLimit = 11304, .ClearLimit = 11326, .LimitStatus = 11310},
        New LimitAddresses With {.LimitTemp = 28466, .HiLimit = 11366, .LoLimit = 11364, .ClearLimit = 11386, .LimitStatus = 11370},
        New LimitAddresses With {.LimitTemp = 28906, .HiLimit = 11426, .LoLimit = 11424, .ClearLimit = 11446, .LimitStatus = 11430},
        New LimitAddresses With {.LimitTemp = 29346, .HiLimit = 11486, .LoLimit = 11484, .ClearLimit = 11506, .LimitStatus = 11490},
        New LimitAddresses With {.LimitTemp = 29786, .HiLimit = 11546, .LoLimit = 11544, .ClearLimit = 11566, .LimitStatus = 11550}
    }

    ' Profile addresses (not loop-dependent)
    Private Const PROFILE_STATUS_ADDR As Integer = 16568
    ''' <summary>
    ''' The profile registers are the same for every loop configuration, so SaveValues copies them
    ''' onto Main1 before any loop is processed.
    ''' </summary>
    Private Const STEP_TYPE_ADDR As Integer = 16592
    Private Const STEP_NUMBER_ADDR As Integer = 16590
    Private Const STEP_TIME_HR_ADDR As Integer = 16626
    Private Const STEP_TIME_MIN_ADDR As Integer = 16624
    Private Const STEP_TIME_SEC_ADDR As Integer = 16622
    Private Const TOTAL_TIME_HR_ADDR As Integer = 16572
    Private Const TOTAL_TIME_MIN_ADDR As Integer = 16570
    Private Const NUM_FILE_STEPS_ADDR As Integer = 16820
    Private Const ACTIVE_PROFILE_ADDR As Integer = 16588

    ' =========================================================================
    ' Applies the saved setup to all forms
    ' =========================================================================

    Public Shared Sub SaveValues(SetupInfoTemp As SetupInfo, ControlMain As Main1, Control1 As Control1, Alarm1 As Alarm1,
                                 Alarm2 As Alarm2, SetupGraph As SetupGraph, Tune As Tune, DataLogSetup As DataLogSetup,
                                 SoftAlarms As SoftAlarms, ComPort As AxMBAXPLib.AxMbaxp, ProfileEditor As ProfileEditor, Variables As Variables)
        ' An exception anywhere below shows its message and abandons the remaining steps. Forms
        ' the earlier steps already changed keep those changes, and forms handled by later steps
        ' keep their previous state.
        Try
            ' Reset displayed setpoints to defaults
            ControlMain.CurrentSetpoint1.Text = "----"
            ControlMain.TargetSetpoint1.Text = "----"
            ControlMain.CurrentSetpoint2.Text = "----"
            ControlMain.TargetSetpoint2.Text = "----"

            ' The profile target and current SP widgets are shown or hidden from the PV names
            ' alone, before any loop data is looked at.
            ConfigureProfileVisibility(ControlMain, SetupInfoTemp)
            ' These ten profile registers are copied unconditionally, so Main1 holds them even
            ' when no profile PV name is set.
            ControlMain.ProfileStatusAddr = PROFILE_STATUS_ADDR
            ControlMain.StepTypeAddr = STEP_TYPE_ADDR
            ControlMain.StepNumberAddr = STEP_NUMBER_ADDR
            ControlMain.StepTimeHrAddr = STEP_TIME_HR_ADDR
            ControlMain.StepTimeMinAddr = STEP_TIME_MIN_ADDR
            ControlMain.StepTimeSecAddr = STEP_TIME_SEC_ADDR
            ControlMain.TotalTimeHrAddr = TOTAL_TIME_HR_ADDR
            ControlMain.TotalTimeMinAddr = TOTAL_TIME_MIN_ADDR
            ControlMain.NumberFileStepsAddr = NUM_FILE_STEPS_ADDR
            ControlMain.ActiveProfileAddr = ACTIVE_PROFILE_ADDR
            ' All four zone panels are hidden first, so only the loops that ConfigureLoopUI
            ' re-shows end up visible. A loop dropped from the configuration does not keep its old
            ' panel.
            ControlMain.ZonePanel1.Visible = False
            ControlMain.ZonePanel2.Visible = False
            ControlMain.ZonePanel3.Visible = False
            ControlMain.ZonePanel4.Visible = False

            ' LoopConfiguration supplies the enabled flags and input names for each loop.
            ' BuildLoopSetups combines these with the WELVIMEXConfig code to pick an address table for
            ' each logical loop.
            Dim loopCfg As LoopConfiguration = LoopConfiguration.ConfigureControlLoops(SetupInfoTemp)
            Dim setups As LogicalLoopSetup() = BuildLoopSetups(SetupInfoTemp.WELVIMEXConfig, SetupInfoTemp, loopCfg)

            ' nextHwZone counts chart zone series: one per standard loop and two per cascade loop
            ' (outer and inner PV). For config "B" with three loops enabled, loop 1 gets Zone 1
            ' (inner Zone 2), loop 2 gets Zone 3 (inner Zone 4) and loop 3 gets Zone 5.
            Dim nextHwZone As Integer = 1
            ' Logical loops run in ascending order, so hardware zone numbers follow logical loop
            ' order.
            For logicalLoop As Integer = 1 To 4
                Dim cfg As LogicalLoopSetup = setups(logicalLoop - 1)
                ' A disabled slot is skipped without advancing the counter, so zone numbers stay
                ' packed over the enabled loops only.
                If Not cfg.Enabled Then Continue For
                ' Addresses are assigned before ConfigureLoopUI checks for an empty name. A loop
                ' with no primary name therefore still gets its registers, but none of its widgets
                ' are shown.
                AssignAddresses(ControlMain, logicalLoop, cfg)
                ConfigureLoopUI(logicalLoop, cfg, nextHwZone, ControlMain, Control1, Tune, SetupGraph, DataLogSetup, ProfileEditor)
                ' The counter advances even when ConfigureLoopUI returned early on an empty name,
                ' so later loops keep their hardware zone numbers.
                nextHwZone += 1
                If cfg.IsCascade Then nextHwZone += 1
            Next

            ' This must run after every ConfigureLoopUI call, because it copies the visibility
            ' those calls set on SPValue, SPLbl and the Zone labels. Run earlier, it would mirror
            ' the hidden reset state instead.
            SyncPanelVisibility(ControlMain, SetupInfoTemp)
            ' SP buttons 1 and 2 follow the enabled state of the control menu item. Buttons 3 and
            ' 4 keep their enabled state.
            ControlMain.SPBtn1.Enabled = ControlMain.ControlMenuItem.Enabled
            ControlMain.SPBtn2.Enabled = ControlMain.ControlMenuItem.Enabled
            ' The limit, event, alarm and profile name steps read SetupInfo only and do not depend
            ' on the loop setups built above.
            ConfigureLimits(ControlMain, SetupInfoTemp, SetupGraph, DataLogSetup)
            ConfigureEvents(ControlMain, SetupInfoTemp, DataLogSetup, ProfileEditor)
            ConfigureAlarms(ControlMain, Alarm1, Alarm2, DataLogSetup, SetupInfoTemp)
            ConfigureProfileNames(ControlMain, SetupInfoTemp, DataLogSetup)
            ' These copies run after ConfigureLoopUI has written the "<name> Target SP" texts into
            ' SPLbl. Labels of loops it skipped take whatever text SPLbl already had.
            ControlMain.SPLabel1.Text = ControlMain.SPLbl1.Text
            ControlMain.SPLabel2.Text = ControlMain.SPLbl2.Text
            ControlMain.SPLabel3.Text = ControlMain.SPLbl3.Text
            ControlMain.SPLabel4.Text = ControlMain.SPLbl4.Text

        Catch ex As Exception
            ' Only the message text is shown and the method then returns normally, so the caller
            ' cannot tell the setup was applied only in part.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ' =========================================================================
    ' Build logical loop setup list from config string and settings
    ' Returns array indexed 0..3 for loops 1..4; entry is .Enabled = False if unused
    ' =========================================================================

    Private Shared Function BuildLoopSetups(
            config As String, info As SetupInfo, loopCfg As LoopConfiguration) As LogicalLoopSetup()

        ' Dim result(3) creates four elements, indexes 0..3 for logical loops 1..4. Each starts as
        ' a default structure with Enabled False.
        Dim result(3) As LogicalLoopSetup

        ' Codes "1" to "4" give that many standard loops. Codes "6" to "9" put cascade loop 1
        ' first, followed by zero to three standard loops. Codes "A" to "C" put two cascades
        ' first, followed by zero to two standard loops. Any other code returns all four entries
        ' disabled.
        Select Case config
            Case "1" ' Standard loop 1
                ' Returning early yields the same all-disabled array as falling through to the
                ' end.
                If Not loopCfg.Loop1Enabled Then Return result
                result(0) = MakeSetup(StdLoop1, loopCfg, 1, info, isCascade:=False)

            Case "2" ' Standard loop 1 + standard loop 2
                If loopCfg.Loop1Enabled Then result(0) = MakeSetup(StdLoop1, loopCfg, 1, info, isCascade:=False)
                If loopCfg.Loop2Enabled Then result(1) = MakeSetup(StdLoop2, loopCfg, 2, info, isCascade:=False)

            Case "3" ' Standard loop 1 + standard loop 2 + standard loop 3
                If loopCfg.Loop1Enabled Then result(0) = MakeSetup(StdLoop1, loopCfg, 1, info, isCascade:=False)
                If loopCfg.Loop2Enabled Then result(1) = MakeSetup(StdLoop2, loopCfg, 2, info, isCascade:=False)
                If loopCfg.Loop3Enabled Then result(2) = MakeSetup(StdLoop3, loopCfg, 3, info, isCascade:=False)

            Case "4" ' Standard loop 1-4
                If loopCfg.Loop1Enabled Then result(0) = MakeSetup(StdLoop1, loopCfg, 1, info, isCascade:=False)
                If loopCfg.Loop2Enabled Then result(1) = MakeSetup(StdLoop2, loopCfg, 2, info, isCascade:=False)
                If loopCfg.Loop3Enabled Then result(2) = MakeSetup(StdLoop3, loopCfg, 3, info, isCascade:=False)
                If loopCfg.Loop4Enabled Then result(3) = MakeSetup(StdLoop4, loopCfg, 4, info, isCascade:=False)

            Case "6" ' Cascade loop 1
                If Not loopCfg.Loop1Enabled Then Return result
                result(0) = MakeSetup(CasLoop1, loopCfg, 1, info, isCascade:=True)

            ' Once a cascade occupies logical loop 1, the standard loops shift up one logical
            ' number. Hardware StdLoop1 becomes logical loop 2 and takes its names and units from
            ' the loop 2 settings.
            Case "7" ' Cascade loop 1 + standard loop 1
                If loopCfg.Loop1Enabled Then result(0) = MakeSetup(CasLoop1, loopCfg, 1, info, isCascade:=True)
                ' In every cascade mix, AdjustCurSP gives StdLoop1 the 2880 current-SP register.
                ' StdLoop2 and StdLoop3 keep their own CurrentSP values.
                If loopCfg.Loop2Enabled Then result(1) = MakeSetup(AdjustCurSP(StdLoop1, STD1_CURSP_CASCADE), loopCfg, 2, info, isCascade:=False)

            Case "8" ' Cascade loop 1 + standard loop 1 + standard loop 2
                If loopCfg.Loop1Enabled Then result(0) = MakeSetup(CasLoop1, loopCfg, 1, info, isCascade:=True)
                If loopCfg.Loop2Enabled Then result(1) = MakeSetup(AdjustCurSP(StdLoop1, STD1_CURSP_CASCADE), loopCfg, 2, info, isCascade:=False)
                ' StdLoop2 here serves logical loop 3 with its normal CurrentSP of 2970.
                If loopCfg.Loop3Enabled Then result(2) = MakeSetup(StdLoop2, loopCfg, 3, info, isCascade:=False)

            Case "9" ' Cascade loop 1 + standard loop 1 + standard loop 2 + standard loop 3
                If loopCfg.Loop1Enabled Then result(0) = MakeSetup(CasLoop1, loopCfg, 1, info, isCascade:=True)
                If loopCfg.Loop2Enabled Then result(1) = MakeSetup(AdjustCurSP(StdLoop1, STD1_CURSP_CASCADE), loopCfg, 2, info, isCascade:=False)
                If loopCfg.Loop3Enabled Then result(2) = MakeSetup(StdLoop2, loopCfg, 3, info, isCascade:=False)
                If loopCfg.Loop4Enabled Then result(3) = MakeSetup(StdLoop3, loopCfg, 4, info, isCascade:=False)

            ' With two cascades, logical loops 1 and 2 are cascade. Any standard loops become
            ' logical 3 and 4, which MakeSetup never gives a secondary name.
            Case "A" ' Cascade loop 1 + cascade loop 2
                If loopCfg.Loop1Enabled Then result(0) = MakeSetup(CasLoop1, loopCfg, 1, info, isCascade:=True)
                If loopCfg.Loop2Enabled Then result(1) = MakeSetup(CasLoop2, loopCfg, 2, info, isCascade:=True)

            Case "B" ' Cascade loop 1 + cascade loop 2 + standard loop 1
                If loopCfg.Loop1Enabled Then result(0) = MakeSetup(CasLoop1, loopCfg, 1, info, isCascade:=True)
                If loopCfg.Loop2Enabled Then result(1) = MakeSetup(CasLoop2, loopCfg, 2, info, isCascade:=True)
                If loopCfg.Loop3Enabled Then result(2) = MakeSetup(AdjustCurSP(StdLoop1, STD1_CURSP_CASCADE), loopCfg, 3, info, isCascade:=False)

            Case "C" ' Cascade loop 1 + cascade loop 2 + standard loop 1 + standard loop 2
                If loopCfg.Loop1Enabled Then result(0) = MakeSetup(CasLoop1, loopCfg, 1, info, isCascade:=True)
                If loopCfg.Loop2Enabled Then result(1) = MakeSetup(CasLoop2, loopCfg, 2, info, isCascade:=True)
                If loopCfg.Loop3Enabled Then result(2) = MakeSetup(AdjustCurSP(StdLoop1, STD1_CURSP_CASCADE), loopCfg, 3, info, isCascade:=False)
                If loopCfg.Loop4Enabled Then result(3) = MakeSetup(StdLoop2, loopCfg, 4, info, isCascade:=False)

        End Select
        ' Entries no Case filled keep Enabled False and Nothing names, and SaveValues skips them.
        Return result
    End Function

    ''' <summary>MakeSetup: build one logical loop config entry.</summary>
    Private Shared Function MakeSetup(
            addr As LoopAddresses, lc As LoopConfiguration,
            logicalLoop As Integer, info As SetupInfo,
            isCascade As Boolean) As LogicalLoopSetup

        ' This always builds an entry with Enabled True. Whether the loop is enabled is decided by
        ' the caller before calling, not checked here.
        Dim s As New LogicalLoopSetup
        s.Enabled = True
        s.IsCascade = isCascade
        s.Addresses = addr
        ' logicalLoop chooses which LoopConfiguration names and SetupInfo units are copied. A
        ' value outside 1..4 leaves the names and units Nothing.
        Select Case logicalLoop
            Case 1
                s.PrimaryName = lc.Loop1PrimaryInput
                ' The secondary name is read only when the loop is cascade. This matches
                ' BuildLoopSetups, which places cascades only in logical slots 1 and 2.
                s.SecondaryName = If(isCascade, lc.Loop1SecondaryInput, "")
                s.Units = info.LoopUnits1
            Case 2
                s.PrimaryName = lc.Loop2PrimaryInput
                s.SecondaryName = If(isCascade, lc.Loop2SecondaryInput, "")
                s.Units = info.LoopUnits2
            Case 3
                s.PrimaryName = lc.Loop3PrimaryInput
                s.SecondaryName = ""
                s.Units = info.LoopUnits3
            Case 4
                s.PrimaryName = lc.Loop4PrimaryInput
                s.SecondaryName = ""
                s.Units = info.LoopUnits4
        End Select
        Return s
    End Function

    ''' <summary>
    ''' AdjustCurSP: copy of a loop's addresses with the current SP register replaced.
    ''' Used for a standard loop that runs alongside a cascade loop.
    ''' </summary>
    Private Shared Function AdjustCurSP(addr As LoopAddresses, newCurSP As Integer) As LoopAddresses
        ' LoopAddresses is a structure, so this assignment copies it. Changing a.CurrentSP leaves
        ' the shared StdLoop1 table intact for other configurations.
        Dim a = addr
        a.CurrentSP = newCurSP
        Return a
    End Function

    ' =========================================================================
    ' AssignAddresses: copy register addresses onto cm fields
    ' =========================================================================

    Private Shared Sub AssignAddresses(cm As Main1, loopNum As Integer, cfg As LogicalLoopSetup)
        ' Main1 stores addresses by logical loop number. Which hardware table feeds them was
        ' already decided in BuildLoopSetups.
        Dim a = cfg.Addresses
        ' A loopNum outside 1..4 matches no Case and copies nothing.
        Select Case loopNum
            Case 1
                cm.ZoneTempAddr1 = a.PV
                cm.SetPoint1Addr = a.Setpoint
                cm.CurrentSP1Addr = a.CurrentSP
                cm.HeatPower1Addr = a.HeatPower
                cm.CoolPower1Addr = a.CoolPower
                cm.Mode1Addr = a.Mode
                cm.Mode1ActiveAddr = a.ModeActive
                cm.ControlActionAddr1 = a.ControlAction
                cm.RampActionAddr1 = a.RampAction
                cm.RampScaleAddr1 = a.RampScale
                cm.RampRateAddr1 = a.RampRate
                cm.HeatPBAddr1 = a.HeatPB
                cm.CoolPBAddr1 = a.CoolPB
                cm.IntAddr1 = a.Integral
                cm.DerAddr1 = a.Derivative
                cm.DeadBandAddr1 = a.DeadBand
                cm.AutoAgAddr1 = a.AutoAg
                cm.AutoSPAddr1 = a.AutoSP
                cm.AutotuneAddr1 = a.Autotune
                cm.AutoStatusAddr1 = a.AutoStatus
                ' ManualPower and CurrentSetpointProfile are copied only when nonzero, so a
                ' standard table leaves these Main1 fields unchanged.
                If a.ManualPower > 0 Then cm.ManualPwrAddr1 = a.ManualPower
                If a.CurrentSetpointProfile > 0 Then cm.CurrentSetpointAddr = a.CurrentSetpointProfile
                ' Inner PV
                If cfg.IsCascade AndAlso a.PVInner > 0 Then cm.ZoneTempAddr2 = a.PVInner

            ' Logical loop 2's outer PV goes to ZoneTempAddr3, because ZoneTempAddr2 is used for
            ' logical loop 1's inner PV.
            Case 2
                cm.ZoneTempAddr3 = a.PV
                cm.SetPoint2Addr = a.Setpoint
                cm.CurrentSP2Addr = a.CurrentSP
                cm.HeatPower2Addr = a.HeatPower
                cm.CoolPower2Addr = a.CoolPower
                cm.Mode2Addr = a.Mode
                cm.Mode2ActiveAddr = a.ModeActive
                cm.ControlActionAddr2 = a.ControlAction
                cm.RampActionAddr2 = a.RampAction
                cm.RampScaleAddr2 = a.RampScale
                cm.RampRateAddr2 = a.RampRate
                cm.HeatPBAddr2 = a.HeatPB
                cm.CoolPBAddr2 = a.CoolPB
                cm.IntAddr2 = a.Integral
                cm.DerAddr2 = a.Derivative
                cm.DeadBandAddr2 = a.DeadBand
                cm.AutoAgAddr2 = a.AutoAg
                cm.AutoSPAddr2 = a.AutoSP
                cm.AutotuneAddr2 = a.Autotune
                cm.AutoStatusAddr2 = a.AutoStatus
                If a.ManualPower > 0 Then cm.ManualPwrAddr2 = a.ManualPower
                If a.CurrentSetpointProfile > 0 Then cm.CurrentSetpointAddr2 = a.CurrentSetpointProfile
                If cfg.IsCascade AndAlso a.PVInner > 0 Then cm.ZoneTempAddr4 = a.PVInner

            Case 3
                cm.ZoneTempAddr5 = a.PV
                cm.SetPoint3Addr = a.Setpoint
                cm.CurrentSP3Addr = a.CurrentSP
                cm.HeatPower3Addr = a.HeatPower
                cm.CoolPower3Addr = a.CoolPower
                cm.Mode3Addr = a.Mode
                cm.Mode3ActiveAddr = a.ModeActive
                cm.ControlActionAddr3 = a.ControlAction
                cm.RampActionAddr3 = a.RampAction
                cm.RampScaleAddr3 = a.RampScale
                cm.RampRateAddr3 = a.RampRate
                cm.HeatPBAddr3 = a.HeatPB
                cm.CoolPBAddr3 = a.CoolPB
                cm.IntAddr3 = a.Integral
                cm.DerAddr3 = a.Derivative
                cm.DeadBandAddr3 = a.DeadBand
                cm.AutoAgAddr3 = a.AutoAg
                cm.AutoSPAddr3 = a.AutoSP
                cm.AutotuneAddr3 = a.Autotune
                cm.AutoStatusAddr3 = a.AutoStatus
                ' Loop 3 has no inner PV or profile setpoint address

            Case 4
                ' Loop 4 copies the same twenty plain fields as loop 3, without ManualPower,
                ' profile setpoint or inner PV.
                cm.ZoneTempAddr6 = a.PV
                cm.SetPoint4Addr = a.Setpoint
                cm.CurrentSP4Addr = a.CurrentSP
                cm.HeatPower4Addr = a.HeatPower
                cm.CoolPower4Addr = a.CoolPower
                cm.Mode4Addr = a.Mode
                cm.Mode4ActiveAddr = a.ModeActive
                cm.ControlActionAddr4 = a.ControlAction
                cm.RampActionAddr4 = a.RampAction
                cm.RampScaleAddr4 = a.RampScale
                cm.RampRateAddr4 = a.RampRate
                cm.HeatPBAddr4 = a.HeatPB
                cm.CoolPBAddr4 = a.CoolPB
                cm.IntAddr4 = a.Integral
                cm.DerAddr4 = a.Derivative
                cm.DeadBandAddr4 = a.DeadBand
                cm.AutoAgAddr4 = a.AutoAg
                cm.AutoSPAddr4 = a.AutoSP
                cm.AutotuneAddr4 = a.Autotune
                cm.AutoStatusAddr4 = a.AutoStatus
        End Select
    End Sub

    ' =========================================================================
    ' ConfigureLoopUI: set all form labels and variables for one logical loop
    ' =========================================================================

    Private Shared Sub ConfigureLoopUI(
            loopNum As Integer, cfg As LogicalLoopSetup, hwZoneIdx As Integer,
            cm As Main1, c1 As Control1, tune As Tune, sg As SetupGraph,
            dls As DataLogSetup, pe As ProfileEditor)

        ' Every label below is PrimaryName plus a fixed suffix. For example, "Chamber" gives
        ' "Chamber Target SP", "Chamber Current SP", "Chamber Heat PWR" and "Chamber Cool PWR".
        Dim name As String = cfg.PrimaryName
        ' An empty or Nothing name returns before any widget is shown, so the loop's zone panel
        ' stays hidden from the reset in SaveValues.
        If String.IsNullOrEmpty(name) Then Return

        ' --- Main1 zone panel ---
        SetZonePanelVisible(cm, loopNum, True)
        ' Each helper maps loopNum 1..4 to the matching numbered control and ignores any other
        ' number.
        SetZoneLabelText(cm, loopNum, name)
        SetZoneLabelVisible(cm, loopNum, True)
        SetZoneValueVisible(cm, loopNum, True)

        ' --- Control1 big temp ---
        SetLoopTempText(c1, loopNum, name)

        ' --- Main1 SP panel ---
        SetSPVisible(cm, loopNum, True)

        ' --- Main1 PID panel ---
        SetPIDVisible(cm, loopNum, True)

        ' --- SP/CurSP label text ---
        SetSPLblText(cm, loopNum, name & " Target SP")
        ' The same suffixed names are repeated on SetupGraph and as chart series names below, so
        ' all three forms show matching text for one loop.
        SetCurSPLblText(cm, loopNum, name & " Current SP")

        ' --- PID heat/cool labels ---
        SetHeatLblText(cm, loopNum, name & " Heat PWR")
        SetCoolLblText(cm, loopNum, name & " Cool PWR")

        ' --- ControlLoopName variable ---
        SetControlLoopName(cm, loopNum, name)

        ' --- SetupGraph label texts ---
        SetGraphSPLabel(sg, loopNum, name & " Target SP")
        SetGraphCurSP(sg, loopNum, name & " Current SP")
        SetGraphHeat(sg, loopNum, name & " Heat PWR")
        SetGraphCool(sg, loopNum, name & " Cool PWR")

        ' --- Tune PID group box ---
        SetTuneGrpVisible(tune, loopNum, True)
        ' Cascade loops show the outer PID and cascade range groups and rename the inner group and
        ' dead-band button. Standard loops hide those groups but do not reset the dead-band button
        ' text, which keeps its previous value.
        If cfg.IsCascade Then
            SetTuneGrpText(tune, loopNum, name & " Cascade Loop")
            SetTuneOuterVisible(tune, loopNum, True)
            SetTuneCascadeRangeVisible(tune, loopNum, True)
            SetTuneInnerText(tune, loopNum, "Inner PID Loop")
            SetTuneDeadBandText(tune, loopNum, "Inner Dead Band")
        Else
            SetTuneGrpText(tune, loopNum, name & " Control Loop")
            SetTuneOuterVisible(tune, loopNum, False)
            SetTuneCascadeRangeVisible(tune, loopNum, False)
            SetTuneInnerText(tune, loopNum, "PID Parameters")
        End If

        ' --- DataLogSetup group boxes ---
        SetDLControlGrpText(dls, loopNum, name)
        SetDLControlGrpVisible(dls, loopNum, True)
        SetDLZoneOuterVisible(dls, loopNum, True)
        SetDLZoneOuterText(dls, loopNum, name)
        ' The inner PV log checkbox is shown only for cascade loops. Its text is set further down,
        ' and only when a secondary name exists.
        SetDLZoneInnerVisible(dls, loopNum, cfg.IsCascade)

        ' --- SetupGraph PID group box ---
        If cfg.IsCascade Then
            SetGraphPIDGrpText(sg, loopNum, name & " Cascade Loop")
        Else
            SetGraphPIDGrpText(sg, loopNum, name & " Control Loop")
        End If

        ' --- RealTimeChartManager series names on Main1.ChartManager ---
        Dim chartMgr As RealTimeChartManager = cm.ChartManager
        ' If ChartManager is Nothing, series naming is skipped while all the form labels are still
        ' set.
        If chartMgr IsNot Nothing Then
            ' Zone series are keyed by hardware zone index, while PID series are keyed by logical
            ' loop number. For example, a standard loop in logical slot 3 after two cascades
            ' renames "Zone 5" but "PID 3 Setpoint".
            chartMgr.SetSeriesDisplayName(String.Format("Zone {0}", hwZoneIdx), name)
            chartMgr.SetSeriesDisplayName(String.Format("PID {0} Setpoint", loopNum), name & " Target SP")
            chartMgr.SetSeriesDisplayName(String.Format("PID {0} Current SP", loopNum), name & " Current SP")
            chartMgr.SetSeriesDisplayName(String.Format("PID {0} Heat PWR", loopNum), name & " Heat PWR")
            chartMgr.SetSeriesDisplayName(String.Format("PID {0} Cool PWR", loopNum), name & " Cool PWR")
        End If

        ' --- Cascade inner loop display ---
        If cfg.IsCascade AndAlso Not String.IsNullOrEmpty(cfg.SecondaryName) Then
            ' Main1.CascadeInner Box/Label
            SetCascadeInnerVisible(cm, c1, loopNum, True)
            ' This sets both Main1's inner label and Control1's monitor label. The helpers handle
            ' loops 1 and 2 only.
            SetCascadeInnerText(cm, c1, loopNum, cfg.SecondaryName)

            ' DataLogSetup inner checkbox
            SetDLZoneInnerText(dls, loopNum, cfg.SecondaryName)

            ' Store cascade names on Main1 for runtime use in ControlMain
            SetCascadePriInput(cm, loopNum, name)
            SetCascadeSecInput(cm, loopNum, cfg.SecondaryName)

            ' Cascade second series (inner PV)
            If chartMgr IsNot Nothing Then
                ' The inner PV series is the hardware zone right after the outer one, which is why
                ' SaveValues advanced its counter by two for cascades.
                chartMgr.SetSeriesDisplayName(String.Format("Zone {0}", hwZoneIdx + 1), cfg.SecondaryName)
            End If
        End If

        ' --- Loop 2 tolerance checkboxes and profile SP group ---
        If loopNum = 2 Then
            ' Only logical loop 2 turns these tolerance checkboxes and the profile SP group on.
            ' Nothing in this class turns them off again.
            dls.HighTolCkBx2.Visible = True
            dls.LowTolCkBx2.Visible = True
            sg.ProfileSPGrpBx2.Visible = True
        End If

    End Sub

    ' ---- Individual UI setter helpers ----

    ' --- Zone panel ---
    Private Shared Sub SetZonePanelVisible(cm As Main1, n As Integer, v As Boolean)
        ' Each setter below is a Select on the logical loop number with no Case Else, so an
        ' out-of-range number changes nothing.
        Select Case n
            Case 1 : cm.ZonePanel1.Visible = v
            Case 2 : cm.ZonePanel2.Visible = v
            Case 3 : cm.ZonePanel3.Visible = v
            Case 4 : cm.ZonePanel4.Visible = v
        End Select
    End Sub

    Private Shared Sub SetZoneLabelText(cm As Main1, n As Integer, t As String)
        Select Case n
            Case 1 : cm.Zone1Lbl.Text = t
            Case 2 : cm.Zone2Lbl.Text = t
            Case 3 : cm.Zone3Lbl.Text = t
            Case 4 : cm.Zone4Lbl.Text = t
        End Select
    End Sub

    Private Shared Sub SetZoneLabelVisible(cm As Main1, n As Integer, v As Boolean)
        Select Case n
            Case 1 : cm.Zone1Lbl.Visible = v
            Case 2 : cm.Zone2Lbl.Visible = v
            Case 3 : cm.Zone3Lbl.Visible = v
            Case 4 : cm.Zone4Lbl.Visible = v
        End Select
    End Sub

    Private Shared Sub SetZoneValueVisible(cm As Main1, n As Integer, v As Boolean)
        Select Case n
            Case 1 : cm.ZoneValue1.Visible = v
            Case 2 : cm.ZoneValue2.Visible = v
            Case 3 : cm.ZoneValue3.Visible = v
            Case 4 : cm.ZoneValue4.Visible = v
        End Select
    End Sub

    ' --- Control1 big temp ---
    Private Shared Sub SetLoopTempText(c1 As Control1, n As Integer, t As String)
        Select Case n
            Case 1 : c1.Loop1Temp.Text = t
            Case 2 : c1.Loop2Temp.Text = t
            Case 3 : c1.Loop3Temp.Text = t
            Case 4 : c1.Loop4Temp.Text = t
        End Select
    End Sub

    ' --- Main1 SP panel ---
    Private Shared Sub SetSPVisible(cm As Main1, n As Integer, v As Boolean)
        Select Case n
            Case 1
                cm.SPValue1.Visible = v : cm.SPLbl1.Visible = v
                cm.CurSPValue1.Visible = v : cm.CurSPLbl1.Visible = v
            Case 2
                cm.SPValue2.Visible = v : cm.SPLbl2.Visible = v
                cm.CurSPValue2.Visible = v : cm.CurSPLbl2.Visible = v
            Case 3
                cm.SPValue3.Visible = v : cm.SPLbl3.Visible = v
                cm.CurSPValue3.Visible = v : cm.CurSPLbl3.Visible = v
            Case 4
                cm.SPValue4.Visible = v : cm.SPLbl4.Visible = v
                cm.CurSPValue4.Visible = v : cm.CurSPLbl4.Visible = v
        End Select
    End Sub

    ' --- Main1 PID panel ---
    Private Shared Sub SetPIDVisible(cm As Main1, n As Integer, v As Boolean)
        Select Case n
            Case 1
                cm.PIDHeatValue1.Visible = v : cm.PIDHeatLbl1.Visible = v
                cm.PIDCoolValue1.Visible = v : cm.PIDCoolLbl1.Visible = v
            Case 2
                cm.PIDHeatValue2.Visible = v : cm.PIDHeatLbl2.Visible = v
                cm.PIDCoolValue2.Visible = v : cm.PIDCoolLbl2.Visible = v
            Case 3
                cm.PIDHeatValue3.Visible = v : cm.PIDHeatLbl3.Visible = v
                cm.PIDCoolValue3.Visible = v : cm.PIDCoolLbl3.Visible = v
            Case 4
                cm.PIDHeatValue4.Visible = v : cm.PIDHeatLbl4.Visible = v
                cm.PIDCoolValue4.Visible = v : cm.PIDCoolLbl4.Visible = v
        End Select
    End Sub

    ' --- Text setters ---
    Private Shared Sub SetSPLblText(cm As Main1, n As Integer, t As String)
        Select Case n
            Case 1 : cm.SPLbl1.Text = t
            Case 2 : cm.SPLbl2.Text = t
            Case 3 : cm.SPLbl3.Text = t
            Case 4 : cm.SPLbl4.Text = t
        End Select
    End Sub

    Private Shared Sub SetCurSPLblText(cm As Main1, n As Integer, t As String)
        Select Case n
            Case 1 : cm.CurSPLbl1.Text = t
            Case 2 : cm.CurSPLbl2.Text = t
            Case 3 : cm.CurSPLbl3.Text = t
            Case 4 : cm.CurSPLbl4.Text = t
        End Select
    End Sub

    Private Shared Sub SetHeatLblText(cm As Main1, n As Integer, t As String)
        Select Case n
            Case 1 : cm.PIDHeatLbl1.Text = t
            Case 2 : cm.PIDHeatLbl2.Text = t
            Case 3 : cm.PIDHeatLbl3.Text = t
            Case 4 : cm.PIDHeatLbl4.Text = t
        End Select
    End Sub

    Private Shared Sub SetCoolLblText(cm As Main1, n As Integer, t As String)
        Select Case n
            Case 1 : cm.PIDCoolLbl1.Text = t
            Case 2 : cm.PIDCoolLbl2.Text = t
            Case 3 : cm.PIDCoolLbl3.Text = t
            Case 4 : cm.PIDCoolLbl4.Text = t
        End Select
    End Sub

    Private Shared Sub SetControlLoopName(cm As Main1, n As Integer, t As String)
        Select Case n
            Case 1 : cm.ControlLoopName1 = t
            Case 2 : cm.ControlLoopName2 = t
            Case 3 : cm.ControlLoopName3 = t
            Case 4 : cm.ControlLoopName4 = t
        End Select
    End Sub

    Private Shared Sub SetGraphSPLabel(sg As SetupGraph, n As Integer, t As String)
        Select Case n
            Case 1 : sg.SPLabel1.Text = t
            Case 2 : sg.SPLabel2.Text = t
            Case 3 : sg.SPLabel3.Text = t
            Case 4 : sg.SPLabel4.Text = t
        End Select
    End Sub

    Private Shared Sub SetGraphCurSP(sg As SetupGraph, n As Integer, t As String)
        Select Case n
            Case 1 : sg.PIDCurSP1.Text = t
            Case 2 : sg.PIDCurSP2.Text = t
            Case 3 : sg.PIDCurSP3.Text = t
            Case 4 : sg.PIDCurSP4.Text = t
        End Select
    End Sub

    Private Shared Sub SetGraphHeat(sg As SetupGraph, n As Integer, t As String)
        Select Case n
            Case 1 : sg.PID1Heat.Text = t
            Case 2 : sg.PID2Heat.Text = t
            Case 3 : sg.PID3Heat.Text = t
            Case 4 : sg.PID4Heat.Text = t
        End Select
    End Sub

    Private Shared Sub SetGraphCool(sg As SetupGraph, n As Integer, t As String)
        Select Case n
            Case 1 : sg.PID1Cool.Text = t
            Case 2 : sg.PID2Cool.Text = t
            Case 3 : sg.PID3Cool.Text = t
            Case 4 : sg.PID4Cool.Text = t
        End Select
    End Sub

    Private Shared Sub SetGraphPIDGrpText(sg As SetupGraph, n As Integer, t As String)
        Select Case n
            Case 1 : sg.PIDGrpBx1.Text = t
            Case 2 : sg.PIDGrpBx2.Text = t
            Case 3 : sg.PIDGrpBx3.Text = t
            Case 4 : sg.PIDGrpBx4.Text = t
        End Select
    End Sub

    Private Shared Sub SetTuneGrpVisible(t As Tune, n As Integer, v As Boolean)
        Select Case n
            Case 1 : t.PIDGrpBx1.Visible = v
            Case 2 : t.PIDGrpBx2.Visible = v
            Case 3 : t.PIDGrpBx3.Visible = v
            Case 4 : t.PIDGrpBx4.Visible = v
        End Select
    End Sub

    Private Shared Sub SetTuneGrpText(t As Tune, n As Integer, txt As String)
        Select Case n
            Case 1 : t.PIDGrpBx1.Text = txt
            Case 2 : t.PIDGrpBx2.Text = txt
            Case 3 : t.PIDGrpBx3.Text = txt
            Case 4 : t.PIDGrpBx4.Text = txt
        End Select
    End Sub

    ''' <summary>
    ''' Tune has outer PID, cascade range, inner group and dead-band controls only for loops 1 and
    ''' 2. Calls for loops 3 and 4 fall through silently, consistent with cascades sitting only in
    ''' the first two logical slots.
    ''' </summary>
    Private Shared Sub SetTuneOuterVisible(t As Tune, n As Integer, v As Boolean)
        Select Case n
            Case 1 : t.OuterPIDGrpBx1.Visible = v
            Case 2 : t.OuterPIDGrpBx2.Visible = v
        End Select
    End Sub

    Private Shared Sub SetTuneCascadeRangeVisible(t As Tune, n As Integer, v As Boolean)
        Select Case n
            Case 1 : t.CascadeRangeGrpBx1.Visible = v
            Case 2 : t.CascadeRangeGrpBx2.Visible = v
        End Select
    End Sub

    Private Shared Sub SetTuneInnerText(t As Tune, n As Integer, txt As String)
        Select Case n
            Case 1 : t.InnerPIDGrpBx1.Text = txt
            Case 2 : t.InnerPIDGrpBx2.Text = txt
        End Select
    End Sub

    Private Shared Sub SetTuneDeadBandText(t As Tune, n As Integer, txt As String)
        Select Case n
            Case 1 : t.DeadBandBtn1.Text = txt
            Case 2 : t.DeadBandBtn2.Text = txt
        End Select
    End Sub

    Private Shared Sub SetDLControlGrpText(d As DataLogSetup, n As Integer, t As String)
        Select Case n
            Case 1 : d.ControlGrpBx1.Text = t
            Case 2 : d.ControlGrpBx2.Text = t
            Case 3 : d.ControlGrpBx3.Text = t
            Case 4 : d.ControlGrpBx4.Text = t
        End Select
    End Sub

    Private Shared Sub SetDLControlGrpVisible(d As DataLogSetup, n As Integer, v As Boolean)
        Select Case n
            Case 1 : d.ControlGrpBx1.Visible = v
            Case 2 : d.ControlGrpBx2.Visible = v
            Case 3 : d.ControlGrpBx3.Visible = v
            Case 4 : d.ControlGrpBx4.Visible = v
        End Select
    End Sub

    ''' <summary>
    ''' The outer zone checkbox exists for loops 1 and 2 only, while the inner checkbox helpers
    ''' cover all four slots.
    ''' </summary>
    Private Shared Sub SetDLZoneOuterVisible(d As DataLogSetup, n As Integer, v As Boolean)
        Select Case n
            Case 1 : d.ZoneOuterCkBx1.Visible = v
            Case 2 : d.ZoneOuterCkBx2.Visible = v
        End Select
    End Sub

    Private Shared Sub SetDLZoneOuterText(d As DataLogSetup, n As Integer, t As String)
        Select Case n
            Case 1 : d.ZoneOuterCkBx1.Text = t
            Case 2 : d.ZoneOuterCkBx2.Text = t
        End Select
    End Sub

    Private Shared Sub SetDLZoneInnerVisible(d As DataLogSetup, n As Integer, v As Boolean)
        Select Case n
            Case 1 : d.ZoneInnerCkBx1.Visible = v
            Case 2 : d.ZoneInnerCkBx2.Visible = v
            Case 3 : d.ZoneInnerCkBx3.Visible = v
            Case 4 : d.ZoneInnerCkBx4.Visible = v
        End Select
    End Sub

    Private Shared Sub SetDLZoneInnerText(d As DataLogSetup, n As Integer, t As String)
        Select Case n
            Case 1 : d.ZoneInnerCkBx1.Text = t
            Case 2 : d.ZoneInnerCkBx2.Text = t
            Case 3 : d.ZoneInnerCkBx3.Text = t
            Case 4 : d.ZoneInnerCkBx4.Text = t
        End Select
    End Sub

    ''' <summary>
    ''' This shows Main1's inner PV box and value together with Control1's monitor label, monitor
    ''' value and single-SP checkbox, so all five always share one visibility.
    ''' </summary>
    Private Shared Sub SetCascadeInnerVisible(cm As Main1, c1 As Control1, n As Integer, v As Boolean)
        Select Case n
            Case 1
                cm.CascadeInner1.Visible = v : cm.CascadeInnerValueLbl1.Visible = v
                c1.MonitorLbl1.Visible = v : c1.Monitor1.Visible = v
                c1.SingleSPCkBx1.Visible = v
            Case 2
                cm.CascadeInner2.Visible = v : cm.CascadeInnerValueLbl2.Visible = v
                c1.MonitorLbl2.Visible = v : c1.Monitor2.Visible = v
                c1.SingleSPCkBx2.Visible = v
        End Select
    End Sub

    Private Shared Sub SetCascadeInnerText(cm As Main1, c1 As Control1, n As Integer, t As String)
        Select Case n
            Case 1 : cm.CascadeInner1.Text = t : c1.MonitorLbl1.Text = t
            Case 2 : cm.CascadeInner2.Text = t : c1.MonitorLbl2.Text = t
        End Select
    End Sub

    ''' <summary>
    ''' Only loops 1 and 2 can store cascade input names on Main1; other numbers are ignored.
    ''' </summary>
    Private Shared Sub SetCascadePriInput(cm As Main1, n As Integer, t As String)
        Select Case n
            Case 1 : cm.CascadePriInput1 = t
            Case 2 : cm.CascadePriInput2 = t
        End Select
    End Sub

    Private Shared Sub SetCascadeSecInput(cm As Main1, n As Integer, t As String)
        Select Case n
            Case 1 : cm.CascadeSecInput1 = t
            Case 2 : cm.CascadeSecInput2 = t
        End Select
    End Sub

    ' =========================================================================
    ' Profile setpoint display visibility
    ' =========================================================================

    Private Shared Sub ConfigureProfileVisibility(cm As Main1, info As SetupInfo)
        ' VB string comparison treats Nothing as equal to "", so a Nothing PV name also hides
        ' these profile setpoint widgets.
        Dim pv1Shown = info.PV1Name <> ""
        cm.RateLbl1.Visible = pv1Shown
        cm.RateValueLbl1.Visible = pv1Shown
        cm.TargetSPLbl1.Visible = pv1Shown
        cm.CurrentSPLbl1.Visible = pv1Shown
        cm.TargetSetpoint1.Visible = pv1Shown
        cm.CurrentSetpoint1.Visible = pv1Shown
        Dim pv2Shown = info.PV2Name <> ""
        cm.RateLbl2.Visible = pv2Shown
        cm.RateValueLbl2.Visible = pv2Shown
        cm.TargetSPLbl2.Visible = pv2Shown
        cm.CurrentSPLbl2.Visible = pv2Shown
        cm.TargetSetpoint2.Visible = pv2Shown
        cm.CurrentSetpoint2.Visible = pv2Shown
    End Sub

    ' =========================================================================
    ' Mirror SP/PV panel visibility from the zone displays
    ' =========================================================================

    Private Shared Sub SyncPanelVisibility(cm As Main1, info As SetupInfo)
        ' This copies visibility already set on the zone display onto the duplicate SP and PV
        ' panels. It therefore reflects only loops that ConfigureLoopUI showed.
        cm.SP1Value.Visible = cm.SPValue1.Visible
        cm.SP2Value.Visible = cm.SPValue2.Visible
        cm.SP3Value.Visible = cm.SPValue3.Visible
        cm.SP4Value.Visible = cm.SPValue4.Visible
        cm.SPLabel1.Visible = cm.SPLbl1.Visible
        cm.SPLabel2.Visible = cm.SPLbl2.Visible
        cm.SPLabel3.Visible = cm.SPLbl3.Visible
        cm.SPLabel4.Visible = cm.SPLbl4.Visible
        ' Each SP button appears only where its setpoint label does.
        cm.SPBtn1.Visible = cm.SPLbl1.Visible
        cm.SPBtn2.Visible = cm.SPLbl2.Visible
        cm.SPBtn3.Visible = cm.SPLbl3.Visible
        cm.SPBtn4.Visible = cm.SPLbl4.Visible
        ' The PV value and label follow the Zone label, which ConfigureLoopUI shows only for loops
        ' with a primary name.
        cm.PVValue1.Visible = cm.Zone1Lbl.Visible
        cm.PVLabel1.Visible = cm.Zone1Lbl.Visible
        cm.PVValue2.Visible = cm.Zone2Lbl.Visible
        cm.PVLabel2.Visible = cm.Zone2Lbl.Visible
        cm.PVValue3.Visible = cm.Zone3Lbl.Visible
        cm.PVLabel3.Visible = cm.Zone3Lbl.Visible
        cm.PVValue4.Visible = cm.Zone4Lbl.Visible
        cm.PVLabel4.Visible = cm.Zone4Lbl.Visible
        ' The PV label text comes from the SetupInfo zone names, not from the loop input names
        ' written into the Zone labels.
        cm.PVLabel1.Text = info.ZoneName1
        cm.PVLabel2.Text = info.ZoneName2
        cm.PVLabel3.Text = info.ZoneName3
        cm.PVLabel4.Text = info.ZoneName4
    End Sub

    ' =========================================================================
    ' Limit addresses and displays
    ' =========================================================================

    Private Shared Sub ConfigureLimits(cm As Main1, info As SetupInfo, sg As SetupGraph, dls As DataLogSetup)
        ' The slot values are Object, so the range comparisons and CInt are evaluated late-bound
        ' at run time. A slot outside 0..5, for example -1, leaves that limit's addresses
        ' unchanged.
        Dim slot1 As Object = info.LimitSlotComboBox1
        Dim slot2 As Object
        ' For example, slot1 = 2 selects LimitTemp 28466, HiLimit 11366, LoLimit 11364, ClearLimit
        ' 11386 and LimitStatus 11370.
        If slot1 >= 0 AndAlso slot1 < LimitSlots.Length Then
            Dim lim1 As LimitAddresses = LimitSlots(CInt(slot1))
            cm.LimitTempAddr = lim1.LimitTemp
            cm.HiLimitTempAddr = lim1.HiLimit
            cm.LowLimitTempAddr = lim1.LoLimit
            cm.ClearLimitAddr = lim1.ClearLimit
            cm.LimitStatusAddr = lim1.LimitStatus
            dls.LimitGrpBx1.Visible = True
            dls.LimitPVCkBx1.Text = info.LimitName1
        End If
        ' Limit 2 is checked against the same six slots, independently of limit 1, so both can
        ' point at the same slot.
        slot2 = info.LimitSlotComboBox2
        If slot2 >= 0 AndAlso slot2 < LimitSlots.Length Then
            Dim lim2 As LimitAddresses = LimitSlots(CInt(slot2))
            cm.LimitTempAddr2 = lim2.LimitTemp
            cm.HiLimitTempAddr2 = lim2.HiLimit
            cm.LowLimitTempAddr2 = lim2.LoLimit
            cm.ClearLimitAddr2 = lim2.ClearLimit
            cm.LimitStatusAddr2 = lim2.LimitStatus
            dls.LimitGrpBx2.Visible = True
            dls.LimitPVCkBx2.Text = info.LimitName2
        End If

        ' From here on, data-log limit group visibility is decided by the limit buttons, not by
        ' the slot checks above. These lines hide everything, and the YES branches below show it
        ' again.
        dls.LimitGrpBx1.Visible = False
        dls.LimitGrpBx2.Visible = False
        dls.LimitStatusCkBx1.Visible = False
        dls.LimitHighCkBx1.Visible = False
        dls.LimitLowCkBx1.Visible = False
        dls.LimitStatusCkBx2.Visible = False
        dls.LimitHighCkBx2.Visible = False
        dls.LimitLowCkBx2.Visible = False
        cm.Limit1Lbl.Visible = False
        cm.LimitValue1.Visible = False
        cm.Limit2Lbl.Visible = False
        cm.LimitValue2.Visible = False

        ' Limit 1 is shown when its button is "YES" or MCTLimit is True. Limit 2 below also
        ' requires F4ChannelNumber to be 0.
        If info.LimitButton1 = "YES" OrElse info.MCTLimit = True Then
            ' Line feeds become spaces for the one-line main label. The data-log checkbox texts
            ' below add a vbLf back, so "Status", "High SP" and "Low SP" fall on a second line.
            Dim limitName1 As Object = info.LimitName1.Replace(vbLf, " ")
            cm.LimitLabel1.Visible = True
            cm.LimitStatus1.Visible = True
            cm.LimitMenuItem.Visible = True
            cm.LimitLabel1.Text = limitName1
            cm.LimitValue1.Visible = True
            cm.Limit1Lbl.Visible = True
            cm.LimitStatusPanel.Visible = True
            sg.LimitGrpBx.Visible = True
            dls.LimitGrpBx1.Visible = True
            dls.LimitStatusCkBx1.Visible = True
            dls.LimitHighCkBx1.Visible = True
            dls.LimitLowCkBx1.Visible = True
            dls.LimitGrpBx1.Text = limitName1 & " Data"
            dls.LimitStatusCkBx1.Text = limitName1 & vbLf & " Status"
            dls.LimitHighCkBx1.Text = limitName1 & vbLf & " High SP"
            dls.LimitLowCkBx1.Text = limitName1 & vbLf & " Low SP"
            info.Limit1Node = True
        Else
            cm.LimitLabel1.Visible = False
            cm.LimitStatus1.Visible = False
            cm.LimitValue1.Visible = False
        End If

        If info.LimitButton2 = "YES" AndAlso info.F4ChannelNumber = 0 Then
            Dim limitName2 As Object = info.LimitName2.Replace(vbLf, " ")
            cm.LimitLabel2.Visible = True
            cm.LimitStatus2.Visible = True
            cm.LimitMenuItem.Visible = True
            cm.LimitLabel2.Text = limitName2
            cm.LimitValue2.Visible = True
            cm.Limit2Lbl.Visible = True
            cm.LimitStatusPanel.Visible = True
            sg.LimitGrpBx.Visible = True
            dls.LimitGrpBx2.Visible = True
            dls.LimitStatusCkBx2.Visible = True
            dls.LimitHighCkBx2.Visible = True
            dls.LimitLowCkBx2.Visible = True
            dls.LimitGrpBx2.Text = limitName2 & " Data"
            dls.LimitStatusCkBx2.Text = limitName2 & vbLf & " Status"
            dls.LimitHighCkBx2.Text = limitName2 & vbLf & " High SP"
            dls.LimitLowCkBx2.Text = limitName2 & vbLf & " Low SP"
            info.Limit1Node = True
        Else
            cm.LimitLabel2.Visible = False
            cm.LimitStatus2.Visible = False
            cm.LimitValue2.Visible = False
        End If

        ' Hide the limit menu and panels when neither limit is used
        If info.LimitButton1 = "NO" AndAlso info.LimitButton2 = "NO" AndAlso info.MCTLimit <> True Then
            cm.LimitMenuItem.Visible = False
            cm.LimitStatusPanel.Visible = False
            sg.LimitGrpBx.Visible = False
        Else
            ' Any button value other than "NO" on either limit lands here, so an empty value on
            ' one button still shows the limit menu.
            cm.LimitMenuItem.Visible = True
        End If
    End Sub

    ' =========================================================================
    ' Event output configuration & visibility
    ' =========================================================================

    Private Shared Sub ConfigureEvents(cm As Main1, info As SetupInfo, dls As DataLogSetup, pe As ProfileEditor)
        ' These are CStr copies of the eight event texts and output button values, indexed 0..7
        ' for events 1..8, so one helper can handle every event.
        Dim eventTexts As String() = {CStr(info.EventText1), CStr(info.EventText2), CStr(info.EventText3), CStr(info.EventText4),
                                      CStr(info.EventText5), CStr(info.EventText6), CStr(info.EventText7), CStr(info.EventText8)}
        Dim outButtons As String() = {CStr(info.OutButton1), CStr(info.OutButton2), CStr(info.OutButton3), CStr(info.OutButton4),
                                      CStr(info.OutButton5), CStr(info.OutButton6), CStr(info.OutButton7), CStr(info.OutButton8)}
        ' The Main1 event labels get their text directly here. ConfigureSingleEvent then decides
        ' only their visibility.
        cm.EventText1.Text = info.EventText1
        cm.EventText2.Text = info.EventText2
        cm.EventText3.Text = info.EventText3
        cm.EventText4.Text = info.EventText4
        cm.EventText5.Text = info.EventText5
        cm.EventText6.Text = info.EventText6
        cm.EventText7.Text = info.EventText7
        cm.EventText8.Text = info.EventText8
        ' All eight events share the single data-log EventGrpBx, which any used event can turn on.
        ConfigureSingleEvent(cm.EventText1, cm.Toggle1, pe.EventCmboBx1, pe.EventOutLbl1, dls.EventOutCkBx1, dls.EventGrpBx, outButtons(0), eventTexts(0))
        ConfigureSingleEvent(cm.EventText2, cm.Toggle2, pe.EventCmboBx2, pe.EventOutLbl2, dls.EventOutCkBx2, dls.EventGrpBx, outButtons(1), eventTexts(1))
        ConfigureSingleEvent(cm.EventText3, cm.Toggle3, pe.EventCmboBx3, pe.EventOutLbl3, dls.EventOutCkBx3, dls.EventGrpBx, outButtons(2), eventTexts(2))
        ConfigureSingleEvent(cm.EventText4, cm.Toggle4, pe.EventCmboBx4, pe.EventOutLbl4, dls.EventOutCkBx4, dls.EventGrpBx, outButtons(3), eventTexts(3))
        ConfigureSingleEvent(cm.EventText5, cm.Toggle5, pe.EventCmboBx5, pe.EventOutLbl5, dls.EventOutCkBx5, dls.EventGrpBx, outButtons(4), eventTexts(4))
        ConfigureSingleEvent(cm.EventText6, cm.Toggle6, pe.EventCmboBx6, pe.EventOutLbl6, dls.EventOutCkBx6, dls.EventGrpBx, outButtons(5), eventTexts(5))
        ConfigureSingleEvent(cm.EventText7, cm.Toggle7, pe.EventCmboBx7, pe.EventOutLbl7, dls.EventOutCkBx7, dls.EventGrpBx, outButtons(6), eventTexts(6))
        ConfigureSingleEvent(cm.EventText8, cm.Toggle8, pe.EventCmboBx8, pe.EventOutLbl8, dls.EventOutCkBx8, dls.EventGrpBx, outButtons(7), eventTexts(7))

        ' The event panel is hidden when all eight outputs are exactly "Not Used", or when
        ' ProfileUsed is False. One used output with ProfileUsed True is enough to show it.
        Dim hidePanel As Boolean = outButtons.All(Function(btn) btn = "Not Used") OrElse Not info.ProfileUsed
        cm.EventOutPanel.Visible = Not hidePanel
    End Sub

    ''' <summary>
    ''' The parameters are Object, so Visible and Text are resolved late-bound. A control without
    ''' these properties fails only at run time and ends in the catch in SaveValues.
    ''' </summary>
    Private Shared Sub ConfigureSingleEvent(eventLbl As Object, toggle As Object, peCmbo As Object, peLbl As Object,
                                            dlsCkBx As Object, dlsGrp As Object, outButton As String, eventText As String)
        ' Any value other than exactly "Not Used", including an empty string, counts as used.
        Dim used As Boolean = outButton <> "Not Used"
        eventLbl.Visible = used
        toggle.Visible = used
        peCmbo.Visible = used
        peLbl.Visible = used
        ' The data-log group and checkbox are only ever shown here, never hidden. An unused event
        ' therefore keeps its earlier data-log checkbox state, and its text is not changed.
        If used Then
            dlsGrp.Visible = True
            dlsCkBx.Visible = True
            dlsCkBx.Text = eventText
            peLbl.Text = eventText
        End If
    End Sub

    ' =========================================================================
    ' Individual alarm object configuration & visibility
    ' =========================================================================

    Private Shared Sub ConfigureAlarms(cm As Main1, a1 As Alarm1, a2 As Alarm2, dls As DataLogSetup, info As SetupInfo)
        ' Errors in this labelling block are caught and dropped. The first failure skips the
        ' remaining label and data-log text steps, but the visibility calls below still run.
        Try
            cm.AlarmLbl1.Text = info.AlarmName1
            a1.AlarmLabel1.Text = info.AlarmName1
            cm.AlarmLbl2.Text = info.AlarmName2
            a1.AlarmLabel2.Text = info.AlarmName2
            ' The names for alarms 3..8 are copied only when that alarm's AlarmText is not
            ' Nothing, while alarms 1 and 2 always take their names.
            If info.AlarmText3 IsNot Nothing Then
                a1.AlarmLabel3.Text = info.AlarmName3
            End If
            If info.AlarmText4 IsNot Nothing Then
                a1.AlarmLabel4.Text = info.AlarmName4
            End If
            If info.AlarmText5 IsNot Nothing Then
                a2.AlarmLbl5.Text = info.AlarmName5
            End If
            If info.AlarmText6 IsNot Nothing Then
                a2.AlarmLabel6.Text = info.AlarmName6
            End If
            If info.AlarmText7 IsNot Nothing Then
                a2.AlarmLabel7.Text = info.AlarmName7
            End If
            If info.AlarmText8 IsNot Nothing Then
                a2.AlarmLabel8.Text = info.AlarmName8
            End If
            ' The four data-log alarm groups are hidden first. ConfigureSingleAlarm later shows a
            ' group when either of its two alarms is used.
            dls.AlarmGrpBx1.Visible = False
            dls.AlarmGrpBx2.Visible = False
            dls.AlarmGrpBx3.Visible = False
            dls.AlarmGrpBx4.Visible = False
            ' Only the high and low checkbox texts come from AlarmText; the status checkbox text
            ' is not set here.
            SetAlarmDLText(dls.AlarmHighCkBx1, dls.AlarmLowCkBx1, CStr(info.AlarmText1))
            SetAlarmDLText(dls.AlarmHighCkBx2, dls.AlarmLowCkBx2, CStr(info.AlarmText2))
            SetAlarmDLText(dls.AlarmHighCkBx3, dls.AlarmLowCkBx3, CStr(info.AlarmText3))
            SetAlarmDLText(dls.AlarmHighCkBx4, dls.AlarmLowCkBx4, CStr(info.AlarmText4))
            SetAlarmDLText(dls.AlarmHighCkBx5, dls.AlarmLowCkBx5, CStr(info.AlarmText5))
            SetAlarmDLText(dls.AlarmHighCkBx6, dls.AlarmLowCkBx6, CStr(info.AlarmText6))
            SetAlarmDLText(dls.AlarmHighCkBx7, dls.AlarmLowCkBx7, CStr(info.AlarmText7))
            SetAlarmDLText(dls.AlarmHighCkBx8, dls.AlarmLowCkBx8, CStr(info.AlarmText8))
        Catch ex As Exception
        End Try

        ' Alarms pair onto data-log groups: 1 and 2 share AlarmGrpBx1, 3 and 4 share AlarmGrpBx2,
        ' 5 and 6 share AlarmGrpBx3, and 7 and 8 share AlarmGrpBx4. Alarms 1..4 use Alarm1's group
        ' boxes and 5..8 use Alarm2's.
        ConfigureSingleAlarm(info.AlarmUsed1, cm.AlarmLbl1, cm.AlarmStatus1, a1.AlarmGrpBx1, dls.AlarmHighCkBx1, dls.AlarmLowCkBx1, dls.AlarmStatCkBx1, dls.AlarmGrpBx1, info.AlarmName1, info.AlarmText1)
        ConfigureSingleAlarm(info.AlarmUsed2, cm.AlarmLbl2, cm.AlarmStatus2, a1.AlarmGrpBx2, dls.AlarmHighCkBx2, dls.AlarmLowCkBx2, dls.AlarmStatCkBx2, dls.AlarmGrpBx1, info.AlarmName2, info.AlarmText2)
        ConfigureSingleAlarm(info.AlarmUsed3, cm.AlarmLbl3, cm.AlarmStatus3, a1.AlarmGrpBx3, dls.AlarmHighCkBx3, dls.AlarmLowCkBx3, dls.AlarmStatCkBx3, dls.AlarmGrpBx2, info.AlarmName3, info.AlarmText3)
        ConfigureSingleAlarm(info.AlarmUsed4, cm.AlarmLbl4, cm.AlarmStatus4, a1.AlarmGrpBx4, dls.AlarmHighCkBx4, dls.AlarmLowCkBx4, dls.AlarmStatCkBx4, dls.AlarmGrpBx2, info.AlarmName4, info.AlarmText4)
        ConfigureSingleAlarm(info.AlarmUsed5, cm.AlarmLbl5, cm.AlarmStatus5, a2.GroupBox5, dls.AlarmHighCkBx5, dls.AlarmLowCkBx5, dls.AlarmStatCkBx5, dls.AlarmGrpBx3, info.AlarmName5, info.AlarmText5)
        ConfigureSingleAlarm(info.AlarmUsed6, cm.AlarmLbl6, cm.AlarmStatus6, a2.GroupBox6, dls.AlarmHighCkBx6, dls.AlarmLowCkBx6, dls.AlarmStatCkBx6, dls.AlarmGrpBx3, info.AlarmName6, info.AlarmText6)
        ConfigureSingleAlarm(info.AlarmUsed7, cm.AlarmLbl7, cm.AlarmStatus7, a2.GroupBox7, dls.AlarmHighCkBx7, dls.AlarmLowCkBx7, dls.AlarmStatCkBx7, dls.AlarmGrpBx4, info.AlarmName7, info.AlarmText7)
        ConfigureSingleAlarm(info.AlarmUsed8, cm.AlarmLbl8, cm.AlarmStatus8, a2.GroupBox8, dls.AlarmHighCkBx8, dls.AlarmLowCkBx8, dls.AlarmStatCkBx8, dls.AlarmGrpBx4, info.AlarmName8, info.AlarmText8)

        ' The alarm panel appears when any of the eight alarms is used. Each menu item covers only
        ' its own half of the alarms.
        Dim anyAlarm = info.AlarmUsed1 OrElse info.AlarmUsed2 OrElse info.AlarmUsed3 OrElse info.AlarmUsed4 OrElse
                       info.AlarmUsed5 OrElse info.AlarmUsed6 OrElse info.AlarmUsed7 OrElse info.AlarmUsed8
        cm.AlarmPanel.Visible = anyAlarm
        cm.Alarms14MenuItem.Visible = info.AlarmUsed1 OrElse info.AlarmUsed2 OrElse info.AlarmUsed3 OrElse info.AlarmUsed4
        cm.Alarms58MenuItem.Visible = info.AlarmUsed5 OrElse info.AlarmUsed6 OrElse info.AlarmUsed7 OrElse info.AlarmUsed8
    End Sub

    ''' <summary>
    ''' A Nothing text leaves both checkboxes unchanged. Otherwise line feeds become spaces and one
    ''' vbLf is added, so "Oven" + vbLf + "Temp" becomes "Oven Temp" + vbLf + " High SP".
    ''' </summary>
    Private Shared Sub SetAlarmDLText(highCkBx As Object, lowCkBx As Object, alarmText As String)
        If alarmText IsNot Nothing Then
            Dim cleaned As String = alarmText.Replace(vbLf, " ")
            highCkBx.Text = cleaned & vbLf & " High SP"
            lowCkBx.Text = cleaned & vbLf & " Low SP"
        End If
    End Sub

    ' ConfigureSingleAlarm: show or hide one alarm row on the main form, alarm form and data log setup
    Private Shared Sub ConfigureSingleAlarm(used As Boolean, mainLbl As Object, mainStatus As Object, formGrpBx As Object,
                                            dlsHigh As Object, dlsLow As Object, dlsStat As Object, dlsGrp As Object,
                                            alarmName As String, alarmText As String)
        ' An unused alarm hides its own row but never hides the shared data-log group, since the
        ' other alarm in the pair may have shown it.
        If Not used Then
            mainLbl.Visible = False
            mainStatus.Visible = False
            formGrpBx.Visible = False
            dlsHigh.Visible = False
            dlsLow.Visible = False
            dlsStat.Visible = False
            Return
        End If
        formGrpBx.Visible = True
        mainLbl.Visible = True
        mainStatus.Visible = True
        ' The name is copied only when alarmText is not Nothing, the same test ConfigureAlarms
        ' uses for alarms 3..8.
        If alarmText IsNot Nothing Then
            mainLbl.Text = alarmName
        End If
        dlsHigh.Visible = True
        dlsLow.Visible = True
        dlsStat.Visible = True
        dlsGrp.Visible = True
    End Sub

    ' =========================================================================
    ' Profile names and DL SP checkboxes
    ' =========================================================================

    Private Shared Sub ConfigureProfileNames(cm As Main1, info As SetupInfo, dls As DataLogSetup)
        ' The profile PV titles and units for the four profile channels are copied onto Main1 even
        ' when a name is empty.
        cm.PV1Title = info.PV1Name
        cm.PV2Title = info.PV2Name
        cm.PV3Title = info.PV3Name
        cm.PV4Title = info.PV4Name
        cm.PVUnits1 = info.ProfileUnits1
        cm.PVUnits2 = info.ProfileUnits2
        cm.PVUnits3 = info.ProfileUnits3
        cm.PVUnits4 = info.ProfileUnits4
        ' All eight setpoint log checkboxes are hidden first, so a channel whose name was cleared
        ' does not keep its old checkbox.
        dls.TargetSPCkBx.Visible = False : dls.TargetSPCkBx2.Visible = False
        dls.TargetSPCkBx3.Visible = False : dls.TargetSPCkBx4.Visible = False
        dls.CurrentSPCkBx.Visible = False : dls.CurrentSPCkBx2.Visible = False
        dls.CurrentSPCkBx3.Visible = False : dls.CurrentSPCkBx4.Visible = False

        ' Channel 1 uses the unnumbered checkboxes, while channels 2..4 use the numbered ones.
        ConfigureDLSP(dls.TargetSPCkBx, dls.CurrentSPCkBx, info.PV1Name)
        ConfigureDLSP(dls.TargetSPCkBx2, dls.CurrentSPCkBx2, info.PV2Name)
        ConfigureDLSP(dls.TargetSPCkBx3, dls.CurrentSPCkBx3, info.PV3Name)
        ConfigureDLSP(dls.TargetSPCkBx4, dls.CurrentSPCkBx4, info.PV4Name)
    End Sub

    ''' <summary>
    ''' An empty or Nothing pvName leaves both checkboxes hidden from the earlier reset. Otherwise
    ''' vbCrLf breaks the text onto two lines, so "Temp" becomes "Temp" + vbCrLf + "Target SP".
    ''' </summary>
    Private Shared Sub ConfigureDLSP(targetCkBx As Object, currentCkBx As Object, pvName As String)
        If pvName <> "" Then
            targetCkBx.Visible = True : targetCkBx.Text = pvName & vbCrLf & "Target SP"
            currentCkBx.Visible = True : currentCkBx.Text = pvName & vbCrLf & "Current SP"
        End If
    End Sub

End Class
