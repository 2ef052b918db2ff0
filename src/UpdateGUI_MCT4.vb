''' <summary>
''' Handles one serial-link event: code 180 copies 73 registers from that response block into the
''' main form's MCT4Data array, and any other code sets the main form's EventNotFound flag.
''' </summary>
Public Class UpdateGUI_MCT4



    Public Shared Sub HandleEvents(ComPort As AxMBAXPLib.AxMbaxp, EventHandle As Short, SetupInfoTemp As SetupInfo, ControlMain As Main1, ControlForm As Control1, AlarmForm1 As Alarm1, AlarmForm2 As Alarm2, LimitForm As Limit, TuneForm As Tune, RowNum As Short, SetupGraph As SetupGraph, DatalogSetupForm As DataLogSetup, ProfileEditor As ProfileEditor, Variables As Variables, Analog As Analog, OpenLoop As OpenLoop, ByRef SerialComsFinished As Short, InputFormat As String, InputFormat2 As String, AnalogFormat As String, Ehandle As Short)

        Select Case EventHandle

            Case 180 'MCT4

                ' The bounds 0 to 72 are inclusive, so 73 values are copied, and MCT4Data must
                ' hold at least 73 elements.
                For i As Integer = 0 To 72
                    ControlMain.MCT4Data(i) = ComPort.Register(180, i) ' Read System Status Register 1
                Next

                Dim Index5 As Integer = ControlMain.MCT4Data(35)
                Dim DataProtect As Integer = ComPort.Register(180, 35)

                Dim mct4state(73) As Integer
                ' Array assignment copies the reference, so mct4state then refers to MCT4Data
                ' itself.
                mct4state = ControlMain.MCT4Data

            Case Else
                ControlMain.EventNotFound = True


        End Select


    End Sub
End Class
