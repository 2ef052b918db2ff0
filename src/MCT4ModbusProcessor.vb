''' <summary>
''' Decodes the MCT4 poll block 180 (holding registers from address 0, copied into Main1.MCT4Data
''' by UpdateGUI_MCT4) into DataModel. Register layout, by address:
'''   0-2 loop 1-3 process value, 3-5 working setpoint, 6-8 target setpoint (raw, scaled by the
'''   decimal precision of the loop's units), 9-11 output in hundredths of a percent,
'''   12-14 loop mode (0 off, 1 auto, 2 manual), 15 run control (0 run, 1 pause, 2 stop; written by
'''   Main1 as Address.MCRCReg), 16 program state (0 completed, 1 running, 2 paused),
'''   17 step type (0 ramp, 1 soak, 2 jump, 3 end), 18 current step, 19 total steps,
'''   20 cycles remaining, 21-22 step time remaining (hours, minutes), 23-24 program time remaining
'''   (hours, minutes), 25-32 alarm 1-8 state (0 clear, 1 active), 33 alarm 8 setpoint,
'''   34 manual status, 35 data protect, 36-43 event outputs 1-8 (0 off, 1 on),
'''   44-45 loop 2-3 operational status (0 normal, 1 alarm), 71-78 loop 1-8 units (0 °C, 1 °F,
'''   2 process; 71-73 are the unit registers MCT4Setup reads).
''' </summary>
Public Class MCT4ModbusProcessor
    Public ReadOnly Property DataModel As New MCT4DataModel
    Public Property TemperatureDecimalPrecision As Integer = 1
    Public Property ProcessDecimalPrecision As Integer = 1
    Public Property PercentDecimalPrecision As Integer = 1

    Public Sub ProcessModbusData(registers() As Integer)
        Dim model = DataModel
        For loopNumber = 1 To 8
            model.SetValue($"Loop{loopNumber}InputUnits", UnitsText(Reg(registers, 70 + loopNumber)))
        Next
        For loopNumber = 1 To 3
            Dim i = loopNumber - 1
            Dim units = Reg(registers, 71 + i)
            Dim precision = If(units = 2, ProcessDecimalPrecision, TemperatureDecimalPrecision)
            Dim names = {"ProcessVariable", "Setpoint", "TargetSetpoint"}
            For k = 0 To 2
                Dim raw = Reg(registers, 3 * k + i)
                model.SetValue($"Loop{loopNumber}{names(k)}", raw)
                model.SetValue($"Loop{loopNumber}{names(k)}Formatted", Scaled(raw, precision))
            Next
            model.SetValue($"ZonePV{loopNumber}Formatted", Scaled(Reg(registers, i), precision) & " " & UnitsText(units))
            Dim output = Reg(registers, 9 + i)
            model.SetValue($"Loop{loopNumber}PercentOutput", output)
            model.SetValue($"Loop{loopNumber}PercentOutputFormatted", (output / 100).ToString("F" & Math.Max(PercentDecimalPrecision, 0)) & "%")
            model.SetValue($"Loop{loopNumber}StatusText", Pick(Reg(registers, 12 + i), "Off", "Auto", "Manual"))
        Next
        model.SetValue("ProgramStatus", Pick(Reg(registers, 16), "Completed", "Running", "Paused"))
        model.SetValue("ProgramOperationalStatus", Pick(Reg(registers, 17), "Ramp", "Soak", "Jump", "End"))
        model.SetValue("CurrentStep", Reg(registers, 18))
        model.SetValue("TotalSteps", Reg(registers, 19))
        model.SetValue("CyclesRemaining", Reg(registers, 20))
        model.SetValue("StepTimeRemaining", $"{Reg(registers, 21):00}:{Reg(registers, 22):00}")
        model.SetValue("TimeRemaining", $"{Reg(registers, 23):00}:{Reg(registers, 24):00}")
        Dim anyAlarm = False
        For alarm = 1 To 8
            Dim active = Reg(registers, 24 + alarm) <> 0
            anyAlarm = anyAlarm Or active
            model.SetValue($"Alarm{alarm}Active", active)
            model.SetValue($"Alarm{alarm}BackgroundColor", If(active, Color.Red, Color.Green))
            model.SetValue($"Alarm{alarm}ForeColor", Color.White)
            model.SetValue($"Event{alarm}Active", Reg(registers, 35 + alarm) <> 0)
        Next
        model.SetValue("AlarmStatus", If(anyAlarm, "Alarm", "Safe"))
        model.SetValue("Alarm8Setpoint", Reg(registers, 33) / Math.Pow(10, TemperatureDecimalPrecision))
        model.SetValue("ManualStatusRegister", Reg(registers, 34))
        For loopNumber = 2 To 3
            Dim status = Reg(registers, 42 + loopNumber)
            model.SetValue($"Loop{loopNumber}OperationalStatusRegister", status)
            model.SetValue($"Loop{loopNumber}OperationalStatus", If(status = 0, "Normal", "Alarm"))
        Next
    End Sub

    Private Shared Function Reg(registers() As Integer, index As Integer) As Integer
        Return If(registers IsNot Nothing AndAlso index < registers.Length, registers(index), 0)
    End Function

    Private Shared Function Scaled(raw As Integer, precision As Integer) As String
        Return (raw / Math.Pow(10, Math.Max(precision, 0))).ToString("F" & Math.Max(precision, 0))
    End Function

    Private Shared Function UnitsText(code As Integer) As String
        Return Pick(code, Chr(176) & "C", Chr(176) & "F", "PRC")
    End Function

    Private Shared Function Pick(code As Integer, ParamArray texts() As String) As String
        Return If(code >= 0 AndAlso code < texts.Length, texts(code), code.ToString())
    End Function
End Class
