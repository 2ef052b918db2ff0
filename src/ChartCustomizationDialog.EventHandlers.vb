Partial Public Class ChartCustomizationDialog
    Inherits System.Windows.Forms.Form

    ' ── Control Wiring ──────────────────────────────────────────────────

    Private Sub WireEventHandlers()
        ' Options tab
        AddHandler txtChartTitle.TextChanged, AddressOf OnChartTitleTextChanged
        ' Each title box copies its text into _settings on every change. The _isPopulating guard
        ' stops those writes while the form is loading the boxes from _settings, so loading does
        ' not echo values back.
        AddHandler txtLeftAxisTitle.TextChanged, AddressOf OnLeftAxisTitleTextChanged
        AddHandler txtRightAxisTitle.TextChanged, AddressOf OnRightAxisTitleTextChanged
        AddHandler txtLeft2AxisTitle.TextChanged, AddressOf OnLeft2AxisTitleTextChanged
        AddHandler txtRight2AxisTitle.TextChanged, AddressOf OnRight2AxisTitleTextChanged
        ' The grid checkbox and the line-thickness spinner use the same guarded write-through into
        ' _settings as the title boxes.
        AddHandler chkShowGrid.CheckedChanged, AddressOf OnShowGridChanged
        AddHandler nudLineThickness.ValueChanged, AddressOf OnLineThicknessChanged

        ' Auto-scale checkboxes (Left/Right/Left2/Right2)
        AddHandler chkLeftAutoScale.CheckedChanged, AddressOf OnLeftAutoScaleChanged
        ' Each auto-scale checkbox stores its flag and also enables or disables the min and max
        ' spinners of the same axis.
        AddHandler chkRightAutoScale.CheckedChanged, AddressOf OnRightAutoScaleChanged
        AddHandler chkLeft2AutoScale.CheckedChanged, AddressOf OnLeft2AutoScaleChanged
        AddHandler chkRight2AutoScale.CheckedChanged, AddressOf OnRight2AutoScaleChanged

        ' Scale tab number controls - track changes directly to settings
        AddHandler nudLeftMin.ValueChanged, Sub(s, e)
                                                ' NumericUpDown.Value is a Decimal, so it is
                                                ' converted to Double before it is stored. The
                                                ' _isPopulating check keeps the initial load of the
                                                ' spinners from writing back into _settings.
                                                If Not _isPopulating Then _settings.LeftAxisMin = Convert.ToDouble(nudLeftMin.Value)
                                            End Sub
        AddHandler nudLeftMax.ValueChanged, Sub(s, e)
                                                If Not _isPopulating Then _settings.LeftAxisMax = Convert.ToDouble(nudLeftMax.Value)
                                            End Sub
        ' The right, second-left and second-right spinners follow the same pattern, each writing
        ' one bound of its own axis.
        AddHandler nudRightMin.ValueChanged, Sub(s, e)
                                                 If Not _isPopulating Then _settings.RightAxisMin = Convert.ToDouble(nudRightMin.Value)
                                             End Sub
        AddHandler nudRightMax.ValueChanged, Sub(s, e)
                                                 If Not _isPopulating Then _settings.RightAxisMax = Convert.ToDouble(nudRightMax.Value)
                                             End Sub
        AddHandler nudLeft2Min.ValueChanged, Sub(s, e)
                                                 If Not _isPopulating Then _settings.Left2AxisMin = Convert.ToDouble(nudLeft2Min.Value)
                                             End Sub
        AddHandler nudLeft2Max.ValueChanged, Sub(s, e)
                                                 If Not _isPopulating Then _settings.Left2AxisMax = Convert.ToDouble(nudLeft2Max.Value)
                                             End Sub
        AddHandler nudRight2Min.ValueChanged, Sub(s, e)
                                                  If Not _isPopulating Then _settings.Right2AxisMin = Convert.ToDouble(nudRight2Min.Value)
                                              End Sub
        AddHandler nudRight2Max.ValueChanged, Sub(s, e)
                                                  If Not _isPopulating Then _settings.Right2AxisMax = Convert.ToDouble(nudRight2Max.Value)
                                              End Sub

        ' Color buttons
        AddHandler btnChartTitleColor.Click, AddressOf OnChartTitleColorClick
        ' Each colour button opens a picker for one setting. The title and label colours also
        ' redraw their preview label; background, plot area and grid colours only update
        ' _settings.
        AddHandler btnLeftAxisColor.Click, AddressOf OnLeftAxisColorClick
        AddHandler btnRightAxisColor.Click, AddressOf OnRightAxisColorClick
        AddHandler btnLeft2AxisColor.Click, AddressOf OnLeft2AxisColorClick
        AddHandler btnRight2AxisColor.Click, AddressOf OnRight2AxisColorClick
        AddHandler btnBackgroundColor.Click, AddressOf OnBackgroundColorClick
        AddHandler btnPlotAreaColor.Click, AddressOf OnPlotAreaColorClick
        AddHandler btnGridLineColor.Click, AddressOf OnGridLineColorClick
        AddHandler btnXAxisLabelColor.Click, AddressOf OnXAxisLabelColorClick
        AddHandler btnLeftAxisLabelColor.Click, AddressOf OnLeftAxisLabelColorClick
        AddHandler btnRightAxisLabelColor.Click, AddressOf OnRightAxisLabelColorClick
        AddHandler btnLeft2AxisLabelColor.Click, AddressOf OnLeft2AxisLabelColorClick
        AddHandler btnRight2AxisLabelColor.Click, AddressOf OnRight2AxisLabelColorClick

        ' Font buttons
        AddHandler btnChartTitleFont.Click, AddressOf OnChartTitleFontClick
        ' Each font button pairs with a colour button above. Both handlers for a target redraw the
        ' same preview label with the same text.
        AddHandler btnLeftAxisFont.Click, AddressOf OnLeftAxisFontClick
        AddHandler btnRightAxisFont.Click, AddressOf OnRightAxisFontClick
        AddHandler btnLeft2AxisFont.Click, AddressOf OnLeft2AxisFontClick
        AddHandler btnRight2AxisFont.Click, AddressOf OnRight2AxisFontClick
        AddHandler btnXAxisLabelFont.Click, AddressOf OnXAxisLabelFontClick
        AddHandler btnLeftAxisLabelFont.Click, AddressOf OnLeftAxisLabelFontClick
        AddHandler btnRightAxisLabelFont.Click, AddressOf OnRightAxisLabelFontClick
        AddHandler btnLeft2AxisLabelFont.Click, AddressOf OnLeft2AxisLabelFontClick
        AddHandler btnRight2AxisLabelFont.Click, AddressOf OnRight2AxisLabelFontClick

        ' DataGridView
        AddHandler dgvParameters.CellPainting, AddressOf DgvParameters_CellPainting
        ' CellPainting draws the colour swatches from each row's Tag, and CellClick opens a colour
        ' picker for the same column.
        AddHandler dgvParameters.CellClick, AddressOf DgvParameters_CellClick

        ' Axis assignment buttons
        AddHandler btnAllLeft.Click, AddressOf OnAllLeftClick
        ' These buttons rewrite only the axis text of the grid rows.
        AddHandler btnAllRight.Click, AddressOf OnAllRightClick

        ' Visibility buttons
        AddHandler btnShowAll.Click, AddressOf OnShowAllClick
        ' Show All and Hide All set only the visibility checkbox cells of the grid.
        AddHandler btnHideAll.Click, AddressOf OnHideAllClick
    End Sub

    ' ── Theme Button Panel ───────────────────────────────────────────────

    Private Sub BuildThemeButtons()
        ' Find the "Parameter Series" GroupBox on the Options tab
        Dim paramSeriesGroup As GroupBox = Nothing
        ' Only direct children of tabParameters are examined, so a group box nested inside another
        ' container would not be found.
        For Each ctrl As Control In tabParameters.Controls
            ' The match needs the exact caption "Parameter Series". If no group matches, no theme
            ' buttons are added and the axis buttons keep their captions.
            If TypeOf ctrl Is GroupBox AndAlso
               DirectCast(ctrl, GroupBox).Text = "Parameter Series" Then
                paramSeriesGroup = DirectCast(ctrl, GroupBox)
                Exit For
            End If
        Next

        If paramSeriesGroup IsNot Nothing Then
            ' These names travel in each button's Tag to OnThemeButtonClick and must match its
            ' Case labels. A name with no matching label gets the Industrial palette there.
            Dim themes() As String = {"Industrial", "Vivid", "High Contrast", "Dark", "Colorblind Safe"}
            ' The buttons sit in one row at y = 18, starting at x = 96 and running left to right.
            Dim xPos As Integer = 96

            For Each themeName As String In themes
                Dim btn As New Button()
                btn.Text = themeName
                btn.Location = New Point(xPos, 18)
                ' AutoSize lets each button's width follow its text in the small font set below,
                ' and PreferredSize is read from that after the button is added.
                btn.AutoSize = True
                btn.Height = 24
                btn.FlatStyle = FlatStyle.Flat
                btn.BackColor = Color.FromArgb(240, 240, 240)
                btn.Font = New Font("Segoe UI", 7.5F)
                ' OnThemeButtonClick reads the theme from Tag rather than Text, so the caption
                ' could change without breaking the lookup.
                btn.Tag = themeName
                btn.FlatAppearance.BorderColor = Color.FromArgb(180, 180, 180)
                AddHandler btn.Click, AddressOf OnThemeButtonClick

                paramSeriesGroup.Controls.Add(btn)
                ' The next button starts 4 px after this one's preferred width. For example, a
                ' first button at x = 96 with preferred width 70 puts the second at x = 170.
                xPos += btn.PreferredSize.Width + 4
            Next

            ' Rename the axis assignment buttons to match "All → Left" and "All → Right"
            btnAllLeft.Text = "All → Left"
            ' The captions are set only when the group was found, inside the same If as the theme
            ' buttons.
            btnAllRight.Text = "All → Right"
        End If
    End Sub

    ' ── DataGridView Population ──────────────────────────────────────────

    Private Sub PopulateParameterGrid()
        ' Clearing first means a second call rebuilds the grid instead of appending duplicate
        ' rows.
        dgvParameters.Rows.Clear()

        ' The row index equals the pair's position in _parameterPairs. That index picks the
        ' fallback palette colour, so default colours depend on the order of the pairs.
        For i As Integer = 0 To _parameterPairs.Count - 1
            Dim paramPair As ParameterNamePair = _parameterPairs(i)
            ' Rows.Add() returns the index of the new empty row, which every later cell write in
            ' this pass uses.
            Dim rowIndex As Integer = dgvParameters.Rows.Add()

            ' Set internal name (hidden column)
            dgvParameters.Rows(rowIndex).Cells("colInternalName").Value = paramPair.InternalName

            ' Checkbox for visibility
            Dim isVisible As Boolean = False
            ' A series with no entry in SeriesVisible starts unchecked.
            If _settings.SeriesVisible.ContainsKey(paramPair.InternalName) Then
                isVisible = _settings.SeriesVisible(paramPair.InternalName)
            End If
            dgvParameters.Rows(rowIndex).Cells("colVisible").Value = isVisible

            ' Color
            dgvParameters.Rows(rowIndex).Cells("colColor").Value = ""
            ' The colour is kept as a packed RGB integer in the row's Tag, not in the cell. The
            ' cell gets empty text because DgvParameters_CellPainting draws the swatch from Tag.
            dgvParameters.Rows(rowIndex).Tag = GetParamColorByInternalName(paramPair.InternalName, i)

            ' Parameter name (display name)
            dgvParameters.Rows(rowIndex).Cells("colName").Value = paramPair.DisplayName

            ' Axis assignment (using internal name)
            Dim axisName As String = "Left"
            ' Codes 0 to 3 map to the four axes. A missing key, or any code outside 0 to 3, leaves
            ' the default "Left".
            If _settings.AxisAssignments.ContainsKey(paramPair.InternalName) Then
                Select Case _settings.AxisAssignments(paramPair.InternalName)
                    Case 0 : axisName = "Left"
                    Case 1 : axisName = "Right"
                    Case 2 : axisName = "Left 2"
                    Case 3 : axisName = "Right 2"
                End Select
            End If
            ' The text written here matches the text that OnAllLeftClick and OnAllRightClick put
            ' in the same column.
            dgvParameters.Rows(rowIndex).Cells("colAxis").Value = axisName
        Next
    End Sub

    ' ── TextChanged Handlers (save directly to _settings) ─────────────────

    Private Sub OnChartTitleTextChanged(sender As Object, e As EventArgs)
        ' Like the other guarded handlers, this skips the write while _isPopulating is set.
        If Not _isPopulating Then _settings.ChartTitle = txtChartTitle.Text
    End Sub

    Private Sub OnLeftAxisTitleTextChanged(sender As Object, e As EventArgs)
        If Not _isPopulating Then _settings.LeftAxisTitle = txtLeftAxisTitle.Text
    End Sub

    Private Sub OnRightAxisTitleTextChanged(sender As Object, e As EventArgs)
        If Not _isPopulating Then _settings.RightAxisTitle = txtRightAxisTitle.Text
    End Sub

    Private Sub OnLeft2AxisTitleTextChanged(sender As Object, e As EventArgs)
        If Not _isPopulating Then _settings.Left2AxisTitle = txtLeft2AxisTitle.Text
    End Sub

    Private Sub OnRight2AxisTitleTextChanged(sender As Object, e As EventArgs)
        If Not _isPopulating Then _settings.Right2AxisTitle = txtRight2AxisTitle.Text
    End Sub

    Private Sub OnShowGridChanged(sender As Object, e As EventArgs)
        If Not _isPopulating Then _settings.ShowGrid = chkShowGrid.Checked
    End Sub

    Private Sub OnLineThicknessChanged(sender As Object, e As EventArgs)
        ' Convert.ToInt32 on a Decimal rounds halves to the even neighbour, so 2.5 becomes 2 and
        ' 3.5 becomes 4.
        If Not _isPopulating Then _settings.LineThickness = Convert.ToInt32(nudLineThickness.Value)
    End Sub

    ' ── Axis Assignment Handlers ─────────────────────────────────────────

    Private Sub OnAllLeftClick(sender As Object, e As EventArgs)
        ' Every row's axis cell is set to "Left". This handler writes nothing to
        ' _settings.AxisAssignments.
        For i As Integer = 0 To dgvParameters.Rows.Count - 1
            dgvParameters.Rows(i).Cells("colAxis").Value = "Left"
        Next
    End Sub

    Private Sub OnAllRightClick(sender As Object, e As EventArgs)
        ' The same as OnAllLeftClick, but with "Right". An empty grid leaves the loop body unrun.
        For i As Integer = 0 To dgvParameters.Rows.Count - 1
            dgvParameters.Rows(i).Cells("colAxis").Value = "Right"
        Next
    End Sub

    Private Sub OnShowAllClick(sender As Object, e As EventArgs)
        For i As Integer = 0 To dgvParameters.Rows.Count - 1
            ' Each visibility checkbox is set to True. This handler writes nothing to
            ' SeriesVisible.
            dgvParameters.Rows(i).Cells("colVisible").Value = True
        Next
    End Sub

    Private Sub OnHideAllClick(sender As Object, e As EventArgs)
        For i As Integer = 0 To dgvParameters.Rows.Count - 1
            dgvParameters.Rows(i).Cells("colVisible").Value = False
        Next
    End Sub

    ' ── DataGridView Color Helpers and Handlers ──────────────────────────

    Private Function GetParamColor(paramName As String, rowIndex As Integer) As Integer
        ' Get current color from settings, if exists
        If _settings.SeriesColors.ContainsKey(paramName) Then
            Return _settings.SeriesColors(paramName)
        End If

        ' Otherwise use from current palette
        Return PaletteIndustrial(rowIndex Mod PaletteIndustrial.Length)
    End Function

    ''' <summary>
    ''' A colour saved under the internal name wins. Otherwise the row index wraps around the
    ''' Industrial palette with Mod; if it held five entries, row 7 would take entry 7 Mod 5 = 2.
    ''' </summary>
    Private Function GetParamColorByInternalName(internalName As String, rowIndex As Integer) As Integer
        ' Get current color from settings, if exists
        If _settings.SeriesColors.ContainsKey(internalName) Then
            Return _settings.SeriesColors(internalName)
        End If

        ' Otherwise use from current palette
        Return PaletteIndustrial(rowIndex Mod PaletteIndustrial.Length)
    End Function

    ''' <summary>
    ''' Column 1 is taken to be the colour column. Header cells, where RowIndex is -1, are left to
    ''' default painting.
    ''' </summary>
    Private Sub DgvParameters_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
        ' Handle Color cell painting (column index 1)
        If e.ColumnIndex = 1 AndAlso e.RowIndex >= 0 Then
            ' Passing True also paints the selection highlight, so a selected row still shows its
            ' highlight around the swatch.
            e.PaintBackground(e.CellBounds, True)

            ' Get the color using our stored tag value
            Dim colorValue As Integer = 0
            ' A row with no Tag falls back to 0, which draws as black.
            If dgvParameters.Rows(e.RowIndex).Tag IsNot Nothing Then
                colorValue = CInt(dgvParameters.Rows(e.RowIndex).Tag)
            End If

            ' The integer holds red in bits 16–23, green in bits 8–15 and blue in bits 0–7. For
            ' example, &H336699 gives R=51, G=102, B=153, and the three-argument FromArgb makes
            ' the colour fully opaque.
            Dim cellColor As Color = Color.FromArgb((colorValue >> 16) And &HFF,
                                                   (colorValue >> 8) And &HFF,
                                                   colorValue And &HFF)

            ' The swatch is inset 6 px left and right and 4 px top and bottom. An 80×22 cell gives
            ' a 68×14 rectangle at (X+6, Y+4).
            Dim colorRect As New Rectangle(e.CellBounds.X + 6, e.CellBounds.Y + 4, e.CellBounds.Width - 12, e.CellBounds.Height - 8)
            Using brush As New SolidBrush(cellColor)
                e.Graphics.FillRectangle(brush, colorRect)
            End Using
            ' A grey outline keeps light swatches visible against the cell background.
            Using pen As New Pen(Color.FromArgb(100, 100, 100))
                e.Graphics.DrawRectangle(pen, colorRect)
            End Using
            ' Setting Handled stops the grid's default painting from drawing over the swatch.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The click uses the same column-1 and non-header checks as the painting handler, so only
    ''' swatch cells open the picker.
    ''' </summary>
    Private Sub DgvParameters_CellClick(sender As Object, e As DataGridViewCellEventArgs)
        ' Handle color cell click
        If e.ColumnIndex = 1 AndAlso e.RowIndex >= 0 Then
            ' Get the color using our stored tag value
            Dim colorValue As Integer = 0
            ' The current colour is unpacked the same way as in DgvParameters_CellPainting and
            ' used to seed the dialog.
            If dgvParameters.Rows(e.RowIndex).Tag IsNot Nothing Then
                colorValue = CInt(dgvParameters.Rows(e.RowIndex).Tag)
            End If

            Dim currentColor As Color = Color.FromArgb((colorValue >> 16) And &HFF,
                                                      (colorValue >> 8) And &HFF,
                                                      colorValue And &HFF)

            Using dlg As New ColorDialog()
                dlg.Color = currentColor
                ' FullOpen shows the custom-colour section immediately, so any RGB value can be
                ' picked.
                dlg.FullOpen = True
                If dlg.ShowDialog(Me) = DialogResult.OK Then
                    ' The colour is packed back into the 0xRRGGBB layout and alpha is dropped. For
                    ' example, (51, 102, 153) becomes &H336699.
                    Dim newColorValue As Integer = (CInt(dlg.Color.R) << 16) Or (CInt(dlg.Color.G) << 8) Or CInt(dlg.Color.B)
                    dgvParameters.Rows(e.RowIndex).Tag = newColorValue

                    ' Store the color by internal name in settings
                    Dim internalName As String = CStr(dgvParameters.Rows(e.RowIndex).Cells("colInternalName").Value)
                    ' The indexer adds or replaces the entry, keyed by internal name so that
                    ' display names do not affect stored colours.
                    _settings.SeriesColors(internalName) = newColorValue

                    ' Only this row needs repainting, because only its Tag changed.
                    dgvParameters.InvalidateRow(e.RowIndex)
                End If
            End Using
        End If
    End Sub

    ' ── Theme Button Handler ───────────────────────────────────────────────

    Private Sub OnThemeButtonClick(sender As Object, e As EventArgs)
        ' The sender is one of the buttons created in BuildThemeButtons, whose Tag holds the theme
        ' name.
        Dim btn As Button = DirectCast(sender, Button)
        Dim themeName As String = CStr(btn.Tag)

        Dim palette As Integer()
        Select Case themeName
            Case "Industrial" : palette = PaletteIndustrial
            Case "Vivid" : palette = PaletteVivid
            Case "High Contrast" : palette = PaletteHighContrast
            Case "Dark" : palette = PaletteDark
            Case "Colorblind Safe" : palette = PaletteColorblindSafe
            ' An unknown name falls back to the Industrial palette.
            Case Else : palette = PaletteIndustrial
        End Select

        ' Every row is recoloured, replacing colours picked one at a time. Row i takes palette(i
        ' Mod palette.Length), so the colours follow row order.
        For i As Integer = 0 To dgvParameters.Rows.Count - 1
            Dim newColor As Integer = palette(i Mod palette.Length)
            dgvParameters.Rows(i).Tag = newColor

            ' Store the color for this series using internal name
            Dim internalName As String = CStr(dgvParameters.Rows(i).Cells("colInternalName").Value)
            ' Tag and SeriesColors are written together so that the swatch and the saved setting
            ' stay in step.
            _settings.SeriesColors(internalName) = newColor
        Next
        ' The whole grid is invalidated because every swatch may have changed.
        dgvParameters.Invalidate()
    End Sub

    ' ── Font Selection Handlers ──────────────────────────────────────────

    Private Sub OnChartTitleFontClick(sender As Object, e As EventArgs)
        ' PickFontFor receives the current font name and size plus a callback that stores the
        ' chosen pair. The preview is redrawn afterwards, whether or not the callback ran.
        PickFontFor(_settings.ChartTitleFontName, _settings.ChartTitleFontSize,
                    Sub(fn, fs)
                        _settings.ChartTitleFontName = fn
                        _settings.ChartTitleFontSize = fs
                    End Sub)
        ' The chart-title preview uses the current title text, so it reflects edits typed into
        ' txtChartTitle.
        UpdateTitlePreview(lblChartTitlePreview, _settings.ChartTitle, _settings.ChartTitleFontName, _settings.ChartTitleFontSize, _settings.ChartTitleColor)
    End Sub

    Private Sub OnChartTitleColorClick(sender As Object, e As EventArgs)
        ' PickColorFor returns a nullable value. With no value, the setting and the preview stay
        ' as they were.
        Dim col = PickColorFor(btnChartTitleColor)
        If col.HasValue Then
            _settings.ChartTitleColor = col.Value
            UpdateTitlePreview(lblChartTitlePreview, _settings.ChartTitle, _settings.ChartTitleFontName, _settings.ChartTitleFontSize, _settings.ChartTitleColor)
        End If
    End Sub

    Private Sub OnLeftAxisFontClick(sender As Object, e As EventArgs)
        ' The left-axis, right-axis, second-left and second-right handlers repeat the chart-title
        ' pattern, each previewing its own axis title text.
        PickFontFor(_settings.LeftAxisFontName, _settings.LeftAxisFontSize,
                    Sub(fn, fs)
                        _settings.LeftAxisFontName = fn
                        _settings.LeftAxisFontSize = fs
                    End Sub)
        UpdateTitlePreview(lblLeftAxisPreview, _settings.LeftAxisTitle, _settings.LeftAxisFontName, _settings.LeftAxisFontSize, _settings.LeftAxisColor)
    End Sub

    Private Sub OnLeftAxisColorClick(sender As Object, e As EventArgs)
        Dim col = PickColorFor(btnLeftAxisColor)
        If col.HasValue Then
            _settings.LeftAxisColor = col.Value
            UpdateTitlePreview(lblLeftAxisPreview, _settings.LeftAxisTitle, _settings.LeftAxisFontName, _settings.LeftAxisFontSize, _settings.LeftAxisColor)
        End If
    End Sub

    Private Sub OnRightAxisFontClick(sender As Object, e As EventArgs)
        PickFontFor(_settings.RightAxisFontName, _settings.RightAxisFontSize,
                    Sub(fn, fs)
                        _settings.RightAxisFontName = fn
                        _settings.RightAxisFontSize = fs
                    End Sub)
        UpdateTitlePreview(lblRightAxisPreview, _settings.RightAxisTitle, _settings.RightAxisFontName, _settings.RightAxisFontSize, _settings.RightAxisColor)
    End Sub

    Private Sub OnRightAxisColorClick(sender As Object, e As EventArgs)
        Dim col = PickColorFor(btnRightAxisColor)
        If col.HasValue Then
            _settings.RightAxisColor = col.Value
            UpdateTitlePreview(lblRightAxisPreview, _settings.RightAxisTitle, _settings.RightAxisFontName, _settings.RightAxisFontSize, _settings.RightAxisColor)
        End If
    End Sub

    Private Sub OnLeft2AxisFontClick(sender As Object, e As EventArgs)
        PickFontFor(_settings.Left2AxisFontName, _settings.Left2AxisFontSize,
                    Sub(fn, fs)
                        _settings.Left2AxisFontName = fn
                        _settings.Left2AxisFontSize = fs
                    End Sub)
        UpdateTitlePreview(lblLeft2AxisPreview, _settings.Left2AxisTitle, _settings.Left2AxisFontName, _settings.Left2AxisFontSize, _settings.Left2AxisColor)
    End Sub

    Private Sub OnLeft2AxisColorClick(sender As Object, e As EventArgs)
        ' The second-left colour is stored and its preview redrawn only when a colour was
        ' returned.
        Dim col = PickColorFor(btnLeft2AxisColor)
        If col.HasValue Then
            _settings.Left2AxisColor = col.Value
            UpdateTitlePreview(lblLeft2AxisPreview, _settings.Left2AxisTitle, _settings.Left2AxisFontName, _settings.Left2AxisFontSize, _settings.Left2AxisColor)
        End If
    End Sub

    Private Sub OnRight2AxisFontClick(sender As Object, e As EventArgs)
        PickFontFor(_settings.Right2AxisFontName, _settings.Right2AxisFontSize,
                    Sub(fn, fs)
                        _settings.Right2AxisFontName = fn
                        _settings.Right2AxisFontSize = fs
                    End Sub)
        UpdateTitlePreview(lblRight2AxisPreview, _settings.Right2AxisTitle, _settings.Right2AxisFontName, _settings.Right2AxisFontSize, _settings.Right2AxisColor)
    End Sub

    Private Sub OnRight2AxisColorClick(sender As Object, e As EventArgs)
        Dim col = PickColorFor(btnRight2AxisColor)
        If col.HasValue Then
            _settings.Right2AxisColor = col.Value
            UpdateTitlePreview(lblRight2AxisPreview, _settings.Right2AxisTitle, _settings.Right2AxisFontName, _settings.Right2AxisFontSize, _settings.Right2AxisColor)
        End If
    End Sub

    Private Sub OnBackgroundColorClick(sender As Object, e As EventArgs)
        ' These three colours have no preview label here, so only the setting is updated.
        Dim col = PickColorFor(btnBackgroundColor)
        If col.HasValue Then _settings.BackgroundColor = col.Value
    End Sub

    Private Sub OnPlotAreaColorClick(sender As Object, e As EventArgs)
        Dim col = PickColorFor(btnPlotAreaColor)
        If col.HasValue Then _settings.PlotAreaColor = col.Value
    End Sub

    Private Sub OnGridLineColorClick(sender As Object, e As EventArgs)
        Dim col = PickColorFor(btnGridLineColor)
        If col.HasValue Then _settings.GridLineColor = col.Value
    End Sub

    Private Sub OnXAxisLabelFontClick(sender As Object, e As EventArgs)
        PickFontFor(_settings.XAxisLabelFontName, _settings.XAxisLabelFontSize,
                    Sub(fn, fs)
                        _settings.XAxisLabelFontName = fn
                        _settings.XAxisLabelFontSize = fs
                    End Sub)
        ' The axis-label previews show fixed sample text instead of a title. The font and colour
        ' handlers for each label must pass the same sample so that the preview does not change
        ' text.
        UpdateTitlePreview(lblXAxisLabelPreview, "12:30:00", _settings.XAxisLabelFontName, _settings.XAxisLabelFontSize, _settings.XAxisLabelColor)
    End Sub

    Private Sub OnXAxisLabelColorClick(sender As Object, e As EventArgs)
        Dim col = PickColorFor(btnXAxisLabelColor)
        If col.HasValue Then
            _settings.XAxisLabelColor = col.Value
            UpdateTitlePreview(lblXAxisLabelPreview, "12:30:00", _settings.XAxisLabelFontName, _settings.XAxisLabelFontSize, _settings.XAxisLabelColor)
        End If
    End Sub

    Private Sub OnLeftAxisLabelFontClick(sender As Object, e As EventArgs)
        PickFontFor(_settings.LeftAxisLabelFontName, _settings.LeftAxisLabelFontSize,
                    Sub(fn, fs)
                        _settings.LeftAxisLabelFontName = fn
                        _settings.LeftAxisLabelFontSize = fs
                    End Sub)
        ' The left-axis label preview uses the sample "72.5" in both its font and colour handlers.
        UpdateTitlePreview(lblLeftAxisLabelPreview, "72.5", _settings.LeftAxisLabelFontName, _settings.LeftAxisLabelFontSize, _settings.LeftAxisLabelColor)
    End Sub

    Private Sub OnLeftAxisLabelColorClick(sender As Object, e As EventArgs)
        Dim col = PickColorFor(btnLeftAxisLabelColor)
        If col.HasValue Then
            _settings.LeftAxisLabelColor = col.Value
            UpdateTitlePreview(lblLeftAxisLabelPreview, "72.5", _settings.LeftAxisLabelFontName, _settings.LeftAxisLabelFontSize, _settings.LeftAxisLabelColor)
        End If
    End Sub

    Private Sub OnRightAxisLabelFontClick(sender As Object, e As EventArgs)
        PickFontFor(_settings.RightAxisLabelFontName, _settings.RightAxisLabelFontSize,
                    Sub(fn, fs)
                        _settings.RightAxisLabelFontName = fn
                        _settings.RightAxisLabelFontSize = fs
                    End Sub)
        ' The right-axis label preview uses the sample "50.0", shared with its colour handler.
        UpdateTitlePreview(lblRightAxisLabelPreview, "50.0", _settings.RightAxisLabelFontName, _settings.RightAxisLabelFontSize, _settings.RightAxisLabelColor)
    End Sub

    Private Sub OnRightAxisLabelColorClick(sender As Object, e As EventArgs)
        Dim col = PickColorFor(btnRightAxisLabelColor)
        If col.HasValue Then
            _settings.RightAxisLabelColor = col.Value
            UpdateTitlePreview(lblRightAxisLabelPreview, "50.0", _settings.RightAxisLabelFontName, _settings.RightAxisLabelFontSize, _settings.RightAxisLabelColor)
        End If
    End Sub

    Private Sub OnLeft2AxisLabelFontClick(sender As Object, e As EventArgs)
        PickFontFor(_settings.Left2AxisLabelFontName, _settings.Left2AxisLabelFontSize,
                    Sub(fn, fs)
                        _settings.Left2AxisLabelFontName = fn
                        _settings.Left2AxisLabelFontSize = fs
                    End Sub)
        ' The second-left label preview uses the sample "25.0", shared with its colour handler.
        UpdateTitlePreview(lblLeft2AxisLabelPreview, "25.0", _settings.Left2AxisLabelFontName, _settings.Left2AxisLabelFontSize, _settings.Left2AxisLabelColor)
    End Sub

    Private Sub OnLeft2AxisLabelColorClick(sender As Object, e As EventArgs)
        Dim col = PickColorFor(btnLeft2AxisLabelColor)
        If col.HasValue Then
            _settings.Left2AxisLabelColor = col.Value
            UpdateTitlePreview(lblLeft2AxisLabelPreview, "25.0", _settings.Left2AxisLabelFontName, _settings.Left2AxisLabelFontSize, _settings.Left2AxisLabelColor)
        End If
    End Sub

    Private Sub OnRight2AxisLabelFontClick(sender As Object, e As EventArgs)
        PickFontFor(_settings.Right2AxisLabelFontName, _settings.Right2AxisLabelFontSize,
                    Sub(fn, fs)
                        _settings.Right2AxisLabelFontName = fn
                        _settings.Right2AxisLabelFontSize = fs
                    End Sub)
        ' The second-right label preview uses the sample "10.0", shared with its colour handler.
        UpdateTitlePreview(lblRight2AxisLabelPreview, "10.0", _settings.Right2AxisLabelFontName, _settings.Right2AxisLabelFontSize, _settings.Right2AxisLabelColor)
    End Sub

    Private Sub OnRight2AxisLabelColorClick(sender As Object, e As EventArgs)
        Dim col = PickColorFor(btnRight2AxisLabelColor)
        If col.HasValue Then
            _settings.Right2AxisLabelColor = col.Value
            UpdateTitlePreview(lblRight2AxisLabelPreview, "10.0", _settings.Right2AxisLabelFontName, _settings.Right2AxisLabelFontSize, _settings.Right2AxisLabelColor)
        End If
    End Sub

    ' ── Auto-scale Checkbox Handlers ──────────────────────────────────────────

    Private Sub OnLeftAutoScaleChanged(sender As Object, e As EventArgs)
        ' While _isPopulating is set, this handler neither stores the flag nor changes the
        ' spinners' Enabled state.
        If Not _isPopulating Then
            _settings.LeftAutoScale = chkLeftAutoScale.Checked
            ' With auto-scale on, both spinners are disabled but keep their values, and the stored
            ' min and max in _settings are left untouched.
            nudLeftMin.Enabled = Not chkLeftAutoScale.Checked
            nudLeftMax.Enabled = Not chkLeftAutoScale.Checked
        End If
    End Sub

    Private Sub OnRightAutoScaleChanged(sender As Object, e As EventArgs)
        If Not _isPopulating Then
            ' The right, second-left and second-right auto-scale handlers repeat the left-axis
            ' pattern for their own checkbox and spinner pair.
            _settings.RightAutoScale = chkRightAutoScale.Checked
            nudRightMin.Enabled = Not chkRightAutoScale.Checked
            nudRightMax.Enabled = Not chkRightAutoScale.Checked
        End If
    End Sub

    Private Sub OnLeft2AutoScaleChanged(sender As Object, e As EventArgs)
        If Not _isPopulating Then
            _settings.Left2AutoScale = chkLeft2AutoScale.Checked
            nudLeft2Min.Enabled = Not chkLeft2AutoScale.Checked
            nudLeft2Max.Enabled = Not chkLeft2AutoScale.Checked
        End If
    End Sub

    Private Sub OnRight2AutoScaleChanged(sender As Object, e As EventArgs)
        If Not _isPopulating Then
            _settings.Right2AutoScale = chkRight2AutoScale.Checked
            nudRight2Min.Enabled = Not chkRight2AutoScale.Checked
            ' The second-right max spinner is the last to follow its checkbox, completing the four
            ' axis pairs.
            nudRight2Max.Enabled = Not chkRight2AutoScale.Checked
        End If
    End Sub

End Class
