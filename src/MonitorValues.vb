Imports System.IO
''' <summary>
''' Shows the configured names, units and colours for 24 controller channels and hides the disabled
''' ones. Each channel's value label is named by group row and column rather than by channel number:
''' channels 1–4 use ValueLbl11–14, channels 5–8 use ValueLbl21–24, and so on. For example, channel
''' 13 pairs MonitorNameLbl13 and UnitLbl13 with ValueLbl41. Nothing in this class sets the value
''' labels' Text; the TextChanged handlers react to whatever writes it.
''' </summary>
Public Class MonitorValues
    ''' <summary>
    ''' Starts as a new MenuMgr, but Load replaces it with MainStartup.Menus, and the TextChanged
    ''' handlers replace it again with the result of reading the settings file.
    ''' </summary>
    Dim MenuMgrTemp As New MenuMgr
    Private ComPort As AxMBAXPLib.AxMbaxp
    ''' <summary>
    ''' Settings folder under the machine-wide application data directory; the TextChanged handlers
    ''' rebuild the same path before using it.
    ''' </summary>
    Dim folderPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
    ''' <summary>
    ''' Load fires once per form instance, before its first display. Because ReturnBtn only hides
    ''' the form, showing it again does not reapply names, units, colours or visibility changed in
    ''' MainStartup.Menus in the meantime.
    ''' </summary>
    Private Sub MonitorValues_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim os As Version = Environment.OSVersion.Version
        ' And binds tighter than Or, so the test reads (OS version 6.1) Or DisplayScale.
        ' FormScaler is skipped when either holds and runs in every other case.
        If os.Major = 6 And os.Minor = 1 Or MainStartup.Menus.DisplayScale = True Then
        Else
            FormScaler.ScaleForm(Me)
        End If
        ' From here on, colours come through MenuMgrTemp, while names, units and enable flags are
        ' read straight from MainStartup.Menus.
        MenuMgrTemp = MainStartup.Menus
        ' Keeps this window above other non-topmost windows, even when it loses focus.
        Me.TopMost = True
        MonitorAddress.SaveMemory(MenuMgrTemp)
        ' Each colour assignment goes through SetChannelColor, which catches and reports its own
        ' failed conversion, so the other channels still get their colours. For example, if
        ' ColorM5 fails, channel 5 keeps the designer's default fore colour and channels 1–4 and
        ' 6–24 get theirs.
        Try
            SetChannelColor(ValueLbl11, MenuMgrTemp.ColorM1)
            SetChannelColor(ValueLbl12, MenuMgrTemp.ColorM2)
            SetChannelColor(ValueLbl13, MenuMgrTemp.ColorM3)
            SetChannelColor(ValueLbl14, MenuMgrTemp.ColorM4)
            SetChannelColor(ValueLbl21, MenuMgrTemp.ColorM5)
            SetChannelColor(ValueLbl22, MenuMgrTemp.ColorM6)
            SetChannelColor(ValueLbl23, MenuMgrTemp.ColorM7)
            SetChannelColor(ValueLbl24, MenuMgrTemp.ColorM8)
            SetChannelColor(ValueLbl31, MenuMgrTemp.ColorM9)
            SetChannelColor(ValueLbl32, MenuMgrTemp.ColorM10)
            SetChannelColor(ValueLbl33, MenuMgrTemp.ColorM11)
            SetChannelColor(ValueLbl34, MenuMgrTemp.ColorM12)
            SetChannelColor(ValueLbl41, MenuMgrTemp.ColorM13)
            SetChannelColor(ValueLbl42, MenuMgrTemp.ColorM14)
            SetChannelColor(ValueLbl43, MenuMgrTemp.ColorM15)
            SetChannelColor(ValueLbl44, MenuMgrTemp.ColorM16)
            SetChannelColor(ValueLbl51, MenuMgrTemp.ColorM17)
            SetChannelColor(ValueLbl52, MenuMgrTemp.ColorM18)
            SetChannelColor(ValueLbl53, MenuMgrTemp.ColorM19)
            SetChannelColor(ValueLbl54, MenuMgrTemp.ColorM20)
            SetChannelColor(ValueLbl61, MenuMgrTemp.ColorM21)
            SetChannelColor(ValueLbl62, MenuMgrTemp.ColorM22)
            SetChannelColor(ValueLbl63, MenuMgrTemp.ColorM23)
            SetChannelColor(ValueLbl64, MenuMgrTemp.ColorM24)
        Catch
        End Try
        ' Names and units are assigned whatever the enable state, so a hidden channel still
        ' carries current text if it is later shown.
        MonitorNameLbl1.Text = MainStartup.Menus.MonitorName1
        MonitorNameLbl2.Text = MainStartup.Menus.MonitorName2
        MonitorNameLbl3.Text = MainStartup.Menus.MonitorName3
        MonitorNameLbl4.Text = MainStartup.Menus.MonitorName4
        MonitorNameLbl5.Text = MainStartup.Menus.MonitorName5
        MonitorNameLbl6.Text = MainStartup.Menus.MonitorName6
        MonitorNameLbl7.Text = MainStartup.Menus.MonitorName7
        MonitorNameLbl8.Text = MainStartup.Menus.MonitorName8
        MonitorNameLbl9.Text = MainStartup.Menus.MonitorName9
        MonitorNameLbl10.Text = MainStartup.Menus.MonitorName10
        MonitorNameLbl11.Text = MainStartup.Menus.MonitorName11
        MonitorNameLbl12.Text = MainStartup.Menus.MonitorName12
        MonitorNameLbl13.Text = MainStartup.Menus.MonitorName13
        MonitorNameLbl14.Text = MainStartup.Menus.MonitorName14
        MonitorNameLbl15.Text = MainStartup.Menus.MonitorName15
        MonitorNameLbl16.Text = MainStartup.Menus.MonitorName16
        MonitorNameLbl17.Text = MainStartup.Menus.MonitorName17
        MonitorNameLbl18.Text = MainStartup.Menus.MonitorName18
        MonitorNameLbl19.Text = MainStartup.Menus.MonitorName19
        MonitorNameLbl20.Text = MainStartup.Menus.MonitorName20
        MonitorNameLbl21.Text = MainStartup.Menus.MonitorName21
        MonitorNameLbl22.Text = MainStartup.Menus.MonitorName22
        MonitorNameLbl23.Text = MainStartup.Menus.MonitorName23
        MonitorNameLbl24.Text = MainStartup.Menus.MonitorName24
        UnitLbl1.Text = MainStartup.Menus.D4TUnit1
        UnitLbl2.Text = MainStartup.Menus.D4TUnit2
        UnitLbl3.Text = MainStartup.Menus.D4TUnit3
        UnitLbl4.Text = MainStartup.Menus.D4TUnit4
        UnitLbl5.Text = MainStartup.Menus.D4TUnit5
        UnitLbl6.Text = MainStartup.Menus.D4TUnit6
        UnitLbl7.Text = MainStartup.Menus.D4TUnit7
        UnitLbl8.Text = MainStartup.Menus.D4TUnit8
        UnitLbl9.Text = MainStartup.Menus.D4TUnit9
        UnitLbl10.Text = MainStartup.Menus.D4TUnit10
        UnitLbl11.Text = MainStartup.Menus.D4TUnit11
        UnitLbl12.Text = MainStartup.Menus.D4TUnit12
        UnitLbl13.Text = MainStartup.Menus.D4TUnit13
        UnitLbl14.Text = MainStartup.Menus.D4TUnit14
        UnitLbl15.Text = MainStartup.Menus.D4TUnit15
        UnitLbl16.Text = MainStartup.Menus.D4TUnit16
        UnitLbl17.Text = MainStartup.Menus.D4TUnit17
        UnitLbl18.Text = MainStartup.Menus.D4TUnit18
        UnitLbl19.Text = MainStartup.Menus.D4TUnit19
        UnitLbl20.Text = MainStartup.Menus.D4TUnit20
        UnitLbl21.Text = MainStartup.Menus.D4TUnit21
        UnitLbl22.Text = MainStartup.Menus.D4TUnit22
        UnitLbl23.Text = MainStartup.Menus.D4TUnit23
        UnitLbl24.Text = MainStartup.Menus.D4TUnit24
        ' All three groups start hidden, and each enabled channel below turns its own group back
        ' on. A group therefore stays hidden only when all eight of its channels are disabled.
        MonitorGrpBX1.Visible = False
        MonitorGrpBX2.Visible = False
        MonitorGrpBX3.Visible = False
        ' Each block shows or hides one channel's name, value and unit labels together. Hidden
        ' labels keep their designer positions, so nothing moves up. For example, with only
        ' D4TEnable3 true, group 1 shows a single row at y 70, with blank space where rows 1, 2
        ' and 4–8 would be.
        If MainStartup.Menus.D4TEnable1 = True Then
            MonitorNameLbl1.Visible = True
            UnitLbl1.Visible = True
            ValueLbl11.Visible = True
            MonitorGrpBX1.Visible = True
        Else
            MonitorNameLbl1.Visible = False
            UnitLbl1.Visible = False
            ValueLbl11.Visible = False
        End If
        If MainStartup.Menus.D4TEnable2 = True Then
            MonitorNameLbl2.Visible = True
            UnitLbl2.Visible = True
            ValueLbl12.Visible = True
            MonitorGrpBX1.Visible = True
        Else
            MonitorNameLbl2.Visible = False
            UnitLbl2.Visible = False
            ValueLbl12.Visible = False
        End If
        If MainStartup.Menus.D4TEnable3 = True Then
            MonitorNameLbl3.Visible = True
            UnitLbl3.Visible = True
            ValueLbl13.Visible = True
            MonitorGrpBX1.Visible = True
        Else
            MonitorNameLbl3.Visible = False
            UnitLbl3.Visible = False
            ValueLbl13.Visible = False
        End If
        If MainStartup.Menus.D4TEnable4 = True Then
            MonitorNameLbl4.Visible = True
            UnitLbl4.Visible = True
            ValueLbl14.Visible = True
            MonitorGrpBX1.Visible = True
        Else
            MonitorNameLbl4.Visible = False
            UnitLbl4.Visible = False
            ValueLbl14.Visible = False
        End If
        If MainStartup.Menus.D4TEnable5 = True Then
            MonitorNameLbl5.Visible = True
            UnitLbl5.Visible = True
            ValueLbl21.Visible = True
            MonitorGrpBX1.Visible = True
        Else
            MonitorNameLbl5.Visible = False
            UnitLbl5.Visible = False
            ValueLbl21.Visible = False
        End If
        If MainStartup.Menus.D4TEnable6 = True Then
            MonitorNameLbl6.Visible = True
            UnitLbl6.Visible = True
            ValueLbl22.Visible = True
            MonitorGrpBX1.Visible = True

        Else
            MonitorNameLbl6.Visible = False
            UnitLbl6.Visible = False
            ValueLbl22.Visible = False
        End If
        If MainStartup.Menus.D4TEnable7 = True Then
            MonitorNameLbl7.Visible = True
            UnitLbl7.Visible = True
            ValueLbl23.Visible = True
            MonitorGrpBX1.Visible = True

        Else
            MonitorNameLbl7.Visible = False
            UnitLbl7.Visible = False
            ValueLbl23.Visible = False
        End If
        If MainStartup.Menus.D4TEnable8 = True Then
            MonitorNameLbl8.Visible = True
            UnitLbl8.Visible = True
            ValueLbl24.Visible = True
            MonitorGrpBX1.Visible = True

        Else
            MonitorNameLbl8.Visible = False
            UnitLbl8.Visible = False
            ValueLbl24.Visible = False
        End If
        ' Channels 9–16 control group 2 the same way, using ValueLbl31–34 and ValueLbl41–44.
        If MainStartup.Menus.D4TEnable9 = True Then
            MonitorNameLbl9.Visible = True
            UnitLbl9.Visible = True
            ValueLbl31.Visible = True
            MonitorGrpBX2.Visible = True
        Else
            MonitorNameLbl9.Visible = False
            UnitLbl9.Visible = False
            ValueLbl31.Visible = False
        End If
        If MainStartup.Menus.D4TEnable10 = True Then
            MonitorNameLbl10.Visible = True
            UnitLbl10.Visible = True
            ValueLbl32.Visible = True
            MonitorGrpBX2.Visible = True

        Else
            MonitorNameLbl10.Visible = False
            UnitLbl10.Visible = False
            ValueLbl32.Visible = False
        End If
        If MainStartup.Menus.D4TEnable11 = True Then
            MonitorNameLbl11.Visible = True
            UnitLbl11.Visible = True
            ValueLbl33.Visible = True
            MonitorGrpBX2.Visible = True
        Else
            MonitorNameLbl11.Visible = False
            UnitLbl11.Visible = False
            ValueLbl33.Visible = False
        End If
        If MainStartup.Menus.D4TEnable12 = True Then
            MonitorNameLbl12.Visible = True
            UnitLbl12.Visible = True
            ValueLbl34.Visible = True
            MonitorGrpBX2.Visible = True
        Else
            MonitorNameLbl12.Visible = False
            UnitLbl12.Visible = False
            ValueLbl34.Visible = False
        End If
        If MainStartup.Menus.D4TEnable13 = True Then
            MonitorNameLbl13.Visible = True
            UnitLbl13.Visible = True
            ValueLbl41.Visible = True
            MonitorGrpBX2.Visible = True
        Else
            MonitorNameLbl13.Visible = False
            UnitLbl13.Visible = False
            ValueLbl41.Visible = False
        End If
        If MainStartup.Menus.D4TEnable14 = True Then
            MonitorNameLbl14.Visible = True
            UnitLbl14.Visible = True
            ValueLbl42.Visible = True
            MonitorGrpBX2.Visible = True

        Else
            MonitorNameLbl14.Visible = False
            UnitLbl14.Visible = False
            ValueLbl42.Visible = False
        End If
        If MainStartup.Menus.D4TEnable15 = True Then
            MonitorNameLbl15.Visible = True
            UnitLbl15.Visible = True
            ValueLbl43.Visible = True
            MonitorGrpBX2.Visible = True
        Else
            MonitorNameLbl15.Visible = False
            UnitLbl15.Visible = False
            ValueLbl43.Visible = False
        End If
        If MainStartup.Menus.D4TEnable16 = True Then
            MonitorNameLbl16.Visible = True
            UnitLbl16.Visible = True
            ValueLbl44.Visible = True
            MonitorGrpBX2.Visible = True
        Else
            MonitorNameLbl16.Visible = False
            UnitLbl16.Visible = False
            ValueLbl44.Visible = False
        End If
        ' Channels 17–24 control group 3, using ValueLbl51–54 and ValueLbl61–64.
        If MainStartup.Menus.D4TEnable17 = True Then
            MonitorNameLbl17.Visible = True
            UnitLbl17.Visible = True
            ValueLbl51.Visible = True
            MonitorGrpBX3.Visible = True
        Else
            MonitorNameLbl17.Visible = False
            UnitLbl17.Visible = False
            ValueLbl51.Visible = False
        End If
        If MainStartup.Menus.D4TEnable18 = True Then
            MonitorNameLbl18.Visible = True
            UnitLbl18.Visible = True
            ValueLbl52.Visible = True
            MonitorGrpBX3.Visible = True
        Else
            MonitorNameLbl18.Visible = False
            UnitLbl18.Visible = False
            ValueLbl52.Visible = False
        End If
        If MainStartup.Menus.D4TEnable19 = True Then
            MonitorNameLbl19.Visible = True
            UnitLbl19.Visible = True
            ValueLbl53.Visible = True
            MonitorGrpBX3.Visible = True
        Else
            MonitorNameLbl19.Visible = False
            UnitLbl19.Visible = False
            ValueLbl53.Visible = False
        End If
        If MainStartup.Menus.D4TEnable20 = True Then
            MonitorNameLbl20.Visible = True
            UnitLbl20.Visible = True
            ValueLbl54.Visible = True
            MonitorGrpBX3.Visible = True

        Else
            MonitorNameLbl20.Visible = False
            UnitLbl20.Visible = False
            ValueLbl54.Visible = False
        End If
        If MainStartup.Menus.D4TEnable21 = True Then
            MonitorNameLbl21.Visible = True
            UnitLbl21.Visible = True
            ValueLbl61.Visible = True
            MonitorGrpBX3.Visible = True
        Else
            MonitorNameLbl21.Visible = False
            UnitLbl21.Visible = False
            ValueLbl61.Visible = False
        End If
        If MainStartup.Menus.D4TEnable22 = True Then
            MonitorNameLbl22.Visible = True
            UnitLbl22.Visible = True
            ValueLbl62.Visible = True
            MonitorGrpBX3.Visible = True
        Else
            MonitorNameLbl22.Visible = False
            UnitLbl22.Visible = False
            ValueLbl62.Visible = False
        End If
        If MainStartup.Menus.D4TEnable23 = True Then
            MonitorNameLbl23.Visible = True
            UnitLbl23.Visible = True
            ValueLbl63.Visible = True
            MonitorGrpBX3.Visible = True
        Else
            MonitorNameLbl23.Visible = False
            UnitLbl23.Visible = False
            ValueLbl63.Visible = False
        End If
        If MainStartup.Menus.D4TEnable24 = True Then
            MonitorNameLbl24.Visible = True
            UnitLbl24.Visible = True
            ValueLbl64.Visible = True
            MonitorGrpBX3.Visible = True
        Else
            MonitorNameLbl24.Visible = False
            UnitLbl24.Visible = False
            ValueLbl64.Visible = False
        End If
        ' Each later check overwrites the earlier one, so the height follows the lowest visible
        ' group box. The boxes sit at fixed designer positions of y 115, 366 and 613. With only
        ' group 3 visible, the form is 908 times heightScale tall and groups 1 and 2 leave blank
        ' space. If no channel is enabled, none of these lines runs and the designer height
        ' remains.
        If MonitorGrpBX1.Visible = True Then
            Me.Height = 408 * MainStartup.heightScale
        End If
        If MonitorGrpBX2.Visible = True Then
            Me.Height = 658 * MainStartup.heightScale
        End If
        If MonitorGrpBX3.Visible = True Then
            Me.Height = 908 * MainStartup.heightScale
        End If
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub
    Private Sub SetChannelColor(ByVal lbl As Control, ByVal colorText As String)
        Try
            lbl.ForeColor = ConvertStringToColor.Convert(colorText)
        Catch ex As Exception
            MessageBox.Show("Channel colour for " & lbl.Name & " could not be read: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' ValueLbl44 holds channel 16, the last row of group 2. While MainStartup.MonitorTypeFlag is
    ''' set, the first text other than exactly "0.0" clears the flag, then reloads SettingsF4TM.XML
    ''' and makes sure the settings folder exists. Text such as "0" or "0.00" counts as different
    ''' from "0.0".
    ''' </summary>
    Private Sub MonitorValueLbl16_TextChanged(sender As Object, e As EventArgs) Handles ValueLbl44.TextChanged
        ' The flag is shared with the ValueLbl24 handler, so whichever label first changes to a
        ' value other than "0.0" does the work, and the other does nothing until the flag is set
        ' again.
        If MainStartup.MonitorTypeFlag = True And ValueLbl44.Text <> "0.0" Then
            MainStartup.MonitorTypeFlag = False
            ' Only MenuMgrTemp is reassigned; the labels are not refreshed from the newly read
            ' settings here.
            MenuMgrTemp = GetMenuMgr.Readfile(MenuMgrTemp, "SettingsF4TM.XML")
            Dim fileName As String = "SettingsF4TM.XML"
            ' Rebuilds the same path as the field initializer, so the directory check below does
            ' not depend on any earlier state of the field.
            folderPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
            Dim filePath As String = Path.Combine(folderPath, fileName)
            If Not Directory.Exists(folderPath) Then
                Directory.CreateDirectory(folderPath)
            End If
        End If
    End Sub
    ''' <summary>
    ''' ValueLbl24 holds channel 8, the last row of group 1, and follows the same one-shot logic as
    ''' the ValueLbl44 handler, sharing its flag.
    ''' </summary>
    Private Sub MonitorValueLbl8_TextChanged(sender As Object, e As EventArgs) Handles ValueLbl24.TextChanged
        If MainStartup.MonitorTypeFlag = True And ValueLbl24.Text <> "0.0" Then
            MainStartup.MonitorTypeFlag = False
            MenuMgrTemp = GetMenuMgr.Readfile(MenuMgrTemp, "SettingsF4TM.XML")
            Dim fileName As String = "SettingsF4TM.XML"
            folderPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
            Dim filePath As String = Path.Combine(folderPath, fileName)
            If Not Directory.Exists(folderPath) Then
                Directory.CreateDirectory(folderPath)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Turns an "RRGGBB" string, with or without "#", into an opaque Color. For example, "#FF8000"
    ''' becomes "FF8000", splits into "FF", "80" and "00", and Val of "&amp;HFF", "&amp;H80" and
    ''' "&amp;H00" gives 255, 128 and 0, so the result is FromArgb(255, 128, 0). Two hex digits cap
    ''' each channel at 255, which keeps the values within FromArgb's range.
    ''' </summary>
    Function ConvertToRbg(ByVal HexColor As String) As System.Drawing.Color
        Dim RedInt As Integer
        Dim GreenInt As Integer
        Dim BlueInt As Integer
        Dim RedValue As String
        Dim GreenValue As String
        Dim BlueValue As String
        ' Removes every "#" in the string, not just a leading one, before the fixed-position
        ' slices are taken.
        HexColor = Replace(HexColor, "#", "")
        ' Val reads the "&H" prefix as hexadecimal and returns a Double; storing it in a String
        ' and converting back to Int32 gives the same whole number.
        RedValue = Val("&H" & Mid(HexColor, 1, 2))
        GreenValue = Val("&H" & Mid(HexColor, 3, 2))
        BlueValue = Val("&H" & Mid(HexColor, 5, 2))
        RedInt = CType(RedValue, Int32)
        GreenInt = CType(GreenValue, Int32)
        BlueInt = CType(BlueValue, Int32)
        Return System.Drawing.Color.FromArgb(RedInt, GreenInt, BlueInt)
    End Function
    ''' <summary>
    ''' Hide keeps the instance alive, so its labels, colours and visibility persist for the next
    ''' Show. The designer turns the control box off, so this button is the way the form offers to
    ''' leave.
    ''' </summary>
    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        Me.Hide()
    End Sub
End Class
