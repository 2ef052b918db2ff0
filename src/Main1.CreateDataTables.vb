Partial Class Main1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Gives the class-level tables WELVIMEXDataTable, VariableDataTable and ProfileDataTable their full
    ''' column sets, then one row each, in that order, and finally calls InitAnalogDataTable. Every
    ''' cell ends as zero rather than DBNull, so a reader can convert any cell to a number straight
    ''' away. Columns are added without checking what is already there, so the method assumes each
    ''' table starts with no columns and no rows. Only under that condition is each added row at
    ''' index 0 and each name added once. Only the WELVIMEXDataTable column adds are guarded by a Try.
    ''' </summary>
    Private Sub CreateWELVIMEXDataTables()

        ' Each variable holds the single new row for one table: R1 for the loop table, R2 for the
        ' variables table and R3 for the profile table. They are used only to append the row. The
        ' zero fill that follows writes through Rows(0), which is the same row object only because
        ' each table held no rows before its Add.
        Dim R1, R2, R3 As DataRow

        ' This call sits before and outside the Try. If it throws, none of the three tables gets
        ' any column or row, and InitAnalogDataTable is never reached. Its arguments bind by
        ' position, so their order has to match the parameter order of SelectForm.Used when one is
        ' added or removed.
        SelectForm.Used(Me.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets) ' Include a reference to the form in Form_Paint.

        ' Only the WELVIMEXDataTable column adds are inside this Try, and its Catch is empty. An
        ' exception stops adding at that column and shows no message. One example is the
        ' DuplicateNameException that DataColumnCollection.Add raises for a name already in the
        ' table. Columns added before the failure stay and every later one is missing, yet the
        ' method still adds and zeroes the row. Code that later reads a missing column by name
        ' gets an ArgumentException from the row indexer, far from here.
        Try
            'This datatable contains all setups for all loops.
            WELVIMEXDataTable.Columns.Add("Cmode1", GetType(Integer))
            ' The loop-1 block starts with Cmode1 just above and runs to MonitorSP1: 99 columns at
            ' ordinals 0 to 98. Ordinals follow the order of the Add calls because nothing is
            ' inserted or removed. Integer is used for the mode, enable, action, error and status
            ' columns, and Double for setpoints, powers, gains and deviations. A value written
            ' later is converted to its column's type, so a Double written into an Integer column
            ' is stored as a whole number.
            WELVIMEXDataTable.Columns.Add("CmodeActive1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("ControlAction1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AutoAg1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AutoSP1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("AutoTune1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AutoStatus1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("OpenLpEnable1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("OpenLpTime1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("OpenLpDev1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ControlLoopErr1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("ClearErr1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("MinSP1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("MaxSP1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("MinManPwr1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("MaxManPwr1", GetType(Double))
            ' Counting from Cmode1 at 0, with each Add taking the next ordinal, Setpoint1 lands at
            ' ordinal 16. Any code that reads this block by column number rather than by name
            ' shifts if a column is inserted above this line.
            WELVIMEXDataTable.Columns.Add("Setpoint1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ManPwr1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IdleSP1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("AutoToManPwr1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("InputErrPwr1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("FixedPwr1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("RampAction1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("RampScale1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("RampRate1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("RemoteSP1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("RemoteSPType1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("CoolOutputCv1", GetType(Integer))
            ' From here loop 1 carries five inner gain sets of four columns each (HeatPB, CoolPB,
            ' Integral, Deriv): 20 columns at ordinals 28 to 47. In each name the first trailing
            ' digit is the set and the last is the loop. So HeatPBInner31 is set 3 of loop 1, and
            ' HeatPBInner32 further down is set 3 of loop 2. A name built as a string must append
            ' the set number before the loop number.
            WELVIMEXDataTable.Columns.Add("HeatPBInner11", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBInner11", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralInner11", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivInner11", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBInner21", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBInner21", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralInner21", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivInner21", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBInner31", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBInner31", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralInner31", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivInner31", GetType(Double))
            ' Set k of the inner group starts at ordinal 28 + 4(k−1). For example, set 4 starts at
            ' 28 + 12 = 40 with HeatPBInner41, and its DerivInner41 sits at 43.
            WELVIMEXDataTable.Columns.Add("HeatPBInner41", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBInner41", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralInner41", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivInner41", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBInner51", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBInner51", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralInner51", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivInner51", GetType(Double))
            ' InnerLpDeadBnd1 and the two hysteresis columns after it carry no set digit, only the
            ' loop digit. They exist once per loop, not once per gain set, at ordinals 48 to 50.
            WELVIMEXDataTable.Columns.Add("InnerLpDeadBnd1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("InnerLpHeatHys1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("InnerLpCoolHys1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("OuterLoopHeatAlg1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("OuterLoopCoolAlg1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("PIDCrossOvr1", GetType(Integer))
            ' PIDCrossOvr1 is followed by four Double columns, one for each adjacent pair of the
            ' five sets: 12, 23, 34 and 45. They sit at ordinals 54 to 57. Four boundaries match
            ' five sets, so adding a sixth set would need both a new gain group and a new
            ' crossover column.
            WELVIMEXDataTable.Columns.Add("PIDSet12COvr1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDSet23COvr1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDSet34COvr1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDSet45COvr1", GetType(Double))
            ' The outer sets 1 to 5 repeat the inner layout with the same set-then-loop digits, at
            ' ordinals 58 to 77. Outer set k of loop 1 starts at 58 + 4(k−1). For example, set 4
            ' starts at 70 with HeatPBOuter41, and set 5 ends at 77 with DerivOuter51.
            WELVIMEXDataTable.Columns.Add("HeatPBOuter11", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter11", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter11", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter11", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBOuter21", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter21", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter21", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter21", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBOuter31", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter31", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter31", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter31", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBOuter41", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter41", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter41", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter41", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBOuter51", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter51", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter51", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter51", GetType(Double))
            WELVIMEXDataTable.Columns.Add("OuterLpDeadBnd1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("RangeLow1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("RangeHigh1", GetType(Double))
            ' NumPIDSets1 is an Integer column. The columns for all five gain sets exist whatever
            ' count is later stored here, and like every other cell it starts at zero after the
            ' fill below.
            WELVIMEXDataTable.Columns.Add("NumPIDSets1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("CascadeHeatPwr1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CascadeCoolPwr1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CascadePwr1", GetType(Double))
            ' Loops 1 and 2 have four source values, A to D, side by side at ordinals 85 to 88.
            ' Loops 3 to 6 have only A, B and C, and there B is placed away from the other two, so
            ' one offset rule does not cover all six loops.
            WELVIMEXDataTable.Columns.Add("SourceValA1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("SourceValB1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("SourceValC1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("SourceValD1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("InnerLpClosedSP1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("OuterLpClosedSP1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ProfileEndAct1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Function1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("InnerLpHeatAlg1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("InnerLpCoolAlg1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("SimpleSPEnable1", GetType(Integer))
            ' InnerLpPIDSetAct1 exists only in loops 1 and 2. Loops 3 to 6 carry a column named
            ' PIDSetActive instead, at a different offset within their block.
            WELVIMEXDataTable.Columns.Add("InnerLpPIDSetAct1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("CascadeCntrlModeOff1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("MonitorSP1", GetType(Double))
            ' Loop 2 starts at ordinal 99 and repeats loop 1's 99 columns in the same order with
            ' suffix 2. A loop-2 ordinal is therefore the loop-1 ordinal plus 99; for example,
            ' Setpoint1 at 16 gives Setpoint2 at 115. Changing the column order in one of these
            ' two blocks and not the other breaks that offset.
            WELVIMEXDataTable.Columns.Add("Cmode2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("CmodeActive2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("ControlAction2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AutoAg2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AutoSP2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("AutoTune2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AutoStatus2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("OpenLpEnable2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("OpenLpTime2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("OpenLpDev2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ControlLoopErr2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("ClearErr2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("MinSP2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("MaxSP2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("MinManPwr2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("MaxManPwr2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Setpoint2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ManPwr2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IdleSP2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("AutoToManPwr2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("InputErrPwr2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("FixedPwr2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("RampAction2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("RampScale2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("RampRate2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("RemoteSP2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("RemoteSPType2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("CoolOutputCv2", GetType(Integer))
            ' Set digit first, loop digit last: HeatPBInner12 is set 1 of loop 2. The names stay
            ' distinct only while the set and loop numbers each have one digit, because a
            ' two-digit number could not be told apart from a set and a loop written side by side.
            WELVIMEXDataTable.Columns.Add("HeatPBInner12", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBInner12", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralInner12", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivInner12", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBInner22", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBInner22", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralInner22", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivInner22", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBInner32", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBInner32", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralInner32", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivInner32", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBInner42", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBInner42", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralInner42", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivInner42", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBInner52", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBInner52", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralInner52", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivInner52", GetType(Double))
            WELVIMEXDataTable.Columns.Add("InnerLpDeadBnd2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("InnerLpHeatHys2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("InnerLpCoolHys2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("OuterLoopHeatAlg2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("OuterLoopCoolAlg2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("PIDCrossOvr2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("PIDSet12COvr2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDSet23COvr2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDSet34COvr2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDSet45COvr2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBOuter12", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter12", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter12", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter12", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBOuter22", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter22", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter22", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter22", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBOuter32", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter32", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter32", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter32", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBOuter42", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter42", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter42", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter42", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBOuter52", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter52", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter52", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter52", GetType(Double))
            WELVIMEXDataTable.Columns.Add("OuterLpDeadBnd2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("RangeLow2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("RangeHigh2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("NumPIDSets2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("CascadeHeatPwr2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CascadeCoolPwr2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CascadePwr2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("SourceValA2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("SourceValB2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("SourceValC2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("SourceValD2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("InnerLpClosedSP2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("OuterLpClosedSP2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ProfileEndAct2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Function2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("InnerLpHeatAlg2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("InnerLpCoolAlg2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("SimpleSPEnable2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("InnerLpPIDSetAct2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("CascadeCntrlModeOff2", GetType(Integer))
            ' MonitorSP2 closes the loop-2 block at ordinal 197, so the next block starts at 198.
            WELVIMEXDataTable.Columns.Add("MonitorSP2", GetType(Double))
            ' Loops 3 to 6 use a shorter layout of 76 columns each, and loop 3 spans ordinals 198
            ' to 273. Where loops 1 and 2 use CmodeActive, AutoStatus, ProfileEndAct and
            ' CascadeCntrlModeOff, these blocks use ControlModeActive, AutoTuneStatus,
            ' ProfileEndAction and ControlLPModeIsOff. A name built from a base name plus a loop
            ' number therefore exists only for the loops whose layout uses that base.
            WELVIMEXDataTable.Columns.Add("Cmode3", GetType(Integer))
            ' These blocks have one HeatAlg and one CoolAlg column per loop. Loops 1 and 2 instead
            ' split algorithm columns into InnerLpHeatAlg, InnerLpCoolAlg, OuterLoopHeatAlg and
            ' OuterLoopCoolAlg.
            WELVIMEXDataTable.Columns.Add("HeatAlg3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("CoolAlg3", GetType(Integer))
            ' Integral3, Der3, DeadBand3, HeatPB3, CoolPB3 and the two OnOff hysteresis columns
            ' form one unsuffixed gain group. Loops 3 to 6 have no Inner columns and no Outer set
            ' 1, so names such as HeatPBInner13 or HeatPBOuter13 are never added.
            WELVIMEXDataTable.Columns.Add("Integral3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Der3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DeadBand3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPB3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("OnOffHeatHys3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPB3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("OnOffCoolHys3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("AutoAg3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AutoSP3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("AutoTune3", GetType(Integer))
            ' TruTuneBD3, TruTunGN3 and, further down, TrueTuneEnable3 appear only in loops 3 to
            ' 6. Their spellings differ from one another, and a lookup by name has to use each
            ' spelling exactly as added here.
            WELVIMEXDataTable.Columns.Add("TruTuneBD3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("TruTunGN3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("CoolOutputCv3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("OpenLpEnable3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("OpenLpTime3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("OpenLpDev3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ControlLoopErr3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("ClearErr3", GetType(Integer))
            ' PeltDelay has no counterpart in loops 1 and 2. It is a Double at offset 21 within
            ' each of these blocks, which is ordinal 219 for loop 3.
            WELVIMEXDataTable.Columns.Add("PeltDelay3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("MinSP3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("MaxSP3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("MinManPwr3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("MaxManPwr3", GetType(Double))
            ' Setpoint sits at offset 26 in these blocks but at offset 16 in loops 1 and 2. So
            ' Setpoint3 is at 198 + 26 = 224, and no single stride locates the setpoint of all six
            ' loops.
            WELVIMEXDataTable.Columns.Add("Setpoint3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ManPwr3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IdleSP3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("AutoToManPwr3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("InputErrPwr3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("FixedPwr3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("RampAction3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("RampScale3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("RampRate3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("RemoteSP3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("RemoteSPType3", GetType(Integer))
            ' HeatPWR, CoolPWR, ControlLPOutputPWR, ClosedLPSP and OpenLPWKPWR are added only for
            ' loops 3 to 6. Loops 1 and 2 carry CascadeHeatPwr, CascadeCoolPwr, CascadePwr,
            ' InnerLpClosedSP and OuterLpClosedSP instead.
            WELVIMEXDataTable.Columns.Add("HeatPWR3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPWR3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ControlLPOutputPWR3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ClosedLPSP3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("OpenLPWKPWR3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ControlModeActive3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("ControlAction3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AutoTuneStatus3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("SourceValA3", GetType(Double))
            ' SourceFunctionC3 is an Integer placed between two Double columns. SourceValA3 is at
            ' offset 45, this column at 46 and SourceValC3 at 47, while SourceValB3 is added 27
            ' columns later at offset 73.
            WELVIMEXDataTable.Columns.Add("SourceFunctionC3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("SourceValC3", GetType(Double))
            ' The crossover group here has the same shape as in loops 1 and 2: PIDCrossOvr at
            ' offset 48, the four pair columns at 49 to 52, then PIDSetActive at 53.
            WELVIMEXDataTable.Columns.Add("PIDCrossOvr3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("PIDSet12COvr3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDSet23COvr3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDSet34COvr3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDSet45COvr3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDSetActive3", GetType(Integer))
            ' Outer gain sets for loops 3 to 6 start at set 2 and run to set 5: 16 columns at
            ' offsets 54 to 69. Set k starts at offset 54 + 4(k−2), so set 5 starts at 66 with
            ' HeatPBOuter53, which is ordinal 264 for loop 3.
            WELVIMEXDataTable.Columns.Add("HeatPBOuter23", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter23", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter23", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter23", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBOuter33", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter33", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter33", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter33", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBOuter43", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter43", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter43", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter43", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBOuter53", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter53", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter53", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter53", GetType(Double))
            ' NumPIDSets3 is at offset 70. As in loops 1 and 2, the column count does not depend
            ' on the value stored here.
            WELVIMEXDataTable.Columns.Add("NumPIDSets3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("TrueTuneEnable3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("ProfileEndAction3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("SourceValB3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ControlLPModeIsOff3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("MonitorSP3", GetType(Double))
            ' Loop 4 starts at ordinal 274, which is 198 + 76. A loop-n block for n from 3 to 6
            ' starts at 198 + 76(n−3), so Setpoint4 is at 274 + 26 = 300.
            WELVIMEXDataTable.Columns.Add("Cmode4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("HeatAlg4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("CoolAlg4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Integral4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Der4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DeadBand4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPB4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("OnOffHeatHys4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPB4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("OnOffCoolHys4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("AutoAg4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AutoSP4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("AutoTune4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("TruTuneBD4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("TruTunGN4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("CoolOutputCv4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("OpenLpEnable4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("OpenLpTime4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("OpenLpDev4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ControlLoopErr4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("ClearErr4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("PeltDelay4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("MinSP4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("MaxSP4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("MinManPwr4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("MaxManPwr4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Setpoint4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ManPwr4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IdleSP4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("AutoToManPwr4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("InputErrPwr4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("FixedPwr4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("RampAction4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("RampScale4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("RampRate4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("RemoteSP4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("RemoteSPType4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("HeatPWR4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPWR4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ControlLPOutputPWR4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ClosedLPSP4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("OpenLPWKPWR4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ControlModeActive4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("ControlAction4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AutoTuneStatus4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("SourceValA4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("SourceFunctionC4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("SourceValC4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDCrossOvr4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("PIDSet12COvr4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDSet23COvr4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDSet34COvr4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDSet45COvr4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDSetActive4", GetType(Integer))
            ' The same digit rule holds here: HeatPBOuter24 is set 2 of loop 4, and ordinal 274 +
            ' 54 = 328.
            WELVIMEXDataTable.Columns.Add("HeatPBOuter24", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter24", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter24", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter24", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBOuter34", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter34", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter34", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter34", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBOuter44", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter44", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter44", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter44", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBOuter54", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter54", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter54", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter54", GetType(Double))
            WELVIMEXDataTable.Columns.Add("NumPIDSets4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("TrueTuneEnable4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("ProfileEndAction4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("SourceValB4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ControlLPModeIsOff4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("MonitorSP4", GetType(Double))
            ' Loop 5 starts at ordinal 198 + 76·2 = 350, so Setpoint5 is at 376 and
            ' ControlLPModeIsOff5 at 350 + 74 = 424.
            WELVIMEXDataTable.Columns.Add("Cmode5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("HeatAlg5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("CoolAlg5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Integral5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Der5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DeadBand5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPB5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("OnOffHeatHys5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPB5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("OnOffCoolHys5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("AutoAg5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AutoSP5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("AutoTune5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("TruTuneBD5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("TruTunGN5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("CoolOutputCv5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("OpenLpEnable5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("OpenLpTime5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("OpenLpDev5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ControlLoopErr5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("ClearErr5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("PeltDelay5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("MinSP5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("MaxSP5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("MinManPwr5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("MaxManPwr5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Setpoint5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ManPwr5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IdleSP5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("AutoToManPwr5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("InputErrPwr5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("FixedPwr5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("RampAction5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("RampScale5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("RampRate5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("RemoteSP5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("RemoteSPType5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("HeatPWR5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPWR5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ControlLPOutputPWR5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ClosedLPSP5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("OpenLPWKPWR5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ControlModeActive5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("ControlAction5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AutoTuneStatus5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("SourceValA5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("SourceFunctionC5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("SourceValC5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDCrossOvr5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("PIDSet12COvr5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDSet23COvr5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDSet34COvr5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDSet45COvr5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDSetActive5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("HeatPBOuter25", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter25", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter25", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter25", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBOuter35", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter35", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter35", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter35", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBOuter45", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter45", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter45", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter45", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBOuter55", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter55", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter55", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter55", GetType(Double))
            WELVIMEXDataTable.Columns.Add("NumPIDSets5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("TrueTuneEnable5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("ProfileEndAction5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("SourceValB5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ControlLPModeIsOff5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("MonitorSP5", GetType(Double))
            ' Loop 6 starts at ordinal 198 + 76·3 = 426, so Setpoint6 is at 452.
            WELVIMEXDataTable.Columns.Add("Cmode6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("HeatAlg6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("CoolAlg6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Integral6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Der6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DeadBand6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPB6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("OnOffHeatHys6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPB6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("OnOffCoolHys6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("AutoAg6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AutoSP6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("AutoTune6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("TruTuneBD6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("TruTunGN6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("CoolOutputCv6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("OpenLpEnable6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("OpenLpTime6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("OpenLpDev6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ControlLoopErr6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("ClearErr6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("PeltDelay6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("MinSP6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("MaxSP6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("MinManPwr6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("MaxManPwr6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Setpoint6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ManPwr6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IdleSP6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("AutoToManPwr6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("InputErrPwr6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("FixedPwr6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("RampAction6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("RampScale6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("RampRate6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("RemoteSP6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("RemoteSPType6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("HeatPWR6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPWR6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ControlLPOutputPWR6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ClosedLPSP6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("OpenLPWKPWR6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ControlModeActive6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("ControlAction6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AutoTuneStatus6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("SourceValA6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("SourceFunctionC6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("SourceValC6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDCrossOvr6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("PIDSet12COvr6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDSet23COvr6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDSet34COvr6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDSet45COvr6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("PIDSetActive6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("HeatPBOuter26", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter26", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter26", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter26", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBOuter36", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter36", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter36", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter36", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBOuter46", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter46", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter46", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter46", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HeatPBOuter56", GetType(Double))
            WELVIMEXDataTable.Columns.Add("CoolPBOuter56", GetType(Double))
            WELVIMEXDataTable.Columns.Add("IntegralOuter56", GetType(Double))
            WELVIMEXDataTable.Columns.Add("DerivOuter56", GetType(Double))
            WELVIMEXDataTable.Columns.Add("NumPIDSets6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("TrueTuneEnable6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("ProfileEndAction6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("SourceValB6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("ControlLPModeIsOff6", GetType(Integer))
            ' MonitorSP6 closes the loop blocks at ordinal 501. Six loops are covered: 2 × 99 + 4
            ' × 76 = 502 columns at ordinals 0 to 501.
            WELVIMEXDataTable.Columns.Add("MonitorSP6", GetType(Double))

            'These are the upper and lower barriers, For loops 1 & 3
            WELVIMEXDataTable.Columns.Add("LimitTemp1", GetType(Double))
            ' Together with LimitTemp1 just above, the first limit block has four columns in the
            ' order LimitTemp, LowSP, HighSP, LimitState, at ordinals 502 to 505. The two
            ' setpoints are Doubles and the state is an Integer.
            WELVIMEXDataTable.Columns.Add("LowSP1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HighSP1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("LimitState1", GetType(Integer))

            'These are the upper and lower barriers, For loops 1 & 3
            WELVIMEXDataTable.Columns.Add("LimitTemp2", GetType(Double))
            ' The second limit block repeats the same four-column order with suffix 2, at ordinals
            ' 506 to 509. The suffixes here number the limit blocks, not the six loops above.
            WELVIMEXDataTable.Columns.Add("LowSP2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("HighSP2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("LimitState2", GetType(Integer))


            'This is for each channel alarm1
            WELVIMEXDataTable.Columns.Add("AlarmHighSP1", GetType(Double))
            ' Eight alarm blocks follow, each 18 columns in the same order and starting with
            ' AlarmHighSP. Alarm n starts at ordinal 510 + 18(n−1); for example, alarm 3 starts at
            ' 546. Within a block, Hyst is a Double and the mode flags Silencing, Latching,
            ' Blocking and Logic are Integers.
            WELVIMEXDataTable.Columns.Add("AlarmLowSP1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Hyst1", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Silencing1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Latching1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Blocking1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Logic1", GetType(Integer))
            ' Delay is an Integer column, unlike the Double setpoint and hysteresis columns before
            ' it. A fractional value written here is converted to a whole number.
            WELVIMEXDataTable.Columns.Add("Delay1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmOutput1", GetType(Integer))
            ' Clear and Silence are ordinary Integer cells in this table. Nothing in this method
            ' links them to the AlarmState, AlarmLatched, AlarmSilenced and AlarmClearable columns
            ' that follow; every one of them simply starts at zero.
            WELVIMEXDataTable.Columns.Add("Clear1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Silence1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmState1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmLatched1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmSilenced1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmClearable1", GetType(Integer))
            ' AlarmSource and AlarmInstance are Integers at offsets 15 and 16 of each alarm block.
            ' AlarmWorkingPV, a Double, closes the block at offset 17, which is ordinal 527 for
            ' alarm 1.
            WELVIMEXDataTable.Columns.Add("AlarmSource1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmInstance1", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmWorkingPV1", GetType(Double))


            ' Alarm 2 starts at ordinal 510 + 18 = 528, so its AlarmState2 is at 528 + 11 = 539.
            WELVIMEXDataTable.Columns.Add("AlarmHighSP2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("AlarmLowSP2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Hyst2", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Silencing2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Latching2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Blocking2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Logic2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Delay2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmOutput2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Clear2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Silence2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmState2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmLatched2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmSilenced2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmClearable2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmSource2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmInstance2", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmWorkingPV2", GetType(Double))

            ' Alarm 3 starts at ordinal 546 and ends at 563.
            WELVIMEXDataTable.Columns.Add("AlarmHighSP3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("AlarmLowSP3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Hyst3", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Silencing3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Latching3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Blocking3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Logic3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Delay3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmOutput3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Clear3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Silence3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmState3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmLatched3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmSilenced3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmClearable3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmSource3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmInstance3", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmWorkingPV3", GetType(Double))

            ' Alarm 4 starts at ordinal 564 and ends at 581.
            WELVIMEXDataTable.Columns.Add("AlarmHighSP4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("AlarmLowSP4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Hyst4", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Silencing4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Latching4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Blocking4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Logic4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Delay4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmOutput4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Clear4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Silence4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmState4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmLatched4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmSilenced4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmClearable4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmSource4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmInstance4", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmWorkingPV4", GetType(Double))

            ' Alarm 5 starts at ordinal 582 and ends at 599.
            WELVIMEXDataTable.Columns.Add("AlarmHighSP5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("AlarmLowSP5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Hyst5", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Silencing5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Latching5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Blocking5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Logic5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Delay5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmOutput5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Clear5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Silence5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmState5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmLatched5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmSilenced5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmClearable5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmSource5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmInstance5", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmWorkingPV5", GetType(Double))

            ' Alarm 6 starts at ordinal 600 and ends at 617.
            WELVIMEXDataTable.Columns.Add("AlarmHighSP6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("AlarmLowSP6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Hyst6", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Silencing6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Latching6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Blocking6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Logic6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Delay6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmOutput6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Clear6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Silence6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmState6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmLatched6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmSilenced6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmClearable6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmSource6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmInstance6", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmWorkingPV6", GetType(Double))

            ' Alarm 7 starts at ordinal 618 and ends at 635.
            WELVIMEXDataTable.Columns.Add("AlarmHighSP7", GetType(Double))
            WELVIMEXDataTable.Columns.Add("AlarmLowSP7", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Hyst7", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Silencing7", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Latching7", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Blocking7", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Logic7", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Delay7", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmOutput7", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Clear7", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Silence7", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmState7", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmLatched7", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmSilenced7", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmClearable7", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmSource7", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmInstance7", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmWorkingPV7", GetType(Double))

            ' Alarm 8 starts at ordinal 636. When every add succeeds, this block is the last, and
            ' AlarmWorkingPV8 at ordinal 653 makes 654 columns in all.
            WELVIMEXDataTable.Columns.Add("AlarmHighSP8", GetType(Double))
            WELVIMEXDataTable.Columns.Add("AlarmLowSP8", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Hyst8", GetType(Double))
            WELVIMEXDataTable.Columns.Add("Silencing8", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Latching8", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Blocking8", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Logic8", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Delay8", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmOutput8", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Clear8", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("Silence8", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmState8", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmLatched8", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmSilenced8", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmClearable8", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmSource8", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmInstance8", GetType(Integer))
            WELVIMEXDataTable.Columns.Add("AlarmWorkingPV8", GetType(Double))

        Catch ex As Exception
        End Try

        ' NewRow shapes the row from the columns present at this moment, which is why it comes
        ' after every Add, including when the Try stopped partway. A column added to the table
        ' after this point would hold DBNull in this row, because the zero fill below has already
        ' run.
        R1 = WELVIMEXDataTable.NewRow()
        ' Rows.Add appends R1 after any rows already present. It becomes Rows(0) only when the
        ' table held none before.
        WELVIMEXDataTable.Rows.Add(R1)
        ' The range 0 To Count − 1 visits every column ordinal once. With no columns the range is
        ' 0 To −1, the body never runs, and the row stays empty.
        For c = 0 To WELVIMEXDataTable.Columns.Count - 1
            ' Assigning the Integer 0 replaces the DBNull that a new row holds for every column
            ' without a default value. The row converts it to each column's type, so Double
            ' columns hold 0.0 and Integer columns hold 0.
            WELVIMEXDataTable.Rows(0)(c) = 0
        Next

        'This datatable contains most other setpoint values
        VariableDataTable.Columns.Add("DataType1", GetType(Integer))
        ' Together with DataType1 just above, each variable n has four columns in the order
        ' DataType, Digital, Analog, Units, for 24 variables and 96 columns. Variable n starts at
        ' ordinal 4(n−1); for example, variable 5 puts DataType5 at 16, Digital5 at 17, Analog5 at
        ' 18 and Units5 at 19.
        VariableDataTable.Columns.Add("Digital1", GetType(Integer))
        ' Analog is the only Double in each group of four. Digital, DataType and Units are
        ' Integers, so a fractional value written to them is converted to a whole number.
        VariableDataTable.Columns.Add("Analog1", GetType(Double))
        VariableDataTable.Columns.Add("Units1", GetType(Integer))
        VariableDataTable.Columns.Add("DataType2", GetType(Integer))
        VariableDataTable.Columns.Add("Digital2", GetType(Integer))
        VariableDataTable.Columns.Add("Analog2", GetType(Double))
        VariableDataTable.Columns.Add("Units2", GetType(Integer))
        VariableDataTable.Columns.Add("DataType3", GetType(Integer))
        VariableDataTable.Columns.Add("Digital3", GetType(Integer))
        VariableDataTable.Columns.Add("Analog3", GetType(Double))
        VariableDataTable.Columns.Add("Units3", GetType(Integer))
        VariableDataTable.Columns.Add("DataType4", GetType(Integer))
        VariableDataTable.Columns.Add("Digital4", GetType(Integer))
        VariableDataTable.Columns.Add("Analog4", GetType(Double))
        VariableDataTable.Columns.Add("Units4", GetType(Integer))
        VariableDataTable.Columns.Add("DataType5", GetType(Integer))
        ' GetTyPe is the same GetType operator as on the other lines, because Visual Basic
        ' keywords are not case-sensitive. The column type here is Integer like the other Digital
        ' columns.
        VariableDataTable.Columns.Add("Digital5", GetTyPe(Integer))
        VariableDataTable.Columns.Add("Analog5", GetType(Double))
        VariableDataTable.Columns.Add("Units5", GetType(Integer))
        VariableDataTable.Columns.Add("DataType6", GetType(Integer))
        VariableDataTable.Columns.Add("Digital6", GetTyPe(Integer))
        VariableDataTable.Columns.Add("Analog6", GetType(Double))
        VariableDataTable.Columns.Add("Units6", GetType(Integer))
        VariableDataTable.Columns.Add("DataType7", GetType(Integer))
        VariableDataTable.Columns.Add("Digital7", GetTyPe(Integer))
        VariableDataTable.Columns.Add("Analog7", GetType(Double))
        VariableDataTable.Columns.Add("Units7", GetType(Integer))
        VariableDataTable.Columns.Add("DataType8", GetType(Integer))
        VariableDataTable.Columns.Add("Digital8", GetTyPe(Integer))
        VariableDataTable.Columns.Add("Analog8", GetType(Double))
        VariableDataTable.Columns.Add("Units8", GetType(Integer))
        VariableDataTable.Columns.Add("DataType9", GetType(Integer))
        VariableDataTable.Columns.Add("Digital9", GetTyPe(Integer))
        VariableDataTable.Columns.Add("Analog9", GetType(Double))
        VariableDataTable.Columns.Add("Units9", GetType(Integer))
        VariableDataTable.Columns.Add("DataType10", GetType(Integer))
        VariableDataTable.Columns.Add("Digital10", GetTyPe(Integer))
        VariableDataTable.Columns.Add("Analog10", GetType(Double))
        VariableDataTable.Columns.Add("Units10", GetType(Integer))
        VariableDataTable.Columns.Add("DataType11", GetType(Integer))
        VariableDataTable.Columns.Add("Digital11", GetTyPe(Integer))
        VariableDataTable.Columns.Add("Analog11", GetType(Double))
        VariableDataTable.Columns.Add("Units11", GetType(Integer))
        VariableDataTable.Columns.Add("DataType12", GetType(Integer))
        VariableDataTable.Columns.Add("Digital12", GetTyPe(Integer))
        VariableDataTable.Columns.Add("Analog12", GetType(Double))
        VariableDataTable.Columns.Add("Units12", GetType(Integer))
        VariableDataTable.Columns.Add("DataType13", GetType(Integer))
        VariableDataTable.Columns.Add("Digital13", GetTyPe(Integer))
        VariableDataTable.Columns.Add("Analog13", GetType(Double))
        VariableDataTable.Columns.Add("Units13", GetType(Integer))
        VariableDataTable.Columns.Add("DataType14", GetType(Integer))
        VariableDataTable.Columns.Add("Digital14", GetTyPe(Integer))
        VariableDataTable.Columns.Add("Analog14", GetType(Double))
        VariableDataTable.Columns.Add("Units14", GetType(Integer))
        VariableDataTable.Columns.Add("DataType15", GetType(Integer))
        VariableDataTable.Columns.Add("Digital15", GetTyPe(Integer))
        VariableDataTable.Columns.Add("Analog15", GetType(Double))
        VariableDataTable.Columns.Add("Units15", GetType(Integer))
        VariableDataTable.Columns.Add("DataType16", GetType(Integer))
        VariableDataTable.Columns.Add("Digital16", GetTyPe(Integer))
        VariableDataTable.Columns.Add("Analog16", GetType(Double))
        VariableDataTable.Columns.Add("Units16", GetType(Integer))
        VariableDataTable.Columns.Add("DataType17", GetType(Integer))
        VariableDataTable.Columns.Add("Digital17", GetTyPe(Integer))
        VariableDataTable.Columns.Add("Analog17", GetType(Double))
        VariableDataTable.Columns.Add("Units17", GetType(Integer))
        VariableDataTable.Columns.Add("DataType18", GetType(Integer))
        VariableDataTable.Columns.Add("Digital18", GetTyPe(Integer))
        VariableDataTable.Columns.Add("Analog18", GetType(Double))
        VariableDataTable.Columns.Add("Units18", GetType(Integer))
        VariableDataTable.Columns.Add("DataType19", GetType(Integer))
        VariableDataTable.Columns.Add("Digital19", GetTyPe(Integer))
        VariableDataTable.Columns.Add("Analog19", GetType(Double))
        VariableDataTable.Columns.Add("Units19", GetType(Integer))
        VariableDataTable.Columns.Add("DataType20", GetType(Integer))
        VariableDataTable.Columns.Add("Digital20", GetTyPe(Integer))
        VariableDataTable.Columns.Add("Analog20", GetType(Double))
        VariableDataTable.Columns.Add("Units20", GetType(Integer))
        VariableDataTable.Columns.Add("DataType21", GetType(Integer))
        VariableDataTable.Columns.Add("Digital21", GetTyPe(Integer))
        VariableDataTable.Columns.Add("Analog21", GetType(Double))
        VariableDataTable.Columns.Add("Units21", GetType(Integer))
        VariableDataTable.Columns.Add("DataType22", GetType(Integer))
        VariableDataTable.Columns.Add("Digital22", GetTyPe(Integer))
        VariableDataTable.Columns.Add("Analog22", GetType(Double))
        VariableDataTable.Columns.Add("Units22", GetType(Integer))
        VariableDataTable.Columns.Add("DataType23", GetType(Integer))
        VariableDataTable.Columns.Add("Digital23", GetTyPe(Integer))
        VariableDataTable.Columns.Add("Analog23", GetType(Double))
        VariableDataTable.Columns.Add("Units23", GetType(Integer))
        VariableDataTable.Columns.Add("DataType24", GetType(Integer))
        VariableDataTable.Columns.Add("Digital24", GetTyPe(Integer))
        VariableDataTable.Columns.Add("Analog24", GetType(Double))
        ' Units24 is the last variable column, at ordinal 4 × 23 + 3 = 95. These adds are not
        ' inside a Try, so an exception in any of them leaves the method before R2 is added.
        VariableDataTable.Columns.Add("Units24", GetType(Integer))

        ' The same one-row pattern as for R1 applies. R2 takes its shape from the 96 columns just
        ' added, and it is Rows(0) only if VariableDataTable had no rows before.
        R2 = VariableDataTable.NewRow()
        VariableDataTable.Rows.Add(R2)
        For c = 0 To VariableDataTable.Columns.Count - 1
            ' Each of the 96 cells gets 0 in place of DBNull: Analog columns are stored as 0.0 and
            ' the other three kinds as the Integer 0.
            VariableDataTable.Rows(0)(c) = 0
        Next

        ProfileDataTable.Columns.Add("ProfileState", GetTyPe(Integer))
        ' The total time and the power-out time are each split into separate Integer minute and
        ' hour columns at ordinals 1 to 4. No single column holds a combined value.
        ProfileDataTable.Columns.Add("TotalMinutes", GetType(Integer))
        ProfileDataTable.Columns.Add("TotalHours", GetType(Integer))
        ProfileDataTable.Columns.Add("PwrOutMinutes", GetType(Integer))
        ProfileDataTable.Columns.Add("PwrOutHours", GetType(Integer))
        ' CalendarMinute, CalendarHour and CalendarDay are Integers at ordinals 5 to 7, and they
        ' start at zero like every other cell.
        ProfileDataTable.Columns.Add("CalendarMinute", GetType(Integer))
        ProfileDataTable.Columns.Add("CalendarHour", GetType(Integer))
        ProfileDataTable.Columns.Add("CalendarDay", GetType(Integer))
        ' CurrentProfile, CurrentStep and StepType are Integers at ordinals 8, 9 and 10.
        ProfileDataTable.Columns.Add("CurrentProfile", GetType(Integer))
        ProfileDataTable.Columns.Add("CurrentStep", GetType(Integer))
        ProfileDataTable.Columns.Add("StepType", GetType(Integer))
        ' Event1 to Event4 sit at ordinals 11 to 14, but Event5 to Event8 are added at the end, at
        ' 29 to 32. The event columns are not contiguous: event k is at 10 + k for k up to 4 and
        ' at 24 + k for k from 5 to 8.
        ProfileDataTable.Columns.Add("Event1", GetType(Integer))
        ProfileDataTable.Columns.Add("Event2", GetType(Integer))
        ProfileDataTable.Columns.Add("Event3", GetType(Integer))
        ProfileDataTable.Columns.Add("Event4", GetType(Integer))
        ' TargetSP and CurrentSP each have four numbered columns (TargetSP1 to 4 at 15 to 18,
        ' CurrentSP1 to 4 at 19 to 22), while the loop table has six loops. There is no TargetSP5,
        ' TargetSP6, CurrentSP5 or CurrentSP6 to look up.
        ProfileDataTable.Columns.Add("TargetSP1", GetType(Double))
        ProfileDataTable.Columns.Add("TargetSP2", GetType(Double))
        ProfileDataTable.Columns.Add("TargetSP3", GetTyPe(Double))
        ProfileDataTable.Columns.Add("TargetSP4", GetType(Double))
        ProfileDataTable.Columns.Add("CurrentSP1", GetType(Double))
        ProfileDataTable.Columns.Add("CurrentSP2", GetType(Double))
        ProfileDataTable.Columns.Add("CurrentSP3", GetType(Double))
        ProfileDataTable.Columns.Add("CurrentSP4", GetType(Double))
        ' WaitStatus is an Integer at ordinal 23, just before StepTimeRemain.
        ProfileDataTable.Columns.Add("WaitStatus", GetType(Integer))
        ' StepTimeRemain is a Double at ordinal 24. The Seconds, Minutes and Hours columns after
        ' it, at 25 to 27, are Integers, so a fractional value written to them is converted to a
        ' whole number.
        ProfileDataTable.Columns.Add("StepTimeRemain", GetType(Double))
        ProfileDataTable.Columns.Add("Seconds", GetType(Integer))
        ProfileDataTable.Columns.Add("Minutes", GetType(Integer))
        ProfileDataTable.Columns.Add("Hours", GetType(Integer))
        ' StepTotal is an Integer at ordinal 28, between the time columns and the second group of
        ' events.
        ProfileDataTable.Columns.Add("StepTotal", GetType(Integer))
        ProfileDataTable.Columns.Add("Event5", GetType(Integer))
        ProfileDataTable.Columns.Add("Event6", GetType(Integer))
        ProfileDataTable.Columns.Add("Event7", GetType(Integer))
        ProfileDataTable.Columns.Add("Event8", GetType(Integer))

        ' R3 follows the same pattern as R1 and R2. It takes the shape of the 33 profile columns
        ' and is Rows(0) only if ProfileDataTable had no rows before this call.
        R3 = ProfileDataTable.NewRow()
        ProfileDataTable.Rows.Add(R3)
        For c = 0 To ProfileDataTable.Columns.Count - 1
            ' All 33 profile cells get 0 in place of DBNull, and the two Double groups, the
            ' setpoints and StepTimeRemain, hold 0.0.
            ProfileDataTable.Rows(0)(c) = 0
        Next

        ' InitAnalogDataTable runs last, after all three tables have their zeroed row. It is
        ' reached only if nothing outside the Try threw, either in SelectForm.Used, the variable
        ' and profile column adds, or the zero fills.
        InitAnalogDataTable()

    End Sub

End Class
