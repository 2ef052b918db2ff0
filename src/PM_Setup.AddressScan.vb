Imports AxMBAXPLib

Partial Public Class PM_Setup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole scan inside the click handler, on the UI thread. It picks a Modbus control by
    ''' the first missing settings file, shortens its connect timeout, then tries hosts 0 to 254 in
    ''' each visible, distinct label range. Every host that connects is listed. Afterwards it
    ''' restores the timeout to 5000 and shows either the list or a failure message. With all six
    ''' ranges distinct that is 6 × 255 = 1530 connection attempts before the handler returns.
    ''' </summary>
    Private Sub ScanBtn_Click(sender As Object, e As EventArgs) Handles ScanBtn.Click
        ' IpAddrTemp is the numeric form of the current host number. IPAddress holds the same
        ' number as text, starting at "0", and becomes the fourth address part.
        Dim IpAddrTemp As Integer = 0
        Dim IPAddress As String = "0"
        Dim SplitIPAddress(6) As String
        Dim SplitIp

        SplitIp = IPAddress.Split(".")

        Dim TabVariable As Int16

        TabVariable = MainStartup.DataGridView1.RowCount + 1

        Dim file_var As Int16
        Dim FileNotCreatedFlag As Int16
        Dim folderName As String
        Dim IPAddress1Split() As String
        Dim IPAddress2Split() As String
        Dim IPAddress3Split() As String
        Dim IPAddress4Split() As String
        Dim IPAddress5Split() As String
        Dim IPAddress6Split() As String


        ' This starting value survives only when all fifty settings files exist. In that case the
        ' Select Case below sets a control only if RowCount + 1 lies between 1 and 50; any other
        ' value leaves ComPort as it was.
        file_var = MainStartup.DataGridView1.RowCount + 1
        FileNotCreatedFlag = 0
        ' Settings live in ProcessView\Settings under the machine-wide application data folder.
        ' Their presence decides which slot, and so which control, the scan uses.
        folderName = System.IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")

        ' First of fifty checks that find the lowest-numbered missing SettingsWELVIMEX<n>.XML. Each
        ' later check runs only while the flag is still 0, so the first gap wins. Example: files 1
        ' to 3 exist and 4 is missing, so file_var = 4 and checks 5 to 50 are skipped.
        If IO.File.Exists(folderName & "\SettingsWELVIMEX1.XML") = False Then
            file_var = 1
            FileNotCreatedFlag = 1
        End If

        ' Same pattern as above for slot 2. Every block up to slot 50 differs only in the file
        ' number and the value written to file_var.
        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX2.XML") = False Then
                file_var = 2
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX3.XML") = False Then
                file_var = 3
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX4.XML") = False Then
                file_var = 4
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX5.XML") = False Then
                file_var = 5
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX6.XML") = False Then
                file_var = 6
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX7.XML") = False Then
                file_var = 7
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX8.XML") = False Then
                file_var = 8
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX9.XML") = False Then
                file_var = 9
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX10.XML") = False Then
                file_var = 10
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX11.XML") = False Then
                file_var = 11
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX12.XML") = False Then
                file_var = 12
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX13.XML") = False Then
                file_var = 13
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX14.XML") = False Then
                file_var = 14
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX15.XML") = False Then
                file_var = 15
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX16.XML") = False Then
                file_var = 16
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX17.XML") = False Then
                file_var = 17
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX18.XML") = False Then
                file_var = 18
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX19.XML") = False Then
                file_var = 19
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX20.XML") = False Then
                file_var = 20
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX21.XML") = False Then
                file_var = 21
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX22.XML") = False Then
                file_var = 22
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX23.XML") = False Then
                file_var = 23
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX24.XML") = False Then
                file_var = 24
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX25.XML") = False Then
                file_var = 25
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX26.XML") = False Then
                file_var = 26
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX27.XML") = False Then
                file_var = 27
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX28.XML") = False Then
                file_var = 28
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX29.XML") = False Then
                file_var = 29
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX30.XML") = False Then
                file_var = 30
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX31.XML") = False Then
                file_var = 31
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX32.XML") = False Then
                file_var = 32
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX33.XML") = False Then
                file_var = 33
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX34.XML") = False Then
                file_var = 34
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX35.XML") = False Then
                file_var = 35
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX36.XML") = False Then
                file_var = 36
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX37.XML") = False Then
                file_var = 37
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX38.XML") = False Then
                file_var = 38
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX39.XML") = False Then
                file_var = 39
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX40.XML") = False Then
                file_var = 40
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX41.XML") = False Then
                file_var = 41
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX42.XML") = False Then
                file_var = 42
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX43.XML") = False Then
                file_var = 43
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX44.XML") = False Then
                file_var = 44
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX45.XML") = False Then
                file_var = 45
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX46.XML") = False Then
                file_var = 46
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX47.XML") = False Then
                file_var = 47
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX48.XML") = False Then
                file_var = 48
                FileNotCreatedFlag = 1
            End If
        End If

        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX49.XML") = False Then
                file_var = 49
                FileNotCreatedFlag = 1
            End If
        End If

        ' Last slot checked. If SettingsWELVIMEX50.XML also exists, no block has changed file_var since
        ' it was set from the grid's row count.
        If FileNotCreatedFlag = 0 Then
            If IO.File.Exists(folderName & "\SettingsWELVIMEX50.XML") = False Then
                file_var = 50
                FileNotCreatedFlag = 1
            End If
        End If

        FileNotCreatedFlag = 0

        ' Turns the slot number into one of MainStartup's AxMbaxp controls. There is no Case Else,
        ' so any value outside 1 to 50 keeps the previous ComPort, which is Nothing on a first
        ' click.
        Select Case file_var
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

        ' A short timeout for the scan so each unreachable host gives up quickly. It is put back
        ' to 5000 only after all six range blocks have run.
        ComPort.ConnectTimeout = 100
        ComPort.Connection = 0 ' the sweep is over Ethernet; the controls start on a COM port

        ' Called on the chosen control before any connection is opened.
        ComPort.LicenseKey("XXXX-XXXX-XXXX-XXXX-XXXX-XXXX")
        ' Becomes True when any host in any range connects, and chooses between the success and
        ' failure endings below.
        Dim FOUND_ONE_FLAG As Boolean = False

        ' The list is hidden and emptied at the start, so a second click lists only the hosts
        ' this scan finds.
        IPAddressLstBx.Visible = False
        IPAddressLstBx.Items.Clear()
        ' Cleared as before the first scan, so the selections the success path makes below run no
        ' connection test; the success path sets it again for the operator's choice.
        ListBoxFlag = False
        If IPLbl1.Visible = True Then
            IPAddress1Split = IPLbl1.Text.Split(".")
            ComPort.IPAddr1 = (IPAddress1Split(0))
            ComPort.IPAddr2 = (IPAddress1Split(1))
            ComPort.IPAddr3 = (IPAddress1Split(2))
            ScanLbl1.Visible = True
            ScanLbl1.Text = "Scanning...in Progress"
            ScanLbl1.ForeColor = Color.Green
            ScanProgressBar1.Visible = True

            ' The host number restarts at 0 for every range, so each range is walked from its
            ' first host.
            IPAddress = "0"

            ' Range 1 is always scanned; a later range is skipped when it repeats an earlier one.
                ' 255 attempts per range. The host number starts at 0 and rises by one each pass,
                ' so it always equals ScanProgressIdx and host 255 is never tried. The progress
                ' bar's Maximum must be at least 254, or setting Value throws
                ' ArgumentOutOfRangeException.
                For ScanProgressIdx = 0 To 254 Step 1

                    ScanProgressBar1.Value = ScanProgressIdx

                    ' The fourth address part is the only one that changes inside the loop. After
                    ' OpenConnection, IsConnected decides whether this host counts as found.
                    ComPort.IPAddr4 = (IPAddress)
                    ComPort.OpenConnection()
                    If ComPort.IsConnected = True Then
                        IPAddressLstBx.Items.Add(ComPort.IPAddr1.ToString & "." _
                                                 & ComPort.IPAddr2.ToString & "." _
                                                 & ComPort.IPAddr3.ToString & "." _
                                                 & IPAddress)

                        FOUND_ONE_FLAG = True

                    End If
                    ' Closed after every attempt, whether or not it connected, so the next
                    ' OpenConnection starts from a closed control.
                    ComPort.CloseConnection()

                    ' IPAddress always holds digits written by this loop, so the parse succeeds.
                    ' Example: "7" parses to 7, becomes 8 and is stored as "8" for the next host.
                    Integer.TryParse(IPAddress, IpAddrTemp)
                    IpAddrTemp = IpAddrTemp + 1
                    IPAddress = IpAddrTemp.ToString
                Next
        End If

        ' Range 2 reuses the same control and progress bar, so the bar is reset before the prefix
        ' is replaced. The label is hidden and then shown again within this block, so it ends
        ' visible.
        If IPlbl2.Visible = True Then
            If IPEqual(IPLbl1.Text, IPlbl2.Text) = False Then
                ScanProgressBar1.Value = 0
                IPAddress2Split = IPlbl2.Text.Split(".")
                ComPort.IPAddr1 = (IPAddress2Split(0))
                ComPort.IPAddr2 = (IPAddress2Split(1))
                ComPort.IPAddr3 = (IPAddress2Split(2))
                ScanLbl1.Visible = False
                ScanLbl1.Text = "Scanning...in Progress"
                ScanLbl1.ForeColor = Color.Green
                ScanProgressBar1.Visible = True
                ScanLbl1.Visible = True

                IPAddress = "0"

                ' Same host walk as range 1, with the prefix taken from IPlbl2.
                For ScanProgressIdx = 0 To 254 Step 1

                    ScanProgressBar1.Value = ScanProgressIdx
                    ComPort.IPAddr4 = IPAddress
                    ComPort.OpenConnection()
                    If ComPort.IsConnected = True Then
                        IPAddressLstBx.Items.Add(ComPort.IPAddr1.ToString & "." _
                                                 & ComPort.IPAddr2.ToString & "." _
                                                 & ComPort.IPAddr3.ToString & "." _
                                                 & IPAddress)

                        FOUND_ONE_FLAG = True

                    End If
                    ComPort.CloseConnection()
                    Integer.TryParse(IPAddress, IpAddrTemp)
                    IpAddrTemp = IpAddrTemp + 1
                    IPAddress = IpAddrTemp.ToString
                Next
            End If
        End If

        ' Range 3 is scanned only if IPEqual reports it differs from both labels 1 and 2, so a
        ' range that repeats an earlier one is not scanned twice. Because And, not AndAlso, is
        ' used, every IPEqual call runs. Earlier labels are compared even when they are hidden.
        If IPLbl3.Visible = True Then
            If ((IPEqual(IPLbl1.Text, IPLbl3.Text)) = False) And
(IPEqual(IPlbl2.Text, IPLbl3.Text) = False) Then
                ScanProgressBar1.Value = 0
                IPAddress3Split = IPLbl3.Text.Split(".")
                ComPort.IPAddr1 = (IPAddress3Split(0))
                ComPort.IPAddr2 = (IPAddress3Split(1))
                ComPort.IPAddr3 = (IPAddress3Split(2))
                ScanLbl1.Visible = True
                ScanLbl1.Text = "Scanning...in Progress"
                ScanLbl1.ForeColor = Color.Green
                ScanProgressBar1.Visible = True

                IPAddress = "0"

                For ScanProgressIdx = 0 To 254 Step 1

                    ScanProgressBar1.Value = ScanProgressIdx
                    ComPort.IPAddr4 = IPAddress
                    ComPort.OpenConnection()
                    If ComPort.IsConnected = True Then
                        IPAddressLstBx.Items.Add(ComPort.IPAddr1.ToString & "." _
                                                 & ComPort.IPAddr2.ToString & "." _
                                                 & ComPort.IPAddr3.ToString & "." _
                                                 & IPAddress)

                        FOUND_ONE_FLAG = True

                    End If
                    ComPort.CloseConnection()
                    Integer.TryParse(IPAddress, IpAddrTemp)
                    IpAddrTemp = IpAddrTemp + 1
                    IPAddress = IpAddrTemp.ToString
                Next
            End If
        End If

        ' Range 4 must differ from labels 1 to 3 under IPEqual. From here on, a found host also
        ' makes the list visible during the scan.
        If IPLbl4.Visible = True Then
            If ((IPEqual(IPLbl1.Text, IPLbl4.Text)) = False) And
(IPEqual(IPlbl2.Text, IPLbl4.Text) = False) And
(IPEqual(IPLbl3.Text, IPLbl4.Text) = False) Then
                ScanProgressBar1.Value = 0
                IPAddress4Split = IPLbl4.Text.Split(".")
                ComPort.IPAddr1 = (IPAddress4Split(0))
                ComPort.IPAddr2 = (IPAddress4Split(1))
                ComPort.IPAddr3 = (IPAddress4Split(2))
                ScanLbl1.Visible = True
                ScanLbl1.Text = "Scanning...in Progress"
                ScanLbl1.ForeColor = Color.Green
                ScanProgressBar1.Visible = True

                IPAddress = "0"

                For ScanProgressIdx = 0 To 254 Step 1

                    ScanProgressBar1.Value = ScanProgressIdx
                    ComPort.IPAddr4 = IPAddress
                    ComPort.OpenConnection()
                    If ComPort.IsConnected = True Then
                        ' In ranges 4 to 6 the list appears as soon as the first host answers. In
                        ' ranges 1 to 3 it stays hidden until the success branch.
                        IPAddressLstBx.Visible = True
                        IPAddressLstBx.Items.Add(ComPort.IPAddr1.ToString & "." _
                                                 & ComPort.IPAddr2.ToString & "." _
                                                 & ComPort.IPAddr3.ToString & "." _
                                                 & IPAddress)

                        FOUND_ONE_FLAG = True

                    End If
                    ComPort.CloseConnection()
                    Integer.TryParse(IPAddress, IpAddrTemp)
                    IpAddrTemp = IpAddrTemp + 1
                    IPAddress = IpAddrTemp.ToString
                Next
            End If
        End If

        ' Range 5 must differ from labels 1 to 4 under IPEqual. Its scan is otherwise identical to
        ' range 4.
        If IPLbl5.Visible = True Then
            If ((IPEqual(IPLbl1.Text, IPLbl5.Text)) = False) And
(IPEqual(IPlbl2.Text, IPLbl5.Text) = False) And
(IPEqual(IPLbl3.Text, IPLbl5.Text) = False) And
(IPEqual(IPLbl4.Text, IPLbl5.Text) = False) Then
                ScanProgressBar1.Value = 0
                IPAddress5Split = IPLbl5.Text.Split(".")
                ComPort.IPAddr1 = (IPAddress5Split(0))
                ComPort.IPAddr2 = (IPAddress5Split(1))
                ComPort.IPAddr3 = (IPAddress5Split(2))
                ScanLbl1.Visible = True
                ScanLbl1.Text = "Scanning...in Progress"
                ScanLbl1.ForeColor = Color.Green
                ScanProgressBar1.Visible = True

                IPAddress = "0"

                For ScanProgressIdx = 0 To 254 Step 1

                    ScanProgressBar1.Value = ScanProgressIdx
                    ComPort.IPAddr4 = IPAddress
                    ComPort.OpenConnection()
                    If ComPort.IsConnected = True Then
                        IPAddressLstBx.Visible = True
                        IPAddressLstBx.Items.Add(ComPort.IPAddr1.ToString & "." _
                                                 & ComPort.IPAddr2.ToString & "." _
                                                 & ComPort.IPAddr3.ToString & "." _
                                                 & IPAddress)

                        FOUND_ONE_FLAG = True

                    End If
                    ComPort.CloseConnection()
                    Integer.TryParse(IPAddress, IpAddrTemp)
                    IpAddrTemp = IpAddrTemp + 1
                    IPAddress = IpAddrTemp.ToString
                Next
            End If
        End If

        ' Range 6 is compared with all five earlier labels, so the number of IPEqual calls grows
        ' with the label's position.
        If IPLbl6.Visible = True Then
            If ((IPEqual(IPLbl1.Text, IPLbl6.Text)) = False) And
(IPEqual(IPlbl2.Text, IPLbl6.Text) = False) And
(IPEqual(IPLbl3.Text, IPLbl6.Text) = False) And
(IPEqual(IPLbl4.Text, IPLbl6.Text) = False) And
(IPEqual(IPLbl5.Text, IPLbl6.Text) = False) Then
                ScanProgressBar1.Value = 0
                IPAddress6Split = IPLbl6.Text.Split(".")
                ComPort.IPAddr1 = (IPAddress6Split(0))
                ComPort.IPAddr2 = (IPAddress6Split(1))
                ComPort.IPAddr3 = (IPAddress6Split(2))
                ScanLbl1.Visible = True
                ScanLbl1.Text = "Scanning...in Progress"
                ScanLbl1.ForeColor = Color.Green
                ScanProgressBar1.Visible = True

                IPAddress = "0"

                For ScanProgressIdx = 0 To 254 Step 1

                    ScanProgressBar1.Value = ScanProgressIdx
                    ComPort.IPAddr4 = IPAddress
                    ComPort.OpenConnection()
                    If ComPort.IsConnected = True Then
                        IPAddressLstBx.Visible = True
                        IPAddressLstBx.Items.Add(ComPort.IPAddr1.ToString & "." _
                                                 & ComPort.IPAddr2.ToString & "." _
                                                 & ComPort.IPAddr3.ToString & "." _
                                                 & IPAddress)

                        FOUND_ONE_FLAG = True

                    End If
                    ComPort.CloseConnection()
                    Integer.TryParse(IPAddress, IpAddrTemp)
                    IpAddrTemp = IpAddrTemp + 1
                    IPAddress = IpAddrTemp.ToString
                Next
            End If
        End If


        ' Restored here for whatever uses this control next. On the success path below, the
        ' control is also left addressed at the last listed host.
        ComPort.ConnectTimeout = 5000


        ' Reached true only if at least one host connected, so the list has items. The Count check
        ' below additionally guards the loop.
        If FOUND_ONE_FLAG = True Then

            Dim IPListSplit() As String

            If IPAddressLstBx.Items.Count > 0 Then
                Dim i As Integer = 0
                For i = 0 To (IPAddressLstBx.Items.Count - 1)
                    IPAddressLstBx.SelectedIndex = i
                    IPListSplit = IPAddressLstBx.SelectedItem.ToString.Split(".")
                    ComPort.IPAddr1 = (IPListSplit(0))
                    ComPort.IPAddr2 = (IPListSplit(1))
                    ComPort.IPAddr3 = (IPListSplit(2))
                    ComPort.IPAddr4 = (IPListSplit(3))
                    ' SelectedIndex was just set to i, which lies in range, so this branch is
                    ' always taken. Items were added as strings, so writing each back as its own
                    ' ToString leaves the text unchanged.
                    If IPAddressLstBx.SelectedIndex > -1 Then
                        IPAddressLstBx.Items(IPAddressLstBx.SelectedIndex) = IPAddressLstBx.SelectedItem.ToString
                    End If


                Next i
            End If
            ScanLbl1.ForeColor = Color.Navy
            ' Four-line success message shown above the list while the operator picks a device.
            ScanLbl1.Text = "Success!" & vbCrLf & "PM IP Addresses Found!" & vbCrLf & "Select a PM below" & vbCrLf & "to connect to:"
            IPAddressLstBx.Visible = True
            ListBoxFlag = True
            ' Clears the selection made by the loop, so no address is preselected and the operator
            ' has to choose one.
            IPAddressLstBx.SelectedIndex = -1
            ScanProgressBar1.Visible = False

            ' Leaving here skips the failure handling below, which would otherwise hide the list
            ' just filled.
            Exit Sub

        End If

        ' Failure path, reached only when no host in any scanned range connected: the list is
        ' hidden and the status turns red.
        IPAddressLstBx.Visible = False

        ScanLbl1.Text = "No PM IP Addresses found!"
        ScanLbl1.ForeColor = Color.Red

        ' The success indicator and the connect prompt are hidden so nothing suggests a device is
        ' ready.
        ThumbsUpPxBx.Visible = False

        ConnectLbl.Visible = False

        ' The bar is hidden whatever value the last range left it at.
        ScanProgressBar1.Visible = False


    End Sub
End Class
