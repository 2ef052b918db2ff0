Imports System.Net 'For connection check
Imports System.Threading 'For connection check
Imports System.Net.NetworkInformation
Imports System.Net.Sockets

Partial Public Class PM_Setup
    Inherits System.Windows.Forms.Form

    Public Function CheckIPAddress(index As Integer)
        Dim result As Boolean = False
        Dim ScannedData() As String
        Dim Data() As String
        Dim count As Integer = 0

        If ScannedArray.Length > index Then
            ScannedData = ScannedArray(index).Split(".")
            Data = IPLabel.Text.Split(".")
            For count = 0 To 2
                ' The loop stops at the first mismatch, so result is True only if all three parts
                ' matched.
                If Not (ScannedData(count) = Data(count)) Then
                    result = False
                    Exit For
                Else
                    result = True
                End If
            Next count
            Return result
        Else
            result = False
            Return result
        End If
    End Function

    'Resets Text and sets new IP address for the Rui gateway
    Private Sub IPaddressBtn_Click(sender As System.Object, e As System.EventArgs) Handles IPaddressBtn.Click


        ' Both start at one past the grid's row count, so by default the new address goes to the
        ' next unused channel. For example, 3 rows gives channel 4.
        Dim input1 As Short = MainStartup.DataGridView1.RowCount + 1
        Dim CurrentCom As Short = MainStartup.DataGridView1.RowCount + 1
        If (RuiNameLstBx.SelectedIndex <> -1) Then
            ' The "Add New RUI" entry keeps the default next-channel number instead of taking one
            ' from CommsArray.
            If (RuiCkBx.Checked = True And RuiNameLstBx.SelectedItem.ToString <> "Add New RUI") Then 'check that this is not a New Rui selection
                CurrentCom = CommsArray(RuiNameLstBx.SelectedIndex)
            End If
        ElseIf RuiCkBx.Checked = True Then
            ' Only a warning: the handler carries on with the default next channel.
            MessageBox.Show("Please select and RUI Gateway to use or a New RUI Gateway!")
        End If
        ' Maps channel numbers 1 to 50 onto the matching MainStartup controls. No other number has
        ' a case, so ComPort then keeps its earlier value.
        Select Case CurrentCom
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

        ' The display is cleared before the keyboard opens, so text still empty after the modal
        ' ShowDialog returns means nothing was entered, and the address is left unchanged.
        Keyboard1.Display1.Text = ""
        CheckLbl.Visible = True
        Keyboard1.ShowDialog()
        If (Keyboard1.Display1.Text <> "") Then
            Dim parsedAddress As IPAddress = Nothing
            ' TryParse also accepts short forms such as "10.1" and IPv6 text. These split into
            ' fewer than four parts, which are refused before any part is stored and the Catch
            ' reports the format.
            If (IPAddress.TryParse(Keyboard1.Display1.Text, parsedAddress)) Then
                Dim Address() As String
                Address = Keyboard1.Display1.Text.Split(".")
                Try
                    If Address.Length < 4 Then Throw New FormatException()
                    ComPort.IPAddr1 = Address(0)
                    ComPort.IPAddr2 = Address(1)
                    ComPort.IPAddr3 = Address(2)
                    ComPort.IPAddr4 = Address(3)
                    ' IPLabel is updated only after all four parts were assigned. It is the value
                    ' CheckIPAddress later compares against.
                    IPLabel.Text = Keyboard1.Display1.Text

                    PopulateIPAddresses()
                    Dim pc_name As String
                    pc_name = My.Computer.Name
                    ' The PC name heads the note above the list of this computer's own addresses.
                    IPNoteLbl.Text = pc_name & vbCrLf & "List of IP Addresses" & vbCrLf & "on this PC:"
                    ' Called only after the channel holds the new address, and it gets that same
                    ' typed text.
                    CheckWELVIMEXConnection(ComPort, Keyboard1.Display1.Text)
                    IPAddressLstBx.Visible = False
                Catch ex As FormatException
                    MessageBox.Show("IPAddress was entered in the wrong format XXX.XXX.XXX.XXX")
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Else
                MsgBox("Invalid Address, Enter IP format as XXX.XXX.XXX.XXX")
            End If
        End If
        ' Runs on every path out of the handler, including a cancelled or rejected entry, so the
        ' PC address list is always refreshed.
        PopulateIPAddresses()
        ' Hides the label shown before the keyboard opened, whatever the outcome.
        CheckLbl.Visible = False
    End Sub

End Class
