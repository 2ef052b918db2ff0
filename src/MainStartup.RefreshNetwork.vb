Imports System.IO

Partial Public Class MainStartup
    Inherits Form

    ''' <summary>
    ''' Set True at the start of a refresh and back to False as its last step, so it is True while
    ''' the reload runs. A refresh that fails sets it back to False in its Catch.
    ''' </summary>
    Public RefreshFlag As Boolean
    ''' <summary>
    ''' When True, the next refresh completes without the "Refresh Completed!" message box and then
    ''' clears this flag. Setting it therefore silences exactly one refresh.
    ''' </summary>
    Public AutoDetectFlag As Boolean
    ''' <summary>
    ''' Ends each refresh as the highest slot number whose address matched, because the slots run in
    ''' ascending order and each match overwrites the value. Example: slots 3 and 17 match, so this
    ''' holds 17. If no slot matches, it keeps its value from before the refresh.
    ''' </summary>
    Public Shared LastSerialComs As Integer
    ''' <summary>
    ''' When True, the add-controller menu item refuses to open the setup window and asks for a
    ''' restart instead. It defaults to False.
    ''' </summary>
    Dim RemoveFlag As Boolean

#Region "Helper Routines"
    Private Const ThrottleWindowSeconds As Integer = 30
    Private Const MiniDumpWithProcessThreadData As Integer = 32
#End Region
    ''' <summary>
    ''' Handles the Refresh button by rebuilding the whole view in a fixed order. It clears the data
    ''' grid and every tab but the first, then loads each saved controller settings file for slots 1
    ''' to 50 in ascending order. Next it restarts messaging only when ServerOffPxBx is hidden, and
    ''' last it rebuilds the web grid. Menu security is applied once per loaded file, so the later
    ''' slots are applied last. RefreshFlag is True for the duration of the body.
    ''' </summary>
    Private Sub RefreshBtn_Click(sender As Object, e As EventArgs) Handles RefreshBtn.Click

        ' Any exception in the body is caught and its message shown. A failure in one step stops
        ' every later step: later slots go unread and the web grid is not rebuilt; the Catch hides
        ' the progress bar and its label and clears RefreshFlag, as the success path does.
        Try
            RefreshFlag = True
            ' The progress bar and its label are shown here; Populate.GridView hides them when it
            ' ends, and the Catch below on a failure.
            DataViewProgressBar1.Visible = True
            ProgressBarLabel1.Visible = True
            DataViewProgressBar1.Value = 10
            TotalRowCount = DataGridView1.Rows.Count
            ' Rows are cleared after their count is captured on the line above. Reversing the two
            ' lines would make TotalRowCount read the cleared grid's count.
            DataGridView1.Rows.Clear()

            Dim Counter As Integer = 0
            ' Two copies of the last tab index are taken before the loop. TotalCounter fixes how
            ' many tabs to remove, because TabCount shrinks with each removal. TabCounter walks
            ' down from the end.
            Dim TabCounter As Integer = MainTab.TabCount - 1
            Dim TotalCounter As Integer = MainTab.TabCount - 1
            ' Removes every tab except index 0, working from the highest index down, so each index
            ' is still valid when it is removed. Example: TabCount 4 gives TotalCounter 3, so
            ' indexes 3, 2 and 1 are removed and tab 0 stays. With one tab, or none, the loop runs
            ' zero times.
            For Counter = 1 To TotalCounter

                MainTab.TabPages.Remove(MainTab.TabPages(TabCounter))
                TabCounter = TabCounter - 1

            Next

            ' Builds the settings folder under the machine-wide common application data folder, so
            ' all users of the machine share one set of controller files. It is used only for the
            ' existence checks below.
            Dim settingsPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")

            ' The existence check uses the full path, but ReadFile is handed only the bare file
            ' name. Any change to the folder has to agree with however ReadFile locates the file.
            ' Each slot is checked on its own, so gaps are allowed: slots 1 and 5 can load while 2
            ' to 4 are absent.
            If File.Exists(settingsPath & "\SettingsWELVIMEX1.XML") Then
                ' The slot's current value is passed in and replaced by whatever ReadFile returns.
                ' The prior contents are therefore available to ReadFile on a re-read.
                SetupInfo1 = GetSetupInfo.ReadFile(SetupInfo1, "SettingsWELVIMEX1.XML")
                ' Uses Or, not OrElse, so both Contains calls always run. String.Contains is
                ' ordinal and case-sensitive, so "slave" in lower case does not match. If
                ' IPAddress is Nothing, ToString throws, and the outer Catch ends the refresh for
                ' this slot and every later one.
                If SetupInfo1.IPAddress.ToString().Contains("Slave") Or SetupInfo1.IPAddress.ToString().Contains("Server") Then
                    ControllerExists1 = True
                    ' Overwritten by each later matching slot, which is why it ends as the highest
                    ' matching slot number.
                    LastSerialComs = 1
                End If
                ' Runs for every loaded file, whether or not its address matched, and only after
                ' the slot has been assigned. Calls happen in ascending slot order, so whatever
                ' SecurityMenus leaves behind for the last loaded slot is what remains.
                Display.SecurityMenus(SetupInfo1)
            End If

            ' Slot 2 follows the same four steps as slot 1: check for the file, read it into the
            ' slot, flag a "Slave" or "Server" address, then apply menu security. The remaining
            ' blocks repeat this with their own slot number in the file name, the fields and
            ' LastSerialComs.
            If File.Exists(settingsPath & "\SettingsWELVIMEX2.XML") Then
                SetupInfo2 = GetSetupInfo.ReadFile(SetupInfo2, "SettingsWELVIMEX2.XML")
                If SetupInfo2.IPAddress.ToString().Contains("Slave") Or SetupInfo2.IPAddress.ToString().Contains("Server") Then
                    ControllerExists2 = True
                    LastSerialComs = 2
                End If
                Display.SecurityMenus(SetupInfo2)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX3.XML") Then
                SetupInfo3 = GetSetupInfo.ReadFile(SetupInfo3, "SettingsWELVIMEX3.XML")
                If SetupInfo3.IPAddress.ToString().Contains("Slave") Or SetupInfo3.IPAddress.ToString().Contains("Server") Then
                    ControllerExists3 = True
                    LastSerialComs = 3
                End If
                Display.SecurityMenus(SetupInfo3)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX4.XML") Then
                SetupInfo4 = GetSetupInfo.ReadFile(SetupInfo4, "SettingsWELVIMEX4.XML")
                If SetupInfo4.IPAddress.ToString().Contains("Slave") Or SetupInfo4.IPAddress.ToString().Contains("Server") Then
                    ControllerExists4 = True
                    LastSerialComs = 4
                End If
                Display.SecurityMenus(SetupInfo4)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX5.XML") Then
                SetupInfo5 = GetSetupInfo.ReadFile(SetupInfo5, "SettingsWELVIMEX5.XML")
                If SetupInfo5.IPAddress.ToString().Contains("Slave") Or SetupInfo5.IPAddress.ToString().Contains("Server") Then
                    ControllerExists5 = True
                    LastSerialComs = 5
                End If
                Display.SecurityMenus(SetupInfo5)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX6.XML") Then
                SetupInfo6 = GetSetupInfo.ReadFile(SetupInfo6, "SettingsWELVIMEX6.XML")
                If SetupInfo6.IPAddress.ToString().Contains("Slave") Or SetupInfo6.IPAddress.ToString().Contains("Server") Then
                    ControllerExists6 = True
                    LastSerialComs = 6
                End If
                Display.SecurityMenus(SetupInfo6)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX7.XML") Then
                SetupInfo7 = GetSetupInfo.ReadFile(SetupInfo7, "SettingsWELVIMEX7.XML")
                If SetupInfo7.IPAddress.ToString().Contains("Slave") Or SetupInfo7.IPAddress.ToString().Contains("Server") Then
                    ControllerExists7 = True
                    LastSerialComs = 7
                End If
                Display.SecurityMenus(SetupInfo7)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX8.XML") Then
                SetupInfo8 = GetSetupInfo.ReadFile(SetupInfo8, "SettingsWELVIMEX8.XML")
                If SetupInfo8.IPAddress.ToString().Contains("Slave") Or SetupInfo8.IPAddress.ToString().Contains("Server") Then
                    ControllerExists8 = True
                    LastSerialComs = 8
                End If
                Display.SecurityMenus(SetupInfo8)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX9.XML") Then
                SetupInfo9 = GetSetupInfo.ReadFile(SetupInfo9, "SettingsWELVIMEX9.XML")
                If SetupInfo9.IPAddress.ToString().Contains("Slave") Or SetupInfo9.IPAddress.ToString().Contains("Server") Then
                    ControllerExists9 = True
                    LastSerialComs = 9
                End If
                Display.SecurityMenus(SetupInfo9)
            End If

            ' From slot 10 on, the file names carry two digits, for example SettingsWELVIMEX10.XML. The
            ' check is an exact name match, so SettingsWELVIMEX010.XML would not be found.
            If File.Exists(settingsPath & "\SettingsWELVIMEX10.XML") Then
                SetupInfo10 = GetSetupInfo.ReadFile(SetupInfo10, "SettingsWELVIMEX10.XML")
                If SetupInfo10.IPAddress.ToString().Contains("Slave") Or SetupInfo10.IPAddress.ToString().Contains("Server") Then
                    ControllerExists10 = True
                    LastSerialComs = 10
                End If
                Display.SecurityMenus(SetupInfo10)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX11.XML") Then
                SetupInfo11 = GetSetupInfo.ReadFile(SetupInfo11, "SettingsWELVIMEX11.XML")
                If SetupInfo11.IPAddress.ToString().Contains("Slave") Or SetupInfo11.IPAddress.ToString().Contains("Server") Then
                    ControllerExists11 = True
                    LastSerialComs = 11
                End If
                Display.SecurityMenus(SetupInfo11)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX12.XML") Then
                SetupInfo12 = GetSetupInfo.ReadFile(SetupInfo12, "SettingsWELVIMEX12.XML")
                If SetupInfo12.IPAddress.ToString().Contains("Slave") Or SetupInfo12.IPAddress.ToString().Contains("Server") Then
                    ControllerExists12 = True
                    LastSerialComs = 12
                End If
                Display.SecurityMenus(SetupInfo12)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX13.XML") Then
                SetupInfo13 = GetSetupInfo.ReadFile(SetupInfo13, "SettingsWELVIMEX13.XML")
                If SetupInfo13.IPAddress.ToString().Contains("Slave") Or SetupInfo13.IPAddress.ToString().Contains("Server") Then
                    ControllerExists13 = True
                    LastSerialComs = 13
                End If
                Display.SecurityMenus(SetupInfo13)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX14.XML") Then
                SetupInfo14 = GetSetupInfo.ReadFile(SetupInfo14, "SettingsWELVIMEX14.XML")
                If SetupInfo14.IPAddress.ToString().Contains("Slave") Or SetupInfo14.IPAddress.ToString().Contains("Server") Then
                    ControllerExists14 = True
                    LastSerialComs = 14
                End If
                Display.SecurityMenus(SetupInfo14)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX15.XML") Then
                SetupInfo15 = GetSetupInfo.ReadFile(SetupInfo15, "SettingsWELVIMEX15.XML")
                If SetupInfo15.IPAddress.ToString().Contains("Slave") Or SetupInfo15.IPAddress.ToString().Contains("Server") Then
                    ControllerExists15 = True
                    LastSerialComs = 15
                End If
                Display.SecurityMenus(SetupInfo15)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX16.XML") Then
                SetupInfo16 = GetSetupInfo.ReadFile(SetupInfo16, "SettingsWELVIMEX16.XML")
                If SetupInfo16.IPAddress.ToString().Contains("Slave") Or SetupInfo16.IPAddress.ToString().Contains("Server") Then
                    ControllerExists16 = True
                    LastSerialComs = 16
                End If
                Display.SecurityMenus(SetupInfo16)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX17.XML") Then
                SetupInfo17 = GetSetupInfo.ReadFile(SetupInfo17, "SettingsWELVIMEX17.XML")
                If SetupInfo17.IPAddress.ToString().Contains("Slave") Or SetupInfo17.IPAddress.ToString().Contains("Server") Then
                    ControllerExists17 = True
                    LastSerialComs = 17
                End If
                Display.SecurityMenus(SetupInfo17)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX18.XML") Then
                SetupInfo18 = GetSetupInfo.ReadFile(SetupInfo18, "SettingsWELVIMEX18.XML")
                If SetupInfo18.IPAddress.ToString().Contains("Slave") Or SetupInfo18.IPAddress.ToString().Contains("Server") Then
                    ControllerExists18 = True
                    LastSerialComs = 18
                End If
                Display.SecurityMenus(SetupInfo18)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX19.XML") Then
                SetupInfo19 = GetSetupInfo.ReadFile(SetupInfo19, "SettingsWELVIMEX19.XML")
                If SetupInfo19.IPAddress.ToString().Contains("Slave") Or SetupInfo19.IPAddress.ToString().Contains("Server") Then
                    ControllerExists19 = True
                    LastSerialComs = 19
                End If
                Display.SecurityMenus(SetupInfo19)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX20.XML") Then
                SetupInfo20 = GetSetupInfo.ReadFile(SetupInfo20, "SettingsWELVIMEX20.XML")
                If SetupInfo20.IPAddress.ToString().Contains("Slave") Or SetupInfo20.IPAddress.ToString().Contains("Server") Then
                    ControllerExists20 = True
                    LastSerialComs = 20
                End If
                Display.SecurityMenus(SetupInfo20)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX21.XML") Then
                SetupInfo21 = GetSetupInfo.ReadFile(SetupInfo21, "SettingsWELVIMEX21.XML")
                If SetupInfo21.IPAddress.ToString().Contains("Slave") Or SetupInfo21.IPAddress.ToString().Contains("Server") Then
                    ControllerExists21 = True
                    LastSerialComs = 21
                End If
                Display.SecurityMenus(SetupInfo21)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX22.XML") Then
                SetupInfo22 = GetSetupInfo.ReadFile(SetupInfo22, "SettingsWELVIMEX22.XML")
                If SetupInfo22.IPAddress.ToString().Contains("Slave") Or SetupInfo22.IPAddress.ToString().Contains("Server") Then
                    ControllerExists22 = True
                    LastSerialComs = 22
                End If
                Display.SecurityMenus(SetupInfo22)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX23.XML") Then
                SetupInfo23 = GetSetupInfo.ReadFile(SetupInfo23, "SettingsWELVIMEX23.XML")
                If SetupInfo23.IPAddress.ToString().Contains("Slave") Or SetupInfo23.IPAddress.ToString().Contains("Server") Then
                    ControllerExists23 = True
                    LastSerialComs = 23
                End If
                Display.SecurityMenus(SetupInfo23)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX24.XML") Then
                SetupInfo24 = GetSetupInfo.ReadFile(SetupInfo24, "SettingsWELVIMEX24.XML")
                If SetupInfo24.IPAddress.ToString().Contains("Slave") Or SetupInfo24.IPAddress.ToString().Contains("Server") Then
                    ControllerExists24 = True
                    LastSerialComs = 24
                End If
                Display.SecurityMenus(SetupInfo24)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX25.XML") Then
                SetupInfo25 = GetSetupInfo.ReadFile(SetupInfo25, "SettingsWELVIMEX25.XML")
                If SetupInfo25.IPAddress.ToString().Contains("Slave") Or SetupInfo25.IPAddress.ToString().Contains("Server") Then
                    ControllerExists25 = True
                    LastSerialComs = 25
                End If
                Display.SecurityMenus(SetupInfo25)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX26.XML") Then
                SetupInfo26 = GetSetupInfo.ReadFile(SetupInfo26, "SettingsWELVIMEX26.XML")
                If SetupInfo26.IPAddress.ToString().Contains("Slave") Or SetupInfo26.IPAddress.ToString().Contains("Server") Then
                    ControllerExists26 = True
                    LastSerialComs = 26
                End If
                Display.SecurityMenus(SetupInfo26)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX27.XML") Then
                SetupInfo27 = GetSetupInfo.ReadFile(SetupInfo27, "SettingsWELVIMEX27.XML")
                If SetupInfo27.IPAddress.ToString().Contains("Slave") Or SetupInfo27.IPAddress.ToString().Contains("Server") Then
                    ControllerExists27 = True
                    LastSerialComs = 27
                End If
                Display.SecurityMenus(SetupInfo27)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX28.XML") Then
                SetupInfo28 = GetSetupInfo.ReadFile(SetupInfo28, "SettingsWELVIMEX28.XML")
                If SetupInfo28.IPAddress.ToString().Contains("Slave") Or SetupInfo28.IPAddress.ToString().Contains("Server") Then
                    ControllerExists28 = True
                    LastSerialComs = 28
                End If
                Display.SecurityMenus(SetupInfo28)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX29.XML") Then
                SetupInfo29 = GetSetupInfo.ReadFile(SetupInfo29, "SettingsWELVIMEX29.XML")
                If SetupInfo29.IPAddress.ToString().Contains("Slave") Or SetupInfo29.IPAddress.ToString().Contains("Server") Then
                    ControllerExists29 = True
                    LastSerialComs = 29
                End If
                Display.SecurityMenus(SetupInfo29)
            End If

            ' Slot 30 is loaded only after every slot below it. That ordering is what makes
            ' LastSerialComs end on the highest match.
            If File.Exists(settingsPath & "\SettingsWELVIMEX30.XML") Then
                SetupInfo30 = GetSetupInfo.ReadFile(SetupInfo30, "SettingsWELVIMEX30.XML")
                If SetupInfo30.IPAddress.ToString().Contains("Slave") Or SetupInfo30.IPAddress.ToString().Contains("Server") Then
                    ControllerExists30 = True
                    LastSerialComs = 30
                End If
                Display.SecurityMenus(SetupInfo30)
            End If

            If File.Exists(settingsPath & "\SettingsWELVIMEX31.XML") Then
                SetupInfo31 = GetSetupInfo.ReadFile(SetupInfo31, "SettingsWELVIMEX31.XML")
                If SetupInfo31.IPAddress.ToString().Contains("Slave") Or SetupInfo31.IPAddress.ToString().Contains("Server") Then
                    ControllerExists31 = True
                    LastSerialComs = 31
                End If
                Display.SecurityMenus(SetupInfo31)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX32.XML") Then
                SetupInfo32 = GetSetupInfo.ReadFile(SetupInfo32, "SettingsWELVIMEX32.XML")
                If SetupInfo32.IPAddress.ToString().Contains("Slave") Or SetupInfo32.IPAddress.ToString().Contains("Server") Then
                    ControllerExists32 = True
                    LastSerialComs = 32
                End If
                Display.SecurityMenus(SetupInfo32)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX33.XML") Then
                SetupInfo33 = GetSetupInfo.ReadFile(SetupInfo33, "SettingsWELVIMEX33.XML")
                If SetupInfo33.IPAddress.ToString().Contains("Slave") Or SetupInfo33.IPAddress.ToString().Contains("Server") Then
                    ControllerExists33 = True
                    LastSerialComs = 33
                End If
                Display.SecurityMenus(SetupInfo33)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX34.XML") Then
                SetupInfo34 = GetSetupInfo.ReadFile(SetupInfo34, "SettingsWELVIMEX34.XML")
                If SetupInfo34.IPAddress.ToString().Contains("Slave") Or SetupInfo34.IPAddress.ToString().Contains("Server") Then
                    ControllerExists34 = True
                    LastSerialComs = 34
                End If
                Display.SecurityMenus(SetupInfo34)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX35.XML") Then
                SetupInfo35 = GetSetupInfo.ReadFile(SetupInfo35, "SettingsWELVIMEX35.XML")
                If SetupInfo35.IPAddress.ToString().Contains("Slave") Or SetupInfo35.IPAddress.ToString().Contains("Server") Then
                    ControllerExists35 = True
                    LastSerialComs = 35
                End If
                Display.SecurityMenus(SetupInfo35)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX36.XML") Then
                SetupInfo36 = GetSetupInfo.ReadFile(SetupInfo36, "SettingsWELVIMEX36.XML")
                If SetupInfo36.IPAddress.ToString().Contains("Slave") Or SetupInfo36.IPAddress.ToString().Contains("Server") Then
                    ControllerExists36 = True
                    LastSerialComs = 36
                End If
                Display.SecurityMenus(SetupInfo36)
            End If

            ' Same pattern for slot 37. An exception in any earlier block means this block never
            ' runs on that refresh.
            If File.Exists(settingsPath & "\SettingsWELVIMEX37.XML") Then
                SetupInfo37 = GetSetupInfo.ReadFile(SetupInfo37, "SettingsWELVIMEX37.XML")
                If SetupInfo37.IPAddress.ToString().Contains("Slave") Or SetupInfo37.IPAddress.ToString().Contains("Server") Then
                    ControllerExists37 = True
                    LastSerialComs = 37
                End If
                Display.SecurityMenus(SetupInfo37)
            End If

            If File.Exists(settingsPath & "\SettingsWELVIMEX38.XML") Then
                SetupInfo38 = GetSetupInfo.ReadFile(SetupInfo38, "SettingsWELVIMEX38.XML")
                If SetupInfo38.IPAddress.ToString().Contains("Slave") Or SetupInfo38.IPAddress.ToString().Contains("Server") Then
                    ControllerExists38 = True
                    LastSerialComs = 38
                End If
                Display.SecurityMenus(SetupInfo38)
            End If

            If File.Exists(settingsPath & "\SettingsWELVIMEX39.XML") Then
                SetupInfo39 = GetSetupInfo.ReadFile(SetupInfo39, "SettingsWELVIMEX39.XML")
                If SetupInfo39.IPAddress.ToString().Contains("Slave") Or SetupInfo39.IPAddress.ToString().Contains("Server") Then
                    ControllerExists39 = True
                    LastSerialComs = 39
                End If
                Display.SecurityMenus(SetupInfo39)
            End If

            If File.Exists(settingsPath & "\SettingsWELVIMEX40.XML") Then
                SetupInfo40 = GetSetupInfo.ReadFile(SetupInfo40, "SettingsWELVIMEX40.XML")
                If SetupInfo40.IPAddress.ToString().Contains("Slave") Or SetupInfo40.IPAddress.ToString().Contains("Server") Then
                    ControllerExists40 = True
                    LastSerialComs = 40
                End If
                Display.SecurityMenus(SetupInfo40)
            End If

            If File.Exists(settingsPath & "\SettingsWELVIMEX41.XML") Then
                SetupInfo41 = GetSetupInfo.ReadFile(SetupInfo41, "SettingsWELVIMEX41.XML")
                If SetupInfo41.IPAddress.ToString().Contains("Slave") Or SetupInfo41.IPAddress.ToString().Contains("Server") Then
                    ControllerExists41 = True
                    LastSerialComs = 41
                End If
                Display.SecurityMenus(SetupInfo41)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX42.XML") Then
                SetupInfo42 = GetSetupInfo.ReadFile(SetupInfo42, "SettingsWELVIMEX42.XML")
                If SetupInfo42.IPAddress.ToString().Contains("Slave") Or SetupInfo42.IPAddress.ToString().Contains("Server") Then
                    ControllerExists42 = True
                    LastSerialComs = 42
                End If
                Display.SecurityMenus(SetupInfo42)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX43.XML") Then
                SetupInfo43 = GetSetupInfo.ReadFile(SetupInfo43, "SettingsWELVIMEX43.XML")
                If SetupInfo43.IPAddress.ToString().Contains("Slave") Or SetupInfo43.IPAddress.ToString().Contains("Server") Then
                    ControllerExists43 = True
                    LastSerialComs = 43
                End If
                Display.SecurityMenus(SetupInfo43)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX44.XML") Then
                SetupInfo44 = GetSetupInfo.ReadFile(SetupInfo44, "SettingsWELVIMEX44.XML")
                If SetupInfo44.IPAddress.ToString().Contains("Slave") Or SetupInfo44.IPAddress.ToString().Contains("Server") Then
                    ControllerExists44 = True
                    LastSerialComs = 44
                End If
                Display.SecurityMenus(SetupInfo44)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX45.XML") Then
                SetupInfo45 = GetSetupInfo.ReadFile(SetupInfo45, "SettingsWELVIMEX45.XML")
                If SetupInfo45.IPAddress.ToString().Contains("Slave") Or SetupInfo45.IPAddress.ToString().Contains("Server") Then
                    ControllerExists45 = True
                    LastSerialComs = 45
                End If
                Display.SecurityMenus(SetupInfo45)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX46.XML") Then
                SetupInfo46 = GetSetupInfo.ReadFile(SetupInfo46, "SettingsWELVIMEX46.XML")
                If SetupInfo46.IPAddress.ToString().Contains("Slave") Or SetupInfo46.IPAddress.ToString().Contains("Server") Then
                    ControllerExists46 = True
                    LastSerialComs = 46
                End If
                Display.SecurityMenus(SetupInfo46)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX47.XML") Then
                SetupInfo47 = GetSetupInfo.ReadFile(SetupInfo47, "SettingsWELVIMEX47.XML")
                If SetupInfo47.IPAddress.ToString().Contains("Slave") Or SetupInfo47.IPAddress.ToString().Contains("Server") Then
                    ControllerExists47 = True
                    LastSerialComs = 47
                End If
                Display.SecurityMenus(SetupInfo47)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX48.XML") Then
                SetupInfo48 = GetSetupInfo.ReadFile(SetupInfo48, "SettingsWELVIMEX48.XML")
                If SetupInfo48.IPAddress.ToString().Contains("Slave") Or SetupInfo48.IPAddress.ToString().Contains("Server") Then
                    ControllerExists48 = True
                    LastSerialComs = 48
                End If
                Display.SecurityMenus(SetupInfo48)
            End If
            If File.Exists(settingsPath & "\SettingsWELVIMEX49.XML") Then
                SetupInfo49 = GetSetupInfo.ReadFile(SetupInfo49, "SettingsWELVIMEX49.XML")
                If SetupInfo49.IPAddress.ToString().Contains("Slave") Or SetupInfo49.IPAddress.ToString().Contains("Server") Then
                    ControllerExists49 = True
                    LastSerialComs = 49
                End If
                Display.SecurityMenus(SetupInfo49)
            End If
            ' Slot 50 is the last one read. A settings file numbered above 50 in the folder is
            ' ignored by refresh.
            If File.Exists(settingsPath & "\SettingsWELVIMEX50.XML") Then
                SetupInfo50 = GetSetupInfo.ReadFile(SetupInfo50, "SettingsWELVIMEX50.XML")
                If SetupInfo50.IPAddress.ToString().Contains("Slave") Or SetupInfo50.IPAddress.ToString().Contains("Server") Then
                    ControllerExists50 = True
                    LastSerialComs = 50
                End If
                Display.SecurityMenus(SetupInfo50)
            End If

            ' Messaging is restarted only while the server-off picture box is hidden. When that
            ' indicator is visible, refresh reloads settings but leaves messaging alone. The call
            ' follows the settings loop, so it runs after all slots and the LastSerialComs and
            ' ControllerExists flags are updated.
            If Not ServerOffPxBx.Visible Then
                mqtt_autostart()
            End If

            ' The web grid is emptied before GridView is called, so its rows are rebuilt rather
            ' than appended to the previous display. This happens after the settings reload, so
            ' the rebuild sees the slots just loaded.
            WebGridView2.Rows.Clear()
            Populate.GridView()
            ' The confirmation box is modal and blocks until dismissed, so RefreshFlag stays True
            ' until the user closes it. On an auto-detect refresh the flag is consumed here
            ' instead, and the next manual refresh shows the message again.
            If Not AutoDetectFlag Then
                MessageBox.Show("Refresh Completed!")
            Else
                AutoDetectFlag = False
            End If

            ' Reached only when no exception occurred. The Catch resets RefreshFlag, the progress
            ' bar and the label on the failure path.
            RefreshFlag = False


        Catch ex As Exception
            DataViewProgressBar1.Visible = False
            ProgressBarLabel1.Visible = False
            MessageBox.Show(ex.Message)
            RefreshFlag = False
        End Try

    End Sub


    ''' <summary>
    ''' Opens the F4 setup window with no RemoveFlag check, unlike the menu handler below. It has no
    ''' Handles clause.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)

        F4Setup.Show()

    End Sub

    ''' <summary>
    ''' Opens the F4 setup window to add a controller, but only while RemoveFlag is False. Once
    ''' RemoveFlag is True, every click shows the restart message instead, until the application is
    ''' restarted and the field returns to its default.
    ''' </summary>
    Private Sub AddNewLegacyF4OnlineToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddNewF4MenuItem.Click

        If RemoveFlag = False Then

            ' Show is modeless and returns at once, so the main form stays usable while the setup
            ' window is open.
            F4Setup.Show()
        Else
            MessageBox.Show("Please restart ProcessView to add another Controller!")
        End If
    End Sub

    ''' <summary>
    ''' Opens the scanner setup window modelessly. It has no Handles clause.
    ''' </summary>
    Private Sub ScannerToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ScanSetup.Show()
    End Sub

    ''' <summary>
    ''' Opens the sensor label alert setup window modelessly. Like the scanner handler, it has no
    ''' Handles clause.
    ''' </summary>
    Private Sub SensorLabelAlertsSetupToolStripMenuItem_Click(sender As Object, e As EventArgs)


        Setup.Show()
    End Sub


End Class
