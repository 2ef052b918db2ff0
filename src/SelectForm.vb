Imports System.Drawing.Printing
Imports System.Net.Http
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Rebar
''' <summary>
''' Maps the name of a controller's screen to one numbered controller slot, from 1 to 50, and hands
''' the caller that slot's objects. Used takes every digit out of the name and reads them as one
''' number. A large Select Case then points the caller's ByRef variables at that slot's objects and
''' retitles several of the chosen windows along the way. After the slot is chosen, the selected
''' SetupInfo's ComPortNumber can replace the connection with the port object of another number. The
''' class keeps no state of its own: everything it hands out lives in MainStartup's numbered members
''' or the I-prefixed numbered names, so every caller shares those same instances.
''' </summary>
Public Class SelectForm
    ''' <summary>
    ''' Every result comes back through ByRef. Assigning a parameter repoints the caller's own
    ''' variable, and setting Text or Name on that parameter changes the shared object the variable
    ''' now refers to. An argument that the chosen case never assigns keeps exactly what the caller
    ''' passed in, so a caller cannot assume that every parameter is filled for every number.
    ''' FormText is passed ByRef but only read. The method returns nothing else, so the call alone
    ''' does not tell the caller whether a slot was matched.
    ''' </summary>
    Public Shared Sub Used(ByRef FormText As String, ByRef ControlMain As Main1, ByRef ComPort As AxMBAXPLib.AxMbaxp, ByRef SetupInfoTemp As SetupInfo, ByRef Control As Control1, ByRef Alarm1 As Alarm1, ByRef Alarm2 As Alarm2, ByRef FileName As String, ByRef Tune As Tune, ByRef DataLogSetup As DataLogSetup, ByRef Limit As Limit, ByRef ViewData As ViewData, ByRef SetupEdit As SetupEdit, ByRef F4SetupEdit As F4SetupEdit, ByRef SoftAlarms As SoftAlarms, ByRef ProfileEditor As ProfileEditor, ByRef SetupGraph As SetupGraph, ByRef PMSetupEdit As PMSetupEdit, ByRef DataLogSettingsTemp As DataLogSettings, ByRef Variables As Variables, ByRef Analog As Analog, ByRef Database As Database, ByRef ReportSettingsTemp As ReportMgr, ByRef Tolerance As Tolerance, ByRef PidSets As PidSets)

        ' Everything below runs inside this Try, and the Catch at the end has no statements, so
        ' any exception returns straight to the caller without being raised again. Assignments
        ' made before the failing statement stay in the caller's variables. A failure partway
        ' through a case therefore leaves some outputs pointing at the new slot and the rest as
        ' they were passed in.
        Try

            ' Visual Basic string comparison treats a Nothing FormText as equal to "", so a null
            ' text is skipped here as well. Only the exact text "0" is excluded: "00" or "Form 0"
            ' still pass and produce a counter of 0, which no case below matches. Because this
            ' check encloses the port override too, a skipped text leaves every output, ComPort
            ' included, as the caller passed it.
            If Not FormText = "" And Not FormText = "0" Then

                ' Stays 0 only when the text has no digit. In that case the If below is false and
                ' Counter is never read, so the starting value matters only if that check is
                ' changed.
                Dim Counter As Integer = 0

                ' A single digit anywhere in the text is enough to go on; without one, both the
                ' slot selection and the port override are skipped. The .NET \d class also matches
                ' decimal digits from other scripts, which the Integer.Parse call below does not
                ' accept, so such a text ends in the Catch.
                If System.Text.RegularExpressions.Regex.IsMatch(FormText, "\d") = True Then
                    ' Every digit is kept, in the order it appears, and the result is read as one
                    ' number wherever the digits sit in the text. For example, "Controller 12"
                    ' gives "12" and Counter 12, but "Unit 2 Zone 3" gives "23" and "WELVIMEX 7" gives
                    ' "47". Leading zeros disappear in the parse, so "Controller 07" gives 7. A
                    ' run of digits longer than an Integer can hold, such as eleven nines, makes
                    ' Integer.Parse throw an OverflowException, which ends in the Catch.
                    Counter = Integer.Parse(System.Text.RegularExpressions.Regex.Replace(FormText, "[^\d]", ""))

                    ' Each Case from 1 to 50 repoints the ByRef arguments at that slot's objects.
                    ' There is no Case Else, so 0 or any number above 50 assigns nothing here and
                    ' leaves all outputs as passed. The cases do not all set the same parameters;
                    ' from slot 18 upward some outputs are dropped, as noted at the cases where
                    ' the set shrinks.
                    Select Case Counter

                        ' Slot 1 sets the full set of outputs, and the later cases repeat the same
                        ' pattern with their own number. The shared startup objects come first
                        ' (settings, connection, main control), then the slot's windows, the
                        ' titles of the alarm, limit, database and tolerance windows, and the
                        ' settings file name.
                        Case 1

                            ' The SetupInfo chosen here is the object the port override reads
                            ' after the Select. Its ComPortNumber therefore decides whether the
                            ' connection assigned on the next line is kept.
                            SetupInfoTemp = MainStartup.SetupInfo1
                            ' This is the default connection for slot 1. It is kept only when
                            ' SetupInfo1's ComPortNumber is 0 or less, or above 50; any number
                            ' from 1 to 50 replaces it after the Select.
                            ComPort = MainStartup.AxMbaxp1
                            ControlMain = MainStartup.ControlMain1
                            ' The full name System.Windows.Forms.Control is needed because the
                            ' parameter named Control would otherwise be found first. ControlMain
                            ' now refers to MainStartup.ControlMain1, so this sets the Name of
                            ' that shared object. Each later call for slot 1 writes the same
                            ' string again, so repeated calls leave the name unchanged.
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain1"
                            Control = IControl1
                            Alarm1 = IAlarm1_1
                            ' Setting Text changes the caption of the object Alarm1 now refers to.
                            ' The title therefore stays for every other holder of that object, not
                            ' just this caller. This line must follow the assignment above it;
                            ' placed earlier, it would retitle whatever alarm window the caller
                            ' passed in.
                            Alarm1.Text = "Alarm 1"
                            Alarm2 = IAlarm2_1
                            ' Both alarm windows of a slot get the same caption: "Alarm " followed
                            ' by the slot number. Every case below does the same.
                            Alarm2.Text = "Alarm 1"
                            SetupGraph = ISetupGraph1
                            ' The settings file name is built from "SettingsWELVIMEX", the slot number
                            ' and ".XML", with no zero padding. Slot 1 gives SettingsWELVIMEX1.XML and
                            ' slot 10 gives SettingsWELVIMEX10.XML. Only the name is handed back;
                            ' nothing in this method opens or checks the file.
                            FileName = "SettingsWELVIMEX1.XML"
                            Tune = Itune1
                            DataLogSetup = IDataLogSetup1
                            Limit = ILimit1
                            ' Limit windows are titled "Limit " followed by the slot number. Like
                            ' the alarm captions, this must come after Limit is repointed so that
                            ' it reaches slot 1's window.
                            Limit.Text = "Limit 1"
                            ViewData = IViewData1
                            SetupEdit = ISetupEdit1
                            F4SetupEdit = IF4SetupEdit1
                            SoftAlarms = ISoftAlarms1
                            ProfileEditor = IProfileEditor1
                            PMSetupEdit = IPMSetupEdit1
                            ' The data-log settings and, two lines down, the report settings come
                            ' from MainStartup's numbered members, like SetupInfo, ComPort and
                            ' ControlMain. The windows come from the I-prefixed names. Both kinds
                            ' of source are indexed only by the slot number, never by the port.
                            DataLogSettingsTemp = MainStartup.DataLogSettings1
                            Variables = IVariables1
                            PidSets = IPidSets1
                            Analog = IAnalog1
                            ReportSettingsTemp = MainStartup.ReportSettings1
                            Database = IDatabase1
                            ' Database windows get the longer caption "Database Setup " followed
                            ' by the number. This title is written in slots 1 to 30 only.
                            Database.Text = "Database Setup 1"
                            Tolerance = ITolerance1
                            ' Tolerance windows are chosen and titled only in slots 1 to 20. From
                            ' 21 upward the Tolerance argument comes back unchanged.
                            Tolerance.Text = "Tolerance 1"

                        ' Slot 2 sets the same outputs as slot 1, each taken from the members
                        ' numbered 2. The order of assignments differs slightly from case to case,
                        ' which has no effect because no assignment reads another. The exception
                        ' is the Text and Name lines, each of which must follow the assignment of
                        ' the reference it changes.
                        Case 2
                            SetupInfoTemp = MainStartup.SetupInfo2
                            ComPort = MainStartup.AxMbaxp2
                            ControlMain = MainStartup.ControlMain2
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain2"
                            Control = IControl2
                            Alarm1 = IAlarm1_2
                            Alarm1.Text = "Alarm 2"
                            Alarm2 = IAlarm2_2
                            Alarm2.Text = "Alarm 2"
                            SetupGraph = ISetupGraph2
                            SetupInfoTemp = MainStartup.SetupInfo2
                            FileName = "SettingsWELVIMEX2.XML"
                            Tune = Itune2
                            DataLogSetup = IDataLogSetup2
                            Limit = ILimit2
                            Limit.Text = "Limit 2"
                            ViewData = IViewData2
                            SetupEdit = ISetupEdit2
                            F4SetupEdit = IF4SetupEdit2
                            SoftAlarms = ISoftAlarms2
                            ProfileEditor = IProfileEditor2
                            PMSetupEdit = IPMSetupEdit2
                            DataLogSettingsTemp = MainStartup.DataLogSettings2
                            Variables = IVariables2
                            PidSets = IPidSets2
                            Analog = IAnalog2
                            ReportSettingsTemp = MainStartup.ReportSettings2
                            Database = IDatabase2
                            Database.Text = "Database Setup 2"
                            Tolerance = ITolerance2
                            Tolerance.Text = "Tolerance 2"

                        ' A text such as "Controller 3" reaches here. So does "Zone 0 Unit 3",
                        ' because the joined digits "03" parse to 3.
                        Case 3
                            SetupInfoTemp = MainStartup.SetupInfo3
                            ComPort = MainStartup.AxMbaxp3
                            ControlMain = MainStartup.ControlMain3
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain3"
                            Control = IControl3
                            Alarm1 = IAlarm1_3
                            Alarm1.Text = "Alarm 3"
                            Alarm2 = IAlarm2_3
                            Alarm2.Text = "Alarm 3"
                            SetupGraph = ISetupGraph3
                            SetupInfoTemp = MainStartup.SetupInfo3
                            Tune = Itune3
                            FileName = "SettingsWELVIMEX3.XML"
                            DataLogSetup = IDataLogSetup3
                            Limit = ILimit3
                            Limit.Text = "Limit 3"
                            ViewData = IViewData3
                            SetupEdit = ISetupEdit3
                            F4SetupEdit = IF4SetupEdit3
                            SoftAlarms = ISoftAlarms3
                            ProfileEditor = IProfileEditor3
                            PMSetupEdit = IPMSetupEdit3
                            DataLogSettingsTemp = MainStartup.DataLogSettings3
                            Variables = IVariables3
                            PidSets = IPidSets3
                            Analog = IAnalog3
                            ReportSettingsTemp = MainStartup.ReportSettings3
                            Database = IDatabase3
                            Database.Text = "Database Setup 3"
                            Tolerance = ITolerance3
                            Tolerance.Text = "Tolerance 3"

                        ' Slot 4 picks AxMbaxp4 here. If SetupInfo4 has a ComPortNumber of 1, the
                        ' override after the Select swaps in AxMbaxp1, and slots 1 and 4 then
                        ' share one connection object.
                        Case 4
                            SetupInfoTemp = MainStartup.SetupInfo4
                            ComPort = MainStartup.AxMbaxp4
                            ControlMain = MainStartup.ControlMain4
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain4"
                            Control = IControl4
                            Alarm1 = IAlarm1_4
                            Alarm1.Text = "Alarm 4"
                            Alarm2 = IAlarm2_4
                            Alarm2.Text = "Alarm 4"
                            SetupGraph = ISetupGraph4
                            SetupInfoTemp = MainStartup.SetupInfo4
                            Tune = Itune4
                            FileName = "SettingsWELVIMEX4.XML"
                            DataLogSetup = IDataLogSetup4
                            Limit = ILimit4
                            Limit.Text = "Limit 4"
                            ViewData = IViewData4
                            SetupEdit = ISetupEdit4
                            F4SetupEdit = IF4SetupEdit4
                            SoftAlarms = ISoftAlarms4
                            ProfileEditor = IProfileEditor4
                            PMSetupEdit = IPMSetupEdit4
                            DataLogSettingsTemp = MainStartup.DataLogSettings4
                            Variables = IVariables4
                            PidSets = IPidSets4
                            Analog = IAnalog4
                            ReportSettingsTemp = MainStartup.ReportSettings4
                            Database = IDatabase4
                            Database.Text = "Database Setup 4"
                            Tolerance = ITolerance4
                            Tolerance.Text = "Tolerance 4"

                        ' Leading zeros are lost in the parse, so "Controller 05" and "Controller
                        ' 5" both land here and both get SettingsWELVIMEX5.XML.
                        Case 5
                            SetupInfoTemp = MainStartup.SetupInfo5
                            ComPort = MainStartup.AxMbaxp5
                            ControlMain = MainStartup.ControlMain5
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain5"
                            Control = IControl5
                            Alarm1 = IAlarm1_5
                            Alarm1.Text = "Alarm 5"
                            Alarm2 = IAlarm2_5
                            Alarm2.Text = "Alarm 5"
                            SetupGraph = ISetupGraph5
                            SetupInfoTemp = MainStartup.SetupInfo5
                            Tune = Itune5
                            FileName = "SettingsWELVIMEX5.XML"
                            DataLogSetup = IDataLogSetup5
                            Limit = ILimit5
                            Limit.Text = "Limit 5"
                            ViewData = IViewData5
                            SetupEdit = ISetupEdit5
                            F4SetupEdit = IF4SetupEdit5
                            SoftAlarms = ISoftAlarms5
                            ProfileEditor = IProfileEditor5
                            PMSetupEdit = IPMSetupEdit5
                            DataLogSettingsTemp = MainStartup.DataLogSettings5
                            Variables = IVariables5
                            PidSets = IPidSets5
                            Analog = IAnalog5
                            ReportSettingsTemp = MainStartup.ReportSettings5
                            Database = IDatabase5
                            Database.Text = "Database Setup 5"
                            Tolerance = ITolerance5
                            Tolerance.Text = "Tolerance 5"

                        ' Each call for slot 6 writes the same titles and the same name again.
                        ' Calling Used repeatedly for one slot therefore leaves the shared objects
                        ' exactly as the first call did.
                        Case 6
                            SetupInfoTemp = MainStartup.SetupInfo6
                            ComPort = MainStartup.AxMbaxp6
                            ControlMain = MainStartup.ControlMain6
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain6"
                            Control = IControl6
                            Alarm1 = IAlarm1_6
                            Alarm1.Text = "Alarm 6"
                            Alarm2 = IAlarm2_6
                            Alarm2.Text = "Alarm 6"
                            SetupGraph = ISetupGraph6
                            SetupInfoTemp = MainStartup.SetupInfo6
                            Tune = Itune6
                            FileName = "SettingsWELVIMEX6.XML"
                            DataLogSetup = IDataLogSetup6
                            Limit = ILimit6
                            Limit.Text = "Limit 6"
                            ViewData = IViewData6
                            SetupEdit = ISetupEdit6
                            F4SetupEdit = IF4SetupEdit6
                            SoftAlarms = ISoftAlarms6
                            ProfileEditor = IProfileEditor6
                            PMSetupEdit = IPMSetupEdit6
                            DataLogSettingsTemp = MainStartup.DataLogSettings6
                            Variables = IVariables6
                            PidSets = IPidSets6
                            Analog = IAnalog6
                            ReportSettingsTemp = MainStartup.ReportSettings6
                            Database = IDatabase6
                            Database.Text = "Database Setup 6"
                            Tolerance = ITolerance6
                            Tolerance.Text = "Tolerance 6"

                        ' If Alarm1_7, Limit7, Database7 or Tolerance7 holds Nothing, setting its
                        ' Text throws. The Catch then ends the call, and any outputs after that
                        ' line keep their passed-in values.
                        Case 7
                            SetupInfoTemp = MainStartup.SetupInfo7
                            ComPort = MainStartup.AxMbaxp7
                            ControlMain = MainStartup.ControlMain7
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain7"
                            Control = IControl7
                            Alarm1 = IAlarm1_7
                            Alarm1.Text = "Alarm 7"
                            Alarm2 = IAlarm2_7
                            Alarm2.Text = "Alarm 7"
                            SetupGraph = ISetupGraph7
                            SetupInfoTemp = MainStartup.SetupInfo7
                            Tune = Itune7
                            FileName = "SettingsWELVIMEX7.XML"
                            DataLogSetup = IDataLogSetup7
                            Limit = ILimit7
                            Limit.Text = "Limit 7"
                            ViewData = IViewData7
                            SetupEdit = ISetupEdit7
                            F4SetupEdit = IF4SetupEdit7
                            SoftAlarms = ISoftAlarms7
                            ProfileEditor = IProfileEditor7
                            PMSetupEdit = IPMSetupEdit7
                            DataLogSettingsTemp = MainStartup.DataLogSettings7
                            Variables = IVariables7
                            PidSets = IPidSets7
                            Analog = IAnalog7
                            ReportSettingsTemp = MainStartup.ReportSettings7
                            Database = IDatabase7
                            Database.Text = "Database Setup 7"
                            Tolerance = ITolerance7
                            Tolerance.Text = "Tolerance 7"

                        ' For slot 8 the captions become "Alarm 8" on both alarm windows, "Limit
                        ' 8", "Database Setup 8" and "Tolerance 8", and the main control gets the
                        ' Name "ControlMain8".
                        Case 8
                            SetupInfoTemp = MainStartup.SetupInfo8
                            ComPort = MainStartup.AxMbaxp8
                            ControlMain = MainStartup.ControlMain8
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain8"
                            Control = IControl8
                            Alarm1 = IAlarm1_8
                            Alarm1.Text = "Alarm 8"
                            Alarm2 = IAlarm2_8
                            Alarm2.Text = "Alarm 8"
                            SetupGraph = ISetupGraph8
                            SetupInfoTemp = MainStartup.SetupInfo8
                            Tune = Itune8
                            FileName = "SettingsWELVIMEX8.XML"
                            DataLogSetup = IDataLogSetup8
                            Limit = ILimit8
                            Limit.Text = "Limit 8"
                            ViewData = IViewData8
                            SetupEdit = ISetupEdit8
                            F4SetupEdit = IF4SetupEdit8
                            SoftAlarms = ISoftAlarms8
                            ProfileEditor = IProfileEditor8
                            PMSetupEdit = IPMSetupEdit8
                            DataLogSettingsTemp = MainStartup.DataLogSettings8
                            Variables = IVariables8
                            PidSets = IPidSets8
                            Analog = IAnalog8
                            ReportSettingsTemp = MainStartup.ReportSettings8
                            Database = IDatabase8
                            Database.Text = "Database Setup 8"
                            Tolerance = ITolerance8
                            Tolerance.Text = "Tolerance 8"

                        ' If SetupInfo9's ComPortNumber is 9, the override puts back AxMbaxp9, the
                        ' same object chosen here. The result is then the same as if no override
                        ' had run.
                        Case 9
                            SetupInfoTemp = MainStartup.SetupInfo9
                            ComPort = MainStartup.AxMbaxp9
                            ControlMain = MainStartup.ControlMain9
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain9"
                            Control = IControl9
                            Alarm1 = IAlarm1_9
                            Alarm1.Text = "Alarm 9"
                            Alarm2 = IAlarm2_9
                            Alarm2.Text = "Alarm 9"
                            SetupGraph = ISetupGraph9
                            SetupInfoTemp = MainStartup.SetupInfo9
                            Tune = Itune9
                            FileName = "SettingsWELVIMEX9.XML"
                            DataLogSetup = IDataLogSetup9
                            Limit = ILimit9
                            Limit.Text = "Limit 9"
                            ViewData = IViewData9
                            SetupEdit = ISetupEdit9
                            F4SetupEdit = IF4SetupEdit9
                            SoftAlarms = ISoftAlarms9
                            ProfileEditor = IProfileEditor9
                            PMSetupEdit = IPMSetupEdit9
                            DataLogSettingsTemp = MainStartup.DataLogSettings9
                            Variables = IVariables9
                            PidSets = IPidSets9
                            Analog = IAnalog9
                            ReportSettingsTemp = MainStartup.ReportSettings9
                            Database = IDatabase9
                            Database.Text = "Database Setup 9"
                            Tolerance = ITolerance9
                            Tolerance.Text = "Tolerance 9"

                        ' Slot 10 is the first two-digit slot. Its file name is SettingsWELVIMEX10.XML,
                        ' and the titles use the number as it is, for example "Limit 10".
                        Case 10
                            SetupInfoTemp = MainStartup.SetupInfo10
                            ComPort = MainStartup.AxMbaxp10
                            ControlMain = MainStartup.ControlMain10
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain10"
                            Control = IControl10
                            Alarm1 = IAlarm1_10
                            Alarm1.Text = "Alarm 10"
                            Alarm2 = IAlarm2_10
                            Alarm2.Text = "Alarm 10"
                            SetupGraph = ISetupGraph10
                            SetupInfoTemp = MainStartup.SetupInfo10
                            Tune = Itune10
                            FileName = "SettingsWELVIMEX10.XML"
                            DataLogSetup = IDataLogSetup10
                            Limit = ILimit10
                            Limit.Text = "Limit 10"
                            ViewData = IViewData10
                            SetupEdit = ISetupEdit10
                            F4SetupEdit = IF4SetupEdit10
                            SoftAlarms = ISoftAlarms10
                            ProfileEditor = IProfileEditor10
                            PMSetupEdit = IPMSetupEdit10
                            DataLogSettingsTemp = MainStartup.DataLogSettings10
                            Variables = IVariables10
                            PidSets = IPidSets10
                            Analog = IAnalog10
                            ReportSettingsTemp = MainStartup.ReportSettings10
                            Database = IDatabase10
                            Database.Text = "Database Setup 10"
                            Tolerance = ITolerance10
                            Tolerance.Text = "Tolerance 10"

                        ' Slots 11 to 17 still hand back the report settings, PID sets, analog,
                        ' database and tolerance objects, with the same titles as the lower slots.
                        Case 11
                            SetupInfoTemp = MainStartup.SetupInfo11
                            ComPort = MainStartup.AxMbaxp11
                            ControlMain = MainStartup.ControlMain11
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain11"
                            Control = IControl11
                            Alarm1 = IAlarm1_11
                            Alarm1.Text = "Alarm 11"
                            Alarm2 = IAlarm2_11
                            Alarm2.Text = "Alarm 11"
                            SetupGraph = ISetupGraph11
                            Tune = Itune11
                            FileName = "SettingsWELVIMEX11.XML"
                            DataLogSetup = IDataLogSetup11
                            Limit = ILimit11
                            Limit.Text = "Limit 11"
                            ViewData = IViewData11
                            SetupEdit = ISetupEdit11
                            F4SetupEdit = IF4SetupEdit11
                            SoftAlarms = ISoftAlarms11
                            ProfileEditor = IProfileEditor11
                            PMSetupEdit = IPMSetupEdit11
                            DataLogSettingsTemp = MainStartup.DataLogSettings11
                            Variables = IVariables11
                            PidSets = IPidSets11
                            Analog = IAnalog11
                            ReportSettingsTemp = MainStartup.ReportSettings11
                            Database = IDatabase11
                            Database.Text = "Database Setup 11"
                            Tolerance = ITolerance11
                            Tolerance.Text = "Tolerance 11"

                        ' "Unit 1 Bay 2" also lands here, because its digits join to "12".
                        Case 12
                            SetupInfoTemp = MainStartup.SetupInfo12
                            ComPort = MainStartup.AxMbaxp12
                            ControlMain = MainStartup.ControlMain12
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain12"
                            Control = IControl12
                            Alarm1 = IAlarm1_12
                            Alarm1.Text = "Alarm 12"
                            Alarm2 = IAlarm2_12
                            Alarm2.Text = "Alarm 12"
                            SetupGraph = ISetupGraph12
                            Tune = Itune12
                            FileName = "SettingsWELVIMEX12.XML"
                            DataLogSetup = IDataLogSetup12
                            Limit = ILimit12
                            Limit.Text = "Limit 12"
                            ViewData = IViewData12
                            SetupEdit = ISetupEdit12
                            F4SetupEdit = IF4SetupEdit12
                            SoftAlarms = ISoftAlarms12
                            ProfileEditor = IProfileEditor12
                            PMSetupEdit = IPMSetupEdit12
                            DataLogSettingsTemp = MainStartup.DataLogSettings12
                            Variables = IVariables12
                            PidSets = IPidSets12
                            Analog = IAnalog12
                            ReportSettingsTemp = MainStartup.ReportSettings12
                            Database = IDatabase12
                            Database.Text = "Database Setup 12"
                            Tolerance = ITolerance12
                            Tolerance.Text = "Tolerance 12"

                        ' All of slot 13's outputs come from members numbered 13. The port
                        ' override after the Select is the only step that can bring in an object
                        ' with another number.
                        Case 13
                            SetupInfoTemp = MainStartup.SetupInfo13
                            ComPort = MainStartup.AxMbaxp13
                            ControlMain = MainStartup.ControlMain13
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain13"
                            Control = IControl13
                            Alarm1 = IAlarm1_13
                            Alarm1.Text = "Alarm 13"
                            Alarm2 = IAlarm2_13
                            Alarm2.Text = "Alarm 13"
                            SetupGraph = ISetupGraph13
                            Tune = Itune13
                            FileName = "SettingsWELVIMEX13.XML"
                            DataLogSetup = IDataLogSetup13
                            Limit = ILimit13
                            Limit.Text = "Limit 13"
                            ViewData = IViewData13
                            SetupEdit = ISetupEdit13
                            F4SetupEdit = IF4SetupEdit13
                            SoftAlarms = ISoftAlarms13
                            ProfileEditor = IProfileEditor13
                            PMSetupEdit = IPMSetupEdit13
                            DataLogSettingsTemp = MainStartup.DataLogSettings13
                            Variables = IVariables13
                            PidSets = IPidSets13
                            Analog = IAnalog13
                            ReportSettingsTemp = MainStartup.ReportSettings13
                            Database = IDatabase13
                            Database.Text = "Database Setup 13"
                            Tolerance = ITolerance13
                            Tolerance.Text = "Tolerance 13"

                        ' The position of the digits matters: "Cell 1 Rack 4" gives 14 and lands
                        ' here, while "Rack 4 Cell 1" gives 41 and selects slot 41.
                        Case 14
                            SetupInfoTemp = MainStartup.SetupInfo14
                            ComPort = MainStartup.AxMbaxp14
                            ControlMain = MainStartup.ControlMain14
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain14"
                            Control = IControl14
                            Alarm1 = IAlarm1_14
                            Alarm1.Text = "Alarm 14"
                            Alarm2 = IAlarm2_14
                            Alarm2.Text = "Alarm 14"
                            SetupGraph = ISetupGraph14
                            Tune = Itune14
                            FileName = "SettingsWELVIMEX14.XML"
                            DataLogSetup = IDataLogSetup14
                            Limit = ILimit14
                            Limit.Text = "Limit 14"
                            ViewData = IViewData14
                            SetupEdit = ISetupEdit14
                            F4SetupEdit = IF4SetupEdit14
                            SoftAlarms = ISoftAlarms14
                            ProfileEditor = IProfileEditor14
                            PMSetupEdit = IPMSetupEdit14
                            DataLogSettingsTemp = MainStartup.DataLogSettings14
                            Variables = IVariables14
                            PidSets = IPidSets14
                            Analog = IAnalog14
                            ReportSettingsTemp = MainStartup.ReportSettings14
                            Database = IDatabase14
                            Database.Text = "Database Setup 14"
                            Tolerance = ITolerance14
                            Tolerance.Text = "Tolerance 14"

                        ' Slot 15 still picks the report settings, PID sets, analog, database and
                        ' tolerance objects, and titles its limit, database and tolerance windows
                        ' with 15.
                        Case 15
                            SetupInfoTemp = MainStartup.SetupInfo15
                            ComPort = MainStartup.AxMbaxp15
                            ControlMain = MainStartup.ControlMain15
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain15"
                            Control = IControl15
                            Alarm1 = IAlarm1_15
                            Alarm1.Text = "Alarm 15"
                            Alarm2 = IAlarm2_15
                            Alarm2.Text = "Alarm 15"
                            SetupGraph = ISetupGraph15
                            Tune = Itune15
                            FileName = "SettingsWELVIMEX15.XML"
                            DataLogSetup = IDataLogSetup15
                            Limit = ILimit15
                            Limit.Text = "Limit 15"
                            ViewData = IViewData15
                            SetupEdit = ISetupEdit15
                            F4SetupEdit = IF4SetupEdit15
                            SoftAlarms = ISoftAlarms15
                            ProfileEditor = IProfileEditor15
                            PMSetupEdit = IPMSetupEdit15
                            DataLogSettingsTemp = MainStartup.DataLogSettings15
                            Variables = IVariables15
                            PidSets = IPidSets15
                            Analog = IAnalog15
                            ReportSettingsTemp = MainStartup.ReportSettings15
                            Database = IDatabase15
                            Database.Text = "Database Setup 15"
                            Tolerance = ITolerance15
                            Tolerance.Text = "Tolerance 15"

                        ' Slots 16 and 17 are the last slots that assign ReportSettingsTemp.
                        Case 16
                            SetupInfoTemp = MainStartup.SetupInfo16
                            ComPort = MainStartup.AxMbaxp16
                            ControlMain = MainStartup.ControlMain16
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain16"
                            Control = IControl16
                            Alarm1 = IAlarm1_16
                            Alarm1.Text = "Alarm 16"
                            Alarm2 = IAlarm2_16
                            Alarm2.Text = "Alarm 16"
                            SetupGraph = ISetupGraph16
                            Tune = Itune16
                            FileName = "SettingsWELVIMEX16.XML"
                            DataLogSetup = IDataLogSetup16
                            Limit = ILimit16
                            Limit.Text = "Limit 16"
                            ViewData = IViewData16
                            SetupEdit = ISetupEdit16
                            F4SetupEdit = IF4SetupEdit16
                            SoftAlarms = ISoftAlarms16
                            ProfileEditor = IProfileEditor16
                            PMSetupEdit = IPMSetupEdit16
                            DataLogSettingsTemp = MainStartup.DataLogSettings16
                            Variables = IVariables16
                            PidSets = IPidSets16
                            Analog = IAnalog16
                            ReportSettingsTemp = MainStartup.ReportSettings16
                            Database = IDatabase16
                            Database.Text = "Database Setup 16"
                            Tolerance = ITolerance16
                            Tolerance.Text = "Tolerance 16"

                        ' Slot 17 is the last slot that assigns ReportSettingsTemp. A caller that
                        ' reuses one ReportMgr variable and moves from slot 17 to slot 18 still
                        ' holds ReportSettings17 afterwards.
                        Case 17
                            SetupInfoTemp = MainStartup.SetupInfo17
                            ComPort = MainStartup.AxMbaxp17
                            ControlMain = MainStartup.ControlMain17
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain17"
                            Control = IControl17
                            Alarm1 = IAlarm1_17
                            Alarm1.Text = "Alarm 17"
                            Alarm2 = IAlarm2_17
                            Alarm2.Text = "Alarm 17"
                            SetupGraph = ISetupGraph17
                            Tune = Itune17
                            FileName = "SettingsWELVIMEX17.XML"
                            DataLogSetup = IDataLogSetup17
                            Limit = ILimit17
                            Limit.Text = "Limit 17"
                            ViewData = IViewData17
                            SetupEdit = ISetupEdit17
                            F4SetupEdit = IF4SetupEdit17
                            SoftAlarms = ISoftAlarms17
                            ProfileEditor = IProfileEditor17
                            PMSetupEdit = IPMSetupEdit17
                            DataLogSettingsTemp = MainStartup.DataLogSettings17
                            Variables = IVariables17
                            PidSets = IPidSets17
                            Analog = IAnalog17
                            ReportSettingsTemp = MainStartup.ReportSettings17
                            Database = IDatabase17
                            Database.Text = "Database Setup 17"
                            Tolerance = ITolerance17
                            Tolerance.Text = "Tolerance 17"

                        ' From slot 18 upward ReportSettingsTemp is never assigned. The caller's
                        ' ReportMgr variable keeps whatever it held before the call, possibly
                        ' another slot's object from an earlier call.
                        Case 18
                            SetupInfoTemp = MainStartup.SetupInfo18
                            ComPort = MainStartup.AxMbaxp18
                            ControlMain = MainStartup.ControlMain18
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain18"
                            Control = IControl18
                            Alarm1 = IAlarm1_18
                            Alarm1.Text = "Alarm 18"
                            Alarm2 = IAlarm2_18
                            Alarm2.Text = "Alarm 18"
                            SetupGraph = ISetupGraph18
                            Tune = Itune18
                            FileName = "SettingsWELVIMEX18.XML"
                            DataLogSetup = IDataLogSetup18
                            Limit = ILimit18
                            Limit.Text = "Limit 18"
                            ViewData = IViewData18
                            SetupEdit = ISetupEdit18
                            F4SetupEdit = IF4SetupEdit18
                            SoftAlarms = ISoftAlarms18
                            ProfileEditor = IProfileEditor18
                            PMSetupEdit = IPMSetupEdit18
                            DataLogSettingsTemp = MainStartup.DataLogSettings18
                            Variables = IVariables18
                            PidSets = IPidSets18
                            Analog = IAnalog18
                            Database = IDatabase18
                            Database.Text = "Database Setup 18"
                            Tolerance = ITolerance18
                            Tolerance.Text = "Tolerance 18"

                        ' Slot 19 still assigns and titles PidSets19, Analog19, Database19 and
                        ' Tolerance19; only the report settings are left as passed.
                        Case 19
                            SetupInfoTemp = MainStartup.SetupInfo19
                            ComPort = MainStartup.AxMbaxp19
                            ControlMain = MainStartup.ControlMain19
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain19"
                            Control = IControl19
                            Alarm1 = IAlarm1_19
                            Alarm1.Text = "Alarm 19"
                            Alarm2 = IAlarm2_19
                            Alarm2.Text = "Alarm 19"
                            SetupGraph = ISetupGraph19
                            Tune = Itune19
                            FileName = "SettingsWELVIMEX19.XML"
                            DataLogSetup = IDataLogSetup19
                            Limit = ILimit19
                            Limit.Text = "Limit 19"
                            ViewData = IViewData19
                            SetupEdit = ISetupEdit19
                            F4SetupEdit = IF4SetupEdit19
                            SoftAlarms = ISoftAlarms19
                            ProfileEditor = IProfileEditor19
                            PMSetupEdit = IPMSetupEdit19
                            DataLogSettingsTemp = MainStartup.DataLogSettings19
                            Variables = IVariables19
                            PidSets = IPidSets19
                            Analog = IAnalog19
                            Database = IDatabase19
                            Database.Text = "Database Setup 19"
                            Tolerance = ITolerance19
                            Tolerance.Text = "Tolerance 19"

                        ' Slot 20 is the last slot that chooses PID sets and chooses and titles a
                        ' Tolerance window.
                        Case 20
                            SetupInfoTemp = MainStartup.SetupInfo20
                            ComPort = MainStartup.AxMbaxp20
                            ControlMain = MainStartup.ControlMain20
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain20"
                            Control = IControl20
                            Alarm1 = IAlarm1_20
                            Alarm1.Text = "Alarm 20"
                            Alarm2 = IAlarm2_20
                            Alarm2.Text = "Alarm 20"
                            SetupGraph = ISetupGraph20
                            Tune = Itune20
                            FileName = "SettingsWELVIMEX20.XML"
                            DataLogSetup = IDataLogSetup20
                            Limit = ILimit20
                            Limit.Text = "Limit 20"
                            ViewData = IViewData20
                            SetupEdit = ISetupEdit20
                            F4SetupEdit = IF4SetupEdit20
                            SoftAlarms = ISoftAlarms20
                            ProfileEditor = IProfileEditor20
                            PMSetupEdit = IPMSetupEdit20
                            DataLogSettingsTemp = MainStartup.DataLogSettings20
                            Variables = IVariables20
                            PidSets = IPidSets20
                            Analog = IAnalog20
                            Database = IDatabase20
                            Database.Text = "Database Setup 20"
                            Tolerance = ITolerance20
                            Tolerance.Text = "Tolerance 20"

                        ' From slot 21 upward PidSets and Tolerance are also left unassigned, and
                        ' no Tolerance caption is set. Like ReportSettingsTemp, they come back
                        ' exactly as passed in.
                        Case 21

                            SetupInfoTemp = MainStartup.SetupInfo21
                            ComPort = MainStartup.AxMbaxp21
                            ControlMain = MainStartup.ControlMain21
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain21"
                            Control = IControl21
                            Alarm1 = IAlarm1_21
                            Alarm1.Text = "Alarm 21"
                            Alarm2 = IAlarm2_21
                            Alarm2.Text = "Alarm 21"
                            SetupGraph = ISetupGraph21
                            Tune = Itune21
                            FileName = "SettingsWELVIMEX21.XML"
                            DataLogSetup = IDataLogSetup21
                            Limit = ILimit21
                            Limit.Text = "Limit 21"
                            ViewData = IViewData21
                            SetupEdit = ISetupEdit21
                            F4SetupEdit = IF4SetupEdit21
                            SoftAlarms = ISoftAlarms21
                            ProfileEditor = IProfileEditor21
                            PMSetupEdit = IPMSetupEdit21
                            DataLogSettingsTemp = MainStartup.DataLogSettings21
                            Variables = IVariables21
                            Analog = IAnalog21
                            Database = IDatabase21
                            Database.Text = "Database Setup 21"

                        ' Slot 22 hands back its settings, connection, main control, windows,
                        ' data-log settings, variables, analog and database objects. Report
                        ' settings, PID sets and tolerance are left as passed.
                        Case 22

                            SetupInfoTemp = MainStartup.SetupInfo22
                            ComPort = MainStartup.AxMbaxp22
                            ControlMain = MainStartup.ControlMain22
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain22"
                            Control = IControl22
                            Alarm1 = IAlarm1_22
                            Alarm1.Text = "Alarm 22"
                            Alarm2 = IAlarm2_22
                            Alarm2.Text = "Alarm 22"
                            SetupGraph = ISetupGraph22
                            Tune = Itune22
                            FileName = "SettingsWELVIMEX22.XML"
                            DataLogSetup = IDataLogSetup22
                            Limit = ILimit22
                            Limit.Text = "Limit 22"
                            ViewData = IViewData22
                            SetupEdit = ISetupEdit22
                            F4SetupEdit = IF4SetupEdit22
                            SoftAlarms = ISoftAlarms22
                            ProfileEditor = IProfileEditor22
                            PMSetupEdit = IPMSetupEdit22
                            DataLogSettingsTemp = MainStartup.DataLogSettings22
                            Variables = IVariables22
                            Analog = IAnalog22
                            Database = IDatabase22
                            Database.Text = "Database Setup 22"

                        ' "Unit 2 Zone 3" reaches this slot as well as "Controller 23", because
                        ' only the joined digits count.
                        Case 23
                            SetupInfoTemp = MainStartup.SetupInfo23
                            ComPort = MainStartup.AxMbaxp23
                            ControlMain = MainStartup.ControlMain23
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain23"
                            Control = IControl23
                            Alarm1 = IAlarm1_23
                            Alarm1.Text = "Alarm 23"
                            Alarm2 = IAlarm2_23
                            Alarm2.Text = "Alarm 23"
                            SetupGraph = ISetupGraph23
                            Tune = Itune23
                            FileName = "SettingsWELVIMEX23.XML"
                            DataLogSetup = IDataLogSetup23
                            Limit = ILimit23
                            Limit.Text = "Limit 23"
                            ViewData = IViewData23
                            SetupEdit = ISetupEdit23
                            F4SetupEdit = IF4SetupEdit23
                            SoftAlarms = ISoftAlarms23
                            ProfileEditor = IProfileEditor23
                            PMSetupEdit = IPMSetupEdit23
                            DataLogSettingsTemp = MainStartup.DataLogSettings23
                            Variables = IVariables23
                            Analog = IAnalog23
                            Database = IDatabase23
                            Database.Text = "Database Setup 23"

                        ' For slot 24 the captions set are "Alarm 24" on both alarm windows,
                        ' "Limit 24" and "Database Setup 24". No tolerance caption is set.
                        Case 24
                            SetupInfoTemp = MainStartup.SetupInfo24
                            ComPort = MainStartup.AxMbaxp24
                            ControlMain = MainStartup.ControlMain24
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain24"
                            Control = IControl24
                            Alarm1 = IAlarm1_24
                            Alarm1.Text = "Alarm 24"
                            Alarm2 = IAlarm2_24
                            Alarm2.Text = "Alarm 24"
                            SetupGraph = ISetupGraph24
                            Tune = Itune24
                            FileName = "SettingsWELVIMEX24.XML"
                            DataLogSetup = IDataLogSetup24
                            Limit = ILimit24
                            Limit.Text = "Limit 24"
                            ViewData = IViewData24
                            SetupEdit = ISetupEdit24
                            F4SetupEdit = IF4SetupEdit24
                            SoftAlarms = ISoftAlarms24
                            ProfileEditor = IProfileEditor24
                            PMSetupEdit = IPMSetupEdit24
                            DataLogSettingsTemp = MainStartup.DataLogSettings24
                            Variables = IVariables24
                            Analog = IAnalog24
                            Database = IDatabase24
                            Database.Text = "Database Setup 24"

                        ' Slot 25 is the last slot that assigns Analog.
                        Case 25
                            SetupInfoTemp = MainStartup.SetupInfo25
                            ComPort = MainStartup.AxMbaxp25
                            ControlMain = MainStartup.ControlMain25
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain25"
                            Control = IControl25
                            Alarm1 = IAlarm1_25
                            Alarm1.Text = "Alarm 25"
                            Alarm2 = IAlarm2_25
                            Alarm2.Text = "Alarm 25"
                            SetupGraph = ISetupGraph25
                            Tune = Itune25
                            FileName = "SettingsWELVIMEX25.XML"
                            DataLogSetup = IDataLogSetup25
                            Limit = ILimit25
                            Limit.Text = "Limit 25"
                            ViewData = IViewData25
                            SetupEdit = ISetupEdit25
                            F4SetupEdit = IF4SetupEdit25
                            SoftAlarms = ISoftAlarms25
                            ProfileEditor = IProfileEditor25
                            PMSetupEdit = IPMSetupEdit25
                            DataLogSettingsTemp = MainStartup.DataLogSettings25
                            Variables = IVariables25
                            Analog = IAnalog25
                            Database = IDatabase25
                            Database.Text = "Database Setup 25"

                        ' From slot 26 upward Analog is also left unassigned, so the caller's
                        ' Analog variable keeps its passed-in value.
                        Case 26
                            SetupInfoTemp = MainStartup.SetupInfo26
                            ComPort = MainStartup.AxMbaxp26
                            ControlMain = MainStartup.ControlMain26
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain26"
                            Control = IControl26
                            Alarm1 = IAlarm1_26
                            Alarm1.Text = "Alarm 26"
                            Alarm2 = IAlarm2_26
                            Alarm2.Text = "Alarm 26"
                            SetupGraph = ISetupGraph26
                            Tune = Itune26
                            FileName = "SettingsWELVIMEX26.XML"
                            DataLogSetup = IDataLogSetup26
                            Limit = ILimit26
                            Limit.Text = "Limit 26"
                            ViewData = IViewData26
                            SetupEdit = ISetupEdit26
                            F4SetupEdit = IF4SetupEdit26
                            SoftAlarms = ISoftAlarms26
                            ProfileEditor = IProfileEditor26
                            PMSetupEdit = IPMSetupEdit26
                            DataLogSettingsTemp = MainStartup.DataLogSettings26
                            Variables = IVariables26
                            Database = IDatabase26
                            Database.Text = "Database Setup 26"

                        Case 27
                            SetupInfoTemp = MainStartup.SetupInfo27
                            ComPort = MainStartup.AxMbaxp27
                            ControlMain = MainStartup.ControlMain27
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain27"
                            Control = IControl27
                            Alarm1 = IAlarm1_27
                            Alarm1.Text = "Alarm 27"
                            Alarm2 = IAlarm2_27
                            Alarm2.Text = "Alarm 27"
                            SetupGraph = ISetupGraph27
                            Tune = Itune27
                            FileName = "SettingsWELVIMEX27.XML"
                            DataLogSetup = IDataLogSetup27
                            Limit = ILimit27
                            Limit.Text = "Limit 27"
                            ViewData = IViewData27
                            SetupEdit = ISetupEdit27
                            F4SetupEdit = IF4SetupEdit27
                            SoftAlarms = ISoftAlarms27
                            ProfileEditor = IProfileEditor27
                            PMSetupEdit = IPMSetupEdit27
                            DataLogSettingsTemp = MainStartup.DataLogSettings27
                            Variables = IVariables27
                            Database = IDatabase27
                            Database.Text = "Database Setup 27"

                        ' Slot 28 still titles its database window "Database Setup 28". Its
                        ' analog, PID, tolerance and report outputs come back unchanged.
                        Case 28
                            SetupInfoTemp = MainStartup.SetupInfo28
                            ComPort = MainStartup.AxMbaxp28
                            ControlMain = MainStartup.ControlMain28
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain28"
                            Control = IControl28
                            Alarm1 = IAlarm1_28
                            Alarm1.Text = "Alarm 28"
                            Alarm2 = IAlarm2_28
                            Alarm2.Text = "Alarm 28"
                            SetupGraph = ISetupGraph28
                            Tune = Itune28
                            FileName = "SettingsWELVIMEX28.XML"
                            DataLogSetup = IDataLogSetup28
                            Limit = ILimit28
                            Limit.Text = "Limit 28"
                            ViewData = IViewData28
                            SetupEdit = ISetupEdit28
                            F4SetupEdit = IF4SetupEdit28
                            SoftAlarms = ISoftAlarms28
                            ProfileEditor = IProfileEditor28
                            PMSetupEdit = IPMSetupEdit28
                            DataLogSettingsTemp = MainStartup.DataLogSettings28
                            Variables = IVariables28
                            Database = IDatabase28
                            Database.Text = "Database Setup 28"

                        ' If SetupInfo29's ComPortNumber is 2, the override after the Select
                        ' replaces AxMbaxp29 with AxMbaxp2. Every other output stays on slot 29.
                        Case 29
                            SetupInfoTemp = MainStartup.SetupInfo29
                            ComPort = MainStartup.AxMbaxp29
                            ControlMain = MainStartup.ControlMain29
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain29"
                            Control = IControl29
                            Alarm1 = IAlarm1_29
                            Alarm1.Text = "Alarm 29"
                            Alarm2 = IAlarm2_29
                            Alarm2.Text = "Alarm 29"
                            SetupGraph = ISetupGraph29
                            Tune = Itune29
                            FileName = "SettingsWELVIMEX29.XML"
                            DataLogSetup = IDataLogSetup29
                            Limit = ILimit29
                            Limit.Text = "Limit 29"
                            ViewData = IViewData29
                            SetupEdit = ISetupEdit29
                            F4SetupEdit = IF4SetupEdit29
                            SoftAlarms = ISoftAlarms29
                            ProfileEditor = IProfileEditor29
                            PMSetupEdit = IPMSetupEdit29
                            DataLogSettingsTemp = MainStartup.DataLogSettings29
                            Variables = IVariables29
                            Database = IDatabase29
                            Database.Text = "Database Setup 29"

                        ' Slot 30 is the last slot that assigns a Database window and sets its
                        ' caption.
                        Case 30

                            SetupInfoTemp = MainStartup.SetupInfo30
                            ComPort = MainStartup.AxMbaxp30
                            ControlMain = MainStartup.ControlMain30
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain30"
                            Control = IControl30
                            Alarm1 = IAlarm1_30
                            Alarm1.Text = "Alarm 30"
                            Alarm2 = IAlarm2_30
                            Alarm2.Text = "Alarm 30"
                            SetupGraph = ISetupGraph30
                            Tune = Itune30
                            FileName = "SettingsWELVIMEX30.XML"
                            DataLogSetup = IDataLogSetup30
                            Limit = ILimit30
                            Limit.Text = "Limit 30"
                            ViewData = IViewData30
                            SetupEdit = ISetupEdit30
                            F4SetupEdit = IF4SetupEdit30
                            SoftAlarms = ISoftAlarms30
                            ProfileEditor = IProfileEditor30
                            PMSetupEdit = IPMSetupEdit30
                            DataLogSettingsTemp = MainStartup.DataLogSettings30
                            Variables = IVariables30
                            Database = IDatabase30
                            Database.Text = "Database Setup 30"

                        ' In slots 31 to 50 Database is also left unassigned and untitled. These
                        ' slots return only the settings, connection, main control, windows up to
                        ' Variables, the data-log settings and the file name; report, PID, analog,
                        ' database and tolerance come back as passed.
                        Case 31

                            SetupInfoTemp = MainStartup.SetupInfo31
                            ComPort = MainStartup.AxMbaxp31
                            ControlMain = MainStartup.ControlMain31
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain31"
                            Control = IControl31
                            Alarm1 = IAlarm1_31
                            Alarm1.Text = "Alarm 31"
                            Alarm2 = IAlarm2_31
                            Alarm2.Text = "Alarm 31"
                            SetupGraph = ISetupGraph31
                            Tune = Itune31
                            FileName = "SettingsWELVIMEX31.XML"
                            DataLogSetup = IDataLogSetup31
                            Limit = ILimit31
                            Limit.Text = "Limit 31"
                            ViewData = IViewData31
                            SetupEdit = ISetupEdit31
                            F4SetupEdit = IF4SetupEdit31
                            SoftAlarms = ISoftAlarms31
                            ProfileEditor = IProfileEditor31
                            PMSetupEdit = IPMSetupEdit31
                            DataLogSettingsTemp = MainStartup.DataLogSettings31
                            Variables = IVariables31

                        ' Slot 32 sets only the alarm and limit captions: "Alarm 32" twice and
                        ' "Limit 32".
                        Case 32

                            SetupInfoTemp = MainStartup.SetupInfo32
                            ComPort = MainStartup.AxMbaxp32
                            ControlMain = MainStartup.ControlMain32
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain32"
                            Control = IControl32
                            Alarm1 = IAlarm1_32
                            Alarm1.Text = "Alarm 32"
                            Alarm2 = IAlarm2_32
                            Alarm2.Text = "Alarm 32"
                            SetupGraph = ISetupGraph32
                            Tune = Itune32
                            FileName = "SettingsWELVIMEX32.XML"
                            DataLogSetup = IDataLogSetup32
                            Limit = ILimit32
                            Limit.Text = "Limit 32"
                            ViewData = IViewData32
                            SetupEdit = ISetupEdit32
                            F4SetupEdit = IF4SetupEdit32
                            SoftAlarms = ISoftAlarms32
                            ProfileEditor = IProfileEditor32
                            PMSetupEdit = IPMSetupEdit32
                            DataLogSettingsTemp = MainStartup.DataLogSettings32
                            Variables = IVariables32

                        ' "Rack 3 Unit 3" joins to 33 and lands here, the same as "Controller 33".
                        Case 33
                            SetupInfoTemp = MainStartup.SetupInfo33
                            ComPort = MainStartup.AxMbaxp33
                            ControlMain = MainStartup.ControlMain33
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain33"
                            Control = IControl33
                            Alarm1 = IAlarm1_33
                            Alarm1.Text = "Alarm 33"
                            Alarm2 = IAlarm2_33
                            Alarm2.Text = "Alarm 33"
                            SetupGraph = ISetupGraph33
                            Tune = Itune33
                            FileName = "SettingsWELVIMEX33.XML"
                            DataLogSetup = IDataLogSetup33
                            Limit = ILimit33
                            Limit.Text = "Limit 33"
                            ViewData = IViewData33
                            SetupEdit = ISetupEdit33
                            F4SetupEdit = IF4SetupEdit33
                            SoftAlarms = ISoftAlarms33
                            ProfileEditor = IProfileEditor33
                            PMSetupEdit = IPMSetupEdit33
                            DataLogSettingsTemp = MainStartup.DataLogSettings33
                            Variables = IVariables33

                        ' A caller that moves from slot 30 to slot 34 while reusing one Database
                        ' variable still holds IDatabase30 afterwards, because this case never
                        ' touches Database.
                        Case 34
                            SetupInfoTemp = MainStartup.SetupInfo34
                            ComPort = MainStartup.AxMbaxp34
                            ControlMain = MainStartup.ControlMain34
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain34"
                            Control = IControl34
                            Alarm1 = IAlarm1_34
                            Alarm1.Text = "Alarm 34"
                            Alarm2 = IAlarm2_34
                            Alarm2.Text = "Alarm 34"
                            SetupGraph = ISetupGraph34
                            Tune = Itune34
                            FileName = "SettingsWELVIMEX34.XML"
                            DataLogSetup = IDataLogSetup34
                            Limit = ILimit34
                            Limit.Text = "Limit 34"
                            ViewData = IViewData34
                            SetupEdit = ISetupEdit34
                            F4SetupEdit = IF4SetupEdit34
                            SoftAlarms = ISoftAlarms34
                            ProfileEditor = IProfileEditor34
                            PMSetupEdit = IPMSetupEdit34
                            DataLogSettingsTemp = MainStartup.DataLogSettings34
                            Variables = IVariables34

                        ' If SetupInfo35's ComPortNumber is 0 or negative, AxMbaxp35 chosen here
                        ' stays as the connection.
                        Case 35

                            SetupInfoTemp = MainStartup.SetupInfo35
                            ComPort = MainStartup.AxMbaxp35
                            ControlMain = MainStartup.ControlMain35
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain35"
                            Control = IControl35
                            Alarm1 = IAlarm1_35
                            Alarm1.Text = "Alarm 35"
                            Alarm2 = IAlarm2_35
                            Alarm2.Text = "Alarm 35"
                            SetupGraph = ISetupGraph35
                            Tune = Itune35
                            FileName = "SettingsWELVIMEX35.XML"
                            DataLogSetup = IDataLogSetup35
                            Limit = ILimit35
                            Limit.Text = "Limit 35"
                            ViewData = IViewData35
                            SetupEdit = ISetupEdit35
                            F4SetupEdit = IF4SetupEdit35
                            SoftAlarms = ISoftAlarms35
                            ProfileEditor = IProfileEditor35
                            PMSetupEdit = IPMSetupEdit35
                            DataLogSettingsTemp = MainStartup.DataLogSettings35
                            Variables = IVariables35

                        ' Slot 36 gives file SettingsWELVIMEX36.XML and the captions "Alarm 36" and
                        ' "Limit 36".
                        Case 36

                            SetupInfoTemp = MainStartup.SetupInfo36
                            ComPort = MainStartup.AxMbaxp36
                            ControlMain = MainStartup.ControlMain36
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain36"
                            Control = IControl36
                            Alarm1 = IAlarm1_36
                            Alarm1.Text = "Alarm 36"
                            Alarm2 = IAlarm2_36
                            Alarm2.Text = "Alarm 36"
                            SetupGraph = ISetupGraph36
                            Tune = Itune36
                            FileName = "SettingsWELVIMEX36.XML"
                            DataLogSetup = IDataLogSetup36
                            Limit = ILimit36
                            Limit.Text = "Limit 36"
                            ViewData = IViewData36
                            SetupEdit = ISetupEdit36
                            F4SetupEdit = IF4SetupEdit36
                            SoftAlarms = ISoftAlarms36
                            ProfileEditor = IProfileEditor36
                            PMSetupEdit = IPMSetupEdit36
                            DataLogSettingsTemp = MainStartup.DataLogSettings36
                            Variables = IVariables36

                        ' The name "ControlMain37" is written to MainStartup.ControlMain37 on
                        ' every call for this slot, before any window is chosen.
                        Case 37

                            SetupInfoTemp = MainStartup.SetupInfo37
                            ComPort = MainStartup.AxMbaxp37
                            ControlMain = MainStartup.ControlMain37
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain37"
                            Control = IControl37
                            Alarm1 = IAlarm1_37
                            Alarm1.Text = "Alarm 37"
                            Alarm2 = IAlarm2_37
                            Alarm2.Text = "Alarm 37"
                            SetupGraph = ISetupGraph37
                            Tune = Itune37
                            FileName = "SettingsWELVIMEX37.XML"
                            DataLogSetup = IDataLogSetup37
                            Limit = ILimit37
                            Limit.Text = "Limit 37"
                            ViewData = IViewData37
                            SetupEdit = ISetupEdit37
                            F4SetupEdit = IF4SetupEdit37
                            SoftAlarms = ISoftAlarms37
                            ProfileEditor = IProfileEditor37
                            PMSetupEdit = IPMSetupEdit37
                            DataLogSettingsTemp = MainStartup.DataLogSettings37
                            Variables = IVariables37

                        ' "Bay 3 Row 8" joins to 38 and selects this slot; "Row 8 Bay 3" would
                        ' give 83, which matches no case.
                        Case 38

                            SetupInfoTemp = MainStartup.SetupInfo38
                            ComPort = MainStartup.AxMbaxp38
                            ControlMain = MainStartup.ControlMain38
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain38"
                            Control = IControl38
                            Alarm1 = IAlarm1_38
                            Alarm1.Text = "Alarm 38"
                            Alarm2 = IAlarm2_38
                            Alarm2.Text = "Alarm 38"
                            SetupGraph = ISetupGraph38
                            Tune = Itune38
                            FileName = "SettingsWELVIMEX38.XML"
                            DataLogSetup = IDataLogSetup38
                            Limit = ILimit38
                            Limit.Text = "Limit 38"
                            ViewData = IViewData38
                            SetupEdit = ISetupEdit38
                            F4SetupEdit = IF4SetupEdit38
                            SoftAlarms = ISoftAlarms38
                            ProfileEditor = IProfileEditor38
                            PMSetupEdit = IPMSetupEdit38
                            DataLogSettingsTemp = MainStartup.DataLogSettings38
                            Variables = IVariables38

                        ' If SetupInfo39's ComPortNumber is 40, slot 39 ends with AxMbaxp40 and
                        ' shares that connection with slot 40.
                        Case 39

                            SetupInfoTemp = MainStartup.SetupInfo39
                            ComPort = MainStartup.AxMbaxp39
                            ControlMain = MainStartup.ControlMain39
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain39"
                            Control = IControl39
                            Alarm1 = IAlarm1_39
                            Alarm1.Text = "Alarm 39"
                            Alarm2 = IAlarm2_39
                            Alarm2.Text = "Alarm 39"
                            SetupGraph = ISetupGraph39
                            Tune = Itune39
                            FileName = "SettingsWELVIMEX39.XML"
                            DataLogSetup = IDataLogSetup39
                            Limit = ILimit39
                            Limit.Text = "Limit 39"
                            ViewData = IViewData39
                            SetupEdit = ISetupEdit39
                            F4SetupEdit = IF4SetupEdit39
                            SoftAlarms = ISoftAlarms39
                            ProfileEditor = IProfileEditor39
                            PMSetupEdit = IPMSetupEdit39
                            DataLogSettingsTemp = MainStartup.DataLogSettings39
                            Variables = IVariables39

                        ' Slot 40 picks IControl40 and the rest of its windows, and MainStartup's
                        ' SetupInfo40, AxMbaxp40 and DataLogSettings40.
                        Case 40

                            SetupInfoTemp = MainStartup.SetupInfo40
                            ComPort = MainStartup.AxMbaxp40
                            ControlMain = MainStartup.ControlMain40
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain40"
                            Control = IControl40
                            Alarm1 = IAlarm1_40
                            Alarm1.Text = "Alarm 40"
                            Alarm2 = IAlarm2_40
                            Alarm2.Text = "Alarm 40"
                            SetupGraph = ISetupGraph40
                            Tune = Itune40
                            FileName = "SettingsWELVIMEX40.XML"
                            DataLogSetup = IDataLogSetup40
                            Limit = ILimit40
                            Limit.Text = "Limit 40"
                            ViewData = IViewData40
                            SetupEdit = ISetupEdit40
                            F4SetupEdit = IF4SetupEdit40
                            SoftAlarms = ISoftAlarms40
                            ProfileEditor = IProfileEditor40
                            PMSetupEdit = IPMSetupEdit40
                            DataLogSettingsTemp = MainStartup.DataLogSettings40
                            Variables = IVariables40

                        ' "Rack 4 Cell 1" joins to 41 and lands here, the reverse of the slot 14
                        ' example.
                        Case 41

                            SetupInfoTemp = MainStartup.SetupInfo41
                            ComPort = MainStartup.AxMbaxp41
                            ControlMain = MainStartup.ControlMain41
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain41"
                            Control = IControl41
                            Alarm1 = IAlarm1_41
                            Alarm1.Text = "Alarm 41"
                            Alarm2 = IAlarm2_41
                            Alarm2.Text = "Alarm 41"
                            SetupGraph = ISetupGraph41
                            Tune = Itune41
                            FileName = "SettingsWELVIMEX41.XML"
                            DataLogSetup = IDataLogSetup41
                            Limit = ILimit41
                            Limit.Text = "Limit 41"
                            ViewData = IViewData41
                            SetupEdit = ISetupEdit41
                            F4SetupEdit = IF4SetupEdit41
                            SoftAlarms = ISoftAlarms41
                            ProfileEditor = IProfileEditor41
                            PMSetupEdit = IPMSetupEdit41
                            DataLogSettingsTemp = MainStartup.DataLogSettings41
                            Variables = IVariables41

                        ' The captions for slot 42 are "Alarm 42" on both alarm windows and "Limit
                        ' 42". No other window is retitled.
                        Case 42
                            SetupInfoTemp = MainStartup.SetupInfo42
                            ComPort = MainStartup.AxMbaxp42
                            ControlMain = MainStartup.ControlMain42
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain42"
                            Control = IControl42
                            Alarm1 = IAlarm1_42
                            Alarm1.Text = "Alarm 42"
                            Alarm2 = IAlarm2_42
                            Alarm2.Text = "Alarm 42"
                            SetupGraph = ISetupGraph42
                            Tune = Itune42
                            FileName = "SettingsWELVIMEX42.XML"
                            DataLogSetup = IDataLogSetup42
                            Limit = ILimit42
                            Limit.Text = "Limit 42"
                            ViewData = IViewData42
                            SetupEdit = ISetupEdit42
                            F4SetupEdit = IF4SetupEdit42
                            SoftAlarms = ISoftAlarms42
                            ProfileEditor = IProfileEditor42
                            PMSetupEdit = IPMSetupEdit42
                            DataLogSettingsTemp = MainStartup.DataLogSettings42
                            Variables = IVariables42

                        ' If SetupInfo43 is Nothing, no exception occurs in this case, but the
                        ' port override after the Select reads its ComPortNumber and throws into
                        ' the Catch. All of slot 43's outputs are already assigned by then, so
                        ' only ComPort keeps its default.
                        Case 43

                            SetupInfoTemp = MainStartup.SetupInfo43
                            ComPort = MainStartup.AxMbaxp43
                            ControlMain = MainStartup.ControlMain43
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain43"
                            Control = IControl43
                            Alarm1 = IAlarm1_43
                            Alarm1.Text = "Alarm 43"
                            Alarm2 = IAlarm2_43
                            Alarm2.Text = "Alarm 43"
                            SetupGraph = ISetupGraph43
                            Tune = Itune43
                            FileName = "SettingsWELVIMEX43.XML"
                            DataLogSetup = IDataLogSetup43
                            Limit = ILimit43
                            Limit.Text = "Limit 43"
                            ViewData = IViewData43
                            SetupEdit = ISetupEdit43
                            F4SetupEdit = IF4SetupEdit43
                            SoftAlarms = ISoftAlarms43
                            ProfileEditor = IProfileEditor43
                            PMSetupEdit = IPMSetupEdit43
                            DataLogSettingsTemp = MainStartup.DataLogSettings43
                            Variables = IVariables43

                        ' Slot 44 gives file SettingsWELVIMEX44.XML; the name is handed back without
                        ' being opened.
                        Case 44

                            SetupInfoTemp = MainStartup.SetupInfo44
                            ComPort = MainStartup.AxMbaxp44
                            ControlMain = MainStartup.ControlMain44
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain44"
                            Control = IControl44
                            Alarm1 = IAlarm1_44
                            Alarm1.Text = "Alarm 44"
                            Alarm2 = IAlarm2_44
                            Alarm2.Text = "Alarm 44"
                            SetupGraph = ISetupGraph44
                            Tune = Itune44
                            FileName = "SettingsWELVIMEX44.XML"
                            DataLogSetup = IDataLogSetup44
                            Limit = ILimit44
                            Limit.Text = "Limit 44"
                            ViewData = IViewData44
                            SetupEdit = ISetupEdit44
                            F4SetupEdit = IF4SetupEdit44
                            SoftAlarms = ISoftAlarms44
                            ProfileEditor = IProfileEditor44
                            PMSetupEdit = IPMSetupEdit44
                            DataLogSettingsTemp = MainStartup.DataLogSettings44
                            Variables = IVariables44

                        ' If SetupInfo45's ComPortNumber is 51 or more, the override finds no
                        ' match and AxMbaxp45 stays.
                        Case 45

                            SetupInfoTemp = MainStartup.SetupInfo45
                            ComPort = MainStartup.AxMbaxp45
                            ControlMain = MainStartup.ControlMain45
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain45"
                            Control = IControl45
                            Alarm1 = IAlarm1_45
                            Alarm1.Text = "Alarm 45"
                            Alarm2 = IAlarm2_45
                            Alarm2.Text = "Alarm 45"
                            SetupGraph = ISetupGraph45
                            Tune = Itune45
                            FileName = "SettingsWELVIMEX45.XML"
                            DataLogSetup = IDataLogSetup45
                            Limit = ILimit45
                            Limit.Text = "Limit 45"
                            ViewData = IViewData45
                            SetupEdit = ISetupEdit45
                            F4SetupEdit = IF4SetupEdit45
                            SoftAlarms = ISoftAlarms45
                            ProfileEditor = IProfileEditor45
                            PMSetupEdit = IPMSetupEdit45
                            DataLogSettingsTemp = MainStartup.DataLogSettings45
                            Variables = IVariables45

                        ' "Unit 4 Bay 6" joins to 46 and selects this slot.
                        Case 46

                            SetupInfoTemp = MainStartup.SetupInfo46
                            ComPort = MainStartup.AxMbaxp46
                            ControlMain = MainStartup.ControlMain46
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain46"
                            Control = IControl46
                            Alarm1 = IAlarm1_46
                            Alarm1.Text = "Alarm 46"
                            Alarm2 = IAlarm2_46
                            Alarm2.Text = "Alarm 46"
                            SetupGraph = ISetupGraph46
                            Tune = Itune46
                            FileName = "SettingsWELVIMEX46.XML"
                            DataLogSetup = IDataLogSetup46
                            Limit = ILimit46
                            Limit.Text = "Limit 46"
                            ViewData = IViewData46
                            SetupEdit = ISetupEdit46
                            F4SetupEdit = IF4SetupEdit46
                            SoftAlarms = ISoftAlarms46
                            ProfileEditor = IProfileEditor46
                            PMSetupEdit = IPMSetupEdit46
                            DataLogSettingsTemp = MainStartup.DataLogSettings46
                            Variables = IVariables46

                        ' "WELVIMEX 7" also lands here, because the 4 in "WELVIMEX" joins with the 7.
                        Case 47

                            SetupInfoTemp = MainStartup.SetupInfo47
                            ComPort = MainStartup.AxMbaxp47
                            ControlMain = MainStartup.ControlMain47
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain47"
                            Control = IControl47
                            Alarm1 = IAlarm1_47
                            Alarm1.Text = "Alarm 47"
                            Alarm2 = IAlarm2_47
                            Alarm2.Text = "Alarm 47"
                            SetupGraph = ISetupGraph47
                            Tune = Itune47
                            FileName = "SettingsWELVIMEX47.XML"
                            DataLogSetup = IDataLogSetup47
                            Limit = ILimit47
                            Limit.Text = "Limit 47"
                            ViewData = IViewData47
                            SetupEdit = ISetupEdit47
                            F4SetupEdit = IF4SetupEdit47
                            SoftAlarms = ISoftAlarms47
                            ProfileEditor = IProfileEditor47
                            PMSetupEdit = IPMSetupEdit47
                            DataLogSettingsTemp = MainStartup.DataLogSettings47
                            Variables = IVariables47

                        ' If SetupInfo48's ComPortNumber is 1, this slot ends on AxMbaxp1, the
                        ' same connection as slot 1 by default.
                        Case 48

                            SetupInfoTemp = MainStartup.SetupInfo48
                            ComPort = MainStartup.AxMbaxp48
                            ControlMain = MainStartup.ControlMain48
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain48"
                            Control = IControl48
                            Alarm1 = IAlarm1_48
                            Alarm1.Text = "Alarm 48"
                            Alarm2 = IAlarm2_48
                            Alarm2.Text = "Alarm 48"
                            SetupGraph = ISetupGraph48
                            Tune = Itune48
                            FileName = "SettingsWELVIMEX48.XML"
                            DataLogSetup = IDataLogSetup48
                            Limit = ILimit48
                            Limit.Text = "Limit 48"
                            ViewData = IViewData48
                            SetupEdit = ISetupEdit48
                            F4SetupEdit = IF4SetupEdit48
                            SoftAlarms = ISoftAlarms48
                            ProfileEditor = IProfileEditor48
                            PMSetupEdit = IPMSetupEdit48
                            DataLogSettingsTemp = MainStartup.DataLogSettings48
                            Variables = IVariables48

                        ' Slot 49 assigns the same reduced set as slots 31 to 50 and titles only
                        ' its alarm and limit windows.
                        Case 49

                            SetupInfoTemp = MainStartup.SetupInfo49
                            ComPort = MainStartup.AxMbaxp49
                            ControlMain = MainStartup.ControlMain49
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain49"
                            Control = IControl49
                            Alarm1 = IAlarm1_49
                            Alarm1.Text = "Alarm 49"
                            Alarm2 = IAlarm2_49
                            Alarm2.Text = "Alarm 49"
                            SetupGraph = ISetupGraph49
                            Tune = Itune49
                            FileName = "SettingsWELVIMEX49.XML"
                            DataLogSetup = IDataLogSetup49
                            Limit = ILimit49
                            Limit.Text = "Limit 49"
                            ViewData = IViewData49
                            SetupEdit = ISetupEdit49
                            F4SetupEdit = IF4SetupEdit49
                            SoftAlarms = ISoftAlarms49
                            ProfileEditor = IProfileEditor49
                            PMSetupEdit = IPMSetupEdit49
                            DataLogSettingsTemp = MainStartup.DataLogSettings49
                            Variables = IVariables49

                        ' Slot 50 is the highest slot. "Controller 51", or any larger number,
                        ' falls past every case and leaves all outputs untouched, though the port
                        ' override still runs on the caller's SetupInfo.
                        Case 50

                            SetupInfoTemp = MainStartup.SetupInfo50
                            ComPort = MainStartup.AxMbaxp50
                            ControlMain = MainStartup.ControlMain50
                            CType(ControlMain, System.Windows.Forms.Control).Name = "ControlMain50"
                            Control = IControl50
                            Alarm1 = IAlarm1_50
                            Alarm1.Text = "Alarm 50"
                            Alarm2 = IAlarm2_50
                            Alarm2.Text = "Alarm 50"
                            SetupGraph = ISetupGraph50
                            Tune = Itune50
                            FileName = "SettingsWELVIMEX50.XML"
                            DataLogSetup = IDataLogSetup50
                            Limit = ILimit50
                            Limit.Text = "Limit 50"
                            ViewData = IViewData50
                            SetupEdit = ISetupEdit50
                            F4SetupEdit = IF4SetupEdit50
                            SoftAlarms = ISoftAlarms50
                            ProfileEditor = IProfileEditor50
                            PMSetupEdit = IPMSetupEdit50
                            DataLogSettingsTemp = MainStartup.DataLogSettings50
                            Variables = IVariables50

                    End Select

                    ' This runs after the slot is chosen and reads the SetupInfo picked above.
                    ' When no case matched, it reads the object the caller passed in, and a
                    ' Nothing there throws into the Catch. A ComPortNumber of 0 or below keeps the
                    ' slot's default connection. Only ComPort can change from here on; every other
                    ' output is already final.
                    If SetupInfoTemp.ComPortNumber > 0 Then
                        ' The port number maps straight to the MainStartup connection with that
                        ' number, regardless of the slot. Slot 12 with a ComPortNumber of 3 ends
                        ' with AxMbaxp3 rather than AxMbaxp12. Several slots can therefore share
                        ' one connection object, and anything done to that ComPort affects all of
                        ' them.
                        Select Case SetupInfoTemp.ComPortNumber

                            ' Port 1 selects AxMbaxp1 for whichever slot was chosen above.
                            Case 1
                                ComPort = MainStartup.AxMbaxp1
                                ' Exit Sub returns at once. Nothing follows this Select inside the
                                ' method, so each Exit Sub has the same effect as leaving the
                                ' Select normally, and the replaced ComPort is what the caller
                                ' receives.
                                Exit Sub
                            Case 2
                                ComPort = MainStartup.AxMbaxp2
                                Exit Sub
                            Case 3
                                ComPort = MainStartup.AxMbaxp3
                                Exit Sub
                            Case 4
                                ComPort = MainStartup.AxMbaxp4
                                Exit Sub
                            Case 5
                                ComPort = MainStartup.AxMbaxp5
                                Exit Sub
                            Case 6
                                ComPort = MainStartup.AxMbaxp6
                                Exit Sub
                            Case 7
                                ComPort = MainStartup.AxMbaxp7
                                Exit Sub
                            Case 8
                                ComPort = MainStartup.AxMbaxp8
                                Exit Sub
                            Case 9
                                ComPort = MainStartup.AxMbaxp9
                                Exit Sub
                            ' Port 10 selects AxMbaxp10. A slot-3 screen with this setting uses
                            ' the tenth connection while keeping SetupInfo3, SettingsWELVIMEX3.XML and
                            ' slot 3's windows.
                            Case 10
                                ComPort = MainStartup.AxMbaxp10
                                Exit Sub
                            Case 11
                                ComPort = MainStartup.AxMbaxp11
                                Exit Sub
                            Case 12
                                ComPort = MainStartup.AxMbaxp12
                                Exit Sub
                            Case 13
                                ComPort = MainStartup.AxMbaxp13
                                Exit Sub
                            Case 14
                                ComPort = MainStartup.AxMbaxp14
                                Exit Sub
                            Case 15
                                ComPort = MainStartup.AxMbaxp15
                                Exit Sub
                            Case 16
                                ComPort = MainStartup.AxMbaxp16
                                Exit Sub
                            Case 17
                                ComPort = MainStartup.AxMbaxp17
                                Exit Sub
                            Case 18
                                ComPort = MainStartup.AxMbaxp18
                                Exit Sub
                            Case 19
                                ComPort = MainStartup.AxMbaxp19
                                Exit Sub
                            Case 20
                                ComPort = MainStartup.AxMbaxp20
                                Exit Sub
                            Case 21
                                ' Port 21 selects AxMbaxp21. Connections above 20 can be chosen
                                ' this way even by slots whose higher-numbered outputs are left
                                ' unassigned.
                                ComPort = MainStartup.AxMbaxp21
                                Exit Sub
                            Case 22
                                ComPort = MainStartup.AxMbaxp22
                                Exit Sub
                            Case 23
                                ComPort = MainStartup.AxMbaxp23
                                Exit Sub
                            Case 24
                                ComPort = MainStartup.AxMbaxp24
                                Exit Sub
                            Case 25
                                ComPort = MainStartup.AxMbaxp25
                                Exit Sub
                            Case 26
                                ComPort = MainStartup.AxMbaxp26
                                Exit Sub
                            Case 27
                                ComPort = MainStartup.AxMbaxp27
                                Exit Sub
                            Case 28
                                ComPort = MainStartup.AxMbaxp28
                                Exit Sub
                            Case 29
                                ComPort = MainStartup.AxMbaxp29
                                Exit Sub
                            Case 30
                                ComPort = MainStartup.AxMbaxp30
                                Exit Sub
                            Case 31
                                ComPort = MainStartup.AxMbaxp31
                                Exit Sub
                            Case 32
                                ' Port 32 selects AxMbaxp32. Only ComPort changes; the earlier
                                ' choices stay as the slot made them.
                                ComPort = MainStartup.AxMbaxp32
                                Exit Sub
                            Case 33
                                ComPort = MainStartup.AxMbaxp33
                                Exit Sub
                            Case 34
                                ComPort = MainStartup.AxMbaxp34
                                Exit Sub
                            Case 35
                                ComPort = MainStartup.AxMbaxp35
                                Exit Sub
                            Case 36
                                ComPort = MainStartup.AxMbaxp36
                                Exit Sub
                            Case 37
                                ComPort = MainStartup.AxMbaxp37
                                Exit Sub
                            Case 38
                                ComPort = MainStartup.AxMbaxp38
                                Exit Sub
                            Case 39
                                ComPort = MainStartup.AxMbaxp39
                                Exit Sub
                            Case 40
                                ComPort = MainStartup.AxMbaxp40
                                Exit Sub
                            Case 41
                                ComPort = MainStartup.AxMbaxp41
                                Exit Sub
                            Case 42
                                ComPort = MainStartup.AxMbaxp42
                                Exit Sub
                            Case 43
                                ComPort = MainStartup.AxMbaxp43
                                Exit Sub
                            Case 44
                                ComPort = MainStartup.AxMbaxp44
                                Exit Sub
                            Case 45
                                ComPort = MainStartup.AxMbaxp45
                                Exit Sub
                            Case 46
                                ComPort = MainStartup.AxMbaxp46
                                Exit Sub
                            Case 47
                                ComPort = MainStartup.AxMbaxp47
                                Exit Sub
                            Case 48
                                ' Port 48 selects AxMbaxp48, exactly like the neighbouring cases.
                                ComPort = MainStartup.AxMbaxp48

                                Exit Sub
                            Case 49
                                ComPort = MainStartup.AxMbaxp49
                                Exit Sub
                            Case 50
                                ' Port 50 is the highest port that is mapped.
                                ComPort = MainStartup.AxMbaxp50
                                Exit Sub
                            ' Port numbers above 50 match no connection, so ComPort keeps the
                            ' slot's default chosen above. For example, slot 9 with a
                            ' ComPortNumber of 60 still ends on AxMbaxp9.
                            Case Else

                        End Select
                    End If

                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

End Class
