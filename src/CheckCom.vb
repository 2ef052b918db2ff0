Imports Microsoft.VisualBasic.Logging
Imports System.Net.Sockets
Imports MQTTnet
Imports MQTTnet.Internal

Imports System.IO.Ports
Imports System.Net.Mail
Imports System
Imports System.Runtime
Imports System.Net.WebRequestMethods
Imports Profile
Imports AxMBAXPLib 'AxInterop.MBAXPLib.dll
Imports Microsoft.VisualBasic.ApplicationServices

''' <summary>
''' Holds one shared check that looks up the error flag for the COM port behind a given port
''' identifier and, when that port is healthy, clears two flags on the main form.
''' </summary>
Public Class CheckCom

    'Checks the status of error var for given COM port. 
    Public Shared Function Status(ByVal PortNumber As String, ByVal ControlMain As Main1)


        ' These locals are all passed to SelectForm.Used, but only SetupInfo1 is read afterwards,
        ' for its ComPortNumber; the rest are there to fill that call's parameter list.
        Dim MBAXP1 As New AxMBAXPLib.AxMbaxp
        Dim SetupInfo1 As SetupInfo
        Dim Control11 As Control1
        Dim Alarm11 As Alarm1
        Dim Alarm21 As Alarm2
        Dim Limit1 As Limit
        Dim SetupGr As SetupGraph
        Dim Tune1 As Tune
        Dim DataL1 As DataLogSetup
        Dim SoftAlm1 As SoftAlarms
        Dim ProfileEdit1 As ProfileEditor
        Dim ViewData As ViewData
        Dim F4SetupEdit1 As F4SetupEdit
        Dim SetupEdit1 As SetupEdit
        ' Starts empty and goes to SelectForm.Used with the other locals; nothing in this function
        ' reads it afterwards.
        Dim PortNumberString As String = ""
        Dim PMEdit As PMSetupEdit
        Dim DataLogSettings As DataLogSettings
        Dim Variables As Variables
        Dim PidSets1 As PidSets
        Dim Tolerance1 As Tolerance
        Dim Analog1 As Analog
        Dim DBase1 As Database
        Dim RepMgr As ReportMgr


        ' Holds the result; True means the resolved COM port has its error flag set.
        Dim comerror1 As Boolean


        'Call Default Select Form Sub.
        Call SelectForm.Used(PortNumber, ControlMain, MBAXP1, SetupInfo1, Control11, Alarm11, Alarm21,
                             PortNumberString, Tune1, DataL1, Limit1, ViewData, SetupEdit1, F4SetupEdit1, SoftAlm1, ProfileEdit1,
                             SetupGr, PMEdit, DataLogSettings, Variables, Analog1, DBase1, RepMgr, Tolerance1, PidSets1)

        ' Starts False, so a ComPortNumber outside 1 to 25, or a matching flag that is False,
        ' gives False.
        comerror1 = False
        'Checks the status of error var for given COM port.

        Select Case SetupInfo1.ComPortNumber
            ' Each case reads the MainStartup flag whose suffix equals ComPortNumber. For example,
            ' ComPortNumber 3 with ComError3 True returns True. A port above 25 matches no case
            ' and always reads as healthy, so supporting one needs both a new case and a new flag.
            Case 1
                If MainStartup.ComError1 = True Then comerror1 = True
            Case 2
                If MainStartup.ComError2 = True Then comerror1 = True
            Case 3
                If MainStartup.ComError3 = True Then comerror1 = True
            Case 4
                If MainStartup.ComError4 = True Then comerror1 = True
            Case 5
                If MainStartup.ComError5 = True Then comerror1 = True
            Case 6
                If MainStartup.ComError6 = True Then comerror1 = True
            Case 7
                If MainStartup.ComError7 = True Then comerror1 = True
            Case 8
                If MainStartup.ComError8 = True Then comerror1 = True
            Case 9
                If MainStartup.ComError9 = True Then comerror1 = True
            Case 10
                If MainStartup.ComError10 = True Then comerror1 = True
            Case 11
                If MainStartup.ComError11 = True Then comerror1 = True
            Case 12
                If MainStartup.ComError12 = True Then comerror1 = True
            Case 13
                If MainStartup.ComError13 = True Then comerror1 = True
            Case 14
                If MainStartup.ComError14 = True Then comerror1 = True
            Case 15
                If MainStartup.ComError15 = True Then comerror1 = True
            Case 16
                If MainStartup.ComError16 = True Then comerror1 = True
            Case 17
                If MainStartup.ComError17 = True Then comerror1 = True
            Case 18
                If MainStartup.ComError18 = True Then comerror1 = True
            Case 19
                If MainStartup.ComError19 = True Then comerror1 = True
            Case 20
                If MainStartup.ComError20 = True Then comerror1 = True
            Case 21
                If MainStartup.ComError21 = True Then comerror1 = True
            Case 22
                If MainStartup.ComError22 = True Then comerror1 = True
            Case 23
                If MainStartup.ComError23 = True Then comerror1 = True
            Case 24
                If MainStartup.ComError24 = True Then comerror1 = True
            Case 25
                If MainStartup.ComError25 = True Then comerror1 = True
        End Select

        ' Only a healthy port clears DataLogHaltFlag and OneTimeFlag on ControlMain; a port in
        ' error leaves both exactly as they were.
        If comerror1 = False Then
            ControlMain.DataLogHaltFlag = False
            ControlMain.OneTimeFlag = False
        End If

        ' The function declares no return type, so this Boolean goes back to callers as Object.
        Return comerror1
    End Function
End Class
