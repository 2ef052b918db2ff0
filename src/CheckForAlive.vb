Imports Microsoft.VisualBasic.Logging
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports MQTTnet
Imports MQTTnet.Internal

Imports System.IO.Ports
Imports System.Net.Mail
Imports System
Imports System.Runtime
Imports System.Threading
Imports System.Net.WebRequestMethods
Imports Profile
Imports AxMBAXPLib 'AxInterop.MBAXPLib.dll
Imports System.Data
Imports Microsoft.VisualBasic.ApplicationServices

''' <summary>
''' Broadcasts a discovery message on the local subnet, collects replies until a receive times out,
''' and re-enables off-line tabs whose titles contain a reply's text.
''' </summary>
Public Class CheckForAlive
    'Checks the com for which ever device is there.
    Public Shared Sub F4Ts(ByVal ScanAddress As String)

        'Set up socket for Broadcasting
        Dim udpClient As UdpClient = Nothing
        Try
            ' An empty address returns before any socket is opened.
            If ScanAddress = "" Then
                Exit Sub
            End If

            ' This value is in milliseconds and applies to each Receive call, not to the whole
            ' scan.
            Dim Timeout = 500


            Dim OctetArray() As String = ScanAddress.Split(".")
            ' The same local port is bound for sending and receiving. If that port is already in
            ' use, the constructor throws into the outer Catch.
            udpClient = New UdpClient(44819)

            Dim groupEP As New IPEndPoint(IPAddress.Parse(OctetArray(0) & "." & OctetArray(1) & "." & OctetArray(2) & ".255"), 44819)

            'Tell socket it will be broadcast
            udpClient.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.Broadcast, 1)
            udpClient.Client.EnableBroadcast = True

            'Set timeout to timeout var
            udpClient.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReceiveTimeout, Timeout)

            'Send the discovery message
            Dim send_buffer As [Byte]() = System.Text.Encoding.ASCII.GetBytes("Watlow")
            udpClient.Send(send_buffer, send_buffer.Length, groupEP)
            Dim RemoteIpEndPoint As New IPEndPoint(IPAddress.Any, 44819)

            ' Row 0 holds each reply's text and row 1 holds the sender's address, one column per
            ' reply, in arrival order.
            Dim tempbuffer(1, 50) As String
            Dim receive_byte_array() As Byte
            Dim recvString = ""
            Dim IpCount = 0
            Dim replyIndex = 0
            ' At most 50 replies are read. A timeout ends the loop normally. Any other socket
            ' error shows a message and ends the loop.
            For replyIndex = 0 To 49
                Try

                    receive_byte_array = udpClient.Receive(RemoteIpEndPoint)
                    recvString = System.Text.Encoding.ASCII.GetString(receive_byte_array)
                    tempbuffer(IpCount, replyIndex) = recvString
                    IpCount = IpCount + 1
                    tempbuffer(IpCount, replyIndex) = RemoteIpEndPoint.Address.ToString
                    ' IpCount is reset so the next reply's text lands in row 0 again.
                    IpCount = 0

                Catch err2 As Sockets.SocketException
                    If err2.SocketErrorCode = SocketError.TimedOut Then

                        Exit For
                    Else
                        System.Windows.Forms.MessageBox.Show("There was a problem polling the WELVIMEX network: " & err2.Message)
                        Exit For
                    End If
                End Try
            Next
            IpCount = 0
            replyIndex = 0
            udpClient.Close()
            udpClient.Dispose()

            replyIndex = 0
            For replyIndex = 0 To 49
                ' Replies fill the slots in order, so the first empty text marks the end of the
                ' results.
                If tempbuffer(0, replyIndex) = "" Then
                    Exit For
                End If
                ' Replies whose text equals the discovery message itself are ignored.
                If tempbuffer(0, replyIndex) <> "Watlow" Then
                    Dim TabCounter As Integer
                    ' Tab 0 is skipped. A tab matches only when its title contains both the reply
                    ' text and "Off-Line".
                    For IpCount = 1 To MainStartup.MainTab.TabPages.Count - 1
                        If MainStartup.MainTab.TabPages(IpCount).Text.Contains(tempbuffer(0, replyIndex)) And MainStartup.MainTab.TabPages(IpCount).Text.Contains("Off-Line") Then
                            ' Saves the current selection, enables the tab and sets
                            ' AutoDetectFlag. It then selects tab 0 before clicking RefreshBtn, so
                            ' the refresh runs with tab 0 active, and afterwards restores the
                            ' user's tab.
                            TabCounter = MainStartup.MainTab.SelectedIndex
                            MainStartup.MainTab.TabPages(IpCount).Enabled = True
                            MainStartup.AutoDetectFlag = True
                            MainStartup.MainTab.SelectedIndex = 0
                            MainStartup.RefreshBtn.PerformClick()
                            MainStartup.MainTab.SelectedIndex = TabCounter
                        End If
                    Next
                End If
            Next


        Catch ex As Exception
            ' Any other failure, including a bad address or a failed bind, shows the full
            ' exception text.
            MessageBox.Show(ex.ToString())
        Finally
            If udpClient IsNot Nothing Then
                udpClient.Close()
            End If
        End Try
    End Sub

End Class
