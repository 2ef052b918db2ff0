Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Drawing.Printing
Imports PdfSharpCore.Pdf
Imports PdfSharpCore.Drawing

Partial Public Class Setup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Commits the settings held in SetupInfoTemp when the setup screen's exit button is pressed,
    ''' then decides whether the form may close. With five setup tab pages it polls the controller,
    ''' builds the menus, writes the controller's settings XML and the shared menu XML, updates both
    ''' MainStartup grids, adds a main tab hosting ControlMain and copies the port array into
    ''' MainStartup. If the poll fails, the new grid row is rolled back instead. Any other tab count
    ''' only saves the edited values. Both paths then stop scanning, save addresses and close, and a
    ''' final check asks for confirmation when both profile-linked loops are set to NO.
    ''' </summary>
    Private Sub ExitButton_Click(sender As System.Object, e As System.EventArgs) Handles ExitButton.Click
        Dim SettingsFileName As String = ""
        Dim Test18 As Short = CShort(MainStartup.DataGridView1.RowCount)
        ' Starts as the next row position, but inside the save path it is replaced by the
        ' controller number; the other branch resets it again.
        Dim ControllerNumber As Short = CShort(MainStartup.DataGridView1.RowCount + 1)
        Dim OnlineMode As Boolean = False
        Dim NewTab As New TabPage
        Dim Menu11 As New MenuMgr
        Dim SetupPath As String = System.IO.Path.Combine(System.Environment.GetFolderPath(
        Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        Dim Result As DialogResult
        Try
            ' Without a settings object, nothing is saved and only the loop check below decides
            ' whether the form closes.
            If SetupInfoTemp IsNot Nothing Then
                ' The scan timer is stopped before anything is saved: its tick points ComPort and
                ' SetupInfoTemp at the first slot without a settings file, which once this save
                ' has written one is the next, empty slot.
                WELVIMEXScanTimer.Enabled = False
                ControllerNumber = CShort(SetupInfoTemp.WelvimexNumber)
                MainStartup.FirstTimeFlag2 = 1
                ' SetupInfoTemp is passed to SelectForm.Used and then reassigned from this copy,
                ' so the code below works on the object reference held before the call.
                SaveSetupInfo = SetupInfoTemp
                SelectForm.Used(SetupInfoTemp.WelvimexNumber, ControlMain, ComPort, SetupInfoTemp, Control, Me.Alarm1, Me.Alarm2, SettingsFileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit,
               Me.SoftAlarms, Me.ProfileEditor, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, ReportSettingsTemp, Me.Tolerance, Me.PidSets)
                SetupInfoTemp = SaveSetupInfo
                ' Five pages marks the full setup of a controller being added; any other count
                ' takes the edit-only branch, which does no polling, writes no XML and creates no
                ' tab.
                If SetupTab.TabPages.Count = 5 Then 'for second profile edit screen
                    MainStartup.FirstTimeFlag = True
                    ' Puts back the controller number captured before SelectForm.Used and starts
                    ' from channel 0, because the save and polling calls that follow key on these
                    ' values.
                    SetupInfoTemp.WelvimexNumber = ControllerNumber
                    SetupInfoTemp.WELVIMEXRowNumber = ControllerNumber - 1
                    SetupInfoTemp.F4ChannelNumber = 0
                    SaveSettings.SaveSetupValues(SetupInfoTemp, ControlMain, Menu11)
                    SetupExit2.Init(SetupInfoTemp, ControlMain, Me)
                    SetupExit2.SaveAdresses(SetupInfoTemp, ControlMain, Control, Me.Alarm1, Me.Alarm2, Me.SetupGraph, Me.Tune, Me.DataLogSetup, Me.SoftAlarms, ComPort, Me.ProfileEditor, Me.Variables)
                    ' Everything below, including the XML writes, the grid updates and the new
                    ' tab, runs only if this poll returns True; otherwise the error branch removes
                    ' the grid row.
                    If GetProfileValues.StartPolling(ComPort, SetupInfoTemp, ControlMain, Control, Me.SetupGraph, Me.DataLogSetup, Me.ProfileEditor, OnlineMode) = True Then
                        ' The four loop checkbox states are copied only after communication
                        ' succeeded, so they are written to the XML together with the values that
                        ' were read.
                        SetupInfoTemp.LP1CkBx = LP1CkBx.Checked
                        SetupInfoTemp.LP2CkBx = LP2CkBx.Checked
                        SetupInfoTemp.LP3CkBx = LP3CkBx.Checked
                        SetupInfoTemp.LP4CkBx = LP4CkBx.Checked
                        ' The menus must exist before all parameters are read and before the menu
                        ' nodes are stored on the settings object just below.
                        SaveMenuPw.MenuItems() 'put creation of the menus into a separate routine
                        ReadAllParameters.StartPolling(ComPort, SetupInfoTemp, ControlMain)
                        ' The tune and alarm menu nodes are attached before SaveXML, so the
                        ' settings file holds the menus as displayed at this point.
                        SetupInfoTemp.TuneNode = TuneMenu
                        SetupInfoTemp.Alarms14Node = Alarm14Menu
                        SetupInfoTemp.Alarms58Node = Alarm58Menu
                        Display.DisplayAllMenus(SetupInfoTemp)
                        ' One settings file per controller, e.g. controller 3 is written as
                        ' SettingsWELVIMEX3.XML in the shared CommonApplicationData folder.
                        FileName1 = "SettingsWELVIMEX" & SetupInfoTemp.WelvimexNumber & ".XML"
                        Try
                            Try
                                ' The folder is created and its ReadOnly attribute cleared on
                                ' first use; a failure here is only reported, and the save below
                                ' is still attempted.
                                If Not Directory.Exists(SetupPath) Then
                                    Directory.CreateDirectory(SetupPath)
                                    Dim dirInfo As New DirectoryInfo(SetupPath)
                                    dirInfo.Attributes = dirInfo.Attributes And Not FileAttributes.ReadOnly
                                End If
                            Catch ex As Exception
                                MessageBox.Show(ReadException(ex) & "Directory Create Error 1")
                            End Try
                            Dim FullPath As String = Path.Combine(SetupPath, FileName1)
                            Try
                                ' The grid, web grid and tab updates run only when SaveXML returns
                                ' True; a False return skips them without a message.
                                If File1.SaveXML(FullPath, SetupInfoTemp, GetType(SetupInfo)) = True Then
                                    Try
                                        ' The row is chosen by WELVIMEXRowNumber, not by the last row.
                                        ' Each grid update has its own Try, so a failure in one
                                        ' grid still lets the next one and the tab creation run.
                                        MainStartup.DataGridView1.Rows(CInt(SetupInfoTemp.WELVIMEXRowNumber)).Cells("WelvimexName").Value = SetupInfoTemp.WelvimexName.ToString
                                        MainStartup.DataGridView1.Rows(CInt(SetupInfoTemp.WELVIMEXRowNumber)).Cells("NetworkAddress").Value = SetupInfoTemp.IPAddress.ToString
                                        SetupInfoTemp.WelvimexName = NameTxtBx.Text
                                    Catch ex As Exception
                                        MessageBox.Show(ReadException(ex) & " " & SetupInfoTemp.WelvimexName.ToString & " " & SetupInfoTemp.IPAddress.ToString)
                                    End Try
                                    Try
                                        MainStartup.WebGridView2.Rows(CInt(SetupInfoTemp.WELVIMEXRowNumber)).Cells("ControllerName").Value = SetupInfoTemp.WelvimexName
                                    Catch ex As Exception
                                        MessageBox.Show(ReadException(ex) & "Web Grid Error")
                                    End Try
                                    Try
                                        ' The controller number is used as the tab index when it
                                        ' is in range. For example, controller 2 with four
                                        ' existing pages is inserted at index 2, and controller 6
                                        ' with four pages is appended at the end.
                                        If ControllerNumber < MainStartup.MainTab.TabPages.Count Then
                                            MainStartup.MainTab.TabPages.Insert(ControllerNumber, NewTab)
                                        Else
                                            MainStartup.MainTab.TabPages.Add(NewTab)
                                        End If
                                    Catch ex As Exception
                                        MessageBox.Show(ReadException(ex) & " " & ControllerNumber.ToString & " " & MainStartup.MainTab.TabPages.Count.ToString)
                                    End Try
                                    Try
                                        NewTab.Text = SetupInfoTemp.WelvimexName
                                        ' ControlMain is moved into the new tab, so the same
                                        ' control object seen on the setup screen becomes the
                                        ' controller's main view.
                                        NewTab.Controls.Add(ControlMain)
                                        ControlMain.Visible = True
                                    Catch ex As Exception
                                        MessageBox.Show(ReadException(ex) & "New Tab Create Error")
                                    End Try
                                End If
                            Catch ex As Exception
                                MessageBox.Show(ReadException(ex) & " " & FullPath & " " & SetupInfoTemp.IPAddress & " " & ControllerNumber.ToString)
                            End Try
                            ' The buffer holds 50 entries. Array.Copy throws if the source
                            ' ComPortArray has fewer than 50 elements, and that exception lands in
                            ' the outer handler, which skips the menu save.
                            Dim PortArrayCopy As Integer() = New Integer(49) {}
                            Array.Copy(SetupInfoTemp.ComPortArray, PortArrayCopy, PortArrayCopy.Length) 'target.length is always the smaller of the two
                            ' Each controller number from 1 to 50 has its own MainStartup array,
                            ' and any other number copies nothing. Each copy uses the
                            ' destination's length, so a destination longer than 50 would throw.
                            Select Case SetupInfoTemp.WelvimexNumber
                                Case 1
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray1, MainStartup.ComPortArray1.Length)
                                Case 2
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray2, MainStartup.ComPortArray2.Length)
                                Case 3
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray3, MainStartup.ComPortArray3.Length)
                                Case 4
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray4, MainStartup.ComPortArray4.Length)
                                Case 5
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray5, MainStartup.ComPortArray5.Length)
                                Case 6
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray6, MainStartup.ComPortArray6.Length)
                                Case 7
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray7, MainStartup.ComPortArray7.Length)
                                Case 8
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray8, MainStartup.ComPortArray8.Length)
                                Case 9
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray9, MainStartup.ComPortArray9.Length)
                                Case 10
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray10, MainStartup.ComPortArray10.Length)
                                Case 11
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray11, MainStartup.ComPortArray11.Length)
                                Case 12
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray12, MainStartup.ComPortArray12.Length)
                                Case 13
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray13, MainStartup.ComPortArray13.Length)
                                Case 14
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray14, MainStartup.ComPortArray14.Length)
                                Case 15
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray15, MainStartup.ComPortArray15.Length)
                                Case 16
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray16, MainStartup.ComPortArray16.Length)
                                Case 17
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray17, MainStartup.ComPortArray17.Length)
                                Case 18
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray18, MainStartup.ComPortArray18.Length)
                                Case 19
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray19, MainStartup.ComPortArray19.Length)
                                Case 20
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray20, MainStartup.ComPortArray20.Length)
                                Case 21
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray21, MainStartup.ComPortArray21.Length)
                                Case 22
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray22, MainStartup.ComPortArray22.Length)
                                Case 23
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray23, MainStartup.ComPortArray23.Length)
                                Case 24
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray24, MainStartup.ComPortArray24.Length)
                                Case 25
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray25, MainStartup.ComPortArray25.Length)
                                Case 26
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray26, MainStartup.ComPortArray26.Length)
                                Case 27
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray27, MainStartup.ComPortArray27.Length)
                                Case 28
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray28, MainStartup.ComPortArray28.Length)
                                Case 29
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray29, MainStartup.ComPortArray29.Length)
                                Case 30
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray30, MainStartup.ComPortArray30.Length)
                                Case 31
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray31, MainStartup.ComPortArray31.Length)
                                Case 32
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray32, MainStartup.ComPortArray32.Length)
                                Case 33
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray33, MainStartup.ComPortArray33.Length)
                                Case 34
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray34, MainStartup.ComPortArray34.Length)
                                Case 35
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray35, MainStartup.ComPortArray35.Length)
                                Case 36
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray36, MainStartup.ComPortArray36.Length)
                                Case 37
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray37, MainStartup.ComPortArray37.Length)
                                Case 38
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray38, MainStartup.ComPortArray38.Length)
                                Case 39
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray39, MainStartup.ComPortArray39.Length)
                                Case 40
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray40, MainStartup.ComPortArray40.Length)
                                Case 41
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray41, MainStartup.ComPortArray41.Length)
                                Case 42
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray42, MainStartup.ComPortArray42.Length)
                                Case 43
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray43, MainStartup.ComPortArray43.Length)
                                Case 44
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray44, MainStartup.ComPortArray44.Length)
                                Case 45
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray45, MainStartup.ComPortArray45.Length)
                                Case 46
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray46, MainStartup.ComPortArray46.Length)
                                Case 47
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray47, MainStartup.ComPortArray47.Length)
                                Case 48
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray48, MainStartup.ComPortArray48.Length)
                                Case 49
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray49, MainStartup.ComPortArray49.Length)
                                Case 50
                                    Array.Copy(PortArrayCopy, MainStartup.ComPortArray50, MainStartup.ComPortArray50.Length)
                            End Select
                            Try
                                ' All controllers share this single menu file, and it is rewritten
                                ' on every successful save.
                                Dim MenuFileName As String = "SettingsF4TM" & ".XML"
                                Try
                                    SetupPath = System.IO.Path.Combine(System.Environment.GetFolderPath(
             Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
                                    FullPath = Path.Combine(SetupPath, MenuFileName)
                                    If Not Directory.Exists(SetupPath) Then
                                        Directory.CreateDirectory(SetupPath) 'make sure path in c drive exists
                                    End If
                                    ' When the menu file does not exist yet, the menus are
                                    ' displayed and rebuilt again before MainStartup.Menus is
                                    ' written, so the first file is never created from empty
                                    ' menus.
                                    If Not File.Exists(FullPath) Then
                                        Display.DisplayAllMenus(SetupInfoTemp)
                                        SaveMenuPw.MenuItems()
                                    End If
                                    ' It is MainStartup.Menus that is saved, not the local Menu11
                                    ' handed to SaveSetupValues.
                                    If File1.SaveXML(FullPath, MainStartup.Menus, GetType(MenuMgr)) = False Then MessageBox.Show("Save XML File Error")
                                Catch ex As Exception
                                    MessageBox.Show(ReadException(ex) & "Directory Create Error 3")
                                End Try
                                ' When the controller number and ComPortNumber differ, the
                                ' settings file of controller ComPortNumber is read back, given
                                ' the same 50 port entries and saved again. From here on,
                                ' SetupInfoTemp holds that controller's settings, and the address
                                ' and communication calls further down use them.
                                If SetupInfoTemp.WelvimexNumber <> SetupInfoTemp.ComPortNumber Then
                                    SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfoTemp, "SettingsWELVIMEX" & SetupInfoTemp.ComPortNumber & ".XML") 'For security - there have been instances of cutout data after readall
                                    Array.Copy(PortArrayCopy, SetupInfoTemp.ComPortArray, SetupInfoTemp.ComPortArray.Length)
                                    SettingsFileName = "SettingsWELVIMEX" & SetupInfoTemp.ComPortNumber & ".XML"
                                    FullPath = Path.Combine(SetupPath, SettingsFileName)
                                    File1.SaveXML(FullPath, SetupInfoTemp, GetType(SetupInfo))
                                End If
                            Catch ex As Exception
                                MessageBox.Show(ReadException(ex) & "Read File Error")
                            End Try
                        Catch ex As Exception
                            MessageBox.Show(ReadException(ex))
                        End Try
                        ' The login and logout items are shown once the poll has succeeded, even
                        ' if one of the file writes above failed and only a message was shown.
                        MainStartup.LoginMenuItem1.Visible = True
                        MainStartup.LogoutMenuItem.Visible = True
                        MessageBox.Show("Setup Saved", "Save", MessageBoxButtons.OK, MessageBoxIcon.Information, _
                                     MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification)
                    Else
                        ' The two diagnostic codes and the controller number are joined with no
                        ' separator, so codes 3 and 12 for controller 2 appear as 3122.
                        MessageBox.Show("WELVIMEX Communication Error, it will not be activated. Please give it another try! Com Error Code: " & ComPort.GetLastError.ToString & " Diagnostic Code: " & ControlMain.DiagnosticCode.ToString & ControlMain.DiagnosticCode2.ToString & SetupInfoTemp.WelvimexNumber.ToString)
                        Try
                            ' The last grid row is dropped; an error here, such as an empty grid,
                            ' is ignored so that the port array is still rolled back.
                            MainStartup.DataGridView1.Rows.RemoveAt(MainStartup.DataGridView1.Rows.Count - 1)
                        Catch
                        End Try
                        ' RemoveArray.Item is given a zero-based position, the controller number
                        ' minus one, e.g. 2 for controller 3.
                        RemoveArray.Item(SetupInfoTemp, (ControllerNumber - 1), SetupInfoTemp.ComPortArray)
                        ' If the only remaining row has no network address, login and refresh are
                        ' disabled and an empty row is appended for the next entry.
                        If MainStartup.DataGridView1.Rows.Count = 1 Then
                            If MainStartup.DataGridView1.Rows(0).Cells("NetworkAddress").Value = "" Then
                                MainStartup.LoginMenuItem1.Enabled = False
                                MainStartup.RefreshBtn.Visible = False
                                MainStartup.DataGridView1.Rows.Add()
                            End If
                        End If
                    End If
                Else
                    SaveSettings.SaveSetupValues(SetupInfoTemp, ControlMain, Menu11)
                    SetupInfoTemp.Unit1 = PV1UnitsTxBx.Text
                    SetupInfoTemp.Unit2 = PV2UnitsTxBx.Text
                    ControllerNumber = CShort(MainStartup.DataGridView1.RowCount + 1)
                End If
                Try
                    ' A trailing row with an empty name is removed only when it is not the only
                    ' row. With three rows and row 2 unnamed, two rows remain.
                    Dim LastRowIndex As Integer = MainStartup.DataGridView1.Rows.Count - 1
                    If LastRowIndex <> 0 Then
                        If MainStartup.DataGridView1.Rows(LastRowIndex).Cells("WelvimexName").Value = "" Then MainStartup.DataGridView1.Rows.RemoveAt(MainStartup.DataGridView1.Rows.Count - 1)
                    End If
                Catch
                End Try
                ' These steps run for both the new-controller and the edit branch: edit mode is
                ' left and the scan timer is stopped before addresses are saved, communications
                ' are disabled, profile names are read and the main address is changed.
                MainStartup.MonitorEdit = False
                OnlineMode = False
                WELVIMEXScanTimer.Enabled = False
                SetupEditExit.SaveAdresses(SetupInfoTemp, ControlMain, Control, Me.Alarm1, Me.Alarm2, Me.SetupGraph, Me.Tune, Me.DataLogSetup, Me.SoftAlarms, ComPort, Me.ProfileEditor, Me.Variables)
                DisableComs.Address(ComPort, ControlMain, SetupInfoTemp)
                ReadF4Profile.WELVIMEXNames(ControlMain, ComPort, SetupInfoTemp, Me.ProfileEditor)
                ChangeMain.Address(ComPort, ControlMain, SetupInfoTemp, 0)
                ' The form is closed before the file dialogs are disposed.
                ' The name was checked when its box was left. Closing checks it no more (Mono's Close
                ' validates every box, Windows only the focused one), so the name just saved is not
                ' taken for a duplicate.
                NameTxtBx.CausesValidation = False
                Me.Close()
                SaveFD.Dispose()
                OpenFD.Dispose()
            End If
            ' This check runs even after the save path has already closed the form. It applies
            ' only when both loop labels report a connection to SP1 and SP2 of the profile block.
            If SPLbl3.Text.Contains("Control Loop is connected" & vbCrLf & "to SP1") And SPLbl4.Text.Contains("Control Loop is connected" & vbCrLf & "to SP2") Then
                If LPBtn3.Text = "NO" And LPBtn4.Text = "NO" Then
                    ' Result is set only here; when the question is not asked, it keeps its
                    ' default value and only a YES on either loop button lets the form close.
                    Result = MessageBox.Show("Are you sure you want to exit with both Control Loops which are connected to the profile block and are set to NO? If you choose to exit you will not see any profile activity or be able to create profiles!!!", "Attention!", MessageBoxButtons.YesNo)
                End If
                ' Answering No, or having neither button read YES without the prompt, leaves the
                ' setup screen open so the loops can be changed.
                If (Result = Windows.Forms.DialogResult.Yes) Or (LPBtn3.Text = "YES") Or (LPBtn4.Text = "YES") Then
                    Me.Close()
                    SaveFD.Dispose()
                    OpenFD.Dispose()
                End If
            Else
                ' Loops that are not both linked to the profile block need no confirmation, so the
                ' form closes right away.
                Me.Close()
                SaveFD.Dispose()
                OpenFD.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ReadException(ex))
        End Try
    End Sub
End Class
