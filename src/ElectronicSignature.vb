' Lets a user sign electronically by entering a user name, password and, when PINs are enabled, a
' PIN, plus a meaning and an accept or reject choice. SignBtn_Click checks the entry with CheckPW,
' which decrypts each stored user row and compares it. On a match it copies the signer's name, the
' meaning and the accept flag onto MainStartup and returns OK. Otherwise it returns Cancel and
' shows a message.
Imports AxMBAXPLib

Public Class ElectronicSignature
    Private ComPort As New AxMbaxp
    Private ControlMain As Main1
    Private SetupInfoTemp As SetupInfo
    Private SetupEdit As SetupEdit
    Private Control1 As Control1
    Private Alarm11 As Alarm1
    Private Alarm22 As Alarm2
    Private Limit As Limit
    Private SetupGraph As SetupGraph
    Private Tune As Tune
    Private DataLogSetup As DataLogSetup
    Private SoftAlarms As SoftAlarms
    Private ProfileEditor As ProfileEditor
    Private ViewData As ViewData
    Private F4SetupEdit As F4SetupEdit
    Private FileName As String = ""
    Private PMSetupEdit As PMSetupEdit
    Private DataLogSettingsTemp As DataLogSettings
    Private Variables As Variables
    Private PidSets As PidSets
    Private Tolerance As Tolerance
    Private Analog As Analog
    Private Database As Database
    Private ReportSettingsTemp As ReportMgr


    Private Sub ElectronicSignature_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ThemeManager.ApplyTheme(Me)
            Me.TopMost = True
            FormScaler.ScaleForm(Me)

            Dim WindowsName As String = Me.Text
            ' The form's fields are handed to SelectForm.Used together with the window title.
            SelectForm.Used(WindowsName, ControlMain, ComPort, SetupInfoTemp, Control1, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor,
            SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            ' The title is set from WindowsName after the call, so any value Used leaves in it
            ' becomes the caption.
            Me.Text = WindowsName

            ' The PIN entry is shown only when user PINs are enabled, matching the PIN check in
            ' CheckPW.
            If MainStartup.Menus.UserPINCkBx = False Then
                PINLbl.Visible = False
                PINTxBx.Visible = False
            End If
        Catch

        End Try
    End Sub

    Private Sub SignBtn_Click(sender As Object, e As EventArgs) Handles SignBtn.Click

        If CheckPW(PasswordTxBx.Text, UserNameTxBx.Text) = True Then
            My.Forms.MainStartup.UserSignature = UserNameTxBx.Text
            My.Forms.MainStartup.MeanofChange = MeaningTxBx.Text
            If AcceptRBtn.Checked = True Then
                My.Forms.MainStartup.AcceptReport = True
            Else
                My.Forms.MainStartup.AcceptReport = False
            End If

            ' The caller reads DialogResult to tell a completed signature (OK) from a failed or
            ' abandoned one.
            Me.DialogResult = DialogResult.OK
        Else
            Me.DialogResult = DialogResult.Cancel
            MessageBox.Show("Invalid Password or Username or PIN if enabled, please try correct and try again!")
        End If

        Me.Close()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Returns False for an empty user table or when no row matches. The name is matched against
    ''' UserNameTxBx.Text, and the Password argument is compared after decrypting each row.
    ''' </summary>
    Private Function CheckPW(Password As String, UserName As String) As Boolean
        CheckPW = False
        For Each Row As DataRow In My.Forms.MainStartup.UserTable.Rows

            If UserNameTxBx.Text = User.Decrypt(Row("UserName").ToString) Then
                If Password = User.Decrypt(Row("Password").ToString) Then
                    CheckPW = True
                    ' If PINs are enabled, a row whose name and password match but whose PIN
                    ' differs resets the result to False.
                    If MainStartup.Menus.UserPINCkBx = True Then
                        If PINTxBx.Text = User.Decrypt(Row("Pin").ToString) Then
                            CheckPW = True
                        Else
                            CheckPW = False
                        End If
                    End If

                    ' The loop stops at the first row whose name and password both match, so that
                    ' row alone decides the result, even if a later duplicate row would have
                    ' passed.
                    Exit For
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Each click toggles the password between masked and plain text. The button turns green while
    ''' the password is visible.
    ''' </summary>
    Private Sub ShowPWBtn_Click(sender As Object, e As EventArgs) Handles ShowPWBtn.Click
        If PasswordTxBx.UseSystemPasswordChar = True Then
            ShowPWBtn.BackColor = Color.Green

            PasswordTxBx.UseSystemPasswordChar = False

        Else
            PasswordTxBx.UseSystemPasswordChar = True
            ShowPWBtn.BackColor = Color.Transparent
        End If
    End Sub

    Private Sub CancelBtn_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        Me.Close()
        Me.Dispose()
    End Sub
End Class
