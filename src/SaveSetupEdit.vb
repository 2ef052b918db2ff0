Imports System.Net.Sockets
Imports AxMBAXPLib

''' <summary>
''' Holds two shared routines that copy operator entries from a setup form into a SetupInfo record,
''' one field at a time. SaveValues reads the full SetupEdit form and PMSaveValues reads the smaller
''' PMSetupEdit form. Neither checks the input: text boxes are stored as typed, combo boxes as
''' either the selected item or its index, and checkboxes as their Checked state. Any record field a
''' routine does not assign keeps whatever value it held before the call.
''' </summary>
Public Class SaveSetupEdit

    'Converts values entered in the setup form into variables for saving or comparison
    ' ReSharper disable once MemberCanBePrivate.Global
    Public Shared Sub SaveValues(SetupInfoTemp As SetupInfo, Setup1 As SetupEdit, ControlMain As Main1, ByRef ComPort As AxMbaxp)
        'Uses setupInfoTemp instead of SetupInfo for possible future Save button which would save but not apply

        Dim MinMax(3) As Integer
        ' CInt runs before the Try block, so a NetworkAddr value that cannot be converted raises
        ' an exception to the caller instead of being caught below, and no record field has been
        ' touched at that point.
        Dim networkAddress As Integer = CInt(((SetupInfoTemp.NetworkAddr)))
        ' Assignments run in order, so if any control access throws partway, fields set before
        ' that line keep their new values and the rest keep their old ones; the Catch then passes
        ' the exception on to the caller.
        Try

            ' Every call stamps the record with the current GlobalVariables.Version, overwriting
            ' whatever version value the record held before.
            SetupInfoTemp.SaveFlag = GlobalVariables.Version
            SetupInfoTemp.ProfileUsed = Setup1.ProfileCkBx.Checked
            SetupInfoTemp.CASInnerName1 = Setup1.InnerTxBx1.Text
            SetupInfoTemp.CASInnerName2 = Setup1.InnerTxBx2.Text
            ' These two lines copy in the opposite direction to the rest. The main window's
            ' cascade flags are set from the record's existing CascadeUsed1 and CascadeUsed2, and
            ' no form control is read for them, so the flags reflect the record as it stood before
            ' this call.
            ControlMain.Cascade1Used = SetupInfoTemp.CascadeUsed1
            ControlMain.Cascade2Used = SetupInfoTemp.CascadeUsed2

            SetupInfoTemp.EventText1 = Setup1.EventText1.Text
            SetupInfoTemp.EventText2 = Setup1.EventText2.Text
            SetupInfoTemp.EventText3 = Setup1.EventText3.Text
            SetupInfoTemp.EventText4 = Setup1.EventText4.Text
            SetupInfoTemp.EventText5 = Setup1.EventText5.Text
            SetupInfoTemp.EventText6 = Setup1.EventText6.Text
            SetupInfoTemp.EventText7 = Setup1.EventText7.Text
            SetupInfoTemp.EventText8 = Setup1.EventText8.Text
            SetupInfoTemp.WelvimexName = Setup1.WELVIMEXNameTxtBx.Text
            SetupInfoTemp.OutButton1 = Setup1.OutButton1.Text
            SetupInfoTemp.OutButton2 = Setup1.OutButton2.Text
            SetupInfoTemp.OutButton3 = Setup1.OutButton3.Text
            SetupInfoTemp.OutButton4 = Setup1.OutButton4.Text
            SetupInfoTemp.OutButton5 = Setup1.OutButton5.Text
            SetupInfoTemp.OutButton6 = Setup1.OutButton6.Text
            SetupInfoTemp.OutButton7 = Setup1.OutButton7.Text
            SetupInfoTemp.OutButton8 = Setup1.OutButton8.Text
            ' SelectedItem stores the chosen list entry itself rather than its position. When a
            ' box has no selection it yields Nothing, and that is what reaches the record,
            ' converted only by VB's implicit rules for the field's type.
            SetupInfoTemp.Var1Type = Setup1.Var1Type.SelectedItem
            SetupInfoTemp.Var2Type = Setup1.Var2Type.SelectedItem
            SetupInfoTemp.Var3Type = Setup1.Var3Type.SelectedItem
            SetupInfoTemp.Var4Type = Setup1.Var4Type.SelectedItem
            SetupInfoTemp.Var5Type = Setup1.Var5Type.SelectedItem
            SetupInfoTemp.Var6Type = Setup1.Var6Type.SelectedItem
            SetupInfoTemp.Var7Type = Setup1.Var7Type.SelectedItem
            SetupInfoTemp.Var8Type = Setup1.Var8Type.SelectedItem
            SetupInfoTemp.Var9Type = Setup1.Var9Type.SelectedItem
            SetupInfoTemp.Var10Type = Setup1.Var10Type.SelectedItem
            SetupInfoTemp.Var11Type = Setup1.Var11Type.SelectedItem
            SetupInfoTemp.Var12Type = Setup1.Var12Type.SelectedItem
            SetupInfoTemp.Var13Type = Setup1.Var13Type.SelectedItem
            SetupInfoTemp.Var14Type = Setup1.Var14Type.SelectedItem
            SetupInfoTemp.Var15Type = Setup1.Var15Type.SelectedItem
            SetupInfoTemp.Var16Type = Setup1.Var16Type.SelectedItem
            ' VarText1 to VarText16 pair by number with Var1Type to Var16Type and VarButton1 to
            ' VarButton16, giving sixteen entries each.
            SetupInfoTemp.VarText1 = Setup1.VarText1.Text
            SetupInfoTemp.VarText2 = Setup1.VarText2.Text
            SetupInfoTemp.VarText3 = Setup1.VarText3.Text
            SetupInfoTemp.VarText4 = Setup1.VarText4.Text
            SetupInfoTemp.VarText5 = Setup1.VarText5.Text
            SetupInfoTemp.VarText6 = Setup1.VarText6.Text
            SetupInfoTemp.VarText7 = Setup1.VarText7.Text
            SetupInfoTemp.VarText8 = Setup1.VarText8.Text
            SetupInfoTemp.VarText9 = Setup1.VarText9.Text
            SetupInfoTemp.VarText10 = Setup1.VarText10.Text
            SetupInfoTemp.VarText11 = Setup1.VarText11.Text
            SetupInfoTemp.VarText12 = Setup1.VarText12.Text
            SetupInfoTemp.VarText13 = Setup1.VarText13.Text
            SetupInfoTemp.VarText14 = Setup1.VarText14.Text
            SetupInfoTemp.VarText15 = Setup1.VarText15.Text
            SetupInfoTemp.VarText16 = Setup1.VarText16.Text
            ' Unlike the Var type boxes, the scale choices are stored as zero-based positions:
            ' picking the third entry stores 2, and no selection stores -1. The meaning of a
            ' stored number therefore depends on the order of entries in the combo box.
            SetupInfoTemp.AnalogScale = Setup1.AnalogScaleCmBx.SelectedIndex
            SetupInfoTemp.InputScale = Setup1.InputScaleCmBx.SelectedIndex
            ' This group of read-only checkboxes only runs from 5 to 12. They are stored under
            ' VarReadOnlyCkBx names and are separate from ReadOnly1 to ReadOnly8 further down.
            SetupInfoTemp.VarReadOnlyCkBx5 = Setup1.ReadOnlyCkBx5.Checked
            SetupInfoTemp.VarReadOnlyCkBx6 = Setup1.ReadOnlyCkBx6.Checked
            SetupInfoTemp.VarReadOnlyCkBx7 = Setup1.ReadOnlyCkBx7.Checked
            SetupInfoTemp.VarReadOnlyCkBx8 = Setup1.ReadOnlyCkBx8.Checked
            SetupInfoTemp.VarReadOnlyCkBx9 = Setup1.ReadOnlyCkBx9.Checked
            SetupInfoTemp.VarReadOnlyCkBx10 = Setup1.ReadOnlyCkBx10.Checked
            SetupInfoTemp.VarReadOnlyCkBx11 = Setup1.ReadOnlyCkBx11.Checked
            SetupInfoTemp.VarReadOnlyCkBx12 = Setup1.ReadOnlyCkBx12.Checked
            ' VarButton values are Checked states, True or False, not button captions.
            SetupInfoTemp.VarButton1 = Setup1.VarButton1.Checked
            SetupInfoTemp.VarButton2 = Setup1.VarButton2.Checked
            SetupInfoTemp.VarButton3 = Setup1.VarButton3.Checked
            SetupInfoTemp.VarButton4 = Setup1.VarButton4.Checked
            SetupInfoTemp.VarButton5 = Setup1.VarButton5.Checked
            SetupInfoTemp.VarButton6 = Setup1.VarButton6.Checked
            SetupInfoTemp.VarButton7 = Setup1.VarButton7.Checked
            SetupInfoTemp.VarButton8 = Setup1.VarButton8.Checked
            SetupInfoTemp.VarButton9 = Setup1.VarButton9.Checked
            SetupInfoTemp.VarButton10 = Setup1.VarButton10.Checked
            SetupInfoTemp.VarButton11 = Setup1.VarButton11.Checked
            SetupInfoTemp.VarButton12 = Setup1.VarButton12.Checked
            SetupInfoTemp.VarButton13 = Setup1.VarButton13.Checked
            SetupInfoTemp.VarButton14 = Setup1.VarButton14.Checked
            SetupInfoTemp.VarButton15 = Setup1.VarButton15.Checked
            SetupInfoTemp.VarButton16 = Setup1.VarButton16.Checked

            ' The slot entries form a grid named by two digits, the first from 1 to 6 and the
            ' second from 1 to 4, giving 24 positions. Each position has a checkbox here plus a
            ' text box and a units box below with the same suffix, so adding a position means
            ' adding all three assignments.
            SetupInfoTemp.SlotCkBx11 = Setup1.SlotCkBx11.Checked
            SetupInfoTemp.SlotCkBx12 = Setup1.SlotCkBx12.Checked
            SetupInfoTemp.SlotCkBx13 = Setup1.SlotCkBx13.Checked
            SetupInfoTemp.SlotCkBx14 = Setup1.SlotCkBx14.Checked
            SetupInfoTemp.SlotCkBx21 = Setup1.SlotCkBx21.Checked
            SetupInfoTemp.SlotCkBx22 = Setup1.SlotCkBx22.Checked
            SetupInfoTemp.SlotCkBx23 = Setup1.SlotCkBx23.Checked
            SetupInfoTemp.SlotCkBx24 = Setup1.SlotCkBx24.Checked
            SetupInfoTemp.SlotCkBx31 = Setup1.SlotCkBx31.Checked
            SetupInfoTemp.SlotCkBx32 = Setup1.SlotCkBx32.Checked
            SetupInfoTemp.SlotCkBx33 = Setup1.SlotCkBx33.Checked
            SetupInfoTemp.SlotCkBx34 = Setup1.SlotCkBx34.Checked
            SetupInfoTemp.SlotCkBx41 = Setup1.SlotCkBx41.Checked
            SetupInfoTemp.SlotCkBx42 = Setup1.SlotCkBx42.Checked
            SetupInfoTemp.SlotCkBx43 = Setup1.SlotCkBx43.Checked
            SetupInfoTemp.SlotCkBx44 = Setup1.SlotCkBx44.Checked
            SetupInfoTemp.SlotCkBx51 = Setup1.SlotCkBx51.Checked
            SetupInfoTemp.SlotCkBx52 = Setup1.SlotCkBx52.Checked
            SetupInfoTemp.SlotCkBx53 = Setup1.SlotCkBx53.Checked
            SetupInfoTemp.SlotCkBx54 = Setup1.SlotCkBx54.Checked
            SetupInfoTemp.SlotCkBx61 = Setup1.SlotCkBx61.Checked
            SetupInfoTemp.SlotCkBx62 = Setup1.SlotCkBx62.Checked
            SetupInfoTemp.SlotCkBx63 = Setup1.SlotCkBx63.Checked
            SetupInfoTemp.SlotCkBx64 = Setup1.SlotCkBx64.Checked
            SetupInfoTemp.SlotTxBx11 = Setup1.SlotTxBx11.Text
            SetupInfoTemp.SlotTxBx12 = Setup1.SlotTxBx12.Text
            SetupInfoTemp.SlotTxBx13 = Setup1.SlotTxBx13.Text
            SetupInfoTemp.SlotTxBx14 = Setup1.SlotTxBx14.Text
            SetupInfoTemp.SlotTxBx21 = Setup1.SlotTxBx21.Text
            SetupInfoTemp.SlotTxBx22 = Setup1.SlotTxBx22.Text
            SetupInfoTemp.SlotTxBx23 = Setup1.SlotTxBx23.Text
            SetupInfoTemp.SlotTxBx24 = Setup1.SlotTxBx24.Text
            SetupInfoTemp.SlotTxBx31 = Setup1.SlotTxBx31.Text
            SetupInfoTemp.SlotTxBx32 = Setup1.SlotTxBx32.Text
            SetupInfoTemp.SlotTxBx33 = Setup1.SlotTxBx33.Text
            SetupInfoTemp.SlotTxBx34 = Setup1.SlotTxBx34.Text
            SetupInfoTemp.SlotTxBx41 = Setup1.SlotTxBx41.Text
            SetupInfoTemp.SlotTxBx42 = Setup1.SlotTxBx42.Text
            SetupInfoTemp.SlotTxBx43 = Setup1.SlotTxBx43.Text
            SetupInfoTemp.SlotTxBx44 = Setup1.SlotTxBx44.Text
            SetupInfoTemp.SlotTxBx51 = Setup1.SlotTxBx51.Text
            SetupInfoTemp.SlotTxBx52 = Setup1.SlotTxBx52.Text
            SetupInfoTemp.SlotTxBx53 = Setup1.SlotTxBx53.Text
            SetupInfoTemp.SlotTxBx54 = Setup1.SlotTxBx54.Text
            SetupInfoTemp.SlotTxBx61 = Setup1.SlotTxBx61.Text
            SetupInfoTemp.SlotTxBx62 = Setup1.SlotTxBx62.Text
            SetupInfoTemp.SlotTxBx63 = Setup1.SlotTxBx63.Text
            SetupInfoTemp.SlotTxBx64 = Setup1.SlotTxBx64.Text
            SetupInfoTemp.Units11 = Setup1.Units11.Text
            SetupInfoTemp.Units12 = Setup1.Units12.Text
            SetupInfoTemp.Units13 = Setup1.Units13.Text
            SetupInfoTemp.Units14 = Setup1.Units14.Text
            SetupInfoTemp.Units21 = Setup1.Units21.Text
            SetupInfoTemp.Units22 = Setup1.Units22.Text
            SetupInfoTemp.Units23 = Setup1.Units23.Text
            SetupInfoTemp.Units24 = Setup1.Units24.Text
            SetupInfoTemp.Units31 = Setup1.Units31.Text
            SetupInfoTemp.Units32 = Setup1.Units32.Text
            SetupInfoTemp.Units33 = Setup1.Units33.Text
            SetupInfoTemp.Units34 = Setup1.Units34.Text
            SetupInfoTemp.Units41 = Setup1.Units41.Text
            SetupInfoTemp.Units42 = Setup1.Units42.Text
            SetupInfoTemp.Units43 = Setup1.Units43.Text
            SetupInfoTemp.Units44 = Setup1.Units44.Text
            SetupInfoTemp.Units51 = Setup1.Units51.Text
            SetupInfoTemp.Units52 = Setup1.Units52.Text
            SetupInfoTemp.Units53 = Setup1.Units53.Text
            SetupInfoTemp.Units54 = Setup1.Units54.Text
            SetupInfoTemp.Units61 = Setup1.Units61.Text
            SetupInfoTemp.Units62 = Setup1.Units62.Text
            SetupInfoTemp.Units63 = Setup1.Units63.Text
            SetupInfoTemp.Units64 = Setup1.Units64.Text
            ' ReadOnly1 to ReadOnly8 come from their own set of checkboxes and are kept apart from
            ' the VarReadOnlyCkBx flags above.
            SetupInfoTemp.ReadOnly1 = Setup1.ReadOnly1.Checked
            SetupInfoTemp.ReadOnly2 = Setup1.ReadOnly2.Checked
            SetupInfoTemp.ReadOnly3 = Setup1.ReadOnly3.Checked
            SetupInfoTemp.ReadOnly4 = Setup1.ReadOnly4.Checked
            SetupInfoTemp.ReadOnly5 = Setup1.ReadOnly5.Checked
            SetupInfoTemp.ReadOnly6 = Setup1.ReadOnly6.Checked
            SetupInfoTemp.ReadOnly7 = Setup1.ReadOnly7.Checked
            SetupInfoTemp.ReadOnly8 = Setup1.ReadOnly8.Checked
            ' Only four digital input labels are captured, numbered 1 to 4.
            SetupInfoTemp.DigitalInTxBx1 = Setup1.DigitalInTxBx1.Text
            SetupInfoTemp.DigitalInTxBx2 = Setup1.DigitalInTxBx2.Text
            SetupInfoTemp.DigitalInTxBx3 = Setup1.DigitalInTxBx3.Text
            SetupInfoTemp.DigitalInTxBx4 = Setup1.DigitalInTxBx4.Text
            ' Limit names go into the record and also straight onto the main window's Limit1Lbl
            ' and Limit2Lbl. The window therefore shows the new text as soon as this runs,
            ' whatever the caller then does with the record.
            SetupInfoTemp.LimitName1 = Setup1.LimitTxBx1.Text
            SetupInfoTemp.LimitName2 = Setup1.LimitTxBx2.Text
            ControlMain.Limit1Lbl.Text = Setup1.LimitTxBx1.Text
            ControlMain.Limit2Lbl.Text = Setup1.LimitTxBx2.Text
            SetupInfoTemp.InputScale = Setup1.InputScaleCmBx.SelectedIndex
            SetupInfoTemp.AnalogScale = Setup1.AnalogScaleCmBx.SelectedIndex

        Catch
            ' Rethrowing here lets the caller tell a complete copy from a partial one.
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Fills only the fields the smaller form offers: two event texts, two output buttons, four
    ''' alarms, two zones, one limit, two units and two read-only flags. It writes Unit1 and Unit2
    ''' rather than the slot Units fields, and it does not change the main window's labels or
    ''' cascade flags.
    ''' </summary>
    Public Shared Sub PMSaveValues(SetupInfoTemp As SetupInfo, Setup1 As PMSetupEdit, ControlMain As Main1)
        Try

            ' Stamps the same version marker as SaveValues, so records filled from either form
            ' carry the current version.
            SetupInfoTemp.SaveFlag = GlobalVariables.Version
            SetupInfoTemp.ProfileUsed = Setup1.ProfileCkBx.Checked
            SetupInfoTemp.EventText1 = Setup1.EventText1.Text
            SetupInfoTemp.EventText2 = Setup1.EventText2.Text
            SetupInfoTemp.OutButton1 = Setup1.OutButton1.Text
            SetupInfoTemp.OutButton2 = Setup1.OutButton2.Text
            ' Alarm texts and alarm button captions are stored in matching pairs, numbered 1 to 4.
            SetupInfoTemp.AlarmText1 = Setup1.AlarmText1.Text
            SetupInfoTemp.AlarmText2 = Setup1.AlarmText2.Text
            SetupInfoTemp.AlarmText3 = Setup1.AlarmText3.Text
            SetupInfoTemp.AlarmText4 = Setup1.AlarmText4.Text
            SetupInfoTemp.AlarmButton1 = Setup1.AlarmButton1.Text
            SetupInfoTemp.AlarmButton2 = Setup1.AlarmButton2.Text
            SetupInfoTemp.AlarmButton3 = Setup1.AlarmButton3.Text
            SetupInfoTemp.AlarmButton4 = Setup1.AlarmButton4.Text
            SetupInfoTemp.OutButton1 = Setup1.OutButton1.Text
            SetupInfoTemp.OutButton2 = Setup1.OutButton2.Text
            SetupInfoTemp.ZoneName1 = Setup1.NameTxBx1.Text
            SetupInfoTemp.ZoneName2 = Setup1.NameTxBx2.Text
            ' ZoneButton fields take the sensor buttons' caption text, not a pressed or checked
            ' state.
            SetupInfoTemp.ZoneButton1 = Setup1.SensorPresentBtn1.Text
            SetupInfoTemp.ZoneButton2 = Setup1.SensorPresentBtn2.Text
            ' Loop choices are stored as zero-based indexes, so the first entry stores 0 and an
            ' unselected box stores -1.
            SetupInfoTemp.ZoneLoopComboBox1 = Setup1.LoopCmboBx1.SelectedIndex
            SetupInfoTemp.ZoneLoopComboBox2 = Setup1.LoopCmboBx2.SelectedIndex
            ' Only the first limit name and its button caption are captured, so LimitName2 keeps
            ' its earlier value. Unlike SaveValues, nothing is copied to the main window's limit
            ' labels.
            SetupInfoTemp.LimitName1 = Setup1.LimitTxBx1.Text
            SetupInfoTemp.LimitButton1 = Setup1.LimitBtn1.Text
            SetupInfoTemp.Unit1 = Setup1.UnitsTxBx1.Text
            SetupInfoTemp.Unit2 = Setup1.UnitsTxBx2.Text
            SetupInfoTemp.ReadOnly1 = Setup1.ReadOnly1.Checked
            SetupInfoTemp.ReadOnly2 = Setup1.ReadOnly2.Checked


        Catch
            ' As in SaveValues, any exception ends the copy and is passed on to the caller;
            ' fields already assigned keep their new values.
            Throw
        End Try
    End Sub

End Class
