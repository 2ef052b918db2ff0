Partial Public Class SetupGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recolours analog channel 43 everywhere it appears: the button swatch, the chart series, the
    ''' two labels on the Analog form and the stored setup string.
    ''' </summary>
    Private Sub AInBtn43_Click(sender As Object, e As EventArgs) Handles AInBtn43.Click

        ' Runs before the dialog opens, on every click, whether or not the operator goes on to
        ' pick a colour.
        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        ' Only OK applies the colour; Cancel or closing the dialog leaves every target unchanged.
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            AInBtn43.BackColor = ColorDialog1.Color
            ' The chart finds the series by the exact text "Analog 43" and takes its colour as an
            ' integer from ColorToChartDirectorInt rather than as a Color. The null-conditional
            ' skips this when ChartManager is Nothing, yet the button, labels and setup below are
            ' still updated.
            ControlMain.ChartManager?.SetSeriesColor("Analog 43", ColorToChartDirectorInt(ColorDialog1.Color))
            Analog.UnitLbl43.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl43.ForeColor = ColorDialog1.Color
            ' The same colour is kept in SetupInfoTemp as ColorToString text, separate from the
            ' integer form sent to the chart.
            SetupInfoTemp.AInColor43 = ColorToString.Convert(ColorDialog1.Color)
            ' The redraw comes after SetSeriesColor so the new colour is in place when the chart
            ' repaints; like the colour call, it is skipped when ChartManager is Nothing.
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as channel 43. Here the series name, both labels and AInColor44 all name
    ''' channel 44, and a mismatch between any of them would let this button recolour another
    ''' channel's trace or store the wrong setting.
    ''' </summary>
    Private Sub AInBtn44_Click(sender As Object, e As EventArgs) Handles AInBtn44.Click

        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            AInBtn44.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Analog 44", ColorToChartDirectorInt(ColorDialog1.Color))
            Analog.UnitLbl44.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl44.ForeColor = ColorDialog1.Color
            SetupInfoTemp.AInColor44 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Channel 51 follows the same steps. Channel numbers jump from 44 to 51, so the buttons cover
    ''' 43–44, 51–54 and 61–64 rather than a continuous range.
    ''' </summary>
    Private Sub AInBtn51_Click(sender As Object, e As EventArgs) Handles AInBtn51.Click

        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            AInBtn51.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Analog 51", ColorToChartDirectorInt(ColorDialog1.Color))
            Analog.UnitLbl51.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl51.ForeColor = ColorDialog1.Color
            SetupInfoTemp.AInColor51 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    Private Sub AInBtn52_Click(sender As Object, e As EventArgs) Handles AInBtn52.Click

        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            AInBtn52.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Analog 52", ColorToChartDirectorInt(ColorDialog1.Color))
            Analog.UnitLbl52.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl52.ForeColor = ColorDialog1.Color
            SetupInfoTemp.AInColor52 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    Private Sub AInBtn53_Click(sender As Object, e As EventArgs) Handles AInBtn53.Click

        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            AInBtn53.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Analog 53", ColorToChartDirectorInt(ColorDialog1.Color))
            Analog.UnitLbl53.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl53.ForeColor = ColorDialog1.Color
            SetupInfoTemp.AInColor53 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    Private Sub AInBtn54_Click(sender As Object, e As EventArgs) Handles AInBtn54.Click

        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            AInBtn54.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Analog 54", ColorToChartDirectorInt(ColorDialog1.Color))
            Analog.UnitLbl54.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl54.ForeColor = ColorDialog1.Color
            SetupInfoTemp.AInColor54 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' First of the 61–64 group; each handler in it repeats the same five updates, differing only
    ''' in the channel number.
    ''' </summary>
    Private Sub AInBtn61_Click(sender As Object, e As EventArgs) Handles AInBtn61.Click

        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            AInBtn61.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Analog 61", ColorToChartDirectorInt(ColorDialog1.Color))
            Analog.UnitLbl61.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl61.ForeColor = ColorDialog1.Color
            SetupInfoTemp.AInColor61 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    Private Sub AInBtn62_Click(sender As Object, e As EventArgs) Handles AInBtn62.Click

        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            AInBtn62.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Analog 62", ColorToChartDirectorInt(ColorDialog1.Color))
            Analog.UnitLbl62.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl62.ForeColor = ColorDialog1.Color
            SetupInfoTemp.AInColor62 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    Private Sub AInBtn63_Click(sender As Object, e As EventArgs) Handles AInBtn63.Click

        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            AInBtn63.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Analog 63", ColorToChartDirectorInt(ColorDialog1.Color))
            Analog.UnitLbl63.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl63.ForeColor = ColorDialog1.Color
            SetupInfoTemp.AInColor63 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Last channel handler; no channel beyond 64 has a button on this form.
    ''' </summary>
    Private Sub AInBtn64_Click(sender As Object, e As EventArgs) Handles AInBtn64.Click

        SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, Me, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            AInBtn64.BackColor = ColorDialog1.Color
            ControlMain.ChartManager?.SetSeriesColor("Analog 64", ColorToChartDirectorInt(ColorDialog1.Color))
            Analog.UnitLbl64.ForeColor = ColorDialog1.Color
            Analog.AinValueLbl64.ForeColor = ColorDialog1.Color
            SetupInfoTemp.AInColor64 = ColorToString.Convert(ColorDialog1.Color)
            ControlMain.ChartManager?.UpdateChart()
            ColorDialog1.Dispose()
        Else
            ColorDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Edits the Y-axis font and colour in SetupInfoTemp only. Unlike the channel buttons, it
    ''' neither touches the chart nor calls SelectForm.Used.
    ''' </summary>
    Private Sub YAxisFont_Click(sender As Object, e As EventArgs) Handles YAxisFont.Click

        FontDialog1.ShowColor = True
        Dim fc As New FontConverter
        ' With no stored font, the dialog opens with whatever font and colour it already holds,
        ' and the stored colour is not read either.
        If SetupInfoTemp.YAxisFont <> "" Then
            ' FontConverter parses the text it produced on an earlier accept, for example "Arial,
            ' 9pt", back into a Font.
            FontDialog1.Font = fc.ConvertFromString(SetupInfoTemp.YAxisFont)
            ' YAxisColor holds the decimal text of an ARGB value and is converted to Integer here:
            ' opaque red saved as "-65536" comes back as -65536, which FromArgb turns into red
            ' with alpha 255.
            FontDialog1.Color = Color.FromArgb(SetupInfoTemp.YAxisColor)
        End If

        ' Any result other than Cancel is accepted, unlike the channel buttons, which require OK.
        If FontDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            ' ConvertToString writes the font in the text form that ConvertFromString reads back
            ' on the next click, so the dialog reopens on the last accepted font.
            SetupInfoTemp.YAxisFont = fc.ConvertToString(FontDialog1.Font)
            ' ToArgb packs alpha, red, green and blue into one signed Integer, so opaque colours
            ' are stored as negative numbers such as -65536.
            SetupInfoTemp.YAxisColor = FontDialog1.Color.ToArgb.ToString

            FontDialog1.Dispose()
        Else
            FontDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the Y-axis handler step for step, writing XAxisFont and XAxisColor instead; the two
    ''' axes never share a stored value.
    ''' </summary>
    Private Sub XAxisFontBtn_Click(sender As Object, e As EventArgs) Handles XAxisFontBtn.Click

        FontDialog1.ShowColor = True
        Dim fc As New FontConverter
        If SetupInfoTemp.XAxisFont <> "" Then
            FontDialog1.Font = fc.ConvertFromString(SetupInfoTemp.XAxisFont)
            FontDialog1.Color = Color.FromArgb(SetupInfoTemp.XAxisColor)
        End If

        If FontDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then

            SetupInfoTemp.XAxisFont = fc.ConvertToString(FontDialog1.Font)
            ' Stored in the same signed decimal form that the FromArgb call above reads back.
            SetupInfoTemp.XAxisColor = FontDialog1.Color.ToArgb.ToString

            FontDialog1.Dispose()
        Else
            FontDialog1.Dispose()
        End If
    End Sub
End Class
