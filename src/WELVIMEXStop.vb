Public Class WELVIMEXStop
    ''' <summary>
    ''' Writes the value 148 to register 16566 on the controller at SetupInfoTemp.NetworkAddr
    ''' through a shared Modbus control. It shows a message box when the result is neither 0 nor 23.
    ''' </summary>
    Public Shared Sub Profile(SetupInfoTemp As SetupInfo)
        Dim WelvimexClient As New AxMBAXPLib.AxMbaxp
        ' The serial settings are written onto the shared serial control on every call, so they
        ' persist for later users of that control.
        If SetupInfoTemp.IPAddress.ToString.Contains("Slave") Then
            WelvimexClient = MainStartup.AxMbaxp51Serial
            If SetupInfoTemp.BaudRate = 19200 Then
                WelvimexClient.BaudRate = 7
            Else : WelvimexClient.BaudRate = 5
            End If
            WelvimexClient.ProtocolMode = 0
            WelvimexClient.Parity = 0
            WelvimexClient.StopBits = 0
            WelvimexClient.DataBits = 1
            WelvimexClient.Connection = SetupInfoTemp.ComPort

        Else : WelvimexClient = MainStartup.AxMbaxp1
            WelvimexClient.Connection = 0
            ' An empty address is replaced with a default, and that value is written back into the
            ' caller's SetupInfoTemp.
            If SetupInfoTemp.IPAddress = "" Then SetupInfoTemp.IPAddress = "192.168.0.222"
            Dim s = SetupInfoTemp.IPAddress.ToString.Split(".")
            Try
                WelvimexClient.IPAddr1 = Integer.Parse(s(0))
                WelvimexClient.IPAddr2 = Integer.Parse(s(1))
                WelvimexClient.IPAddr3 = Integer.Parse(s(2))
                WelvimexClient.IPAddr4 = Integer.Parse(s(3))
                WelvimexClient.ConnectTimeout = 5000
            Catch
                MessageBox.Show("Cant Stop Profile, Please check Ethernet IP Adress")
                MainStartup.Close()
                Exit Sub
            End Try
        End If
        If MainStartup.LicenseFlag = False Then
            WelvimexClient.LicenseKey("YOUR-LICENSE-KEY")
            MainStartup.LicenseFlag = True
        End If
        ' This overrides the 5000 set in the Ethernet branch, so the final timeout is 10000 on
        ' both paths.
        WelvimexClient.ConnectTimeout = 10000
        If WelvimexClient.IsConnected = False Then
            WelvimexClient.OpenConnection()
        End If
        WelvimexClient.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 16566, MainStartup.UpdateRate0)
        WelvimexClient.Register(0, 0) = 148

        WelvimexClient.UpdateOnce(0)
        Dim TotalCnt As Integer = 0
        ' The loop counts polls without pausing between them, so the real time allowed by
        ' TimeoutCount depends on how fast the loop runs.
        While (WelvimexClient.IsBusy(0) = True And TotalCnt < MainStartup.TimeoutCount)
            TotalCnt = TotalCnt + 1
            If TotalCnt = MainStartup.TimeoutCount Then
                MessageBox.Show("85-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
            End If
        End While
        Dim Temp4 As Long = TotalCnt
        Dim TimeOutCnt As ULong = MainStartup.TimeoutCount
        Dim Result As Integer = WelvimexClient.GetResult(0) ' message code 23 - copy successful

        ' Any other result code is reported with a fixed message that does not include the code.
        If Result <> 0 And Result <> 23 Then
            MessageBox.Show("Cant Stop Profile")
        End If
        MainStartup.Close()
    End Sub
End Class
