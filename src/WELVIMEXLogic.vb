Imports System.Text.RegularExpressions
Imports System.Xml


''' <summary>
''' Turns the first row of ControlMain.WELVIMEXDataTable into text, colours, selections and visibility on
''' the main window and its control, tune, alarm, limit, graph-setup, datalog-setup and open-loop
''' forms. Values is the single entry point: it checks the channel and the target window, has a
''' config-specific loader copy row columns into four per-loop slots, then hands those slots to
''' helpers that each own one area of the screen, and finally writes the numbers into the process
''' data store. The slot a loop lands in depends on WELVIMEXConfig, so slot 0 is not always the
''' controller's loop 1. Helpers pass state to one another through fields and label texts on
''' ControlMain, such as RampEnabledN, SingleSPn, ControlModeN and the status label texts. Some of
''' these are written later in the same refresh than they are read, so the call order inside Values
''' decides whether a helper sees this refresh's state or the previous one.
''' </summary>
Public Class WELVIMEXLogic

    ' =====================================================================
    ' Command constants
    ' =====================================================================

    ' Analog error codes
    Private Const ANALOG_OK As Short = 61
    ''' <summary>
    ''' Compared with the ControlMain.AnalogErrorN fields by SetAnalogErrorText. A code not listed
    ''' here, ANALOG_OK included, leaves the zone text as the zone helpers last wrote it.
    ''' </summary>
    Private Const ERR_OPEN As Short = 65
    Private Const ERR_SHORTED As Short = 127
    Private Const ERR_MEASURE As Short = 140
    Private Const ERR_CAL As Short = 139
    Private Const ERR_AMBIENT As Short = 9
    Private Const ERR_RTD As Short = 141
    Private Const ERR_FAIL As Short = 32

    ' Alarm / limit status codes
    Private Const ALARM_HIGH_PROCESS As Short = 7
    ''' <summary>
    ''' ALARM_* codes are only tested in UpdateAlarmStatus and LIMIT_* codes only in the two limit
    ''' helpers. The groups share numbers: ALARM_SAFE, LIMIT_SAFE and OPENLOOP_MONITORING are all
    ''' 61, and ALARM_ERROR equals LIMIT_OFF. Each value therefore has meaning only inside the
    ''' helper that tests it.
    ''' </summary>
    Private Const ALARM_LOW_PROCESS As Short = 8
    Private Const ALARM_SAFE As Short = 61
    Private Const ALARM_STARTUP As Short = 88
    Private Const ALARM_BLOCKED As Short = 12
    Private Const ALARM_ERROR As Short = 28
    Private Const LIMIT_HIGH As Short = 51
    Private Const LIMIT_LOW As Short = 52
    Private Const LIMIT_SAFE As Short = 61
    Private Const LIMIT_OFF As Short = 28
    Private Const LIMIT_SAFE2 As Short = 62

    ' Control mode codes
    Private Const CMODE_AUTO As Short = 10
    ''' <summary>
    ''' SetControlModeLabel and the mode switches in UpdateSetpointDisplays and
    ''' UpdateFunctionAndSimpleSP map any other value to "Error". That includes the 0 left in a slot
    ''' the chosen config does not load.
    ''' </summary>
    Private Const CMODE_MANUAL As Short = 54
    Private Const CMODE_OFF As Short = 62

    ' Ramp state codes
    Private Const RAMP_OFF As Short = 62
    ''' <summary>
    ''' UpdateRampSettings maps the four action codes to combo indices 0 to 3 and the two scale
    ''' codes to indices 0 and 1. RAMP_OFF shares its number with CMODE_OFF and ATSTAT_OFF, but it
    ''' is only compared with ramp action values.
    ''' </summary>
    Private Const RAMP_STARTUP As Short = 88
    Private Const RAMP_SETPOINT As Short = 85
    Private Const RAMP_BOTH As Short = 13
    Private Const RAMP_HOURS As Short = 39
    Private Const RAMP_MINUTES As Short = 57

    ' Autotune status codes
    Private Const AUTOTUNE_UNDER As Short = 21
    ''' <summary>
    ''' The three aggressiveness codes select combo indices 0, 1 and 2 in SetAutotuneAggressiveness
    ''' and UpdateFunctionAndSimpleSP. The ATSTAT_* codes are turned into status text by
    ''' GetAutotuneStatusText.
    ''' </summary>
    Private Const AUTOTUNE_CRITICAL As Short = 99
    Private Const AUTOTUNE_OVER As Short = 69
    Private Const ATSTAT_OFF As Short = 62
    Private Const ATSTAT_CROSS1P As Short = 119
    Private Const ATSTAT_CROSS1M As Short = 120
    Private Const ATSTAT_CROSS2P As Short = 121
    Private Const ATSTAT_CROSS2M As Short = 122
    Private Const ATSTAT_CROSS3P As Short = 123
    Private Const ATSTAT_CROSS3M As Short = 150
    Private Const ATSTAT_MAX_PEAK As Short = 151
    Private Const ATSTAT_MIN_PEAK As Short = 152
    Private Const ATSTAT_CALCULATING As Short = 153
    Private Const ATSTAT_COMPLETE As Short = 18
    Private Const ATSTAT_TIMEOUT As Short = 118

    ' Open loop / loop state codes
    Private Const OPENLOOP_MONITORING As Integer = 61
    ''' <summary>
    ''' Declared Integer because UpdateOpenLoopStatus compares them with a CInt result. Values also
    ''' writes OPENLOOP_MONITORING into every AnalogErrorN field as the "no analog fault" value that
    ''' the zone checks accept.
    ''' </summary>
    Private Const OPENLOOP_OPEN As Integer = 1274
    Private Const OPENLOOP_REVERSED As Integer = 1275

    ' Simple setpoint codes
    Private Const SIMPLE_SP_OFF As Short = 62
    ''' <summary>
    ''' Read from the SimpleSPEnable1 and SimpleSPEnable2 columns. Any other value leaves the
    ''' checkbox, the SingleSPn flag and the cascade label prefixes as they were.
    ''' </summary>
    Private Const SIMPLE_SP_ON As Short = 63

    ' Function codes
    Private Const FUNC_HEAT_COOL As Integer = 75
    ''' <summary>
    ''' For loop 1, both heat/cool codes select combo index 0 and both heat-only codes select index
    ''' 1. For loop 2 only FUNC_HEAT_COOL and FUNC_HEAT_ONLY are recognised; any other code leaves
    ''' FunctionCmboBx2 unchanged.
    ''' </summary>
    Private Const FUNC_HEAT_ONLY As Integer = 1807
    Private Const FUNC_PM_HEATCOOL As Integer = 1371
    Private Const FUNC_PM_HEATONLY As Integer = 1372

    ' =====================================================================
    ' Value exchange
    ' =====================================================================

    Public Shared Sub Values(ByVal ComPort As AxMBAXPLib.AxMbaxp,
                                ByVal SetupInfoTemp As SetupInfo,
                                ByVal ControlMain As Main1,
                                ByVal ControlForm As Control1,
                                ByVal AlarmForm1 As Alarm1,
                                ByVal AlarmForm2 As Alarm2,
                                ByVal LimitForm As Limit,
                                ByVal TuneForm As Tune,
                                ByVal RowNum As Short,
                                ByVal SetupGraph As SetupGraph,
                                ByVal DatalogSetupForm As DataLogSetup,
                                ByVal ProfileEditor As ProfileEditor,
                                ByVal Variables As Variables,
                                ByVal Analog As Analog,
                                ByVal OpenLoop As OpenLoop)
        ' A Static local in a Shared method exists once for the whole class, so every window
        ' counts on the same value. It only advances for calls that pass the window filter below.
        ' Starting from 0, the label colour flips on the 42nd counted call, resets to 0, and flips
        ' again 42 calls later.
        Static ComSymbolFlag As Short

        ' Anything that throws below this point and is not inside an inner Try ends the refresh
        ' for this call and shows a message box. Examples are a missing column, a DBNull converted
        ' to a number, or a grid row index out of range. All later screen areas and the data store
        ' write are then skipped for that call.
        Try

            ' Only channel number 0 is handled; any other channel returns before reading the table
            ' or touching the UI.
            If SetupInfoTemp.F4ChannelNumber <> 0 Then Exit Sub

            ' The main-window unit is used for limit and alarm texts and a few tune labels. Zone
            ' PVs and setpoints use the per-zone Unit1 to Unit4 from the setup instead.
            Dim Units As String = ControlMain.Units
            ' InputFormat comes from InputScale and formats every PV, setpoint, power value and
            ' open-loop code below. For example, a scale of 1 gives "{0:0.0}".
            Dim InputFormat As String = GetDecimalFormat(SetupInfoTemp.InputScale)
            Dim AnalogFormat As String = GetDecimalFormat(SetupInfoTemp.AnalogScale)

            ' Keeps only the digits of the port control's name and converts that text to Short. A
            ' name with no digits, or with more digits than a Short holds, makes the conversion
            ' throw, and the outer handler reports it.
            Dim CurID As String = Regex.Replace(ComPort.Name, "\D", "")
            Dim TempChannel As Short = CurID

            ' Only the first row of the table is ever read; extra rows are ignored.
            Dim row As DataRow = Nothing
            If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then
                row = ControlMain.WELVIMEXDataTable.Rows(0)
            End If

            ' An empty table ends the refresh silently. A table without a Cmode1 column throws
            ' from Item and is reported by the outer handler instead.
            If row Is Nothing OrElse row.Item("Cmode1") Is Nothing Then
                Exit Sub
            End If

            ' Each array declared with (3) has four slots, 0 to 3, all starting at 0. Slots the
            ' loader does not fill keep that 0. For example, config "2" fills slots 0 and 1 only,
            ' so Cmode(2) and Cmode(3) stay 0, show "Error", and their powers show 0.
            Dim Cmode(3) As Short
            Dim Setpoint(3) As Double
            Dim CurrentSetpoint(3) As Double
            Dim HeatPower(3) As Double
            Dim CoolPower(3) As Double
            Dim TuneSP(3) As Double
            Dim RampRate(3) As Double
            Dim RampAction(3) As Double
            Dim RampScale(3) As Double
            Dim Integral(3) As Double
            Dim Der(3) As Double
            Dim HeatPB(3) As Double
            Dim CoolPB(3) As Double
            Dim DeadBand(3) As Double
            Dim AutoSP(3) As Double
            Dim AutoAg(3) As Short
            Dim AutoStatus(3) As Short

            Dim ControlLoopErr(3) As Short

            ' Only the cascade configs "6" to "C" fill these. The second pair is filled only by
            ' "A", "B" and "C". Under a standard config they stay 0.
            Dim CascadeOuter1 As Double = 0
            Dim CascadeInner1 As Double = 0
            Dim CascadeOuter2 As Double = 0
            Dim CascadeInner2 As Double = 0
            ' Holds the non-cascade source values. Their slot order depends on the config:
            ' standard configs put column "SourceValA" & (i + 3) in slot i, while configs "7" and
            ' "B" put SourceValA3 in slot 0.
            Dim PV(3) As Double

            ' The loaders write straight into these arrays, because arrays are reference types
            ' even when passed ByVal. The cascade scalars come back through ByRef. An unknown
            ' config string loads nothing and leaves every value at 0.
            LoadLoopDataFromConfig(row, SetupInfoTemp.WELVIMEXConfig,
                Cmode, Setpoint, CurrentSetpoint, HeatPower, CoolPower, TuneSP,
                RampRate, RampAction, RampScale, Integral, Der, HeatPB, CoolPB,
                DeadBand, AutoSP, AutoAg, AutoStatus, ControlLoopErr,
                CascadeOuter1, CascadeInner1, CascadeOuter2, CascadeInner2, PV)

            ' The window is matched to RowNum by name: the name with "ControlMain" removed must
            ' equal RowNum + 1. For example, RowNum 0 matches a window named "ControlMain1". The
            ' loading above still runs for a non-matching window, so column errors surface even
            ' when nothing would be shown.
            Dim CurForm As String = ControlMain.Name.Replace("ControlMain", "")
            If CurForm <> (RowNum + 1).ToString Then Exit Sub

            ' Toggles the connected symbol for the current form
            Const SYMBOLTIMER As Integer = 40
            ' Flips the connection label between RGB(0, 50, 100) and DodgerBlue, giving the blink
            ' described above. Any other starting colour is first set to RGB(0, 50, 100).
            If ComSymbolFlag > SYMBOLTIMER Then
                ComSymbolFlag = 0
                ControlMain.ComStatLbl.ForeColor = If(ControlMain.ComStatLbl.ForeColor = Color.FromArgb(0, 50, 100), Color.DodgerBlue, Color.FromArgb(0, 50, 100))
            Else
                ComSymbolFlag += 1
            End If

            If ControlMain.ProfileDataTable.Rows.Count > 0 Then
                Dim Profilerow As DataRow = ControlMain.ProfileDataTable.Rows(0)
            End If

            If ControlMain.AnalogDataTable.Rows.Count > 0 Then
                Dim AnalogRow As DataRow = ControlMain.AnalogDataTable.Rows(0)
            End If

            If ControlMain.VariableDataTable.Rows.Count > 0 Then
                Dim VariableProfilerow As DataRow = ControlMain.VariableDataTable.Rows(0)
            End If

            ' All six analog error fields are reset at the start of every refresh. Each zone check
            ' below accepts either this value or 0 as "no fault", and only then formats the
            ' reading.
            ControlMain.AnalogError1 = OPENLOOP_MONITORING
            ControlMain.AnalogError2 = OPENLOOP_MONITORING
            ControlMain.AnalogError3 = OPENLOOP_MONITORING
            ControlMain.AnalogError4 = OPENLOOP_MONITORING
            ControlMain.AnalogError5 = OPENLOOP_MONITORING
            ControlMain.AnalogError6 = OPENLOOP_MONITORING
            ControlMain.EventNotFound = False

            Try
                ' Runs before UpdateRampSettings, so the RampEnabledN flags it reads are those of
                ' the previous refresh. Any failure is swallowed so the PV displays still update.
                UpdateProfileCurrentSetpoints(ControlMain, SetupInfoTemp,
                    InputFormat, Setpoint(0), Setpoint(1), Setpoint(2), Setpoint(3))
            Catch
            End Try

            'Write all info if the DB is available
            If ControlMain._processDataStore IsNot Nothing Then
                ' The data store is written before the screens, since the zone displays below read
                ' the zone values it numbers (AnalogCurrent1 to 6). Its own errors are swallowed
                ' inside the call. The LimitTemp arguments, however, are converted to Double here
                ' under the outer handler, so a DBNull ends the refresh with a message.
                PopulateProcessDataStore(ControlMain, SetupInfoTemp, row, CascadeOuter1, CascadeInner1, CascadeOuter2, CascadeInner2, PV(0), PV(1), PV(2), PV(3), HeatPower(0), HeatPower(1), HeatPower(2), HeatPower(3), CoolPower(0), CoolPower(1), CoolPower(2), CoolPower(3), Setpoint(0), Setpoint(1), Setpoint(2), Setpoint(3), CurrentSetpoint(0), CurrentSetpoint(1), CurrentSetpoint(2), CurrentSetpoint(3), row.Item("LimitTemp1"), row.Item("LimitTemp2"))
            End If

            'Zone Value 1 PV Display
            Try
                ' Zone 1 shows the data store's zone 1: CascadeOuter1 under a cascade loop 1, else the
                ' first standard loop's PV. When ZoneLoopComboBox1 is 8 the text is still set, but no
                ' sparkline point is added.
                If ControlMain.AnalogError1 = OPENLOOP_MONITORING OrElse ControlMain.AnalogError1 = 0 Then
                    If SetupInfoTemp.ZoneLoopComboBox1 <> 8 Then
                        ControlMain.ZoneValue1.Text = FormatWithUnit(InputFormat, ControlMain.AnalogCurrent1, SetupInfoTemp.Unit1)
                        ControlMain.ZonePanel1.AddSparklinePoint(ControlMain.AnalogCurrent1)
                    Else
                        ControlMain.ZoneValue1.Text = FormatWithUnit(InputFormat, ControlMain.AnalogCurrent1, SetupInfoTemp.Unit1)
                    End If

                    ' ZonePV1 holds the number without a unit, so TrackMinMax can parse it;
                    ' ZoneValue1 ends in a unit string and would not parse.
                    ControlMain.ZonePV1 = String.Format(InputFormat, ControlMain.AnalogCurrent1)
                    ControlMain.PVValue1.Text = ControlMain.ZoneValue1.Text
                Else
                    SetAnalogErrorText(ControlMain.ZoneValue1, ControlMain.AnalogError1)
                End If

                ' Min and max are only tracked while DataTimer is enabled. PVMax1 and PVMin1 are
                ' passed ByRef, so Visual Basic copies the updated values back into the
                ' ControlMain members when the call returns.
                TrackMinMax(ControlMain.DataTimer.Enabled, ControlMain.ZonePV1, ControlMain.PVMax1, ControlMain.PVMin1)
                ' Copies ZoneValue1 onto the control and tune forms, so it must run after the zone
                ' 1 text is set above. It reads SingleSP1 before UpdateFunctionAndSimpleSP
                ' refreshes it at the end of Values, so it follows the previous refresh's setting.
                UpdateZone1ControlForm(ControlMain, ControlForm, TuneForm, DatalogSetupForm, SetupInfoTemp, CascadeInner1)

            Catch
            End Try

            'Zone Value 2 PV Display
            If ControlMain.AnalogError2 = OPENLOOP_MONITORING OrElse ControlMain.AnalogError2 = 0 Then
                ' Under cascade configs this writes the inner-loop reading CascadeInner1. Under
                ' configs "2" to "4" it writes ControlMain.AnalogCurrent2, the data store's zone 2.
                UpdateZone2Display(ControlMain, ControlForm, TuneForm, SetupInfoTemp, InputFormat, ComPort, CascadeInner1)
            Else
                SetAnalogErrorText(ControlMain.ZoneValue2, ControlMain.AnalogError2)
            End If

            'Zone Value 3 PV Display
            If ControlMain.AnalogError3 = OPENLOOP_MONITORING OrElse ControlMain.AnalogError3 = 0 Then
                ' Only config "9" uses the PV(0) argument; the other configs take their readings
                ' from ControlMain.AnalogCurrent3.
                UpdateZone3Display(ControlMain, ControlForm, TuneForm, SetupInfoTemp, InputFormat, PV(0))
            Else
                SetAnalogErrorText(ControlMain.ZoneValue3, ControlMain.AnalogError3)
            End If
            ' Copied after the zone 3 update. For configs "8", "9", "B" and "C" the zone 4 and
            ' zone 5 helpers later rewrite ZoneValue3 and PVValue3 themselves.
            ControlMain.PVValue3.Text = ControlMain.ZoneValue3.Text

            ' The row value is converted to Short when passed. A DBNull here throws and ends the
            ' refresh through the outer handler. Only a limit in use (button "YES") is polled, so
            ' only its state is shown; an unused limit's label keeps "Safe".
            If SetupInfoTemp.LimitButton1 = "YES" Then UpdateLimitStatus1(ControlMain, LimitForm, row.Item("LimitState1"))
            If SetupInfoTemp.LimitButton2 = "YES" Then UpdateLimitStatus2(ControlMain, LimitForm, row.Item("LimitState2"), RowNum)

            ' The measured limit temperatures use the input decimal format, but the high and low
            ' limit setpoints are rounded to whole numbers. For example, a HighSP1 of 249.6 shows
            ' as "250" followed by the unit.
            LimitForm.LimitTemp1.Text = FormatWithUnit(InputFormat, row.Item("LimitTemp1"), ControlMain.Units)
            ControlMain.LimitValue1.Text = LimitForm.LimitTemp1.Text
            ' The sparkline receives the raw row value, not the formatted text.
            ControlMain.LimitPanel.AddSparklinePoint(row.Item("LimitTemp1"))
            LimitForm.HighLimit1.Text = FormatWithUnit("{0:0}", row.Item("HighSP1"), ControlMain.Units)
            ControlMain.LimitHigh1 = LimitForm.HighLimit1.Text
            LimitForm.LowLimit1.Text = FormatWithUnit("{0:0}", row.Item("LowSP1"), ControlMain.Units)
            ControlMain.LimitLow1 = LimitForm.LowLimit1.Text
            LimitForm.LimitTemp2.Text = FormatWithUnit(InputFormat, row.Item("LimitTemp2"), ControlMain.Units)
            ControlMain.LimitValue2.Text = LimitForm.LimitTemp2.Text
            LimitForm.HighLimit2.Text = FormatWithUnit("{0:0}", row.Item("HighSP2"), ControlMain.Units)
            ControlMain.LimitHigh2 = LimitForm.HighLimit2.Text
            LimitForm.LowLimit2.Text = FormatWithUnit("{0:0}", row.Item("LowSP2"), ControlMain.Units)
            ControlMain.LimitLow2 = LimitForm.LowLimit2.Text
            ' Writes the setpoint, mode, rate and power labels. The statements that follow rewrite
            ' the mode, rate and power labels from the same inputs, so their final text is the
            ' same. Inside this call, a manual-mode SPValue1 or SPValue2 copies PIDHeatValue text
            ' that has not yet been refreshed for this cycle.
            UpdateSetpointDisplays(ControlMain, ControlForm, TuneForm, SetupInfoTemp,
                InputFormat, Setpoint(0), Setpoint(1), Setpoint(2), Setpoint(3),
                Cmode(0), Cmode(1), Cmode(2), Cmode(3),
                RampRate(0), RampRate(1), RampRate(2), RampRate(3),
                HeatPower(0), HeatPower(1), HeatPower(2), HeatPower(3),
                CoolPower(0), CoolPower(1), CoolPower(2), CoolPower(3))

            ' ControlModeN mirrors the label text. UpdateSetpointDisplays compares it with
            ' "Manual" on the next refresh to decide whether the SP label shows a setpoint or a
            ' power value.
            SetControlModeLabel(ControlForm.Cmode1Label, Cmode(0))
            ControlMain.ControlMode1 = ControlForm.Cmode1Label.Text
            SetControlModeLabel(ControlForm.Cmode2Label, Cmode(1))
            ControlMain.ControlMode2 = ControlForm.Cmode2Label.Text
            SetControlModeLabel(ControlForm.CMode3Label, Cmode(2))
            ControlMain.ControlMode3 = ControlForm.CMode3Label.Text
            SetControlModeLabel(ControlForm.CMode4Label, Cmode(3))
            ControlMain.ControlMode4 = ControlForm.CMode4Label.Text

            ' Rate values appear only while the main step type reads "Ramp Rate". Otherwise rate 1
            ' shows dashes, and rate 2 is dashed only while its label is visible.
            If ControlMain.StepTypeValue1.Text = "Ramp Rate" Then
                ControlMain.RateValueLbl1.Text = String.Format(InputFormat, RampRate(0)) & " " & ControlMain.RampTimeUnits1
                ControlMain.RateValueLbl2.Text = String.Format(InputFormat, RampRate(1)) & " " & ControlMain.RampTimeUnits2
            Else
                ControlMain.RateValueLbl1.Text = "----"
                If ControlMain.RateValueLbl2.Visible Then ControlMain.RateValueLbl2.Text = "----"
            End If

            ' Power values share the input decimal format. For example, with "{0:0.0}" a heat
            ' power of 45.23 shows as "45.2 %".
            ControlForm.Power1.Text = FormatPercent(InputFormat, HeatPower(0))
            ControlForm.PowerSP1.Text = ControlForm.Power1.Text
            ControlForm.CoolPower1.Text = FormatPercent(InputFormat, CoolPower(0))
            ControlMain.PIDHeatValue1.Text = FormatPercent(InputFormat, HeatPower(0))
            ControlMain.PIDCoolValue1.Text = FormatPercent(InputFormat, CoolPower(0))
            ControlMain.PIDHeatValue2.Text = FormatPercent(InputFormat, HeatPower(1))
            ControlForm.Power2.Text = FormatPercent(InputFormat, HeatPower(1))
            ControlForm.PowerSP2.Text = ControlForm.Power2.Text
            ControlMain.PIDCoolValue2.Text = FormatPercent(InputFormat, CoolPower(1))
            ControlForm.CoolPower2.Text = FormatPercent(InputFormat, CoolPower(1))
            ControlMain.PIDHeatValue3.Text = FormatPercent(InputFormat, HeatPower(2))
            ControlForm.Power3.Text = FormatPercent(InputFormat, HeatPower(2))
            ControlForm.PowerSP3.Text = ControlForm.Power3.Text
            ControlMain.PIDCoolValue3.Text = FormatPercent(InputFormat, CoolPower(2))
            ControlForm.CoolPower3.Text = FormatPercent(InputFormat, CoolPower(2))
            ControlMain.PIDHeatValue4.Text = FormatPercent(InputFormat, HeatPower(3))
            ControlForm.Power4.Text = FormatPercent(InputFormat, HeatPower(3))
            ControlForm.PowerSP4.Text = ControlForm.Power4.Text
            ControlMain.PIDCoolValue4.Text = FormatPercent(InputFormat, CoolPower(3))
            ControlForm.CoolPower4.Text = FormatPercent(InputFormat, CoolPower(3))

            ControlForm.ClosedLoopSP1.Text = FormatWithUnit(InputFormat, Setpoint(0), SetupInfoTemp.Unit1)

            ' Alarm setpoints 1 to 8 are written to the alarm forms, and the label text is
            ' mirrored into ControlMain's AlarmHighN and AlarmLowN strings for other screens.
            SetAlarmHighLow(AlarmForm1.HighAlarmLabel1, AlarmForm1.LowAlarmLabel1, row, "AlarmHighSP1", "AlarmLowSP1", ControlMain.Units)
            ControlMain.AlarmHigh1 = AlarmForm1.HighAlarmLabel1.Text
            ControlMain.AlarmLow1 = AlarmForm1.LowAlarmLabel1.Text
            SetAlarmHighLow(AlarmForm1.HighAlarmLabel2, AlarmForm1.LowAlarmLabel2, row, "AlarmHighSP2", "AlarmLowSP2", ControlMain.Units)
            ControlMain.AlarmHigh2 = AlarmForm1.HighAlarmLabel2.Text
            ControlMain.AlarmLow2 = AlarmForm1.LowAlarmLabel2.Text
            SetAlarmHighLow(AlarmForm1.HighAlarmLabel3, AlarmForm1.LowAlarmLabel3, row, "AlarmHighSP3", "AlarmLowSP3", ControlMain.Units)
            ControlMain.AlarmHigh3 = AlarmForm1.HighAlarmLabel3.Text
            ControlMain.AlarmLow3 = AlarmForm1.LowAlarmLabel3.Text
            SetAlarmHighLow(AlarmForm1.HighAlarmLabel4, AlarmForm1.LowAlarmLabel4, row, "AlarmHighSP4", "AlarmLowSP4", ControlMain.Units)
            ControlMain.AlarmHigh4 = AlarmForm1.HighAlarmLabel4.Text
            ControlMain.AlarmLow4 = AlarmForm1.LowAlarmLabel4.Text
            SetAlarmHighLow(AlarmForm2.HighAlarmLabel5, AlarmForm2.LowAlarmLabel5, row, "AlarmHighSP5", "AlarmLowSP5", ControlMain.Units)
            ControlMain.AlarmHigh5 = AlarmForm2.HighAlarmLabel5.Text
            ControlMain.AlarmLow5 = AlarmForm2.LowAlarmLabel5.Text
            SetAlarmHighLow(AlarmForm2.HighAlarmLabel6, AlarmForm2.LowAlarmLabel6, row, "AlarmHighSP6", "AlarmLowSP6", ControlMain.Units)
            ControlMain.AlarmHigh6 = AlarmForm2.HighAlarmLabel6.Text
            ControlMain.AlarmLow6 = AlarmForm2.LowAlarmLabel6.Text
            SetAlarmHighLow(AlarmForm2.HighAlarmLabel7, AlarmForm2.LowAlarmLabel7, row, "AlarmHighSP7", "AlarmLowSP7", ControlMain.Units)
            ControlMain.AlarmHigh7 = AlarmForm2.HighAlarmLabel7.Text
            ControlMain.AlarmLow7 = AlarmForm2.LowAlarmLabel7.Text
            SetAlarmHighLow(AlarmForm2.HighAlarmLabel8, AlarmForm2.LowAlarmLabel8, row, "AlarmHighSP8", "AlarmLowSP8", ControlMain.Units)
            ControlMain.AlarmHigh8 = AlarmForm2.HighAlarmLabel8.Text
            ControlMain.AlarmLow8 = AlarmForm2.LowAlarmLabel8.Text

            ' Alarm states 1 to 8 come from the row. They are handled in order, so a "Safe"
            ' result for alarm 1 is checked against the labels of alarms 2 to 8 as the previous
            ' refresh left them. Each state is stored before the grid cell changes, since the change
            ' sends the alarm notice at once from the stored states.
            UpdateAlarmStatus(ControlMain, ControlMain.AlarmStatus1, AlarmForm1.AlarmStatus1, row.Item("AlarmState1"), RowNum, ControlMain.AlarmStat1)
            UpdateAlarmStatus(ControlMain, ControlMain.AlarmStatus2, AlarmForm1.AlarmStatus2, row.Item("AlarmState2"), RowNum, ControlMain.AlarmStat2)
            UpdateAlarmStatus(ControlMain, ControlMain.AlarmStatus3, AlarmForm1.AlarmStatus3, row.Item("AlarmState3"), RowNum, ControlMain.AlarmStat3)
            UpdateAlarmStatus(ControlMain, ControlMain.AlarmStatus4, AlarmForm1.AlarmStatus4, row.Item("AlarmState4"), RowNum, ControlMain.AlarmStat4)
            UpdateAlarmStatus(ControlMain, ControlMain.AlarmStatus5, AlarmForm2.AlarmStatus5, row.Item("AlarmState5"), RowNum, ControlMain.AlarmStat5)
            UpdateAlarmStatus(ControlMain, ControlMain.AlarmStatus6, AlarmForm2.AlarmStatus6, row.Item("AlarmState6"), RowNum, ControlMain.AlarmStat6)
            UpdateAlarmStatus(ControlMain, ControlMain.AlarmStatus7, AlarmForm2.AlarmStatus7, row.Item("AlarmState7"), RowNum, ControlMain.AlarmStat7)
            UpdateAlarmStatus(ControlMain, ControlMain.AlarmStatus8, AlarmForm2.AlarmStatus8, row.Item("AlarmState8"), RowNum, ControlMain.AlarmStat8)

            ' Overwrites the loop 1 tune setpoint that UpdateSetpointDisplays wrote from the
            ' target setpoint. The tune form ends up showing the monitored setpoint with the
            ' main-window unit.
            TuneForm.SetpointLbl1.Text = FormatWithUnit(InputFormat, CurrentSetpoint(0), ControlMain.Units)
            ' Ramp rates always show two decimals whatever InputScale is; for example, 1.5 shows
            ' as "1.50".
            ControlForm.RampRateLbl1.Text = String.Format("{0:0.00}", RampRate(0))
            ControlForm.RampRateLbl2.Text = String.Format("{0:0.00}", RampRate(1))
            ControlForm.RampRateLbl3.Text = String.Format("{0:0.00}", RampRate(2))
            ControlForm.RampRateLbl4.Text = String.Format("{0:0.00}", RampRate(3))

            ' Each call sets ControlMain.RampEnabledN. UpdateCurSPFromRamp relies on that flag
            ' right after, and UpdateProfileCurrentSetpoints reads it at the start of the next
            ' refresh.
            UpdateRampSettings(1, ControlMain, ControlForm, SetupGraph, DatalogSetupForm, SetupInfoTemp, RampAction(0), RampScale(0))
            UpdateRampSettings(2, ControlMain, ControlForm, SetupGraph, DatalogSetupForm, SetupInfoTemp, RampAction(1), RampScale(1))
            UpdateRampSettings(3, ControlMain, ControlForm, SetupGraph, DatalogSetupForm, SetupInfoTemp, RampAction(2), RampScale(2))
            UpdateRampSettings(4, ControlMain, ControlForm, SetupGraph, DatalogSetupForm, SetupInfoTemp, RampAction(3), RampScale(3))

            ' Must follow the four UpdateRampSettings calls so it sees this refresh's RampEnabledN
            ' flags.
            UpdateCurSPFromRamp(ControlMain, SetupInfoTemp, InputFormat,
                CurrentSetpoint(0), CurrentSetpoint(1), CurrentSetpoint(2), CurrentSetpoint(3))

            ' Zone 4 PV (Special case)
            Try
                ' Zones 4 to 6 each sit in their own Try, so a failure in one does not stop the
                ' others or the rest of the refresh.
                If ControlMain.AnalogError4 = OPENLOOP_MONITORING OrElse ControlMain.AnalogError4 = 0 Then
                    UpdateZone4Display(ControlMain, ControlForm, TuneForm, SetupInfoTemp, InputFormat)
                Else
                    SetAnalogErrorText(ControlMain.ZoneValue4, ControlMain.AnalogError4)
                End If

                ' Under configs "8" and "9", ZonePV4 holds the zone-3 reading, so PVMax4 and
                ' PVMin4 track that value instead.
                TrackMinMax(ControlMain.DataTimer.Enabled, ControlMain.ZonePV4, ControlMain.PVMax4, ControlMain.PVMin4)

            Catch
            End Try

            ' Zone 5 PV (Special case)
            Try
                ' No error text is written for zone 5; a set error code just skips the update.
                If ControlMain.AnalogError5 = OPENLOOP_MONITORING OrElse ControlMain.AnalogError5 = 0 Then
                    UpdateZone5Display(ControlMain, ControlForm, TuneForm, SetupInfoTemp, InputFormat)
                End If

                TrackMinMax(ControlMain.DataTimer.Enabled, ControlMain.ZonePV5, ControlMain.PVMax5, ControlMain.PVMin5)

            Catch
            End Try


            ' Zone 6 PV (Special case)
            Try
                ' Runs after the zone 4 and zone 5 helpers. When no analog fault is set, the
                ' AnalogCurrent6 text written here is what stays in ZoneValue4, PVValue4 and the
                ' tune form's zone 4 label.
                If ControlMain.AnalogError6 = OPENLOOP_MONITORING OrElse ControlMain.AnalogError6 = 0 Then
                    ControlMain.ZoneValue4.Text = FormatWithUnit(InputFormat, ControlMain.AnalogCurrent6, SetupInfoTemp.Unit4)
                    ControlMain.ZonePV6 = String.Format(InputFormat, ControlMain.AnalogCurrent6)
                    TuneForm.ZonePVLbl4.Text = ControlMain.ZoneValue4.Text
                    TuneForm.Zone4Lbl.Text = ControlMain.Zone4Lbl.Text
                    ControlMain.PVValue4.Text = ControlMain.ZoneValue4.Text
                End If
                ' Unlike TrackMinMax, this has no DataTimer check, so it tracks on every refresh
                ' in which ZonePV6 parses as a number.
                TrackMinMaxDecimal(ControlMain.ZonePV6, ControlMain.PVMax6, ControlMain.PVMin6)

            Catch
            End Try

            ' These strings carry the slot 2 and 3 values with Unit3 and Unit4 for other screens.
            ' Slots the config does not fill show a formatted 0.
            ControlMain.TargetSetpoint3 = FormatWithUnit(InputFormat, Setpoint(2), SetupInfoTemp.Unit3)
            ControlMain.TargetSetpoint4 = FormatWithUnit(InputFormat, Setpoint(3), SetupInfoTemp.Unit4)
            ControlMain.CurrentSetpoint3 = FormatWithUnit(InputFormat, CurrentSetpoint(2), SetupInfoTemp.Unit3)
            ControlMain.CurrentSetpoint4 = FormatWithUnit(InputFormat, CurrentSetpoint(3), SetupInfoTemp.Unit4)

            ' Besides the per-loop arrays, this reads cascade tuning columns straight from the row
            ' for every config. A table missing them throws, and the outer handler then skips the
            ' function, open-loop and data store steps below.
            UpdateTuningParameters(TuneForm, row,
                Integral, Der, HeatPB, CoolPB, DeadBand, AutoSP, AutoAg, AutoStatus)

            ' Sets SingleSP1 and SingleSP2, which the zone helpers above read. The simple setpoint
            ' choice therefore reaches the zone displays one refresh later.
            UpdateFunctionAndSimpleSP(ControlMain, ControlForm,
                 TuneForm, SetupGraph, row, Cmode(0), Cmode(1), AutoAg(0), AutoAg(1))

            ' Open Loop & Fault Status
            UpdateOpenLoopStatus(ControlMain, OpenLoop, InputFormat, ControlLoopErr(0), ControlLoopErr(1), ControlLoopErr(2), ControlLoopErr(3))

        Catch ex As Exception
            ' Only the message is shown. The next call reloads everything from the table; only the
            ' static blink counter carries over.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ' =====================================================================
    ' Private helpers - formatting, data extraction, UI updates and
    ' data persistence.
    ' =====================================================================

    ' -----------------------------------------------------------------
    '  Formatting helpers
    ' -----------------------------------------------------------------

    ' Returns a standard decimal format string based on the scale value.
    Private Shared Function GetDecimalFormat(ByVal scale As Integer) As String
        ' Maps the scale setting to a fixed number of decimals. For example, scale 2 gives
        ' "{0:0.00}", so 72.456 shows as "72.46". Negative values or values above 3 fall back to
        ' one decimal.
        Select Case scale
            Case 0 : Return "{0:0}"
            Case 1 : Return "{0:0.0}"
            Case 2 : Return "{0:0.00}"
            Case 3 : Return "{0:0.000}"
            Case Else : Return "{0:0.0}"
        End Select
    End Function

    ' Formats a value with a unit string (e.g. "72.5C").
    Private Shared Function FormatWithUnit(ByVal fmt As String, ByVal value As Object, ByVal unit As String) As String
        ' CDbl accepts a number or numeric text and throws on DBNull. Unlike FormatPercent, no
        ' space is put between value and unit. String.Format follows the current culture, so the
        ' decimal separator can be a comma.
        Return String.Format(fmt, CDbl(value)) & unit
    End Function

    ' Formats a value with " %" suffix (e.g. "45.2 %").
    Private Shared Function FormatPercent(ByVal fmt As String, ByVal value As Double) As String
        ' Used for every heat and cool power label so they share the input decimal format and the
        ' " %" suffix.
        Return String.Format(fmt, value) & " %"
    End Function

    ' Maps an analog error code to display text on the given control.
    Private Shared Sub SetAnalogErrorText(ByVal label As Object, ByVal errorCode As Short)
        ' The label is late-bound as Object, so any control with a Text property works. Codes not
        ' listed leave the text unchanged, which keeps the last good reading visible.
        Select Case errorCode
            Case ERR_OPEN
                label.Text = "Open"
            Case ERR_SHORTED
                label.Text = "Shorted"
            Case ERR_MEASURE
                label.Text = "Mea Err"
            Case ERR_CAL
                label.Text = "Cal Err"
            Case ERR_AMBIENT
                label.Text = "Amb Err"
            Case ERR_RTD
                label.Text = "RTD Err"
            Case ERR_FAIL
                label.Text = "Fail"
        End Select
    End Sub

    ' Tracks min/max values for the zone PV display.
    Private Shared Sub TrackMinMax(ByVal isLogging As Boolean, ByVal pvText As String, ByRef pvMax As Double, ByRef pvMin As Double)
        ' Nothing changes unless logging is on and the text parses. The stored extremes are the
        ' baseline: a value only replaces the max or min it beats, so the starting values set by
        ' the caller decide the first result.
        Dim PVNumber As Double
        If isLogging AndAlso Double.TryParse(pvText, PVNumber) Then
            If PVNumber > pvMax Then pvMax = PVNumber
            If PVNumber < pvMin Then pvMin = PVNumber
        End If
    End Sub

    ' Tracks min/max values using Decimal comparisons.
    Private Shared Sub TrackMinMaxDecimal(ByVal pvText As String, ByRef pvMax As Object, ByRef pvMin As Object)
        ' Converts the stored extremes with CDec on every call and stores the Decimal back into
        ' the Object reference. Text that does not parse leaves both unchanged.
        Dim PVNumber As Decimal
        If Decimal.TryParse(pvText, PVNumber) Then
            If PVNumber > CDec(pvMax) Then pvMax = PVNumber
            If PVNumber < CDec(pvMin) Then pvMin = PVNumber
        End If
    End Sub

    ' -----------------------------------------------------------------
    '  State-code display helpers
    ' -----------------------------------------------------------------

    ' Sets a label's text based on the control mode code.
    Private Shared Sub SetControlModeLabel(ByVal label As Object, ByVal cmodeValue As Short)
        ' Any unknown code, including 0 from an unfilled slot, shows "Error".
        Select Case cmodeValue
            Case CMODE_AUTO : label.Text = "Auto"
            Case CMODE_MANUAL : label.Text = "Manual"
            Case CMODE_OFF : label.Text = "Off"
            Case Else : label.Text = "Error"
        End Select
    End Sub

    ' -----------------------------------------------------------------
    '  Alarm / limit status
    ' -----------------------------------------------------------------

    ' Maps alarm status codes to display text and colors on both the
    ' main control panel and the alarm form, including grid updates.
    Private Shared Sub UpdateAlarmStatus(ByVal ControlMain As Main1, ByVal mainLabel As Object, ByVal formLabel As Object, ByVal alarmCode As Short, ByVal rowNum As Short, ByRef alarmStat As String)
        ' Mirrors each state onto the main window label and the alarm form label. High, low and
        ' error states also mark this window's row in the startup grid as in alarm. "Safe" clears
        ' the grid only when every alarm and limit is safe. Start-up, blocked and unknown states
        ' leave the grid cell as it was. alarmStat takes the state before the grid cell changes.
        Select Case alarmCode
            Case ALARM_HIGH_PROCESS
                SetAlarmLabel(mainLabel, "High Process", Color.DarkRed, Color.White)
                SetAlarmLabel(formLabel, "High Process", Color.DarkRed, Color.White)
                alarmStat = formLabel.Text
                SetGridAlarm(rowNum)
            Case ALARM_LOW_PROCESS
                SetAlarmLabel(mainLabel, "Low Process", Color.DarkRed, Color.White)
                SetAlarmLabel(formLabel, "Low Process", Color.DarkRed, Color.White)
                alarmStat = formLabel.Text
                SetGridAlarm(rowNum)
            Case ALARM_SAFE
                SetAlarmLabel(mainLabel, "Safe", Color.ForestGreen, Color.White)
                SetAlarmLabel(formLabel, "Safe", Color.ForestGreen, Color.White)
                alarmStat = formLabel.Text
                ' The labels are set before the check, so the alarm being handled already counts
                ' as safe inside AreAllAlarmsSafe.
                If AreAllAlarmsSafe(ControlMain) Then
                    SetGridAlarmSafe(rowNum)
                End If
            Case ALARM_STARTUP
                SetAlarmLabel(mainLabel, "Start Up", Color.White, Color.Black)
                SetAlarmLabel(formLabel, "Start Up", Color.White, Color.Black)
            Case ALARM_BLOCKED
                SetAlarmLabel(mainLabel, "Blocked", Color.White, Color.Black)
                SetAlarmLabel(formLabel, "Blocked", Color.White, Color.Black)
            Case ALARM_ERROR
                SetAlarmLabel(mainLabel, "Error", Color.DarkRed, Color.White)
                SetAlarmLabel(formLabel, "Error", Color.Red, Color.White)
                alarmStat = formLabel.Text
                SetGridAlarm(rowNum)
            Case Else
                SetAlarmLabel(mainLabel, "Unknown", Color.White, Color.Black)
                SetAlarmLabel(formLabel, "Unknown", Color.White, Color.Black)
        End Select
        alarmStat = formLabel.Text
    End Sub

    ' Sets text and colors on a single alarm status label.
    Private Shared Sub SetAlarmLabel(ByVal label As Object, ByVal text As String, ByVal backColor As Color, ByVal foreColor As Color)
        ' The label is late-bound, so a control without these properties throws at run time. That
        ' exception reaches the caller's handler.
        label.BackColor = backColor
        label.ForeColor = foreColor
        label.Text = text
    End Sub

    ' Sets the data grid cell to alarm state.
    Private Shared Sub SetGridAlarm(ByVal rowNum As Short)
        ' rowNum indexes DataGridView1 on the startup form. A row number outside the grid throws,
        ' and that ends the refresh through Values' outer handler.
        MainStartup.DataGridView1.Rows(rowNum).Cells("AlarmState").Value = "Alarm"
        MainStartup.DataGridView1.Rows(rowNum).Cells("AlarmState").Style.BackColor = Color.Red
        MainStartup.DataGridView1.Rows(rowNum).Cells("AlarmState").Style.ForeColor = Color.White
    End Sub

    ' Sets the data grid cell to safe state.
    Private Shared Sub SetGridAlarmSafe(ByVal rowNum As Short)
        ' The reverse of SetGridAlarm. Only callers that have already confirmed every alarm and
        ' limit label is safe reach it.
        MainStartup.DataGridView1.Rows(rowNum).Cells("AlarmState").Value = "Safe"
        MainStartup.DataGridView1.Rows(rowNum).Cells("AlarmState").Style.BackColor = Color.ForestGreen
        MainStartup.DataGridView1.Rows(rowNum).Cells("AlarmState").Style.ForeColor = Color.White
    End Sub

    ' Checks whether all alarms and limits are in a safe state.
    Private Shared Function AreAllAlarmsSafe(ByVal ControlMain As Main1) As Boolean
        ' Works on the texts shown on the main window, not on codes. Start-up and blocked count as
        ' safe for alarms, and "Off" counts as safe for limits.
        Dim safeAlarm As String() = {"Safe", "Start Up", "Blocked"}
        Dim safeLimit As String() = {"Safe", "Off"}

        Return safeAlarm.Contains(ControlMain.AlarmStatus1.Text) AndAlso
               safeAlarm.Contains(ControlMain.AlarmStatus2.Text) AndAlso
               safeAlarm.Contains(ControlMain.AlarmStatus3.Text) AndAlso
               safeAlarm.Contains(ControlMain.AlarmStatus4.Text) AndAlso
               safeAlarm.Contains(ControlMain.AlarmStatus5.Text) AndAlso
               safeAlarm.Contains(ControlMain.AlarmStatus6.Text) AndAlso
               safeAlarm.Contains(ControlMain.AlarmStatus7.Text) AndAlso
               safeAlarm.Contains(ControlMain.AlarmStatus8.Text) AndAlso
               safeLimit.Contains(ControlMain.LimitStatus1.Text) AndAlso
               safeLimit.Contains(ControlMain.LimitStatus2.Text)
    End Function

    ' Sets High/Low alarm labels from a data row with units.
    Private Shared Sub SetAlarmHighLow(ByVal highLabel As Object, ByVal lowLabel As Object, ByVal row As DataRow, ByVal highCol As String, ByVal lowCol As String, ByVal units As String)
        ' Both values are rounded to whole numbers with the main-window units appended; for
        ' example, 120.4 shows as "120".
        highLabel.Text = String.Format("{0:0}", row.Item(highCol)) & units
        lowLabel.Text = String.Format("{0:0}", row.Item(lowCol)) & units
    End Sub

    ' Maps limit status codes to display text and colors for limit 1.
    Private Shared Sub UpdateLimitStatus1(ByVal ControlMain As Main1, ByVal LimitForm As Limit, ByVal limitCode As Short)
        Dim statusText As String
        Dim bgColor As Color
        Dim fgColor As Color

        ' Both safe codes give the same green "Safe" look. Limit 1 never changes the startup grid.
        Select Case limitCode
            Case LIMIT_HIGH
                statusText = "High Limit"
                bgColor = Color.DarkRed
                fgColor = Color.White
            Case LIMIT_LOW
                statusText = "Low Limit"
                bgColor = Color.DarkRed
                fgColor = Color.White
            Case LIMIT_SAFE
                statusText = "Safe"
                bgColor = Color.ForestGreen
                fgColor = Color.White
            Case LIMIT_OFF
                statusText = "Off"
                bgColor = Color.White
                fgColor = Color.Black
            Case LIMIT_SAFE2
                statusText = "Safe"
                bgColor = Color.ForestGreen
                fgColor = Color.White
            ' An ERR_FAIL code leaves both limit 1 labels exactly as the last refresh set them.
            Case ERR_FAIL
                Exit Sub
            Case Else
                statusText = "Unknown"
                bgColor = Color.White
                fgColor = Color.Black
        End Select

        ' The same text and colours are copied to the main window and the limit form so the two
        ' always agree.
        ControlMain.LimitStatus1.BackColor = bgColor
        ControlMain.LimitStatus1.ForeColor = fgColor
        ControlMain.LimitStatus1.Text = statusText
        LimitForm.LimitStatusLbl1.BackColor = bgColor
        LimitForm.LimitStatusLbl1.ForeColor = fgColor
        LimitForm.LimitStatusLbl1.Text = statusText
    End Sub

    ' Maps limit status codes to display text and colors for limit 2.
    Private Shared Sub UpdateLimitStatus2(ByVal ControlMain As Main1, ByVal LimitForm As Limit, ByVal limitCode As Short, ByVal rowNum As Short)
        ' Unlike limit 1, limit 2 drives the startup grid. The high, low and LIMIT_OFF codes mark
        ' the row in alarm, LIMIT_SAFE2 may clear it, and LIMIT_SAFE and unknown codes leave the
        ' grid unchanged.
        Select Case limitCode
            Case LIMIT_HIGH
                SetLimitLabel(ControlMain.LimitStatus2, LimitForm.LimitStatusLbl2, "High Limit", Color.DarkRed, Color.White)
                SetGridAlarm(rowNum)
            Case LIMIT_LOW
                SetLimitLabel(ControlMain.LimitStatus2, LimitForm.LimitStatusLbl2, "Low Limit", Color.DarkRed, Color.White)
                SetGridAlarm(rowNum)
            Case LIMIT_SAFE
                SetLimitLabel(ControlMain.LimitStatus2, LimitForm.LimitStatusLbl2, "Safe", Color.ForestGreen, Color.White)
            Case LIMIT_OFF
                SetLimitLabel(ControlMain.LimitStatus2, LimitForm.LimitStatusLbl2, "Error", Color.DarkRed, Color.White)
                SetGridAlarm(rowNum)
            Case LIMIT_SAFE2
                SetLimitLabel(ControlMain.LimitStatus2, LimitForm.LimitStatusLbl2, "Off", Color.White, Color.Black)
                ' The label is written first, so the new text is already on LimitStatus2 when
                ' AreAllAlarmsSafe reads it.
                If AreAllAlarmsSafe(ControlMain) Then
                    SetGridAlarmSafe(rowNum)
                End If
            Case Else
                SetLimitLabel(ControlMain.LimitStatus2, LimitForm.LimitStatusLbl2, "Unknown", Color.White, Color.Black)
        End Select
    End Sub

    ' Sets text and colors on both the main control label and the form label for limit status.
    Private Shared Sub SetLimitLabel(ByVal mainLbl As Object, ByVal formLbl As Object, ByVal text As String, ByVal backColor As Color, ByVal foreColor As Color)
        ' Keeps the main window limit label and the limit form label identical in text and colour.
        mainLbl.BackColor = backColor
        mainLbl.ForeColor = foreColor
        mainLbl.Text = text
        formLbl.BackColor = backColor
        formLbl.ForeColor = foreColor
        formLbl.Text = text
    End Sub

    ' Returns the autotune status text for a given code.
    Private Shared Function GetAutotuneStatusText(ByVal code As Short) As String
        ' Callers pass the code as formatted text, which Visual Basic converts back to Short here.
        ' For example, 153 becomes "153" and then "Calculating". A code not listed, including 0
        ' from an unfilled slot, gives "Unknown".
        Select Case code
            Case ATSTAT_OFF : Return "Off"
            Case ATSTAT_CROSS1P : Return "Waiting For Cross 1+"
            Case ATSTAT_CROSS1M : Return "Waiting For Cross 1-"
            Case ATSTAT_CROSS2P : Return "Waiting For Cross 2+"
            Case ATSTAT_CROSS2M : Return "Waiting For Cross 2-"
            Case ATSTAT_CROSS3P : Return "Waiting For Cross 3+"
            Case ATSTAT_CROSS3M : Return "Waiting For Cross 3-"
            Case ATSTAT_MAX_PEAK : Return "Measuring Max Peak"
            Case ATSTAT_MIN_PEAK : Return "Measuring Min Peak"
            Case ATSTAT_CALCULATING : Return "Calculating"
            Case ATSTAT_COMPLETE : Return "Complete"
            Case ATSTAT_TIMEOUT : Return "Timeout"
            Case Else : Return "Unknown"
        End Select
    End Function

    ' Sets the autotune aggressiveness combo box based on code.
    Private Shared Sub SetAutotuneAggressiveness(ByVal comboBox As Object, ByVal code As Short)
        ' The three checks are independent, and an unrecognised code leaves the current selection
        ' in place.
        If code = AUTOTUNE_UNDER Then comboBox.SelectedIndex = 0
        If code = AUTOTUNE_CRITICAL Then comboBox.SelectedIndex = 1
        If code = AUTOTUNE_OVER Then comboBox.SelectedIndex = 2
    End Sub

    ' -----------------------------------------------------------------
    '  Open loop status
    ' -----------------------------------------------------------------

    ' Updates open loop status indicators for all four loops.
    Private Shared Sub UpdateOpenLoopStatus(ByVal ControlMain As Main1, ByVal OpenLoop As OpenLoop, ByVal inputFormat As String,
        ByVal err1 As Short, ByVal err2 As Short, ByVal err3 As Short, ByVal err4 As Short)

        ' Each error code is passed through the input decimal format and back through CInt. For
        ' example, with "{0:0.00}" the value 1275 becomes "1275.00" and then 1275 again. The codes
        ' are whole numbers, so the trip does not change their value.
        SetOpenLoopForLoop(OpenLoop.OpenLoopStatusLbl1, OpenLoop.OpenLoopGrpBx1,
            ControlMain.AlarmGraphicPcBx, ControlMain.OpenLoopAlarm1,
            ControlMain.OpenLoopAlarmEnable1, CInt(String.Format(inputFormat, err1)))

        SetOpenLoopForLoop(OpenLoop.OpenLoopStatusLbl2, OpenLoop.OpenLoopGrpBx2,
            ControlMain.AlarmGraphicPcBx, ControlMain.OpenLoopAlarm2,
            ControlMain.OpenLoopAlarmEnable2, CInt(String.Format(inputFormat, err2)))

        SetOpenLoopForLoop(OpenLoop.OpenLoopStatusLbl3, OpenLoop.OpenLoopGrpBx3,
            ControlMain.AlarmGraphicPcBx, ControlMain.OpenLoopAlarm3,
            ControlMain.OpenLoopAlarmEnable3, CInt(String.Format(inputFormat, err3)))

        SetOpenLoopForLoop(OpenLoop.OpenLoopStatusLbl4, OpenLoop.OpenLoopGrpBx4,
            ControlMain.AlarmGraphicPcBx, ControlMain.OpenLoopAlarm4,
            ControlMain.OpenLoopAlarmEnable4, CInt(String.Format(inputFormat, err4)))
    End Sub

    ' Sets open loop indicators for a single loop.
    Private Shared Sub SetOpenLoopForLoop(ByVal statusLabel As Object, ByVal groupBox As Object,
        ByVal alarmGraphic As Object, ByVal alarmEnabled As Boolean, ByRef alarmEnableFlag As Boolean,
        ByVal statusCode As Integer)

        ' Codes other than the three handled leave the label, group box, graphic and flag
        ' untouched. OpenLoopAlarmEnableN is passed ByRef from ControlMain, so changes to the flag
        ' are copied back to that member.
        If statusCode = OPENLOOP_MONITORING Then
            statusLabel.Text = "Monitoring"
            statusLabel.ForeColor = Color.DarkGreen
            groupBox.BackColor = SystemColors.Control
            alarmGraphic.Visible = False
            alarmEnableFlag = False
        ElseIf statusCode = OPENLOOP_OPEN Then
            statusLabel.Text = "Open Loop"
            statusLabel.ForeColor = Color.Red
            groupBox.BackColor = Color.MistyRose
            alarmGraphic.Visible = True
            ' The flag is raised only while the loop's alarm setting is on, and these fault
            ' branches never lower it; only the monitoring branch clears it.
            If alarmEnabled Then alarmEnableFlag = True
        ElseIf statusCode = OPENLOOP_REVERSED Then
            statusLabel.Text = "Reversed Loop"
            statusLabel.ForeColor = Color.Red
            groupBox.BackColor = Color.MistyRose
            alarmGraphic.Visible = True
            If alarmEnabled Then alarmEnableFlag = True
        End If
    End Sub

    ' -----------------------------------------------------------------
    '  Ramp settings
    ' -----------------------------------------------------------------

    ' Handles ramp enable/disable state, SP label selection, CurSP
    ' visibility, and combobox updates per loop.
    Private Shared Sub UpdateRampSettings(ByVal loopNum As Integer,
        ByVal ControlMain As Main1, ByVal ControlForm As Control1, ByVal SetupGraph As SetupGraph,
        ByVal DatalogSetupForm As DataLogSetup, ByVal SetupInfoTemp As SetupInfo,
        ByVal rampActionCode As Integer, ByVal rampScaleCode As Integer)

        ' Map ramp action code to combobox index
        Dim actionIndex As Integer = -1
        ' -1 marks an unrecognised code. The combo box assignments at the end of each case skip
        ' -1, so the last valid selection stays.
        Select Case rampActionCode
            Case RAMP_OFF : actionIndex = 0
            Case RAMP_STARTUP : actionIndex = 1
            Case RAMP_SETPOINT : actionIndex = 2
            Case RAMP_BOTH : actionIndex = 3
        End Select

        ' Map ramp scale code to combobox index
        Dim scaleIndex As Integer = -1
        ' Same -1 rule as the action index: unrecognised scale codes do not change
        ' RampScaleCmboBx.
        Select Case rampScaleCode
            Case RAMP_HOURS : scaleIndex = 0
            Case RAMP_MINUTES : scaleIndex = 1
        End Select

        ' Only RAMP_OFF counts as ramp off; every other action code, unknown ones included, counts
        ' as ramp enabled.
        Dim isRampOff As Boolean = (rampActionCode = RAMP_OFF)
        ' A profile counts as selected when it is flagged as running or its status reads Running
        ' or Paused, and only if the setup uses profiles. While it is, loops 1 and 2 keep their
        ' setpoint captions, so ramp changes do not rename them.
        Dim isProfileSelected As Boolean = (ControlMain.ProfileRunFlag OrElse
            ControlMain.ProfileStatusValue1.Text = "Running" OrElse
            ControlMain.ProfileStatusValue1.Text = "Paused") AndAlso
            SetupInfoTemp.ProfileUsed

        Select Case loopNum
            Case 1
                ' The RampEnabledN flags set here are what UpdateCurSPFromRamp and the next
                ' refresh's UpdateProfileCurrentSetpoints use to pick between the ramped and the
                ' plain setpoint.
                ControlMain.RampEnabled1 = Not isRampOff
                ' While the profile status reads Running, Paused or "Profile Status", the
                ' current-SP fields keep whatever visibility they had, even with ramping off.
                If isRampOff Then
                    ' Ramp disabled - hide CurSP elements
                    If ControlMain.ProfileStatusValue1.Text <> "Running" AndAlso
                       ControlMain.ProfileStatusValue1.Text <> "Paused" AndAlso
                       ControlMain.ProfileStatusValue1.Text <> "Profile Status" Then
                        ControlMain.CurSPLbl1.Visible = False
                        ControlMain.CurSPValue1.Visible = False
                    End If
                    If Not isProfileSelected Then
                        ' Replace only changes text that still has the old phrase, so repeated
                        ' refreshes leave the caption stable. For example, "Zone Target SP"
                        ' becomes "Zone Current SP", and the next refresh finds nothing to
                        ' replace.
                        ControlMain.SPLbl1.Text = ControlMain.SPLbl1.Text.Replace("Target SP", "Current SP")
                        ControlMain.SPLabel1.Text = ControlMain.SPLbl1.Text
                        SetupGraph.SPLabel1.Text = SetupGraph.SPLabel1.Text.Replace("Target SP", "Setpoint")
                    End If
                    SetupGraph.CurSPBtn1.Visible = False
                    SetupGraph.CurSPCkBx1.Visible = False
                    SetupGraph.PIDCurSP1.Visible = False
                    DatalogSetupForm.CurSPCkBx1.Visible = False
                    DatalogSetupForm.ZoneSPCkBx1.Text = DatalogSetupForm.ZoneSPCkBx1.Text.Replace("Target SP", "Setpoint")
                Else
                    ' Ramp enabled - show CurSP elements
                    ControlMain.CurSPLbl1.Visible = True
                    ControlMain.CurSPValue1.Visible = True
                    If Not isProfileSelected Then
                        ControlMain.SPLbl1.Text = ControlMain.SPLbl1.Text.Replace("Current SP", "Target SP")
                        ControlMain.SPLabel1.Text = ControlMain.SPLbl1.Text
                        SetupGraph.SPLabel1.Text = SetupGraph.SPLabel1.Text.Replace("Setpoint", "Target SP")
                    End If
                    SetupGraph.CurSPBtn1.Visible = True
                    SetupGraph.CurSPCkBx1.Visible = True
                    SetupGraph.PIDCurSP1.Visible = True
                    DatalogSetupForm.CurSPCkBx1.Visible = True
                    DatalogSetupForm.ZoneSPCkBx1.Text = DatalogSetupForm.ZoneSPCkBx1.Text.Replace("Setpoint", "Target SP")
                End If
                ' Combo selections are applied after the visibility changes. Because of the -1
                ' guard, an unknown code never clears them.
                If actionIndex >= 0 Then ControlForm.RampActionCmboBx1.SelectedIndex = actionIndex
                If scaleIndex >= 0 Then ControlForm.RampScaleCmboBx1.SelectedIndex = scaleIndex

            Case 2
                ControlMain.RampEnabled2 = Not isRampOff
                If isRampOff Then
                    If ControlMain.ProfileStatusValue1.Text <> "Running" AndAlso
                       ControlMain.ProfileStatusValue1.Text <> "Paused" AndAlso
                       ControlMain.ProfileStatusValue1.Text <> "Profile Status" Then
                        ControlMain.CurSPLbl2.Visible = False
                        ControlMain.CurSPValue2.Visible = False
                    End If
                    If Not isProfileSelected Then
                        ControlMain.SPLbl2.Text = ControlMain.SPLbl2.Text.Replace("Target SP", "Current SP")
                        SetupGraph.SPLabel2.Text = SetupGraph.SPLabel2.Text.Replace("Target SP", "Setpoint")
                    End If
                    SetupGraph.CurSPBtn2.Visible = False
                    SetupGraph.CurSPCkBx2.Visible = False
                    SetupGraph.PIDCurSP2.Visible = False
                    DatalogSetupForm.CurSPCkBx2.Visible = False
                    DatalogSetupForm.ZoneSPCkBx2.Text = DatalogSetupForm.ZoneSPCkBx2.Text.Replace("Target SP", "Setpoint")
                Else
                    ' Ramp enabled - show CurSP elements
                    ControlMain.CurSPLbl2.Visible = True
                    ControlMain.CurSPValue2.Visible = True
                    If Not isProfileSelected Then
                        ControlMain.SPLbl2.Text = ControlMain.SPLbl2.Text.Replace("Current SP", "Target SP")
                        SetupGraph.SPLabel2.Text = SetupGraph.SPLabel2.Text.Replace("Setpoint", "Target SP")
                        ' The web grid row comes from WELVIMEXRowNumber. A missing row or cell is
                        ' ignored so the ramp update still completes.
                        Try
                            MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("SP2").Value = ControlMain.SPLbl2.Text & "=" & ControlMain.SPValue2.Text
                        Catch
                        End Try
                    End If
                    SetupGraph.CurSPBtn2.Visible = True
                    SetupGraph.CurSPCkBx2.Visible = True
                    SetupGraph.PIDCurSP2.Visible = True
                    DatalogSetupForm.CurSPCkBx2.Visible = True
                    DatalogSetupForm.ZoneSPCkBx2.Text = DatalogSetupForm.ZoneSPCkBx2.Text.Replace("Setpoint", "Target SP")
                End If
                If actionIndex >= 0 Then ControlForm.RampActionCmboBx2.SelectedIndex = actionIndex
                If scaleIndex >= 0 Then ControlForm.RampScaleCmboBx2.SelectedIndex = scaleIndex

            Case 3
                ControlMain.RampEnabled3 = Not isRampOff
                If isRampOff Then
                    ' Loops 3 and 4 have no profile check: turning ramping off always hides their
                    ' current-SP fields and renames their captions.
                    ControlMain.CurSPLbl3.Visible = False
                    ControlMain.CurSPValue3.Visible = False
                    ControlMain.SPLbl3.Text = ControlMain.SPLbl3.Text.Replace("Target SP", "Current SP")
                    SetupGraph.SPLabel3.Text = SetupGraph.SPLabel3.Text.Replace("Target SP", "Setpoint")
                    SetupGraph.CurSPBtn3.Visible = False
                    SetupGraph.CurSPCkBx3.Visible = False
                    SetupGraph.PIDCurSP3.Visible = False
                    DatalogSetupForm.CurSPCkBx3.Visible = False
                    DatalogSetupForm.ZoneSPCkBx3.Text = DatalogSetupForm.ZoneSPCkBx3.Text.Replace("Target SP", "Setpoint")
                Else
                    ' Ramp enabled - show CurSP elements
                    ControlMain.CurSPLbl3.Visible = True
                    ControlMain.CurSPValue3.Visible = True
                    ControlMain.SPLbl3.Text = ControlMain.SPLbl3.Text.Replace("Current SP", "Target SP")
                    SetupGraph.SPLabel3.Text = SetupGraph.SPLabel3.Text.Replace("Setpoint", "Target SP")
                    SetupGraph.CurSPBtn3.Visible = True
                    SetupGraph.CurSPCkBx3.Visible = True
                    SetupGraph.PIDCurSP3.Visible = True
                    DatalogSetupForm.CurSPCkBx3.Visible = True
                    DatalogSetupForm.ZoneSPCkBx3.Text = DatalogSetupForm.ZoneSPCkBx3.Text.Replace("Setpoint", "Target SP")
                End If
                If actionIndex >= 0 Then ControlForm.RampActionCmboBx3.SelectedIndex = actionIndex
                If scaleIndex >= 0 Then ControlForm.RampScaleCmboBx3.SelectedIndex = scaleIndex

            Case 4
                ControlMain.RampEnabled4 = Not isRampOff
                If isRampOff Then
                    ControlMain.CurSPLbl4.Visible = False
                    ControlMain.CurSPValue4.Visible = False
                    ControlMain.SPLbl4.Text = ControlMain.SPLbl4.Text.Replace("Target SP", "Current SP")
                    SetupGraph.SPLabel4.Text = SetupGraph.SPLabel4.Text.Replace("Target SP", "Setpoint")
                    SetupGraph.CurSPBtn4.Visible = False
                    SetupGraph.CurSPCkBx4.Visible = False
                    SetupGraph.PIDCurSP4.Visible = False
                    DatalogSetupForm.CurSPCkBx4.Visible = False
                    DatalogSetupForm.ZoneSPCkBx4.Text = DatalogSetupForm.ZoneSPCkBx4.Text.Replace("Target SP", "Setpoint")
                Else
                    ' Ramp enabled - show CurSP elements
                    ControlMain.CurSPLbl4.Visible = True
                    ControlMain.CurSPValue4.Visible = True
                    ControlMain.SPLbl4.Text = ControlMain.SPLbl4.Text.Replace("Current SP", "Target SP")
                    SetupGraph.SPLabel4.Text = SetupGraph.SPLabel4.Text.Replace("Setpoint", "Target SP")
                    SetupGraph.CurSPBtn4.Visible = True
                    SetupGraph.CurSPCkBx4.Visible = True
                    SetupGraph.PIDCurSP4.Visible = True
                    DatalogSetupForm.CurSPCkBx4.Visible = True
                    DatalogSetupForm.ZoneSPCkBx4.Text = DatalogSetupForm.ZoneSPCkBx4.Text.Replace("Setpoint", "Target SP")
                End If
                If actionIndex >= 0 Then ControlForm.RampActionCmboBx4.SelectedIndex = actionIndex
                If scaleIndex >= 0 Then ControlForm.RampScaleCmboBx4.SelectedIndex = scaleIndex

        End Select
    End Sub

    ' -----------------------------------------------------------------
    '  Tuning parameters
    ' -----------------------------------------------------------------

    ' Updates all tuning parameter labels and autotune comboboxes from row data.
    Private Shared Sub UpdateTuningParameters(ByVal TuneForm As Tune, ByVal row As DataRow,
        ByVal Integral() As Double, ByVal Der() As Double, ByVal HeatPB() As Double,
        ByVal CoolPB() As Double, ByVal DeadBand() As Double, ByVal AutoSP() As Double,
        ByVal AutoAg() As Short, ByVal AutoStatus() As Short)

        ' Loop 1
        TuneForm.DerLbl1.Text = String.Format("{0:0}", Der(0))
        ' Each tuning value is rounded to a whole number; for example, an integral of 12.6 shows
        ' as "13".
        TuneForm.IntLbl1.Text = String.Format("{0:0}", Integral(0))
        TuneForm.HeatPBLbl1.Text = String.Format("{0:0}", HeatPB(0))
        TuneForm.CoolPBLbl1.Text = String.Format("{0:0}", CoolPB(0))
        TuneForm.DeadBandLbl1.Text = String.Format("{0:0}", DeadBand(0))
        TuneForm.AutoTuneLbl1.Text = String.Format("{0:0}", AutoSP(0))

        ' Loop 2
        TuneForm.DerLbl2.Text = String.Format("{0:0}", Der(1))
        TuneForm.IntLbl2.Text = String.Format("{0:0}", Integral(1))
        TuneForm.HeatPBLbl2.Text = String.Format("{0:0}", HeatPB(1))
        TuneForm.CoolPBLbl2.Text = String.Format("{0:0}", CoolPB(1))
        TuneForm.DeadBandLbl2.Text = String.Format("{0:0}", DeadBand(1))
        TuneForm.AutoTuneLbl2.Text = String.Format("{0:0}", AutoSP(1))

        ' Loop 3
        TuneForm.DerLbl3.Text = String.Format("{0:0}", Der(2))
        TuneForm.IntLbl3.Text = String.Format("{0:0}", Integral(2))
        TuneForm.HeatPBLbl3.Text = String.Format("{0:0}", HeatPB(2))
        TuneForm.CoolPBLbl3.Text = String.Format("{0:0}", CoolPB(2))
        TuneForm.DeadBandLbl3.Text = String.Format("{0:0}", DeadBand(2))
        TuneForm.AutoTuneLbl3.Text = String.Format("{0:0}", AutoSP(2))

        ' Loop 4
        TuneForm.DerLbl4.Text = String.Format("{0:0}", Der(3))
        TuneForm.IntLbl4.Text = String.Format("{0:0}", Integral(3))
        TuneForm.HeatPBLbl4.Text = String.Format("{0:0}", HeatPB(3))
        TuneForm.CoolPBLbl4.Text = String.Format("{0:0}", CoolPB(3))
        TuneForm.DeadBandLbl4.Text = String.Format("{0:0}", DeadBand(3))
        TuneForm.AutoTuneLbl4.Text = String.Format("{0:0}", AutoSP(3))

        ' Autotune aggressiveness
        SetAutotuneAggressiveness(TuneForm.AutoCmboBx1, AutoAg(0))
        SetAutotuneAggressiveness(TuneForm.AutoCmboBx2, AutoAg(1))
        SetAutotuneAggressiveness(TuneForm.AutoCmboBx3, AutoAg(2))
        SetAutotuneAggressiveness(TuneForm.AutoCmboBx4, AutoAg(3))

        ' Autotune status
        TuneForm.AutoStatusValue1.Text = GetAutotuneStatusText(String.Format("{0:0}", AutoStatus(0)))
        ' The status code goes through "{0:0}" text and back to a number inside
        ' GetAutotuneStatusText.
        TuneForm.AutoStatusValue2.Text = GetAutotuneStatusText(String.Format("{0:0}", AutoStatus(1)))
        TuneForm.AutoStatusValue3.Text = GetAutotuneStatusText(String.Format("{0:0}", AutoStatus(2)))
        TuneForm.AutoStatusValue4.Text = GetAutotuneStatusText(String.Format("{0:0}", AutoStatus(3)))

        ' Cascade / DeadBand / Range
        TuneForm.OuterHeatPBLbl1.Text = String.Format("{0:0}", row.Item("HeatPBOuter11"))
        ' Cascade tuning values are read straight from the row, not from the loaded arrays, and
        ' are written for every config.
        TuneForm.OuterCoolPBLbl1.Text = String.Format("{0:0}", row.Item("CoolPBOuter11"))
        TuneForm.OuterIntLbl1.Text = String.Format("{0:0}", row.Item("IntegralOuter11"))
        TuneForm.OuterDerLbl1.Text = String.Format("{0:0}", row.Item("DerivOuter11"))

        TuneForm.OuterHeatPBLbl2.Text = String.Format("{0:0}", row.Item("HeatPBOuter12"))
        TuneForm.OuterIntLbl2.Text = String.Format("{0:0}", row.Item("IntegralOuter12"))
        TuneForm.OuterDerLbl2.Text = String.Format("{0:0}", row.Item("DerivOuter12"))

        ' Replaces the loop 1 and loop 2 dead band text written above with the inner-loop dead
        ' band, and retitles the buttons. These two labels therefore always show InnerLpDeadBnd
        ' values, whatever the config.
        TuneForm.DeadBandLbl1.Text = String.Format("{0:0}", row.Item("InnerLpDeadBnd1"))
        TuneForm.DeadBandBtn1.Text = "Inner Dead Band"

        TuneForm.DeadBandLbl2.Text = String.Format("{0:0}", row.Item("InnerLpDeadBnd2"))
        TuneForm.DeadBandBtn2.Text = "Inner Dead Band"

        TuneForm.OuterDBLbl1.Text = String.Format("{0:0}", row.Item("OuterLpDeadBnd1"))
        TuneForm.RangeLowLbl1.Text = String.Format("{0:0}", row.Item("RangeLow1"))
        TuneForm.RangeHighLbl1.Text = String.Format("{0:0}", row.Item("RangeHigh1"))

        TuneForm.OuterDBLbl2.Text = String.Format("{0:0}", row.Item("OuterLpDeadBnd2"))
        TuneForm.RangeLowLbl2.Text = String.Format("{0:0}", row.Item("RangeLow2"))
        TuneForm.RangeHighLbl2.Text = String.Format("{0:0}", row.Item("RangeHigh2"))

    End Sub

    ' -----------------------------------------------------------------
    '  Profile / current setpoint updates
    ' -----------------------------------------------------------------

    ' Updates current SP displays when a profile is running or paused.
    Private Shared Sub UpdateProfileCurrentSetpoints(ByVal ControlMain As Main1, ByVal setup As SetupInfo,
        ByVal inputFormat As String, ByVal sp1 As Double, ByVal sp2 As Double, ByVal sp3 As Double, ByVal sp4 As Double)

        ' Unlike UpdateRampSettings, this ignores ProfileRunFlag: only the status text, together
        ' with the setup's ProfileUsed flag, counts.
        Dim IsProfileSelected As Boolean = (ControlMain.ProfileStatusValue1.Text = "Running" OrElse
            ControlMain.ProfileStatusValue1.Text = "Paused") AndAlso setup.ProfileUsed

        ' Each PVnNumber test that matches writes that loop's current-SP text. Several can match
        ' in one pass, so the last matching block decides the final CurrentSetpoint1 text.
        If IsProfileSelected Then
            If setup.PV1Number = 1 Then
                ControlMain.CurSPValue1.Text = FormatWithUnit(inputFormat, sp1, setup.Unit1)
                ControlMain.CurrentSetpoint1.Text = FormatWithUnit(inputFormat, sp1, setup.Unit1)
            End If
            If setup.PV2Number = 1 Then
                ControlMain.CurSPValue2.Text = FormatWithUnit(inputFormat, sp2, setup.Unit2)
                ControlMain.CurrentSetpoint1.Text = FormatWithUnit(inputFormat, sp1, setup.Unit2)
            End If
            If setup.PV3Number = 1 Then
                ControlMain.CurSPValue3.Text = FormatWithUnit(inputFormat, sp3, setup.Unit3)
                ControlMain.CurrentSetpoint1.Text = FormatWithUnit(inputFormat, sp1, setup.Unit3)
            End If
            If setup.PV4Number = 1 Then
                ControlMain.CurSPValue4.Text = FormatWithUnit(inputFormat, sp4, setup.Unit4)
                ControlMain.CurrentSetpoint1.Text = FormatWithUnit(inputFormat, sp1, setup.Unit4)
            End If

        ElseIf ControlMain.RampEnabled1 Then
            ' The RampEnabled1 flag read here comes from the previous refresh, because
            ' UpdateRampSettings runs later in Values.
            ControlMain.CurrentSetpoint1.Text = "----"

        Else
            ' With no profile and no ramp, the current setpoint simply mirrors the target setpoint
            ' label.
            ControlMain.CurrentSetpoint1.Text = "----"
            ControlMain.CurSPValue1.Text = ControlMain.SPValue1.Text
            ControlMain.SP1Value.Text = ControlMain.SPValue1.Text
        End If

        ' Profile channel 2 is checked separately, so a loop mapped to channel 2 never updates
        ' channel 1's texts.
        If IsProfileSelected Then
            If setup.PV2Number = 2 Then
                ControlMain.CurSPValue2.Text = FormatWithUnit(inputFormat, sp2, setup.Unit2)
                ControlMain.CurrentSetpoint2.Text = FormatWithUnit(inputFormat, sp2, setup.Unit2)
            End If
            If setup.PV3Number = 2 Then
                ControlMain.CurSPValue3.Text = FormatWithUnit(inputFormat, sp3, setup.Unit3)
                ControlMain.CurrentSetpoint2.Text = FormatWithUnit(inputFormat, sp2, setup.Unit3)
            End If
            If setup.PV4Number = 2 Then
                ControlMain.CurSPValue4.Text = FormatWithUnit(inputFormat, sp4, setup.Unit4)
                ControlMain.CurrentSetpoint2.Text = FormatWithUnit(inputFormat, sp4, setup.Unit4)
            End If

        ElseIf ControlMain.RampEnabled2 Then
            ControlMain.CurrentSetpoint2.Text = "----"
            If Not ControlMain.RampEnabled2 AndAlso ControlMain.ProfileStatusValue1.Text <> "Profile Status" Then
                ControlMain.CurSPValue2.Text = ControlMain.SPValue2.Text
            End If

        Else
            ControlMain.CurrentSetpoint2.Text = "----"
        End If
    End Sub

    ' -----------------------------------------------------------------
    '  Ramp SP values
    ' -----------------------------------------------------------------

    ' Updates CurSP displays from ramp values when ramping is active.
    Private Shared Sub UpdateCurSPFromRamp(ByVal ControlMain As Main1, ByVal setup As SetupInfo,
        ByVal inputFormat As String, ByVal curSP1 As Double, ByVal curSP2 As Double,
        ByVal curSP3 As Double, ByVal curSP4 As Double)

        ' "Profile Status" is treated here like Running and Paused, so loops are left alone while
        ' the status label reads it.
        Dim IsNotInProfile As Boolean = ControlMain.ProfileStatusValue1.Text <> "Running" AndAlso
            ControlMain.ProfileStatusValue1.Text <> "Paused" AndAlso
            ControlMain.ProfileStatusValue1.Text <> "Profile Status"

        ' Loop 1
        If IsNotInProfile Then
            ' Outside a profile, a ramping loop shows the controller's monitored setpoint and a
            ' non-ramping loop copies its target setpoint text.
            ControlMain.CurSPValue1.Text = If(ControlMain.RampEnabled1, FormatWithUnit(inputFormat, curSP1, setup.Unit1), ControlMain.SPValue1.Text)
        ElseIf setup.PV1Name = "" Then
            ControlMain.CurSPValue1.Text = FormatWithUnit(inputFormat, curSP1, setup.Unit1)
        End If
        ' When the status reads "Profile Status", a ramping loop still shows the monitored
        ' setpoint, overriding anything written just above.
        If ControlMain.RampEnabled1 AndAlso ControlMain.ProfileStatusValue1.Text = "Profile Status" Then
            ControlMain.CurSPValue1.Text = FormatWithUnit(inputFormat, curSP1, setup.Unit1)
        End If

        ' Loop 2
        If IsNotInProfile Then
            ControlMain.CurSPValue2.Text = If(ControlMain.RampEnabled2, FormatWithUnit(inputFormat, curSP2, setup.Unit2), ControlMain.SPValue2.Text)
        ElseIf setup.PV2Name = "" Then
            ControlMain.CurSPValue2.Text = FormatWithUnit(inputFormat, curSP2, setup.Unit2)
        End If
        If ControlMain.RampEnabled2 AndAlso ControlMain.ProfileStatusValue1.Text = "Profile Status" Then
            ControlMain.CurSPValue2.Text = FormatWithUnit(inputFormat, curSP2, setup.Unit2)
        End If

        ' Loop 3
        If IsNotInProfile Then
            ControlMain.CurSPValue3.Text = If(ControlMain.RampEnabled3, FormatWithUnit(inputFormat, curSP3, setup.Unit3), ControlMain.SPValue3.Text)
        End If
        If ControlMain.RampEnabled3 AndAlso ControlMain.ProfileStatusValue1.Text = "Profile Status" Then
            ControlMain.CurSPValue3.Text = FormatWithUnit(inputFormat, curSP3, setup.Unit3)
        End If

        ' Loop 4
        If IsNotInProfile Then
            ControlMain.CurSPValue4.Text = If(ControlMain.RampEnabled4, FormatWithUnit(inputFormat, curSP4, setup.Unit4), ControlMain.SPValue4.Text)
        End If
        If ControlMain.RampEnabled4 AndAlso ControlMain.ProfileStatusValue1.Text = "Profile Status" Then
            ControlMain.CurSPValue4.Text = FormatWithUnit(inputFormat, curSP4, setup.Unit4)
        End If
    End Sub

    ' -----------------------------------------------------------------
    '  Loop data extraction from config
    ' -----------------------------------------------------------------

    ' Dispatches loop data loading based on config string.
    Private Shared Sub LoadLoopDataFromConfig(ByVal row As DataRow, ByVal config As String,
        ByVal Cmode() As Short, ByVal Setpoint() As Double, ByVal CurrentSetpoint() As Double,
        ByVal HeatPower() As Double, ByVal CoolPower() As Double, ByVal TuneSP() As Double,
        ByVal RampRate() As Double, ByVal RampAction() As Double, ByVal RampScale() As Double,
        ByVal Integral() As Double, ByVal Der() As Double, ByVal HeatPB() As Double,
        ByVal CoolPB() As Double, ByVal DeadBand() As Double, ByVal AutoSP() As Double,
        ByVal AutoAg() As Short, ByVal AutoStatus() As Short, ByVal ControlLoopErr() As Short,
        ByRef CascadeOuter1 As Double, ByRef CascadeInner1 As Double,
        ByRef CascadeOuter2 As Double, ByRef CascadeInner2 As Double,
        ByVal PV() As Double)

        ' The config string selects which columns feed the four slots. Configs "1" to "4" are
        ' standard and share one loader, and each cascade loader builds on a smaller one. Any
        ' other value, "5" included, loads nothing and leaves every slot and cascade value at 0.
        Select Case config
            Case "1" : LoadStandardLoops(row, 1, Cmode, Setpoint, CurrentSetpoint, HeatPower, CoolPower, TuneSP, RampRate, RampAction, RampScale, Integral, Der, HeatPB, CoolPB, DeadBand, AutoSP, AutoAg, AutoStatus, ControlLoopErr, PV)
            Case "2" : LoadStandardLoops(row, 2, Cmode, Setpoint, CurrentSetpoint, HeatPower, CoolPower, TuneSP, RampRate, RampAction, RampScale, Integral, Der, HeatPB, CoolPB, DeadBand, AutoSP, AutoAg, AutoStatus, ControlLoopErr, PV)
            Case "3" : LoadStandardLoops(row, 3, Cmode, Setpoint, CurrentSetpoint, HeatPower, CoolPower, TuneSP, RampRate, RampAction, RampScale, Integral, Der, HeatPB, CoolPB, DeadBand, AutoSP, AutoAg, AutoStatus, ControlLoopErr, PV)
            Case "4" : LoadStandardLoops(row, 4, Cmode, Setpoint, CurrentSetpoint, HeatPower, CoolPower, TuneSP, RampRate, RampAction, RampScale, Integral, Der, HeatPB, CoolPB, DeadBand, AutoSP, AutoAg, AutoStatus, ControlLoopErr, PV)
            Case "6" : LoadCascadeConfig6(row, Cmode, Setpoint, CurrentSetpoint, HeatPower, CoolPower, TuneSP, RampRate, RampAction, RampScale, Integral, Der, HeatPB, CoolPB, DeadBand, AutoSP, AutoAg, AutoStatus, ControlLoopErr, CascadeOuter1, CascadeInner1)
            Case "7" : LoadCascadeConfig7(row, Cmode, Setpoint, CurrentSetpoint, HeatPower, CoolPower, TuneSP, RampRate, RampAction, RampScale, Integral, Der, HeatPB, CoolPB, DeadBand, AutoSP, AutoAg, AutoStatus, ControlLoopErr, CascadeOuter1, CascadeInner1, PV)
            Case "8" : LoadCascadeConfig8(row, Cmode, Setpoint, CurrentSetpoint, HeatPower, CoolPower, TuneSP, RampRate, RampAction, RampScale, Integral, Der, HeatPB, CoolPB, DeadBand, AutoSP, AutoAg, AutoStatus, ControlLoopErr, CascadeOuter1, CascadeInner1, PV)
            Case "9" : LoadCascadeConfig9(row, Cmode, Setpoint, CurrentSetpoint, HeatPower, CoolPower, TuneSP, RampRate, RampAction, RampScale, Integral, Der, HeatPB, CoolPB, DeadBand, AutoSP, AutoAg, AutoStatus, ControlLoopErr, CascadeOuter1, CascadeInner1, PV)
            Case "A" : LoadCascadeConfigA(row, Cmode, Setpoint, CurrentSetpoint, HeatPower, CoolPower, TuneSP, RampRate, RampAction, RampScale, Integral, Der, HeatPB, CoolPB, DeadBand, AutoSP, AutoAg, AutoStatus, ControlLoopErr, CascadeOuter1, CascadeInner1, CascadeOuter2, CascadeInner2)
            Case "B" : LoadCascadeConfigB(row, Cmode, Setpoint, CurrentSetpoint, HeatPower, CoolPower, TuneSP, RampRate, RampAction, RampScale, Integral, Der, HeatPB, CoolPB, DeadBand, AutoSP, AutoAg, AutoStatus, ControlLoopErr, CascadeOuter1, CascadeInner1, CascadeOuter2, CascadeInner2, PV)
            Case "C" : LoadCascadeConfigC(row, Cmode, Setpoint, CurrentSetpoint, HeatPower, CoolPower, TuneSP, RampRate, RampAction, RampScale, Integral, Der, HeatPB, CoolPB, DeadBand, AutoSP, AutoAg, AutoStatus, ControlLoopErr, CascadeOuter1, CascadeInner1, CascadeOuter2, CascadeInner2, PV)
        End Select
    End Sub

    ' Loads loop data for standard (non-cascade) configurations.
    Private Shared Sub LoadStandardLoops(ByVal row As DataRow, ByVal loopCount As Integer,
        ByVal Cmode() As Short, ByVal Setpoint() As Double, ByVal CurrentSetpoint() As Double,
        ByVal HeatPower() As Double, ByVal CoolPower() As Double, ByVal TuneSP() As Double,
        ByVal RampRate() As Double, ByVal RampAction() As Double, ByVal RampScale() As Double,
        ByVal Integral() As Double, ByVal Der() As Double, ByVal HeatPB() As Double,
        ByVal CoolPB() As Double, ByVal DeadBand() As Double, ByVal AutoSP() As Double,
        ByVal AutoAg() As Short, ByVal AutoStatus() As Short, ByVal ControlLoopErr() As Short,
        ByVal PV() As Double)

        ' Slot i reads the columns ending in i + 3. For example, config "2" fills slot 0 from the
        ' "…3" columns and slot 1 from the "…4" columns. A missing column or a DBNull value
        ' throws, which ends the refresh through Values' outer handler.
        For i As Integer = 0 To loopCount - 1
            Dim loopSuffix As String = (i + 3).ToString
            Cmode(i) = row.Item("Cmode" & loopSuffix)
            HeatPower(i) = row.Item("HeatPWR" & loopSuffix)
            CoolPower(i) = row.Item("CoolPWR" & loopSuffix)
            Setpoint(i) = row.Item("Setpoint" & loopSuffix)
            CurrentSetpoint(i) = row.Item("MonitorSP" & loopSuffix)
            TuneSP(i) = row.Item("AutoSP" & loopSuffix)
            RampRate(i) = row.Item("RampRate" & loopSuffix)
            RampAction(i) = row.Item("RampAction" & loopSuffix)
            RampScale(i) = row.Item("RampScale" & loopSuffix)
            Integral(i) = row.Item("Integral" & loopSuffix)
            Der(i) = row.Item("Der" & loopSuffix)
            HeatPB(i) = row.Item("HeatPB" & loopSuffix)
            CoolPB(i) = row.Item("CoolPB" & loopSuffix)
            DeadBand(i) = row.Item("DeadBand" & loopSuffix)
            AutoSP(i) = row.Item("AutoSP" & loopSuffix)
            AutoAg(i) = row.Item("AutoAg" & loopSuffix)
            AutoStatus(i) = row.Item("AutoTuneStatus" & loopSuffix)
            ControlLoopErr(i) = row.Item("ControlLoopErr" & loopSuffix)
            PV(i) = row.Item("SourceValA" & loopSuffix)
        Next
    End Sub

    ' Loads config "6" (cascade loop 1 only).
    Private Shared Sub LoadCascadeConfig6(ByVal row As DataRow,
        ByVal Cmode() As Short, ByVal Setpoint() As Double, ByVal CurrentSetpoint() As Double,
        ByVal HeatPower() As Double, ByVal CoolPower() As Double, ByVal TuneSP() As Double,
        ByVal RampRate() As Double, ByVal RampAction() As Double, ByVal RampScale() As Double,
        ByVal Integral() As Double, ByVal Der() As Double, ByVal HeatPB() As Double,
        ByVal CoolPB() As Double, ByVal DeadBand() As Double, ByVal AutoSP() As Double,
        ByVal AutoAg() As Short, ByVal AutoStatus() As Short, ByVal ControlLoopErr() As Short,
        ByRef CascadeOuter1 As Double, ByRef CascadeInner1 As Double)

        ' Fills slot 0 only. The heat and cool powers come from the cascade power columns, and the
        ' tuning values come from the inner loop's columns.
        Cmode(0) = row.Item("Cmode1")
        HeatPower(0) = row.Item("CascadeHeatPwr1")
        CoolPower(0) = row.Item("CascadeCoolPwr1")
        Setpoint(0) = row.Item("Setpoint1")
        CurrentSetpoint(0) = row.Item("MonitorSP1")
        TuneSP(0) = row.Item("AutoSP1")
        RampRate(0) = row.Item("RampRate1")
        RampAction(0) = row.Item("RampAction1")
        RampScale(0) = row.Item("RampScale1")
        Integral(0) = row.Item("IntegralInner11")
        Der(0) = row.Item("DerivInner11")
        HeatPB(0) = row.Item("HeatPBInner11")
        CoolPB(0) = row.Item("CoolPBInner11")
        DeadBand(0) = row.Item("InnerLpDeadBnd1")
        AutoSP(0) = row.Item("AutoSP1")
        AutoAg(0) = row.Item("AutoAg1")
        AutoStatus(0) = row.Item("AutoStatus1")
        ControlLoopErr(0) = row.Item("ControlLoopErr1")
        ' Source A is shown as the main zone 1 reading and source B as the cascade inner reading.
        CascadeOuter1 = row.Item("SourceValA1")
        CascadeInner1 = row.Item("SourceValB1")
    End Sub

    ' Loads config "7" (cascade loop 1, loop 3 standard).
    Private Shared Sub LoadCascadeConfig7(ByVal row As DataRow,
        ByVal Cmode() As Short, ByVal Setpoint() As Double, ByVal CurrentSetpoint() As Double,
        ByVal HeatPower() As Double, ByVal CoolPower() As Double, ByVal TuneSP() As Double,
        ByVal RampRate() As Double, ByVal RampAction() As Double, ByVal RampScale() As Double,
        ByVal Integral() As Double, ByVal Der() As Double, ByVal HeatPB() As Double,
        ByVal CoolPB() As Double, ByVal DeadBand() As Double, ByVal AutoSP() As Double,
        ByVal AutoAg() As Short, ByVal AutoStatus() As Short, ByVal ControlLoopErr() As Short,
        ByRef CascadeOuter1 As Double, ByRef CascadeInner1 As Double, ByVal PV() As Double)

        ' Reuses config "6" for slot 0, then adds the controller's loop 3 columns in slot 1.
        LoadCascadeConfig6(row, Cmode, Setpoint, CurrentSetpoint, HeatPower, CoolPower, TuneSP, RampRate, RampAction, RampScale, Integral, Der, HeatPB, CoolPB, DeadBand, AutoSP, AutoAg, AutoStatus, ControlLoopErr, CascadeOuter1, CascadeInner1)

        Cmode(1) = row.Item("Cmode3")
        HeatPower(1) = row.Item("HeatPWR3")
        CoolPower(1) = row.Item("CoolPWR3")
        Setpoint(1) = row.Item("Setpoint3")
        CurrentSetpoint(1) = row.Item("MonitorSP3")
        TuneSP(1) = row.Item("AutoSP3")
        RampRate(1) = row.Item("RampRate3")
        RampAction(1) = row.Item("RampAction3")
        RampScale(1) = row.Item("RampScale3")
        Integral(1) = row.Item("Integral3")
        Der(1) = row.Item("Der3")
        HeatPB(1) = row.Item("HeatPB3")
        CoolPB(1) = row.Item("CoolPB3")
        DeadBand(1) = row.Item("DeadBand3")
        AutoSP(1) = row.Item("AutoSP3")
        AutoAg(1) = row.Item("AutoAg3")
        AutoStatus(1) = row.Item("AutoTuneStatus3")
        ControlLoopErr(1) = row.Item("ControlLoopErr3")
        ' The loop 3 source value goes into PV(0), not PV(1). For this config, UpdateZone3Display
        ' reads it as AnalogCurrent3, the data store's zone 3.
        PV(0) = row.Item("SourceValA3")
    End Sub

    ' Loads config "8" (cascade loop 1, loops 3 and 4 standard).
    Private Shared Sub LoadCascadeConfig8(ByVal row As DataRow,
        ByVal Cmode() As Short, ByVal Setpoint() As Double, ByVal CurrentSetpoint() As Double,
        ByVal HeatPower() As Double, ByVal CoolPower() As Double, ByVal TuneSP() As Double,
        ByVal RampRate() As Double, ByVal RampAction() As Double, ByVal RampScale() As Double,
        ByVal Integral() As Double, ByVal Der() As Double, ByVal HeatPB() As Double,
        ByVal CoolPB() As Double, ByVal DeadBand() As Double, ByVal AutoSP() As Double,
        ByVal AutoAg() As Short, ByVal AutoStatus() As Short, ByVal ControlLoopErr() As Short,
        ByRef CascadeOuter1 As Double, ByRef CascadeInner1 As Double, ByVal PV() As Double)

        ' Builds on config "7" (slots 0 and 1) and adds the loop 4 columns in slot 2.
        LoadCascadeConfig7(row, Cmode, Setpoint, CurrentSetpoint, HeatPower, CoolPower, TuneSP, RampRate, RampAction, RampScale, Integral, Der, HeatPB, CoolPB, DeadBand, AutoSP, AutoAg, AutoStatus, ControlLoopErr, CascadeOuter1, CascadeInner1, PV)

        Cmode(2) = row.Item("Cmode4")
        HeatPower(2) = row.Item("HeatPWR4")
        CoolPower(2) = row.Item("CoolPWR4")
        Setpoint(2) = row.Item("Setpoint4")
        CurrentSetpoint(2) = row.Item("MonitorSP4")
        TuneSP(2) = row.Item("AutoSP4")
        RampRate(2) = row.Item("RampRate4")
        RampAction(2) = row.Item("RampAction4")
        RampScale(2) = row.Item("RampScale4")
        Integral(2) = row.Item("Integral4")
        Der(2) = row.Item("Der4")
        HeatPB(2) = row.Item("HeatPB4")
        CoolPB(2) = row.Item("CoolPB4")
        DeadBand(2) = row.Item("DeadBand4")
        AutoSP(2) = row.Item("AutoSP4")
        AutoAg(2) = row.Item("AutoAg4")
        AutoStatus(2) = row.Item("AutoTuneStatus4")
        ControlLoopErr(2) = row.Item("ControlLoopErr4")
        PV(1) = row.Item("SourceValA4")
    End Sub

    ' Loads config "9" (cascade loop 1, loops 3, 4 and 5 standard).
    Private Shared Sub LoadCascadeConfig9(ByVal row As DataRow,
        ByVal Cmode() As Short, ByVal Setpoint() As Double, ByVal CurrentSetpoint() As Double,
        ByVal HeatPower() As Double, ByVal CoolPower() As Double, ByVal TuneSP() As Double,
        ByVal RampRate() As Double, ByVal RampAction() As Double, ByVal RampScale() As Double,
        ByVal Integral() As Double, ByVal Der() As Double, ByVal HeatPB() As Double,
        ByVal CoolPB() As Double, ByVal DeadBand() As Double, ByVal AutoSP() As Double,
        ByVal AutoAg() As Short, ByVal AutoStatus() As Short, ByVal ControlLoopErr() As Short,
        ByRef CascadeOuter1 As Double, ByRef CascadeInner1 As Double, ByVal PV() As Double)

        ' Builds on config "8" (slots 0 to 2) and adds the loop 5 columns in slot 3. This is the
        ' only config that fills all four slots and PV(0) to PV(2).
        LoadCascadeConfig8(row, Cmode, Setpoint, CurrentSetpoint, HeatPower, CoolPower, TuneSP, RampRate, RampAction, RampScale, Integral, Der, HeatPB, CoolPB, DeadBand, AutoSP, AutoAg, AutoStatus, ControlLoopErr, CascadeOuter1, CascadeInner1, PV)

        ' For config "9" only, slot 0's current setpoint is replaced with the outer-loop closed
        ' setpoint, overriding the MonitorSP1 value that config "6" loaded.
        CurrentSetpoint(0) = row.Item("OuterLpClosedSP1")
        Cmode(3) = row.Item("Cmode5")
        HeatPower(3) = row.Item("HeatPWR5")
        CoolPower(3) = row.Item("CoolPWR5")
        Setpoint(3) = row.Item("Setpoint5")
        CurrentSetpoint(3) = row.Item("MonitorSP5")
        TuneSP(3) = row.Item("AutoSP5")
        RampRate(3) = row.Item("RampRate5")
        RampAction(3) = row.Item("RampAction5")
        RampScale(3) = row.Item("RampScale5")
        Integral(3) = row.Item("Integral5")
        Der(3) = row.Item("Der5")
        HeatPB(3) = row.Item("HeatPB5")
        CoolPB(3) = row.Item("CoolPB5")
        DeadBand(3) = row.Item("DeadBand5")
        AutoSP(3) = row.Item("AutoSP5")
        AutoAg(3) = row.Item("AutoAg5")
        AutoStatus(3) = row.Item("AutoTuneStatus5")
        ControlLoopErr(3) = row.Item("ControlLoopErr5")
        PV(2) = row.Item("SourceValA5")
    End Sub

    ' Loads config "A" (cascade loops 1-2).
    Private Shared Sub LoadCascadeConfigA(ByVal row As DataRow,
        ByVal Cmode() As Short, ByVal Setpoint() As Double, ByVal CurrentSetpoint() As Double,
        ByVal HeatPower() As Double, ByVal CoolPower() As Double, ByVal TuneSP() As Double,
        ByVal RampRate() As Double, ByVal RampAction() As Double, ByVal RampScale() As Double,
        ByVal Integral() As Double, ByVal Der() As Double, ByVal HeatPB() As Double,
        ByVal CoolPB() As Double, ByVal DeadBand() As Double, ByVal AutoSP() As Double,
        ByVal AutoAg() As Short, ByVal AutoStatus() As Short, ByVal ControlLoopErr() As Short,
        ByRef CascadeOuter1 As Double, ByRef CascadeInner1 As Double,
        ByRef CascadeOuter2 As Double, ByRef CascadeInner2 As Double)

        ' Two cascade loops fill slots 0 and 1, each from its own cascade power, setpoint and
        ' inner tuning columns. The PV array is not touched.
        Cmode(0) = row.Item("Cmode1")
        Cmode(1) = row.Item("Cmode2")
        HeatPower(0) = row.Item("CascadeHeatPwr1")
        CoolPower(0) = row.Item("CascadeCoolPwr1")
        HeatPower(1) = row.Item("CascadeHeatPwr2")
        CoolPower(1) = row.Item("CascadeCoolPwr2")
        Setpoint(0) = row.Item("Setpoint1")
        CurrentSetpoint(0) = row.Item("MonitorSP1")
        Setpoint(1) = row.Item("Setpoint2")
        CurrentSetpoint(1) = row.Item("MonitorSP2")
        TuneSP(0) = row.Item("AutoSP1")
        TuneSP(1) = row.Item("AutoSP2")
        RampRate(0) = row.Item("RampRate1")
        RampRate(1) = row.Item("RampRate2")
        RampAction(0) = row.Item("RampAction1")
        RampAction(1) = row.Item("RampAction2")
        RampScale(0) = row.Item("RampScale1")
        RampScale(1) = row.Item("RampScale2")
        Integral(0) = row.Item("IntegralInner11")
        Der(0) = row.Item("DerivInner11")
        HeatPB(0) = row.Item("HeatPBInner11")
        CoolPB(0) = row.Item("CoolPBInner11")
        DeadBand(0) = row.Item("InnerLpDeadBnd1")
        Integral(1) = row.Item("IntegralInner12")
        Der(1) = row.Item("DerivInner12")
        HeatPB(1) = row.Item("HeatPBInner12")
        CoolPB(1) = row.Item("CoolPBInner12")
        DeadBand(1) = row.Item("InnerLpDeadBnd2")
        AutoSP(0) = row.Item("AutoSP1")
        AutoSP(1) = row.Item("AutoSP2")
        AutoAg(0) = row.Item("AutoAg1")
        AutoAg(1) = row.Item("AutoAg2")
        AutoStatus(0) = row.Item("AutoStatus1")
        AutoStatus(1) = row.Item("AutoStatus2")
        ControlLoopErr(0) = row.Item("ControlLoopErr1")
        ControlLoopErr(1) = row.Item("ControlLoopErr2")
        ' Fills both cascade reading pairs; source A of each cascade is the outer reading and
        ' source B the inner one.
        CascadeOuter1 = row.Item("SourceValA1")
        CascadeInner1 = row.Item("SourceValB1")
        CascadeOuter2 = row.Item("SourceValA2")
        CascadeInner2 = row.Item("SourceValB2")
    End Sub

    ' Loads config "B" (cascade loops 1-2, loop 3 standard).
    Private Shared Sub LoadCascadeConfigB(ByVal row As DataRow,
        ByVal Cmode() As Short, ByVal Setpoint() As Double, ByVal CurrentSetpoint() As Double,
        ByVal HeatPower() As Double, ByVal CoolPower() As Double, ByVal TuneSP() As Double,
        ByVal RampRate() As Double, ByVal RampAction() As Double, ByVal RampScale() As Double,
        ByVal Integral() As Double, ByVal Der() As Double, ByVal HeatPB() As Double,
        ByVal CoolPB() As Double, ByVal DeadBand() As Double, ByVal AutoSP() As Double,
        ByVal AutoAg() As Short, ByVal AutoStatus() As Short, ByVal ControlLoopErr() As Short,
        ByRef CascadeOuter1 As Double, ByRef CascadeInner1 As Double,
        ByRef CascadeOuter2 As Double, ByRef CascadeInner2 As Double, ByVal PV() As Double)

        ' Builds on config "A" (slots 0 and 1) and adds the loop 3 columns in slot 2.
        LoadCascadeConfigA(row, Cmode, Setpoint, CurrentSetpoint, HeatPower, CoolPower, TuneSP, RampRate, RampAction, RampScale, Integral, Der, HeatPB, CoolPB, DeadBand, AutoSP, AutoAg, AutoStatus, ControlLoopErr, CascadeOuter1, CascadeInner1, CascadeOuter2, CascadeInner2)

        ' The standard loop 3 columns land in slot 2 here, whereas config "7" puts the same
        ' columns in slot 1, so slot meaning changes with the config.
        Cmode(2) = row.Item("Cmode3")
        HeatPower(2) = row.Item("HeatPWR3")
        CoolPower(2) = row.Item("CoolPWR3")
        Setpoint(2) = row.Item("Setpoint3")
        CurrentSetpoint(2) = row.Item("MonitorSP3")
        TuneSP(2) = row.Item("AutoSP3")
        RampRate(2) = row.Item("RampRate3")
        RampAction(2) = row.Item("RampAction3")
        RampScale(2) = row.Item("RampScale3")
        Integral(2) = row.Item("Integral3")
        Der(2) = row.Item("Der3")
        HeatPB(2) = row.Item("HeatPB3")
        CoolPB(2) = row.Item("CoolPB3")
        DeadBand(2) = row.Item("DeadBand3")
        AutoSP(2) = row.Item("AutoSP3")
        AutoAg(2) = row.Item("AutoAg3")
        AutoStatus(2) = row.Item("AutoTuneStatus3")
        ControlLoopErr(2) = row.Item("ControlLoopErr3")
        PV(0) = row.Item("SourceValA3")
    End Sub

    ' Loads config "C" (cascade loops 1-2, loops 3 and 4 standard).
    Private Shared Sub LoadCascadeConfigC(ByVal row As DataRow,
        ByVal Cmode() As Short, ByVal Setpoint() As Double, ByVal CurrentSetpoint() As Double,
        ByVal HeatPower() As Double, ByVal CoolPower() As Double, ByVal TuneSP() As Double,
        ByVal RampRate() As Double, ByVal RampAction() As Double, ByVal RampScale() As Double,
        ByVal Integral() As Double, ByVal Der() As Double, ByVal HeatPB() As Double,
        ByVal CoolPB() As Double, ByVal DeadBand() As Double, ByVal AutoSP() As Double,
        ByVal AutoAg() As Short, ByVal AutoStatus() As Short, ByVal ControlLoopErr() As Short,
        ByRef CascadeOuter1 As Double, ByRef CascadeInner1 As Double,
        ByRef CascadeOuter2 As Double, ByRef CascadeInner2 As Double, ByVal PV() As Double)

        ' Builds on config "B" (slots 0 to 2) and adds the loop 4 columns in slot 3.
        LoadCascadeConfigB(row, Cmode, Setpoint, CurrentSetpoint, HeatPower, CoolPower, TuneSP, RampRate, RampAction, RampScale, Integral, Der, HeatPB, CoolPB, DeadBand, AutoSP, AutoAg, AutoStatus, ControlLoopErr, CascadeOuter1, CascadeInner1, CascadeOuter2, CascadeInner2, PV)

        Cmode(3) = row.Item("Cmode4")
        HeatPower(3) = row.Item("HeatPWR4")
        CoolPower(3) = row.Item("CoolPWR4")
        Setpoint(3) = row.Item("Setpoint4")
        CurrentSetpoint(3) = row.Item("MonitorSP4")
        TuneSP(3) = row.Item("AutoSP4")
        RampRate(3) = row.Item("RampRate4")
        RampAction(3) = row.Item("RampAction4")
        RampScale(3) = row.Item("RampScale4")
        Integral(3) = row.Item("Integral4")
        Der(3) = row.Item("Der4")
        HeatPB(3) = row.Item("HeatPB4")
        CoolPB(3) = row.Item("CoolPB4")
        DeadBand(3) = row.Item("DeadBand4")
        AutoSP(3) = row.Item("AutoSP4")
        AutoAg(3) = row.Item("AutoAg4")
        AutoStatus(3) = row.Item("AutoTuneStatus4")
        ControlLoopErr(3) = row.Item("ControlLoopErr4")
        ' The loop 4 source value goes into PV(1); PV(0) already holds loop 3 from config "B".
        PV(1) = row.Item("SourceValA4")
    End Sub

    ' -----------------------------------------------------------------
    '  Per-zone display updates
    ' -----------------------------------------------------------------

    ' Updates the Zone 1 control form label with the PV text and adds
    ' web grid binding for cascade configurations with SingleSP1.
    Private Shared Sub UpdateZone1ControlForm(ByVal ControlMain As Main1, ByVal ControlForm As Control1,
        ByVal TuneForm As Tune, ByVal DatalogSetupForm As DataLogSetup,
        ByVal SetupInfoTemp As SetupInfo, ByVal CascadeInner1 As Double)

        ' The four standard configs do the same thing: when loop 1 is in use, the zone 1 reading
        ' is copied to the control and tune forms. Every other config string goes to the cascade
        ' branch.
        Select Case SetupInfoTemp.WELVIMEXConfig
            Case "1"
                If SetupInfoTemp.Loop1 = "YES" Then
                    ControlForm.PV1.Text = ControlMain.ZoneValue1.Text
                    ControlMain.ControlInner1 = ControlMain.ZoneValue1.Text
                    TuneForm.ZonePVLbl1.Text = ControlMain.ZoneValue1.Text
                    TuneForm.Zone1Lbl.Text = ControlMain.Zone1Lbl.Text
                End If
            Case "2"
                If SetupInfoTemp.Loop1 = "YES" Then
                    ControlForm.PV1.Text = ControlMain.ZoneValue1.Text
                    ControlMain.ControlInner1 = ControlMain.ZoneValue1.Text
                    TuneForm.ZonePVLbl1.Text = ControlMain.ZoneValue1.Text
                    TuneForm.Zone1Lbl.Text = ControlMain.Zone1Lbl.Text
                End If
            Case "3"
                If SetupInfoTemp.Loop1 = "YES" Then
                    ControlForm.PV1.Text = ControlMain.ZoneValue1.Text
                    ControlMain.ControlInner1 = ControlMain.ZoneValue1.Text
                    TuneForm.ZonePVLbl1.Text = ControlMain.ZoneValue1.Text
                    TuneForm.Zone1Lbl.Text = ControlMain.Zone1Lbl.Text
                End If
            Case "4"
                If SetupInfoTemp.Loop1 = "YES" Then
                    ControlForm.PV1.Text = ControlMain.ZoneValue1.Text
                    ControlMain.ControlInner1 = ControlMain.ZoneValue1.Text
                    TuneForm.ZonePVLbl1.Text = ControlMain.ZoneValue1.Text
                    TuneForm.Zone1Lbl.Text = ControlMain.Zone1Lbl.Text
                End If
            Case Else
                ' SingleSP1 is set at the end of the previous refresh from SimpleSPEnable1. With
                ' it on, the monitor field is hidden and the group title shows the simple setpoint
                ' state.
                If ControlMain.SingleSP1 = True Then
                    ControlForm.Monitor1.Visible = False
                    ControlForm.MonitorLbl1.Visible = False
                    ControlForm.ControlGrpBx1.Text = "Cascade Loop 1 - Simple Setpoint Enabled"
                    ControlForm.ControlGrpBx1.Visible = True
                    TuneForm.ZonePVLbl1.Text = ControlMain.ZoneValue1.Text
                    TuneForm.Zone1Lbl.Text = ControlMain.Zone1Lbl.Text
                    Select Case SetupInfoTemp.PV1Number
                        Case 1
                            DatalogSetupForm.TargetSPCkBx.Text = SetupInfoTemp.CASInnerName1 & vbCrLf & "Target SP"
                            DatalogSetupForm.CurrentSPCkBx.Text = SetupInfoTemp.CASInnerName1 & vbCrLf & "Current SP"
                        Case 2
                            DatalogSetupForm.TargetSPCkBx2.Text = SetupInfoTemp.CASInnerName1 & vbCrLf & "Target SP"
                            DatalogSetupForm.CurrentSPCkBx2.Text = SetupInfoTemp.CASInnerName1 & vbCrLf & "Current SP"
                        Case 3
                            DatalogSetupForm.TargetSPCkBx3.Text = SetupInfoTemp.CASInnerName1 & vbCrLf & "Target SP"
                            DatalogSetupForm.CurrentSPCkBx3.Text = SetupInfoTemp.CASInnerName1 & vbCrLf & "Current SP"
                        Case 4
                            DatalogSetupForm.TargetSPCkBx4.Text = SetupInfoTemp.CASInnerName1 & vbCrLf & "Target SP"
                            DatalogSetupForm.CurrentSPCkBx4.Text = SetupInfoTemp.CASInnerName1 & vbCrLf & "Current SP"
                    End Select

                    ' The web grid row is looked up by WELVIMEXRowNumber. A failure there is ignored so
                    ' the form updates above remain.
                    Try
                        MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV3").Value = ControlMain.Zone1Lbl.Text & "=" & ControlMain.ZoneValue1.Text
                    Catch
                    End Try
                Else
                    ' With simple setpoint off, the monitor field is shown with the inner loop
                    ' name. The datalog checkbox captions use the PV names of the profile channel
                    ' that PV1Number selects.
                    ControlForm.PV1.Text = ControlMain.ZoneValue1.Text
                    ControlForm.Loop1Temp.Text = SetupInfoTemp.ZoneName1
                    ControlForm.Monitor1.Visible = True
                    ControlForm.MonitorLbl1.Visible = True
                    ControlForm.MonitorLbl1.Text = SetupInfoTemp.CASInnerName1
                    ControlForm.ControlGrpBx1.Text = SetupInfoTemp.ZoneName1
                    ControlForm.ControlGrpBx1.Visible = True
                    TuneForm.ZonePVLbl1.Text = ControlMain.ZoneValue1.Text
                    TuneForm.Zone1Lbl.Text = ControlMain.Zone1Lbl.Text

                    Select Case SetupInfoTemp.PV1Number
                        Case 1
                            DatalogSetupForm.TargetSPCkBx.Text = SetupInfoTemp.PV1Name & vbCrLf & "Target SP"
                            DatalogSetupForm.CurrentSPCkBx.Text = SetupInfoTemp.PV1Name & vbCrLf & "Current SP"
                        Case 2
                            DatalogSetupForm.TargetSPCkBx2.Text = SetupInfoTemp.PV2Name & vbCrLf & "Target SP"
                            DatalogSetupForm.CurrentSPCkBx2.Text = SetupInfoTemp.PV2Name & vbCrLf & "Current SP"
                        Case 3
                            DatalogSetupForm.TargetSPCkBx3.Text = SetupInfoTemp.PV3Name & vbCrLf & "Target SP"
                            DatalogSetupForm.CurrentSPCkBx3.Text = SetupInfoTemp.PV3Name & vbCrLf & "Current SP"
                        Case 4
                            DatalogSetupForm.TargetSPCkBx4.Text = SetupInfoTemp.PV4Name & vbCrLf & "Target SP"
                            DatalogSetupForm.CurrentSPCkBx4.Text = SetupInfoTemp.PV4Name & vbCrLf & "Current SP"
                    End Select
                End If
        End Select
    End Sub

    ' Updates Zone 2 display and control form based on config.
    Private Shared Sub UpdateZone2Display(ByVal ControlMain As Main1, ByVal ControlForm As Control1,
        ByVal TuneForm As Tune, ByVal SetupInfoTemp As SetupInfo,
        ByVal InputFormat As String, ByVal ComPort As AxMBAXPLib.AxMbaxp, ByVal CascadeInner1 As Double)

        Select Case SetupInfoTemp.WELVIMEXConfig
            Case "1"
            ' Config "1" (and "5" below) leaves zone 2 untouched.
            Case "2"
                If SetupInfoTemp.Loop2 = "YES" Then
                    ControlMain.ZoneValue2.Text = String.Format(InputFormat, ControlMain.AnalogCurrent2) & SetupInfoTemp.Unit2
                    ControlForm.PV2.Text = ControlMain.ZoneValue2.Text
                    ControlMain.ControlInner2 = ControlMain.ZoneValue2.Text
                    TuneForm.ZonePVLbl2.Text = ControlMain.ZoneValue2.Text
                    TuneForm.Zone2Lbl.Text = ControlMain.Zone2Lbl.Text
                End If
            Case "3"
                If SetupInfoTemp.Loop2 = "YES" Then
                    ControlMain.ZoneValue2.Text = String.Format(InputFormat, ControlMain.AnalogCurrent2) & SetupInfoTemp.Unit2
                    ControlForm.PV2.Text = ControlMain.ZoneValue2.Text
                    ControlMain.ControlInner2 = ControlMain.ZoneValue2.Text
                    TuneForm.ZonePVLbl2.Text = ControlMain.ZoneValue2.Text
                    TuneForm.Zone2Lbl.Text = ControlMain.Zone2Lbl.Text
                End If
            Case "4"
                If SetupInfoTemp.Loop2 = "YES" Then
                    ControlMain.ZoneValue2.Text = String.Format(InputFormat, ControlMain.AnalogCurrent2) & SetupInfoTemp.Unit2
                    ControlForm.PV2.Text = ControlMain.ZoneValue2.Text
                    ControlMain.ControlInner2 = ControlMain.ZoneValue2.Text
                    TuneForm.ZonePVLbl2.Text = ControlMain.ZoneValue2.Text
                    TuneForm.Zone2Lbl.Text = ControlMain.Zone2Lbl.Text
                End If
            Case "5"
            Case Else
                ' For every cascade config the inner reading goes to the main window. SingleSP1
                ' decides whether it replaces the control form's main PV or fills the separate
                ' monitor field.
                ControlMain.CascadeInnerValueLbl1.Text = String.Format(InputFormat, CascadeInner1) & SetupInfoTemp.Unit1
                If ControlMain.SingleSP1 Then
                    ControlForm.PV1.Text = ControlMain.CascadeInnerValueLbl1.Text
                    ControlForm.Loop1Temp.Text = SetupInfoTemp.CASInnerName1
                Else
                    ControlForm.Monitor1.Text = ControlMain.CascadeInnerValueLbl1.Text
                    ControlForm.MonitorLbl1.Text = SetupInfoTemp.CASInnerName1
                End If
                ControlMain.ControlInner1 = ControlMain.CascadeInnerValueLbl1.Text
        End Select
    End Sub

    ' Updates Zone 3 display and control form based on config.
    Private Shared Sub UpdateZone3Display(ByVal ControlMain As Main1, ByVal ControlForm As Control1,
        ByVal TuneForm As Tune, ByVal SetupInfoTemp As SetupInfo,
        ByVal InputFormat As String, ByVal PV1 As Double)

        ' Configs not listed ("1", "2", "6" and unknown ones) leave zones 2 and 3 untouched here.
        Select Case SetupInfoTemp.WELVIMEXConfig
            Case "3"
                If SetupInfoTemp.Loop3 = "YES" Then
                    ControlMain.ZoneValue3.Text = String.Format(InputFormat, ControlMain.AnalogCurrent3) & SetupInfoTemp.Unit3
                    ControlForm.PV3.Text = ControlMain.ZoneValue3.Text
                    ControlMain.ControlInner1 = ControlMain.CascadeInnerValueLbl1.Text
                    TuneForm.ZonePVLbl3.Text = ControlMain.ZoneValue3.Text
                    TuneForm.Zone3Lbl.Text = ControlMain.Zone3Lbl.Text
                    ControlMain.ZonePV3 = String.Format(InputFormat, ControlMain.AnalogCurrent3)
                End If
            Case "4"
                If SetupInfoTemp.Loop3 = "YES" Then
                    ControlMain.ZoneValue3.Text = String.Format(InputFormat, ControlMain.AnalogCurrent3) & SetupInfoTemp.Unit3
                    ControlForm.PV3.Text = ControlMain.ZoneValue3.Text
                    ControlMain.ControlInner1 = ControlMain.CascadeInnerValueLbl1.Text
                    TuneForm.ZonePVLbl3.Text = ControlMain.ZoneValue3.Text
                    TuneForm.Zone3Lbl.Text = ControlMain.Zone3Lbl.Text
                    ControlMain.ZonePV3 = String.Format(InputFormat, ControlMain.AnalogCurrent3)
                End If
            ' In the cascade configs that have one, the standard loop 3 reading is shown as
            ' main-window zone 2, and ZonePV3 keeps its unit-free number.
            Case "7"
                If SetupInfoTemp.Loop2 = "YES" Then
                    ControlMain.ZoneValue2.Text = String.Format(InputFormat, ControlMain.AnalogCurrent3) & SetupInfoTemp.Unit2
                    ControlForm.PV2.Text = ControlMain.ZoneValue2.Text
                    ControlMain.ZonePV3 = String.Format(InputFormat, ControlMain.AnalogCurrent3)
                    ControlForm.PV2.Text = ControlMain.ZoneValue2.Text
                    ControlMain.ControlInner2 = ControlMain.ZoneValue2.Text
                    TuneForm.ZonePVLbl2.Text = ControlMain.ZoneValue2.Text
                    TuneForm.Zone2Lbl.Text = ControlMain.Zone2Lbl.Text
                End If
            Case "8"
                If SetupInfoTemp.Loop2 = "YES" Then
                    ControlMain.ZoneValue2.Text = String.Format(InputFormat, ControlMain.AnalogCurrent3) & SetupInfoTemp.Unit2
                    ControlForm.PV2.Text = ControlMain.ZoneValue2.Text
                    ControlMain.ZonePV3 = String.Format(InputFormat, ControlMain.AnalogCurrent3)
                    ControlForm.PV2.Text = ControlMain.ZoneValue2.Text
                    ControlMain.ControlInner2 = ControlMain.ZoneValue2.Text
                    TuneForm.ZonePVLbl2.Text = ControlMain.ZoneValue2.Text
                    TuneForm.Zone2Lbl.Text = ControlMain.Zone2Lbl.Text
                End If
            Case "9"
                If SetupInfoTemp.Loop2 = "YES" Then
                    ' Only config "9" uses the loaded slot value PV(0), which holds SourceValA3,
                    ' instead of AnalogCurrent3, and only it adds a zone 2 sparkline point.
                    ControlMain.ZoneValue2.Text = String.Format(InputFormat, PV1) & SetupInfoTemp.Unit2
                    ControlForm.PV2.Text = ControlMain.ZoneValue2.Text
                    ControlMain.ZonePV3 = String.Format(InputFormat, PV1)
                    ControlForm.PV2.Text = ControlMain.ZoneValue2.Text
                    ControlMain.ControlInner2 = ControlMain.ZoneValue2.Text
                    TuneForm.ZonePVLbl2.Text = ControlMain.ZoneValue2.Text
                    TuneForm.Zone2Lbl.Text = ControlMain.Zone2Lbl.Text
                    ' The sparkline receives the raw number so it does not depend on the display
                    ' format.
                    ControlMain.ZonePanel2.AddSparklinePoint(PV1)
                End If
                If SetupInfoTemp.Loop3 = "YES" Then
                End If
            Case "A"
                If SetupInfoTemp.Loop2 = "YES" Then
                    ControlMain.ZoneValue2.Text = String.Format(InputFormat, ControlMain.AnalogCurrent3) & SetupInfoTemp.Unit2
                    ControlForm.PV2.Text = ControlMain.ZoneValue2.Text
                    ControlMain.ZonePV3 = String.Format(InputFormat, ControlMain.AnalogCurrent3)
                    ControlForm.PV2.Text = ControlMain.ZoneValue2.Text
                    ControlMain.ControlInner2 = ControlMain.ZoneValue2.Text
                    TuneForm.ZonePVLbl2.Text = ControlMain.ZoneValue2.Text
                    TuneForm.Zone2Lbl.Text = ControlMain.Zone2Lbl.Text
                End If
            Case "B"
                If SetupInfoTemp.Loop2 = "YES" Then
                    ControlMain.ZoneValue2.Text = String.Format(InputFormat, ControlMain.AnalogCurrent3) & SetupInfoTemp.Unit2
                    ControlForm.PV2.Text = ControlMain.ZoneValue2.Text
                    ControlMain.ZonePV3 = String.Format(InputFormat, ControlMain.AnalogCurrent3)
                    ControlForm.PV2.Text = ControlMain.ZoneValue2.Text
                    ControlMain.ControlInner2 = ControlMain.ZoneValue2.Text
                    TuneForm.ZonePVLbl2.Text = ControlMain.ZoneValue2.Text
                    TuneForm.Zone2Lbl.Text = ControlMain.Zone2Lbl.Text
                End If
            Case "C"
                If SetupInfoTemp.Loop2 = "YES" Then
                    ControlMain.ZoneValue2.Text = String.Format(InputFormat, ControlMain.AnalogCurrent3) & SetupInfoTemp.Unit2
                    ControlMain.ZonePV3 = String.Format(InputFormat, ControlMain.AnalogCurrent3)
                    ControlMain.ControlInner2 = ControlMain.ZoneValue2.Text
                    TuneForm.ZonePVLbl2.Text = ControlMain.ZoneValue2.Text
                    TuneForm.Zone2Lbl.Text = ControlMain.Zone2Lbl.Text
                    If ControlMain.SingleSP2 Then
                        ControlForm.PV2.Text = ControlMain.ZoneValue2.Text
                        ControlForm.Loop2Temp.Text = SetupInfoTemp.ZoneName3
                    Else
                        ControlForm.Monitor2.Text = ControlMain.CascadeInnerValueLbl2.Text
                        ControlForm.MonitorLbl2.Text = SetupInfoTemp.CASInnerName2
                    End If
                End If
            Case Else
        End Select
    End Sub

    ' Updates Zone 4 display based on config.
    Private Shared Sub UpdateZone4Display(ByVal ControlMain As Main1, ByVal ControlForm As Control1,
        ByVal TuneForm As Tune, ByVal SetupInfoTemp As SetupInfo, ByVal InputFormat As String)

        ' For config "4" the fourth analog reading is zone 4. For "8" and "9" it is shown as zone
        ' 3. For "A" to "C" it is the second cascade's inner reading.
        Select Case SetupInfoTemp.WELVIMEXConfig
            Case "4"
                If SetupInfoTemp.Loop4 = "YES" Then
                    ControlMain.ZoneValue4.Text = String.Format(InputFormat, ControlMain.AnalogCurrent4) & SetupInfoTemp.Unit4
                    ControlMain.ZonePV4 = String.Format(InputFormat, ControlMain.AnalogCurrent4)
                    TuneForm.ZonePVLbl4.Text = ControlMain.ZoneValue4.Text
                    TuneForm.Zone4Lbl.Text = ControlMain.Zone4Lbl.Text
                    ControlMain.PVValue4.Text = ControlMain.ZoneValue4.Text
                    ControlForm.PV4.Text = ControlMain.ZoneValue4.Text
                End If
            ' Rewrites ZoneValue3 and PVValue3 after Values has copied the zone 3 text, so under
            ' config "8" this text is the one that stays.
            Case "8"
                If SetupInfoTemp.Loop3 = "YES" Then
                    ControlMain.ZoneValue3.Text = String.Format(InputFormat, ControlMain.AnalogCurrent4) & SetupInfoTemp.Unit3
                    ControlMain.ZonePV4 = String.Format(InputFormat, ControlMain.AnalogCurrent4)
                    TuneForm.ZonePVLbl3.Text = ControlMain.ZoneValue3.Text
                    TuneForm.Zone3Lbl.Text = ControlMain.Zone3Lbl.Text
                    ControlMain.PVValue3.Text = ControlMain.ZoneValue3.Text
                    ControlForm.PV3.Text = ControlMain.ZoneValue3.Text
                End If
            Case "9"
                If SetupInfoTemp.Loop3 = "YES" Then
                    ControlMain.ZoneValue3.Text = String.Format(InputFormat, ControlMain.AnalogCurrent4) & SetupInfoTemp.Unit3
                    ControlMain.ZonePV4 = String.Format(InputFormat, ControlMain.AnalogCurrent4)
                    TuneForm.ZonePVLbl3.Text = ControlMain.ZoneValue3.Text
                    TuneForm.Zone3Lbl.Text = ControlMain.Zone3Lbl.Text
                    ControlMain.PVValue3.Text = ControlMain.ZoneValue3.Text
                    ControlForm.PV3.Text = ControlMain.ZoneValue3.Text
                End If
            Case "A"
                ' With SingleSP2 on, the control form's loop 2 PV copies ZoneValue2. With it off,
                ' the inner reading fills the monitor field and is also pushed to the web grid,
                ' where failures are ignored.
                If SetupInfoTemp.Loop2 = "YES" Then
                    ControlMain.CascadeInnerValueLbl2.Text = String.Format(InputFormat, ControlMain.AnalogCurrent4) & SetupInfoTemp.Unit2
                    ControlMain.ZonePV4 = String.Format(InputFormat, ControlMain.AnalogCurrent4)
                    If ControlMain.SingleSP2 Then
                        ControlForm.PV2.Text = ControlMain.ZoneValue2.Text
                        ControlForm.Loop2Temp.Text = SetupInfoTemp.ZoneName3
                        TuneForm.ZonePVLbl2.Text = ControlMain.ZoneValue3.Text
                        TuneForm.Zone2Lbl.Text = ControlMain.Zone3Lbl.Text
                    Else
                        ControlForm.Monitor2.Text = ControlMain.CascadeInnerValueLbl2.Text
                        ControlForm.MonitorLbl2.Text = SetupInfoTemp.CASInnerName2
                        TuneForm.ZonePVLbl2.Text = ControlMain.CascadeInnerValueLbl2.Text
                        TuneForm.Zone2Lbl.Text = ControlMain.CascadeInnerValueLbl2.Text
                        Try
                            MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV2").Value = SetupInfoTemp.CASInnerName2 + "=" + ControlMain.CascadeInnerValueLbl2.Text
                        Catch
                        End Try
                    End If
                End If
            Case "B"
                If SetupInfoTemp.Loop2 = "YES" Then
                    ControlMain.CascadeInnerValueLbl2.Text = String.Format(InputFormat, ControlMain.AnalogCurrent4) & SetupInfoTemp.Unit2
                    ControlMain.ZonePV4 = String.Format(InputFormat, ControlMain.AnalogCurrent4)
                    If ControlMain.SingleSP2 Then
                        ControlForm.PV2.Text = ControlMain.ZoneValue2.Text
                        ControlForm.Loop2Temp.Text = SetupInfoTemp.ZoneName3
                        TuneForm.ZonePVLbl2.Text = ControlMain.ZoneValue3.Text
                        TuneForm.Zone2Lbl.Text = ControlMain.Zone3Lbl.Text
                    Else
                        ControlForm.Monitor2.Text = ControlMain.CascadeInnerValueLbl2.Text
                        ControlForm.MonitorLbl2.Text = SetupInfoTemp.CASInnerName2
                        TuneForm.ZonePVLbl2.Text = ControlMain.CascadeInnerValueLbl2.Text
                        TuneForm.Zone2Lbl.Text = ControlMain.CascadeInnerValueLbl2.Text
                        Try
                            MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV2").Value = SetupInfoTemp.CASInnerName2 + "=" + ControlMain.CascadeInnerValueLbl2.Text
                        Catch
                        End Try
                    End If
                End If
            Case "C"
                If SetupInfoTemp.Loop2 = "YES" Then
                    ControlMain.CascadeInnerValueLbl2.Text = String.Format(InputFormat, ControlMain.AnalogCurrent4) & SetupInfoTemp.Unit2
                    ControlMain.ZonePV4 = String.Format(InputFormat, ControlMain.AnalogCurrent4)
                    If ControlMain.SingleSP2 Then
                        ControlForm.PV2.Text = ControlMain.ZoneValue2.Text
                        ControlForm.Loop2Temp.Text = SetupInfoTemp.ZoneName3
                        TuneForm.ZonePVLbl2.Text = ControlMain.ZoneValue2.Text
                        TuneForm.Zone2Lbl.Text = ControlMain.Zone2Lbl.Text
                    Else
                        ControlForm.PV2.Text = ControlMain.ZoneValue2.Text
                        ControlForm.Loop2Temp.Text = SetupInfoTemp.ZoneName3
                        TuneForm.ZonePVLbl2.Text = ControlMain.ZoneValue2.Text
                        TuneForm.Zone2Lbl.Text = ControlMain.Zone2Lbl.Text
                        Try
                            MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV2").Value = SetupInfoTemp.CASInnerName2 + "=" + ControlMain.CascadeInnerValueLbl2.Text
                        Catch
                        End Try
                    End If
                End If
        End Select
    End Sub

    ' Updates Zone 5 display (special case).
    Private Shared Sub UpdateZone5Display(ByVal ControlMain As Main1, ByVal ControlForm As Control1,
        ByVal TuneForm As Tune, ByVal SetupInfoTemp As SetupInfo, ByVal InputFormat As String)

        ' The fifth analog reading is shown as zone 4 under config "9" and as zone 3 under "B" and
        ' "C". Other configs leave it unused.
        Select Case SetupInfoTemp.WELVIMEXConfig
            Case "9"
                If SetupInfoTemp.Loop4 = "YES" Then
                    ControlMain.ZoneValue4.Text = String.Format(InputFormat, ControlMain.AnalogCurrent5) & SetupInfoTemp.Unit3
                    ControlMain.ZonePV5 = String.Format(InputFormat, ControlMain.AnalogCurrent5)
                    TuneForm.ZonePVLbl4.Text = ControlMain.ZoneValue4.Text
                    TuneForm.Zone4Lbl.Text = ControlMain.Zone4Lbl.Text
                    ControlMain.PVValue4.Text = ControlMain.ZoneValue4.Text
                End If
            Case "B"
                If SetupInfoTemp.Loop3 = "YES" Then
                    ControlMain.ZoneValue3.Text = String.Format(InputFormat, ControlMain.AnalogCurrent5) & SetupInfoTemp.Unit3
                    ControlMain.ZonePV5 = String.Format(InputFormat, ControlMain.AnalogCurrent5)
                    TuneForm.ZonePVLbl3.Text = ControlMain.ZoneValue3.Text
                    TuneForm.Zone3Lbl.Text = ControlMain.Zone3Lbl.Text
                    ControlMain.PVValue3.Text = ControlMain.ZoneValue3.Text
                End If
            Case "C"
                If SetupInfoTemp.Loop3 = "YES" Then
                    ControlMain.ZoneValue3.Text = String.Format(InputFormat, ControlMain.AnalogCurrent5) & SetupInfoTemp.Unit3
                    ControlMain.ZonePV5 = String.Format(InputFormat, ControlMain.AnalogCurrent5)
                    TuneForm.ZonePVLbl3.Text = ControlMain.ZoneValue3.Text
                    TuneForm.Zone3Lbl.Text = ControlMain.Zone3Lbl.Text
                    ControlMain.PVValue3.Text = ControlMain.ZoneValue3.Text
                    ' Only config "C" pushes this reading to the web grid, and a missing row or
                    ' cell is ignored.
                    Try
                        MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV2").Value = SetupInfoTemp.ZoneName5 + "=" + ControlMain.ZoneValue3.Text
                    Catch
                    End Try
                End If
        End Select
    End Sub

    ' -----------------------------------------------------------------
    '  Setpoint display updates
    ' -----------------------------------------------------------------

    ' Updates setpoint labels, control mode labels, rate labels
    ' and power displays on the control form and main screen.
    Private Shared Sub UpdateSetpointDisplays(ByVal ControlMain As Main1, ByVal ControlForm As Control1,
        ByVal TuneForm As Tune, ByVal SetupInfoTemp As SetupInfo, ByVal InputFormat As String,
        ByVal Setpoint1 As Double, ByVal Setpoint2 As Double, ByVal Setpoint3 As Double, ByVal Setpoint4 As Double,
        ByVal Cmode1 As Short, ByVal Cmode2 As Short, ByVal Cmode3 As Short, ByVal Cmode4 As Short,
        ByVal RampRate1 As Double, ByVal RampRate2 As Double, ByVal RampRate3 As Double, ByVal RampRate4 As Double,
        ByVal HeatPower1 As Double, ByVal HeatPower2 As Double, ByVal HeatPower3 As Double, ByVal HeatPower4 As Double,
        ByVal CoolPower1 As Double, ByVal CoolPower2 As Double, ByVal CoolPower3 As Double, ByVal CoolPower4 As Double)

        ' Loop 1 Setpoint
        ControlForm.ClosedLoopSP1.Text = String.Format(InputFormat, Setpoint1) & SetupInfoTemp.Unit1
        ' Outside a profile, SPValue1 shows the setpoint unless loop 1 is in manual, in which case
        ' it shows the heat power text. ControlMode1 and PIDHeatValue1 are both still from the
        ' previous refresh at this point, since they are set further down.
        If Not ControlMain.ProfileStatusValue1.Text = "Running" And Not ControlMain.ProfileStatusValue1.Text = "Paused" And Not ControlMain.ProfileStatusValue1.Text = "Profile Status" Then
            If Not ControlMain.ControlMode1 = "Manual" Then
                ControlMain.SPValue1.Text = String.Format(InputFormat, Setpoint1) & SetupInfoTemp.Unit1
            Else
                ControlMain.SPValue1.Text = ControlMain.PIDHeatValue1.Text
            End If
        End If
        ' While the status reads exactly "Profile Status", the setpoint is written regardless of
        ' mode and mirrored into SP1Value.
        If ControlMain.ProfileStatusValue1.Text = "Profile Status" Then
            ControlMain.SPValue1.Text = String.Format(InputFormat, Setpoint1) & SetupInfoTemp.Unit1
            ControlMain.SP1Value.Text = ControlMain.SPValue1.Text
        End If
        TuneForm.SetpointLbl1.Text = String.Format(InputFormat, Setpoint1) & SetupInfoTemp.Unit1

        ' Loop 2 Setpoint
        If Not ControlMain.ProfileStatusValue1.Text = "Running" And Not ControlMain.ProfileStatusValue1.Text = "Paused" And Not ControlMain.ProfileStatusValue1.Text = "Profile Status" Then
            ControlForm.ClosedLoopSP2.Text = String.Format(InputFormat, Setpoint2) & SetupInfoTemp.Unit2
            TuneForm.SetpointLbl2.Text = String.Format(InputFormat, Setpoint2) & SetupInfoTemp.Unit2
            If Not ControlMain.ControlMode2 = "Manual" Then
                ControlMain.SPValue2.Text = String.Format(InputFormat, Setpoint2) & SetupInfoTemp.Unit2
            Else
                ControlMain.SPValue2.Text = ControlMain.PIDHeatValue2.Text
            End If
        End If
        ' Both branches write the same three labels, so the Cascade1Used flag does not change what
        ' loop 2 shows in this state.
        If ControlMain.ProfileStatusValue1.Text = "Profile Status" Then
            If Not ControlMain.Cascade1Used Then
                ControlMain.SPValue2.Text = String.Format(InputFormat, Setpoint2) & SetupInfoTemp.Unit2
                ControlForm.ClosedLoopSP2.Text = String.Format(InputFormat, Setpoint2) & SetupInfoTemp.Unit2
                TuneForm.SetpointLbl2.Text = String.Format(InputFormat, Setpoint2) & SetupInfoTemp.Unit2
            Else
                ControlMain.SPValue2.Text = String.Format(InputFormat, Setpoint2) & SetupInfoTemp.Unit2
                ControlForm.ClosedLoopSP2.Text = String.Format(InputFormat, Setpoint2) & SetupInfoTemp.Unit2
                TuneForm.SetpointLbl2.Text = String.Format(InputFormat, Setpoint2) & SetupInfoTemp.Unit2
            End If
            ControlMain.SP2Value.Text = ControlMain.SPValue2.Text
        End If

        ' Control Mode Labels
        Select Case Cmode1
            ' The same mapping as SetControlModeLabel. ControlModeN is set here so the loop 3 and
            ' 4 blocks below see this refresh's mode.
            Case CMODE_AUTO
                ControlForm.Cmode1Label.Text = "Auto"
            Case CMODE_MANUAL
                ControlForm.Cmode1Label.Text = "Manual"
            Case CMODE_OFF
                ControlForm.Cmode1Label.Text = "Off"
            Case Else
                ControlForm.Cmode1Label.Text = "Error"
        End Select
        ControlMain.ControlMode1 = ControlForm.Cmode1Label.Text

        Select Case Cmode2
            Case CMODE_AUTO
                ControlForm.Cmode2Label.Text = "Auto"
            Case CMODE_MANUAL
                ControlForm.Cmode2Label.Text = "Manual"
            Case CMODE_OFF
                ControlForm.Cmode2Label.Text = "Off"
            Case Else
                ControlForm.Cmode2Label.Text = "Error"
        End Select
        ControlMain.ControlMode2 = ControlForm.Cmode2Label.Text

        Select Case Cmode3
            Case CMODE_AUTO
                ControlForm.CMode3Label.Text = "Auto"
            Case CMODE_MANUAL
                ControlForm.CMode3Label.Text = "Manual"
            Case CMODE_OFF
                ControlForm.CMode3Label.Text = "Off"
            Case Else
                ControlForm.CMode3Label.Text = "Error"
        End Select
        ControlMain.ControlMode3 = ControlForm.CMode3Label.Text

        Select Case Cmode4
            Case CMODE_AUTO
                ControlForm.CMode4Label.Text = "Auto"
            Case CMODE_MANUAL
                ControlForm.CMode4Label.Text = "Manual"
            Case CMODE_OFF
                ControlForm.CMode4Label.Text = "Off"
            Case Else
                ControlForm.CMode4Label.Text = "Error"
        End Select
        ControlMain.ControlMode4 = ControlForm.CMode4Label.Text

        ' Rate Labels
        If ControlMain.StepTypeValue1.Text = "Ramp Rate" Then
            ' Same rule as in Values: rates show only for the "Ramp Rate" step type.
            ControlMain.RateValueLbl1.Text = String.Format(InputFormat, RampRate1) & " " & ControlMain.RampTimeUnits1
            ControlMain.RateValueLbl2.Text = String.Format(InputFormat, RampRate2) & " " & ControlMain.RampTimeUnits2
        Else
            ControlMain.RateValueLbl1.Text = "----"
            If ControlMain.RateValueLbl2.Visible Then ControlMain.RateValueLbl2.Text = "----"
        End If

        ' PID Power Displays
        ControlForm.Power1.Text = String.Format(InputFormat, HeatPower1) & " %"
        ' The power labels are refreshed here before the loop 3 and 4 setpoint blocks, so a manual
        ' loop 3 or 4 shows this refresh's heat power, unlike loops 1 and 2 above.
        ControlForm.PowerSP1.Text = ControlForm.Power1.Text
        ControlMain.PIDHeatValue1.Text = String.Format(InputFormat, HeatPower1) & " %"
        ControlForm.CoolPower1.Text = String.Format(InputFormat, CoolPower1) & " %"
        ControlMain.PIDCoolValue1.Text = String.Format(InputFormat, CoolPower1) & " %"
        ControlForm.Power2.Text = String.Format(InputFormat, HeatPower2) & " %"
        ControlForm.PowerSP2.Text = ControlForm.Power2.Text
        ControlMain.PIDHeatValue2.Text = String.Format(InputFormat, HeatPower2) & " %"
        ControlForm.CoolPower2.Text = String.Format(InputFormat, CoolPower2) & " %"
        ControlMain.PIDCoolValue2.Text = String.Format(InputFormat, CoolPower2) & " %"
        ControlMain.PIDHeatValue3.Text = String.Format(InputFormat, HeatPower3) & " %"
        ControlForm.Power3.Text = String.Format(InputFormat, HeatPower3) & " %"
        ControlForm.PowerSP3.Text = ControlForm.Power3.Text
        ControlMain.PIDCoolValue3.Text = String.Format(InputFormat, CoolPower3) & " %"
        ControlForm.CoolPower3.Text = String.Format(InputFormat, CoolPower3) & " %"
        ControlMain.PIDHeatValue4.Text = String.Format(InputFormat, HeatPower4) & " %"
        ControlForm.Power4.Text = String.Format(InputFormat, HeatPower4) & " %"
        ControlForm.PowerSP4.Text = ControlForm.Power4.Text
        ControlMain.PIDCoolValue4.Text = String.Format(InputFormat, CoolPower4) & " %"
        ControlForm.CoolPower4.Text = String.Format(InputFormat, CoolPower4) & " %"

        ' Loop 3 Setpoint
        If Not ControlMain.ProfileStatusValue1.Text = "Running" And Not ControlMain.ProfileStatusValue1.Text = "Paused" And Not ControlMain.ProfileStatusValue1.Text = "Profile Status" Then
            ' All three cascade branches produce the same text, so outside a profile only manual
            ' mode changes what SPValue3 shows.
            If Not ControlMain.ControlMode3 = "Manual" Then
                If Not ControlMain.Cascade1Used Then
                    ControlMain.SPValue3.Text = String.Format(InputFormat, Setpoint3) & SetupInfoTemp.Unit3
                    ControlForm.ClosedLoopSP3.Text = String.Format(InputFormat, Setpoint3) & SetupInfoTemp.Unit3
                    TuneForm.SetpointLbl3.Text = String.Format(InputFormat, Setpoint3) & SetupInfoTemp.Unit3
                ElseIf Not ControlMain.Cascade2Used Then
                    ControlMain.SPValue3.Text = String.Format(InputFormat, Setpoint3) & SetupInfoTemp.Unit3
                    ControlForm.ClosedLoopSP3.Text = String.Format(InputFormat, Setpoint3) & SetupInfoTemp.Unit3
                    TuneForm.SetpointLbl3.Text = String.Format(InputFormat, Setpoint3) & SetupInfoTemp.Unit3
                Else
                    ControlForm.ClosedLoopSP3.Text = String.Format(InputFormat, Setpoint3) & SetupInfoTemp.Unit3
                    TuneForm.SetpointLbl3.Text = String.Format(InputFormat, Setpoint3) & SetupInfoTemp.Unit3
                    ControlMain.SPValue3.Text = String.Format(InputFormat, Setpoint3) & SetupInfoTemp.Unit3
                End If
            Else
                ControlMain.SPValue3.Text = ControlMain.PIDHeatValue3.Text
            End If
            ControlMain.SP3Value.Text = ControlMain.SPValue3.Text
        Else
            ControlForm.ClosedLoopSP3.Text = String.Format(InputFormat, Setpoint3) & SetupInfoTemp.Unit3
            TuneForm.SetpointLbl3.Text = String.Format(InputFormat, Setpoint3) & SetupInfoTemp.Unit3
        End If

        ' "Profile Status" also hides the loop 3 current-SP fields. UpdateRampSettings runs later
        ' in Values and shows them again when loop 3 is ramping.
        If ControlMain.ProfileStatusValue1.Text = "Profile Status" Then
            ControlMain.SPValue3.Text = String.Format(InputFormat, Setpoint3) & SetupInfoTemp.Unit3
            ControlMain.SP3Value.Text = ControlMain.SPValue3.Text
            ControlMain.CurSPLbl3.Visible = False
            ControlMain.CurSPValue3.Visible = False
        End If

        ' Loop 4 Setpoint
        If Not ControlMain.ProfileStatusValue1.Text = "Running" And Not ControlMain.ProfileStatusValue1.Text = "Paused" And Not ControlMain.ProfileStatusValue1.Text = "Profile Status" Then
            ' The cascade branches produce identical text; manual mode shows the heat power
            ' already refreshed above.
            If Not ControlMain.ControlMode4 = "Manual" Then
                If Not ControlMain.Cascade1Used Then
                    ControlMain.SPValue4.Text = String.Format(InputFormat, Setpoint4) & SetupInfoTemp.Unit4
                    ControlForm.ClosedLoopSP4.Text = String.Format(InputFormat, Setpoint4) & SetupInfoTemp.Unit4
                    TuneForm.SetpointLbl4.Text = String.Format(InputFormat, Setpoint4) & SetupInfoTemp.Unit4
                Else
                    If ControlMain.Cascade2Used Then
                        ControlMain.SPValue4.Text = String.Format(InputFormat, Setpoint4) & SetupInfoTemp.Unit4
                        ControlForm.ClosedLoopSP4.Text = String.Format(InputFormat, Setpoint4) & SetupInfoTemp.Unit4
                        TuneForm.SetpointLbl4.Text = String.Format(InputFormat, Setpoint4) & SetupInfoTemp.Unit4
                    Else
                        ControlMain.SPValue4.Text = String.Format(InputFormat, Setpoint4) & SetupInfoTemp.Unit4
                        ControlForm.ClosedLoopSP4.Text = String.Format(InputFormat, Setpoint4) & SetupInfoTemp.Unit4
                        TuneForm.SetpointLbl4.Text = String.Format(InputFormat, Setpoint4) & SetupInfoTemp.Unit4
                    End If
                End If
            Else
                ControlMain.SPValue4.Text = ControlMain.PIDHeatValue4.Text
            End If
            ControlMain.SP4Value.Text = ControlMain.SPValue4.Text
        Else
            ControlForm.ClosedLoopSP4.Text = String.Format(InputFormat, Setpoint4) & SetupInfoTemp.Unit4
            TuneForm.SetpointLbl4.Text = String.Format(InputFormat, Setpoint4) & SetupInfoTemp.Unit4
        End If

        ' As for loop 3, the setpoint is written in every cascade case while the status reads
        ' "Profile Status", and it is mirrored into SP4Value.
        If ControlMain.ProfileStatusValue1.Text = "Profile Status" Then
            If Not ControlMain.Cascade1Used Then
                ControlMain.SPValue4.Text = String.Format(InputFormat, Setpoint4) & SetupInfoTemp.Unit4
                ControlForm.ClosedLoopSP4.Text = String.Format(InputFormat, Setpoint4) & SetupInfoTemp.Unit4
                TuneForm.SetpointLbl4.Text = String.Format(InputFormat, Setpoint4) & SetupInfoTemp.Unit4
            Else
                If ControlMain.Cascade2Used Then
                    ControlMain.SPValue4.Text = String.Format(InputFormat, Setpoint4) & SetupInfoTemp.Unit4
                    ControlForm.ClosedLoopSP4.Text = String.Format(InputFormat, Setpoint4) & SetupInfoTemp.Unit4
                    TuneForm.SetpointLbl4.Text = String.Format(InputFormat, Setpoint4) & SetupInfoTemp.Unit4
                Else
                    ControlMain.SPValue4.Text = String.Format(InputFormat, Setpoint4) & SetupInfoTemp.Unit4
                    ControlForm.ClosedLoopSP4.Text = String.Format(InputFormat, Setpoint4) & SetupInfoTemp.Unit4
                    TuneForm.SetpointLbl4.Text = String.Format(InputFormat, Setpoint4) & SetupInfoTemp.Unit4
                End If
            End If
            ControlMain.SP4Value.Text = ControlMain.SPValue4.Text
        End If
    End Sub

    ' -----------------------------------------------------------------
    '  Function and simple SP updates
    ' -----------------------------------------------------------------

    ' Sets function selection, simple setpoint checkboxes, cmode labels,
    ' and updates labels for cascade configurations.
    Private Shared Sub UpdateFunctionAndSimpleSP(ByVal ControlMain As Main1, ByVal ControlForm As Control1,
        ByVal TuneForm As Tune, ByVal SetupGraph As SetupGraph, ByVal row As DataRow,
        ByVal Cmode1 As Short, ByVal Cmode2 As Short, ByVal AutoAg1 As Short, ByVal AutoAg2 As Short)

        ' CInt throws on a DBNull or non-numeric function value, ending the refresh through
        ' Values' outer handler. An unlisted code leaves the combo selection unchanged.
        Select Case CInt(row.Item("Function1"))
            Case FUNC_HEAT_COOL
                TuneForm.FunctionCmboBx1.SelectedIndex = 0
            Case FUNC_HEAT_ONLY
                TuneForm.FunctionCmboBx1.SelectedIndex = 1
            Case FUNC_PM_HEATCOOL
                TuneForm.FunctionCmboBx1.SelectedIndex = 0
            Case FUNC_PM_HEATONLY
                TuneForm.FunctionCmboBx1.SelectedIndex = 1
        End Select

        ' SingleSP1 set here is read by the zone helpers on the next refresh, not this one,
        ' because they run earlier in Values.
        Select Case CInt(row.Item("SimpleSPEnable1"))
            Case SIMPLE_SP_OFF
                ControlForm.SingleSPCkBx1.Checked = False
                ControlMain.SingleSP1 = False
            Case SIMPLE_SP_ON
                ControlForm.SingleSPCkBx1.Checked = True
                ControlMain.SingleSP1 = True
        End Select

        ' Loop 2 recognises only the two plain function codes, so the PM codes leave
        ' FunctionCmboBx2 unchanged.
        Select Case CInt(row.Item("Function2"))
            Case FUNC_HEAT_COOL
                TuneForm.FunctionCmboBx2.SelectedIndex = 0
            Case FUNC_HEAT_ONLY
                TuneForm.FunctionCmboBx2.SelectedIndex = 1
        End Select

        Select Case CInt(row.Item("SimpleSPEnable2"))
            Case SIMPLE_SP_OFF
                ControlForm.SingleSPCkBx2.Checked = False
                ControlMain.SingleSP2 = False
            Case SIMPLE_SP_ON
                ControlForm.SingleSPCkBx2.Checked = True
                ControlMain.SingleSP2 = True
        End Select

        ' The mode labels and aggressiveness combos for loops 1 and 2 are written once more, with
        ' the same result as the earlier calls. ControlModeN stays in step with the label.
        Select Case Cmode1
            Case CMODE_AUTO
                ControlForm.Cmode1Label.Text = "Auto"
            Case CMODE_MANUAL
                ControlForm.Cmode1Label.Text = "Manual"
            Case CMODE_OFF
                ControlForm.Cmode1Label.Text = "Off"
            Case Else
                ControlForm.Cmode1Label.Text = "Error"
        End Select
        ControlMain.ControlMode1 = ControlForm.Cmode1Label.Text
        ' Each of the three checks can match at most one code, so at most one selection is made.
        ' An unknown code leaves the combo box alone.
        Select Case AutoAg1
            Case AUTOTUNE_UNDER
                TuneForm.AutoCmboBx1.SelectedIndex = 0
        End Select
        Select Case AutoAg1
            Case AUTOTUNE_CRITICAL
                TuneForm.AutoCmboBx1.SelectedIndex = 1
        End Select
        Select Case AutoAg1
            Case AUTOTUNE_OVER
                TuneForm.AutoCmboBx1.SelectedIndex = 2
        End Select

        Select Case Cmode2
            Case CMODE_AUTO
                ControlForm.Cmode2Label.Text = "Auto"
            Case CMODE_MANUAL
                ControlForm.Cmode2Label.Text = "Manual"
            Case CMODE_OFF
                ControlForm.Cmode2Label.Text = "Off"
            Case Else
                ControlForm.Cmode2Label.Text = "Error"
        End Select
        ControlMain.ControlMode2 = ControlForm.Cmode2Label.Text
        Select Case AutoAg2
            Case AUTOTUNE_UNDER
                TuneForm.AutoCmboBx2.SelectedIndex = 0
        End Select
        Select Case AutoAg2
            Case AUTOTUNE_CRITICAL
                TuneForm.AutoCmboBx2.SelectedIndex = 1
        End Select
        Select Case AutoAg2
            Case AUTOTUNE_OVER
                TuneForm.AutoCmboBx2.SelectedIndex = 2
        End Select

        ControlMain.SingleSetpointEnabled1 = (CInt(row.Item("SimpleSPEnable1")) = SIMPLE_SP_ON)
        ' These captions are rebuilt for every config. With simple setpoint off they use the
        ' primary input name; with it on they use the secondary input name.
        Select Case CInt(row.Item("SimpleSPEnable1"))
            Case SIMPLE_SP_OFF
                ControlMain.TargetSPLbl1.Text = ControlMain.CascadePriInput1 & " " & vbNewLine & "Profile Target SP"
                ControlMain.CurrentSPLbl1.Text = ControlMain.CascadePriInput1 & " " & vbNewLine & "Profile Current SP"
                ' The existing wording decides the new one: a caption still containing "Setpoint",
                ' left by UpdateRampSettings when ramping is off, gets the " Setpoint" suffix, and
                ' any other caption gets " Target SP". Because this runs after the ramp update,
                ' the final caption combines the ramp state with the cascade input name.
                If SetupGraph.SPLabel1.Text.Contains("Setpoint") Then
                    SetupGraph.SPLabel1.Text = ControlMain.CascadePriInput1 & " Setpoint"
                Else
                    SetupGraph.SPLabel1.Text = ControlMain.CascadePriInput1 & " Target SP"
                End If
                ' Keeps "Current SP" or "Target SP" as the ramp update chose it and swaps only the
                ' prefix. SPLabel1 is updated to match.
                If ControlMain.SPLbl1.Text.Contains("Current SP") Then
                    ControlMain.SPLbl1.Text = ControlMain.CascadePriInput1 & " Current SP"
                    ControlMain.SPLabel1.Text = ControlMain.SPLbl1.Text
                Else
                    ControlMain.SPLbl1.Text = ControlMain.CascadePriInput1 & " Target SP"
                    ControlMain.SPLabel1.Text = ControlMain.SPLbl1.Text
                End If
                ControlMain.RateLbl1.Text = ControlMain.PV1Title & vbNewLine & "Rate Rate:"
                SetupGraph.PID1Heat.Text = ControlMain.CascadePriInput1 & " Heat PWR"
                SetupGraph.PID1Cool.Text = ControlMain.CascadePriInput1 & " Cool PWR"
                SetupGraph.ProfileSPGrpBx1.Text = ControlMain.CascadePriInput1 & " Tolerance Bands"
                ControlMain.CurSPLbl1.Text = ControlMain.CascadePriInput1 & " Current SP"
                ControlMain.PIDHeatLbl1.Text = ControlMain.CascadePriInput1 & " Heat PWR"
                ControlMain.PIDCoolLbl1.Text = ControlMain.CascadePriInput1 & " Cool PWR"
            Case SIMPLE_SP_ON
                ControlMain.TargetSPLbl1.Text = ControlMain.CascadeSecInput1 & " " & vbNewLine & "Profile Target SP"
                ControlMain.CurrentSPLbl1.Text = ControlMain.CascadeSecInput1 & " " & vbNewLine & "Profile Current SP"
                If SetupGraph.SPLabel1.Text.Contains("Setpoint") Then
                    SetupGraph.SPLabel1.Text = ControlMain.CascadeSecInput1 & " Current SP"
                Else
                    SetupGraph.SPLabel1.Text = ControlMain.CascadeSecInput1 & " Target SP"
                End If
                If ControlMain.SPLbl1.Text.Contains("Current SP") Then
                    ControlMain.SPLbl1.Text = ControlMain.CascadeSecInput1 & " Current SP"
                    ControlMain.SPLabel1.Text = ControlMain.SPLbl1.Text
                Else
                    ControlMain.SPLbl1.Text = ControlMain.CascadeSecInput1 & " Target SP"
                    ControlMain.SPLabel1.Text = ControlMain.SPLbl1.Text
                End If
                SetupGraph.PID1Heat.Text = ControlMain.CascadeSecInput1 & " Heat PWR"
                SetupGraph.PID1Cool.Text = ControlMain.CascadeSecInput1 & " Cool PWR"
                SetupGraph.ProfileSPGrpBx1.Text = ControlMain.CascadeSecInput1 & " Tolerance Bands"
                ControlMain.CurSPLbl1.Text = ControlMain.CascadeSecInput1 & " Current SP"
                ControlMain.PIDHeatLbl1.Text = ControlMain.CascadeSecInput1 & " Heat PWR"
                ControlMain.PIDCoolLbl1.Text = ControlMain.CascadeSecInput1 & " Cool PWR"
                ControlMain.RateLbl1.Text = ControlMain.CascadeSecInput1 & vbCrLf & "Rate Rate:"
        End Select

        ' Loop 2 follows the same rules as loop 1. SingleSetpointEnabled2, like
        ' SingleSetpointEnabled1, is set from the enable code.
        Select Case CInt(row.Item("SimpleSPEnable2"))
            Case SIMPLE_SP_OFF
                ControlMain.SingleSetpointEnabled2 = False
                If SetupGraph.SPLabel2.Text.Contains("Setpoint") Then
                    SetupGraph.SPLabel2.Text = ControlMain.CascadePriInput2 & " Setpoint"
                Else
                    SetupGraph.SPLabel2.Text = ControlMain.CascadePriInput2 & " Target SP"
                End If
                If ControlMain.SPLbl2.Text.Contains("Current SP") Then
                    ControlMain.SPLbl2.Text = ControlMain.CascadePriInput2 & " Current SP"
                Else
                    ControlMain.SPLbl2.Text = ControlMain.CascadePriInput2 & " Target SP"
                End If
                SetupGraph.PID2Heat.Text = ControlMain.CascadePriInput2 & " Heat PWR"
                SetupGraph.PID2Cool.Text = ControlMain.CascadePriInput2 & " Cool PWR"
                SetupGraph.ProfileSPGrpBx2.Text = ControlMain.CascadePriInput2 & " Tolerance Bands"
                ControlMain.CurSPLbl2.Text = ControlMain.CascadePriInput2 & " Current SP"
                ControlMain.PIDHeatLbl2.Text = ControlMain.CascadePriInput2 & " Heat PWR"
                ControlMain.PIDCoolLbl2.Text = ControlMain.CascadePriInput2 & " Cool PWR"
            Case SIMPLE_SP_ON
                ControlMain.SingleSetpointEnabled2 = True
                If SetupGraph.SPLabel2.Text.Contains("Setpoint") Then
                    SetupGraph.SPLabel2.Text = ControlMain.CascadeSecInput2 & " Current SP"
                Else
                    SetupGraph.SPLabel2.Text = ControlMain.CascadeSecInput2 & " Target SP"
                End If
                If ControlMain.SPLbl2.Text.Contains("Current SP") Then
                    ControlMain.SPLbl2.Text = ControlMain.CascadeSecInput2 & " Current SP"
                Else
                    ControlMain.SPLbl2.Text = ControlMain.CascadeSecInput2 & " Target SP"
                End If
                SetupGraph.PID2Heat.Text = ControlMain.CascadeSecInput2 & vbCrLf & "Heat PWR"
                SetupGraph.PID2Cool.Text = ControlMain.CascadeSecInput2 & vbCrLf & "Cool PWR"
                SetupGraph.ProfileSPGrpBx2.Text = ControlMain.CascadeSecInput2 & " Tolerance Bands"
                ControlMain.CurSPLbl2.Text = ControlMain.CascadeSecInput2 & " Current SP"
                ControlMain.PIDHeatLbl2.Text = ControlMain.CascadeSecInput2 & vbCrLf & "Heat PWR"
                ControlMain.PIDCoolLbl2.Text = ControlMain.CascadeSecInput2 & " Cool PWR"
        End Select

    End Sub
    ' -----------------------------------------------------------------
    '  Process data store population
    ' -----------------------------------------------------------------

    ' Writes current PV, setpoint, PID power, and limit values to the
    ' ProcessDataStore if it is initialized, maintaining correct zone
    ' numbering for cascade configurations.
    Private Shared Sub PopulateProcessDataStore(ByVal ControlMain As Main1, ByVal SetupInfo As SetupInfo, ByVal row As DataRow,
        ByVal CascadeOuter1 As Double, ByVal CascadeInner1 As Double,
        ByVal CascadeOuter2 As Double, ByVal CascadeInner2 As Double,
        ByVal PV1 As Double, ByVal PV2 As Double, ByVal PV3 As Double, ByVal PV4 As Double,
        ByVal HeatPower1 As Double, ByVal HeatPower2 As Double, ByVal HeatPower3 As Double, ByVal HeatPower4 As Double,
        ByVal CoolPower1 As Double, ByVal CoolPower2 As Double, ByVal CoolPower3 As Double, ByVal CoolPower4 As Double,
        ByVal Setpoint1 As Double, ByVal Setpoint2 As Double, ByVal Setpoint3 As Double, ByVal Setpoint4 As Double,
        ByVal CurrentSetpoint1 As Double, ByVal CurrentSetpoint2 As Double, ByVal CurrentSetpoint3 As Double, ByVal CurrentSetpoint4 As Double, ByVal LimitTemp1 As Double, ByVal LimitTemp2 As Double)

        ' A second guard so the method is safe to call even when the caller did not check the
        ' store. Everything below sits in one Try, so a store failure never reaches the user.
        If ControlMain._processDataStore Is Nothing Then Return
        Try

            ' Zone numbers are handed out in order, only to loops marked "YES". A cascade loop
            ' takes two numbers (outer, then inner) and a standard loop takes one PV. For example,
            ' loop 1 cascade plus loops 3 and 4 standard give zones 1 = CascadeOuter1, 2 =
            ' CascadeInner1, 3 = PV1 and 4 = PV2.
            Dim zoneIdx As Integer = 1
            Dim pvValues() As Double = {PV1, PV2, PV3, PV4}
            Dim pvIdx As Integer = 0

            If SetupInfo.Loop1 = "YES" Then
                If SetupInfo.CascadeUsed1 Then
                    ControlMain._processDataStore.SetZone(zoneIdx, CascadeOuter1)
                    zoneIdx += 1
                    ControlMain._processDataStore.SetZone(zoneIdx, CascadeInner1)
                    zoneIdx += 1
                Else
                    ' pvIdx advances only for standard loops, so standard PVs are numbered after
                    ' any cascade zones. At most four loops run, so pvIdx never passes index 3.
                    ControlMain._processDataStore.SetZone(zoneIdx, pvValues(pvIdx))
                    zoneIdx += 1
                    pvIdx += 1
                End If
            End If
            If SetupInfo.Loop2 = "YES" Then
                If SetupInfo.CascadeUsed2 Then
                    ControlMain._processDataStore.SetZone(zoneIdx, CascadeOuter2)
                    zoneIdx += 1
                    ControlMain._processDataStore.SetZone(zoneIdx, CascadeInner2)
                    zoneIdx += 1
                Else
                    ControlMain._processDataStore.SetZone(zoneIdx, pvValues(pvIdx))
                    zoneIdx += 1
                    pvIdx += 1
                End If
            End If
            ' Loops 3 and 4 are never treated as cascades and always take the next standard PV.
            If SetupInfo.Loop3 = "YES" Then
                ControlMain._processDataStore.SetZone(zoneIdx, pvValues(pvIdx))
                zoneIdx += 1
                pvIdx += 1
            End If
            If SetupInfo.Loop4 = "YES" Then
                ControlMain._processDataStore.SetZone(zoneIdx, pvValues(pvIdx))
                zoneIdx += 1
                pvIdx += 1
            End If
            ' The zone displays read zone N as AnalogCurrentN; a zone never numbered reads 0.
            ControlMain.AnalogCurrent1 = ControlMain._processDataStore.GetZoneValue(1)
            ControlMain.AnalogCurrent2 = ControlMain._processDataStore.GetZoneValue(2)
            ControlMain.AnalogCurrent3 = ControlMain._processDataStore.GetZoneValue(3)
            ControlMain.AnalogCurrent4 = ControlMain._processDataStore.GetZoneValue(4)
            ControlMain.AnalogCurrent5 = ControlMain._processDataStore.GetZoneValue(5)
            ControlMain.AnalogCurrent6 = ControlMain._processDataStore.GetZoneValue(6)

            ' PID values go to loops 1 to 4 by slot, whether or not a loop is in use. Unloaded
            ' slots send 0.
            For loopIdx As Integer = 1 To 4
                ControlMain._processDataStore.SetPIDHeatPwr(loopIdx, (New Double() {HeatPower1, HeatPower2, HeatPower3, HeatPower4})(loopIdx - 1))
                ControlMain._processDataStore.SetPIDCoolPwr(loopIdx, (New Double() {CoolPower1, CoolPower2, CoolPower3, CoolPower4})(loopIdx - 1))
                ControlMain._processDataStore.SetPIDSetpoint(loopIdx, (New Double() {Setpoint1, Setpoint2, Setpoint3, Setpoint4})(loopIdx - 1))
                ControlMain._processDataStore.SetPIDCurrentSP(loopIdx, (New Double() {CurrentSetpoint1, CurrentSetpoint2, CurrentSetpoint3, CurrentSetpoint4})(loopIdx - 1))
            Next

            ' Each limit write has its own Try, so a bad LimitTemp1 value does not stop LimitTemp2
            ' from being stored.
            If row IsNot Nothing Then
                Try
                    ControlMain._processDataStore.SetLimit(1, CDbl(row.Item("LimitTemp1")))
                Catch
                End Try
                Try
                    ControlMain._processDataStore.SetLimit(2, CDbl(row.Item("LimitTemp2")))
                Catch
                End Try
            End If

            ' Only the first two current setpoints are also stored through this separate setter.
            ControlMain._processDataStore.SetCurrentSetpoint(1, CurrentSetpoint1)
            ControlMain._processDataStore.SetCurrentSetpoint(2, CurrentSetpoint2)

        Catch ex As Exception
        End Try
    End Sub

End Class
