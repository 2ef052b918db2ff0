Imports System
Imports System.Net
Imports AxMBAXPLib

Partial Public Class PM_Setup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one text from the whole InnerException chain, outermost first, with a dashed line
    ''' between messages. Inside the function, ReadException(...) with an argument is a recursive
    ''' call, while the bare name is the return value. For example, an outer message "A" with an
    ''' inner message "B" gives "A", newline, "---------", newline, "B", and recursion stops at the
    ''' first exception with no inner one.
    ''' </summary>
    Public Function ReadException(ex As Exception) As String
        ReadException = ex.Message
        If ex.InnerException IsNot Nothing Then
            ReadException &= vbCrLf + "---------" + vbCrLf + ReadException(ex.InnerException)
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the visible layout for either serial RTU or network settings. The network branch
    ''' also depends on RuiCkBx and ScanErrorFlag, so the same rules are repeated in the other two
    ''' handlers and must be changed together.
    ''' </summary>
    Private Sub ModbusRTUCkBx_CheckedChanged(sender As Object, e As EventArgs) Handles ModbusRTUCkBx.CheckedChanged
        ''if the check box is ticked it switches all components on the PM Setup screen
        ''to the serial RTU settings.
        If ModbusRTUCkBx.Checked = True Then
            ' CheckState.Checked has the value 1 and CheckState.Unchecked has the value 0, so the
            ' implicit conversion to Boolean makes these assignments show (True) or hide (False)
            ' the control.
            SerialTitleLbl.Visible = CheckState.Checked
            PCComLbl.Visible = CheckState.Checked
            PortCmboBx.Visible = CheckState.Checked
            BaudRateLbl.Visible = CheckState.Checked
            ' Resets the baud rate to 9600 every time the serial layout is shown, which discards
            ' any rate chosen earlier.
            BaudRateCmboBx.SelectedItem = "9600"
            BaudRateCmboBx.Visible = CheckState.Checked
            NetworkAddrBtn.Visible = CheckState.Checked
            AddressLbl.Visible = CheckState.Checked
            NetworkAddr.Visible = CheckState.Checked
            IPNoteLbl.Visible = CheckState.Unchecked
            IpInfoLbl.Visible = CheckState.Unchecked
            IPLabel0.Visible = CheckState.Unchecked
            IPLabelGrpBx.Visible = CheckState.Unchecked
            IPLabel.Visible = CheckState.Unchecked
            InfoLbl.Visible = CheckState.Unchecked
            IPaddressBtn.Visible = CheckState.Unchecked
            ScanBtn.Visible = CheckState.Unchecked
            OrLbl.Visible = CheckState.Unchecked
            ScanLbl1.Visible = CheckState.Unchecked
            IPAddressLstBx.Visible = CheckState.Unchecked
            ThumbsUpPxBx.Visible = CheckState.Unchecked
            ConnectLbl.Visible = CheckState.Unchecked
            CommsTitle.Text = "Configure Serial Communications"

        Else
            SerialTitleLbl.Visible = CheckState.Unchecked
            PCComLbl.Visible = CheckState.Unchecked
            PortCmboBx.Visible = CheckState.Unchecked
            BaudRateLbl.Visible = CheckState.Unchecked
            BaudRateCmboBx.Visible = CheckState.Unchecked
            NetworkAddrBtn.Visible = CheckState.Unchecked
            AddressLbl.Visible = CheckState.Unchecked
            NetworkAddr.Visible = CheckState.Unchecked
            IPaddressBtn.Visible = CheckState.Checked
            IPLabel0.Visible = CheckState.Checked
            IPLabel.Visible = CheckState.Checked

            ' The scan and "or" controls are only for a direct meter link, so they are hidden
            ' while the gateway box is ticked.
            If RuiCkBx.Checked = True Then
                ScanBtn.Visible = CheckState.Unchecked
                OrLbl.Visible = CheckState.Unchecked
                InfoLbl.Visible = CheckState.Unchecked
            Else
                ScanBtn.Visible = CheckState.Checked
                OrLbl.Visible = CheckState.Checked
                InfoLbl.Visible = CheckState.Checked
            End If
            ' When ScanErrorFlag is True, ScanBtn and OrLbl are forced hidden. InfoLbl keeps the
            ' value set just above from RuiCkBx, because only the no-error branch sets it again.
            If ScanErrorFlag = False Then
                IPNoteLbl.Visible = CheckState.Checked
                IpInfoLbl.Visible = CheckState.Checked
                IPLabel0.Visible = CheckState.Checked
                IPLabelGrpBx.Visible = CheckState.Checked
                IPLabel.Visible = CheckState.Checked
                IPaddressBtn.Visible = CheckState.Checked
                If RuiCkBx.Checked = False Then
                    ScanBtn.Visible = CheckState.Checked
                    OrLbl.Visible = CheckState.Checked
                    InfoLbl.Visible = CheckState.Checked
                Else
                    ScanBtn.Visible = CheckState.Unchecked
                    OrLbl.Visible = CheckState.Unchecked
                    InfoLbl.Visible = CheckState.Unchecked
                End If
            Else
                IPNoteLbl.Visible = CheckState.Unchecked
                IPLabelGrpBx.Visible = CheckState.Unchecked
                IpInfoLbl.Visible = CheckState.Unchecked
                OrLbl.Visible = CheckState.Unchecked
                ScanBtn.Visible = CheckState.Unchecked
                ScanProgressBar1.Visible = CheckState.Unchecked
                ScanLbl1.Visible = CheckState.Unchecked
                IPAddressLstBx.Visible = CheckState.Unchecked
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs when a gateway item is picked. Named gateways hide all direct-connection controls,
    ''' choose a Modbus control, load the gateway IP into it and check the link. "Add New RUI"
    ''' instead shows the serial or network entry layout.
    ''' </summary>
    Private Sub RuiNameLstBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RuiNameLstBx.SelectedIndexChanged
        Dim gwNum As Short
        gwNum = MainStartup.DataGridView1.RowCount + 1


        ' A SelectedIndex of -1 happens when OffsetLstBx_SelectedIndexChanged clears the
        ' selection. This check makes that pass do nothing.
        If Not RuiNameLstBx.SelectedIndex = -1 Then

            ScanBtn.Visible = CheckState.Unchecked
            OrLbl.Visible = CheckState.Unchecked
            If Not Me.RuiNameLstBx.SelectedItem.ToString = "Add New RUI" Then

                SerialTitleLbl.Visible = CheckState.Unchecked
                PCComLbl.Visible = CheckState.Unchecked
                PortCmboBx.Visible = CheckState.Unchecked
                BaudRateLbl.Visible = CheckState.Unchecked
                BaudRateCmboBx.Visible = CheckState.Unchecked
                NetworkAddrBtn.Visible = CheckState.Unchecked
                AddressLbl.Visible = CheckState.Unchecked
                NetworkAddr.Visible = CheckState.Unchecked
                InfoLbl.Visible = CheckState.Unchecked
                IPaddressBtn.Visible = CheckState.Unchecked
                IPLabel0.Visible = CheckState.Unchecked
                IPLabel.Visible = CheckState.Unchecked
                ModbusRTUCkBx.Visible = CheckState.Unchecked
                IPNoteLbl.Visible = CheckState.Unchecked
                IPLabelGrpBx.Visible = CheckState.Unchecked
                IpInfoLbl.Visible = CheckState.Unchecked
                OrLbl.Visible = CheckState.Unchecked
                ScanBtn.Visible = CheckState.Unchecked
                ScanProgressBar1.Visible = CheckState.Unchecked
                ScanLbl1.Visible = CheckState.Unchecked
                IPAddressLstBx.Visible = CheckState.Unchecked

                ' "Add New RUI" is excluded by the test above, so only real gateway items are
                ' looked up in CommsArray.
                SelectedRUI = CommsArray(RuiNameLstBx.SelectedIndex)
                ' Items containing "Slave" stop here, after the direct-connection controls have
                ' been hidden, and no port or IP address is set.
                If Me.RuiNameLstBx.SelectedItem.ToString.Contains("Slave") Then
                    ''do nothing
                Else
                    IPLabel.Text = RuiNameLstBx.SelectedItem.ToString.Substring(4, RuiNameLstBx.SelectedItem.ToString.Length - 4)

                    ' An offset must be chosen before any port is assigned. Choosing one later
                    ' reruns this handler through OffsetLstBx_SelectedIndexChanged.
                    If Not OffsetLstBx.SelectedIndex = -1 Then
                        If Not RuiNameLstBx.SelectedIndex = -1 Then
                            If (RuiCkBx.Checked = True) And Not (Me.RuiNameLstBx.SelectedItem.ToString = ("Add New RUI")) Then
                                gwNum = CommsArray(RuiNameLstBx.SelectedIndex)
                            End If
                        Else
                            MessageBox.Show("Please select and RUI Gateway to use or a New RUI Gateway!")
                        End If

                        ' Maps the gateway number 1 to 50 onto the matching MainStartup.AxMbaxp
                        ' control. Any other number leaves ComPort holding whatever it held
                        ' before.
                        Select Case gwNum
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


                        ' The check label is shown only for a direct meter link, not when
                        ' connecting through a gateway.
                        If RuiCkBx.Checked = False Then
                            CheckLbl.Visible = CheckState.Checked
                        End If

                        Dim address As System.Net.IPAddress = Nothing

                        ' The text is checked as an IP address first, so text such as "abc" shows
                        ' the format message and leaves ComPort's address unchanged.
                        If System.Net.IPAddress.TryParse(IPLabel.Text, address) = False Then
                            MsgBox("Invalid Address, Enter IP format as XXX.XXX.XXX.XXX")
                            Exit Sub
                        Else
                            Dim ipArr() As String
                            ' TryParse also accepts shorter forms such as "10.1", which split into
                            ' only two parts. These are refused before any part is stored, and the
                            ' Catch below shows the format message, which also skips the PC address
                            ' list and the connection check.
                            ipArr = IPLabel.Text.Split(".")
                            Try
                                If ipArr.Length < 4 Then Throw New FormatException()
                                ComPort.IPAddr1 = ipArr(0)
                                ComPort.IPAddr2 = ipArr(1)
                                ComPort.IPAddr3 = ipArr(2)
                                ComPort.IPAddr4 = ipArr(3)

                                PopulateIPAddresses()

                                ' The IP note is titled with this PC's name, so the address list
                                ' it introduces is known to belong to this machine.
                                Dim strId As String = My.Computer.Name
                                IPNoteLbl.Text = strId + vbNewLine + "List of IP Addresses" + vbNewLine + "on this PC:"
                                ' The connection is checked on the control that was just given the
                                ' new address, using the same text that was written into it.
                                CheckWELVIMEXConnection(ComPort, IPLabel.Text)
                                ' The address list is hidden again once the connection check
                                ' returns.
                                IPAddressLstBx.Visible = CheckState.Unchecked
                            Catch ex As FormatException
                                MessageBox.Show("IPAddress was entered in the wrong format XXX.XXX.XXX.XXX")
                            Catch ex As Exception
                                MessageBox.Show(ex.Message)
                            End Try
                        End If

                    Else
                        ' Stops without touching ComPort. Picking an offset then reselects this
                        ' gateway and repeats the whole path.
                        MessageBox.Show("Please Select an Offset Value")
                        Exit Sub
                    End If
                End If

            Else
                ' "Add New RUI" brings back the RTU box and lays out serial or network entry by
                ' its current state. This matches ModbusRTUCkBx_CheckedChanged, except that here
                ' InfoLbl stays hidden in network mode.
                ModbusRTUCkBx.Visible = CheckState.Checked

                If ModbusRTUCkBx.Checked = True Then
                    SerialTitleLbl.Visible = CheckState.Checked
                    PCComLbl.Visible = CheckState.Checked
                    PortCmboBx.Visible = CheckState.Checked
                    BaudRateLbl.Visible = CheckState.Checked
                    BaudRateCmboBx.SelectedItem = "9600"
                    BaudRateCmboBx.Visible = CheckState.Checked
                    NetworkAddrBtn.Visible = CheckState.Checked
                    AddressLbl.Visible = CheckState.Checked
                    NetworkAddr.Visible = CheckState.Checked
                    IPNoteLbl.Visible = CheckState.Unchecked
                    IpInfoLbl.Visible = CheckState.Unchecked
                    IPLabel0.Visible = CheckState.Unchecked
                    IPLabelGrpBx.Visible = CheckState.Unchecked
                    IPLabel.Visible = CheckState.Unchecked
                    InfoLbl.Visible = CheckState.Unchecked
                    IPaddressBtn.Visible = CheckState.Unchecked
                    ScanBtn.Visible = CheckState.Unchecked
                    OrLbl.Visible = CheckState.Unchecked
                    ScanLbl1.Visible = CheckState.Unchecked
                    IPAddressLstBx.Visible = CheckState.Unchecked
                    ThumbsUpPxBx.Visible = CheckState.Unchecked
                    ConnectLbl.Visible = CheckState.Unchecked
                    CommsTitle.Text = "Configure Serial Communications"

                Else
                    SerialTitleLbl.Visible = CheckState.Unchecked
                    PCComLbl.Visible = CheckState.Unchecked
                    PortCmboBx.Visible = CheckState.Unchecked
                    BaudRateLbl.Visible = CheckState.Unchecked
                    BaudRateCmboBx.Visible = CheckState.Unchecked
                    NetworkAddrBtn.Visible = CheckState.Unchecked
                    AddressLbl.Visible = CheckState.Unchecked
                    NetworkAddr.Visible = CheckState.Unchecked
                    InfoLbl.Visible = CheckState.Unchecked
                    IPaddressBtn.Visible = CheckState.Checked
                    IPLabel0.Visible = CheckState.Checked
                    IPLabel.Visible = CheckState.Checked

                    ''  Note this is weird but I can't get it to work it seems that if you
                    ''  change it it does not work. Leave it this way!
                    If ScanErrorFlag = False Then
                        IPNoteLbl.Visible = CheckState.Checked
                        IpInfoLbl.Visible = CheckState.Checked
                        IPLabel0.Visible = CheckState.Checked
                        IPLabelGrpBx.Visible = CheckState.Checked
                        IPLabel.Visible = CheckState.Checked
                        InfoLbl.Visible = CheckState.Unchecked
                        IPaddressBtn.Visible = CheckState.Checked
                        If RuiCkBx.Checked = False Then
                            ScanBtn.Visible = CheckState.Checked
                            OrLbl.Visible = CheckState.Checked
                        End If
                    Else
                        ' With a scan error, every scan-related control is hidden whatever the
                        ' gateway box says.
                        IPNoteLbl.Visible = CheckState.Unchecked
                        IPLabelGrpBx.Visible = CheckState.Unchecked
                        IpInfoLbl.Visible = CheckState.Unchecked
                        OrLbl.Visible = CheckState.Unchecked
                        ScanBtn.Visible = CheckState.Unchecked
                        ScanProgressBar1.Visible = CheckState.Unchecked
                        ScanLbl1.Visible = CheckState.Unchecked
                        IPAddressLstBx.Visible = CheckState.Unchecked
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches between gateway mode and direct meter mode. Gateway mode hides every
    ''' direct-connection control and shows the offset and gateway lists. Direct mode relabels
    ''' everything for a meter and rebuilds the serial or network layout from the RTU box.
    ''' </summary>
    Private Sub RuiCkBx_CheckedChanged(sender As Object, e As EventArgs) Handles RuiCkBx.CheckedChanged
        If (RuiCkBx.Checked = True) Then

            SerialTitleLbl.Visible = CheckState.Unchecked
            PCComLbl.Visible = CheckState.Unchecked
            PortCmboBx.Visible = CheckState.Unchecked
            BaudRateLbl.Visible = CheckState.Unchecked
            BaudRateCmboBx.Visible = CheckState.Unchecked
            NetworkAddrBtn.Visible = CheckState.Unchecked
            AddressLbl.Visible = CheckState.Unchecked
            NetworkAddr.Visible = CheckState.Unchecked
            IPNoteLbl.Visible = CheckState.Unchecked
            IpInfoLbl.Visible = CheckState.Unchecked
            IPLabel0.Visible = CheckState.Unchecked
            IPLabelGrpBx.Visible = CheckState.Unchecked
            IPLabel.Visible = CheckState.Unchecked
            InfoLbl.Visible = CheckState.Unchecked
            IPaddressBtn.Visible = CheckState.Unchecked
            ScanBtn.Visible = CheckState.Unchecked
            OrLbl.Visible = CheckState.Unchecked
            ScanLbl1.Visible = CheckState.Unchecked
            IPAddressLstBx.Visible = CheckState.Unchecked
            ThumbsUpPxBx.Visible = CheckState.Unchecked
            ConnectLbl.Visible = CheckState.Unchecked
            ' In gateway mode the RTU box is hidden, so the serial layout can only return through
            ' "Add New RUI" or by clearing this box.
            ModbusRTUCkBx.Visible = CheckState.Unchecked
            OffsetLbl.Visible = CheckState.Checked
            OffsetLstBx.Visible = CheckState.Checked
            RuiNameLbl.Visible = CheckState.Checked
            RuiNameLstBx.Visible = CheckState.Checked
            ScanBtn.Visible = CheckState.Unchecked
            OrLbl.Visible = CheckState.Unchecked

            ' Button and label texts are rewritten on every change so they name the device being
            ' addressed, a gateway here and a meter in the Else branch.
            IPaddressBtn.Text = "Enter RUI" + vbNewLine + "IP Address"
            IPLabel0.Text = "Current RUI" + vbNewLine + "IP Address"
            InfoLbl.Visible = CheckState.Unchecked
            RUIInfoLbl.Visible = CheckState.Checked

            ' The address range in the button text is only a prompt. Nothing in this class
            ' enforces 1 to 247.
            NetworkAddrBtn.Text = "Enter RUI Address (1-247)"
            AddressLbl.Text = "Current RUI Address"

        Else

            IPaddressBtn.Text = "Enter PM" + vbNewLine + "IP Address"
            IPLabel0.Text = "Current PM" + vbNewLine + "IP Address"
            InfoLbl.Visible = CheckState.Checked
            OffsetLbl.Visible = CheckState.Unchecked
            OffsetLstBx.Visible = CheckState.Unchecked
            RuiNameLbl.Visible = CheckState.Unchecked
            RuiNameLstBx.Visible = CheckState.Unchecked
            RUIInfoLbl.Visible = CheckState.Unchecked

            NetworkAddrBtn.Text = "Enter PM Address (1-247)"
            AddressLbl.Text = "Current PM Address"

            ' Leaving gateway mode always shows the RTU box again, and its current tick then
            ' decides which layout follows.
            ModbusRTUCkBx.Visible = CheckState.Checked

            If ModbusRTUCkBx.Checked = True Then
                SerialTitleLbl.Visible = CheckState.Checked
                PCComLbl.Visible = CheckState.Checked
                PortCmboBx.Visible = CheckState.Checked
                BaudRateLbl.Visible = CheckState.Checked
                BaudRateCmboBx.SelectedItem = "9600"
                BaudRateCmboBx.Visible = CheckState.Checked
                NetworkAddrBtn.Visible = CheckState.Checked
                AddressLbl.Visible = CheckState.Checked
                NetworkAddr.Visible = CheckState.Checked
                IPNoteLbl.Visible = CheckState.Unchecked
                IpInfoLbl.Visible = CheckState.Unchecked
                IPLabel0.Visible = CheckState.Unchecked
                IPLabelGrpBx.Visible = CheckState.Unchecked
                IPLabel.Visible = CheckState.Unchecked
                InfoLbl.Visible = CheckState.Unchecked
                IPaddressBtn.Visible = CheckState.Unchecked
                ScanBtn.Visible = CheckState.Unchecked
                OrLbl.Visible = CheckState.Unchecked
                ScanLbl1.Visible = CheckState.Unchecked
                IPAddressLstBx.Visible = CheckState.Unchecked
                ThumbsUpPxBx.Visible = CheckState.Unchecked
                ConnectLbl.Visible = CheckState.Unchecked
                CommsTitle.Text = "Configure Serial Communications"
            Else
                SerialTitleLbl.Visible = CheckState.Unchecked
                PCComLbl.Visible = CheckState.Unchecked
                PortCmboBx.Visible = CheckState.Unchecked
                BaudRateLbl.Visible = CheckState.Unchecked
                BaudRateCmboBx.Visible = CheckState.Unchecked
                NetworkAddrBtn.Visible = CheckState.Unchecked
                AddressLbl.Visible = CheckState.Unchecked
                NetworkAddr.Visible = CheckState.Unchecked
                If RuiCkBx.Checked = False Then
                    InfoLbl.Visible = CheckState.Checked
                End If
                IPaddressBtn.Visible = CheckState.Checked

                IPLabel0.Visible = CheckState.Checked
                IPLabel.Visible = CheckState.Checked
                ' The scan button and "or" label are shown here first. The ScanErrorFlag block
                ' below runs later and has the final say, hiding them again when a scan error is
                ' set.
                ScanBtn.Visible = CheckState.Checked
                OrLbl.Visible = CheckState.Checked

                ''  Note this is weird but I can't get it to work it seems that if you
                ''  change it it does not work. Leave it this way!
                If ScanErrorFlag = False Then
                    IPNoteLbl.Visible = CheckState.Checked
                    IpInfoLbl.Visible = CheckState.Checked
                    IPLabel0.Visible = CheckState.Checked
                    IPLabelGrpBx.Visible = CheckState.Checked
                    IPLabel.Visible = CheckState.Checked
                    InfoLbl.Visible = CheckState.Checked
                    IPaddressBtn.Visible = CheckState.Checked
                    ScanBtn.Visible = CheckState.Checked
                    OrLbl.Visible = CheckState.Checked
                Else
                    IPNoteLbl.Visible = CheckState.Unchecked
                    IPLabelGrpBx.Visible = CheckState.Unchecked
                    IpInfoLbl.Visible = CheckState.Unchecked
                    OrLbl.Visible = CheckState.Unchecked
                    ScanBtn.Visible = CheckState.Unchecked
                    ScanProgressBar1.Visible = CheckState.Unchecked
                    ScanLbl1.Visible = CheckState.Unchecked
                    IPAddressLstBx.Visible = CheckState.Unchecked
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Setting the index to -1 and back forces RuiNameLstBx_SelectedIndexChanged to run again,
    ''' because assigning the same index would raise no event. The -1 pass does nothing, and the
    ''' second pass redoes the port choice and connection check with the new offset.
    ''' </summary>
    Private Sub OffsetLstBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles OffsetLstBx.SelectedIndexChanged
        Dim index As Integer
        If Not RuiNameLstBx.SelectedIndex = -1 Then
            index = RuiNameLstBx.SelectedIndex
            RuiNameLstBx.SelectedIndex = -1
            RuiNameLstBx.SelectedIndex = index
        Else
            MessageBox.Show("Please Select an RUI Gateway")
        End If
    End Sub

    ''' <summary>
    ''' Turns a lone "F" or "C" into the same letter after the degree character, Chr(176). Setting
    ''' Text raises TextChanged again, but the new text is no longer exactly "F" or "C", so it is
    ''' prefixed only once; "f" or "DegF" are left as typed.
    ''' </summary>
    Private Sub UnitsTxBx1_TextChanged(sender As Object, e As EventArgs) Handles UnitsTxBx1.TextChanged
        If (UnitsTxBx1.Text = "F") Or (UnitsTxBx1.Text = "C") Then
            UnitsTxBx1.Text = Chr(176) & UnitsTxBx1.Text
        End If
    End Sub

    ''' <summary>
    ''' Same rule as UnitsTxBx1 for the second units box. A lone "C" becomes the degree character
    ''' followed by "C", and the second TextChanged makes no further change.
    ''' </summary>
    Private Sub UnitsTxBx2_TextChanged(sender As Object, e As EventArgs) Handles UnitsTxBx2.TextChanged
        If (UnitsTxBx2.Text = "F") Or (UnitsTxBx2.Text = "C") Then
            UnitsTxBx2.Text = Chr(176) & UnitsTxBx2.Text
        End If
    End Sub
End Class
