Option Strict Off
Imports AxMBAXPLib
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Utility.SqlData
Imports Nancy.Responses
Imports System.Math

Partial Public Class DataLogSetup
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Unchecking also unchecks PowerOnChkBx, whose handler then logs its own Disabled entry. This
    ''' keeps the rule that power-on logging needs profile-start logging.
    ''' </summary>
    Private Sub DataLogProfCkBx_CheckedChanged(sender As Object, e As EventArgs) Handles DataLogProfCkBx.CheckedChanged
        If DataLogProfCkBx.Checked = True Then
            ReturnBtn.Text = "Start Data Logging at Profile Start and Exit"
            AddAudit.Controller(ControlMain, "", "", "Data Logging at Profile Start Enabled", SetupInfoTemp, DataLogSettingsTemp)
        End If
        If DataLogProfCkBx.Checked = False Then
            ReturnBtn.Text = "Exit"
            AddAudit.Controller(ControlMain, "", "", "Data Logging at Profile Start Disabled", SetupInfoTemp, DataLogSettingsTemp)
            PowerOnChkBx.Checked = False

        End If

    End Sub
    Private Sub FTPChkBx_CheckedChanged(sender As Object, e As EventArgs) Handles FTPChkBx.CheckedChanged

        ' A check made while IsLoaded is False opens no login window.
        If IsLoaded = True Then
            If FTPChkBx.Checked = True Then
                ' The login window takes this form's caption.
                FTPLogin.Text = Text
                FTPLogin.Show()
            End If
        End If
    End Sub
    Private Sub UserValueTxBx_TextChanged(sender As Object, e As EventArgs)
        Dim textT As String
        ' The caption goes into a temporary for SelectForm.Used, and whatever comes back becomes
        ' the form's caption again.
        textT = Text
        SelectForm.Used(textT, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, Me, Limit1, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Text = textT

        With DataLogSettingsTemp
            Dim l As Date = Date.Now.ToString(.DateFormat)
        End With
        ' The name is the GetDate result, two underscores, the user value and ".csv".
        DateLbl.Text = GetDate.Values(DataLogSettingsTemp, ControlMain, SetupInfoTemp) & "_" & "_" & UserValueTxBx.Text & ".csv"

    End Sub
    Private Sub FileLocationBtn_Click(sender As Object, e As EventArgs) Handles FileLocationBtn.Click
        Dim textT As String
        textT = Text
        SelectForm.Used(textT, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, Me, Limit1, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Text = textT
        Dim FolderPath As String = DataLogSettingsTemp.DataFileFolderPath


        ' If the dialog is cancelled, neither the label nor DataFileFolderPath changes.
        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            FolderPath = FolderBrowserDialog1.SelectedPath


            DataLogPathLbl.Text = FolderPath
            DataLogSettingsTemp.DataFileFolderPath = FolderPath
        End If
    End Sub
    ''' <summary>
    ''' Checking this box clears the user value and sets ControlMain.UserValueFlag to False.
    ''' Unchecking it sets the flag to True. Unchecking UserValueChkbx here runs that box's handler,
    ''' which removes the value from DateLbl.
    ''' </summary>
    Private Sub PromptUserCkBx_CheckedChanged(sender As Object, e As EventArgs)
        If PromptUserCkBx.Checked = True Then
            UserValueChkbx.Checked = False
            UserValueTxBx.Text = ""
            ControlMain.UserValueFlag = False
        Else
            ControlMain.UserValueFlag = True

        End If
    End Sub
    ''' <summary>
    ''' Other code can read the public EncrptEnable field without going through DataLogSettingsTemp.
    ''' </summary>
    Private Sub EncryptCkBx_CheckedChanged(sender As Object, e As EventArgs) Handles EncryptCkBx.CheckedChanged
        If EncryptCkBx.Checked = True Then
            DataLogSettingsTemp.EncryptCkBx = True
            EncrptEnable = True
        Else
            DataLogSettingsTemp.EncryptCkBx = False
            EncrptEnable = False

        End If
    End Sub


    Private Sub DataIntervalBtn_Click_1(sender As Object, e As EventArgs) Handles DataIntervalBtn.Click
        Dim TextT As String

        TextT = Text
        SelectForm.Used(TextT, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, Me, Limit1, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Text = TextT
        Try

            Dim TempText As String

            ' The old label text is kept so the audit entry can record the before and after
            ' values.
            TempText = LogIntervalValue.Text
            ' The display is cleared before the dialog opens, so an empty result means nothing was
            ' entered and nothing changes.
            Keyboard1.Display1.Text = ""
            Keyboard1.ShowDialog()
            If Keyboard1.Display1.Text <> "" Then
                If UnitsCmboBx.Text = "Sec" Then

                    ' Only seconds have a lower bound. For example, "10" gives 10 > 4 and an
                    ' interval of 10 * 1000 = 10000 ms, while "3" only shows a message and leaves
                    ' the timer unchanged.
                    If (Convert.ToInt16(Keyboard1.Display1.Text) > 4) Then
                        LogIntervalValue.Text = Keyboard1.Display1.Text
                        ControlMain.DataTimer.Interval = CLng(CDbl(Keyboard1.Display1.Text) * 1000)
                    Else
                        MsgBox("Enter a value greater than 4 seconds")
                    End If
                ElseIf UnitsCmboBx.Text = "Min" Then
                    ' For example, "2" minutes becomes 2 * 1000 * 60 = 120000 ms.
                    ControlMain.DataTimer.Interval = CLng(CDbl(Keyboard1.Display1.Text) * 1000 * 60)
                    LogIntervalValue.Text = Keyboard1.Display1.Text
                Else
                    ' Any unit other than Sec or Min is treated as hours, so "1" becomes 1 * 1000
                    ' * 60 * 60 = 3600000 ms.
                    ControlMain.DataTimer.Interval = CLng(CDbl(Keyboard1.Display1.Text) * 1000 * 60 * 60)
                    LogIntervalValue.Text = Keyboard1.Display1.Text
                End If
                Dim Interval As Single = Convert.ToSingle(Convert.ToDecimal(LogIntervalValue.Text))
                ' The space in the format is a literal, so an interval of 10 is shown as " 10.0".
                LogIntervalValue.Text = String.Format("{0: 0.0}", Interval)
                AddAudit.Controller(ControlMain, TempText, LogIntervalValue.Text, "Changed Data Log Interval ", SetupInfoTemp, DataLogSettingsTemp)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub
    Private Sub PowerOnChkBx_CheckedChanged(sender As Object, e As EventArgs) Handles PowerOnChkBx.CheckedChanged
        If PowerOnChkBx.Checked = True Then
            AddAudit.Controller(ControlMain, "", "", "Data Logging on Power On Enabled", SetupInfoTemp, DataLogSettingsTemp)
            ' Enabling power-on logging forces profile-start logging on as well. If that box was
            ' unchecked, its handler adds its own audit entry and changes the return button text.
            DataLogProfCkBx.Checked = True
        Else
            AddAudit.Controller(ControlMain, "", "", "Data Logging on Power On Disabled", SetupInfoTemp, DataLogSettingsTemp)

        End If

    End Sub

    ''' <summary>
    ''' This handler sets the backup folder, not the data folder. The starting path is replaced when
    ''' the dialog returns OK, and on cancel nothing changes.
    ''' </summary>
    Private Sub chgfilelocationbtn_Click(sender As Object, e As EventArgs) Handles chgfilelocationbtn.Click
        Dim textT As String
        textT = Text
        SelectForm.Used(textT, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, Me, Limit1, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Text = textT
        Dim FolderPath As String = DataLogSettingsTemp.DataFileFolderPath


        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            FolderPath = FolderBrowserDialog1.SelectedPath
            BackupFileLbl.Text = FolderPath
            DataLogSettingsTemp.BackUpFile = FolderPath
            ' ControlMain.BackupPath is set here as well, so the new path takes effect without
            ' rereading the settings.
            ControlMain.BackupPath = FolderPath

        End If

    End Sub

    Private Sub BackupCkBx_CheckedChanged(sender As Object, e As EventArgs) Handles BackupCkBx.CheckedChanged
        If BackupCkBx.Checked = True Then
            DataLogSettingsTemp.BackUpCkBx = True

        Else
            DataLogSettingsTemp.BackUpCkBx = False
            ' Unchecking puts "None" in ControlMain.BackupPath. Checking the box again does not
            ' restore a path; only the backup folder button sets one.
            ControlMain.BackupPath = "None"
        End If
    End Sub
    Private Sub PermissionCkBx_CheckedChanged(sender As Object, e As EventArgs) Handles PermissionCkBx.CheckedChanged
        If PermissionCkBx.Checked = True Then
            DataLogSettingsTemp.PermissionCkBx = True
        Else
            DataLogSettingsTemp.PermissionCkBx = False
        End If
    End Sub
    Private Sub UserValueChkbx_CheckedChanged_1(sender As Object, e As EventArgs) Handles UserValueChkbx.CheckedChanged
        ' The user value and the prompt option exclude each other, so checking this box clears the
        ' prompt.
        If UserValueChkbx.Checked = True Then
            PromptUserCkBx.Checked = False
        Else
            ' The old user value is removed from the preview name before the text box is cleared.
            Dim Suffix As String = UserValueTxBx.Text & ".csv"
            If UserValueTxBx.Text <> "" AndAlso DateLbl.Text.EndsWith(Suffix) Then
                DateLbl.Text = DateLbl.Text.Substring(0, DateLbl.Text.Length - Suffix.Length) & ".csv"
            End If

            UserValueTxBx.Text = ""
        End If
    End Sub
    Private Sub UserValueTxBx_TextChanged_1(sender As Object, e As EventArgs) Handles UserValueTxBx.TextChanged

        ' Assigning the cleaned text raises TextChanged again if anything changed. On the second
        ' pass the text is already clean, the assignment changes nothing, and the handler runs
        ' once more without raising another event.
        UserValueTxBx.Text = FileNameValidator.RemoveFileNameChars(UserValueTxBx.Text, "_")
        Dim TextT As String
        TextT = Text
        SelectForm.Used(TextT, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, Me, Limit1, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        Text = TextT

        With DataLogSettingsTemp
            Dim l As Date = Date.Now.ToString(.DateFormat)
        End With
        ' The preview file name is the GetDate result, one underscore, the cleaned user value and
        ' ".csv". For example, a user value of "Batch7" gives a name ending in "_Batch7.csv".
        DateLbl.Text = GetDate.Values(DataLogSettingsTemp, ControlMain, SetupInfoTemp) & "_" & UserValueTxBx.Text & ".csv"
    End Sub
End Class
