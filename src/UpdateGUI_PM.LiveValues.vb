Partial Public Class UpdateGUI_PM
    ''' <summary>
    ''' Live values of a PM from its poll blocks (ReadAllParameters.StartPolling_PM): every value is
    ''' a 32-bit float over two registers, so each block's first Float holds it (the heat power
    ''' block carries cool power as its second). Block 234, the serial marker, ends a serial cycle.
    ''' Other blocks are left to ProfileSerialGUI.
    ''' </summary>
    Public Shared Sub HandleEvents(ComPort As AxMBAXPLib.AxMbaxp, EventHandle As Short, SetupInfoTemp As SetupInfo, ControlMain As Main1, ControlForm As Control1, AlarmForm1 As Alarm1, AlarmForm2 As Alarm2, LimitForm As Limit, TuneForm As Tune, RowNum As Short, SetupGraph As SetupGraph, DatalogSetupForm As DataLogSetup, ProfileEditor As ProfileEditor, Variables As Variables, Analog As Analog, OpenLoop As OpenLoop, ByRef SerialComsFinished As Short, AnalogFormat As String, InputFormat As String, LoadCurrentFormat As String, ComPortNum As Short)
        Select Case EventHandle
            Case 1, 12
                ControlMain.ZoneValue1.Text = String.Format(InputFormat, ComPort.Float(EventHandle, 0)) & SetupInfoTemp.Unit1
            Case 2
                ControlMain.ZoneValue2.Text = String.Format(InputFormat, ComPort.Float(2, 0)) & SetupInfoTemp.Unit2
            Case 3
                ControlMain.ZoneValue3.Text = String.Format(InputFormat, ComPort.Float(3, 0)) & SetupInfoTemp.Unit3
            Case 25
                ControlMain.SPValue1.Text = String.Format(InputFormat, ComPort.Float(25, 0)) & SetupInfoTemp.Unit1
            Case 26
                ControlMain.SPValue2.Text = String.Format(InputFormat, ComPort.Float(26, 0)) & SetupInfoTemp.Unit2
            Case 4
                ControlMain.TargetSetpoint1.Text = String.Format(InputFormat, ComPort.Float(4, 0)) & SetupInfoTemp.Unit1
            Case 9
                ControlMain.TargetSetpoint2.Text = String.Format(InputFormat, ComPort.Float(9, 0)) & SetupInfoTemp.Unit2
            Case 5
                ControlMain.CurSPValue1.Text = String.Format(InputFormat, ComPort.Float(5, 0)) & SetupInfoTemp.Unit1
            Case 10
                ControlMain.CurSPValue2.Text = String.Format(InputFormat, ComPort.Float(10, 0)) & SetupInfoTemp.Unit2
            Case 29
                ControlMain.PIDHeatValue1.Text = String.Format(InputFormat, ComPort.Float(29, 0)) & " %"
                ControlMain.PIDCoolValue1.Text = String.Format(InputFormat, ComPort.Float(29, 1)) & " %"
            Case 30
                ControlMain.PIDHeatValue2.Text = String.Format(InputFormat, ComPort.Float(30, 0)) & " %"
                ControlMain.PIDCoolValue2.Text = String.Format(InputFormat, ComPort.Float(30, 1)) & " %"
            Case 234
                SerialComsFinished = 3
        End Select
    End Sub
End Class
