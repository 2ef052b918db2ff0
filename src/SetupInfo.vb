<Serializable()>
<Xml.Serialization.XmlRoot("SetupInfo", [Namespace]:="", IsNullable:=False)>
Partial Public Class SetupInfo

    ''' <summary>
    ''' Const makes this member implicitly Shared and fixed at compile time, so every instance sees
    ''' the same value and none can change it; the value is the standard XML Schema instance
    ''' namespace URI. The XmlRoot attribute on the class names the root element SetupInfo with an
    ''' empty namespace, and IsNullable False means XmlSerializer writes no nil-marked root element
    ''' for a null object.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("xmlns:p3")> Public Const XmlnsP3 As String = "http://www.w3.org/2001/XMLSchema-instance"

    ''' <summary>
    ''' Every field below is private storage with no initializer and no logic attached. A new
    ''' instance therefore holds Nothing in each String and array, False in each Boolean and 0 in
    ''' each Short or Integer, and nothing here checks ranges, formats or agreement between related
    ''' fields. The Serializable attribute lets formatter-based runtime serialization capture these
    ''' private instance fields by name, so renaming or retyping one changes how an existing saved
    ''' stream maps back. XmlSerializer writes only public fields and properties, so a field here
    ''' reaches XML only through a public member that reads and writes it.
    ''' </summary>
    Private cWelvimexNumber As Short
    ''' <summary>
    ''' cWelvimexName and cWELVIMEXNameColor differ in the case of the T. Visual Basic identifiers are
    ''' case-insensitive, so a new field whose name matched an existing one apart from letter case
    ''' would fail to compile as a duplicate.
    ''' </summary>
    Private cWelvimexName As String
    Private cWELVIMEXNameColor As String
    ''' <summary>
    ''' This flag is a String rather than a Boolean, so it defaults to Nothing, not False. With the
    ''' Visual Basic = operator, Nothing compares equal to an empty string, so a test against "" is
    ''' True both before and after an explicit empty assignment.
    ''' </summary>
    Private cSaveFlag As String
    ''' <summary>
    ''' One declaration gives both names the Boolean type, because an As clause after a
    ''' comma-separated list applies to every name in the list; both start False.
    ''' </summary>
    Private cTrendRunFlag, cBatchRunFlag As Boolean
    ''' <summary>
    ''' A Short holds -32768 to 32767, so assigning a larger rate such as 40000 raises an
    ''' OverflowException under Visual Basic's default checked conversion. The text field
    ''' cSampleRateValue further down is separate storage, and assigning one leaves the other
    ''' unchanged.
    ''' </summary>
    Private cGraphSampleRate As Short
    ''' <summary>
    ''' The address is kept as plain text with no parsing, so an empty, Nothing or malformed value
    ''' is held exactly as given.
    ''' </summary>
    Private cIPAddress As String
    ''' <summary>
    ''' Nine event texts, nine output button captions and, further down, nine cReadOnly flags share
    ''' the suffixes 1 to 9. The numbering starts at 1, so a zero-based index i corresponds to
    ''' suffix i + 1; for example, index 0 maps to cEventText1.
    ''' </summary>
    Private cEventText1 As String
    Private cEventText2 As String
    Private cEventText3 As String
    Private cEventText4 As String
    Private cEventText5 As String
    Private cEventText6 As String
    Private cEventText7 As String
    Private cEventText8 As String
    Private cEventText9 As String
    Private cOutButton1 As String
    Private cOutButton2 As String
    Private cOutButton3 As String
    Private cOutButton4 As String
    Private cOutButton5 As String
    Private cOutButton6 As String
    Private cOutButton7 As String
    Private cOutButton8 As String
    Private cOutButton9 As String
    ''' <summary>
    ''' Eight alarm texts line up with the eight alarm buttons that follow and with the alarm names,
    ''' used flags and high/low limit groups declared later, all keyed by suffixes 1 to 8.
    ''' </summary>
    Private cAlarmText1 As String
    Private cAlarmText2 As String
    Private cAlarmText3 As String
    Private cAlarmText4 As String
    Private cAlarmText5 As String
    Private cAlarmText6 As String
    Private cAlarmText7 As String
    Private cAlarmText8 As String
    Private cAlarmButton1 As String
    Private cAlarmButton2 As String
    Private cAlarmButton3 As String
    Private cAlarmButton4 As String
    Private cAlarmButton5 As String
    Private cAlarmButton6 As String
    Private cAlarmButton7 As String
    Private cAlarmButton8 As String
    Private cCellButton As String
    ''' <summary>
    ''' The sixteen-entry Var sets form parallel arrays held as separate fields: text, type, button,
    ''' color, analog, read-only check box, check box and button flag here, plus label and value
    ''' position triples later. Entry n of every set uses the same suffix n from 1 to 16, so a new
    ''' entry needs a new field in each set.
    ''' </summary>
    Private cVarText1 As String
    Private cVarText2 As String
    Private cVarText3 As String
    Private cVarText4 As String
    Private cVarText5 As String
    Private cVarText6 As String
    Private cVarText7 As String
    Private cVarText8 As String
    Private cVarText9 As String
    Private cVarText10 As String
    Private cVarText11 As String
    Private cVarText12 As String
    Private cVarText13 As String
    Private cVarText14 As String
    Private cVarText15 As String
    Private cVarText16 As String
    ''' <summary>
    ''' Types are stored as free text, so an unrecognized, empty or Nothing value is kept as given;
    ''' no check of the allowed types happens in these fields.
    ''' </summary>
    Private cVar1Type As String
    Private cVar2Type As String
    Private cVar3Type As String
    Private cVar4Type As String
    Private cVar5Type As String
    Private cVar6Type As String
    Private cVar7Type As String
    Private cVar8Type As String
    Private cVar9Type As String
    Private cVar10Type As String
    Private cVar11Type As String
    Private cVar12Type As String
    Private cVar13Type As String
    Private cVar14Type As String
    Private cVar15Type As String
    Private cVar16Type As String
    ''' <summary>
    ''' cVarButtonN here and cVarBtnN further down are two separate sets of sixteen Booleans.
    ''' Setting one never changes the other, so code reading either set must use the exact name that
    ''' was written.
    ''' </summary>
    Private cVarButton1 As Boolean
    Private cVarButton2 As Boolean
    Private cVarButton3 As Boolean
    Private cVarButton4 As Boolean
    Private cVarButton5 As Boolean
    Private cVarButton6 As Boolean
    Private cVarButton7 As Boolean
    Private cVarButton8 As Boolean
    Private cVarButton9 As Boolean
    Private cVarButton10 As Boolean
    Private cVarButton11 As Boolean
    Private cVarButton12 As Boolean
    Private cVarButton13 As Boolean
    Private cVarButton14 As Boolean
    Private cVarButton15 As Boolean
    Private cVarButton16 As Boolean
    ''' <summary>
    ''' Colors throughout the class are held as String, not as a color structure, so any text is
    ''' accepted. No conversion to a drawing color happens in these fields, and an unassigned color
    ''' is Nothing.
    ''' </summary>
    Private cVarColor1 As String
    Private cVarColor2 As String
    Private cVarColor3 As String
    Private cVarColor4 As String
    Private cVarColor5 As String
    Private cVarColor6 As String
    Private cVarColor7 As String
    Private cVarColor8 As String
    Private cVarColor9 As String
    Private cVarColor10 As String
    Private cVarColor11 As String
    Private cVarColor12 As String
    Private cVarColor13 As String
    Private cVarColor14 As String
    Private cVarColor15 As String
    Private cVarColor16 As String
    ''' <summary>
    ''' Analog entries are stored as text, one per Var suffix, so a numeric reading must be
    ''' converted before arithmetic and non-numeric text is kept unchanged.
    ''' </summary>
    Private cVarAnalog1 As String
    Private cVarAnalog2 As String
    Private cVarAnalog3 As String
    Private cVarAnalog4 As String
    Private cVarAnalog5 As String
    Private cVarAnalog6 As String
    Private cVarAnalog7 As String
    Private cVarAnalog8 As String
    Private cVarAnalog9 As String
    Private cVarAnalog10 As String
    Private cVarAnalog11 As String
    Private cVarAnalog12 As String
    Private cVarAnalog13 As String
    Private cVarAnalog14 As String
    Private cVarAnalog15 As String
    Private cVarAnalog16 As String
    ''' <summary>
    ''' The read-only check box set here is distinct from the nine-entry cReadOnly set further down,
    ''' both in count (16 versus 9) and in storage; neither updates the other.
    ''' </summary>
    Private cVarReadOnlyCkBx1 As Boolean
    Private cVarReadOnlyCkBx2 As Boolean
    Private cVarReadOnlyCkBx3 As Boolean
    Private cVarReadOnlyCkBx4 As Boolean
    Private cVarReadOnlyCkBx5 As Boolean
    Private cVarReadOnlyCkBx6 As Boolean
    Private cVarReadOnlyCkBx7 As Boolean
    Private cVarReadOnlyCkBx8 As Boolean
    Private cVarReadOnlyCkBx9 As Boolean
    Private cVarReadOnlyCkBx10 As Boolean
    Private cVarReadOnlyCkBx11 As Boolean
    Private cVarReadOnlyCkBx12 As Boolean
    Private cVarReadOnlyCkBx13 As Boolean
    Private cVarReadOnlyCkBx14 As Boolean
    Private cVarReadOnlyCkBx15 As Boolean
    Private cVarReadOnlyCkBx16 As Boolean
    Private cVarCkBx1 As Boolean
    Private cVarCkBx2 As Boolean
    Private cVarCkBx3 As Boolean
    Private cVarCkBx4 As Boolean
    Private cVarCkBx5 As Boolean
    Private cVarCkBx6 As Boolean
    Private cVarCkBx7 As Boolean
    Private cVarCkBx8 As Boolean
    Private cVarCkBx9 As Boolean
    Private cVarCkBx10 As Boolean
    Private cVarCkBx11 As Boolean
    Private cVarCkBx12 As Boolean
    Private cVarCkBx13 As Boolean
    Private cVarCkBx14 As Boolean
    Private cVarCkBx15 As Boolean
    Private cVarCkBx16 As Boolean
    Private cVarBtn1 As Boolean
    Private cVarBtn2 As Boolean
    Private cVarBtn3 As Boolean
    Private cVarBtn4 As Boolean
    Private cVarBtn5 As Boolean
    Private cVarBtn6 As Boolean
    Private cVarBtn7 As Boolean
    Private cVarBtn8 As Boolean
    Private cVarBtn9 As Boolean
    Private cVarBtn10 As Boolean
    Private cVarBtn11 As Boolean
    Private cVarBtn12 As Boolean
    Private cVarBtn13 As Boolean
    Private cVarBtn14 As Boolean
    Private cVarBtn15 As Boolean
    Private cVarBtn16 As Boolean
    ''' <summary>
    ''' Eight zone entries and two limit entries form parallel sets: names here, button captions
    ''' next, then combo box selections held as Short values further down, each matched by the same
    ''' suffix.
    ''' </summary>
    Private cZoneName1 As String
    Private cZoneName2 As String
    Private cZoneName3 As String
    Private cZoneName4 As String
    Private cZoneName5 As String
    Private cZoneName6 As String
    Private cZoneName7 As String
    Private cZoneName8 As String
    Private cLimitName1 As String
    Private cLimitName2 As String
    Private cZoneButton1 As String
    Private cZoneButton2 As String
    Private cZoneButton3 As String
    Private cZoneButton4 As String
    Private cZoneButton5 As String
    Private cZoneButton6 As String
    Private cZoneButton7 As String
    Private cZoneButton8 As String
    Private cLimitButton1 As String
    Private cLimitButton2 As String
    ''' <summary>
    ''' Two-digit suffixes pair a first index from 1 to 6 with a second from 1 to 4; for example, 23
    ''' is first index 2 and second index 3. Entries 11 to 44 are declared here and 51 to 64 further
    ''' down, 24 in all. The slot check boxes, the two-digit units, the analog colors, the analog
    ''' pen check boxes and the three position triples use the same scheme.
    ''' </summary>
    Private cSlotTxBx11 As String
    Private cSlotTxBx12 As String
    Private cSlotTxBx13 As String
    Private cSlotTxBx14 As String
    Private cSlotTxBx21 As String
    Private cSlotTxBx22 As String
    Private cSlotTxBx23 As String
    Private cSlotTxBx24 As String
    Private cSlotTxBx31 As String
    Private cSlotTxBx32 As String
    Private cSlotTxBx33 As String
    Private cSlotTxBx34 As String
    Private cSlotTxBx41 As String
    Private cSlotTxBx42 As String
    Private cSlotTxBx43 As String
    Private cSlotTxBx44 As String
    ''' <summary>
    ''' Selections are stored as Short indexes that default to 0, which is also what a combo box
    ''' uses for its first item. An unassigned selection therefore reads the same as a deliberate
    ''' choice of the first entry, while -1 fits in a Short if a no-selection value is needed.
    ''' </summary>
    Private cLimitSlotComboBox1 As Short
    Private cLimitSlotComboBox2 As Short
    Private cZoneLoopComboBox1 As Short
    Private cZoneLoopComboBox2 As Short
    Private cZoneLoopComboBox3 As Short
    Private cZoneLoopComboBox4 As Short
    Private cZoneLoopComboBox5 As Short
    Private cZoneLoopComboBox6 As Short
    Private cZoneLoopComboBox7 As Short
    Private cZoneLoopComboBox8 As Short
    ''' <summary>
    ''' There are twenty-eight numbered colors but only twenty-four pen check boxes and ten axis
    ''' selections, so the suffix of a color does not always have a matching entry in the other
    ''' sets; colors 25 to 28 have no pen flag.
    ''' </summary>
    Private cColor1 As String
    Private cColor2 As String
    Private cColor3 As String
    Private cColor4 As String
    Private cColor5 As String
    Private cColor6 As String
    Private cColor7 As String
    Private cColor8 As String
    Private cColor9 As String
    Private cColor10 As String
    Private cColor11 As String
    Private cColor12 As String
    Private cColor13 As String
    Private cColor14 As String
    Private cColor15 As String
    Private cColor16 As String
    Private cColor17 As String
    Private cColor18 As String
    Private cColor19 As String
    Private cColor20 As String
    Private cColor21 As String
    Private cColor22 As String
    Private cColor23 As String
    Private cColor24 As String
    Private cColor25 As String
    Private cColor26 As String
    Private cColor27 As String
    Private cColor28 As String
    ''' <summary>
    ''' These eight unit strings are separate from the two-digit cUnitsNN set, the four loop units
    ''' and the four profile units declared later; each is independent text.
    ''' </summary>
    Private cUnit1 As String
    Private cUnit2 As String
    Private cUnit3 As String
    Private cUnit4 As String
    Private cUnit5 As String
    Private cUnit6 As String
    Private cUnit7 As String
    Private cUnit8 As String
    Private cPenCkBx1 As Boolean
    Private cPenCkBx2 As Boolean
    Private cPenCkBx3 As Boolean
    Private cPenCkBx4 As Boolean
    Private cPenCkBx5 As Boolean
    Private cPenCkBx6 As Boolean
    Private cPenCkBx7 As Boolean
    Private cPenCkBx8 As Boolean
    Private cPenCkBx9 As Boolean
    Private cPenCkBx10 As Boolean
    Private cPenCkBx11 As Boolean
    Private cPenCkBx12 As Boolean
    Private cPenCkBx13 As Boolean
    Private cPenCkBx14 As Boolean
    Private cPenCkBx15 As Boolean
    Private cPenCkBx16 As Boolean
    Private cPenCkBx17 As Boolean
    Private cPenCkBx18 As Boolean
    Private cPenCkBx19 As Boolean
    Private cPenCkBx20 As Boolean
    Private cPenCkBx21 As Boolean
    Private cPenCkBx22 As Boolean
    Private cPenCkBx23 As Boolean
    Private cPenCkBx24 As Boolean
    ''' <summary>
    ''' Axis bounds are kept as text, so a value such as "100" has to be parsed before it can scale
    ''' an axis. Nothing here enforces that the values are numeric or that the minimum is below the
    ''' maximum.
    ''' </summary>
    Private cAxisTitleR As String
    Private cAxisTitleL As String
    Private cYaxisMaxR As String
    Private cYaxisMinR As String
    Private cYaxisMaxL As String
    Private cYaxisMinL As String
    ''' <summary>
    ''' Ten axis selections are held as Short and start at 0 like every other numeric field, so an
    ''' unassigned selection is indistinguishable from a stored 0.
    ''' </summary>
    Private cAxisSelect1 As Short
    Private cAxisSelect2 As Short
    Private cAxisSelect3 As Short
    Private cAxisSelect4 As Short
    Private cAxisSelect5 As Short
    Private cAxisSelect6 As Short
    Private cAxisSelect7 As Short
    Private cAxisSelect8 As Short
    Private cAxisSelect9 As Short
    Private cAxisSelect10 As Short
    Private cWELVIMEXRowNumber As Short
    ''' <summary>
    ''' Each band has a text limit for high and low plus an enable flag for each, twice over, with
    ''' the fields ending in 2 forming the second set. A limit stays stored even while its flag is
    ''' False.
    ''' </summary>
    Private cBandHigh As String
    Private cBandLow As String
    Private cBandHighCkBx As Boolean
    Private cBandLowCkBx As Boolean
    Private cBandHigh2 As String
    Private cBandLow2 As String
    Private cBandHighCkBx2 As Boolean
    Private cBandLowCkBx2 As Boolean
    ''' <summary>
    ''' Four-entry sets keyed 1 to 4 appear here and further down: these check boxes, the loop
    ''' names, types and units, the LP check boxes and the open-loop alarm flags all share the same
    ''' suffixes.
    ''' </summary>
    Private cPIDCurSPCkBx1 As Boolean
    Private cPIDCurSPCkBx2 As Boolean
    Private cPIDCurSPCkBx3 As Boolean
    Private cPIDCurSPCkBx4 As Boolean
    ''' <summary>
    ''' Channel and auxiliary input counts are Short, so values above 32767 overflow on assignment
    ''' and negative values are accepted without complaint.
    ''' </summary>
    Private cF4ChannelNumber As Short
    Private cF4AuxInputs As Short
    ''' <summary>
    ''' The baud rate is an Integer rather than a Short because common rates such as 115200 exceed
    ''' the Short maximum of 32767.
    ''' </summary>
    Private cBaudRate As Integer
    ''' <summary>
    ''' Three port fields exist: this Short, the Integer cComPortNumber and the Integer array
    ''' cComPortArray further down. They are independent storage, so assigning one leaves the others
    ''' unchanged.
    ''' </summary>
    Private cComPort As Short
    Private cNetworkAddr As Short
    ''' <summary>
    ''' The communication type is a Boolean, so it can record only two choices and defaults to
    ''' False.
    ''' </summary>
    Private cComType As Boolean
    ''' <summary>
    ''' Six scan inputs each have a text selection here and an enable check box after it, paired by
    ''' suffixes 1 to 6.
    ''' </summary>
    Private cScanInputSelect1 As String
    Private cScanInputSelect2 As String
    Private cScanInputSelect3 As String
    Private cScanInputSelect4 As String
    Private cScanInputSelect5 As String
    Private cScanInputSelect6 As String
    Private cScanInputChkBx1 As Boolean
    Private cScanInputChkBx2 As Boolean
    Private cScanInputChkBx3 As Boolean
    Private cScanInputChkBx4 As Boolean
    Private cScanInputChkBx5 As Boolean
    Private cScanInputChkBx6 As Boolean
    ''' <summary>
    ''' The database name, connection string and credentials are all plain String fields; an empty
    ''' or Nothing value is stored without complaint and nothing here builds or checks a connection.
    ''' </summary>
    Private cDatabaseName As String
    Private cConnectString As String
    Private cDBPassword As String
    Private cDBUsername As String
    Private cLoginDBCkBx As Boolean
    ''' <summary>
    ''' The manufacturer type is a Short with a default of 0, so an unassigned record reads as type
    ''' 0.
    ''' </summary>
    Private cManufacturerType As Short
    ''' <summary>
    ''' The Node Booleans here and in later groups are independent on/off flags that are all False
    ''' on a new instance. There is no collection behind them, so each additional flag needs its own
    ''' field.
    ''' </summary>
    Private cAlarmsNode As Boolean
    Private cAlarms14Node As Boolean
    Private cAlarms58Node As Boolean
    Private cSoakSetNode As Boolean
    Private cSoakNode As Boolean
    Private cSoakAddNode As Boolean
    Private cLimit1Node As Boolean
    Private cSoftwareAlarmsNode As Boolean
    Private cControlNode As Boolean
    Private cProfileNode As Boolean
    Private cGraphNode As Boolean
    Private cTuneNode As Boolean
    Private cRemoteControlNode As Boolean
    Private cDataLogNode As Boolean
    Private cTolNode As Boolean
    Private cDatabaseNode As Boolean
    Private cDataSetupNode As Boolean
    Private cViewDataNode As Boolean
    Private cProfileInfoNode As Boolean
    Private cOpenLoopNode As Boolean
    ''' <summary>
    ''' Each of the eight alarms is a five-field group in the same order: high limit text, low limit
    ''' text, a high enable flag, a low enable flag and an audible flag. Limits are text, so "50"
    ''' and "50.0" are both stored as given, and a limit is kept even when its enable flag is False.
    ''' </summary>
    Private cAlarmHigh1 As String
    Private cAlarmLow1 As String
    Private cAlarmHighCkBx1 As Boolean
    Private cAlarmLowCkBx1 As Boolean
    Private cAudibleCkBx1 As Boolean
    Private cAlarmHigh2 As String
    Private cAlarmLow2 As String
    Private cAlarmHighCkBx2 As Boolean
    Private cAlarmLowCkBx2 As Boolean
    Private cAudibleCkBx2 As Boolean
    Private cAlarmHigh3 As String
    Private cAlarmLow3 As String
    Private cAlarmHighCkBx3 As Boolean
    Private cAlarmLowCkBx3 As Boolean
    Private cAudibleCkBx3 As Boolean
    Private cAlarmHigh4 As String
    Private cAlarmLow4 As String
    Private cAlarmHighCkBx4 As Boolean
    Private cAlarmLowCkBx4 As Boolean
    Private cAudibleCkBx4 As Boolean
    Private cAlarmHigh5 As String
    Private cAlarmLow5 As String
    Private cAlarmHighCkBx5 As Boolean
    Private cAlarmLowCkBx5 As Boolean
    Private cAudibleCkBx5 As Boolean
    Private cAlarmHigh6 As String
    Private cAlarmLow6 As String
    Private cAlarmHighCkBx6 As Boolean
    Private cAlarmLowCkBx6 As Boolean
    Private cAudibleCkBx6 As Boolean
    Private cAlarmHigh7 As String
    Private cAlarmLow7 As String
    Private cAlarmHighCkBx7 As Boolean
    Private cAlarmLowCkBx7 As Boolean
    Private cAudibleCkBx7 As Boolean
    Private cAlarmHigh8 As String
    Private cAlarmLow8 As String
    Private cAlarmHighCkBx8 As Boolean
    Private cAlarmLowCkBx8 As Boolean
    Private cAudibleCkBx8 As Boolean
    ''' <summary>
    ''' Analog pen check boxes 11 to 44 are declared here and 51 to 64 further down, following the
    ''' two-digit scheme described for the slot text boxes.
    ''' </summary>
    Private cAinPenCkBx11 As Boolean
    Private cAinPenCkBx12 As Boolean
    Private cAinPenCkBx13 As Boolean
    Private cAinPenCkBx14 As Boolean
    Private cAinPenCkBx21 As Boolean
    Private cAinPenCkBx22 As Boolean
    Private cAinPenCkBx23 As Boolean
    Private cAinPenCkBx24 As Boolean
    Private cAinPenCkBx31 As Boolean
    Private cAinPenCkBx32 As Boolean
    Private cAinPenCkBx33 As Boolean
    Private cAinPenCkBx34 As Boolean
    Private cAinPenCkBx41 As Boolean
    Private cAinPenCkBx42 As Boolean
    Private cAinPenCkBx43 As Boolean
    Private cAinPenCkBx44 As Boolean
    ''' <summary>
    ''' Nine read-only flags match the nine event texts and output buttons by suffix; they are
    ''' separate from the sixteen Var read-only check boxes.
    ''' </summary>
    Private cReadOnly1 As Boolean
    Private cReadOnly2 As Boolean
    Private cReadOnly3 As Boolean
    Private cReadOnly4 As Boolean
    Private cReadOnly5 As Boolean
    Private cReadOnly6 As Boolean
    Private cReadOnly7 As Boolean
    Private cReadOnly8 As Boolean
    Private cReadOnly9 As Boolean
    ''' <summary>
    ''' This rate is text, unlike the Short cGraphSampleRate above, so "5" and a non-numeric entry
    ''' are both stored unchanged.
    ''' </summary>
    Private cSampleRateValue As String
    ''' <summary>
    ''' Four digital inputs each have a text entry here and a used flag after it, paired by suffixes
    ''' 1 to 4.
    ''' </summary>
    Private cDigitalInTxBx1 As String
    Private cDigitalInTxBx2 As String
    Private cDigitalInTxBx3 As String
    Private cDigitalInTxBx4 As String
    Private cDigitalInUsed1 As Boolean
    Private cDigitalInUsed2 As Boolean
    Private cDigitalInUsed3 As Boolean
    Private cDigitalInUsed4 As Boolean
    ''' <summary>
    ''' Forty String arrays, each Nothing until assigned, so reading Length or an element of an
    ''' unassigned array throws NullReferenceException. An assigned array keeps whatever size it was
    ''' given, since no length is fixed here. Suffixes 1 to 40 match the forty profile dates and
    ''' forty old profile dates declared later.
    ''' </summary>
    Private cProduct1() As String
    Private cProduct2() As String
    Private cProduct3() As String
    Private cProduct4() As String
    Private cProduct5() As String
    Private cProduct6() As String
    Private cProduct7() As String
    Private cProduct8() As String
    Private cProduct9() As String
    Private cProduct10() As String
    Private cProduct11() As String
    Private cProduct12() As String
    Private cProduct13() As String
    Private cProduct14() As String
    Private cProduct15() As String
    Private cProduct16() As String
    Private cProduct17() As String
    Private cProduct18() As String
    Private cProduct19() As String
    Private cProduct20() As String
    Private cProduct21() As String
    Private cProduct22() As String
    Private cProduct23() As String
    Private cProduct24() As String
    Private cProduct25() As String
    Private cProduct26() As String
    Private cProduct27() As String
    Private cProduct28() As String
    Private cProduct29() As String
    Private cProduct30() As String
    Private cProduct31() As String
    Private cProduct32() As String
    Private cProduct33() As String
    Private cProduct34() As String
    Private cProduct35() As String
    Private cProduct36() As String
    Private cProduct37() As String
    Private cProduct38() As String
    Private cProduct39() As String
    Private cProduct40() As String
    Private cProductTable As String
    Private cProfileUsed As Boolean
    Private cRuiUsed1 As Boolean
    Private cRuiOffset As Integer
    ''' <summary>
    ''' The port array starts as Nothing and has no fixed length, so an index outside whatever array
    ''' is assigned throws IndexOutOfRangeException.
    ''' </summary>
    Private cComPortArray() As Integer
    Private cComPortNumber As Integer
    Private cProductMapCkBx As Boolean
    Private cDBFormat As Integer
    Private cSQLServerFile As String
    ''' <summary>
    ''' Slot text boxes 51 to 64 complete the two-digit set begun with 11 to 44, taking the first
    ''' index up to 6.
    ''' </summary>
    Private cSlotTxBx51 As String
    Private cSlotTxBx52 As String
    Private cSlotTxBx53 As String
    Private cSlotTxBx54 As String
    Private cSlotTxBx61 As String
    Private cSlotTxBx62 As String
    Private cSlotTxBx63 As String
    Private cSlotTxBx64 As String
    Private cPidSetsNode As Boolean
    ''' <summary>
    ''' These two graph colors are separate from the chart background, plot area and grid line
    ''' colors declared near the end; each set holds its own values.
    ''' </summary>
    Private cGraphBackColor As String
    Private cGridLineColor As String
    ''' <summary>
    ''' cCASInnerName1 and cCasInnerName2 differ in letter case; because Visual Basic ignores case
    ''' in identifiers, only the numeric suffix tells them apart.
    ''' </summary>
    Private cCASInnerName1 As String
    Private cCasInnerName2 As String
    Private cCascadeUsed1 As Boolean
    Private cCascadeUsed2 As Boolean
    ''' <summary>
    ''' Four loop entries each have a name, a type and units, all text and keyed by suffixes 1 to 4.
    ''' </summary>
    Private cLoop1 As String
    Private cLoop2 As String
    Private cLoop3 As String
    Private cLoop4 As String
    Private cLoopType1 As String
    Private cLoopType2 As String
    Private cLoopType3 As String
    Private cLoopType4 As String
    Private cLoopUnits1 As String
    Private cLoopUnits2 As String
    Private cLoopUnits3 As String
    Private cLoopUnits4 As String
    Private cReportNode As Boolean
    Private cViewReportNode As Boolean
    Private cConfigReportNode As Boolean
    ''' <summary>
    ''' Process value entries 1 and 2 are declared here and 3 and 4 much further down, each with a
    ''' separate Integer number field; the name and number of entry n are independent fields.
    ''' </summary>
    Private cPV1Name As String
    Private cPV2Name As String
    Private cLP1CkBx As Boolean
    Private cLP2CkBx As Boolean
    Private cLP3CkBx As Boolean
    Private cLP4CkBx As Boolean
    ''' <summary>
    ''' Profile units 1 and 2 are here and 3 and 4 further down, giving four text entries that line
    ''' up with the four process value names.
    ''' </summary>
    Private cProfileUnits1 As String
    Private cProfileUnits2 As String
    Private cExtraValue40 As String
    ''' <summary>
    ''' Twenty-four slot check boxes cover every two-digit suffix from 11 to 64, so unlike the text
    ''' boxes the whole set is declared in one place.
    ''' </summary>
    Private cSlotCkBx11 As Boolean
    Private cSlotCkBx12 As Boolean
    Private cSlotCkBx13 As Boolean
    Private cSlotCkBx14 As Boolean
    Private cSlotCkBx21 As Boolean
    Private cSlotCkBx22 As Boolean
    Private cSlotCkBx23 As Boolean
    Private cSlotCkBx24 As Boolean
    Private cSlotCkBx31 As Boolean
    Private cSlotCkBx32 As Boolean
    Private cSlotCkBx33 As Boolean
    Private cSlotCkBx34 As Boolean
    Private cSlotCkBx41 As Boolean
    Private cSlotCkBx42 As Boolean
    Private cSlotCkBx43 As Boolean
    Private cSlotCkBx44 As Boolean
    Private cSlotCkBx51 As Boolean
    Private cSlotCkBx52 As Boolean
    Private cSlotCkBx53 As Boolean
    Private cSlotCkBx54 As Boolean
    Private cSlotCkBx61 As Boolean
    Private cSlotCkBx62 As Boolean
    Private cSlotCkBx63 As Boolean
    Private cSlotCkBx64 As Boolean
    ''' <summary>
    ''' Two-digit units use the same 11 to 64 scheme, so unit 42 belongs with slot text box 42 and
    ''' analog color 42 by suffix.
    ''' </summary>
    Private cUnits11 As String
    Private cUnits12 As String
    Private cUnits13 As String
    Private cUnits14 As String
    Private cUnits21 As String
    Private cUnits22 As String
    Private cUnits23 As String
    Private cUnits24 As String
    Private cUnits31 As String
    Private cUnits32 As String
    Private cUnits33 As String
    Private cUnits34 As String
    Private cUnits41 As String
    Private cUnits42 As String
    Private cUnits43 As String
    Private cUnits44 As String
    Private cUnits51 As String
    Private cUnits52 As String
    Private cUnits53 As String
    Private cUnits54 As String
    Private cUnits61 As String
    Private cUnits62 As String
    Private cUnits63 As String
    Private cUnits64 As String
    ''' <summary>
    ''' The first entry is spelled cAinColor11 and the rest cAInColorNN; the difference is only in
    ''' case, which Visual Basic ignores, so the set still reads as one series from 11 to 64.
    ''' </summary>
    Private cAinColor11 As String
    Private cAInColor12 As String
    Private cAInColor13 As String
    Private cAInColor14 As String
    Private cAInColor21 As String
    Private cAInColor22 As String
    Private cAInColor23 As String
    Private cAInColor24 As String
    Private cAInColor31 As String
    Private cAInColor32 As String
    Private cAInColor33 As String
    Private cAInColor34 As String
    Private cAInColor41 As String
    Private cAInColor42 As String
    Private cAInColor43 As String
    Private cAInColor44 As String
    Private cAInColor51 As String
    Private cAInColor52 As String
    Private cAInColor53 As String
    Private cAInColor54 As String
    Private cAInColor61 As String
    Private cAInColor62 As String
    Private cAInColor63 As String
    Private cAInColor64 As String
    ''' <summary>
    ''' Analog pen check boxes 51 to 64 finish the set whose 11 to 44 entries appear earlier.
    ''' </summary>
    Private cAinPenCkBx51 As Boolean
    Private cAinPenCkBx52 As Boolean
    Private cAinPenCkBx53 As Boolean
    Private cAinPenCkBx54 As Boolean
    Private cAinPenCkBx61 As Boolean
    Private cAinPenCkBx62 As Boolean
    Private cAinPenCkBx63 As Boolean
    Private cAinPenCkBx64 As Boolean
    ''' <summary>
    ''' Profile dates are stored as text, so their format and any culture-dependent parsing are left
    ''' to the code that reads them, and Nothing means the date was never set.
    ''' </summary>
    Private cProfileDate1 As String
    Private cProfileDate2 As String
    Private cProfileDate3 As String
    Private cProfileDate4 As String
    Private cProfileDate5 As String
    Private cProfileDate6 As String
    Private cProfileDate7 As String
    Private cProfileDate8 As String
    Private cProfileDate9 As String
    Private cProfileDate10 As String
    Private cProfileDate11 As String
    Private cProfileDate12 As String
    Private cProfileDate13 As String
    Private cProfileDate14 As String
    Private cProfileDate15 As String
    Private cProfileDate16 As String
    Private cProfileDate17 As String
    Private cProfileDate18 As String
    Private cProfileDate19 As String
    Private cProfileDate20 As String
    Private cProfileDate21 As String
    Private cProfileDate22 As String
    Private cProfileDate23 As String
    Private cProfileDate24 As String
    Private cProfileDate25 As String
    Private cProfileDate26 As String
    Private cProfileDate27 As String
    Private cProfileDate28 As String
    Private cProfileDate29 As String
    Private cProfileDate30 As String
    Private cProfileDate31 As String
    Private cProfileDate32 As String
    Private cProfileDate33 As String
    Private cProfileDate34 As String
    Private cProfileDate35 As String
    Private cProfileDate36 As String
    Private cProfileDate37 As String
    Private cProfileDate38 As String
    Private cProfileDate39 As String
    Private cProfileDate40 As String
    ''' <summary>
    ''' Forty old profile dates parallel the forty current ones by suffix; the two sets are
    ''' independent, so copying a current date into its old counterpart takes an explicit
    ''' assignment.
    ''' </summary>
    Private cOldProfileDate1 As String
    Private cOldProfileDate2 As String
    Private cOldProfileDate3 As String
    Private cOldProfileDate4 As String
    Private cOldProfileDate5 As String
    Private cOldProfileDate6 As String
    Private cOldProfileDate7 As String
    Private cOldProfileDate8 As String
    Private cOldProfileDate9 As String
    Private cOldProfileDate10 As String
    Private cOldProfileDate11 As String
    Private cOldProfileDate12 As String
    Private cOldProfileDate13 As String
    Private cOldProfileDate14 As String
    Private cOldProfileDate15 As String
    Private cOldProfileDate16 As String
    Private cOldProfileDate17 As String
    Private cOldProfileDate18 As String
    Private cOldProfileDate19 As String
    Private cOldProfileDate20 As String
    Private cOldProfileDate21 As String
    Private cOldProfileDate22 As String
    Private cOldProfileDate23 As String
    Private cOldProfileDate24 As String
    Private cOldProfileDate25 As String
    Private cOldProfileDate26 As String
    Private cOldProfileDate27 As String
    Private cOldProfileDate28 As String
    Private cOldProfileDate29 As String
    Private cOldProfileDate30 As String
    Private cOldProfileDate31 As String
    Private cOldProfileDate32 As String
    Private cOldProfileDate33 As String
    Private cOldProfileDate34 As String
    Private cOldProfileDate35 As String
    Private cOldProfileDate36 As String
    Private cOldProfileDate37 As String
    Private cOldProfileDate38 As String
    Private cOldProfileDate39 As String
    Private cOldProfileDate40 As String
    Private cPV1Number As Integer
    Private cPV2Number As Integer
    ''' <summary>
    ''' Axis fonts and colors are kept as text, so a font name or color value is stored without
    ''' checking that it exists.
    ''' </summary>
    Private cXAxisFont As String
    Private cYAxisFont As String
    Private cXAxisColor As String
    Private cYAxisColor As String
    Private cWELVIMEXConfig As String
    ''' <summary>
    ''' Tolerance flags come in high and low pairs for sets 1 and 2; the band tolerance flags
    ''' declared later are a separate set of four.
    ''' </summary>
    Private cHighTolCkBx1 As Boolean
    Private cLowTolCkBx1 As Boolean
    Private cHighTolCkBx2 As Boolean
    Private cLowTolCkBx2 As Boolean
    Private cSaveGraphNode As Boolean
    Private cViewProfileNode As Boolean
    Private cEditProfileNode As Boolean
    ''' <summary>
    ''' Four open-loop alarm flags match the four-entry loop sets by suffix.
    ''' </summary>
    Private cOpenLoopAlarmPC1 As Boolean
    Private cOpenLoopAlarmPC2 As Boolean
    Private cOpenLoopAlarmPC3 As Boolean
    Private cOpenLoopAlarmPC4 As Boolean
    Private cPV3Number As Integer
    Private cPV4Number As Integer
    Private cPV3Name As String
    Private cPV4Name As String
    Private cProfileUnits3 As String
    Private cProfileUnits4 As String
    ''' <summary>
    ''' Form geometry is four Integers that all default to 0, so a record that never saved a size
    ''' reads as a zero-size form at the origin.
    ''' </summary>
    Private cAnalogFormH As Integer
    Private cAnalogFormW As Integer
    Private cAnalogFormTop As Integer
    Private cAnalogFormLeft As Integer
    ''' <summary>
    ''' Each analog entry has a left, top and font size triple, and two more triples follow for its
    ''' value and its unit text, giving 216 Integer fields across the 24 two-digit entries. For
    ''' example, entry 32 uses cAInLeftPos32, cAInTopPos32 and cAInFontSize32; an unassigned font
    ''' size is 0.
    ''' </summary>
    Private cAInLeftPos11 As Integer
    Private cAInTopPos11 As Integer
    Private cAInFontSize11 As Integer
    Private cAInLeftPos12 As Integer
    Private cAInTopPos12 As Integer
    Private cAInFontSize12 As Integer
    Private cAInLeftPos13 As Integer
    Private cAInTopPos13 As Integer
    Private cAInFontSize13 As Integer
    Private cAInLeftPos14 As Integer
    Private cAInTopPos14 As Integer
    Private cAInFontSize14 As Integer
    Private cAInLeftPos21 As Integer
    Private cAInTopPos21 As Integer
    Private cAInFontSize21 As Integer
    Private cAInLeftPos22 As Integer
    Private cAInTopPos22 As Integer
    Private cAInFontSize22 As Integer
    Private cAInLeftPos23 As Integer
    Private cAInTopPos23 As Integer
    Private cAInFontSize23 As Integer
    Private cAInLeftPos24 As Integer
    Private cAInTopPos24 As Integer
    Private cAInFontSize24 As Integer
    Private cAInLeftPos31 As Integer
    Private cAInTopPos31 As Integer
    Private cAInFontSize31 As Integer
    Private cAInLeftPos32 As Integer
    Private cAInTopPos32 As Integer
    Private cAInFontSize32 As Integer
    Private cAInLeftPos33 As Integer
    Private cAInTopPos33 As Integer
    Private cAInFontSize33 As Integer
    Private cAInLeftPos34 As Integer
    Private cAInTopPos34 As Integer
    Private cAInFontSize34 As Integer
    Private cAInLeftPos41 As Integer
    Private cAInTopPos41 As Integer
    Private cAInFontSize41 As Integer
    Private cAInLeftPos42 As Integer
    Private cAInTopPos42 As Integer
    Private cAInFontSize42 As Integer
    Private cAInLeftPos43 As Integer
    Private cAInTopPos43 As Integer
    Private cAInFontSize43 As Integer
    Private cAInLeftPos44 As Integer
    Private cAInTopPos44 As Integer
    Private cAInFontSize44 As Integer
    Private cAInLeftPos51 As Integer
    Private cAInTopPos51 As Integer
    Private cAInFontSize51 As Integer
    Private cAInLeftPos52 As Integer
    Private cAInTopPos52 As Integer
    Private cAInFontSize52 As Integer
    Private cAInLeftPos53 As Integer
    Private cAInTopPos53 As Integer
    Private cAInFontSize53 As Integer
    Private cAInLeftPos54 As Integer
    Private cAInTopPos54 As Integer
    Private cAInFontSize54 As Integer
    Private cAInLeftPos61 As Integer
    Private cAInTopPos61 As Integer
    Private cAInFontSize61 As Integer
    Private cAInLeftPos62 As Integer
    Private cAInTopPos62 As Integer
    Private cAInFontSize62 As Integer
    Private cAInLeftPos63 As Integer
    Private cAInTopPos63 As Integer
    Private cAInFontSize63 As Integer
    Private cAInLeftPos64 As Integer
    Private cAInTopPos64 As Integer
    Private cAInFontSize64 As Integer
    ''' <summary>
    ''' Value triples follow the same left, top and font size order and the same 11 to 64 suffixes
    ''' as the label triples above.
    ''' </summary>
    Private cAinValueLeftPos11 As Integer
    Private cAinValueTopPos11 As Integer
    Private cAinValueFontSize11 As Integer
    Private cAinValueLeftPos12 As Integer
    Private cAinValueTopPos12 As Integer
    Private cAinValueFontSize12 As Integer
    Private cAinValueLeftPos13 As Integer
    Private cAinValueTopPos13 As Integer
    Private cAinValueFontSize13 As Integer
    Private cAinValueLeftPos14 As Integer
    Private cAinValueTopPos14 As Integer
    Private cAinValueFontSize14 As Integer
    Private cAinValueLeftPos21 As Integer
    Private cAinValueTopPos21 As Integer
    Private cAinValueFontSize21 As Integer
    Private cAinValueLeftPos22 As Integer
    Private cAinValueTopPos22 As Integer
    Private cAinValueFontSize22 As Integer
    Private cAinValueLeftPos23 As Integer
    Private cAinValueTopPos23 As Integer
    Private cAinValueFontSize23 As Integer
    Private cAinValueLeftPos24 As Integer
    Private cAinValueTopPos24 As Integer
    Private cAinValueFontSize24 As Integer
    Private cAinValueLeftPos31 As Integer
    Private cAinValueTopPos31 As Integer
    Private cAinValueFontSize31 As Integer
    Private cAinValueLeftPos32 As Integer
    Private cAinValueTopPos32 As Integer
    Private cAinValueFontSize32 As Integer
    Private cAinValueLeftPos33 As Integer
    Private cAinValueTopPos33 As Integer
    Private cAinValueFontSize33 As Integer
    Private cAinValueLeftPos34 As Integer
    Private cAinValueTopPos34 As Integer
    Private cAinValueFontSize34 As Integer
    Private cAinValueLeftPos41 As Integer
    Private cAinValueTopPos41 As Integer
    Private cAinValueFontSize41 As Integer
    Private cAinValueLeftPos42 As Integer
    Private cAinValueTopPos42 As Integer
    Private cAinValueFontSize42 As Integer
    Private cAinValueLeftPos43 As Integer
    Private cAinValueTopPos43 As Integer
    Private cAinValueFontSize43 As Integer
    Private cAinValueLeftPos44 As Integer
    Private cAinValueTopPos44 As Integer
    Private cAinValueFontSize44 As Integer
    Private cAinValueLeftPos51 As Integer
    Private cAinValueTopPos51 As Integer
    Private cAinValueFontSize51 As Integer
    Private cAinValueLeftPos52 As Integer
    Private cAinValueTopPos52 As Integer
    Private cAinValueFontSize52 As Integer
    Private cAinValueLeftPos53 As Integer
    Private cAinValueTopPos53 As Integer
    Private cAinValueFontSize53 As Integer
    Private cAinValueLeftPos54 As Integer
    Private cAinValueTopPos54 As Integer
    Private cAinValueFontSize54 As Integer
    Private cAinValueLeftPos61 As Integer
    Private cAinValueTopPos61 As Integer
    Private cAinValueFontSize61 As Integer
    Private cAinValueLeftPos62 As Integer
    Private cAinValueTopPos62 As Integer
    Private cAinValueFontSize62 As Integer
    Private cAinValueLeftPos63 As Integer
    Private cAinValueTopPos63 As Integer
    Private cAinValueFontSize63 As Integer
    Private cAinValueLeftPos64 As Integer
    Private cAinValueTopPos64 As Integer
    Private cAinValueFontSize64 As Integer
    ''' <summary>
    ''' Unit triples complete the three per-entry placements, again with left, top and font size in
    ''' that order.
    ''' </summary>
    Private cAinUnitLeftPos11 As Integer
    Private cAinUnitTopPos11 As Integer
    Private cAinUnitFontSize11 As Integer
    Private cAinUnitLeftPos12 As Integer
    Private cAinUnitTopPos12 As Integer
    Private cAinUnitFontSize12 As Integer
    Private cAinUnitLeftPos13 As Integer
    Private cAinUnitTopPos13 As Integer
    Private cAinUnitFontSize13 As Integer
    Private cAinUnitLeftPos14 As Integer
    Private cAinUnitTopPos14 As Integer
    Private cAinUnitFontSize14 As Integer
    Private cAinUnitLeftPos21 As Integer
    Private cAinUnitTopPos21 As Integer
    Private cAinUnitFontSize21 As Integer
    Private cAinUnitLeftPos22 As Integer
    Private cAinUnitTopPos22 As Integer
    Private cAinUnitFontSize22 As Integer
    Private cAinUnitLeftPos23 As Integer
    Private cAinUnitTopPos23 As Integer
    Private cAinUnitFontSize23 As Integer
    Private cAinUnitLeftPos24 As Integer
    Private cAinUnitTopPos24 As Integer
    Private cAinUnitFontSize24 As Integer
    Private cAinUnitLeftPos31 As Integer
    Private cAinUnitTopPos31 As Integer
    Private cAinUnitFontSize31 As Integer
    Private cAinUnitLeftPos32 As Integer
    Private cAinUnitTopPos32 As Integer
    Private cAinUnitFontSize32 As Integer
    Private cAinUnitLeftPos33 As Integer
    Private cAinUnitTopPos33 As Integer
    Private cAinUnitFontSize33 As Integer
    Private cAinUnitLeftPos34 As Integer
    Private cAinUnitTopPos34 As Integer
    Private cAinUnitFontSize34 As Integer
    Private cAinUnitLeftPos41 As Integer
    Private cAinUnitTopPos41 As Integer
    Private cAinUnitFontSize41 As Integer
    Private cAinUnitLeftPos42 As Integer
    Private cAinUnitTopPos42 As Integer
    Private cAinUnitFontSize42 As Integer
    Private cAinUnitLeftPos43 As Integer
    Private cAinUnitTopPos43 As Integer
    Private cAinUnitFontSize43 As Integer
    Private cAinUnitLeftPos44 As Integer
    Private cAinUnitTopPos44 As Integer
    Private cAinUnitFontSize44 As Integer
    Private cAinUnitLeftPos51 As Integer
    Private cAinUnitTopPos51 As Integer
    Private cAinUnitFontSize51 As Integer
    Private cAinUnitLeftPos52 As Integer
    Private cAinUnitTopPos52 As Integer
    Private cAinUnitFontSize52 As Integer
    Private cAinUnitLeftPos53 As Integer
    Private cAinUnitTopPos53 As Integer
    Private cAinUnitFontSize53 As Integer
    Private cAinUnitLeftPos54 As Integer
    Private cAinUnitTopPos54 As Integer
    Private cAinUnitFontSize54 As Integer
    Private cAinUnitLeftPos61 As Integer
    Private cAinUnitTopPos61 As Integer
    Private cAinUnitFontSize61 As Integer
    Private cAinUnitLeftPos62 As Integer
    Private cAinUnitTopPos62 As Integer
    Private cAinUnitFontSize62 As Integer
    Private cAinUnitLeftPos63 As Integer
    Private cAinUnitTopPos63 As Integer
    Private cAinUnitFontSize63 As Integer
    Private cAinUnitLeftPos64 As Integer
    Private cAinUnitTopPos64 As Integer
    Private cAinUnitFontSize64 As Integer
    ''' <summary>
    ''' One more left, top and font size triple places the WELVIMEX name on its own.
    ''' </summary>
    Private cWELVIMEXNameLeftPos As Integer
    Private cWELVIMEXNameTopPos As Integer
    Private cWELVIMEXNameFontSize As Integer
    ''' <summary>
    ''' Two product IDs and a group profile name are text fields with no link to the forty product
    ''' arrays beyond any shared use elsewhere.
    ''' </summary>
    Private cProductID1 As String
    Private cProductID2 As String
    Private cGroupProfileName As String
    ''' <summary>
    ''' Scale values are Integers defaulting to 0, so any division by them would fail on a record
    ''' where they were never set.
    ''' </summary>
    Private cAnalogScale As Integer
    Private cInputScale As Integer
    ''' <summary>
    ''' Batch columns are numbered from 0 to 4, unlike most sets in the class which start at 1, so
    ''' five columns span suffixes 0 to 4.
    ''' </summary>
    Private cBatchTable As String
    Private cBatchInputTable As String
    Private cBatchCol0 As String
    Private cBatchCol1 As String
    Private cBatchCol2 As String
    Private cBatchCol3 As String
    Private cBatchCol4 As String
    Private cClearFieldsCkBx As Boolean
    ''' <summary>
    ''' The joined profile list is an array that starts as Nothing, while its check box is a
    ''' separate Boolean; the flag can be True while the list is still unassigned.
    ''' </summary>
    Private cJoinedProfiles() As String
    Private cJoinProfileCkBx As Boolean
    Private cAnalogNode As Boolean
    Private cBatchNode As Boolean
    Private cBatchInputNode As Boolean
    Private cBatchMapNode As Boolean
    Private cBatchSetupNode As Boolean
    ''' <summary>
    ''' The copy count is text, so "2" must be converted before use and a non-numeric entry is
    ''' stored unchanged.
    ''' </summary>
    Private cPrintCopies As String
    ''' <summary>
    ''' These left and right auto-scale flags are separate from the chart auto-scale flags near the
    ''' end of the class.
    ''' </summary>
    Private cLAutoScale As Boolean
    Private cRAutoScale As Boolean
    Private cHistNode As Boolean
    ''' <summary>
    ''' Eight alarm names and eight used flags complete the per-alarm data, matching the earlier
    ''' alarm texts and limit groups by suffix.
    ''' </summary>
    Private cAlarmName1 As String
    Private cAlarmName2 As String
    Private cAlarmName3 As String
    Private cAlarmName4 As String
    Private cAlarmName5 As String
    Private cAlarmName6 As String
    Private cAlarmName7 As String
    Private cAlarmName8 As String
    Private cAlarmUsed1 As Boolean
    Private cAlarmUsed2 As Boolean
    Private cAlarmUsed3 As Boolean
    Private cAlarmUsed4 As Boolean
    Private cAlarmUsed5 As Boolean
    Private cAlarmUsed6 As Boolean
    Private cAlarmUsed7 As Boolean
    Private cAlarmUsed8 As Boolean
    ''' <summary>
    ''' Four band tolerance flags, high and low for sets 1 and 2, are distinct from the plain
    ''' tolerance flags declared earlier.
    ''' </summary>
    Private cHighBandTolCkBx1 As Boolean
    Private cLowBandTolCkBx1 As Boolean
    Private cHighBandTolCkBx2 As Boolean
    Private cLowBandTolCkBx2 As Boolean
    ''' <summary>
    ''' Auto-save frequency and time are Integers that default to 0, and the enable flag is a
    ''' separate Boolean, so the numbers stay stored while the flag is False.
    ''' </summary>
    Private cAutoSaveFreq As Integer
    Private cAutoSaveTime As Integer
    Private cAutoSave As Boolean
    ''' <summary>
    ''' The MCT4 configuration and unit selections are Integers defaulting to 0, and the limit
    ''' setting is a Boolean defaulting to False.
    ''' </summary>
    Private cMCT4Config As Integer
    Private cMCT4Limit As Boolean
    Private cMCT4RampUnit As Integer
    Private cMCT4DwellUnit As Integer
    Private cAnalogLoad As Boolean
    ''' <summary>
    ''' Monitor values and labels are text, so the process value, set point and deviation are stored
    ''' as strings and need converting before comparison.
    ''' </summary>
    Private cMonitorPV As String
    Private cMonitorTempSP As String
    Private cMonitorDev As String
    Private cMonitorAudible As Boolean
    Private cMonitorUnits As String
    Private cMonitorLabel1 As String
    Private cMonitorLabel2 As String
    Private cMonitorLabel3 As String
    Private cMonitorLabel4 As String
    ''' <summary>
    ''' The folder is a plain path string; nothing here checks that it exists or ends with a
    ''' separator.
    ''' </summary>
    Private cPDFTimerFolder As String
    ''' <summary>
    ''' The Var form has its own height, width, top and left, all 0 until assigned, separate from
    ''' the analog form geometry.
    ''' </summary>
    Private cVarFormH As Integer
    Private cVarFormW As Integer
    Private cVarFormTop As Integer
    Private cVarFormLeft As Integer
    ''' <summary>
    ''' Each of the sixteen Var entries has a left, top and font size triple, so entry 7 uses
    ''' cVarLeftPos7, cVarTopPos7 and cVarFontSize7.
    ''' </summary>
    Private cVarLeftPos1 As Integer
    Private cVarTopPos1 As Integer
    Private cVarFontSize1 As Integer
    Private cVarLeftPos2 As Integer
    Private cVarTopPos2 As Integer
    Private cVarFontSize2 As Integer
    Private cVarLeftPos3 As Integer
    Private cVarTopPos3 As Integer
    Private cVarFontSize3 As Integer
    Private cVarLeftPos4 As Integer
    Private cVarTopPos4 As Integer
    Private cVarFontSize4 As Integer
    Private cVarLeftPos5 As Integer
    Private cVarTopPos5 As Integer
    Private cVarFontSize5 As Integer
    Private cVarLeftPos6 As Integer
    Private cVarTopPos6 As Integer
    Private cVarFontSize6 As Integer
    Private cVarLeftPos7 As Integer
    Private cVarTopPos7 As Integer
    Private cVarFontSize7 As Integer
    Private cVarLeftPos8 As Integer
    Private cVarTopPos8 As Integer
    Private cVarFontSize8 As Integer
    Private cVarLeftPos9 As Integer
    Private cVarTopPos9 As Integer
    Private cVarFontSize9 As Integer
    Private cVarLeftPos10 As Integer
    Private cVarTopPos10 As Integer
    Private cVarFontSize10 As Integer
    Private cVarLeftPos11 As Integer
    Private cVarTopPos11 As Integer
    Private cVarFontSize11 As Integer
    Private cVarLeftPos12 As Integer
    Private cVarTopPos12 As Integer
    Private cVarFontSize12 As Integer
    Private cVarLeftPos13 As Integer
    Private cVarTopPos13 As Integer
    Private cVarFontSize13 As Integer
    Private cVarLeftPos14 As Integer
    Private cVarTopPos14 As Integer
    Private cVarFontSize14 As Integer
    Private cVarLeftPos15 As Integer
    Private cVarTopPos15 As Integer
    Private cVarFontSize15 As Integer
    Private cVarLeftPos16 As Integer
    Private cVarTopPos16 As Integer
    Private cVarFontSize16 As Integer
    ''' <summary>
    ''' Value triples mirror the Var label triples with the same suffixes 1 to 16 and the same field
    ''' order.
    ''' </summary>
    Private cVarValueLeftPos1 As Integer
    Private cVarValueTopPos1 As Integer
    Private cVarValueFontSize1 As Integer
    Private cVarValueLeftPos2 As Integer
    Private cVarValueTopPos2 As Integer
    Private cVarValueFontSize2 As Integer
    Private cVarValueLeftPos3 As Integer
    Private cVarValueTopPos3 As Integer
    Private cVarValueFontSize3 As Integer
    Private cVarValueLeftPos4 As Integer
    Private cVarValueTopPos4 As Integer
    Private cVarValueFontSize4 As Integer
    Private cVarValueLeftPos5 As Integer
    Private cVarValueTopPos5 As Integer
    Private cVarValueFontSize5 As Integer
    Private cVarValueLeftPos6 As Integer
    Private cVarValueTopPos6 As Integer
    Private cVarValueFontSize6 As Integer
    Private cVarValueLeftPos7 As Integer
    Private cVarValueTopPos7 As Integer
    Private cVarValueFontSize7 As Integer
    Private cVarValueLeftPos8 As Integer
    Private cVarValueTopPos8 As Integer
    Private cVarValueFontSize8 As Integer
    Private cVarValueLeftPos9 As Integer
    Private cVarValueTopPos9 As Integer
    Private cVarValueFontSize9 As Integer
    Private cVarValueLeftPos10 As Integer
    Private cVarValueTopPos10 As Integer
    Private cVarValueFontSize10 As Integer
    Private cVarValueLeftPos11 As Integer
    Private cVarValueTopPos11 As Integer
    Private cVarValueFontSize11 As Integer
    Private cVarValueLeftPos12 As Integer
    Private cVarValueTopPos12 As Integer
    Private cVarValueFontSize12 As Integer
    Private cVarValueLeftPos13 As Integer
    Private cVarValueTopPos13 As Integer
    Private cVarValueFontSize13 As Integer
    Private cVarValueLeftPos14 As Integer
    Private cVarValueTopPos14 As Integer
    Private cVarValueFontSize14 As Integer
    Private cVarValueLeftPos15 As Integer
    Private cVarValueTopPos15 As Integer
    Private cVarValueFontSize15 As Integer
    Private cVarValueLeftPos16 As Integer
    Private cVarValueTopPos16 As Integer
    Private cVarValueFontSize16 As Integer
    ''' <summary>
    ''' Chart font sizes are text, unlike the Integer font sizes in the position triples, so a size
    ''' such as "10" must be converted to a number before it can size a font, and a non-numeric
    ''' entry is stored unchanged.
    ''' </summary>
    Private cChartTitle As String
    Private cChartTitleFontName As String
    Private cChartTitleFontSize As String
    Private cChartTitleColor As String
    Private cChartLeftAxisTitle As String
    Private cChartLeftAxisFontName As String
    Private cChartLeftAxisFontSize As String
    Private cChartLeftAxisColor As String
    Private cChartRightAxisTitle As String
    Private cChartRightAxisFontName As String
    Private cChartRightAxisFontSize As String
    Private cChartRightAxisColor As String
    Private cChartBackgroundColor As String
    Private cChartPlotAreaColor As String
    Private cChartGridLineColor As String
    ''' <summary>
    ''' Line thickness is a Short defaulting to 0 and the grid flag defaults to False, so an
    ''' unassigned record describes zero-width lines and no grid.
    ''' </summary>
    Private cChartLineThickness As Short
    Private cChartShowGrid As Boolean
    ''' <summary>
    ''' X, left and right axis label fonts each have a name, a text size and a color, stored in that
    ''' order.
    ''' </summary>
    Private cChartXAxisLabelFontName As String
    Private cChartXAxisLabelFontSize As String
    Private cChartXAxisLabelColor As String
    Private cChartLeftAxisLabelFontName As String
    Private cChartLeftAxisLabelFontSize As String
    Private cChartLeftAxisLabelColor As String
    Private cChartRightAxisLabelFontName As String
    Private cChartRightAxisLabelFontSize As String
    Private cChartRightAxisLabelColor As String
    ''' <summary>
    ''' Each chart axis, left and right here and the second left and right below, carries an
    ''' auto-scale flag followed by minimum and maximum text. The flag and the bounds are separate,
    ''' so bounds stay stored while auto-scale is True.
    ''' </summary>
    Private cChartLeftAutoScale As Boolean
    Private cChartLeftAxisMin As String
    Private cChartLeftAxisMax As String
    Private cChartRightAutoScale As Boolean
    Private cChartRightAxisMin As String
    Private cChartRightAxisMax As String
    ''' <summary>
    ''' The second left axis repeats the full left-axis shape: title, title font, size, color, label
    ''' font, size, color, auto-scale flag, minimum and maximum.
    ''' </summary>
    Private cChartLeft2AxisTitle As String
    Private cChartLeft2AxisFontName As String
    Private cChartLeft2AxisFontSize As String
    Private cChartLeft2AxisColor As String
    Private cChartLeft2AxisLabelFontName As String
    Private cChartLeft2AxisLabelFontSize As String
    Private cChartLeft2AxisLabelColor As String
    Private cChartLeft2AutoScale As Boolean
    Private cChartLeft2AxisMin As String
    Private cChartLeft2AxisMax As String
    ''' <summary>
    ''' The second right axis repeats the same ten-field shape as the second left axis.
    ''' </summary>
    Private cChartRight2AxisTitle As String
    Private cChartRight2AxisFontName As String
    Private cChartRight2AxisFontSize As String
    Private cChartRight2AxisColor As String
    Private cChartRight2AxisLabelFontName As String
    Private cChartRight2AxisLabelFontSize As String
    Private cChartRight2AxisLabelColor As String
    Private cChartRight2AutoScale As Boolean
    Private cChartRight2AxisMin As String
    Private cChartRight2AxisMax As String
    ''' <summary>
    ''' All axis assignments are held in one String rather than one field per pen, so any structure
    ''' inside it is left to the code that reads and writes it.
    ''' </summary>
    Private cChartAxisAssignments As String

End Class
