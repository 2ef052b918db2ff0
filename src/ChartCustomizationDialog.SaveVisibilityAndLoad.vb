Partial Public Class ChartCustomizationDialog
    Inherits System.Windows.Forms.Form

    ' Setup info for visibility state

    ''' <summary>
    ''' Save series visibility to SetupInfo for persistence.
    ''' </summary>
    Private Sub SaveSeriesVisibilityToSetupInfo(ByVal settings As ChartAppearanceSettings, ByRef setupInfo As SetupInfo)
        ' Guard against null/invalid setupInfo
        Try
            ' Local helper: converts value to Boolean instead of letting CType throw on "NO" or slot-number strings
            Dim toBool As Func(Of Object, Boolean) = Function(value As Object) As Boolean
                ' Nothing counts as not selected, so an unset button or slot field never lets a
                ' series be saved.
                If value Is Nothing Then Return False
                ' A real Boolean is returned unchanged.
                If TypeOf value Is Boolean Then Return CBool(value)
                If TypeOf value Is String Then
                    ' Trimming and upper-casing make the match ignore case and surrounding spaces:
                    ' " yes " becomes "YES" and returns True.
                    Dim s = CStr(value).Trim().ToUpper()
                    If s = "YES" OrElse s = "TRUE" OrElse s = "Y" Then Return True
                    ' NO is the only text read as False by name; other text falls through to the
                    ' length test, so a slot string "1" gives True, while a whitespace-only string
                    ' trims to length 0 and gives False.
                    If s = "NO" Then Return False
                    ' Any other non-empty string (e.g. slot number "1") is truthy
                    Return s.Length > 0
                End If
                ' Any other type, such as a boxed number, is treated as not selected.
                Return False
            End Function

            ' Save each series visibility based on which controller was selected
            ' Check each ZoneButton selection and save accordingly
            If toBool(setupInfo.ZoneButton1) AndAlso settings.SeriesVisible.ContainsKey("Zone 1") Then
                ' A zone's pen flag is written only when that zone's button reads as selected and
                ' the settings hold a "Zone n" entry; otherwise the stored flag keeps its previous
                ' value. Zones 1 to 6 map to PenCkBx1 to PenCkBx6. The Catch swallows any
                ' exception in this method, including one from reading a Nothing setupInfo, and
                ' assignments made before the failure remain in setupInfo.
                setupInfo.PenCkBx1 = settings.SeriesVisible("Zone 1")
            End If
            If toBool(setupInfo.ZoneButton2) AndAlso settings.SeriesVisible.ContainsKey("Zone 2") Then
                setupInfo.PenCkBx2 = settings.SeriesVisible("Zone 2")
            End If
            If toBool(setupInfo.ZoneButton3) AndAlso settings.SeriesVisible.ContainsKey("Zone 3") Then
                setupInfo.PenCkBx3 = settings.SeriesVisible("Zone 3")
            End If
            If toBool(setupInfo.ZoneButton4) AndAlso settings.SeriesVisible.ContainsKey("Zone 4") Then
                setupInfo.PenCkBx4 = settings.SeriesVisible("Zone 4")
            End If
            If toBool(setupInfo.ZoneButton5) AndAlso settings.SeriesVisible.ContainsKey("Zone 5") Then
                setupInfo.PenCkBx5 = settings.SeriesVisible("Zone 5")
            End If
            If toBool(setupInfo.ZoneButton6) AndAlso settings.SeriesVisible.ContainsKey("Zone 6") Then
                setupInfo.PenCkBx6 = settings.SeriesVisible("Zone 6")
            End If

            ' Also save PID series (tied to zones 1-4)
            If toBool(setupInfo.ZoneButton1) Then
                If settings.SeriesVisible.ContainsKey("PID 1 Heat PWR") Then setupInfo.PenCkBx9 = settings.SeriesVisible("PID 1 Heat PWR")
                If settings.SeriesVisible.ContainsKey("PID 1 Cool PWR") Then setupInfo.PenCkBx10 = settings.SeriesVisible("PID 1 Cool PWR")
                If settings.SeriesVisible.ContainsKey("PID 1 Setpoint") Then setupInfo.PenCkBx20 = settings.SeriesVisible("PID 1 Setpoint")
                If settings.SeriesVisible.ContainsKey("PID 1 Current SP") Then setupInfo.PIDCurSPCkBx1 = settings.SeriesVisible("PID 1 Current SP")
            End If
            If toBool(setupInfo.ZoneButton2) Then
                If settings.SeriesVisible.ContainsKey("PID 2 Heat PWR") Then setupInfo.PenCkBx11 = settings.SeriesVisible("PID 2 Heat PWR")
                If settings.SeriesVisible.ContainsKey("PID 2 Cool PWR") Then setupInfo.PenCkBx12 = settings.SeriesVisible("PID 2 Cool PWR")
                If settings.SeriesVisible.ContainsKey("PID 2 Setpoint") Then setupInfo.PenCkBx21 = settings.SeriesVisible("PID 2 Setpoint")
                If settings.SeriesVisible.ContainsKey("PID 2 Current SP") Then setupInfo.PIDCurSPCkBx2 = settings.SeriesVisible("PID 2 Current SP")
            End If
            If toBool(setupInfo.ZoneButton3) Then
                If settings.SeriesVisible.ContainsKey("PID 3 Heat PWR") Then setupInfo.PenCkBx13 = settings.SeriesVisible("PID 3 Heat PWR")
                If settings.SeriesVisible.ContainsKey("PID 3 Cool PWR") Then setupInfo.PenCkBx14 = settings.SeriesVisible("PID 3 Cool PWR")
                If settings.SeriesVisible.ContainsKey("PID 3 Setpoint") Then setupInfo.PenCkBx22 = settings.SeriesVisible("PID 3 Setpoint")
                If settings.SeriesVisible.ContainsKey("PID 3 Current SP") Then setupInfo.PIDCurSPCkBx3 = settings.SeriesVisible("PID 3 Current SP")
            End If
            If toBool(setupInfo.ZoneButton4) Then
                If settings.SeriesVisible.ContainsKey("PID 4 Heat PWR") Then setupInfo.PenCkBx15 = settings.SeriesVisible("PID 4 Heat PWR")
                If settings.SeriesVisible.ContainsKey("PID 4 Cool PWR") Then setupInfo.PenCkBx16 = settings.SeriesVisible("PID 4 Cool PWR")
                If settings.SeriesVisible.ContainsKey("PID 4 Setpoint") Then setupInfo.PenCkBx23 = settings.SeriesVisible("PID 4 Setpoint")
                If settings.SeriesVisible.ContainsKey("PID 4 Current SP") Then setupInfo.PIDCurSPCkBx4 = settings.SeriesVisible("PID 4 Current SP")
            End If

            ' Save setpoint checkboxes
            If settings.SeriesVisible.ContainsKey("Current Setpoint") Then setupInfo.PenCkBx17 = settings.SeriesVisible("Current Setpoint")
            ' Setpoint and limit series have no selection gate: whenever the key is present its
            ' value is stored. The numbering is not sequential: Current Setpoint goes to
            ' PenCkBx17, Current Setpoint 2 to PenCkBx24, and the limits to 18 and 19.
            If settings.SeriesVisible.ContainsKey("Current Setpoint 2") Then setupInfo.PenCkBx24 = settings.SeriesVisible("Current Setpoint 2")
            If settings.SeriesVisible.ContainsKey("Limit 1") Then setupInfo.PenCkBx18 = settings.SeriesVisible("Limit 1")
            If settings.SeriesVisible.ContainsKey("Limit 2") Then setupInfo.PenCkBx19 = settings.SeriesVisible("Limit 2")

            ' Save acceptance band visibility
            If settings.SeriesVisible.ContainsKey("High Band") Then setupInfo.BandHighCkBx = settings.SeriesVisible("High Band")
            ' Band flags are also ungated and are written only when their key exists; a missing
            ' key leaves that stored band flag unchanged.
            If settings.SeriesVisible.ContainsKey("Low Band") Then setupInfo.BandLowCkBx = settings.SeriesVisible("Low Band")
            If settings.SeriesVisible.ContainsKey("High Band 2") Then setupInfo.BandHighCkBx2 = settings.SeriesVisible("High Band 2")
            If settings.SeriesVisible.ContainsKey("Low Band 2") Then setupInfo.BandLowCkBx2 = settings.SeriesVisible("Low Band 2")

            ' Save ANALOG IN series
            If toBool(setupInfo.SlotCkBx11) AndAlso settings.SeriesVisible.ContainsKey("Analog 11") Then setupInfo.AinPenCkBx11 = settings.SeriesVisible("Analog 11")
            ' Analog slots use a two-digit number NN whose first digit is 1 to 6 and whose second
            ' digit is 1 to 4, which gives 24 slots. The series key "Analog NN", the gate
            ' SlotCkBxNN and the target AinPenCkBxNN all use the same NN. A slot field holding a
            ' string such as "1" counts as selected through toBool.
            If toBool(setupInfo.SlotCkBx12) AndAlso settings.SeriesVisible.ContainsKey("Analog 12") Then setupInfo.AinPenCkBx12 = settings.SeriesVisible("Analog 12")
            If toBool(setupInfo.SlotCkBx13) AndAlso settings.SeriesVisible.ContainsKey("Analog 13") Then setupInfo.AinPenCkBx13 = settings.SeriesVisible("Analog 13")
            If toBool(setupInfo.SlotCkBx14) AndAlso settings.SeriesVisible.ContainsKey("Analog 14") Then setupInfo.AinPenCkBx14 = settings.SeriesVisible("Analog 14")
            If toBool(setupInfo.SlotCkBx21) AndAlso settings.SeriesVisible.ContainsKey("Analog 21") Then setupInfo.AinPenCkBx21 = settings.SeriesVisible("Analog 21")
            If toBool(setupInfo.SlotCkBx22) AndAlso settings.SeriesVisible.ContainsKey("Analog 22") Then setupInfo.AinPenCkBx22 = settings.SeriesVisible("Analog 22")
            If toBool(setupInfo.SlotCkBx23) AndAlso settings.SeriesVisible.ContainsKey("Analog 23") Then setupInfo.AinPenCkBx23 = settings.SeriesVisible("Analog 23")
            If toBool(setupInfo.SlotCkBx24) AndAlso settings.SeriesVisible.ContainsKey("Analog 24") Then setupInfo.AinPenCkBx24 = settings.SeriesVisible("Analog 24")
            If toBool(setupInfo.SlotCkBx31) AndAlso settings.SeriesVisible.ContainsKey("Analog 31") Then setupInfo.AinPenCkBx31 = settings.SeriesVisible("Analog 31")
            If toBool(setupInfo.SlotCkBx32) AndAlso settings.SeriesVisible.ContainsKey("Analog 32") Then setupInfo.AinPenCkBx32 = settings.SeriesVisible("Analog 32")
            If toBool(setupInfo.SlotCkBx33) AndAlso settings.SeriesVisible.ContainsKey("Analog 33") Then setupInfo.AinPenCkBx33 = settings.SeriesVisible("Analog 33")
            If toBool(setupInfo.SlotCkBx34) AndAlso settings.SeriesVisible.ContainsKey("Analog 34") Then setupInfo.AinPenCkBx34 = settings.SeriesVisible("Analog 34")
            If toBool(setupInfo.SlotCkBx41) AndAlso settings.SeriesVisible.ContainsKey("Analog 41") Then setupInfo.AinPenCkBx41 = settings.SeriesVisible("Analog 41")
            If toBool(setupInfo.SlotCkBx42) AndAlso settings.SeriesVisible.ContainsKey("Analog 42") Then setupInfo.AinPenCkBx42 = settings.SeriesVisible("Analog 42")
            If toBool(setupInfo.SlotCkBx43) AndAlso settings.SeriesVisible.ContainsKey("Analog 43") Then setupInfo.AinPenCkBx43 = settings.SeriesVisible("Analog 43")
            If toBool(setupInfo.SlotCkBx44) AndAlso settings.SeriesVisible.ContainsKey("Analog 44") Then setupInfo.AinPenCkBx44 = settings.SeriesVisible("Analog 44")
            If toBool(setupInfo.SlotCkBx51) AndAlso settings.SeriesVisible.ContainsKey("Analog 51") Then setupInfo.AinPenCkBx51 = settings.SeriesVisible("Analog 51")
            If toBool(setupInfo.SlotCkBx52) AndAlso settings.SeriesVisible.ContainsKey("Analog 52") Then setupInfo.AinPenCkBx52 = settings.SeriesVisible("Analog 52")
            If toBool(setupInfo.SlotCkBx53) AndAlso settings.SeriesVisible.ContainsKey("Analog 53") Then setupInfo.AinPenCkBx53 = settings.SeriesVisible("Analog 53")
            If toBool(setupInfo.SlotCkBx54) AndAlso settings.SeriesVisible.ContainsKey("Analog 54") Then setupInfo.AinPenCkBx54 = settings.SeriesVisible("Analog 54")
            If toBool(setupInfo.SlotCkBx61) AndAlso settings.SeriesVisible.ContainsKey("Analog 61") Then setupInfo.AinPenCkBx61 = settings.SeriesVisible("Analog 61")
            If toBool(setupInfo.SlotCkBx62) AndAlso settings.SeriesVisible.ContainsKey("Analog 62") Then setupInfo.AinPenCkBx62 = settings.SeriesVisible("Analog 62")
            If toBool(setupInfo.SlotCkBx63) AndAlso settings.SeriesVisible.ContainsKey("Analog 63") Then setupInfo.AinPenCkBx63 = settings.SeriesVisible("Analog 63")
            If toBool(setupInfo.SlotCkBx64) AndAlso settings.SeriesVisible.ContainsKey("Analog 64") Then setupInfo.AinPenCkBx64 = settings.SeriesVisible("Analog 64")

            ' Save STP variables (variable1-16)
            If setupInfo.F4ChannelNumber <> 20 Then
                If toBool(setupInfo.VarButton1) AndAlso settings.SeriesVisible.ContainsKey("Variable 1") Then
                    ' Variable 1 follows the same rule as the rest: VarButtonN must read as
                    ' selected and the "Variable N" key must exist before VarCkBxN is written.
                    setupInfo.VarCkBx1 = settings.SeriesVisible("Variable 1")
                End If
                If toBool(setupInfo.VarButton2) AndAlso settings.SeriesVisible.ContainsKey("Variable 2") Then setupInfo.VarCkBx2 = settings.SeriesVisible("Variable 2")
                If toBool(setupInfo.VarButton3) AndAlso settings.SeriesVisible.ContainsKey("Variable 3") Then setupInfo.VarCkBx3 = settings.SeriesVisible("Variable 3")
                If toBool(setupInfo.VarButton4) AndAlso settings.SeriesVisible.ContainsKey("Variable 4") Then setupInfo.VarCkBx4 = settings.SeriesVisible("Variable 4")
                If toBool(setupInfo.VarButton5) AndAlso settings.SeriesVisible.ContainsKey("Variable 5") Then setupInfo.VarCkBx5 = settings.SeriesVisible("Variable 5")
                If toBool(setupInfo.VarButton6) AndAlso settings.SeriesVisible.ContainsKey("Variable 6") Then setupInfo.VarCkBx6 = settings.SeriesVisible("Variable 6")
                If toBool(setupInfo.VarButton7) AndAlso settings.SeriesVisible.ContainsKey("Variable 7") Then setupInfo.VarCkBx7 = settings.SeriesVisible("Variable 7")
                If toBool(setupInfo.VarButton8) AndAlso settings.SeriesVisible.ContainsKey("Variable 8") Then setupInfo.VarCkBx8 = settings.SeriesVisible("Variable 8")
                If toBool(setupInfo.VarButton9) AndAlso settings.SeriesVisible.ContainsKey("Variable 9") Then setupInfo.VarCkBx9 = settings.SeriesVisible("Variable 9")
                If toBool(setupInfo.VarButton10) AndAlso settings.SeriesVisible.ContainsKey("Variable 10") Then setupInfo.VarCkBx10 = settings.SeriesVisible("Variable 10")
                If toBool(setupInfo.VarButton11) AndAlso settings.SeriesVisible.ContainsKey("Variable 11") Then setupInfo.VarCkBx11 = settings.SeriesVisible("Variable 11")
                If toBool(setupInfo.VarButton12) AndAlso settings.SeriesVisible.ContainsKey("Variable 12") Then setupInfo.VarCkBx12 = settings.SeriesVisible("Variable 12")
                If toBool(setupInfo.VarButton13) AndAlso settings.SeriesVisible.ContainsKey("Variable 13") Then setupInfo.VarCkBx13 = settings.SeriesVisible("Variable 13")
                If toBool(setupInfo.VarButton14) AndAlso settings.SeriesVisible.ContainsKey("Variable 14") Then setupInfo.VarCkBx14 = settings.SeriesVisible("Variable 14")
                If toBool(setupInfo.VarButton15) AndAlso settings.SeriesVisible.ContainsKey("Variable 15") Then setupInfo.VarCkBx15 = settings.SeriesVisible("Variable 15")
                If toBool(setupInfo.VarButton16) AndAlso settings.SeriesVisible.ContainsKey("Variable 16") Then setupInfo.VarCkBx16 = settings.SeriesVisible("Variable 16")
            End If
        Catch ex As Exception
            ' Skip saving visibility if setupInfo is invalid
        End Try
    End Sub

    ''' <summary>
    ''' Notify DataLoggingService that session parameter config has changed (show/hide, add/delete).
    ''' Refreshes the service's setup info from this dialog's setupInfo, then updates the session parameter config.
    ''' </summary>
    Private Sub NotifySessionParameterConfigChanged()
        ' All three conditions must hold: a service exists, it is logging, and there is a setup to
        ' send. Otherwise the call does nothing, so callers need not check the logging state
        ' first.
        If _dataLoggingService IsNot Nothing AndAlso _dataLoggingService.IsLogging AndAlso _setupInfo IsNot Nothing Then
            ' This call runs before UpdateSessionParameterConfig, so the session update comes
            ' after the service has received this dialog's setup.
            _dataLoggingService.RefreshSetupInfo(_setupInfo)
            _dataLoggingService.UpdateSessionParameterConfig()
        End If
    End Sub

    ''' <summary>
    ''' The handler runs when the form loads, in this order: theme, then scaling, then dark-mode
    ''' overrides. The overrides come last so that they replace whatever ApplyTheme assigned to the
    ''' same properties.
    ''' </summary>
    Private Sub ChartCustomizationDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ThemeManager.ApplyTheme(Me)
        ' The theme pass repaints grey, black and white colour swatches as plain buttons; they show
        ' (and OK reads back) the settings' colours again.
        PopulateFromSettings()
        ' Scaling runs after theming and in both color modes; the dark-mode branch below only
        ' changes colors.
        FormScaler.ScaleForm(Me)

        ' Apply dark mode colors for remaining hardcoded colors after theme
        If ThemeManager.IsDarkMode Then
            ' In light mode this whole block is skipped, and the controls keep the colors they had
            ' after ApplyTheme.
            With ThemeManager.Colors
                ' Tab page backgrounds
                tabAppearance.BackColor = .Background
                tabParameters.BackColor = .Background

                ' GroupBox text colors
                grpTitle.ForeColor = .TextPrimary
                grpAxes.ForeColor = .TextPrimary
                grpScaling.ForeColor = .TextPrimary
                grpParams.ForeColor = .TextPrimary

                ' Preview label backgrounds (styled as values)
                lblChartTitlePreview.BackColor = .Surface
                ' All nine preview labels get the surface color so that they read as value fields
                ' against the tab background.
                lblLeftAxisPreview.BackColor = .Surface
                lblRightAxisPreview.BackColor = .Surface
                lblLeft2AxisPreview.BackColor = .Surface
                lblRight2AxisPreview.BackColor = .Surface
                lblLeftAxisLabelPreview.BackColor = .Surface
                lblRightAxisLabelPreview.BackColor = .Surface
                lblLeft2AxisLabelPreview.BackColor = .Surface
                lblRight2AxisLabelPreview.BackColor = .Surface

                ' Labels
                lblTickNote.ForeColor = .TextMuted
                ' Note and hint labels get the muted text color so they stand apart from primary
                ' text.
                lblTips.ForeColor = .TextMuted
                lblClickHint.ForeColor = .TextMuted

                ' DataGridView
                dgvParameters.BackgroundColor = .Surface
                dgvParameters.GridColor = .Border
                dgvParameters.DefaultCellStyle.BackColor = .Surface
                dgvParameters.DefaultCellStyle.ForeColor = .TextPrimary
                dgvParameters.DefaultCellStyle.SelectionBackColor = .Selected
                dgvParameters.DefaultCellStyle.SelectionForeColor = .TextOnAccent
                dgvParameters.ColumnHeadersDefaultCellStyle.BackColor = .Card
                dgvParameters.ColumnHeadersDefaultCellStyle.ForeColor = .TextPrimary
                ' WinForms ignores column header style colors while header visual styles are
                ' enabled, so this line is needed for the Card and TextPrimary header colors above
                ' to take effect.
                dgvParameters.EnableHeadersVisualStyles = False

                ' Hardcoded button colors from designer
                btnOK.BackColor = Color.FromArgb(30, 60, 90)
                ' These buttons use fixed RGB backgrounds, one per role, and only their text color
                ' comes from the theme; Cancel is the exception and uses the Card color.
                btnOK.ForeColor = .TextPrimary
                btnCancel.BackColor = .Card
                btnCancel.ForeColor = .TextPrimary
                btnApply.BackColor = Color.FromArgb(30, 70, 45)
                btnApply.ForeColor = .TextPrimary
                btnReset.BackColor = Color.FromArgb(80, 60, 25)
                btnReset.ForeColor = .TextPrimary
                btnAllLeft.BackColor = Color.FromArgb(30, 50, 75)
                btnAllLeft.ForeColor = .TextPrimary
                btnAllRight.BackColor = Color.FromArgb(75, 40, 40)
                btnAllRight.ForeColor = .TextPrimary
                btnShowAll.BackColor = Color.FromArgb(30, 60, 40)
                btnShowAll.ForeColor = .TextPrimary
                btnHideAll.BackColor = Color.FromArgb(70, 40, 40)
                btnHideAll.ForeColor = .TextPrimary

                ' Tagged buttons in the parameters GroupBox
                For Each ctrl As Control In grpParams.Controls
                    ' Only direct children of grpParams are visited, and only buttons with a
                    ' non-Nothing Tag are restyled; untagged buttons and buttons inside a nested
                    ' container keep their previous colors.
                    If TypeOf ctrl Is Button AndAlso ctrl.Tag IsNot Nothing Then
                        Dim btn As Button = CType(ctrl, Button)
                        btn.BackColor = .Card
                        btn.ForeColor = .TextPrimary
                        ' The border color shows only on buttons whose FlatStyle is Flat.
                        btn.FlatAppearance.BorderColor = .Border
                    End If
                Next

                ' NumericUpDown inputs
                Dim nudInputs As NumericUpDown() = {nudLeftMin, nudLeftMax, nudRightMin, nudRightMax, _
                                                     nudLeft2Min, nudLeft2Max, nudRight2Min, nudRight2Max, nudLineThickness}
                ' The array holds nine inputs, the eight axis min/max boxes plus line thickness; a
                ' new NumericUpDown gets dark colors only if it is added to the array.
                For Each nud In nudInputs
                    nud.BackColor = .InputBackground
                    nud.ForeColor = .TextPrimary
                Next
            End With
        End If
    End Sub

End Class
