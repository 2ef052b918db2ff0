Partial Public Class SetupGraph
  Inherits Form


  'Form Objects --------------------------------------------------------

  'Other Defns ---------------------------------------------------------

#Region "Analog"
  ''' <summary>
  ''' Applies an operator-picked colour to the chart grid and records it in the setup data.
  ''' Cancelling the dialog changes neither the button, the chart nor the setup data.
  ''' </summary>
  Private Sub GridLineBtn_Click(sender As Object, e As EventArgs) Handles GridLineBtn.Click
    ' Every form-level reference, this form included, goes to SelectForm.Used before ControlMain
    ' or SetupInfoTemp is read below.
    SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup,
Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit,
DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

    If ColorDialog1.ShowDialog() = DialogResult.OK Then
      ' The button face shows the grid colour last picked here.
      GridLineBtn.BackColor = ColorDialog1.Color
      ' The one Color is converted twice: to ChartDirector's integer colour form for the live
      ' chart, and, on the next line, to a string for the setup data. If ChartManager is Nothing,
      ' the ?. skips both chart calls, but the string is still saved.
      ControlMain.ChartManager?.SetGridColor(ColorToChartDirectorInt(ColorDialog1.Color))
      SetupInfoTemp.GridLineColor = ColorToString.Convert(ColorDialog1.Color)
      ' UpdateChart is called only after the grid colour is set. None of the pen handlers below
      ' calls it.
      ControlMain.ChartManager?.UpdateChart()
      ' Dispose runs on both branches, so the dialog is released on OK and on cancel alike.
      ColorDialog1.Dispose()
    Else
      ColorDialog1.Dispose()
    End If
  End Sub

  ''' <summary>
  ''' Switches pen "Analog 11" on or off in the live chart and records the box state in the setup
  ''' data.
  ''' </summary>
  Private Sub AinCkBx11_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx11.CheckedChanged
    ' There are two gates: the shared IsLoaded flag, then the form caption. A caption of exactly
    ' "Setup Graph", or an empty one, stops everything below, including the On/Off label change.
    If IsLoaded Then
      If Me.Text <> "Setup Graph" And Me.Text <> "" Then
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup,
                            Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database,
                            ReportSettingsTemp, Tolerance, PidSets)
        ' Switching on sets three things on series "Analog 11": it is enabled, its legend entry is
        ' shown, and its display name is read from SetupInfoTemp.SlotTxBx11 at this moment.
        If AinCkBx11.Checked Then
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 11", True)
          AinCkBx11.Text = "On"
          ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 11", True)
          ControlMain.ChartManager?.SetSeriesDisplayName("Analog 11", SetupInfoTemp.SlotTxBx11)
        Else
          ' Switching off only disables the series. Legend visibility and display name are left as
          ' the last switch-on set them.
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 11", False)
          AinCkBx11.Text = "Off"
        End If
        ' The full CheckState is stored, not the Boolean Checked. It is written on both branches,
        ' and also when ChartManager is Nothing and no chart call ran.
        SetupInfoTemp.AinPenCkBx11 = AinCkBx11.CheckState
      End If
    End If
  End Sub

  ''' <summary>
  ''' Same flow as the handler above, bound to series "Analog 12" and the SetupInfoTemp fields
  ''' ending in 12.
  ''' </summary>
  Private Sub AinCkBx12_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx12.CheckedChanged
    If IsLoaded Then
      If Me.Text <> "Setup Graph" And Me.Text <> "" Then
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup,
                            Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database,
                            ReportSettingsTemp, Tolerance, PidSets)
        If AinCkBx12.Checked Then
          ' The key "Analog 12" is the only link between this box and its chart series. A handler
          ' copied for another pen needs the key, the box name and both SetupInfoTemp field names
          ' changed together.
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 12", True)
          AinCkBx12.Text = "On"
          ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 12", True)
          ' Trace: ticking AinCkBx12 once loaded labels it "On", enables "Analog 12", shows its
          ' legend, names it from SlotTxBx12, and stores AinPenCkBx12 = Checked.
          ControlMain.ChartManager?.SetSeriesDisplayName("Analog 12", SetupInfoTemp.SlotTxBx12)
        Else
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 12", False)
          AinCkBx12.Text = "Off"
        End If
        ' Trace: unticking AinCkBx12 disables "Analog 12", labels the box "Off", and stores
        ' AinPenCkBx12 = Unchecked.
        SetupInfoTemp.AinPenCkBx12 = AinCkBx12.CheckState
      End If
    End If
  End Sub

  ''' <summary>
  ''' Pen "Analog 13", same flow. Field, key and setup names all end in 13.
  ''' </summary>
  Private Sub AinCkBx13_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx13.CheckedChanged
    If IsLoaded Then
      If Me.Text <> "Setup Graph" And Me.Text <> "" Then
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup,
                            Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database,
                            ReportSettingsTemp, Tolerance, PidSets)
        If AinCkBx13.Checked Then
          ' Each chart call carries its own ?. check. With no ChartManager, all three are skipped,
          ' but the label and the stored state still change.
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 13", True)
          AinCkBx13.Text = "On"
          ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 13", True)
          ControlMain.ChartManager?.SetSeriesDisplayName("Analog 13", SetupInfoTemp.SlotTxBx13)
        Else
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 13", False)
          AinCkBx13.Text = "Off"
        End If
        SetupInfoTemp.AinPenCkBx13 = AinCkBx13.CheckState
      End If
    End If
  End Sub

  ''' <summary>
  ''' Last pen of the first group, "Analog 14".
  ''' </summary>
  Private Sub AinCkBx14_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx14.CheckedChanged
    If IsLoaded Then
      If Me.Text <> "Setup Graph" And Me.Text <> "" Then
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup,
                            Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database,
                            ReportSettingsTemp, Tolerance, PidSets)
        ' A box that is already checked when IsLoaded turns True fires nothing here. The chart is
        ' only changed by later toggles.
        If AinCkBx14.Checked Then
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 14", True)
          AinCkBx14.Text = "On"
          ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 14", True)
          ControlMain.ChartManager?.SetSeriesDisplayName("Analog 14", SetupInfoTemp.SlotTxBx14)
        Else
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 14", False)
          AinCkBx14.Text = "Off"
        End If
        SetupInfoTemp.AinPenCkBx14 = AinCkBx14.CheckState
      End If 'form.text
    End If  'form loaded
  End Sub

  ''' <summary>
  ''' First pen of the second group, 21-24, bound to "Analog 21". The flow is identical.
  ''' </summary>
  Private Sub AinCkBx21_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx21.CheckedChanged
    If IsLoaded Then
      If Me.Text <> "Setup Graph" And Me.Text <> "" Then
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup,
                            Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database,
                            ReportSettingsTemp, Tolerance, PidSets)
        If AinCkBx21.Checked Then
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 21", True)
          AinCkBx21.Text = "On"
          ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 21", True)
          ' The name comes from SlotTxBx21, so an empty slot text is passed on unchanged as the
          ' series display name.
          ControlMain.ChartManager?.SetSeriesDisplayName("Analog 21", SetupInfoTemp.SlotTxBx21)
        Else
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 21", False)
          AinCkBx21.Text = "Off"
        End If
        ' Stored for pen 21 even when the caption gate is what let the change through and the
        ' chart is absent.
        SetupInfoTemp.AinPenCkBx21 = AinCkBx21.CheckState
      End If
    End If
  End Sub

  ''' <summary>
  ''' Pen "Analog 22". The box, the series key and the SetupInfoTemp fields all use 22.
  ''' </summary>
  Private Sub AinCkBx22_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx22.CheckedChanged
    If IsLoaded Then
      If Me.Text <> "Setup Graph" And Me.Text <> "" Then
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup,
                            Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database,
                            ReportSettingsTemp, Tolerance, PidSets)
        If AinCkBx22.Checked Then
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 22", True)
          ' The label is set between the enable call and the legend call. It is form state only
          ' and is not stored in SetupInfoTemp.
          AinCkBx22.Text = "On"
          ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 22", True)
          ControlMain.ChartManager?.SetSeriesDisplayName("Analog 22", SetupInfoTemp.SlotTxBx22)
        Else
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 22", False)
          AinCkBx22.Text = "Off"
        End If
        SetupInfoTemp.AinPenCkBx22 = AinCkBx22.CheckState
      End If
    End If
  End Sub

  ''' <summary>
  ''' Pen "Analog 23" of the second group.
  ''' </summary>
  Private Sub AinCkBx23_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx23.CheckedChanged
    If IsLoaded Then
      If Me.Text <> "Setup Graph" And Me.Text <> "" Then
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup,
                            Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database,
                            ReportSettingsTemp, Tolerance, PidSets)
        If AinCkBx23.Checked Then
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 23", True)
          AinCkBx23.Text = "On"
          ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 23", True)
          ControlMain.ChartManager?.SetSeriesDisplayName("Analog 23", SetupInfoTemp.SlotTxBx23)
        Else
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 23", False)
          ' The label flips to "Off" for any state but Checked, because the branch tests Checked
          ' rather than CheckState.
          AinCkBx23.Text = "Off"
        End If
        SetupInfoTemp.AinPenCkBx23 = AinCkBx23.CheckState
      End If
    End If
  End Sub

  ''' <summary>
  ''' Last pen of the second group, "Analog 24".
  ''' </summary>
  Private Sub AinCkBx24_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx24.CheckedChanged
    If IsLoaded Then
      If Me.Text <> "Setup Graph" And Me.Text <> "" Then
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup,
                            Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database,
                            ReportSettingsTemp, Tolerance, PidSets)
        If AinCkBx24.Checked Then
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 24", True)
          AinCkBx24.Text = "On"
          ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 24", True)
          ControlMain.ChartManager?.SetSeriesDisplayName("Analog 24", SetupInfoTemp.SlotTxBx24)
        Else
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 24", False)
          AinCkBx24.Text = "Off"
        End If
        ' This one line is the only place the setup data learns the state of pen 24.
        SetupInfoTemp.AinPenCkBx24 = AinCkBx24.CheckState
      End If
    End If
  End Sub

  ''' <summary>
  ''' First pen of the third group, 31-34, bound to "Analog 31".
  ''' </summary>
  Private Sub AinCkBx31_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx31.CheckedChanged
    If IsLoaded Then
      If Me.Text <> "Setup Graph" And Me.Text <> "" Then
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup,
                            Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database,
                            ReportSettingsTemp, Tolerance, PidSets)
        If AinCkBx31.Checked Then
          ' Enabling comes before the legend and name calls, so all three are applied to the same
          ' series key in one pass.
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 31", True)
          AinCkBx31.Text = "On"
          ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 31", True)
          ControlMain.ChartManager?.SetSeriesDisplayName("Analog 31", SetupInfoTemp.SlotTxBx31)
        Else
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 31", False)
          AinCkBx31.Text = "Off"
        End If
        SetupInfoTemp.AinPenCkBx31 = AinCkBx31.CheckState
      End If
    End If
  End Sub

  ''' <summary>
  ''' Pen "Analog 32".
  ''' </summary>
  Private Sub AinCkBx32_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx32.CheckedChanged
    If IsLoaded Then
      If Me.Text <> "Setup Graph" And Me.Text <> "" Then
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup,
                            Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database,
                            ReportSettingsTemp, Tolerance, PidSets)
        If AinCkBx32.Checked Then
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 32", True)
          AinCkBx32.Text = "On"
          ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 32", True)
          ' Trace: ticking AinCkBx32 names series "Analog 32" from SlotTxBx32, not from any other
          ' slot's text.
          ControlMain.ChartManager?.SetSeriesDisplayName("Analog 32", SetupInfoTemp.SlotTxBx32)
        Else
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 32", False)
          AinCkBx32.Text = "Off"
        End If ' ckbx is checked
        SetupInfoTemp.AinPenCkBx32 = AinCkBx32.CheckState
      End If
    End If
  End Sub

  ''' <summary>
  ''' Pen "Analog 33".
  ''' </summary>
  Private Sub AinCkBx33_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx33.CheckedChanged
    If IsLoaded Then
      If Me.Text <> "Setup Graph" And Me.Text <> "" Then
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup,
                            Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database,
                            ReportSettingsTemp, Tolerance, PidSets)
        If AinCkBx33.Checked Then
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 33", True)
          AinCkBx33.Text = "On"
          ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 33", True)
          ControlMain.ChartManager?.SetSeriesDisplayName("Analog 33", SetupInfoTemp.SlotTxBx33)
        Else
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 33", False)
          AinCkBx33.Text = "Off"
        End If ' ckbx is checked
        ' Stored whatever the branch, so the setup data always matches the box after a gated
        ' change.
        SetupInfoTemp.AinPenCkBx33 = AinCkBx33.CheckState
      End If
    End If
  End Sub

  ''' <summary>
  ''' Last pen handler, "Analog 34". The flow matches the other eleven.
  ''' </summary>
  Private Sub AinCkBx34_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx34.CheckedChanged
    If IsLoaded Then
      If Me.Text <> "Setup Graph" And Me.Text <> "" Then
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup,
                            Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database,
                            ReportSettingsTemp, Tolerance, PidSets)
        If AinCkBx34.Checked Then
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 34", True)
          AinCkBx34.Text = "On"
          ControlMain.ChartManager?.SetSeriesLegendVisible("Analog 34", True)
          ' The display name is applied only on switch-on. A switch-off leaves whatever name this
          ' line last set.
          ControlMain.ChartManager?.SetSeriesDisplayName("Analog 34", SetupInfoTemp.SlotTxBx34)
        Else
          ControlMain.ChartManager?.SetSeriesEnabled("Analog 34", False)
          AinCkBx34.Text = "Off"
        End If
        ' Pen 34's stored state comes last in the setup data fields this form writes, alongside
        ' GridLineColor from the button handler.
        SetupInfoTemp.AinPenCkBx34 = AinCkBx34.CheckState
      End If
    End If
  End Sub

#End Region

End Class
