Option Strict On
Option Explicit On
''' <summary>
''' Holds controller register addresses as Public Shared Short fields that are not ReadOnly, so an
''' assignment anywhere changes the address every later caller uses. Every value stays below
''' &amp;H7FFF (32767), which lets each hex literal fit a signed Short; a larger literal would not
''' compile as a Short here.
''' </summary>
Public Class Address


    ' Might add alarm handling here so all common varibles are all in one spot 


    'Unique Profile Addresses
    Public Shared SetPoint1Addr As Short = &HADE
    ''' <summary>
    ''' Per-loop groups repeat at a stride of &amp;HA0 (160). Loop n sits at loop 1 plus (n - 1) *
    ''' &amp;HA0, so setpoint 3 is &amp;HADE + 2 * &amp;HA0 = &amp;HC1E. Every four-entry group down
    ''' through the auto status group keeps this stride.
    ''' </summary>
    Public Shared SetPoint2Addr As Short = &HB7E
    Public Shared SetPoint3Addr As Short = &HC1E
    Public Shared SetPoint4Addr As Short = &HCBE

    ''' <summary>
    ''' Within one loop the current setpoint sits &amp;H62 above the setpoint, and manual power sits
    ''' two above it: loop 1 uses &amp;HADE, &amp;HAE0 and &amp;HB40.
    ''' </summary>
    Public Shared CurrentSP1Addr As Short = &HB40
    Public Shared CurrentSP2Addr As Short = &HBE0
    Public Shared CurrentSP3Addr As Short = &HC80
    Public Shared CurrentSP4Addr As Short = &HD20

    Public Shared ManualPwrAddr1 As Short = &HAE0
    Public Shared ManualPwrAddr2 As Short = &HB80
    Public Shared ManualPwrAddr3 As Short = &HC20
    Public Shared ManualPwrAddr4 As Short = &HCC0


    Public Shared ControlActionAddr1 As Short = &HB00
    Public Shared ControlActionAddr2 As Short = &HBA0
    Public Shared ControlActionAddr3 As Short = &HC40
    Public Shared ControlActionAddr4 As Short = &HCE0

    Public Shared CascadeControlActionAddr1 As Short = &HFAE
    ''' <summary>
    ''' Cascade and outer-loop pairs use an offset of &amp;HC8 (200) from loop 1 to loop 2, so
    ''' &amp;HFAE + &amp;HC8 = &amp;H1076. Every two-entry cascade and outer group below keeps that
    ''' spacing.
    ''' </summary>
    Public Shared CascadeControlActionAddr2 As Short = &H1076

    Public Shared RampActionAddr1 As Short = &HAEA
    Public Shared RampActionAddr2 As Short = &HB8A
    Public Shared RampActionAddr3 As Short = &HC2A
    Public Shared RampActionAddr4 As Short = &HCCA

    Public Shared HeatPower1Addr As Short = &HAF4
    Public Shared HeatPower2Addr As Short = &HB94
    Public Shared HeatPower3Addr As Short = &HC34
    Public Shared HeatPower4Addr As Short = &HCD4

    ''' <summary>
    ''' Cool power is always two above the heat power of the same loop, e.g. &amp;HAF4 and
    ''' &amp;HAF6.
    ''' </summary>
    Public Shared CoolPower1Addr As Short = &HAF6
    Public Shared CoolPower2Addr As Short = &HB96
    Public Shared CoolPower3Addr As Short = &HC36
    Public Shared CoolPower4Addr As Short = &HCD6


    Public Shared Mode1Addr As Short = &HAAA
    Public Shared Mode2Addr As Short = &HB4A
    Public Shared Mode3Addr As Short = &HBEA
    Public Shared Mode4Addr As Short = &HC8A

    ''' <summary>
    ''' These limit fields are single registers, not a per-loop series. LimitTempAddr has the same
    ''' value as ZoneTempAddr2, so both names reach one register.
    ''' </summary>
    Public Shared LimitTempAddr As Short = &H6D7A 'Current Limit Temp
    Public Shared HiLimitTempAddr As Short = &H2D1A 'High Limit Limit Temp
    Public Shared LowLimitTempAddr As Short = &H2D18 'low Limit Limit Temp
    Public Shared ClearLimitAddr As Short = &H2D2E 'Clear limit.
    Public Shared LimitStatusAddr As Short = &H2D1E 'STatus of Limit.

    ''' <summary>
    ''' Each field here holds exactly the value of its unit-1 counterpart above, so choosing either
    ''' set of names addresses the same registers.
    ''' </summary>
    Public Shared LimitTempAddr2 As Short = &H6D7A 'Current Limit Temp - duplicate unit 2
    Public Shared HiLimitTempAddr2 As Short = &H2D1A 'High Limit Limit Temp - duplicate unit 2
    Public Shared LowLimitTempAddr2 As Short = &H2D18 'low Limit Limit Temp - duplicate unit 2
    Public Shared ClearLimitAddr2 As Short = &H2D2E 'Clear limit - duplicate unit 2
    Public Shared LimitStatusAddr2 As Short = &H2D1E 'STatus of Limit - duplicate unit 2

    ''' <summary>
    ''' Alarm groups stride by &amp;H64 (100) per alarm. Alarm n is alarm 1 plus (n - 1) * &amp;H64,
    ''' e.g. &amp;H54C + 7 * &amp;H64 = &amp;H808 for alarm 8.
    ''' </summary>
    Public Shared AlarmStatus1Addr As Short = &H54C
    Public Shared AlarmStatus2Addr As Short = &H5B0
    Public Shared AlarmStatus3Addr As Short = &H614
    Public Shared AlarmStatus4Addr As Short = &H678
    Public Shared AlarmStatus5Addr As Short = &H6DC
    Public Shared AlarmStatus6Addr As Short = &H740
    Public Shared AlarmStatus7Addr As Short = &H7A4
    Public Shared AlarmStatus8Addr As Short = &H808

    ''' <summary>
    ''' Within one alarm the high register is two below the low one, and the status register is
    ''' &amp;H14 (20) above it: alarm 1 uses &amp;H536, &amp;H538 and &amp;H54C.
    ''' </summary>
    Public Shared LowAlarm1Addr As Short = &H538
    Public Shared LowAlarm2Addr As Short = &H59C
    Public Shared LowAlarm3Addr As Short = &H600
    Public Shared LowAlarm4Addr As Short = &H664
    Public Shared LowAlarm5Addr As Short = &H6C8
    Public Shared LowAlarm6Addr As Short = &H72C
    Public Shared LowAlarm7Addr As Short = &H790
    Public Shared LowAlarm8Addr As Short = &H7F4

    Public Shared HighAlarm1Addr As Short = &H536
    Public Shared HighAlarm2Addr As Short = &H59A
    Public Shared HighAlarm3Addr As Short = &H5FE
    Public Shared HighAlarm4Addr As Short = &H662
    Public Shared HighAlarm5Addr As Short = &H6C6
    Public Shared HighAlarm6Addr As Short = &H72A
    Public Shared HighAlarm7Addr As Short = &H78E
    Public Shared HighAlarm8Addr As Short = &H7F2

    Public Shared Event1Addr As Short = &H40D2 ' event A
    Public Shared Event2Addr As Short = &H40D4 ' event B
    Public Shared Event3Addr As Short = &H40D6 ' event C
    Public Shared Event4Addr As Short = &H40D8 ' event D
    ''' <summary>
    ''' Events step by two, and this second group of four restarts at &amp;H41B6 with the same step.
    ''' </summary>
    Public Shared Event5Addr As Short = &H41B6 'event E
    Public Shared Event6Addr As Short = &H41B8 'event F
    Public Shared Event7Addr As Short = &H41BA 'event G
    Public Shared Event8Addr As Short = &H41BC 'event H

    ''' <summary>
    ''' The first name series steps by &amp;H78 (120): &amp;H41F6 + &amp;H78 = &amp;H426E.
    ''' </summary>
    Public Shared ProfileNameAddr1 As Short = &H41F6
    Public Shared ProfileNameAddr2 As Short = &H426E
    Public Shared ProfileNameAddr3 As Short = &H42E6
    Public Shared ProfileNameAddr4 As Short = &H435E
    Public Shared ProfileNameAddr5 As Short = &H43D6
    Public Shared ProfileNameAddr6 As Short = &H444E
    Public Shared ProfileNameAddr7 As Short = &H44C6
    Public Shared ProfileNameAddr8 As Short = &H453E
    Public Shared ProfileNameAddr9 As Short = &H45B6
    Public Shared ProfileNameAddr10 As Short = &H462E
    Public Shared ProfileNameAddr11 As Short = &H46A6
    Public Shared ProfileNameAddr12 As Short = &H471E
    Public Shared ProfileNameAddr13 As Short = &H4796
    Public Shared ProfileNameAddr14 As Short = &H480E

    ''' <summary>
    ''' A second series starts at &amp;H4426 and steps by &amp;H28 (40), a third of the first
    ''' stride, so every third entry lands on a first-series address. For example, 16 and 6 are both
    ''' &amp;H444E, and 40 and 14 are both &amp;H480E.
    ''' </summary>
    Public Shared ProfileNameAddr15 As Short = &H4426
    Public Shared ProfileNameAddr16 As Short = &H444E
    Public Shared ProfileNameAddr17 As Short = &H4476
    Public Shared ProfileNameAddr18 As Short = &H449E
    Public Shared ProfileNameAddr19 As Short = &H44C6
    Public Shared ProfileNameAddr20 As Short = &H44EE
    Public Shared ProfileNameAddr21 As Short = &H4516
    Public Shared ProfileNameAddr22 As Short = &H453E
    Public Shared ProfileNameAddr23 As Short = &H4566
    Public Shared ProfileNameAddr24 As Short = &H458E
    Public Shared ProfileNameAddr25 As Short = &H45B6
    Public Shared ProfileNameAddr26 As Short = &H45DE
    Public Shared ProfileNameAddr27 As Short = &H4606
    Public Shared ProfileNameAddr28 As Short = &H462E
    Public Shared ProfileNameAddr29 As Short = &H4656
    Public Shared ProfileNameAddr30 As Short = &H467E
    Public Shared ProfileNameAddr31 As Short = &H46A6
    Public Shared ProfileNameAddr32 As Short = &H46CE
    Public Shared ProfileNameAddr33 As Short = &H46F6
    Public Shared ProfileNameAddr34 As Short = &H471E
    Public Shared ProfileNameAddr35 As Short = &H4746
    Public Shared ProfileNameAddr36 As Short = &H476E
    Public Shared ProfileNameAddr37 As Short = &H4796
    Public Shared ProfileNameAddr38 As Short = &H47BE
    Public Shared ProfileNameAddr39 As Short = &H47E6
    Public Shared ProfileNameAddr40 As Short = &H480E


    'Var 1-12 
    Public Shared VarAddr9 As Short = &H3EBA '16058
    ''' <summary>
    ''' Var addresses step by &amp;H1E (30), matching the decimal values noted beside them: 16058 +
    ''' 30 = 16088.
    ''' </summary>
    Public Shared VarAddr10 As Short = &H3ED8 '16088
    Public Shared VarAddr11 As Short = &H3EF6 '16118
    Public Shared VarAddr12 As Short = &H3F14 '16148

    Public Shared CurrentProfileAddr As Short = &H4886

    Public Shared UnitsAddr As Short = &H530

    Public Shared ModbusUnitsAddr As Short = &H1A4A

    Public Shared ZoneTempAddr1 As Short = &HB04 'Current Temp unit 1&5
    ''' <summary>
    ''' Zones 2 to 8 step by &amp;H1B8 (440) from &amp;H6D7A. Zone 1 at &amp;HB04 lies outside that
    ''' series, four above ControlActionAddr1.
    ''' </summary>
    Public Shared ZoneTempAddr2 As Short = &H6D7A 'Current Temp unit 2&6
    Public Shared ZoneTempAddr3 As Short = &H6F32 'Current Temp unit 3&7
    Public Shared ZoneTempAddr4 As Short = &H70EA 'Current Temp unit 4&8
    Public Shared ZoneTempAddr5 As Short = &H72A2 'Current Temp unit 9&13
    Public Shared ZoneTempAddr6 As Short = &H745A 'Current Temp unit 10&14
    Public Shared ZoneTempAddr7 As Short = &H7612 'Current Temp unit 11&15
    Public Shared ZoneTempAddr8 As Short = &H77CA 'Current Temp unit 12&16


    ''' <summary>
    ''' Inside each loop the tuning registers keep fixed offsets from IntAddr: Der +2, DeadBand +4,
    ''' HeatPB +6, CoolPB +&amp;HA, AutoAg +&amp;HE, AutoSP +&amp;H10 and Autotune +&amp;H12.
    ''' AutoStatus sits at +&amp;H52 (&amp;HAB0 to &amp;HB02).
    ''' </summary>
    Public Shared IntAddr1 As Short = &HAB0
    Public Shared IntAddr2 As Short = &HB50
    Public Shared IntAddr3 As Short = &HBF0
    Public Shared IntAddr4 As Short = &HC90
    Public Shared DerAddr1 As Short = &HAB2
    Public Shared DerAddr2 As Short = &HB52
    Public Shared DerAddr3 As Short = &HBF2
    Public Shared DerAddr4 As Short = &HC92
    Public Shared HeatPBAddr1 As Short = &HAB6
    Public Shared HeatPBAddr2 As Short = &HB56
    Public Shared HeatPBAddr3 As Short = &HBF6
    Public Shared HeatPBAddr4 As Short = &HC96
    Public Shared CoolPBAddr1 As Short = &HABA
    Public Shared CoolPBAddr2 As Short = &HB5A
    Public Shared CoolPBAddr3 As Short = &HBFA
    Public Shared CoolPBAddr4 As Short = &HC9A
    Public Shared DeadBandAddr1 As Short = &HAB4
    Public Shared DeadBandAddr2 As Short = &HB54
    Public Shared DeadBandAddr3 As Short = &HBF4
    Public Shared DeadBandAddr4 As Short = &HC94
    Public Shared AutoSPAddr1 As Short = &HAC0
    Public Shared AutoSPAddr2 As Short = &HB60
    Public Shared AutoSPAddr3 As Short = &HC00
    Public Shared AutoSPAddr4 As Short = &HCA0
    Public Shared AutoAgAddr1 As Short = &HABE
    Public Shared AutoAgAddr2 As Short = &HB5E
    Public Shared AutoAgAddr3 As Short = &HBFE
    Public Shared AutoAgAddr4 As Short = &HC9E
    Public Shared AutotuneAddr1 As Short = &HAC2
    Public Shared AutotuneAddr2 As Short = &HB62
    Public Shared AutotuneAddr3 As Short = &HC02
    Public Shared AutotuneAddr4 As Short = &HCA2
    Public Shared AutoStatusAddr1 As Short = &HB02
    Public Shared AutoStatusAddr2 As Short = &HBA2
    Public Shared AutoStatusAddr3 As Short = &HC42
    Public Shared AutoStatusAddr4 As Short = &HCE2


    'Outer loop Addresses
    Public Shared OuterHeatPBAddr1 As Short = &H101E
    Public Shared OuterHeatPBAddr2 As Short = &H10E6
    Public Shared OuterCoolPBAddr1 As Short = &H1020
    Public Shared OuterCoolPBAddr2 As Short = &H10E8
    Public Shared OuterIntAddr1 As Short = &H1022
    Public Shared OuterIntAddr2 As Short = &H10EA
    Public Shared OuterDerAddr1 As Short = &H1024
    Public Shared OuterDerAddr2 As Short = &H10EC
    Public Shared OuterDeadBandAddr1 As Short = &H1046
    Public Shared OuterDeadBandAddr2 As Short = &H110E
    ''' <summary>
    ''' In both loops the cascade range low register is two below the high one.
    ''' </summary>
    Public Shared CascadeRangeHighAddr1 As Short = &H104A
    Public Shared CascadeRangeLowAddr1 As Short = &H1048
    Public Shared CascadeRangeHighAddr2 As Short = &H1112
    Public Shared CascadeRangeLowAddr2 As Short = &H1110
    Public Shared CascadeFunctionAddr1 As Short = &H1062
    Public Shared CascadeFunctionAddr2 As Short = &H112A
    Public Shared CascadeSingleSPAddr1 As Short = &H1068
    Public Shared CascadeSingleSPAddr2 As Short = &H1130
    Public Shared CascadeInnerCtrAddr1 As Short = &HFE2
    ''' <summary>
    ''' Some cascade names share values with the outer-loop fields above. CascadeOuterCtrAddr1 and
    ''' OuterHeatPBAddr1 are both &amp;H101E, and CascadeOuterDeadBdAddr1 equals OuterDeadBandAddr1,
    ''' so a write through either name changes the same register.
    ''' </summary>
    Public Shared CascadeOuterCtrAddr1 As Short = &H101E
    Public Shared CascadeInnerCtrAddr2 As Short = &H10AA
    Public Shared CascadeOuterCtrAddr2 As Short = &H10E6
    Public Shared CascadeInnerDeadBDAddr1 As Short = &H100A
    Public Shared CascadeInnerDeadBDAddr2 As Short = &H10D2
    Public Shared CascadeOuterDeadBdAddr1 As Short = &H1046
    Public Shared CascadeOuterDeadBdAddr2 As Short = &H110E
    Public Shared CascadeControlModeAddr1 As Short = &HFAA ' may be incorrect
    Public Shared CascadeControlModeAddr2 As Short = &H1072
    Public Shared CascadeHeatPwrAddr1 As Short = &H104E
    Public Shared CascadeHeatPwrAddr2 As Short = &H1116


    Public Shared ProfileStepTimeDataAddr As Short = &H4A96
    ''' <summary>
    ''' Offsets from the step time register are: rate +&amp;HC, first event +&amp;H2C and second
    ''' event +&amp;H44.
    ''' </summary>
    Public Shared ProfileStepRateTempAddr As Short = &H4AA2
    Public Shared ProfileStepEventAddr As Short = &H4AC2
    Public Shared ProfileStepEventAddr2 As Short = &H4ADA
    ''' <summary>
    ''' These four fields repeat the values of the four above, so ProfileTimeAddr1 and
    ''' ProfileStepTimeDataAddr, and each later pair, name the same register.
    ''' </summary>
    Public Shared ProfileTimeAddr1 As Short = &H4A96
    Public Shared ProfileRateAddr1 As Short = &H4AA2
    Public Shared ProfileEventAddr1 As Short = &H4AC2
    Public Shared ProfileEventAddr2 As Short = &H4ADA

    Public Shared ProfileEditNumber As Short = &H49C8
    Public Shared ProfileStepCountAddr As Short = &H49E8

    'Run Page addresses
    Public Shared TargetSetpointAddr As Short = &H40DA
    Public Shared TargetSetpointAddr2 As Short = &H40DC
    Public Shared CurrentSetpointAddr As Short = &H40E2
    Public Shared CurrentSetpoint2Addr As Short = &H40E4
    Public Shared ProfileStatusAddr As Short = &H40B8
    Public Shared StepTypeAddr As Short = &H40D0
    Public Shared StepNumberAddr As Short = &H40CE
    ''' <summary>
    ''' Step time registers ascend through seconds, minutes and hours, two apart (&amp;H40EE,
    ''' &amp;H40F0, &amp;H40F2). The total-time pair keeps minutes below hours and has no seconds
    ''' register.
    ''' </summary>
    Public Shared StepTimeHrAddr As Short = &H40F2
    Public Shared StepTimeMinAddr As Short = &H40F0
    Public Shared StepTimeSecAddr As Short = &H40EE
    Public Shared TotalTimeHrAddr As Short = &H40BC
    Public Shared TotalTimeMinAddr As Short = &H40BA
    Public Shared NumberFileStepsAddr As Short = &H41B4
    Public Shared ActiveProfileAddr As Short = &H40CC

    ' F4 Touch unique addresses 

    Public Shared F4ProfileNumberAddr As Short = &H1004
    ''' <summary>
    ''' Resume and hold are adjacent (&amp;H4B9, &amp;H4BA), and terminate is seven above hold at
    ''' &amp;H4C1, so unlike most groups here these are not spaced by two.
    ''' </summary>
    Public Shared F4TerminateAddr As Short = &H4C1
    Public Shared F4HoldAddr As Short = &H4BA
    Public Shared F4ResumeAddr As Short = &H4B9
    ' The F4 profile status register, the one F4SetupExit sets as ProfileStatusAddr.
    Public Shared F4ResStateAddr As Short = 200

    ' Stop commands (Main1.SendStopCommand): the WELVIMEX profile action register that WELVIMEXStop
    ' writes 148 to, the PM control block that pause and resume write at 4360 + RuiOffset, and the
    ' MCT4 run control register that pause (1) and resume (0) write as register 15.
    Public Shared PDim As Short = &H40B6
    Public Shared ControlBlock1 As Short = 4360
    Public Shared MCRCReg As Short = 15


End Class
