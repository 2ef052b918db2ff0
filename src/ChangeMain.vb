Imports System.Threading
Imports AxMBAXPLib
Public Class ChangeMain
    ''' <summary>
    ''' Looks up the display name of the unit chosen by WelvimexNumber. It then hands the port, screen,
    ''' setup, Offset, numeric address and that name to the routine chosen by F4ChannelNumber.
    ''' </summary>
    Public Shared Sub Address(ComPort As AxMbaxp, ControlMain As Main1, SetupInfoTemp As SetupInfo, Offset As Integer)
        ' CInt converts NetworkAddr once here, so every branch below gets the same Integer. A
        ' value that cannot be converted raises an exception before any name lookup or dispatch.
        Dim ByteAddress As Integer = CInt(SetupInfoTemp.NetworkAddr)
        Dim WELVIMEXName As String = ""
        Select Case SetupInfoTemp.WelvimexNumber
            ' Number 0, and any number outside 1 to 50, matches no label, so the name stays empty
            ' and is still passed on.
            Case 0
            Case 1
                WELVIMEXName = MainStartup.WELVIMEX1.Text
            Case 2
                WELVIMEXName = MainStartup.WELVIMEX2.Text
            Case 3
                WELVIMEXName = MainStartup.WELVIMEX3.Text
            Case 4
                WELVIMEXName = MainStartup.WELVIMEX4.Text
            Case 5
                WELVIMEXName = MainStartup.WELVIMEX5.Text
            Case 6
                WELVIMEXName = MainStartup.WELVIMEX6.Text
            Case 7
                WELVIMEXName = MainStartup.WELVIMEX7.Text
            Case 8
                WELVIMEXName = MainStartup.WELVIMEX8.Text
            Case 9
                WELVIMEXName = MainStartup.WELVIMEX9.Text
            Case 10
                WELVIMEXName = MainStartup.WELVIMEX10.Text
            Case 11
                WELVIMEXName = MainStartup.WELVIMEX11.Text
            Case 12
                WELVIMEXName = MainStartup.WELVIMEX12.Text
            Case 13
                WELVIMEXName = MainStartup.WELVIMEX13.Text
            Case 14
                WELVIMEXName = MainStartup.WELVIMEX14.Text
            Case 15
                WELVIMEXName = MainStartup.WELVIMEX15.Text
            Case 16
                WELVIMEXName = MainStartup.WELVIMEX16.Text
            Case 17
                WELVIMEXName = MainStartup.WELVIMEX17.Text
            Case 18
                WELVIMEXName = MainStartup.WELVIMEX18.Text
            Case 19
                WELVIMEXName = MainStartup.WELVIMEX19.Text
            Case 20
                WELVIMEXName = MainStartup.WELVIMEX20.Text
            Case 21
                WELVIMEXName = MainStartup.WELVIMEX21.Text
            Case 22
                WELVIMEXName = MainStartup.WELVIMEX22.Text
            Case 23
                WELVIMEXName = MainStartup.WELVIMEX23.Text
            Case 24
                WELVIMEXName = MainStartup.WELVIMEX24.Text
            Case 25
                WELVIMEXName = MainStartup.WELVIMEX25.Text
            Case 26
                WELVIMEXName = MainStartup.WELVIMEX26.Text
            Case 27
                WELVIMEXName = MainStartup.WELVIMEX27.Text
            Case 28
                WELVIMEXName = MainStartup.WELVIMEX28.Text
            Case 29
                WELVIMEXName = MainStartup.WELVIMEX29.Text
            Case 30
                WELVIMEXName = MainStartup.WELVIMEX30.Text
            Case 31
                WELVIMEXName = MainStartup.WELVIMEX31.Text
            Case 32
                WELVIMEXName = MainStartup.WELVIMEX32.Text
            Case 33
                WELVIMEXName = MainStartup.WELVIMEX33.Text
            Case 34
                WELVIMEXName = MainStartup.WELVIMEX34.Text
            Case 35
                WELVIMEXName = MainStartup.WELVIMEX35.Text
            Case 36
                WELVIMEXName = MainStartup.WELVIMEX36.Text
            Case 37
                WELVIMEXName = MainStartup.WELVIMEX37.Text
            Case 38
                WELVIMEXName = MainStartup.WELVIMEX38.Text
            Case 39
                WELVIMEXName = MainStartup.WELVIMEX39.Text
            Case 40
                WELVIMEXName = MainStartup.WELVIMEX40.Text
            Case 41
                WELVIMEXName = MainStartup.WELVIMEX41.Text
            Case 42
                WELVIMEXName = MainStartup.WELVIMEX42.Text
            Case 43
                WELVIMEXName = MainStartup.WELVIMEX43.Text
            Case 44
                WELVIMEXName = MainStartup.WELVIMEX44.Text
            Case 45
                WELVIMEXName = MainStartup.WELVIMEX45.Text
            Case 46
                WELVIMEXName = MainStartup.WELVIMEX46.Text
            Case 47
                WELVIMEXName = MainStartup.WELVIMEX47.Text
            Case 48
                WELVIMEXName = MainStartup.WELVIMEX48.Text
            Case 49
                WELVIMEXName = MainStartup.WELVIMEX49.Text
            Case 50
                WELVIMEXName = MainStartup.WELVIMEX50.Text
        End Select
        ' Select Case True runs only the first case whose condition holds. Channel 0 goes to the
        ' WELVIMEX routine, 1 to 3 to the F4 routine, 10 or 11 to the PM routine and 20 to the MCT4
        ' routine. Any other value, such as 5 or 12, runs nothing, and the sub returns without
        ' action.
        Select Case True
            Case (SetupInfoTemp.F4ChannelNumber = 0)
                ChangeMain_WELVIMEX.Address(ComPort, ControlMain, SetupInfoTemp, Offset, ByteAddress, WELVIMEXName)
            Case (SetupInfoTemp.F4ChannelNumber >= 1 AndAlso SetupInfoTemp.F4ChannelNumber <= 3)
                ChangeMain_F4.Address(ComPort, ControlMain, SetupInfoTemp, Offset, ByteAddress, WELVIMEXName)
            Case (SetupInfoTemp.F4ChannelNumber = 10 OrElse SetupInfoTemp.F4ChannelNumber = 11)
                ChangeMain_PM.Address(ComPort, ControlMain, SetupInfoTemp, Offset, ByteAddress, WELVIMEXName)
            Case (SetupInfoTemp.F4ChannelNumber = 20)
                ChangeMain_MCT4.Address(ComPort, ControlMain, SetupInfoTemp, Offset, ByteAddress, WELVIMEXName)
        End Select
    End Sub
    ''' <summary>
    ''' Waits roughly DelayInSeconds seconds on the calling thread while letting queued window
    ''' messages run, checking the clock every 50 milliseconds.
    ''' </summary>
    Public Shared Sub Delay1(DelayInSeconds As Integer)
        Dim tsDuration As TimeSpan
        ' The deadline uses DateTime.Now, the local wall clock, so a change to the system clock
        ' during the wait shortens or lengthens it.
        Dim dtDelayTime As DateTime = DateTime.Now.AddSeconds(DelayInSeconds)
        ' The body runs before the check, so a zero or negative delay still processes messages
        ' once and sleeps 50 milliseconds. For 2 seconds the loop makes about 40 passes. The
        ' remaining time is measured before the sleep, so the wait can run over by up to one sleep
        ' plus the time spent in DoEvents.
        Do
            tsDuration = dtDelayTime.Subtract(DateTime.Now)
            System.Windows.Forms.Application.DoEvents()
            Thread.Sleep(50)
        Loop While tsDuration.TotalSeconds > 0
    End Sub
End Class
