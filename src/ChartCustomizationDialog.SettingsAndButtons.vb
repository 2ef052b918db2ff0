Partial Public Class ChartCustomizationDialog
    Inherits Form

    ''' <summary>
    ''' The button is a blank 36 by 24 swatch whose BackColor is the color itself. The gray
    ''' one-pixel border keeps light colors visible against the form.
    ''' </summary>
    Private Function CreateColorButton(x As Integer, y As Integer, initialColor As Color) As Button
        Dim btn As New Button()
        btn.Location = New Point(x, y)
        btn.Size = New Size(36, 24)
        btn.FlatStyle = FlatStyle.Flat
        btn.BackColor = initialColor
        btn.Text = ""
        btn.FlatAppearance.BorderColor = Color.Gray
        btn.FlatAppearance.BorderSize = 1
        Return btn
    End Function

    Private Function CreateFontButton(x As Integer, y As Integer, text As String) As Button
        Dim btn As New Button()
        btn.Location = New Point(x, y)
        btn.Size = New Size(78, 26)
        btn.Text = text
        btn.FlatStyle = FlatStyle.Flat
        btn.BackColor = Color.FromArgb(245, 245, 245)
        btn.Font = New Font("Segoe UI", 8.0F)
        Return btn
    End Function

    ''' <summary>
    ''' Seeds the dialog with the button's current color. On OK both the swatch and the setter
    ''' receive the new color; a cancel leaves both untouched.
    ''' </summary>
    Private Sub PickColor(btn As Button, setter As Action(Of Color))
        Using dlg As New ColorDialog()
            dlg.Color = btn.BackColor
            dlg.FullOpen = True
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                btn.BackColor = dlg.Color
                setter(dlg.Color)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Like PickColor, but returns the chosen color to the caller instead of passing it to a
    ''' setter, so the caller can tell a cancel from a choice.
    ''' </summary>
    Private Function PickColorFor(btn As Button) As Color?
        Using dlg As New ColorDialog()
            dlg.Color = btn.BackColor
            dlg.FullOpen = True
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                btn.BackColor = dlg.Color
                Return dlg.Color
            End If
        End Using
        Return Nothing ' User canceled the dialog
    End Function

    ''' <summary>
    ''' Passes straight through; all the work is in PickFontFor.
    ''' </summary>
    Private Sub PickFont(currentFontName As String, currentFontSize As Single, setter As Action(Of String, Single))
        PickFontFor(currentFontName, currentFontSize, setter)
    End Sub

    ''' <summary>
    ''' Font names carry their style as suffixes, so "Arial Bold" seeds the dialog with Arial in
    ''' bold. The Bold and Italic suffixes set the matching styles and are removed from the name.
    ''' </summary>
    Private Sub PickFontFor(currentFontName As String, currentFontSize As Single, setter As Action(Of String, Single))
        Using dlg As New FontDialog()
            Try
                Dim fs As FontStyle = If(currentFontName.Contains("Bold"), FontStyle.Bold, FontStyle.Regular) Or If(currentFontName.Contains("Italic"), FontStyle.Italic, FontStyle.Regular)
                Dim baseName As String = currentFontName.Replace(" Bold", "").Replace(" Italic", "").Trim()
                dlg.Font = New Font(baseName, currentFontSize, fs)
            Catch
                ' If building the seed font fails, for example on a null name, the dialog opens on
                ' Arial at the stored size.
                dlg.Font = New Font("Arial", currentFontSize)
            End Try
            ' Effects and color choice are hidden because the name encoding below keeps only bold
            ' and italic, and colors come from the separate swatches.
            dlg.ShowEffects = False
            dlg.ShowColor = False
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                ' The result is written back in the same suffix form. Choosing bold italic Segoe
                ' UI at 11 points gives the name "Segoe UI Bold Italic" and size 11.
                Dim newFontName As String = dlg.Font.Name
                If dlg.Font.Bold Then newFontName &= " Bold"
                If dlg.Font.Italic Then newFontName &= " Italic"
                setter(newFontName, dlg.Font.Size)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The color is set before the font so it still applies when the font cannot be built. An empty
    ''' text shows the word "Preview".
    ''' </summary>
    Private Sub UpdateTitlePreview(lbl As Label, text As String, fontName As String, fontSize As Single, color As Color)
        lbl.ForeColor = color
        Try
            Dim style As FontStyle = If(fontName.Contains("Bold"), FontStyle.Bold, FontStyle.Regular)
            Dim baseName As String = fontName.Replace(" Bold", "").Replace(" Italic", "").Trim()
            ' Caps the size so big titles fit the small label: a 16 point title previews at 10,
            ' while an 8 point label keeps 8.
            Dim displaySize As Single = Math.Min(fontSize, 10.0F)
            lbl.Font = New Font(baseName, displaySize, style)
        Catch
            ' Fallback when the name cannot be turned into a font.
            lbl.Font = New Font("Arial", 9.0F)
        End Try
        lbl.Text = If(String.IsNullOrEmpty(text), "Preview", text)
    End Sub

    ''' <summary>
    ''' Copies the working settings into every control and then into the grid rows. It is the
    ''' reverse of ReadParameterSettings, and Reset calls it to show the defaults.
    ''' </summary>
    Private Sub PopulateFromSettings()
        _isPopulating = True
        Try
            ' Titles
            txtChartTitle.Text = _settings.ChartTitle
            btnChartTitleColor.BackColor = _settings.ChartTitleColor
            UpdateTitlePreview(lblChartTitlePreview, _settings.ChartTitle, _settings.ChartTitleFontName, _settings.ChartTitleFontSize, _settings.ChartTitleColor)

            txtLeftAxisTitle.Text = _settings.LeftAxisTitle
            btnLeftAxisColor.BackColor = _settings.LeftAxisColor
            UpdateTitlePreview(lblLeftAxisPreview, _settings.LeftAxisTitle, _settings.LeftAxisFontName, _settings.LeftAxisFontSize, _settings.LeftAxisColor)

            txtRightAxisTitle.Text = _settings.RightAxisTitle
            btnRightAxisColor.BackColor = _settings.RightAxisColor
            UpdateTitlePreview(lblRightAxisPreview, _settings.RightAxisTitle, _settings.RightAxisFontName, _settings.RightAxisFontSize, _settings.RightAxisColor)

            txtLeft2AxisTitle.Text = _settings.Left2AxisTitle
            btnLeft2AxisColor.BackColor = _settings.Left2AxisColor
            UpdateTitlePreview(lblLeft2AxisPreview, _settings.Left2AxisTitle, _settings.Left2AxisFontName, _settings.Left2AxisFontSize, _settings.Left2AxisColor)

            txtRight2AxisTitle.Text = _settings.Right2AxisTitle
            btnRight2AxisColor.BackColor = _settings.Right2AxisColor
            UpdateTitlePreview(lblRight2AxisPreview, _settings.Right2AxisTitle, _settings.Right2AxisFontName, _settings.Right2AxisFontSize, _settings.Right2AxisColor)

            ' Background — single color per setting (no alpha variants)
            btnBackgroundColor.BackColor = _settings.BackgroundColor
            btnPlotAreaColor.BackColor = _settings.PlotAreaColor
            btnGridLineColor.BackColor = _settings.GridLineColor

            ' NumericUpDown throws when a value falls outside its Minimum and Maximum, so a stored
            ' thickness outside that range would stop population here.
            nudLineThickness.Value = _settings.LineThickness
            chkShowGrid.Checked = _settings.ShowGrid

            ' Axis Labels
            btnXAxisLabelColor.BackColor = _settings.XAxisLabelColor
            ' The axis-label previews use sample tick texts instead of a title: a time for the X
            ' axis and numbers for the value axes.
            UpdateTitlePreview(lblXAxisLabelPreview, "12:30:00", _settings.XAxisLabelFontName, _settings.XAxisLabelFontSize, _settings.XAxisLabelColor)

            btnLeftAxisLabelColor.BackColor = _settings.LeftAxisLabelColor
            UpdateTitlePreview(lblLeftAxisLabelPreview, "72.5", _settings.LeftAxisLabelFontName, _settings.LeftAxisLabelFontSize, _settings.LeftAxisLabelColor)

            btnRightAxisLabelColor.BackColor = _settings.RightAxisLabelColor
            UpdateTitlePreview(lblRightAxisLabelPreview, "50.0", _settings.RightAxisLabelFontName, _settings.RightAxisLabelFontSize, _settings.RightAxisLabelColor)

            btnLeft2AxisLabelColor.BackColor = _settings.Left2AxisLabelColor
            UpdateTitlePreview(lblLeft2AxisLabelPreview, "25.0", _settings.Left2AxisLabelFontName, _settings.Left2AxisLabelFontSize, _settings.Left2AxisLabelColor)

            btnRight2AxisLabelColor.BackColor = _settings.Right2AxisLabelColor
            UpdateTitlePreview(lblRight2AxisLabelPreview, "10.0", _settings.Right2AxisLabelFontName, _settings.Right2AxisLabelFontSize, _settings.Right2AxisLabelColor)

            ' Scale Settings
            chkLeftAutoScale.Checked = _settings.LeftAutoScale
            ' Clamps to -99999..99999 before the Decimal conversion, so a stored 250000 shows as
            ' 99999 and -1E6 as -99999. The boxes are disabled while the axis is on auto scale but
            ' still show the stored limits.
            nudLeftMin.Value = CDec(Math.Max(-99999.0, Math.Min(99999.0, _settings.LeftAxisMin)))
            nudLeftMax.Value = CDec(Math.Max(-99999.0, Math.Min(99999.0, _settings.LeftAxisMax)))
            nudLeftMin.Enabled = Not _settings.LeftAutoScale
            nudLeftMax.Enabled = Not _settings.LeftAutoScale

            chkRightAutoScale.Checked = _settings.RightAutoScale
            nudRightMin.Value = CDec(Math.Max(-99999.0, Math.Min(99999.0, _settings.RightAxisMin)))
            nudRightMax.Value = CDec(Math.Max(-99999.0, Math.Min(99999.0, _settings.RightAxisMax)))
            nudRightMin.Enabled = Not _settings.RightAutoScale
            nudRightMax.Enabled = Not _settings.RightAutoScale

            chkLeft2AutoScale.Checked = _settings.Left2AutoScale
            nudLeft2Min.Value = CDec(Math.Max(-99999.0, Math.Min(99999.0, _settings.Left2AxisMin)))
            nudLeft2Max.Value = CDec(Math.Max(-99999.0, Math.Min(99999.0, _settings.Left2AxisMax)))
            nudLeft2Min.Enabled = Not _settings.Left2AutoScale
            nudLeft2Max.Enabled = Not _settings.Left2AutoScale

            chkRight2AutoScale.Checked = _settings.Right2AutoScale
            nudRight2Min.Value = CDec(Math.Max(-99999.0, Math.Min(99999.0, _settings.Right2AxisMin)))
            nudRight2Max.Value = CDec(Math.Max(-99999.0, Math.Min(99999.0, _settings.Right2AxisMax)))
            nudRight2Min.Enabled = Not _settings.Right2AutoScale
            nudRight2Max.Enabled = Not _settings.Right2AutoScale

            ' Populate parameters grid (Unified Parameters: Visibility + Colors + Axis)
            For i As Integer = 0 To dgvParameters.Rows.Count - 1
                ' The internal name is the key into every settings dictionary. The display name in
                ' colName is never used for lookup.
                Dim internalName As String = CStr(dgvParameters.Rows(i).Cells("colInternalName").Value)

                ' Set color from settings
                dgvParameters.Rows(i).Tag = GetParamColorByInternalName(internalName, i)

                ' Get assigned axis (defaults to Left)
                Dim axisText As String = "Left"
                ' Axis codes map 0 to Left, 1 to Right, 2 to Left 2 and 3 to Right 2. A missing
                ' key or any other code leaves the row on "Left".
                If _settings.AxisAssignments.ContainsKey(internalName) Then
                    Select Case _settings.AxisAssignments(internalName)
                        Case 0 : axisText = "Left"
                        Case 1 : axisText = "Right"
                        Case 2 : axisText = "Left 2"
                        Case 3 : axisText = "Right 2"
                    End Select
                End If

                dgvParameters.Rows(i).Cells("colAxis").Value = axisText

                ' Set Visibility
                Dim vis As Boolean = True
                ' A parameter missing from SeriesVisible is shown as visible.
                If _settings.SeriesVisible.ContainsKey(internalName) Then
                    vis = _settings.SeriesVisible(internalName)
                End If
                ' The check cell receives a plain Boolean, which ReadParameterSettings converts
                ' back with CBool.
                dgvParameters.Rows(i).Cells("colVisible").Value = vis
            Next

            ' Forces the grid to repaint after its cells and row tags were rewritten.
            dgvParameters.Invalidate()
        Finally
            _isPopulating = False
        End Try
    End Sub

    ''' <summary>
    ''' Reads every control back into the working settings. When a main form is present it also sets
    ''' that form's auto-scale indicator labels. Apply, OK and GetSettings all call it first.
    ''' </summary>
    Private Sub ReadParameterSettings()
        ' Read parameter axis assignments/visibility from grid
        _settings.AxisAssignments.Clear()
        ' Both dictionaries are rebuilt from the grid, so a parameter no longer in the grid loses
        ' its axis and visibility entries. SeriesColors is not cleared and keeps the colors of
        ' such parameters.
        _settings.SeriesVisible.Clear()
        For i As Integer = 0 To dgvParameters.Rows.Count - 1
            Dim internalName As String = CStr(dgvParameters.Rows(i).Cells("colInternalName").Value)
            Dim displayName As String = CStr(dgvParameters.Rows(i).Cells("colName").Value)
            Dim axisText As String = CStr(dgvParameters.Rows(i).Cells("colAxis").Value)
            ' Reverses the mapping in PopulateFromSettings. "Left", an empty cell and any unknown
            ' text all become 0, so a row keeps its axis through a round trip as long as its text
            ' is one of the four names.
            Select Case axisText
                Case "Right"
                    _settings.AxisAssignments(internalName) = 1
                Case "Left 2"
                    _settings.AxisAssignments(internalName) = 2
                Case "Right 2"
                    _settings.AxisAssignments(internalName) = 3
                Case Else
                    _settings.AxisAssignments(internalName) = 0 ' Default to Left
            End Select

            ' Read Visibility
            Dim isVisible As Boolean = True
            Dim visVal As Object = dgvParameters.Rows(i).Cells("colVisible").Value
            ' An empty check cell counts as visible, matching the default used when populating.
            If visVal IsNot Nothing Then isVisible = CBool(visVal)
            _settings.SeriesVisible(internalName) = isVisible

            ' Read Color
            If dgvParameters.Rows(i).Tag IsNot Nothing Then
                ' Rows without a Tag leave their existing color entry as it was.
                _settings.SeriesColors(internalName) = CInt(dgvParameters.Rows(i).Tag)
            End If
        Next

        ' Titles, background, and general settings
        _settings.ChartTitle = txtChartTitle.Text
        _settings.LeftAxisTitle = txtLeftAxisTitle.Text
        _settings.RightAxisTitle = txtRightAxisTitle.Text
        _settings.Left2AxisTitle = txtLeft2AxisTitle.Text
        _settings.Right2AxisTitle = txtRight2AxisTitle.Text
        _settings.ShowGrid = chkShowGrid.Checked
        ' CInt rounds the Decimal to the nearest integer, with halves going to the even value, so
        ' 2.5 becomes 2 and 3.5 becomes 4.
        _settings.LineThickness = CInt(nudLineThickness.Value)

        ' Background — single color per setting
        _settings.BackgroundColor = btnBackgroundColor.BackColor
        _settings.PlotAreaColor = btnPlotAreaColor.BackColor
        _settings.GridLineColor = btnGridLineColor.BackColor
        _settings.ChartTitleColor = btnChartTitleColor.BackColor
        _settings.LeftAxisColor = btnLeftAxisColor.BackColor
        _settings.RightAxisColor = btnRightAxisColor.BackColor
        _settings.Left2AxisColor = btnLeft2AxisColor.BackColor
        _settings.Right2AxisColor = btnRight2AxisColor.BackColor

        ' Axis labels
        _settings.XAxisLabelColor = btnXAxisLabelColor.BackColor
        _settings.LeftAxisLabelColor = btnLeftAxisLabelColor.BackColor
        _settings.RightAxisLabelColor = btnRightAxisLabelColor.BackColor
        _settings.Left2AxisLabelColor = btnLeft2AxisLabelColor.BackColor
        _settings.Right2AxisLabelColor = btnRight2AxisLabelColor.BackColor

        ' Scale settings
        _settings.LeftAutoScale = chkLeftAutoScale.Checked
        _settings.RightAutoScale = chkRightAutoScale.Checked
        ' Limits are copied only for a manual axis. On auto scale the previous min and max stay in
        ' the settings, so they come back if manual scale is chosen again. The indicator label
        ' follows the mode here but may be hidden again further down.
        If Not _settings.LeftAutoScale Then
            _settings.LeftAxisMin = CDbl(nudLeftMin.Value)
            _settings.LeftAxisMax = CDbl(nudLeftMax.Value)
            ' Immediately update LAutoScaleLbl visibility when setting to manual scale
            If _controlMain IsNot Nothing Then
                _controlMain.LAutoScaleLbl.Visible = False
            End If
        Else
            ' Show auto-scale indicator immediately when switched to auto mode
            If _controlMain IsNot Nothing Then
                _controlMain.LAutoScaleLbl.Visible = True
            End If
        End If

        ' The right axis follows the same rule: limits are copied only in manual mode, and the
        ' indicator follows the mode.
        If Not _settings.RightAutoScale Then
            _settings.RightAxisMin = CDbl(nudRightMin.Value)
            _settings.RightAxisMax = CDbl(nudRightMax.Value)
            ' Immediately update RAutoScaleLbl visibility when setting to manual scale
            If _controlMain IsNot Nothing Then
                _controlMain.RAutoScaleLbl.Visible = False
            End If
        Else
            ' Show auto-scale indicator immediately when switched to auto mode
            If _controlMain IsNot Nothing Then
                _controlMain.RAutoScaleLbl.Visible = True
            End If
        End If

        ' The second left and second right axes follow the same rule, each reading its own check
        ' box first.
        _settings.Left2AutoScale = chkLeft2AutoScale.Checked
        If Not _settings.Left2AutoScale Then
            _settings.Left2AxisMin = CDbl(nudLeft2Min.Value)
            _settings.Left2AxisMax = CDbl(nudLeft2Max.Value)
            ' Immediately update L2AutoScaleLbl visibility when setting to manual scale
            If _controlMain IsNot Nothing Then
                _controlMain.L2AutoScaleLbl.Visible = False
            End If
        Else
            ' Show auto-scale indicator immediately when switched to auto mode
            If _controlMain IsNot Nothing Then
                _controlMain.L2AutoScaleLbl.Visible = True
            End If
        End If

        _settings.Right2AutoScale = chkRight2AutoScale.Checked
        If Not _settings.Right2AutoScale Then
            _settings.Right2AxisMin = CDbl(nudRight2Min.Value)
            _settings.Right2AxisMax = CDbl(nudRight2Max.Value)
            ' Immediately update R2AutoScaleLbl visibility when setting to manual scale
            If _controlMain IsNot Nothing Then
                _controlMain.R2AutoScaleLbl.Visible = False
            End If
        Else
            ' Show auto-scale indicator immediately when switched to auto mode
            If _controlMain IsNot Nothing Then
                _controlMain.R2AutoScaleLbl.Visible = True
            End If
        End If

        ' Check which axes actually have series from assigned parameters
        ' If no parameters are assigned to an axis (or all are hidden), hide the auto-scale indicator
        If _controlMain IsNot Nothing Then
            ' Check if any visible parameters are assigned to each axis
            Dim hasLeftAxisSeries As Boolean = False
            Dim hasRightAxisSeries As Boolean = False
            Dim hasLeft2AxisSeries As Boolean = False
            Dim hasRight2AxisSeries As Boolean = False

            ' Tallies which axis codes have at least one visible series; a series with no
            ' visibility entry counts as visible. This pass runs after the mode-based one and can
            ' only hide labels. With every visible series on the left axis, the right, second left
            ' and second right labels end up hidden even when those axes are on auto scale.
            For Each pair As KeyValuePair(Of String, Integer) In _settings.AxisAssignments
                Dim isVisible As Boolean = True
                If _settings.SeriesVisible.ContainsKey(pair.Key) Then
                    isVisible = _settings.SeriesVisible(pair.Key)
                End If

                If isVisible Then
                    Select Case pair.Value
                        Case 0 : hasLeftAxisSeries = True
                        Case 1 : hasRightAxisSeries = True
                        Case 2 : hasLeft2AxisSeries = True
                        Case 3 : hasRight2AxisSeries = True
                    End Select
                End If
            Next

            ' Hide auto-scale indicators for axes with no visible parameters
            If Not hasLeftAxisSeries Then
                _controlMain.LAutoScaleLbl.Visible = False
            End If
            If Not hasRightAxisSeries Then
                _controlMain.RAutoScaleLbl.Visible = False
            End If
            If Not hasLeft2AxisSeries Then
                _controlMain.L2AutoScaleLbl.Visible = False
            End If
            If Not hasRight2AxisSeries Then
                _controlMain.R2AutoScaleLbl.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the working settings from the controls, including the indicator side effects, and
    ''' returns a Clone of them.
    ''' </summary>
    Public Function GetSettings() As ChartAppearanceSettings
        ReadParameterSettings()
        Return _settings.Clone()
    End Function

    ''' <summary>
    ''' The steps run in order. The controls are read first and the callback applies them. Setup
    ''' info then receives visibility and settings before the session is notified and the graph and
    ''' axes are rebuilt from it. Only after that is the setup info written to disk.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ReadParameterSettings()
        ' Apply and close without restoring originals
        If _previewCallback IsNot Nothing Then _previewCallback(_settings)

        ' Save to SetupInfo and update graph if we have access to Main1 (check not Nothing)
        If _controlMain IsNot Nothing AndAlso _setupInfo IsNot Nothing Then
            SaveSeriesVisibilityToSetupInfo(_settings, _setupInfo)
            _settings.SaveToSetupInfo(_setupInfo)
            NotifySessionParameterConfigChanged()
            UpdateGraph.SettingsFromDialog(_setupInfo, _settings, _controlMain)
            Check.RightAxis(_setupInfo, _controlMain) ' Update axis visibility based on assigned parameters
            ' Each WelvimexNumber gets its own file: a value of 2 gives "SettingsWELVIMEX2.XML" in
            ' ProcessView\Settings under the common application data folder.
            Dim xmlFileName As String = "SettingsWELVIMEX" & _setupInfo.WelvimexNumber & ".XML"
            Dim xmlSettingsFolderPath As String = System.IO.Path.Combine(
                Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
            Dim xmlSettingsFilePath As String = System.IO.Path.Combine(xmlSettingsFolderPath, xmlFileName)
            ' Ensure the directory exists
            If Not System.IO.Directory.Exists(xmlSettingsFolderPath) Then
                ' This runs outside the Try, so a failure creating the folder propagates out of
                ' the click handler and the dialog stays open.
                System.IO.Directory.CreateDirectory(xmlSettingsFolderPath)
            End If
            Try
                ' A failed write is caught and discarded. The dialog still closes with OK, and the
                ' in-memory setup info keeps the new values.
                File1.SaveXML(xmlSettingsFilePath, _setupInfo, GetType(SetupInfo))
            Catch ex As Exception
                ' Ignore exceptions if the file cannot be saved
            End Try
        End If

        ' Setting DialogResult lets a caller of ShowDialog see OK; Close then ends the form.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Pushes the original settings to the callback and the graph, undoing anything Apply already
    ''' showed. It writes visibility back into setup info but never calls SaveToSetupInfo or touches
    ''' the XML file.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Restore original settings and close
        If _previewCallback IsNot Nothing Then _previewCallback(_originalSettings)

        ' Also update _setupInfo and graph if we have access (check not Nothing)
        If _controlMain IsNot Nothing AndAlso _setupInfo IsNot Nothing Then
            SaveSeriesVisibilityToSetupInfo(_originalSettings, _setupInfo)
            UpdateGraph.SettingsFromDialog(_setupInfo, _originalSettings, _controlMain)
            Check.RightAxis(_setupInfo, _controlMain) ' Update axis visibility based on assigned parameters
        End If

        ' Notify session config changed to update the archive graph
        NotifySessionParameterConfigChanged()

        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Works like OK without saving or closing. The chart and the setup info visibility are
    ''' updated, while SaveToSetupInfo and the file write are skipped, so Cancel can still revert.
    ''' The session notification at the end runs even when no main form is set.
    ''' </summary>
    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        ReadParameterSettings()
        If _previewCallback IsNot Nothing Then _previewCallback(_settings)

        ' Also update _setupInfo and graph for real-time updates if we have access (check not Nothing)
        If _controlMain IsNot Nothing AndAlso _setupInfo IsNot Nothing Then
            SaveSeriesVisibilityToSetupInfo(_settings, _setupInfo)
            UpdateGraph.SettingsFromDialog(_setupInfo, _settings, _controlMain)
            Check.RightAxis(_setupInfo, _controlMain) ' Update axis visibility based on assigned parameters
        End If

        ' Notify session config changed to update the archive graph
        NotifySessionParameterConfigChanged()
    End Sub

    ''' <summary>
    ''' Replaces the working copy with fresh defaults and shows them. Nothing reaches the chart
    ''' until Apply or OK, and _originalSettings is untouched, so Cancel still restores the state
    ''' the dialog opened with.
    ''' </summary>
    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
        ' Reset to defaults
        _settings = New ChartAppearanceSettings()
        ' Assign default axis assignments using PaletteIndustrial for colors
        For i As Integer = 0 To _parameterPairs.Count - 1
            Dim paramName As String = _parameterPairs(i).InternalName
            _settings.AxisAssignments(paramName) = 0 ' All assigned to Left axis by default
            ' Colors cycle by position: with a palette of five entries, the sixth parameter gets
            ' the first color again.
            _settings.SeriesColors(paramName) = PaletteIndustrial(i Mod PaletteIndustrial.Length)
            _settings.SeriesVisible(paramName) = True ' All visible by default
        Next
        PopulateFromSettings()
    End Sub

End Class
