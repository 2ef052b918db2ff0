Imports System.Net
Imports System.Net.Sockets

Partial Public Class SetupEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the form loads and fills it in a fixed order: theme and scaling, tab selection in
    ''' MainStartup, the SetupEditInit and Configure calls, then a copy of SetupInfoTemp into the
    ''' controls, then showing the numbered setup window. Everything sits inside one Try whose
    ''' Catch shows the exception's message, so an exception at any step skips every later step, and
    ''' IsLoaded is not set by this method.
    ''' </summary>
    Private Sub Setup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ThemeManager.ApplyTheme(Me)
            ' Both halves of the test use the non-short-circuit And and Or, so every part is
            ' evaluated. ScaleForm runs only when the OS version is not 6.1 and
            ' MainStartup.Menus.DisplayScale is False.
            Dim os As Version = System.Environment.OSVersion.Version
            If (os.Major = 6 And os.Minor = 1) Or (MainStartup.Menus.DisplayScale = True) Then
            Else
                FormScaler.ScaleForm(Me)
            End If
            Me.TopMost = True
            ' SetupError is set to True before any loading step, and nothing later in this method
            ' sets it back.
            MainStartup.SetupError = True
            ' SelectForm.Used receives this form's own Text plus the shared form and settings
            ' objects. The same Text later picks which ISetupEdit window is shown.
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, Me, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            ' The name comes from the WelvimexName cell of the main grid's current row. If no row is
            ' current, CurrentRow is Nothing and the resulting exception ends loading in the
            ' Catch.
            Dim N As String = MainStartup.DataGridView1.CurrentRow.Cells("WelvimexName").Value
            ' The search starts at index 1, so tab page 0 is never matched. For example, if N is
            ' "Chamber A" and tab page 3 has that text, SelectedIndex becomes 3 and the loop stops
            ' at the first match. If no tab matches, the selection is left as it was.
            For i = 1 To MainStartup.MainTab.TabPages.Count - 1
                Dim PageText As String = MainStartup.MainTab.TabPages(i).Text
                If N = PageText Then
                    MainStartup.MainTab.SelectedIndex = i
                    Exit For
                End If
            Next
            ' SetupInit and the Configure.WELVIMEXValues call below both run before any control is
            ' filled. The controls therefore show SetupInfoTemp as these calls leave it.
            SetupEditInit.SetupInit(SetupInfoTemp, Me)
            Dim r As Short = MainStartup.DataGridView1.CurrentRow.Index + 1
            Dim strHostName As String = System.Net.Dns.GetHostName()
            Dim iphe As IPHostEntry = Dns.GetHostEntry(strHostName)
            For Each ipheal As IPAddress In iphe.AddressList
                If ipheal.AddressFamily = AddressFamily.InterNetwork Then
                    Dim ipadd As String = ipheal.ToString()
                End If
            Next
            ' ControlMain is passed here and is later read for the InputEvent status codes. Those
            ' codes therefore reflect any state this call leaves behind.
            Configure.WELVIMEXValues(SetupInfoTemp, ControlMain, Me, ComPort)
            WELVIMEXNameTxtBx.Text = SetupInfoTemp.WelvimexName
            ' Sixteen variable slots are copied in four groups: the check button, the text, the
            ' type and the read-only flag. Slot number N of each control always maps to the
            ' SetupInfoTemp field with the same number N.
            VarButton1.Checked = SetupInfoTemp.VarButton1
            VarButton2.Checked = SetupInfoTemp.VarButton2
            VarButton3.Checked = SetupInfoTemp.VarButton3
            VarButton4.Checked = SetupInfoTemp.VarButton4
            VarButton5.Checked = SetupInfoTemp.VarButton5
            VarButton6.Checked = SetupInfoTemp.VarButton6
            VarButton7.Checked = SetupInfoTemp.VarButton7
            VarButton8.Checked = SetupInfoTemp.VarButton8
            VarButton9.Checked = SetupInfoTemp.VarButton9
            VarButton10.Checked = SetupInfoTemp.VarButton10
            VarButton11.Checked = SetupInfoTemp.VarButton11
            VarButton12.Checked = SetupInfoTemp.VarButton12
            VarButton13.Checked = SetupInfoTemp.VarButton13
            VarButton14.Checked = SetupInfoTemp.VarButton14
            VarButton15.Checked = SetupInfoTemp.VarButton15
            VarButton16.Checked = SetupInfoTemp.VarButton16
            VarText1.Text = SetupInfoTemp.VarText1
            VarText2.Text = SetupInfoTemp.VarText2
            VarText3.Text = SetupInfoTemp.VarText3
            VarText4.Text = SetupInfoTemp.VarText4
            VarText5.Text = SetupInfoTemp.VarText5
            VarText6.Text = SetupInfoTemp.VarText6
            VarText7.Text = SetupInfoTemp.VarText7
            VarText8.Text = SetupInfoTemp.VarText8
            VarText9.Text = SetupInfoTemp.VarText9
            VarText10.Text = SetupInfoTemp.VarText10
            VarText11.Text = SetupInfoTemp.VarText11
            VarText12.Text = SetupInfoTemp.VarText12
            VarText13.Text = SetupInfoTemp.VarText13
            VarText14.Text = SetupInfoTemp.VarText14
            VarText15.Text = SetupInfoTemp.VarText15
            VarText16.Text = SetupInfoTemp.VarText16
            ' The type combo boxes are set by SelectedItem, so each stored value is matched
            ' against the items already in that combo box rather than used as an index.
            Var1Type.SelectedItem = SetupInfoTemp.Var1Type
            Var2Type.SelectedItem = SetupInfoTemp.Var2Type
            Var3Type.SelectedItem = SetupInfoTemp.Var3Type
            Var4Type.SelectedItem = SetupInfoTemp.Var4Type
            Var5Type.SelectedItem = SetupInfoTemp.Var5Type
            Var6Type.SelectedItem = SetupInfoTemp.Var6Type
            Var7Type.SelectedItem = SetupInfoTemp.Var7Type
            Var8Type.SelectedItem = SetupInfoTemp.Var8Type
            Var9Type.SelectedItem = SetupInfoTemp.Var9Type
            Var10Type.SelectedItem = SetupInfoTemp.Var10Type
            Var11Type.SelectedItem = SetupInfoTemp.Var11Type
            Var12Type.SelectedItem = SetupInfoTemp.Var12Type
            Var13Type.SelectedItem = SetupInfoTemp.Var13Type
            Var14Type.SelectedItem = SetupInfoTemp.Var14Type
            Var15Type.SelectedItem = SetupInfoTemp.Var15Type
            Var16Type.SelectedItem = SetupInfoTemp.Var16Type
            ' The read-only flags come from the SetupInfoTemp fields with the VarReadOnlyCkBx
            ' prefix, not from fields named like the check boxes.
            ReadOnlyCkBx1.Checked = SetupInfoTemp.VarReadOnlyCkBx1
            ReadOnlyCkBx2.Checked = SetupInfoTemp.VarReadOnlyCkBx2
            ReadOnlyCkBx3.Checked = SetupInfoTemp.VarReadOnlyCkBx3
            ReadOnlyCkBx4.Checked = SetupInfoTemp.VarReadOnlyCkBx4
            ReadOnlyCkBx5.Checked = SetupInfoTemp.VarReadOnlyCkBx5
            ReadOnlyCkBx6.Checked = SetupInfoTemp.VarReadOnlyCkBx6
            ReadOnlyCkBx7.Checked = SetupInfoTemp.VarReadOnlyCkBx7
            ReadOnlyCkBx8.Checked = SetupInfoTemp.VarReadOnlyCkBx8
            ReadOnlyCkBx9.Checked = SetupInfoTemp.VarReadOnlyCkBx9
            ReadOnlyCkBx10.Checked = SetupInfoTemp.VarReadOnlyCkBx10
            ReadOnlyCkBx11.Checked = SetupInfoTemp.VarReadOnlyCkBx11
            ReadOnlyCkBx12.Checked = SetupInfoTemp.VarReadOnlyCkBx12
            ReadOnlyCkBx13.Checked = SetupInfoTemp.VarReadOnlyCkBx13
            ReadOnlyCkBx14.Checked = SetupInfoTemp.VarReadOnlyCkBx14
            ReadOnlyCkBx15.Checked = SetupInfoTemp.VarReadOnlyCkBx15
            ReadOnlyCkBx16.Checked = SetupInfoTemp.VarReadOnlyCkBx16
            ' The four loop buttons show the stored loop names as their caption text.
            LPBtn1.Text = SetupInfoTemp.Loop1
            LPBtn2.Text = SetupInfoTemp.Loop2
            LPBtn3.Text = SetupInfoTemp.Loop3
            LPBtn4.Text = SetupInfoTemp.Loop4
            ' Each input's status code picks one of three captions. Codes 75 and 1540 share the
            ' Analog caption. Any code other than 61, 75, 1540 or 246 leaves the label's current
            ' text unchanged.
            Select Case ControlMain.InputEvent1Status
                Case 61
                    InputStateLbl1.Text = "Digital" & vbNewLine & "Input 1"
                Case 75, 1540
                    InputStateLbl1.Text = "Analog" & vbNewLine & "Input 1"
                Case 246
                    InputStateLbl1.Text = "No Input" & vbNewLine & "Source"
            End Select
            ' This is the same mapping as input 1, applied to input 2.
            Select Case ControlMain.InputEvent2Status
                Case 61
                    InputStateLbl2.Text = "Digital" & vbNewLine & "Input 2"
                Case 75, 1540
                    InputStateLbl2.Text = "Analog" & vbNewLine & "Input 2"
                Case 246
                    InputStateLbl2.Text = "No Input" & vbNewLine & "Source"
            End Select
            ' This is the same mapping as input 1, applied to input 3.
            Select Case ControlMain.InputEvent3Status
                Case 61
                    InputStateLbl3.Text = "Digital" & vbNewLine & "Input 3"
                Case 75, 1540
                    InputStateLbl3.Text = "Analog" & vbNewLine & "Input 3"
                Case 246
                    InputStateLbl3.Text = "No Input" & vbNewLine & "Source"
            End Select
            ' This is the same mapping as input 1, applied to input 4.
            Select Case ControlMain.InputEvent4Status
                Case 61
                    InputStateLbl4.Text = "Digital" & vbNewLine & "Input 4"
                Case 75, 1540
                    InputStateLbl4.Text = "Analog" & vbNewLine & "Input 4"
                Case 246
                    InputStateLbl4.Text = "No Input" & vbNewLine & "Source"
            End Select
            ' The digital input text and the unit label for each of the four loops are copied
            ' straight from SetupInfoTemp, with no check of their values.
            DigitalInTxBx1.Text = SetupInfoTemp.DigitalInTxBx1
            DigitalInTxBx2.Text = SetupInfoTemp.DigitalInTxBx2
            DigitalInTxBx3.Text = SetupInfoTemp.DigitalInTxBx3
            DigitalInTxBx4.Text = SetupInfoTemp.DigitalInTxBx4
            CntrlUnitLbl1.Text = SetupInfoTemp.Unit1
            CntrlUnitLbl2.Text = SetupInfoTemp.Unit2
            CntrlUnitLbl3.Text = SetupInfoTemp.Unit3
            CntrlUnitLbl4.Text = SetupInfoTemp.Unit4
            'Control Setpoint configuration
            Dim Sn As Boolean = False
            If SlotTxBx21.Visible = True Or SlotTxBx22.Visible = True Then
                Sn = True
            End If
            ' The form's caption must match exactly one of "Edit Setup 1" through "Edit Setup 50".
            ' For example, "Edit Setup 7" shows ISetupEdit7. Any other caption shows no setup
            ' window, and loading continues.
            Select Case Text
                Case "Edit Setup 1"
                    ISetupEdit1.Show()
                Case "Edit Setup 2"
                    ISetupEdit2.Show()
                Case "Edit Setup 3"
                    ISetupEdit3.Show()
                Case "Edit Setup 4"
                    ISetupEdit4.Show()
                Case "Edit Setup 5"
                    ISetupEdit5.Show()
                Case "Edit Setup 6"
                    ISetupEdit6.Show()
                Case "Edit Setup 7"
                    ISetupEdit7.Show()
                Case "Edit Setup 8"
                    ISetupEdit8.Show()
                Case "Edit Setup 9"
                    ISetupEdit9.Show()
                Case "Edit Setup 10"
                    ISetupEdit10.Show()
                Case "Edit Setup 11"
                    ISetupEdit11.Show()
                Case "Edit Setup 12"
                    ISetupEdit12.Show()
                Case "Edit Setup 13"
                    ISetupEdit13.Show()
                Case "Edit Setup 14"
                    ISetupEdit14.Show()
                Case "Edit Setup 15"
                    ISetupEdit15.Show()
                Case "Edit Setup 16"
                    ISetupEdit16.Show()
                Case "Edit Setup 17"
                    ISetupEdit17.Show()
                Case "Edit Setup 18"
                    ISetupEdit18.Show()
                Case "Edit Setup 19"
                    ISetupEdit19.Show()
                Case "Edit Setup 20"
                    ISetupEdit20.Show()
                Case "Edit Setup 21"
                    ISetupEdit21.Show()
                Case "Edit Setup 22"
                    ISetupEdit22.Show()
                Case "Edit Setup 23"
                    ISetupEdit23.Show()
                Case "Edit Setup 24"
                    ISetupEdit24.Show()
                Case "Edit Setup 25"
                    ISetupEdit25.Show()
                Case "Edit Setup 26"
                    ISetupEdit26.Show()
                Case "Edit Setup 27"
                    ISetupEdit27.Show()
                Case "Edit Setup 28"
                    ISetupEdit28.Show()
                Case "Edit Setup 29"
                    ISetupEdit29.Show()
                Case "Edit Setup 30"
                    ISetupEdit30.Show()
                Case "Edit Setup 31"
                    ISetupEdit31.Show()
                Case "Edit Setup 32"
                    ISetupEdit32.Show()
                Case "Edit Setup 33"
                    ISetupEdit33.Show()
                Case "Edit Setup 34"
                    ISetupEdit34.Show()
                Case "Edit Setup 35"
                    ISetupEdit35.Show()
                Case "Edit Setup 36"
                    ISetupEdit36.Show()
                Case "Edit Setup 37"
                    ISetupEdit37.Show()
                Case "Edit Setup 38"
                    ISetupEdit38.Show()
                Case "Edit Setup 39"
                    ISetupEdit39.Show()
                Case "Edit Setup 40"
                    ISetupEdit40.Show()
                Case "Edit Setup 41"
                    ISetupEdit41.Show()
                Case "Edit Setup 42"
                    ISetupEdit42.Show()
                Case "Edit Setup 43"
                    ISetupEdit43.Show()
                Case "Edit Setup 44"
                    ISetupEdit44.Show()
                Case "Edit Setup 45"
                    ISetupEdit45.Show()
                Case "Edit Setup 46"
                    ISetupEdit46.Show()
                Case "Edit Setup 47"
                    ISetupEdit47.Show()
                Case "Edit Setup 48"
                    ISetupEdit48.Show()
                Case "Edit Setup 49"
                    ISetupEdit49.Show()
                Case "Edit Setup 50"
                    ISetupEdit50.Show()
            End Select
            ' Both SP labels must contain the exact connection text, with vbNewLine between the
            ' two parts. When they do, both cascade check boxes are cleared and disabled, and
            ' their labels are rewritten. If only one label matches, nothing here changes.
            If SPLbl3.Text.Contains("Control Loop is connected" & vbNewLine & "to SP1") And SPLbl4.Text.Contains("Control Loop is connected" & vbNewLine & "to SP2") Then
                LP1CkBx.Checked = False
                SPLbl1.Text = "Cascade Loop is not connected" & vbNewLine & "to Profile Block"
                LP1CkBx.Enabled = False
                LP2CkBx.Checked = False
                SPLbl2.Text = "Cascade Loop is not connected" & vbNewLine & "to Profile Block"
                LP2CkBx.Enabled = False
            End If
            ' Setting the same SelectedIndex again does not raise SelectedIndexChanged, so the
            ' index is cleared to -1 and then restored to force that event to fire for the current
            ' selection. If the saved index is already -1, neither assignment changes anything and
            ' no event fires.
            Dim test As Integer = ChamberLstBx.SelectedIndex
            ChamberLstBx.SelectedIndex = -1
            ChamberLstBx.SelectedIndex = test
            ' An AnalogScale of -1 selects the first entry in both combo boxes. Otherwise the
            ' stored AnalogScale and InputScale are used directly as indexes. An index outside the
            ' combo box's range throws and ends loading in the Catch.
            If SetupInfoTemp.AnalogScale <> -1 Then
                AnalogScaleCmBx.SelectedIndex = SetupInfoTemp.AnalogScale
                InputScaleCmBx.SelectedIndex = SetupInfoTemp.InputScale
            Else
                AnalogScaleCmBx.SelectedIndex = 0
                InputScaleCmBx.SelectedIndex = 0
            End If
            ' This is reached only if every step above completed without an exception.
            IsLoaded = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try


    End Sub
End Class
