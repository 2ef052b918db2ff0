Imports AxMBAXPLib

''' <summary>
''' Turns polling back on for the controller on ComPort after DisableComs.Address: the blocks that
''' its family's ReadAllParameters.StartPolling path enables, chosen by the same settings. The
''' blocks themselves stay defined on the control, so nothing is read or redefined here.
''' </summary>
Public Class EnableComs
    Public Shared Sub Address(ComPort As AxMbaxp, SetupInfoTemp As SetupInfo)
        Select Case True
            Case SetupInfoTemp.F4ChannelNumber = 0
                WELVIMEXEnable.Comms(SetupInfoTemp, ComPort)
            Case SetupInfoTemp.F4ChannelNumber >= 1 And SetupInfoTemp.F4ChannelNumber <= 3
                Enable(ComPort, 34, 35, 36, 37, 38, 39, 40, 41, 19, 23, 29, 30, 122, 123, 184, 185, 186, 187)
                ReadAllParameters.EnableCommonPolling(ComPort, SetupInfoTemp, Nothing, 0, 0)
                Enable(ComPort, 162)
                TuneComs.Enable(ComPort, SetupInfoTemp)
                Select Case SetupInfoTemp.ZoneLoopComboBox1
                    Case 0 : Enable(ComPort, 25)
                    Case 1 : Enable(ComPort, 25, 126, 127, 154, 156, 138)
                    Case 2 : Enable(ComPort, 25)
                End Select
                Select Case SetupInfoTemp.ZoneLoopComboBox2
                    Case 0, 1 : Enable(ComPort, 26)
                End Select
                Select Case SetupInfoTemp.ZoneLoopComboBox3
                    Case 0 : Enable(ComPort, 25, 126, 127, 154)
                    Case 1 : Enable(ComPort, 25)
                End Select
                If SetupInfoTemp.ComType = True Then Enable(ComPort, 233)
            Case SetupInfoTemp.F4ChannelNumber >= 10 And SetupInfoTemp.F4ChannelNumber <= 11
                If SetupInfoTemp.ZoneButton1 = "YES" Then
                    Enable(ComPort, 29, 27, 25, 122, 142, 146, 88, 92, 93, 84)
                    If SetupInfoTemp.ZoneLoopComboBox1 = 1 Then Enable(ComPort, 71)
                End If
                If SetupInfoTemp.ZoneButton2 = "YES" Then Enable(ComPort, 30, 28, 26, 123, 143, 147, 89, 85)
                ReadAllParameters.EnableCommonPolling(ComPort, SetupInfoTemp, Nothing, 0, 0)
                Enable(ComPort, 9, 10)
                TuneComs.Enable(ComPort, SetupInfoTemp)
                If SetupInfoTemp.ComType = True Then Enable(ComPort, 234)
            Case SetupInfoTemp.F4ChannelNumber = 20
                Enable(ComPort, 180)
                ReadAllParameters.EnableCommonPolling_MCT4(ComPort, SetupInfoTemp, Nothing, 0, 0)
        End Select
    End Sub

    Private Shared Sub Enable(ComPort As AxMbaxp, ParamArray blocks() As Short)
        For Each block In blocks
            ComPort.UpdateEnable(block)
        Next
    End Sub
End Class
