''' <summary>
''' Holds only shared members and no state of its own. Everything it changes lives on MainStartup
''' and on the objects it is handed, so calls from anywhere share the same tabs, grids, Modbus
''' controls and data-log settings.
''' </summary>
Public Class AddNewRow

    ''' <summary>
    ''' Brings one configured controller into the window. It binds that controller's form objects,
    ''' adds its tab, and picks and configures the Modbus control from the channel number. It then
    ''' polls, or for channel 8 reads the monitor device, and finally loads the per-controller
    ''' data-log settings. The order matters: the tab is added before polling so the last-tab
    ''' handling below finds it, and ComPort is configured before StartPolling uses it. ComPort is
    ''' passed ByVal, so replacing it below only changes the local reference and not the caller's
    ''' variable.
    ''' </summary>
    Public Shared Sub AddRow(ByVal ComPort As AxMBAXPLib.AxMbaxp, ByVal SetupInfoTemp As SetupInfo)
        ' Guards against adding the same controller twice: a tab whose caption equals WelvimexName ends
        ' the call before any control, link or grid is touched. The match is exact and
        ' case-sensitive, so a tab whose caption was rewritten to the Off-Line text further down
        ' no longer matches its name.
        For I As Integer = 0 To MainStartup.MainTab.TabPages.Count - 1
            If MainStartup.MainTab.TabPages(I).Text = SetupInfoTemp.WelvimexName Then Exit Sub
        Next

        ' These locals start out bound to the shared first-set instances (Itune1, IControl1,
        ' MainStartup.ControlMain1 and so on). All later steps work through these locals rather
        ' than through the shared names.
        Dim WELVIMEX1 As Tune = Itune1
        Dim WELVIMEXUnit1 As String = ""
        Dim WelvimexSystem As Main1 = MainStartup.ControlMain1

        Dim WelvimexControl As Control1 = IControl1
        Dim WelvimexAlarm1 As Alarm1 = IAlarm1_1
        Dim WelvimexAlarm2 As Alarm2 = IAlarm2_1
        Dim path As String = System.IO.Path.GetDirectoryName(System.Environment.GetCommandLineArgs()(0))
        Dim iniFile As String = System.IO.Path.Combine(path, WELVIMEXUnit1)
        Dim F4SetupGraph1 As SetupGraph = ISetupGraph1
        Dim WelvimexDataLog1 As DataLogSetup = IDataLogSetup1
        Dim WelvimexProfile1 As ProfileEditor = IProfileEditor1
        Dim WelvimexLimits1 As Limit = ILimit1
        Dim WelvimexReportView As ViewData = IViewData1
        Dim WelvimexSoftAlarms As SoftAlarms = ISoftAlarms1
        Dim WELVIMEXSet As F4SetupEdit = IF4SetupEdit1
        Dim WELVIMEXSetupEdit As SetupEdit = ISetupEdit1
        Dim F4TPMSetupEdit1 As PMSetupEdit = IPMSetupEdit1
        Dim WelvimexDataLogSet As DataLogSettings = MainStartup.DataLogSettings1
        Dim WelvimexVariables1 As Variables = IVariables1
        Dim WelvimexReportMgr As ReportMgr = MainStartup.ReportSettings1
        ' WelvimexAnalog, WelvimexDatabase, WelvimexTolerance and WelvimexPidSets are declared without a value. They
        ' only ever hold something if SelectForm.Used assigns them, and nothing later in this
        ' method reads them.
        Dim WelvimexAnalog As Analog
        Dim WelvimexDatabase As Database
        Dim WelvimexTolerance As Tolerance
        Dim WelvimexPidSets As PidSets
        Dim ComPortOld = 1
        Dim NewPath As String = ""
        Try
            ' The controller number goes in as a string together with every form local. The
            ' following steps assume that after this call the locals refer to the forms for
            ' SetupInfoTemp.WelvimexNumber.
            SelectForm.Used(SetupInfoTemp.WelvimexNumber.ToString,
                            WelvimexSystem, ComPort, SetupInfoTemp, WelvimexControl, WelvimexAlarm1, WelvimexAlarm2, WELVIMEXUnit1, WELVIMEX1, WelvimexDataLog1,
                            WelvimexLimits1, WelvimexReportView, WELVIMEXSetupEdit, WELVIMEXSet, WelvimexSoftAlarms, WelvimexProfile1, F4SetupGraph1,
                            F4TPMSetupEdit1, WelvimexDataLogSet, WelvimexVariables1, WelvimexAnalog, WelvimexDatabase, WelvimexReportMgr, WelvimexTolerance, WelvimexPidSets)

            ' Channel 8 gets no tab of its own; it is handled by the monitor branch further down.
            ' For every other channel the tab page and ControlMain instance are chosen by
            ' WelvimexNumber. A number outside 1 to 50 matches no case, so no tab is added, although
            ' the link setup and polling below still run.
            If SetupInfoTemp.F4ChannelNumber <> 8 Then
                Select Case (SetupInfoTemp.WelvimexNumber)
                    Case 1
                        ' TabPages.Add appends at the end of the collection. That is why the
                        ' failure branch later treats TabPages(Count - 1) as this controller's
                        ' tab. The control is renamed after it is placed on the page, so code that
                        ' finds it by name sees "ControlMainN".
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX1)
                        MainStartup.WELVIMEX1.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX1.Controls.Add(MainStartup.ControlMain1)
                        MainStartup.ControlMain1.Name = "ControlMain1"
                    Case 2
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX2)
                        MainStartup.WELVIMEX2.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX2.Controls.Add(MainStartup.ControlMain2)
                        MainStartup.ControlMain2.Name = "ControlMain2"
                    Case 3
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX3)
                        MainStartup.WELVIMEX3.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX3.Controls.Add(MainStartup.ControlMain3)
                        MainStartup.ControlMain3.Name = "ControlMain3"
                    Case 4
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX4)
                        MainStartup.WELVIMEX4.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX4.Controls.Add(MainStartup.ControlMain4)
                        MainStartup.ControlMain4.Name = "ControlMain4"
                    Case 5
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX5)
                        MainStartup.WELVIMEX5.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX5.Controls.Add(MainStartup.ControlMain5)
                        MainStartup.ControlMain5.Name = "ControlMain5"
                    Case 6
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX6)
                        MainStartup.WELVIMEX6.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX6.Controls.Add(MainStartup.ControlMain6)
                        MainStartup.ControlMain6.Name = "ControlMain6"
                    Case 7
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX7)
                        MainStartup.WELVIMEX7.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX7.Controls.Add(MainStartup.ControlMain7)
                        MainStartup.ControlMain7.Name = "ControlMain7"
                    Case 8
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX8)
                        MainStartup.WELVIMEX8.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX8.Controls.Add(MainStartup.ControlMain8)
                        MainStartup.ControlMain8.Name = "ControlMain8"
                    Case 9
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX9)
                        MainStartup.WELVIMEX9.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX9.Controls.Add(MainStartup.ControlMain9)
                        MainStartup.ControlMain9.Name = "ControlMain9"
                    Case 10
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX10)
                        MainStartup.WELVIMEX10.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX10.Controls.Add(MainStartup.ControlMain10)
                        MainStartup.ControlMain10.Name = "ControlMain10"
                    Case 11
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX11)
                        MainStartup.WELVIMEX11.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX11.Controls.Add(MainStartup.ControlMain11)
                        MainStartup.ControlMain11.Name = "ControlMain11"
                    Case 12
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX12)
                        MainStartup.WELVIMEX12.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX12.Controls.Add(MainStartup.ControlMain12)
                        MainStartup.ControlMain12.Name = "ControlMain12"
                    Case 13
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX13)
                        MainStartup.WELVIMEX13.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX13.Controls.Add(MainStartup.ControlMain13)
                        MainStartup.ControlMain13.Name = "ControlMain13"
                    Case 14
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX14)
                        MainStartup.WELVIMEX14.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX14.Controls.Add(MainStartup.ControlMain14)
                        MainStartup.ControlMain14.Name = "ControlMain14"
                    Case 15
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX15)
                        MainStartup.WELVIMEX15.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX15.Controls.Add(MainStartup.ControlMain15)
                        MainStartup.ControlMain15.Name = "ControlMain15"
                    Case 16
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX16)
                        MainStartup.WELVIMEX16.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX16.Controls.Add(MainStartup.ControlMain16)
                        MainStartup.ControlMain16.Name = "ControlMain16"
                    Case 17
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX17)
                        MainStartup.WELVIMEX17.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX17.Controls.Add(MainStartup.ControlMain17)
                        MainStartup.ControlMain17.Name = "ControlMain17"
                    Case 18
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX18)
                        MainStartup.WELVIMEX18.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX18.Controls.Add(MainStartup.ControlMain18)
                        MainStartup.ControlMain18.Name = "ControlMain18"
                    Case 19
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX19)
                        MainStartup.WELVIMEX19.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX19.Controls.Add(MainStartup.ControlMain19)
                        MainStartup.ControlMain19.Name = "ControlMain19"
                    Case 20
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX20)
                        MainStartup.WELVIMEX20.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX20.Controls.Add(MainStartup.ControlMain20)
                        MainStartup.ControlMain20.Name = "ControlMain20"
                    Case 21
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX21)
                        MainStartup.WELVIMEX21.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX21.Controls.Add(MainStartup.ControlMain21)
                        MainStartup.ControlMain21.Name = "ControlMain21"
                    Case 22
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX22)
                        MainStartup.WELVIMEX22.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX22.Controls.Add(MainStartup.ControlMain22)
                        MainStartup.ControlMain22.Name = "ControlMain22"
                    Case 23
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX23)
                        MainStartup.WELVIMEX23.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX23.Controls.Add(MainStartup.ControlMain23)
                        MainStartup.ControlMain23.Name = "ControlMain23"
                    Case 24
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX24)
                        MainStartup.WELVIMEX24.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX24.Controls.Add(MainStartup.ControlMain24)
                        MainStartup.ControlMain24.Name = "ControlMain24"
                    Case 25
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX25)
                        MainStartup.WELVIMEX25.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX25.Controls.Add(MainStartup.ControlMain25)
                        MainStartup.ControlMain25.Name = "ControlMain25"
                    Case 26
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX26)
                        MainStartup.WELVIMEX26.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX26.Controls.Add(MainStartup.ControlMain26)
                        MainStartup.ControlMain26.Name = "ControlMain26"
                    Case 27
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX27)
                        MainStartup.WELVIMEX27.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX27.Controls.Add(MainStartup.ControlMain27)
                        MainStartup.ControlMain27.Name = "ControlMain27"
                    Case 28
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX28)
                        MainStartup.WELVIMEX28.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX28.Controls.Add(MainStartup.ControlMain28)
                        MainStartup.ControlMain28.Name = "ControlMain28"
                    Case 29
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX29)
                        MainStartup.WELVIMEX29.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX29.Controls.Add(MainStartup.ControlMain29)
                        MainStartup.ControlMain29.Name = "ControlMain29"
                    Case 30
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX30)
                        MainStartup.WELVIMEX30.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX30.Controls.Add(MainStartup.ControlMain30)
                        MainStartup.ControlMain30.Name = "ControlMain30"
                    Case 31
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX31)
                        MainStartup.WELVIMEX31.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX31.Controls.Add(MainStartup.ControlMain31)
                        MainStartup.ControlMain31.Name = "ControlMain31"
                    Case 32
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX32)
                        MainStartup.WELVIMEX32.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX32.Controls.Add(MainStartup.ControlMain32)
                        MainStartup.ControlMain32.Name = "ControlMain32"
                    Case 33
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX33)
                        MainStartup.WELVIMEX33.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX33.Controls.Add(MainStartup.ControlMain33)
                        MainStartup.ControlMain33.Name = "ControlMain33"
                    Case 34
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX34)
                        MainStartup.WELVIMEX34.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX34.Controls.Add(MainStartup.ControlMain34)
                        ' From controller 34 upward the ControlMain instance is also made visible
                        ' explicitly when it is placed. Numbers 1 to 33 rely on whatever
                        ' visibility the instance already has.
                        MainStartup.ControlMain34.Visible = True
                        MainStartup.ControlMain34.Name = "ControlMain34"
                    Case 35
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX35)
                        MainStartup.WELVIMEX35.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX35.Controls.Add(MainStartup.ControlMain35)
                        MainStartup.ControlMain35.Visible = True
                        MainStartup.ControlMain35.Name = "ControlMain35"
                    Case 36
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX36)
                        MainStartup.WELVIMEX36.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX36.Controls.Add(MainStartup.ControlMain36)
                        MainStartup.ControlMain36.Visible = True
                        MainStartup.ControlMain36.Name = "ControlMain36"
                    Case 37
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX37)
                        MainStartup.WELVIMEX37.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX37.Controls.Add(MainStartup.ControlMain37)
                        MainStartup.ControlMain37.Visible = True
                        MainStartup.ControlMain37.Name = "ControlMain37"
                    Case 38
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX38)
                        MainStartup.WELVIMEX38.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX38.Controls.Add(MainStartup.ControlMain38)
                        MainStartup.ControlMain38.Visible = True
                        MainStartup.ControlMain38.Name = "ControlMain38"
                    Case 39
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX39)
                        MainStartup.WELVIMEX39.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX39.Controls.Add(MainStartup.ControlMain39)
                        MainStartup.ControlMain39.Visible = True
                        MainStartup.ControlMain39.Name = "ControlMain39"
                    Case 40
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX40)
                        MainStartup.WELVIMEX40.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX40.Controls.Add(MainStartup.ControlMain40)
                        MainStartup.ControlMain40.Visible = True
                        MainStartup.ControlMain40.Name = "ControlMain40"
                    Case 41
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX41)
                        MainStartup.WELVIMEX41.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX41.Controls.Add(MainStartup.ControlMain41)
                        MainStartup.ControlMain41.Visible = True
                        MainStartup.ControlMain41.Name = "ControlMain41"
                    Case 42
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX42)
                        MainStartup.WELVIMEX42.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX42.Controls.Add(MainStartup.ControlMain42)
                        MainStartup.ControlMain42.Visible = True
                        MainStartup.ControlMain42.Name = "ControlMain42"
                    Case 43
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX43)
                        MainStartup.WELVIMEX43.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX43.Controls.Add(MainStartup.ControlMain43)
                        MainStartup.ControlMain43.Visible = True
                        MainStartup.ControlMain43.Name = "ControlMain43"
                    Case 44
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX44)
                        MainStartup.WELVIMEX44.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX44.Controls.Add(MainStartup.ControlMain44)
                        MainStartup.ControlMain44.Visible = True
                        MainStartup.ControlMain44.Name = "ControlMain44"
                    Case 45
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX45)
                        MainStartup.WELVIMEX45.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX45.Controls.Add(MainStartup.ControlMain45)
                        MainStartup.ControlMain45.Visible = True
                        MainStartup.ControlMain45.Name = "ControlMain45"
                    Case 46
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX46)
                        MainStartup.WELVIMEX46.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX46.Controls.Add(MainStartup.ControlMain46)
                        MainStartup.ControlMain46.Visible = True
                        MainStartup.ControlMain46.Name = "ControlMain46"
                    Case 47
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX47)
                        MainStartup.WELVIMEX47.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX47.Controls.Add(MainStartup.ControlMain47)
                        MainStartup.ControlMain47.Visible = True
                        MainStartup.ControlMain47.Name = "ControlMain47"
                    Case 48
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX48)
                        MainStartup.WELVIMEX48.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX48.Controls.Add(MainStartup.ControlMain48)
                        MainStartup.ControlMain48.Visible = True
                        MainStartup.ControlMain48.Name = "ControlMain48"
                    Case 49
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX49)
                        MainStartup.WELVIMEX49.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX49.Controls.Add(MainStartup.ControlMain49)
                        MainStartup.ControlMain49.Visible = True
                        MainStartup.ControlMain49.Name = "ControlMain49"
                    Case 50
                        MainStartup.MainTab.TabPages.Add(MainStartup.WELVIMEX50)
                        MainStartup.WELVIMEX50.Text = SetupInfoTemp.WelvimexName
                        MainStartup.WELVIMEX50.Controls.Add(MainStartup.ControlMain50)
                        MainStartup.ControlMain50.Visible = True
                        MainStartup.ControlMain50.Name = "ControlMain50"
                End Select
            End If
            ' The Modbus control is swapped only when SetupInfoTemp.ComPort differs from
            ' ComPortNumber. Otherwise the control passed in is used as is. A ComPortNumber
            ' outside 1 to 51 matches no case and also leaves the passed control in place.
            If SetupInfoTemp.ComPort <> SetupInfoTemp.ComPortNumber Then
                Select Case SetupInfoTemp.ComPortNumber
                    Case 1
                        ComPort = MainStartup.AxMbaxp1
                    Case 2
                        ComPort = MainStartup.AxMbaxp2
                    Case 3
                        ComPort = MainStartup.AxMbaxp3
                    Case 4
                        ComPort = MainStartup.AxMbaxp4
                    Case 5
                        ComPort = MainStartup.AxMbaxp5
                    Case 6
                        ComPort = MainStartup.AxMbaxp6
                    Case 7
                        ComPort = MainStartup.AxMbaxp7
                    Case 8
                        ComPort = MainStartup.AxMbaxp8
                    Case 9
                        ComPort = MainStartup.AxMbaxp9
                    Case 10
                        ComPort = MainStartup.AxMbaxp10
                    Case 11
                        ComPort = MainStartup.AxMbaxp11
                    Case 12
                        ComPort = MainStartup.AxMbaxp12
                    Case 13
                        ComPort = MainStartup.AxMbaxp13
                    Case 14
                        ComPort = MainStartup.AxMbaxp14
                    Case 15
                        ComPort = MainStartup.AxMbaxp15
                    Case 16
                        ComPort = MainStartup.AxMbaxp16
                    Case 17
                        ComPort = MainStartup.AxMbaxp17
                    Case 18
                        ComPort = MainStartup.AxMbaxp18
                    Case 19
                        ComPort = MainStartup.AxMbaxp19
                    Case 20
                        ComPort = MainStartup.AxMbaxp20
                    Case 21
                        ComPort = MainStartup.AxMbaxp21
                    Case 22
                        ComPort = MainStartup.AxMbaxp22
                    Case 23
                        ComPort = MainStartup.AxMbaxp23
                    Case 24
                        ComPort = MainStartup.AxMbaxp24
                    Case 25
                        ComPort = MainStartup.AxMbaxp25
                    Case 26
                        ComPort = MainStartup.AxMbaxp26
                    Case 27
                        ComPort = MainStartup.AxMbaxp27
                    Case 28
                        ComPort = MainStartup.AxMbaxp28
                    Case 29
                        ComPort = MainStartup.AxMbaxp29
                    Case 30
                        ComPort = MainStartup.AxMbaxp30
                    Case 31
                        ComPort = MainStartup.AxMbaxp31
                    Case 32
                        ComPort = MainStartup.AxMbaxp32
                    Case 33
                        ComPort = MainStartup.AxMbaxp33
                    Case 34
                        ComPort = MainStartup.AxMbaxp34
                    Case 35
                        ComPort = MainStartup.AxMbaxp35
                    Case 36
                        ComPort = MainStartup.AxMbaxp36
                    Case 37
                        ComPort = MainStartup.AxMbaxp37
                    Case 38
                        ComPort = MainStartup.AxMbaxp38
                    Case 39
                        ComPort = MainStartup.AxMbaxp39
                    Case 40
                        ComPort = MainStartup.AxMbaxp40
                    Case 41
                        ComPort = MainStartup.AxMbaxp41
                    Case 42
                        ComPort = MainStartup.AxMbaxp42
                    Case 43
                        ComPort = MainStartup.AxMbaxp43
                    Case 44
                        ComPort = MainStartup.AxMbaxp44
                    Case 45
                        ComPort = MainStartup.AxMbaxp45
                    Case 46
                        ComPort = MainStartup.AxMbaxp46
                    Case 47
                        ComPort = MainStartup.AxMbaxp47
                    Case 48
                        ComPort = MainStartup.AxMbaxp48
                    Case 49
                        ComPort = MainStartup.AxMbaxp49
                    Case 50
                        ComPort = MainStartup.AxMbaxp50
                    Case 51
                        ' Number 51 maps to AxMbaxp51Serial instead of following the AxMbaxpN
                        ' pattern used for 1 to 50.
                        ComPort = MainStartup.AxMbaxp51Serial
                End Select
            End If
            ' Chooses the link setup from the channel number and the IPAddress text. Channels 0
            ' and 8 whose address does not mention "Slave" get a network link. Failing that,
            ' channels below 4 whose address does not mention "Server" get serial settings.
            ' Finally channels 1 to 3 whose address does mention "Server" get a network link with
            ' the prefix stripped. For example, channel 0 with a "Slave" address skips the first
            ' branch and is set up as serial by the second.
            If (SetupInfoTemp.F4ChannelNumber = 0 Or SetupInfoTemp.F4ChannelNumber = 8) And Not _
                SetupInfoTemp.IPAddress.ToString.Contains("Slave") Then
                Try
                    ' The address is split on dots and each part goes to one IPAddr property; the
                    ' string parts are converted implicitly on assignment. An address with fewer
                    ' than four parts throws inside this Try and is swallowed. Any octets already
                    ' written then stay set, and Connection and DelayBetweenPoll are not changed.
                    Dim dt() As String = SetupInfoTemp.IPAddress.Split(".")
                    ComPort.IPAddr1 = dt(0)
                    ComPort.IPAddr2 = dt(1)
                    ComPort.IPAddr3 = dt(2)
                    ComPort.IPAddr4 = dt(3)
                    ' Every network branch in this method sets Connection to 0 with a fixed
                    ' DelayBetweenPoll of 15. The serial branches instead set Connection to the
                    ' configured SetupInfoTemp.ComPort and use the program-wide
                    ' MainStartup.PollDelay.
                    ComPort.Connection = 0
                    ComPort.DelayBetweenPoll = 15
                Catch ex As Exception

                End Try
            ElseIf SetupInfoTemp.F4ChannelNumber < 4 And Not _
                SetupInfoTemp.IPAddress.ToString.Contains("Server") Then
                ' Maps the configured baud rate onto the control's BaudRate code: 19200 gives 7,
                ' 38400 gives 8, and every other value, 9600 for instance, falls through to 5.
                If SetupInfoTemp.BaudRate = 19200 Then
                    ComPort.BaudRate = 7
                ElseIf SetupInfoTemp.BaudRate = 38400 Then
                    ComPort.BaudRate = 8
                Else
                    ComPort.BaudRate = 5
                End If


                ' Protocol mode, parity, stop bits and data bits are set to the same fixed codes
                ' for every serial controller. Only the baud code and the port number vary with
                ' the configuration.
                ComPort.ProtocolMode = 0
                ComPort.Parity = 0
                ComPort.StopBits = 0
                ComPort.DataBits = 1
                ComPort.Connection = SetupInfoTemp.ComPort
                ComPort.DelayBetweenPoll = MainStartup.PollDelay
            ElseIf (SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0) Then  'enter the server
                Try 'make server IP connection
                    Dim dt() As String = SetupInfoTemp.IPAddress.Split(".")
                    dt(0) = dt(0).Replace("Server #: ", "")
                    ' Integer.Parse throws on any part that is not a plain number, including a
                    ' label that differs from the exact "Server #: " text. The Catch then swallows
                    ' it, leaving the link partly configured.
                    ComPort.IPAddr1 = Integer.Parse(dt(0))
                    ComPort.IPAddr2 = Integer.Parse(dt(1))
                    ComPort.IPAddr3 = Integer.Parse(dt(2))
                    ComPort.IPAddr4 = Integer.Parse(dt(3))
                    ComPort.Connection = 0
                    ComPort.DelayBetweenPoll = 15
                Catch ex As Exception

                End Try
            End If


            ' A second, independent check for channel 10: greater than 9 and less than 11. It runs
            ' after the block above, which never matches channel 10. An address without "Slave"
            ' becomes a network link, and one with "Slave" becomes a serial link.
            If SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11 And Not _
                SetupInfoTemp.IPAddress.ToString.Contains("Slave") Then 'First try the TCP or LAN slave
                Try
                    Dim dt() As String = SetupInfoTemp.IPAddress.Split(".")
                    dt(0) = dt(0).Replace("RUI ", "")
                    ComPort.IPAddr1 = dt(0)
                    ComPort.IPAddr2 = dt(1)
                    ComPort.IPAddr3 = dt(2)
                    ComPort.IPAddr4 = dt(3)
                    ComPort.Connection = 0
                    ComPort.DelayBetweenPoll = 15
                Catch ex As Exception
                End Try
            ElseIf SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11 And SetupInfoTemp.IPAddress.ToString.Contains("Slave") Then
                ' This serial mapping has no 38400 case: 19200 gives code 7 and anything else,
                ' 38400 included, gives 5. The remaining serial settings match the channel 1 to 3
                ' branch.
                If SetupInfoTemp.BaudRate = 19200 Then
                    ComPort.BaudRate = 7
                Else
                    ComPort.BaudRate = 5
                End If
                ComPort.ProtocolMode = 0
                ComPort.Parity = 0
                ComPort.StopBits = 0
                ComPort.DataBits = 1
                ComPort.Connection = SetupInfoTemp.ComPort
                ComPort.DelayBetweenPoll = MainStartup.PollDelay
            End If

            ' Channel 20 always gets a network link with the "RUI " label stripped. It has no
            ' serial or "Slave" alternative.
            If SetupInfoTemp.F4ChannelNumber = 20 Then
                Try
                    Dim dt() As String = SetupInfoTemp.IPAddress.Split(".")
                    dt(0) = dt(0).Replace("RUI ", "")
                    ComPort.IPAddr1 = dt(0)
                    ComPort.IPAddr2 = dt(1)
                    ComPort.IPAddr3 = dt(2)
                    ComPort.IPAddr4 = dt(3)
                    ComPort.Connection = 0
                    ComPort.DelayBetweenPoll = 15
                Catch ex As Exception
                End Try
            End If


            ' Every channel except 8 goes through the normal polling path. Channel 8 instead reads
            ' the monitor device from the menu settings.
            If SetupInfoTemp.F4ChannelNumber <> 8 Then
                ' Set before polling starts, so StartPolling and anything it triggers can tell
                ' that a controller is being added rather than refreshed.
                MainStartup.AddNewWELVIMEX = True
                ' WELVIMEXRowNumber is used directly as the row index into both overview grids, so
                ' the controller's row is appended to each grid that does not reach it yet (the web
                ' grid's new-row line is no row: a name set there is lost when rows are added).
                Dim Index As Short = SetupInfoTemp.WELVIMEXRowNumber
                While MainStartup.DataGridView1.Rows.Count <= Index : MainStartup.DataGridView1.Rows.Add() : End While
                While MainStartup.WebGridView2.Rows.Count <= Index OrElse MainStartup.WebGridView2.Rows(Index).IsNewRow : MainStartup.WebGridView2.Rows.Add() : End While
                Dim MainOpen As Boolean = True
                ' Both outcomes of StartPolling continue to set the controller up. The difference
                ' lies in which extra steps run and how the last tab is left.
                If GetProfileValues.StartPolling(ComPort, SetupInfoTemp, WelvimexSystem, WelvimexControl, F4SetupGraph1, WelvimexDataLog1, WelvimexProfile1, MainOpen) Then
                    Try
                        If SetupInfoTemp.F4ChannelNumber <> 8 Then 'only used for controllers not ZWNC
                            ' The name and address columns of DataGridView1 and the name column of
                            ' WebGridView2 are filled for the same row index. A failure here, such
                            ' as a missing column or row, is ignored and does not stop the rest of
                            ' the set-up.
                            MainStartup.DataGridView1.Rows(Index).Cells("WelvimexName").Value = SetupInfoTemp.WelvimexName
                            MainStartup.DataGridView1.Rows(Index).Cells("NetworkAddress").Value = SetupInfoTemp.IPAddress
                            MainStartup.WebGridView2.Rows(Index).Cells("ControllerName").Value = SetupInfoTemp.WelvimexName
                        End If
                    Catch
                    End Try
                    ' The main window (once its start has finished; Application.Run shows it
                    ' after its Load) and the controller's form are shown and its chart timer is
                    ' started before the addresses are saved and all parameters are read. The form
                    ' is therefore live while those reads run.
                    If MainStartup.Isloaded Then MainStartup.Show()
                    WelvimexSystem.ChartTimer.Enabled = True
                    WelvimexSystem.Show()
                    ' The channel number is copied onto the form so its own code can tell which
                    ' controller family it is showing.
                    WelvimexSystem.F4Channels = SetupInfoTemp.F4ChannelNumber
                    ' Picks the address-saving routine by channel family: 0 uses SetupEditExit, 1
                    ' to 3 use F4SetupExit, and 10 or 11 use PMSetupExit, with the RUI offset
                    ' passed through. Any other channel, such as 20, saves no addresses here.
                    If SetupInfoTemp.F4ChannelNumber = 0 Then
                        SetupEditExit.SaveAdresses(SetupInfoTemp, WelvimexSystem, WelvimexControl, WelvimexAlarm1, WelvimexAlarm2, F4SetupGraph1, WELVIMEX1, WelvimexDataLog1, WelvimexSoftAlarms, ComPort, WelvimexProfile1, WelvimexVariables1)
                    ElseIf (SetupInfoTemp.F4ChannelNumber < 4) Then
                        F4SetupExit.SaveAdresses(ComPort, WelvimexSystem, SetupInfoTemp, WelvimexControl, WelvimexDataLog1, F4SetupGraph1, WelvimexProfile1, WelvimexDataLogSet)
                    ElseIf SetupInfoTemp.F4ChannelNumber = 10 Or SetupInfoTemp.F4ChannelNumber = 11 Then
                        PMSetupExit.SaveAdresses(ComPort, WelvimexSystem, SetupInfoTemp, WelvimexControl, WelvimexAlarm1, WelvimexDataLog1, F4SetupGraph1, WelvimexProfile1, WELVIMEX1, SetupInfoTemp.RuiOffset)
                    End If
                    ReadAllParameters.StartPolling(ComPort, SetupInfoTemp, WelvimexSystem) 'reads all settings parameters Prof-eye has
                    MainStartup.DataViewProgressBar1.Value = 100
                    ' Records an on-line entry in the communications log if a drop-out for this
                    ' controller is pending. AddComOK also re-enables the controller's tab.
                    AddComOK(SetupInfoTemp)
                Else
                    ' Failure path. The last tab is first re-enabled and the "Off-Line" marker is
                    ' removed, so a controller that had been marked off-line starts clean. The log
                    ' entry, chart timer, parameter read and form display then proceed as on
                    ' success.
                    ' The controller's row is named, so Populate's trim of unnamed rows at the
                    ' bottom keeps it for the panel's writes to it.
                    MainStartup.DataGridView1.Rows(Index).Cells("WelvimexName").Value = SetupInfoTemp.WelvimexName
                    Dim TabCount As Integer = MainStartup.MainTab.TabPages.Count
                    MainStartup.MainTab.TabPages.Item(TabCount - 1).Enabled = True
                    MainStartup.MainTab.TabPages.Item(TabCount - 1).Text = MainStartup.MainTab.TabPages.Item(TabCount - 1).Text.Replace("Off-Line", "")
                    AddComOK(SetupInfoTemp)
                    WelvimexSystem.ChartTimer.Enabled = True
                    ReadAllParameters.StartPolling(ComPort, SetupInfoTemp, WelvimexSystem) 'reads all settings parameters Prof-eye has
                    WelvimexSystem.Show()
                    ' Only in this branch is the panel layout chosen. A channel-10 controller with
                    ' no profile shows the set-point panel, moved to where the profile panel sits.
                    ' Every other case shows the profile panel and hides the set-point panel.
                    If Not SetupInfoTemp.ProfileUsed And (SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11) Then
                        WelvimexSystem.SetPointPanel.Visible = True
                        WelvimexSystem.SetPointPanel.Location = WelvimexSystem.ProfilePanel.Location
                        WelvimexSystem.ProfilePanel.Visible = False
                    Else
                        WelvimexSystem.ProfilePanel.Visible = True
                        WelvimexSystem.SetPointPanel.Visible = False
                    End If
                    ' The tab count is read again because the steps above may have changed the tab
                    ' pages. With a single tab nothing is disabled, so the only page in the window
                    ' stays usable.
                    TabCount = MainStartup.MainTab.TabPages.Count
                    If TabCount > 1 Then
                        MainStartup.MainTab.TabPages.Item(TabCount - 1).Enabled = False
                        ' The caption is "<name> Off-Line", the form the ping check (CheckforTCP) looks
                        ' for to bring the tab back on line.
                        MainStartup.MainTab.TabPages.Item(TabCount - 1).Text = MainStartup.MainTab.TabPages.Item(TabCount - 1).Text & " Off-Line"
                    End If
                End If
            Else
                ' Channel 8 path: the menu settings are reloaded from SettingsF4TM.XML into
                ' MainStartup.Menus before the monitor read. D4TReadMonitor is therefore given the
                ' current monitor settings.
                MainStartup.Menus = GetMenuMgr.Readfile(MainStartup.Menus, "SettingsF4TM.XML")
                ' A successful monitor read unlocks the login menu item. A failed read shows a
                ' message and leaves the login item as it was.
                If GetProfileValues.D4TReadMonitor(ComPort, MainStartup.Menus, WelvimexSystem, SetupInfoTemp) Then
                    MainStartup.LoginMenuItem1.Enabled = True
                Else
                    MessageBox.Show("D4T Communication Error, it will not be activated")
                    Try
                        ' When a monitor device is configured (MonitorDevice not 0), the last row
                        ' of DataGridView1 is marked off-line. Its address becomes "Off Line: "
                        ' plus the monitor IP, every status column is set to "NA" and Enabled is
                        ' cleared. An empty grid makes Rows.Count - 1 equal -1; that throws and is
                        ' swallowed, so nothing is marked.
                        If MainStartup.Menus.MonitorDevice <> 0 Then
                            MainStartup.DataGridView1.Rows(MainStartup.DataGridView1.Rows.Count - 1).Cells("NetworkAddress").Value = "Off Line: " + MainStartup.Menus.MonitorIPAddress.ToString
                            MainStartup.DataGridView1.Rows(MainStartup.DataGridView1.Rows.Count - 1).Cells("AlarmState").Value = "NA"
                            MainStartup.DataGridView1.Rows(MainStartup.DataGridView1.Rows.Count - 1).Cells("ActiveProfile").Value = "NA"
                            MainStartup.DataGridView1.Rows(MainStartup.DataGridView1.Rows.Count - 1).Cells("ProfileStatus").Value = "NA"
                            MainStartup.DataGridView1.Rows(MainStartup.DataGridView1.Rows.Count - 1).Cells("CurrentStep").Value = "NA"
                            MainStartup.DataGridView1.Rows(MainStartup.DataGridView1.Rows.Count - 1).Cells("StepNumber").Value = "NA"
                            MainStartup.DataGridView1.Rows(MainStartup.DataGridView1.Rows.Count - 1).Cells("StepTime").Value = "NA"
                            MainStartup.DataGridView1.Rows(MainStartup.DataGridView1.Rows.Count - 1).Cells("TotalTime").Value = "NA"
                            MainStartup.DataGridView1.Rows(MainStartup.DataGridView1.Rows.Count - 1).Cells("Enabled").Value = False
                        End If
                    Catch
                    End Try
                End If
            End If
            ' Keeps a data-log path the form already holds, so that path takes priority over the
            ' folder from the settings file below.
            If WelvimexSystem.DataLogFile <> "" Then
                NewPath = WelvimexSystem.DataLogFile
            End If
            ' The settings file name comes from the controller number; controller 7, for instance,
            ' reads "DataLogSettings7.XML". The file is looked for in the ProcessView\Settings
            ' folder under the common application data folder. If it is missing, the data-log
            ' path, backup path and start-up logging are all left untouched.
            iniFile = "DataLogSettings" + CStr(SetupInfoTemp.WelvimexNumber) + ".XML"
            If System.IO.File.Exists(System.IO.Path.Combine(System.IO.Path.Combine(
                                 System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData),
                                 "ProcessView\Settings"),
                              iniFile)) Then
                ' The file is read into the local settings object. It is then stored in the
                ' MainStartup.DataLogSettingsN slot for this controller number, so the rest of the
                ' program sees the loaded values. Numbers outside 1 to 50 load the file but store
                ' it nowhere.
                WelvimexDataLogSet = GetDataLogSettings.Readfile(WelvimexDataLogSet,
                                  "DataLogSettings" + CStr(SetupInfoTemp.WelvimexNumber) + ".XML")
                Select Case SetupInfoTemp.WelvimexNumber
                    Case 1
                        MainStartup.DataLogSettings1 = WelvimexDataLogSet
                    Case 2
                        MainStartup.DataLogSettings2 = WelvimexDataLogSet
                    Case 3
                        MainStartup.DataLogSettings3 = WelvimexDataLogSet
                    Case 4
                        MainStartup.DataLogSettings4 = WelvimexDataLogSet
                    Case 5
                        MainStartup.DataLogSettings5 = WelvimexDataLogSet
                    Case 6
                        MainStartup.DataLogSettings6 = WelvimexDataLogSet
                    Case 7
                        MainStartup.DataLogSettings7 = WelvimexDataLogSet
                    Case 8
                        MainStartup.DataLogSettings8 = WelvimexDataLogSet
                    Case 9
                        MainStartup.DataLogSettings9 = WelvimexDataLogSet
                    Case 10
                        MainStartup.DataLogSettings10 = WelvimexDataLogSet
                    Case 11
                        MainStartup.DataLogSettings11 = WelvimexDataLogSet
                    Case 12
                        MainStartup.DataLogSettings12 = WelvimexDataLogSet
                    Case 13
                        MainStartup.DataLogSettings13 = WelvimexDataLogSet
                    Case 14
                        MainStartup.DataLogSettings14 = WelvimexDataLogSet
                    Case 15
                        MainStartup.DataLogSettings15 = WelvimexDataLogSet
                    Case 16
                        MainStartup.DataLogSettings16 = WelvimexDataLogSet
                    Case 17
                        MainStartup.DataLogSettings17 = WelvimexDataLogSet
                    Case 18
                        MainStartup.DataLogSettings18 = WelvimexDataLogSet
                    Case 19
                        MainStartup.DataLogSettings19 = WelvimexDataLogSet
                    Case 20
                        MainStartup.DataLogSettings20 = WelvimexDataLogSet
                    Case 21
                        MainStartup.DataLogSettings21 = WelvimexDataLogSet
                    Case 22
                        MainStartup.DataLogSettings22 = WelvimexDataLogSet
                    Case 23
                        MainStartup.DataLogSettings23 = WelvimexDataLogSet
                    Case 24
                        MainStartup.DataLogSettings24 = WelvimexDataLogSet
                    Case 25
                        MainStartup.DataLogSettings25 = WelvimexDataLogSet
                    Case 26
                        MainStartup.DataLogSettings26 = WelvimexDataLogSet
                    Case 27
                        MainStartup.DataLogSettings27 = WelvimexDataLogSet
                    Case 28
                        MainStartup.DataLogSettings28 = WelvimexDataLogSet
                    Case 29
                        MainStartup.DataLogSettings29 = WelvimexDataLogSet
                    Case 30
                        MainStartup.DataLogSettings30 = WelvimexDataLogSet
                    Case 31
                        MainStartup.DataLogSettings31 = WelvimexDataLogSet
                    Case 32
                        MainStartup.DataLogSettings32 = WelvimexDataLogSet
                    Case 33
                        MainStartup.DataLogSettings33 = WelvimexDataLogSet
                    Case 34
                        MainStartup.DataLogSettings34 = WelvimexDataLogSet
                    Case 35
                        MainStartup.DataLogSettings35 = WelvimexDataLogSet
                    Case 36
                        MainStartup.DataLogSettings36 = WelvimexDataLogSet
                    Case 37
                        MainStartup.DataLogSettings37 = WelvimexDataLogSet
                    Case 38
                        MainStartup.DataLogSettings38 = WelvimexDataLogSet
                    Case 39
                        MainStartup.DataLogSettings39 = WelvimexDataLogSet
                    Case 40
                        MainStartup.DataLogSettings40 = WelvimexDataLogSet
                    Case 41
                        MainStartup.DataLogSettings41 = WelvimexDataLogSet
                    Case 42
                        MainStartup.DataLogSettings42 = WelvimexDataLogSet
                    Case 43
                        MainStartup.DataLogSettings43 = WelvimexDataLogSet
                    Case 44
                        MainStartup.DataLogSettings44 = WelvimexDataLogSet
                    Case 45
                        MainStartup.DataLogSettings45 = WelvimexDataLogSet
                    Case 46
                        MainStartup.DataLogSettings46 = WelvimexDataLogSet
                    Case 47
                        MainStartup.DataLogSettings47 = WelvimexDataLogSet
                    Case 48
                        MainStartup.DataLogSettings48 = WelvimexDataLogSet
                    Case 49
                        MainStartup.DataLogSettings49 = WelvimexDataLogSet
                    Case 50
                        MainStartup.DataLogSettings50 = WelvimexDataLogSet
                End Select
                ' The saved data-log path wins. The folder from the settings file is used only
                ' when the form had no data-log path before this call.
                If NewPath = "" Then
                    WelvimexSystem.DataLogFile = WelvimexDataLogSet.DataFileFolderPath
                Else
                    WelvimexSystem.DataLogFile = NewPath
                End If

                ' The backup path is taken from the settings only when BackUpCkBx is False. When
                ' it is True, BackupPath is the literal text "None".
                If WelvimexDataLogSet.BackUpCkBx = False Then
                    WelvimexSystem.BackupPath = WelvimexDataLogSet.BackUpFile
                Else
                    WelvimexSystem.BackupPath = "None"
                End If
                ' Logging starts immediately when the settings ask for logging at power-on. This
                ' happens after DataLogFile and BackupPath are set, so it starts with the paths
                ' chosen above. Any exception anywhere in this method ends up in the empty Catch
                ' below, which silently skips every later step.
                If WelvimexDataLogSet.PowerOnChkBx = True Then
                    EnableDataLog.AtStartup(WelvimexSystem, WelvimexDataLogSet)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds an "On-Line" entry to the communications log and the pop-up grid, but only while a
    ''' pop-up is pending and the newest log row belongs to this controller.
    ''' </summary>
    Private Shared Sub AddComOK(ByRef SetupInfoTemp As SetupInfo)
        ' The flag is cleared only by the controller the notice is for, so a refresh that reaches
        ' an earlier slot first leaves it pending for the one that went off line.
        If MainStartup.CommsPopUpFlag = True Then
            ' Compares against the newest row only, so an older off-line row for this controller
            ' is never matched. An empty CommsDataTable gives index -1 and throws.
            If MainStartup.CommsDataTable.Rows(MainStartup.CommsDataTable.Rows.Count - 1)("Controller") = SetupInfoTemp.WelvimexName Then
                MainStartup.CommsPopUpFlag = False
                Dim LogRow As DataRow = MainStartup.CommsDataTable.NewRow()
                ' The "/" separators follow the current culture.
                LogRow("Time Stamp") = Date.Now.ToString("M/dd/yyyy hh:mm:ss tt")
                Dim TimeIn As Date
                ' The newest row's time stamp is converted back to a Date so the outage length can
                ' be computed. outage is the time from that entry until now.
                TimeIn = MainStartup.CommsDataTable.Rows(MainStartup.CommsDataTable.Rows.Count - 1)("Time Stamp")
                Dim Timenow As Date = Date.Now
                Dim outage = Timenow - TimeIn
                ' The tab index is the row number plus one, so row 0 re-enables tab 1. This relies
                ' on tab pages being one position ahead of the controller rows.
                MainStartup.MainTab.TabPages.Item(SetupInfoTemp.WELVIMEXRowNumber + 1).Enabled = True
                LogRow("Duration") = outage
                LogRow("Controller") = SetupInfoTemp.WelvimexName
                LogRow("Status") = "On-Line"
                ' DataOn is carried over unchanged from the entry being answered, so the on-line
                ' row keeps the same value as the row before it.
                LogRow("DataOn") = MainStartup.CommsDataTable.Rows(MainStartup.CommsDataTable.Rows.Count - 1)("DataOn")
                MainStartup.CommsDataTable.Rows.Add(LogRow)
                ' The index of the row just added to CommsDataTable is also used as the row index
                ' in ComLogDGV. The two must hold the same number of rows for the values to land
                ' on the new grid row.
                Dim index = MainStartup.CommsDataTable.Rows.Count - 1
                CommsPopUp.ComLogDGV.Rows.Add() ' add a row to the comm log notice
                ' Only the new row's Status cell is coloured dark green, marking it as a return to
                ' on-line.
                CommsPopUp.ComLogDGV.Rows(CommsPopUp.ComLogDGV.Rows.Count - 1).Cells("Status").Style.ForeColor = Color.DarkGreen
                For J As Integer = 0 To MainStartup.CommsDataTable.Columns.Count - 1
                    ' Column 1 is always formatted as an outage duration, whatever that column is
                    ' named. Every other column copies the table value as text.
                    If J = 1 Then 'Change the duration time to HH MM format 
                        ' Whole hours come from TotalHours, so days are folded in, while the
                        ' minutes are the remainder within the hour. An outage of 1 day, 2 hours,
                        ' 5 minutes and 30 seconds has TotalHours of about 26.09. That gives "26
                        ' Hours 5 Minutes", and the seconds are dropped.
                        Dim hours As Integer = Math.Floor(outage.TotalHours)
                        Dim minutes As Integer = outage.Minutes
                        Dim s As String = String.Format("{0} Hours {1} Minutes", hours, minutes)
                        CommsPopUp.ComLogDGV.Rows(index).Cells(J).Value = s
                    Else
                        CommsPopUp.ComLogDGV.Rows(index).Cells(J).Value = MainStartup.CommsDataTable.Rows(index)(J).ToString
                    End If
                Next
            End If
        End If
    End Sub


End Class
