Imports System.Drawing
Imports System.Configuration.ConfigurationManager
Imports System.Threading
Imports Microsoft.Office.Interop
Imports System.Threading.Thread
Imports Nancy.Json

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

#Region "Store DataLog Settings"

    ''' <summary>
    ''' Chooses the data log slot from SetupInfoTemp.WelvimexNumber and puts DataLogSettingsTemp in the
    ''' matching MainStartup field. For example, WelvimexNumber 14 writes DataLogSettings14. Any number
    ''' outside 11 to 20 matches no case, so nothing is stored and no error is raised. The three
    ''' methods below follow the same pattern for their own ranges.
    ''' </summary>
    Private Sub StoreDataLogSettings11To20()
        Select Case SetupInfoTemp.WelvimexNumber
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
        End Select
    End Sub

    Private Sub StoreDataLogSettings21To30()
        Select Case SetupInfoTemp.WelvimexNumber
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
        End Select
    End Sub

    Private Sub StoreDataLogSettings31To40()
        Select Case SetupInfoTemp.WelvimexNumber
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
        End Select
    End Sub

    Private Sub StoreDataLogSettings41To50()
        Select Case SetupInfoTemp.WelvimexNumber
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
    End Sub

#End Region

#Region "Store Report Settings"

    ''' <summary>
    ''' Sends the store to the helper whose range contains SetupInfoTemp.WelvimexNumber. For example, 17
    ''' falls in 11 To 20, so StoreReportSettings11To20 writes ReportSettings17. A value of 0, a
    ''' negative number or one above 50 matches no range, and nothing is stored.
    ''' </summary>
    Private Sub StoreReportSettingsInMemory()
        Select Case SetupInfoTemp.WelvimexNumber
            Case 1 To 5
                StoreReportSettings1To5()
            Case 6 To 10
                StoreReportSettings6To10()
            Case 11 To 20
                StoreReportSettings11To20()
            Case 21 To 30
                StoreReportSettings21To30()
            Case 31 To 40
                StoreReportSettings31To40()
            Case 41 To 50
                StoreReportSettings41To50()
        End Select
    End Sub

    ''' <summary>
    ''' Each case writes ReportSettingsTemp into the MainStartup slot with the same number. Numbers
    ''' outside 1 to 5 leave every slot as it was.
    ''' </summary>
    Private Sub StoreReportSettings1To5()
        Select Case SetupInfoTemp.WelvimexNumber
            Case 1
                MainStartup.ReportSettings1 = ReportSettingsTemp
            Case 2
                MainStartup.ReportSettings2 = ReportSettingsTemp
            Case 3
                MainStartup.ReportSettings3 = ReportSettingsTemp
            Case 4
                MainStartup.ReportSettings4 = ReportSettingsTemp
            Case 5
                MainStartup.ReportSettings5 = ReportSettingsTemp
        End Select
    End Sub

    Private Sub StoreReportSettings6To10()
        Select Case SetupInfoTemp.WelvimexNumber
            Case 6
                MainStartup.ReportSettings6 = ReportSettingsTemp
            Case 7
                MainStartup.ReportSettings7 = ReportSettingsTemp
            Case 8
                MainStartup.ReportSettings8 = ReportSettingsTemp
            Case 9
                MainStartup.ReportSettings9 = ReportSettingsTemp
            Case 10
                MainStartup.ReportSettings10 = ReportSettingsTemp
        End Select
    End Sub

    Private Sub StoreReportSettings11To20()
        Select Case SetupInfoTemp.WelvimexNumber
            Case 11
                MainStartup.ReportSettings11 = ReportSettingsTemp
            Case 12
                MainStartup.ReportSettings12 = ReportSettingsTemp
            Case 13
                MainStartup.ReportSettings13 = ReportSettingsTemp
            Case 14
                MainStartup.ReportSettings14 = ReportSettingsTemp
            Case 15
                MainStartup.ReportSettings15 = ReportSettingsTemp
            Case 16
                MainStartup.ReportSettings16 = ReportSettingsTemp
            Case 17
                MainStartup.ReportSettings17 = ReportSettingsTemp
            Case 18
                MainStartup.ReportSettings18 = ReportSettingsTemp
            Case 19
                MainStartup.ReportSettings19 = ReportSettingsTemp
            Case 20
                MainStartup.ReportSettings20 = ReportSettingsTemp
        End Select
    End Sub

    Private Sub StoreReportSettings21To30()

    End Sub

    Private Sub StoreReportSettings31To40()

    End Sub

    Private Sub StoreReportSettings41To50()

    End Sub

#End Region

#Region "Configure Controller Specific Settings"

    ''' <summary>
    ''' The order matters here. ConfigureSetupGraph must run before ConfigureControllerAddresses,
    ''' because the address routines receive the SetupGraph field as an argument.
    ''' ConfigureControllerAddresses catches its own exceptions, so SaveIPAddressForMonitoring still
    ''' runs when the address setup fails partway.
    ''' </summary>
    Private Sub ConfigureControllerSpecificSettings()
        ' ToleranceUsed takes its value from SetupInfoTemp.AutoSave.
        ToleranceUsed = SetupInfoTemp.AutoSave
        ConfigureChartLegends()
        ConfigureSetupGraph()
        ConfigureControllerAddresses()
        SaveIPAddressForMonitoring()
    End Sub

    ''' <summary>
    ''' Channel 0 labels the four band series with the process value names. Any other channel uses
    ''' the zone names instead. For example, PV1Name "Oven" gives "Oven High Band" and "Oven Low
    ''' Band". The null-conditional calls make every rename a no-op when ChartManager is Nothing.
    ''' </summary>
    Private Sub ConfigureChartLegends()
        If SetupInfoTemp.F4ChannelNumber = 0 Then ' WELVIMEX
            ChartManager?.SetSeriesDisplayName("High Band", $"{SetupInfoTemp.PV1Name} High Band")
            ChartManager?.SetSeriesDisplayName("Low Band", $"{SetupInfoTemp.PV1Name} Low Band")
            ChartManager?.SetSeriesDisplayName("High Band 2", $"{SetupInfoTemp.PV2Name} High Band")
            ChartManager?.SetSeriesDisplayName("Low Band 2", $"{SetupInfoTemp.PV2Name} Low Band")
        Else
            ChartManager?.SetSeriesDisplayName("High Band", $"{SetupInfoTemp.ZoneName1} High Band")
            ChartManager?.SetSeriesDisplayName("Low Band", $"{SetupInfoTemp.ZoneName1} Low Band")
            ChartManager?.SetSeriesDisplayName("High Band 2", $"{SetupInfoTemp.ZoneName2} High Band")
            ChartManager?.SetSeriesDisplayName("Low Band 2", $"{SetupInfoTemp.ZoneName2} Low Band")
        End If
    End Sub

    ''' <summary>
    ''' Points SetupGraph at one of the setup graph instances and retitles it by controller number.
    ''' Numbers outside 1 to 16 match no case and leave SetupGraph holding its earlier value, which
    ''' may be Nothing. The address routines that run next then receive that earlier value.
    ''' </summary>
    Private Sub ConfigureSetupGraph()
        Select Case SetupInfoTemp.WelvimexNumber
            Case 1
                SetupGraph = ISetupGraph1
                SetupGraph.Text = "Setup Graph 1"
            Case 2
                SetupGraph = ISetupGraph2
                SetupGraph.Text = "Setup Graph 2"
            Case 3
                SetupGraph = ISetupGraph3
                SetupGraph.Text = "Setup Graph 3"
            Case 4
                SetupGraph = ISetupGraph4
                SetupGraph.Text = "Setup Graph 4"
            Case 5
                SetupGraph = ISetupGraph5
                SetupGraph.Text = "Setup Graph 5"
            Case 6
                SetupGraph = ISetupGraph6
                SetupGraph.Text = "Setup Graph 6"
            Case 7
                SetupGraph = ISetupGraph7
                SetupGraph.Text = "Setup Graph 7"
            Case 8
                SetupGraph = ISetupGraph8
                SetupGraph.Text = "Setup Graph 8"
            Case 9
                SetupGraph = ISetupGraph9
                SetupGraph.Text = "Setup Graph 9"
            Case 10
                SetupGraph = ISetupGraph10
                SetupGraph.Text = "Setup Graph 10"
            Case 11
                SetupGraph = ISetupGraph11
                SetupGraph.Text = "Setup Graph 11"
            Case 12
                SetupGraph = ISetupGraph12
                SetupGraph.Text = "Setup Graph 12"
            Case 13
                SetupGraph = ISetupGraph13
                SetupGraph.Text = "Setup Graph 13"
            Case 14
                SetupGraph = ISetupGraph14
                SetupGraph.Text = "Setup Graph 14"
            Case 15
                SetupGraph = ISetupGraph15
                SetupGraph.Text = "Setup Graph 15"
            Case 16
                SetupGraph = ISetupGraph16
                SetupGraph.Text = "Setup Graph 16"
        End Select
    End Sub

    ''' <summary>
    ''' The branch is picked by channel number. 0 goes to the WELVIMEX path. Values below 4, including
    ''' negatives, go to the F4 path. Only exactly 10 meets the test of greater than 9 and less than
    ''' 11, and that goes to the PM path. Every other value, 4 to 9 or 11 and above, goes to the
    ''' MCT4 path.
    ''' </summary>
    Private Sub ConfigureControllerAddresses()
        Try
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                ConfigureWELVIMEXController()
            ElseIf SetupInfoTemp.F4ChannelNumber < 4 Then
                ConfigureF4Controller()
            ElseIf SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11 Then
                ConfigurePMControllerAddr()
            Else
                ConfigureMCT4Controller()
            End If

            ' Only the non-zero channel paths copy Unit1 and Unit2 into the loop unit fields.
            If SetupInfoTemp.F4ChannelNumber <> 0 Then
                SetupInfoTemp.LoopUnits1 = SetupInfoTemp.Unit1
                SetupInfoTemp.LoopUnits2 = SetupInfoTemp.Unit2

                ' This is an exact, case-sensitive match against "YES". For any other value,
                ' SetupInfoTemp.PV2Number keeps whatever it held before.
                If SetupInfoTemp.Loop2 = "YES" Then
                    SetupInfoTemp.PV2Number = 2
                End If
            End If
        Catch ex As Exception
            ' The exception is shown and then absorbed, so the caller never sees it. Any unit or
            ' PV2Number step after the point of failure is skipped.
            MessageBox.Show(ex.Message,
                        "Configuration Exception",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Information,
                        MessageBoxDefaultButton.Button1,
                        MessageBoxOptions.DefaultDesktopOnly)
        End Try
    End Sub
    ''' <summary>
    ''' Gives the chart the new size explicitly and then redraws it. Nothing happens while
    ''' ChartManager is Nothing.
    ''' </summary>
    Private Sub LayoutManager_ChartSizeChanged(sender As Object, newSize As Size)
        If ChartManager IsNot Nothing Then
            ChartManager.ExplicitChartSize = newSize
            ChartManager.UpdateChart()
        End If
    End Sub
    ''' <summary>
    ''' Addresses are saved first, then the controller's names are read, and then ChangeMain.Address
    ''' is called with 0.
    ''' </summary>
    Private Sub ConfigureWELVIMEXController()
        SetupEditExit.SaveAdresses(SetupInfoTemp, Me, Control, Alarm11, Alarm22, SetupGraph, Tune, DataLogSetup, SoftAlarms, ComPort, ProfileEditor, Variables)
        ReadF4Profile.WELVIMEXNames(Me, ComPort, SetupInfoTemp, ProfileEditor)
        ChangeMain.Address(ComPort, Me, SetupInfoTemp, 0)
    End Sub

    Private Sub ConfigureF4Controller()
        F4SetupExit.SaveAdresses(ComPort, Me, SetupInfoTemp, Control, DataLogSetup, SetupGraph, ProfileEditor, DataLogSettingsTemp)
    End Sub

    Private Sub ConfigurePMControllerAddr()
        ' This path passes the My.Forms.Alarm1 default instance rather than the Alarm11 field, and
        ' it also passes SetupInfoTemp.RuiOffset.
        PMSetupExit.SaveAdresses(ComPort, Me, SetupInfoTemp, Control, My.Forms.Alarm1, DataLogSetup, SetupGraph, ProfileEditor, Tune, SetupInfoTemp.RuiOffset)
    End Sub

    Private Sub SaveIPAddressForMonitoring()
        ' Skips a null or empty address and any address containing "Slave", matched
        ' case-sensitively. The IP address is the key (a legacy F4's serial server is pinged at the
        ' address its "Server #: <IP> .ID:<n>" text holds), and the controller name is the value.
        If String.IsNullOrEmpty(SetupInfoTemp.IPAddress) = False AndAlso Not SetupInfoTemp.IPAddress.Contains("Slave") Then
            MainStartup.SavedIPs.Add(SetupInfoTemp.IPAddress.Replace("Server #: ", "").Split(" "c)(0), SetupInfoTemp.WelvimexName)
        End If
    End Sub

#End Region

#Region "Initialize Trending and Timers"

    ''' <summary>
    ''' Resets the trending labels and then sets the graph mode from BatchRunFlag. AlarmTimer is
    ''' enabled last, so it starts ticking only after the mode, the labels and ControllerName are in
    ''' place.
    ''' </summary>
    Private Sub InitializeTrendingAndTimers()
        EOPTrendRunFlag = True
        InitializeProfileNameArray()
        ConfigureAutoScaleLabels()
        CalenderLbl.Text = ""
        ConfigureDigitalInputsVisibility()

        ControllerName = SetupInfoTemp.WelvimexName

        ReadControllerProfiles()

        StopTimeValue.Text = ""
        StopTimeValue.Visible = False
        TrendStopLbl.Visible = False

        ' Batch mode sets GraphMode to 1 and shows a white idle status while it waits for a start.
        ' Continuous mode sets GraphMode to 0 and shows a lime-green status that reads Trending.
        ' In both cases SwitchGraphMode receives the same value as GraphMode.
        If SetupInfoTemp.BatchRunFlag Then
            GraphMode = GraphModeEnum.Batch
            TrendModeLbl.Text = "Mode: Batch"
            GraphStatLbl.Text = "IDLE: Waiting For Start"
            GraphStatLbl.BackColor = Color.White
            SwitchGraphMode(GraphModeEnum.Batch)
        Else
            GraphMode = GraphModeEnum.Continuous
            TrendModeLbl.Text = "Mode: Continuous"
            GraphStatLbl.Text = "Trending"
            GraphStatLbl.BackColor = Color.LimeGreen
            SwitchGraphMode(GraphModeEnum.Continuous)
        End If

        AlarmTimer.Enabled = True
    End Sub

    Private Sub InitializeProfileNameArray()
    End Sub

    ''' <summary>
    ''' Each axis label turns green when auto scale is on and black when it is off. The left and
    ''' right axes are handled independently.
    ''' </summary>
    Private Sub ConfigureAutoScaleLabels()
        If SetupInfoTemp.LAutoScale Then
            LAutoScaleLbl.Text = "Left Auto Scale On"
            LAutoScaleLbl.ForeColor = Color.Green
        Else
            LAutoScaleLbl.Text = "Left Auto Scale Off"
            LAutoScaleLbl.ForeColor = Color.Black
        End If

        If SetupInfoTemp.RAutoScale Then
            RAutoScaleLbl.Text = "Right Auto Scale On"
            RAutoScaleLbl.ForeColor = Color.Green
        Else
            RAutoScaleLbl.Text = "Right Auto Scale Off"
            RAutoScaleLbl.ForeColor = Color.Black
        End If
    End Sub

#End Region

End Class
