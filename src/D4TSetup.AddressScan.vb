Imports System.Xml.XPath
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Threading

Partial Public Class D4TSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every tick while the timer is enabled, so the slot search, the SelectForm.Used call
    ''' and the address scan are all repeated each time. An empty Catch swallows any exception, so a
    ''' failure leaves the screen as it was until the next tick.
    ''' </summary>
    Private Sub D4TScanTimer_Tick(sender As Object, e As EventArgs) Handles D4TScanTimer.Tick
        Dim ListInit As String = "0"
        Dim DeviceAddress(6) As String
        Dim SettingsFileName As String
        Dim TempSring2 As Short
        Dim i As Short
        Dim SlotFoundFlag As Boolean
        Try
            DeviceAddress = ListInit.Split(".")
            SettingsFileName = ""
            ' Starting slot number is one past the rows already in the MainStartup grid. It is
            ' kept only if every checked settings file already exists.
            TempSring2 = CShort(MainStartup.DataGridView1.RowCount + 1)
            i = CShort(MainStartup.DataGridView1.RowCount + 1)

            SlotFoundFlag = False


            ' All settings files live in the common application data folder, so the slot search
            ' sees the same files for every Windows user on the PC.
            Dim NewProfileSCADAPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")


            ' The SettingsWELVIMEX1..SettingsWELVIMEX50 files are checked in ascending order. Each later
            ' check runs only while SlotFoundFlag is still False. Example: grid has 3 rows, files
            ' 1 and 2 exist, file 3 is missing, so i becomes 3 and the remaining checks are
            ' skipped.
            If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX1.XML") = False Then
                i = 1
                SlotFoundFlag = True
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX2.XML") = False Then
                    i = 2
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX3.XML") = False Then
                    i = 3
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX4.XML") = False Then
                    i = 4
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX5.XML") = False Then
                    i = 5
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX6.XML") = False Then
                    i = 6
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX7.XML") = False Then
                    i = 7
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX8.XML") = False Then
                    i = 8
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX9.XML") = False Then
                    i = 9
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX10.XML") = False Then
                    i = 10
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX11.XML") = False Then
                    i = 11
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX12.XML") = False Then
                    i = 12
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX13.XML") = False Then
                    i = 13
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX14.XML") = False Then
                    i = 14
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX15.XML") = False Then
                    i = 15
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX16.XML") = False Then
                    i = 16
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX17.XML") = False Then
                    i = 17
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX18.XML") = False Then
                    i = 18
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX19.XML") = False Then
                    i = 19
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX20.XML") = False Then
                    i = 20
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX21.XML") = False Then
                    i = 21
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX22.XML") = False Then
                    i = 22
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX23.XML") = False Then
                    i = 23
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX24.XML") = False Then
                    i = 24
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX25.XML") = False Then
                    i = 25
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX26.XML") = False Then
                    i = 26
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX27.XML") = False Then
                    i = 27
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX28.XML") = False Then
                    i = 28
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX29.XML") = False Then
                    i = 29
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX30.XML") = False Then
                    i = 30
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX31.XML") = False Then
                    i = 31
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX32.XML") = False Then
                    i = 32
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX33.XML") = False Then
                    i = 33
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX34.XML") = False Then
                    i = 34
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX35.XML") = False Then
                    i = 35
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX36.XML") = False Then
                    i = 36
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX37.XML") = False Then
                    i = 37
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX38.XML") = False Then
                    i = 38
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX39.XML") = False Then
                    i = 39
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX40.XML") = False Then
                    i = 40
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX41.XML") = False Then
                    i = 41
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX42.XML") = False Then
                    i = 42
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX43.XML") = False Then
                    i = 43
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX44.XML") = False Then
                    i = 44
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX45.XML") = False Then
                    i = 45
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX46.XML") = False Then
                    i = 46
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX47.XML") = False Then
                    i = 47
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX48.XML") = False Then
                    i = 48
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX49.XML") = False Then
                    i = 49
                    SlotFoundFlag = True
                End If
            End If

            If SlotFoundFlag = False Then
                If File.Exists(NewProfileSCADAPath & "\" & "SettingsWELVIMEX50.XML") = False Then
                    i = 50
                    SlotFoundFlag = True
                End If
            End If

            SlotFoundFlag = False


            ' Passes the chosen slot number i and this form's shared references to
            ' SelectForm.Used. SettingsFileName is still the empty string at this point.
            SelectForm.Used(i, ControlMain, ComPort, SetupInfoTemp, Control, Alarm1, Alarm2, SettingsFileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            ' The license key is applied to the Modbus control again after SelectForm.Used and
            ' before any scan call.
            ComPort.LicenseKey("YOUR-LICENSE-KEY")

            ' The label texts set by PopulateIPAddresses drive the scan. Only visible labels are
            ' passed to D4TScanIP.Adresses.
            If IPLbl1.Visible = True Then
                ScanLbl1.Visible = True
                D4TScanIP.Adresses(IPLbl1.Text)

            End If
            ' Each later label is scanned only if IPEqual1 returns False against every earlier
            ' label. Example: if IPlbl2 matches IPLbl1, only IPLbl1's address is scanned for that
            ' pair.
            If IPlbl2.Visible = True Then
                If IPEqual1(IPLbl1.Text, IPlbl2.Text) = False Then
                    D4TScanIP.Adresses(IPlbl2.Text)
                End If
            End If
            If IPLbl3.Visible = True Then
                If IPEqual1(IPLbl1.Text, IPLbl3.Text) = False And IPEqual1(IPlbl2.Text, IPLbl3.Text) = False Then
                    D4TScanIP.Adresses(IPLbl3.Text)
                End If
            End If

            If IPLbl4.Visible = True Then
                If IPEqual1(IPLbl1.Text, IPLbl4.Text) = False And IPEqual1(IPlbl2.Text, IPLbl4.Text) = False And IPEqual1(IPLbl3.Text, IPLbl4.Text) = False Then
                    D4TScanIP.Adresses(IPLbl4.Text)
                End If
                ScanProgressBar.Value = 40
            End If
            If IPLbl5.Visible = True Then
                If IPEqual1(IPLbl1.Text, IPLbl5.Text) = False And IPEqual1(IPlbl2.Text, IPLbl5.Text) = False And IPEqual1(IPLbl3.Text, IPLbl5.Text) = False And IPEqual1(IPLbl4.Text, IPLbl5.Text) = False Then
                    D4TScanIP.Adresses(IPLbl5.Text)
                End If
            End If

            If IPLbl6.Visible = True Then
                If IPEqual1(IPLbl1.Text, IPLbl6.Text) = False And IPEqual1(IPlbl2.Text, IPLbl6.Text) = False And IPEqual1(IPLbl3.Text, IPLbl6.Text) = False And
                                IPEqual1(IPLbl4.Text, IPLbl6.Text) = False And IPEqual1(IPLbl5.Text, IPLbl6.Text) = False Then
                    D4TScanIP.Adresses(IPLbl6.Text)
                End If
            End If

            ' The result display is updated only when at least one address label is visible. With
            ' no labels shown, the progress bar and scan text are left as they are.
            If IPLbl1.Visible = True Or IPlbl2.Visible = True Or IPLbl3.Visible = True Or IPLbl4.Visible = True Or IPLbl5.Visible = True Or IPLbl6.Visible = True Then
                ScanProgressBar.Visible = False
                If IPfoundFlag = True Then 'there is at least 1 WELVIMEX found
                    ScanLbl1.ForeColor = Color.Green
                    IPAddressLstBx.Visible = True
                    ' ListBoxFlag must be set before SelectedIndex is changed below. Selecting
                    ' index 0 raises IPAddressLstBx_SelectedIndexChanged, which then runs the
                    ' duplicate check and connection attempt for a single found controller without
                    ' user input.
                    ListBoxFlag = True
                    If IPAddressLstBx.Items.Count = 1 Then
                        IPAddressLstBx.SelectedIndex = 0
                        ScanLbl1.Text = "D4T Discovered On Network:"
                    Else
                        ' With several controllers, no item is preselected, so the user's click
                        ' triggers the connection. Setting -1 also raises the selection handler,
                        ' but its SelectedIndex <> -1 guard makes it do nothing.
                        IPAddressLstBx.SelectedIndex = -1
                        ScanLbl1.Text = "Multiple D4T's Discovered" & Chr(13) & Chr(10) & "Choose a D4T to Add:" 'Allows Multi line text to fit into label.
                    End If
                Else
                    ' When no controller is found, the list is hidden and the connection
                    ' indicators are cleared. This covers the case where a previous tick had shown
                    ' a success.
                    IPAddressLstBx.Visible = False

                    ScanLbl1.Text = "No D4T IP Addresses found!"
                    ScanLbl1.ForeColor = Color.Red
                    ThumbsUpPxBx.Visible = False
                    ConnectLbl.Visible = False


                End If


            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors ScannedArray into the six fixed address labels and shows only as many labels as
    ''' there are entries. Entries beyond the sixth are not shown.
    ''' </summary>
    Public Sub PopulateIPAddresses()
        If ScanErrorFlag = True Then Exit Sub
        Try
            Dim IPIndex As Integer
            ' Reading Length throws when ScannedArray has never been assigned. The Catch below
            ' then hides the address widgets and latches ScanErrorFlag.
            IPIndex = ScannedArray.Length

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


                ' Seven or more entries fill all six labels from the first six array items. The
                ' rest are ignored.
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

            IpInfoLbl.Visible = True
        Catch ex As Exception
            ' Any failure hides every address-related control and sets ScanErrorFlag, so later
            ' calls return at the guard above instead of failing again.
            IPNoteLbl.Visible = False
            IPLabelGrpBx.Visible = False
            IpInfoLbl.Visible = False
            OrLbl.Visible = False
            ScanLbl1.Visible = False
            IPAddressLstBx.Visible = False
            ScanErrorFlag = True
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the first three dot-separated parts of ScannedArray(index) equal
    ''' those of IPLabel.Text. It stops at the first part that differs. Example: a.b.c.20 against
    ''' a.b.c.5 gives True, while a.b.d.20 against a.b.c.5 gives False at the third part. The fourth
    ''' part is never compared.
    ''' </summary>
    Public Function CheckIPAddress(index As Integer)
        Dim x As Integer
        Dim Match As Boolean = False
        Dim ScannedParts() As Object
        Dim LabelParts() As Object

        ' The comparison is text-based, so "010" and "10" count as different. If either address
        ' has fewer than three parts, the index in the loop goes past the end and throws, and
        ' nothing in this function catches it.
        ScannedParts = ScannedArray(index).Split(".")
        LabelParts = IPLabel.Text.Split(".")
        x = 0
        Do
            If ScannedParts(x) = LabelParts(x) Then
                Match = True
            Else
                Match = False
            End If
            If Match = False Then
                Exit Do
            End If
            x = x + 1
        Loop While x <= 2

        Return Match
    End Function


    ''' <summary>
    ''' Loads the four address parts into the Modbus control, opens an Ethernet connection, and then
    ''' reports on the IsConnected state rather than on OpenConnection's return value. On success it
    ''' moves the user to the second tab and fills in the controller name.
    ''' </summary>
    Private Sub CheckWELVIMEXConnection(ComPort As AxMBAXPLib.AxMbaxp, IPAddress1 As String)
        Dim TempIPArray() As String
        Try
            TempIPArray = IPAddress1.Split(".")
            ' Each part is converted with CShort, so the address must have at least four numeric
            ' parts. Otherwise an exception reaches the Catch below, which shows the exception
            ' text and stack trace.
            ComPort.IPAddr1 = CShort(TempIPArray(0))
            ComPort.IPAddr2 = CShort(TempIPArray(1))
            ComPort.IPAddr3 = CShort(TempIPArray(2))
            ComPort.IPAddr4 = CShort(TempIPArray(3))
            ComPort.ConnectTimeout = 5000
            ComPort.Connection = MBAXPLib.enumConnection.Ethernet
            ComPort.LicenseKey("YOUR-LICENSE-KEY")
            ' A connection that is already open is closed first, so OpenConnection always uses
            ' the address loaded above.
            If ComPort.IsConnected = True Then
                ComPort.CloseConnection()
            End If
            If ComPort.IsConnected = False Then
                If ComPort.OpenConnection = True Then
                End If
            End If
            If ComPort.IsConnected = True Then
                ThumbsUpPxBx.Visible = True
                ConnectLbl.Visible = True
                ConnectLbl.ForeColor = Color.Green
                ConnectLbl.Font = New System.Drawing.Font("Arial", 16, FontStyle.Bold)
                ConnectLbl.Text = "Ethernet Port" & Chr(13) & Chr(10) & "Opened!" 'Allows Multi line text to fit into label.
                IPLabel.Text = IPAddress1
                IPAddrLbl.Text = "IP Address: " & IPAddress1

                ' The scan timer is stopped before the tab switch, so ticks no longer redo the
                ' slot search once a controller is connected. SetupTab_SelectedIndexChanged then
                ' sets the timer again based on the new tab's text.
                D4TScanTimer.Enabled = False

                ' This raises SetupTab_SelectedIndexChanged, which calls D4TInitConfig.TabPage
                ' while FirstTimeFlag is False. That happens before the name box below is filled.
                SetupTab.SelectedIndex = 1
                Dim BaudRateSelectIndex As Integer
                BaudRateSelectIndex = IPAddressLstBx.SelectedIndex
                ' When nothing is selected (for example, right after IPaddressBtn_Click added a
                ' typed address), the last list item is used. Setting SelectedIndex here raises
                ' the list's selection handler, which acts only when ListBoxFlag is True.
                If BaudRateSelectIndex = -1 Then
                    BaudRateSelectIndex = IPAddressLstBx.Items.Count - 1
                    IPAddressLstBx.SelectedIndex = BaudRateSelectIndex
                End If

                Dim TempIndex As Integer
                ' List items take the form "address name". The name is the text after the first
                ' space. Example: "a.b.c.d Oven2" gives "Oven2". An item with no space, such as a
                ' typed address, gets the placeholder "D4T Name".
                TempIndex = IPAddressLstBx.Items.Item(BaudRateSelectIndex).IndexOf(" ")
                If TempIndex <> -1 Then
                    NameTxtBx.Text = IPAddressLstBx.Items.Item(BaudRateSelectIndex).ToString.Substring(TempIndex + 1, IPAddressLstBx.Items.Item(BaudRateSelectIndex).ToString.Length - (TempIndex + 1))
                    ' NUL characters are removed from the name before it is shown.
                    NameTxtBx.Text = NameTxtBx.Text.Replace(Chr(0), String.Empty)
                Else
                    NameTxtBx.Text = "D4T Name"
                End If
                MessageBox.Show("Connection Successful!, you will now be switched to the Sensor Setup Screen.Please make sure that all sensors being used in your application are enabled and check that the units assigned for each sensor is correct or change the units if custom")

            Else
                ThumbsUpPxBx.Visible = False
                ConnectLbl.Visible = False
                ' On failure, the control's last error code is appended to the message. The timer
                ' is stopped here too, so the scan does not resume by itself after a failed
                ' connection.
                Dim Errorcode = ComPort.GetLastError()
                MessageBox.Show("Connection Unsuccessful! Make sure your PC and the D4T are on the same Network Subnet AddressMake sure that the Modbus TCP Enable is set to Yes and Modbus Word Order is set to  Low High under the Settings\Network\Ethernet Menu  Please read the help file Section: Getting Started   Error Code:" & Errorcode.ToString)
                D4TScanTimer.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show("Exception 7: " & ex.Message)
            MessageBox.Show("Stack Trace 7: " & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Connects to the controller the user picked, unless its address already appears in the
    ''' NetworkAddress column of the MainStartup grid. Nothing happens while ListBoxFlag is False or
    ''' while no item is selected.
    ''' </summary>
    Private Sub IPAddressLstBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles IPAddressLstBx.SelectedIndexChanged
        Dim SelectedAddress As String = ""
        Dim SpaceIndex As Integer
        Dim y As Integer
        Dim Duplicate As Boolean = False
        If (ListBoxFlag = True And IPAddressLstBx.SelectedIndex <> -1) Then
            SelectedAddress = IPAddressLstBx.SelectedItem.ToString
            ' Only the text before the first space is compared. The name that follows the address
            ' in a list item is ignored.
            SpaceIndex = SelectedAddress.IndexOf(" ")
            If SpaceIndex <> -1 Then
                SelectedAddress = SelectedAddress.Substring(0, SpaceIndex)
            End If

            For y = 0 To MainStartup.DataGridView1.Rows.Count - 1
                ' The duplicate test is an exact string match against every existing row, so
                ' differently formatted text for the same address is not caught.
                If SelectedAddress = MainStartup.DataGridView1.Rows(y).Cells("NetworkAddress").Value?.ToString Then
                    MessageBox.Show("Duplicate IP Address Selected that is already installed!  Select a different one!")
                    Duplicate = True
                    Exit For
                End If
            Next
            If Duplicate = False Then
                CheckWELVIMEXConnection(ComPort, SelectedAddress)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lets the user type an address on the Keyboard1 dialog, validates it, adds it to the list and
    ''' tries to connect. An empty entry (nothing typed) skips straight to refreshing the labels or
    ''' re-enabling the scan.
    ''' </summary>
    Private Sub IPaddressBtn_Click(sender As Object, e As EventArgs) Handles IPaddressBtn.Click
        Dim temp5 As Short
        Dim TempIPArray() As String
        Dim IPaddress As System.Net.IPAddress

        Try
            Dim WELVIMEXCount As Short

            temp5 = CShort(MainStartup.DataGridView1.RowCount)
            WELVIMEXCount = CShort(MainStartup.DataGridView1.RowCount)

            Keyboard1.Display1.Text = ""
            ' The scan timer is stopped while the modal keypad is open, so ticks do not change the
            ' list under the user.
            D4TScanTimer.Enabled = False
            Keyboard1.ShowDialog()
            If Keyboard1.Display1.Text <> "" Then
                ' IPAddress.TryParse also accepts forms with fewer than four dotted parts. For
                ' example, a single number parses, but the split below then has no fourth part.
                ' That is refused inside the inner Try before any octet is stored, which shows the
                ' format message and restarts the scan timer.
                If System.Net.IPAddress.TryParse(Keyboard1.Display1.Text, IPaddress) = False Then
                    MsgBox("Invalid Address, Enter IP format as XXX.XXX.XXX.XXX")
                Else
                    TempIPArray = Keyboard1.Display1.Text.Split(".")
                    Try
                        If TempIPArray.Length < 4 Then Throw New FormatException()
                        ComPort.IPAddr1 = CShort(TempIPArray(0))
                        ComPort.IPAddr2 = CShort(TempIPArray(1))
                        ComPort.IPAddr3 = CShort(TempIPArray(2))
                        ComPort.IPAddr4 = CShort(TempIPArray(3))
                        IPLabel.Text = Keyboard1.Display1.Text
                        ' The typed address is added to the list without a name. Selecting it
                        ' raises the list's selection handler, which does the duplicate check and
                        ' connection only when ListBoxFlag is True.
                        IPAddressLstBx.Items.Add(Keyboard1.Display1.Text)
                        IPAddressLstBx.SelectedIndex = IPAddressLstBx.Items.Count - 1
                        If ScanErrorFlag = False Then
                            PopulateIPAddresses()
                        End If

                        Dim mypc = My.Computer.Name
                        ' The label text starts with the PC's name and then spans three lines,
                        ' using CR/LF pairs.
                        IPNoteLbl.Text = mypc & Chr(13) & Chr(10) & "List of IP Addresses" & Chr(13) & Chr(10) & "on this PC:" 'Allows Multi line text to fit into label.
                        If ListBoxFlag = False Then
                            ListBoxFlag = True
                            IPAddressLstBx_SelectedIndexChanged(IPAddressLstBx, EventArgs.Empty)
                            ListBoxFlag = False
                        End If

                        ' The list is hidden after the connection attempt, whatever the result.
                        IPAddressLstBx.Visible = False

                    Catch ex As FormatException
                        MessageBox.Show("IPAddress was entered in the wrong format XXX.XXX.XXX.XXX")
                        D4TScanTimer.Enabled = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                        D4TScanTimer.Enabled = True
                    End Try
                End If
            End If
            ' After a successful scan, the labels are refreshed from ScannedArray. After a latched
            ' scan error, the timer is restarted instead, so scanning goes on.
            If ScanErrorFlag = False Then
                PopulateIPAddresses()
            Else
                D4TScanTimer.Enabled = True
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Keeps the scan timer running only while a tab titled "Communications" is shown. When the
    ''' second tab is entered, it hands off to D4TInitConfig.TabPage. The timer check uses the tab's
    ''' text, while the hand-off uses its index.
    ''' </summary>
    Private Sub SetupTab_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SetupTab.SelectedIndexChanged
        Dim SelectedPage As TabPage
        SelectedPage = SetupTab.SelectedTab
        If SelectedPage IsNot Nothing Then
            If SelectedPage.Text = "Communications" Then
                D4TScanTimer.Enabled = True
            Else
                D4TScanTimer.Enabled = False
            End If
        End If
        ' D4TInitConfig.TabPage is called each time tab index 1 is selected while FirstTimeFlag is
        ' False, including the switch made by CheckWELVIMEXConnection after a successful connect.
        If SetupTab.SelectedIndex = 1 Then
            If FirstTimeFlag = False Then
                D4TInitConfig.TabPage(ControlMain, Me, ComPort)
            Else
                FirstTimeFlag = True
            End If
        End If
        Select Case SetupTab.SelectedIndex

            Case 0

            Case 1

            Case Else
        End Select
    End Sub

End Class
