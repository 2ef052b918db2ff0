Imports Profile.Utility.StartupVariables
Imports System.Data.SqlClient
Imports System.IO, System.IO.Ports
Imports System.Net.Sockets
Imports System.Threading.Thread
Imports ChartDirector.Chart
Imports MQTTnet
Imports MQTTnet.Client
Imports MQTTnet.Packets
Imports MQTTnet.Protocol
Imports Nancy
Imports Nancy.Hosting.Self
Imports Profile.Utility.Functions
Imports Profile.Utility.MainStartup
Imports Profile.Utility.Variables

Partial Public Class MainStartup
    Inherits Form


    '''''''''''''''''''''''''''''' Serial Communication ''''''''''''''''''''''''''''''''''''''
    Private Sub AxMbaxp51Serial_ResultOk(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultOkEvent) Handles AxMbaxp51Serial.ResultOk
        ' A ResultOk event means the Modbus control completed a request without error. The serial
        ' status label is therefore shown and turned green before anything else runs. This happens
        ' even when the handle check below skips all further work for this reply.
        ComStatusLbl13.Visible = True
        ComStatusLbl13.Text = "Serial OK"
        ComStatusLbl13.ForeColor = Color.DarkGreen
        ' ComError13 is cleared on every successful reply, before the handle is checked. One good
        ' reply from any of the fifty controllers on this serial control resets the single error
        ' flag for the whole line.
        ComError13 = False
        ' Controller and SetupX start out holding controller 1's records. If the next index chosen
        ' further down falls outside 1 to 50, no case in the second Select matches and
        ' ChangeMain.Address receives these defaults. Polling then targets controller 1 again.
        Dim Controller As Main1 = ControlMain1
        ' rowIndex is the zero-based slot of the controller being refreshed. Each case n sets it
        ' to n minus 1, so case 1 passes 0, case 26 passes 25 and case 50 passes 49. The slot goes
        ' to both UpdateDisplays and UpdateProfileStatus alongside e.handle.
        Dim rowIndex As Short = 0
        Dim SetupX As SetupInfo = SetupInfo1
        Dim MenusX = Menus
        Dim ControlX = ControlMain1.Units
        ' The handle check, every screen refresh and the move to the next controller all sit in
        ' this one Try. If any update call throws, the handler ends at that point. The
        ' finished-flag check and ChangeMain.Address are then not reached for that reply, and
        ' LastSerialComs keeps its value.
        Try
            ' A zero handle skips both the screen refresh and the move to the next controller, and
            ' LastSerialComs stays as it was. Only replies carrying a nonzero handle can refresh a
            ' controller or advance the poll cycle.
            If e.handle <> 0 Then
                ' A LastSerialComs of 0 is treated as controller 1, so the first reply after
                ' start-up refreshes controller 1's screens. Any other value outside 1 to 50
                ' matches no case below, refreshes nothing and goes straight to the finished-flag
                ' check.
                If LastSerialComs = 0 Then LastSerialComs = 1
                ' LastSerialComs names the controller whose request this reply answers. It is set
                ' at the end of the previous reply's handling, so each case assumes the line is
                ' polled one controller at a time, in the order GotoNext.Controller returns. For a
                ' given reply, only the single matching case runs.
                Select Case LastSerialComs            'Controls all 50 serial events
                    'The e.handle field is important
                    'We also use this to identify which controller is being displayed
                    'When the event returns , the handle number is used to verify that we still have the correct file open
                    'For example when changing profiles and you switch screens back and fourth
                    'We always check the Hndle in our Main form to make sure everything is correct
                    Case 1
                        ' For controller 1 the refresh runs only while SerialComsFinished1 is 0.
                        ' When the flag holds any other value, this reply updates none of
                        ' controller 1's screens but still reaches the polling step after the
                        ' Select.
                        If SerialComsFinished1 = 0 Then
                            rowIndex = 0
                            ' UpdateDisplays gets the shared serial control, the reply's handle
                            ' and controller 1's whole set of records and screens: setup, main
                            ' record, control, both alarm screens, limit, tuning, graph setup,
                            ' data logging, profile editor, variables, analog and open loop. It
                            ' also gets slot 0 and the SerialComsFinished1 flag.
                            UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo1, ControlMain1, IControl1, IAlarm1_1,
                                                     IAlarm2_1, ILimit1, Itune1, rowIndex, ISetupGraph1, IDataLogSetup1, IProfileEditor1, IVariables1, IAnalog1, IOpenLoop1, SerialComsFinished1)

                            ' UpdateProfileStatus runs after the screen refresh, with the same
                            ' handle and slot. It also gets controller 1's profile time, the
                            ' Alarm1 object, its main record, first alarm screen, setup and
                            ' finished flag, so the running-profile status is refreshed from the
                            ' same reply as the screens.
                            ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime1, Alarm1, ControlMain1, IAlarm1_1, SetupInfo1, SerialComsFinished1)
                        End If
                    Case 2
                        ' Controller 2 has the same guard. A nonzero SerialComsFinished2 leaves
                        ' all of controller 2's screens and its profile status as they were for
                        ' this reply.
                        If SerialComsFinished2 = 0 Then
                            ' Controller 2 takes slot 1. Both update calls receive this slot
                            ' together with e.handle to identify which controller's screens the
                            ' reply belongs to.
                            rowIndex = 1
                            UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo2, ControlMain2, IControl2, IAlarm1_2,
                                                     IAlarm2_2, ILimit2, Itune2, rowIndex, ISetupGraph2, IDataLogSetup2, IProfileEditor2, IVariables2, IAnalog2, IOpenLoop2, SerialComsFinished2)

                            ' ProfileTime2, ControlMain2, IAlarm1_2 and SetupInfo2 must stay
                            ' matched to the records given to UpdateDisplays just above. Otherwise
                            ' the profile status would be built from a different controller than
                            ' the screens.
                            ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime2, Alarm1, ControlMain2, IAlarm1_2, SetupInfo2, SerialComsFinished2)
                        End If
                    Case 3
                        ' Controller 3 has the same guard, tested on SerialComsFinished3.
                        If SerialComsFinished3 = 0 Then
                            ' Controller 3 takes slot 2.
                            rowIndex = 2
                            UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo3, ControlMain3, IControl3, IAlarm1_3,
                                                     IAlarm2_3, ILimit3, Itune3, rowIndex, ISetupGraph3, IDataLogSetup3, IProfileEditor3, IVariables3, IAnalog3, IOpenLoop3, SerialComsFinished3)
                            ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime3, Alarm1, ControlMain3, IAlarm1_3, SetupInfo3, SerialComsFinished3)
                        End If
                    Case 4
                        ' From controller 4 on, each case sets the slot and then calls
                        ' UpdateDisplays followed by UpdateProfileStatus. Controller 4 takes slot
                        ' 3.
                        rowIndex = 3
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo4, ControlMain4, IControl4, IAlarm1_4,
                                                 IAlarm2_4, ILimit4, Itune4, rowIndex, ISetupGraph4, IDataLogSetup4, IProfileEditor4, IVariables4, IAnalog4, IOpenLoop4, SerialComsFinished4)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime4, Alarm1, ControlMain4, IAlarm1_4, SetupInfo4, SerialComsFinished4)
                    Case 5
                        ' Controller 5 takes slot 4. The pattern is the same in every case from
                        ' here: slot n minus 1, then both update calls with the same serial
                        ' control and handle.
                        rowIndex = 4
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo5, ControlMain5, IControl5, IAlarm1_5,
                                                 IAlarm2_5, ILimit5, Itune5, rowIndex, ISetupGraph5, IDataLogSetup5, IProfileEditor5, IVariables5, IAnalog5, IOpenLoop5, SerialComsFinished5)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime5, Alarm1, ControlMain5, IAlarm1_5, SetupInfo5, SerialComsFinished5)
                    Case 6
                        rowIndex = 5
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo6, ControlMain6, IControl6, IAlarm1_6,
                                                 IAlarm2_6, ILimit6, Itune6, rowIndex, ISetupGraph6, IDataLogSetup6, IProfileEditor6, IVariables6, IAnalog6, IOpenLoop6, SerialComsFinished6)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime6, Alarm1, ControlMain6, IAlarm1_6, SetupInfo6, SerialComsFinished6)
                    Case 7
                        rowIndex = 6
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo7, ControlMain7, IControl7, IAlarm1_7,
                                                 IAlarm2_7, ILimit7, Itune7, rowIndex, ISetupGraph7, IDataLogSetup7, IProfileEditor7, IVariables7, IAnalog7, IOpenLoop7, SerialComsFinished7)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime7, Alarm1, ControlMain7, IAlarm1_7, SetupInfo7, SerialComsFinished7)
                    Case 8
                        rowIndex = 7
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo8, ControlMain8, IControl8, IAlarm1_8,
                                                 IAlarm2_8, ILimit8, Itune8, rowIndex, ISetupGraph8, IDataLogSetup8, IProfileEditor8, IVariables8, IAnalog8, IOpenLoop8, SerialComsFinished8)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime8, Alarm1, ControlMain8, IAlarm1_8, SetupInfo8, SerialComsFinished8)
                    Case 9
                        rowIndex = 8
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo9, ControlMain9, IControl9, IAlarm1_9,
                                                 IAlarm2_9, ILimit9, Itune9, rowIndex, ISetupGraph9, IDataLogSetup9, IProfileEditor9, IVariables9, IAnalog9, IOpenLoop9, SerialComsFinished9)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime9, Alarm1, ControlMain9, IAlarm1_9, SetupInfo9, SerialComsFinished9)
                    Case 10
                        ' Case numbers run from 1 to 50 and slots from 0 to 49. Adding a
                        ' controller beyond 50 needs a new case here and a matching case in the
                        ' Select below, because any other LastSerialComs value refreshes nothing.
                        rowIndex = 9
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo10, ControlMain10, IControl10, IAlarm1_10,
                                                 IAlarm2_10, ILimit10, ITune10, rowIndex, ISetupGraph10, IDataLogSetup10, IProfileEditor10, IVariables10, IAnalog10, IOpenLoop10, SerialComsFinished10)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime10, Alarm1, ControlMain10, IAlarm1_10, SetupInfo10, SerialComsFinished10)
                    Case 11
                        rowIndex = 10
                        ' The same AxMbaxp51Serial control is passed for every controller, so the
                        ' update calls read this reply from the one control that raised the event.
                        ' Only the records, screens, profile time and finished flag differ between
                        ' cases.
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo11, ControlMain11, IControl11, IAlarm1_11,
                                                 IAlarm2_11, ILimit11, ITune11, rowIndex, ISetupGraph11, IDataLogSetup11, IProfileEditor11, IVariables11, IAnalog11, IOpenLoop11, SerialComsFinished11)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime11, Alarm1, ControlMain11, IAlarm1_11, SetupInfo11, SerialComsFinished11)
                    Case 12
                        rowIndex = 11
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo12, ControlMain12, IControl12, IAlarm1_12,
                                                 IAlarm2_12, ILimit12, ITune12, rowIndex, ISetupGraph12, IDataLogSetup12, IProfileEditor12, IVariables12, IAnalog12, IOpenLoop12, SerialComsFinished12)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime12, Alarm1, ControlMain12, IAlarm1_12, SetupInfo12, SerialComsFinished12)
                    Case 13
                        rowIndex = 12
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo13, ControlMain13, IControl13, IAlarm1_13,
                                                 IAlarm2_13, ILimit13, ITune13, rowIndex, ISetupGraph13, IDataLogSetup13, IProfileEditor13, IVariables13, IAnalog13, IOpenLoop13, SerialComsFinished13)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime13, Alarm1, ControlMain13, IAlarm1_13, SetupInfo13, SerialComsFinished13)
                    Case 14
                        rowIndex = 13
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo14, ControlMain14, IControl14, IAlarm1_14,
                                                 IAlarm2_14, ILimit14, ITune14, rowIndex, ISetupGraph14, IDataLogSetup14, IProfileEditor14, IVariables14, IAnalog14, IOpenLoop14, SerialComsFinished14)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime14, Alarm1, ControlMain14, IAlarm1_14, SetupInfo14, SerialComsFinished14)
                    Case 15
                        rowIndex = 14
                        ' As a worked example, for controller 15 rowIndex is 14, and
                        ' SerialComsFinished15 and ProfileTime15 are the per-controller values
                        ' handed on to the two update calls.
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo15, ControlMain15, IControl15, IAlarm1_15,
                                                 IAlarm2_15, ILimit15, ITune15, rowIndex, ISetupGraph15, IDataLogSetup15, IProfileEditor15, IVariables15, IAnalog15, IOpenLoop15, SerialComsFinished15)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime15, Alarm1, ControlMain15, IAlarm1_15, SetupInfo15, SerialComsFinished15)
                    Case 16
                        rowIndex = 15
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo16, ControlMain16, IControl16, IAlarm1_16,
                                                 IAlarm2_16, ILimit16, ITune16, rowIndex, ISetupGraph16, IDataLogSetup16, IProfileEditor16, IVariables16, IAnalog16, IOpenLoop16, SerialComsFinished16)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime16, Alarm1, ControlMain16, IAlarm1_16, SetupInfo16, SerialComsFinished16)
                    Case 17
                        rowIndex = 16
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo17, ControlMain17, IControl17, IAlarm1_17,
                                                 IAlarm2_17, ILimit17, ITune17, rowIndex, ISetupGraph17, IDataLogSetup17, IProfileEditor17, IVariables17, IAnalog17, IOpenLoop17, SerialComsFinished17)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime17, Alarm1, ControlMain17, IAlarm1_17, SetupInfo17, SerialComsFinished17)
                    Case 18
                        rowIndex = 17
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo18, ControlMain18, IControl18, IAlarm1_18,
                                                 IAlarm2_18, ILimit18, ITune18, rowIndex, ISetupGraph18, IDataLogSetup18, IProfileEditor18, IVariables18, IAnalog18, IOpenLoop18, SerialComsFinished18)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime18, Alarm1, ControlMain18, IAlarm1_18, SetupInfo18, SerialComsFinished18)
                    Case 19
                        rowIndex = 18
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo19, ControlMain19, IControl19, IAlarm1_19,
                                                 IAlarm2_19, ILimit19, ITune19, rowIndex, ISetupGraph19, IDataLogSetup19, IProfileEditor19, IVariables19, IAnalog19, IOpenLoop19, SerialComsFinished19)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime19, Alarm1, ControlMain19, IAlarm1_19, SetupInfo19, SerialComsFinished19)
                    Case 20
                        rowIndex = 19
                        ' Each case stands alone: nothing carries over from one case to the next.
                        ' A single reply therefore refreshes at most one controller's screens and
                        ' profile status.
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo20, ControlMain20, IControl20, IAlarm1_20,
                                                 IAlarm2_20, ILimit20, ITune20, rowIndex, ISetupGraph20, IDataLogSetup20, IProfileEditor20, IVariables20, IAnalog20, IOpenLoop20, SerialComsFinished20)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime20, Alarm1, ControlMain20, IAlarm1_20, SetupInfo20, SerialComsFinished20)
                    Case 21
                        rowIndex = 20
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo21, ControlMain21, IControl21, IAlarm1_21,
                                                 IAlarm2_21, ILimit21, ITune21, rowIndex, ISetupGraph21, IDataLogSetup21, IProfileEditor21, IVariables21, IAnalog21, IOpenLoop20, SerialComsFinished21)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime21, Alarm1, ControlMain21, IAlarm1_21, SetupInfo21, SerialComsFinished21)
                    Case 22
                        rowIndex = 21
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo22, ControlMain22, IControl22, IAlarm1_22,
                                                 IAlarm2_22, ILimit22, ITune22, rowIndex, ISetupGraph22, IDataLogSetup22, IProfileEditor22, IVariables22, IAnalog22, IOpenLoop20, SerialComsFinished22)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime22, Alarm1, ControlMain22, IAlarm1_22, SetupInfo22, SerialComsFinished22)
                    Case 23
                        rowIndex = 22
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo23, ControlMain23, IControl23, IAlarm1_23,
                                                 IAlarm2_23, ILimit23, ITune23, rowIndex, ISetupGraph23, IDataLogSetup23, IProfileEditor23, IVariables23, IAnalog23, IOpenLoop20, SerialComsFinished23)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime23, Alarm1, ControlMain23, IAlarm1_23, SetupInfo23, SerialComsFinished23)
                    Case 24
                        rowIndex = 23
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo24, ControlMain24, IControl24, IAlarm1_24,
                                                 IAlarm2_24, ILimit24, ITune24, rowIndex, ISetupGraph24, IDataLogSetup24, IProfileEditor24, IVariables24, IAnalog24, IOpenLoop20, SerialComsFinished24)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime24, Alarm1, ControlMain24, IAlarm1_24, SetupInfo24, SerialComsFinished24)
                    Case 25
                        rowIndex = 24
                        ' Controller 25 takes slot 24. Its setup, main, control, alarm, limit,
                        ' tuning, graph, logging, editor and variables objects all carry the
                        ' number 25. A change to one controller's screen set must keep the index
                        ' matched across both calls in the case.
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo25, ControlMain25, IControl25, IAlarm1_25,
                                                 IAlarm2_25, ILimit25, ITune25, rowIndex, ISetupGraph25, IDataLogSetup25, IProfileEditor25, IVariables25, IAnalog25, IOpenLoop20, SerialComsFinished25)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime25, Alarm1, ControlMain25, IAlarm1_25, SetupInfo25, SerialComsFinished25)
                    Case 26
                        rowIndex = 25
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo26, ControlMain26, IControl26, IAlarm1_26,
                                                 IAlarm2_26, ILimit26, ITune26, rowIndex, ISetupGraph26, IDataLogSetup26, IProfileEditor26, IVariables26, IAnalog1, IOpenLoop20, SerialComsFinished26)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime26, Alarm1, ControlMain26, IAlarm1_26, SetupInfo26, SerialComsFinished26)
                    Case 27
                        rowIndex = 26
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo27, ControlMain27, IControl27, IAlarm1_27,
                                                 IAlarm2_27, ILimit27, ITune27, rowIndex, ISetupGraph27, IDataLogSetup27, IProfileEditor27, IVariables27, IAnalog1, IOpenLoop20, SerialComsFinished27)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime27, Alarm1, ControlMain27, IAlarm1_27, SetupInfo27, SerialComsFinished27)
                    Case 28
                        rowIndex = 27
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo28, ControlMain28, IControl28, IAlarm1_28,
                                                 IAlarm2_28, ILimit28, ITune28, rowIndex, ISetupGraph28, IDataLogSetup28, IProfileEditor28, IVariables28, IAnalog1, IOpenLoop20, SerialComsFinished28)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime28, Alarm1, ControlMain28, IAlarm1_28, SetupInfo28, SerialComsFinished28)
                    Case 29
                        rowIndex = 28
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo29, ControlMain29, IControl29, IAlarm1_29,
                                                 IAlarm2_29, ILimit29, ITune29, rowIndex, ISetupGraph29, IDataLogSetup29, IProfileEditor29, IVariables29, IAnalog1, IOpenLoop20, SerialComsFinished29)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime29, Alarm1, ControlMain29, IAlarm1_29, SetupInfo29, SerialComsFinished29)
                    Case 30
                        rowIndex = 29
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo30, ControlMain30, IControl30, IAlarm1_30,
                                                 IAlarm2_30, ILimit30, ITune30, rowIndex, ISetupGraph30, IDataLogSetup30, IProfileEditor30, IVariables30, IAnalog1, IOpenLoop20, SerialComsFinished30)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime30, Alarm1, ControlMain30, IAlarm1_30, SetupInfo30, SerialComsFinished30)
                    Case 31
                        rowIndex = 30
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo31, ControlMain31, IControl31, IAlarm1_31,
                                                 IAlarm2_31, ILimit31, ITune31, rowIndex, ISetupGraph31, IDataLogSetup31, IProfileEditor31, IVariables31, IAnalog1, IOpenLoop20, SerialComsFinished31)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime31, Alarm1, ControlMain31, IAlarm1_31, SetupInfo31, SerialComsFinished31)
                    Case 32
                        rowIndex = 31
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo32, ControlMain32, IControl32, IAlarm1_32,
                                                 IAlarm2_32, ILimit32, ITune32, rowIndex, ISetupGraph32, IDataLogSetup32, IProfileEditor32, IVariables32, IAnalog1, IOpenLoop20, SerialComsFinished32)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime32, Alarm1, ControlMain32, IAlarm1_32, SetupInfo32, SerialComsFinished32)
                    Case 33
                        rowIndex = 32
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo33, ControlMain33, IControl33, IAlarm1_33,
                                                 IAlarm2_33, ILimit33, ITune33, rowIndex, ISetupGraph33, IDataLogSetup33, IProfileEditor33, IVariables33, IAnalog1, IOpenLoop20, SerialComsFinished33)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime33, Alarm1, ControlMain33, IAlarm1_33, SetupInfo33, SerialComsFinished33)
                    Case 34
                        rowIndex = 33
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo34, ControlMain34, IControl34, IAlarm1_34,
                                                 IAlarm2_34, ILimit34, ITune34, rowIndex, ISetupGraph34, IDataLogSetup34, IProfileEditor34, IVariables34, IAnalog1, IOpenLoop20, SerialComsFinished34)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime34, Alarm1, ControlMain34, IAlarm1_34, SetupInfo34, SerialComsFinished34)
                    Case 35
                        rowIndex = 34
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo35, ControlMain35, IControl35, IAlarm1_35,
                                                 IAlarm2_35, ILimit35, ITune35, rowIndex, ISetupGraph35, IDataLogSetup35, IProfileEditor35, IVariables35, IAnalog1, IOpenLoop20, SerialComsFinished35)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime35, Alarm1, ControlMain35, IAlarm1_35, SetupInfo35, SerialComsFinished35)
                    Case 36
                        rowIndex = 35
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo36, ControlMain36, IControl36, IAlarm1_36,
                                                 IAlarm2_36, ILimit36, ITune36, rowIndex, ISetupGraph36, IDataLogSetup36, IProfileEditor36, IVariables36, IAnalog1, IOpenLoop20, SerialComsFinished36)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime36, Alarm1, ControlMain36, IAlarm1_36, SetupInfo36, SerialComsFinished36)
                    Case 37
                        rowIndex = 36
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo37, ControlMain37, IControl37, IAlarm1_37,
                                                 IAlarm2_37, ILimit37, ITune37, rowIndex, ISetupGraph37, IDataLogSetup37, IProfileEditor37, IVariables37, IAnalog1, IOpenLoop20, SerialComsFinished37)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime37, Alarm1, ControlMain37, IAlarm1_37, SetupInfo37, SerialComsFinished37)
                    Case 38
                        rowIndex = 37
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo38, ControlMain38, IControl38, IAlarm1_38,
                                                 IAlarm2_38, ILimit38, ITune38, rowIndex, ISetupGraph38, IDataLogSetup38, IProfileEditor38, IVariables38, IAnalog1, IOpenLoop20, SerialComsFinished38)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime38, Alarm1, ControlMain38, IAlarm1_38, SetupInfo38, SerialComsFinished38)
                    Case 39
                        rowIndex = 38
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo39, ControlMain39, IControl39, IAlarm1_39,
                                                 IAlarm2_39, ILimit39, ITune39, rowIndex, ISetupGraph39, IDataLogSetup39, IProfileEditor39, IVariables39, IAnalog1, IOpenLoop20, SerialComsFinished39)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime39, Alarm1, ControlMain39, IAlarm1_39, SetupInfo39, SerialComsFinished39)
                    Case 40
                        rowIndex = 39
                        ' As a worked example, if LastSerialComs is 40, this case refreshes
                        ' controller 40 in slot 39. If the finished-flag check below then passes
                        ' and GotoNext.Controller returns 41, the next ResultOk reply is routed to
                        ' case 41.
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo40, ControlMain40, IControl40, IAlarm1_40,
                                                 IAlarm2_40, ILimit40, ITune40, rowIndex, ISetupGraph40, IDataLogSetup40, IProfileEditor40, IVariables40, IAnalog1, IOpenLoop20, SerialComsFinished40)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime40, Alarm1, ControlMain40, IAlarm1_40, SetupInfo40, SerialComsFinished40)
                    Case 41
                        rowIndex = 40
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo41, ControlMain41, IControl41, IAlarm1_41,
                                                 IAlarm2_41, ILimit41, ITune41, rowIndex, ISetupGraph41, IDataLogSetup41, IProfileEditor41, IVariables41, IAnalog1, IOpenLoop20, SerialComsFinished41)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime41, Alarm1, ControlMain41, IAlarm1_41, SetupInfo41, SerialComsFinished41)
                    Case 42
                        rowIndex = 41
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo42, ControlMain42, IControl42, IAlarm1_42,
                                                 IAlarm2_42, ILimit42, ITune42, rowIndex, ISetupGraph42, IDataLogSetup42, IProfileEditor42, IVariables42, IAnalog1, IOpenLoop20, SerialComsFinished42)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime42, Alarm1, ControlMain42, IAlarm1_42, SetupInfo42, SerialComsFinished42)
                    Case 43
                        rowIndex = 42
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo43, ControlMain43, IControl43, IAlarm1_43,
                                                 IAlarm2_43, ILimit43, ITune43, rowIndex, ISetupGraph43, IDataLogSetup43, IProfileEditor43, IVariables43, IAnalog1, IOpenLoop20, SerialComsFinished43)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime43, Alarm1, ControlMain43, IAlarm1_43, SetupInfo43, SerialComsFinished43)
                    Case 44
                        rowIndex = 43
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo44, ControlMain44, IControl44, IAlarm1_44,
                                                 IAlarm2_44, ILimit44, ITune44, rowIndex, ISetupGraph44, IDataLogSetup44, IProfileEditor44, IVariables44, IAnalog1, IOpenLoop20, SerialComsFinished44)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime44, Alarm1, ControlMain44, IAlarm1_44, SetupInfo44, SerialComsFinished44)
                    Case 45
                        rowIndex = 44
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo45, ControlMain45, IControl45, IAlarm1_45,
                                                 IAlarm2_45, ILimit45, ITune45, rowIndex, ISetupGraph45, IDataLogSetup45, IProfileEditor45, IVariables45, IAnalog1, IOpenLoop20, SerialComsFinished45)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime45, Alarm1, ControlMain45, IAlarm1_45, SetupInfo45, SerialComsFinished45)
                    Case 46
                        rowIndex = 45
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo46, ControlMain46, IControl46, IAlarm1_46,
                                                 IAlarm2_46, ILimit46, ITune46, rowIndex, ISetupGraph46, IDataLogSetup46, IProfileEditor46, IVariables46, IAnalog1, IOpenLoop20, SerialComsFinished46)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime46, Alarm1, ControlMain46, IAlarm1_46, SetupInfo46, SerialComsFinished46)
                    Case 47
                        rowIndex = 46
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo47, ControlMain47, IControl47, IAlarm1_47,
                                                 IAlarm2_47, ILimit47, ITune47, rowIndex, ISetupGraph47, IDataLogSetup47, IProfileEditor47, IVariables47, IAnalog1, IOpenLoop20, SerialComsFinished47)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime47, Alarm1, ControlMain47, IAlarm1_47, SetupInfo47, SerialComsFinished47)
                    Case 48
                        rowIndex = 47
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo48, ControlMain48, IControl48, IAlarm1_48,
                                                 IAlarm2_48, ILimit48, ITune48, rowIndex, ISetupGraph48, IDataLogSetup48, IProfileEditor48, IVariables48, IAnalog1, IOpenLoop20, SerialComsFinished48)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime48, Alarm1, ControlMain48, IAlarm1_48, SetupInfo48, SerialComsFinished48)
                    Case 49
                        rowIndex = 48
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo49, ControlMain49, IControl49, IAlarm1_49,
                                                 IAlarm2_49, ILimit49, ITune49, rowIndex, ISetupGraph49, IDataLogSetup49, IProfileEditor49, IVariables49, IAnalog1, IOpenLoop20, SerialComsFinished49)
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime49, Alarm1, ControlMain49, IAlarm1_49, SetupInfo49, SerialComsFinished49)
                    Case 50
                        rowIndex = 49
                        ' Controller 50 is the last slot, 49. Which controller follows it is
                        ' decided by GotoNext.Controller, not by this Select.
                        UpdateGUI.UpdateDisplays(AxMbaxp51Serial, e.handle, SetupInfo50, ControlMain50, IControl50, IAlarm1_50,
                                                 IAlarm2_50, ILimit50, ITune50, rowIndex, ISetupGraph50, IDataLogSetup50, IProfileEditor50, IVariables50, IAnalog1, IOpenLoop20, SerialComsFinished50)
                        ' After this call control always falls through to the finished-flag check
                        ' below, whichever case ran or if none did.
                        ProfileSerialGUI.UpdateProfileStatus(AxMbaxp51Serial, e.handle, rowIndex, ProfileTime50, Alarm1, ControlMain50, IAlarm1_50, SetupInfo50, SerialComsFinished50)

                End Select
                'We identify when the last com has been completed so we will keep track of the active reading of the control

                If SerialComsFinished1 = -1 Then 'This is so we can more quickly update the controller that we were reading last
                    LastSerialComs = LastSerialComs
                    ' The poll moves on only when SerialComsFinished1 reads -1; that flag is
                    ' tested whichever controller this reply refreshed. GotoNext.Controller takes
                    ' the index just served and returns the one to poll next. Storing it in
                    ' LastSerialComs makes it the case the following ResultOk reply is routed to.
                    LastSerialComs = GotoNext.Controller(LastSerialComs)
                    ' The new index is mapped to its own records: index n selects ControlMain n
                    ' and SetupInfo n, so 17 selects ControlMain17 and SetupInfo17. An index
                    ' outside 1 to 50 leaves the controller 1 defaults set at the top of the
                    ' handler.
                    Select Case LastSerialComs
                        Case 1 : Controller = ControlMain1 : SetupX = SetupInfo1
                        Case 2 : Controller = ControlMain2 : SetupX = SetupInfo2
                        Case 3 : Controller = ControlMain3 : SetupX = SetupInfo3
                        Case 4 : Controller = ControlMain4 : SetupX = SetupInfo4
                        Case 5 : Controller = ControlMain5 : SetupX = SetupInfo5
                        Case 6 : Controller = ControlMain6 : SetupX = SetupInfo6
                        Case 7 : Controller = ControlMain7 : SetupX = SetupInfo7
                        Case 8 : Controller = ControlMain8 : SetupX = SetupInfo8
                        Case 9 : Controller = ControlMain9 : SetupX = SetupInfo9
                        Case 10 : Controller = ControlMain10 : SetupX = SetupInfo10
                        Case 11 : Controller = ControlMain11 : SetupX = SetupInfo11
                        Case 12 : Controller = ControlMain12 : SetupX = SetupInfo12
                        Case 13 : Controller = ControlMain13 : SetupX = SetupInfo13
                        Case 14 : Controller = ControlMain14 : SetupX = SetupInfo14
                        Case 15 : Controller = ControlMain15 : SetupX = SetupInfo15
                        Case 16 : Controller = ControlMain16 : SetupX = SetupInfo16
                        Case 17 : Controller = ControlMain17 : SetupX = SetupInfo17
                        Case 18 : Controller = ControlMain18 : SetupX = SetupInfo18
                        Case 19 : Controller = ControlMain19 : SetupX = SetupInfo19
                        Case 20 : Controller = ControlMain20 : SetupX = SetupInfo20
                        Case 21 : Controller = ControlMain21 : SetupX = SetupInfo21
                        Case 22 : Controller = ControlMain22 : SetupX = SetupInfo22
                        Case 23 : Controller = ControlMain23 : SetupX = SetupInfo23
                        Case 24 : Controller = ControlMain24 : SetupX = SetupInfo24
                        ' Only the main and setup records are switched here. The screen objects
                        ' are chosen per reply in the Select above, and ChangeMain.Address is
                        ' given just these two records plus Offset.
                        Case 25 : Controller = ControlMain25 : SetupX = SetupInfo25
                        Case 26 : Controller = ControlMain26 : SetupX = SetupInfo26
                        Case 27 : Controller = ControlMain27 : SetupX = SetupInfo27
                        Case 28 : Controller = ControlMain28 : SetupX = SetupInfo28
                        Case 29 : Controller = ControlMain29 : SetupX = SetupInfo29
                        Case 30 : Controller = ControlMain30 : SetupX = SetupInfo30
                        Case 31 : Controller = ControlMain31 : SetupX = SetupInfo31
                        Case 32 : Controller = ControlMain32 : SetupX = SetupInfo32
                        Case 33 : Controller = ControlMain33 : SetupX = SetupInfo33
                        Case 34 : Controller = ControlMain34 : SetupX = SetupInfo34
                        Case 35 : Controller = ControlMain35 : SetupX = SetupInfo35
                        Case 36 : Controller = ControlMain36 : SetupX = SetupInfo36
                        Case 37 : Controller = ControlMain37 : SetupX = SetupInfo37
                        Case 38 : Controller = ControlMain38 : SetupX = SetupInfo38
                        Case 39 : Controller = ControlMain39 : SetupX = SetupInfo39
                        Case 40 : Controller = ControlMain40 : SetupX = SetupInfo40
                        Case 41 : Controller = ControlMain41 : SetupX = SetupInfo41
                        Case 42 : Controller = ControlMain42 : SetupX = SetupInfo42
                        Case 43 : Controller = ControlMain43 : SetupX = SetupInfo43
                        Case 44 : Controller = ControlMain44 : SetupX = SetupInfo44
                        Case 45 : Controller = ControlMain45 : SetupX = SetupInfo45
                        Case 46 : Controller = ControlMain46 : SetupX = SetupInfo46
                        Case 47 : Controller = ControlMain47 : SetupX = SetupInfo47
                        Case 48 : Controller = ControlMain48 : SetupX = SetupInfo48
                        Case 49 : Controller = ControlMain49 : SetupX = SetupInfo49
                        ' Case 50 is the highest index mapped here and matches the last dispatch
                        ' case above. Both Selects must be extended together if the controller
                        ' count grows.
                        Case 50 : Controller = ControlMain50 : SetupX = SetupInfo50
                    End Select
                    ' One serial control serves all fifty controllers. The chosen controller's
                    ' main and setup records and Offset are handed to ChangeMain.Address with
                    ' AxMbaxp51Serial right after LastSerialComs changes, so the control is set up
                    ' for the controller that the next reply will be routed to.
                    ChangeMain.Address(AxMbaxp51Serial, Controller, SetupX, Offset)
                    ' A pending AddNewWELVIMEX request is cleared only after the poll has moved to the
                    ' next controller. It stays set across replies whose handle is zero or whose
                    ' finished-flag check does not pass.
                    If AddNewWELVIMEX = True Then AddNewWELVIMEX = False

                End If

            End If
        Catch ex As Exception
            System.Diagnostics.Trace.TraceError("AxMbaxp51Serial_ResultOk: " & ex.ToString())
        End Try
    End Sub 'AxMbaxp51Serial_ResultOk


End Class
