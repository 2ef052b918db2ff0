Imports ChartDirector
Imports System.Data.SqlClient
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports MQTTnet
Imports System.Reflection.Emit
Imports System.Runtime.CompilerServices
Imports System.Threading.Thread
Imports System.Net.Sockets
Imports System.Net
Imports System.Security.Cryptography
Imports Nancy
Imports Nancy.Responses
Imports IPAddress = System.Net.IPAddress
Imports ProcessView.Chart

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' The editable settings are built from SetupInfoTemp with the live chart's series state laid
    ''' over them, and the enabled parameter list is fetched. A modal dialog then opens, and it can
    ''' preview through a callback. On OK the result is applied, stored into SetupInfoTemp, written
    ''' as XML and audited; on any other result the starting settings are re-applied.
    ''' </summary>
    Private Sub GraphSetupMenuItem_Click(sender As Object, e As EventArgs) Handles GraphSetupMenuItem.Click
    Try
        Dim settingsToEdit As ChartAppearanceSettings = Nothing

        ' The saved setup supplies the titles and axis ranges, while the running chart overrides
        ' the per-series colour, visibility and axis assignment by key. Series keys found only in
        ' the saved setup keep their saved values.
        Try
            ' Load settings from CURRENT SETUPINFO, not from manager
            settingsToEdit = ChartAppearanceSettings.FromSetupInfo(SetupInfoTemp)
            
            ' Update the series colors and visibility from the current chart
            Dim currentSettings = ChartManager.GetAppearanceSettings()
            
            ' Copy SeriesColors from the chart to the setupinfo settings
            For Each kvp In currentSettings.SeriesColors
                settingsToEdit.SeriesColors(kvp.Key) = kvp.Value
            Next
            
            ' Copy SeriesVisible from the chart to the setupinfo settings
            For Each kvp In currentSettings.SeriesVisible
                settingsToEdit.SeriesVisible(kvp.Key) = kvp.Value
            Next

            For Each kvp In currentSettings.AxisAssignments
                settingsToEdit.AxisAssignments(kvp.Key) = kvp.Value
            Next
            
            ' Validate ALL axis values (not just Max)
            If Double.IsNaN(settingsToEdit.LeftAxisMin) OrElse Double.IsInfinity(settingsToEdit.LeftAxisMin) Then
                ' Each of the four bounds is replaced on its own and only when it is NaN or
                ' infinite. A left range of NaN..50 becomes 0..50, while a finite min above max
                ' passes through unchanged.
                settingsToEdit.LeftAxisMin = 0
            End If
            If Double.IsNaN(settingsToEdit.LeftAxisMax) OrElse Double.IsInfinity(settingsToEdit.LeftAxisMax) Then
                settingsToEdit.LeftAxisMax = 100
            End If
            If Double.IsNaN(settingsToEdit.RightAxisMin) OrElse Double.IsInfinity(settingsToEdit.RightAxisMin) Then
                settingsToEdit.RightAxisMin = 0
            End If
            If Double.IsNaN(settingsToEdit.RightAxisMax) OrElse Double.IsInfinity(settingsToEdit.RightAxisMax) Then
                settingsToEdit.RightAxisMax = 100
            End If

        Catch ex As Exception
            ' Any exception in loading, overlaying or validating discards the partly built object.
            ' A fresh one with fixed titles, 0..100 ranges and thickness 2 takes its place, and
            ' its series maps are left to the two Initialize calls below.
            MessageBox.Show($"Error getting chart settings: {ex.Message}" & vbCrLf & vbCrLf &
                          "Creating default settings...", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            settingsToEdit = New ChartAppearanceSettings()
            settingsToEdit.ChartTitle = "Chart"
            settingsToEdit.LeftAxisTitle = "Values"
            settingsToEdit.RightAxisTitle = ""
            ' SET DEFAULT VALUES TO PREVENT NaN
            settingsToEdit.LeftAxisMin = 0
            settingsToEdit.LeftAxisMax = 100
            settingsToEdit.RightAxisMin = 0
            settingsToEdit.RightAxisMax = 100
            settingsToEdit.LineThickness = 2
        End Try

        Dim enabledParameters As List(Of String) = Nothing
        Try
            enabledParameters = ChartCustomizationDialog.GetEnabledParameters(SetupInfoTemp)
        Catch ex As Exception
            MessageBox.Show($"Error filtering parameters: {ex.Message}" & vbCrLf & vbCrLf &
                          "Showing all registered series...", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' An empty list is passed on when filtering fails; the warning text presents this to
            ' the operator as showing all registered series.
            enabledParameters = New List(Of String)()
        End Try

        Try
            ' Both initializers run after the overlay and before the dialog, each in its own Try,
            ' so a failure in one still lets the other run and the dialog open.
            InitializeSeriesVisibility(settingsToEdit, SetupInfoTemp)
        Catch SeriesVisErr As Exception
        End Try
        Try
            InitializeSeriesColors(settingsToEdit, SetupInfoTemp)
        Catch SeriesColorErr As Exception

        End Try
        ' The dialog calls this to preview while it is open. Exceptions are caught here, so a
        ' failed preview does not end the dialog.
        Dim applyCallback As Action(Of ChartAppearanceSettings) =
            Sub(previewSettings As ChartAppearanceSettings)
                Try
                    ChartManager.ApplyAppearanceSettings(previewSettings)
                Catch ex As Exception


                End Try
            End Sub

        Try
            ' GetSettings is read inside the Using block, before the dialog is disposed at End
            ' Using.
            Using dialog As New ChartCustomizationDialog(settingsToEdit, enabledParameters, applyCallback, Me, SetupInfoTemp)
            dialog.DataLoggingService = _loggingService

            Dim result As DialogResult = dialog.ShowDialog(Me)

            If result = DialogResult.OK Then
                ' The order matters: the chart gets the settings first, then SetupInfoTemp
                ' receives the series visibility and colours, the Check.RightAxis call and
                ' SaveToSetupInfo, and only after that is the whole object serialized. Moving the
                ' XML save earlier would write the previous state.
                Dim newSettings As ChartAppearanceSettings = dialog.GetSettings()

                ' Apply to chart
                ChartManager.ApplyAppearanceSettings(newSettings)

                ' Save to setupinfo
                SaveSeriesVisibilityToSetupInfo(newSettings, SetupInfoTemp)
                SaveSeriesColorsToSetupInfo(newSettings, SetupInfoTemp)
                Check.RightAxis(SetupInfoTemp, Me)
                newSettings.SaveToSetupInfo(SetupInfoTemp)

                ' Save to disk
                Dim settingsFolder As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
                ' CommonApplicationData is shared by all users of the machine, so every account
                ' reads and writes the same file for a given Filename.
                Dim settingfilePath As String = System.IO.Path.Combine(settingsFolder, Filename)

                ' Create directory if it doesn't exist
                If Not System.IO.Directory.Exists(settingsFolder) Then
                    ' CreateDirectory builds both the ProcessView and Settings levels when either
                    ' is missing.
                    System.IO.Directory.CreateDirectory(settingsFolder)
                End If

                Try
                    ' If the write throws, a warning is shown; the chart and SetupInfoTemp
                    ' already hold the new settings while the file keeps its earlier contents.
                    File1.SaveXML(settingfilePath, SetupInfoTemp, GetType(SetupInfo))
                Catch ex As Exception
                    MessageBox.Show($"Error saving chart settings: {ex.Message}", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try

                ' The audit is attempted whether or not the XML write succeeded.
                If Isloaded = True Then
                    Try
                        AddAudit.Controller(Me, " ", " ", "Chart Customization Applied", SetupInfoTemp, DataLogSettingsTemp)
                    Catch ex As Exception
                        MessageBox.Show($"Error recording audit entry: {ex.Message}", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try
                End If
            Else
                ' For Cancel or any other non-OK result, the settings the dialog was opened with
                ' are applied again, replacing whatever the preview callback last applied; on this
                ' path nothing is stored into SetupInfoTemp or written to disk.
                ChartManager.ApplyAppearanceSettings(settingsToEdit)
            End If
            End Using
        Catch ex As Exception
            ' This catch covers constructing, showing and saving the dialog; the outer catch
            ' handles failures in the earlier steps, such as building the default settings.
            MessageBox.Show($"Error showing dialog: {ex.Message}" & vbCrLf & vbCrLf & "Stack Trace:" & vbCrLf & ex.StackTrace,
                          "Dialog Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    Catch ex As Exception
        MessageBox.Show($"Error opening chart customization: {ex.Message}" & vbCrLf & vbCrLf & "Stack Trace:" & vbCrLf & ex.StackTrace,
                      "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
    End Sub

    ''' <summary>
    ''' The panel's Name picks the tuning window: ControlMain1 through ControlMain50 each map to
    ''' their own form, whose caption is set to the matching "Tuning n" before Show. Show is
    ''' modeless, so the panel stays usable while the tuning window is open.
    ''' </summary>
    Private Sub TuningMenuItem_Click(sender As Object, e As EventArgs) Handles TuningMenuItem.Click

        ' The match is on the exact Name string, so renaming a panel cuts it off from its tuning
        ' window, and any name outside the fifty cases opens nothing.
        Select Case Me.Name

            Case "ControlMain1"
                Itune1.Text = "Tuning 1"
                Itune1.Show()
            Case "ControlMain2"
                Itune2.Text = "Tuning 2"
                Itune2.Show()
            Case "ControlMain3"
                Itune3.Text = "Tuning 3"
                Itune3.Show()
            Case "ControlMain4"
                Itune4.Text = "Tuning 4"
                Itune4.Show()
            Case "ControlMain5"
                Itune5.Text = "Tuning 5"
                Itune5.Show()
            Case "ControlMain6"
                Itune6.Text = "Tuning 6"
                Itune6.Show()
            Case "ControlMain7"
                Itune7.Text = "Tuning 7"
                Itune7.Show()
            Case "ControlMain8"
                Itune8.Text = "Tuning 8"
                Itune8.Show()
            Case "ControlMain9"
                Itune9.Text = "Tuning 9"
                Itune9.Show()
            Case "ControlMain10"
                ITune10.Text = "Tuning 10"
                ITune10.Show()
            Case "ControlMain11"
                Itune11.Text = "Tuning 11"
                Itune11.Show()
            Case "ControlMain12"
                Itune12.Text = "Tuning 12"
                Itune12.Show()
            Case "ControlMain13"
                Itune13.Text = "Tuning 13"
                Itune13.Show()
            Case "ControlMain14"
                Itune14.Text = "Tuning 14"
                Itune14.Show()
            Case "ControlMain15"
                Itune15.Text = "Tuning 15"
                Itune15.Show()
            Case "ControlMain16"
                Itune16.Text = "Tuning 16"
                Itune16.Show()
            Case "ControlMain17"
                Itune17.Text = "Tuning 17"
                Itune17.Show()
            Case "ControlMain18"
                Itune18.Text = "Tuning 18"
                Itune18.Show()
            Case "ControlMain19"
                Itune19.Text = "Tuning 19"
                Itune19.Show()
            Case "ControlMain20"
                Itune20.Text = "Tuning 20"
                Itune20.Show()
            Case "ControlMain21"
                Itune21.Text = "Tuning 21"
                Itune21.Show()
            Case "ControlMain22"
                Itune22.Text = "Tuning 22"
                Itune22.Show()
            Case "ControlMain23"
                Itune23.Text = "Tuning 23"
                Itune23.Show()
            Case "ControlMain24"
                Itune24.Text = "Tuning 24"
                Itune24.Show()
            Case "ControlMain25"
                Itune25.Text = "Tuning 25"
                Itune25.Show()
            Case "ControlMain26"
                Itune26.Text = "Tuning 26"
                Itune26.Show()
            Case "ControlMain27"
                Itune27.Text = "Tuning 27"
                Itune27.Show()
            Case "ControlMain28"
                Itune28.Text = "Tuning 28"
                Itune28.Show()
            Case "ControlMain29"
                Itune29.Text = "Tuning 29"
                Itune29.Show()
            Case "ControlMain30"
                Itune30.Text = "Tuning 30"
                Itune30.Show()
            Case "ControlMain31"
                Itune31.Text = "Tuning 31"
                Itune31.Show()
            Case "ControlMain32"
                Itune32.Text = "Tuning 32"
                Itune32.Show()
            Case "ControlMain33"
                Itune33.Text = "Tuning 33"
                Itune33.Show()
            Case "ControlMain34"
                Itune34.Text = "Tuning 34"
                Itune34.Show()
            Case "ControlMain35"
                Itune35.Text = "Tuning 35"
                Itune35.Show()
            Case "ControlMain36"
                Itune36.Text = "Tuning 36"
                Itune36.Show()
            Case "ControlMain37"
                Itune37.Text = "Tuning 37"
                Itune37.Show()
            Case "ControlMain38"
                Itune38.Text = "Tuning 38"
                Itune38.Show()
            Case "ControlMain39"
                Itune39.Text = "Tuning 39"
                Itune39.Show()
            Case "ControlMain40"
                Itune40.Text = "Tuning 40"
                Itune40.Show()
            Case "ControlMain41"
                Itune41.Text = "Tuning 41"
                Itune41.Show()
            Case "ControlMain42"
                Itune42.Text = "Tuning 42"
                Itune42.Show()
            Case "ControlMain43"
                Itune43.Text = "Tuning 43"
                Itune43.Show()
            Case "ControlMain44"
                Itune44.Text = "Tuning 44"
                Itune44.Show()
            Case "ControlMain45"
                Itune45.Text = "Tuning 45"
                Itune45.Show()
            Case "ControlMain46"
                Itune46.Text = "Tuning 46"
                Itune46.Show()
            Case "ControlMain47"
                Itune47.Text = "Tuning 47"
                Itune47.Show()
            Case "ControlMain48"
                Itune48.Text = "Tuning 48"
                Itune48.Show()
            Case "ControlMain49"
                Itune49.Text = "Tuning 49"
                Itune49.Show()
            ' ControlMain50 is the last case, so a panel named ControlMain51 or higher falls
            ' through the Select without showing a window.
            Case "ControlMain50"
                Itune50.Text = "Tuning 50"
                Itune50.Show()
        End Select

    End Sub

End Class
