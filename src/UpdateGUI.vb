Imports System.Text.RegularExpressions 'Needed to remove numbers from name strings

''' <summary>
''' Holds only the shared dispatcher below, so all of its state lives in the method's Static locals
''' rather than in instances.
''' </summary>
Public Class UpdateGUI

    ''' <summary>
    ''' Called once per communication event with the event's handle, the device's SetupInfo, its row
    ''' and the forms to refresh. It maps the port to a stored handle, works out three number
    ''' formats and checks that ControlMain belongs to RowNum. It then reads the event's result and
    ''' hands everything to the handler chosen by F4ChannelNumber. SerialComsFinished is passed
    ''' ByRef straight to that handler; this method never assigns it.
    ''' </summary>
    Public Shared Sub UpdateDisplays(ByVal ComPort As AxMBAXPLib.AxMbaxp, ByVal EventHandle As Short,
                                   ByVal SetupInfoTemp As SetupInfo,
                                   ByVal ControlMain As Main1,
                                   ByVal ControlForm As Control1, ByVal AlarmForm1 As Alarm1,
                                   ByVal AlarmForm2 As Alarm2, ByVal LimitForm As Limit, ByVal TuneForm As Tune, ByVal RowNum As Short, ByVal SetupGraph As SetupGraph,
                                   ByVal DatalogSetupForm As DataLogSetup, ByVal ProfileEditor As ProfileEditor, ByVal Variables As Variables, ByVal Analog As Analog, ByVal OpenLoop As OpenLoop,
                                   ByRef SerialComsFinished As Short)

        Try

            ' Static locals keep their values between calls. Because the method is Shared, one
            ' copy of each is shared by every port and every row. The eight WELVIMEXState values are
            ' handed only to UpdateGUI_WELVIMEX.HandleEvents, so that handler's state carries over from
            ' one event to the next.
            Static WELVIMEXState1 As Short
            Static WELVIMEXState2 As Short
            Static WELVIMEXState3 As Short
            Static WELVIMEXState4 As Short
            Static WELVIMEXState5 As Short
            Static WELVIMEXState6 As Short
            Static WELVIMEXState7 As Short
            Static WELVIMEXState8 As Short
            ' Counts accepted events between blinks of the link label, and is shared across all
            ' ports.
            Static UpdateSpeed As Short
            'Set this to 20 for updates every second if timer is set to 50ms, set this to 40 for updates every 2 seconds if the timer is set to 50ms, 4 seconds if timer is 50ms
            Dim F4NameTemp As String = SetupInfoTemp.WelvimexName
            ' Units, ControlMainName, NetAddr1 and F4NameTemp are only read here; nothing below
            ' uses them.
            Dim Units As String = ControlMain.Units
            Dim ControlMainName As String = ControlMain.Name
            Dim NetAddr1 As Integer = SetupInfoTemp.NetworkAddr

            ' These defaults stay in force when the matching scale value is outside 0 to 3.
            Dim AnalogFormat As String = "{0:0.0}"
            Dim InputFormat As String = "{0:0.0}"
            Dim LoadCurrentFormat As String = "{0:0.00}"

            'ComPort.Name will always have the form ControlComX, where X is the port, 1,2,3... So parse the CtrlEhandle var for the port.
            Dim ComPortNum As Short = CShort(CInt(Regex.Replace(ComPort.Name, "\D", "")))

            EventHandle = EventHandle

            'MCT1 - define ehandle as accessed in badger
            Select Case ComPortNum
                ' Replaces the parsed port number with the handle stored on MainStartup for that
                ' port. From here on ComPortNum carries a handle, not a port number, into the
                ' handlers. A port outside 1 to 25 keeps its parsed number.
                Case 1
                    ComPortNum = MainStartup.Ehandle1
                Case 2
                    ComPortNum = MainStartup.Ehandle2
                Case 3
                    ComPortNum = MainStartup.Ehandle3
                Case 4
                    ComPortNum = MainStartup.Ehandle4
                Case 5
                    ComPortNum = MainStartup.Ehandle5
                Case 6
                    ComPortNum = MainStartup.Ehandle6
                Case 7
                    ComPortNum = MainStartup.Ehandle7
                Case 8
                    ComPortNum = MainStartup.Ehandle8
                Case 9
                    ComPortNum = MainStartup.Ehandle9
                Case 10
                    ComPortNum = MainStartup.Ehandle10
                Case 11
                    ComPortNum = MainStartup.Ehandle11
                Case 12
                    ComPortNum = MainStartup.Ehandle12
                Case 13
                    ComPortNum = MainStartup.Ehandle13
                Case 14
                    ComPortNum = MainStartup.Ehandle14
                Case 15
                    ComPortNum = MainStartup.Ehandle15
                Case 16
                    ComPortNum = MainStartup.Ehandle16
                Case 17
                    ComPortNum = MainStartup.Ehandle17
                Case 18
                    ComPortNum = MainStartup.Ehandle18
                Case 19
                    ComPortNum = MainStartup.Ehandle19
                Case 20
                    ComPortNum = MainStartup.Ehandle20
                Case 21
                    ComPortNum = MainStartup.Ehandle21
                Case 22
                    ComPortNum = MainStartup.Ehandle22
                Case 23
                    ComPortNum = MainStartup.Ehandle23
                Case 24
                    ComPortNum = MainStartup.Ehandle24
                Case 25
                    ComPortNum = MainStartup.Ehandle25
            End Select

            ' Any exception in these checks ends the call, so nothing is updated when the checks
            ' cannot finish.
            Try
                'UpdateGUI should only occur when Control Main exists or Row Number is within the boundaries of the grid on the MainForm
                'And also CurrentRowNum value must never be negative or any number higher than the number of rows in the datagridview minus 1
                'The datagridview always has 0 as it's first row.
                If ControlMain Is Nothing OrElse MainStartup.DataGridView1 Is Nothing Or ((Not ControlMain.Isloaded) And (SetupInfoTemp.F4ChannelNumber = 0)) Then
                    Exit Sub
                End If

                ' Rejects negative row numbers and those at or beyond the grid's row count. Nothing else
                ' is updated in that case.
                If RowNum < 0 OrElse RowNum >= MainStartup.DataGridView1.Rows.Count Then
                    Exit Sub
                End If

                'It is possible that this code no longer works correctly. Copied the idea from MCT2 originally.
                If (SetupInfoTemp.F4ChannelNumber <> 8) And (MainStartup.DataGridView1.RowCount > RowNum) Then
                    ' CurrentRow is read only when the channel number is not 8 and RowNum indexes
                    ' an existing row; it is not used afterwards.
                    Dim CurrentRow As DataGridViewRow = MainStartup.DataGridView1.Rows.Item(RowNum)
                End If

            Catch ex As Exception
                Exit Sub
            End Try

            'This sets the format for the analog displays on controlform1, including analog setpoint, analog input and load current actual
            Select Case SetupInfoTemp.InputScale
                ' AnalogFormat takes its decimal places from the device's InputScale. For example,
                ' 2 gives "{0:0.00}", which shows 12.3 as "12.30".
                Case 0
                    AnalogFormat = "{0:0}"
                Case 1
                    AnalogFormat = "{0:0.0}"
                Case 2
                    AnalogFormat = "{0:0.00}"
                Case 3
                    AnalogFormat = "{0:0.000}"
            End Select

            'This sets the format for the analog displays on controlform1, including analog setpoint, analog input and load current actual
            Select Case MainStartup.Menus.InputScale
                ' InputFormat follows the global Menus.InputScale rather than the device's own
                ' setting, so every device shares it.
                Case 0
                    InputFormat = "{0:0}"
                Case 1
                    InputFormat = "{0:0.0}"
                Case 2
                    InputFormat = "{0:0.00}"
                Case 3
                    InputFormat = "{0:0.000}"
            End Select

            'This sets the format for the analog displays on controlform1, including analog setpoint, analog input and load current actual
            Select Case SetupInfoTemp.AnalogScale
                ' LoadCurrentFormat follows the device's AnalogScale, with 0 to 3 decimal places;
                ' any other value keeps "{0:0.00}".
                Case 0
                    LoadCurrentFormat = "{0:0}"
                Case 1
                    LoadCurrentFormat = "{0:0.0}"
                Case 2
                    LoadCurrentFormat = "{0:0.00}"
                Case 3
                    LoadCurrentFormat = "{0:0.000}"
            End Select

            'UpdateGUI should only occur when Control Main exists and the Name of ControlMain matches the row num 
            If ControlMain.Name.Replace("ControlMain", "") = (RowNum + 1).ToString Then

                ' Because the test below is "greater than", the label toggles once every 42
                ' accepted events. The counter runs 1 to 41, and the 42nd event toggles and resets
                ' it.
                Dim UpdateSpeedMax As Integer = 40

                ' The result is read once here and gates all further processing.
                Dim ComStatus As Short = ComPort.GetResult(EventHandle)

                'Beginning part of the driver to handle controller devices, this one for the MCT4
                'Hopefully, the rest will follow from here.

                'This scans the operator station datagrid for controller addresses, and builds an array of devices, that will be stored on the controlmain form object.

                'depending on the model number column in the datagridview, the update function for that model is called.
                'It will be passed the entire UpdateGUI(ComPort number, Ehandle number, SetupInfoTemp structure instance for comm with the device, setupinfo structure instance associated with Que position where response came from

                'Then the mother form, Mainstartup, will call the handle events procedure, the same one parsed in UpdateGUI, and the respective UpdateGUI routine will respond.
                'For each value to be populated, it will need to check the associated GUI functions for channel "0" )

                'First, in the UpdateGUI_MCT4 procedure, the address of each controller is obtained from the datagrid before UpdateGUI is called.

                'Locate model in setupinfo temp, and call corresponding routine
                If EventHandle <> 0 And ComStatus = 0 Then  '5 does not accept data, 0 accepts data

                    ' The blink only happens for events that pass the handle and status check.
                    ' Failed or zero-handle events neither advance the counter nor change the
                    ' label.
                    If UpdateSpeed > UpdateSpeedMax Then
                        'Setting link or detect handle back on alternates, from ForeColor blue
                        UpdateSpeed = 0
                        ' Alternates the link label between DodgerBlue and a dark blue, so that
                        ' steady traffic shows as blinking.
                        If ControlMain.ComStatLbl.ForeColor = Color.DodgerBlue Then
                            ControlMain.ComStatLbl.ForeColor = Color.FromArgb(0, 50, 100)
                        Else
                            ControlMain.ComStatLbl.ForeColor = Color.DodgerBlue
                        End If
                    Else
                        UpdateSpeed = UpdateSpeed + 1
                    End If

                    ' The flag is cleared before dispatch and set again only by Case Else. An
                    ' event that is skipped by the WebGridView2 row check still leaves it False.
                    ControlMain.EventNotFound = False

                    'UpdateGUI for this data is found within the procedure deviceUpdateGUI()
                    If (MainStartup.WebGridView2.Rows.Count > SetupInfoTemp.WELVIMEXRowNumber) Then
                        ' Select Case True takes the first matching range. Channel 0 selects the
                        ' WELVIMEX handler, 1 to 3 the F4, 10 to 11 the PM and 20 the MCT4.
                        Select Case True
                            Case SetupInfoTemp.F4ChannelNumber = 0
                                ' Only this handler also receives the eight Static state values,
                                ' so the WELVIMEX handler is the only one that shares them across
                                ' events.
                                UpdateGUI_WELVIMEX.HandleEvents(ComPort, EventHandle, SetupInfoTemp,
                                                           ControlMain, ControlForm, AlarmForm1,
                                                           AlarmForm2, LimitForm, TuneForm, RowNum,
                                                           SetupGraph, DatalogSetupForm, ProfileEditor,
                                                           Variables, Analog, OpenLoop, SerialComsFinished,
                                                           AnalogFormat, InputFormat, LoadCurrentFormat, ComPortNum,
                                                           WELVIMEXState1, WELVIMEXState2, WELVIMEXState3, WELVIMEXState4, WELVIMEXState5, WELVIMEXState6, WELVIMEXState7, WELVIMEXState8)
                            ' The ranges do not overlap, so the order of these cases does not
                            ' change which handler is chosen.
                            Case SetupInfoTemp.F4ChannelNumber >= 1 And SetupInfoTemp.F4ChannelNumber <= 3
                                UpdateGUI_F4.HandleEvents(ComPort, EventHandle, SetupInfoTemp,
                                                          ControlMain, ControlForm, AlarmForm1,
                                                          AlarmForm2, LimitForm, TuneForm, RowNum,
                                                          SetupGraph, DatalogSetupForm, ProfileEditor,
                                                          Variables, Analog, OpenLoop, SerialComsFinished,
                                                          AnalogFormat, InputFormat, LoadCurrentFormat, ComPortNum)
                            Case SetupInfoTemp.F4ChannelNumber >= 10 And SetupInfoTemp.F4ChannelNumber <= 11
                                ' The PM handler receives the same argument list as the F4
                                ' handler.
                                UpdateGUI_PM.HandleEvents(ComPort, EventHandle, SetupInfoTemp,
                                                          ControlMain, ControlForm, AlarmForm1,
                                                          AlarmForm2, LimitForm, TuneForm, RowNum,
                                                          SetupGraph, DatalogSetupForm, ProfileEditor,
                                                          Variables, Analog, OpenLoop, SerialComsFinished,
                                                          AnalogFormat, InputFormat, LoadCurrentFormat, ComPortNum)
                                'Begin serial communications devices VERY IMPORTANT ! A device will create its own update GUI structure and place it in the port que
                            Case SetupInfoTemp.F4ChannelNumber = 20
                                ' Channel 20 is the only value that reaches the MCT4 handler.
                                UpdateGUI_MCT4.HandleEvents(ComPort, EventHandle, SetupInfoTemp,
                                                            ControlMain, ControlForm, AlarmForm1,
                                                            AlarmForm2, LimitForm, TuneForm, RowNum,
                                                            SetupGraph, DatalogSetupForm, ProfileEditor,
                                                            Variables, Analog, OpenLoop, SerialComsFinished,
                                                            AnalogFormat, InputFormat, LoadCurrentFormat, ComPortNum)
                            Case Else
                                ' Channels 4 to 9, 12 to 19, above 20, or negative reach here. For
                                ' example, channel 8 marks the event as unmatched, and no handler
                                ' runs.
                                ControlMain.EventNotFound = True
                        End Select
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure not caught earlier, including one raised inside a handler, ends in this
            ' message. The message includes the event handle, and the method then returns
            ' normally.
            MessageBox.Show(ex.Message & " ehandle =" & EventHandle.ToString)

        End Try

    End Sub

End Class
