Imports System.Net
Imports System.Net.Sockets

Public Class D4TScanIP

    ''' <summary>
    ''' Sends one UDP probe to the /24 broadcast address of ScanAddress and collects replies until
    ''' 500 ms pass without one. Each new responder is then listed in IPAddressLstBx as "address
    ''' name", and the label whose text matches ScanAddress turns green.
    ''' </summary>
    Public Shared Sub Adresses(ByVal ScanAddress As String)
        Dim bytes As [Byte]()
        Dim UdpClientobj As UdpClient = Nothing
        Try
            Dim receiveTimeoutMs As Integer = 500
            Dim stringArray As String()
            stringArray = ScanAddress.Split(New Char() {"."c})
            ' Binds local port 44819, the same port the probe targets. If another socket already
            ' holds that port, the constructor throws and the outer handler reports it.
            UdpClientobj = New UdpClient(44819)

            Dim sendIP As String = stringArray(0) + "." + stringArray(1) + "." + stringArray(2) + ".255"
            Dim sendEndpoint As IPEndPoint = New IPEndPoint(IPAddress.Parse(sendIP), 44819)

            UdpClientobj.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.Broadcast, 1)
            UdpClientobj.Client.EnableBroadcast = True
            ' Each Receive waits at most 500 ms, and that timeout is what normally ends the
            ' collection loop.
            UdpClientobj.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReceiveTimeout, receiveTimeoutMs)

            Dim sendbuf As [Byte]() = System.Text.Encoding.ASCII.GetBytes("Watlow")

            UdpClientobj.Send(sendbuf, sendbuf.Length, sendEndpoint)
            Dim data As String = ""
            Dim RemoteIpEndPoint As IPEndPoint = New IPEndPoint(IPAddress.Any, 44819)
            Dim GetIPArray(1, 50) As String
            Dim row As Integer = 0
            Dim entry As Integer
            ' At most 50 replies are kept, in columns 0 to 49 of the 2 x 51 array.
            For entry = 0 To 49
                Try

                    bytes = UdpClientobj.Receive(RemoteIpEndPoint)
                    data = System.Text.Encoding.ASCII.GetString(bytes)
                    'row 0 holds the name the device sent, row 1 its address
                    GetIPArray(row, entry) = data
                    row = row + 1
                    GetIPArray(row, entry) = RemoteIpEndPoint.Address.ToString()
                    row = 0

                Catch excep As SocketException
                    If excep.SocketErrorCode = SocketError.TimedOut Then
                        Exit For
                    Else
                        ' Any other socket error stops the scan timer, shows a message and ends
                        ' the loop.
                        D4TSetup.D4TScanTimer.Enabled = False
                        MessageBox.Show("There was a problem polling the WELVIMEX network: " & excep.Message)
                        Exit For
                    End If
                End Try
            Next
            row = 0
            entry = 0
            For entry = 0 To 49
                ' Unfilled columns are Nothing, which VB treats as equal to "", so the first gap
                ' ends the listing.
                If GetIPArray(0, entry) = "" Then Exit For

                D4TSetup.IPAddressLstBx.Visible = True
                ' A reply whose text equals the probe is not listed; this covers the socket
                ' receiving its own broadcast on the shared port.
                If GetIPArray(0, entry) <> "Watlow" Then
                    Dim strcombine As String = GetIPArray(1, entry) + " " + GetIPArray(0, entry)
                    Dim alreadyListed As Boolean
                    alreadyListed = False
                    Dim item As Integer = 0
                    ' Duplicates are found by comparing the whole "address name" text, so the same
                    ' address with a different name is listed again.
                    For item = 0 To D4TSetup.IPAddressLstBx.Items.Count - 1
                        If D4TSetup.IPAddressLstBx.Items(item).ToString() = strcombine Then
                            alreadyListed = True
                        End If


                    Next item
                    If alreadyListed = False Then
                        D4TSetup.IPAddressLstBx.Items.Add(GetIPArray(1, entry) + " " + GetIPArray(0, entry))
                        D4TSetup.IPfoundFlag = True

                        D4TSetup.ScanLbl1.Visible = True
                        D4TSetup.ScanLbl1.Text = "WELVIMEX's Discovered On Network" + vbCrLf + "Choose An WELVIMEX to Add:"
                        ' ScanAddress is compared with the text of six labels, and only an exact
                        ' match turns green. This happens only when this call added a new device
                        ' to the list.
                        Select Case ScanAddress
                            Case D4TSetup.IPLbl1.Text
                                D4TSetup.IPLbl1.ForeColor = Color.Green

                            Case D4TSetup.IPlbl2.Text
                                D4TSetup.IPlbl2.ForeColor = Color.Green

                            Case D4TSetup.IPLbl3.Text
                                D4TSetup.IPLbl3.ForeColor = Color.Green

                            Case D4TSetup.IPLbl4.Text
                                D4TSetup.IPLbl4.ForeColor = Color.Green

                            Case D4TSetup.IPLbl5.Text
                                D4TSetup.IPLbl5.ForeColor = Color.Green

                            Case D4TSetup.IPLbl6.Text
                                D4TSetup.IPLbl6.ForeColor = Color.Green

                        End Select

                    End If

                End If
            Next entry


            UdpClientobj.Close()
        Catch ex As Exception

            MessageBox.Show(ex.ToString())
        Finally
            If UdpClientobj IsNot Nothing Then UdpClientobj.Close()
        End Try

    End Sub

End Class
