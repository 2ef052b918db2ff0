Imports System.Text

''' <summary>
''' Fills ControlMain.ProfileNameArray with up to 40 numbered entries of the form "n:name", read
''' from controller registers at index 0 of the Modbus control, then rebuilds the profile combo box
''' from that array.
''' </summary>
Public Class ReadF4Profile

    ''' <summary>
    ''' Read names for WELVIMEX
    ''' </summary>
    ''' <param name="ControlMain">Reference to the main control object</param>
    ''' <param name="ComPort">Serial port interface</param>
    ''' <param name="SetupInfoTemp">Setup information</param>
    ''' <param name="ProfileEditor">Profile editor data object</param>
    Public Shared Sub WELVIMEXNames(ControlMain As Main1, ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, ProfileEditor As IProfileEditor)
        Try
            ' Clearing first means no name from an earlier read survives; if the read stops early,
            ' the array keeps only the names read so far.
            Array.Clear(ControlMain.ProfileNameArray, 0, ControlMain.ProfileNameArray.Length)

            ' Thirteen blocks of 100 registers hold three 20-character names each at offsets 0, 40
            ' and 80, and the last block of 20 registers holds one, giving 13 × 3 + 1 = 40 names.
            Dim addresses() As Integer = {
            ControlMain.ProfileNameAddr1, ControlMain.ProfileNameAddr2, ControlMain.ProfileNameAddr3,
            ControlMain.ProfileNameAddr4, ControlMain.ProfileNameAddr5, ControlMain.ProfileNameAddr6,
            ControlMain.ProfileNameAddr7, ControlMain.ProfileNameAddr8, ControlMain.ProfileNameAddr9,
            ControlMain.ProfileNameAddr10, ControlMain.ProfileNameAddr11, ControlMain.ProfileNameAddr12,
            ControlMain.ProfileNameAddr13, ControlMain.ProfileNameAddr14
        }

            Dim memLocations() As Integer = {0, 40, 80}
            Dim profileIndex As Integer = 0
            For i As Integer = 0 To addresses.Length - 1

                Dim isLast As Boolean = (i = addresses.Length - 1)
                Dim readRegCount As Integer = If(isLast, 20, 100)
                Dim segmentCount As Integer = If(isLast, 1, 3)
                ' A timed-out block ends the whole sub, skipping the combo box update and the
                ' reset of PauseSerialComPort.
                If Not ReadRegisterBlock(ComPort, SetupInfoTemp.NetworkAddr, addresses(i), readRegCount, ControlMain) Then Exit Sub
                For j As Integer = 0 To segmentCount - 1
                    Dim startOffset As Integer = memLocations(j)
                    Dim name As String = ReadNameFromRegisters(ComPort, startOffset, 20)
                    ' Empty names leave their slot Nothing but still advance profileIndex, so
                    ' numbering follows slot position: the second name of the third block is index
                    ' 7, shown as "8:name".
                    If name <> "" Then ControlMain.ProfileNameArray(profileIndex) = (profileIndex + 1).ToString & ":" & name
                    profileIndex += 1
                    ' Keeps writes within the 40 slots that UpdateProfileComboBox reads.
                    If profileIndex >= 40 Then Exit For
                Next
                If profileIndex >= 40 Then Exit For
            Next

            UpdateProfileComboBox(ControlMain)
            MainStartup.PauseSerialComPort = False
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Read names for F4 (Modbus protocol)
    ''' </summary>
    ''' <param name="ControlMain">Reference to the main control object</param>
    ''' <param name="ComPort">Serial port interface</param>
    ''' <param name="SetupInfoTemp">Setup information</param>
    ''' <param name="ProfileEditor">Profile editor data object</param>
    Public Shared Sub F4Names(ControlMain As Main1, ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, ProfileEditor As IProfileEditor)
        Try

            Array.Clear(ControlMain.ProfileNameArray, 0, ControlMain.ProfileNameArray.Length)

            ' Eight blocks of 50 registers, each holding five 10-character names at offsets 0, 10,
            ' 20, 30 and 40, give 40 names.
            Dim startCoils() As Short = {3500, 3550, 3600, 3650, 3700, 3750, 3800, 3850}
            ControlMain.CommError = False
            MainStartup.PauseSerialComPort = True
            Dim profileIndex As Integer = 0

            For i As Integer = 0 To startCoils.Length - 1
                If i = 0 Then
                    ' A single register at address 3 is read before the first block; CommError is
                    ' cleared afterwards whatever that read returned, so its outcome never stops
                    ' the name reads.
                    ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 3, 1, 2000)
                    ComPort.UpdateOnce(0)
                    WaitFor.F4CommOK(ComPort)
                    ControlMain.CommError = False
                End If
                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, startCoils(i), 50, 2000)
                ComPort.UpdateOnce(0)
                ' CommError is not cleared again inside the loop, so after one failed block every
                ' later block is skipped and its slots stay Nothing.
                If Not WaitFor.F4CommOK(ComPort) = True Then ControlMain.CommError = True
                If Not ControlMain.CommError Then
                    For k As Integer = 0 To 4
                        Dim startOffset As Integer = k * 10
                        Dim name As String = ReadNameFromRegisters(ComPort, startOffset, 10)
                        ' Unlike WELVIMEXNames, an empty name is still stored as "n:", which is
                        ' non-empty and so still appears in the combo box.
                        ControlMain.ProfileNameArray(profileIndex) = (profileIndex + 1).ToString & ":" & name
                        profileIndex += 1
                    Next
                End If
            Next

            UpdateProfileComboBox(ControlMain)
            MainStartup.PauseSerialComPort = False
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Entry point to read profile names for the specified WELVIMEX or F4
    ''' </summary>
    ''' <param name="ControlMain">Reference to the main control object</param>
    ''' <param name="ComPort">Serial port interface</param>
    ''' <param name="SetupInfoTemp">Setup information</param>
    ''' <param name="ProfileEditor">Profile editor data object</param>
    Public Shared Sub ReadAllNames(ControlMain As Main1, ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, ProfileEditor As IProfileEditor)

        ' Channel 0 selects the WELVIMEX layout, read without touching the communication setup.
        ' Channels 1 to 3 disable communications, set the pause flag, read the F4 layout and then
        ' restore both; any other value reads nothing. F4Names swallows its own exceptions, so the
        ' restore steps always run after it.
        If SetupInfoTemp.F4ChannelNumber = 0 Then
            WELVIMEXNames(ControlMain, ComPort, SetupInfoTemp, ProfileEditor)

        ElseIf SetupInfoTemp.F4ChannelNumber >= 1 AndAlso SetupInfoTemp.F4ChannelNumber <= 3 Then
            DisableComs.Address(ComPort, ControlMain, SetupInfoTemp)
            MainStartup.PauseSerialComPort = True
            F4Names(ControlMain, ComPort, SetupInfoTemp, ProfileEditor)
            EnableComs.Address(ComPort, SetupInfoTemp)
            MainStartup.PauseSerialComPort = False
        End If

    End Sub

    ''' <summary>
    ''' Read a block of names from the F4
    ''' </summary>
    ''' <param name="ComPort">Serial port interface</param>
    ''' <param name="networkAddr">Network address of the controller</param>
    ''' <param name="memAddr">Starting register address of the block</param>
    ''' <param name="regCount">Number of registers to read</param>
    ''' <param name="ControlMain">Reference to the main control object</param>
    ''' <returns></returns>
    Private Shared Function ReadRegisterBlock(ByVal ComPort As AxMBAXPLib.AxMbaxp, ByVal networkAddr As Integer,
                                          ByVal memAddr As Integer, ByVal regCount As Integer, ByVal ControlMain As Main1) As Boolean

        ' Sets up a holding-register read at index 0 and runs it once with UpdateOnce;
        ' ReadNameFromRegisters later takes the values from ComPort.Register.
        ComPort.ReadHoldingRegisters(0, networkAddr, memAddr, regCount, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0)
        Dim commErrorCount As Integer = 0

        'Wait for both read or communications successful
        Do While (ComPort.IsBusy(0) AndAlso (commErrorCount < MainStartup.TimeoutCount) AndAlso Not ControlMain.CommError)
            commErrorCount += 1
            If commErrorCount = MainStartup.TimeoutCount Then
                MessageBox.Show("Communications Error reading profile names. Please check serial port settings, Ethernet IP Address and/or restart PC.",
                                                      "Communication Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ControlMain.CommError = True
                Return False
            End If
        Loop
        ' Finishing under the limit clears any CommError left from an earlier call; with a
        ' TimeoutCount of 0 or less the loop never runs and the current CommError decides the
        ' result.
        If commErrorCount < MainStartup.TimeoutCount Then ControlMain.CommError = False
        Return (Not ControlMain.CommError)

    End Function

    ''' <summary>
    ''' Reads an ASCII name from ComPort registers.
    ''' </summary>
    ''' <param name="ComPort">Serial port interface</param>
    ''' <param name="startOffset">Starting address of the name offset</param>
    ''' <param name="charCount">Maximum number of characters to read</param>
    ''' <returns>Parsed ASCII name with null characters replaced and trailing spaces trimmed.</returns>
    Private Shared Function ReadNameFromRegisters(ByVal ComPort As AxMBAXPLib.AxMbaxp, ByVal startOffset As Integer, charCount As Integer) As String
        ' Each register holds one character, and values outside 1 to 255 are dropped, so registers
        ' 72, 105, 32, 32, 0 give "Hi" after trailing spaces are trimmed.
        Dim sb As New Text.StringBuilder(charCount)
        For i As Integer = 0 To charCount - 1
            Dim asciiCode As Integer = ComPort.Register(0, startOffset + i)
            If asciiCode > 0 AndAlso asciiCode < 256 Then sb.Append(Chr(asciiCode))
        Next
        Return sb.ToString.Replace(vbNullChar, "").TrimEnd(" "c)
    End Function

    ''' <summary>
    ''' Updates the profile combo box with the current profile list.
    ''' </summary>
    ''' <param name="ControlMain">Reference to the main control object</param>
    Private Shared Sub UpdateProfileComboBox(ControlMain As Main1)
        ' Lists only non-empty slots 0 to 39, in order; any exception, such as an array shorter
        ' than 40, is swallowed and leaves the list as far as it got.
        Try
            ControlMain.ProfileCmBx.Items.Clear()
            For e As Integer = 0 To 39
                If ControlMain.ProfileNameArray(e) IsNot Nothing AndAlso ControlMain.ProfileNameArray(e) <> "" Then
                    ControlMain.ProfileCmBx.Items.Add(ControlMain.ProfileNameArray(e))
                End If
            Next
        Catch
        End Try
    End Sub

End Class
