Imports System.IO
Imports ChartDirector
Imports ProcessView

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl
#Region "New Graph from Setup Folder"

#End Region
#Region "Annotation"

    ''' <summary>
    ''' Each click inverts the pause flag, pushes it to the chart, and then swaps which of the two
    ''' trend buttons is visible and in front, so only one of them is shown at a time.
    ''' </summary>
    Private Sub ResumeButton_Click(sender As Object, e As EventArgs) Handles ResumeButton.Click
        ' Toggle pause state
        _chartDisplayPaused = Not _chartDisplayPaused

        ' Apply to chart
        If ChartManager IsNot Nothing Then
            ' Skipped when no chart exists, but the local flag and the buttons still toggle, so
            ' the chart can start out of step with the buttons once it is created.
            ChartManager.DisplayPaused = _chartDisplayPaused
        End If
        If _chartDisplayPaused = False Then
            ResumeButton.BackColor = Color.LightGreen

            StopTrendButton.Visible = True

            ResumeButton.Visible = False
            GraphStatLbl.Text = "Trending"
            GraphStatLbl.BackColor = Color.LimeGreen
            StopTrendButton.BringToFront()
        Else

            StopTrendButton.Visible = False
            ResumeButton.Visible = True
            StopTrendButton.BackColor = SystemColors.Control
            GraphStatLbl.Text = "PAUSED (Still Logging)"
            GraphStatLbl.BackColor = Color.Yellow
            ResumeButton.BringToFront()
        End If

    End Sub


    ''' <summary>
    ''' Zoom is delegated to the chart manager; the null check makes the button a no-op before a
    ''' chart exists.
    ''' </summary>
    Private Sub ZoomInButton_Click(sender As Object, e As EventArgs) Handles ZoomInButton.Click
        If ChartManager IsNot Nothing Then
            ChartManager.ZoomIn()
        End If
    End Sub

    Private Sub ZoomOutButton_Click(sender As Object, e As EventArgs) Handles ZoomOutButton.Click
        If ChartManager IsNot Nothing Then
            ChartManager.ZoomOut()
        End If
    End Sub

    Private Sub AnnotateButton_Click(sender As Object, e As EventArgs) Handles AnnotateButton.Click
        Try
            ' Annotating needs a chart that already holds data points; with
            ' ChartManager.DataPointIndex at 9 this returns without toggling, while 10 or more
            ' lets the mode flip.
            If ChartManager Is Nothing OrElse ChartManager.DataPointIndex < 10 Then
                MessageBox.Show(
                "There are Not enough data points (must be greater than 10) To post an annotation Or there are no plots enabled")
                Return
            End If

            _annotationMode = Not _annotationMode

            ' Turning the mode on sets mouse usage to Default so a click no longer zooms and shows
            ' a crosshair; turning it off restores click-to-zoom and the normal cursor.
            If _annotationMode Then
                AnnotateButton.BackColor = Color.LightGreen
                ChartManager.ChartViewer.MouseUsage = WinChartMouseUsage.Default
                ChartManager.ChartViewer.Cursor = Cursors.Cross

            Else
                AnnotateButton.BackColor = SystemColors.Control
                ChartManager.ChartViewer.MouseUsage = WinChartMouseUsage.ZoomIn
                ChartManager.ChartViewer.Cursor = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The annotation font is kept in MainStartup.Menus.AnnoFont as a FontConverter string, so it
    ''' is parsed back into a Font to seed the dialog and turned back into a string when saved.
    ''' </summary>
    Private Sub AnnotationFontButton_Click(sender As Object, e As EventArgs) _
    Handles AnnotationFontButton.Click
        Try
            Using dialog As New FontDialog()
                ' Set current font if one exists
                If MainStartup.Menus.AnnoFont IsNot Nothing Then
                    ' An unparsable stored string is not fatal: the dialog simply starts from
                    ' Arial 9, the same as when no font has been stored yet.
                    Try
                        Dim converter As New FontConverter()
                        Dim currentFont As Font =
                            CType(converter.ConvertFromString(MainStartup.Menus.AnnoFont), Font)
                        dialog.Font = currentFont
                    Catch
                        ' If conversion fails, use default
                        dialog.Font = New Font("Arial", 9)
                    End Try
                Else
                    dialog.Font = New Font("Arial", 9)
                End If

                If dialog.ShowDialog() = DialogResult.OK Then
                    ' Save font as string
                    Dim converter As New FontConverter()
                    ' Only the string form is stored, so anything that draws annotations must
                    ' parse it with a FontConverter the same way.
                    MainStartup.Menus.AnnoFont = converter.ConvertToString(dialog.Font)

                    MessageBox.Show(
                    $"Annotation font set to: {dialog.Font.FontFamily.Name}, {dialog.Font.Size}pt",
                    "Font Changed", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show($"Error selecting font: {ex.Message}", "Error", MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Counts annotations before asking, so the number shown in the confirmation and in the result
    ''' message is the count at click time.
    ''' </summary>
    Private Sub ClearAnnotationsButton_Click(sender As Object, e As EventArgs) _
        Handles ClearAnnotationsButton.Click
        Try
            Dim count As Integer = _ChartManager.GetAnnotationIds().Count
            ' With nothing to clear, an information message replaces the Yes/No prompt and
            ' ClearAnnotations is never called.
            If count = 0 Then
                MessageBox.Show(
                "No annotations to clear.",
                "Clear Annotations",
                MessageBoxButtons.OK,
                MessageBoxIcon.Information)
                Return
            End If

            Dim result As DialogResult = MessageBox.Show(
            $"Delete all {count} annotation(s)?",
            "Clear Annotations",
            MessageBoxButtons.YesNo,
            MessageBoxIcon.Question)

            If result = DialogResult.Yes Then
                _ChartManager.ClearAnnotations()

                MessageBox.Show(
                $"Cleared {count} annotation(s).",
                "Clear Annotations",
                MessageBoxButtons.OK,
                MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show(
            $"Failed to clear annotations: {ex.Message}",
            "Error",
            MessageBoxButtons.OK,
            MessageBoxIcon.Error)
        End Try
    End Sub

#End Region
#Region "Initializing New Graph from Setup Folder"


    ''' <summary>
    ''' Builds the analog schema of 24 Double columns, Analog11 through Analog64, in six groups
    ''' numbered 1 to 4, and then adds one empty row so row 0 exists for later reads and writes.
    ''' </summary>
    Private Sub InitAnalogDataTable()
        ' DataColumnCollection.Add throws DuplicateNameException if a name already exists, so this
        ' method may run only once per table.
        Dim analogColumns As DataColumnCollection = AnalogDataTable.Columns
        analogColumns.Add("Analog11", GetType(Double))
        analogColumns.Add("Analog12", GetType(Double))
        analogColumns.Add("Analog13", GetType(Double))
        analogColumns.Add("Analog14", GetType(Double))
        analogColumns.Add("Analog21", GetType(Double))
        analogColumns.Add("Analog22", GetType(Double))
        analogColumns.Add("Analog23", GetType(Double))
        analogColumns.Add("Analog24", GetType(Double))
        analogColumns.Add("Analog31", GetType(Double))
        analogColumns.Add("Analog32", GetType(Double))
        analogColumns.Add("Analog33", GetType(Double))
        analogColumns.Add("Analog34", GetType(Double))
        analogColumns.Add("Analog41", GetType(Double))
        analogColumns.Add("Analog42", GetType(Double))
        analogColumns.Add("Analog43", GetType(Double))
        analogColumns.Add("Analog44", GetType(Double))
        analogColumns.Add("Analog51", GetType(Double))
        analogColumns.Add("Analog52", GetType(Double))
        analogColumns.Add("Analog53", GetType(Double))
        analogColumns.Add("Analog54", GetType(Double))
        analogColumns.Add("Analog61", GetType(Double))
        analogColumns.Add("Analog62", GetType(Double))
        analogColumns.Add("Analog63", GetType(Double))
        analogColumns.Add("Analog64", GetType(Double))
        AnalogDataTable.Rows.Add(AnalogDataTable.NewRow())
    End Sub


#End Region
#Region "Change chart"


    ''' <summary>
    ''' The flow is: build a settings snapshot, open the dialog with a live-preview callback, then
    ''' either persist the result (chart, SetupInfo, XML file, audit) on OK or reapply the snapshot
    ''' on cancel.
    ''' </summary>
    Private Sub NewGraphSetupToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Try
            ' Get current settings
            Dim currentSettings As ChartAppearanceSettings = Nothing
            Try
                ' Settings are read from the saved setup first and then overlaid with what the
                ' chart holds in memory.
                currentSettings = ChartAppearanceSettings.FromSetupInfo(SetupInfoTemp)

                ' Also get the in-memory settings and merge them (in case there are unsaved visibility changes)
                Dim memorySettings As ChartAppearanceSettings = ChartManager.GetAppearanceSettings()
                ' For a key found in both, the in-memory value wins; if SetupInfo gives a series
                ' Red but the chart currently shows it Blue, the dialog opens with Blue.
                For Each kvp In memorySettings.SeriesColors
                    currentSettings.SeriesColors(kvp.Key) = kvp.Value
                Next
                For Each kvp In memorySettings.SeriesVisible
                    currentSettings.SeriesVisible(kvp.Key) = kvp.Value
                Next
                For Each kvp In memorySettings.AxisAssignments
                    currentSettings.AxisAssignments(kvp.Key) = kvp.Value
                Next

                ' Validate axis values - replace any NaN or Infinity with valid defaults
                If Double.IsNaN(currentSettings.LeftAxisMin) OrElse Double.IsInfinity(currentSettings.LeftAxisMin) Then currentSettings.LeftAxisMin = 0
                ' Non-finite axis bounds are replaced with a 0 to 100 range, so a NaN maximum
                ' becomes 100 and an infinite minimum becomes 0 before the dialog sees them.
                If Double.IsNaN(currentSettings.LeftAxisMax) OrElse Double.IsInfinity(currentSettings.LeftAxisMax) Then currentSettings.LeftAxisMax = 100
                If Double.IsNaN(currentSettings.RightAxisMin) OrElse Double.IsInfinity(currentSettings.RightAxisMin) Then currentSettings.RightAxisMin = 0
                If Double.IsNaN(currentSettings.RightAxisMax) OrElse Double.IsInfinity(currentSettings.RightAxisMax) Then currentSettings.RightAxisMax = 100
            Catch ex As Exception
                MessageBox.Show($"Error getting chart settings: {ex.Message}" & vbCrLf & vbCrLf &
                              "Creating default settings...",
                              "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' If getting current settings fails, create new defaults directly
                currentSettings = New ChartAppearanceSettings()
                ' Fallback defaults used when reading or merging the settings failed, so the
                ' dialog can still open.
                currentSettings.ChartTitle = "Chart"
                currentSettings.LeftAxisTitle = "Values"
                currentSettings.RightAxisTitle = ""
                currentSettings.LeftAxisMin = 0
                currentSettings.LeftAxisMax = 100
                currentSettings.RightAxisMin = 0
                currentSettings.RightAxisMax = 100
                currentSettings.LineThickness = 2
            End Try

            ' Get enabled parameters from setup
            Dim enabledParameters As List(Of String) = Nothing
            Try
                ' On failure an empty list is passed on, so the dialog still opens after the
                ' warning.
                enabledParameters = ChartCustomizationDialog.GetEnabledParameters(SetupInfoTemp)
            Catch ex As Exception
                MessageBox.Show($"Error filtering parameters: {ex.Message}" & vbCrLf & vbCrLf &
                        "Showing all registered series...",
                              "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                enabledParameters = New List(Of String)()
            End Try

            ' Initialize visibility from SetupInfo (only for enabled parameters)
            Try
                ' Runs on the merged settings, so values it sets override the overlay above.
                InitializeSeriesVisibility(currentSettings, SetupInfoTemp)
            Catch ex As Exception
                ' Silently fail if visibility init fails
            End Try

            ' Initialize series colors from SetupInfo (only for enabled parameters)
            Try
                InitializeSeriesColors(currentSettings, SetupInfoTemp)
            Catch ex As Exception
                ' Silently fail if colors init fails
            End Try

            ' Define preview callback that accepts settings object - applies to actual chart for live preview
            Dim previewCallbackWithSettings As System.Action(Of ChartAppearanceSettings) =
                Sub(s)
                    ' Preview errors are swallowed so a bad intermediate choice in the dialog does
                    ' not close it.
                    Try
                        ChartManager.ApplyAppearanceSettings(s)
                    Catch ex As Exception
                        ' Silently fail on preview errors - don't interrupt the dialog
                    End Try
                End Sub

            ' Show customization dialog with enabled parameters only
            Try
                ' The dialog keeps the callback and applies each change to the real chart, which
                ' is why cancelling has to restore the original settings afterwards.
                Using dlg As New ChartCustomizationDialog(currentSettings, enabledParameters, previewCallbackWithSettings, Me, SetupInfoTemp)
                    ' Pass the logging service to the dialog for live preview
                    dlg.DataLoggingService = _loggingService

                    If dlg.ShowDialog(Me) = DialogResult.OK Then
                        ' Apply and save settings when OK is clicked
                        Dim newSettings As ChartAppearanceSettings = dlg.GetSettings()

                        ' Apply to current chart
                        ChartManager.ApplyAppearanceSettings(newSettings)

                        ' Save to SetupInfo
                        SaveSeriesVisibilityToSetupInfo(newSettings, SetupInfoTemp)
                        ' SetupInfo is fully updated (visibility, colors, right axis, axis
                        ' settings) before the XML write below, so the file holds the accepted
                        ' settings.
                        SaveSeriesColorsToSetupInfo(newSettings, SetupInfoTemp)
                        Check.RightAxis(SetupInfoTemp, Me)
                        ' Save axis settings to SetupInfo
                        newSettings.SaveToSetupInfo(SetupInfoTemp)

                        ' Save to XML file
                        Dim SaveFolderPath As String = Path.Combine(
                        Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
                        "ProcessView\Settings")
                        ' Path.Combine throws on a null Filename; the outer catch of this block
                        ' then reports it as a dialog error after the chart has already been
                        ' changed.
                        Dim saveSetName As String = Path.Combine(SaveFolderPath, Filename)
                        If Not Directory.Exists(SaveFolderPath) Then
                            Directory.CreateDirectory(SaveFolderPath)
                        End If
                        Try
                            ' A failed XML write is ignored, so the change can stay applied in
                            ' memory without being saved to disk.
                            File1.SaveXML(saveSetName, SetupInfoTemp, GetType(SetupInfo))
                        Catch ex As Exception
                        End Try
                        If Isloaded Then
                            Try
                                ' Blank strings fill the two unused text slots; the audit carries
                                ' the updated SetupInfo and the current log settings.
                                AddAudit.Controller(Me, " ", " ", "Chart Customization Applied", SetupInfoTemp,
                                                    DataLogSettingsTemp)
                            Catch ex As Exception
                                ' Silently fail
                            End Try
                        End If
                    Else
                        ' User cancelled - revert preview to original settings
                        ChartManager.ApplyAppearanceSettings(currentSettings)
                    End If
                End Using
            Catch ex As Exception
                ' Shows the stack trace as well as the message, so a failure anywhere from
                ' building the dialog to saving can be located.
                MessageBox.Show($"Error showing dialog: {ex.Message}" & vbCrLf & vbCrLf & "Stack Trace:" & vbCrLf & ex.StackTrace,
                              "Dialog Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Catch ex As Exception
            ' Outer catch for anything outside the inner handlers, such as a missing ChartManager
            ' while the preview or the saving runs.
            MessageBox.Show($"Error opening chart customization: {ex.Message}" & vbCrLf & vbCrLf & "Stack Trace:" & vbCrLf & ex.StackTrace,
                          "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region
End Class
