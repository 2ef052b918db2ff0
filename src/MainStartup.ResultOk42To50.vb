Partial Public Class MainStartup
    Inherits System.Windows.Forms.Form

    'CONTROL OBJECTS


    ''' <summary>
    ''' Handles a successful Modbus reply on port 42: select forms for the current controller,
    ''' refresh profile status and displays from the reply, then, when the list and
    ''' SerialComsFinished42 allow it, move to the next controller and readdress the main screen.
    ''' Any exception ends the handler through the Catch, which writes it to the trace output, and
    ''' changes made before it stay in place.
    ''' </summary>
    Private Sub AxMbaxp42_ResultOk(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultOkEvent) Handles AxMbaxp42.ResultOk
        Try
            ' Runs on every reply, even while polling is paused, so form selection always follows
            ' LastSerialComs42 before the Nothing check below.
            SelectForm.Used(LastSerialComs42.ToString, ControlMain,
                            ComPort, SetupInfoTemp, Control,
                            Alarm12, Alarm22, FileName, tune, datalogsetup, limit, ViewData, SetupEdit,
                            F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
                            Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            ' If SetupInfoTemp is Nothing after SelectForm.Used, the reply is ignored entirely and
            ' polling on this port does not advance.
            If Not SetupInfoTemp Is Nothing Then
                ' And, unlike AndAlso, evaluates both sides; a zero handle skips the updates and
                ' the advance just as a pause does.
                If PauseSerialComPort = False And e.handle <> 0 Then
                    ' Profile status is refreshed before the displays; both take
                    ' SerialComsFinished42, and the decision below reads the flag only after both
                    ' calls.
                    ProfileSerialGUI.UpdateProfileStatus(ComPort, e.handle, SetupInfoTemp.WELVIMEXRowNumber, ProfileTime42, Alarm1, ControlMain, Alarm12, SetupInfoTemp,
                                                           SerialComsFinished42)
                    ' Gets the reply handle and the row number of the selected setup, so the
                    ' readings go to the row chosen by SelectForm.Used above.
                    UpdateGUI.UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, limit, Tune, SetupInfoTemp.WELVIMEXRowNumber, SetupGraph, DataLogSetup, ProfileEditor,
                                               Variables, Analog, IOpenLoop20, SerialComsFinished42)
                    ' Example: ComPortArray42(1) = 3 with the flag at -1 advances;
                    ' ComPortArray42(1) = 0 never advances, whatever the flag holds, and AndAlso
                    ' then skips the flag test.
                    If ComPortArray42(1) > 0 AndAlso SerialComsFinished42 = -1 Then
                        ' Takes the current LastSerialComs42, this port's list and the shared
                        ' Offset; the lines below work with the state left after this call.
                        GotoNextControl(LastSerialComs42, ComPortArray42, Offset, SetupInfoTemp)
                        ' LastSerialComs42 is read again after GotoNextControl, so the forms and
                        ' SetupInfoTemp follow the controller now being polled; taking RuiOffset
                        ' before this call would use the previous setup.
                        SelectForm.Used(LastSerialComs42.ToString, ControlMain,
                            ComPort, SetupInfoTemp, Control,
                            Alarm12, Alarm22, FileName, tune, datalogsetup, limit, ViewData, SetupEdit,
                            F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
                            Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                        ' Must come after the second SelectForm.Used, since the offset is taken
                        ' from the newly selected setup and replaces the value shared by all
                        ' ports.
                        Offset = SetupInfoTemp.RuiOffset
                        ' Readdresses the main screen with the port control, the selected setup
                        ' and the offset just taken.
                        ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                        ' Resets the port's flag, so the next advance on port 42 needs it to be -1
                        ' again.
                        SerialComsFinished42 = 0
                        ' Clears the shared AddNewWELVIMEX on the first advance of any port; the If
                        ' does not change the result.
                        If AddNewWELVIMEX Then AddNewWELVIMEX = False
                    End If
                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.TraceError("AxMbaxp42_ResultOk: " & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as the port 42 handler, using LastSerialComs43, SerialComsFinished43 and
    ''' ComPortArray43; the form references, ComPort, Offset and AddNewWELVIMEX it uses are the same
    ''' fields the other eight handlers use.
    ''' </summary>
    Private Sub AxMbaxp43_ResultOk(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultOkEvent) Handles AxMbaxp43.ResultOk
        Try

            SelectForm.Used(LastSerialComs43.ToString, ControlMain,
                            ComPort, SetupInfoTemp, Control,
                            Alarm12, Alarm22, FileName, tune, datalogsetup, limit, ViewData, SetupEdit,
                            F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
                            Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If Not SetupInfoTemp Is Nothing Then
                If PauseSerialComPort = False And e.handle <> 0 Then
                    ProfileSerialGUI.UpdateProfileStatus(ComPort, e.handle, SetupInfoTemp.WELVIMEXRowNumber, ProfileTime43, Alarm1, ControlMain, Alarm12, SetupInfoTemp,
                                                           SerialComsFinished43)

                    UpdateGUI.UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, limit, Tune, SetupInfoTemp.WELVIMEXRowNumber, SetupGraph, DataLogSetup, ProfileEditor,
                                               Variables, Analog, IOpenLoop20, SerialComsFinished43)
                    ' Advances only when ComPortArray43(1) is above 0 and SerialComsFinished43 is
                    ' exactly -1; a flag of 1 does not count.
                    If ComPortArray43(1) > 0 AndAlso SerialComsFinished43 = -1 Then
                        GotoNextControl(LastSerialComs43, ComPortArray43, Offset, SetupInfoTemp)
                        SelectForm.Used(LastSerialComs43.ToString, ControlMain,
                                        ComPort, SetupInfoTemp, Control,
                                        Alarm12, Alarm22, FileName, tune, datalogsetup, limit, ViewData, SetupEdit,
                                        F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
                                        Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                        Offset = SetupInfoTemp.RuiOffset
                        ' Offset is the shared field, so a later advance on another port passes
                        ' this value to GotoNextControl.
                        ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                        SerialComsFinished43 = 0
                        If AddNewWELVIMEX Then AddNewWELVIMEX = False
                    End If
                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.TraceError("AxMbaxp43_ResultOk: " & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Port 44 version of the same reply sequence; only the LastSerialComs44, SerialComsFinished44
    ''' and ComPortArray44 fields are its own.
    ''' </summary>
    Private Sub AxMbaxp44_ResultOk(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultOkEvent) Handles AxMbaxp44.ResultOk
        Try
            SelectForm.Used(LastSerialComs44.ToString, ControlMain,
                            ComPort, SetupInfoTemp, Control,
                            Alarm12, Alarm22, FileName, tune, datalogsetup, limit, ViewData, SetupEdit,
                            F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
                            Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If Not SetupInfoTemp Is Nothing Then
                If PauseSerialComPort = False And e.handle <> 0 Then
                    ProfileSerialGUI.UpdateProfileStatus(ComPort, e.handle, SetupInfoTemp.WELVIMEXRowNumber, ProfileTime44, Alarm1, ControlMain, Alarm12, SetupInfoTemp,
                                                           SerialComsFinished44)

                    UpdateGUI.UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, limit, Tune, SetupInfoTemp.WELVIMEXRowNumber, SetupGraph, DataLogSetup, ProfileEditor,
                                               Variables, Analog, IOpenLoop20, SerialComsFinished44)
                    ' An empty or short ComPortArray44 throws here, and the Catch ends the
                    ' handler without resetting the flag.
                    If ComPortArray44(1) > 0 AndAlso SerialComsFinished44 = -1 Then
                        GotoNextControl(LastSerialComs44, ComPortArray44, Offset, SetupInfoTemp)
                        SelectForm.Used(LastSerialComs44.ToString, ControlMain,
                            ComPort, SetupInfoTemp, Control,
                            Alarm12, Alarm22, FileName, tune, datalogsetup, limit, ViewData, SetupEdit,
                            F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
                            Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                        Offset = SetupInfoTemp.RuiOffset
                        ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                        SerialComsFinished44 = 0
                        If AddNewWELVIMEX Then AddNewWELVIMEX = False
                    End If
                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.TraceError("AxMbaxp44_ResultOk: " & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Port 45 version of the reply sequence, using LastSerialComs45, SerialComsFinished45 and
    ''' ComPortArray45.
    ''' </summary>
    Private Sub AxMbaxp45_ResultOk(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultOkEvent) Handles AxMbaxp45.ResultOk
        Try
            SelectForm.Used(LastSerialComs45.ToString, ControlMain,
                            ComPort, SetupInfoTemp, Control,
                            Alarm12, Alarm22, FileName, tune, datalogsetup, limit, ViewData, SetupEdit,
                            F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
                            Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If Not SetupInfoTemp Is Nothing Then
                If PauseSerialComPort = False And e.handle <> 0 Then
                    ProfileSerialGUI.UpdateProfileStatus(ComPort, e.handle, SetupInfoTemp.WELVIMEXRowNumber, ProfileTime45, Alarm1, ControlMain, Alarm12, SetupInfoTemp, SerialComsFinished45)

                    UpdateGUI.UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, limit, Tune, SetupInfoTemp.WELVIMEXRowNumber, SetupGraph, DataLogSetup, ProfileEditor,
                                               Variables, Analog, IOpenLoop20, SerialComsFinished45)
                    ' The flag is read only after both update calls above have received it.
                    If ComPortArray45(1) > 0 AndAlso SerialComsFinished45 = -1 Then
                        GotoNextControl(LastSerialComs45, ComPortArray45, Offset, SetupInfoTemp)
                        SelectForm.Used(LastSerialComs45.ToString, ControlMain,
                            ComPort, SetupInfoTemp, Control,
                            Alarm12, Alarm22, FileName, tune, datalogsetup, limit, ViewData, SetupEdit,
                            F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
                            Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                        Offset = SetupInfoTemp.RuiOffset
                        ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                        SerialComsFinished45 = 0
                        If AddNewWELVIMEX Then AddNewWELVIMEX = False
                    End If
                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.TraceError("AxMbaxp45_ResultOk: " & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Port 46 version of the reply sequence, using LastSerialComs46, SerialComsFinished46 and
    ''' ComPortArray46.
    ''' </summary>
    Private Sub AxMbaxp46_ResultOk(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultOkEvent) Handles AxMbaxp46.ResultOk
        Try
            SelectForm.Used(LastSerialComs46.ToString, ControlMain,
                            ComPort, SetupInfoTemp, Control,
                            Alarm12, Alarm22, FileName, tune, datalogsetup, limit, ViewData, SetupEdit,
                            F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
                            Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If Not SetupInfoTemp Is Nothing Then
                If PauseSerialComPort = False And e.handle <> 0 Then
                    ProfileSerialGUI.UpdateProfileStatus(ComPort, e.handle, SetupInfoTemp.WELVIMEXRowNumber, ProfileTime46, Alarm1, ControlMain, Alarm12, SetupInfoTemp, SerialComsFinished46)

                    UpdateGUI.UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, limit, Tune, SetupInfoTemp.WELVIMEXRowNumber, SetupGraph, DataLogSetup, ProfileEditor,
                                               Variables, Analog, IOpenLoop20, SerialComsFinished46)
                    If ComPortArray46(1) > 0 AndAlso SerialComsFinished46 = -1 Then
                        GotoNextControl(LastSerialComs46, ComPortArray46, Offset, SetupInfoTemp)
                        SelectForm.Used(LastSerialComs46.ToString, ControlMain,
                            ComPort, SetupInfoTemp, Control,
                            Alarm12, Alarm22, FileName, tune, datalogsetup, limit, ViewData, SetupEdit,
                            F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
                            Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                        Offset = SetupInfoTemp.RuiOffset
                        ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                        ' Back to 0, so this port stays on the new controller until the flag is -1
                        ' again.
                        SerialComsFinished46 = 0
                        If AddNewWELVIMEX Then AddNewWELVIMEX = False
                    End If
                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.TraceError("AxMbaxp46_ResultOk: " & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Port 47 version of the reply sequence, using LastSerialComs47, SerialComsFinished47 and
    ''' ComPortArray47.
    ''' </summary>
    Private Sub AxMbaxp47_ResultOk(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultOkEvent) Handles AxMbaxp47.ResultOk
        Try
            SelectForm.Used(LastSerialComs47.ToString, ControlMain,
                            ComPort, SetupInfoTemp, Control,
                            Alarm12, Alarm22, FileName, tune, datalogsetup, limit, ViewData, SetupEdit,
                            F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
                            Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If Not SetupInfoTemp Is Nothing Then
                If PauseSerialComPort = False And e.handle <> 0 Then
                    ProfileSerialGUI.UpdateProfileStatus(ComPort, e.handle, SetupInfoTemp.WELVIMEXRowNumber, ProfileTime47, Alarm1, ControlMain, Alarm12, SetupInfoTemp, SerialComsFinished47)

                    UpdateGUI.UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, limit, Tune, SetupInfoTemp.WELVIMEXRowNumber, SetupGraph, DataLogSetup, ProfileEditor,
                                               Variables, Analog, IOpenLoop20, SerialComsFinished47)
                    ' While PauseSerialComPort is True this line is never reached, so port 47
                    ' keeps its controller.
                    If ComPortArray47(1) > 0 AndAlso SerialComsFinished47 = -1 Then
                        GotoNextControl(LastSerialComs47, ComPortArray47, Offset, SetupInfoTemp)
                        SelectForm.Used(LastSerialComs47.ToString, ControlMain,
                            ComPort, SetupInfoTemp, Control,
                            Alarm12, Alarm22, FileName, tune, datalogsetup, limit, ViewData, SetupEdit,
                            F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
                            Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                        Offset = SetupInfoTemp.RuiOffset
                        ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                        SerialComsFinished47 = 0
                        If AddNewWELVIMEX Then AddNewWELVIMEX = False
                    End If
                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.TraceError("AxMbaxp47_ResultOk: " & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Port 48 version of the reply sequence, using LastSerialComs48, SerialComsFinished48 and
    ''' ComPortArray48.
    ''' </summary>
    Private Sub AxMbaxp48_ResultOk(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultOkEvent) Handles AxMbaxp48.ResultOk
        Try
            SelectForm.Used(LastSerialComs48.ToString, ControlMain,
                            ComPort, SetupInfoTemp, Control,
                            Alarm12, Alarm22, FileName, tune, datalogsetup, limit, ViewData, SetupEdit,
                            F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
                            Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If Not SetupInfoTemp Is Nothing Then
                If PauseSerialComPort = False And e.handle <> 0 Then
                    ProfileSerialGUI.UpdateProfileStatus(ComPort, e.handle, SetupInfoTemp.WELVIMEXRowNumber, ProfileTime48, Alarm1, ControlMain, Alarm12, SetupInfoTemp, SerialComsFinished48)

                    UpdateGUI.UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, limit, Tune, SetupInfoTemp.WELVIMEXRowNumber, SetupGraph, DataLogSetup, ProfileEditor,
                                               Variables, Analog, IOpenLoop20, SerialComsFinished48)
                    ' Same gate as the other ports: element 1 of ComPortArray48 above 0 and
                    ' SerialComsFinished48 at -1.
                    If ComPortArray48(1) > 0 AndAlso SerialComsFinished48 = -1 Then
                        GotoNextControl(LastSerialComs48, ComPortArray48, Offset, SetupInfoTemp)
                        SelectForm.Used(LastSerialComs48.ToString, ControlMain,
                            ComPort, SetupInfoTemp, Control,
                            Alarm12, Alarm22, FileName, tune, datalogsetup, limit, ViewData, SetupEdit,
                            F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
                            Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                        Offset = SetupInfoTemp.RuiOffset
                        ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                        SerialComsFinished48 = 0
                        If AddNewWELVIMEX Then AddNewWELVIMEX = False
                    End If
                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.TraceError("AxMbaxp48_ResultOk: " & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Port 49 version of the reply sequence, using LastSerialComs49, SerialComsFinished49 and
    ''' ComPortArray49.
    ''' </summary>
    Private Sub AxMbaxp49_ResultOk(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultOkEvent) Handles AxMbaxp49.ResultOk
        Try
            SelectForm.Used(LastSerialComs49.ToString, ControlMain,
                            ComPort, SetupInfoTemp, Control,
                            Alarm12, Alarm22, FileName, tune, datalogsetup, limit, ViewData, SetupEdit,
                            F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
                            Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If Not SetupInfoTemp Is Nothing Then
                If PauseSerialComPort = False And e.handle <> 0 Then
                    ProfileSerialGUI.UpdateProfileStatus(ComPort, e.handle, SetupInfoTemp.WELVIMEXRowNumber, ProfileTime49, Alarm1, ControlMain, Alarm12, SetupInfoTemp, SerialComsFinished49)

                    UpdateGUI.UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, limit, Tune, SetupInfoTemp.WELVIMEXRowNumber, SetupGraph, DataLogSetup, ProfileEditor,
                                               Variables, Analog, IOpenLoop20, SerialComsFinished49)
                    ' A zero reply handle or a Nothing SetupInfoTemp means this check is never
                    ' made for port 49.
                    If ComPortArray49(1) > 0 AndAlso SerialComsFinished49 = -1 Then
                        GotoNextControl(LastSerialComs49, ComPortArray49, Offset, SetupInfoTemp)
                        SelectForm.Used(LastSerialComs49.ToString, ControlMain,
                            ComPort, SetupInfoTemp, Control,
                            Alarm12, Alarm22, FileName, tune, datalogsetup, limit, ViewData, SetupEdit,
                            F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
                            Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                        Offset = SetupInfoTemp.RuiOffset
                        ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                        SerialComsFinished49 = 0
                        If AddNewWELVIMEX Then AddNewWELVIMEX = False
                    End If
                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.TraceError("AxMbaxp49_ResultOk: " & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Port 50 version of the reply sequence, using LastSerialComs50, SerialComsFinished50 and
    ''' ComPortArray50.
    ''' </summary>
    Private Sub AxMbaxp50_ResultOk(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultOkEvent) Handles AxMbaxp50.ResultOk
        Try
            SelectForm.Used(LastSerialComs50.ToString, ControlMain,
                            ComPort, SetupInfoTemp, Control,
                            Alarm12, Alarm22, FileName, tune, datalogsetup, limit, ViewData, SetupEdit,
                            F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
                            Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            If Not SetupInfoTemp Is Nothing Then
                If PauseSerialComPort = False And e.handle <> 0 Then
                    ProfileSerialGUI.UpdateProfileStatus(ComPort, e.handle, SetupInfoTemp.WELVIMEXRowNumber, ProfileTime50, Alarm1, ControlMain, Alarm12, SetupInfoTemp, SerialComsFinished50)

                    UpdateGUI.UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, limit, Tune, SetupInfoTemp.WELVIMEXRowNumber, SetupGraph, DataLogSetup, ProfileEditor,
                                               Variables, Analog, IOpenLoop20, SerialComsFinished50)
                    ' Advancing here changes the shared Offset, SetupInfoTemp and form references
                    ' seen by the other eight handlers.
                    If ComPortArray50(1) > 0 AndAlso SerialComsFinished50 = -1 Then
                        GotoNextControl(LastSerialComs50, ComPortArray50, Offset, SetupInfoTemp)
                        SelectForm.Used(LastSerialComs50.ToString, ControlMain,
                            ComPort, SetupInfoTemp, Control,
                            Alarm12, Alarm22, FileName, tune, datalogsetup, limit, ViewData, SetupEdit,
                            F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
                            Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                        Offset = SetupInfoTemp.RuiOffset
                        ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                        SerialComsFinished50 = 0
                        ' As on every port, the first advance after AddNewWELVIMEX is set clears it.
                        If AddNewWELVIMEX Then AddNewWELVIMEX = False
                    End If
                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.TraceError("AxMbaxp50_ResultOk: " & ex.ToString())
        End Try
    End Sub


End Class
