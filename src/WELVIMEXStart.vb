Public Class WELVIMEXStart
    ''' <summary>
    ''' Writes the profile number to register 16558 and then 1782 to register 16562. Both writes go
    ''' through operation slot 0 of a shared Modbus control chosen from SetupInfoTemp.
    ''' </summary>
    Public Shared Sub Profile(SetupInfoTemp As SetupInfo, ProfileNum As String)
        Dim WelvimexClient As New AxMBAXPLib.AxMbaxp
        Dim pnum As Integer = 0
        ' Integer.Parse throws on non-numeric ProfileNum before any connection is made.
        pnum = Integer.Parse(ProfileNum)
        pnum = pnum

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
            If SetupInfoTemp.IPAddress = "" Then SetupInfoTemp.IPAddress = "192.168.0.222"
            Dim s = SetupInfoTemp.IPAddress.ToString.Split(".")
            Try
                WelvimexClient.IPAddr1 = Integer.Parse(s(0))
                WelvimexClient.IPAddr2 = Integer.Parse(s(1))
                WelvimexClient.IPAddr3 = Integer.Parse(s(2))
                WelvimexClient.IPAddr4 = Integer.Parse(s(3))
                WelvimexClient.ConnectTimeout = 5000
            Catch
                MessageBox.Show("Invalid Ethernet IP Address: " & SetupInfoTemp.IPAddress)
                MainStartup.Close()
                Exit Sub
            End Try
        End If
        ' LicenseFlag is shared with the setpoint and stop routines, so the key is applied once
        ' per run, to whichever control is used first.
        If MainStartup.LicenseFlag = False Then
            WelvimexClient.LicenseKey("YOUR-LICENSE-KEY")
            MainStartup.LicenseFlag = True
        End If
        ' This assignment overrides the 5000 set in the Ethernet branch, so the final timeout is
        ' 10000 on both paths.
        WelvimexClient.ConnectTimeout = 10000
        If WelvimexClient.IsConnected = False Then
            WelvimexClient.OpenConnection()
        End If

        ' Slot 0 is defined for the profile-number write here and redefined at 16562 for the
        ' second write, which runs only after this wait ends.
        WelvimexClient.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 16558, MainStartup.UpdateRate0)
        WelvimexClient.Register(0, 0) = pnum
        WelvimexClient.UpdateOnce(0)
        Dim TotalCnt As Integer = 0
        While (WelvimexClient.IsBusy(0) = True And TotalCnt < MainStartup.TimeoutCount)
            TotalCnt = TotalCnt + 1
            If TotalCnt = MainStartup.TimeoutCount Then
                MessageBox.Show("85-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
            End If
        End While
        Dim FirstResult As Integer = WelvimexClient.GetResult(0)
        If FirstResult <> 0 And FirstResult <> 23 Then
            MessageBox.Show("Cant set profile number")
        End If

        WelvimexClient.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 16562, MainStartup.UpdateRate0)
        WelvimexClient.Register(0, 0) = 1782
        WelvimexClient.UpdateOnce(0)
        TotalCnt = 0
        While (WelvimexClient.IsBusy(0) = True And TotalCnt < MainStartup.TimeoutCount)
            TotalCnt = TotalCnt + 1
            If TotalCnt = MainStartup.TimeoutCount Then
                MessageBox.Show("47-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
            End If
        End While

        Dim Temp4 As Long = TotalCnt
        Dim TimeOutCnt As ULong = MainStartup.TimeoutCount
        ' GetResult(0) reflects only the last operation on slot 0; the first write's result is
        ' checked after its own wait.
        Dim Result As Integer = WelvimexClient.GetResult(0) ' message code 23 - copy successful

        If Result <> 0 And Result <> 23 Then
            MessageBox.Show("Cant set to step 1")
        End If
        MainStartup.Close()
    End Sub

End Class
