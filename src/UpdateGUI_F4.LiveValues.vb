Partial Public Class UpdateGUI_F4
    ''' <summary>
    ''' Live values of an F4 from its poll blocks (ReadAllParameters.StartPolling_F4): zone
    ''' temperatures and setpoints are integers with the implied decimals of F4Divisor1 to 3, output
    ''' power is in hundredths of a percent. Block 233, the serial marker, ends a serial cycle.
    ''' Other blocks are left to ProfileSerialGUI.
    ''' </summary>
    Public Shared Sub HandleEvents(ComPort As AxMBAXPLib.AxMbaxp, EventHandle As Short, SetupInfoTemp As SetupInfo, ControlMain As Main1, ControlForm As Control1, AlarmForm1 As Alarm1, AlarmForm2 As Alarm2, LimitForm As Limit, TuneForm As Tune, RowNum As Short, SetupGraph As SetupGraph, DatalogSetupForm As DataLogSetup, ProfileEditor As ProfileEditor, Variables As Variables, Analog As Analog, OpenLoop As OpenLoop, ByRef SerialComsFinished As Short, AnalogFormat As String, InputFormat As String, LoadCurrentFormat As String, ComPortNum As Short)
        Select Case EventHandle
            Case 1, 12
                ControlMain.ZoneValue1.Text = String.Format(InputFormat, ComPort.Register(EventHandle, 0) / ControlMain.F4Divisor1) & SetupInfoTemp.Unit1
            Case 2
                ControlMain.ZoneValue2.Text = String.Format(InputFormat, ComPort.Register(2, 0) / ControlMain.F4Divisor2) & SetupInfoTemp.Unit2
            Case 3
                ControlMain.ZoneValue3.Text = String.Format(InputFormat, ComPort.Register(3, 0) / ControlMain.F4Divisor3) & SetupInfoTemp.Unit3
            Case 25
                ControlMain.SPValue1.Text = String.Format(InputFormat, ComPort.Register(25, 0) / ControlMain.F4Divisor1) & SetupInfoTemp.Unit1
            Case 26
                ControlMain.SPValue2.Text = String.Format(InputFormat, ComPort.Register(26, 0) / ControlMain.F4Divisor2) & SetupInfoTemp.Unit2
            Case 4
                ControlMain.TargetSetpoint1.Text = String.Format(InputFormat, ComPort.Register(4, 0) / ControlMain.F4Divisor1) & SetupInfoTemp.Unit1
            Case 5
                ControlMain.CurSPValue1.Text = String.Format(InputFormat, ComPort.Register(5, 0) / ControlMain.F4Divisor1) & SetupInfoTemp.Unit1
            Case 29
                ControlMain.PIDHeatValue1.Text = String.Format(InputFormat, ComPort.Register(29, 0) / 100) & " %"
            Case 19
                ControlMain.PIDCoolValue1.Text = String.Format(InputFormat, ComPort.Register(19, 0) / 100) & " %"
            Case 30
                ControlMain.PIDHeatValue2.Text = String.Format(InputFormat, ComPort.Register(30, 0) / 100) & " %"
            Case 23
                ControlMain.PIDCoolValue2.Text = String.Format(InputFormat, ComPort.Register(23, 0) / 100) & " %"
            Case 233
                SerialComsFinished = 2
        End Select
    End Sub
End Class
