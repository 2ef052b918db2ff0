''' <summary>
''' Lets the user switch one controller between Ethernet (an IPv4 address) and serial Modbus RTU
''' (COM port, baud rate, network address), then applies the choice to that controller's Modbus
''' control. On load, SelectForm.Used fills the class fields for the grid's current row, and the
''' form reads SetupInfoTemp to choose which group of controls to show. A stored IPAddress
''' containing "Slave" is how serial mode is recorded. The IP and address buttons gather input
''' through the Keyboard1 dialog into labels. Only ExitButton_Click copies those labels into
''' SetupInfoTemp and the control, reopens the connection, writes the XML file and triggers the main
''' refresh.
''' </summary>
Public Class Comms
    ''' <summary>
    ''' Starts as a standalone control instance. IPaddressBtn_Click replaces it with one of the main
    ''' form's fifty controls, and it is also passed to SelectForm.Used.
    ''' </summary>
    Private ComPort As AxMBAXPLib.AxMbaxp = New AxMBAXPLib.AxMbaxp
    Private ControlMain As Main1
    Private SetupInfoTemp As SetupInfo
    Private SetupEdit As SetupEdit

    Public Control As Control1
    Private Alarm11 As Alarm1
    Private Alarm22 As Alarm2
    ''' <summary>
    ''' ExitButton_Click declares its own local FileName, which hides this field. The save path
    ''' therefore comes from that local.
    ''' </summary>
    Private FileName As String = ""
    Private Tune As Tune
    Private DataLogSetup As DataLogSetup
    Private Limit As Limit
    Private ViewData As ViewData
    Private SetupGraph As SetupGraph
    Private NewTab As New TabPage
    Private F4SetupEdit As F4SetupEdit
    Private PMSetupEdit As PMSetupEdit
    Private IsLoaded As Boolean = False
    Private DataLogSettingsTemp As DataLogSettings
    Private Variables As Variables
    Private PidSets As PidSets
    Private Tolerance As Tolerance
    Private Analog As Analog
    Private Database As Database
    Private ReportSettingsTemp As ReportMgr
    ''' <summary>
    ''' Holds the result of SerialPort.GetPortNames, refilled each time the serial controls are
    ''' shown.
    ''' </summary>
    Private myPort As Array


    Private SoftAlarms As SoftAlarms
    Private ProfileEditor As ProfileEditor

    ''' <summary>
    ''' Settings go under the machine-wide application data folder, for example
    ''' C:\ProgramData\ProcessView\Settings, not a per-user folder.
    ''' </summary>
    Private folderPath As Object = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")


    Private Sub Comms_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ThemeManager.ApplyTheme(Me)
            FormScaler.ScaleForm(Me)
            ' The grid row index is zero-based, but the controller number used here is one-based.
            ' If the grid has no current row, .Index throws, and the empty Catch skips the rest of
            ' Load, leaving the designer defaults on screen.
            Dim row As Short = MainStartup.DataGridView1.CurrentRow.Index + 1
            MainStartup.SetupError = True
            ' The code reads SetupInfoTemp, and later FileName, after this call. It relies on Used
            ' to supply them for the given row.
            SelectForm.Used(row, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData,
                            SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            ' Serial mode has no separate flag. It is recognised only by "Slave" inside the stored
            ' IPAddress text, which ExitButton_Click writes as "Slave #: N".
            If SetupInfoTemp.IPAddress.ToString.Contains("Slave") Then
                ' This changes Checked from its designer default of False, so
                ' ModbusRTUCkBx_CheckedChanged runs here first. It repopulates the ports and
                ' retitles the form before the lines below repeat much of that work.
                ModbusRTUCkBx.Checked = True

                SerialTitleLbl.Visible = True
                PCComLbl.Visible = True
                PortCmboBx.Visible = True
                BaudRateLbl.Visible = True
                BaudRateCmboBx.Visible = True
                BaudRateCmboBx.SelectedItem = SetupInfoTemp.BaudRate
                NetworkAddrBtn.Visible = True
                AddressLbl.Visible = True
                NetworkAddr.Visible = True
                IPLabel.Visible = False

                myPort = IO.Ports.SerialPort.GetPortNames()

                Dim i As Integer
                Dim currentCom As String

                Me.PortCmboBx.Items.Clear()
                ' With no serial ports, UBound is -1, the loop body never runs and i stays 0. With
                ' three ports, i ends at 3.
                For i = 0 To UBound(myPort, 1)
                    Me.PortCmboBx.Items.Add(myPort(i))
                Next

                ' After the loop, i equals the number of ports, so the first port is preselected
                ' only when at least one exists.
                If i > 0 Then
                    PortCmboBx.Text = PortCmboBx.Items(0)
                End If

                currentCom = Convert.ToString(SetupInfoTemp.ComPort)
                currentCom = "COM" & currentCom
                PortCmboBx.FindString(currentCom)
                ' The stored port number then overrides that default as text.
                ' SetupInfoTemp.ComPort = 4 shows "COM4" even when no COM4 was found.
                PortCmboBx.Text = currentCom

                ' A stored rate of 0 means none was saved, so the first list entry (19200) is
                ' used.
                If SetupInfoTemp.BaudRate <> 0 Then
                    BaudRateCmboBx.Text = SetupInfoTemp.BaudRate
                Else
                    BaudRateCmboBx.SelectedIndex = 0
                End If

                ' Takes everything after the first colon. "Slave #: 5" gives " 5", and Trim makes
                ' it "5".
                NetworkAddr.Text = SetupInfoTemp.IPAddress.Substring(SetupInfoTemp.IPAddress.IndexOf(":") + 1).Trim()
            Else
                ModbusRTUCkBx.Checked = False
                IPLabel.Visible = True
                ' In Ethernet mode the stored IPAddress is the dotted address itself, shown
                ' unchanged.
                IPLabel.Text = SetupInfoTemp.IPAddress

                SerialTitleLbl.Visible = False
                PCComLbl.Visible = False
                PortCmboBx.Visible = False
                BaudRateLbl.Visible = False
                BaudRateCmboBx.Visible = False
                NetworkAddrBtn.Visible = False
                AddressLbl.Visible = False
                NetworkAddr.Visible = False
                ' Preselects 19200 so that ExitButton_Click has a defined index if the user later
                ' switches to serial.
                BaudRateCmboBx.SelectedIndex = 0
            End If
        Catch
        End Try


    End Sub

    Private Sub IPaddressBtn_Click(sender As Object, e As EventArgs) Handles IPaddressBtn.Click

        'Create a comport that matches the current loaded setupinfo
        Dim controllernumber As Int16 = MainStartup.DataGridView1.RowCount + 1
        ' Maps the grid row count plus one to a control by number. A count of 4 selects AxMbaxp5.
        ' Values outside 1 to 50 match no case and leave ComPort unchanged.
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


        ' Clearing the keyboard display first lets an empty result after the dialog mean that
        ' nothing was entered. The label is then left as it was.
        Keyboard1.Display1.Text = ""
        Keyboard1.ShowDialog()
        If Keyboard1.Display1.Text = "" Then

        Else
            Dim IP As System.Net.IPAddress = Nothing
            ' IPAddress.TryParse accepts any form .NET can parse, including shortened and IPv6
            ' forms, so text accepted here is not guaranteed to split into four dotted parts
            ' later.
            If System.Net.IPAddress.TryParse(Keyboard1.Display1.Text, IP) = False Then
                MsgBox("Invalid Address, Enter IP format as XXX.XXX.XXX.XXX", vbOKOnly + vbApplicationModal)
            Else
                ' Only the label changes here. Nothing reaches SetupInfoTemp or the control until
                ' Save and Exit.
                IPLabel.Text = Keyboard1.Display1.Text
            End If
        End If

    End Sub


    Private Sub NetworkAddrBtn_Click(sender As Object, e As EventArgs) Handles NetworkAddrBtn.Click

        Keyboard1.Display1.Text = ""
        Keyboard1.ShowDialog()

        If Keyboard1.Display1.Text = "" Then

        Else
            ' The accepted range is 1 to 247 inclusive: 0 and 248 are rejected, and 247 is
            ' accepted. Text that is not a whole number leaves 0 and is rejected too.
            Dim netAddr As Integer
            Integer.TryParse(Keyboard1.Display1.Text, netAddr)
            If netAddr < 248 And netAddr > 0 Then
                NetworkAddr.Text = Keyboard1.Display1.Text
            Else
                MessageBox.Show("Network Address must be between 1 and 247")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs the whole apply sequence in a fixed order: reload the row's objects, close the
    ''' connection, set the mode properties, license and open the connection, save the XML, update
    ''' the grid, close the form, then refresh the main list.
    ''' </summary>
    Private Sub ExitButton_Click(sender As Object, e As EventArgs) Handles ExitButton.Click

        Dim FileName As String = ""
        Dim row As Short = MainStartup.DataGridView1.CurrentRow.Index + 1
        SelectForm.Used(row, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData,
                        SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        ' The connection is closed before any address, port or framing property changes, and
        ' reopened once all of them are set.
        ComPort.CloseConnection()

        If ModbusRTUCkBx.Checked = False Then

            ' Copied before the empty-text default below, so GlobalVariables.IPaddr can be empty
            ' while SetupInfoTemp receives 192.168.0.222.
            GlobalVariables.IPaddr = IPLabel.Text

            If IPLabel.Text = "" Then
                IPLabel.Text = "192.168.0.222"
            End If

            Dim ip As String
            ip = IPLabel.Text

            Dim parts() As String = ip.Split(".")

            Try
                ComPort.IPAddr1 = parts(0)
                ComPort.IPAddr2 = parts(1)
                ComPort.IPAddr3 = parts(2)
                ComPort.IPAddr4 = parts(3)
                ComPort.ConnectTimeout = 5000
                ComPort.Connection = MBAXPLib.enumConnection.ctTCPIP
            Catch
                MessageBox.Show("IPAddress was entered in the wrong format XXX.XXX.XXX.XXX")
            End Try

            SetupInfoTemp.IPAddress = IPLabel.Text
            ' Ethernet mode always stores network address 1.
            SetupInfoTemp.NetworkAddr = 1

            ' Clears the ControllerExists flag that matches the one-based row, 1 to 50. Any other
            ' row clears nothing.
            Select Case row
                Case 1
                    MainStartup.ControllerExists1 = False
                Case 2
                    MainStartup.ControllerExists2 = False
                Case 3
                    MainStartup.ControllerExists3 = False
                Case 4
                    MainStartup.ControllerExists4 = False
                Case 5
                    MainStartup.ControllerExists5 = False
                Case 6
                    MainStartup.ControllerExists6 = False
                Case 7
                    MainStartup.ControllerExists7 = False
                Case 8
                    MainStartup.ControllerExists8 = False
                Case 9
                    MainStartup.ControllerExists9 = False
                Case 10
                    MainStartup.ControllerExists10 = False
                Case 11
                    MainStartup.ControllerExists11 = False
                Case 12
                    MainStartup.ControllerExists12 = False
                Case 13
                    MainStartup.ControllerExists13 = False
                Case 14
                    MainStartup.ControllerExists14 = False
                Case 15
                    MainStartup.ControllerExists15 = False
                Case 16
                    MainStartup.ControllerExists16 = False
                Case 17
                    MainStartup.ControllerExists17 = False
                Case 18
                    MainStartup.ControllerExists18 = False
                Case 19
                    MainStartup.ControllerExists19 = False
                Case 20
                    MainStartup.ControllerExists20 = False
                Case 21
                    MainStartup.ControllerExists21 = False
                Case 22
                    MainStartup.ControllerExists22 = False
                Case 23
                    MainStartup.ControllerExists23 = False
                Case 24
                    MainStartup.ControllerExists24 = False
                Case 25
                    MainStartup.ControllerExists25 = False
                Case 26
                    MainStartup.ControllerExists26 = False
                Case 27
                    MainStartup.ControllerExists27 = False
                Case 28
                    MainStartup.ControllerExists28 = False
                Case 29
                    MainStartup.ControllerExists29 = False
                Case 30
                    MainStartup.ControllerExists30 = False
                Case 31
                    MainStartup.ControllerExists31 = False
                Case 32
                    MainStartup.ControllerExists32 = False
                Case 33
                    MainStartup.ControllerExists33 = False
                Case 34
                    MainStartup.ControllerExists34 = False
                Case 35
                    MainStartup.ControllerExists35 = False
                Case 36
                    MainStartup.ControllerExists36 = False
                Case 37
                    MainStartup.ControllerExists37 = False
                Case 38
                    MainStartup.ControllerExists38 = False
                Case 39
                    MainStartup.ControllerExists39 = False
                Case 40
                    MainStartup.ControllerExists40 = False
                Case 41
                    MainStartup.ControllerExists41 = False
                Case 42
                    MainStartup.ControllerExists42 = False
                Case 43
                    MainStartup.ControllerExists43 = False
                Case 44
                    MainStartup.ControllerExists44 = False
                Case 45
                    MainStartup.ControllerExists45 = False
                Case 46
                    MainStartup.ControllerExists46 = False
                Case 47
                    MainStartup.ControllerExists47 = False
                Case 48
                    MainStartup.ControllerExists48 = False
                Case 49
                    MainStartup.ControllerExists49 = False
                Case 50
                    MainStartup.ControllerExists50 = False
            End Select

        Else
            ' NetworkAddr.Text is the designer default "1", a value parsed on load, or a value
            ' that passed the 1 to 247 check.
            SetupInfoTemp.NetworkAddr = Convert.ToInt16(NetworkAddr.Text)
            ' This exact format is what Comms_Load later detects by "Slave" and parses after the
            ' colon.
            SetupInfoTemp.IPAddress = "Slave #: " & NetworkAddr.Text
            ' Index 0 is "19200" in the designer's item order. Every other index, including -1
            ' when nothing is selected, is treated as 9600.
            If BaudRateCmboBx.SelectedIndex = 0 Then
                ComPort.BaudRate = MBAXPLib.enumBaud.cmbr19200
                SetupInfoTemp.BaudRate = 19200
            Else
                ComPort.BaudRate = MBAXPLib.enumBaud.cmbr9600
                SetupInfoTemp.BaudRate = 9600
            End If

            ' Serial framing is fixed at RTU, no parity, one stop bit and eight data bits. Only
            ' the port and baud rate come from the form.
            ComPort.ProtocolMode = MBAXPLib.enumMode.modeRTU
            ComPort.Parity = MBAXPLib.enumParity.parNone
            ComPort.StopBits = MBAXPLib.enumStopBits.stop1
            ComPort.DataBits = MBAXPLib.enumBits.bits8

            Dim comNum As Integer

            Try
                ' "COM7" becomes 7. When SelectedItem is Nothing, ToString throws, and the Catch
                ' reports the port as missing. Text that is not a number after removing "COM"
                ' leaves the port unchanged without a message.
                If Integer.TryParse(PortCmboBx.SelectedItem.ToString.Replace("COM", ""), comNum) Then
                    ComPort.Connection = comNum
                    SetupInfoTemp.ComPort = comNum
                End If
            Catch
                MessageBox.Show("COM Port not detected")
            End Try

        End If


        ' Licensing is applied in both modes, just before the connection is opened.
        ComPort.LicenseKey("XXXX-XXXX-XXXX-XXXX-XXXX-XXXX")

        ComPort.OpenConnection()

        If ComPort.GetLastError() <> 0 Then
            Dim Error_Renamed As Short
            Error_Renamed = ComPort.GetLastError()
        End If

        ' CreateDirectory builds any missing parent folders, so the first save on a new machine
        ' works.
        If Not System.IO.Directory.Exists(folderPath) Then
            System.IO.Directory.CreateDirectory(folderPath)
        End If

        ' The file name comes from SelectForm.Used for this row. The grid is updated only when
        ' SaveXML reports success.
        If File1.SaveXML(System.IO.Path.Combine(folderPath, FileName), SetupInfoTemp, GetType(SetupInfo)) = True Then
            MessageBox.Show("setup saved")
            ' WELVIMEXRowNumber is used directly as the grid's zero-based row index. The NetworkAddress
            ' cell shows either the IP address or the "Slave #: N" text.
            MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("WelvimexName").Value = SetupInfoTemp.WelvimexName
            MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("NetworkAddress").Value = SetupInfoTemp.IPAddress
        End If

        If SetupInfoTemp.WelvimexNumber <> 0 Then
            IPaddressBtn.Visible = False
            FactoryIPlbl.Visible = False
            IPLabel.Visible = False
            IPAddrLabel.Visible = False
            CommsTitle.Visible = False
        End If

        ' Button.PerformClick raises Click only when the button can be selected, which requires it
        ' to be visible. That is why it is shown first.
        MainStartup.RefreshBtn.Visible = True
        Me.Close()
        MainStartup.RefreshBtn.PerformClick()

    End Sub

    Private Sub ModbusRTUCkBx_CheckedChanged(sender As Object, e As EventArgs) Handles ModbusRTUCkBx.CheckedChanged

        ' Mirrors the visibility set in Comms_Load and also hides the Ethernet controls and
        ' retitles the form, which Load's serial branch does not do itself.
        If ModbusRTUCkBx.Checked Then
            SerialTitleLbl.Visible = True
            PCComLbl.Visible = True
            PortCmboBx.Visible = True
            BaudRateLbl.Visible = True
            BaudRateCmboBx.Visible = True
            NetworkAddrBtn.Visible = True
            AddressLbl.Visible = True
            NetworkAddr.Visible = True
            IPLabel.Visible = False
            FactoryIPlbl.Visible = False
            IPaddressBtn.Visible = False
            IPAddrLabel.Visible = False
            CommsTitle.Text = "Configure Serial Communications"

            ' The port list is read again each time serial mode is turned on, so ports plugged in
            ' after the form opened appear.
            myPort = IO.Ports.SerialPort.GetPortNames()

            Dim i As Integer
            Dim currentCom As String

            Me.PortCmboBx.Items.Clear()
            For i = 0 To UBound(myPort, 1)
                Me.PortCmboBx.Items.Add(myPort(i))
            Next

            ' As in Load, i equals the port count after the loop, so a default is chosen only when
            ' ports exist. The stored port text then replaces it.
            If i > 0 Then
                PortCmboBx.Text = PortCmboBx.Items(0)
            End If

            currentCom = Convert.ToString(SetupInfoTemp.ComPort)
            currentCom = "COM" & currentCom
            PortCmboBx.FindString(currentCom)
            PortCmboBx.Text = currentCom

            If SetupInfoTemp.BaudRate <> 0 Then
                BaudRateCmboBx.Text = SetupInfoTemp.BaudRate
            Else
                BaudRateCmboBx.SelectedIndex = 0
            End If
        Else
            ' Switching back restores the Ethernet controls but leaves the serial selections in
            ' place. ExitButton_Click ignores them while the box is unchecked.
            SerialTitleLbl.Visible = False
            PCComLbl.Visible = False
            PortCmboBx.Visible = False
            BaudRateLbl.Visible = False
            BaudRateCmboBx.Visible = False
            NetworkAddrBtn.Visible = False
            AddressLbl.Visible = False
            NetworkAddr.Visible = False
            IPLabel.Visible = True
            FactoryIPlbl.Visible = True
            IPaddressBtn.Visible = True
            IPAddrLabel.Visible = True
            CommsTitle.Text = "Configure Ethernet Communications"
        End If

    End Sub

End Class
