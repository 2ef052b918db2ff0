Imports System.Net.NetworkInformation
Imports MB.Controls
Imports MCT4Modbus

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    'Databinding for MCT4 features
    Private Sub SetupDataBinding()
        ' Each Add names a DataModel property that is looked up when the binding is created, so a
        ' misspelled or renamed property fails when this method runs, not when the value later
        ' changes. Labels update only when the model raises change notifications for that
        ' property.
        ZoneValue1.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop1ProcessVariableFormatted")
        CurSPValue1.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop1SetpointFormatted")
        ' The same model property may be bound to several labels, so CurSPValue1 and
        ' CurrentSetpoint1 always show the same text, as do SPValue1 and TargetSetpoint1.
        CurrentSetpoint1.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop1SetpointFormatted")
        SPValue1.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop1TargetSetpointFormatted")
        TargetSetpoint1.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop1TargetSetpointFormatted")
        PIDHeatValue1.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop1PercentOutputFormatted")

        ' Loop 2 follows the same pattern as loop 1, with one label per loop value.
        ZoneValue2.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop2ProcessVariableFormatted")
        CurSPValue2.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop2SetpointFormatted")
        CurrentSetpoint2.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop2SetpointFormatted")
        SPValue2.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop2TargetSetpointFormatted")
        TargetSetpoint2.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop2TargetSetpointFormatted")
        PIDHeatValue2.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop2PercentOutputFormatted")


        ' Loop 3 has only a process value, current setpoint and output here, with no target
        ' setpoint label.
        ZoneValue3.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop3ProcessVariableFormatted")
        CurSPValue3.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop3SetpointFormatted")
        PIDHeatValue3.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop3PercentOutputFormatted")


        ' Program status fields are bound as raw model properties rather than the Formatted
        ' variants, so the model's value is shown as it converts to text.
        StepNumber.DataBindings.Add("Text", modbusProcessor.DataModel, "CurrentStep")
        TotalStepLbl.DataBindings.Add("Text", modbusProcessor.DataModel, "TotalSteps")
        ProfileStatusValue1.DataBindings.Add("Text", modbusProcessor.DataModel, "ProgramStatus")
        StepTimeRemainLbl.DataBindings.Add("Text", modbusProcessor.DataModel, "StepTimeRemaining")
        TotalTimeRaimLbl.DataBindings.Add("Text", modbusProcessor.DataModel, "TimeRemaining")
        StepTypeValue1.DataBindings.Add("Text", modbusProcessor.DataModel, "ProgramOperationalStatus")

        ' Adds bindings to the Control panel for each layout value; any value outside 0 to 4 adds
        ' none and leaves those controls unbound. Cases 0 and 1 differ only in Monitor1, which
        ' case 1 binds to loop 2's process value.
        Select Case SetupInfoTemp.MCT4Config
            Case 0
                Me.Control.ClosedLoopSP1.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop1TargetSetpointFormatted")
                Me.Control.Power1.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop1PercentOutputFormatted")
                Me.Control.PowerSP1.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop1PercentOutputFormatted")
                Me.Control.Cmode1Label.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop1StatusText")
            Case 1
                Me.Control.ClosedLoopSP1.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop1TargetSetpointFormatted")
                Me.Control.Power1.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop1PercentOutputFormatted")
                Me.Control.PowerSP1.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop1PercentOutputFormatted")
                Me.Control.Cmode1Label.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop1StatusText")
                Me.Control.Monitor1.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop2ProcessVariableFormatted")
            ' Case 2 binds ClosedLoopSP1 and ClosedLoopSP2 to the current setpoints, while cases
            ' 0, 1, 3 and 4 use the target setpoints. It is also the only case that binds loop 2's
            ' output and status text.
            Case 2
                Me.Control.ClosedLoopSP1.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop1SetpointFormatted")
                Me.Control.ClosedLoopSP2.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop2SetpointFormatted")
                Me.Control.Power1.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop1PercentOutputFormatted")
                Me.Control.PowerSP1.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop1PercentOutputFormatted")
                Me.Control.Power2.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop2PercentOutputFormatted")
                Me.Control.PowerSP2.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop2PercentOutputFormatted")

                Me.Control.Cmode1Label.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop1StatusText")
                Me.Control.Cmode2Label.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop2StatusText")
            ' Case 3 binds only the two setpoint displays, with no power or mode labels.
            Case 3
                Me.Control.ClosedLoopSP1.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop1TargetSetpointFormatted")
                Me.Control.ClosedLoopSP2.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop2TargetSetpointFormatted")
            Case 4
                If ZoneValue3.DataBindings("Text") Is Nothing Then
                    ZoneValue3.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop3ProcessVariableFormatted")
                End If
                ' Case 4 is the only layout that binds a third closed-loop setpoint,
                ' ClosedLoopSP3.
                Me.Control.ClosedLoopSP1.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop1TargetSetpointFormatted")
                Me.Control.ClosedLoopSP2.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop2TargetSetpointFormatted")
                Me.Control.ClosedLoopSP3.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop3TargetSetpointFormatted")
        End Select

        ' Kept apart from the Select Case because only configs 1 and 3 show an inner value. Config
        ' 1 shows loop 2's process value and config 3 shows loop 3's, each in its own label.
        If SetupInfoTemp.MCT4Config = 1 Then
            CascadeInnerValueLbl1.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop2ProcessVariableFormatted")
        ElseIf SetupInfoTemp.MCT4Config = 3 Then
            CascadeInnerValueLbl2.DataBindings.Add("Text", modbusProcessor.DataModel, "Loop3ProcessVariableFormatted")
        End If

        ' Each alarm label carries three independent bindings, to Text, BackColor and ForeColor,
        ' so its wording and colours all follow the model. Adding a second binding to a property
        ' that is already bound throws, which is why this method must run once.
        AlarmStatus1.DataBindings.Add("Text", modbusProcessor.DataModel, "Alarm1Active")
        AlarmStatus2.DataBindings.Add("Text", modbusProcessor.DataModel, "Alarm2Active")
        AlarmStatus3.DataBindings.Add("Text", modbusProcessor.DataModel, "Alarm3Active")
        AlarmStatus4.DataBindings.Add("Text", modbusProcessor.DataModel, "Alarm4Active")
        AlarmStatus5.DataBindings.Add("Text", modbusProcessor.DataModel, "Alarm5Active")
        AlarmStatus6.DataBindings.Add("Text", modbusProcessor.DataModel, "Alarm6Active")
        AlarmStatus7.DataBindings.Add("Text", modbusProcessor.DataModel, "Alarm7Active")
        AlarmStatus8.DataBindings.Add("Text", modbusProcessor.DataModel, "Alarm8Active")

        ' Background colours come from the model as values ready to assign, so this panel holds no
        ' alarm colour logic.
        AlarmStatus1.DataBindings.Add("BackColor", modbusProcessor.DataModel, "Alarm1BackgroundColor")
        AlarmStatus2.DataBindings.Add("BackColor", modbusProcessor.DataModel, "Alarm2BackgroundColor")
        AlarmStatus3.DataBindings.Add("BackColor", modbusProcessor.DataModel, "Alarm3BackgroundColor")
        AlarmStatus4.DataBindings.Add("BackColor", modbusProcessor.DataModel, "Alarm4BackgroundColor")
        AlarmStatus5.DataBindings.Add("BackColor", modbusProcessor.DataModel, "Alarm5BackgroundColor")
        AlarmStatus6.DataBindings.Add("BackColor", modbusProcessor.DataModel, "Alarm6BackgroundColor")
        AlarmStatus7.DataBindings.Add("BackColor", modbusProcessor.DataModel, "Alarm7BackgroundColor")
        AlarmStatus8.DataBindings.Add("BackColor", modbusProcessor.DataModel, "Alarm8BackgroundColor")

        ' Foreground colour is bound apart from the background, letting the model keep the text
        ' readable against each background it chooses.
        AlarmStatus1.DataBindings.Add("ForeColor", modbusProcessor.DataModel, "Alarm1ForeColor")
        AlarmStatus2.DataBindings.Add("ForeColor", modbusProcessor.DataModel, "Alarm2ForeColor")
        AlarmStatus3.DataBindings.Add("ForeColor", modbusProcessor.DataModel, "Alarm3ForeColor")
        AlarmStatus4.DataBindings.Add("ForeColor", modbusProcessor.DataModel, "Alarm4ForeColor")
        AlarmStatus5.DataBindings.Add("ForeColor", modbusProcessor.DataModel, "Alarm5ForeColor")
        AlarmStatus6.DataBindings.Add("ForeColor", modbusProcessor.DataModel, "Alarm6ForeColor")
        AlarmStatus7.DataBindings.Add("ForeColor", modbusProcessor.DataModel, "Alarm7ForeColor")
        AlarmStatus8.DataBindings.Add("ForeColor", modbusProcessor.DataModel, "Alarm8ForeColor")

        ' These bindings use the default update mode, OnValidation, so changing a switch by hand
        ' can write its state back to the matching event property when the switch validates, if
        ' that property can be set.
        Toggle1.DataBindings.Add("Checked", modbusProcessor.DataModel, "Event1Active")
        Toggle2.DataBindings.Add("Checked", modbusProcessor.DataModel, "Event2Active")
        Toggle3.DataBindings.Add("Checked", modbusProcessor.DataModel, "Event3Active")
        Toggle4.DataBindings.Add("Checked", modbusProcessor.DataModel, "Event4Active")
        Toggle5.DataBindings.Add("Checked", modbusProcessor.DataModel, "Event5Active")
        Toggle6.DataBindings.Add("Checked", modbusProcessor.DataModel, "Event6Active")
        Toggle7.DataBindings.Add("Checked", modbusProcessor.DataModel, "Event7Active")
        Toggle8.DataBindings.Add("Checked", modbusProcessor.DataModel, "Event8Active")
    End Sub
End Class
