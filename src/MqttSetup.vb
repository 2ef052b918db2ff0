Imports MQTTnet
Imports System.Xml
Imports System.Environment
Imports System.IO
Imports MQTTnet.Client

''' <summary>
''' Dialog for the broker settings held on MainStartup.Menus: each field is copied into Menus when
''' it loses focus and again when ReturnBtn closes the form, while the connect and disconnect
''' buttons act directly on the shared MainStartup.mqClient.
''' </summary>
Public Class MqttSetup
    ''' <summary>
    ''' Settings file name, joined with the common application data folder when saving; declared
    ''' without a type, so it is an Object holding a string.
    ''' </summary>
    Dim Filename2 = "SettingsF4TM.XML"
    Dim fullPath As String = ""
    Dim folderPath As String = ""
    Dim ServerEnableFlag As Boolean = False
    Public rnd As New Random()
    ''' <summary>
    ''' Zero means no client ID number has been drawn yet in this dialog instance.
    ''' </summary>
    Public RandomNumber As Integer = 0
    ''' <summary>
    ''' Set after ReconnectAsync so the next connect reuses the current RandomNumber instead of
    ''' drawing a new ID; cleared after each Connect call.
    ''' </summary>
    Public SuccessConnect As Boolean = False

    Private Sub MqttSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ThemeManager.ApplyTheme(Me)
        ' Get the current OS version

        Dim osVersion As Version = Environment.OSVersion.Version

        ' Scale the form unless it runs on Windows 7 or the display scale flag is set
        If Not ((osVersion.Major = 6 And osVersion.Minor = 1) Or MainStartup.Menus.DisplayScale = True) Then
            FormScaler.ScaleForm(Me)
        End If
        ThemeManager.ApplyTheme(Me)
        If MainStartup.Menus.ServerPort = "" Then MainStartup.Menus.ServerPort = PortTxBx.Text

        ' Saved values are loaded only when a server address exists; with an empty RemoteServer
        ' the designer placeholder and defaults stay in the boxes.
        If MainStartup.Menus.RemoteServer <> "" Then
            ServerTxBx.Text = MainStartup.Menus.RemoteServer
            PortTxBx.Text = MainStartup.Menus.ServerPort
            PasswordTxBx.Text = MainStartup.Menus.ServerPW
            UserTxBx.Text = MainStartup.Menus.ServerUN
            EnableCkBx.Checked = MainStartup.Menus.ServerEnable
        End If
    End Sub

    ''' <summary>
    ''' Ensures the settings folder exists, copies every field into Menus, writes Menus as MenuMgr
    ''' to the XML file, and starts the MQTT client when auto-start is checked.
    ''' </summary>
    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        Try
            folderPath = Path.Combine(GetFolderPath(SpecialFolder.CommonApplicationData), "ProcessView\Settings")
            fullPath = Path.Combine(folderPath, Filename2)
            If Not Directory.Exists(folderPath) Then
                Directory.CreateDirectory(folderPath)
            End If

            MainStartup.Menus.RemoteServer = ServerTxBx.Text
            MainStartup.Menus.ServerPort = PortTxBx.Text
            MainStartup.Menus.ServerPW = PasswordTxBx.Text
            MainStartup.Menus.ServerUN = UserTxBx.Text
            MainStartup.Menus.ServerEnable = EnableCkBx.Checked
            ' ServerEnable is the persisted value written to the file, while ServerEnableFlag is
            ' the runtime flag checked just below.
            MainStartup.ServerEnableFlag = EnableCkBx.Checked

            ' SaveXML reports failure by returning False; an exception instead goes to the Catch.
            If Not File1.SaveXML(fullPath, MainStartup.Menus, GetType(MenuMgr)) Then
                MessageBox.Show("Error Saving XML File")
            End If

            If MainStartup.ServerEnableFlag Then
                MainStartup.mqtt_start()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' Outside the Try, so the dialog closes even when saving or starting the client fails.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Toggles password masking; a green button background marks the password as visible.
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

    ''' <summary>
    ''' The Validated handlers update Menus only in memory; nothing reaches the file until ReturnBtn
    ''' saves.
    ''' </summary>
    Private Sub UserTxBx_Validated(sender As Object, e As EventArgs) Handles UserTxBx.Validated
        MainStartup.Menus.ServerUN = UserTxBx.Text
    End Sub

    Private Sub PasswordTxBx_Validated(sender As Object, e As EventArgs) Handles PasswordTxBx.Validated
        MainStartup.Menus.ServerPW = PasswordTxBx.Text
    End Sub

    Private Sub ServerTxBx_Validated(sender As Object, e As EventArgs) Handles ServerTxBx.Validated
        MainStartup.Menus.RemoteServer = ServerTxBx.Text
    End Sub

    Private Sub PortTxBx_Validated(sender As Object, e As EventArgs) Handles PortTxBx.Validated
        MainStartup.Menus.ServerPort = PortTxBx.Text
    End Sub

    ''' <summary>
    ''' Disconnects only after a Yes answer while connected, then turns off auto-start, stops
    ''' PublishTimer and resets this form's labels and the main window's server indicators; No or
    ''' Cancel changes nothing.
    ''' </summary>
    Private Sub DisconnectBtn_Click(sender As Object, e As EventArgs) Handles DisconnectBtn.Click
        Try


            If MainStartup.mqClient.IsConnected = True Then
                Dim result = MessageBox.Show("The ProcessView Client is currently connected to the server, are you sure you want to disconnect?", "caption", MessageBoxButtons.YesNoCancel)
                If result = DialogResult.Yes Then
                    MainStartup.mqClient.DisconnectAsync().ConfigureAwait(False)
                    MessageBox.Show("ProcessView Client has been disconnected!")
                    ' Affects only the in-memory settings until the next save through ReturnBtn.
                    MainStartup.Menus.ServerEnable = False
                    MainStartup.ServerEnableFlag = False
                    ComLbl.Text = "ProcessView Client Off-Line"
                    ComLbl.ForeColor = Color.Black
                    MainStartup.ServerOnPxBx.Visible = False
                    MainStartup.ServerOffPxBx.Visible = True
                    ClientIDLbl.Text = "Client ID#:N/A"
                    ComStatusLbl.ForeColor = Color.Black
                    MainStartup.PublishTimer.Enabled = False
                    ActLbl.Text = "NA"
                End If
            Else
                MessageBox.Show("ProcessView Client is not connected to the Server!")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub EnableCkBx_CheckedChanged(sender As Object, e As EventArgs) Handles EnableCkBx.CheckedChanged

    End Sub

    ''' <summary>
    ''' Calls mqtt_start, then connects if not yet connected, using a client ID of "PV" plus a
    ''' number from 10000 to 99999; for example, 48213 gives "PV48213".
    ''' </summary>
    Private Async Sub TestBtn_Click(sender As Object, e As EventArgs) Handles TestBtn.Click

        Try


            MainStartup.mqtt_start()
            If MainStartup.mqClient IsNot Nothing Then

                If RandomNumber = 0 Then
                    RandomNumber = rnd.Next(10000, 100000)
                    MainStartup.ClientID1 = "PV" & RandomNumber.ToString
                Else
                    If Not MainStartup.mqClient.IsConnected Then

                        Await MainStartup.mqClient.ReconnectAsync()
                        SuccessConnect = True
                    End If
                End If
            End If
            If Not MainStartup.mqClient.IsConnected Then
                ' A fresh ID number is drawn unless SuccessConnect is set, in which case the
                ' current RandomNumber is reused.
                If Not SuccessConnect Then
                    RandomNumber = rnd.Next(10000, 100000)
                    MainStartup.ClientID1 = "PV" & RandomNumber.ToString
                End If
                ' Waits for Connect to finish so that IsConnected reflects its outcome on the next
                ' check.
                MainStartup.Connect("PV" & RandomNumber.ToString, ServerTxBx.Text, UserTxBx.Text, PasswordTxBx.Text).Wait()
                SuccessConnect = False
            End If
            If MainStartup.mqClient.IsConnected = True Then
                MainStartup.FirstTime = False
                MessageBox.Show("Client is connected to server!")

                MainStartup.ServerEnableFlag = True
                ' Tab 0 is skipped, and the first later tab whose text lacks "Off-Line" becomes
                ' ActiveControl1; if every tab is Off-Line, ActiveControl1 stays unchanged.
                For i = 1 To MainStartup.MainTab.TabCount - 1
                    Dim str = MainStartup.MainTab.TabPages(i).Text
                    If Not str.Contains("Off-Line") Then
                        MainStartup.ActiveControl1 = i
                        Exit For
                    End If
                Next
                MainStartup.ServerEnableFlag = True
            Else
                MessageBox.Show("ERROR: Client is not connected to server!")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
