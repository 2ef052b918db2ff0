Imports System.Data.OleDb
Imports System.Data.SQLite
Imports System.IO.Ports
Imports System.Net.Mail
Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports Microsoft.Office.Interop

''' <summary>
''' Reads the controller's units register over Modbus and sets the degree-symbol text on the main
''' form, and in some cases writes a units value back, but only when the channel number is zero.
''' Every exchange follows the same pattern: queue a request, trigger one update, then poll IsBusy
''' up to TimeoutCount times, setting the shared CommError flag and showing a numbered message when
''' the count runs out. A loop that ends before the count runs out clears the flag, even when it
''' was already set on entry.
''' </summary>
Public Class Read

    Public Shared Sub WELVIMEXUnits(ByVal SetupInfoTemp As SetupInfo, ByVal ControlMain As Main1, ByVal ComPort As AxMBAXPLib.AxMbaxp)
        If SetupInfoTemp.F4ChannelNumber = 0 Then
            Dim MyIp As Integer = 0
            ' Picks the address shown in the error text: the port's fourth IP octet if it is
            ' nonzero, otherwise the setup's network address.
            If ComPort.IPAddr4 = 0 Then
                MyIp = SetupInfoTemp.NetworkAddr
            Else
                MyIp = ComPort.IPAddr4
            End If
            ' Queues a read of one holding register at UnitsAddr from slave 1; the value lands in
            ' the port's register buffer after the update.
            ComPort.ReadHoldingRegisters(ControlMain.COMMSPort, 1, ControlMain.UnitsAddr, 1, MainStartup.UpdateRate0)
            ComPort.UpdateOnce(ControlMain.COMMSPort)
            Dim i As Integer = 0
            ' Counts loop passes rather than time, so the wait ends when the port goes idle or the
            ' count is reached.
            While ComPort.IsBusy(ControlMain.COMMSPort) And i < MainStartup.TimeoutCount
                i = i + 1
                If i = MainStartup.TimeoutCount Then
                    MessageBox.Show("53-Communications Error " + MyIp.ToString + " Please check serial port settings, Ethernet IP Adress and or restart PC")
                    ControlMain.CommError = True
                End If
            End While
            ' Only a loop that reached TimeoutCount counts as a timeout; for example, with
            ' TimeoutCount 100 and i ending at 100, CommError stays True.
            If i < MainStartup.TimeoutCount Then
                ControlMain.CommError = False
            End If
            ControlMain.Units0 = ComPort.Register(ControlMain.COMMSPort, 0)
            Dim F4Units As Short = ComPort.Register(ControlMain.COMMSPort, 24)
            ' A register value of 30 selects °F; any other value selects °C.
            If ControlMain.Units0 = "30" Then
                ControlMain.Units = Chr(176) + "F"
            Else
                ControlMain.Units = Chr(176) + "C"
            End If

            ' Units are written back only when buffer slot 24 reads 15. With Units0 at 30, the
            ' value 30 is written to ModbusUnitsAddr, and a write that finishes in time exits
            ' early.
            If F4Units = 15 Then
                If ControlMain.Units0 = 30 Then
                    ComPort.PresetSingleRegister(ControlMain.COMMSPort, SetupInfoTemp.NetworkAddr, ControlMain.ModbusUnitsAddr, MainStartup.UpdateRate0)
                    ' The value to send goes into buffer slot 0 before UpdateOnce carries out the
                    ' preset.
                    ComPort.Register(ControlMain.COMMSPort, 0) = 30
                    ComPort.UpdateOnce(ControlMain.COMMSPort)

                    i = 0
                    While ComPort.IsBusy(ControlMain.COMMSPort) And i < MainStartup.TimeoutCount
                        i = i + 1
                        If i = MainStartup.TimeoutCount Then
                            MessageBox.Show("54-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                            ControlMain.CommError = True
                        End If
                    End While
                    If i < MainStartup.TimeoutCount Then
                        ControlMain.CommError = False
                        Exit Sub
                    End If
                End If
            ElseIf ControlMain.Units0 = 15 Then
                ' When slot 24 is not 15 but Units0 is 15, the value 15 is written back the same
                ' way.
                ComPort.PresetSingleRegister(ControlMain.COMMSPort, SetupInfoTemp.NetworkAddr, ControlMain.ModbusUnitsAddr, MainStartup.UpdateRate0)
                ComPort.Register(ControlMain.COMMSPort, 0) = 15
                ComPort.UpdateOnce(ControlMain.COMMSPort)
                i = 0
                While ComPort.IsBusy(ControlMain.COMMSPort) And i < MainStartup.TimeoutCount
                    i = i + 1
                    If i = MainStartup.TimeoutCount Then
                        MessageBox.Show("55-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                        ControlMain.CommError = True
                    End If
                End While
                If i < MainStartup.TimeoutCount Then
                    ControlMain.CommError = False
                End If
            End If
        End If
    End Sub
End Class
