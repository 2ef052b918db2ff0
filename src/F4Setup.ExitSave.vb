Imports System.IO
Imports System.Text.RegularExpressions

Partial Public Class F4Setup
    Inherits System.Windows.Forms.Form

    '************************************************************************************************************************
    'Exit Button
    '-Prompt to set up new WELVIMEX
    'Ending of WELVIMEX wizard & escape
    'Save the Settings for .xml files
    'Goes to Polling module
    Protected Overridable Sub ExitButton_Click(sender As Object, e As EventArgs) Handles ExitButton.Click
        ' SettingsF4xml starts empty here. Before the first save it is only passed to
        ' SelectForm.Used, and this method assigns it itself only in the shared-port branch near
        ' the end, where it becomes "SettingsWELVIMEX" plus the port number plus ".XML".
        Dim SettingsF4xml As String = ""
        ' Default slot number is one past the status grid's row count, e.g. 4 rows give 5. The
        ' slot scan below overwrites it as soon as it finds a free slot. This value survives only
        ' when all fifty slots are taken; a 50-row grid then yields 51, which no later Select Case
        ' branch handles.
        Dim ComPort1 As Short = MainStartup.DataGridView1.RowCount + 1
        ' Scan flag that stays True while no free slot has been found. Each slot block below runs
        ' only while it is True and clears it on a hit, so the first free slot from 1 to 50 wins
        ' and all later blocks are skipped. It is cleared again before polling starts because its
        ' value is passed to GetProfileValues.StartPolling.
        Dim LookF4Tx As Boolean = True
        ' Shared application-data folder plus ProcessView\Settings. Every per-slot file
        ' SettingsWELVIMEX<n>.XML and the menu file SettingsF4TM.XML live here, so the existence
        ' checks, the reads and the saves must all use this same folder or a saved slot would look
        ' free.
        Dim SettingsPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        '***********************************************************************************************************************
        'This checks if T1 has been setup yet
        If File.Exists(SettingsPath & "\SettingsWELVIMEX1" + ".XML") = True Then
            ' Slot 1 has a saved settings file, so its contents are read into SetupInfoTemp, with
            ' MainStartup.SetupInfo1 given to ReadFile. SetupInfoTemp keeps the contents of the
            ' last file read during the scan. When a later slot is chosen through its missing-file
            ' branch, the record passed to SelectForm.Used still holds the data of the previous
            ' slot that was read.
            SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo1, "SettingsWELVIMEX1.XML")
            ' A slot counts as free when Formatch returns False for the slot's stored ComPortArray
            ' and the slot number. A True result leaves LookF4Tx set, so the scan moves on to slot
            ' 2.
            If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 1) = False Then
                ' Slot 1 chosen. The number decides the controller's grid row (ComPort1 - 1 = 0),
                ' the MainStartup arrays keyed by slot near the end, and the tab index removed if
                ' communication fails.
                ComPort1 = 1
                LookF4Tx = False
                ' Marks slot 1 as occupied on the main form at selection time, before any
                ' communication test has been made.
                MainStartup.ControllerExists1 = True
                MainStartup.ControlMain1.Name = "ControlMain1"
            End If
        Else
            ' No settings file exists for slot 1, so the slot has never been saved and is taken
            ' without reading anything. SetupInfoTemp keeps whatever it held when this form was
            ' opened.
            ComPort1 = 1
            LookF4Tx = False
            MainStartup.ControllerExists1 = True
            MainStartup.ControlMain1.Name = "ControlMain1"
        End If
        '***********************************************************************
        'Checks for Rest of T's if they have been setup
        If LookF4Tx = True Then
            ' Slot 2 is examined only when slot 1 was not taken. The test is the same as for slot
            ' 1: an existing SettingsWELVIMEX2.XML is read and checked with Formatch, while a missing
            ' file makes the slot free at once.
            If File.Exists(SettingsPath & "\SettingsWELVIMEX2" + ".XML") = True Then
                ' The result of ReadFile replaces SetupInfoTemp as a whole, so slot 1's data read
                ' above no longer influences what is passed on.
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo2, "SettingsWELVIMEX2.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 2) = False Then
                    ' For example, slot 1 is in use and Formatch(…, 2) returns False for slot 2's
                    ' stored array. ComPort1 becomes 2, and every block from slot 3 to 50 is
                    ' skipped.
                    ComPort1 = 2
                    LookF4Tx = False
                    MainStartup.ControllerExists2 = True
                End If
            Else
                ' SettingsWELVIMEX2.XML is missing, so slot 2 is free, e.g. after only slot 1 has ever
                ' been saved.
                ComPort1 = 2
                LookF4Tx = False
                MainStartup.ControllerExists2 = True
                MainStartup.ControlMain2.Name = "ControlMain2"
            End If
        End If
        ' Slot 3 is tried only when slots 1 and 2 were both in use. From here to slot 50 every
        ' block has the same shape, and each is gated by LookF4Tx, so at most one of them assigns
        ' ComPort1.
        If LookF4Tx = True Then
            ' The file name pattern is SettingsPath & "\SettingsWELVIMEX" & n & ".XML", so slot 3
            ' checks SettingsWELVIMEX3.XML. The name given to ReadFile on the next line must be the
            ' same one or the wrong slot's data would be tested.
            If File.Exists(SettingsPath & "\SettingsWELVIMEX3" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo3, "SettingsWELVIMEX3.XML")
                ' Formatch gets this slot's own number (3) together with the array read from slot
                ' 3's file. Each block passes its own n, so the check is always made against the
                ' slot being examined.
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 3) = False Then
                    ComPort1 = 3
                    LookF4Tx = False
                    MainStartup.ControllerExists3 = True
                    MainStartup.ControlMain3.Name = "ControlMain3"
                End If
            Else
                ' Example: slots 1 and 2 hold controllers and SettingsWELVIMEX3.XML is absent. The new
                ' controller becomes number 3 and uses grid row 2.
                ComPort1 = 3
                LookF4Tx = False
                MainStartup.ControllerExists3 = True
            End If
        End If
        ' Slot 4 repeats the pattern. Supporting more than fifty slots would need another block
        ' here, plus a case in each Select Case below (port-keyed and slot-keyed) and the matching
        ' MainStartup fields; numbers above 50 currently match no case.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX4" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo4, "SettingsWELVIMEX4.XML")
                ' A True result from Formatch leaves slot 4 with the controller already saved
                ' there, and the scan continues with slot 5.
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 4) = False Then
                    ComPort1 = 4
                    LookF4Tx = False
                    MainStartup.ControllerExists4 = True
                    MainStartup.ControlMain4.Name = "ControlMain4"
                End If
            Else
                ComPort1 = 4
                LookF4Tx = False
                MainStartup.ControllerExists4 = True
            End If
        End If
        ' Slot 5 is reached only when slots 1 to 4 are all in use, meaning each has a file for
        ' which Formatch returned True.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX5" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo5, "SettingsWELVIMEX5.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 5) = False Then
                    ComPort1 = 5
                    LookF4Tx = False
                    MainStartup.ControllerExists5 = True
                    MainStartup.ControlMain5.Name = "ControlMain5"
                End If
            Else
                ' Missing SettingsWELVIMEX5.XML: slot 5 is free. ControllerExists5 is set in this
                ' branch just as in the file-exists branch.
                ComPort1 = 5
                LookF4Tx = False
                MainStartup.ControllerExists5 = True
            End If
        End If
        ' Slot 6. Because each earlier block clears LookF4Tx on a hit, this test runs only if none
        ' of slots 1 to 5 was free.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX6" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo6, "SettingsWELVIMEX6.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 6) = False Then
                    ComPort1 = 6
                    LookF4Tx = False
                    MainStartup.ControllerExists6 = True
                    MainStartup.ControlMain6.Name = "ControlMain6"
                End If
            Else
                ComPort1 = 6
                LookF4Tx = False
                MainStartup.ControllerExists6 = True
            End If
        End If
        ' Slot 7: one ReadFile call runs per slot examined that has a file. With slots 1 to 6 in
        ' use, six files have been read before this block.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX7" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo7, "SettingsWELVIMEX7.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 7) = False Then
                    ComPort1 = 7
                    LookF4Tx = False
                    MainStartup.ControllerExists7 = True
                    MainStartup.ControlMain7.Name = "ControlMain7"
                End If
            Else
                ComPort1 = 7
                LookF4Tx = False
                MainStartup.ControllerExists7 = True
            End If
        End If
        ' Slot 8: with slots 1 to 7 in use, seven files are read before slot 8 is taken, so the
        ' scan grows with the number of occupied slots.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX8" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo8, "SettingsWELVIMEX8.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 8) = False Then
                    ComPort1 = 8
                    LookF4Tx = False
                    MainStartup.ControllerExists8 = True
                    MainStartup.ControlMain8.Name = "ControlMain8"
                End If
            Else
                ComPort1 = 8
                LookF4Tx = False
                MainStartup.ControllerExists8 = True
            End If
        End If
        ' Slot 9: the same gate and test. The chosen value here becomes the grid row 8 and the tab
        ' index 9 used by the failure branch.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX9" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo9, "SettingsWELVIMEX9.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 9) = False Then
                    ComPort1 = 9
                    LookF4Tx = False
                    MainStartup.ControllerExists9 = True
                    MainStartup.ControlMain9.Name = "ControlMain9"
                End If
            Else
                ComPort1 = 9
                LookF4Tx = False
                MainStartup.ControllerExists9 = True
            End If
        End If
        ' Slot 10 example: SettingsWELVIMEX1.XML to SettingsWELVIMEX9.XML exist and Formatch is True for
        ' each of them, while SettingsWELVIMEX10.XML is absent. ComPort1 becomes 10 and the grid row is
        ' 9.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX10" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo10, "SettingsWELVIMEX10.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 10) = False Then
                    ComPort1 = 10
                    LookF4Tx = False
                    MainStartup.ControllerExists10 = True
                    MainStartup.ControlMain10.Name = "ControlMain10"
                End If
            Else
                ComPort1 = 10
                LookF4Tx = False
                MainStartup.ControllerExists10 = True
            End If
        End If
        ' Slot 11: the ReadFile call pairs file n with MainStartup.SetupInfo n, here SetupInfo11
        ' with SettingsWELVIMEX11.XML.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX11" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo11, "SettingsWELVIMEX11.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 11) = False Then
                    ComPort1 = 11
                    LookF4Tx = False
                    MainStartup.ControllerExists11 = True
                    MainStartup.ControlMain11.Name = "ControlMain11"
                End If
            Else
                ComPort1 = 11
                LookF4Tx = False
                MainStartup.ControllerExists11 = True
            End If
        End If
        ' Slot 12: gaps are reused. If slot 12's file is missing while slots 13 and up still have
        ' files, the next setup takes 12, because the scan runs upward and stops at the first free
        ' slot.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX12" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo12, "SettingsWELVIMEX12.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 12) = False Then
                    ComPort1 = 12
                    LookF4Tx = False
                    MainStartup.ControllerExists12 = True
                    MainStartup.ControlMain12.Name = "ControlMain12"
                End If
            Else
                ComPort1 = 12
                LookF4Tx = False
                MainStartup.ControllerExists12 = True
            End If
        End If
        ' Slot 13: the same test applies, with an existing file read and checked, or a missing
        ' file taken at once.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX13" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo13, "SettingsWELVIMEX13.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 13) = False Then
                    ComPort1 = 13
                    LookF4Tx = False
                    MainStartup.ControllerExists13 = True
                    MainStartup.ControlMain13.Name = "ControlMain13"
                End If
            Else
                ComPort1 = 13
                LookF4Tx = False
                MainStartup.ControllerExists13 = True
            End If
        End If
        ' Slot 14: the number in the file name, the SetupInfo field, the Formatch argument and
        ' ComPort1 must all agree, since together they tie this slot to its saved file.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX14" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo14, "SettingsWELVIMEX14.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 14) = False Then
                    ComPort1 = 14
                    LookF4Tx = False
                    MainStartup.ControllerExists14 = True
                    MainStartup.ControlMain14.Name = "ControlMain14"
                End If
            Else
                ComPort1 = 14
                LookF4Tx = False
                MainStartup.ControllerExists14 = True
            End If
        End If
        ' Slot 15: reached only when the fourteen slots before it are occupied.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX15" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo15, "SettingsWELVIMEX15.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 15) = False Then
                    ComPort1 = 15
                    LookF4Tx = False
                    MainStartup.ControllerExists15 = True
                    MainStartup.ControlMain15.Name = "ControlMain15"
                End If
            Else
                ComPort1 = 15
                LookF4Tx = False
                MainStartup.ControllerExists15 = True
            End If
        End If
        ' Slot 16: ControllerExists16 is set in both branches, so selecting the slot always marks
        ' it occupied before communication is attempted.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX16" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo16, "SettingsWELVIMEX16.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 16) = False Then
                    ComPort1 = 16
                    LookF4Tx = False
                    MainStartup.ControllerExists16 = True
                    MainStartup.ControlMain16.Name = "ControlMain16"
                End If
            Else
                ComPort1 = 16
                LookF4Tx = False
                MainStartup.ControllerExists16 = True
            End If
        End If
        ' Slot 17: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX17" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo17, "SettingsWELVIMEX17.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 17) = False Then
                    ComPort1 = 17
                    LookF4Tx = False
                    MainStartup.ControllerExists17 = True
                    MainStartup.ControlMain17.Name = "ControlMain17"
                End If
            Else
                ComPort1 = 17
                LookF4Tx = False
                MainStartup.ControllerExists17 = True
            End If
        End If
        ' Slot 18: the same gated test. A chosen slot 18 maps to grid row 17.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX18" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo18, "SettingsWELVIMEX18.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 18) = False Then
                    ComPort1 = 18
                    LookF4Tx = False
                    MainStartup.ControllerExists18 = True
                    MainStartup.ControlMain18.Name = "ControlMain18"
                End If
            Else
                ComPort1 = 18
                LookF4Tx = False
                MainStartup.ControllerExists18 = True
            End If
        End If
        ' Slot 19: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX19" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo19, "SettingsWELVIMEX19.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 19) = False Then
                    ComPort1 = 19
                    LookF4Tx = False
                    MainStartup.ControllerExists19 = True
                    MainStartup.ControlMain19.Name = "ControlMain19"
                End If
            Else
                ComPort1 = 19
                LookF4Tx = False
                MainStartup.ControllerExists19 = True
            End If
        End If
        ' Slot 20 can be chosen even though its file exists, as long as Formatch returns False for
        ' its stored array.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX20" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo20, "SettingsWELVIMEX20.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 20) = False Then
                    ComPort1 = 20
                    LookF4Tx = False
                    MainStartup.ControllerExists20 = True
                    MainStartup.ControlMain20.Name = "ControlMain20"
                End If
            Else
                ComPort1 = 20
                LookF4Tx = False
                MainStartup.ControllerExists20 = True
            End If
        End If
        ' Slot 21: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX21" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo21, "SettingsWELVIMEX21.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 21) = False Then
                    ComPort1 = 21
                    LookF4Tx = False
                    MainStartup.ControllerExists21 = True
                    MainStartup.ControlMain21.Name = "ControlMain21"
                End If
            Else
                ComPort1 = 21
                LookF4Tx = False
                MainStartup.ControllerExists21 = True
            End If
        End If
        ' Slot 22: when the file exists and Formatch returns False, SetupInfoTemp keeps slot 22's
        ' read data, including its ComPortArray, until the port-keyed Select Case below copies a
        ' port list over that array.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX22" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo22, "SettingsWELVIMEX22.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 22) = False Then
                    ComPort1 = 22
                    LookF4Tx = False
                    MainStartup.ControllerExists22 = True
                    MainStartup.ControlMain22.Name = "ControlMain22"
                End If
            Else
                ComPort1 = 22
                LookF4Tx = False
                MainStartup.ControllerExists22 = True
            End If
        End If
        ' Slot 23: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX23" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo23, "SettingsWELVIMEX23.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 23) = False Then
                    ComPort1 = 23
                    LookF4Tx = False
                    MainStartup.ControllerExists23 = True
                    MainStartup.ControlMain23.Name = "ControlMain23"
                End If
            Else
                ComPort1 = 23
                LookF4Tx = False
                MainStartup.ControllerExists23 = True
            End If
        End If
        ' Slot 24: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX24" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo24, "SettingsWELVIMEX24.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 24) = False Then
                    ComPort1 = 24
                    LookF4Tx = False
                    MainStartup.ControllerExists24 = True
                    MainStartup.ControlMain24.Name = "ControlMain24"
                End If
            Else
                ComPort1 = 24
                LookF4Tx = False
                MainStartup.ControllerExists24 = True
            End If
        End If
        ' Slot 25: the same gated test. A chosen slot 25 uses grid row 24.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX25" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo25, "SettingsWELVIMEX25.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 25) = False Then
                    ComPort1 = 25
                    LookF4Tx = False
                    MainStartup.ControllerExists25 = True
                    MainStartup.ControlMain25.Name = "ControlMain25"
                End If
            Else
                ComPort1 = 25
                LookF4Tx = False
                MainStartup.ControllerExists25 = True
            End If
        End If
        ' Slot 26: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX26" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo26, "SettingsWELVIMEX26.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 26) = False Then
                    ComPort1 = 26
                    LookF4Tx = False
                    MainStartup.ControllerExists26 = True
                    MainStartup.ControlMain26.Name = "ControlMain26"
                End If
            Else
                ComPort1 = 26
                LookF4Tx = False
                MainStartup.ControllerExists26 = True
            End If
        End If
        ' Slot 27: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX27" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo27, "SettingsWELVIMEX27.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 27) = False Then
                    ComPort1 = 27
                    LookF4Tx = False
                    MainStartup.ControllerExists27 = True
                    MainStartup.ControlMain27.Name = "ControlMain27"
                End If
            Else
                ComPort1 = 27
                LookF4Tx = False
                MainStartup.ControllerExists27 = True
            End If
        End If
        ' Slot 28: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX28" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo28, "SettingsWELVIMEX28.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 28) = False Then
                    ComPort1 = 28
                    LookF4Tx = False
                    MainStartup.ControllerExists28 = True
                    MainStartup.ControlMain28.Name = "ControlMain28"
                End If
            Else
                ComPort1 = 28
                LookF4Tx = False
                MainStartup.ControllerExists28 = True
            End If
        End If
        ' Slot 29: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX29" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo29, "SettingsWELVIMEX29.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 29) = False Then
                    ComPort1 = 29
                    LookF4Tx = False
                    MainStartup.ControllerExists29 = True
                    MainStartup.ControlMain29.Name = "ControlMain29"
                End If
            Else
                ComPort1 = 29
                LookF4Tx = False
                MainStartup.ControllerExists29 = True
            End If
        End If
        ' Slot 30 example: with slots 1 to 29 occupied and no SettingsWELVIMEX30.XML, ComPort1 becomes
        ' 30, the grid row is 29 and the failure branch would remove tab index 30.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX30" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo30, "SettingsWELVIMEX30.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 30) = False Then
                    ComPort1 = 30
                    LookF4Tx = False
                    MainStartup.ControllerExists30 = True
                    MainStartup.ControlMain30.Name = "ControlMain30"
                End If
            Else
                ComPort1 = 30
                LookF4Tx = False
                MainStartup.ControllerExists30 = True
            End If
        End If
        ' Slot 31: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX31" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo31, "SettingsWELVIMEX31.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 31) = False Then
                    ComPort1 = 31
                    LookF4Tx = False
                    MainStartup.ControllerExists31 = True
                    MainStartup.ControlMain31.Name = "ControlMain31"
                End If
            Else
                ComPort1 = 31
                LookF4Tx = False
                MainStartup.ControllerExists31 = True
            End If
        End If
        ' Slot 32: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX32" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo32, "SettingsWELVIMEX32.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 32) = False Then
                    ComPort1 = 32
                    LookF4Tx = False
                    MainStartup.ControllerExists32 = True
                    MainStartup.ControlMain32.Name = "ControlMain32"
                End If
            Else
                ComPort1 = 32
                LookF4Tx = False
                MainStartup.ControllerExists32 = True
            End If
        End If
        ' Slot 33: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX33" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo33, "SettingsWELVIMEX33.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 33) = False Then
                    ComPort1 = 33
                    LookF4Tx = False
                    MainStartup.ControllerExists33 = True
                    MainStartup.ControlMain33.Name = "ControlMain33"
                End If
            Else
                ComPort1 = 33
                LookF4Tx = False
                MainStartup.ControllerExists33 = True
            End If
        End If
        ' Slot 34: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX34" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo34, "SettingsWELVIMEX34.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 34) = False Then
                    ComPort1 = 34
                    LookF4Tx = False
                    MainStartup.ControllerExists34 = True
                    MainStartup.ControlMain34.Name = "ControlMain34"
                End If
            Else
                ComPort1 = 34
                LookF4Tx = False
                MainStartup.ControllerExists34 = True
            End If
        End If
        ' Slot 35: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX35" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo35, "SettingsWELVIMEX35.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 35) = False Then
                    ComPort1 = 35
                    LookF4Tx = False
                    MainStartup.ControllerExists35 = True
                    MainStartup.ControlMain35.Name = "ControlMain35"
                End If
            Else
                ComPort1 = 35
                LookF4Tx = False
                MainStartup.ControllerExists35 = True
            End If
        End If
        ' Slot 36: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX36" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo36, "SettingsWELVIMEX36.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 36) = False Then
                    ComPort1 = 36
                    LookF4Tx = False
                    MainStartup.ControllerExists36 = True
                    MainStartup.ControlMain36.Name = "ControlMain36"
                End If
            Else
                ComPort1 = 36
                LookF4Tx = False
                MainStartup.ControllerExists36 = True
            End If
        End If
        ' Slot 37: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX37" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo37, "SettingsWELVIMEX37.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 37) = False Then
                    ComPort1 = 37
                    LookF4Tx = False
                    MainStartup.ControllerExists37 = True
                    MainStartup.ControlMain37.Name = "ControlMain37"
                End If
            Else
                ComPort1 = 37
                LookF4Tx = False
                MainStartup.ControllerExists37 = True
            End If
        End If
        ' Slot 38: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX38" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo38, "SettingsWELVIMEX38.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 38) = False Then
                    ComPort1 = 38
                    LookF4Tx = False
                    MainStartup.ControllerExists38 = True
                    MainStartup.ControlMain38.Name = "ControlMain38"
                End If
            Else
                ComPort1 = 38
                LookF4Tx = False
                MainStartup.ControllerExists38 = True
            End If
        End If
        ' Slot 39: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX39" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo39, "SettingsWELVIMEX39.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 39) = False Then
                    ComPort1 = 39
                    LookF4Tx = False
                    MainStartup.ControllerExists39 = True
                    MainStartup.ControlMain39.Name = "ControlMain39"
                End If
            Else
                ComPort1 = 39
                LookF4Tx = False
                MainStartup.ControllerExists39 = True
            End If
        End If
        ' Slot 40: the same gated test. A chosen slot 40 uses grid row 39.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX40" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo40, "SettingsWELVIMEX40.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 40) = False Then
                    ComPort1 = 40
                    LookF4Tx = False
                    MainStartup.ControllerExists40 = True
                    MainStartup.ControlMain40.Name = "ControlMain40"
                End If
            Else
                ComPort1 = 40
                LookF4Tx = False
                MainStartup.ControllerExists40 = True
            End If
        End If
        ' Slot 41: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX41" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo41, "SettingsWELVIMEX41.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 41) = False Then
                    ComPort1 = 41
                    LookF4Tx = False
                    MainStartup.ControllerExists41 = True
                    MainStartup.ControlMain41.Name = "ControlMain41"
                End If
            Else
                ComPort1 = 41
                LookF4Tx = False
                MainStartup.ControllerExists41 = True
            End If
        End If
        ' Slot 42: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX42" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo42, "SettingsWELVIMEX42.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 42) = False Then
                    ComPort1 = 42
                    LookF4Tx = False
                    MainStartup.ControllerExists42 = True
                    MainStartup.ControlMain42.Name = "ControlMain42"
                End If
            Else
                ComPort1 = 42
                LookF4Tx = False
                MainStartup.ControllerExists42 = True
            End If
        End If
        ' Slot 43: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX43" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo43, "SettingsWELVIMEX43.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 43) = False Then
                    ComPort1 = 43
                    LookF4Tx = False
                    MainStartup.ControllerExists43 = True
                    MainStartup.ControlMain43.Name = "ControlMain43"
                End If
            Else
                ComPort1 = 43
                LookF4Tx = False
                MainStartup.ControllerExists43 = True
            End If
        End If
        ' Slot 44: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX44" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo44, "SettingsWELVIMEX44.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 44) = False Then
                    ComPort1 = 44
                    LookF4Tx = False
                    MainStartup.ControllerExists44 = True
                    MainStartup.ControlMain44.Name = "ControlMain44"
                End If
            Else
                ComPort1 = 44
                LookF4Tx = False
                MainStartup.ControllerExists44 = True
            End If
        End If
        ' Slot 45: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX45" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo45, "SettingsWELVIMEX45.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 45) = False Then
                    ComPort1 = 45
                    LookF4Tx = False
                    MainStartup.ControllerExists45 = True
                    MainStartup.ControlMain45.Name = "ControlMain45"
                End If
            Else
                ComPort1 = 45
                LookF4Tx = False
                MainStartup.ControllerExists45 = True
            End If
        End If
        ' Slot 46: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX46" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo46, "SettingsWELVIMEX46.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 46) = False Then
                    ComPort1 = 46
                    LookF4Tx = False
                    MainStartup.ControllerExists46 = True
                    MainStartup.ControlMain46.Name = "ControlMain46"
                End If
            Else
                ComPort1 = 46
                LookF4Tx = False
                MainStartup.ControllerExists46 = True
            End If
        End If
        ' Slot 47: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX47" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo47, "SettingsWELVIMEX47.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 47) = False Then
                    ComPort1 = 47
                    LookF4Tx = False
                    MainStartup.ControllerExists47 = True
                    MainStartup.ControlMain47.Name = "ControlMain47"
                End If
            Else
                ComPort1 = 47
                LookF4Tx = False
                MainStartup.ControllerExists47 = True
            End If
        End If
        ' Slot 48: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX48" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo48, "SettingsWELVIMEX48.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 48) = False Then
                    ComPort1 = 48
                    LookF4Tx = False
                    MainStartup.ControllerExists48 = True
                    MainStartup.ControlMain48.Name = "ControlMain48"
                End If
            Else
                ComPort1 = 48
                LookF4Tx = False
                MainStartup.ControllerExists48 = True
            End If
        End If
        ' Slot 49: the same gated test.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX49" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo49, "SettingsWELVIMEX49.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 49) = False Then
                    ComPort1 = 49
                    LookF4Tx = False
                    MainStartup.ControllerExists49 = True
                    MainStartup.ControlMain49.Name = "ControlMain49"
                End If
            Else
                ComPort1 = 49
                LookF4Tx = False
                MainStartup.ControllerExists49 = True
            End If
        End If
        ' Slot 50 is the last one. If it is not free either, LookF4Tx stays True and ComPort1
        ' keeps the row-count default set at the top of the method.
        If LookF4Tx = True Then
            If File.Exists(SettingsPath & "\SettingsWELVIMEX50" + ".XML") = True Then
                SetupInfoTemp = GetSetupInfo.ReadFile(MainStartup.SetupInfo50, "SettingsWELVIMEX50.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 50) = False Then
                    ComPort1 = 50
                    LookF4Tx = False
                    MainStartup.ControllerExists50 = True
                    MainStartup.ControlMain50.Name = "ControlMain50"
                End If
            Else
                ComPort1 = 50
                LookF4Tx = False
                MainStartup.ControllerExists50 = True
            End If
        End If
        ' First call to SelectForm.Used, passing the chosen slot as text (e.g. "3") along with the
        ' form's working objects: ControlMain, ComPort, SetupInfoTemp and the editor and settings
        ' objects. At this point SetupInfoTemp.WelvimexNumber and ComPortNumber have not yet been set
        ' for the new controller.
        SelectForm.Used(ComPort1.ToString, ControlMain, ComPort, SetupInfoTemp, Control, Alarm1, Alarm2, SettingsF4xml,
        Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
           Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        ' WelvimexNumber holds the slot number. It is set again just before saving, and it is the key
        ' of the copy-back Select Case near the end.
        SetupInfoTemp.WelvimexNumber = ComPort1
        ' A checked box means serial Modbus RTU; unchecked means TCP/IP, with the address taken
        ' from IPLabel.
        If ModbusRTUCkBx.Checked = True Then 'RTU
            ' Strips the COM prefix from the selected port name, e.g. "COM3" becomes "3".
            ' SelectedItem must not be Nothing here, otherwise ToString throws a
            ' NullReferenceException.
            Dim ComPortStr As String = PortCmboBx.SelectedItem.ToString().Replace("COM", "") 'Change COMX to numbers only

            ' ComType True records RTU. The TCP branch sets it False.
            SetupInfoTemp.ComType = True
            ' CInt("3") gives 3, which is handed to Duplicate.PortCheck. A non-zero result becomes
            ' ComPortNumber; zero falls back to the slot number, e.g. slot 4 with result 0 gives
            ' ComPortNumber 4.
            NewPortNumber = Duplicate.PortCheck(CInt(ComPortStr))
            If NewPortNumber <> 0 Then
                SetupInfoTemp.ComPortNumber = NewPortNumber
            Else
                SetupInfoTemp.ComPortNumber = ComPort1
            End If
            ' The port digits are stored as text. The RTU setup below converts them with CInt to
            ' choose the connection.
            SetupInfoTemp.ComPort = ComPortStr
            ' Clears the IP label so that RTU setups carry no address text.
            IPLabel.Text = ""
        Else 'TCP/IP
            SetupInfoTemp.ComType = False
            ' Splits the label on dots. The code that follows indexes parts 0 to 3, so the text
            ' must have exactly four parts.
            If IPLabel.Text = "" Then
                IPLabel.Text = "000.000.000.000"
            End If
            CurrentIParray = IPLabel.Text.Split(".")
            NewPortNumber = Duplicate.IPCheck(CInt(CurrentIParray(3)))
            If NewPortNumber <> 0 Then
                SetupInfoTemp.ComPortNumber = NewPortNumber
            Else
                SetupInfoTemp.ComPortNumber = ComPort1
            End If
        End If
        ' Second call to SelectForm.Used. SetupInfoTemp now carries WelvimexNumber and the provisional
        ' ComPortNumber, and, for RTU, ComType and the port text.
        SelectForm.Used(ComPort1.ToString, ControlMain, ComPort, SetupInfoTemp, Control, Alarm1, Alarm2, SettingsF4xml,
         Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
        Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        '************************************************************************************************************************
        ' Extract the numeric part from ComPort.Name
        Dim numericValue As Integer = 0

        ' Check if ComPort.Name contains any digits and extract them
        If Regex.IsMatch(ComPort.Name, "\d") Then
            ' Keeps only the digits of the communication control's name, e.g. a name such as
            ' "ComPort12" becomes "12" and then 12. This replaces the ComPortNumber worked out
            ' from PortCheck or IPCheck above. If the name has no digits, numericValue stays 0 and
            ' ComPortNumber is unchanged.
            numericValue = Integer.Parse(Regex.Replace(ComPort.Name, "[^\d]", ""))

            'Get the Com Port Number and Set it in SetupInfoTemp
            SetupInfoTemp.ComPortNumber = numericValue

        End If
        '************************************************************************************************************************
        Select Case (numericValue)
            ' Port-keyed bookkeeping, where the case is numericValue and not the slot. The slot
            ' number is recorded as the port's last controller and added to the port's list. A
            ' value of 0 or above 50 matches no case, so no list changes and
            ' SetupInfoTemp.ComPortArray keeps its earlier contents.
            Case 1
                MainStartup.LastSerialComs1 = ComPort1
                ' Linear search for the first zero entry, where zero marks an unused position. For
                ' example, {1, 3, 0, 0, …} with ComPort1 = 4 becomes {1, 3, 4, 0, …}. If no entry
                ' is zero the list is left as it was and the slot is not recorded.
                For i As Integer = 0 To MainStartup.ComPortArray1.Length - 1
                    If MainStartup.ComPortArray1(i) = 0 Then
                        MainStartup.ComPortArray1(i) = ComPort1
                        Exit For
                    End If
                Next

                ' Copies the port's list into the new controller's settings,
                ' SetupInfoTemp.ComPortArray.Length elements long. MainStartup.ComPortArray1 must
                ' be at least that long, otherwise Array.Copy throws an ArgumentException. The
                ' element values are copied, so later changes to one array do not show in the
                ' other.
                Array.Copy(MainStartup.ComPortArray1, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)

            ' Port 2: the same bookkeeping against LastSerialComs2 and ComPortArray2.
            Case 2
                MainStartup.LastSerialComs2 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray2.Length - 1
                    If MainStartup.ComPortArray2(i) = 0 Then
                        MainStartup.ComPortArray2(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray2, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            ' Port 3: the same bookkeeping against LastSerialComs3 and ComPortArray3.
            Case 3
                MainStartup.LastSerialComs3 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray3.Length - 1
                    If MainStartup.ComPortArray3(i) = 0 Then
                        MainStartup.ComPortArray3(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray3, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 4
                MainStartup.LastSerialComs4 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray4.Length - 1
                    If MainStartup.ComPortArray4(i) = 0 Then
                        MainStartup.ComPortArray4(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray4, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 5
                MainStartup.LastSerialComs5 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray5.Length - 1
                    If MainStartup.ComPortArray5(i) = 0 Then
                        MainStartup.ComPortArray5(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray5, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            ' From port 6 on, each case also picks the matching MainStartup tab page into NewTab.
            ' That page is the one inserted into MainTab when setup succeeds and the settings file
            ' is saved.
            Case 6
                NewTab = MainStartup.WELVIMEX6
                ' This flag is set by port number, whereas the slot scan above set a flag by slot
                ' number. When port and slot differ, both flags end up True.
                MainStartup.ControllerExists6 = True
                MainStartup.LastSerialComs6 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray6.Length - 1
                    If MainStartup.ComPortArray6(i) = 0 Then
                        MainStartup.ComPortArray6(i) = ComPort1
                        Exit For
                    End If
                Next
                ' SetupInfoTemp.ComPortArray now mirrors port 6's list, including the slot just
                ' added.
                Array.Copy(MainStartup.ComPortArray6, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            ' Port 7: a tab page, a flag, the last-controller value and a list append, in that
            ' order, as for port 6.
            Case 7
                NewTab = MainStartup.WELVIMEX7
                MainStartup.ControllerExists7 = True
                MainStartup.LastSerialComs7 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray7.Length - 1
                    If MainStartup.ComPortArray7(i) = 0 Then
                        MainStartup.ComPortArray7(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray7, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 8
                NewTab = MainStartup.WELVIMEX8
                MainStartup.ControllerExists8 = True
                MainStartup.LastSerialComs8 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray8.Length - 1
                    If MainStartup.ComPortArray8(i) = 0 Then
                        MainStartup.ComPortArray8(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray8, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 9
                NewTab = MainStartup.WELVIMEX9
                MainStartup.ControllerExists9 = True
                MainStartup.LastSerialComs9 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray9.Length - 1
                    If MainStartup.ComPortArray9(i) = 0 Then
                        MainStartup.ComPortArray9(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray9, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 10
                NewTab = MainStartup.WELVIMEX10
                MainStartup.ControllerExists10 = True
                MainStartup.LastSerialComs10 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray10.Length - 1
                    If MainStartup.ComPortArray10(i) = 0 Then
                        MainStartup.ComPortArray10(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray10, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            ' Example: a control name containing 11 and a new controller in slot 7 set
            ' LastSerialComs11 to 7 and write 7 into the first zero entry of ComPortArray11, and
            ' NewTab becomes MainStartup.WELVIMEX11.
            Case 11
                NewTab = MainStartup.WELVIMEX11
                MainStartup.ControllerExists11 = True
                MainStartup.LastSerialComs11 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray11.Length - 1
                    If MainStartup.ComPortArray11(i) = 0 Then
                        MainStartup.ComPortArray11(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray11, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 12
                NewTab = MainStartup.WELVIMEX12
                MainStartup.ControllerExists12 = True
                MainStartup.LastSerialComs12 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray12.Length - 1
                    If MainStartup.ComPortArray12(i) = 0 Then
                        MainStartup.ComPortArray12(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray12, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 13
                NewTab = MainStartup.WELVIMEX13
                MainStartup.ControllerExists13 = True
                MainStartup.LastSerialComs13 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray13.Length - 1
                    If MainStartup.ComPortArray13(i) = 0 Then
                        MainStartup.ComPortArray13(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray13, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 14
                NewTab = MainStartup.WELVIMEX14
                MainStartup.ControllerExists14 = True
                MainStartup.LastSerialComs14 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray14.Length - 1
                    If MainStartup.ComPortArray14(i) = 0 Then
                        MainStartup.ComPortArray14(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray14, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 15
                NewTab = MainStartup.WELVIMEX15
                MainStartup.ControllerExists15 = True
                MainStartup.LastSerialComs15 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray15.Length - 1
                    If MainStartup.ComPortArray15(i) = 0 Then
                        MainStartup.ComPortArray15(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray15, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 16
                NewTab = MainStartup.WELVIMEX16
                MainStartup.ControllerExists16 = True
                MainStartup.LastSerialComs16 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray16.Length - 1
                    If MainStartup.ComPortArray16(i) = 0 Then
                        MainStartup.ComPortArray16(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray16, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 17
                NewTab = MainStartup.WELVIMEX17
                MainStartup.ControllerExists17 = True
                MainStartup.LastSerialComs17 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray17.Length - 1
                    If MainStartup.ComPortArray17(i) = 0 Then
                        MainStartup.ComPortArray17(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray17, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 18
                NewTab = MainStartup.WELVIMEX18
                MainStartup.ControllerExists18 = True
                MainStartup.LastSerialComs18 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray18.Length - 1
                    If MainStartup.ComPortArray18(i) = 0 Then
                        MainStartup.ComPortArray18(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray18, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 19
                NewTab = MainStartup.WELVIMEX19
                MainStartup.ControllerExists19 = True
                MainStartup.LastSerialComs19 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray19.Length - 1
                    If MainStartup.ComPortArray19(i) = 0 Then
                        MainStartup.ComPortArray19(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray19, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 20
                NewTab = MainStartup.WELVIMEX20
                MainStartup.ControllerExists20 = True
                MainStartup.LastSerialComs20 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray20.Length - 1
                    If MainStartup.ComPortArray20(i) = 0 Then
                        MainStartup.ComPortArray20(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray20, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 21
                NewTab = MainStartup.WELVIMEX21
                MainStartup.ControllerExists21 = True
                MainStartup.LastSerialComs21 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray21.Length - 1
                    If MainStartup.ComPortArray21(i) = 0 Then
                        MainStartup.ComPortArray21(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray21, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 22
                NewTab = MainStartup.WELVIMEX22
                MainStartup.ControllerExists22 = True
                MainStartup.LastSerialComs22 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray22.Length - 1
                    If MainStartup.ComPortArray22(i) = 0 Then
                        MainStartup.ComPortArray22(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray22, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 23
                NewTab = MainStartup.WELVIMEX23
                MainStartup.ControllerExists23 = True
                MainStartup.LastSerialComs23 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray23.Length - 1
                    If MainStartup.ComPortArray23(i) = 0 Then
                        MainStartup.ComPortArray23(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray23, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 24
                NewTab = MainStartup.WELVIMEX24
                MainStartup.ControllerExists24 = True
                MainStartup.LastSerialComs24 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray24.Length - 1
                    If MainStartup.ComPortArray24(i) = 0 Then
                        MainStartup.ComPortArray24(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray24, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 25
                NewTab = MainStartup.WELVIMEX25
                MainStartup.ControllerExists25 = True
                MainStartup.LastSerialComs25 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray25.Length - 1
                    If MainStartup.ComPortArray25(i) = 0 Then
                        MainStartup.ComPortArray25(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray25, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 26
                NewTab = MainStartup.WELVIMEX26
                MainStartup.ControllerExists26 = True
                MainStartup.LastSerialComs26 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray26.Length - 1
                    If MainStartup.ComPortArray26(i) = 0 Then
                        MainStartup.ComPortArray26(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray26, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 27
                NewTab = MainStartup.WELVIMEX27
                MainStartup.ControllerExists27 = True
                MainStartup.LastSerialComs27 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray27.Length - 1
                    If MainStartup.ComPortArray27(i) = 0 Then
                        MainStartup.ComPortArray27(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray27, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 28
                NewTab = MainStartup.WELVIMEX28
                MainStartup.ControllerExists28 = True
                MainStartup.LastSerialComs28 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray28.Length - 1
                    If MainStartup.ComPortArray28(i) = 0 Then
                        MainStartup.ComPortArray28(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray28, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 29
                NewTab = MainStartup.WELVIMEX29
                MainStartup.ControllerExists29 = True
                MainStartup.LastSerialComs29 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray29.Length - 1
                    If MainStartup.ComPortArray29(i) = 0 Then
                        MainStartup.ComPortArray29(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray29, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 30
                NewTab = MainStartup.WELVIMEX30
                MainStartup.ControllerExists30 = True
                MainStartup.LastSerialComs30 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray30.Length - 1
                    If MainStartup.ComPortArray30(i) = 0 Then
                        MainStartup.ComPortArray30(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray30, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 31
                NewTab = MainStartup.WELVIMEX31
                MainStartup.ControllerExists31 = True
                MainStartup.LastSerialComs31 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray31.Length - 1
                    If MainStartup.ComPortArray31(i) = 0 Then
                        MainStartup.ComPortArray31(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray31, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 32
                NewTab = MainStartup.WELVIMEX32
                MainStartup.ControllerExists32 = True
                MainStartup.LastSerialComs32 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray32.Length - 1
                    If MainStartup.ComPortArray32(i) = 0 Then
                        MainStartup.ComPortArray32(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray32, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 33
                NewTab = MainStartup.WELVIMEX33
                MainStartup.ControllerExists33 = True
                MainStartup.LastSerialComs33 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray33.Length - 1
                    If MainStartup.ComPortArray33(i) = 0 Then
                        MainStartup.ComPortArray33(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray33, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 34
                NewTab = MainStartup.WELVIMEX34
                MainStartup.ControllerExists34 = True
                MainStartup.LastSerialComs34 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray34.Length - 1
                    If MainStartup.ComPortArray34(i) = 0 Then
                        MainStartup.ComPortArray34(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray34, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 35
                NewTab = MainStartup.WELVIMEX35
                MainStartup.ControllerExists35 = True
                MainStartup.LastSerialComs35 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray35.Length - 1
                    If MainStartup.ComPortArray35(i) = 0 Then
                        MainStartup.ComPortArray35(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray35, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 36
                NewTab = MainStartup.WELVIMEX36
                MainStartup.ControllerExists36 = True
                MainStartup.LastSerialComs36 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray36.Length - 1
                    If MainStartup.ComPortArray36(i) = 0 Then
                        MainStartup.ComPortArray36(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray36, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 37
                NewTab = MainStartup.WELVIMEX37
                MainStartup.ControllerExists37 = True
                MainStartup.LastSerialComs37 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray37.Length - 1
                    If MainStartup.ComPortArray37(i) = 0 Then
                        MainStartup.ComPortArray37(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray37, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 38
                NewTab = MainStartup.WELVIMEX38
                MainStartup.ControllerExists38 = True
                MainStartup.LastSerialComs38 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray38.Length - 1
                    If MainStartup.ComPortArray38(i) = 0 Then
                        MainStartup.ComPortArray38(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray38, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 39
                NewTab = MainStartup.WELVIMEX39
                MainStartup.ControllerExists39 = True
                MainStartup.LastSerialComs39 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray39.Length - 1
                    If MainStartup.ComPortArray39(i) = 0 Then
                        MainStartup.ComPortArray39(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray39, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 40
                NewTab = MainStartup.WELVIMEX40
                MainStartup.ControllerExists40 = True
                MainStartup.LastSerialComs40 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray40.Length - 1
                    If MainStartup.ComPortArray40(i) = 0 Then
                        MainStartup.ComPortArray40(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray40, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 41
                NewTab = MainStartup.WELVIMEX41
                MainStartup.ControllerExists41 = True
                MainStartup.LastSerialComs41 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray41.Length - 1
                    If MainStartup.ComPortArray41(i) = 0 Then
                        MainStartup.ComPortArray41(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray41, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 42
                NewTab = MainStartup.WELVIMEX42
                MainStartup.ControllerExists42 = True
                MainStartup.LastSerialComs42 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray42.Length - 1
                    If MainStartup.ComPortArray42(i) = 0 Then
                        MainStartup.ComPortArray42(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray42, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 43
                NewTab = MainStartup.WELVIMEX43
                MainStartup.ControllerExists43 = True
                MainStartup.LastSerialComs43 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray43.Length - 1
                    If MainStartup.ComPortArray43(i) = 0 Then
                        MainStartup.ComPortArray43(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray43, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 44
                NewTab = MainStartup.WELVIMEX44
                MainStartup.ControllerExists44 = True
                MainStartup.LastSerialComs44 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray44.Length - 1
                    If MainStartup.ComPortArray44(i) = 0 Then
                        MainStartup.ComPortArray44(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray44, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 45
                NewTab = MainStartup.WELVIMEX45
                MainStartup.ControllerExists45 = True
                MainStartup.LastSerialComs45 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray45.Length - 1
                    If MainStartup.ComPortArray45(i) = 0 Then
                        MainStartup.ComPortArray45(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray45, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 46
                NewTab = MainStartup.WELVIMEX46
                MainStartup.ControllerExists46 = True
                MainStartup.LastSerialComs46 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray46.Length - 1
                    If MainStartup.ComPortArray46(i) = 0 Then
                        MainStartup.ComPortArray46(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray46, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 47
                NewTab = MainStartup.WELVIMEX47
                MainStartup.ControllerExists47 = True
                MainStartup.LastSerialComs47 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray47.Length - 1
                    If MainStartup.ComPortArray47(i) = 0 Then
                        MainStartup.ComPortArray47(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray47, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 48
                NewTab = MainStartup.WELVIMEX48
                MainStartup.ControllerExists48 = True
                MainStartup.LastSerialComs48 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray48.Length - 1
                    If MainStartup.ComPortArray48(i) = 0 Then
                        MainStartup.ComPortArray48(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray48, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 49
                NewTab = MainStartup.WELVIMEX49
                MainStartup.ControllerExists49 = True
                MainStartup.LastSerialComs49 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray49.Length - 1
                    If MainStartup.ComPortArray49(i) = 0 Then
                        MainStartup.ComPortArray49(i) = ComPort1
                        Exit For
                    End If
                Next
                Array.Copy(MainStartup.ComPortArray49, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 50
                NewTab = MainStartup.WELVIMEX50
                MainStartup.ControllerExists50 = True
                MainStartup.LastSerialComs50 = ComPort1
                For i As Integer = 0 To MainStartup.ComPortArray50.Length - 1
                    If MainStartup.ComPortArray50(i) = 0 Then
                        MainStartup.ComPortArray50(i) = ComPort1
                        Exit For
                    End If
                Next
                ' Port 50 is the highest value with a case. Its list is copied into the settings
                ' in the same way as for the other ports.
                Array.Copy(MainStartup.ComPortArray50, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
        End Select
        '************************************************************************************************************************
        'To Name the F4Name if not done yet
        If F4NameTxtBx.Text = "F4 Name" Then
            ' The text box still holds its placeholder, so a slot-based name is used, e.g. slot 5
            ' gives "F4 Name 5". Any other text is kept as typed.
            F4NameTxtBx.Text = "F4 Name " & ComPort1.ToString
        End If
        ' Convert.ToInt16 needs a whole number from -32768 to 32767. Empty or non-numeric text
        ' throws a FormatException, which ends this handler before the settings are saved and
        ' polling starts.
        SetupInfoTemp.NetworkAddr = Convert.ToInt16(NetworkAddr.Text)
        ' TCP/IP branch: builds the stored address text and sets up the Modbus control's address
        ' parts.
        If ModbusRTUCkBx.Checked = False Then 'TCP
            ' An empty label is replaced by the all-zero address text, so the stored display
            ' string always shows four parts.
            If IPLabel.Text = "" Then
                IPLabel.Text = "000.000.000.000"
            End If
            SetupInfoTemp.IPAddress = "Server #: " & IPLabel.Text & " .ID:" & NetworkAddr.Text
            'Ethernet Connection Set-up
            Try
                'Break it up to see if in right format
                ComPort.IPAddr1 = CShort(Integer.Parse(CurrentIParray(0)))
                ' Each part is parsed as an Integer and then narrowed to Short. Non-numeric text
                ' or a part outside the Short range throws, and the Catch below handles it.
                ComPort.IPAddr2 = CShort(Integer.Parse(CurrentIParray(1)))
                ComPort.IPAddr3 = CShort(Integer.Parse(CurrentIParray(2)))
                ComPort.IPAddr4 = CShort(Integer.Parse(CurrentIParray(3)))
                ComPort.ConnectTimeout = 5000
                ' If an address part fails to parse, this line, the timeout and the poll delay are
                ' all skipped, because execution jumps straight to the Catch.
                ComPort.Connection = MBAXPLib.enumConnection.ctTCPIP
                ' CShort raises an OverflowException when PollDelay exceeds 32767, and this too
                ' lands in the Catch below.
                ComPort.DelayBetweenPoll = CShort(MainStartup.PollDelay)
            Catch
                ' Only a message is shown. The handler then carries on to the channel count, the
                ' save and StartPolling with the control only partly configured.
                MessageBox.Show("IPAddress was entered in the wrong format XXX.XXX.XXX.XXX")
            End Try
        Else 'ModBus RTU
            '############################################################################
            'Default communications format: 19200 baud, Even Parity, 1 Stop Bit, 8 Data bits
            If BaudRateCmboBx.SelectedIndex = 0 Then
                ' The first list entry selects 19200 baud. Any other index, including -1 when
                ' nothing is selected, selects 9600.
                ComPort.BaudRate = MBAXPLib.enumBaud.br19200
                ' The baud rate is also stored as a plain number in the settings record, so the
                ' choice is saved with the controller.
                SetupInfoTemp.BaudRate = 19200
            Else
                ComPort.BaudRate = MBAXPLib.enumBaud.br9600
                SetupInfoTemp.BaudRate = 9600
            End If
            ComPort.ProtocolMode = MBAXPLib.enumMode.ModeRTU
            ComPort.Parity = MBAXPLib.enumParity.Even
            ComPort.StopBits = MBAXPLib.enumStopBits.BITS_1
            ComPort.DataBits = MBAXPLib.enumBits.Bits8
            ' The connection takes the COM number, e.g. "3" gives 3, using the port text stored in
            ' the RTU branch above. CInt throws if that text is empty.
            ComPort.Connection = CInt(SetupInfoTemp.ComPort)
            ' The same narrowing as in the TCP branch, but outside any Try, so an overflow here
            ' ends the handler.
            ComPort.DelayBetweenPoll = CShort(MainStartup.PollDelay)
            ' The RTU display string uses the slot number, e.g. "Slave #: 4" for slot 4. The grid
            ' cell written later uses NetworkAddr instead.
            SetupInfoTemp.IPAddress = "Slave #: " & ComPort1.ToString
            '############################################################################
        End If
        '##############################################################################
        'Check the F4 Channel # if present
        If SensorPresentBtn1.Text = "YES" Then
            ' Channel count: a present sensor 1 sets the count to 1, and each further present
            ' sensor adds 1, so YES/NO/YES gives 2. If sensor 1 is not YES, the count starts from
            ' 0.
            SetupInfoTemp.F4ChannelNumber = 1
        Else
            SetupInfoTemp.F4ChannelNumber = 0
        End If
        If SensorPresentBtn2.Text = "YES" Then
            SetupInfoTemp.F4ChannelNumber += 1
        End If
        If SensorPresentBtn3.Text = "YES" Then
            SetupInfoTemp.F4ChannelNumber += 1
        End If
        ' ControlMain gets the same channel count as the stored settings.
        ControlMain.F4Channels = SetupInfoTemp.F4ChannelNumber
        '##############################################################################
        ' Got to store some of the variables into the global variables
        SetupInfoTemp.NetworkAddr = Convert.ToInt16(NetworkAddr.Text)
        ' Zero-based grid row for the slot, e.g. slot 1 uses row 0. Both the status grid and the
        ' web grid are indexed with this value.
        SetupInfoTemp.WELVIMEXRowNumber = ComPort1 - 1
        ' Set again right before saving. The copy-back Select Case near the end is keyed on this
        ' value.
        SetupInfoTemp.WelvimexNumber = ComPort1
        ' Cleared before it is passed to GetProfileValues.StartPolling.
        LookF4Tx = False
        '#####################################################
        'Assign the PV2Number variable
        If SensorPresentBtn2.Text = "YES" Then
            ' PV2Number becomes 2 only when the second sensor is present; otherwise it keeps its
            ' earlier value.
            SetupInfoTemp.PV2Number = 2
        End If
        '#####################################################
        SaveSettings.F4SaveSetupValues(SetupInfoTemp, ControlMain)
        ' Connection test and first read. True runs the save-and-show path; False runs the
        ' rollback in the Else branch.
        If GetProfileValues.StartPolling(ComPort, SetupInfoTemp, ControlMain, Control, SetupGraph, DataLogSetup, ProfileEditor, LookF4Tx) = True Then
            ' Menus are built from the new controller's settings before anything further is saved.
            Display.DisplayAllMenus(SetupInfoTemp)
            SaveMenuPw.MenuItems()
                    ' The save is repeated before and after SaveAdresses, so the last call sees
                    ' SetupInfoTemp and ControlMain as SaveAdresses leaves them.
                    SaveSettings.F4SaveSetupValues(SetupInfoTemp, ControlMain)
                    F4SetupExit.SaveAdresses(ComPort, ControlMain, SetupInfoTemp, Control, DataLogSetup, SetupGraph, ProfileEditor, DataLogSettingsTemp)
                    SaveSettings.F4SaveSetupValues(SetupInfoTemp, ControlMain)
            '********************************************************************************************************
            'Make sure directory has been created
            If Not System.IO.Directory.Exists(SettingsPath) Then
                ' Create the directory
                System.IO.Directory.CreateDirectory(SettingsPath)
            End If

            ' Writes SetupInfoTemp as SetupInfo XML into the settings folder under the name in
            ' SettingsF4xml; the folder is created just above if missing. A False result skips the
            ' grid update and tab creation, but the menu save, the array copy-back and polling
            ' below still run.
            If File1.SaveXML(Path.Combine(SettingsPath, SettingsF4xml), SetupInfoTemp, GetType(SetupInfo)) = True Then
                ' DefaultDesktopOnly shows the box on the active desktop rather than over this
                ' form.
                MessageBox.Show("Setup Saved", "Save", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    ' Fills the name cell of the controller's grid row, found with WELVIMEXRowNumber
                    ' (slot - 1).
                    MainStartup.DataGridView1.Rows(CInt(SetupInfoTemp.WELVIMEXRowNumber)).Cells("WelvimexName").Value = SetupInfoTemp.WelvimexName
                    'Add Welvimex Name id to MainStartup Screen System Status Control
                    If ComPort.Connection <> MBAXPLib.enumConnection.ctTCPIP Then
                        ' Serial connection: the cell shows the network address, e.g. "Slave #:
                        ' 1".
                        MainStartup.DataGridView1.Rows(CInt(SetupInfoTemp.WELVIMEXRowNumber)).Cells("NetworkAddress").Value = "Slave #: " & SetupInfoTemp.NetworkAddr
                    Else
                        MainStartup.DataGridView1.Rows(CInt(SetupInfoTemp.WELVIMEXRowNumber)).Cells("NetworkAddress").Value = "Server #:" & IPLabel.Text & " .ID:" & SetupInfoTemp.NetworkAddr
                    End If

                    ' Copies the typed name into the settings. It is used for the web grid and the
                    ' tab caption below.
                    SetupInfoTemp.WelvimexName = F4NameTxtBx.Text
                    ' StartPolling gave WebGridView2 the row at WELVIMEXRowNumber. Any exception is swallowed,
                    ' and the tab is still created.
                    Try
                        MainStartup.WebGridView2.Rows(CInt(SetupInfoTemp.WELVIMEXRowNumber)).Cells("ControllerName").Value = SetupInfoTemp.WelvimexName
                    Catch

                    End Try

                    ' Both branches add NewTab as the last page, since inserting at index Count is
                    ' the same as Add.
                    If MainStartup.MainTab.TabPages.Count > 1 Then
                        MainStartup.MainTab.TabPages.Insert(MainStartup.MainTab.TabPages.Count, NewTab)
                    Else
                        MainStartup.MainTab.TabPages.Add(NewTab)
                    End If
                    ' The tab caption is the controller name.
                    NewTab.Text = SetupInfoTemp.WelvimexName
                    ' ControlMain moves into the new tab. A WinForms control has one parent, so
                    ' adding it here takes it out of any container it was in before.
                    NewTab.Controls.Add(ControlMain)
                    ControlMain.Visible = True
            End If
            ' Menu settings file shared by all controllers, saved in the same folder as the
            ' per-slot files.
            Dim SettingsXML As String = "SettingsF4TM.XML"
            ' The same folder as computed at the top of the method.
            SettingsPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
            Dim SetupFilexml As String = Path.Combine(SettingsPath, SettingsXML)

            If Not Directory.Exists(SettingsPath) Then
                '################################################
                ' Create the Settings Directory if not present
                Directory.CreateDirectory(SettingsPath)
                SaveMenuPw.MenuItems()
                '################################################
            End If
            ' The result of the menu save is not checked.
            If File1.SaveXML(SetupFilexml, MainStartup.Menus, GetType(MenuMgr)) Then
            End If
            ' Fifty elements, indexes 0 to 49. The copy on the next line needs
            ' SetupInfoTemp.ComPortArray to hold at least 50 entries.
            Dim tmpArray(49) As Integer
            Array.Copy(SetupInfoTemp.ComPortArray, tmpArray, tmpArray.Length)
            ' Copies the port list back into MainStartup, keyed by slot number (WelvimexNumber) where
            ' the earlier Select was keyed by port number. For example, slot 3 on port 1 had
            ' ComPortArray1 updated above, and here ComPortArray3 receives the same entries.
            Select Case SetupInfoTemp.WelvimexNumber
                Case 1
                    ' Copies ComPortArray1.Length entries. tmpArray has 50, so a longer
                    ' MainStartup array would make Array.Copy throw.
                    Array.Copy(tmpArray, MainStartup.ComPortArray1, MainStartup.ComPortArray1.Length)
                Case 2
                    Array.Copy(tmpArray, MainStartup.ComPortArray2, MainStartup.ComPortArray2.Length)
                Case 3
                    Array.Copy(tmpArray, MainStartup.ComPortArray3, MainStartup.ComPortArray3.Length)
                Case 4
                    Array.Copy(tmpArray, MainStartup.ComPortArray4, MainStartup.ComPortArray4.Length)
                Case 5
                    Array.Copy(tmpArray, MainStartup.ComPortArray5, MainStartup.ComPortArray5.Length)
                Case 6
                    Array.Copy(tmpArray, MainStartup.ComPortArray6, MainStartup.ComPortArray6.Length)
                Case 7
                    Array.Copy(tmpArray, MainStartup.ComPortArray7, MainStartup.ComPortArray7.Length)
                Case 8
                    Array.Copy(tmpArray, MainStartup.ComPortArray8, MainStartup.ComPortArray8.Length)
                Case 9
                    Array.Copy(tmpArray, MainStartup.ComPortArray9, MainStartup.ComPortArray9.Length)
                Case 10
                    Array.Copy(tmpArray, MainStartup.ComPortArray10, MainStartup.ComPortArray10.Length)
                Case 11
                    Array.Copy(tmpArray, MainStartup.ComPortArray11, MainStartup.ComPortArray11.Length)
                Case 12
                    Array.Copy(tmpArray, MainStartup.ComPortArray12, MainStartup.ComPortArray12.Length)
                Case 13
                    Array.Copy(tmpArray, MainStartup.ComPortArray13, MainStartup.ComPortArray13.Length)
                Case 14
                    Array.Copy(tmpArray, MainStartup.ComPortArray14, MainStartup.ComPortArray14.Length)
                Case 15
                    Array.Copy(tmpArray, MainStartup.ComPortArray15, MainStartup.ComPortArray15.Length)
                Case 16
                    Array.Copy(tmpArray, MainStartup.ComPortArray16, MainStartup.ComPortArray16.Length)
                Case 17
                    Array.Copy(tmpArray, MainStartup.ComPortArray17, MainStartup.ComPortArray17.Length)
                Case 18
                    Array.Copy(tmpArray, MainStartup.ComPortArray18, MainStartup.ComPortArray18.Length)
                Case 19
                    Array.Copy(tmpArray, MainStartup.ComPortArray19, MainStartup.ComPortArray19.Length)
                Case 20
                    Array.Copy(tmpArray, MainStartup.ComPortArray20, MainStartup.ComPortArray20.Length)
                Case 21
                    Array.Copy(tmpArray, MainStartup.ComPortArray21, MainStartup.ComPortArray21.Length)
                Case 22
                    Array.Copy(tmpArray, MainStartup.ComPortArray22, MainStartup.ComPortArray22.Length)
                Case 23
                    Array.Copy(tmpArray, MainStartup.ComPortArray23, MainStartup.ComPortArray23.Length)
                Case 24
                    Array.Copy(tmpArray, MainStartup.ComPortArray24, MainStartup.ComPortArray24.Length)
                Case 25
                    Array.Copy(tmpArray, MainStartup.ComPortArray25, MainStartup.ComPortArray25.Length)
                Case 26
                    Array.Copy(tmpArray, MainStartup.ComPortArray26, MainStartup.ComPortArray26.Length)
                Case 27
                    Array.Copy(tmpArray, MainStartup.ComPortArray27, MainStartup.ComPortArray27.Length)
                Case 28
                    Array.Copy(tmpArray, MainStartup.ComPortArray28, MainStartup.ComPortArray28.Length)
                Case 29
                    Array.Copy(tmpArray, MainStartup.ComPortArray29, MainStartup.ComPortArray29.Length)
                Case 30
                    Array.Copy(tmpArray, MainStartup.ComPortArray30, MainStartup.ComPortArray30.Length)
                Case 31
                    Array.Copy(tmpArray, MainStartup.ComPortArray31, MainStartup.ComPortArray31.Length)
                Case 32
                    Array.Copy(tmpArray, MainStartup.ComPortArray32, MainStartup.ComPortArray32.Length)
                Case 33
                    Array.Copy(tmpArray, MainStartup.ComPortArray33, MainStartup.ComPortArray33.Length)
                Case 34
                    Array.Copy(tmpArray, MainStartup.ComPortArray34, MainStartup.ComPortArray34.Length)
                Case 35
                    Array.Copy(tmpArray, MainStartup.ComPortArray35, MainStartup.ComPortArray35.Length)
                Case 36
                    Array.Copy(tmpArray, MainStartup.ComPortArray36, MainStartup.ComPortArray36.Length)
                Case 37
                    Array.Copy(tmpArray, MainStartup.ComPortArray37, MainStartup.ComPortArray37.Length)
                Case 38
                    Array.Copy(tmpArray, MainStartup.ComPortArray38, MainStartup.ComPortArray38.Length)
                Case 39
                    Array.Copy(tmpArray, MainStartup.ComPortArray39, MainStartup.ComPortArray39.Length)
                Case 40
                    Array.Copy(tmpArray, MainStartup.ComPortArray40, MainStartup.ComPortArray40.Length)
                Case 41
                    Array.Copy(tmpArray, MainStartup.ComPortArray41, MainStartup.ComPortArray41.Length)
                Case 42
                    Array.Copy(tmpArray, MainStartup.ComPortArray42, MainStartup.ComPortArray42.Length)
                Case 43
                    Array.Copy(tmpArray, MainStartup.ComPortArray43, MainStartup.ComPortArray43.Length)
                Case 44
                    Array.Copy(tmpArray, MainStartup.ComPortArray44, MainStartup.ComPortArray44.Length)
                Case 45
                    Array.Copy(tmpArray, MainStartup.ComPortArray45, MainStartup.ComPortArray45.Length)
                Case 46
                    Array.Copy(tmpArray, MainStartup.ComPortArray46, MainStartup.ComPortArray46.Length)
                Case 47
                    Array.Copy(tmpArray, MainStartup.ComPortArray47, MainStartup.ComPortArray47.Length)
                Case 48
                    Array.Copy(tmpArray, MainStartup.ComPortArray48, MainStartup.ComPortArray48.Length)
                Case 49
                    Array.Copy(tmpArray, MainStartup.ComPortArray49, MainStartup.ComPortArray49.Length)
                Case 50
                    Array.Copy(tmpArray, MainStartup.ComPortArray50, MainStartup.ComPortArray50.Length)
            End Select
            ' Slot and port number differ, so the settings file of the controller numbered like
            ' the port is read again, given the updated list and saved back, and that file also
            ' lists the new slot. SetupInfoTemp holds that other controller's settings only for
            ' this save and then gets the new controller's settings back, which
            ' ReadAllParameters.StartPolling and the chart limits below use.
            If SetupInfoTemp.WelvimexNumber <> SetupInfoTemp.ComPortNumber Then
                Dim NewSetupInfo As SetupInfo = SetupInfoTemp
                ' Example: slot 3 on port 1 reads SettingsWELVIMEX1.XML into SetupInfoTemp.
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfoTemp, "SettingsWELVIMEX" & SetupInfoTemp.ComPortNumber & ".XML")
                Array.Copy(tmpArray, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                ' SettingsF4xml now names the port controller's file, e.g. "SettingsWELVIMEX1.XML", and
                ' the save below writes to it.
                SettingsF4xml = "SettingsWELVIMEX" & SetupInfoTemp.ComPortNumber & ".XML"
                ' The save result is not acted on.
                If File1.SaveXML(Path.Combine(SettingsPath, SettingsF4xml), SetupInfoTemp, GetType(SetupInfo)) = True Then
                    'Nothing to do just saving
                End If
                SetupInfoTemp = NewSetupInfo
            End If

            '************************************************************************************************
            'To delete an extra row in datagridview
            Try
                ' Index of the last grid row. Row 0 is never removed by this step.
                Dim rowIndex As Integer = MainStartup.DataGridView1.Rows.Count - 1 ' Specify the index of the row you want to remove
                If rowIndex <> 0 Then
                    ' A trailing row whose name cell is blank is removed. Any exception from the
                    ' lookup or the removal is ignored by the surrounding Try.
                    If MainStartup.DataGridView1.Rows(rowIndex).Cells("WelvimexName").Value = "" Then
                        MainStartup.DataGridView1.Rows.RemoveAt(MainStartup.DataGridView1.Rows.Count - 1)
                    End If
                End If
            Catch
            End Try
            ' Starts regular reading for the controller through the configured ComPort and
            ' ControlMain.
            ReadAllParameters.StartPolling(ComPort, SetupInfoTemp, ControlMain)
            '*********************************************************************************
        Else
            ' Rollback after a failed communication test. Nothing is saved on this path, but the
            ' slot scan and the port bookkeeping above have already changed MainStartup.
            MessageBox.Show("F4 Communication Error, it will not be activated")
            Try
                ' Removes the last grid row rather than the row at WELVIMEXRowNumber. Errors, such as
                ' an empty grid, are ignored.
                MainStartup.DataGridView1.Rows.RemoveAt(MainStartup.DataGridView1.Rows.Count - 1)
            Catch
            End Try
            'This removes the last Welvimex tab
            Try
                ' Removes the tab at index ComPort1, e.g. slot 2 removes the page at index 2. The
                ' count check skips this when that index does not exist.
                If MainStartup.MainTab.TabPages.Count > ComPort1 Then
                    MainStartup.MainTab.TabPages.RemoveAt(ComPort1)
                End If
            Catch

            End Try
            ' RemoveArray.Item gets the settings, the zero-based row (ComPort1 - 1) and the
            ' controller's port list.
            RemoveArray.Item(SetupInfoTemp, ComPort1 - 1, SetupInfoTemp.ComPortArray)
            ' The login and logout menu entries are made visible again on the main form.
            MainStartup.LoginMenuItem1.Visible = True
            MainStartup.LogoutMenuItem.Visible = True
        End If
        ' Cleared on both paths before the form closes.
        LookF4Tx = False
        ' The name was checked when its box was left. Closing checks it no more (Mono's Close
        ' validates every box, Windows only the focused one), so the name just saved is not taken
        ' for a duplicate.
        F4NameTxtBx.CausesValidation = False
        'Close the setup and apply the saved axis limits to the chart
        Close()
        ' After Close the method still runs to its end. The ?. operator skips each axis call when
        ' ChartManager is Nothing; otherwise the limits come from whatever SetupInfoTemp holds at
        ' this point.
        ControlMain.ChartManager?.SetLeftAxisMin(SetupInfoTemp.YaxisMinL)
        ' Left axis maximum from the same settings record.
        ControlMain.ChartManager?.SetLeftAxisMax(SetupInfoTemp.YaxisMaxL)
        ' Right axis minimum from the same settings record.
        ControlMain.ChartManager?.SetRightAxisMin(SetupInfoTemp.YaxisMinR)
        ' Right axis maximum from the same settings record.
        ControlMain.ChartManager?.SetRightAxisMax(SetupInfoTemp.YaxisMaxR)
        ' The main form's flag is set to 1 before it is shown again.
        MainStartup.FirstTimeFlag2 = 1
        ' The main form is shown whether setup succeeded or was rolled back.
        MainStartup.Show()

    End Sub
End Class
