Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Net.NetworkInformation

Partial Public Class MCT4Setup
    Inherits System.Windows.Forms.Form

    Protected Overridable Sub Setup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Call ThemeManager.ApplyTheme(Me)
            ' Adjust form size for display scale
            Dim osVersion = Environment.OSVersion.Version
            ' VB gives And priority over Or, so this reads as (OS version 6.1) Or DisplayScale.
            ' Scaling is skipped if either holds.
            If Not (osVersion.Major = 6 And osVersion.Minor = 1 Or MainStartup.Menus.DisplayScale = True) Then
                FormScaler.ScaleForm(Me)
            End If
            Me.TopMost = True
            ' The form stays hidden while its controls are configured and is shown again further
            ' down. If an exception reaches the outer handler before then, the form stays hidden.
            Me.Hide()
            MainStartup.FirstTimeFlag2 = 0
            IPLabel.Visible = False
            IPLbl1F.BringToFront()
            IPAddrLbl.Visible = False
            ' This needs at least one item in the list. Otherwise it throws, and the outer Catch
            ' reports it and ends the load with the form hidden and IsLoaded False.
            CtrlTypeCmBx.SelectedIndex = 0
            ' Chr(176) is the degree sign, so all three unit labels read °F no matter what else is
            ' selected.
            CntrlUnitLbl1.Text = Chr(176) & "F"
            CntrlUnitLbl2.Text = Chr(176) & "F"
            CntrlUnitLbl3.Text = Chr(176) & "F"
            ' When scanning is off, the IP list group and its notes are hidden, and the flag
            ' records that no scan results are available.
            If MainStartup.ScanEnabled = False Then
                IPNoteLblF.Visible = False
                IPLabelGrpBx.Visible = False
                IpInfoLbl.Visible = False
                OrLbl.Visible = False
                ScanErrorFlag = True
            Else
                ScanErrorFlag = False
            End If
            Try
                ' Only the Comms page is put back, so AlarmPage and any other designer pages are
                ' removed from the tab control.
                AlarmTab.TabPages.Clear()
                AlarmTab.TabPages.Add(Comms)

                WELVIMEXNamelbl.Visible = True
                WELVIMEXNamelbl.Text = "MCT4 Name:"
                NameTxtBx.Visible = True
                NameTxtBx.Text = "MCT4 Name"

                Dim TempCounter As Integer = 0
                For TempIndex1 = 0 To IParray.Length - 1
                    If IParray(TempIndex1).IndexOf(":") <> -1 Then
                        IParray(TempIndex1) = ""
                    Else
                        ReDim Preserve ScannedArray(TempCounter)
                        ScannedArray(TempCounter) = IParray(TempIndex1)
                        TempCounter = TempCounter + 1
                    End If
                Next

                myPort = IO.Ports.SerialPort.GetPortNames()
                Dim i As Int32
                For i = 0 To UBound(myPort, 1)
                    PortCmboBx.Items.Add(myPort(i))
                Next

                ' With no ports, UBound is -1, the loop body never runs and i stays 0. With ports
                ' COM1 and COM3, the loop exits with i = 2, so COM1 is preselected.
                If i > 0 Then
                    PortCmboBx.Text = PortCmboBx.Items(0)
                End If
                BaudRateCmboBx.SelectedItem = "19200"

                'By default serial settings are invisible
                SerialTitleLbl.Visible = False
                PCComLbl.Visible = False
                PortCmboBx.Visible = False
                BaudRateLbl.Visible = False
                BaudRateCmboBx.Visible = False
                NetworkAddrBtn.Visible = False
                NetworkAddr.Visible = False

                ' The first password value shrinks the form to 600x300 and hides the tabs. The
                ' second value enlarges the form to 800x812. Any other text leaves the tabs
                ' visible at the designed size.
                If Password.TextBox1.Text = "user1234" Then
                    AlarmTab.Visible = False
                    Me.Size = New Size(600, 300)
                    ExitButton.Left = 24
                    ExitButton.Top = 130
                Else
                    AlarmTab.Visible = True
                End If

                If Password.TextBox1.Text = "oem1234" Then
                    AlarmTab.Visible = True
                    Me.Size = New Size(800, 812)
                End If
            Catch ex As Exception
                MessageBox.Show("Exception 1: " & ex.Message)
                MessageBox.Show("Stack Trace 1: " & vbCrLf & ex.StackTrace)
            End Try

            Try
                Dim LocalIPv4 As String = "Error compiling"
                Dim hostAddress As IPAddress
                For Each hostAddress In Dns.GetHostEntry(Dns.GetHostName).AddressList
                    If hostAddress.AddressFamily = AddressFamily.InterNetwork Then
                        LocalIPv4 = hostAddress.ToString
                    End If
                Next
            Catch ex As Exception
                MessageBox.Show("Exception 2: " & ex.Message)
                MessageBox.Show("Stack Trace 2: " & vbCrLf & ex.StackTrace)
            End Try

            Try
                Dim compName As String = My.Computer.Name
                PopulateIPAddresses()
                IPNoteLblF.Text = "List of Network" & vbNewLine & "IP Addresses" & vbNewLine & "From Network Adapters" & vbNewLine &
                    " Installed on: " & compName

                ' This repeats the role sizing from the first Try. The layout is therefore still
                ' applied if that block stopped early, for example on a Nothing IParray.
                If Password.TextBox1.Text = "user1234" Then
                    AlarmTab.Visible = False
                    Me.Size = New Size(600, 300)
                    ExitButton.Left = 24
                    ExitButton.Top = 130
                Else
                    AlarmTab.Visible = True
                End If

                If Password.TextBox1.Text = "oem1234" Then
                    AlarmTab.Visible = True
                    Me.Size = New Size(800, 812)
                End If

            Catch ex As Exception
                MessageBox.Show("Exception 3: " & ex.Message)
                MessageBox.Show("Stack Trace 3: " & vbCrLf & ex.StackTrace)
            End Try

            Try
                ' Both monitor address values are reset to 0 every time this form loads.
                MainStartup.Menus.MonitorNetworkAddr = 0
                MainStartup.Menus.MonitorNetworkAddr2 = 0

                ' MenuMgrTemp refers to the shared MainStartup.Menus only when SettingsF4TM.XML
                ' exists under the common application data ProcessView\Settings folder. Otherwise
                ' it keeps its previous value, which is Nothing on a first load.
                Dim strPath As String = Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
                If File.Exists(strPath & "\" & "SettingsF4TM.XML") Then
                    MenuMgrTemp = MainStartup.Menus
                End If
                ConnectLbl.Visible = False

            Catch ex As Exception
                MessageBox.Show("Exception 5: " & ex.Message)
                MessageBox.Show("Stack Trace 5: " & vbCrLf & ex.StackTrace)
            End Try

            Try
                ' Showing the form gets its own handler, so a failure here reports a fixed message
                ' without exception details.
                Me.Show()

            Catch
                MessageBox.Show("Last exception 6!")
            End Try

            ' Index 1 assumes the input scale list holds at least two items. Otherwise the
            ' exception goes to the outer Catch and IsLoaded stays False.
            InputScaleCmBx.SelectedIndex = 1
            ExitButton.Visible = True
            EditLbl.Visible = True

            ' Callers can check this flag to learn whether setup ran to completion, because the
            ' outer Catch below ends the load on any error from this point.
            IsLoaded = True
        Catch ex As Exception
            MessageBox.Show("Exception: " & ex.Message)
            MessageBox.Show("Stack Trace: " & vbCrLf & ex.StackTrace)
        End Try

    End Sub
End Class
