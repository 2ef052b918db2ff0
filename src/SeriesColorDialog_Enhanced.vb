Imports System.IO
Imports System.Text.Json

''' <summary>
''' Dialog that edits a copy of the caller's series colours, each series' line-style index and one
''' line thickness; the caller reads the results back through GetColors, GetLineStyles and
''' GetLineThickness after it closes. Colours are held throughout as integers packed 0xRRGGBB, and
''' every per-series control and dictionary is keyed by the series name.
''' </summary>
Public Class SeriesColorDialog_Enhanced
    ''' <summary>
    ''' Working colours keyed by series name; each value packs red into bits 16–23, green into 8–15
    ''' and blue into 0–7.
    ''' </summary>
    Private seriesColors As Dictionary(Of String, Integer)
    ''' <summary>
    ''' Snapshot taken at construction and copied back into seriesColors when the dialog closes with
    ''' Cancel.
    ''' </summary>
    Private originalColors As Dictionary(Of String, Integer)
    ''' <summary>
    ''' Row controls built by CreateSeriesColorControls, keyed by series name so a handler can reach
    ''' its row from the Tag of the control that raised it.
    ''' </summary>
    Private colorPanels As New Dictionary(Of String, Panel)
    Private seriesLabels As New Dictionary(Of String, Label)
    Private lineStyleCombos As New Dictionary(Of String, ComboBox)
    ''' <summary>
    ''' Kept in step with nudLineThickness by its ValueChanged handler; the constructor's value
    ''' stays until the spinner's value changes.
    ''' </summary>
    Private currentLineThickness As Integer = 2
    ''' <summary>
    ''' Index into the five entries of each row's style combo, 0 = Solid through 4 = DashDotDot.
    ''' </summary>
    Private lineStyles As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' Packed colours, most recent first, capped at 16 and written to application data after every
    ''' addition.
    ''' </summary>
    Private recentColors As New List(Of Integer)
    ''' <summary>
    ''' Optional action with no arguments, run after edits when the preview box is checked, and by
    ''' Apply regardless of the box.
    ''' </summary>
    Private previewCallback As Action
    ''' <summary>
    ''' InitializeComponent assigns a new ToolTip owned by the components container to this field,
    ''' so every tooltip set afterwards goes through that instance.
    ''' </summary>
    Private toolTip As New ToolTip()


    ' Default color palette
    Private defaultColors() As Integer = {
        &HFF0000, &HFF, &HAA00, &HFF00FF, &HAAAA, &HFFAA00, &H8B4513, &H9400D3}

    ' Color themes
    Private colorThemes As New Dictionary(Of String, Integer()) From {
        {"Default", New Integer() {&HFF0000, &HFF, &HAA00, &HFF00FF, &HAAAA, &HFFAA00, &H8B4513, &H9400D3}},
        {"Pastel", New Integer() {&HFFB3BA, &HBAE1FF, &HBAFFC9, &HFFFFB5, &HFFC9DE, &HC9F0FF, &HE1D5E7, &HFFDAC1}},
        {"Vibrant", New Integer() {&HFF0000, &HFF7F00, &HFFFF00, &HFF00, &HFF, &H4B0082, &H9400D3, &HFF1493}},
        {"Earth Tones", New Integer() {&H8B4513, &HA0522D, &HD2691E, &HCD853F, &H9ACD32, &H6B8E23, &H556B2F, &H228B22}},
        {"Monochrome", New Integer() {&H0, &H404040, &H808080, &HA0A0A0, &HC0C0C0, &HD3D3D3, &HE0E0E0, &HF5F5F5}},
        {"Ocean", New Integer() {&H80, &HCD, &H1E90FF, &HBFFF, &H87CEEB, &H87CEFA, &HB0E0E6, &HAFEEEE}},
        {"Sunset", New Integer() {&HFF4500, &HFF6347, &HFF7F50, &HFFA500, &HFFD700, &HFFFF00, &HFAFAD2, &HFFE4E1}},
        {"Professional", New Integer() {&H2E4057, &H48BA8, &H16DB93, &HF18F01, &HC73E1D, &H6A994E, &HA7C957, &HBC4749}}
    }

    Public Sub New(ByVal currentColors As Dictionary(Of String, Integer),
                   ByVal lineThickness As Integer,
                   Optional ByVal previewAction As Action = Nothing)
        ' Both are new copies, so edits never touch the caller's dictionary and the snapshot stays
        ' independent of the working set.
        seriesColors = New Dictionary(Of String, Integer)(currentColors)
        originalColors = New Dictionary(Of String, Integer)(currentColors)
        currentLineThickness = lineThickness
        previewCallback = previewAction

        ' Initialize line styles
        For Each kvp In currentColors
            ' Every series starts at style 0 (Solid); this must precede CreateSeriesColorControls,
            ' which reads lineStyles to set each combo's starting index.
            lineStyles(kvp.Key) = 0
        Next

        InitializeComponent()
        nudLineThickness.Value = Math.Max(nudLineThickness.Minimum, Math.Min(nudLineThickness.Maximum, lineThickness))
        currentLineThickness = lineThickness

        ' Load recent colors
        LoadRecentColors()

        ' Runs after InitializeComponent because the rows go into mainPanel; recent colours are
        ' loaded just before so the swatch strip starts populated.
        CreateSeriesColorControls()
        UpdateRecentColorsPanel()
    End Sub

    Private Sub CreateSeriesColorControls()
        ' Rows are stacked 45 pixels apart from 10, so row n sits at y = 10 + 45n (the third row
        ' at 100); each control adds a small offset to line up.
        Dim yPos As Integer = 10
        Dim panelHeight As Integer = 45

        ' Sort series names
        Dim sortedSeries = seriesColors.Keys.ToList()
        ' Default string sort; ApplyTheme, GenerateAutoContrastColors and recentColor_Click sort
        ' the same way, so a theme's i-th colour lands on the i-th row shown.
        sortedSeries.Sort()

        For Each seriesName In sortedSeries
            ' Series name label
            Dim lblName As New Label() With {
                .Text = seriesName,
                .Location = New Point(10, yPos + 12),
                .Size = New Size(180, 20),
                .Font = New Font("Arial", 9, FontStyle.Bold)
            }
            seriesLabels(seriesName) = lblName
            mainPanel.Controls.Add(lblName)

            ' Color picker panel
            Dim colorPanel As New Panel() With {
                .Location = New Point(200, yPos + 7),
                .Size = New Size(90, 30),
                .BorderStyle = BorderStyle.FixedSingle,
                .BackColor = ChartDirectorToColor(seriesColors(seriesName)),
                .Cursor = Cursors.Hand,
                .Tag = seriesName
            }
            ' Kept so paths that don't start from the swatch (Change button, themes, scheme load,
            ' recent colours) can repaint this series.
            colorPanels(seriesName) = colorPanel
            AddHandler colorPanel.Click, AddressOf colorPanel_Click
            AddHandler colorPanel.MouseEnter, AddressOf colorPanel_MouseEnter
            AddHandler colorPanel.MouseLeave, AddressOf colorPanel_MouseLeave
            mainPanel.Controls.Add(colorPanel)

            ' Line style combo
            Dim cboStyle As New ComboBox() With {
                .Location = New Point(300, yPos + 9),
                .Size = New Size(110, 22),
                .DropDownStyle = ComboBoxStyle.DropDownList,
                .Tag = seriesName
            }
            ' Item order defines the index stored in lineStyles and written to scheme files, so
            ' reordering entries changes the meaning of saved values.
            cboStyle.Items.AddRange(New Object() {"━━━ Solid", "- - - Dash", "··· Dot", "-·-· DashDot", "-··- DashDotDot"})
            ' Set before the handler is attached, so building the row fires neither
            ' lineStyle_Changed nor the preview.
            cboStyle.SelectedIndex = lineStyles(seriesName)
            AddHandler cboStyle.SelectedIndexChanged, AddressOf lineStyle_Changed
            lineStyleCombos(seriesName) = cboStyle
            mainPanel.Controls.Add(cboStyle)

            ' Change button
            Dim btnChange As New Button() With {
                .Text = "🎨 Change",
                .Location = New Point(420, yPos + 7),
                .Size = New Size(90, 30),
                .Tag = seriesName
            }
            ' The Tag carries the series name; every handler keys its dictionary lookups on it.
            AddHandler btnChange.Click, AddressOf btnChange_Click
            mainPanel.Controls.Add(btnChange)

            ' Copy button
            Dim btnCopy As New Button() With {
                .Text = "📋",
                .Location = New Point(520, yPos + 7),
                .Size = New Size(35, 30),
                .Tag = seriesName
            }
            toolTip.SetToolTip(btnCopy, "Copy this color to clipboard")
            AddHandler btnCopy.Click, AddressOf btnCopyColor_Click
            mainPanel.Controls.Add(btnCopy)

            ' Random button
            Dim btnRandom As New Button() With {
                .Text = "🎲",
                .Location = New Point(560, yPos + 7),
                .Size = New Size(35, 30),
                .Tag = seriesName
            }
            toolTip.SetToolTip(btnRandom, "Random color")
            AddHandler btnRandom.Click, AddressOf btnRandomColor_Click
            mainPanel.Controls.Add(btnRandom)

            yPos += panelHeight
        Next
    End Sub

    Private Sub colorPanel_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim panel = CType(sender, Panel)
        Dim seriesName = panel.Tag.ToString()
        ChangeSeriesColor(seriesName, panel)
    End Sub

    Private Sub colorPanel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        ' Sunken border while the pointer is over the swatch, restored on leave.
        CType(sender, Panel).BorderStyle = BorderStyle.Fixed3D
    End Sub

    Private Sub colorPanel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        CType(sender, Panel).BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub btnChange_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim btn = CType(sender, Button)
        Dim seriesName = btn.Tag.ToString()
        ' Looks up the row's swatch by name, then shares the picking path with a direct swatch
        ' click.
        Dim colorPanel = colorPanels(seriesName)
        ChangeSeriesColor(seriesName, colorPanel)
    End Sub

    Private Sub lineStyle_Changed(ByVal sender As Object, ByVal e As EventArgs)
        Dim cboStyle = CType(sender, ComboBox)
        Dim seriesName = cboStyle.Tag.ToString()
        ' Only the stored index changes here; the preview action, if any, decides how it is used.
        lineStyles(seriesName) = cboStyle.SelectedIndex

        If chkShowPreview.Checked AndAlso previewCallback IsNot Nothing Then
            previewCallback()
        End If
    End Sub

    Private Sub nudLineThickness_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudLineThickness.ValueChanged
        ' Also runs when code assigns Value (reset, scheme load), which is how those paths update
        ' currentLineThickness.
        currentLineThickness = CInt(nudLineThickness.Value)
        If chkShowPreview.Checked AndAlso previewCallback IsNot Nothing Then
            previewCallback()
        End If
    End Sub

    Private Sub cboThemes_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboThemes.SelectedIndexChanged
        ' Fires on every selection change; a cleared selection gives Nothing and is skipped.
        If cboThemes.SelectedItem IsNot Nothing Then
            If MessageBox.Show($"Apply '{cboThemes.SelectedItem}' theme to all series?",
                             "Apply Theme", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' Answering No leaves all colours untouched.
                ApplyTheme(cboThemes.SelectedItem.ToString())
            End If
        End If
    End Sub

    Private Sub btnAutoContrast_Click(ByVal sender As Object, ByVal e As EventArgs)
        If MessageBox.Show("Generate evenly spaced contrasting colors?",
                         "Auto-Generate Colors", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Replaces every series' colour; unlike a single pick, the generated colours are not
            ' added to the recent list.
            GenerateAutoContrastColors()
        End If
    End Sub

    Private Sub btnResetAll_Click(ByVal sender As Object, ByVal e As EventArgs)
        If MessageBox.Show("Reset all series colors and styles to defaults?",
                         "Confirm Reset", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

            ' Colours come from the Default theme in sorted-name order, not from the colours the
            ' dialog was opened with.
            ApplyTheme("Default")

            ' Reset line styles
            For Each kvp In lineStyleCombos
                ' Changing SelectedIndex raises lineStyle_Changed, so the preview may run once per
                ' row; the explicit assignment keeps lineStyles in step even when the index was
                ' already 0.
                kvp.Value.SelectedIndex = 0
                lineStyles(kvp.Key) = 0
            Next

            ' Reset line thickness
            nudLineThickness.Value = 2
        End If
    End Sub

    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Nothing further needs committing, since the dialog's fields already hold the edits.
        If previewCallback IsNot Nothing Then
            previewCallback()
        End If
        MessageBox.Show("Settings applied!", "Applied", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnCopyColor_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim btn = CType(sender, Button)
        Dim seriesName = btn.Tag.ToString()
        Dim color = seriesColors(seriesName)
        ' X6 pads to six hex digits in RRGGBB order, e.g. 0xAA00 becomes #00AA00.
        Dim hexColor = $"#{color:X6}"
        Clipboard.SetText(hexColor)
        MessageBox.Show($"Color {hexColor} copied to clipboard!", "Copied", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnRandomColor_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim btn = CType(sender, Button)
        Dim seriesName = btn.Tag.ToString()

        ' The upper bound of Next is exclusive, so each channel falls in 0–255.
        Dim rnd As New Random()
        Dim r = rnd.Next(0, 256)
        Dim g = rnd.Next(0, 256)
        Dim b = rnd.Next(0, 256)

        ' Packs as 0xRRGGBB: r = 18, g = 52, b = 86 gives 18·65536 + 52·256 + 86 = 1193046 =
        ' 0x123456.
        Dim newColor = r * 65536 + g * 256 + b
        seriesColors(seriesName) = newColor
        colorPanels(seriesName).BackColor = ChartDirectorToColor(newColor)

        ' Random picks join the recent list, which also rewrites the recent-colours file.
        AddToRecentColors(newColor)
        UpdateRecentColorsPanel()

        If chkShowPreview.Checked AndAlso previewCallback IsNot Nothing Then
            previewCallback()
        End If
    End Sub

    Private Sub btnSaveScheme_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim sfd As New SaveFileDialog()
            sfd.Filter = "Color Scheme (*.json)|*.json"
            sfd.Title = "Save Color Scheme"
            sfd.DefaultExt = "json"

            If sfd.ShowDialog() = DialogResult.OK Then
                ' The file is a JSON object whose "colors" and "lineStyles" map series names to
                ' integers, plus a "thickness" number; colours are written as decimal packed
                ' values, and btnLoadScheme_Click reads the same three keys.
                Dim scheme = New Dictionary(Of String, Object) From {
                    {"colors", seriesColors},
                    {"lineStyles", lineStyles},
                    {"thickness", currentLineThickness}
                }

                Dim json = JsonSerializer.Serialize(scheme, New JsonSerializerOptions With {.WriteIndented = True})
                File.WriteAllText(sfd.FileName, json)
                MessageBox.Show("Color scheme saved successfully!", "Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show($"Error saving scheme: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnLoadScheme_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim ofd As New OpenFileDialog()
            ofd.Filter = "Color Scheme (*.json)|*.json"
            ofd.Title = "Load Color Scheme"

            If ofd.ShowDialog() = DialogResult.OK Then
                Dim json = File.ReadAllText(ofd.FileName)
                ' The root must be a JSON object, or this throws and the Catch reports it; each
                ' key below is applied only if present, so a file with only "thickness" changes
                ' only the thickness.
                Dim scheme = JsonSerializer.Deserialize(Of Dictionary(Of String, JsonElement))(json)

                ' Load colors
                If scheme.ContainsKey("colors") Then
                    Dim colorsElement = scheme("colors")
                    Dim loadedColors = JsonSerializer.Deserialize(Of Dictionary(Of String, Integer))(colorsElement.GetRawText())

                    For Each kvp In loadedColors
                        ' Only series already in this dialog are updated; extra names in the file
                        ' are ignored and series absent from it keep their colour.
                        If seriesColors.ContainsKey(kvp.Key) Then
                            seriesColors(kvp.Key) = kvp.Value
                            colorPanels(kvp.Key).BackColor = ChartDirectorToColor(kvp.Value)
                        End If
                    Next
                End If

                ' Load line styles
                If scheme.ContainsKey("lineStyles") Then
                    Dim stylesElement = scheme("lineStyles")
                    Dim loadedStyles = JsonSerializer.Deserialize(Of Dictionary(Of String, Integer))(stylesElement.GetRawText())

                    For Each kvp In loadedStyles
                        If lineStyles.ContainsKey(kvp.Key) Then
                            ' Raises lineStyle_Changed; an index outside 0–4 throws here and the
                            ' Catch reports it.
                            lineStyleCombos(kvp.Key).SelectedIndex = kvp.Value
                            lineStyles(kvp.Key) = kvp.Value
                        End If
                    Next
                End If

                ' Load thickness
                If scheme.ContainsKey("thickness") Then
                    ' Assigned through the spinner so ValueChanged updates currentLineThickness; a
                    ' non-number throws in GetInt32 and a value outside the spinner's range throws
                    ' on assignment.
                    nudLineThickness.Value = scheme("thickness").GetInt32()
                End If

                MessageBox.Show("Color scheme loaded successfully!", "Loaded", MessageBoxButtons.OK, MessageBoxIcon.Information)

                If chkShowPreview.Checked AndAlso previewCallback IsNot Nothing Then
                    previewCallback()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show($"Error loading scheme: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub recentColor_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim colorPanel = CType(sender, Panel)
        ' Tag holds the boxed packed colour set in UpdateRecentColorsPanel.
        Dim colorValue = CInt(colorPanel.Tag)

        ' Show menu to apply to series
        Dim sortedSeries = seriesColors.Keys.ToList()
        sortedSeries.Sort()

        ' Create a simple selection dialog
        Dim frmApply As New Form() With {
            .Text = "Apply to Series",
            .Size = New Size(300, 400),
            .StartPosition = FormStartPosition.CenterParent
        }
        Dim clb As New CheckedListBox() With {
            .Location = New Point(10, 10),
            .Size = New Size(260, 300),
            .CheckOnClick = True
        }
        ' Listed in the same sorted order as the main rows.
        clb.Items.AddRange(sortedSeries.ToArray())

        ' This local shadows the form's btnApply field within the method; its DialogResult closes
        ' the modal form with OK, while closing it any other way returns Cancel and applies
        ' nothing.
        Dim btnApply As New Button() With {
            .Text = "Apply",
            .Location = New Point(100, 320),
            .Size = New Size(80, 30),
            .DialogResult = DialogResult.OK
        }

        frmApply.Controls.AddRange(New Control() {clb, btnApply})
        frmApply.AcceptButton = btnApply

        If frmApply.ShowDialog() = DialogResult.OK Then
            ' Every checked series gets the swatch colour; confirming with nothing checked changes
            ' nothing, and the recent list is not reordered by this reuse.
            For i = 0 To clb.CheckedItems.Count - 1
                Dim seriesName = clb.CheckedItems(i).ToString()
                seriesColors(seriesName) = colorValue
                colorPanels(seriesName).BackColor = ChartDirectorToColor(colorValue)
            Next

            If chkShowPreview.Checked AndAlso previewCallback IsNot Nothing Then
                previewCallback()
            End If
        End If
        frmApply.Dispose()
    End Sub

    Private Sub ChangeSeriesColor(ByVal seriesName As String, ByVal colorPanel As Panel)
        Dim dialog As New ColorDialog()
        ' Opens on the swatch's current colour with the custom slots filled by GetCustomColors.
        dialog.Color = colorPanel.BackColor
        dialog.FullOpen = True
        dialog.CustomColors = GetCustomColors()

        If dialog.ShowDialog() = DialogResult.OK Then
            ' Converted back to packed 0xRRGGBB for storage; alpha is dropped.
            seriesColors(seriesName) = ColorToChartDirector(dialog.Color)
            colorPanel.BackColor = dialog.Color
            ' Repaints now rather than on the next paint cycle.
            colorPanel.Refresh()

            ' Re-picking a colour already in the list moves it to the front instead of duplicating
            ' it.
            AddToRecentColors(seriesColors(seriesName))
            UpdateRecentColorsPanel()

            If chkShowPreview.Checked AndAlso previewCallback IsNot Nothing Then
                previewCallback()
            End If
        End If
        dialog.Dispose()
    End Sub

    Private Sub ApplyTheme(ByVal themeName As String)
        ' An unknown theme name does nothing, not even a preview.
        If colorThemes.ContainsKey(themeName) Then
            Dim colors = colorThemes(themeName)
            Dim index = 0

            ' Sort series names
            Dim sortedSeries = seriesColors.Keys.ToList()
            sortedSeries.Sort()

            For Each seriesName In sortedSeries
                ' Colours cycle when series outnumber theme entries: with 10 series and 8 colours,
                ' the 9th and 10th reuse colours 0 and 1.
                seriesColors(seriesName) = colors(index Mod colors.Length)
                colorPanels(seriesName).BackColor = ChartDirectorToColor(seriesColors(seriesName))
                colorPanels(seriesName).Refresh()
                index += 1
            Next

            If chkShowPreview.Checked AndAlso previewCallback IsNot Nothing Then
                previewCallback()
            End If
        End If
    End Sub

    Private Sub GenerateAutoContrastColors()
        ' Sort series names
        Dim sortedSeries = seriesColors.Keys.ToList()
        sortedSeries.Sort()

        ' With zero series the loop body never runs.
        Dim count = sortedSeries.Count

        ' Generate evenly spaced colors using HSV color space
        For i = 0 To count - 1
            ' Hues are spread evenly round the circle, so 4 series get 0, 90, 180 and 270 degrees;
            ' saturation 0.8 and value 0.9 are the same for all.
            Dim hue = (i * 360.0 / count) Mod 360
            Dim rgb = HsvToRgb(hue, 0.8, 0.9)
            Dim newColor = rgb(0) * 65536 + rgb(1) * 256 + rgb(2)

            seriesColors(sortedSeries(i)) = newColor
            colorPanels(sortedSeries(i)).BackColor = ChartDirectorToColor(newColor)
        Next

        If chkShowPreview.Checked AndAlso previewCallback IsNot Nothing Then
            previewCallback()
        End If
    End Sub

    ''' <summary>
    ''' HSV-to-RGB conversion expecting h in [0, 360) and s, v in [0, 1]; returns red, green and
    ''' blue, each in 0–255.
    ''' </summary>
    Private Function HsvToRgb(ByVal h As Double, ByVal s As Double, ByVal v As Double) As Integer()
        Dim c = v * s
        ' / binds tighter than Mod, so this is (h / 60) Mod 2; for h = 90, s = 0.8, v = 0.9 it
        ' gives c = 0.72, x = 0.72 · 0.5 = 0.36 and m = 0.18.
        Dim x = c * (1 - Math.Abs((h / 60.0 Mod 2) - 1))
        Dim m = v - c

        Dim r As Double, g As Double, b As Double

        ' Each 60-degree sector puts c, x and 0 into a different channel order; h = 90 takes the
        ' second branch, giving r = 0.36, g = 0.72, b = 0.
        If h < 60 Then
            r = c : g = x : b = 0
        ElseIf h < 120 Then
            r = x : g = c : b = 0
        ElseIf h < 180 Then
            r = 0 : g = c : b = x
        ElseIf h < 240 Then
            r = 0 : g = x : b = c
        ElseIf h < 300 Then
            r = x : g = 0 : b = c
        Else
            r = c : g = 0 : b = x
        End If

        ' Adding m lifts each channel to the requested brightness; in the example red ≈ 0.54·255 ≈
        ' 138 and blue ≈ 0.18·255 ≈ 46, with CInt rounding halves to even.
        Return New Integer() {CInt((r + m) * 255), CInt((g + m) * 255), CInt((b + m) * 255)}
    End Function

    Private Sub AddToRecentColors(ByVal color As Integer)
        ' Removing the existing copy first keeps the list free of duplicates.
        If recentColors.Contains(color) Then
            recentColors.Remove(color)
        End If
        recentColors.Insert(0, color)

        ' One item is added per call, so dropping the single entry at index 16 keeps the list at
        ' 16 or fewer.
        If recentColors.Count > 16 Then
            recentColors.RemoveAt(16)
        End If

        SaveRecentColors()
    End Sub

    Private Sub UpdateRecentColorsPanel()
        ' The strip is rebuilt from scratch on each call, in most-recent-first order.
        Dim oldSwatches = recentColorsPanel.Controls.Cast(Of Control)().ToList()
        recentColorsPanel.Controls.Clear()
        For Each oldSwatch In oldSwatches
            oldSwatch.Dispose()
        Next

        For Each color In recentColors
            Dim colorPanel As New Panel() With {
                .Size = New Size(22, 22),
                .BackColor = ChartDirectorToColor(color),
                .BorderStyle = BorderStyle.FixedSingle,
                .Cursor = Cursors.Hand,
                .Tag = color,
                .Margin = New Padding(2)
            }
            ' Each swatch carries its colour in Tag for recentColor_Click.
            AddHandler colorPanel.Click, AddressOf recentColor_Click
            recentColorsPanel.Controls.Add(colorPanel)
        Next
    End Sub

    Private Sub LoadRecentColors()
        Try
            ' Kept in the user's application-data folder under a fixed name that SaveRecentColors
            ' also uses.
            Dim filePath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "HistoricalViewer_RecentColors.json")
            ' A missing file leaves the list empty; any read or parse error is swallowed and the
            ' list keeps what it held.
            If File.Exists(filePath) Then
                Dim json = File.ReadAllText(filePath)
                recentColors = JsonSerializer.Deserialize(Of List(Of Integer))(json)
            End If
        Catch
        End Try
    End Sub

    Private Sub SaveRecentColors()
        Try
            Dim filePath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "HistoricalViewer_RecentColors.json")
            ' Errors are swallowed, so a failed write doesn't interrupt editing.
            Dim json = JsonSerializer.Serialize(recentColors)
            File.WriteAllText(filePath, json)
        Catch
        End Try
    End Sub

    Private Function ColorToChartDirector(ByVal col As Color) As Integer
        ' Packs to 0xRRGGBB; e.g. (255, 128, 0) gives 16711680 + 32768 + 0 = 16744448 = 0xFF8000.
        Return col.R * 65536 + col.G * 256 + col.B
    End Function

    Private Function ChartDirectorToColor(ByVal chartColor As Integer) As Color
        ' Inverse of ColorToChartDirector; bits above the low 24 are ignored and the result is
        ' always opaque.
        Dim r = (chartColor >> 16) And &HFF
        Dim g = (chartColor >> 8) And &HFF
        Dim b = chartColor And &HFF
        Return Color.FromArgb(r, g, b)
    End Function

    ''' <summary>
    ''' Up to 8 recent colours followed by the 8 default palette entries, filling the colour
    ''' dialog's 16 custom slots; with fewer recent colours the array is shorter.
    ''' </summary>
    Private Function GetCustomColors() As Integer()
        Dim colors As New List(Of Integer)

        ' Add recent colors first (up to 8)
        For Each recent In recentColors.Take(8)
            Dim r = (recent >> 16) And &HFF
            Dim g = (recent >> 8) And &HFF
            Dim b = recent And &HFF
            ' The custom-colour array expects 0x00BBGGRR byte order, hence the conversion.
            colors.Add(ColorToOle(Color.FromArgb(r, g, b)))
        Next

        ' Fill remaining slots with default colors
        For Each defaultColor In defaultColors
            Dim r = (defaultColor >> 16) And &HFF
            Dim g = (defaultColor >> 8) And &HFF
            Dim b = defaultColor And &HFF
            colors.Add(ColorToOle(Color.FromArgb(r, g, b)))
        Next

        Return colors.ToArray()
    End Function

    Private Function ColorToOle(ByVal colorValue As Color) As Integer
        ' Reverses the byte order: 0xFF8000 becomes 0x0080FF.
        Return CInt(colorValue.R) Or (CInt(colorValue.G) << 8) Or (CInt(colorValue.B) << 16)
    End Function

    ' Public methods to retrieve settings
    Public Function GetColors() As Dictionary(Of String, Integer)
        ' Returns the dialog's own dictionary, not a copy; after Cancel it holds the restored
        ' snapshot.
        Return seriesColors
    End Function

    Public Function GetLineThickness() As Integer
        Return currentLineThickness
    End Function

    Public Function GetLineStyles() As Dictionary(Of String, Integer)
        ' Also the live dictionary; Cancel rolls back colours only, so line styles and thickness
        ' keep their edits.
        Return lineStyles
    End Function

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        If Me.DialogResult = DialogResult.Cancel Then
            ' A fresh copy, so the snapshot itself is never handed out through GetColors.
            seriesColors = New Dictionary(Of String, Integer)(originalColors)
        End If
        MyBase.OnFormClosing(e)
    End Sub

    Private Sub SeriesColorDialog_Enhanced_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Runs on Load, after the constructor has built the series rows.
        FormScaler.ScaleForm(Me)
    End Sub

End Class
