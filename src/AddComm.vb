Imports System.IO
Imports Profile.Utility.MainStartup
Imports System.Text.RegularExpressions

''' <summary>
''' Shared entry points that claim a controller slot numbered 1 to 50, fill a SetupInfo for it from
''' a setup dialog, and add the slot to one channel's list. ToArray serves the Setup dialog and
''' ToMCT4Array the MCT4Setup dialog. Both run the same steps in the same order.
''' </summary>
Public Class AddComm


    ''' <summary>
    ''' Finds the first slot from 1 to 50 whose settings file is absent, or whose loaded settings
    ''' make CheckComArray.Formatch return False, and returns it through RowNumber. It then calls
    ''' SelectForm.Used for that slot and writes the slot number, channel type and port or address
    ''' into SetupInfoTemp. It calls SelectForm.Used again, takes a channel number from the digits
    ''' in ax.Name, and adds RowNumber to that channel's ComPortArray list, copying the list back
    ''' into SetupInfoTemp. All three parameters are ByRef, so the caller's SetupInfoTemp and
    ''' RowNumber are replaced. Any exception ends the method quietly with whatever was already
    ''' written.
    ''' </summary>
    Public Shared Sub ToArray(ByRef SetupInfoTemp As SetupInfo, ByRef RowNumber As Integer, ByRef Setup As Setup)
        ' A fresh ActiveX wrapper passed to both SelectForm.Used calls. Afterwards only its Name
        ' is read: the digits in it choose the channel list at the Select Case below.
        Dim ax As New AxMBAXPLib.AxMbaxp
        ' The form variables declared from here down are given no value here. They are passed in
        ' this fixed order to both SelectForm.Used calls, so the order must stay matched to that
        ' method's parameter list.
        Dim Main1 As Main1
        Dim Control1 As Control1
        Dim Alarm1 As Alarm1
        Dim Alarm2 As Alarm2
        Dim Limit As Limit
        Dim SetupGraph As SetupGraph
        Dim Tune As Tune
        ' Reading My.Forms.IDataLogSetup1 returns the project's default instance of that form and
        ' creates it on first access, so this declaration can construct a form as a side effect.
        Dim DataLogSetupForm As DataLogSetup = My.Forms.IDataLogSetup1
        Dim SoftAlarms As SoftAlarms
        Dim ProfileEditor As ProfileEditor
        Dim ViewData As ViewData
        Dim F4SetupEdit As F4SetupEdit
        Dim SetupEdit1 As SetupEdit
        ' Starts empty and is handed to SelectForm.Used in the same position in both calls.
        Dim ControllerText As String = ""
        Dim PMSetupEdit1 As PMSetupEdit
        Dim DataLogSettings As DataLogSettings
        Dim Variables1 As Variables
        Dim Analog As Analog
        Dim Database As Database
        Dim ReportMgr As ReportMgr
        Dim Tolerance As Tolerance
        Dim PidSets As PidSets


        ' Receives the port number as text once "COM" is removed from the selected combo item; for
        ' example "COM4" becomes "4".
        Dim SerialPort As String = ""
        ' Holds the result of Duplicate.PortCheck or Duplicate.IPCheck. Zero means the slot's own
        ' RowNumber becomes ComPortNumber; any other value is used as ComPortNumber instead.
        Dim ReturnComport As Integer = 0

        Dim TabPage1 As New TabPage()
        ' Stays True until a slot is claimed. Each slot block runs only while it is True and sets
        ' it False on claiming, so at most one slot is claimed per call and every later block is
        ' skipped.
        Dim Loader As Boolean = True


        ' Settings files sit under the common application data folder in ProcessView\Settings, one
        ' per slot, named SettingsWELVIMEX plus the slot number plus .XML; slot 12 uses
        ' SettingsWELVIMEX12.XML.
        Dim LoadPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        ' Everything below runs in one Try whose Catch discards the exception. A failed file read,
        ' a missing combo selection, a malformed address or a short array therefore ends the
        ' method silently. RowNumber, SetupInfoTemp and any flags or lists changed before the
        ' failure keep their new values.
        Try
            ' A Nothing SetupInfoTemp ends the method before the search. RowNumber keeps the
            ' caller's value and no shared state is touched.
            If SetupInfoTemp Is Nothing Then
                Exit Sub
            End If
            ' Slot 1 check. The existence test uses the full path built from LoadPath, while
            ' ReadFile below is given only the file name.
            If File.Exists($"{LoadPath}\SettingsWELVIMEX1.XML") Then
                ' The loaded settings replace the caller's SetupInfoTemp through the ByRef
                ' parameter, with SetupInfo1 as the first argument. The replacement happens before
                ' Formatch is asked, so the caller holds slot 1's saved settings even if slot 1 is
                ' passed over.
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo1, "SettingsWELVIMEX1.XML")
                ' A False result from Formatch for the loaded ComPortArray and slot number 1
                ' claims slot 1 with its saved settings. A True result leaves Loader set, and the
                ' search moves on to slot 2.
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 1) = False Then
                    ' RowNumber is the slot number handed back to the caller. It is also written
                    ' into WelvimexNumber and appended to a channel list further down.
                    RowNumber = 1
                    Loader = False
                    ' The slot is flagged as existing at the moment it is chosen, before any port
                    ' or list work. The flag therefore stays True even if a later step throws.
                    ControllerExists1 = True
                    ControlMain1.Name = "ControlMain1"
                End If
            Else
                ' With no SettingsWELVIMEX1.XML, slot 1 is free and is claimed without reading a file,
                ' so SetupInfoTemp keeps the object the caller passed in.
                RowNumber = 1
                Loader = False
                ControllerExists1 = True
                ControlMain1.Name = "ControlMain1"
            End If
            ' Slot 2 is examined only when slot 1 was passed over, meaning SettingsWELVIMEX1.XML
            ' existed and Formatch returned True for it.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX2.XML") Then
                    ' Reads SettingsWELVIMEX2.XML using SetupInfo2. SetupInfoTemp still holds slot 1's
                    ' settings and is overwritten here.
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo2, "SettingsWELVIMEX2.XML")
                    ' Same test as for slot 1, now with slot number 2. False claims the slot; True
                    ' moves the search to slot 3.
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 2) = False Then
                        RowNumber = 2
                        Loader = False
                        ControllerExists2 = True
                    End If
                Else
                    ' Example: SettingsWELVIMEX1.XML exists and Formatch returns True, and
                    ' SettingsWELVIMEX2.XML is absent. RowNumber becomes 2 and SetupInfoTemp is the
                    ' object read from SettingsWELVIMEX1.XML, because nothing newer was loaded.
                    RowNumber = 2
                    Loader = False
                    ControllerExists2 = True
                    ControlMain2.Name = "ControlMain2"
                End If
            End If
            ' Reaching slot 3 means slots 1 and 2 both had files and both got True from Formatch.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX3.XML") Then
                    ' Each existing file read replaces SetupInfoTemp, so after this line it holds
                    ' slot 3's settings whatever happens next.
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo3, "SettingsWELVIMEX3.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 3) = False Then
                        RowNumber = 3
                        Loader = False
                        ControllerExists3 = True
                        ControlMain3.Name = "ControlMain3"
                    End If
                Else
                    ' Missing SettingsWELVIMEX3.XML claims slot 3. SetupInfoTemp is left as whatever
                    ' the slot 2 block loaded.
                    RowNumber = 3
                    Loader = False
                    ControllerExists3 = True
                End If
            End If
            ' Slot 4 follows the same pattern: check SettingsWELVIMEX4.XML, read it through SetupInfo4
            ' if present, then ask Formatch with slot number 4.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX4.XML") Then
                    ' From here on a claimed slot with a file carries its own saved settings. A
                    ' claimed slot without a file carries the previous slot's settings.
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo4, "SettingsWELVIMEX4.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 4) = False Then
                        RowNumber = 4
                        Loader = False
                        ControllerExists4 = True
                        ControlMain4.Name = "ControlMain4"
                    End If
                Else
                    ' Claiming slot 4 here returns RowNumber 4 and sets ControllerExists4, with
                    ' Loader False so slots 5 to 50 are not examined.
                    RowNumber = 4
                    Loader = False
                    ControllerExists4 = True
                End If
            End If
            ' Slot 5 is tried only after four consecutive existing files each got True from
            ' Formatch.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX5.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo5, "SettingsWELVIMEX5.XML")
                    ' Formatch receives the just-loaded ComPortArray together with 5. Only a False
                    ' result claims the slot.
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 5) = False Then
                        RowNumber = 5
                        Loader = False
                        ControllerExists5 = True
                        ControlMain5.Name = "ControlMain5"
                    End If
                Else
                    ' No file for slot 5: claimed immediately, with no read and no Formatch call.
                    RowNumber = 5
                    Loader = False
                    ControllerExists5 = True
                End If
            End If
            ' Slot 6 block; Loader is still True only if slots 1 to 5 were all passed over.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX6.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo6, "SettingsWELVIMEX6.XML")
                    ' A True result here means SetupInfoTemp now holds slot 6's settings while the
                    ' search continues to slot 7.
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 6) = False Then
                        RowNumber = 6
                        Loader = False
                        ControllerExists6 = True
                        ControlMain6.Name = "ControlMain6"
                    End If
                Else
                    ' RowNumber 6 and ControllerExists6 are set when SettingsWELVIMEX6.XML is absent.
                    RowNumber = 6
                    Loader = False
                    ControllerExists6 = True
                End If
            End If
            ' Slot 7 block. The checks run strictly in ascending order, so the lowest free or
            ' Formatch-False slot always wins.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX7.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo7, "SettingsWELVIMEX7.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 7) = False Then
                        RowNumber = 7
                        Loader = False
                        ControllerExists7 = True
                        ControlMain7.Name = "ControlMain7"
                    End If
                Else
                    ' Example: with files for slots 1 to 6, all returning True, and no file for
                    ' slot 7, RowNumber becomes 7 and SetupInfoTemp is slot 6's settings.
                    RowNumber = 7
                    Loader = False
                    ControllerExists7 = True
                End If
            End If
            ' Slot 8 block, reached only while Loader is True.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX8.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo8, "SettingsWELVIMEX8.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 8) = False Then
                        RowNumber = 8
                        Loader = False
                        ControllerExists8 = True
                        ControlMain8.Name = "ControlMain8"
                    End If
                Else
                    ' A missing SettingsWELVIMEX8.XML claims slot 8 without touching SetupInfo8.
                    RowNumber = 8
                    Loader = False
                    ControllerExists8 = True
                End If
            End If
            ' Slot 9 block, same check-read-test sequence keyed to SettingsWELVIMEX9.XML and
            ' SetupInfo9.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX9.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo9, "SettingsWELVIMEX9.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 9) = False Then
                        RowNumber = 9
                        Loader = False
                        ControllerExists9 = True
                        ControlMain9.Name = "ControlMain9"
                    End If
                Else
                    ' Claim of slot 9 through an absent file; ControllerExists9 goes True before
                    ' the port is known.
                    RowNumber = 9
                    Loader = False
                    ControllerExists9 = True
                End If
            End If
            ' Slot 10 block. The file name carries two digits from here on, for example
            ' SettingsWELVIMEX10.XML.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX10.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo10, "SettingsWELVIMEX10.XML")
                    ' Formatch is called with 10; its False result is the only way an existing
                    ' slot 10 file is reused.
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 10) = False Then
                        RowNumber = 10
                        Loader = False
                        ControllerExists10 = True
                        ControlMain10.Name = "ControlMain10"
                    End If
                Else
                    ' RowNumber 10 is returned when SettingsWELVIMEX10.XML does not exist.
                    RowNumber = 10
                    Loader = False
                    ControllerExists10 = True
                End If
            End If
            ' Slot 11 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX11.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo11, "SettingsWELVIMEX11.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 11) = False Then
                        RowNumber = 11
                        Loader = False
                        ControllerExists11 = True
                        ControlMain11.Name = "ControlMain11"
                    End If
                Else
                    ' Claiming slot 11 on a missing file also stops all later blocks through
                    ' Loader.
                    RowNumber = 11
                    Loader = False
                    ControllerExists11 = True
                End If
            End If
            ' Slot 12 block, reading SetupInfo12 only if SettingsWELVIMEX12.XML exists.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX12.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo12, "SettingsWELVIMEX12.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 12) = False Then
                        RowNumber = 12
                        Loader = False
                        ControllerExists12 = True
                        ControlMain12.Name = "ControlMain12"
                    End If
                Else
                    ' No file for slot 12: RowNumber becomes 12 and ControllerExists12 True.
                    RowNumber = 12
                    Loader = False
                    ControllerExists12 = True
                End If
            End If
            ' Slot 13 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX13.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo13, "SettingsWELVIMEX13.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 13) = False Then
                        RowNumber = 13
                        Loader = False
                        ControllerExists13 = True
                        ControlMain13.Name = "ControlMain13"
                    End If
                Else
                    ' Slot 13 claimed without a file; SetupInfoTemp keeps slot 12's loaded
                    ' settings if slot 12 had a file.
                    RowNumber = 13
                    Loader = False
                    ControllerExists13 = True
                End If
            End If
            ' Slot 14 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX14.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo14, "SettingsWELVIMEX14.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 14) = False Then
                        RowNumber = 14
                        Loader = False
                        ControllerExists14 = True
                        ControlMain14.Name = "ControlMain14"
                    End If
                Else
                    ' Returns RowNumber 14 when SettingsWELVIMEX14.XML is missing.
                    RowNumber = 14
                    Loader = False
                    ControllerExists14 = True
                End If
            End If
            ' Slot 15 block, reached after fourteen existing files were each passed over.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX15.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo15, "SettingsWELVIMEX15.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 15) = False Then
                        RowNumber = 15
                        Loader = False
                        ControllerExists15 = True
                        ControlMain15.Name = "ControlMain15"
                    End If
                Else
                    ' Slot 15 claimed on a missing file.
                    RowNumber = 15
                    Loader = False
                    ControllerExists15 = True
                End If
            End If
            ' Slot 16 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX16.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo16, "SettingsWELVIMEX16.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 16) = False Then
                        RowNumber = 16
                        Loader = False
                        ControllerExists16 = True
                        ControlMain16.Name = "ControlMain16"
                    End If
                Else
                    ' RowNumber 16 and ControllerExists16 set for an absent SettingsWELVIMEX16.XML.
                    RowNumber = 16
                    Loader = False
                    ControllerExists16 = True
                End If
            End If
            ' Slot 17 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX17.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo17, "SettingsWELVIMEX17.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 17) = False Then
                        RowNumber = 17
                        Loader = False
                        ControllerExists17 = True
                        ControlMain17.Name = "ControlMain17"
                    End If
                Else
                    ' Slot 17 claimed on a missing file.
                    RowNumber = 17
                    Loader = False
                    ControllerExists17 = True
                End If
            End If
            ' Slot 18 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX18.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo18, "SettingsWELVIMEX18.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 18) = False Then
                        RowNumber = 18
                        Loader = False
                        ControllerExists18 = True
                        ControlMain18.Name = "ControlMain18"
                    End If
                Else
                    ' Returns RowNumber 18 when there is no SettingsWELVIMEX18.XML.
                    RowNumber = 18
                    Loader = False
                    ControllerExists18 = True
                End If
            End If
            ' Slot 19 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX19.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo19, "SettingsWELVIMEX19.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 19) = False Then
                        RowNumber = 19
                        Loader = False
                        ControllerExists19 = True
                        ControlMain19.Name = "ControlMain19"
                    End If
                Else
                    ' Slot 19 claimed; SetupInfo19 is not read on this path.
                    RowNumber = 19
                    Loader = False
                    ControllerExists19 = True
                End If
            End If
            ' Slot 20 block. Each passed-over slot costs one file read, so reaching slot 20 has
            ' already read nineteen files.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX20.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo20, "SettingsWELVIMEX20.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 20) = False Then
                        RowNumber = 20
                        Loader = False
                        ControllerExists20 = True
                        ControlMain20.Name = "ControlMain20"
                    End If
                Else
                    ' RowNumber 20 returned for a missing SettingsWELVIMEX20.XML.
                    RowNumber = 20
                    Loader = False
                    ControllerExists20 = True
                End If
            End If
            ' Slot 21 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX21.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo21, "SettingsWELVIMEX21.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 21) = False Then
                        RowNumber = 21
                        Loader = False
                        ControllerExists21 = True
                        ControlMain21.Name = "ControlMain21"
                    End If
                Else
                    ' Slot 21 claimed without a file.
                    RowNumber = 21
                    Loader = False
                    ControllerExists21 = True
                End If
            End If
            ' Slot 22 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX22.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo22, "SettingsWELVIMEX22.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 22) = False Then
                        RowNumber = 22
                        Loader = False
                        ControllerExists22 = True
                        ControlMain22.Name = "ControlMain22"
                    End If
                Else
                    ' Missing SettingsWELVIMEX22.XML claims slot 22.
                    RowNumber = 22
                    Loader = False
                    ControllerExists22 = True
                End If
            End If
            ' Slot 23 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX23.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo23, "SettingsWELVIMEX23.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 23) = False Then
                        RowNumber = 23
                        Loader = False
                        ControllerExists23 = True
                        ControlMain23.Name = "ControlMain23"
                    End If
                Else
                    ' Slot 23 claimed, and Loader cleared so slots 24 to 50 are skipped.
                    RowNumber = 23
                    Loader = False
                    ControllerExists23 = True
                End If
            End If
            ' Slot 24 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX24.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo24, "SettingsWELVIMEX24.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 24) = False Then
                        RowNumber = 24
                        Loader = False
                        ControllerExists24 = True
                        ControlMain24.Name = "ControlMain24"
                    End If
                Else
                    ' RowNumber 24 for an absent SettingsWELVIMEX24.XML.
                    RowNumber = 24
                    Loader = False
                    ControllerExists24 = True
                End If
            End If
            ' Slot 25 block, the midpoint of the 50-slot search.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX25.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo25, "SettingsWELVIMEX25.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 25) = False Then
                        RowNumber = 25
                        Loader = False
                        ControllerExists25 = True
                        ControlMain25.Name = "ControlMain25"
                    End If
                Else
                    ' Slot 25 claimed on a missing file.
                    RowNumber = 25
                    Loader = False
                    ControllerExists25 = True
                End If
            End If
            ' Slot 26 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX26.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo26, "SettingsWELVIMEX26.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 26) = False Then
                        RowNumber = 26
                        Loader = False
                        ControllerExists26 = True
                        ControlMain26.Name = "ControlMain26"
                    End If
                Else
                    ' Returns RowNumber 26 and sets ControllerExists26.
                    RowNumber = 26
                    Loader = False
                    ControllerExists26 = True
                End If
            End If
            ' Slot 27 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX27.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo27, "SettingsWELVIMEX27.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 27) = False Then
                        RowNumber = 27
                        Loader = False
                        ControllerExists27 = True
                        ControlMain27.Name = "ControlMain27"
                    End If
                Else
                    ' Slot 27 claimed without reading SetupInfo27.
                    RowNumber = 27
                    Loader = False
                    ControllerExists27 = True
                End If
            End If
            ' Slot 28 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX28.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo28, "SettingsWELVIMEX28.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 28) = False Then
                        RowNumber = 28
                        Loader = False
                        ControllerExists28 = True
                        ControlMain28.Name = "ControlMain28"
                    End If
                Else
                    ' Missing SettingsWELVIMEX28.XML claims slot 28.
                    RowNumber = 28
                    Loader = False
                    ControllerExists28 = True
                End If
            End If
            ' Slot 29 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX29.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo29, "SettingsWELVIMEX29.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 29) = False Then
                        RowNumber = 29
                        Loader = False
                        ControllerExists29 = True
                        ControlMain29.Name = "ControlMain29"
                    End If
                Else
                    ' Slot 29 claimed.
                    RowNumber = 29
                    Loader = False
                    ControllerExists29 = True
                End If
            End If
            ' Slot 30 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX30.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo30, "SettingsWELVIMEX30.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 30) = False Then
                        RowNumber = 30
                        Loader = False
                        ControllerExists30 = True
                        ControlMain30.Name = "ControlMain30"
                    End If
                Else
                    ' RowNumber 30 when SettingsWELVIMEX30.XML is absent.
                    RowNumber = 30
                    Loader = False
                    ControllerExists30 = True
                End If
            End If
            ' Slot 31 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX31.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo31, "SettingsWELVIMEX31.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 31) = False Then
                        RowNumber = 31
                        Loader = False
                        ControllerExists31 = True
                        ControlMain31.Name = "ControlMain31"
                    End If
                Else
                    ' Slot 31 claimed on a missing file.
                    RowNumber = 31
                    Loader = False
                    ControllerExists31 = True
                End If
            End If
            ' Slot 32 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX32.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo32, "SettingsWELVIMEX32.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 32) = False Then
                        RowNumber = 32
                        Loader = False
                        ControllerExists32 = True
                        ControlMain32.Name = "ControlMain32"
                    End If
                Else
                    ' Returns RowNumber 32.
                    RowNumber = 32
                    Loader = False
                    ControllerExists32 = True
                End If
            End If
            ' Slot 33 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX33.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo33, "SettingsWELVIMEX33.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 33) = False Then
                        RowNumber = 33
                        Loader = False
                        ControllerExists33 = True
                        ControlMain33.Name = "ControlMain33"
                    End If
                Else
                    ' Slot 33 claimed; ControllerExists33 set.
                    RowNumber = 33
                    Loader = False
                    ControllerExists33 = True
                End If
            End If
            ' Slot 34 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX34.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo34, "SettingsWELVIMEX34.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 34) = False Then
                        RowNumber = 34
                        Loader = False
                        ControllerExists34 = True
                        ControlMain34.Name = "ControlMain34"
                    End If
                Else
                    ' Missing SettingsWELVIMEX34.XML claims slot 34.
                    RowNumber = 34
                    Loader = False
                    ControllerExists34 = True
                End If
            End If
            ' Slot 35 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX35.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo35, "SettingsWELVIMEX35.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 35) = False Then
                        RowNumber = 35
                        Loader = False
                        ControllerExists35 = True
                        ControlMain35.Name = "ControlMain35"
                    End If
                Else
                    ' Slot 35 claimed without a file.
                    RowNumber = 35
                    Loader = False
                    ControllerExists35 = True
                End If
            End If
            ' Slot 36 block, testing SettingsWELVIMEX36.XML and Formatch with 36.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX36.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo36, "SettingsWELVIMEX36.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 36) = False Then
                        RowNumber = 36
                        Loader = False
                        ControllerExists36 = True
                        ControlMain36.Name = "ControlMain36"
                    End If
                Else
                    ' RowNumber 36 and ControllerExists36 for a missing file.
                    RowNumber = 36
                    Loader = False
                    ControllerExists36 = True
                End If
            End If
            ' Slot 37 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX37.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo37, "SettingsWELVIMEX37.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 37) = False Then
                        RowNumber = 37
                        Loader = False
                        ControllerExists37 = True
                        ControlMain37.Name = "ControlMain37"
                    End If
                Else
                    ' Slot 37 claimed.
                    RowNumber = 37
                    Loader = False
                    ControllerExists37 = True
                End If
            End If
            ' Slot 38 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX38.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo38, "SettingsWELVIMEX38.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 38) = False Then
                        RowNumber = 38
                        Loader = False
                        ControllerExists38 = True
                        ControlMain38.Name = "ControlMain38"
                    End If
                Else
                    ' Returns RowNumber 38 when SettingsWELVIMEX38.XML is absent.
                    RowNumber = 38
                    Loader = False
                    ControllerExists38 = True
                End If
            End If
            ' Slot 39 block, testing SettingsWELVIMEX39.XML and Formatch with 39.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX39.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo39, "SettingsWELVIMEX39.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 39) = False Then
                        RowNumber = 39
                        Loader = False
                        ControllerExists39 = True
                        ControlMain39.Name = "ControlMain39"
                    End If
                Else
                    ' Slot 39 claimed on a missing file.
                    RowNumber = 39
                    Loader = False
                    ControllerExists39 = True
                End If
            End If
            ' Slot 40 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX40.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo40, "SettingsWELVIMEX40.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 40) = False Then
                        RowNumber = 40
                        Loader = False
                        ControllerExists40 = True
                        ControlMain40.Name = "ControlMain40"
                    End If
                Else
                    ' RowNumber 40 for an absent file.
                    RowNumber = 40
                    Loader = False
                    ControllerExists40 = True
                End If
            End If
            ' Slot 41 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX41.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo41, "SettingsWELVIMEX41.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 41) = False Then
                        RowNumber = 41
                        Loader = False
                        ControllerExists41 = True
                        ControlMain41.Name = "ControlMain41"
                    End If
                Else
                    ' Slot 41 claimed.
                    RowNumber = 41
                    Loader = False
                    ControllerExists41 = True
                End If
            End If
            ' Slot 42 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX42.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo42, "SettingsWELVIMEX42.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 42) = False Then
                        RowNumber = 42
                        Loader = False
                        ControllerExists42 = True
                        ControlMain42.Name = "ControlMain42"
                    End If
                Else
                    ' Missing SettingsWELVIMEX42.XML claims slot 42.
                    RowNumber = 42
                    Loader = False
                    ControllerExists42 = True
                End If
            End If
            ' Slot 43 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX43.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo43, "SettingsWELVIMEX43.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 43) = False Then
                        RowNumber = 43
                        Loader = False
                        ControllerExists43 = True
                        ControlMain43.Name = "ControlMain43"
                    End If
                Else
                    ' Slot 43 claimed without a file.
                    RowNumber = 43
                    Loader = False
                    ControllerExists43 = True
                End If
            End If
            ' Slot 44 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX44.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo44, "SettingsWELVIMEX44.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 44) = False Then
                        RowNumber = 44
                        Loader = False
                        ControllerExists44 = True
                        ControlMain44.Name = "ControlMain44"
                    End If
                Else
                    ' Returns RowNumber 44.
                    RowNumber = 44
                    Loader = False
                    ControllerExists44 = True
                End If
            End If
            ' Slot 45 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX45.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo45, "SettingsWELVIMEX45.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 45) = False Then
                        RowNumber = 45
                        Loader = False
                        ControllerExists45 = True
                        ControlMain45.Name = "ControlMain45"
                    End If
                Else
                    ' Slot 45 claimed; ControllerExists45 set.
                    RowNumber = 45
                    Loader = False
                    ControllerExists45 = True
                End If
            End If
            ' Slot 46 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX46.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo46, "SettingsWELVIMEX46.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 46) = False Then
                        RowNumber = 46
                        Loader = False
                        ControllerExists46 = True
                        ControlMain46.Name = "ControlMain46"
                    End If
                Else
                    ' RowNumber 46 for a missing SettingsWELVIMEX46.XML.
                    RowNumber = 46
                    Loader = False
                    ControllerExists46 = True
                End If
            End If
            ' Slot 47 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX47.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo47, "SettingsWELVIMEX47.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 47) = False Then
                        RowNumber = 47
                        Loader = False
                        ControllerExists47 = True
                        ControlMain47.Name = "ControlMain47"
                    End If
                Else
                    ' Slot 47 claimed.
                    RowNumber = 47
                    Loader = False
                    ControllerExists47 = True
                End If
            End If
            ' Slot 48 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX48.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo48, "SettingsWELVIMEX48.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 48) = False Then
                        RowNumber = 48
                        Loader = False
                        ControllerExists48 = True
                        ControlMain48.Name = "ControlMain48"
                    End If
                Else
                    ' Missing SettingsWELVIMEX48.XML claims slot 48.
                    RowNumber = 48
                    Loader = False
                    ControllerExists48 = True
                End If
            End If
            ' Slot 49 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX49.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo49, "SettingsWELVIMEX49.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 49) = False Then
                        RowNumber = 49
                        Loader = False
                        ControllerExists49 = True
                        ControlMain49.Name = "ControlMain49"
                    End If
                Else
                    ' Slot 49 claimed without a file.
                    RowNumber = 49
                    Loader = False
                    ControllerExists49 = True
                End If
            End If
            ' Slot 50, the last block. If it too is passed over, Loader stays True, RowNumber
            ' keeps the caller's value, SetupInfoTemp holds slot 50's settings, and the method
            ' carries on with them.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX50.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo50, "SettingsWELVIMEX50.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 50) = False Then
                        RowNumber = 50
                        Loader = False
                        ControllerExists50 = True
                        ControlMain50.Name = "ControlMain50"
                    End If
                Else
                    ' A missing SettingsWELVIMEX50.XML claims the final slot, RowNumber 50.
                    RowNumber = 50
                    Loader = False
                    ControllerExists50 = True
                End If
            End If
            ' First SelectForm.Used call, keyed by the slot number as text, for example "7". It
            ' runs before WelvimexNumber, ComType and the port fields are set. For a claimed slot it
            ' points SetupInfoTemp at that slot's MainStartup.SetupInfo, so settings read from a
            ' passed-over slot's file during the search are not what the caller gets back.
            SelectForm.Used(RowNumber.ToString, Main1, ax, SetupInfoTemp, Control1, Alarm1, Alarm2, ControllerText, Tune, DataLogSetupForm, Limit, ViewData, SetupEdit1, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit1, DataLogSettings, Variables1, Analog, Database, ReportMgr, Tolerance, PidSets)
            ' Stamps the claimed slot number into the settings; slot 7 gives WelvimexNumber 7.
            SetupInfoTemp.WelvimexNumber = RowNumber
            ' A checked Modbus RTU box selects the serial branch; unchecked selects the
            ' network-address branch.
            Dim isSerial As Boolean = Setup.ModbusRTUCkBx.Checked
            Dim IPaddress As String = Setup.IPLabel.Text
            If isSerial = True Then
                ' "COM12" yields "12"; a missing selection throws here and the Catch ends the method.
                SerialPort = Setup.PortCmboBx.SelectedItem.ToString().Replace("COM", "")
                ' ComType True marks a serial channel. The network branch never assigns ComType,
                ' so there it keeps the loaded or passed-in value.
                SetupInfoTemp.ComType = True
                ' CInt("12") gives 12 for PortCheck; non-numeric port text makes CInt throw.
                ReturnComport = Duplicate.PortCheck(CInt(SerialPort))
                ' Example: PortCheck(12) returning 3 makes ComPortNumber 3; returning 0 makes
                ' ComPortNumber the slot number, such as 7.
                If ReturnComport <> 0 Then
                    SetupInfoTemp.ComPortNumber = ReturnComport
                Else
                    SetupInfoTemp.ComPortNumber = RowNumber
                End If
                ' ComPort keeps only the digits, without the "COM" prefix.
                SetupInfoTemp.ComPort = SerialPort
                IPaddress = ""
            Else
                ' An empty label skips the lookup, leaving ComPortNumber at the loaded or
                ' passed-in value.
                If IPaddress <> "" Then
                    ReturnComport = Duplicate.IPCheck(CInt(IPaddress.Split(".")(3)))
                    ' Same rule as the serial branch: a nonzero IPCheck result becomes
                    ' ComPortNumber, and zero falls back to RowNumber.
                    If ReturnComport <> 0 Then
                        SetupInfoTemp.ComPortNumber = ReturnComport
                    Else
                        SetupInfoTemp.ComPortNumber = RowNumber
                    End If
                End If
            End If

            ' Second SelectForm.Used call with identical arguments. It now sees WelvimexNumber,
            ' ComType, ComPort and ComPortNumber as just set.
            SelectForm.Used(RowNumber.ToString, Main1, ax, SetupInfoTemp, Control1, Alarm1, Alarm2, ControllerText, Tune, DataLogSetupForm, Limit, ViewData, SetupEdit1, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit1, DataLogSettings, Variables1, Analog, Database, ReportMgr, Tolerance, PidSets)
            ' Stays 0 unless ax.Name has digits. A 0 matches no Case, so no channel list is
            ' changed.
            Dim PortNumber As Integer = 0
            ' The channel number is read from ax.Name after both SelectForm.Used calls. A name
            ' with no digit leaves ComPortNumber as the branch above set it.
            If Regex.IsMatch(ax.Name, "\d") Then
                ' Removes every non-digit and joins what remains, so "AxMbaxp7" gives 7 while
                ' "Ax2Port15" gives 215, which no Case matches. A digit string beyond
                ' Integer.MaxValue makes Integer.Parse throw, and the Catch ends the method.
                PortNumber = Integer.Parse(Regex.Replace(ax.Name, "[^\d]", ""))
                ' Overwrites the ComPortNumber chosen by PortCheck or IPCheck, so the digits in
                ' ax.Name take precedence whenever present.
                SetupInfoTemp.ComPortNumber = PortNumber
            End If

            ' Scan position inside the chosen channel's list, reset to 0 at the start of each
            ' Case.
            Dim ComArrayNumber As Integer = 0
            ' Each Case from 1 to 50 uses its own program-wide ComPortArray and LastSerialComs
            ' variable. A PortNumber outside 1 to 50 registers nothing and the method returns
            ' normally.
            Select Case PortNumber
                Case 1
                    ' Records slot RowNumber as the latest one placed on channel 1, replacing the
                    ' previous value.
                    LastSerialComs1 = RowNumber
                    ComArrayNumber = 0
                    ' Walks ComPortArray1 from index 0. A 0 entry counts as empty, so this code
                    ' fills the first empty position it meets.
                    Do While ComArrayNumber <= ComPortArray1.Length - 1
                        ' A match found before any empty entry stops the scan without change, so
                        ' repeating the call for the same slot does not add it twice.
                        If ComPortArray1(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray1(ComArrayNumber) = 0 Then
                            ' First empty entry takes the slot: {4, 7, 0, 0} with RowNumber 9
                            ' becomes {4, 7, 9, 0}.
                            ComPortArray1(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ' If every entry is filled and none matches, the loop runs out and the
                        ' slot is not added; no error is raised.
                        ComArrayNumber += 1
                    Loop
                    ' Copies the first SetupInfoTemp.ComPortArray.Length entries of the channel
                    ' list into the settings, so the settings carry the channel's member list.
                    ' Array.Copy throws if the source is shorter than that length, and the Catch
                    ' absorbs it.
                    Array.Copy(ComPortArray1, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 2: the same record, scan, append and copy steps as channel 1, applied to
                ' LastSerialComs2 and ComPortArray2.
                Case 2
                    LastSerialComs2 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray2.Length - 1
                        If ComPortArray2(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray2(ComArrayNumber) = 0 Then
                            ' Example: ComPortArray2 = {2, 0, 0} and RowNumber 5 gives {2, 5, 0}.
                            ComPortArray2(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' ComPortArray2 is copied into the settings only after the append, so the
                    ' saved list includes the new slot.
                    Array.Copy(ComPortArray2, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 3: same steps on ComPortArray3 and LastSerialComs3.
                Case 3
                    LastSerialComs3 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray3.Length - 1
                        ' Example: ComPortArray3 = {6, 0} and RowNumber 6 stops at index 0 with no
                        ' change.
                        If ComPortArray3(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray3(ComArrayNumber) = 0 Then
                            ComPortArray3(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Updates SetupInfoTemp.ComPortArray from channel 3's list.
                    Array.Copy(ComPortArray3, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 4: same steps on ComPortArray4.
                Case 4
                    LastSerialComs4 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray4.Length - 1
                        If ComPortArray4(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray4(ComArrayNumber) = 0 Then
                            ' Writes the slot into the first zero entry of ComPortArray4.
                            ComPortArray4(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Copies channel 4's list into the settings.
                    Array.Copy(ComPortArray4, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 5: same steps on ComPortArray5 and LastSerialComs5.
                Case 5
                    LastSerialComs5 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray5.Length - 1
                        If ComPortArray5(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray5(ComArrayNumber) = 0 Then
                            ' Example: {1, 3, 8, 0} with RowNumber 10 becomes {1, 3, 8, 10}.
                            ComPortArray5(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 5's list copied into the settings.
                    Array.Copy(ComPortArray5, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 6: in addition to the list steps, this Case sets the ControllerExists
                ' flag numbered after the channel.
                Case 6
                    ' The flag is chosen by the channel number, not RowNumber. Slot 11 landing on
                    ' channel 6 leaves both ControllerExists11, set during the search, and
                    ' ControllerExists6 True.
                    ControllerExists6 = True
                    LastSerialComs6 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray6.Length - 1
                        If ComPortArray6(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray6(ComArrayNumber) = 0 Then
                            ' Appends the slot at the first zero of ComPortArray6.
                            ComPortArray6(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 6's list copied into the settings.
                    Array.Copy(ComPortArray6, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 7: sets ControllerExists7 and LastSerialComs7, then scans ComPortArray7.
                Case 7
                    ControllerExists7 = True
                    LastSerialComs7 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray7.Length - 1
                        If ComPortArray7(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray7(ComArrayNumber) = 0 Then
                            ' Example: {7, 2, 0} with RowNumber 4 becomes {7, 2, 4}.
                            ComPortArray7(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 7's list copied into the settings.
                    Array.Copy(ComPortArray7, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 8: same flag, record, scan and copy steps on the channel 8 variables.
                Case 8
                    ControllerExists8 = True
                    LastSerialComs8 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray8.Length - 1
                        If ComPortArray8(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray8(ComArrayNumber) = 0 Then
                            ' First empty entry of ComPortArray8 receives the slot.
                            ComPortArray8(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 8's list copied into the settings.
                    Array.Copy(ComPortArray8, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 9: same steps on ComPortArray9.
                Case 9
                    ControllerExists9 = True
                    LastSerialComs9 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray9.Length - 1
                        If ComPortArray9(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray9(ComArrayNumber) = 0 Then
                            ' Example: {0, 0, 0} with RowNumber 2 becomes {2, 0, 0}.
                            ComPortArray9(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 9's list copied into the settings.
                    Array.Copy(ComPortArray9, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 10: same steps on ComPortArray10 and ControllerExists10.
                Case 10
                    ControllerExists10 = True
                    LastSerialComs10 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray10.Length - 1
                        If ComPortArray10(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray10(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray10.
                            ComPortArray10(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 10's list copied into the settings.
                    Array.Copy(ComPortArray10, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 11: same steps on the channel 11 variables.
                Case 11
                    ControllerExists11 = True
                    LastSerialComs11 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray11.Length - 1
                        If ComPortArray11(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray11(ComArrayNumber) = 0 Then
                            ' Example: {11, 0} with RowNumber 11 stops at index 0 and leaves the
                            ' list unchanged.
                            ComPortArray11(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 11's list copied into the settings.
                    Array.Copy(ComPortArray11, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 12: same steps on ComPortArray12.
                Case 12
                    ControllerExists12 = True
                    LastSerialComs12 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray12.Length - 1
                        If ComPortArray12(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray12(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray12 receives the slot.
                            ComPortArray12(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 12's list copied into the settings.
                    Array.Copy(ComPortArray12, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 13: same steps on the channel 13 variables.
                Case 13
                    ControllerExists13 = True
                    LastSerialComs13 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray13.Length - 1
                        If ComPortArray13(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray13(ComArrayNumber) = 0 Then
                            ' Example: {5, 9, 0} with RowNumber 14 becomes {5, 9, 14}.
                            ComPortArray13(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 13's list copied into the settings.
                    Array.Copy(ComPortArray13, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 14: same steps on ComPortArray14 and LastSerialComs14.
                Case 14
                    ControllerExists14 = True
                    LastSerialComs14 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray14.Length - 1
                        If ComPortArray14(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray14(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray14.
                            ComPortArray14(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 14's list copied into the settings.
                    Array.Copy(ComPortArray14, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 15: same steps on the channel 15 variables.
                Case 15
                    ControllerExists15 = True
                    LastSerialComs15 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray15.Length - 1
                        If ComPortArray15(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray15(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray15 receives the slot.
                            ComPortArray15(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 15's list copied into the settings.
                    Array.Copy(ComPortArray15, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 16: same steps on ComPortArray16.
                Case 16
                    ControllerExists16 = True
                    LastSerialComs16 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray16.Length - 1
                        If ComPortArray16(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray16(ComArrayNumber) = 0 Then
                            ' Example: {16, 20, 0, 0} with RowNumber 21 becomes {16, 20, 21, 0}.
                            ComPortArray16(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 16's list copied into the settings.
                    Array.Copy(ComPortArray16, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 17: same steps on the channel 17 variables.
                Case 17
                    ControllerExists17 = True
                    LastSerialComs17 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray17.Length - 1
                        If ComPortArray17(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray17(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray17.
                            ComPortArray17(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 17's list copied into the settings.
                    Array.Copy(ComPortArray17, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 18: same steps on ComPortArray18.
                Case 18
                    ControllerExists18 = True
                    LastSerialComs18 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray18.Length - 1
                        If ComPortArray18(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray18(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray18 receives the slot.
                            ComPortArray18(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 18's list copied into the settings.
                    Array.Copy(ComPortArray18, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 19: same steps on the channel 19 variables.
                Case 19
                    ControllerExists19 = True
                    LastSerialComs19 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray19.Length - 1
                        If ComPortArray19(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray19(ComArrayNumber) = 0 Then
                            ' Example: {3, 0} with RowNumber 19 becomes {3, 19}.
                            ComPortArray19(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 19's list copied into the settings.
                    Array.Copy(ComPortArray19, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 20: same steps on ComPortArray20 and ControllerExists20.
                Case 20
                    ControllerExists20 = True
                    LastSerialComs20 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray20.Length - 1
                        If ComPortArray20(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray20(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray20.
                            ComPortArray20(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 20's list copied into the settings.
                    Array.Copy(ComPortArray20, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 21: same steps on the channel 21 variables.
                Case 21
                    ControllerExists21 = True
                    LastSerialComs21 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray21.Length - 1
                        If ComPortArray21(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray21(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray21 receives the slot.
                            ComPortArray21(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 21's list copied into the settings.
                    Array.Copy(ComPortArray21, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 22: same steps on ComPortArray22.
                Case 22
                    ControllerExists22 = True
                    LastSerialComs22 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray22.Length - 1
                        If ComPortArray22(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray22(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray22.
                            ComPortArray22(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 22's list copied into the settings.
                    Array.Copy(ComPortArray22, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 23: same steps on the channel 23 variables.
                Case 23
                    ControllerExists23 = True
                    LastSerialComs23 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray23.Length - 1
                        If ComPortArray23(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray23(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray23 receives the slot.
                            ComPortArray23(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 23's list copied into the settings.
                    Array.Copy(ComPortArray23, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 24: same steps on ComPortArray24.
                Case 24
                    ControllerExists24 = True
                    LastSerialComs24 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray24.Length - 1
                        If ComPortArray24(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray24(ComArrayNumber) = 0 Then
                            ' Example: {24, 25, 26, 0} with RowNumber 30 becomes {24, 25, 26, 30}.
                            ComPortArray24(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 24's list copied into the settings.
                    Array.Copy(ComPortArray24, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 25: same steps on the channel 25 variables.
                Case 25
                    ControllerExists25 = True
                    LastSerialComs25 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray25.Length - 1
                        If ComPortArray25(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray25(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray25.
                            ComPortArray25(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 25's list copied into the settings.
                    Array.Copy(ComPortArray25, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 26: same steps on ComPortArray26.
                Case 26
                    ControllerExists26 = True
                    LastSerialComs26 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray26.Length - 1
                        If ComPortArray26(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray26(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray26 receives the slot.
                            ComPortArray26(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 26's list copied into the settings.
                    Array.Copy(ComPortArray26, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 27: same steps on the channel 27 variables.
                Case 27
                    ControllerExists27 = True
                    LastSerialComs27 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray27.Length - 1
                        If ComPortArray27(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray27(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray27.
                            ComPortArray27(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 27's list copied into the settings.
                    Array.Copy(ComPortArray27, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 28: same steps on ComPortArray28.
                Case 28
                    ControllerExists28 = True
                    LastSerialComs28 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray28.Length - 1
                        If ComPortArray28(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray28(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray28 receives the slot.
                            ComPortArray28(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 28's list copied into the settings.
                    Array.Copy(ComPortArray28, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 29: same steps on the channel 29 variables.
                Case 29
                    ControllerExists29 = True
                    LastSerialComs29 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray29.Length - 1
                        If ComPortArray29(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray29(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray29.
                            ComPortArray29(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 29's list copied into the settings.
                    Array.Copy(ComPortArray29, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 30: same steps on ComPortArray30.
                Case 30
                    ControllerExists30 = True
                    LastSerialComs30 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray30.Length - 1
                        If ComPortArray30(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray30(ComArrayNumber) = 0 Then
                            ' Example: {0} with RowNumber 30 becomes {30}.
                            ComPortArray30(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 30's list copied into the settings.
                    Array.Copy(ComPortArray30, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 31: same steps on the channel 31 variables.
                Case 31
                    ControllerExists31 = True
                    LastSerialComs31 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray31.Length - 1
                        If ComPortArray31(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray31(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray31.
                            ComPortArray31(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 31's list copied into the settings.
                    Array.Copy(ComPortArray31, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 32: same steps on ComPortArray32.
                Case 32
                    ControllerExists32 = True
                    LastSerialComs32 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray32.Length - 1
                        If ComPortArray32(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray32(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray32 receives the slot.
                            ComPortArray32(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 32's list copied into the settings.
                    Array.Copy(ComPortArray32, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 33: same steps on the channel 33 variables.
                Case 33
                    ControllerExists33 = True
                    LastSerialComs33 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray33.Length - 1
                        If ComPortArray33(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray33(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray33.
                            ComPortArray33(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 33's list copied into the settings.
                    Array.Copy(ComPortArray33, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 34: same steps on ComPortArray34.
                Case 34
                    ControllerExists34 = True
                    LastSerialComs34 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray34.Length - 1
                        If ComPortArray34(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray34(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray34 receives the slot.
                            ComPortArray34(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 34's list copied into the settings.
                    Array.Copy(ComPortArray34, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 35: same steps on the channel 35 variables.
                Case 35
                    ControllerExists35 = True
                    LastSerialComs35 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray35.Length - 1
                        If ComPortArray35(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray35(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray35.
                            ComPortArray35(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 35's list copied into the settings.
                    Array.Copy(ComPortArray35, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 36: same steps on ComPortArray36 and ControllerExists36.
                Case 36
                    ControllerExists36 = True
                    LastSerialComs36 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray36.Length - 1
                        If ComPortArray36(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray36(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray36 receives the slot.
                            ComPortArray36(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 36's list copied into the settings.
                    Array.Copy(ComPortArray36, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 37: same steps on the channel 37 variables.
                Case 37
                    ControllerExists37 = True
                    LastSerialComs37 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray37.Length - 1
                        If ComPortArray37(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray37(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray37.
                            ComPortArray37(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 37's list copied into the settings.
                    Array.Copy(ComPortArray37, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 38: same steps on ComPortArray38.
                Case 38
                    ControllerExists38 = True
                    LastSerialComs38 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray38.Length - 1
                        If ComPortArray38(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray38(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray38 receives the slot.
                            ComPortArray38(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 38's list copied into the settings.
                    Array.Copy(ComPortArray38, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 39: same steps on the channel 39 variables.
                Case 39
                    ControllerExists39 = True
                    LastSerialComs39 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray39.Length - 1
                        If ComPortArray39(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray39(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray39.
                            ComPortArray39(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 39's list copied into the settings.
                    Array.Copy(ComPortArray39, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 40: same steps on ComPortArray40.
                Case 40
                    ControllerExists40 = True
                    LastSerialComs40 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray40.Length - 1
                        If ComPortArray40(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray40(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray40 receives the slot.
                            ComPortArray40(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 40's list copied into the settings.
                    Array.Copy(ComPortArray40, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 41: same steps on the channel 41 variables.
                Case 41
                    ControllerExists41 = True
                    LastSerialComs41 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray41.Length - 1
                        If ComPortArray41(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray41(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray41.
                            ComPortArray41(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 41's list copied into the settings.
                    Array.Copy(ComPortArray41, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 42: same steps on ComPortArray42.
                Case 42
                    ControllerExists42 = True
                    LastSerialComs42 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray42.Length - 1
                        If ComPortArray42(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray42(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray42 receives the slot.
                            ComPortArray42(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 42's list copied into the settings.
                    Array.Copy(ComPortArray42, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 43: same steps on the channel 43 variables.
                Case 43
                    ControllerExists43 = True
                    LastSerialComs43 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray43.Length - 1
                        If ComPortArray43(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray43(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray43.
                            ComPortArray43(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 43's list copied into the settings.
                    Array.Copy(ComPortArray43, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 44: same steps on ComPortArray44.
                Case 44
                    ControllerExists44 = True
                    LastSerialComs44 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray44.Length - 1
                        If ComPortArray44(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray44(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray44 receives the slot.
                            ComPortArray44(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 44's list copied into the settings.
                    Array.Copy(ComPortArray44, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 45: same steps on the channel 45 variables.
                Case 45
                    ControllerExists45 = True
                    LastSerialComs45 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray45.Length - 1
                        If ComPortArray45(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray45(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray45.
                            ComPortArray45(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 45's list copied into the settings.
                    Array.Copy(ComPortArray45, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 46: same steps on ComPortArray46.
                Case 46
                    ControllerExists46 = True
                    LastSerialComs46 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray46.Length - 1
                        If ComPortArray46(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray46(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray46 receives the slot.
                            ComPortArray46(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 46's list copied into the settings.
                    Array.Copy(ComPortArray46, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 47: same steps on the channel 47 variables.
                Case 47
                    ControllerExists47 = True
                    LastSerialComs47 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray47.Length - 1
                        If ComPortArray47(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray47(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray47.
                            ComPortArray47(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 47's list copied into the settings.
                    Array.Copy(ComPortArray47, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 48: sets ControllerExists48, then scans and copies ComPortArray48.
                Case 48
                    ControllerExists48 = True
                    LastSerialComs48 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray48.Length - 1
                        If ComPortArray48(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray48(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray48 receives the slot.
                            ComPortArray48(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 48's list copied into the settings.
                    Array.Copy(ComPortArray48, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 49: sets ControllerExists49, then scans and copies ComPortArray49.
                Case 49
                    ControllerExists49 = True
                    LastSerialComs49 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray49.Length - 1
                        If ComPortArray49(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray49(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray49.
                            ComPortArray49(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 49's list copied into the settings.
                    Array.Copy(ComPortArray49, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 50, the highest channel handled. A PortNumber above 50 falls through the
                ' Select with nothing registered.
                Case 50
                    ControllerExists50 = True
                    LastSerialComs50 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray50.Length - 1
                        If ComPortArray50(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray50(ComArrayNumber) = 0 Then
                            ' Example: {12, 0} with RowNumber 50 becomes {12, 50}.
                            ComPortArray50(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 50's list copied into the settings, the last step before the method
                    ' returns.
                    Array.Copy(ComPortArray50, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            End Select
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Same slot search, SelectForm.Used calls and channel registration as ToArray, driven by an
    ''' MCT4Setup dialog. The port combo is read only when Modbus RTU is checked, so network mode
    ''' needs no selection, and the serial branch clears the dialog's IPLabel text. The ByRef
    ''' parameters and the silent Catch behave as in ToArray.
    ''' </summary>
    Public Shared Sub ToMCT4Array(ByRef SetupInfoTemp As SetupInfo, ByRef RowNumber As Integer, ByRef Setup As MCT4Setup)
        ' The wrapper whose Name supplies the channel digits after SelectForm.Used has run.
        Dim ax As New AxMBAXPLib.AxMbaxp
        ' Form variables declared with no value here. They are passed in a fixed order to both
        ' SelectForm.Used calls and must stay aligned with that method's parameters.
        Dim Main1 As Main1
        Dim Control1 As Control1
        Dim Alarm1 As Alarm1
        Dim Alarm2 As Alarm2
        Dim Limit As Limit
        Dim SetupGraph As SetupGraph
        Dim Tune As Tune
        ' Accessing the default instance through My.Forms creates IDataLogSetup1 if it does not
        ' yet exist.
        Dim DataLogSetupForm As DataLogSetup = My.Forms.IDataLogSetup1
        Dim SoftAlarms As SoftAlarms
        Dim ProfileEditor As ProfileEditor
        Dim ViewData As ViewData
        Dim F4SetupEdit As F4SetupEdit
        Dim SetupEdit1 As SetupEdit
        ' Empty text handed to SelectForm.Used.
        Dim ControllerText As String = ""
        Dim PMSetupEdit1 As PMSetupEdit
        Dim DataLogSettings As DataLogSettings
        Dim Variables1 As Variables
        Dim Analog As Analog
        Dim Database As Database
        Dim ReportMgr As ReportMgr
        Dim Tolerance As Tolerance
        Dim PidSets As PidSets


        ' Filled only in the serial branch, with the digits left after removing "COM".
        Dim SerialPort As String = ""
        ' Nonzero result from PortCheck or IPCheck is used as ComPortNumber; zero falls back to
        ' RowNumber.
        Dim ReturnComport As Integer = 0

        Dim TabPage1 As New TabPage()
        ' Search flag: True until a slot is claimed, after which every remaining slot block is
        ' skipped.
        Dim Loader As Boolean = True


        ' Same settings folder as ToArray, so both methods compete for the same 50 slots and
        ' files.
        Dim LoadPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        ' One Try covers the whole method and its Catch discards any exception, leaving partial
        ' changes to RowNumber, SetupInfoTemp and the shared flags in place.
        Try
            ' Nothing in means nothing happens: the method exits with RowNumber as passed.
            If SetupInfoTemp Is Nothing Then
                Exit Sub
            End If
            ' Slot 1: the file is tested by full path, then read by name alone.
            If File.Exists($"{LoadPath}\SettingsWELVIMEX1.XML") Then
                ' Replaces the caller's SetupInfoTemp with slot 1's saved settings before the
                ' Formatch decision.
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo1, "SettingsWELVIMEX1.XML")
                ' False from Formatch with slot number 1 reuses slot 1; True continues the search.
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 1) = False Then
                    RowNumber = 1
                    Loader = False
                    ' ControllerExists1 is raised as soon as slot 1 is chosen, ahead of the port
                    ' work that might fail.
                    ControllerExists1 = True
                    ControlMain1.Name = "ControlMain1"
                End If
            Else
                ' No SettingsWELVIMEX1.XML: slot 1 is claimed and SetupInfoTemp stays the caller's
                ' object.
                RowNumber = 1
                Loader = False
                ControllerExists1 = True
                ControlMain1.Name = "ControlMain1"
            End If
            ' Slot 2 block, reached only if slot 1's file existed and Formatch returned True.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX2.XML") Then
                    ' SetupInfoTemp now becomes slot 2's settings, discarding slot 1's.
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo2, "SettingsWELVIMEX2.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 2) = False Then
                        RowNumber = 2
                        Loader = False
                        ControllerExists2 = True
                    End If
                Else
                    ' Example: slot 1 passed over, slot 2 file missing. RowNumber 2 is returned
                    ' with slot 1's loaded settings in SetupInfoTemp.
                    RowNumber = 2
                    Loader = False
                    ControllerExists2 = True
                    ControlMain2.Name = "ControlMain2"
                End If
            End If
            ' Slot 3 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX3.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo3, "SettingsWELVIMEX3.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 3) = False Then
                        RowNumber = 3
                        Loader = False
                        ControllerExists3 = True
                        ControlMain3.Name = "ControlMain3"
                    End If
                Else
                    ' Slot 3 claimed without a file, so the settings are those last loaded.
                    RowNumber = 3
                    Loader = False
                    ControllerExists3 = True
                End If
            End If
            ' Slot 4 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX4.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo4, "SettingsWELVIMEX4.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 4) = False Then
                        RowNumber = 4
                        Loader = False
                        ControllerExists4 = True
                        ControlMain4.Name = "ControlMain4"
                    End If
                Else
                    ' RowNumber 4 for an absent SettingsWELVIMEX4.XML.
                    RowNumber = 4
                    Loader = False
                    ControllerExists4 = True
                End If
            End If
            ' Slot 5 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX5.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo5, "SettingsWELVIMEX5.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 5) = False Then
                        RowNumber = 5
                        Loader = False
                        ControllerExists5 = True
                        ControlMain5.Name = "ControlMain5"
                    End If
                Else
                    ' Slot 5 claimed on a missing file.
                    RowNumber = 5
                    Loader = False
                    ControllerExists5 = True
                End If
            End If
            ' Slot 6 block, checking SettingsWELVIMEX6.XML.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX6.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo6, "SettingsWELVIMEX6.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 6) = False Then
                        RowNumber = 6
                        Loader = False
                        ControllerExists6 = True
                        ControlMain6.Name = "ControlMain6"
                    End If
                Else
                    ' Returns RowNumber 6 and sets ControllerExists6.
                    RowNumber = 6
                    Loader = False
                    ControllerExists6 = True
                End If
            End If
            ' Slot 7 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX7.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo7, "SettingsWELVIMEX7.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 7) = False Then
                        RowNumber = 7
                        Loader = False
                        ControllerExists7 = True
                        ControlMain7.Name = "ControlMain7"
                    End If
                Else
                    ' Slot 7 claimed without reading SetupInfo7.
                    RowNumber = 7
                    Loader = False
                    ControllerExists7 = True
                End If
            End If
            ' Slot 8 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX8.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo8, "SettingsWELVIMEX8.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 8) = False Then
                        RowNumber = 8
                        Loader = False
                        ControllerExists8 = True
                        ControlMain8.Name = "ControlMain8"
                    End If
                Else
                    ' Missing SettingsWELVIMEX8.XML claims slot 8.
                    RowNumber = 8
                    Loader = False
                    ControllerExists8 = True
                End If
            End If
            ' Slot 9 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX9.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo9, "SettingsWELVIMEX9.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 9) = False Then
                        RowNumber = 9
                        Loader = False
                        ControllerExists9 = True
                        ControlMain9.Name = "ControlMain9"
                    End If
                Else
                    ' Slot 9 claimed.
                    RowNumber = 9
                    Loader = False
                    ControllerExists9 = True
                End If
            End If
            ' Slot 10 block; files from here on have two-digit numbers.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX10.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo10, "SettingsWELVIMEX10.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 10) = False Then
                        RowNumber = 10
                        Loader = False
                        ControllerExists10 = True
                        ControlMain10.Name = "ControlMain10"
                    End If
                Else
                    ' RowNumber 10 for an absent file.
                    RowNumber = 10
                    Loader = False
                    ControllerExists10 = True
                End If
            End If
            ' Slot 11 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX11.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo11, "SettingsWELVIMEX11.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 11) = False Then
                        RowNumber = 11
                        Loader = False
                        ControllerExists11 = True
                        ControlMain11.Name = "ControlMain11"
                    End If
                Else
                    ' Slot 11 claimed on a missing file.
                    RowNumber = 11
                    Loader = False
                    ControllerExists11 = True
                End If
            End If
            ' Slot 12 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX12.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo12, "SettingsWELVIMEX12.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 12) = False Then
                        RowNumber = 12
                        Loader = False
                        ControllerExists12 = True
                        ControlMain12.Name = "ControlMain12"
                    End If
                Else
                    ' Returns RowNumber 12.
                    RowNumber = 12
                    Loader = False
                    ControllerExists12 = True
                End If
            End If
            ' Slot 13 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX13.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo13, "SettingsWELVIMEX13.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 13) = False Then
                        RowNumber = 13
                        Loader = False
                        ControllerExists13 = True
                        ControlMain13.Name = "ControlMain13"
                    End If
                Else
                    ' Slot 13 claimed without a file.
                    RowNumber = 13
                    Loader = False
                    ControllerExists13 = True
                End If
            End If
            ' Slot 14 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX14.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo14, "SettingsWELVIMEX14.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 14) = False Then
                        RowNumber = 14
                        Loader = False
                        ControllerExists14 = True
                        ControlMain14.Name = "ControlMain14"
                    End If
                Else
                    ' Missing SettingsWELVIMEX14.XML claims slot 14.
                    RowNumber = 14
                    Loader = False
                    ControllerExists14 = True
                End If
            End If
            ' Slot 15 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX15.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo15, "SettingsWELVIMEX15.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 15) = False Then
                        RowNumber = 15
                        Loader = False
                        ControllerExists15 = True
                        ControlMain15.Name = "ControlMain15"
                    End If
                Else
                    ' Slot 15 claimed.
                    RowNumber = 15
                    Loader = False
                    ControllerExists15 = True
                End If
            End If
            ' Slot 16 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX16.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo16, "SettingsWELVIMEX16.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 16) = False Then
                        RowNumber = 16
                        Loader = False
                        ControllerExists16 = True
                        ControlMain16.Name = "ControlMain16"
                    End If
                Else
                    ' RowNumber 16 for an absent file.
                    RowNumber = 16
                    Loader = False
                    ControllerExists16 = True
                End If
            End If
            ' Slot 17 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX17.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo17, "SettingsWELVIMEX17.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 17) = False Then
                        RowNumber = 17
                        Loader = False
                        ControllerExists17 = True
                        ControlMain17.Name = "ControlMain17"
                    End If
                Else
                    ' Slot 17 claimed on a missing file.
                    RowNumber = 17
                    Loader = False
                    ControllerExists17 = True
                End If
            End If
            ' Slot 18 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX18.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo18, "SettingsWELVIMEX18.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 18) = False Then
                        RowNumber = 18
                        Loader = False
                        ControllerExists18 = True
                        ControlMain18.Name = "ControlMain18"
                    End If
                Else
                    ' Returns RowNumber 18.
                    RowNumber = 18
                    Loader = False
                    ControllerExists18 = True
                End If
            End If
            ' Slot 19 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX19.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo19, "SettingsWELVIMEX19.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 19) = False Then
                        RowNumber = 19
                        Loader = False
                        ControllerExists19 = True
                        ControlMain19.Name = "ControlMain19"
                    End If
                Else
                    ' Slot 19 claimed without a file.
                    RowNumber = 19
                    Loader = False
                    ControllerExists19 = True
                End If
            End If
            ' Slot 20 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX20.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo20, "SettingsWELVIMEX20.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 20) = False Then
                        RowNumber = 20
                        Loader = False
                        ControllerExists20 = True
                        ControlMain20.Name = "ControlMain20"
                    End If
                Else
                    ' Missing SettingsWELVIMEX20.XML claims slot 20.
                    RowNumber = 20
                    Loader = False
                    ControllerExists20 = True
                End If
            End If
            ' Slot 21 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX21.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo21, "SettingsWELVIMEX21.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 21) = False Then
                        RowNumber = 21
                        Loader = False
                        ControllerExists21 = True
                        ControlMain21.Name = "ControlMain21"
                    End If
                Else
                    ' Slot 21 claimed.
                    RowNumber = 21
                    Loader = False
                    ControllerExists21 = True
                End If
            End If
            ' Slot 22 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX22.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo22, "SettingsWELVIMEX22.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 22) = False Then
                        RowNumber = 22
                        Loader = False
                        ControllerExists22 = True
                        ControlMain22.Name = "ControlMain22"
                    End If
                Else
                    ' RowNumber 22 for an absent file.
                    RowNumber = 22
                    Loader = False
                    ControllerExists22 = True
                End If
            End If
            ' Slot 23 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX23.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo23, "SettingsWELVIMEX23.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 23) = False Then
                        RowNumber = 23
                        Loader = False
                        ControllerExists23 = True
                        ControlMain23.Name = "ControlMain23"
                    End If
                Else
                    ' Slot 23 claimed on a missing file.
                    RowNumber = 23
                    Loader = False
                    ControllerExists23 = True
                End If
            End If
            ' Slot 24 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX24.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo24, "SettingsWELVIMEX24.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 24) = False Then
                        RowNumber = 24
                        Loader = False
                        ControllerExists24 = True
                        ControlMain24.Name = "ControlMain24"
                    End If
                Else
                    ' Returns RowNumber 24.
                    RowNumber = 24
                    Loader = False
                    ControllerExists24 = True
                End If
            End If
            ' Slot 25 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX25.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo25, "SettingsWELVIMEX25.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 25) = False Then
                        RowNumber = 25
                        Loader = False
                        ControllerExists25 = True
                        ControlMain25.Name = "ControlMain25"
                    End If
                Else
                    ' Slot 25 claimed without a file.
                    RowNumber = 25
                    Loader = False
                    ControllerExists25 = True
                End If
            End If
            ' Slot 26 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX26.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo26, "SettingsWELVIMEX26.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 26) = False Then
                        RowNumber = 26
                        Loader = False
                        ControllerExists26 = True
                        ControlMain26.Name = "ControlMain26"
                    End If
                Else
                    ' Missing SettingsWELVIMEX26.XML claims slot 26.
                    RowNumber = 26
                    Loader = False
                    ControllerExists26 = True
                End If
            End If
            ' Slot 27 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX27.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo27, "SettingsWELVIMEX27.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 27) = False Then
                        RowNumber = 27
                        Loader = False
                        ControllerExists27 = True
                        ControlMain27.Name = "ControlMain27"
                    End If
                Else
                    ' Slot 27 claimed.
                    RowNumber = 27
                    Loader = False
                    ControllerExists27 = True
                End If
            End If
            ' Slot 28 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX28.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo28, "SettingsWELVIMEX28.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 28) = False Then
                        RowNumber = 28
                        Loader = False
                        ControllerExists28 = True
                        ControlMain28.Name = "ControlMain28"
                    End If
                Else
                    ' RowNumber 28 for an absent file.
                    RowNumber = 28
                    Loader = False
                    ControllerExists28 = True
                End If
            End If
            ' Slot 29 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX29.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo29, "SettingsWELVIMEX29.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 29) = False Then
                        RowNumber = 29
                        Loader = False
                        ControllerExists29 = True
                        ControlMain29.Name = "ControlMain29"
                    End If
                Else
                    ' Slot 29 claimed on a missing file.
                    RowNumber = 29
                    Loader = False
                    ControllerExists29 = True
                End If
            End If
            ' Slot 30 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX30.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo30, "SettingsWELVIMEX30.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 30) = False Then
                        RowNumber = 30
                        Loader = False
                        ControllerExists30 = True
                        ControlMain30.Name = "ControlMain30"
                    End If
                Else
                    ' Returns RowNumber 30.
                    RowNumber = 30
                    Loader = False
                    ControllerExists30 = True
                End If
            End If
            ' Slot 31 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX31.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo31, "SettingsWELVIMEX31.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 31) = False Then
                        RowNumber = 31
                        Loader = False
                        ControllerExists31 = True
                        ControlMain31.Name = "ControlMain31"
                    End If
                Else
                    ' Slot 31 claimed without a file.
                    RowNumber = 31
                    Loader = False
                    ControllerExists31 = True
                End If
            End If
            ' Slot 32 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX32.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo32, "SettingsWELVIMEX32.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 32) = False Then
                        RowNumber = 32
                        Loader = False
                        ControllerExists32 = True
                        ControlMain32.Name = "ControlMain32"
                    End If
                Else
                    ' Missing SettingsWELVIMEX32.XML claims slot 32.
                    RowNumber = 32
                    Loader = False
                    ControllerExists32 = True
                End If
            End If
            ' Slot 33 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX33.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo33, "SettingsWELVIMEX33.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 33) = False Then
                        RowNumber = 33
                        Loader = False
                        ControllerExists33 = True
                        ControlMain33.Name = "ControlMain33"
                    End If
                Else
                    ' Slot 33 claimed.
                    RowNumber = 33
                    Loader = False
                    ControllerExists33 = True
                End If
            End If
            ' Slot 34 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX34.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo34, "SettingsWELVIMEX34.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 34) = False Then
                        RowNumber = 34
                        Loader = False
                        ControllerExists34 = True
                        ControlMain34.Name = "ControlMain34"
                    End If
                Else
                    ' RowNumber 34 for an absent file.
                    RowNumber = 34
                    Loader = False
                    ControllerExists34 = True
                End If
            End If
            ' Slot 35 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX35.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo35, "SettingsWELVIMEX35.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 35) = False Then
                        RowNumber = 35
                        Loader = False
                        ControllerExists35 = True
                        ControlMain35.Name = "ControlMain35"
                    End If
                Else
                    ' Slot 35 claimed on a missing file.
                    RowNumber = 35
                    Loader = False
                    ControllerExists35 = True
                End If
            End If
            ' Slot 36 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX36.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo36, "SettingsWELVIMEX36.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 36) = False Then
                        RowNumber = 36
                        Loader = False
                        ControllerExists36 = True
                        ControlMain36.Name = "ControlMain36"
                    End If
                Else
                    ' Returns RowNumber 36 with ControllerExists36 set.
                    RowNumber = 36
                    Loader = False
                    ControllerExists36 = True
                End If
            End If
            ' Slot 37 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX37.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo37, "SettingsWELVIMEX37.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 37) = False Then
                        RowNumber = 37
                        Loader = False
                        ControllerExists37 = True
                        ControlMain37.Name = "ControlMain37"
                    End If
                Else
                    ' Slot 37 claimed without a file.
                    RowNumber = 37
                    Loader = False
                    ControllerExists37 = True
                End If
            End If
            ' Slot 38 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX38.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo38, "SettingsWELVIMEX38.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 38) = False Then
                        RowNumber = 38
                        Loader = False
                        ControllerExists38 = True
                        ControlMain38.Name = "ControlMain38"
                    End If
                Else
                    ' Missing SettingsWELVIMEX38.XML claims slot 38.
                    RowNumber = 38
                    Loader = False
                    ControllerExists38 = True
                End If
            End If
            ' Slot 39 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX39.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo39, "SettingsWELVIMEX39.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 39) = False Then
                        RowNumber = 39
                        Loader = False
                        ControllerExists39 = True
                        ControlMain39.Name = "ControlMain39"
                    End If
                Else
                    ' Slot 39 claimed.
                    RowNumber = 39
                    Loader = False
                    ControllerExists39 = True
                End If
            End If
            ' Slot 40 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX40.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo40, "SettingsWELVIMEX40.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 40) = False Then
                        RowNumber = 40
                        Loader = False
                        ControllerExists40 = True
                        ControlMain40.Name = "ControlMain40"
                    End If
                Else
                    ' RowNumber 40 for an absent file.
                    RowNumber = 40
                    Loader = False
                    ControllerExists40 = True
                End If
            End If
            ' Slot 41 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX41.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo41, "SettingsWELVIMEX41.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 41) = False Then
                        RowNumber = 41
                        Loader = False
                        ControllerExists41 = True
                        ControlMain41.Name = "ControlMain41"
                    End If
                Else
                    ' Slot 41 claimed on a missing file.
                    RowNumber = 41
                    Loader = False
                    ControllerExists41 = True
                End If
            End If
            ' Slot 42 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX42.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo42, "SettingsWELVIMEX42.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 42) = False Then
                        RowNumber = 42
                        Loader = False
                        ControllerExists42 = True
                        ControlMain42.Name = "ControlMain42"
                    End If
                Else
                    ' Returns RowNumber 42.
                    RowNumber = 42
                    Loader = False
                    ControllerExists42 = True
                End If
            End If
            ' Slot 43 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX43.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo43, "SettingsWELVIMEX43.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 43) = False Then
                        RowNumber = 43
                        Loader = False
                        ControllerExists43 = True
                        ControlMain43.Name = "ControlMain43"
                    End If
                Else
                    ' Slot 43 claimed without a file.
                    RowNumber = 43
                    Loader = False
                    ControllerExists43 = True
                End If
            End If
            ' Slot 44 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX44.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo44, "SettingsWELVIMEX44.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 44) = False Then
                        RowNumber = 44
                        Loader = False
                        ControllerExists44 = True
                        ControlMain44.Name = "ControlMain44"
                    End If
                Else
                    ' Missing SettingsWELVIMEX44.XML claims slot 44.
                    RowNumber = 44
                    Loader = False
                    ControllerExists44 = True
                End If
            End If
            ' Slot 45 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX45.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo45, "SettingsWELVIMEX45.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 45) = False Then
                        RowNumber = 45
                        Loader = False
                        ControllerExists45 = True
                        ControlMain45.Name = "ControlMain45"
                    End If
                Else
                    ' Slot 45 claimed.
                    RowNumber = 45
                    Loader = False
                    ControllerExists45 = True
                End If
            End If
            ' Slot 46 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX46.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo46, "SettingsWELVIMEX46.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 46) = False Then
                        RowNumber = 46
                        Loader = False
                        ControllerExists46 = True
                        ControlMain46.Name = "ControlMain46"
                    End If
                Else
                    ' RowNumber 46 for an absent file.
                    RowNumber = 46
                    Loader = False
                    ControllerExists46 = True
                End If
            End If
            ' Slot 47 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX47.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo47, "SettingsWELVIMEX47.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 47) = False Then
                        RowNumber = 47
                        Loader = False
                        ControllerExists47 = True
                        ControlMain47.Name = "ControlMain47"
                    End If
                Else
                    ' Slot 47 claimed on a missing file.
                    RowNumber = 47
                    Loader = False
                    ControllerExists47 = True
                End If
            End If
            ' Slot 48 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX48.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo48, "SettingsWELVIMEX48.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 48) = False Then
                        RowNumber = 48
                        Loader = False
                        ControllerExists48 = True
                        ControlMain48.Name = "ControlMain48"
                    End If
                Else
                    ' Returns RowNumber 48.
                    RowNumber = 48
                    Loader = False
                    ControllerExists48 = True
                End If
            End If
            ' Slot 49 block.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX49.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo49, "SettingsWELVIMEX49.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 49) = False Then
                        RowNumber = 49
                        Loader = False
                        ControllerExists49 = True
                        ControlMain49.Name = "ControlMain49"
                    End If
                Else
                    ' Slot 49 claimed without a file.
                    RowNumber = 49
                    Loader = False
                    ControllerExists49 = True
                End If
            End If
            ' Slot 50, the last chance. If it is passed over, RowNumber stays as the caller gave
            ' it and the rest of the method runs with slot 50's loaded settings.
            If Loader Then
                If File.Exists($"{LoadPath}\SettingsWELVIMEX50.XML") Then
                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo50, "SettingsWELVIMEX50.XML")
                    If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 50) = False Then
                        RowNumber = 50
                        Loader = False
                        ControllerExists50 = True
                        ControlMain50.Name = "ControlMain50"
                    End If
                Else
                    ' Missing SettingsWELVIMEX50.XML claims slot 50.
                    RowNumber = 50
                    Loader = False
                    ControllerExists50 = True
                End If
            End If
            ' First SelectForm.Used call, with the slot number as text, before any port fields
            ' change. As in ToArray it points SetupInfoTemp at the claimed slot's
            ' MainStartup.SetupInfo, dropping settings read from a passed-over slot's file.
            SelectForm.Used(RowNumber.ToString, Main1, ax, SetupInfoTemp, Control1, Alarm1, Alarm2, ControllerText, Tune, DataLogSetupForm, Limit, ViewData, SetupEdit1, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit1, DataLogSettings, Variables1, Analog, Database, ReportMgr, Tolerance, PidSets)
            ' Writes the claimed slot into WelvimexNumber.
            SetupInfoTemp.WelvimexNumber = RowNumber
            ' Serial mode: the port combo is read only inside this branch, so network mode
            ' tolerates an empty selection.
            If Setup.ModbusRTUCkBx.Checked = True Then
                ' "COM8" becomes "8"; a missing selection throws here and the Catch ends the
                ' method.
                SerialPort = Setup.PortCmboBx.SelectedItem.ToString().Replace("COM", "")
                ' Marks the settings as serial. The network branch leaves ComType as loaded.
                SetupInfoTemp.ComType = True
                ' CInt("8") gives 8 for PortCheck; text that is not a number throws.
                ReturnComport = Duplicate.PortCheck(CInt(SerialPort))
                ' A nonzero PortCheck result is taken as the channel number, and zero falls back
                ' to the slot number; PortCheck(8) returning 2 sets ComPortNumber 2.
                If ReturnComport <> 0 Then
                    SetupInfoTemp.ComPortNumber = ReturnComport
                Else
                    SetupInfoTemp.ComPortNumber = RowNumber
                End If
                ' Port stored as bare digits.
                SetupInfoTemp.ComPort = SerialPort
                ' Clears the address shown on the MCT4Setup dialog, so a serial setup leaves no
                ' address visible there.
                Setup.IPLabel.Text = ""
            Else
                ' Empty address text skips IPCheck, and ComPortNumber keeps its loaded value.
                If Setup.IPLabel.Text <> "" Then
                    ReturnComport = Duplicate.IPCheck(CInt(Setup.IPLabel.Text.Split(".")(3)))
                    ' Nonzero IPCheck result becomes ComPortNumber; otherwise RowNumber is used.
                    If ReturnComport <> 0 Then
                        SetupInfoTemp.ComPortNumber = ReturnComport
                    Else
                        SetupInfoTemp.ComPortNumber = RowNumber
                    End If
                End If
            End If

            ' Second SelectForm.Used call, now seeing the stamped slot number and port or address
            ' choice.
            SelectForm.Used(RowNumber.ToString, Main1, ax, SetupInfoTemp, Control1, Alarm1, Alarm2, ControllerText, Tune, DataLogSetupForm, Limit, ViewData, SetupEdit1, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit1, DataLogSettings, Variables1, Analog, Database, ReportMgr, Tolerance, PidSets)
            ' Remains 0, and no channel list is updated, when ax.Name has no digits.
            Dim PortNumber As Integer = 0
            ' Channel number taken from the digits of ax.Name after SelectForm.Used.
            If Regex.IsMatch(ax.Name, "\d") Then
                ' Strips non-digits and parses the rest: "AxMbaxp12" gives 12. An oversized digit
                ' string throws OverflowException, which the Catch absorbs.
                PortNumber = Integer.Parse(Regex.Replace(ax.Name, "[^\d]", ""))
                ' Digits from ax.Name override the ComPortNumber chosen from PortCheck or IPCheck.
                SetupInfoTemp.ComPortNumber = PortNumber
            End If

            ' Scan index into the selected ComPortArray, restarted at 0 in every Case.
            Dim ComArrayNumber As Integer = 0
            ' One Case per channel 1 to 50; any other PortNumber leaves every channel list as it
            ' was.
            Select Case PortNumber
                Case 1
                    ' Latest slot placed on channel 1.
                    LastSerialComs1 = RowNumber
                    ComArrayNumber = 0
                    ' Linear scan of ComPortArray1, where 0 marks an unused entry.
                    Do While ComArrayNumber <= ComPortArray1.Length - 1
                        ' Already present before the first empty entry: no change, which keeps
                        ' repeated registrations from duplicating the slot.
                        If ComPortArray1(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray1(ComArrayNumber) = 0 Then
                            ' Example: {2, 0, 0} with RowNumber 6 becomes {2, 6, 0}.
                            ComPortArray1(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ' A list with no zero and no match is left unchanged once the index passes
                        ' the end.
                        ComArrayNumber += 1
                    Loop
                    ' Copies as many entries as SetupInfoTemp.ComPortArray holds from channel 1's
                    ' list. A shorter source list throws, which the Catch absorbs.
                    Array.Copy(ComPortArray1, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 2: record, scan, append and copy steps on LastSerialComs2 and
                ' ComPortArray2.
                Case 2
                    LastSerialComs2 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray2.Length - 1
                        If ComPortArray2(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray2(ComArrayNumber) = 0 Then
                            ' Example: {1, 4, 0} with RowNumber 8 becomes {1, 4, 8}.
                            ComPortArray2(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 2's list copied into the settings.
                    Array.Copy(ComPortArray2, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 3: same steps on ComPortArray3.
                Case 3
                    LastSerialComs3 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray3.Length - 1
                        If ComPortArray3(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray3(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray3 receives the slot.
                            ComPortArray3(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 3's list copied into the settings.
                    Array.Copy(ComPortArray3, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 4: same steps on ComPortArray4.
                Case 4
                    LastSerialComs4 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray4.Length - 1
                        If ComPortArray4(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray4(ComArrayNumber) = 0 Then
                            ' Example: {9, 0} with RowNumber 9 stops at index 0 unchanged.
                            ComPortArray4(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 4's list copied into the settings.
                    Array.Copy(ComPortArray4, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 5: same steps on ComPortArray5.
                Case 5
                    LastSerialComs5 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray5.Length - 1
                        If ComPortArray5(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray5(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray5.
                            ComPortArray5(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 5's list copied into the settings.
                    Array.Copy(ComPortArray5, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 6: also raises ControllerExists6, chosen by channel number rather than
                ' by slot.
                Case 6
                    ' With slot 15 on channel 6, both ControllerExists15 and ControllerExists6 end
                    ' up True.
                    ControllerExists6 = True
                    LastSerialComs6 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray6.Length - 1
                        If ComPortArray6(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray6(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray6 receives the slot.
                            ComPortArray6(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 6's list copied into the settings.
                    Array.Copy(ComPortArray6, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 7: flag, record, scan and copy on the channel 7 variables.
                Case 7
                    ControllerExists7 = True
                    LastSerialComs7 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray7.Length - 1
                        If ComPortArray7(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray7(ComArrayNumber) = 0 Then
                            ' Example: {0, 0} with RowNumber 3 becomes {3, 0}.
                            ComPortArray7(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 7's list copied into the settings.
                    Array.Copy(ComPortArray7, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 8: same steps on ComPortArray8.
                Case 8
                    ControllerExists8 = True
                    LastSerialComs8 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray8.Length - 1
                        If ComPortArray8(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray8(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray8.
                            ComPortArray8(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 8's list copied into the settings.
                    Array.Copy(ComPortArray8, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 9: same steps on ComPortArray9.
                Case 9
                    ControllerExists9 = True
                    LastSerialComs9 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray9.Length - 1
                        If ComPortArray9(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray9(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray9 receives the slot.
                            ComPortArray9(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 9's list copied into the settings.
                    Array.Copy(ComPortArray9, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 10: same steps on ComPortArray10.
                Case 10
                    ControllerExists10 = True
                    LastSerialComs10 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray10.Length - 1
                        If ComPortArray10(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray10(ComArrayNumber) = 0 Then
                            ' Example: {10, 11, 0} with RowNumber 12 becomes {10, 11, 12}.
                            ComPortArray10(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 10's list copied into the settings.
                    Array.Copy(ComPortArray10, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 11: same steps on ComPortArray11.
                Case 11
                    ControllerExists11 = True
                    LastSerialComs11 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray11.Length - 1
                        If ComPortArray11(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray11(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray11.
                            ComPortArray11(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 11's list copied into the settings.
                    Array.Copy(ComPortArray11, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 12: same steps on ComPortArray12.
                Case 12
                    ControllerExists12 = True
                    LastSerialComs12 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray12.Length - 1
                        If ComPortArray12(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray12(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray12 receives the slot.
                            ComPortArray12(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 12's list copied into the settings.
                    Array.Copy(ComPortArray12, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 13: same steps on ComPortArray13.
                Case 13
                    ControllerExists13 = True
                    LastSerialComs13 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray13.Length - 1
                        If ComPortArray13(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray13(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray13.
                            ComPortArray13(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 13's list copied into the settings.
                    Array.Copy(ComPortArray13, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 14: same steps on ComPortArray14 and LastSerialComs14.
                Case 14
                    ControllerExists14 = True
                    LastSerialComs14 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray14.Length - 1
                        If ComPortArray14(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray14(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray14 receives the slot.
                            ComPortArray14(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 14's list copied into the settings.
                    Array.Copy(ComPortArray14, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 15: same steps on ComPortArray15.
                Case 15
                    ControllerExists15 = True
                    LastSerialComs15 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray15.Length - 1
                        If ComPortArray15(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray15(ComArrayNumber) = 0 Then
                            ' Example: {15, 0, 0} with RowNumber 17 becomes {15, 17, 0}.
                            ComPortArray15(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 15's list copied into the settings.
                    Array.Copy(ComPortArray15, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 16: same steps on ComPortArray16.
                Case 16
                    ControllerExists16 = True
                    LastSerialComs16 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray16.Length - 1
                        If ComPortArray16(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray16(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray16.
                            ComPortArray16(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 16's list copied into the settings.
                    Array.Copy(ComPortArray16, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 17: same steps on ComPortArray17.
                Case 17
                    ControllerExists17 = True
                    LastSerialComs17 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray17.Length - 1
                        If ComPortArray17(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray17(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray17 receives the slot.
                            ComPortArray17(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 17's list copied into the settings.
                    Array.Copy(ComPortArray17, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 18: same steps on ComPortArray18.
                Case 18
                    ControllerExists18 = True
                    LastSerialComs18 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray18.Length - 1
                        If ComPortArray18(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray18(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray18.
                            ComPortArray18(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 18's list copied into the settings.
                    Array.Copy(ComPortArray18, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 19: same steps on ComPortArray19.
                Case 19
                    ControllerExists19 = True
                    LastSerialComs19 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray19.Length - 1
                        If ComPortArray19(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray19(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray19 receives the slot.
                            ComPortArray19(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 19's list copied into the settings.
                    Array.Copy(ComPortArray19, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 20: same steps on ComPortArray20.
                Case 20
                    ControllerExists20 = True
                    LastSerialComs20 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray20.Length - 1
                        If ComPortArray20(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray20(ComArrayNumber) = 0 Then
                            ' Example: {20, 0} with RowNumber 20 leaves the list as it is.
                            ComPortArray20(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 20's list copied into the settings.
                    Array.Copy(ComPortArray20, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 21: same steps on ComPortArray21.
                Case 21
                    ControllerExists21 = True
                    LastSerialComs21 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray21.Length - 1
                        If ComPortArray21(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray21(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray21.
                            ComPortArray21(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 21's list copied into the settings.
                    Array.Copy(ComPortArray21, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 22: same steps on ComPortArray22.
                Case 22
                    ControllerExists22 = True
                    LastSerialComs22 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray22.Length - 1
                        If ComPortArray22(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray22(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray22 receives the slot.
                            ComPortArray22(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 22's list copied into the settings.
                    Array.Copy(ComPortArray22, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 23: same steps on ComPortArray23.
                Case 23
                    ControllerExists23 = True
                    LastSerialComs23 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray23.Length - 1
                        If ComPortArray23(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray23(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray23.
                            ComPortArray23(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 23's list copied into the settings.
                    Array.Copy(ComPortArray23, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 24: same steps on ComPortArray24.
                Case 24
                    ControllerExists24 = True
                    LastSerialComs24 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray24.Length - 1
                        If ComPortArray24(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray24(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray24 receives the slot.
                            ComPortArray24(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 24's list copied into the settings.
                    Array.Copy(ComPortArray24, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 25: same steps on ComPortArray25.
                Case 25
                    ControllerExists25 = True
                    LastSerialComs25 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray25.Length - 1
                        If ComPortArray25(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray25(ComArrayNumber) = 0 Then
                            ' Example: {25, 26, 27, 0} with RowNumber 28 becomes {25, 26, 27, 28}.
                            ComPortArray25(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 25's list copied into the settings.
                    Array.Copy(ComPortArray25, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 26: same steps on ComPortArray26.
                Case 26
                    ControllerExists26 = True
                    LastSerialComs26 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray26.Length - 1
                        If ComPortArray26(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray26(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray26.
                            ComPortArray26(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 26's list copied into the settings.
                    Array.Copy(ComPortArray26, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 27: same steps on ComPortArray27.
                Case 27
                    ControllerExists27 = True
                    LastSerialComs27 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray27.Length - 1
                        If ComPortArray27(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray27(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray27 receives the slot.
                            ComPortArray27(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 27's list copied into the settings.
                    Array.Copy(ComPortArray27, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 28: same steps on ComPortArray28.
                Case 28
                    ControllerExists28 = True
                    LastSerialComs28 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray28.Length - 1
                        If ComPortArray28(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray28(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray28.
                            ComPortArray28(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 28's list copied into the settings.
                    Array.Copy(ComPortArray28, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 29: same steps on ComPortArray29.
                Case 29
                    ControllerExists29 = True
                    LastSerialComs29 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray29.Length - 1
                        If ComPortArray29(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray29(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray29 receives the slot.
                            ComPortArray29(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 29's list copied into the settings.
                    Array.Copy(ComPortArray29, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 30: same steps on ComPortArray30.
                Case 30
                    ControllerExists30 = True
                    LastSerialComs30 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray30.Length - 1
                        If ComPortArray30(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray30(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray30.
                            ComPortArray30(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 30's list copied into the settings.
                    Array.Copy(ComPortArray30, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 31: same steps on ComPortArray31.
                Case 31
                    ControllerExists31 = True
                    LastSerialComs31 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray31.Length - 1
                        If ComPortArray31(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray31(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray31 receives the slot.
                            ComPortArray31(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 31's list copied into the settings.
                    Array.Copy(ComPortArray31, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 32: same steps on ComPortArray32.
                Case 32
                    ControllerExists32 = True
                    LastSerialComs32 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray32.Length - 1
                        If ComPortArray32(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray32(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray32.
                            ComPortArray32(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 32's list copied into the settings.
                    Array.Copy(ComPortArray32, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 33: same steps on ComPortArray33.
                Case 33
                    ControllerExists33 = True
                    LastSerialComs33 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray33.Length - 1
                        If ComPortArray33(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray33(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray33 receives the slot.
                            ComPortArray33(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 33's list copied into the settings.
                    Array.Copy(ComPortArray33, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 34: same steps on ComPortArray34.
                Case 34
                    ControllerExists34 = True
                    LastSerialComs34 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray34.Length - 1
                        If ComPortArray34(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray34(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray34.
                            ComPortArray34(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 34's list copied into the settings.
                    Array.Copy(ComPortArray34, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 35: same steps on ComPortArray35.
                Case 35
                    ControllerExists35 = True
                    LastSerialComs35 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray35.Length - 1
                        If ComPortArray35(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray35(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray35 receives the slot.
                            ComPortArray35(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 35's list copied into the settings.
                    Array.Copy(ComPortArray35, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 36: same steps on ComPortArray36.
                Case 36
                    ControllerExists36 = True
                    LastSerialComs36 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray36.Length - 1
                        If ComPortArray36(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray36(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray36.
                            ComPortArray36(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 36's list copied into the settings.
                    Array.Copy(ComPortArray36, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 37: same steps on ComPortArray37.
                Case 37
                    ControllerExists37 = True
                    LastSerialComs37 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray37.Length - 1
                        If ComPortArray37(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray37(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray37 receives the slot.
                            ComPortArray37(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 37's list copied into the settings.
                    Array.Copy(ComPortArray37, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 38: same steps on ComPortArray38.
                Case 38
                    ControllerExists38 = True
                    LastSerialComs38 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray38.Length - 1
                        If ComPortArray38(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray38(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray38.
                            ComPortArray38(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 38's list copied into the settings.
                    Array.Copy(ComPortArray38, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 39: same steps on ComPortArray39.
                Case 39
                    ControllerExists39 = True
                    LastSerialComs39 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray39.Length - 1
                        If ComPortArray39(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray39(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray39 receives the slot.
                            ComPortArray39(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 39's list copied into the settings.
                    Array.Copy(ComPortArray39, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 40: same steps on ComPortArray40.
                Case 40
                    ControllerExists40 = True
                    LastSerialComs40 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray40.Length - 1
                        If ComPortArray40(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray40(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray40.
                            ComPortArray40(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 40's list copied into the settings.
                    Array.Copy(ComPortArray40, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 41: same steps on ComPortArray41.
                Case 41
                    ControllerExists41 = True
                    LastSerialComs41 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray41.Length - 1
                        If ComPortArray41(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray41(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray41 receives the slot.
                            ComPortArray41(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 41's list copied into the settings.
                    Array.Copy(ComPortArray41, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 42: same steps on ComPortArray42.
                Case 42
                    ControllerExists42 = True
                    LastSerialComs42 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray42.Length - 1
                        If ComPortArray42(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray42(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray42.
                            ComPortArray42(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 42's list copied into the settings.
                    Array.Copy(ComPortArray42, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 43: same steps on ComPortArray43.
                Case 43
                    ControllerExists43 = True
                    LastSerialComs43 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray43.Length - 1
                        If ComPortArray43(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray43(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray43 receives the slot.
                            ComPortArray43(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 43's list copied into the settings.
                    Array.Copy(ComPortArray43, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 44: same steps on ComPortArray44.
                Case 44
                    ControllerExists44 = True
                    LastSerialComs44 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray44.Length - 1
                        If ComPortArray44(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray44(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray44.
                            ComPortArray44(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 44's list copied into the settings.
                    Array.Copy(ComPortArray44, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 45: same steps on ComPortArray45.
                Case 45
                    ControllerExists45 = True
                    LastSerialComs45 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray45.Length - 1
                        If ComPortArray45(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray45(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray45 receives the slot.
                            ComPortArray45(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 45's list copied into the settings.
                    Array.Copy(ComPortArray45, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 46: same steps on ComPortArray46.
                Case 46
                    ControllerExists46 = True
                    LastSerialComs46 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray46.Length - 1
                        If ComPortArray46(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray46(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray46.
                            ComPortArray46(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 46's list copied into the settings.
                    Array.Copy(ComPortArray46, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 47: same steps on ComPortArray47.
                Case 47
                    ControllerExists47 = True
                    LastSerialComs47 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray47.Length - 1
                        If ComPortArray47(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray47(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray47 receives the slot.
                            ComPortArray47(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 47's list copied into the settings.
                    Array.Copy(ComPortArray47, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 48: raises ControllerExists48, then scans and copies ComPortArray48.
                Case 48
                    ControllerExists48 = True
                    LastSerialComs48 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray48.Length - 1
                        If ComPortArray48(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray48(ComArrayNumber) = 0 Then
                            ' Appends at the first zero of ComPortArray48.
                            ComPortArray48(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 48's list copied into the settings.
                    Array.Copy(ComPortArray48, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 49: raises ControllerExists49, then scans and copies ComPortArray49.
                Case 49
                    ControllerExists49 = True
                    LastSerialComs49 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray49.Length - 1
                        If ComPortArray49(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray49(ComArrayNumber) = 0 Then
                            ' First zero of ComPortArray49 receives the slot.
                            ComPortArray49(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Channel 49's list copied into the settings.
                    Array.Copy(ComPortArray49, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' Channel 50, the highest channel handled; larger channel numbers register
                ' nothing.
                Case 50
                    ControllerExists50 = True
                    LastSerialComs50 = RowNumber
                    ComArrayNumber = 0
                    Do While ComArrayNumber <= ComPortArray50.Length - 1
                        If ComPortArray50(ComArrayNumber) = RowNumber Then
                            Exit Do
                        ElseIf ComPortArray50(ComArrayNumber) = 0 Then
                            ' Example: {44, 0, 0} with RowNumber 47 becomes {44, 47, 0}.
                            ComPortArray50(ComArrayNumber) = RowNumber
                            Exit Do
                        End If
                        ComArrayNumber += 1
                    Loop
                    ' Final copy of channel 50's list into the settings before the method returns.
                    Array.Copy(ComPortArray50, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            End Select
        Catch ex As Exception
        End Try

    End Sub

End Class
