Imports System.IO
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports ChartDirector
Imports Profile.Utility.MainStartup
Imports Profile.Utility.SelectForm
Imports Profile.Utility.SetupMultiDrop

Partial Public Class PM_Setup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the exit button and runs the whole registration in one pass. It picks a controller
    ''' slot from 1 to 50 and records which serial port or gateway the controller shares. It then
    ''' configures ComPort for serial or TCP and saves the settings several times as fields are
    ''' filled in, before starting polling. On success it adds the controller's tab and grid text
    ''' and updates the shared com arrays and the port owner's file. On failure it rolls back the
    ''' grid row and the com-array entry. The form closes at the end unless the gateway option is
    ''' ticked without an offset.
    ''' </summary>
    Private Sub ExitButton_Click(sender As Object, e As EventArgs) Handles ExitButton.Click
        ' Values is declared here and passed to Used, StartPolling and SaveAdresses. This handler
        ' never assigns it.
        Dim Values As DataLogSetup
        Dim F4channel As Short
        ' Password holds a settings file name here, not a secret. It names the XML file written
        ' after polling starts and is later set to the port owner's file name. Apart from its
        ' initial value, this handler gives it nothing before that first use, so whatever it holds
        ' then comes from the Used calls it is passed to.
        Dim Password As String = ""

        If RuiCkBx.Checked AndAlso OffsetLstBx.SelectedIndex = -1 Then
            MessageBox.Show("Plese Select an Offset used for this PM Controller for the RUI Gateway")
            Exit Sub
        End If

        ' Fallback slot: one past the rows already in the main grid, so 3 rows give 4. It is kept
        ' only if none of the 50 slot checks below picks a slot.
        F4channel = MainStartup.DataGridView1.RowCount + 1


        ' Per-controller settings live in this shared folder as SettingsWELVIMEX<n>.XML, where n is the
        ' slot number 1 to 50. The same folder later receives the menu file, and it is created on
        ' the success path if missing.
        Dim FolderPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")


        ' Slot 1 is checked without looking at ControllerExists, so the search always starts here.
        ' A slot is free when its settings file is missing, or when the file exists but Formatch
        ' reports False for its stored com array and slot number. Taking a slot sets F4channel and
        ' clears ControllerExists so later blocks are skipped. It also raises that slot's
        ' ControllerExistsN flag and points NewTab at the slot's tab page.
        If IO.File.Exists(FolderPath & "\SettingsWELVIMEX1.XML") Then
            ' Every existing file read replaces SetupInfoTemp. After the search it holds the
            ' contents of the last file read, which belongs to a taken slot when the chosen slot
            ' has no file of its own.
            SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo1, "SettingsWELVIMEX1.XML")
            ' Formatch receives the com array saved in the slot's file and the slot's own number,
            ' and these two must stay in step. Only a False result frees the slot, so a file that
            ' exists and matches keeps the slot taken and leaves F4channel unchanged.
            If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 1) = False Then
                F4channel = 1
                ControllerExists = False
                ControllerExists1 = True
                ControlMain1.Name = "ControlMain1"

                NewTab = WELVIMEX1
            End If
        Else
            ' A missing settings file means the slot was never saved. The slot is taken as free
            ' without reading anything, and SetupInfoTemp keeps whatever it held before.
            F4channel = 1
            ControllerExists = False
            ControllerExists1 = True
            ControlMain1.Name = "ControlMain1"

            NewTab = WELVIMEX1
        End If
        ' From slot 2 onward each block runs only while ControllerExists is True. This handler
        ' never sets it to True, only to False when a slot is picked, so moving past a taken slot
        ' depends on the value ControllerExists holds at that point. Example: files 1 and 2 exist
        ' and Formatch returns True for both, and there is no file 3. Slot 3 is then taken,
        ' provided ControllerExists is still True.
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX2.XML") Then
                ' The first argument differs per slot (SetupInfo2 here), while the result always
                ' lands in SetupInfoTemp. The Formatch check on the next line reads that result.
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo2, "SettingsWELVIMEX2.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 2) = False Then
                    F4channel = 2
                    ControllerExists = False
                    ControllerExists2 = True

                    NewTab = WELVIMEX2
                End If
            Else

                ' Same choice as the file-exists branch above: slot 2 and tab WELVIMEX2, and
                ' ControllerExists goes False so slots 3 to 50 are skipped.
                F4channel = 2
                ControllerExists = False
                ControllerExists2 = True
                ControlMain2.Name = "ControlMain2"

                NewTab = WELVIMEX2
            End If
        End If
        ' Worked case: SettingsWELVIMEX3.XML exists and Formatch(…, 3) returns True. Nothing in this
        ' block changes, so F4channel keeps its earlier value and control goes on to slot 4 while
        ' ControllerExists is still True.
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX3.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo3, "SettingsWELVIMEX3.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 3) = False Then
                    F4channel = 3
                    ControllerExists = False
                    ControllerExists3 = True
                    ControlMain3.Name = "ControlMain3"

                    NewTab = WELVIMEX3
                End If
            Else

                F4channel = 3
                ControllerExists = False
                ControllerExists3 = True

                NewTab = WELVIMEX3
            End If
        End If
        ' Example: slots 1 to 3 were found taken and SettingsWELVIMEX4.XML does not exist. The Else
        ' branch sets F4channel to 4 and NewTab to WELVIMEX4, and ControllerExists becomes False so
        ' slots 5 to 50 are not examined.
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX4.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo4, "SettingsWELVIMEX4.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 4) = False Then
                    F4channel = 4
                    ControllerExists = False
                    ControllerExists4 = True
                    ControlMain4.Name = "ControlMain4"

                    NewTab = WELVIMEX4
                End If
            Else

                F4channel = 4
                ControllerExists = False
                ControllerExists4 = True

                NewTab = WELVIMEX4
            End If
        End If
        ' The blocks for slots 5 to 50 repeat this pattern with only the number changed, in the
        ' file name, SetupInfo variable, Formatch argument, flag and tab. A change to the slot
        ' rule has to be made the same way in every block to keep the search consistent.
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX5.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo5, "SettingsWELVIMEX5.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 5) = False Then
                    F4channel = 5
                    ControllerExists = False
                    ControllerExists5 = True
                    ControlMain5.Name = "ControlMain5"

                    NewTab = WELVIMEX5
                End If
            Else

                F4channel = 5
                ControllerExists = False
                ControllerExists5 = True

                NewTab = WELVIMEX5
            End If
        End If
        If ControllerExists = True Then
            ' NewTab only records which page belongs to the chosen slot. The page is inserted into
            ' MainTab only after polling succeeds and the settings file is written.
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX6.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo6, "SettingsWELVIMEX6.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 6) = False Then
                    F4channel = 6
                    ControllerExists = False
                    ControllerExists6 = True
                    ControlMain6.Name = "ControlMain6"

                    NewTab = WELVIMEX6
                End If
            Else

                F4channel = 6
                ControllerExists = False
                ControllerExists6 = True

                NewTab = WELVIMEX6
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX7.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo7, "SettingsWELVIMEX7.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 7) = False Then
                    F4channel = 7
                    ControllerExists = False
                    ControllerExists7 = True
                    ControlMain7.Name = "ControlMain7"

                    NewTab = WELVIMEX7
                End If
            Else

                F4channel = 7
                ControllerExists = False
                ControllerExists7 = True

                NewTab = WELVIMEX7
            End If
        End If
        If ControllerExists = True Then
            ' The ControllerExistsN flag raised here is cleared again later in TCP mode; in serial
            ' mode it stays raised.
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX8.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo8, "SettingsWELVIMEX8.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 8) = False Then
                    F4channel = 8
                    ControllerExists = False
                    ControllerExists8 = True
                    ControlMain8.Name = "ControlMain8"
                    NewTab = WELVIMEX8
                End If
            Else

                F4channel = 8
                ControllerExists = False
                ControllerExists8 = True

                NewTab = WELVIMEX8
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX9.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo9, "SettingsWELVIMEX9.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 9) = False Then
                    F4channel = 9
                    ControllerExists = False
                    ControllerExists9 = True
                    ControlMain9.Name = "ControlMain9"

                    NewTab = WELVIMEX9
                End If
            Else

                F4channel = 9
                ControllerExists = False
                ControllerExists9 = True

                NewTab = WELVIMEX9
            End If
        End If
        If ControllerExists = True Then
            ' The file path is built by joining FolderPath and the file name with a backslash. The
            ' later writes use Path.Combine on the same folder, so both refer to the same
            ' directory.
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX10.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo10, "SettingsWELVIMEX10.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 10) = False Then
                    F4channel = 10
                    ControllerExists = False
                    ControllerExists10 = True
                    ControlMain10.Name = "ControlMain10"

                    NewTab = WELVIMEX10
                End If
            Else

                F4channel = 10
                ControllerExists = False
                ControllerExists10 = True

                NewTab = WELVIMEX10
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX11.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo11, "SettingsWELVIMEX11.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 11) = False Then
                    F4channel = 11
                    ControllerExists = False
                    ControllerExists11 = True
                    ControlMain11.Name = "ControlMain11"

                    NewTab = WELVIMEX11
                End If
            Else

                F4channel = 11
                ControllerExists = False
                ControllerExists11 = True

                NewTab = WELVIMEX11
            End If
        End If
        ' Worked trace for slot 12: with files 1 to 11 present and all matching, this is the first
        ' block to find a free slot. F4channel becomes 12, which later maps to grid row 11 and tab
        ' WELVIMEX12.
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX12.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo12, "SettingsWELVIMEX12.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 12) = False Then
                    F4channel = 12
                    ControllerExists = False
                    ControllerExists12 = True
                    ControlMain12.Name = "ControlMain12"
                    NewTab = WELVIMEX12
                End If
            Else

                F4channel = 12
                ControllerExists = False
                ControllerExists12 = True

                NewTab = WELVIMEX12
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX13.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo13, "SettingsWELVIMEX13.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 13) = False Then
                    F4channel = 13
                    ControllerExists = False
                    ControllerExists13 = True
                    ControlMain13.Name = "ControlMain13"

                    NewTab = WELVIMEX13
                End If
            Else

                F4channel = 13
                ControllerExists = False
                ControllerExists13 = True

                NewTab = WELVIMEX13
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX14.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo14, "SettingsWELVIMEX14.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 14) = False Then
                    F4channel = 14
                    ControllerExists = False
                    ControllerExists14 = True
                    ControlMain14.Name = "ControlMain14"

                    NewTab = WELVIMEX14
                End If
            Else

                F4channel = 14
                ControllerExists = False
                ControllerExists14 = True

                NewTab = WELVIMEX14
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX15.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo15, "SettingsWELVIMEX15.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 15) = False Then
                    F4channel = 15
                    ControllerExists = False
                    ControllerExists15 = True
                    ControlMain15.Name = "ControlMain15"

                    NewTab = WELVIMEX15
                End If
            Else

                F4channel = 15
                ControllerExists = False
                ControllerExists15 = True

                NewTab = WELVIMEX15
            End If
        End If
        ' F4channel is a Short. Every slot number up to 50 fits, and it is passed on as text to
        ' Used and as a number to the row and tab calculations.
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX16.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo16, "SettingsWELVIMEX16.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 16) = False Then
                    F4channel = 16
                    ControllerExists = False
                    ControllerExists16 = True
                    ControlMain16.Name = "ControlMain16"

                    NewTab = WELVIMEX16
                End If
            Else

                F4channel = 16
                ControllerExists = False
                ControllerExists16 = True

                NewTab = WELVIMEX16
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX17.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo17, "SettingsWELVIMEX17.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 17) = False Then
                    F4channel = 17
                    ControllerExists = False
                    ControllerExists17 = True
                    ControlMain17.Name = "ControlMain17"

                    NewTab = WELVIMEX17
                End If
            Else

                F4channel = 17
                ControllerExists = False
                ControllerExists17 = True

                NewTab = WELVIMEX17
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX18.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo18, "SettingsWELVIMEX18.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 18) = False Then
                    F4channel = 18
                    ControllerExists = False
                    ControllerExists18 = True
                    ControlMain18.Name = "ControlMain18"

                    NewTab = WELVIMEX18
                End If
            Else

                F4channel = 18
                ControllerExists = False
                ControllerExists18 = True

                NewTab = WELVIMEX18
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX19.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo19, "SettingsWELVIMEX19.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 19) = False Then
                    F4channel = 19
                    ControllerExists = False
                    ControllerExists19 = True
                    ControlMain19.Name = "ControlMain19"
                    NewTab = WELVIMEX19
                End If
            Else

                F4channel = 19
                ControllerExists = False
                ControllerExists19 = True

                NewTab = WELVIMEX19
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX20.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo20, "SettingsWELVIMEX20.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 20) = False Then
                    F4channel = 20
                    ControllerExists = False
                    ControllerExists20 = True
                    ControlMain20.Name = "ControlMain20"

                    NewTab = WELVIMEX20
                End If
            Else

                F4channel = 20
                ControllerExists = False
                ControllerExists20 = True

                NewTab = WELVIMEX20
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX21.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo21, "SettingsWELVIMEX21.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 21) = False Then
                    F4channel = 21
                    ControllerExists = False
                    ControllerExists21 = True
                    ControlMain21.Name = "ControlMain21"

                    NewTab = WELVIMEX21
                End If
            Else

                F4channel = 21
                ControllerExists = False
                ControllerExists21 = True

                NewTab = WELVIMEX21
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX22.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo22, "SettingsWELVIMEX22.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 22) = False Then
                    F4channel = 22
                    ControllerExists = False
                    ControllerExists22 = True
                    ControlMain22.Name = "ControlMain22"

                    NewTab = WELVIMEX22
                End If
            Else

                F4channel = 22
                ControllerExists = False
                ControllerExists22 = True

                NewTab = WELVIMEX22
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX23.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo23, "SettingsWELVIMEX23.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 23) = False Then
                    F4channel = 23
                    ControllerExists = False
                    ControllerExists23 = True
                    ControlMain23.Name = "ControlMain23"

                    NewTab = WELVIMEX23
                End If
            Else

                F4channel = 23
                ControllerExists = False
                ControllerExists23 = True

                NewTab = WELVIMEX23
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX24.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo24, "SettingsWELVIMEX24.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 24) = False Then
                    F4channel = 24
                    ControllerExists = False
                    ControllerExists24 = True
                    ControlMain24.Name = "ControlMain24"

                    NewTab = WELVIMEX24
                End If
            Else

                F4channel = 24
                ControllerExists = False
                ControllerExists24 = True

                NewTab = WELVIMEX24
            End If
        End If
        If ControllerExists = True Then
            ' At the midpoint, slot 25 is only reached when all of slots 1 to 24 were found taken
            ' while ControllerExists stayed True.
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX25.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo25, "SettingsWELVIMEX25.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 25) = False Then
                    F4channel = 25
                    ControllerExists = False
                    ControllerExists25 = True
                    ControlMain25.Name = "ControlMain25"

                    NewTab = WELVIMEX25
                End If
            Else

                F4channel = 25
                ControllerExists = False
                ControllerExists25 = True

                NewTab = WELVIMEX25
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX26.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo26, "SettingsWELVIMEX26.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 26) = False Then
                    F4channel = 26
                    ControllerExists = False
                    ControllerExists26 = True
                    ControlMain26.Name = "ControlMain26"

                    NewTab = WELVIMEX26
                End If
            Else

                F4channel = 26
                ControllerExists = False
                ControllerExists26 = True

                NewTab = WELVIMEX26
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX27.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo27, "SettingsWELVIMEX27.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 27) = False Then
                    F4channel = 27
                    ControllerExists = False
                    ControllerExists27 = True
                    ControlMain27.Name = "ControlMain27"

                    NewTab = WELVIMEX27
                End If
            Else

                F4channel = 27
                ControllerExists = False
                ControllerExists27 = True

                NewTab = WELVIMEX27
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX28.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo28, "SettingsWELVIMEX28.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 28) = False Then
                    F4channel = 28
                    ControllerExists = False
                    ControllerExists28 = True
                    ControlMain28.Name = "ControlMain28"

                    NewTab = WELVIMEX28
                End If
            Else

                F4channel = 28
                ControllerExists = False
                ControllerExists28 = True

                NewTab = WELVIMEX28
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX29.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo29, "SettingsWELVIMEX29.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 29) = False Then
                    F4channel = 29
                    ControllerExists = False
                    ControllerExists29 = True
                    ControlMain29.Name = "ControlMain29"

                    NewTab = WELVIMEX29
                End If
            Else

                F4channel = 29
                ControllerExists = False
                ControllerExists29 = True

                NewTab = WELVIMEX29
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX30.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo30, "SettingsWELVIMEX30.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 30) = False Then
                    F4channel = 30
                    ControllerExists = False
                    ControllerExists30 = True
                    ControlMain30.Name = "ControlMain30"

                    NewTab = WELVIMEX30
                End If
            Else

                F4channel = 30
                ControllerExists = False
                ControllerExists30 = True

                NewTab = WELVIMEX30
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX31.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo31, "SettingsWELVIMEX31.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 31) = False Then
                    F4channel = 31
                    ControllerExists = False
                    ControllerExists31 = True
                    ControlMain31.Name = "ControlMain31"

                    NewTab = WELVIMEX31
                End If
            Else

                F4channel = 31
                ControllerExists = False
                ControllerExists31 = True

                NewTab = WELVIMEX31
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX32.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo32, "SettingsWELVIMEX32.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 32) = False Then
                    F4channel = 32
                    ControllerExists = False
                    ControllerExists32 = True
                    ControlMain32.Name = "ControlMain32"

                    NewTab = WELVIMEX32
                End If
            Else

                F4channel = 32
                ControllerExists = False
                ControllerExists32 = True

                NewTab = WELVIMEX32
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX33.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo33, "SettingsWELVIMEX33.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 33) = False Then
                    F4channel = 33
                    ControllerExists = False
                    ControllerExists33 = True
                    ControlMain33.Name = "ControlMain33"

                    NewTab = WELVIMEX33
                End If
            Else

                F4channel = 33
                ControllerExists = False
                ControllerExists33 = True

                NewTab = WELVIMEX33
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX34.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo34, "SettingsWELVIMEX34.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 34) = False Then
                    F4channel = 34
                    ControllerExists = False
                    ControllerExists34 = True
                    ControlMain34.Name = "ControlMain34"
                    NewTab = WELVIMEX34
                End If
            Else

                F4channel = 34
                ControllerExists = False
                ControllerExists34 = True

                NewTab = WELVIMEX34
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX35.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo35, "SettingsWELVIMEX35.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 35) = False Then
                    F4channel = 35
                    ControllerExists = False
                    ControllerExists35 = True
                    ControlMain35.Name = "ControlMain35"
                    NewTab = WELVIMEX35
                End If
            Else

                F4channel = 35
                ControllerExists = False
                ControllerExists35 = True

                NewTab = WELVIMEX35
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX36.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo36, "SettingsWELVIMEX36.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 36) = False Then
                    F4channel = 36
                    ControllerExists = False
                    ControllerExists36 = True
                    ControlMain36.Name = "ControlMain36"

                    NewTab = WELVIMEX36
                End If
            Else

                F4channel = 36
                ControllerExists = False
                ControllerExists36 = True

                NewTab = WELVIMEX36
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX37.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo37, "SettingsWELVIMEX37.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 37) = False Then
                    F4channel = 37
                    ControllerExists = False
                    ControllerExists37 = True
                    ControlMain37.Name = "ControlMain37"

                    NewTab = WELVIMEX37
                End If
            Else

                F4channel = 37
                ControllerExists = False
                ControllerExists37 = True

                NewTab = WELVIMEX37
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX38.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo38, "SettingsWELVIMEX38.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 38) = False Then
                    F4channel = 38
                    ControllerExists = False
                    ControllerExists38 = True
                    ControlMain38.Name = "ControlMain38"

                    NewTab = WELVIMEX38
                End If
            Else

                F4channel = 38
                ControllerExists = False
                ControllerExists38 = True

                NewTab = WELVIMEX38
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX39.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo39, "SettingsWELVIMEX39.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 39) = False Then
                    F4channel = 39
                    ControllerExists = False
                    ControllerExists39 = True
                    ControlMain39.Name = "ControlMain39"

                    NewTab = WELVIMEX39
                End If
            Else

                F4channel = 39
                ControllerExists = False
                ControllerExists39 = True

                NewTab = WELVIMEX39
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX40.XML") Then
                ' For slot 40, as for every slot, the file-exists branch reads the file into
                ' SetupInfoTemp before testing it. The missing-file branch does not read anything.
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo40, "SettingsWELVIMEX40.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 40) = False Then
                    F4channel = 40
                    ControllerExists = False
                    ControllerExists40 = True
                    ControlMain40.Name = "ControlMain40"

                    NewTab = WELVIMEX40
                End If
            Else

                F4channel = 40
                ControllerExists = False
                ControllerExists40 = True

                NewTab = WELVIMEX40
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX41.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo41, "SettingsWELVIMEX41.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 41) = False Then
                    F4channel = 41
                    ControllerExists = False
                    ControllerExists41 = True
                    ControlMain41.Name = "ControlMain41"

                    NewTab = WELVIMEX41
                End If
            Else

                F4channel = 41
                ControllerExists = False
                ControllerExists41 = True

                NewTab = WELVIMEX41
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX42.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo42, "SettingsWELVIMEX42.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 42) = False Then
                    F4channel = 42
                    ControllerExists = False
                    ControllerExists42 = True
                    ControlMain42.Name = "ControlMain42"

                    NewTab = WELVIMEX42
                End If
            Else

                F4channel = 42
                ControllerExists = False
                ControllerExists42 = True

                NewTab = WELVIMEX42
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX43.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo43, "SettingsWELVIMEX43.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 43) = False Then
                    F4channel = 43
                    ControllerExists = False
                    ControllerExists43 = True
                    ControlMain43.Name = "ControlMain43"

                    NewTab = WELVIMEX43
                End If
            Else

                F4channel = 43
                ControllerExists = False
                ControllerExists43 = True

                NewTab = WELVIMEX43
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX44.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo44, "SettingsWELVIMEX44.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 44) = False Then
                    F4channel = 44
                    ControllerExists = False
                    ControllerExists44 = True
                    ControlMain44.Name = "ControlMain44"

                    NewTab = WELVIMEX44
                End If
            Else

                F4channel = 44
                ControllerExists = False
                ControllerExists44 = True

                NewTab = WELVIMEX44
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX45.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo45, "SettingsWELVIMEX45.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 45) = False Then
                    F4channel = 45
                    ControllerExists = False
                    ControllerExists45 = True
                    ControlMain45.Name = "ControlMain45"

                    NewTab = WELVIMEX45
                End If
            Else

                F4channel = 45
                ControllerExists = False
                ControllerExists45 = True

                NewTab = WELVIMEX45
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX46.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo46, "SettingsWELVIMEX46.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 46) = False Then
                    F4channel = 46
                    ControllerExists = False
                    ControllerExists46 = True
                    ControlMain46.Name = "ControlMain46"

                    NewTab = WELVIMEX46
                End If
            Else

                F4channel = 46
                ControllerExists = False
                ControllerExists46 = True

                NewTab = WELVIMEX46
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX47.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo47, "SettingsWELVIMEX47.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 47) = False Then
                    F4channel = 47
                    ControllerExists = False
                    ControllerExists47 = True
                    ControlMain47.Name = "ControlMain47"

                    NewTab = WELVIMEX47
                End If
            Else

                F4channel = 47
                ControllerExists = False
                ControllerExists47 = True

                NewTab = WELVIMEX47
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX48.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo48, "SettingsWELVIMEX48.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 48) = False Then
                    F4channel = 48
                    ControllerExists = False
                    ControllerExists48 = True
                    ControlMain48.Name = "ControlMain48"
                    NewTab = WELVIMEX48
                End If
            Else

                F4channel = 48
                ControllerExists = False
                ControllerExists48 = True

                NewTab = WELVIMEX48
            End If
        End If
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX49.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo49, "SettingsWELVIMEX49.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 49) = False Then
                    F4channel = 49
                    ControllerExists = False
                    ControllerExists49 = True
                    ControlMain49.Name = "ControlMain49"

                    NewTab = WELVIMEX49
                End If
            Else

                F4channel = 49
                ControllerExists = False
                ControllerExists49 = True

                NewTab = WELVIMEX49
            End If
        End If
        ' Slot 50 is the last candidate. If it is taken too, no block picks a slot. F4channel then
        ' keeps the grid-based fallback from the start of the handler, and NewTab keeps whatever
        ' page it held before this click.
        If ControllerExists = True Then
            If IO.File.Exists(FolderPath & "\SettingsWELVIMEX50.XML") Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfo50, "SettingsWELVIMEX50.XML")
                If CheckComArray.Formatch(SetupInfoTemp.ComPortArray, 50) = False Then
                    F4channel = 50
                    ControllerExists = False
                    ControllerExists50 = True
                    ControlMain50.Name = "ControlMain50"

                    NewTab = WELVIMEX50
                End If
            Else

                F4channel = 50
                ControllerExists = False
                ControllerExists50 = True

                NewTab = WELVIMEX50
            End If
        End If

        ' Reset after the search so that later code starts from False whichever branch ran.
        ' StartPolling later receives this flag.
        ControllerExists = False


        'Select Control Case
        Used(F4channel.ToString, ControlMain, ComPort, SetupInfoTemp, Control, Alarm1, Alarm2, Password, Tune, Values, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        ' Serial (Modbus RTU) path. A selection such as "COM3" becomes "3" once "COM" is removed,
        ' and ComType True records the serial choice. A PortCheck result other than Nothing (for a
        ' number, 0) is stored as ComPortNumber; otherwise the bare port text is kept in ComPort.
        If ModbusRTUCkBx.Checked = True Then
            Dim SelectedPort, PortNumberText As String
            ' A port must be selected when this option is ticked. With no selection, SelectedItem
            ' is Nothing, ToString throws, and nothing below runs.
            SelectedPort = PortCmboBx.SelectedItem.ToString
            PortNumberText = SelectedPort.Replace("COM", "")
            SetupInfoTemp.ComType = True
            NewPortNumber = Duplicate.PortCheck(PortNumberText) 'inputBox is the value from the user called in function
            ' Only one of ComPortNumber and ComPort is written here, so the other keeps its
            ' previous value in SetupInfoTemp.
            If NewPortNumber <> Nothing Then
                SetupInfoTemp.ComPortNumber = NewPortNumber
            Else
                SetupInfoTemp.ComPort = PortNumberText
            End If
        End If

        ' With the gateway option ticked and an existing gateway entry chosen (anything but "Add
        ' New RUI"), the controller takes SelectedRUI as its port number. This ties it to that
        ' gateway's com array and settings file. An entry must be selected, or ToString throws.
        If RuiCkBx.Checked = True Then
            If RuiNameLstBx.SelectedItem.ToString <> "Add New RUI" Then
                SetupInfoTemp.ComPortNumber = SelectedRUI
            End If
        End If

        ' Called again with the same arguments as the call before the port choice, now that
        ' SetupInfoTemp's port fields have been filled in.
        Used(F4channel.ToString, ControlMain, ComPort, SetupInfoTemp, Control, Alarm1, Alarm2, Password, Tune, Values, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        ComPort.IsConnected()

        ' SerialNum selects which global com array receives the new channel. It stays 0 when
        ' ComPort's name holds no digit; then no case below matches and no array changes.
        Dim SerialNum As Integer = 0

        ' All digits in the control's name are joined and parsed, so a name ending in "12" gives
        ' 12. That number also replaces any ComPortNumber set above. Integer.Parse throws if the
        ' joined digits exceed the Integer range.
        If System.Text.RegularExpressions.Regex.IsMatch(ComPort.Name, "\d") Then
            SerialNum = Integer.Parse(System.Text.RegularExpressions.Regex.Replace(ComPort.Name, "[^\d]", ""))
            SetupInfoTemp.ComPortNumber = SerialNum
        End If


        'Create Com Array

        Select Case SerialNum
            ' Pattern for each port number. LastSerialComsN remembers this channel, F4channel goes
            ' into the first element of ComPortArrayN that is Nothing (0), and the array is copied
            ' into SetupInfoTemp.ComPortArray so the saved settings carry the port's channel list.
            ' Example: ComPortArray1 = {1, 4, 0, …} with F4channel 6 becomes {1, 4, 6, 0, …}.
            Case 1
                LastSerialComs1 = F4channel
                Dim ElementIndex As Integer = 0
                ' When every element is non-zero, the loop ends without storing F4channel. The
                ' copy below still runs with the unchanged array.
                For ElementIndex = 0 To ComPortArray1.Length - 1
                    If ComPortArray1(ElementIndex) = Nothing Then
                        ComPortArray1(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                ' Array.Copy copies as many elements as SetupInfoTemp.ComPortArray holds.
                ' ComPortArray1 must be at least that long, or Copy throws ArgumentException.
                Array.Copy(ComPortArray1, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 2
                LastSerialComs2 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray2.Length - 1
                    If ComPortArray2(ElementIndex) = Nothing Then
                        ComPortArray2(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray2, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 3
                LastSerialComs3 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray3.Length - 1
                    If ComPortArray3(ElementIndex) = Nothing Then
                        ComPortArray3(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray3, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            ' Ports 2 to 5 follow the same steps as port 1 with their own array and LastSerialComs
            ' variable.
            Case 4
                LastSerialComs4 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray4.Length - 1
                    If ComPortArray4(ElementIndex) = Nothing Then
                        ComPortArray4(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray4, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 5
                LastSerialComs5 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray5.Length - 1
                    If ComPortArray5(ElementIndex) = Nothing Then
                        ComPortArray5(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray5, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            ' From port 6 on, each case also raises ControllerExistsN. Here the index follows the
            ' port number taken from the control name, not the slot chosen by the search. Ports 1
            ' to 5 leave those flags alone.
            Case 6
                ControllerExists6 = True
                LastSerialComs6 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray6.Length - 1
                    If ComPortArray6(ElementIndex) = Nothing Then
                        ComPortArray6(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray6, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 7
                ControllerExists7 = True
                LastSerialComs7 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray7.Length - 1
                    If ComPortArray7(ElementIndex) = Nothing Then
                        ComPortArray7(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray7, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 8
                ControllerExists8 = True
                LastSerialComs8 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray8.Length - 1
                    If ComPortArray8(ElementIndex) = Nothing Then
                        ComPortArray8(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray8, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 9
                ControllerExists9 = True
                LastSerialComs9 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray9.Length - 1
                    If ComPortArray9(ElementIndex) = Nothing Then
                        ComPortArray9(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray9, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 10
                ControllerExists10 = True
                LastSerialComs10 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray10.Length - 1
                    If ComPortArray10(ElementIndex) = Nothing Then
                        ComPortArray10(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray10, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 11
                ControllerExists11 = True
                LastSerialComs11 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray11.Length - 1
                    If ComPortArray11(ElementIndex) = Nothing Then
                        ComPortArray11(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray11, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 12
                ControllerExists12 = True
                LastSerialComs12 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray12.Length - 1
                    If ComPortArray12(ElementIndex) = Nothing Then
                        ComPortArray12(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray12, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 13
                ControllerExists13 = True
                LastSerialComs13 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray13.Length - 1
                    If ComPortArray13(ElementIndex) = Nothing Then
                        ComPortArray13(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray13, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 14
                ControllerExists14 = True
                LastSerialComs14 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray14.Length - 1
                    If ComPortArray14(ElementIndex) = Nothing Then
                        ComPortArray14(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray14, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 15
                ControllerExists15 = True
                LastSerialComs15 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray15.Length - 1
                    If ComPortArray15(ElementIndex) = Nothing Then
                        ComPortArray15(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray15, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            ' Example: a control name whose digits are 16 lands here. LastSerialComs16 becomes
            ' this slot, and the slot is appended after the channels already listed for port 16.
            Case 16
                ControllerExists16 = True
                LastSerialComs16 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray16.Length - 1
                    If ComPortArray16(ElementIndex) = Nothing Then
                        ComPortArray16(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray16, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 17
                ControllerExists17 = True
                LastSerialComs17 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray17.Length - 1
                    If ComPortArray17(ElementIndex) = Nothing Then
                        ComPortArray17(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray17, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 18
                ControllerExists18 = True
                LastSerialComs18 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray18.Length - 1
                    If ComPortArray18(ElementIndex) = Nothing Then
                        ComPortArray18(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray18, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 19
                ControllerExists19 = True
                LastSerialComs19 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray19.Length - 1
                    If ComPortArray19(ElementIndex) = Nothing Then
                        ComPortArray19(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray19, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 20
                ControllerExists20 = True
                LastSerialComs20 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray20.Length - 1
                    If ComPortArray20(ElementIndex) = Nothing Then
                        ComPortArray20(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray20, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 21
                ControllerExists21 = True
                LastSerialComs21 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray21.Length - 1
                    If ComPortArray21(ElementIndex) = Nothing Then
                        ComPortArray21(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray21, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 22
                ControllerExists22 = True
                LastSerialComs22 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray22.Length - 1
                    If ComPortArray22(ElementIndex) = Nothing Then
                        ComPortArray22(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray22, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 23
                ControllerExists23 = True
                LastSerialComs23 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray23.Length - 1
                    If ComPortArray23(ElementIndex) = Nothing Then
                        ComPortArray23(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray23, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 24
                ControllerExists24 = True
                LastSerialComs24 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray24.Length - 1
                    If ComPortArray24(ElementIndex) = Nothing Then
                        ComPortArray24(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray24, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 25
                ControllerExists25 = True
                LastSerialComs25 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray25.Length - 1
                    If ComPortArray25(ElementIndex) = Nothing Then
                        ComPortArray25(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray25, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 26
                ControllerExists26 = True
                LastSerialComs26 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray26.Length - 1
                    If ComPortArray26(ElementIndex) = Nothing Then
                        ComPortArray26(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray26, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 27
                ControllerExists27 = True
                LastSerialComs27 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray27.Length - 1
                    If ComPortArray27(ElementIndex) = Nothing Then
                        ComPortArray27(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray27, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 28
                ControllerExists28 = True
                LastSerialComs28 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray28.Length - 1
                    If ComPortArray28(ElementIndex) = Nothing Then
                        ComPortArray28(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray28, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 29
                ControllerExists29 = True
                LastSerialComs29 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray29.Length - 1
                    If ComPortArray29(ElementIndex) = Nothing Then
                        ComPortArray29(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray29, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 30
                ControllerExists30 = True
                LastSerialComs30 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray30.Length - 1
                    If ComPortArray30(ElementIndex) = Nothing Then
                        ComPortArray30(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray30, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 31
                ControllerExists31 = True
                LastSerialComs31 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray31.Length - 1
                    If ComPortArray31(ElementIndex) = Nothing Then
                        ComPortArray31(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray31, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 32
                ControllerExists32 = True
                LastSerialComs32 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray32.Length - 1
                    If ComPortArray32(ElementIndex) = Nothing Then
                        ComPortArray32(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray32, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 33
                ControllerExists33 = True
                LastSerialComs33 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray33.Length - 1
                    If ComPortArray33(ElementIndex) = Nothing Then
                        ComPortArray33(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray33, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 34
                ControllerExists34 = True
                LastSerialComs34 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray34.Length - 1
                    If ComPortArray34(ElementIndex) = Nothing Then
                        ComPortArray34(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray34, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 35
                ControllerExists35 = True
                LastSerialComs35 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray35.Length - 1
                    If ComPortArray35(ElementIndex) = Nothing Then
                        ComPortArray35(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray35, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 36
                ControllerExists36 = True
                LastSerialComs36 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray36.Length - 1
                    If ComPortArray36(ElementIndex) = Nothing Then
                        ComPortArray36(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray36, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 37
                ControllerExists37 = True
                LastSerialComs37 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray37.Length - 1
                    If ComPortArray37(ElementIndex) = Nothing Then
                        ComPortArray37(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray37, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 38
                ControllerExists38 = True
                LastSerialComs38 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray38.Length - 1
                    If ComPortArray38(ElementIndex) = Nothing Then
                        ComPortArray38(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray38, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 39
                ControllerExists39 = True
                LastSerialComs39 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray39.Length - 1
                    If ComPortArray39(ElementIndex) = Nothing Then
                        ComPortArray39(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray39, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 40
                ControllerExists40 = True
                LastSerialComs40 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray40.Length - 1
                    If ComPortArray40(ElementIndex) = Nothing Then
                        ComPortArray40(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray40, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 41
                ControllerExists41 = True
                LastSerialComs41 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray41.Length - 1
                    If ComPortArray41(ElementIndex) = Nothing Then
                        ComPortArray41(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray41, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 42
                ControllerExists42 = True
                LastSerialComs42 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray42.Length - 1
                    If ComPortArray42(ElementIndex) = Nothing Then
                        ComPortArray42(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray42, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 43
                ControllerExists43 = True
                LastSerialComs43 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray43.Length - 1
                    If ComPortArray43(ElementIndex) = Nothing Then
                        ComPortArray43(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray43, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 44
                ControllerExists44 = True
                LastSerialComs44 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray44.Length - 1
                    If ComPortArray44(ElementIndex) = Nothing Then
                        ComPortArray44(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray44, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 45
                ControllerExists45 = True
                LastSerialComs45 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray45.Length - 1
                    If ComPortArray45(ElementIndex) = Nothing Then
                        ComPortArray45(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray45, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 46
                ControllerExists46 = True
                LastSerialComs46 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray46.Length - 1
                    If ComPortArray46(ElementIndex) = Nothing Then
                        ComPortArray46(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray46, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 47
                ControllerExists47 = True
                LastSerialComs47 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray47.Length - 1
                    If ComPortArray47(ElementIndex) = Nothing Then
                        ComPortArray47(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray47, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 48
                ControllerExists48 = True
                LastSerialComs48 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray48.Length - 1
                    If ComPortArray48(ElementIndex) = Nothing Then
                        ComPortArray48(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray48, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            Case 49
                ControllerExists49 = True
                LastSerialComs49 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray49.Length - 1
                    If ComPortArray49(ElementIndex) = Nothing Then
                        ComPortArray49(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray49, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
            ' Port 50 is the highest number handled. A larger number from the control name falls
            ' through the Select with no array change, and SetupInfoTemp.ComPortArray keeps its
            ' earlier content.
            Case 50
                ControllerExists50 = True
                LastSerialComs50 = F4channel
                Dim ElementIndex As Integer = 0
                For ElementIndex = 0 To ComPortArray50.Length - 1
                    If ComPortArray50(ElementIndex) = Nothing Then
                        ComPortArray50(ElementIndex) = F4channel
                        Exit For
                    End If
                Next
                Array.Copy(ComPortArray50, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)

        End Select
        ' Keeps an untouched default name distinct by appending the slot, so "PM Name" in slot 7
        ' becomes "PM Name 7". A name the user typed is left as entered.
        If NameTxtBx.Text = "PM Name" Then
            NameTxtBx.Text = "PM Name " + F4channel.ToString
        End If

        ' First save, made before the connection fields below are set. The later saves rewrite the
        ' same settings once baud rate, offsets, channel count and network address are filled in.
        SaveSettings.PMSaveSetupValues(SetupInfoTemp, ControlMain, Me)

        ' Stores the address label text globally before the mode split. The TCP branch reads it
        ' back into the label and applies a default when it is empty.
        GlobalVariables.IPaddr = IPLabel.Text
        ' Clears the text box on the shared Password form on every registration, whichever mode is
        ' used.
        My.Forms.Password.TextBox1.Text = ""
        ' TCP path, taken when the serial option is unticked. An empty address label gets a fixed
        ' default before parsing.
        If ModbusRTUCkBx.Checked = False Then
            IPLabel.Text = GlobalVariables.IPaddr
            If IPLabel.Text = "" Then
                IPLabel.Text = "192.168.0.222"
            End If
            Dim AddressParts() As String
            ' Splitting on "." must give four numeric parts. Fewer parts make AddressParts(3) throw
            ' IndexOutOfRangeException, and non-numeric parts throw FormatException; both reach
            ' the Catch, which shows the format message and continues. Parts parsed before a
            ' failure stay on ComPort, so "10.0.5" sets three of them. Parts beyond the fourth are
            ' ignored.
            AddressParts = IPLabel.Text.Split(".")
            Try
                ComPort.IPAddr1 = Integer.Parse(AddressParts(0))
                ComPort.IPAddr2 = Integer.Parse(AddressParts(1))
                ComPort.IPAddr3 = Integer.Parse(AddressParts(2))
                ComPort.IPAddr4 = Integer.Parse(AddressParts(3))
                ' ConnectTimeout and Connection are set only when all four parts have parsed.
                ' Either exception above skips these two lines.
                ComPort.ConnectTimeout = 5000
                ComPort.Connection = 0

            Catch
                MessageBox.Show("IPAddress was entered in the wrong format XXX.XXX.XXX.XXX")
            End Try
            ' This value of 1 does not last. It is replaced by the NetworkAddr text-box value
            ' before the next save, because that assignment runs for both modes after this branch.
            SetupInfoTemp.NetworkAddr = 1
            ' In TCP mode, the chosen slot's ControllerExistsN flag raised during the search is
            ' cleared again; the serial branch leaves it raised. Values outside 1 to 50 match no
            ' case.
            Select Case F4channel
                Case 1
                    ControllerExists1 = False
                Case 2
                    ControllerExists2 = False
                Case 3
                    ControllerExists3 = False
                Case 4
                    ControllerExists4 = False
                Case 5
                    ControllerExists5 = False
                Case 6
                    ControllerExists6 = False
                Case 7
                    ControllerExists7 = False
                Case 8
                    ControllerExists8 = False
                Case 9
                    ControllerExists9 = False
                Case 10
                    ControllerExists10 = False
                Case 11
                    ControllerExists11 = False
                Case 12
                    ControllerExists12 = False
                Case 13
                    ControllerExists13 = False
                Case 14
                    ControllerExists14 = False
                Case 15
                    ControllerExists15 = False
                Case 16
                    ControllerExists16 = False
                Case 17
                    ControllerExists17 = False
                Case 18
                    ControllerExists18 = False
                Case 19
                    ControllerExists19 = False
                Case 20
                    ControllerExists20 = False
                Case 21
                    ControllerExists21 = False
                Case 22
                    ControllerExists22 = False
                Case 23
                    ControllerExists23 = False
                Case 24
                    ControllerExists24 = False
                Case 25
                    ControllerExists25 = False
                Case 26
                    ControllerExists26 = False
                Case 27
                    ControllerExists27 = False
                Case 28
                    ControllerExists28 = False
                Case 29
                    ControllerExists29 = False
                Case 30
                    ControllerExists30 = False
                Case 31
                    ControllerExists31 = False
                Case 32
                    ControllerExists32 = False
                Case 33
                    ControllerExists33 = False
                Case 34
                    ControllerExists34 = False
                Case 35
                    ControllerExists35 = False
                Case 36
                    ControllerExists36 = False
                Case 37
                    ControllerExists37 = False
                Case 38
                    ControllerExists38 = False
                Case 39
                    ControllerExists39 = False
                Case 40
                    ControllerExists40 = False
                Case 41
                    ControllerExists41 = False
                Case 42
                    ControllerExists42 = False
                Case 43
                    ControllerExists43 = False
                Case 44
                    ControllerExists44 = False
                Case 45
                    ControllerExists45 = False
                Case 46
                    ControllerExists46 = False
                Case 47
                    ControllerExists47 = False
                Case 48
                    ControllerExists48 = False
                Case 49
                    ControllerExists49 = False
                Case 50
                    ControllerExists50 = False
            End Select
        Else
            ' Convert.ToInt16 throws FormatException for non-numeric text and OverflowException
            ' outside -32768 to 32767. Nothing here catches either, so the click ends at this
            ' point with the slot flags and com array already updated.
            SetupInfoTemp.NetworkAddr = Convert.ToInt16(NetworkAddr.Text)

            ' Code 7 with 19200 recorded is used only when the rate box is visible and its first
            ' entry is chosen. A hidden box or any other entry gives code 5 with 9600 recorded.
            If BaudRateCmboBx.SelectedIndex = 0 And BaudRateCmboBx.Visible = True Then
                ComPort.BaudRate = 7
                SetupInfoTemp.BaudRate = 19200
            Else
                ComPort.BaudRate = 5
                SetupInfoTemp.BaudRate = 9600
            End If
            ' ProtocolMode, Parity, StopBits and DataBits get the same fixed codes for every
            ' serial controller. Only the rate above depends on the dialog.
            ComPort.ProtocolMode = 0
            ComPort.Parity = 0
            ComPort.StopBits = 0
            ComPort.DataBits = 1

            ' Connection takes the port text held in SetupInfoTemp.ComPort. The serial step above
            ' wrote that field only when PortCheck returned Nothing; otherwise it holds whatever
            ' the settings already carried.
            ComPort.Connection = SetupInfoTemp.ComPort

            ' The poll delay comes from the main form, so every serial controller set up here uses
            ' the same value.
            ComPort.DelayBetweenPoll = MainStartup.PollDelay

            ' Saves again now that baud rate and network address are in SetupInfoTemp.
            SaveSettings.PMSaveSetupValues(SetupInfoTemp, ControlMain, Me)
        End If

        ' Grid rows are zero-based while slots start at 1, so slot 7 maps to row 6. The same row
        ' index is used later for both grids.
        SetupInfoTemp.WELVIMEXRowNumber = F4channel - 1
        SetupInfoTemp.WelvimexNumber = F4channel

        ' Gateway offset is 0 without an RUI; otherwise it is the offset list index times
        ' OffsetValue, so index 2 gives 2 × OffsetValue. With the gateway option ticked, an
        ' unselected list is refused at the start of the handler, before anything is saved.
        If SetupInfoTemp.RuiUsed1 = False Then
            SetupInfoTemp.RuiOffset = 0
        Else
            SetupInfoTemp.RuiOffset = OffsetLstBx.SelectedIndex * OffsetValue
            ' A visible rate box stores its index in Menus.RuiBaudRate for later use. When the box
            ' is hidden, the stored index is mapped back: 0 gives 19200 and 1 gives 9600, and any
            ' other value leaves BaudRate unchanged.
            If BaudRateCmboBx.Visible = True Then
                Menus.RuiBaudRate = BaudRateCmboBx.SelectedIndex
            Else
                Select Case Menus.RuiBaudRate
                    Case 0
                        SetupInfoTemp.BaudRate = 19200
                    Case 1
                        SetupInfoTemp.BaudRate = 9600
                End Select
            End If
        End If

        ' Cleared again right before StartPolling receives it.
        ControllerExists = False

        ' The channel count starts at 10 and becomes 11 when the second sensor button reads "YES".
        ' The first sensor's check assigns the same base of 10, so it never changes the result.
        ' Example: sensor 1 "NO" and sensor 2 "YES" give 11.
        SetupInfoTemp.F4ChannelNumber = 10
        If SensorPresentBtn1.Text = "YES" Then
            SetupInfoTemp.F4ChannelNumber = 10
        End If
        If SensorPresentBtn2.Text = "YES" Then
            SetupInfoTemp.F4ChannelNumber += 1
        End If
        ' ControlMain gets the same count so the control and the saved settings agree.
        ControlMain.F4Channels = SetupInfoTemp.F4ChannelNumber

        ' Runs for both modes, so in TCP mode the network address also comes from the text box,
        ' with the same Int16 conversion exceptions.
        SetupInfoTemp.NetworkAddr = Convert.ToInt16(NetworkAddr.Text)
        'save **************
        SaveSettings.PMSaveSetupValues(SetupInfoTemp, ControlMain, Me)


        ComPort.IsConnected()

        ' For a gateway controller, the port owner's settings file, named after ComPortNumber
        ' (SettingsWELVIMEX3.XML for 3), supplies the port text. ComPort.Connection is pointed at it,
        ' so this controller uses the owner's connection. If that file is missing, both keep their
        ' earlier values.
        If RuiCkBx.Checked = True Then
            If File.Exists(FolderPath & "\SettingsWELVIMEX" & SetupInfoTemp.ComPortNumber & ".XML") Then
                Dim SetupInfoTemp1 As SetupInfo = GetSetupInfo.ReadFile(SetupInfoTemp, "SettingsWELVIMEX" & SetupInfoTemp.ComPortNumber & ".XML")
                SetupInfoTemp.ComPort = SetupInfoTemp1.ComPort
                ComPort.Connection = SetupInfoTemp1.ComPort
            End If
        End If

        ' StartPolling's result decides what follows. True completes the registration, tab and
        ' file updates. False rolls back the grid row and the com-array entry.
        If GetProfileValues.StartPolling(ComPort, SetupInfoTemp, ControlMain, Control, SetupGraph, Values, ProfileEditor, ControllerExists) = True Then
            ' Menu rebuild, a save and a menu refresh run before the addresses are saved, all
            ' using SetupInfoTemp as it stands at this point.
            SaveMenuPw.MenuItems()
            SaveSettings.PMSaveSetupValues(SetupInfoTemp, ControlMain, Me)
            Display.DisplayAllMenus(SetupInfoTemp)


            ' A chosen gateway entry other than "Add New RUI" becomes IPAddress, which later fills
            ' the NetworkAddress cell. Index -1 skips this, so SelectedItem is never read when
            ' nothing is chosen.
            If RuiNameLstBx.SelectedIndex <> -1 Then
                If RuiNameLstBx.SelectedItem.ToString <> "Add New RUI" Then
                    SetupInfoTemp.IPAddress = RuiNameLstBx.SelectedItem.ToString
                End If
            End If

            ' RuiOffset computed above is passed in, so it is 0 when no gateway is used.
            PMSetupExit.SaveAdresses(ComPort, ControlMain, SetupInfoTemp, Control, Alarm1, Values, SetupGraph, ProfileEditor, Tune, SetupInfoTemp.RuiOffset)

            ' Runs after the addresses are saved, and the save that follows stores what it left in
            ' SetupInfoTemp.
            ReadAllParameters.StartPolling(ComPort, SetupInfoTemp, ControlMain)

            SaveSettings.PMSaveSetupValues(SetupInfoTemp, ControlMain, Me)

            ' The menu item to display Tune Menu is TuneMenu
            ' The menu item to enable/display alarm menus is 
            ' 1 to 4 Alarm14Menu and 5 throug 8 Alarm58Menu
            SetupInfoTemp.TuneNode = TuneMenu
            ' These nodes are set after the last PMSaveSetupValues call, so only the SaveXML write
            ' below sees them.
            SetupInfoTemp.Alarms14Node = Alarm14Menu
            SetupInfoTemp.Alarms58Node = Alarm58Menu


            ' Creates the settings folder on first use so SaveXML has a target.
            If Not Directory.Exists(FolderPath) Then
                Directory.CreateDirectory(FolderPath)
            End If

            ' The target file is FolderPath joined with Password; see the note on Password at its
            ' declaration.
            Dim FilePath As String = Path.Combine(FolderPath, Password)

            Try
                ' Everything in this block depends on SaveXML returning True. False skips the
                ' message, grid text and tab without any notice, while an exception goes to the
                ' Catch below.
                If File1.SaveXML(FilePath, SetupInfoTemp, GetType(SetupInfo)) Then
                    MessageBox.Show("Setup Saved", "Save", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    ' The grid cells are written before WelvimexName is refreshed from the name box.
                    ' The name cell therefore shows WelvimexName as it stood in SetupInfoTemp, while
                    ' WebGridView2 and the tab get the box text. Row WELVIMEXRowNumber must exist, or
                    ' the indexer throws into the Catch.
                    MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("WelvimexName").Value = SetupInfoTemp.WelvimexName
                    MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("NetworkAddress").Value = SetupInfoTemp.IPAddress

                    ' The name box text becomes WelvimexName only after SaveXML, so the file just
                    ' written keeps the earlier name.
                    SetupInfoTemp.WelvimexName = NameTxtBx.Text
                    Try
                        ' Any failure updating the second grid, such as a missing row, is
                        ' swallowed so the tab is still added.
                        MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("ControllerName").Value = SetupInfoTemp.WelvimexName
                    Catch ex As Exception

                    End Try

                    ' Index F4channel places the new tab after the first F4channel pages; if there
                    ' are no more pages than that, it is appended. Example: 6 pages and slot 3
                    ' insert at index 3, while 3 pages and slot 3 append.
                    If F4channel < MainStartup.MainTab.TabPages.Count Then
                        MainStartup.MainTab.TabPages.Insert(F4channel, NewTab)
                    Else
                        MainStartup.MainTab.TabPages.Add(NewTab)
                    End If

                    NewTab.Text = SetupInfoTemp.WelvimexName
                    ' The controller's ControlMain is hosted on its own tab and made visible
                    ' there.
                    NewTab.Controls.Add(ControlMain)
                    ControlMain.Visible = True
                End If
            Catch ex As Exception
                ' ReadException turns the exception into the text shown.
                MessageBox.Show(ReadException(ex))
            End Try

            ' Menu settings go to one shared file in the same folder and are rewritten on every
            ' successful registration.
            Dim FileMenu As String = "SettingsF4TM.XML"

            ' Rebuilds the same folder path; FilePath now names the menu file.
            FolderPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
            FilePath = Path.Combine(FolderPath, FileMenu)


            If Not Directory.Exists(FolderPath) Then
                Directory.CreateDirectory(FolderPath)
                SaveMenuPw.MenuItems()
            End If

            ' Saves Menus as MenuMgr whether or not the controller's own settings write succeeded.
            File1.SaveXML(FilePath, Menus, GetType(MenuMgr))

            ' Compare is a 50-element snapshot (indices 0 to 49) of the new controller's com
            ' array, taken before SetupInfoTemp may be replaced below. SetupInfoTemp.ComPortArray
            ' must hold at least 50 elements for this copy.
            Dim Compare As Integer() = New Integer(49) {}
            Array.Copy(SetupInfoTemp.ComPortArray, Compare, Compare.Length)

            ' The snapshot goes back into the global array chosen by WelvimexNumber, the slot number.
            ' The earlier selection used the number taken from the control name instead. Each
            ' global array must be no longer than 50 elements.
            Select Case SetupInfoTemp.WelvimexNumber
                Case 1
                    Array.Copy(Compare, ComPortArray1, ComPortArray1.Length)
                Case 2
                    Array.Copy(Compare, ComPortArray2, ComPortArray2.Length)
                Case 3
                    Array.Copy(Compare, ComPortArray3, ComPortArray3.Length)
                Case 4
                    Array.Copy(Compare, ComPortArray4, ComPortArray4.Length)
                Case 5
                    Array.Copy(Compare, ComPortArray5, ComPortArray5.Length)
                Case 6
                    Array.Copy(Compare, ComPortArray6, ComPortArray6.Length)
                Case 7
                    Array.Copy(Compare, ComPortArray7, ComPortArray7.Length)
                Case 8
                    Array.Copy(Compare, ComPortArray8, ComPortArray8.Length)
                Case 9
                    Array.Copy(Compare, ComPortArray9, ComPortArray9.Length)
                Case 10
                    Array.Copy(Compare, ComPortArray10, ComPortArray10.Length)
                Case 11
                    Array.Copy(Compare, ComPortArray11, ComPortArray11.Length)
                Case 12
                    Array.Copy(Compare, ComPortArray12, ComPortArray12.Length)
                Case 13
                    Array.Copy(Compare, ComPortArray13, ComPortArray13.Length)
                Case 14
                    Array.Copy(Compare, ComPortArray14, ComPortArray14.Length)
                Case 15
                    Array.Copy(Compare, ComPortArray15, ComPortArray15.Length)
                Case 16
                    Array.Copy(Compare, ComPortArray16, ComPortArray16.Length)
                Case 17
                    Array.Copy(Compare, ComPortArray17, ComPortArray17.Length)
                Case 18
                    Array.Copy(Compare, ComPortArray18, ComPortArray18.Length)
                Case 19
                    Array.Copy(Compare, ComPortArray19, ComPortArray19.Length)
                Case 20
                    Array.Copy(Compare, ComPortArray20, ComPortArray20.Length)
                Case 21
                    Array.Copy(Compare, ComPortArray21, ComPortArray21.Length)
                Case 22
                    Array.Copy(Compare, ComPortArray22, ComPortArray22.Length)
                Case 23
                    Array.Copy(Compare, ComPortArray23, ComPortArray23.Length)
                Case 24
                    Array.Copy(Compare, ComPortArray24, ComPortArray24.Length)
                Case 25
                    Array.Copy(Compare, ComPortArray25, ComPortArray25.Length)
                Case 26
                    Array.Copy(Compare, ComPortArray26, ComPortArray26.Length)
                Case 27
                    Array.Copy(Compare, ComPortArray27, ComPortArray27.Length)
                Case 28
                    Array.Copy(Compare, ComPortArray28, ComPortArray28.Length)
                Case 29
                    Array.Copy(Compare, ComPortArray29, ComPortArray29.Length)
                Case 30
                    Array.Copy(Compare, ComPortArray30, ComPortArray30.Length)
                Case 31
                    Array.Copy(Compare, ComPortArray31, ComPortArray31.Length)
                Case 32
                    Array.Copy(Compare, ComPortArray32, ComPortArray32.Length)
                Case 33
                    Array.Copy(Compare, ComPortArray33, ComPortArray33.Length)
                Case 34
                    Array.Copy(Compare, ComPortArray34, ComPortArray34.Length)
                Case 35
                    Array.Copy(Compare, ComPortArray35, ComPortArray35.Length)
                Case 36
                    Array.Copy(Compare, ComPortArray36, ComPortArray36.Length)
                Case 37
                    Array.Copy(Compare, ComPortArray37, ComPortArray37.Length)
                Case 38
                    Array.Copy(Compare, ComPortArray38, ComPortArray38.Length)
                Case 39
                    Array.Copy(Compare, ComPortArray39, ComPortArray39.Length)
                Case 40
                    Array.Copy(Compare, ComPortArray40, ComPortArray40.Length)
                Case 41
                    Array.Copy(Compare, ComPortArray41, ComPortArray41.Length)
                Case 42
                    Array.Copy(Compare, ComPortArray42, ComPortArray42.Length)
                Case 43
                    Array.Copy(Compare, ComPortArray43, ComPortArray43.Length)
                Case 44
                    Array.Copy(Compare, ComPortArray44, ComPortArray44.Length)
                Case 45
                    Array.Copy(Compare, ComPortArray45, ComPortArray45.Length)
                Case 46
                    Array.Copy(Compare, ComPortArray46, ComPortArray46.Length)
                Case 47
                    Array.Copy(Compare, ComPortArray47, ComPortArray47.Length)
                Case 48
                    Array.Copy(Compare, ComPortArray48, ComPortArray48.Length)
                Case 49
                    Array.Copy(Compare, ComPortArray49, ComPortArray49.Length)
                Case 50
                    Array.Copy(Compare, ComPortArray50, ComPortArray50.Length)

            End Select


            ' When the new controller is not itself the port owner, the owner's file
            ' SettingsWELVIMEX<ComPortNumber>.XML is read, given the snapshot as its com array and
            ' written back. The owner's saved list then includes the new channel. Example: slot 7
            ' sharing owner 3 rewrites SettingsWELVIMEX3.XML. Afterwards SetupInfoTemp holds the
            ' owner's settings, not the new controller's.
            If SetupInfoTemp.WelvimexNumber <> SetupInfoTemp.ComPortNumber Then
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfoTemp, "SettingsWELVIMEX" & SetupInfoTemp.ComPortNumber & ".XML")

                Array.Copy(Compare, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)

                ' Password is reused here as the owner's file name.
                Password = "SettingsWELVIMEX" & SetupInfoTemp.ComPortNumber & ".XML"
                FilePath = Path.Combine(FolderPath, Password)

                File1.SaveXML(FilePath, SetupInfoTemp, GetType(SetupInfo))
            End If


            ' The login and logout items are shown once a controller has started polling.
            MainStartup.LoginMenuItem1.Visible = True
            MainStartup.LogoutMenuItem.Visible = True
        Else
            ' Failure path: a message is shown, then the grid row and the last com-array entry are
            ' rolled back.
            MessageBox.Show("PM Controller Communication Error, it will not be activated")

            Try
                ' Removes the last grid row; an empty grid throws and the error is ignored.
                MainStartup.DataGridView1.Rows.RemoveAt(MainStartup.DataGridView1.Rows.Count - 1)
            Catch ex As Exception

            End Try

            Dim I As Integer = 0
            ' Rollback keys on ComPortNumber and covers only port numbers 1 to 4; other numbers
            ' leave the global arrays untouched. For a covered port, it clears the first filled
            ' element that is followed by 0, so {1, 4, 6, 0, …} becomes {1, 4, 0, 0, …}.
            Select Case SetupInfoTemp.ComPortNumber
                Case 1
                    For I = 0 To ComPortArray1.Length - 1
                        If ComPortArray1(I) <> Nothing AndAlso ComPortArray1(I + 1) = Nothing Then
                            ComPortArray1(I) = Nothing
                            Exit For
                        End If
                    Next
                Case 2
                    For I = 0 To ComPortArray2.Length - 1
                        If ComPortArray2(I) <> Nothing AndAlso ComPortArray2(I + 1) = Nothing Then
                            ComPortArray2(I) = Nothing
                            Exit For
                        End If
                    Next
                Case 3
                    For I = 0 To ComPortArray3.Length - 1
                        If ComPortArray3(I) <> Nothing AndAlso ComPortArray3(I + 1) = Nothing Then
                            ComPortArray3(I) = Nothing
                            Exit For
                        End If
                    Next
                Case 4
                    For I = 0 To ComPortArray4.Length - 1
                        If ComPortArray4(I) <> Nothing AndAlso ComPortArray4(I + 1) = Nothing Then
                            ComPortArray4(I) = Nothing
                            Exit For
                        End If
                    Next
            End Select

            'This part of the code does not know where the F4 Channel Data is at
            RemoveArray.Item(SetupInfoTemp, F4channel - 1, SetupInfoTemp.ComPortArray)


            ' If the only remaining row has an empty NetworkAddress, the grid counts as having no
            ' controller. Login is disabled, refresh is hidden and a blank row is added.
            If MainStartup.DataGridView1.Rows.Count = 1 Then
                If MainStartup.DataGridView1.Rows(0).Cells("NetworkAddress").Value = "" Then

                    MainStartup.LoginMenuItem1.Enabled = False
                    MainStartup.RefreshBtn.Visible = False

                    MainStartup.DataGridView1.Rows.Add()
                End If
            End If

        End If
        ' This flag and MonitorEdit below are cleared on both paths, success and failure.
        MonitorSetup = False

        Try
            ' Drops a trailing row whose name cell is empty, but never row 0, so the grid keeps at
            ' least one row. Errors here are ignored.
            Dim LastRow As Integer = MainStartup.DataGridView1.Rows.Count - 1
            If LastRow <> 0 AndAlso MainStartup.DataGridView1.Rows(LastRow).Cells("WelvimexName").Value = "" Then
                MainStartup.DataGridView1.Rows.RemoveAt(MainStartup.DataGridView1.Rows.Count - 1)
            End If
        Catch ex As Exception
        End Try
        ' Set to 1 on both paths before the form closes.
        MainStartup.FirstTimeFlag2 = 1

        MonitorEdit = False
        ControllerExists = False
        ' With the gateway option ticked and no offset chosen, the handler warns and returns with
        ' the form still open; the same check at the start of the handler has already refused that
        ' case before anything was saved. Every other case closes the form.
        If RuiCkBx.Checked Then
            If OffsetLstBx.SelectedIndex = -1 Then
                MessageBox.Show("Plese Select an Offset used for this PM Controller for the RUI Gateway")
                Exit Sub
            Else
                Me.Close()
            End If
        Else
            Me.Close()
        End If

    End Sub

End Class
