Imports System.IO
Imports Profile.Utility.MainStartup
Public Class InitSetup
    ''' <summary>
    ''' Collapses a port list to its distinct non-zero values. They keep their first-seen order and
    ''' are packed to the front of a fresh 50-slot array padded with zeros. Zero marks an empty slot
    ''' and is never kept. The caller's array is also changed in place, because later copies of a
    ''' value are overwritten with zero before compaction. Example: {3, 5, 3, 0, 5} becomes {3, 5,
    ''' 0, 0, 0} in the caller's array, and the returned array holds 3, 5 and then 48 zeros.
    ''' </summary>
    Public Shared Function RemoveDuplicates(ByVal initialArray() As Integer)
        ' Every exception is swallowed, and the function then returns Nothing because
        ' RemoveDuplicates was never assigned. This happens, for example, when UBound is handed
        ' Nothing or when the packed output would need more than 50 slots.
        Try
            ' elementToDelete is the inner comparison index in the first pass and the read index
            ' in the second pass.
            Dim elementToDelete As Integer
            ' counter is the keeper index in the first pass and is then reused as the write index
            ' into result.
            Dim counter As Integer
            ' Sized 0 to 49 whatever the input length, so the output always has 50 slots on
            ' success, and unused tail slots keep the Integer default of zero.
            Dim result(49) As Integer
            ' The outer pass picks each position in turn as the keeper. Because it walks upward,
            ' the earliest occurrence of a value survives and every later copy of it is cleared.
            For counter = 0 To UBound(initialArray)
                ' The inner pass compares the keeper with every position, earlier ones included.
                ' Earlier positions holding the same value were already cleared when that earlier
                ' position was the keeper, so a match here is always a later copy.
                For elementToDelete = 0 To UBound(initialArray)
                    ' Positions already cleared to zero are skipped as keepers. Zero therefore
                    ' never clears anything, and a cleared duplicate cannot erase the value it
                    ' duplicated.
                    If initialArray(counter) <> 0 Then
                        ' Without this check the keeper would match itself and erase its own
                        ' value, leaving nothing of that port.
                        If elementToDelete <> counter Then
                            ' Plain Integer equality, so any non-zero number, negative ones
                            ' included, counts as a port value to deduplicate.
                            If initialArray(counter) = initialArray(elementToDelete) Then
                                ' Clearing to zero instead of removing keeps every index stable
                                ' while both loops run, and the second pass drops the zeros. The
                                ' work grows with the square of the input length.
                                initialArray(elementToDelete) = 0
                            End If
                        End If
                    End If
                Next
            Next
            ' From here counter counts the distinct values written so far, starting from the first
            ' slot of result.
            counter = 0
            For elementToDelete = 0 To UBound(initialArray)
                ' Only surviving non-zero entries are copied. Holes left by cleared duplicates and
                ' by zeros already in the input close up, and the relative order is preserved.
                If initialArray(elementToDelete) <> 0 Then
                    ' A 51st distinct value would index past slot 49 and throw, which the catch
                    ' turns into a Nothing result.
                    result(counter) = initialArray(elementToDelete)
                    counter = counter + 1
                End If
            Next
            ' Reached only when both passes complete. The value handed back is the packed 50-slot
            ' result, while the input array stays in its cleared-but-unpacked state.
            RemoveDuplicates = result
        Catch e As Exception
        End Try
    End Function
    ''' <summary>
    ''' This function reads  setup file with text and calls funcion to save it in XML file
    ''' </summary>
    Public Shared Sub Info(ByRef SetupInfoTemp As SetupInfo, ByVal WELVIMEXNumber As String)
        ' Full path of the requested controller's settings file under the shared application data
        ' folder, for example ...\ProcessView\Settings\SettingsWELVIMEX7.XML when WELVIMEXNumber is "7".
        ' Every save in this method writes to this path, including the one after the merge below,
        ' whereas reads pass only the bare file name to GetSetupInfo.ReadFile.
        Dim file As String = Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings"), "SettingsWELVIMEX" & WELVIMEXNumber & ".XML")
        ' Every failure below is reported to the user and stops the method partway, for instance a
        ' non-numeric WELVIMEXNumber reaching CInt or a port array too short for Array.Copy. Globals
        ' set before the failure stay set, and SetupInfoTemp keeps whatever it was last assigned.
        Try
            ' SetupInfoTemp is ByRef, so the caller's variable is replaced by the loaded settings
            ' here, and again by each later read in this method.
            SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfoTemp, "SettingsWELVIMEX" & WELVIMEXNumber & ".XML")
            ' The loaded settings are written back to disk only when Validate.ComArray returns
            ' True. On False they are still used below, just not re-saved at this point.
            If Validate.ComArray(SetupInfoTemp) = True Then
                If File1.SaveXML(file, SetupInfoTemp, GetType(SetupInfo)) = False Then
                    ' A False return from SaveXML is only reported to the user, and loading
                    ' carries on with the in-memory settings.
                    MessageBox.Show("File Save Error!")
                End If
            End If
            ' Everything after this runs only when the loaded settings carry an IPAddress.
            ' Otherwise no exists flag, port array, last port or security menu is touched.
            If SetupInfoTemp.IPAddress IsNot Nothing Then
                ' Records the requested controller number taken from the parameter string. This
                ' happens before the dispatch below, so it is set even when the stored number
                ' matches no case.
                LastSerialComs = CInt(WELVIMEXNumber)
                ' Dispatch uses the WelvimexNumber stored inside the loaded settings, not the WELVIMEXNumber
                ' parameter. A file whose stored number differs from its file name therefore
                ' updates the globals of the controller it names. Numbers outside 1 to 50 match no
                ' case, and only the menu update and the merge step below run.
                Select Case SetupInfoTemp.WelvimexNumber
                    Case 1
                        ' Only this case points ComPortArray1 at the loaded array before copying,
                        ' so afterwards ComPortArray1 and SetupInfoTemp.ComPortArray are the same
                        ' array object. The other cases copy into their existing arrays.
                        ComPortArray1 = SetupInfoTemp.ComPortArray
                        ' The exists flag is only ever raised in this method, never cleared. A
                        ' controller once marked stays marked even if a later load fails Formatch.
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 1) = True Then
                            ' Formatch receives the same number as the case, so each controller's
                            ' port list is checked against its own number.
                            ControllerExists1 = True
                        End If
                        ' Array.Copy copies as many elements as the destination holds, so the
                        ' loaded ComPortArray must be at least that long. A shorter one throws,
                        ' and the catch then skips the menu update and the merge.
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray1, ComPortArray1.Length)
                        ' The first slot of the copied port list becomes this controller's last
                        ' serial port.
                        LastSerialComs1 = ComPortArray1(0)
                        SetupInfo1 = SetupInfoTemp
                    Case 2
                        ' Cases 2 to 50 repeat the same steps for their own globals. Each raises
                        ' its exists flag when Formatch passes for that number, copies the port
                        ' list and takes slot 0 as the last port.
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 2) = True Then
                            ControllerExists2 = True
                        End If
                        ' Same length rule as controller 1: the source must be at least
                        ' ComPortArray2.Length long, or the copy throws and the rest of the method
                        ' is skipped.
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray2, ComPortArray2.Length)
                        LastSerialComs2 = ComPortArray2(0)
                        ' Controllers 1 to 10 additionally keep the whole loaded settings object
                        ' in their SetupInfo global.
                        SetupInfo2 = SetupInfoTemp

                    Case 3
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 3) = True Then
                            ControllerExists3 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray3, ComPortArray3.Length)
                        LastSerialComs3 = ComPortArray3(0)
                        SetupInfo3 = SetupInfoTemp

                    Case 4
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 4) = True Then
                            ControllerExists4 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray4, ComPortArray4.Length)
                        LastSerialComs4 = ComPortArray4(0)
                        SetupInfo4 = SetupInfoTemp
                    Case 5
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 5) = True Then
                            ControllerExists5 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray5, ComPortArray5.Length)
                        LastSerialComs5 = ComPortArray5(0)
                        SetupInfo5 = SetupInfoTemp
                    Case 6
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 6) = True Then
                            ControllerExists6 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray6, ComPortArray6.Length)
                        LastSerialComs6 = ComPortArray6(0)
                        SetupInfo6 = SetupInfoTemp
                    Case 7
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 7) = True Then
                            ControllerExists7 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray7, ComPortArray7.Length)
                        LastSerialComs7 = ComPortArray7(0)
                        SetupInfo7 = SetupInfoTemp
                    Case 8
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 8) = True Then
                            ControllerExists8 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray8, ComPortArray8.Length)
                        LastSerialComs8 = ComPortArray8(0)
                        SetupInfo8 = SetupInfoTemp
                    Case 9
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 9) = True Then
                            ControllerExists9 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray9, ComPortArray9.Length)
                        LastSerialComs9 = ComPortArray9(0)
                        SetupInfo9 = SetupInfoTemp
                    Case 10
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 10) = True Then
                            ControllerExists10 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray10, ComPortArray10.Length)
                        LastSerialComs10 = ComPortArray10(0)
                        SetupInfo10 = SetupInfoTemp
                    ' From controller 11 on, each case stores only the exists flag, the port array
                    ' and the last port, with no SetupInfo global assigned.
                    Case 11
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 11) = True Then
                            ControllerExists11 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray11, ComPortArray11.Length)
                        LastSerialComs11 = ComPortArray11(0)
                    Case 12
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 12) = True Then
                            ControllerExists12 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray12, ComPortArray12.Length)
                        LastSerialComs12 = ComPortArray12(0)
                    Case 13
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 13) = True Then
                            ControllerExists13 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray13, ComPortArray13.Length)
                        LastSerialComs13 = ComPortArray13(0)
                    Case 14
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 14) = True Then
                            ControllerExists14 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray14, ComPortArray14.Length)
                        LastSerialComs14 = ComPortArray14(0)
                    Case 15
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 15) = True Then
                            ControllerExists15 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray15, ComPortArray15.Length)
                        LastSerialComs15 = ComPortArray15(0)
                    Case 16
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 16) = True Then
                            ControllerExists16 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray16, ComPortArray16.Length)
                        LastSerialComs16 = ComPortArray16(0)
                    Case 17
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 17) = True Then
                            ControllerExists17 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray17, ComPortArray17.Length)
                        LastSerialComs17 = ComPortArray17(0)
                    Case 18
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 18) = True Then
                            ControllerExists18 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray18, ComPortArray18.Length)
                        LastSerialComs18 = ComPortArray18(0)
                    Case 19
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 19) = True Then
                            ControllerExists19 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray19, ComPortArray19.Length)
                        LastSerialComs19 = ComPortArray19(0)
                    Case 20
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 20) = True Then
                            ControllerExists20 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray20, ComPortArray20.Length)
                        LastSerialComs20 = ComPortArray20(0)
                    Case 21
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 21) = True Then
                            ControllerExists21 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray21, ComPortArray21.Length)
                        LastSerialComs21 = ComPortArray21(0)
                    Case 22
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 22) = True Then
                            ControllerExists22 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray22, ComPortArray22.Length)
                        LastSerialComs22 = ComPortArray22(0)
                    Case 23
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 23) = True Then
                            ControllerExists23 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray23, ComPortArray23.Length)
                        LastSerialComs23 = ComPortArray23(0)
                    Case 24
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 24) = True Then
                            ControllerExists24 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray24, ComPortArray24.Length)
                        LastSerialComs24 = ComPortArray24(0)
                    Case 25
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 25) = True Then
                            ControllerExists25 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray25, ComPortArray25.Length)
                        LastSerialComs25 = ComPortArray25(0)
                    Case 26
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 26) = True Then
                            ControllerExists26 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray26, ComPortArray26.Length)
                        LastSerialComs26 = ComPortArray26(0)
                    Case 27
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 27) = True Then
                            ControllerExists27 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray27, ComPortArray27.Length)
                        LastSerialComs27 = ComPortArray27(0)
                    Case 28
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 28) = True Then
                            ControllerExists28 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray28, ComPortArray28.Length)
                        LastSerialComs28 = ComPortArray28(0)
                    Case 29
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 29) = True Then
                            ControllerExists29 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray29, ComPortArray29.Length)
                        LastSerialComs29 = ComPortArray29(0)
                    Case 30
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 30) = True Then
                            ControllerExists30 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray30, ComPortArray30.Length)
                        LastSerialComs30 = ComPortArray30(0)
                    Case 31
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 31) = True Then
                            ControllerExists31 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray31, ComPortArray31.Length)
                        LastSerialComs31 = ComPortArray31(0)
                    Case 32
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 32) = True Then
                            ControllerExists32 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray32, ComPortArray32.Length)
                        LastSerialComs32 = ComPortArray32(0)
                    Case 33
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 33) = True Then
                            ControllerExists33 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray33, ComPortArray33.Length)
                        LastSerialComs33 = ComPortArray33(0)
                    Case 34
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 34) = True Then
                            ControllerExists34 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray34, ComPortArray34.Length)
                        LastSerialComs34 = ComPortArray34(0)
                    Case 35
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 35) = True Then
                            ControllerExists35 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray35, ComPortArray35.Length)
                        LastSerialComs35 = ComPortArray35(0)
                    Case 36
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 36) = True Then
                            ControllerExists36 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray36, ComPortArray36.Length)
                        LastSerialComs36 = ComPortArray36(0)
                    Case 37
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 37) = True Then
                            ControllerExists37 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray37, ComPortArray37.Length)
                        LastSerialComs37 = ComPortArray37(0)
                    Case 38
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 38) = True Then
                            ControllerExists38 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray38, ComPortArray38.Length)
                        LastSerialComs38 = ComPortArray38(0)
                    Case 39
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 39) = True Then
                            ControllerExists39 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray39, ComPortArray39.Length)
                        LastSerialComs39 = ComPortArray39(0)
                    Case 40
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 40) = True Then
                            ControllerExists40 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray40, ComPortArray40.Length)
                        LastSerialComs40 = ComPortArray40(0)
                    Case 41
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 41) = True Then
                            ControllerExists41 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray41, ComPortArray41.Length)
                        LastSerialComs41 = ComPortArray41(0)
                    Case 42
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 42) = True Then
                            ControllerExists42 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray42, ComPortArray42.Length)
                        LastSerialComs42 = ComPortArray42(0)
                    Case 43
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 43) = True Then
                            ControllerExists43 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray43, ComPortArray43.Length)
                        LastSerialComs43 = ComPortArray43(0)
                    Case 44
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 44) = True Then
                            ControllerExists44 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray44, ComPortArray44.Length)
                        LastSerialComs44 = ComPortArray44(0)
                    Case 45
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 45) = True Then
                            ControllerExists45 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray45, ComPortArray45.Length)
                        LastSerialComs45 = ComPortArray45(0)
                    Case 46
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 46) = True Then
                            ControllerExists46 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray46, ComPortArray46.Length)
                        LastSerialComs46 = ComPortArray46(0)
                    Case 47
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 47) = True Then
                            ControllerExists47 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray47, ComPortArray47.Length)
                        LastSerialComs47 = ComPortArray47(0)
                    Case 48
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 48) = True Then
                            ControllerExists48 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray48, ComPortArray48.Length)
                        LastSerialComs48 = ComPortArray48(0)
                    Case 49
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 49) = True Then
                            ControllerExists49 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray49, ComPortArray49.Length)
                        LastSerialComs49 = ComPortArray49(0)
                    ' Controller 50 is the highest number with globals in this dispatch.
                    Case 50
                        If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 50) = True Then
                            ControllerExists50 = True
                        End If
                        Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray50, ComPortArray50.Length)
                        LastSerialComs50 = ComPortArray50(0)
                End Select
                ' Runs for every loaded file that has an IPAddress, whichever case matched. It is
                ' given the settings as first loaded, before any read below replaces
                ' SetupInfoTemp.
                Display.SecurityMenus(SetupInfoTemp)
                ' When the stored ComPort differs from the stored WelvimexNumber, the file named after
                ' WelvimexNumber is read and merged into the requested controller's file. When they are
                ' equal the method ends with SetupInfoTemp holding the first load.
                If SetupInfoTemp.WelvimexNumber <> SetupInfoTemp.ComPort Then
                    ' Reads by the stored WelvimexNumber. For example, settings loaded for WELVIMEXNumber 7
                    ' that store WelvimexNumber 3 and ComPort 5 cause SettingsWELVIMEX3.XML to be read here,
                    ' and that result replaces SetupInfoTemp.
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfoTemp, "SettingsWELVIMEX" & SetupInfoTemp.WelvimexNumber & ".XML")
                    ' Same IPAddress gate as the first load. Without it nothing is refreshed,
                    ' deduplicated or saved, and SetupInfoTemp is left holding the second read.
                    If SetupInfoTemp.IPAddress IsNot Nothing Then
                        ' Dispatches again on the WelvimexNumber of the newly read file. Only that
                        ' controller's port array and last port are refreshed, while exists flags
                        ' and SetupInfo globals stay as the first dispatch left them.
                        Select Case SetupInfoTemp.WelvimexNumber
                            Case 1
                                ' The same length rule applies: a source shorter than the global
                                ' array throws, and the catch ends the method before the
                                ' deduplication and save.
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray1, ComPortArray1.Length)
                                ' Slot 0 is taken before duplicates are removed, so it is the
                                ' first entry exactly as read from the file.
                                LastSerialComs1 = ComPortArray1(0)
                            Case 2
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray2, ComPortArray2.Length)
                                LastSerialComs2 = ComPortArray2(0)
                            Case 3
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray3, ComPortArray3.Length)
                                LastSerialComs3 = ComPortArray3(0)
                            Case 4
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray4, ComPortArray4.Length)
                                LastSerialComs4 = ComPortArray4(0)
                            Case 5
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray5, ComPortArray5.Length)
                                LastSerialComs5 = ComPortArray5(0)
                            Case 6
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray6, ComPortArray6.Length)
                                LastSerialComs6 = ComPortArray6(0)
                            Case 7
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray7, ComPortArray7.Length)
                                LastSerialComs7 = ComPortArray7(0)
                            Case 8
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray8, ComPortArray8.Length)
                                LastSerialComs8 = ComPortArray8(0)
                            Case 9
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray9, ComPortArray9.Length)
                                LastSerialComs9 = ComPortArray9(0)
                            Case 10
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray10, ComPortArray10.Length)
                                LastSerialComs10 = ComPortArray10(0)
                            Case 11
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray11, ComPortArray11.Length)
                                LastSerialComs11 = ComPortArray11(0)
                            Case 12
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray12, ComPortArray12.Length)
                                LastSerialComs12 = ComPortArray12(0)
                            Case 13
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray13, ComPortArray13.Length)
                                LastSerialComs13 = ComPortArray13(0)
                            Case 14
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray14, ComPortArray14.Length)
                                LastSerialComs14 = ComPortArray14(0)
                            Case 15
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray15, ComPortArray15.Length)
                                LastSerialComs15 = ComPortArray15(0)
                            Case 16
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray16, ComPortArray16.Length)
                                LastSerialComs16 = ComPortArray16(0)
                            Case 17
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray17, ComPortArray17.Length)
                                LastSerialComs17 = ComPortArray17(0)
                            Case 18
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray18, ComPortArray18.Length)
                                LastSerialComs18 = ComPortArray18(0)
                            Case 19
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray19, ComPortArray19.Length)
                                LastSerialComs19 = ComPortArray19(0)
                            Case 20
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray20, ComPortArray20.Length)
                                LastSerialComs20 = ComPortArray20(0)
                            Case 21
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray21, ComPortArray21.Length)
                                LastSerialComs21 = ComPortArray21(0)
                            Case 22
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray22, ComPortArray22.Length)
                                LastSerialComs22 = ComPortArray22(0)
                            Case 23
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray23, ComPortArray23.Length)
                                LastSerialComs23 = ComPortArray23(0)
                            Case 24
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray24, ComPortArray24.Length)
                                LastSerialComs24 = ComPortArray24(0)
                            Case 25
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray25, ComPortArray25.Length)
                                LastSerialComs25 = ComPortArray25(0)
                            Case 26
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray26, ComPortArray26.Length)
                                LastSerialComs26 = ComPortArray26(0)
                            Case 27
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray27, ComPortArray27.Length)
                                LastSerialComs27 = ComPortArray27(0)
                            Case 28
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray28, ComPortArray28.Length)
                                LastSerialComs28 = ComPortArray28(0)
                            Case 29
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray29, ComPortArray29.Length)
                                LastSerialComs29 = ComPortArray29(0)
                            Case 30
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray30, ComPortArray30.Length)
                                LastSerialComs30 = ComPortArray30(0)
                            Case 31
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray31, ComPortArray31.Length)
                                LastSerialComs31 = ComPortArray31(0)
                            Case 32
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray32, ComPortArray32.Length)
                                LastSerialComs32 = ComPortArray32(0)
                            Case 33
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray33, ComPortArray33.Length)
                                LastSerialComs33 = ComPortArray33(0)
                            Case 34
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray34, ComPortArray34.Length)
                                LastSerialComs34 = ComPortArray34(0)
                            Case 35
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray35, ComPortArray35.Length)
                                LastSerialComs35 = ComPortArray35(0)
                            Case 36
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray36, ComPortArray36.Length)
                                LastSerialComs36 = ComPortArray36(0)
                            Case 37
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray37, ComPortArray37.Length)
                                LastSerialComs37 = ComPortArray37(0)
                            Case 38
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray38, ComPortArray38.Length)
                                LastSerialComs38 = ComPortArray38(0)
                            Case 39
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray39, ComPortArray39.Length)
                                LastSerialComs39 = ComPortArray39(0)
                            Case 40
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray40, ComPortArray40.Length)
                                LastSerialComs40 = ComPortArray40(0)
                            Case 41
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray41, ComPortArray41.Length)
                                LastSerialComs41 = ComPortArray41(0)
                            Case 42
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray42, ComPortArray42.Length)
                                LastSerialComs42 = ComPortArray42(0)
                            Case 43
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray43, ComPortArray43.Length)
                                LastSerialComs43 = ComPortArray43(0)
                            Case 44
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray44, ComPortArray44.Length)
                                LastSerialComs44 = ComPortArray44(0)
                            Case 45
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray45, ComPortArray45.Length)
                                LastSerialComs45 = ComPortArray45(0)
                            Case 46
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray46, ComPortArray46.Length)
                                LastSerialComs46 = ComPortArray46(0)
                            Case 47
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray47, ComPortArray47.Length)
                                LastSerialComs47 = ComPortArray47(0)
                            Case 48
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray48, ComPortArray48.Length)
                                LastSerialComs48 = ComPortArray48(0)
                            Case 49
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray49, ComPortArray49.Length)
                                LastSerialComs49 = ComPortArray49(0)
                            ' Last case. Numbers outside 1 to 50 skip the refresh but still reach
                            ' the deduplication and save below.
                            Case 50
                                Array.Copy(SetupInfoTemp.ComPortArray, ComPortArray50, ComPortArray50.Length)
                                LastSerialComs50 = ComPortArray50(0)
                        End Select
                        ' Collapses the newly read port list to distinct non-zero ports in
                        ' first-seen order, packed into 50 zero-padded slots. For example, {4, 4,
                        ' 6} becomes 4, 6 and 48 zeros. The global copies above were taken before
                        ' this step.
                        SetupInfoTemp.ComPortArray = RemoveDuplicates(SetupInfoTemp.ComPortArray)
                        ' Writes the merged settings to the path built from the WELVIMEXNumber
                        ' parameter, not to the file just read. The requested controller's file
                        ' therefore now holds the other file's settings with the deduplicated port
                        ' list.
                        File1.SaveXML(file, SetupInfoTemp, GetType(SetupInfo))
                        ' Reloads the requested controller's file just written, so the caller's
                        ' ByRef SetupInfoTemp ends up matching what is now on disk for WELVIMEXNumber
                        ' rather than the in-memory merge.
                        SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfoTemp, "SettingsWELVIMEX" & WELVIMEXNumber & ".XML")
                    End If
                End If
            End If
        Catch e As Exception
            MessageBox.Show("Settings Load Error: " & e.Message)
        End Try
    End Sub

End Class
