Imports System
Imports System.Threading
Imports System.Threading.Tasks
Imports System.Buffers.Text
Imports System.Net.Http.Headers
Imports Nancy.Hosting.Self
Imports System.Threading.Thread
Imports MQTTnet
Imports MQTTnet.Client
Imports MQTTnet.Client.Options
Imports MQTTnet.Formatter
Imports MQTTnet.Server
Imports System.Runtime.CompilerServices
Imports System.Linq.Expressions

Partial Public Class MainStartup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The timer is switched off before any work so that a slow awaited TCP poll cannot overlap the
    ''' next tick. The Finally block switches it back on whatever happens.
    ''' </summary>
    Private Async Sub ProgramTimer_Tick(sender As Object, e As EventArgs) Handles ProgramTimer.Tick
        Me.ProgramTimer.Enabled = False

        Try
            ' Time1 counts ticks. The demo ends only on the tick where it equals
            ' GlobalVariables.Timeout exactly, and only when CodeTable is empty or its decrypted
            ' first-row, second-column value is not the string "True".
            Time1 += 1
            If (Time1 = GlobalVariables.Timeout) AndAlso (CodeTable.Rows.Count = 0 OrElse Not String.Equals(User.Decrypt(CodeTable.Rows(0).Item(1)), "True")) Then
                ' Communications are stopped before the modal message, so nothing keeps running
                ' while the box waits for the user.
                KillComs.Now()
                MsgBox("Your Demo Session has Ended, to avoid 60 minute closure please purchase a licence copy", vbSystemModal)
                Application.Exit()
                End
            End If


            ' AutoLogoutTime advances only while a user is shown as logged in, and is reset here
            ' when logout fires. For example, with Menus.AutoLogoutTime at 5, the count reaches 6
            ' on the sixth tick, which exceeds the limit and logs the user out.
            If Menus.AutoLogoutCkBx = True Then
                If Not UserLoginLbl.Text = "Current User: None" Then
                    AutoLogoutTime += 1
                    If AutoLogoutTime > Menus.AutoLogoutTime Then
                        AutoLogoutTime = 0
                        Call Logout()
                    End If
                End If
            End If

            ' An empty LockedOutUser means no lockout is active. Otherwise CurrentLockTime drops
            ' by one each tick, and on reaching zero the lockout and the failed-attempt count are
            ' both cleared.
            If Not LockedOutUser = "" Then
                CurrentLockTime -= 1
                If CurrentLockTime = 0 Then
                    LockedOutUser = ""
                    LoginFailedAttempts = 0
                End If
            End If

            ' Controllers are polled only when saved addresses exist. Cancellation and every other
            ' exception are swallowed, so a failed poll never stops the timer from being
            ' re-enabled.
            If SavedIPs IsNot Nothing AndAlso SavedIPs.Count > 0 Then
                Await CheckforTCP.F4TsAsync(SavedIPs, CancellationToken.None)
            End If

        Catch ex As OperationCanceledException
        Catch ex As Exception
        Finally
            ProgramTimer.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' The client ID is "PV" plus a random number from 10000 to 99999. The same value is stored in
    ''' ClientID1 after connecting.
    ''' </summary>
    Public Async Sub mqtt_start()
        Try
            Dim rng As New Random
            Dim num1 As Integer = rng.Next(10000, 100000)
            ' Wait blocks until Connect finishes. Connect takes the server and credentials from
            ' Menus rather than from the Server, User and Password arguments passed here.
            Call Connect("PV" & num1.ToString(), Menus.RemoteServer, Menus.ServerUN, Menus.ServerPW).Wait()
            ClientID1 = "PV" & num1.ToString()


            Dim txtmsg As String = ""
            Dim ttopic As String = ""
            ' If the connection failed, nothing is published or subscribed, and the publish timer
            ' and server flag are not set here.
            If mqClient.IsConnected Then
                For n1 = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Rows(n1).Cells("NetworkAddress").Value.ToString().Contains("Off Line") Then
                        Continue For
                    End If
                    txtmsg = CStr(DataGridView1.Rows(n1).Cells("WelvimexName").Value)
                    ' Topic numbers start at one by grid row, so row 0 publishes to WELVIMEX/C1/NM. The
                    ' name is retained so clients subscribing later still receive it.
                    ttopic = "WELVIMEX/C" & CStr(n1 + 1) & "/NM"

                    Dim message As MqttApplicationMessage = New MqttApplicationMessageBuilder().WithTopic(ttopic).WithPayload(txtmsg).WithAtLeastOnceQoS().WithRetainFlag().Build()
                    Await mqClient.PublishAsync(message)
                Next


                Dim i As Integer

                ' SavedValues starts as a copy of GetSavedValues and gains one row per grid row.
                ' Every cell, including the copied ones, is then overwritten with a single space.
                SavedValues = GetSavedValues.Copy

                For i = 0 To DataGridView1.Rows.Count - 1
                    SavedValues.Rows.Add(" ")
                Next


                For i = 0 To SavedValues.Rows.Count - 1
                    For j = 0 To SavedValues.Columns.Count - 1
                        SavedValues.Rows(i)(j) = " "
                    Next
                Next

                ' Publishing and the server flag are switched on only after SavedValues has been
                ' prepared.
                PublishTimer.Enabled = True
                ServerEnableFlag = True


                ' Tab index is used as the grid row index for every tab except the last, so the
                ' grid needs at least that many rows. Offline rows are skipped, and each remaining
                ' controller gets ten command subscriptions, each awaited in turn.
                For n1 = 0 To MainTab.TabPages.Count - 2
                    If DataGridView1.Rows(n1).Cells("NetworkAddress").Value.ToString().Contains("Off Line") Then
                        Continue For
                    End If
                    Subscribe("WELVIMEX/C" & (n1 + 1).ToString() & "/Res").Wait()
                    Subscribe("WELVIMEX/C" & (n1 + 1).ToString() & "/Start").Wait()
                    Subscribe("WELVIMEX/C" & (n1 + 1).ToString() & "/Stop").Wait()
                    Subscribe("WELVIMEX/C" & (n1 + 1).ToString() & "/Pause").Wait()
                    Subscribe("WELVIMEX/C" & (n1 + 1).ToString() & "/Resume").Wait()
                    Subscribe("WELVIMEX/C" & (n1 + 1).ToString() & "/PAct").Wait()
                    Subscribe("WELVIMEX/C" & (n1 + 1).ToString() & "/CMode1").Wait()
                    Subscribe("WELVIMEX/C" & (n1 + 1).ToString() & "/CMode2").Wait()
                    Subscribe("WELVIMEX/C" & (n1 + 1).ToString() & "/CMode3").Wait()
                    Subscribe("WELVIMEX/C" & (n1 + 1).ToString() & "/CMode4").Wait()
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End Try

    End Sub

    ''' <summary>
    ''' Performs the same publish and subscribe steps as mqtt_start on a client that must already be
    ''' connected. It does not connect, rebuild SavedValues or enable the publish timer.
    ''' </summary>
    Public Async Sub mqtt_autostart()
        Try
            Dim txtmsg As String = ""
            Dim ttopic As String = ""
            If mqClient.IsConnected Then
                For n1 = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Rows(n1).Cells("NetworkAddress").Value.ToString().Contains("Off Line") Then
                        Continue For
                    End If
                    txtmsg = CStr(DataGridView1.Rows(n1).Cells("WelvimexName").Value)
                    ttopic = "WELVIMEX/C" & CStr(n1 + 1) & "/NM"

                    Dim message As MqttApplicationMessage = New MqttApplicationMessageBuilder().WithTopic(ttopic).WithPayload(txtmsg).WithAtLeastOnceQoS().WithRetainFlag().Build()
                    Await mqClient.PublishAsync(message)
                Next
                For n1 = 0 To MainTab.TabPages.Count - 2
                    If DataGridView1.Rows(n1).Cells("NetworkAddress").Value.ToString().Contains("Off Line") Then
                        Continue For
                    End If
                    Subscribe("WELVIMEX/C" & (n1 + 1).ToString() & "/Res").Wait()
                    Subscribe("WELVIMEX/C" & (n1 + 1).ToString() & "/Start").Wait()
                    Subscribe("WELVIMEX/C" & (n1 + 1).ToString() & "/Stop").Wait()
                    Subscribe("WELVIMEX/C" & (n1 + 1).ToString() & "/Pause").Wait()
                    Subscribe("WELVIMEX/C" & (n1 + 1).ToString() & "/Resume").Wait()
                    Subscribe("WELVIMEX/C" & (n1 + 1).ToString() & "/PAct").Wait()
                    Subscribe("WELVIMEX/C" & (n1 + 1).ToString() & "/CMode1").Wait()
                    Subscribe("WELVIMEX/C" & (n1 + 1).ToString() & "/CMode2").Wait()
                    Subscribe("WELVIMEX/C" & (n1 + 1).ToString() & "/CMode3").Wait()
                    Subscribe("WELVIMEX/C" & (n1 + 1).ToString() & "/CMode4").Wait()
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End Try
    End Sub
    ''' <summary>
    ''' Each call creates a new client, replacing the previous one in mqClient. The received,
    ''' disconnected and connected handlers are attached before connecting.
    ''' </summary>
    Public Async Function Connect(Client As String, Server As String, User As String, Password As String) As Task
        If mqClient IsNot Nothing Then
            mqClient.ApplicationMessageReceivedHandler = Nothing
            mqClient.DisconnectedHandler = Nothing
            mqClient.ConnectedHandler = Nothing
            mqClient.Dispose()
        End If
        mqClient = mqFactory.CreateMqttClient()
        mqClient.UseApplicationMessageReceivedHandler(AddressOf MessageRecieved)
        mqClient.UseDisconnectedHandler(AddressOf ConnectionClosed)
        mqClient.UseConnectedHandler(AddressOf ConnectionOpened)


        ' With a clean session the broker keeps no earlier subscriptions, so the topics must be
        ' subscribed again after every connect.
        Dim options As IMqttClientOptions = New MqttClientOptionsBuilder().WithTcpServer(Menus.RemoteServer, Menus.ServerPort).WithClientId(Client).WithCredentials(Menus.ServerUN, Menus.ServerPW).WithCleanSession(True).Build()

        Try
            Await mqClient.ConnectAsync(options).ConfigureAwait(False)
        Catch ex As Exception
            ' Connection errors are swallowed, and a message appears only when ReconnectTimer
            ' equals 1. Callers therefore learn of a failure through mqClient.IsConnected.
            If ReconnectTimer = 1 Then
                MessageBox.Show(ex.Message & " Please make sure the MQTT Server is running and or the correct MQTT Server Username, Password, and IP Address are used!")
            End If
        End Try

    End Function

    ''' <summary>
    ''' Sends one non-retained message at least once. When the client is not connected, the message
    ''' is silently dropped.
    ''' </summary>
    Public Async Function Publish(Topic As String, Payload As String) As Task

        Dim message As MqttApplicationMessage = New MqttApplicationMessageBuilder().WithTopic(Topic).WithPayload(Payload).WithAtLeastOnceQoS().Build()

        If mqClient.IsConnected Then
            Await mqClient.PublishAsync(message)
        End If
    End Function

End Class
