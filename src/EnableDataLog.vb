Imports System.IO
''' <summary>
''' AtStartup passes this controller's form and a set of local form and settings references to
''' SelectForm.Used, then loads the controller's own XML logging settings and stores them in the
''' MainStartup slot for that controller number. It then reads registers from the controller through
''' a private Modbus control and builds a profile label whose form depends on the channel number. If
''' the status calls for it, the method clears the data viewer, calls CreateDataFile.Save and then
''' Build.HeaderRow. Only when HeaderRow returns True does it switch the ON indicator and set
''' DataTimer's interval from the saved units.
''' </summary>
Public Class EnableDataLog

    Public Shared Sub AtStartup(ControlMain As Main1, DataLogSettingsTemp As DataLogSettings)
        ' A new Modbus control is created for this call alone, and every read below uses its slot
        ' 0 in the same order. ReadHoldingRegisters sets up the request, UpdateOnce(0) performs
        ' it, and Register is read only after WaitFor.F4CommOK reports success.
        Dim modbusControl = New AxMBAXPLib.AxMbaxp
        Dim SetupInfo1 As SetupInfo = MainStartup.SetupInfo1
        Dim ISetupEdit1 As SetupEdit = My.Forms.ISetupEdit1
        Dim IControl1 As Control1 = My.Forms.IControl1
        Dim IAlarm1_1 As Alarm1 = My.Forms.IAlarm1_1
        Dim IAlarm2_1 As Alarm2 = My.Forms.IAlarm2_1
        Dim ILimit1 As Limit = My.Forms.ILimit1
        Dim ISetupGraph1 As SetupGraph = My.Forms.ISetupGraph1
        Dim Itune1 As Tune = My.Forms.Itune1
        Dim ISoftAlarms1 As SoftAlarms = My.Forms.ISoftAlarms1
        Dim IProfileEditor1 As ProfileEditor = My.Forms.IProfileEditor1
        Dim IDataLogSetup1 As DataLogSetup = My.Forms.IDataLogSetup1
        Dim IViewData1 As ViewData = My.Forms.IViewData1
        Dim IF4SetupEdit1 As F4SetupEdit = My.Forms.IF4SetupEdit1
        Dim SensorName As String = ""
        Dim IPMSetupEdit1 As PMSetupEdit = My.Forms.IPMSetupEdit1
        Dim DataLogSettings1 As DataLogSettings = MainStartup.DataLogSettings1
        Dim Variables1 As Variables = My.Forms.IVariables1
        Dim Analog As Analog
        Dim Tolerance As Tolerance
        Dim PidSets As PidSets
        Dim Database As Database
        Dim ReportSettings1 As ReportMgr = MainStartup.ReportSettings1
        ' SetupInfo1, IViewData1, IDataLogSetup1 and the other locals are handed to
        ' SelectForm.Used along with ControlMain. Everything after this call, including the
        ' controller number used for the settings file, reads them as they stand once it returns.
        SelectForm.Used(ControlMain.Name, ControlMain, modbusControl, SetupInfo1, IControl1, IAlarm1_1, IAlarm2_1, SensorName, Itune1, IDataLogSetup1,
                     ILimit1, IViewData1, ISetupEdit1, IF4SetupEdit1, ISoftAlarms1, IProfileEditor1, ISetupGraph1, IPMSetupEdit1, DataLogSettingsTemp,
                     Variables1, Analog, Database, ReportSettings1, Tolerance, PidSets)

        ' Settings are kept in one XML file per controller under the common application data
        ' folder, so WelvimexNumber 3 gives ProcessView\Settings\DataLogSettings3.XML. When the file is
        ' missing, the DataLogSettingsTemp passed in is used unchanged for the rest of the method.
        Dim settingsFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        SensorName = "DataLogSettings" & SetupInfo1.WelvimexNumber & ".XML"
        If File.Exists(Path.Combine(settingsFolder, SensorName)) Then
            ' The loaded settings replace DataLogSettingsTemp before being stored, so the
            ' MainStartup slot and the rest of this method receive the same value.
            DataLogSettingsTemp = GetDataLogSettings.Readfile(DataLogSettingsTemp, "DataLogSettings" & SetupInfo1.WelvimexNumber & ".XML")
            ' Controller numbers 1 to 50 each have their own MainStartup slot. A number outside
            ' that range still uses the loaded settings here but stores them nowhere.
            Select Case SetupInfo1.WelvimexNumber
                Case 1
                    MainStartup.DataLogSettings1 = DataLogSettingsTemp
                Case 2
                    MainStartup.DataLogSettings2 = DataLogSettingsTemp
                Case 3
                    MainStartup.DataLogSettings3 = DataLogSettingsTemp
                Case 4
                    MainStartup.DataLogSettings4 = DataLogSettingsTemp

                Case 5
                    MainStartup.DataLogSettings5 = DataLogSettingsTemp

                Case 6
                    MainStartup.DataLogSettings6 = DataLogSettingsTemp

                Case 7
                    MainStartup.DataLogSettings7 = DataLogSettingsTemp

                Case 8
                    MainStartup.DataLogSettings8 = DataLogSettingsTemp

                Case 9
                    MainStartup.DataLogSettings9 = DataLogSettingsTemp

                Case 10
                    MainStartup.DataLogSettings10 = DataLogSettingsTemp

                Case 11
                    MainStartup.DataLogSettings11 = DataLogSettingsTemp

                Case 12
                    MainStartup.DataLogSettings12 = DataLogSettingsTemp

                Case 13
                    MainStartup.DataLogSettings13 = DataLogSettingsTemp

                Case 14
                    MainStartup.DataLogSettings14 = DataLogSettingsTemp

                Case 15
                    MainStartup.DataLogSettings15 = DataLogSettingsTemp

                Case 16
                    MainStartup.DataLogSettings16 = DataLogSettingsTemp

                Case 17
                    MainStartup.DataLogSettings17 = DataLogSettingsTemp

                Case 18
                    MainStartup.DataLogSettings18 = DataLogSettingsTemp

                Case 19
                    MainStartup.DataLogSettings19 = DataLogSettingsTemp

                Case 20
                    MainStartup.DataLogSettings20 = DataLogSettingsTemp

                Case 21
                    MainStartup.DataLogSettings21 = DataLogSettingsTemp

                Case 22
                    MainStartup.DataLogSettings22 = DataLogSettingsTemp

                Case 23
                    MainStartup.DataLogSettings23 = DataLogSettingsTemp

                Case 24
                    MainStartup.DataLogSettings24 = DataLogSettingsTemp

                Case 25
                    MainStartup.DataLogSettings25 = DataLogSettingsTemp

                Case 26
                    MainStartup.DataLogSettings26 = DataLogSettingsTemp

                Case 27
                    MainStartup.DataLogSettings27 = DataLogSettingsTemp

                Case 28
                    MainStartup.DataLogSettings28 = DataLogSettingsTemp

                Case 29
                    MainStartup.DataLogSettings29 = DataLogSettingsTemp

                Case 30
                    MainStartup.DataLogSettings30 = DataLogSettingsTemp

                Case 31
                    MainStartup.DataLogSettings31 = DataLogSettingsTemp

                Case 32
                    MainStartup.DataLogSettings32 = DataLogSettingsTemp

                Case 33
                    MainStartup.DataLogSettings33 = DataLogSettingsTemp

                Case 34
                    MainStartup.DataLogSettings34 = DataLogSettingsTemp

                Case 35
                    MainStartup.DataLogSettings35 = DataLogSettingsTemp

                Case 36
                    MainStartup.DataLogSettings36 = DataLogSettingsTemp

                Case 37
                    MainStartup.DataLogSettings37 = DataLogSettingsTemp

                Case 38
                    MainStartup.DataLogSettings38 = DataLogSettingsTemp

                Case 39
                    MainStartup.DataLogSettings39 = DataLogSettingsTemp

                Case 40
                    MainStartup.DataLogSettings40 = DataLogSettingsTemp

                Case 41
                    MainStartup.DataLogSettings41 = DataLogSettingsTemp

                Case 42
                    MainStartup.DataLogSettings42 = DataLogSettingsTemp

                Case 43
                    MainStartup.DataLogSettings43 = DataLogSettingsTemp

                Case 44
                    MainStartup.DataLogSettings44 = DataLogSettingsTemp

                Case 45
                    MainStartup.DataLogSettings45 = DataLogSettingsTemp

                Case 46
                    MainStartup.DataLogSettings46 = DataLogSettingsTemp

                Case 47
                    MainStartup.DataLogSettings47 = DataLogSettingsTemp

                Case 48
                    MainStartup.DataLogSettings48 = DataLogSettingsTemp

                Case 49
                    MainStartup.DataLogSettings49 = DataLogSettingsTemp

                Case 50
                    MainStartup.DataLogSettings50 = DataLogSettingsTemp

            End Select
        End If

        ' FolderPath is taken from the settings whether or not a file was loaded.
        ControlMain.FolderPath = DataLogSettingsTemp.DataFileFolderPath

        modbusControl.ReadHoldingRegisters(0, SetupInfo1.NetworkAddr, ControlMain.ProfileStatusAddr, 1, MainStartup.UpdateRate0)
        modbusControl.UpdateOnce(0)
        ' If the read fails, ProfileRunStt keeps its default of 0, which matches neither 149 nor
        ' 2, so the whole logging block below is skipped.
        Dim ProfileRunStt As Integer
        If WaitFor.F4CommOK(modbusControl) = True Then
            ProfileRunStt = modbusControl.Register(0, 0)
        End If
        ' A running profile (149) starts logging unless it is already ON, also from the startup
        ' "Autostart" label; status 2 starts it only from OFF.
        If (ProfileRunStt = 149 And ControlMain.EnableLbl.Text <> " ON ") Or (ProfileRunStt = 2 And ControlMain.EnableLbl.Text = "OFF") Then
            ' profileLabel starts as "Active Profile" and keeps that text whenever a branch below sets
            ' nothing or a character conversion throws inside its Try.
            Dim profileLabel As String = "Active Profile"
            Dim rui As Integer = SetupInfo1.RuiOffset
            ' The register count depends on the channel number. Channel 0 reads 20 registers from
            ' CurrentProfileAddr plus RuiOffset, channels 1 to 3 read 10, channels above 9 read 3
            ' (register 2 holds the file number), and channels 4 to 9 set up no new request
            ' before UpdateOnce.
            If SetupInfo1.F4ChannelNumber = 0 Then
                modbusControl.ReadHoldingRegisters(0, SetupInfo1.NetworkAddr, ControlMain.CurrentProfileAddr + rui, 20, MainStartup.UpdateRate2)
            ElseIf SetupInfo1.F4ChannelNumber < 4 And SetupInfo1.F4ChannelNumber <> 0 Then
                modbusControl.ReadHoldingRegisters(0, SetupInfo1.NetworkAddr, ControlMain.CurrentProfileAddr + rui, 10, MainStartup.UpdateRate2)
            ElseIf SetupInfo1.F4ChannelNumber > 9 Then
                modbusControl.ReadHoldingRegisters(0, SetupInfo1.NetworkAddr, ControlMain.CurrentProfileAddr + rui, 3, MainStartup.UpdateRate2)
            End If
            modbusControl.UpdateOnce(0)

            If WaitFor.F4CommOK(modbusControl) = True Then
                ProfileRunStt = modbusControl.Register(0, 0)
            End If
            ' For channel 0, each of the 20 registers holds one character code. Chr turns each
            ' into a character, the 20 are joined in register order and null characters are
            ' removed. A name stored as 6 codes followed by 14 zeros therefore becomes a
            ' 6-character name.
            If SetupInfo1.F4ChannelNumber = 0 Then
                Try
                    Dim char0 As String = Chr(modbusControl.Register(0, 0))
                    Dim char1 As String = Chr(modbusControl.Register(0, 1))
                    Dim char2 As String = Chr(modbusControl.Register(0, 2))
                    Dim char3 As String = Chr(modbusControl.Register(0, 3))
                    Dim char4 As String = Chr(modbusControl.Register(0, 4))
                    Dim char5 As String = Chr(modbusControl.Register(0, 5))
                    Dim char6 As String = Chr(modbusControl.Register(0, 6))
                    Dim char7 As String = Chr(modbusControl.Register(0, 7))
                    Dim char8 As String = Chr(modbusControl.Register(0, 8))
                    Dim char9 As String = Chr(modbusControl.Register(0, 9))
                    Dim char10 As String = Chr(modbusControl.Register(0, 10))
                    Dim char11 As String = Chr(modbusControl.Register(0, 11))
                    Dim char12 As String = Chr(modbusControl.Register(0, 12))
                    Dim char13 As String = Chr(modbusControl.Register(0, 13))
                    Dim char14 As String = Chr(modbusControl.Register(0, 14))
                    Dim char15 As String = Chr(modbusControl.Register(0, 15))
                    Dim char16 As String = Chr(modbusControl.Register(0, 16))
                    Dim char17 As String = Chr(modbusControl.Register(0, 17))
                    Dim char18 As String = Chr(modbusControl.Register(0, 18))
                    Dim char19 As String = Chr(modbusControl.Register(0, 19))

                    profileLabel = char0 & char1 & char2 & char3 & char4 & char5 & char6 & char7 & char8 & char9 & char10 & char11 & char12 & char13 & char14 & char15 & char16 & char17 & char18 & char19
                    profileLabel = profileLabel.Replace(vbNullChar, "")
                Catch
                End Try
            ElseIf SetupInfo1.F4ChannelNumber < 4 And SetupInfo1.F4ChannelNumber <> 0 Then
                ' For channels 1 to 3, the 10 registers are converted the same way, but the name
                ' is only taken when F4ProfileLoaded is False. When F4ProfileIsZero is True, the
                ' label becomes a single space instead.
                If Not ControlMain.F4ProfileIsZero Then
                    Try
                        Dim char0 As String = Chr(modbusControl.Register(0, 0))
                        Dim char1 As String = Chr(modbusControl.Register(0, 1))
                        Dim char2 As String = Chr(modbusControl.Register(0, 2))
                        Dim char3 As String = Chr(modbusControl.Register(0, 3))
                        Dim char4 As String = Chr(modbusControl.Register(0, 4))
                        Dim char5 As String = Chr(modbusControl.Register(0, 5))
                        Dim char6 As String = Chr(modbusControl.Register(0, 6))
                        Dim char7 As String = Chr(modbusControl.Register(0, 7))
                        Dim char8 As String = Chr(modbusControl.Register(0, 8))
                        Dim char9 As String = Chr(modbusControl.Register(0, 9))
                        If Not ControlMain.F4ProfileLoaded Then
                            profileLabel = char0 & char1 & char2 & char3 & char4 & char5 & char6 & char7 & char8 & char9
                        End If
                    Catch

                    End Try
                Else
                    If SetupInfo1.F4ChannelNumber <= 9 Then
                        profileLabel = " "
                    End If
                End If
            Else
                ' Channels above 9 show a file number instead of a name. If register 2 is between
                ' 1 and 25, it gives for example "Current File: 7", while 0 or 26 gives "Current
                ' File: None". Channels 4 to 9 keep "Active Profile".
                If SetupInfo1.F4ChannelNumber > 9 Then
                    Dim firstRegister As Integer = modbusControl.Register(0, 0)
                    Dim fileNumber As Integer = modbusControl.Register(0, 2)
                    If fileNumber > 0 And fileNumber < 26 Then
                        profileLabel = "Current File: " & modbusControl.Register(0, 2).ToString()
                    Else
                        profileLabel = "Current File: " & "None"
                    End If
                End If
            End If

            ControlMain.ActiveProfileName = profileLabel
            ' The status label shows Running as soon as this block is entered, before the data
            ' file or header exists.
            ControlMain.ProfileStatusValue1.Text = "Running"
            ' The viewer grid is emptied of its source, rows and columns so no earlier log data
            ' stays on screen when the new file name is shown.
            IViewData1.DataViewerDGV.DataSource = Nothing
            IViewData1.DataViewerDGV.Rows.Clear()
            IViewData1.DataViewerDGV.Columns.Clear()
            ControlMain.EnableLbl.ForeColor = Color.Green
            ControlMain.EnableLbl.BackColor = Color.Transparent
            IViewData1.FileLbl.Text = ControlMain.DataLogFile
            ' The data file is created before Build.HeaderRow runs. Only a True result from
            ' HeaderRow turns the label ON and sets the timer interval.
            CreateDataFile.Save(IDataLogSetup1, ControlMain, SetupInfo1, DataLogSettingsTemp)
            If Build.HeaderRow(ControlMain, DataLogSettingsTemp, IAlarm1_1, ILimit1, SetupInfo1, IDataLogSetup1) = True Then
                ControlMain.EnableLbl.Text = " ON "
                ControlMain.EnableLbl.ForeColor = Color.Green
                ControlMain.EnableLbl.BackColor = Color.Transparent
                ControlMain.DataLogOffPxBx.Visible = False
                ControlMain.DataLogPxBx.Visible = True
                ControlMain.LastStep = False
                ' LogIntervalValue is scaled to milliseconds by UnitsCmboBx: 0 multiplies by 1000,
                ' 1 by 60000, and anything else by 3600000. For example, 10 seconds gives 10000, 2
                ' minutes gives 120000 and 1 hour gives 3600000. A seconds value of 4 or less
                ' leaves DataTimer.Interval at whatever it already held.
                Dim logInterval As Double = DataLogSettingsTemp.LogIntervalValue  ' 0   seconds 1 minutes 2 hours
                If DataLogSettingsTemp.UnitsCmboBx = 0 Then
                    If logInterval > 4 Then
                        ControlMain.DataTimer.Interval = logInterval * 1000
                    End If
                ElseIf DataLogSettingsTemp.UnitsCmboBx = 1 Then
                    ControlMain.DataTimer.Interval = logInterval * 1000 * 60
                Else
                    ControlMain.DataTimer.Interval = logInterval * 1000 * 60 * 60
                End If
            End If
            ' This check sits outside the HeaderRow result, so the timer starts whenever
            ' DataRow.Length exceeds 2. Otherwise the user gets a message and the timer is not
            ' started.
            If ControlMain.DataRow.Length > 2 Then ControlMain.DataTimer.Enabled = True Else MessageBox.Show("Error with Data!  Data Logging not enabled")
        End If

    End Sub

End Class
