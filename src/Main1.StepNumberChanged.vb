Imports System.ComponentModel.Design.ObjectSelectorEditor
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Drawing.Printing
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports System.Security
Imports System.Data.Common
Imports System.ComponentModel.Design.ObjectSelectorEditor.SelectionControl
Imports System.Timers
Imports System.Runtime.InteropServices.Marshal
Imports System.Data.SQLite
Imports System.Runtime.InteropServices
Imports System.Net.Sockets
Imports Profile.Utility.MainStartup

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl


    Private Sub StepNumber_TextChanged(sender As Object, e As EventArgs) Handles StepNumber.TextChanged
        ' Hands SelectForm.Used this control's name, the control itself and every linked form and
        ' settings object before the handler reads any of them.
        SelectForm.Used(MyBase.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData,
                        SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        Dim FormClosed = ""

        If Isloaded = True Then
            Dim FormIsOpen As Boolean = False
            For Each Form As Form In Application.OpenForms
                If Form.Text = FormClosed Then
                    FormIsOpen = True
                End If
            Next
            Try
            Catch Ex As Exception
            End Try
        End If
        ' Any exception in the block below ends the handler with its message, as the aborted
        ' logging below does, leaving whatever indicators and timer settings were already applied.
        Try
            If AutoStartStep = True And StepNumber.Text = "2" Then
                ' Cleared first, so later changes back to "2" do nothing until AutoStartStep is
                ' set True again.
                AutoStartStep = False

                If DataLogSettingsTemp.DataLogProfCkBx = True Then
                    If DataLogSettingsTemp.PromptUserCkBx = True And PausedFlag = False Then
                        ' ShowDialog cannot be called on a form that is already visible, so the
                        ' form is hidden first.
                        DataLogUserValue.Visible = False
                        Dim Result = DataLogUserValue.ShowDialog
                        If Result = DialogResult.OK Then
                            Dim mydate As DateTime = DateTime.Now
                            ' The path is the setup path label, a backslash, the GetDate.Values
                            ' text, an underscore and UserValueText. For example, folder C:\Logs,
                            ' stamp part S and user value RunA give C:\Logs\S_RunA.csv, or
                            ' C:\Logs\S_RunA_csv.encrypt when encryption is checked.
                            DataLogFile = DataLogSetup.DataLogPathLbl.Text & "\" & GetDate.Values(DataLogSettingsTemp, ControlMain, SetupInfoTemp) & "_" & UserValueText
                            If DataLogSettingsTemp.EncryptCkBx = True Then
                                DataLogFile = DataLogFile & "_csv.encrypt"
                            Else
                                DataLogFile = DataLogFile & ".csv"
                            End If


                            ViewData.FileLbl.Text = DataLogFile
                            ' The dialog is disposed whichever button closed it.
                            DataLogUserValue.Dispose()
                        Else
                            DataLogUserValue.Dispose()
                        End If
                        PausedFlag = False
                    End If
                    ' The indicators switch on whenever profile logging is enabled, prompt or not.
                    ' A cancelled prompt leaves DataLogFile at its earlier value.
                    EnableLbl.ForeColor = Color.Green
                    EnableLbl.BackColor = Color.Transparent
                    DataLogOffPxBx.Visible = False
                    DataLogPxBx.Visible = True
                    EnableLbl.Text = " ON "

                    ViewData.FileLbl.Text = DataLogFile

                    ' The data source is detached before Rows.Clear because a bound DataGridView
                    ' does not allow its rows to be cleared directly.
                    ViewData.DataViewerDGV.DataSource = Nothing
                    ViewData.DataViewerDGV.Rows.Clear()
                    ViewData.DataViewerDGV.Columns.Clear()

                    ' A new data file and header row are built only while the timer is stopped. On
                    ' success the indicators turn on, LastStep is cleared and DataLogInit is marked.
                    If DataTimer.Enabled = False Then

                        CreateDataFile.Save(DataLogSetup, Me, SetupInfoTemp, DataLogSettingsTemp)

                        If Build.HeaderRow(Me, DataLogSettingsTemp, Alarm11, Limit, SetupInfoTemp, DataLogSetup) = True Then
                            EnableLbl.Text = " ON "
                            EnableLbl.ForeColor = Color.Green
                            EnableLbl.BackColor = Color.Transparent
                            DataLogOffPxBx.Visible = False
                            DataLogPxBx.Visible = True
                            LastStep = False
                            DataLogInit = True
                        End If
                    End If

                    ' Logging starts only if the timer is idle, a file name exists and the label
                    ' holds exactly " ON ".
                    If DataTimer.Enabled = False And DataLogFile <> String.Empty And EnableLbl.Text = " ON " Then

                        ' CDbl throws on a non-numeric interval, and the surrounding Catch shows
                        ' it, so the timer stays off.
                        Dim Time As Double = CDbl(DataLogSettingsTemp.LogIntervalValue)
                        ' The interval is converted to milliseconds: index 0 multiplies by 1000,
                        ' index 1 by 60000, and any other value by 3600000. For example, 2 with
                        ' index 1 gives 120000 ms.
                        If DataLogSettingsTemp.UnitsCmboBx = 0 Then
                            ' Values of 4 or less are ignored here and the timer keeps its
                            ' previous Interval; a value of 5 gives 5000 ms.
                            If Time > 4 Then
                                DataTimer.Interval = CInt(Time * 1000)
                            End If
                        ElseIf DataLogSettingsTemp.UnitsCmboBx = 1 Then
                            DataTimer.Interval = CInt(Time * 1000 * 60)
                        Else
                            ' CInt overflows above Int32.MaxValue, so hour values beyond about 596
                            ' throw. A zero or negative result also makes the Interval setter
                            ' throw.
                            DataTimer.Interval = CInt(Time * 1000 * 60 * 60)
                        End If
                        ' Summary rows from any earlier run are removed before the new timer
                        ' begins.
                        SummaryStepData.Clear()
                        ' DataRow must hold more than two characters for the timer to start;
                        ' otherwise the user is told logging was aborted. A Nothing DataRow throws
                        ' instead, and the Catch shows it.
                        If DataRow.Length > 2 Then
                            DataTimer.Enabled = True
                        Else
                            MessageBox.Show("Data Loading Error, Data Logging Aborted!")
                        End If
                    End If

                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Data Loading Error, Data Logging Aborted! " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the alarm window that matches this control's Name. ControlMain1 through ControlMain50
    ''' map to IAlarm1_1 through IAlarm1_50, and each is retitled "Alarm n" before Show; for
    ''' example, ControlMain7 shows IAlarm1_7 as "Alarm 7". Any other name matches no Case, so
    ''' nothing opens.
    ''' </summary>
    Private Sub Alarms14MenuItem1_Click(sender As Object, e As EventArgs)
        Select Case MyBase.Name
            Case "ControlMain1" : IAlarm1_1.Text = "Alarm 1" : IAlarm1_1.Show()

            Case "ControlMain2" : IAlarm1_2.Text = "Alarm 2" : IAlarm1_2.Show()

            Case "ControlMain3" : IAlarm1_3.Text = "Alarm 3" : IAlarm1_3.Show()

            Case "ControlMain4" : IAlarm1_4.Text = "Alarm 4" : IAlarm1_4.Show()

            Case "ControlMain5" : IAlarm1_5.Text = "Alarm 5" : IAlarm1_5.Show()

            Case "ControlMain6" : IAlarm1_6.Text = "Alarm 6" : IAlarm1_6.Show()

            Case "ControlMain7" : IAlarm1_7.Text = "Alarm 7" : IAlarm1_7.Show()

            Case "ControlMain8" : IAlarm1_8.Text = "Alarm 8" : IAlarm1_8.Show()

            Case "ControlMain9" : IAlarm1_9.Text = "Alarm 9" : IAlarm1_9.Show()

            Case "ControlMain10" : IAlarm1_10.Text = "Alarm 10" : IAlarm1_10.Show()

            Case "ControlMain11" : IAlarm1_11.Text = "Alarm 11" : IAlarm1_11.Show()

            Case "ControlMain12" : IAlarm1_12.Text = "Alarm 12" : IAlarm1_12.Show()

            Case "ControlMain13" : IAlarm1_13.Text = "Alarm 13" : IAlarm1_13.Show()

            Case "ControlMain14" : IAlarm1_14.Text = "Alarm 14" : IAlarm1_14.Show()

            Case "ControlMain15" : IAlarm1_15.Text = "Alarm 15" : IAlarm1_15.Show()

            Case "ControlMain16" : IAlarm1_16.Text = "Alarm 16" : IAlarm1_16.Show()

            Case "ControlMain17" : IAlarm1_17.Text = "Alarm 17" : IAlarm1_17.Show()

            Case "ControlMain18" : IAlarm1_18.Text = "Alarm 18" : IAlarm1_18.Show()

            Case "ControlMain19" : IAlarm1_19.Text = "Alarm 19" : IAlarm1_19.Show()

            Case "ControlMain20" : IAlarm1_20.Text = "Alarm 20" : IAlarm1_20.Show()

            Case "ControlMain21" : IAlarm1_21.Text = "Alarm 21" : IAlarm1_21.Show()

            Case "ControlMain22" : IAlarm1_22.Text = "Alarm 22" : IAlarm1_22.Show()

            Case "ControlMain23" : IAlarm1_23.Text = "Alarm 23" : IAlarm1_23.Show()

            Case "ControlMain24" : IAlarm1_24.Text = "Alarm 24" : IAlarm1_24.Show()

            Case "ControlMain25" : IAlarm1_25.Text = "Alarm 25" : IAlarm1_25.Show()

            Case "ControlMain26" : IAlarm1_26.Text = "Alarm 26" : IAlarm1_26.Show()

            Case "ControlMain27" : IAlarm1_27.Text = "Alarm 27" : IAlarm1_27.Show()

            Case "ControlMain28" : IAlarm1_28.Text = "Alarm 28" : IAlarm1_28.Show()

            Case "ControlMain29" : IAlarm1_29.Text = "Alarm 29" : IAlarm1_29.Show()

            Case "ControlMain30" : IAlarm1_30.Text = "Alarm 30" : IAlarm1_30.Show()

            Case "ControlMain31" : IAlarm1_31.Text = "Alarm 31" : IAlarm1_31.Show()

            Case "ControlMain32" : IAlarm1_32.Text = "Alarm 32" : IAlarm1_32.Show()

            Case "ControlMain33" : IAlarm1_33.Text = "Alarm 33" : IAlarm1_33.Show()

            Case "ControlMain34" : IAlarm1_34.Text = "Alarm 34" : IAlarm1_34.Show()

            Case "ControlMain35" : IAlarm1_35.Text = "Alarm 35" : IAlarm1_35.Show()

            Case "ControlMain36" : IAlarm1_36.Text = "Alarm 36" : IAlarm1_36.Show()

            Case "ControlMain37" : IAlarm1_37.Text = "Alarm 37" : IAlarm1_37.Show()

            Case "ControlMain38" : IAlarm1_38.Text = "Alarm 38" : IAlarm1_38.Show()

            Case "ControlMain39" : IAlarm1_39.Text = "Alarm 39" : IAlarm1_39.Show()

            Case "ControlMain40" : IAlarm1_40.Text = "Alarm 40" : IAlarm1_40.Show()

            Case "ControlMain41" : IAlarm1_41.Text = "Alarm 41" : IAlarm1_41.Show()

            Case "ControlMain42" : IAlarm1_42.Text = "Alarm 42" : IAlarm1_42.Show()

            Case "ControlMain43" : IAlarm1_43.Text = "Alarm 43" : IAlarm1_43.Show()

            Case "ControlMain44" : IAlarm1_44.Text = "Alarm 44" : IAlarm1_44.Show()

            Case "ControlMain45" : IAlarm1_45.Text = "Alarm 45" : IAlarm1_45.Show()

            Case "ControlMain46" : IAlarm1_46.Text = "Alarm 46" : IAlarm1_46.Show()

            Case "ControlMain47" : IAlarm1_47.Text = "Alarm 47" : IAlarm1_47.Show()

            Case "ControlMain48" : IAlarm1_48.Text = "Alarm 48" : IAlarm1_48.Show()

            Case "ControlMain49" : IAlarm1_49.Text = "Alarm 49" : IAlarm1_49.Show()

            Case "ControlMain50" : IAlarm1_50.Text = "Alarm 50" : IAlarm1_50.Show()

        End Select
    End Sub

End Class
