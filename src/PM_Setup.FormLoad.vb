Partial Public Class PM_Setup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares the whole window while it is hidden, then shows it. The steps are: theme and
    ''' scaling, then the scan controls, then the IP list and serial ports, then the default
    ''' selections, then the RUI list, then the Modbus RTU checkbox. Most steps have their own Try
    ''' that reports an error and lets loading continue. The outer Catch reports everything else
    ''' with a message, but if an exception reaches it, the rest of the setup and the final Show
    ''' are skipped.
    ''' </summary>
    Private Sub PM_Setup_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ThemeManager.ApplyTheme(Me)  ' Apply the theme BEFORE making any changes to visibility

            Dim Os As OperatingSystem = Environment.OSVersion
            Dim Version As Version = Os.Version

            'Set topmost property of this command button form to TRUE to ensure that the form appears on top
            'of other command buttons shown on the parent form.
            If (Version.Major = 6 And Version.Minor = 1) Or MainStartup.Menus.DisplayScale = True Then

            Else
                ' Scaling runs only when the OS version is not 6.1 and Menus.DisplayScale is not
                ' True. For example, version 10.0 with DisplayScale False scales the form, while
                ' version 6.1 leaves it at its designed size.
                FormScaler.ScaleForm(Me)
            End If

            Me.TopMost = True

            ' The form is kept hidden while its controls are changed, and is shown again only by
            ' the Me.Show near the end of this method.
            Me.Hide()

            MainStartup.AxMbaxp2.IsConnected()

            ' When scanning is disabled, all IP-scan controls are hidden and ScanErrorFlag is set.
            ' PopulateIPAddresses checks that flag and returns without doing anything, so the
            ' labels it would fill stay untouched.
            If Not MainStartup.ScanEnabled Then
                IPNoteLbl.Visible = False
                IPLabelGrpBx.Visible = False
                IpInfoLbl.Visible = False
                OrLbl.Visible = False
                ScanBtn.Visible = False
                ScanProgressBar1.Visible = False
                ScanLbl1.Visible = False
                IPAddressLstBx.Visible = False
                ScanErrorFlag = True
            Else
                ScanErrorFlag = False
            End If

            OffsetLbl.Visible = False
            OffsetLstBx.Visible = False

            RuiNameLbl.Visible = False
            RuiNameLstBx.Visible = False
            RUIInfoLbl.Visible = False


            Try
                Dim ipCount As Integer = 0
                Dim k As Integer
                For k = 0 To (IParray.Length) - 1
                    If IParray(k).IndexOf(":") <> -1 Then
                        IParray(k) = ""
                    Else
                        ReDim Preserve ScannedArray(ipCount)
                        ScannedArray(ipCount) = IParray(k)
                        ipCount = ipCount + 1
                    End If
                Next
                ' Returns the serial port names the system currently reports, such as COM1 or
                ' COM3. The array may be empty.
                myPort = IO.Ports.SerialPort.GetPortNames()

                ' For an empty array UBound is -1, so the loop body never runs and k stays 0.
                For k = 0 To UBound(myPort)

                    PortCmboBx.Items.Add(myPort(k))

                Next k
                ' After the loop, k equals the number of ports. With two ports the loop ends with
                ' k at 2, so the first port becomes the default text. With no ports k is 0 and
                ' nothing is selected.
                If k > 0 Then
                    PortCmboBx.Text = PortCmboBx.Items(0)
                End If

            Catch ex As Exception
                MessageBox.Show("Exception 1: " & ex.Message)
                MessageBox.Show("Stack Trace 1: " & vbCrLf & ex.StackTrace)
            End Try

            ' Assigning SelectedItem selects an entry only if the list already holds an item equal
            ' to the string "19200". Otherwise the selection is left unchanged.
            BaudRateCmboBx.SelectedItem = "19200"

            ' Setting SelectedIndex to 0 needs at least one item in each loop list. On an empty
            ' list it throws, and that exception goes to the outer Catch.
            LoopCmboBx1.SelectedIndex = 0
            LoopCmboBx2.SelectedIndex = 0

            ' The serial and network-address controls start hidden. Load only ever sets them to
            ' hidden.
            SerialTitleLbl.Visible = False
            PCComLbl.Visible = False
            PortCmboBx.Visible = False
            BaudRateLbl.Visible = False
            BaudRateCmboBx.Visible = False
            NetworkAddrBtn.Visible = False
            AddressLbl.Visible = False
            NetworkAddr.Visible = False

            InputScaleCmBx.SelectedIndex = 1

            'INSERTED TO TEST FOR DEBUGGING
            Try
                ' Looks up the host's own addresses through DNS and walks the IPv4 entries. Any
                ' lookup failure is reported as "Exception 2" and loading goes on.
                Dim hostname As String = System.Net.Dns.GetHostName()
                Dim ips As System.Net.IPAddress() = System.Net.Dns.GetHostEntry(hostname).AddressList
                For Each ipadd As System.Net.IPAddress In ips
                    If ipadd.AddressFamily = Net.Sockets.AddressFamily.InterNetwork Then
                        Dim ipad As String = ipadd.ToString
                    End If
                Next
            Catch ex As Exception
                MessageBox.Show("Exception 2: " & ex.Message)
                MessageBox.Show("Stack Trace 2: " & vbCrLf & ex.StackTrace)
            End Try

            ' The computer name becomes the first line of IPNoteLbl below.
            Dim PC As String = My.Computer.Name

            Try
                ' Runs after ScannedArray has been built above, because PopulateIPAddresses reads
                ' it to fill the address labels.
                PopulateIPAddresses()
            Catch ex As Exception
                MessageBox.Show("Exception 3: " & ex.Message)
                MessageBox.Show("Stack Trace 3: " & vbCrLf & ex.StackTrace)
            End Try

            ' For a machine named PLANT01 the label reads "PLANT01", then "List of IP Addresses",
            ' then "on this PC:" on three lines.
            IPNoteLbl.Text = PC & vbCrLf & "List of IP Addresses" & vbCrLf & "on this PC:"

            'NEW MEASUREMENT TAB 1:

            SensorPresentBtn1.Text = "YES"
            ' Sensor 1 starts as present, with its loop selector shown. Sensor 2 starts as absent,
            ' with its selector hidden.
            LoopCmboBx1.Visible = True
            SensorPresentBtn2.Text = "NO"
            LoopCmboBx2.Visible = False

            LimitBtn1.Text = "NO"

            ' NEW SETUP TAB 2: 

            'Insert names of current RUIs as items in list box
            Dim i As Integer = 0
            ' j counts the RUIs added so far. It is the next free slot in CommsArray, so
            ' CommsArray(j) lines up with the j-th RUI entry in the list box.
            Dim j As Integer = 0
            For i = 0 To (MainStartup.DataGridView1.Rows.Count) - 1
                ' Contains is case-sensitive, so only addresses holding the exact text "RUI" are
                ' listed. A row whose NetworkAddress cell has no value makes ToString throw.
                If MainStartup.DataGridView1.Rows(i).Cells("NetworkAddress").Value.ToString.Contains("RUI") Then
                    'Check whether an earlier row of the DGV has the same network address.
                    'If so - set the flag and exit the loop.  If the flag has not been set after the full looping check
                    'then we can be sure it is a new RUI to be added to the listbox.  
                    Dim flag As Boolean = False
                    ' Compares against every earlier row only, so the first row carrying an
                    ' address wins and its row index decides which SetupInfo port is recorded.
                    For rowcount As Integer = 0 To i - 1
                        If MainStartup.DataGridView1.Rows(rowcount).Cells("NetworkAddress").Value = MainStartup.DataGridView1.Rows(i).Cells("NetworkAddress").Value Then
                            flag = True
                            Exit For
                        End If
                    Next
                    If Not flag Then ' This runs if the flag is not set.
                        RuiNameLstBx.Items.Add(MainStartup.DataGridView1.Rows(i).Cells("NetworkAddress").Value.ToString)
                        ' The row index, not the list position, chooses among SetupInfo1 to
                        ' SetupInfo8. For example, rows 0 "RUI1", 1 "RUI1", 2 "RUI2" give the list
                        ' RUI1, RUI2 with CommsArray(0) from SetupInfo1 and CommsArray(1) from
                        ' SetupInfo3.
                        Select Case i
                            Case 0
                                CommsArray(j) = MainStartup.SetupInfo1.ComPortNumber
                                j = j + 1
                            Case 1
                                CommsArray(j) = MainStartup.SetupInfo2.ComPortNumber
                                j = j + 1
                            Case 2
                                CommsArray(j) = MainStartup.SetupInfo3.ComPortNumber
                                j = j + 1
                            Case 3
                                CommsArray(j) = MainStartup.SetupInfo4.ComPortNumber
                                j = j + 1
                            Case 4
                                CommsArray(j) = MainStartup.SetupInfo5.ComPortNumber
                                j = j + 1
                            Case 5
                                CommsArray(j) = MainStartup.SetupInfo6.ComPortNumber
                                j = j + 1
                            Case 6
                                CommsArray(j) = MainStartup.SetupInfo7.ComPortNumber
                                j = j + 1
                            Case 7
                                CommsArray(j) = MainStartup.SetupInfo8.ComPortNumber
                                j = j + 1
                            Case Else

                        End Select
                    End If
                End If
            Next
            ' Added after the loop, so "Add New RUI" is always the last item, after every RUI
            ' found.
            RuiNameLstBx.Items.Add("Add New RUI")

            'Ensure that the original checkbox is initialised to unchecked
            'Then "checking" it with the VB code below ensures it goes into the
            'checkboxchecked code when this form runs and the checkbox is already CHECKED

            ModbusRTUCkBx.Checked = False
            ModbusRTUCkBx.Checked = True

            Try
                ' Checks for CommonApplicationData\ProcessView\Settings\SettingsF4TM.XML. Only
                ' when that file exists does MenuMgrTemp receive MainStartup.Menus.
                If IO.File.Exists(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings") & "\SettingsF4TM.XML") Then
                    MenuMgrTemp = MainStartup.Menus
                End If

            Catch ex As Exception
                MessageBox.Show("Exception 4: " & ex.Message)
                MessageBox.Show("Stack Trace 4: " & vbCrLf & ex.StackTrace)
            End Try

            ' These are hidden again here, after all the earlier steps, so the scan label and list
            ' start hidden whatever happened above.
            ScanLbl1.Visible = False
            ConnectLbl.Visible = False

            IPAddressLstBx.Visible = False

            Try
                ' The only place the form becomes visible. This happens after every control above
                ' has been set.
                Me.Show()
            Catch
                MessageBox.Show("Last Exception!")
            End Try

        Catch ex As Exception
            MessageBox.Show("Exception: " & ex.Message)
            MessageBox.Show("Stack Trace: " & vbCrLf & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the six address labels from ScannedArray and colours each one by CheckIPAddress. It
    ''' does nothing when ScanErrorFlag is True. If anything throws, it hides the whole scan area
    ''' and sets ScanErrorFlag, so later calls return at once.
    ''' </summary>
    Sub PopulateIPAddresses()
        If ScanErrorFlag = False Then

            Try
                Dim i As Integer
                i = ScannedArray.Length
                ' The number of scanned addresses decides how many labels are visible. For
                ' example, three addresses show IPLbl1 to IPLbl3 with their text and hide IPLbl4
                ' to IPLbl6. Seven or more show only the first six.
                Select Case ScannedArray.Length
                    Case 0
                        IPLbl1.Visible = False
                        IPlbl2.Visible = False
                        IPLbl3.Visible = False
                        IPLbl4.Visible = False
                        IPLbl5.Visible = False
                        IPLbl6.Visible = False
                    Case 1
                        IPLbl1.Visible = True
                        IPlbl2.Visible = False
                        IPLbl3.Visible = False
                        IPLbl4.Visible = False
                        IPLbl5.Visible = False
                        IPLbl6.Visible = False
                        IPLbl1.Text = ScannedArray(0)
                    Case 2
                        IPLbl1.Visible = True
                        IPlbl2.Visible = True
                        IPLbl3.Visible = False
                        IPLbl4.Visible = False
                        IPLbl5.Visible = False
                        IPLbl6.Visible = False
                        IPLbl1.Text = ScannedArray(0)
                        IPlbl2.Text = ScannedArray(1)
                    Case 3
                        IPLbl1.Visible = True
                        IPlbl2.Visible = True
                        IPLbl3.Visible = True
                        IPLbl4.Visible = False
                        IPLbl5.Visible = False
                        IPLbl6.Visible = False
                        IPLbl1.Text = ScannedArray(0)
                        IPlbl2.Text = ScannedArray(1)
                        IPLbl3.Text = ScannedArray(2)
                    Case 4
                        IPLbl1.Visible = True
                        IPlbl2.Visible = True
                        IPLbl3.Visible = True
                        IPLbl4.Visible = True
                        IPLbl5.Visible = False
                        IPLbl6.Visible = False
                        IPLbl1.Text = ScannedArray(0)
                        IPlbl2.Text = ScannedArray(1)
                        IPLbl3.Text = ScannedArray(2)
                        IPLbl4.Text = ScannedArray(3)
                    Case 5
                        IPLbl1.Visible = True
                        IPlbl2.Visible = True
                        IPLbl3.Visible = True
                        IPLbl4.Visible = True
                        IPLbl5.Visible = True
                        IPLbl6.Visible = False
                        IPLbl1.Text = ScannedArray(0)
                        IPlbl2.Text = ScannedArray(1)
                        IPLbl3.Text = ScannedArray(2)
                        IPLbl4.Text = ScannedArray(3)
                        IPLbl5.Text = ScannedArray(4)
                    Case 6
                        IPLbl1.Visible = True
                        IPlbl2.Visible = True
                        IPLbl3.Visible = True
                        IPLbl4.Visible = True
                        IPLbl5.Visible = True
                        IPLbl6.Visible = True
                        IPLbl1.Text = ScannedArray(0)
                        IPlbl2.Text = ScannedArray(1)
                        IPLbl3.Text = ScannedArray(2)
                        IPLbl4.Text = ScannedArray(3)
                        IPLbl5.Text = ScannedArray(4)
                        IPLbl6.Text = ScannedArray(5)
                    Case Else
                        IPLbl1.Visible = True
                        IPLbl1.Text = ScannedArray(0)
                        IPlbl2.Visible = True
                        IPlbl2.Text = ScannedArray(1)
                        IPLbl3.Visible = True
                        IPLbl3.Text = ScannedArray(2)
                        IPLbl4.Visible = True
                        IPLbl4.Text = ScannedArray(3)
                        IPLbl5.Visible = True
                        IPLbl5.Text = ScannedArray(4)
                        IPLbl6.Visible = True
                        IPLbl6.Text = ScannedArray(5)
                End Select

                ' All six labels are coloured whether they are visible or not: green when
                ' CheckIPAddress returns True for that index, and red otherwise.
                If CheckIPAddress(0) = False Then
                    IPLbl1.ForeColor = Color.Red
                Else
                    IPLbl1.ForeColor = Color.Green
                End If
                If CheckIPAddress(1) = False Then
                    IPlbl2.ForeColor = Color.Red
                Else
                    IPlbl2.ForeColor = Color.Green
                End If
                If CheckIPAddress(2) = False Then
                    IPLbl3.ForeColor = Color.Red
                Else
                    IPLbl3.ForeColor = Color.Green
                End If
                If CheckIPAddress(3) = False Then
                    IPLbl4.ForeColor = Color.Red
                Else
                    IPLbl4.ForeColor = Color.Green
                End If
                If CheckIPAddress(4) = False Then
                    IPLbl5.ForeColor = Color.Red
                Else
                    IPLbl5.ForeColor = Color.Green
                End If
                If CheckIPAddress(5) = False Then
                    IPLbl6.ForeColor = Color.Red
                Else
                    IPLbl6.ForeColor = Color.Green
                End If
                ' Reached only when every step above succeeded. The Catch below hides this label.
                IpInfoLbl.Visible = True

            Catch ex As Exception
                ' Hides the same scan controls that Load hides when scanning is disabled, so a
                ' failure leaves the window as if scanning were off.
                IPNoteLbl.Visible = False
                IPLabelGrpBx.Visible = False
                IpInfoLbl.Visible = False
                OrLbl.Visible = False
                ScanBtn.Visible = False
                ScanProgressBar1.Visible = False
                ScanLbl1.Visible = False
                IPAddressLstBx.Visible = False
                ScanErrorFlag = True

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Asks WMI for the configuration of every adapter with IP enabled and collects their addresses
    ''' into one comma-joined string. Addresses already among its entries are skipped.
    ''' The string is then split back into an array, one element per kept address.
    ''' </summary>
    Function LocalIPs() As String()
        ' First, call WMI to retrieve the IP addresses
        ' (Note: All IP addresses, even if the adapter is disabled and has been used before.
        ' We filter by using the IPEnabled property below.)
        Dim objMgmt As Object = GetObject("winmgmts:{impersonationLevel=impersonate}!\\.\root\cimv2")
        ' The calls on these Object variables are late-bound COM calls, resolved at run time,
        ' which Visual Basic allows only with Option Strict Off.
        Dim objNetAdapterConfigs As Object = objMgmt.ExecQuery("SELECT * FROM Win32_NetworkAdapterConfiguration WHERE IPEnabled = True")
        Dim strIPs As String = ""
        Dim strLine As String = ""
        For Each objAdapterConfig As Object In objNetAdapterConfigs
            ' Loop through the IP Addresses associated with each enabled network interface.
            ' Use For Each, in case an interface has more than one IP.
            For Each strLine In objAdapterConfig.IPAddress
                If ("," & strIPs & ",").IndexOf("," & strLine & ",") < 0 Then
                    If strIPs <> "" Then
                        strIPs &= ","
                    End If
                    strIPs &= strLine
                End If
            Next
        Next

        ' Splitting on the same comma used for joining gives back each kept address as one
        ' element, in the order the adapters returned them.
        Return strIPs.Split({","}, StringSplitOptions.None)
    End Function

End Class
