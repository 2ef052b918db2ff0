Imports System.IO
Imports System.IO.Ports
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Net

Partial Public Class MCT4Setup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each step has its own Try block, so a failure shows a message box and the later steps still
    ''' run; an exception outside those blocks is caught at the end and shown in a message box.
    ''' </summary>
    Protected Overridable Sub ExitButton_Click(sender As Object, e As EventArgs) Handles ExitButton.Click
        Dim SetupName As String = ""
        ' The name was checked when its box was left, and the form closes at the end of this
        ' handler. Closing checks it no more (Mono's Close validates every box, Windows only the
        ' focused one), so the name just saved is not taken for a duplicate.
        NameTxtBx.CausesValidation = False
        Dim Rowcount As Int16 = MainStartup.DataGridView1.RowCount
        Dim F4tnumber As Int16

        ' The default controller number is one past the grid row count, for example 3 rows gives
        ' 4; it is replaced by SetupInfoTemp.WelvimexNumber when a setup record exists.
        F4tnumber = MainStartup.DataGridView1.RowCount + 1

        ' Created up front but placed into MainTab only after the settings XML is saved
        ' successfully; on every other path it is never attached.
        Dim NewTab As New TabPage
        ' Passed to StartPolling and cleared again before the form closes.
        Dim OnlineMode As Boolean = False

        ' Passed to MCT4SaveSetupValues on both paths; the menu XML written later serializes
        ' MainStartup.Menus instead.
        Dim SaveMenus As New MenuMgr

        ' Cache Directory

        Dim pathstring As String

        Const SettingsFolder As String = "ProcessView\Settings"
        ' Resolves to ProcessView\Settings under the machine-wide common application data folder
        ' shared by all users; both the numbered settings files and the menu file are written
        ' here.
        pathstring = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), SettingsFolder)

        Try
            If (Not SetupInfoTemp Is Nothing) Then
                F4tnumber = SetupInfoTemp.WelvimexNumber
                MainStartup.FirstTimeFlag2 = 1

                SaveSetupInfo = SetupInfoTemp

                ' Hands every collaborator of this form to SelectForm.Used, keyed by the
                ' controller number; SetupName is reassigned later only when the com port table is
                ' copied into another controller's file.
                SelectForm.Used(SetupInfoTemp.WelvimexNumber, ControlMain, ComPort, SetupInfoTemp, Control, Alarm1, Alarm2, SetupName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, _
                                                ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                SetupInfoTemp = SaveSetupInfo

                'Save setup information
                If AlarmTab.TabPages.Count = 4 Then
                    MainStartup.FirstTimeFlag = True
                    ' Writes back the controller number captured earlier, so the saved file name
                    ' SettingsWELVIMEX<n>.XML uses that same n even if the calls above changed the
                    ' record.
                    SetupInfoTemp.WelvimexNumber = F4tnumber
                    SetupInfoTemp.WELVIMEXRowNumber = F4tnumber - 1
                    SetupInfoTemp.F4ChannelNumber = 20
                    ' Initializes the controller from the record, ControlMain and this form before
                    ' the values are saved and polling starts.
                    SetupExit2.MCT4Init(SetupInfoTemp, ControlMain, Me, Control, DataLogSetup, DataLogSettingsTemp)

                    ' Runs before polling, so it happens whether or not the poll succeeds.
                    SaveSettings.MCT4SaveSetupValues(SetupInfoTemp, ControlMain, SaveMenus)
                    ' The Boolean result picks the branch: True saves the files, updates the grids
                    ' and adds the tab, while False reports the communication error and removes
                    ' the new entry.
                    If GetProfileValues.StartPolling(Me.ComPort, Me.SetupInfoTemp, ControlMain, Me.Control, Me.SetupGraph, DataLogSetup,
                                                ProfileEditor, OnlineMode) Then

                        ' Menu items are captured before the three menu flags are set on the
                        ' record and before DisplayAllMenus runs.
                        SaveMenuPw.MenuItems()

                        SetupInfoTemp.TuneNode = TuneMenu
                        SetupInfoTemp.Alarms14Node = Alarm14Menu
                        SetupInfoTemp.Alarms58Node = Alarm58Menu

                        Display.DisplayAllMenus(SetupInfoTemp)

                        ' For example, WelvimexNumber 3 gives SettingsWELVIMEX3.XML; the number is
                        ' concatenated as text with no padding.
                        FileName1 = "SettingsWELVIMEX" & SetupInfoTemp.WelvimexNumber & ".XML"

                        'Save Setup Settings
                        Try
                            Dim SettingsPath As String

                            Try
                                ' Creates the folder on first use and clears its read-only
                                ' attribute; a failure here only shows a message, and the save
                                ' below is still attempted.
                                If Not System.IO.Directory.Exists(pathstring) Then
                                    System.IO.Directory.CreateDirectory(pathstring)
                                    Dim dInfo As New DirectoryInfo(pathstring)
                                    ' And Not FileAttributes.ReadOnly keeps every other attribute
                                    ' bit and clears only the read-only bit.
                                    dInfo.Attributes = dInfo.Attributes And Not FileAttributes.ReadOnly
                                End If

                            Catch exDir2 As Exception
                                MessageBox.Show(ReadException(exDir2) & "Directory Create Error 1")
                            End Try

                            SettingsPath = System.IO.Path.Combine(pathstring, FileName1)

                            Try

                                ' The grid, web grid and tab updates below run only when SaveXML
                                ' returns True; a False result skips them without any message.
                                If File1.SaveXML(SettingsPath, SetupInfoTemp, GetType(SetupInfo)) Then
                                    'change text in the datagrid
                                    Try
                                        ' WELVIMEXRowNumber indexes rows in both DataGridView1 and
                                        ' WebGridView2, so the same row index must describe this
                                        ' controller in both grids.
                                        MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("WelvimexName").Value = SetupInfoTemp.WelvimexName.ToString
                                        MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("NetworkAddress").Value = SetupInfoTemp.IPAddress.ToString

                                        SetupInfoTemp.WelvimexName = NameTxtBx.Text
                                    Catch ex As Exception
                                        MessageBox.Show(ReadException(ex) & " " & SetupInfoTemp.WelvimexName.ToString & " " & SetupInfoTemp.IPAddress.ToString)
                                    End Try

                                    'change test in gridview1 
                                    Try
                                        MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("ControllerName").Value = SetupInfoTemp.WelvimexName
                                    Catch ex1 As Exception
                                        MessageBox.Show(ReadException(ex1) & "Web Grid Error")

                                    End Try

                                    ' place the welvimex name on the screen 
                                    Try
                                        ' Keeps tabs in controller order: with 5 tabs, controller
                                        ' 3 is inserted at index 3, while controller 5 or higher
                                        ' is appended at the end.
                                        If F4tnumber < MainStartup.MainTab.TabPages.Count Then
                                            MainStartup.MainTab.TabPages.Insert(F4tnumber, NewTab)  'inserts a new tab at the position of the current welvimexNumber
                                        Else
                                            MainStartup.MainTab.TabPages.Add(NewTab) ' adds a new tab to the tab control
                                        End If

                                    Catch ex2 As Exception
                                        MessageBox.Show(ReadException(ex2) & " " & F4tnumber.ToString & " " & MainStartup.MainTab.TabPages.Count.ToString)
                                    End Try

                                    ' Runs even if the insert above failed; ControlMain is made
                                    ' visible only after it is hosted in the tab.
                                    Try
                                        NewTab.Text = SetupInfoTemp.WelvimexName
                                        NewTab.Controls.Add(ControlMain)
                                        ControlMain.Visible = True
                                    Catch ex3 As Exception
                                        MessageBox.Show(ReadException(ex3) & "New Tab Create Error")
                                    End Try

                                End If
                            Catch ex As Exception
                                MessageBox.Show(ReadException(ex) & " " & SettingsPath & " " & SetupInfoTemp.IPAddress & " " & F4tnumber.ToString)
                            End Try

                            ' Since we are saving do to the fact that there was not a com port read 
                            ' Then update then com port setup in the welviMex settings menu

                            Dim CounterArray(0 To 49) As Int32
                            ' Copies the first 50 entries of the record's com port table into a
                            ' local buffer, so the record's table must hold at least 50 elements.
                            ' The buffer then feeds both the MainStartup array for this controller
                            ' and the com port owner's settings file below.
                            Array.Copy(SetupInfoTemp.ComPortArray, CounterArray, CounterArray.Length)
                            ' Picks the MainStartup array by controller number 1 to 50, and any
                            ' other number matches no case and updates nothing. Each copy uses the
                            ' target array's length, so a target must hold no more than the
                            ' buffer's elements.
                            Select Case SetupInfoTemp.WelvimexNumber
                                Case 1
                                    Array.Copy(CounterArray, MainStartup.ComPortArray1, MainStartup.ComPortArray1.Length)
                                Case 2
                                    Array.Copy(CounterArray, MainStartup.ComPortArray2, MainStartup.ComPortArray2.Length)
                                Case 3
                                    Array.Copy(CounterArray, MainStartup.ComPortArray3, MainStartup.ComPortArray3.Length)
                                Case 4
                                    Array.Copy(CounterArray, MainStartup.ComPortArray4, MainStartup.ComPortArray4.Length)
                                Case 5
                                    Array.Copy(CounterArray, MainStartup.ComPortArray5, MainStartup.ComPortArray5.Length)
                                Case 6
                                    Array.Copy(CounterArray, MainStartup.ComPortArray6, MainStartup.ComPortArray6.Length)
                                Case 7
                                    Array.Copy(CounterArray, MainStartup.ComPortArray7, MainStartup.ComPortArray7.Length)
                                Case 8
                                    Array.Copy(CounterArray, MainStartup.ComPortArray8, MainStartup.ComPortArray8.Length)
                                Case 9
                                    Array.Copy(CounterArray, MainStartup.ComPortArray9, MainStartup.ComPortArray9.Length)
                                Case 10
                                    Array.Copy(CounterArray, MainStartup.ComPortArray10, MainStartup.ComPortArray10.Length)
                                Case 11
                                    Array.Copy(CounterArray, MainStartup.ComPortArray11, MainStartup.ComPortArray11.Length)
                                Case 12
                                    Array.Copy(CounterArray, MainStartup.ComPortArray12, MainStartup.ComPortArray12.Length)
                                Case 13
                                    Array.Copy(CounterArray, MainStartup.ComPortArray13, MainStartup.ComPortArray13.Length)
                                Case 14
                                    Array.Copy(CounterArray, MainStartup.ComPortArray14, MainStartup.ComPortArray14.Length)
                                Case 15
                                    Array.Copy(CounterArray, MainStartup.ComPortArray15, MainStartup.ComPortArray15.Length)
                                Case 16
                                    Array.Copy(CounterArray, MainStartup.ComPortArray16, MainStartup.ComPortArray16.Length)
                                Case 17
                                    Array.Copy(CounterArray, MainStartup.ComPortArray17, MainStartup.ComPortArray17.Length)
                                Case 18
                                    Array.Copy(CounterArray, MainStartup.ComPortArray18, MainStartup.ComPortArray18.Length)
                                Case 19
                                    Array.Copy(CounterArray, MainStartup.ComPortArray19, MainStartup.ComPortArray19.Length)
                                Case 20
                                    Array.Copy(CounterArray, MainStartup.ComPortArray20, MainStartup.ComPortArray20.Length)
                                Case 21
                                    Array.Copy(CounterArray, MainStartup.ComPortArray21, MainStartup.ComPortArray21.Length)
                                Case 22
                                    Array.Copy(CounterArray, MainStartup.ComPortArray22, MainStartup.ComPortArray22.Length)
                                Case 23
                                    Array.Copy(CounterArray, MainStartup.ComPortArray23, MainStartup.ComPortArray23.Length)
                                Case 24
                                    Array.Copy(CounterArray, MainStartup.ComPortArray24, MainStartup.ComPortArray24.Length)
                                Case 25
                                    Array.Copy(CounterArray, MainStartup.ComPortArray25, MainStartup.ComPortArray25.Length)
                                Case 26
                                    Array.Copy(CounterArray, MainStartup.ComPortArray26, MainStartup.ComPortArray26.Length)
                                Case 27
                                    Array.Copy(CounterArray, MainStartup.ComPortArray27, MainStartup.ComPortArray27.Length)
                                Case 28
                                    Array.Copy(CounterArray, MainStartup.ComPortArray28, MainStartup.ComPortArray28.Length)
                                Case 29
                                    Array.Copy(CounterArray, MainStartup.ComPortArray29, MainStartup.ComPortArray29.Length)
                                Case 30
                                    Array.Copy(CounterArray, MainStartup.ComPortArray30, MainStartup.ComPortArray30.Length)
                                Case 31
                                    Array.Copy(CounterArray, MainStartup.ComPortArray31, MainStartup.ComPortArray31.Length)
                                Case 32
                                    Array.Copy(CounterArray, MainStartup.ComPortArray32, MainStartup.ComPortArray32.Length)
                                Case 33
                                    Array.Copy(CounterArray, MainStartup.ComPortArray33, MainStartup.ComPortArray33.Length)
                                Case 34
                                    Array.Copy(CounterArray, MainStartup.ComPortArray34, MainStartup.ComPortArray34.Length)
                                Case 35
                                    Array.Copy(CounterArray, MainStartup.ComPortArray35, MainStartup.ComPortArray35.Length)
                                Case 36
                                    Array.Copy(CounterArray, MainStartup.ComPortArray36, MainStartup.ComPortArray36.Length)
                                Case 37
                                    Array.Copy(CounterArray, MainStartup.ComPortArray37, MainStartup.ComPortArray37.Length)
                                Case 38
                                    Array.Copy(CounterArray, MainStartup.ComPortArray38, MainStartup.ComPortArray38.Length)
                                Case 39
                                    Array.Copy(CounterArray, MainStartup.ComPortArray39, MainStartup.ComPortArray39.Length)
                                Case 40
                                    Array.Copy(CounterArray, MainStartup.ComPortArray40, MainStartup.ComPortArray40.Length)
                                Case 41
                                    Array.Copy(CounterArray, MainStartup.ComPortArray41, MainStartup.ComPortArray41.Length)
                                Case 42
                                    Array.Copy(CounterArray, MainStartup.ComPortArray42, MainStartup.ComPortArray42.Length)
                                Case 43
                                    Array.Copy(CounterArray, MainStartup.ComPortArray43, MainStartup.ComPortArray43.Length)
                                Case 44
                                    Array.Copy(CounterArray, MainStartup.ComPortArray44, MainStartup.ComPortArray44.Length)
                                Case 45
                                    Array.Copy(CounterArray, MainStartup.ComPortArray45, MainStartup.ComPortArray45.Length)
                                Case 46
                                    Array.Copy(CounterArray, MainStartup.ComPortArray46, MainStartup.ComPortArray46.Length)
                                Case 47
                                    Array.Copy(CounterArray, MainStartup.ComPortArray47, MainStartup.ComPortArray47.Length)
                                Case 48
                                    Array.Copy(CounterArray, MainStartup.ComPortArray48, MainStartup.ComPortArray48.Length)
                                Case 49
                                    Array.Copy(CounterArray, MainStartup.ComPortArray49, MainStartup.ComPortArray49.Length)
                                Case 50
                                    Array.Copy(CounterArray, MainStartup.ComPortArray50, MainStartup.ComPortArray50.Length)

                            End Select

                            'Save Menu Settings
                            Try
                                ' A single menu file is shared by all controllers, unlike the
                                ' numbered settings files.
                                Dim SettingsFileM As String = "SettingsF4TM.XML"

                                Try

                                    ' Rebuilt from the same constant, so it equals the earlier
                                    ' folder path.
                                    pathstring = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), SettingsFolder)
                                    SettingsPath = System.IO.Path.Combine(pathstring, SettingsFileM)

                                    If Not System.IO.Directory.Exists(pathstring) Then
                                        System.IO.Directory.CreateDirectory(pathstring)
                                    End If

                                    ' When no menu file exists yet, the menus are displayed and
                                    ' captured from this record before MainStartup.Menus is
                                    ' written.
                                    If Not System.IO.File.Exists(SettingsPath) Then
                                        Display.DisplayAllMenus(SetupInfoTemp)
                                        SaveMenuPw.MenuItems()
                                    End If

                                    ' A False result shows a message but does not stop the com
                                    ' port step below.
                                    If Not File1.SaveXML(SettingsPath, MainStartup.Menus, GetType(MenuMgr)) Then
                                        MessageBox.Show("Save XML File Error")
                                    End If

                                Catch exDir2 As Exception
                                    MessageBox.Show(ReadException(exDir2) & "Directory Create Error 3")
                                End Try

                                ' When the com port belongs to another controller number, that
                                ' controller's settings file is read, its com port table is
                                ' overwritten with the local buffer and the file is saved back, so
                                ' both files carry the same table. For example, controller 4 on
                                ' the port of controller 2 rewrites SettingsWELVIMEX2.XML, and
                                ' SetupInfoTemp then refers to the record read from that file.
                                If SetupInfoTemp.WelvimexNumber <> SetupInfoTemp.ComPortNumber Then
                                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfoTemp, "SettingsWELVIMEX" & SetupInfoTemp.ComPortNumber & ".XML")
                                    Array.Copy(CounterArray, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)

                                    ' save setup information
                                    SetupName = "SettingsWELVIMEX" & SetupInfoTemp.ComPortNumber & ".XML"
                                    SettingsPath = System.IO.Path.Combine(pathstring, SetupName)
                                    ' The result is not checked; an exception here lands in the
                                    ' Read File Error handler.
                                    File1.SaveXML(SettingsPath, SetupInfoTemp, GetType(SetupInfo))
                                End If

                            Catch ex As Exception
                                MessageBox.Show(ReadException(ex) & "Read File Error")
                            End Try


                        Catch ex As Exception
                            MessageBox.Show(ReadException(ex))
                        End Try

                        ' Runs after any successful poll, even if a save step above showed an
                        ' error.
                        MainStartup.LoginMenuItem1.Visible = True
                        MainStartup.LogoutMenuItem.Visible = True

                        ' ServiceNotification shows the box on the active desktop even though no
                        ' owner window is given.
                        MessageBox.Show("Setup Saved", "Save", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification)


                    Else
                        ' The two diagnostic codes and the controller number are appended with no
                        ' separator; for example, codes 5 and 7 with controller 3 read 573.
                        MessageBox.Show("WELVIMEX Communication Error, it will not be activated. Please give it another try! Com Error Code: " _
                                        & ComPort.GetLastError().ToString & " Diagnostic Code: " & ControlMain.DiagnosticCode.ToString _
                                        & ControlMain.DiagnosticCode2.ToString & SetupInfoTemp.WelvimexNumber.ToString)

                        Try
                            ' Removes the last grid row, taken as the entry added for this
                            ' controller; on an empty grid the exception is ignored by the empty
                            ' Catch.
                            MainStartup.DataGridView1.Rows.RemoveAt(MainStartup.DataGridView1.Rows.Count - 1)
                        Catch
                        End Try

                        ' Passes F4tnumber - 1 as a zero-based index for this controller; for
                        ' example, controller 4 maps to index 3.
                        RemoveArray.Item(SetupInfoTemp, F4tnumber - 1, SetupInfoTemp.ComPortArray)

                        ' When only one row remains and its NetworkAddress is empty, login is
                        ' disabled, refresh is hidden and a fresh blank row is added.
                        If MainStartup.DataGridView1.Rows.Count = 1 Then
                            If MainStartup.DataGridView1.Rows(0).Cells("NetworkAddress").Value = "" Then
                                MainStartup.LoginMenuItem1.Enabled = False
                                MainStartup.RefreshBtn.Visible = False
                                MainStartup.DataGridView1.Rows.Add()
                            End If
                        End If
                    End If

                Else
                    ' With any page count other than four, only the setup values are saved;
                    ' nothing is polled, written to XML or added as a tab.
                    SaveSettings.MCT4SaveSetupValues(SetupInfoTemp, ControlMain, SaveMenus)
                    F4tnumber = MainStartup.DataGridView1.RowCount + 1
                End If

                ' Drops a trailing row whose WelvimexName is empty but never the only remaining row;
                ' for example, with 3 rows, index 2 is checked.
                Try
                    If MainStartup.DataGridView1.Rows.Count - 1 <> 0 Then
                        If MainStartup.DataGridView1.Rows(MainStartup.DataGridView1.Rows.Count - 1).Cells("WelvimexName").Value = "" Then
                            MainStartup.DataGridView1.Rows.RemoveAt(MainStartup.DataGridView1.Rows.Count - 1)
                        End If
                    End If
                Catch
                End Try

                ' Both flags are cleared on every path that reaches here, and then the form
                ' closes.
                MainStartup.MonitorEdit = False 'set monitor edit flag to false
                OnlineMode = False

                Me.Close()
            End If
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ReadException(ex) & "Setup Save Error")
        End Try
    End Sub

    ''' <summary>
    ''' Builds one message from an exception and, recursively, from each inner exception, separated
    ''' by a CRLF, a dashed line and a CRLF. For example, an outer A with an inner B gives A, the
    ''' separator, then B, with no types or stack traces included.
    ''' </summary>
    Public Function ReadException(ByVal ex As Exception) As String
        Dim errorString As String = ex.Message
        If (ex.InnerException IsNot Nothing) Then
            errorString &= vbCrLf & "---------" & vbCrLf & ReadException(ex.InnerException)
        End If

        Return errorString
    End Function
End Class
