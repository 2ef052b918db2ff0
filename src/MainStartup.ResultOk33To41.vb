Imports Profile.Utility.Compression
Imports AxMBAXPLib
Imports Profile.Utility.SharedData
Imports Profile.Utility.SelectForm
Imports Profile.Utility.ProfileSerialGUI
Imports Profile.Utility.UpdateGUI

Partial Public Class MainStartup
    Inherits System.Windows.Forms.Form

#Region "Variables Instantiated"

    ''' <summary>
    ''' Every handler passes this only to Used.
    ''' </summary>
    Public Shared DataLogSettingsTemp As DataLogSettings

    ''' <summary>
    ''' Form and editor objects shared by every handler. All of them are passed to Used, and a
    ''' subset goes on to the update calls and Address.
    ''' </summary>
    Private ControlMain As Main1
    Private Alarm12 As Alarm1
    Private Alarm22 As Alarm2
    Private Limit As Limit
    Private Tune As Tune
    Private SetupGraph As SetupGraph
    Private DataLogSetup As DataLogSetup
    Private ProfileEditor As ProfileEditor
    Private SetupEdit As SetupEdit
    Private ViewData As ViewData
    Private SoftAlarms As SoftAlarms
    Private PMSetupEdit As PMSetupEdit
    Private F4SetupEdit As F4SetupEdit
    Private Variables As Variables
    Private PidSets As PidSets
    Private Tolerance As Tolerance
    Private Analog As Analog
    Private ReportSettingsTemp As ReportMgr

#End Region

    ''' <summary>
    ''' Handles a successful reply on link 33. Used runs before any guard, so it also runs for
    ''' replies that are then dropped. The advance happens only after both updates, so the reply
    ''' that finishes a cycle still refreshes status and displays for the controller that sent it.
    ''' </summary>
    Private Sub AxMbaxp33_ResultOk(ByVal sender As Object, ByVal e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp33.ResultOk
        Try
            Used(LastSerialComs33.ToString, ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit,
                   F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            ' The guards run in this order: no setup loaded, polling paused, zero handle.
            ' SetupInfoTemp must be checked first because the update calls and the advance read
            ' WELVIMEXRowNumber and RuiOffset from it.
            If SetupInfoTemp Is Nothing Then Exit Sub
            If PauseSerialComPort = True Then Exit Sub
            ' A zero handle is treated as no usable reply: nothing is refreshed and the cycle flag
            ' keeps its value.
            If e.handle = 0 Then Exit Sub

            ' CType narrows WELVIMEXRowNumber to Short and throws OverflowException outside -32768 to
            ' 32767; a row number of 40000, for example, throws. The Catch logs that
            ' exception, so neither update runs for that reply.
            UpdateProfileStatus(ComPort, e.handle, CType(SetupInfoTemp.WELVIMEXRowNumber, Short), ProfileTime33, Alarm1, ControlMain, Alarm12, SetupInfoTemp, SerialComsFinished33)
            UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, Limit, Tune, CType(SetupInfoTemp.WELVIMEXRowNumber, Short), SetupGraph, DataLogSetup, ProfileEditor, Variables, Analog, IOpenLoop20, SerialComsFinished33)

            ' With 0 or a negative value at index 1, the link keeps polling the same controller
            ' whatever its flag reads.
            If ComPortArray33(1) > 0 Then
                If SerialComsFinished33 = -1 Then
                    ' GotoNextControl receives the shared Offset left by the last advance on any
                    ' link, before this handler overwrites it.
                    GotoNextControl(LastSerialComs33, ComPortArray33, Offset, SetupInfoTemp)
                    ' Used is called again after GotoNextControl. RuiOffset is read only after
                    ' both calls, so whatever they leave in SetupInfoTemp decides the new Offset.
                    Used(LastSerialComs33.ToString, ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit,
                         F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                    Offset = SetupInfoTemp.RuiOffset
                    ' Address has to follow the Offset assignment because it is given the new
                    ' value.
                    ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                    ' The reset stops this reply from triggering a second advance. A later reply
                    ' advances only if the flag reads -1 again after its update calls.
                    SerialComsFinished33 = 0
                    ' Clearing only happens on an advance, so an unfinished cycle on every link
                    ' leaves the flag set.
                    If AddNewWELVIMEX = True Then
                        AddNewWELVIMEX = False
                    End If
                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("Link 33 ResultOk: " & ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Link 34 handler: the same steps as link 33, using LastSerialComs34, SerialComsFinished34 and
    ''' ComPortArray34.
    ''' </summary>
    Private Sub AxMbaxp34_ResultOk(ByVal sender As Object, ByVal e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp34.ResultOk
        Try
            Used(LastSerialComs34.ToString, ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit,
                   F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            If SetupInfoTemp Is Nothing Then Exit Sub
            If PauseSerialComPort = True Then Exit Sub
            If e.handle = 0 Then Exit Sub

            UpdateProfileStatus(ComPort, e.handle, CType(SetupInfoTemp.WELVIMEXRowNumber, Short), ProfileTime34, Alarm1, ControlMain, Alarm12, SetupInfoTemp, SerialComsFinished34)
            UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, Limit, Tune, CType(SetupInfoTemp.WELVIMEXRowNumber, Short), SetupGraph, DataLogSetup, ProfileEditor, Variables, Analog, IOpenLoop20, SerialComsFinished34)

            ' This check runs only after both updates, so a missing ComPortArray34 stops the
            ' advance but not the refresh.
            If ComPortArray34(1) > 0 Then
                If SerialComsFinished34 = -1 Then
                    GotoNextControl(LastSerialComs34, ComPortArray34, Offset, SetupInfoTemp)
                    Used(LastSerialComs34.ToString, ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit,
                         F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                    Offset = SetupInfoTemp.RuiOffset
                    ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                    SerialComsFinished34 = 0
                    If AddNewWELVIMEX = True Then
                        AddNewWELVIMEX = False
                    End If
                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("Link 34 ResultOk: " & ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Link 35 handler: the same steps, using the 35 fields and the same shared ComPort, Offset and
    ''' pause flag.
    ''' </summary>
    Private Sub AxMbaxp35_ResultOk(ByVal sender As Object, ByVal e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp35.ResultOk
        Try
            Used(LastSerialComs35.ToString, ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit,
                   F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            If SetupInfoTemp Is Nothing Then Exit Sub
            If PauseSerialComPort = True Then Exit Sub
            If e.handle = 0 Then Exit Sub

            UpdateProfileStatus(ComPort, e.handle, CType(SetupInfoTemp.WELVIMEXRowNumber, Short), ProfileTime35, Alarm1, ControlMain, Alarm12, SetupInfoTemp, SerialComsFinished35)
            UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, Limit, Tune, CType(SetupInfoTemp.WELVIMEXRowNumber, Short), SetupGraph, DataLogSetup, ProfileEditor, Variables, Analog, IOpenLoop20, SerialComsFinished35)

            If ComPortArray35(1) > 0 Then
                If SerialComsFinished35 = -1 Then
                    ' The Offset passed here may come from another link's advance. For example, if
                    ' link 34 advanced last, this call receives the RuiOffset that link 34 read.
                    GotoNextControl(LastSerialComs35, ComPortArray35, Offset, SetupInfoTemp)
                    Used(LastSerialComs35.ToString, ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit,
                         F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                    Offset = SetupInfoTemp.RuiOffset
                    ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                    SerialComsFinished35 = 0
                    If AddNewWELVIMEX = True Then
                        AddNewWELVIMEX = False
                    End If
                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("Link 35 ResultOk: " & ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Link 36 handler: the same steps, using the 36 fields.
    ''' </summary>
    Private Sub AxMbaxp36_ResultOk(ByVal sender As Object, ByVal e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp36.ResultOk
        Try
            Used(LastSerialComs36.ToString, ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit,
                   F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            If SetupInfoTemp Is Nothing Then Exit Sub
            If PauseSerialComPort = True Then Exit Sub
            If e.handle = 0 Then Exit Sub

            UpdateProfileStatus(ComPort, e.handle, CType(SetupInfoTemp.WELVIMEXRowNumber, Short), ProfileTime36, Alarm1, ControlMain, Alarm12, SetupInfoTemp, SerialComsFinished36)
            UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, Limit, Tune, CType(SetupInfoTemp.WELVIMEXRowNumber, Short), SetupGraph, DataLogSetup, ProfileEditor, Variables, Analog, IOpenLoop20, SerialComsFinished36)

            If ComPortArray36(1) > 0 Then
                If SerialComsFinished36 = -1 Then
                    GotoNextControl(LastSerialComs36, ComPortArray36, Offset, SetupInfoTemp)
                    Used(LastSerialComs36.ToString, ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit,
                         F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                    Offset = SetupInfoTemp.RuiOffset
                    ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                    ' Zeroing SerialComsFinished36 affects only this link; the other links' flags
                    ' keep their values.
                    SerialComsFinished36 = 0
                    If AddNewWELVIMEX = True Then
                        AddNewWELVIMEX = False
                    End If
                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("Link 36 ResultOk: " & ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Link 37 handler: the same steps, using the 37 fields.
    ''' </summary>
    Private Sub AxMbaxp37_ResultOk(ByVal sender As Object, ByVal e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp37.ResultOk
        Try
            Used(LastSerialComs37.ToString, ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit,
                   F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            If SetupInfoTemp Is Nothing Then Exit Sub
            If PauseSerialComPort = True Then Exit Sub
            If e.handle = 0 Then Exit Sub

            UpdateProfileStatus(ComPort, e.handle, CType(SetupInfoTemp.WELVIMEXRowNumber, Short), ProfileTime37, Alarm1, ControlMain, Alarm12, SetupInfoTemp, SerialComsFinished37)
            UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, Limit, Tune, CType(SetupInfoTemp.WELVIMEXRowNumber, Short), SetupGraph, DataLogSetup, ProfileEditor, Variables, Analog, IOpenLoop20, SerialComsFinished37)

            If ComPortArray37(1) > 0 Then
                If SerialComsFinished37 = -1 Then
                    GotoNextControl(LastSerialComs37, ComPortArray37, Offset, SetupInfoTemp)
                    Used(LastSerialComs37.ToString, ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit,
                         F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                    Offset = SetupInfoTemp.RuiOffset
                    ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                    SerialComsFinished37 = 0
                    If AddNewWELVIMEX = True Then
                        AddNewWELVIMEX = False
                    End If
                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("Link 37 ResultOk: " & ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Link 38 handler: the same steps, using the 38 fields.
    ''' </summary>
    Private Sub AxMbaxp38_ResultOk(ByVal sender As Object, ByVal e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp38.ResultOk
        Try
            Used(LastSerialComs38.ToString, ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit,
                   F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            If SetupInfoTemp Is Nothing Then Exit Sub
            If PauseSerialComPort = True Then Exit Sub
            If e.handle = 0 Then Exit Sub

            UpdateProfileStatus(ComPort, e.handle, CType(SetupInfoTemp.WELVIMEXRowNumber, Short), ProfileTime38, Alarm1, ControlMain, Alarm12, SetupInfoTemp, SerialComsFinished38)
            UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, Limit, Tune, CType(SetupInfoTemp.WELVIMEXRowNumber, Short), SetupGraph, DataLogSetup, ProfileEditor, Variables, Analog, IOpenLoop20, SerialComsFinished38)

            If ComPortArray38(1) > 0 Then
                If SerialComsFinished38 = -1 Then
                    GotoNextControl(LastSerialComs38, ComPortArray38, Offset, SetupInfoTemp)
                    Used(LastSerialComs38.ToString, ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit,
                         F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                    Offset = SetupInfoTemp.RuiOffset
                    ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                    SerialComsFinished38 = 0
                    If AddNewWELVIMEX = True Then
                        AddNewWELVIMEX = False
                    End If
                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("Link 38 ResultOk: " & ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Link 39 handler: the same steps, using the 39 fields.
    ''' </summary>
    Private Sub AxMbaxp39_ResultOk(ByVal sender As Object, ByVal e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp39.ResultOk
        Try
            Used(LastSerialComs39.ToString, ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit,
                   F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            If SetupInfoTemp Is Nothing Then Exit Sub
            If PauseSerialComPort = True Then Exit Sub
            If e.handle = 0 Then Exit Sub

            UpdateProfileStatus(ComPort, e.handle, CType(SetupInfoTemp.WELVIMEXRowNumber, Short), ProfileTime39, Alarm1, ControlMain, Alarm12, SetupInfoTemp, SerialComsFinished39)
            UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, Limit, Tune, CType(SetupInfoTemp.WELVIMEXRowNumber, Short), SetupGraph, DataLogSetup, ProfileEditor, Variables, Analog, IOpenLoop20, SerialComsFinished39)

            If ComPortArray39(1) > 0 Then
                If SerialComsFinished39 = -1 Then
                    GotoNextControl(LastSerialComs39, ComPortArray39, Offset, SetupInfoTemp)
                    Used(LastSerialComs39.ToString, ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit,
                         F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                    Offset = SetupInfoTemp.RuiOffset
                    ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                    SerialComsFinished39 = 0
                    If AddNewWELVIMEX = True Then
                        AddNewWELVIMEX = False
                    End If
                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("Link 39 ResultOk: " & ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Link 40 handler: the same steps, using the 40 fields.
    ''' </summary>
    Private Sub AxMbaxp40_ResultOk(ByVal sender As Object, ByVal e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp40.ResultOk
        Try
            Used(LastSerialComs40.ToString, ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit,
                   F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            If SetupInfoTemp Is Nothing Then Exit Sub
            If PauseSerialComPort = True Then Exit Sub
            If e.handle = 0 Then Exit Sub

            UpdateProfileStatus(ComPort, e.handle, CType(SetupInfoTemp.WELVIMEXRowNumber, Short), ProfileTime40, Alarm1, ControlMain, Alarm12, SetupInfoTemp, SerialComsFinished40)
            UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, Limit, Tune, CType(SetupInfoTemp.WELVIMEXRowNumber, Short), SetupGraph, DataLogSetup, ProfileEditor, Variables, Analog, IOpenLoop20, SerialComsFinished40)

            If ComPortArray40(1) > 0 Then
                If SerialComsFinished40 = -1 Then
                    GotoNextControl(LastSerialComs40, ComPortArray40, Offset, SetupInfoTemp)
                    Used(LastSerialComs40.ToString, ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit,
                         F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                    Offset = SetupInfoTemp.RuiOffset
                    ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                    SerialComsFinished40 = 0
                    If AddNewWELVIMEX = True Then
                        AddNewWELVIMEX = False
                    End If
                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("Link 40 ResultOk: " & ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Link 41 handler: the same steps, using the 41 fields. Because Offset is shared, an advance
    ''' on any other link changes what link 41's next GotoNextControl call receives.
    ''' </summary>
    Private Sub AxMbaxp41_ResultOk(ByVal sender As Object, ByVal e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp41.ResultOk
        Try
            Used(LastSerialComs41.ToString, ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit,
                   F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            If SetupInfoTemp Is Nothing Then Exit Sub
            If PauseSerialComPort = True Then Exit Sub
            If e.handle = 0 Then Exit Sub

            UpdateProfileStatus(ComPort, e.handle, CType(SetupInfoTemp.WELVIMEXRowNumber, Short), ProfileTime41, Alarm1, ControlMain, Alarm12, SetupInfoTemp, SerialComsFinished41)
            UpdateDisplays(ComPort, e.handle, SetupInfoTemp, ControlMain, Control, Alarm12, Alarm22, Limit, Tune, CType(SetupInfoTemp.WELVIMEXRowNumber, Short), SetupGraph, DataLogSetup, ProfileEditor, Variables, Analog, IOpenLoop20, SerialComsFinished41)

            If ComPortArray41(1) > 0 Then
                If SerialComsFinished41 = -1 Then
                    GotoNextControl(LastSerialComs41, ComPortArray41, Offset, SetupInfoTemp)
                    Used(LastSerialComs41.ToString, ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit,
                         F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                    Offset = SetupInfoTemp.RuiOffset
                    ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, Offset)
                    ' If GotoNextControl, Used or Address throws, this reset is skipped and the
                    ' flag stays -1, so the next accepted reply on link 41 tries the advance
                    ' again.
                    SerialComsFinished41 = 0
                    If AddNewWELVIMEX = True Then
                        AddNewWELVIMEX = False
                    End If
                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("Link 41 ResultOk: " & ex.ToString())
        End Try
    End Sub

End Class
