Imports System.Windows.Forms
Imports System.IO.Ports

Partial Public Class F4Setup
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' Runs in three separately guarded stages, so a failure in the defaults stage does not stop
	''' the host lookup, the IP list or the label text from being set.
	''' </summary>
	Protected Overridable Sub F4Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Dim ComputerName As String

		Try
			ThemeManager.ApplyTheme(Me)

			Dim Winver = Environment.OSVersion.Version
			' Skips scaling only when the OS version is exactly major 6, minor 1, or when
			' DisplayScale is already True; any other version gets scaled.
			If Not ((Winver.Major = 6 And Winver.Minor = 1) Or MainStartup.Menus.DisplayScale = True) Then
				FormScaler.ScaleForm(Me)
			End If

			TopMost = True
			' ScanErrorFlag ends True whenever scanning is off, alongside the hidden address
			' panel.
			If My.Forms.MainStartup.ScanEnabled = False Then
				IPNoteLbl.Visible = False
				IPLabelGrpBx.Visible = False
				IpInfoLbl.Visible = False
				ScanErrorFlag = True
			Else
				ScanErrorFlag = False
			End If
			' Needs at least two items in the list, or it throws into the Catch below.
			InputScaleCmBx.SelectedIndex = 1
			Dim i As Integer
			Dim j As Integer = 0

			' Blanks every entry containing a colon and copies the rest, in order, to the front of
			' ScannedArray; for {"a:b","c"}, IParray becomes {"","c"} and ScannedArray becomes
			' {"c"} with j ending at 1.
			For i = 0 To (IParray.Length - 1)
				If (IParray(i).IndexOf(":") <> -1) Then
					IParray(i) = ""
				Else
					ReDim Preserve ScannedArray(j)
					ScannedArray(j) = IParray(i)
					j = j + 1
				End If
			Next


			'Fills Comm Port drop down
			myPort = SerialPort.GetPortNames()
			' With no ports, UBound is -1 and the loop body never runs.
			For i = 0 To UBound(myPort, 1)
				PortCmboBx.Items.Add(myPort(i))
			Next

			' After the loop, i equals the port count (for three ports it ends at 3), so this
			' selects the first port only when at least one exists.
			If i > 0 Then
				PortCmboBx.Text = PortCmboBx.Items(0)
				PortCmboBx.SelectedIndex = 0
			End If


				' Takes effect only if the list already holds the string "9600".
				BaudRateCmboBx.SelectedItem = "9600"

				LoopCmboBx1.SelectedIndex = 0 'Enables Outputs 1 and 2
				LoopCmboBx2.SelectedIndex = 0 'Enables Outputs 3 and 4
				LoopCmboBx3.SelectedIndex = 1 'Enables Outputs 5 and 6

			SensorPresentBtn1.Text = "YES"
				SensorPresentBtn2.Text = "NO"
				SensorPresentBtn3.Text = "NO"

				'Updates these for the new outputs panel and therefore needed for testing with old hardware.
				OutButton1.Text = "Not Used"
				OutButton2.Text = "Not Used"
				OutButton3.Text = "Not Used"
				OutButton4.Text = "Not Used"
				OutButton5.Text = "Not Used"
				OutButton6.Text = "Not Used"
				OutButton7.Text = "Not Used"
				OutButton8.Text = "Not Used"
				AlarmButton1.Text = "Not Used"
				AlarmButton2.Text = "Not Used"
		Catch ex As Exception
			MessageBox.Show("Exception 1: " + ex.Message)
			MessageBox.Show("Stack Trace 1: " + vbNewLine + ex.StackTrace)
		End Try


		' Any failure in the host lookup is reported in two message boxes and then loading
		' continues.
		Try
			Dim myNewHost As Net.IPHostEntry
			myNewHost = Net.Dns.GetHostEntry(Net.Dns.GetHostName())
			Dim newIp As Net.IPAddress
			Dim newStr As String
			For Each newIp In myNewHost.AddressList
				If newIp.AddressFamily = Net.Sockets.AddressFamily.InterNetwork Then
					newStr = newIp.ToString
				End If
			Next
		Catch ex As Exception
			MessageBox.Show("Exception 2: " + ex.Message)
			MessageBox.Show("Stack Trace 2: " + vbNewLine + ex.StackTrace)
		End Try


		ComputerName = My.Computer.Name

		Try
			' Exceptions from the fill are reported the same way, so the note label is still set
			' afterwards.
			PopulateIPAddresses()
		Catch ex As Exception
			MessageBox.Show("Exception 3: " + ex.Message)
			MessageBox.Show("Stack Trace 3: " + vbNewLine + ex.StackTrace)
		End Try

		IPNoteLbl.Text = ComputerName & vbNewLine & "List of IP Addresses" & vbNewLine & "on this PC:"
		' Setting False and then True makes Checked always end True with a real value change,
		' which raises CheckedChanged even if the box was already checked.
		ModbusRTUCkBx.Checked = False
		ModbusRTUCkBx.Checked = True


	End Sub

End Class
