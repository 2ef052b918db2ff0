Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Timers
Imports AxMBAXPLib
Imports ChartDirector
Imports Nancy

Partial Public Class MainStartup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the ResultOk events of Modbus controls AxMbaxp12 to AxMbaxp32 when a poll answers.
    ''' Handlers 12 to 25 pass all the work to CommOK.Values, each with its own set of fields.
    ''' Handlers 26 to 32 do the work inline. Each one picks the forms and setup for the controller
    ''' in its LastSerialComs field, then updates profile status and displays, and when its cycle
    ''' flag reads -1 it moves to the next configured controller and sends an address change. The
    ''' inline handlers share SetupInfoTemp, ControlMain, ComPort and Offset, so each run overwrites
    ''' what the last handler selected. Each also keeps its own LastSerialComs, ComPortArray and
    ''' SerialComsFinished fields.
    ''' </summary>
    Private Sub AxMbaxp12_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp12.ResultOk
        ' The argument order is the same in every handler from 12 to 25: control, error field,
        ' last controller, port array, finished flag, event, profile time, handle field. A new
        ' handler must pass the fields carrying its own number, or it would drive another
        ' control's state.
        CommOK.Values(AxMbaxp12, ComError12, LastSerialComs12, ComPortArray12, SerialComsFinished12, e, ProfileTime12, Ehandle12)
    End Sub
    ''' <summary>
    ''' Same delegation as AxMbaxp12, using only the fields numbered 13.
    ''' </summary>
    Private Sub AxMbaxp13_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp13.ResultOk
        CommOK.Values(AxMbaxp13, ComError13, LastSerialComs13, ComPortArray13, SerialComsFinished13, e, ProfileTime13, Ehandle13)
    End Sub
    Private Sub AxMbaxp14_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp14.ResultOk
        CommOK.Values(AxMbaxp14, ComError14, LastSerialComs14, ComPortArray14, SerialComsFinished14, e, ProfileTime14, Ehandle14)
    End Sub
    ''' <summary>
    ''' Handler 25 is the last one that passes its work to CommOK.Values; from 26 on the logic is
    ''' written inline.
    ''' </summary>
    Private Sub AxMbaxp15_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp15.ResultOk
        CommOK.Values(AxMbaxp15, ComError15, LastSerialComs15, ComPortArray15, SerialComsFinished15, e, ProfileTime15, Ehandle15)
    End Sub
    ''' <summary>
    ''' Same delegation, with the fields numbered 16.
    ''' </summary>
    Private Sub AxMbaxp16_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp16.ResultOk
        CommOK.Values(AxMbaxp16, ComError16, LastSerialComs16, ComPortArray16, SerialComsFinished16, e, ProfileTime16, Ehandle16)
    End Sub
    Private Sub AxMbaxp17_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp17.ResultOk
        CommOK.Values(AxMbaxp17, ComError17, LastSerialComs17, ComPortArray17, SerialComsFinished17, e, ProfileTime17, Ehandle17)
    End Sub
    ''' <summary>
    ''' Same delegation, with the fields numbered 18.
    ''' </summary>
    Private Sub AxMbaxp18_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp18.ResultOk
        CommOK.Values(AxMbaxp18, ComError18, LastSerialComs18, ComPortArray18, SerialComsFinished18, e, ProfileTime18, Ehandle18)
    End Sub
    Private Sub AxMbaxp19_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp19.ResultOk
        CommOK.Values(AxMbaxp19, ComError19, LastSerialComs19, ComPortArray19, SerialComsFinished19, e, ProfileTime19, Ehandle19)
    End Sub
    ''' <summary>
    ''' Same delegation, with the fields numbered 20.
    ''' </summary>
    Private Sub AxMbaxp20_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp20.ResultOk
        CommOK.Values(AxMbaxp20, ComError20, LastSerialComs20, ComPortArray20, SerialComsFinished20, e, ProfileTime20, Ehandle20)
    End Sub
    Private Sub AxMbaxp21_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp21.ResultOk
        CommOK.Values(AxMbaxp21, ComError21, LastSerialComs21, ComPortArray21, SerialComsFinished21, e, ProfileTime21, Ehandle21)
    End Sub
    ''' <summary>
    ''' Same delegation, with the fields numbered 22.
    ''' </summary>
    Private Sub AxMbaxp22_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp22.ResultOk
        CommOK.Values(AxMbaxp22, ComError22, LastSerialComs22, ComPortArray22, SerialComsFinished22, e, ProfileTime22, Ehandle22)
    End Sub
    Private Sub AxMbaxp23_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp23.ResultOk
        CommOK.Values(AxMbaxp23, ComError23, LastSerialComs23, ComPortArray23, SerialComsFinished23, e, ProfileTime23, Ehandle23)
    End Sub
    ''' <summary>
    ''' Same delegation, with the fields numbered 24.
    ''' </summary>
    Private Sub AxMbaxp24_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp24.ResultOk
        CommOK.Values(AxMbaxp24, ComError24, LastSerialComs24, ComPortArray24, SerialComsFinished24, e, ProfileTime24, Ehandle24)
    End Sub
    Private Sub AxMbaxp25_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp25.ResultOk
        CommOK.Values(AxMbaxp25, ComError25, LastSerialComs25, ComPortArray25, SerialComsFinished25, e, ProfileTime25, Ehandle25)
    End Sub
    Private Sub AxMbaxp26_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp26.ResultOk
        Try
            ' SetupInfoTemp and the shared form references are chosen again from LastSerialComs26
            ' on every event, because handlers 26 to 32 all write the same shared fields. Without
            ' this step the updates would use whichever controller another handler selected last.
            SelectForm.Used(LastSerialComs26.ToString(), ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            ' If no setup matches LastSerialComs26, the handler does nothing at all. That means no
            ' display update and no move to the next controller.
            If Not SetupInfoTemp Is Nothing Then
                ' Both tests are always evaluated, since And does not short-circuit. Updates are
                ' skipped while serial polling is paused or when the event handle is 0.
                If PauseSerialComPort = False And e.handle <> 0 Then
                    ' The row to update comes from SetupInfoTemp.WELVIMEXRowNumber, so it is the
                    ' controller just selected, not the control that raised the event.
                    ProfileSerialGUI.UpdateProfileStatus(ComPort, e.handle, SetupInfoTemp.WELVIMEXRowNumber, ProfileTime26, Alarm1, ControlMain, Alarm12, SetupInfoTemp, SerialComsFinished26)
                    ' Runs after the status update and receives the same flag. The advance check
                    ' that follows reads SerialComsFinished26 only once both calls have run.
                    UpdateGUI.UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, Limit, Tune, SetupInfoTemp.WELVIMEXRowNumber, SetupGraph, DataLogSetup, ProfileEditor, Variables, Analog, IOpenLoop20, SerialComsFinished26)

                    ' When the cycle has finished, move to the next controller and readdress.
                    If ComPortArray26(1) > 0 AndAlso SerialComsFinished26 = -1 Then

                        ' Must come first. The SelectForm.Used call after it reads
                        ' LastSerialComs26 to find the next controller's setup.
                        GotoNextControl(LastSerialComs26, ComPortArray26, Offset, SetupInfoTemp)
                        ' Selects again so SetupInfoTemp describes the controller that
                        ' GotoNextControl moved to, not the one that just answered.
                        SelectForm.Used(LastSerialComs26.ToString(), ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                        ' Offset is read only after the new selection, so the address change uses
                        ' the next controller's RuiOffset.
                        Offset = SetupInfoTemp.RuiOffset
                        ' This is where the link is switched to the newly selected controller,
                        ' using the offset just taken from its setup.
                        Call ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                        ' Setting the flag to 0 stops the next ResultOk from advancing again until
                        ' the flag returns to -1.
                        SerialComsFinished26 = 0
                        ' Has the same effect as setting AddNewWELVIMEX to False. It is cleared only
                        ' when one of the handlers from 26 to 32 has sent an address change.
                        If AddNewWELVIMEX Then AddNewWELVIMEX = False
                    End If

                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("Link 26 ResultOk: " & ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as AxMbaxp26, but selection, the advance test and the reset use LastSerialComs27,
    ''' ComPortArray27 and SerialComsFinished27.
    ''' </summary>
    Private Sub AxMbaxp27_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp27.ResultOk
        Try
            ' Selects again from the field numbered 27, because the shared setup may belong to
            ' another handler.
            SelectForm.Used(LastSerialComs27.ToString(), ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            If Not SetupInfoTemp Is Nothing Then
                ' Skipped while paused or when the handle is 0.
                If PauseSerialComPort = False And e.handle <> 0 Then
                    ' IOpenLoop20 is the same field in every handler from 26 to 32. The profile
                    ' time and the finished flag are specific to each handler.
                    ProfileSerialGUI.UpdateProfileStatus(ComPort, e.handle, SetupInfoTemp.WELVIMEXRowNumber, ProfileTime27, Alarm1, ControlMain, Alarm12, SetupInfoTemp, SerialComsFinished27)
                    UpdateGUI.UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, Limit, Tune, SetupInfoTemp.WELVIMEXRowNumber, SetupGraph, DataLogSetup, ProfileEditor, Variables, Analog, IOpenLoop20, SerialComsFinished27)

                    ' When the cycle has finished, move to the next controller and readdress.
                    If ComPortArray27(1) > 0 AndAlso SerialComsFinished27 = -1 Then

                        ' Must run before the next selection, which reads LastSerialComs27.
                        GotoNextControl(LastSerialComs27, ComPortArray27, Offset, SetupInfoTemp)
                        SelectForm.Used(LastSerialComs27.ToString(), ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                        Offset = SetupInfoTemp.RuiOffset
                        ' Uses the Offset taken from the setup that was just selected.
                        Call ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                        ' Reset to 0 so this control advances at most once per -1 signal.
                        SerialComsFinished27 = 0
                        If AddNewWELVIMEX Then AddNewWELVIMEX = False
                    End If

                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("Link 27 ResultOk: " & ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as AxMbaxp26, using the fields numbered 28.
    ''' </summary>
    Private Sub AxMbaxp28_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp28.ResultOk
        Try
            SelectForm.Used(LastSerialComs28.ToString(), ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            ' A missing setup ends the handler with no update and no advance.
            If Not SetupInfoTemp Is Nothing Then
                If PauseSerialComPort = False And e.handle <> 0 Then
                    ProfileSerialGUI.UpdateProfileStatus(ComPort, e.handle, SetupInfoTemp.WELVIMEXRowNumber, ProfileTime28, Alarm1, ControlMain, Alarm12, SetupInfoTemp, SerialComsFinished28)
                    UpdateGUI.UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, Limit, Tune, SetupInfoTemp.WELVIMEXRowNumber, SetupGraph, DataLogSetup, ProfileEditor, Variables, Analog, IOpenLoop20, SerialComsFinished28)

                    ' When the cycle has finished, move to the next controller and readdress.
                    If ComPortArray28(1) > 0 AndAlso SerialComsFinished28 = -1 Then

                        ' Advances LastSerialComs28 before the selection on the next line reads
                        ' it.
                        GotoNextControl(LastSerialComs28, ComPortArray28, Offset, SetupInfoTemp)
                        SelectForm.Used(LastSerialComs28.ToString(), ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                        ' Read after selection, so it is the next controller's offset.
                        Offset = SetupInfoTemp.RuiOffset
                        Call ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                        ' Resets the flag numbered 28 after the address change.
                        SerialComsFinished28 = 0
                        If AddNewWELVIMEX Then AddNewWELVIMEX = False
                    End If

                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("Link 28 ResultOk: " & ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as AxMbaxp26, using the fields numbered 29.
    ''' </summary>
    Private Sub AxMbaxp29_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp29.ResultOk
        Try
            ' Re-selection keeps the shared setup in line with LastSerialComs29.
            SelectForm.Used(LastSerialComs29.ToString(), ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            If Not SetupInfoTemp Is Nothing Then
                If PauseSerialComPort = False And e.handle <> 0 Then
                    ProfileSerialGUI.UpdateProfileStatus(ComPort, e.handle, SetupInfoTemp.WELVIMEXRowNumber, ProfileTime29, Alarm1, ControlMain, Alarm12, SetupInfoTemp, SerialComsFinished29)
                    UpdateGUI.UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, Limit, Tune, SetupInfoTemp.WELVIMEXRowNumber, SetupGraph, DataLogSetup, ProfileEditor, Variables, Analog, IOpenLoop20, SerialComsFinished29)

                    ' When the cycle has finished, move to the next controller and readdress.
                    If ComPortArray29(1) > 0 AndAlso SerialComsFinished29 = -1 Then

                        ' The order is advance, then select again, read the offset and change the
                        ' address. Changing this order would address the wrong controller.
                        GotoNextControl(LastSerialComs29, ComPortArray29, Offset, SetupInfoTemp)
                        SelectForm.Used(LastSerialComs29.ToString(), ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                        Offset = SetupInfoTemp.RuiOffset
                        Call ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                        ' Clearing the flag stops a repeat advance on the next event.
                        SerialComsFinished29 = 0
                        If AddNewWELVIMEX Then AddNewWELVIMEX = False
                    End If

                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("Link 29 ResultOk: " & ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as AxMbaxp26, using the fields numbered 30.
    ''' </summary>
    Private Sub AxMbaxp30_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp30.ResultOk
        Try
            SelectForm.Used(LastSerialComs30.ToString(), ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If Not SetupInfoTemp Is Nothing Then
                ' Skipped while paused or on a zero handle.
                If PauseSerialComPort = False And e.handle <> 0 Then
                    ProfileSerialGUI.UpdateProfileStatus(ComPort, e.handle, SetupInfoTemp.WELVIMEXRowNumber, ProfileTime30, Alarm1, ControlMain, Alarm12, SetupInfoTemp, SerialComsFinished30)
                    UpdateGUI.UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, Limit, Tune, SetupInfoTemp.WELVIMEXRowNumber, SetupGraph, DataLogSetup, ProfileEditor, Variables, Analog, IOpenLoop20, SerialComsFinished30)

                    ' When the cycle has finished, move to the next controller and readdress.
                    If ComPortArray30(1) > 0 AndAlso SerialComsFinished30 = -1 Then

                        GotoNextControl(LastSerialComs30, ComPortArray30, Offset, SetupInfoTemp)
                        SelectForm.Used(LastSerialComs30.ToString(), ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                        ' The offset comes from the setup selected after the advance.
                        Offset = SetupInfoTemp.RuiOffset
                        Call ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                        ' Reset to 0 once the address change has been sent.
                        SerialComsFinished30 = 0
                        If AddNewWELVIMEX Then AddNewWELVIMEX = False
                    End If

                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("Link 30 ResultOk: " & ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as AxMbaxp26, using the fields numbered 31.
    ''' </summary>
    Private Sub AxMbaxp31_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp31.ResultOk
        Try
            ' Selects from LastSerialComs31, since the shared SetupInfoTemp may have been set by
            ' another handler.
            SelectForm.Used(LastSerialComs31.ToString(), ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If Not SetupInfoTemp Is Nothing Then
                If PauseSerialComPort = False And e.handle <> 0 Then
                    ProfileSerialGUI.UpdateProfileStatus(ComPort, e.handle, SetupInfoTemp.WELVIMEXRowNumber, ProfileTime31, Alarm1, ControlMain, Alarm12, SetupInfoTemp, SerialComsFinished31)
                    UpdateGUI.UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, Limit, Tune, SetupInfoTemp.WELVIMEXRowNumber, SetupGraph, DataLogSetup, ProfileEditor, Variables, Analog, IOpenLoop20, SerialComsFinished31)

                    ' When the cycle has finished, move to the next controller and readdress.
                    If ComPortArray31(1) > 0 AndAlso SerialComsFinished31 = -1 Then

                        GotoNextControl(LastSerialComs31, ComPortArray31, Offset, SetupInfoTemp)
                        SelectForm.Used(LastSerialComs31.ToString(), ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                        Offset = SetupInfoTemp.RuiOffset
                        ' Sends the address change for the controller just selected.
                        Call ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                        SerialComsFinished31 = 0
                        If AddNewWELVIMEX Then AddNewWELVIMEX = False
                    End If

                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("Link 31 ResultOk: " & ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as AxMbaxp26, using the fields numbered 32, the last handler in this class.
    ''' </summary>
    Private Sub AxMbaxp32_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp32.ResultOk
        Try
            ' Selects again from LastSerialComs32 before any update.
            SelectForm.Used(LastSerialComs32.ToString(), ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If Not SetupInfoTemp Is Nothing Then
                If PauseSerialComPort = False And e.handle <> 0 Then
                    ProfileSerialGUI.UpdateProfileStatus(ComPort, e.handle, SetupInfoTemp.WELVIMEXRowNumber, ProfileTime32, Alarm1, ControlMain, Alarm12, SetupInfoTemp, SerialComsFinished32)
                    UpdateGUI.UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, Limit, Tune, SetupInfoTemp.WELVIMEXRowNumber, SetupGraph, DataLogSetup, ProfileEditor, Variables, Analog, IOpenLoop20, SerialComsFinished32)

                    ' When the cycle has finished, move to the next controller and readdress.
                    If ComPortArray32(1) > 0 AndAlso SerialComsFinished32 = -1 Then

                        ' Advances LastSerialComs32 so the next selection picks the following
                        ' controller.
                        GotoNextControl(LastSerialComs32, ComPortArray32, Offset, SetupInfoTemp)
                        SelectForm.Used(LastSerialComs32.ToString(), ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                        ' The offset is taken after selection, from the next controller's setup.
                        Offset = SetupInfoTemp.RuiOffset
                        Call ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                        ' Resets the flag so that only a later -1 triggers another advance.
                        SerialComsFinished32 = 0
                        If AddNewWELVIMEX Then AddNewWELVIMEX = False
                    End If

                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("Link 32 ResultOk: " & ex.ToString())
        End Try
    End Sub

End Class
