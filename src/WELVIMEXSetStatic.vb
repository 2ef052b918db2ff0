Public Class WELVIMEXSetStatic
    ''' <summary>
    ''' Writes one setpoint value to a controller loop through a shared Modbus control chosen from
    ''' SetupInfoTemp. It then waits for the write to finish and shows a message box on failure.
    ''' </summary>
    Public Shared Sub Setpoint(SetupInfoTemp As SetupInfo, LoopNum As String, SSValue As String)
        Dim SPaddr As Integer
        Dim PIDClient As New AxMBAXPLib.AxMbaxp
        Dim SetPointTemp As Double = 0

        ' Single.Parse uses the current culture and throws on non-numeric text before any
        ' connection is touched.
        SetPointTemp = Single.Parse(SSValue)
        ' An IPAddress text containing "Slave" selects the shared serial control; any other text
        ' is treated as a dotted Ethernet address for the shared Ethernet control.
        If SetupInfoTemp.IPAddress.ToString.Contains("Slave") Then
            PIDClient = MainStartup.AxMbaxp51Serial
            If SetupInfoTemp.BaudRate = 19200 Then
                PIDClient.BaudRate = 7
            Else : PIDClient.BaudRate = 5
            End If
            PIDClient.ProtocolMode = 0
            PIDClient.Parity = 0
            PIDClient.StopBits = 0
            PIDClient.DataBits = 1
            PIDClient.Connection = SetupInfoTemp.ComPort

        Else : PIDClient = MainStartup.AxMbaxp1
            PIDClient.Connection = 0
            ' An empty address is replaced with a default, and that value is written back into the
            ' caller's SetupInfoTemp.
            If SetupInfoTemp.IPAddress = "" Then SetupInfoTemp.IPAddress = "192.168.0.222"
            ' If the address has fewer than four parts or a part is not a number, an error is
            ' shown and no setpoint is written.
            Dim s = SetupInfoTemp.IPAddress.ToString.Split(".")
            Try
                PIDClient.IPAddr1 = Integer.Parse(s(0))
                PIDClient.IPAddr2 = Integer.Parse(s(1))
                PIDClient.IPAddr3 = Integer.Parse(s(2))
                PIDClient.IPAddr4 = Integer.Parse(s(3))
                PIDClient.ConnectTimeout = 5000
            Catch
                MessageBox.Show("Invalid Ethernet IP Address: " & SetupInfoTemp.IPAddress)
                MainStartup.Close()
                Exit Sub
            End Try
        End If
        If MainStartup.LicenseFlag = False Then
            PIDClient.LicenseKey("YOUR-LICENSE-KEY")
            MainStartup.LicenseFlag = True
        End If
        PIDClient.ConnectTimeout = 5000
        If PIDClient.IsConnected = False Then
            PIDClient.OpenConnection()
        End If
        ' Each loop's address is 160 above the previous one, from 2782 for loop 1 to 3262 for loop
        ' 4. Any other LoopNum leaves SPaddr at 0.
        Select Case LoopNum
            Case "1"
                SPaddr = 2782
            Case "2"
                SPaddr = 2942
            Case "3"
                SPaddr = 3102
            Case "4"
                SPaddr = 3262
        End Select

        ' Two registers are reserved because the 32-bit float written through Float(0, 0) spans
        ' two 16-bit Modbus registers.
        PIDClient.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, SPaddr, 2, MainStartup.UpdateRate0)
        PIDClient.Float(0, 0) = SetPointTemp
        PIDClient.UpdateOnce(0)
        Dim cnt As Integer = 0
        Do While (PIDClient.IsBusy(0) = True And cnt < MainStartup.TimeoutCount)
            cnt = cnt + 1
            If cnt = MainStartup.TimeoutCount Then
                MessageBox.Show("85-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
            End If
        Loop
        ' Result codes 0 and 23 both count as success; any other code is shown with its number.
        If PIDClient.GetResult(0) <> 0 And PIDClient.GetResult(0) <> 23 Then
            MessageBox.Show("Communication Error While Sending Setpoint, Error:" & PIDClient.GetResult(0).ToString)
        End If
        MainStartup.Close()
    End Sub
   
End Class
