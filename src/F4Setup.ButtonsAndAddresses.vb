Partial Public Class F4Setup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any text other than "Used", including whatever the button starts with, becomes "Used" on the
    ''' first click.
    ''' </summary>
    Private Sub Out1Button_Click(sender As Object, e As EventArgs) Handles OutButton1.Click
        If OutButton1.Text = "Used" Then
            OutButton1.Text = "Not Used"
        Else
            OutButton1.Text = "Used"
        End If
    End Sub

    ''' <summary>
    ''' OutButton2 through OutButton8 and both alarm buttons repeat this same toggle, each acting
    ''' only on its own text.
    ''' </summary>
    Private Sub OutButton2_Click(sender As Object, e As EventArgs) Handles OutButton2.Click
        If OutButton2.Text = "Used" Then
            OutButton2.Text = "Not Used"
        Else
            OutButton2.Text = "Used"

        End If
    End Sub

    Private Sub OutButton3_Click(sender As Object, e As EventArgs) Handles OutButton3.Click
        If OutButton3.Text = "Used" Then
            OutButton3.Text = "Not Used"
        Else
            OutButton3.Text = "Used"

        End If
    End Sub

    Private Sub OutButton4_Click(sender As Object, e As EventArgs) Handles OutButton4.Click
        If OutButton4.Text = "Used" Then
            OutButton4.Text = "Not Used"
        Else
            OutButton4.Text = "Used"

        End If
    End Sub

    Private Sub OutButton5_Click(sender As Object, e As EventArgs) Handles OutButton5.Click
        If OutButton5.Text = "Used" Then
            OutButton5.Text = "Not Used"
        Else
            OutButton5.Text = "Used"

        End If
    End Sub

    Private Sub OutButton6_Click(sender As Object, e As EventArgs) Handles OutButton6.Click
        If OutButton6.Text = "Used" Then
            OutButton6.Text = "Not Used"
        Else
            OutButton6.Text = "Used"

        End If
    End Sub

    Private Sub OutButton7_Click(sender As Object, e As EventArgs) Handles OutButton7.Click
        If OutButton7.Text = "Used" Then
            OutButton7.Text = "Not Used"
        Else
            OutButton7.Text = "Used"

        End If
    End Sub

    Private Sub OutButton8_Click(sender As Object, e As EventArgs) Handles OutButton8.Click
        If OutButton8.Text = "Used" Then
            OutButton8.Text = "Not Used"
        Else
            OutButton8.Text = "Used"

        End If
    End Sub

    ''' <summary>
    ''' The Handles clause ties this handler to AlarmButton1, whatever the method name says.
    ''' </summary>
    Private Sub AlarmButton1_Click(sender As Object, e As EventArgs) Handles AlarmButton1.Click
        If AlarmButton1.Text = "Used" Then
            AlarmButton1.Text = "Not Used"
        Else
            AlarmButton1.Text = "Used"

        End If
    End Sub

    Private Sub AlarmButton2_Click(sender As Object, e As EventArgs) Handles AlarmButton2.Click
        If AlarmButton2.Text = "Used" Then
            AlarmButton2.Text = "Not Used"
        Else
            AlarmButton2.Text = "Used"

        End If
    End Sub

    ''' <summary>
    ''' Validated fires only after the text box has lost focus and passed validation. So these
    ''' checks can warn but cannot keep focus or reject the text.
    ''' </summary>
    Private Sub NameTxtBx_Validated(sender As Object, e As EventArgs) Handles F4NameTxtBx.Validated
        ' An empty name shows a warning but still goes on to the duplicate check below.
        If F4NameTxtBx.Text = "" Then
            MessageBox.Show("WELVIMEX Name Field is Empty!  Please Enter a Unique Name for this WELVIMEX")
        End If

        ' Each grid row's WelvimexName cell is compared with the typed text. The first match shows a
        ' warning and leaves at once, so at most one duplicate message appears.
        For y As Integer = 0 To CShort(MainStartup.DataGridView1.Rows.Count - 1)
            If F4NameTxtBx.Text = MainStartup.DataGridView1.Rows(y).Cells("WelvimexName").Value Then
                MessageBox.Show("WELVIMEX Name Alread Exists!  Please Enter a Unique Name for this F4")
                Exit Sub
            End If
        Next
    End Sub

    Private Sub SensorPresentBtn1_Click(sender As Object, e As EventArgs) Handles SensorPresentBtn1.Click

        ' Only the exact text "NO" switches to "YES"; any other text switches back to "NO". The
        ' back color is Gainsboro in both branches, so only the fore color shows the state.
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
    ''' Same toggle as the first sensor button, acting on the second loop combo box.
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
    ''' Same toggle again, for the third sensor and the third loop combo box.
    ''' </summary>
    Private Sub SensorPresentBtn3_Click(sender As Object, e As EventArgs) Handles SensorPresentBtn3.Click

        If SensorPresentBtn3.Text = "NO" Then
            SensorPresentBtn3.ForeColor = Color.DarkGreen
            SensorPresentBtn3.BackColor = Color.Gainsboro
            SensorPresentBtn3.Text = "YES"
            LoopCmboBx3.Visible = True
        Else
            SensorPresentBtn3.ForeColor = Color.Black
            SensorPresentBtn3.BackColor = Color.Gainsboro
            SensorPresentBtn3.Text = "NO"
            LoopCmboBx3.Visible = False
        End If


    End Sub

    ''' <summary>
    ''' Opens the on-screen keyboard as a modal dialog and reads its Display1 text after it closes.
    ''' Clearing Display1 first means an empty result is treated as no entry and nothing changes.
    ''' </summary>
    Private Sub NetworkAddrBtn_Click(sender As Object, e As EventArgs) Handles NetworkAddrBtn.Click
        Dim y As Integer

        Keyboard1.Display1.Text = ""
        Keyboard1.ShowDialog()

        If Keyboard1.Display1.Text <> "" Then
            ' Keyboard text that is not a whole number leaves y at 0, which the range check
            ' rejects.
            Integer.TryParse(Keyboard1.Display1.Text, y)

            ' Valid addresses run from 1 to 247 inclusive. For example, 247 goes on to the
            ' duplicate check, while 0 or 248 shows the range message below.
            If y < 248 And y > 0 Then

                Dim ExistedFlag As Boolean = False
                Dim cellAddr As Integer

                For x As Integer = 0 To MainStartup.DataGridView1.Rows.Count - 1
                    ' Grid cells hold text such as "Slave #: 12". Removing the prefix leaves "12",
                    ' which is compared with the entered address as a number, so an entry of 12
                    ' matches that row.
                    If Integer.TryParse(MainStartup.DataGridView1.Item("NetworkAddress", x).Value.ToString.Replace("Slave #: ", ""), cellAddr) AndAlso cellAddr = y Then
                        MessageBox.Show("Duplicate Modbus network address found!  Please enter a new and unique address for the network.")
                        ExistedFlag = True
                        Exit For
                    End If
                Next

                ' The label is updated only when no row already uses the address, so a rejected
                ' entry leaves the earlier address in place.
                If ExistedFlag = False Then
                    NetworkAddr.Text = Keyboard1.Display1.Text
                End If

            Else
                MessageBox.Show("Network Address must be between 1 and 247")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Closes the form; nothing here copies the entered values anywhere.
    ''' </summary>
    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click

        Me.Close()

    End Sub


    ''' <summary>
    ''' Fills the six address labels from ScannedArray and colors each one green or red, depending
    ''' on whether CheckIPAddress finds it on the same network as IPLabel. Any exception along the
    ''' way hides the whole address area and sets ScanErrorFlag, so later calls skip the work.
    ''' </summary>
    Public Sub PopulateIPAddresses()

        'Find and display available IP addresses on this PC when "Scan IP Address" button is clicked
        'Must find if this program can ping an IP address or if comunications is not available.

        Dim ArraySize As Integer

        If ScanErrorFlag = True Then 'Dont bother do nothing


        Else
            Try
                ArraySize = ScannedArray.Length    'need to know how big the array is to make code cleaner so array will load into label text
                ' Labels past the array's length are hidden but keep their old text. When there
                ' are more than six entries, Case Else shows only the first six.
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
                    ' With eight addresses, for example, entries 6 and 7 are read by nothing in
                    ' this method.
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


                ' CheckIPAddress returns False for an index past the end of the array, so hidden
                ' labels get red text too. That color only shows if a later scan makes the label
                ' visible.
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

                ' The explanation label appears only when filling and coloring all finished
                ' without an exception.
                IpInfoLbl.Visible = True


            Catch ex As Exception
                ' Any failure above ends up here, such as ScannedArray being Nothing or an entry
                ' with a matching first part but no second part. The catch hides every part of the
                ' address display and records the failure.
                IPNoteLbl.Visible = False
                IPLabelGrpBx.Visible = False
                IpInfoLbl.Visible = False
                ScanErrorFlag = True


            End Try
        End If
    End Sub
    ''' <summary>
    ''' Queries WMI for every network adapter with IP enabled and collects all their addresses, IPv4
    ''' and IPv6 alike. It joins them into one comma-separated string, then splits that string back
    ''' into an array.
    ''' </summary>
    Public Function LocalIPs() As String()
        Dim objWMIService =
        GetObject("winmgmts:{impersonationLevel=impersonate}!\\.\root\cimv2")
        Dim objItems = objWMIService.ExecQuery("SELECT * FROM Win32_NetworkAdapterConfiguration WHERE IPEnabled = True")
        Dim ipList As String = ""
        Dim tmpIP As String = ""

        Dim item As Object

        For Each item In objItems
            Dim ip As Object
            ' IPAddress is an array property on each adapter and is read late-bound through Object
            ' variables, which only compiles with Option Strict Off.
            For Each ip In item.IPAddress
                tmpIP = CStr(ip)
                ' An address is added only if its text does not already appear in the list, which
                ' keeps an address reported by two adapters from showing twice.
                If ("," & ipList & ",").IndexOf("," & tmpIP & ",") < 0 Then
                    If ipList <> "" Then ipList &= ","
                    ipList &= tmpIP
                End If
            Next
        Next
        ' Splitting on commas gives one array entry per collected address, in the order WMI
        ' returned them.
        Return ipList.Split(",")
    End Function

    Public Function CheckIPAddress(ByVal index As Integer)
        Dim ScannedIP()  'used to break down the IP address so each portion of the IP address can be checked indivdually
        Dim ActiveIP()
        Dim PartIndex As Integer = 0
        Dim CheckFlag As Boolean = False

        'break down the scanned ip address into its sections

        If ScannedArray.Length > index Then

            ' Both addresses are split into parts here. If the first parts differ, the loop below
            ' exits before it reads a second part.
            ScannedIP = ScannedArray(index).Split(".")
            ActiveIP = IPLabel.Text.Split(".")

            'a do while loop is used to check the first two segments of the IP addresses to verify if IP address match.

            PartIndex = 0

            ' The loop runs at most twice, for parts 0 and 1. CheckFlag holds the result of the
            ' last comparison made, so it ends True only when both parts matched.
            Do
                ' Parts are compared as text, so "010" and "10" count as different.
                If ScannedIP(PartIndex) = ActiveIP(PartIndex) Then
                    CheckFlag = True
                Else
                    CheckFlag = False
                End If

                If CheckFlag = False Then
                    Exit Do
                End If
                PartIndex = PartIndex + 1
            Loop While PartIndex <= 1 'stops after the second pass

            Return CheckFlag  'return stores the value of the function

        Else
            CheckFlag = False
            Return CheckFlag  'return stores the value of the function
        End If

    End Function

    ' ----------- show / hide serial communication settings

    Private Sub ModbusRTUCkBx_CheckedChanged(sender As Object, e As EventArgs) Handles ModbusRTUCkBx.CheckedChanged

        ' Checking the box shows the serial port and baud rate controls, sets the rate to 9600,
        ' and hides the address scan area.
        If ModbusRTUCkBx.Checked = True Then
            PortCmboBx.Visible = True
            BaudRateCmboBx.SelectedItem = "9600"
            BaudRateCmboBx.Visible = True
            IPNoteLbl.Visible = False
            IpInfoLbl.Visible = False
            IPLabel0.Visible = False
            IPLabelGrpBx.Visible = False
            IPLabel.Visible = False
            IPaddressBtn.Visible = False
            PCComLbl.Visible = True
            PortCmboBx.Visible = True
            BaudRateLbl.Visible = True
            SerialTitleLbl.Visible = True
            CommsTitle.Visible = False
            ConnectLbl.Visible = False
            TestModbusBtn.Visible = True

        Else
            ' Unchecking first restores the network controls. The block below then overrides
            ' several of these settings according to ScanErrorFlag, so the final layout depends on
            ' that flag.
            PortCmboBx.Visible = False
            BaudRateCmboBx.Visible = False
            IPaddressBtn.Visible = True
            IPLabel0.Visible = True
            IPLabel.Visible = True
            PCComLbl.Visible = True
            PortCmboBx.Visible = True
            BaudRateLbl.Visible = False
            SerialTitleLbl.Visible = False
            CommsTitle.Visible = True
            TestModbusBtn.Visible = False

            ' After a good scan, the address list is shown and the serial port controls are hidden
            ' again.
            If ScanErrorFlag = False Then
                IPNoteLbl.Visible = True
                IpInfoLbl.Visible = True
                IPLabel0.Visible = True
                IPLabelGrpBx.Visible = True
                IPLabel.Visible = True
                IPaddressBtn.Visible = True
                PCComLbl.Visible = False
                PortCmboBx.Visible = False
                BaudRateLbl.Visible = False
                SerialTitleLbl.Visible = False
                CommsTitle.Visible = True
            Else 'there is no viable network connection.

                ' After a failed scan there is no address list to offer, so the serial port and
                ' baud rate controls stay visible next to the network controls.
                IPNoteLbl.Visible = False
                IPLabelGrpBx.Visible = False
                IpInfoLbl.Visible = False

                PCComLbl.Visible = True
                PortCmboBx.Visible = True
                BaudRateLbl.Visible = True
                BaudRateCmboBx.Visible = True
                SerialTitleLbl.Visible = True
                CommsTitle.Visible = False

            End If
        End If

    End Sub

End Class
