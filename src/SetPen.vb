Imports Profile.Main1
Imports Profile.SetupInfo
Imports Profile.SetupGraph
''' <summary>
''' Applies the saved pen settings to the trend chart and to the graph setup form in one pass of a
''' single shared method. The channel number picks one of three zone layouts. After that come the
''' limit pens, the PID setpoint and power pens, the bands and two analog inputs, in that order. For
''' each pen, the chart series legend entry and its plotting are switched together, and the matching
''' setup checkbox is set to agree with them. Many pens are only ever switched on here, so a pen
''' that is off in the settings keeps whatever state the chart and form already had. Chart calls go
''' through a null-conditional, so a missing chart manager skips the series but the form controls
''' are still updated.
''' </summary>
Public Class SetPen

    ''' <summary>
    ''' Only reads SetupInfoTemp and only writes to the chart manager and to controls on ControlMain
    ''' and SetupGraph. ControlMain and SetupGraph are used without any check, so both must be
    ''' non-null. The channel number chooses the zone branch. Any value other than 0 or 20 takes the
    ''' first branch, 0 takes the second, and 20 takes the last. For example, a channel number of 5
    ''' uses the three-zone layout, and 20 uses the configuration switch.
    ''' </summary>
    Public Shared Sub Values(ByVal SetupInfoTemp As SetupInfo, ByVal ControlMain As Main1, ByVal SetupGraph As SetupGraph)
        'Set Pens:
        'Probe pens in F4
        If (SetupInfoTemp.F4ChannelNumber <> 0) And (SetupInfoTemp.F4ChannelNumber <> 20) Then
            ' VB string comparison treats Nothing as an empty string, so the "NO" test does not
            ' throw on an unset value, and the Is Nothing test makes an unset zone count as not
            ' selected. Any other text, including an empty string, counts as selected. A hidden
            ' zone loses both its legend entry and its plotting, and its label, colour button,
            ' checkbox and axis picker are all hidden.
            If SetupInfoTemp.ZoneButton1 = "NO" Or SetupInfoTemp.ZoneButton1 Is Nothing Then
                ' The legend entry and the series are always switched as a pair throughout this
                ' method, so the legend never lists a pen that is not plotted.
                ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 1", False)
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 1", False)
                SetupGraph.InputLbl1.Visible = False
                SetupGraph.PenColorBtn1.Visible = False
                SetupGraph.PenChkBx1.Visible = False
                SetupGraph.AxisComboBox1.Visible = False
            Else
                ' This only switches the pen on. With PenCkBx1 False, the series and the checkbox
                ' keep whatever state they had before the call, because this branch has no Off
                ' case, unlike the channel 0 branch.
                If SetupInfoTemp.PenCkBx1 = True Then
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 1", True)
                    ControlMain.ChartManager?.SetSeriesEnabled("Zone 1", True)
                    ' Assigning Checked on a WinForms CheckBox raises CheckedChanged when the
                    ' value changes, so any handler on this box runs during this call. Text is set
                    ' first, so such a handler would already see "On".
                    SetupGraph.PenChkBx1.Text = "On"
                    SetupGraph.PenChkBx1.Checked = True
                End If
                ' The controls are shown whether or not the pen is on, so a selected zone can
                ' still be switched on from the setup form.
                SetupGraph.InputLbl1.Visible = True
                SetupGraph.PenColorBtn1.Visible = True
                SetupGraph.PenChkBx1.Visible = True
                SetupGraph.AxisComboBox1.Visible = True
            End If
            ' Zone 2 follows the same rule as zone 1. It is hidden when its button is "NO" or
            ' unset. Otherwise its controls are shown, and the series is switched on only if
            ' PenCkBx2 is True.
            If SetupInfoTemp.ZoneButton2 = "NO" Or SetupInfoTemp.ZoneButton2 Is Nothing Then
                ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 2", False)
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 2", False)
                SetupGraph.InputLbl2.Visible = False
                SetupGraph.PenColorBtn2.Visible = False
                SetupGraph.PenChkBx2.Visible = False
                SetupGraph.AxisComboBox2.Visible = False
            Else
                If SetupInfoTemp.PenCkBx2 = True Then
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 2", True)
                    ControlMain.ChartManager?.SetSeriesEnabled("Zone 2", True)
                    SetupGraph.PenChkBx2.Text = "On"
                    SetupGraph.PenChkBx2.Checked = True
                End If
                SetupGraph.InputLbl2.Visible = True
                SetupGraph.PenColorBtn2.Visible = True
                SetupGraph.PenChkBx2.Visible = True
                SetupGraph.AxisComboBox2.Visible = True
                SetupGraph.InputLbl2.Visible = True
                SetupGraph.PenColorBtn2.Visible = True
                SetupGraph.PenChkBx2.Visible = True
                SetupGraph.AxisComboBox2.Visible = True
            End If
            ' Zone 3 is hidden the same way as the first two zones, and its checkbox is hidden
            ' here too.
            If SetupInfoTemp.ZoneButton3 = "NO" Or SetupInfoTemp.ZoneButton3 Is Nothing Then
                ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 3", False)
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 3", False)
                SetupGraph.InputLbl3.Visible = False
                SetupGraph.PenColorBtn3.Visible = False
                SetupGraph.PenChkBx3.Visible = False
                SetupGraph.AxisComboBox3.Visible = False
                SetupGraph.InputLbl3.Visible = False
                SetupGraph.PenColorBtn3.Visible = False
                SetupGraph.PenChkBx3.Visible = False
                SetupGraph.AxisComboBox3.Visible = False
            Else
                ' As with zones 1 and 2, the series is switched on only when PenCkBx3 is True,
                ' whatever the checkbox visibility was before this call.
                If SetupInfoTemp.PenCkBx3 = True Then
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 3", True)
                    ControlMain.ChartManager?.SetSeriesEnabled("Zone 3", True)
                    SetupGraph.PenChkBx3.Text = "On"
                    SetupGraph.PenChkBx3.Checked = True
                End If
                ' As with the other zones, a selected zone 3 always gets its label, colour button,
                ' checkbox and axis picker back, whatever the pen setting is.
                SetupGraph.InputLbl3.Visible = True
                SetupGraph.PenColorBtn3.Visible = True
                SetupGraph.PenChkBx3.Visible = True
                SetupGraph.AxisComboBox3.Visible = True
            End If
            'Probe Pens in F5
        ElseIf SetupInfoTemp.F4ChannelNumber = 0 Then
            ' Channel 0 handles six zones, and each one is set explicitly on or off, so the chart
            ' matches the settings whatever its earlier state. This branch never changes control
            ' visibility, so labels, colour buttons and axis pickers stay as an earlier call or
            ' the form left them.
            If SetupInfoTemp.PenCkBx1 = True Then
                ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 1", True)
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 1", True)
                SetupGraph.PenChkBx1.Text = "On"
                SetupGraph.PenChkBx1.Checked = True
            Else
                ' The Off case clears the series and the checkbox and sets the text to "Off", so a
                ' pen switched off in the settings is also removed from the chart.
                ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 1", False)
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 1", False)
                SetupGraph.PenChkBx1.Text = "Off"
                SetupGraph.PenChkBx1.Checked = False
            End If
            If SetupInfoTemp.PenCkBx2 = True Then
                ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 2", True)
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 2", True)
                SetupGraph.PenChkBx2.Text = "On"
                SetupGraph.PenChkBx2.Checked = True
            Else
                ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 2", False)
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 2", False)
                SetupGraph.PenChkBx2.Text = "Off"
                SetupGraph.PenChkBx2.Checked = False
            End If
            If SetupInfoTemp.PenCkBx3 = True Then
                ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 3", True)
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 3", True)
                SetupGraph.PenChkBx3.Text = "On"
                SetupGraph.PenChkBx3.Checked = True
            Else
                ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 3", False)
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 3", False)
                SetupGraph.PenChkBx3.Text = "Off"
                SetupGraph.PenChkBx3.Checked = False
            End If
            ' Zones 4 to 6 are only handled in this branch. The other two branches never touch
            ' their series or their checkboxes.
            If SetupInfoTemp.PenCkBx4 = True Then
                ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 4", True)
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 4", True)
                SetupGraph.PenChkBx4.Text = "On"
                SetupGraph.PenChkBx4.Checked = True
            Else
                ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 4", False)
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 4", False)
                SetupGraph.PenChkBx4.Text = "Off"
                SetupGraph.PenChkBx4.Checked = False
            End If
            If SetupInfoTemp.PenCkBx5 = True Then
                ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 5", True)
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 5", True)
                SetupGraph.PenChkBx5.Text = "On"
                SetupGraph.PenChkBx5.Checked = True
            Else
                ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 5", False)
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 5", False)
                SetupGraph.PenChkBx5.Text = "Off"
                SetupGraph.PenChkBx5.Checked = False
            End If
            If SetupInfoTemp.PenCkBx6 = True Then
                ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 6", True)
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 6", True)
                SetupGraph.PenChkBx6.Text = "On"
                SetupGraph.PenChkBx6.Checked = True
            Else
                ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 6", False)
                ControlMain.ChartManager?.SetSeriesEnabled("Zone 6", False)
                SetupGraph.PenChkBx6.Text = "Off"
                SetupGraph.PenChkBx6.Checked = False
            End If
            'Probe Pens in MCT4
        Else
            ' Reached only when the channel number is 20. The configuration value sets how many
            ' zones appear: 0 and 3 show zone 1, while 1, 2 and 4 show zones 1 and 2. Any other
            ' value changes nothing. This branch never hides a zone or switches one off.
            Select Case SetupInfoTemp.MCT4Config
                Case 0 'ROA = 0
                    ' Zone 1 is switched on only when its pen flag is True, and its controls are
                    ' then shown in every case, as in the first branch.
                    If SetupInfoTemp.PenCkBx1 = True Then
                        ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 1", True)
                        ControlMain.ChartManager?.SetSeriesEnabled("Zone 1", True)
                        SetupGraph.PenChkBx1.Text = "On"
                        SetupGraph.PenChkBx1.Checked = True
                    End If
                    SetupGraph.InputLbl1.Visible = True
                    SetupGraph.PenColorBtn1.Visible = True
                    SetupGraph.PenChkBx1.Visible = True
                    SetupGraph.AxisComboBox1.Visible = True
                ' Example: with configuration 1, PenCkBx1 True and PenCkBx2 False, both zones get
                ' their controls shown and zone 1 is plotted. Zone 2's series keeps its previous
                ' state.
                Case 1 'ROA = 1
                    If SetupInfoTemp.PenCkBx1 = True Then
                        ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 1", True)
                        ControlMain.ChartManager?.SetSeriesEnabled("Zone 1", True)
                        SetupGraph.PenChkBx1.Text = "On"
                        SetupGraph.PenChkBx1.Checked = True
                    End If
                    SetupGraph.InputLbl1.Visible = True
                    SetupGraph.PenColorBtn1.Visible = True
                    SetupGraph.PenChkBx1.Visible = True
                    SetupGraph.AxisComboBox1.Visible = True
                    If SetupInfoTemp.PenCkBx2 = True Then
                        ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 2", True)
                        ControlMain.ChartManager?.SetSeriesEnabled("Zone 2", True)
                        SetupGraph.PenChkBx2.Text = "On"
                        SetupGraph.PenChkBx2.Checked = True
                    End If
                    SetupGraph.InputLbl2.Visible = True
                    SetupGraph.PenColorBtn2.Visible = True
                    SetupGraph.PenChkBx2.Visible = True
                    SetupGraph.AxisComboBox2.Visible = True
                    SetupGraph.InputLbl2.Visible = True
                    SetupGraph.PenColorBtn2.Visible = True
                    SetupGraph.PenChkBx2.Visible = True
                    SetupGraph.AxisComboBox2.Visible = True
                ' Configuration 2 treats zones exactly as configuration 1 does.
                Case 2 'ROA = 2
                    If SetupInfoTemp.PenCkBx1 = True Then
                        ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 1", True)
                        ControlMain.ChartManager?.SetSeriesEnabled("Zone 1", True)
                        SetupGraph.PenChkBx1.Text = "On"
                        SetupGraph.PenChkBx1.Checked = True
                    End If
                    SetupGraph.InputLbl1.Visible = True
                    SetupGraph.PenColorBtn1.Visible = True
                    SetupGraph.PenChkBx1.Visible = True
                    SetupGraph.AxisComboBox1.Visible = True
                    If SetupInfoTemp.PenCkBx2 = True Then
                        ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 2", True)
                        ControlMain.ChartManager?.SetSeriesEnabled("Zone 2", True)
                        SetupGraph.PenChkBx2.Text = "On"
                        SetupGraph.PenChkBx2.Checked = True
                    End If
                    SetupGraph.InputLbl2.Visible = True
                    SetupGraph.PenColorBtn2.Visible = True
                    SetupGraph.PenChkBx2.Visible = True
                    SetupGraph.AxisComboBox2.Visible = True
                    SetupGraph.InputLbl2.Visible = True
                    SetupGraph.PenColorBtn2.Visible = True
                    SetupGraph.PenChkBx2.Visible = True
                    SetupGraph.AxisComboBox2.Visible = True
                ' Configuration 3 shows only zone 1, like configuration 0. Zone 2's controls keep
                ' any visibility set by an earlier call.
                Case 3 'ROA = 3
                    If SetupInfoTemp.PenCkBx1 = True Then
                        ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 1", True)
                        ControlMain.ChartManager?.SetSeriesEnabled("Zone 1", True)
                        SetupGraph.PenChkBx1.Text = "On"
                        SetupGraph.PenChkBx1.Checked = True
                    End If
                    SetupGraph.InputLbl1.Visible = True
                    SetupGraph.PenColorBtn1.Visible = True
                    SetupGraph.PenChkBx1.Visible = True
                    SetupGraph.AxisComboBox1.Visible = True
                ' Configuration 4 shows zones 1 and 2, like configurations 1 and 2.
                Case 4 'ROA = 4
                    If SetupInfoTemp.PenCkBx1 = True Then
                        ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 1", True)
                        ControlMain.ChartManager?.SetSeriesEnabled("Zone 1", True)
                        SetupGraph.PenChkBx1.Text = "On"
                        SetupGraph.PenChkBx1.Checked = True
                    End If
                    SetupGraph.InputLbl1.Visible = True
                    SetupGraph.PenColorBtn1.Visible = True
                    SetupGraph.PenChkBx1.Visible = True
                    SetupGraph.AxisComboBox1.Visible = True
                    If SetupInfoTemp.PenCkBx2 = True Then
                        ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 2", True)
                        ControlMain.ChartManager?.SetSeriesEnabled("Zone 2", True)
                        SetupGraph.PenChkBx2.Text = "On"
                        SetupGraph.PenChkBx2.Checked = True
                    End If
                    SetupGraph.InputLbl2.Visible = True
                    SetupGraph.PenColorBtn2.Visible = True
                    SetupGraph.PenChkBx2.Visible = True
                    SetupGraph.AxisComboBox2.Visible = True
                    SetupGraph.InputLbl2.Visible = True
                    SetupGraph.PenColorBtn2.Visible = True
                    SetupGraph.PenChkBx2.Visible = True
                    SetupGraph.AxisComboBox2.Visible = True
            End Select
        End If
        'Set Limit Pens:
        If ((SetupInfoTemp.LimitButton1 = "NO" Or SetupInfoTemp.LimitButton1 = "") And (SetupInfoTemp.MCTLimit = False)) Then
            ' Limit 1 is hidden only when its button is "NO" or empty and MCTLimit is False. VB's
            ' comparison with "" also matches Nothing. With MCTLimit True, limit 1 is shown even
            ' when its button says "NO". Hiding it also hides the label and value on the main form
            ' and unchecks box 18.
            ControlMain.ChartManager?.SetSeriesLegendVisible("Limit 1", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Limit 1", False)
            ControlMain.Limit1Lbl.Visible = False
            ControlMain.LimitValue1.Visible = False
            SetupGraph.Limit1Lbl.Visible = False
            SetupGraph.PenColorBtn18.Visible = False
            SetupGraph.PenChkBx18.Visible = False
            SetupGraph.PenChkBx18.Checked = False
        Else
            ' Once limit 1 is shown, it is switched explicitly on or off from PenCkBx18 in every
            ' channel branch. Its state therefore always follows the settings.
            If SetupInfoTemp.PenCkBx18 = True Then
                ControlMain.ChartManager?.SetSeriesLegendVisible("Limit 1", True)
                ControlMain.ChartManager?.SetSeriesEnabled("Limit 1", True)
                SetupGraph.PenChkBx18.Text = "On"
                SetupGraph.PenChkBx18.Checked = True
            Else
                ControlMain.ChartManager?.SetSeriesLegendVisible("Limit 1", False)
                ControlMain.ChartManager?.SetSeriesEnabled("Limit 1", False)
                SetupGraph.PenChkBx18.Text = "Off"
                SetupGraph.PenChkBx18.Checked = False
            End If
            ' The limit label and value on the main form are shown together with the setup
            ' controls, so both screens agree on whether limit 1 exists.
            ControlMain.Limit1Lbl.Visible = True
            ControlMain.LimitValue1.Visible = True
            SetupGraph.Limit1Lbl.Visible = True
            SetupGraph.PenColorBtn18.Visible = True
            SetupGraph.PenChkBx18.Visible = True
        End If
        ' Limit 2 has no MCTLimit override. It is hidden only when its button is "NO" or empty.
        If ((SetupInfoTemp.LimitButton2 = "NO" Or SetupInfoTemp.LimitButton2 = "")) Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("Limit 2", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Limit 2", False)
            ControlMain.Limit2Lbl.Visible = False
            ControlMain.LimitValue2.Visible = False
            SetupGraph.Limit2Lbl.Visible = False
            SetupGraph.PenColorBtn19.Visible = False
            SetupGraph.PenChkBx19.Visible = False
            SetupGraph.PenChkBx19.Checked = False
        Else
            ' Limit 2 is shown only for channel 0. For any other channel with limit 2 selected,
            ' nothing here changes, so its series, labels and checkbox keep their prior state.
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                If SetupInfoTemp.PenCkBx19 = True Then
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Limit 2", True)
                    ControlMain.ChartManager?.SetSeriesEnabled("Limit 2", True)
                    SetupGraph.PenChkBx19.Text = "On"
                    SetupGraph.PenChkBx19.Checked = True
                Else
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Limit 2", False)
                    ControlMain.ChartManager?.SetSeriesEnabled("Limit 2", False)
                    SetupGraph.PenChkBx19.Text = "Off"
                    SetupGraph.PenChkBx19.Checked = False
                End If
                ' The main form's limit 2 label and value appear only on this path, never for
                ' channel numbers other than 0.
                ControlMain.Limit2Lbl.Visible = True
                ControlMain.LimitValue2.Visible = True
                SetupGraph.Limit2Lbl.Visible = True
                SetupGraph.PenColorBtn19.Visible = True
                SetupGraph.PenChkBx19.Visible = True
            End If
        End If
        ' From here to the end, pens are only switched on. A False setting leaves both the series
        ' and its checkbox as they were, so a pen that is off in the settings but on in the chart
        ' stays on after this call.
        If SetupInfoTemp.PenCkBx20 = True Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 1 Setpoint", True)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 1 Setpoint", True)
            SetupGraph.PenChkBx20.Text = "On"
            SetupGraph.PenChkBx20.Checked = True
        End If
        If SetupInfoTemp.PenCkBx21 = True Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 2 Setpoint", True)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 2 Setpoint", True)
            SetupGraph.PenChkBx21.Text = "On"
            SetupGraph.PenChkBx21.Checked = True
        End If
        If SetupInfoTemp.PenCkBx22 = True Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 3 Setpoint", True)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 3 Setpoint", True)
            SetupGraph.PenChkBx22.Text = "On"
            SetupGraph.PenChkBx22.Checked = True
        End If
        If SetupInfoTemp.PenCkBx23 = True Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 4 Setpoint", True)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 4 Setpoint", True)
            SetupGraph.PenChkBx23.Text = "On"
            SetupGraph.PenChkBx23.Checked = True
        End If
        ' The current setpoint pens are separate series from the setpoint pens above. Each
        ' PIDCurSPCkBx flag drives the CurSPCkBx control of the same number.
        If SetupInfoTemp.PIDCurSPCkBx1 = True Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 1 Current SP", True)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 1 Current SP", True)
            SetupGraph.CurSPCkBx1.Text = "On"
            SetupGraph.CurSPCkBx1.Checked = True
        End If
        If SetupInfoTemp.PIDCurSPCkBx2 = True Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 2 Current SP", True)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 2 Current SP", True)
            SetupGraph.CurSPCkBx2.Text = "On"
            SetupGraph.CurSPCkBx2.Checked = True
        End If
        If SetupInfoTemp.PIDCurSPCkBx3 = True Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 3 Current SP", True)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 3 Current SP", True)
            SetupGraph.CurSPCkBx3.Text = "On"
            SetupGraph.CurSPCkBx3.Checked = True
        End If
        If SetupInfoTemp.PIDCurSPCkBx4 = True Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 4 Current SP", True)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 4 Current SP", True)
            SetupGraph.CurSPCkBx4.Text = "On"
            SetupGraph.CurSPCkBx4.Checked = True
        End If
        ' Power pens use boxes 9 to 16 in pairs for PID 1 to 4: the odd box is heat and the even
        ' box is cool. For example, PenCkBx13 drives "PID 3 Heat PWR" and PenCkBx14 drives "PID 3
        ' Cool PWR".
        If SetupInfoTemp.PenCkBx9 = True Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 1 Heat PWR", True)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 1 Heat PWR", True)
            SetupGraph.PenChkBx9.Text = "On"
            SetupGraph.PenChkBx9.Checked = True
        End If
        If SetupInfoTemp.PenCkBx10 = True Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 1 Cool PWR", True)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 1 Cool PWR", True)
            SetupGraph.PenChkBx10.Text = "On"
            SetupGraph.PenChkBx10.Checked = True
        End If
        If SetupInfoTemp.PenCkBx11 = True Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 2 Heat PWR", True)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 2 Heat PWR", True)
            SetupGraph.PenChkBx11.Text = "On"
            SetupGraph.PenChkBx11.Checked = True
        End If
        If SetupInfoTemp.PenCkBx12 = True Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 2 Cool PWR", True)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 2 Cool PWR", True)
            SetupGraph.PenChkBx12.Text = "On"
            SetupGraph.PenChkBx12.Checked = True
        End If
        If SetupInfoTemp.PenCkBx13 = True Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 3 Heat PWR", True)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 3 Heat PWR", True)
            SetupGraph.PenChkBx13.Text = "On"
            SetupGraph.PenChkBx13.Checked = True
        End If
        If SetupInfoTemp.PenCkBx14 = True Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 3 Cool PWR", True)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 3 Cool PWR", True)
            SetupGraph.PenChkBx14.Text = "On"
            SetupGraph.PenChkBx14.Checked = True
        End If
        If SetupInfoTemp.PenCkBx15 = True Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 4 Heat PWR", True)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 4 Heat PWR", True)
            SetupGraph.PenChkBx15.Text = "On"
            SetupGraph.PenChkBx15.Checked = True
        End If
        If SetupInfoTemp.PenCkBx16 = True Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 4 Cool PWR", True)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 4 Cool PWR", True)
            SetupGraph.PenChkBx16.Text = "On"
            SetupGraph.PenChkBx16.Checked = True
        End If
        ' Pen 17 drives CurrentSPCkBx1 rather than a numbered pen checkbox. Pen 24 further down
        ' drives CurrentSPCkBx2 the same way.
        If SetupInfoTemp.PenCkBx17 = True Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("Current Setpoint", True)
            ControlMain.ChartManager?.SetSeriesEnabled("Current Setpoint", True)
            SetupGraph.CurrentSPCkBx1.Text = "On"
            SetupGraph.CurrentSPCkBx1.Checked = True
        End If
        ' The four band pens are independent flags, and each one only switches its own series and
        ' checkbox on.
        If SetupInfoTemp.BandHighCkBx = True Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("High Band", True)
            ControlMain.ChartManager?.SetSeriesEnabled("High Band", True)
            SetupGraph.HighBandChkBx.Text = "On"
            SetupGraph.HighBandChkBx.Checked = True
        End If
        If SetupInfoTemp.BandLowCkBx = True Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("Low Band", True)
            ControlMain.ChartManager?.SetSeriesEnabled("Low Band", True)
            SetupGraph.LowBandChkBx.Text = "On"
            SetupGraph.LowBandChkBx.Checked = True
        End If
        If SetupInfoTemp.BandHighCkBx2 = True Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("High Band 2", True)
            ControlMain.ChartManager?.SetSeriesEnabled("High Band 2", True)
            SetupGraph.HighBandChkBx2.Text = "On"
            SetupGraph.HighBandChkBx2.Checked = True
        End If
        If SetupInfoTemp.BandLowCkBx2 = True Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("Low Band 2", True)
            ControlMain.ChartManager?.SetSeriesEnabled("Low Band 2", True)
            SetupGraph.LowBandChkBx2.Text = "On"
            SetupGraph.LowBandChkBx2.Checked = True
        End If
        If SetupInfoTemp.PenCkBx24 = True Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("Current Setpoint 2", True)
            ControlMain.ChartManager?.SetSeriesEnabled("Current Setpoint 2", True)
            SetupGraph.CurrentSPCkBx2.Text = "On"
            SetupGraph.CurrentSPCkBx2.Checked = True
        End If
        ' An analog pen needs both its pen flag and its slot flag. And evaluates both Boolean
        ' operands, which is harmless here. When both are True, the checkbox, button and text box
        ' are made visible, which no other pen block does for its own controls. Nothing here hides
        ' them when either flag is False.
        If ((SetupInfoTemp.AinPenCkBx11 = True) And (SetupInfoTemp.SlotCkBx11 = True)) Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 11", True)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 11", True)
            SetupGraph.AinCkBx11.Text = "On"
            SetupGraph.AinCkBx11.Checked = True
            SetupGraph.AinCkBx11.Visible = True
            SetupGraph.AInBtn11.Visible = True
            SetupGraph.AInTxBx11.Visible = True
            ' Copies the slot's text into the setup text box, but only on this path. If either
            ' flag is False, the text box keeps its old text.
            SetupGraph.AInTxBx11.Text = SetupInfoTemp.SlotTxBx11
        End If
        ' Slot 51 follows the same rule as slot 11: both flags must be True before its pen is
        ' plotted, its controls are shown and its slot text is copied.
        If ((SetupInfoTemp.AinPenCkBx51 = True) And (SetupInfoTemp.SlotCkBx51 = True)) Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 51", True)
            ControlMain.ChartManager?.SetSeriesEnabled("Analog 51", True)
            SetupGraph.AinCkBx51.Text = "On"
            SetupGraph.AinCkBx51.Checked = True
            SetupGraph.AinCkBx51.Visible = True
            SetupGraph.AInBtn51.Visible = True
            SetupGraph.AInTxBx51.Visible = True
            SetupGraph.AInTxBx51.Text = SetupInfoTemp.SlotTxBx51
        End If
    End Sub
End Class
