Imports ProcessView.Utilities
Imports ProcessView.Utilities.CalVariables
Imports System.IO
Imports System.Net.Sockets
Imports System.IO.Ports
Imports System.Threading
Imports System.Net
Imports System.Security.Cryptography
Imports System.Array
Imports System.Math
Imports System.LocalDataStoreSlot
Imports System.Security.Permissions
Imports MBAXPLib


Partial Public Class D4TSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the form is closed with the exit button and does all of the registration in order.
    ''' It builds the device number from the main grid, fills the connection and setup records, and
    ''' writes the monitor values. It then reads the controller and only on success saves both XML
    ''' files, copies the port values and adds the tab. If the read fails, it removes the last grid
    ''' row and clears the monitor device instead.
    ''' </summary>
    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        Dim DataLog1 As DataLogSetup
        Dim IPaddr As String
        Dim D4TName As String = "SettingsWELVIMEX4.XML"
        Dim D4TMName As String = "SettingsF4TM.XML"
        Dim WelvimexNum As Short
        WelvimexNum = MainStartup.DataGridView1.RowCount
        Dim WELVIMEXMax As Short
        ' Starts as the grid's row count. The check below may raise it by one: three rows with a
        ' filled first cell give 4.
        WELVIMEXMax = MainStartup.DataGridView1.RowCount

        Dim FilePath1 = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
        "ProcessView\Settings")
        Dim MainMenusTemp As MenuMgr
        MainMenusTemp = MainStartup.Menus

        ControllerExists = False

        ' The device number is one past the row count only when the first row's first cell holds
        ' something other than NoString, so an empty first row keeps the plain row count.
        If MainStartup.DataGridView1.Rows(0).Cells(0).Value <> NoString Then WELVIMEXMax = WELVIMEXMax + 1


        ' SelectForm.Used receives the device number as text and the settings file name along with
        ' every shared settings object.
        SelectForm.Used(WELVIMEXMax.ToString, ControlMain, ComPort, SetupInfoTemp, Control, Alarm1, Alarm2, D4TName, Tune, DataLog1, Limit, ViewData,
                        SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog,
                        Database, ReportSettingsTemp, Tolerance, PidSets)

        IPaddr = IPLabel.Text
        IPLabel.Text = IPaddr

        ' The setup record takes the label text after the default address below is applied, so a
        ' blank label stores the same default address that the connection and monitor settings get.
        If IPLabel.Text = "" Then
            IPLabel.Text = "192.168.0.222"
        End If

        SetupInfoTemp.IPAddress = IPLabel.Text

        Dim IPlist As String() = IPLabel.Text.Split(".")

        ' With fewer than four parts or a non-numeric part, the exception is caught, the message
        ' is shown and the method returns without reading the controller.
        Try
            ComPort.IPAddr1 = Integer.Parse(IPlist(0))
            ComPort.IPAddr2 = Integer.Parse(IPlist(1))
            ComPort.IPAddr3 = Integer.Parse(IPlist(2))
            ComPort.IPAddr4 = Integer.Parse(IPlist(3))
            ComPort.ConnectTimeout = 5000
            ComPort.Connection = CType(0, MBAXPLib.enumConnection)

        Catch ex As Exception
            MessageBox.Show("IPAddress was entered in the wrong format XXX.XXX.XXX.XXX")
            Exit Sub
        End Try

        ' The device number is used as the port number, the first entry of the port array and the
        ' device number. The row number is one less because grid rows count from zero: device 4
        ' sits in row 3.
        SetupInfoTemp.NetworkAddr = 1
        SetupInfoTemp.ComPort = WELVIMEXMax
        SetupInfoTemp.ComPortNumber = WELVIMEXMax
        SetupInfoTemp.ComPortArray(0) = WELVIMEXMax
        SetupInfoTemp.WELVIMEXRowNumber = WELVIMEXMax - 1
        SetupInfoTemp.WelvimexNumber = WELVIMEXMax
        SetupInfoTemp.F4ChannelNumber = 8
        ControllerExists = False


        ' Whatever was typed in the name box is replaced by a generated name, for example "D4T
        ' Name 4".
        NameTxtBx.Text = "D4T Name " & WELVIMEXMax.ToString
        SetupInfoTemp.WelvimexName = NameTxtBx.Text

        SetupInfoTemp.NetworkAddr = 1
        SetupInfoTemp.WELVIMEXRowNumber = WELVIMEXMax - 1
        SetupInfoTemp.WelvimexNumber = WELVIMEXMax
        ControllerExists = False
        Try
            ' A failure here is only reported. The later XML save into this folder then fails
            ' inside its own Try and shows the file name.
            If Not (Directory.Exists(FilePath1)) Then
                Directory.CreateDirectory(FilePath1)
            End If
        Catch ex As Exception
            MessageBox.Show(ReadException(ex) + "Directory Create Error 1")
        End Try

        Dim FileName1 = Path.Combine(FilePath1, D4TName)

        SetupInfoTemp.WelvimexName = NameTxtBx.Text

        SetupInfoTemp.SaveFlag = GlobalVariables.Version
        ' Taken from the device number saved in the setup record. This value places the new tab
        ' and appears in the save error message.
        WELVIMEXMax = SetupInfoTemp.WelvimexNumber

        ' Monitor settings go into the working menu object, which is also assigned back to
        ' MainStartup.Menus before the controller is read.
        MainMenusTemp.MonitorDevice = 3
        MainMenusTemp.MonitorIPAddress = IPLabel.Text
        MainMenusTemp.MonitorTabName = "Monitor Graph"
        MainMenusTemp.MonitorNetworkAddr = 1

        MainMenusTemp.InputScale = InputScaleCmBx.SelectedIndex

        ' D4TSaveValues is called here and again twice on the success path, after the menu memory
        ' is saved and after the port arrays are copied.
        MonitorAddress.D4TSaveValues(MainMenusTemp)
        MainStartup.Menus = MainMenusTemp


        ' Everything up to Exit Sub runs only when the controller read reports success; a failed
        ' read drops to the communication error path at the end.
        If GetProfileValues.D4TReadMonitor(ComPort, MainMenusTemp, ControlMain, SetupInfoTemp) Then
            'reads Control and Setup Values from all Ch4 or Ch8 card
            Try
                ' The grid name update and the "Setup Saved" message happen only when SaveXML
                ' returns True. A thrown error shows the file name, IP address and device number
                ' instead.
                If File1.SaveXML(FileName1, SetupInfoTemp, GetType(SetupInfo)) Then
                    Try
                        ' The web grid row is found by the zero-based row number set above, so the
                        ' web grid must already have that many rows or the inner Catch reports it.
                        MainStartup.WebGridView2.Rows(CInt(SetupInfoTemp.WELVIMEXRowNumber)).Cells("ControllerName").Value = SetupInfoTemp.WelvimexName

                    Catch ex As Exception
                        MessageBox.Show(ReadException(ex) & "Web Grid Error")
                    End Try

                    MessageBox.Show("Setup Saved")

                End If
            Catch d As Exception
                MessageBox.Show(ReadException(d) & " " & FileName1 & " " & SetupInfoTemp.IPAddress & " " & WELVIMEXMax.ToString)

            End Try

            FilePath1 = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
                       "ProcessView\Settings")
            ' The same settings folder is reused, but the menu data goes to its own file, separate
            ' from the setup file.
            FileName1 = Path.Combine(FilePath1, D4TMName)

            MonitorAddress.D4TSaveValues(MainMenusTemp)

            MonitorAddress.SaveMemory(MainMenusTemp)

            MainStartup.Menus = MainMenusTemp
            SaveMenuPw.MenuItems()

            'replace Setup Com Port Values with Output Board Com Values
            Dim TempArray(49) As Integer
            ' Array.Copy takes the first 50 port values from the setup record. That array must
            ' hold at least 50 entries or Copy throws, and nothing here catches that.
            Copy(SetupInfoTemp.ComPortArray, TempArray, TempArray.Length)

            ' Each device number from 1 to 50 has its own port array on the main form. Each copy
            ' is sized by the target array, so that array must not be longer than 50. A number
            ' outside 1 to 50 copies nothing.
            Select Case SetupInfoTemp.WelvimexNumber
                Case 1
                    Copy(TempArray, MainStartup.ComPortArray1, MainStartup.ComPortArray1.Length)
                Case 2
                    Copy(TempArray, MainStartup.ComPortArray2, MainStartup.ComPortArray2.Length)
                Case 3
                    Copy(TempArray, MainStartup.ComPortArray3, MainStartup.ComPortArray3.Length)
                Case 4
                    Copy(TempArray, MainStartup.ComPortArray4, MainStartup.ComPortArray4.Length)
                Case 5
                    Copy(TempArray, MainStartup.ComPortArray5, MainStartup.ComPortArray5.Length)
                Case 6
                    Copy(TempArray, MainStartup.ComPortArray6, MainStartup.ComPortArray6.Length)
                Case 7
                    Copy(TempArray, MainStartup.ComPortArray7, MainStartup.ComPortArray7.Length)
                Case 8
                    Copy(TempArray, MainStartup.ComPortArray8, MainStartup.ComPortArray8.Length)
                Case 9
                    Copy(TempArray, MainStartup.ComPortArray9, MainStartup.ComPortArray9.Length)
                Case 10
                    Copy(TempArray, MainStartup.ComPortArray10, MainStartup.ComPortArray10.Length)
                Case 11
                    Copy(TempArray, MainStartup.ComPortArray11, MainStartup.ComPortArray11.Length)
                Case 12
                    Copy(TempArray, MainStartup.ComPortArray12, MainStartup.ComPortArray12.Length)
                Case 13
                    Copy(TempArray, MainStartup.ComPortArray13, MainStartup.ComPortArray13.Length)
                Case 14
                    Copy(TempArray, MainStartup.ComPortArray14, MainStartup.ComPortArray14.Length)
                Case 15
                    Copy(TempArray, MainStartup.ComPortArray15, MainStartup.ComPortArray15.Length)
                Case 16
                    Copy(TempArray, MainStartup.ComPortArray16, MainStartup.ComPortArray16.Length)
                Case 17
                    Copy(TempArray, MainStartup.ComPortArray17, MainStartup.ComPortArray17.Length)
                Case 18
                    Copy(TempArray, MainStartup.ComPortArray18, MainStartup.ComPortArray18.Length)
                Case 19
                    Copy(TempArray, MainStartup.ComPortArray19, MainStartup.ComPortArray19.Length)
                Case 20
                    Copy(TempArray, MainStartup.ComPortArray20, MainStartup.ComPortArray20.Length)
                Case 21
                    Copy(TempArray, MainStartup.ComPortArray21, MainStartup.ComPortArray21.Length)
                Case 22
                    Copy(TempArray, MainStartup.ComPortArray22, MainStartup.ComPortArray22.Length)
                Case 23
                    Copy(TempArray, MainStartup.ComPortArray23, MainStartup.ComPortArray23.Length)
                Case 24
                    Copy(TempArray, MainStartup.ComPortArray24, MainStartup.ComPortArray24.Length)
                Case 25
                    Copy(TempArray, MainStartup.ComPortArray25, MainStartup.ComPortArray25.Length)
                Case 26
                    Copy(TempArray, MainStartup.ComPortArray26, MainStartup.ComPortArray26.Length)
                Case 27
                    Copy(TempArray, MainStartup.ComPortArray27, MainStartup.ComPortArray27.Length)
                Case 28
                    Copy(TempArray, MainStartup.ComPortArray28, MainStartup.ComPortArray28.Length)
                Case 29
                    Copy(TempArray, MainStartup.ComPortArray29, MainStartup.ComPortArray29.Length)
                Case 30
                    Copy(TempArray, MainStartup.ComPortArray30, MainStartup.ComPortArray30.Length)
                Case 31
                    Copy(TempArray, MainStartup.ComPortArray31, MainStartup.ComPortArray31.Length)
                Case 32
                    Copy(TempArray, MainStartup.ComPortArray32, MainStartup.ComPortArray32.Length)
                Case 33
                    Copy(TempArray, MainStartup.ComPortArray33, MainStartup.ComPortArray33.Length)
                Case 34
                    Copy(TempArray, MainStartup.ComPortArray34, MainStartup.ComPortArray34.Length)
                Case 35
                    Copy(TempArray, MainStartup.ComPortArray35, MainStartup.ComPortArray35.Length)
                Case 36
                    Copy(TempArray, MainStartup.ComPortArray36, MainStartup.ComPortArray36.Length)
                Case 37
                    Copy(TempArray, MainStartup.ComPortArray37, MainStartup.ComPortArray37.Length)
                Case 38
                    Copy(TempArray, MainStartup.ComPortArray38, MainStartup.ComPortArray38.Length)
                Case 39
                    Copy(TempArray, MainStartup.ComPortArray39, MainStartup.ComPortArray39.Length)
                Case 40
                    Copy(TempArray, MainStartup.ComPortArray40, MainStartup.ComPortArray40.Length)
                Case 41
                    Copy(TempArray, MainStartup.ComPortArray41, MainStartup.ComPortArray41.Length)
                Case 42
                    Copy(TempArray, MainStartup.ComPortArray42, MainStartup.ComPortArray42.Length)
                Case 43
                    Copy(TempArray, MainStartup.ComPortArray43, MainStartup.ComPortArray43.Length)
                Case 44
                    Copy(TempArray, MainStartup.ComPortArray44, MainStartup.ComPortArray44.Length)
                Case 45
                    Copy(TempArray, MainStartup.ComPortArray45, MainStartup.ComPortArray45.Length)
                Case 46
                    Copy(TempArray, MainStartup.ComPortArray46, MainStartup.ComPortArray46.Length)
                Case 47
                    Copy(TempArray, MainStartup.ComPortArray47, MainStartup.ComPortArray47.Length)
                Case 48
                    Copy(TempArray, MainStartup.ComPortArray48, MainStartup.ComPortArray48.Length)
                Case 49
                    Copy(TempArray, MainStartup.ComPortArray49, MainStartup.ComPortArray49.Length)
                Case 50
                    Copy(TempArray, MainStartup.ComPortArray50, MainStartup.ComPortArray50.Length)

            End Select

            MonitorAddress.D4TSaveValues(MainMenusTemp)

            Display.DisplayAllMenus(SetupInfoTemp)

            ' The tab is added only if the menu XML saves. With device number 4 and six tabs,
            ' NewTab is inserted at index 4; with four or fewer tabs it is appended.
            If File1.SaveXML(FileName1, MainStartup.Menus, GetType(MenuMgr)) Then

                If WELVIMEXMax < MainStartup.MainTab.TabPages.Count Then
                    MainStartup.MainTab.TabPages.Insert(WELVIMEXMax, NewTab)
                Else
                    MainStartup.MainTab.TabPages.Add(NewTab)
                End If
            End If

            ' Removes a trailing grid row whose WelvimexName cell is blank, unless the grid has only
            ' one row. Any error, such as a missing column, is swallowed.
            Try
                If MainStartup.DataGridView1.Rows.Count - 1 = 0 Then Exit Try
                If MainStartup.DataGridView1.Rows(MainStartup.DataGridView1.Rows.Count - 1).Cells("WelvimexName").Value = "" Then
                    MainStartup.DataGridView1.Rows.RemoveAt(MainStartup.DataGridView1.Rows.Count - 1)
                End If
            Catch
            End Try

            ' Showing and then hiding the monitor form runs its load and creates its handle
            ' without leaving it on screen. This happens only when a monitor channel is set.
            If (MainStartup.Menus.MonitorChan > 0) Then

                MonitorValues.Show()

                MonitorValues.Hide()


            End If

            MainStartup.MonitorEdit = False

            ControllerExists = False


            ' The scan timer is stopped before the form closes so it does not tick against a
            ' closed form.
            D4TScanTimer.Enabled = False
            Me.Close()


            Exit Sub
        End If

        ' On a failed read a trailing grid row with no name is removed, unless it is the only row, as
        ' the success path does (the last row was removed whatever it held: a D4T has no row, so a
        ' listed controller's row went), and the monitor device is reset to 0. The XML files and tabs
        ' are left untouched, and a removal error is ignored.
        MessageBox.Show("D4T Communication Error, it will not be activated")
        Try
            Dim LastRow As Integer = MainStartup.DataGridView1.Rows.Count - 1
            If LastRow > 0 AndAlso MainStartup.DataGridView1.Rows(LastRow).Cells("WelvimexName").Value = "" Then MainStartup.DataGridView1.Rows.RemoveAt(LastRow)

        Catch
        End Try

        MainStartup.MonitorEdit = False
        MainStartup.Menus.MonitorDevice = 0

        Exit Sub


    End Sub

    ''' <summary>
    ''' Joins the message of each nested inner exception, recursing until none is left. An outer "A"
    ''' wrapping "B" gives "A", a newline, "---------", a newline, then "B".
    ''' </summary>
    Public Function ReadException(ByVal ex As Exception) As String
        Dim message As String = ex.Message
        If ex.InnerException IsNot Nothing Then
            message += vbNewLine + "---------" + vbNewLine + ReadException(ex.InnerException)
        End If
        Return message
    End Function


    ''' <summary>
    ''' Prefixes the degree sign, Chr(176), only when the box holds exactly "F" or "C". Setting the
    ''' text raises TextChanged again, but "°F" no longer matches, so the handler does not loop.
    ''' </summary>
    Private Sub UnitsTxBx1_TextChanged(sender As Object, e As EventArgs)

        If UnitsTxBx1.Text = "F" Or UnitsTxBx1.Text = "C" Then
            UnitsTxBx1.Text = Chr(176) & UnitsTxBx1.Text
        End If


    End Sub

    ''' <summary>
    ''' Same rule as the first units box. Lowercase or padded input such as "f" or " C" is left
    ''' unchanged, and so is text that already carries the sign.
    ''' </summary>
    Private Sub UnitsTxBx2_TextChanged(sender As Object, e As EventArgs)

        If UnitsTxBx2.Text = "F" Or UnitsTxBx2.Text = "C" Then
            UnitsTxBx2.Text = Chr(176) & UnitsTxBx2.Text
        End If


    End Sub

    Private Sub UnitsTxBx3_TextChanged(sender As Object, e As EventArgs)

        If UnitsTxBx3.Text = "F" Or UnitsTxBx3.Text = "C" Then
            UnitsTxBx3.Text = Chr(176) & UnitsTxBx3.Text
        End If


    End Sub

    Private Sub UnitsTxBx4_TextChanged(sender As Object, e As EventArgs)

        If UnitsTxBx4.Text = "F" Or UnitsTxBx4.Text = "C" Then
            UnitsTxBx4.Text = Chr(176) & UnitsTxBx4.Text
        End If


    End Sub

    Private Sub UnitsTxBx5_TextChanged(sender As Object, e As EventArgs)

        If UnitsTxBx5.Text = "F" Or UnitsTxBx5.Text = "C" Then
            UnitsTxBx5.Text = Chr(176) & UnitsTxBx5.Text
        End If


    End Sub

    Private Sub UnitsTxBx6_TextChanged(sender As Object, e As EventArgs)

        If UnitsTxBx6.Text = "F" Or UnitsTxBx6.Text = "C" Then
            UnitsTxBx6.Text = Chr(176) & UnitsTxBx6.Text
        End If


    End Sub

    Private Sub UnitsTxBx7_TextChanged(sender As Object, e As EventArgs)

        If UnitsTxBx7.Text = "F" Or UnitsTxBx7.Text = "C" Then
            UnitsTxBx7.Text = Chr(176) & UnitsTxBx7.Text
        End If


    End Sub

    ''' <summary>
    ''' The eighth box follows the same exact-match rule, so "°C" typed by hand stays as it is.
    ''' </summary>
    Private Sub UnitsTxBx8_TextChanged(sender As Object, e As EventArgs)

        If UnitsTxBx8.Text = "F" Or UnitsTxBx8.Text = "C" Then
            UnitsTxBx8.Text = Chr(176) & UnitsTxBx8.Text
        End If


    End Sub

    Private Sub UnitsTxBx9_TextChanged(sender As Object, e As EventArgs)

        If UnitsTxBx9.Text = "F" Or UnitsTxBx9.Text = "C" Then
            UnitsTxBx9.Text = Chr(176) & UnitsTxBx9.Text
        End If


    End Sub

    Private Sub UnitsTxBx10_TextChanged(sender As Object, e As EventArgs)

        If UnitsTxBx10.Text = "F" Or UnitsTxBx10.Text = "C" Then
            UnitsTxBx10.Text = Chr(176) & UnitsTxBx10.Text
        End If


    End Sub

    Private Sub UnitsTxBx11_TextChanged(sender As Object, e As EventArgs)

        If UnitsTxBx11.Text = "F" Or UnitsTxBx11.Text = "C" Then
            UnitsTxBx11.Text = Chr(176) & UnitsTxBx11.Text
        End If


    End Sub

    Private Sub UnitsTxBx12_TextChanged(sender As Object, e As EventArgs)

        If UnitsTxBx12.Text = "F" Or UnitsTxBx12.Text = "C" Then
            UnitsTxBx12.Text = Chr(176) & UnitsTxBx12.Text
        End If


    End Sub

    Private Sub UnitsTxBx13_TextChanged(sender As Object, e As EventArgs)

        If UnitsTxBx13.Text = "F" Or UnitsTxBx13.Text = "C" Then
            UnitsTxBx13.Text = Chr(176) & UnitsTxBx13.Text
        End If


    End Sub

    Private Sub UnitsTxBx14_TextChanged(sender As Object, e As EventArgs)

        If UnitsTxBx14.Text = "F" Or UnitsTxBx14.Text = "C" Then
            UnitsTxBx14.Text = Chr(176) & UnitsTxBx14.Text
        End If


    End Sub

    ''' <summary>
    ''' The last of the fifteen units boxes follows the same rule. A change to the degree logic has
    ''' to be repeated in every one of these handlers.
    ''' </summary>
    Private Sub UnitsTxBx15_TextChanged(sender As Object, e As EventArgs)

        If UnitsTxBx15.Text = "F" Or UnitsTxBx15.Text = "C" Then
            UnitsTxBx15.Text = Chr(176) & UnitsTxBx15.Text
        End If


    End Sub


End Class
