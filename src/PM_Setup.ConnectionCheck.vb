Imports System.Threading

Partial Public Class PM_Setup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes a dotted IP string and loads its four parts into the ActiveX control, opens an
    ''' Ethernet connection, reads one holding register and checks the reply. The result is shown
    ''' only through the form: the picture, the label, the tab selection and message boxes. Nothing
    ''' is returned.
    ''' </summary>
    Private Sub CheckWELVIMEXConnection(ComPort As AxMBAXPLib.AxMbaxp, IPAddress1 As String)
        Dim ComFlag As Boolean = False
        Dim IPArray() As String
        ' CType to Short throws if a part is not numeric, and the indexing throws if the string
        ' has fewer than four dot-separated parts. The text is not checked before either step.
        IPArray = IPAddress1.Split(".")
        ComPort.IPAddr1 = CType(IPArray(0), Short)
        ComPort.IPAddr2 = CType(IPArray(1), Short)
        ComPort.IPAddr3 = CType(IPArray(2), Short)
        ComPort.IPAddr4 = CType(IPArray(3), Short)

        ComPort.ConnectTimeout = 5000
        ComPort.Connection = 0 'Use ethernet so set this property to 0
        ComPort.LicenseKey("LICENSE-KEY-PLACEHOLDER")

        ' The register address is 1838 plus this offset. For example, with RuiCkBx checked and
        ' OffsetLstBx index 2, the read goes to 1838 + 17000 = 18838. Offset stays 0 when the box
        ' is unchecked, when index 0 is chosen or when nothing is selected (index -1).
        Dim Offset As Integer = 0
        If RuiCkBx.Checked = True Then
            Select Case OffsetLstBx.SelectedIndex
                Case 0
                    Offset = 0
                Case 1
                    Offset = 8500
                Case 2
                    Offset = 17000
            End Select
        Else
            Offset = 0
        End If

        ' IPArray(0) is a string, so VB converts it for the numeric compare. For any first part
        ' other than 0, an existing connection is closed first, so the OpenConnection below uses
        ' the octets just set.
        If IPArray(0) <> 0 Then
            ComPort.CloseConnection()
        End If
        If Not ComPort.IsConnected Then
            ComPort.OpenConnection()
        End If
        ' Only a connection that reports IsConnected after the open attempt goes on to the
        ' register read. Otherwise the else branch hides the success indicators.
        If ComPort.IsConnected Then
            ComFlag = True 'determines whether to write/Read or not
            ' Sets up a read of one register at 1838 + Offset. UpdateOnce(0) then starts it, and
            ' the reply is later taken from Register(0, 0).
            ComPort.ReadHoldingRegisters(0, 1, 1838 + Offset, 1, MainStartup.UpdateRate0)

            ComPort.UpdateOnce(0)
            Dim cnt As Integer = 0
            ' Busy-waits with no sleep while the read is pending, at most MainStartup.TimeoutCount
            ' passes. If the count reaches that limit, ComFlag is cleared and the reply is not
            ' examined.
            While ComPort.IsBusy(0) And cnt < MainStartup.TimeoutCount
                cnt += 1
                If (cnt = MainStartup.TimeoutCount) Then
                    ComFlag = False
                End If
            End While
            If ComFlag Then
                Dim PMResp As Integer = ComPort.Register(0, 0)
                'Error Handling for the Modbus Read--------------------------------
                If (ComPort.GetLastError <> 0) Then
                    Dim ErrorNum As Integer = ComPort.GetLastError()
                    MessageBox.Show("Read Timeout")
                    ComFlag = False
                End If
                'Update PM Connection status
                If ComFlag And cnt < 50000 And (PMResp = 30 Or PMResp = 15) Then
                    ThumbsUpPxBx.Visible = True
                    ConnectLbl.Visible = True
                    ConnectLbl.ForeColor = Color.Green
                    ConnectLbl.Font = New Font("Arial", 16, FontStyle.Bold)
                    ConnectLbl.Text = "PM" + vbNewLine + "Connected!"
                    IPLabel.Text = IPAddress1
                    ' The success path fills IPAddressLstBx, shows it and switches SetupTab to its
                    ' second page (index 1).
                    PopulateIPAddresses()
                    IPAddressLstBx.Visible = True
                    MessageBox.Show("PM or RUI Connection Sucessful!, you will know be taken to the Sensor Setup Screen." +
                                    "  Please make sure that all sensors being used in your application are enabled and are mapped to the appropriate sensor function")
                    SetupTab.SelectedIndex = 1
                    ComPort.IsConnected()
                    Return
                Else
                    ' On failure the thumbs-up picture and the connect label are hidden, so an
                    ' earlier success indication does not linger.
                    ComFlag = False
                    ThumbsUpPxBx.Visible = False
                    ConnectLbl.Visible = False
                    If PMResp = 37 Then
                        MessageBox.Show("PM discovered for this IP Address, please select a different IP Address for the PM Controller")
                    Else
                        MessageBox.Show("PM Connection Unsuccessful! Make sure your PC and the PM Controller are on the same Network" +
                                            " Subnet Address Please read the help file Section: Getting Started.")
                    End If
                End If
            End If
        Else
            ' Reached when the connection could not be opened, so no register read was attempted.
            ThumbsUpPxBx.Visible = False
            ConnectLbl.Visible = False
            MessageBox.Show("Connection Unsuccessful! Make sure your PC and the WELVIMEX are on the same Network" +
                            " Subnet Address Please read the help file Section: Getting Started")
        End If
    End Sub
    ''' <summary>
    ''' Returns True when the first three dot-separated parts of both strings match as text; the
    ''' fourth part is ignored. Two addresses that differ only in their last part count as equal. A
    ''' string with fewer than three parts makes the indexing throw.
    ''' </summary>
    Private Function IPEqual(IP1 As String, IP2 As String)
        Dim IPArray1() As Object
        Dim IPArray2() As Object
        Dim IPFlag As Boolean = False
        IPArray1 = IP1.Split(".")
        IPArray2 = IP2.Split(".")
        If IPArray1(0) = IPArray2(0) And IPArray1(1) = IPArray2(1) And IPArray1(2) = IPArray2(2) Then
            IPFlag = True
        End If
        Return IPFlag
    End Function
    ''' <summary>
    ''' Chooses the ComPort control for the next grid row, then asks for a Modbus network address
    ''' through the Keyboard1 dialog. The address is accepted only if it is in 1 to 247 and not
    ''' already used in DataGridView1.
    ''' </summary>
    Private Sub NetworkAddrBtn_Click(sender As Object, e As EventArgs) Handles NetworkAddrBtn.Click
        Dim RowNum As Short = CShort(MainStartup.DataGridView1.RowCount + 1)
        ' The control follows row count plus one. With 3 rows already in DataGridView1, AxMbaxp4
        ' is chosen. At 50 or more rows no case matches, and ComPort keeps its earlier value.
        Select Case CShort(MainStartup.DataGridView1.RowCount + 1)
            Case 1
                ComPort = MainStartup.AxMbaxp1
            Case 2
                ComPort = MainStartup.AxMbaxp2
            Case 3
                ComPort = MainStartup.AxMbaxp3
            Case 4
                ComPort = MainStartup.AxMbaxp4
            Case 5
                ComPort = MainStartup.AxMbaxp5
            Case 6
                ComPort = MainStartup.AxMbaxp6
            Case 7
                ComPort = MainStartup.AxMbaxp7
            Case 8
                ComPort = MainStartup.AxMbaxp8
            Case 9
                ComPort = MainStartup.AxMbaxp9
            Case 10
                ComPort = MainStartup.AxMbaxp10
            Case 11
                ComPort = MainStartup.AxMbaxp11
            Case 12
                ComPort = MainStartup.AxMbaxp12
            Case 13
                ComPort = MainStartup.AxMbaxp13
            Case 14
                ComPort = MainStartup.AxMbaxp14
            Case 15
                ComPort = MainStartup.AxMbaxp15
            Case 16
                ComPort = MainStartup.AxMbaxp16
            Case 17
                ComPort = MainStartup.AxMbaxp17
            Case 18
                ComPort = MainStartup.AxMbaxp18
            Case 19
                ComPort = MainStartup.AxMbaxp19
            Case 20
                ComPort = MainStartup.AxMbaxp20
            Case 21
                ComPort = MainStartup.AxMbaxp21
            Case 22
                ComPort = MainStartup.AxMbaxp22
            Case 23
                ComPort = MainStartup.AxMbaxp23
            Case 24
                ComPort = MainStartup.AxMbaxp24
            Case 25
                ComPort = MainStartup.AxMbaxp25
            Case 26
                ComPort = MainStartup.AxMbaxp26
            Case 27
                ComPort = MainStartup.AxMbaxp27
            Case 28
                ComPort = MainStartup.AxMbaxp28
            Case 29
                ComPort = MainStartup.AxMbaxp29
            Case 30
                ComPort = MainStartup.AxMbaxp30
            Case 31
                ComPort = MainStartup.AxMbaxp31
            Case 32
                ComPort = MainStartup.AxMbaxp32
            Case 33
                ComPort = MainStartup.AxMbaxp33
            Case 34
                ComPort = MainStartup.AxMbaxp34
            Case 35
                ComPort = MainStartup.AxMbaxp35
            Case 36
                ComPort = MainStartup.AxMbaxp36
            Case 37
                ComPort = MainStartup.AxMbaxp37
            Case 38
                ComPort = MainStartup.AxMbaxp38
            Case 39
                ComPort = MainStartup.AxMbaxp39
            Case 40
                ComPort = MainStartup.AxMbaxp40
            Case 41
                ComPort = MainStartup.AxMbaxp41
            Case 42
                ComPort = MainStartup.AxMbaxp42
            Case 43
                ComPort = MainStartup.AxMbaxp43
            Case 44
                ComPort = MainStartup.AxMbaxp44
            Case 45
                ComPort = MainStartup.AxMbaxp45
            Case 46
                ComPort = MainStartup.AxMbaxp46
            Case 47
                ComPort = MainStartup.AxMbaxp47
            Case 48
                ComPort = MainStartup.AxMbaxp48
            Case 49
                ComPort = MainStartup.AxMbaxp49
            Case 50
                ComPort = MainStartup.AxMbaxp50
        End Select
        ' Clearing the display before the dialog opens lets an empty result mean nothing was
        ' entered; in that case the method changes nothing.
        Keyboard1.Display1.Text = ""
        Keyboard1.ShowDialog()
        If Keyboard1.Display1.Text <> "" Then
            ' Text that is not a whole number leaves 0, which the range check rejects.
            Dim tempNetwork As Integer
            Integer.TryParse(Keyboard1.Display1.Text, tempNetwork)
            ' Only values from 1 to 247 pass; 0 and 248 or above show the range message.
            If tempNetwork < 248 And tempNetwork > 0 Then
                Dim DupFlag As Boolean = False
                Dim CellAddr As Integer
                'search for duplicates
                For i As Integer = 0 To MainStartup.DataGridView1.Rows.Count - 1
                    ' Strips the "Slave #: " prefix from each grid cell and compares the rest as a
                    ' number with the entry. A cell "Slave #: 12" matches an entry of "12" or
                    ' "012".
                    If Integer.TryParse(MainStartup.DataGridView1.Item("NetworkAddress", i).Value.ToString.Replace("Slave #: ", ""), CellAddr) AndAlso CellAddr = tempNetwork Then
                        MessageBox.Show("Duplicate Modbus network address found!  Please enter a new and unique address for the network.")
                        DupFlag = True
                        Exit For
                    End If
                Next i
                ' NetworkAddr is updated only when no row matched. After a duplicate it keeps its
                ' previous value.
                If Not DupFlag Then
                    NetworkAddr.Text = Keyboard1.Display1.Text
                End If
            Else
                MessageBox.Show("Network Address must be between 1 and 247")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picks the same row-based ComPort as NetworkAddrBtn_Click, then runs the connection test
    ''' against the selected address.
    ''' </summary>
    Private Sub IPAddressLstBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles IPAddressLstBx.SelectedIndexChanged
        If ListBoxFlag = True Then
            ' A cleared selection (index -1) is skipped, so SelectedItem below is never read when
            ' nothing is selected.
            If Not IPAddressLstBx.SelectedIndex = -1 Then
                Dim RowNum As Short = CShort(MainStartup.DataGridView1.RowCount + 1)
                Select Case CShort(MainStartup.DataGridView1.RowCount + 1)
                    Case 1
                        ComPort = MainStartup.AxMbaxp1
                    Case 2
                        ComPort = MainStartup.AxMbaxp2
                    Case 3
                        ComPort = MainStartup.AxMbaxp3
                    Case 4
                        ComPort = MainStartup.AxMbaxp4
                    Case 5
                        ComPort = MainStartup.AxMbaxp5
                    Case 6
                        ComPort = MainStartup.AxMbaxp6
                    Case 7
                        ComPort = MainStartup.AxMbaxp7
                    Case 8
                        ComPort = MainStartup.AxMbaxp8
                    Case 9
                        ComPort = MainStartup.AxMbaxp9
                    Case 10
                        ComPort = MainStartup.AxMbaxp10
                    Case 11
                        ComPort = MainStartup.AxMbaxp11
                    Case 12
                        ComPort = MainStartup.AxMbaxp12
                    Case 13
                        ComPort = MainStartup.AxMbaxp13
                    Case 14
                        ComPort = MainStartup.AxMbaxp14
                    Case 15
                        ComPort = MainStartup.AxMbaxp15
                    Case 16
                        ComPort = MainStartup.AxMbaxp16
                    Case 17
                        ComPort = MainStartup.AxMbaxp17
                    Case 18
                        ComPort = MainStartup.AxMbaxp18
                    Case 19
                        ComPort = MainStartup.AxMbaxp19
                    Case 20
                        ComPort = MainStartup.AxMbaxp20
                    Case 21
                        ComPort = MainStartup.AxMbaxp21
                    Case 22
                        ComPort = MainStartup.AxMbaxp22
                    Case 23
                        ComPort = MainStartup.AxMbaxp23
                    Case 24
                        ComPort = MainStartup.AxMbaxp24
                    Case 25
                        ComPort = MainStartup.AxMbaxp25
                    Case 26
                        ComPort = MainStartup.AxMbaxp26
                    Case 27
                        ComPort = MainStartup.AxMbaxp27
                    Case 28
                        ComPort = MainStartup.AxMbaxp28
                    Case 29
                        ComPort = MainStartup.AxMbaxp29
                    Case 30
                        ComPort = MainStartup.AxMbaxp30
                    Case 31
                        ComPort = MainStartup.AxMbaxp31
                    Case 32
                        ComPort = MainStartup.AxMbaxp32
                    Case 33
                        ComPort = MainStartup.AxMbaxp33
                    Case 34
                        ComPort = MainStartup.AxMbaxp34
                    Case 35
                        ComPort = MainStartup.AxMbaxp35
                    Case 36
                        ComPort = MainStartup.AxMbaxp36
                    Case 37
                        ComPort = MainStartup.AxMbaxp37
                    Case 38
                        ComPort = MainStartup.AxMbaxp38
                    Case 39
                        ComPort = MainStartup.AxMbaxp39
                    Case 40
                        ComPort = MainStartup.AxMbaxp40
                    Case 41
                        ComPort = MainStartup.AxMbaxp41
                    Case 42
                        ComPort = MainStartup.AxMbaxp42
                    Case 43
                        ComPort = MainStartup.AxMbaxp43
                    Case 44
                        ComPort = MainStartup.AxMbaxp44
                    Case 45
                        ComPort = MainStartup.AxMbaxp45
                    Case 46
                        ComPort = MainStartup.AxMbaxp46
                    Case 47
                        ComPort = MainStartup.AxMbaxp47
                    Case 48
                        ComPort = MainStartup.AxMbaxp48
                    Case 49
                        ComPort = MainStartup.AxMbaxp49
                    Case 50
                        ComPort = MainStartup.AxMbaxp50
                End Select
                Dim IPAddress As String = ""
                IPAddress = IPAddressLstBx.SelectedItem.ToString()
                CheckWELVIMEXConnection(ComPort, IPAddress)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Switches between "YES" and "NO". The loop combo box is shown only in the "YES" state. Any
    ''' text other than "NO" counts as "YES" and is switched back to "NO".
    ''' </summary>
    Private Sub SensorPresentBtn1_Click(sender As Object, e As EventArgs) Handles SensorPresentBtn1.Click
        If SensorPresentBtn1.Text = "NO" Then
            SensorPresentBtn1.ForeColor = Color.DarkGreen
            SensorPresentBtn1.BackColor = Color.Gainsboro
            SensorPresentBtn1.Text = "YES"
            LoopCmboBx1.Visible = True
        Else
            SensorPresentBtn1.ForeColor = Color.Black
            SensorPresentBtn1.BackColor = Color.Gainsboro
            SensorPresentBtn1.Text = "NO"
            LoopCmboBx1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as SensorPresentBtn1, but for the second sensor and LoopCmboBx2.
    ''' </summary>
    Private Sub SensorPresentBtn2_Click(sender As Object, e As EventArgs) Handles SensorPresentBtn2.Click
        If SensorPresentBtn2.Text = "NO" Then
            SensorPresentBtn2.ForeColor = Color.DarkGreen
            SensorPresentBtn2.BackColor = Color.Gainsboro
            SensorPresentBtn2.Text = "YES"
            LoopCmboBx2.Visible = True
        Else
            SensorPresentBtn2.ForeColor = Color.Black
            SensorPresentBtn2.BackColor = Color.Gainsboro
            SensorPresentBtn2.Text = "NO"
            LoopCmboBx2.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Same YES/NO toggle of text and colours, with no combo box tied to it.
    ''' </summary>
    Private Sub LimitBtn1_Click(sender As Object, e As EventArgs) Handles LimitBtn1.Click
        If LimitBtn1.Text = "NO" Then
            LimitBtn1.ForeColor = Color.DarkGreen
            LimitBtn1.BackColor = Color.Gainsboro
            LimitBtn1.Text = "YES"
        Else
            LimitBtn1.ForeColor = Color.Black
            LimitBtn1.BackColor = Color.Gainsboro
            LimitBtn1.Text = "NO"
        End If
    End Sub

    ''' <summary>
    ''' Switches between "Used" and "Not Used". Any text other than "Used", including the initial
    ''' text, becomes "Used".
    ''' </summary>
    Private Sub OutButton1_Click(sender As Object, e As EventArgs) Handles OutButton1.Click
        If OutButton1.Text = "Used" Then
            OutButton1.Text = "Not Used"
        Else
            OutButton1.Text = "Used"
        End If
    End Sub

    ''' <summary>
    ''' Same Used/Not Used toggle as OutButton1.
    ''' </summary>
    Private Sub OutButton2_Click(sender As Object, e As EventArgs) Handles OutButton2.Click
        If OutButton2.Text = "Used" Then
            OutButton2.Text = "Not Used"
        Else
            OutButton2.Text = "Used"
        End If
    End Sub

    ''' <summary>
    ''' Same Used/Not Used toggle; the button text is the only state kept.
    ''' </summary>
    Private Sub AlarmButton1_Click(sender As Object, e As EventArgs) Handles AlarmButton1.Click
        If AlarmButton1.Text = "Used" Then
            AlarmButton1.Text = "Not Used"
        Else
            AlarmButton1.Text = "Used"
        End If
    End Sub

    ''' <summary>
    ''' Same Used/Not Used toggle as AlarmButton1.
    ''' </summary>
    Private Sub AlarmButton2_Click(sender As Object, e As EventArgs) Handles AlarmButton2.Click
        If AlarmButton2.Text = "Used" Then
            AlarmButton2.Text = "Not Used"
        Else
            AlarmButton2.Text = "Used"
        End If
    End Sub

    ''' <summary>
    ''' Same Used/Not Used toggle as AlarmButton1.
    ''' </summary>
    Private Sub AlarmButton3_Click(sender As Object, e As EventArgs) Handles AlarmButton3.Click
        If AlarmButton3.Text = "Used" Then
            AlarmButton3.Text = "Not Used"
        Else
            AlarmButton3.Text = "Used"
        End If
    End Sub

    ''' <summary>
    ''' Same Used/Not Used toggle as AlarmButton1.
    ''' </summary>
    Private Sub AlarmButton4_Click(sender As Object, e As EventArgs) Handles AlarmButton4.Click
        If AlarmButton4.Text = "Used" Then
            AlarmButton4.Text = "Not Used"
        Else
            AlarmButton4.Text = "Used"
        End If
    End Sub
End Class
