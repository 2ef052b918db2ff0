''' <summary>
''' Lets the user edit the settings of the 24 analog inputs on the selected D4T and saves them to
''' the settings XML. On load it may scale the form, calls SelectForm.Used to fill the many fields
''' below for the chosen controller row, then reads the device through D4TConfigure.D4TValues using
''' ComPort, and finally calls D4TLoad.Values. On exit, D4TSetupExit.Save updates a copy of
''' MainStartup.Menus, the copy is stored back and written to XML, and both MonitorValues and this
''' form close. The Units text-box handlers put a degree sign in front of a bare F or C.
''' </summary>
Public Class D4TSetupEdit
    '*****************Global Delarations**********************************
    Dim ComPort As New AxMBAXPLib.AxMbaxp
    Dim ControlMain As Main1
    Dim SetupInfoTemp As SetupInfo
    Dim SetupEdit As SetupEdit
    Public Control As Control1
    ''' <summary>
    ''' These and the fields around them are only passed as arguments to SelectForm.Used. Their
    ''' order there has to match that call's parameter list.
    ''' </summary>
    Dim Alarm11 As Alarm1, Alarm22 As Alarm2, Limit As Limit, SetupGraph As SetupGraph, Tune As Tune
    Dim DataLogSetup As DataLogSetup, SoftAlarms As SoftAlarms, ProfileEditor As ProfileEditor
    Dim ViewData As ViewData, F4SetupEdit As F4SetupEdit, FileName As String = ""
    Dim PMSetupEdit As PMSetupEdit, DataLogSettingsTemp As DataLogSettings
    Dim Variables As Variables, PidSets As PidSets, Tolerance As Tolerance
    Dim Analog As Analog, Database As Database, ReportSettingsTemp As ReportMgr
    Dim MenuMgrTemp As MenuMgr
    Private Sub D4TSetupEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Apply form scaling based on DPI settings
        Dim osInfo As Version = Environment.OSVersion.Version
        ' And binds tighter than Or, so scaling is skipped when the OS version is 6.1 or
        ' DisplayScale is True. For example, with version 10.0 and DisplayScale False the test is
        ' False, and ScaleForm runs.
        If Not (osInfo.Major = 6 And osInfo.Minor = 1 Or MainStartup.Menus.DisplayScale = True) Then
            FormScaler.ScaleForm(Me)
        End If
        'Determine if the D4T can communicate
        Dim WhichD4TStr As String = MainStartup.D4TRowNumber
        ' The controller row number goes in as WhichD4TStr and is copied back into
        ' MainStartup.D4TRowNumber afterwards. The shared value therefore ends up holding whatever
        ' WhichD4TStr holds after the call.
        Call SelectForm.Used(WhichD4TStr, ControlMain, ComPort, SetupInfoTemp, Me.Control, Alarm11, Alarm22, _
                     FileName, Me.Tune, Me.DataLogSetup, Me.Limit, Me.ViewData, Me.SetupEdit, Me.F4SetupEdit, Me.SoftAlarms, _
                     Me.ProfileEditor, Me.SetupGraph, Me.PMSetupEdit, DataLogSettingsTemp, Me.Variables, Me.Analog, Me.Database, _
                     ReportSettingsTemp, Me.Tolerance, Me.PidSets)
        MainStartup.D4TRowNumber = WhichD4TStr

        ' A local reference to this same form instance, passed on so D4TValues can fill its
        ' controls.
        Dim D4TSE As D4TSetupEdit
        D4TSE = Me

        ' The device read has to run after SelectForm.Used has set up ComPort. D4TLoad.Values runs
        ' last.
        Call D4TConfigure.D4TValues(D4TSE, ComPort)
        Call D4TLoad.Values()
    End Sub

    Private Sub ExitButton_Click(sender As Object, e As EventArgs) Handles ExitButton.Click
        Dim xml_FileName As String = "SettingsF4TM.XML"
        Dim specialFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        ' Builds <CommonApplicationData>\ProcessView\Settings\SettingsF4TM.XML. The folder comes
        ' from the machine-wide application-data location, not the user profile.
        Dim xml_PathName As String = IO.Path.Combine(IO.Path.Combine(specialFolder, "ProcessView\Settings"), xml_FileName)
        MenuMgrTemp = MainStartup.Menus
        ' Save edits MenuMgrTemp. Assigning it back to MainStartup.Menus on the next line makes
        ' SaveXML serialize the edited settings.
        Call D4TSetupExit.Save(MenuMgrTemp)
        MainStartup.Menus = MenuMgrTemp
        ' A False return from SaveXML only shows a message. The monitor window and this form still
        ' close, so the edits stay in MainStartup.Menus but not on disk.
        If File1.SaveXML(xml_PathName, MainStartup.Menus, GetType(MenuMgr)) = False Then MessageBox.Show("Error Saving D4T Parameters!")
        ' MonitorValues is closed before this form closes.
        MonitorValues.Close()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Setting Text inside this handler raises TextChanged again. The new text, such as "°C" from
    ''' "C", no longer equals F or C, so the second pass changes nothing and the loop stops. The
    ''' two-character result fits within the box's MaxLength of 4. Text such as "f" or "°F" is left
    ''' unchanged.
    ''' </summary>
    Private Sub UnitsTxBx1_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx1.Text = "F" Or UnitsTxBx1.Text = "C") Then
            UnitsTxBx1.Text = Chr(176) & UnitsTxBx1.Text
        End If
    End Sub
    Private Sub UnitsTxBx2_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx2.Text = "F" Or UnitsTxBx2.Text = "C") Then
            UnitsTxBx2.Text = Chr(176) & UnitsTxBx2.Text
        End If
    End Sub
    Private Sub UnitsTxBx3_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx3.Text = "F" Or UnitsTxBx3.Text = "C") Then
            UnitsTxBx3.Text = Chr(176) & UnitsTxBx3.Text
        End If
    End Sub
    Private Sub UnitsTxBx4_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx4.Text = "F" Or UnitsTxBx4.Text = "C") Then
            UnitsTxBx4.Text = Chr(176) & UnitsTxBx4.Text
        End If
    End Sub
    Private Sub UnitsTxBx5_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx5.Text = "F" Or UnitsTxBx5.Text = "C") Then
            UnitsTxBx5.Text = Chr(176) & UnitsTxBx5.Text
        End If
    End Sub
    Private Sub UnitsTxBx6_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx6.Text = "F" Or UnitsTxBx6.Text = "C") Then
            UnitsTxBx6.Text = Chr(176) & UnitsTxBx6.Text
        End If
    End Sub
    Private Sub UnitsTxBx7_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx7.Text = "F" Or UnitsTxBx7.Text = "C") Then
            UnitsTxBx7.Text = Chr(176) & UnitsTxBx7.Text
        End If
    End Sub
    Private Sub UnitsTxBx8_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx8.Text = "F" Or UnitsTxBx8.Text = "C") Then
            UnitsTxBx8.Text = Chr(176) & UnitsTxBx8.Text
        End If
    End Sub
    Private Sub UnitsTxBx9_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx9.Text = "F" Or UnitsTxBx9.Text = "C") Then
            UnitsTxBx9.Text = Chr(176) & UnitsTxBx9.Text
        End If
    End Sub
    Private Sub UnitsTxBx10_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx10.Text = "F" Or UnitsTxBx10.Text = "C") Then
            UnitsTxBx10.Text = Chr(176) & UnitsTxBx10.Text
        End If
    End Sub
    Private Sub UnitsTxBx11_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx11.Text = "F" Or UnitsTxBx11.Text = "C") Then
            UnitsTxBx11.Text = Chr(176) & UnitsTxBx11.Text
        End If
    End Sub
    Private Sub UnitsTxBx12_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx12.Text = "F" Or UnitsTxBx12.Text = "C") Then
            UnitsTxBx12.Text = Chr(176) & UnitsTxBx12.Text
        End If
    End Sub
    Private Sub UnitsTxBx13_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx13.Text = "F" Or UnitsTxBx13.Text = "C") Then
            UnitsTxBx13.Text = Chr(176) & UnitsTxBx13.Text
        End If
    End Sub
    Private Sub UnitsTxBx14_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx14.Text = "F" Or UnitsTxBx14.Text = "C") Then
            UnitsTxBx14.Text = Chr(176) & UnitsTxBx14.Text
        End If
    End Sub
    Private Sub UnitsTxBx15_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx15.Text = "F" Or UnitsTxBx15.Text = "C") Then
            UnitsTxBx15.Text = Chr(176) & UnitsTxBx15.Text
        End If
    End Sub
    Private Sub UnitsTxBx16_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx16.Text = "F" Or UnitsTxBx16.Text = "C") Then
            UnitsTxBx16.Text = Chr(176) & UnitsTxBx16.Text
        End If
    End Sub
    Private Sub UnitsTxBx17_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx17.Text = "F" Or UnitsTxBx17.Text = "C") Then
            UnitsTxBx17.Text = Chr(176) & UnitsTxBx17.Text
        End If
    End Sub
    Private Sub UnitsTxBx18_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx18.Text = "F" Or UnitsTxBx18.Text = "C") Then
            UnitsTxBx18.Text = Chr(176) & UnitsTxBx18.Text
        End If
    End Sub
    Private Sub UnitsTxBx19_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx19.Text = "F" Or UnitsTxBx19.Text = "C") Then
            UnitsTxBx19.Text = Chr(176) & UnitsTxBx19.Text
        End If
    End Sub
    Private Sub UnitsTxBx20_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx20.Text = "F" Or UnitsTxBx20.Text = "C") Then
            UnitsTxBx20.Text = Chr(176) & UnitsTxBx20.Text
        End If
    End Sub
    Private Sub UnitsTxBx21_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx21.Text = "F" Or UnitsTxBx21.Text = "C") Then
            UnitsTxBx21.Text = Chr(176) & UnitsTxBx21.Text
        End If
    End Sub
    Private Sub UnitsTxBx22_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx22.Text = "F" Or UnitsTxBx22.Text = "C") Then
            UnitsTxBx22.Text = Chr(176) & UnitsTxBx22.Text
        End If
    End Sub
    Private Sub UnitsTxBx23_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx23.Text = "F" Or UnitsTxBx23.Text = "C") Then
            UnitsTxBx23.Text = Chr(176) & UnitsTxBx23.Text
        End If
    End Sub
    ''' <summary>
    ''' All 24 handlers apply the same rule, each to its own box. A change to the rule has to be
    ''' repeated in every one of them.
    ''' </summary>
    Private Sub UnitsTxBx24_TextChanged(sender As Object, e As EventArgs)
        If (UnitsTxBx24.Text = "F" Or UnitsTxBx24.Text = "C") Then
            UnitsTxBx24.Text = Chr(176) & UnitsTxBx24.Text
        End If
    End Sub

    Public D4TConfig As String = "" ' Need this "" to make D4TConfig So it doesn't give a warning when compiling.
End Class
