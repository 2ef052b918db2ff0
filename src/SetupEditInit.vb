''' <summary>
''' Shared helpers with no state of their own, one per kind of setup form. Each Sub copies a
''' SetupInfo record into the controls of one edit form and writes them in place without
''' returning anything. Every Sub does nothing at all unless GlobalVariables.Version has been
''' set, so callers must set it before opening a form through these helpers.
''' </summary>
Public Class SetupEditInit

	''' <summary>
	''' Fills a SetupEdit form in a fixed order. First it copies the loop checkboxes, units and
	''' loop labels. Then it resolves the two scale lists, choosing -1 defaults where needed,
	''' and picks the zone-name source for each loop from its loop-type text. After that it
	''' copies the label, read-only, variable and slot fields. Last, it uses the grid row
	''' currently selected on MainStartup to turn a bare placeholder name into a numbered one.
	''' </summary>
	Public Shared Sub SetupInit(SetupInfoTemp As SetupInfo, Setup1 As SetupEdit)

		' An empty Then branch means that with no Version every control keeps whatever the
		' form already showed, and no exception is raised.
		If GlobalVariables.Version Is Nothing Then

		Else

			Password.TextBox1.Text = "" 'clear password box after forcing a recall of the recipe with a new variable masking applied.

			Setup1.ProfileCkBx.Checked = SetupInfoTemp.ProfileUsed

			' The four loop checkboxes and their unit and type labels are copied as stored.
			' The later Contains tests read SetupInfoTemp, not these labels, so editing the
			' labels here would not change which zone names are chosen.
			Setup1.LP1CkBx.Checked = SetupInfoTemp.LP1CkBx
			Setup1.LP2CkBx.Checked = SetupInfoTemp.LP2CkBx
			Setup1.LP3CkBx.Checked = SetupInfoTemp.LP3CkBx
			Setup1.LP4CkBx.Checked = SetupInfoTemp.LP4CkBx

			Setup1.CntrlUnitLbl1.Text = SetupInfoTemp.LoopUnits1            'Retain previously set control units
			Setup1.CntrlUnitLbl2.Text = SetupInfoTemp.LoopUnits2
			Setup1.CntrlUnitLbl3.Text = SetupInfoTemp.LoopUnits3
			Setup1.CntrlUnitLbl4.Text = SetupInfoTemp.LoopUnits4

			Setup1.LoopLbl1.Text = SetupInfoTemp.LoopType1
			Setup1.LoopLbl2.Text = SetupInfoTemp.LoopType2
			Setup1.LoopLbl3.Text = SetupInfoTemp.LoopType3
			Setup1.LoopLbl4.Text = SetupInfoTemp.LoopType4

			' -1 marks a scale that was never chosen and maps to list position 1. Any other
			' value is used directly as the position, so it must be below the list's item
			' count; otherwise SelectedIndex throws ArgumentOutOfRangeException.
			If SetupInfoTemp.InputScale = -1 Then
				Setup1.InputScaleCmBx.SelectedIndex = 1
			Else
				Setup1.InputScaleCmBx.SelectedIndex = SetupInfoTemp.InputScale
			End If

			' Same sentinel rule as the input scale, but an unset analog scale falls back to
			' position 2. So AnalogScale = -1 shows the third entry, and AnalogScale = 0 shows
			' the first.
			If SetupInfoTemp.AnalogScale = -1 Then
				Setup1.AnalogScaleCmBx.SelectedIndex = 2
			Else
				Setup1.AnalogScaleCmBx.SelectedIndex = SetupInfoTemp.AnalogScale
			End If
			' The loop-type text decides the layout. Contains is a case-sensitive ordinal
			' match, so "Control Loop 1" takes the first branch but "control" does not. A
			' Nothing LoopType1 throws NullReferenceException here. The non-control branch
			' fills InnerTxBx1 but never sets its Visible property, so the box keeps whatever
			' visibility it already had.
			If SetupInfoTemp.LoopType1.Contains("Control") Then
				Setup1.CntrlTxBx1.Text = SetupInfoTemp.ZoneName1
				Setup1.InnerTxBx1.Visible = False
			Else
				Setup1.CntrlTxBx1.Text = SetupInfoTemp.ZoneName1                       'changed from zonename6 to allow numbering to work...
				Setup1.InnerTxBx1.Text = SetupInfoTemp.CASInnerName1
			End If
			' Same test for loop 2. In the non-control branch the outer name is read from
			' ZoneName3, not ZoneName2, together with CASInnerName2. A control loop 2 reads
			' ZoneName3 too when loop 1 is a cascade, whose inner loop holds ZoneName2.
			If SetupInfoTemp.LoopType2.Contains("Control") Then
				Setup1.CntrlTxBx2.Text = If(SetupInfoTemp.LoopType1.Contains("Cascade"), SetupInfoTemp.ZoneName3, SetupInfoTemp.ZoneName2)
				Setup1.InnerTxBx2.Visible = False
			Else
				Setup1.CntrlTxBx2.Text = SetupInfoTemp.ZoneName3                       'changed from zonename7 to allow numbering to work...
				Setup1.InnerTxBx2.Text = SetupInfoTemp.CASInnerName2
			End If
			' Box 3 is written only when loop 3's type contains "Control" and loops 1 and 2
			' match one of two patterns: Control/Control reads ZoneName3, and Cascade/Control
			' reads ZoneName4. Any other combination, such as loop 2 being a cascade, leaves
			' CntrlTxBx3 as it was. VB's And evaluates both Contains calls, so both type
			' strings must be non-Nothing.
			If SetupInfoTemp.LoopType3.Contains("Control") Then
				If SetupInfoTemp.LoopType1.Contains("Control") And SetupInfoTemp.LoopType2.Contains("Control") Then
					Setup1.CntrlTxBx3.Text = SetupInfoTemp.ZoneName3
				End If
				If SetupInfoTemp.LoopType1.Contains("Cascade") And SetupInfoTemp.LoopType2.Contains("Control") Then
					Setup1.CntrlTxBx3.Text = SetupInfoTemp.ZoneName4
				End If
			End If
			' This block applies the same test to LoopType4 and fills CntrlTxBx4: from
			' ZoneName4 in the Control/Control case and from ZoneName5 in the Cascade/Control case.
			If SetupInfoTemp.LoopType4.Contains("Control") Then
				If SetupInfoTemp.LoopType1.Contains("Control") And SetupInfoTemp.LoopType2.Contains("Control") Then
					Setup1.CntrlTxBx4.Text = SetupInfoTemp.ZoneName4
				End If
				If SetupInfoTemp.LoopType1.Contains("Cascade") And SetupInfoTemp.LoopType2.Contains("Control") Then
					Setup1.CntrlTxBx4.Text = SetupInfoTemp.ZoneName5
				End If
			End If

			' Eight event labels and eight output-button captions are copied as stored, with
			' no newline conversion, unlike the alarm texts in the other initialisers.
			Setup1.EventText1.Text = SetupInfoTemp.EventText1
			Setup1.EventText2.Text = SetupInfoTemp.EventText2
			Setup1.EventText3.Text = SetupInfoTemp.EventText3
			Setup1.EventText4.Text = SetupInfoTemp.EventText4
			Setup1.EventText5.Text = SetupInfoTemp.EventText5
			Setup1.EventText6.Text = SetupInfoTemp.EventText6
			Setup1.EventText7.Text = SetupInfoTemp.EventText7
			Setup1.EventText8.Text = SetupInfoTemp.EventText8

			Setup1.OutButton1.Text = SetupInfoTemp.OutButton1
			Setup1.OutButton2.Text = SetupInfoTemp.OutButton2
			Setup1.OutButton3.Text = SetupInfoTemp.OutButton3
			Setup1.OutButton4.Text = SetupInfoTemp.OutButton4
			Setup1.OutButton5.Text = SetupInfoTemp.OutButton5
			Setup1.OutButton6.Text = SetupInfoTemp.OutButton6
			Setup1.OutButton7.Text = SetupInfoTemp.OutButton7
			Setup1.OutButton8.Text = SetupInfoTemp.OutButton8

			Setup1.PV1UnitsTxBx.Text = SetupInfoTemp.Unit1 ' PV Units
			Setup1.PV2UnitsTxBx.Text = SetupInfoTemp.Unit2

			' ManufacturerType is used directly as the list position. It must be within the
			' list's range, and setting it raises any SelectedIndexChanged handler on
			' ChamberLstBx before the flag assignments below have run.
			Setup1.ChamberLstBx.SelectedIndex = SetupInfoTemp.ManufacturerType             'allows manufacturer type list box to retain last used values

			' A nonzero type sets LastTypeFlag. Type 0 clears the flag and sets all six node
			' flags on the record to True. For example, ManufacturerType = 0 always ends with
			' TuneNode, RemoteControlNode, Alarms14Node, Alarms58Node, ReportNode and
			' AnalogNode all True, whatever they held before.
			If SetupInfoTemp.ManufacturerType <> 0 Then
				Setup1.LastTypeFlag = True
			Else
				Setup1.LastTypeFlag = False
				SetupInfoTemp.TuneNode = True
				SetupInfoTemp.RemoteControlNode = True
				SetupInfoTemp.Alarms14Node = True
				SetupInfoTemp.Alarms58Node = True
				SetupInfoTemp.ReportNode = True
				SetupInfoTemp.AnalogNode = True
			End If

			' Two separate read-only sets are kept: ReadOnly1 to ReadOnly8 and ReadOnlyCkBx1
			' to ReadOnlyCkBx16. The second set is fed from the VarReadOnlyCkBx fields, not
			' from the ReadOnly fields.
			Setup1.ReadOnly1.Checked = SetupInfoTemp.ReadOnly1           'use readonly checkboxes...
			Setup1.ReadOnly2.Checked = SetupInfoTemp.ReadOnly2
			Setup1.ReadOnly3.Checked = SetupInfoTemp.ReadOnly3
			Setup1.ReadOnly4.Checked = SetupInfoTemp.ReadOnly4
			Setup1.ReadOnly5.Checked = SetupInfoTemp.ReadOnly5
			Setup1.ReadOnly6.Checked = SetupInfoTemp.ReadOnly6
			Setup1.ReadOnly7.Checked = SetupInfoTemp.ReadOnly7
			Setup1.ReadOnly8.Checked = SetupInfoTemp.ReadOnly8

			Setup1.ReadOnlyCkBx1.Checked = SetupInfoTemp.VarReadOnlyCkBx1
			Setup1.ReadOnlyCkBx2.Checked = SetupInfoTemp.VarReadOnlyCkBx2
			Setup1.ReadOnlyCkBx3.Checked = SetupInfoTemp.VarReadOnlyCkBx3
			Setup1.ReadOnlyCkBx4.Checked = SetupInfoTemp.VarReadOnlyCkBx4
			Setup1.ReadOnlyCkBx5.Checked = SetupInfoTemp.VarReadOnlyCkBx5
			Setup1.ReadOnlyCkBx6.Checked = SetupInfoTemp.VarReadOnlyCkBx6
			Setup1.ReadOnlyCkBx7.Checked = SetupInfoTemp.VarReadOnlyCkBx7
			Setup1.ReadOnlyCkBx8.Checked = SetupInfoTemp.VarReadOnlyCkBx8
			Setup1.ReadOnlyCkBx9.Checked = SetupInfoTemp.VarReadOnlyCkBx9
			Setup1.ReadOnlyCkBx10.Checked = SetupInfoTemp.VarReadOnlyCkBx10
			Setup1.ReadOnlyCkBx11.Checked = SetupInfoTemp.VarReadOnlyCkBx11
			Setup1.ReadOnlyCkBx12.Checked = SetupInfoTemp.VarReadOnlyCkBx12
			Setup1.ReadOnlyCkBx13.Checked = SetupInfoTemp.VarReadOnlyCkBx13
			Setup1.ReadOnlyCkBx14.Checked = SetupInfoTemp.VarReadOnlyCkBx14
			Setup1.ReadOnlyCkBx15.Checked = SetupInfoTemp.VarReadOnlyCkBx15
			Setup1.ReadOnlyCkBx16.Checked = SetupInfoTemp.VarReadOnlyCkBx16


			' Sixteen variable buttons, then their texts and types, keep the same 1 to 16
			' numbering as the ReadOnlyCkBx set above.
			Setup1.VarButton1.Checked = SetupInfoTemp.VarButton1
			Setup1.VarButton2.Checked = SetupInfoTemp.VarButton2
			Setup1.VarButton3.Checked = SetupInfoTemp.VarButton3
			Setup1.VarButton4.Checked = SetupInfoTemp.VarButton4
			Setup1.VarButton5.Checked = SetupInfoTemp.VarButton5
			Setup1.VarButton6.Checked = SetupInfoTemp.VarButton6
			Setup1.VarButton7.Checked = SetupInfoTemp.VarButton7
			Setup1.VarButton8.Checked = SetupInfoTemp.VarButton8
			Setup1.VarButton9.Checked = SetupInfoTemp.VarButton9
			Setup1.VarButton10.Checked = SetupInfoTemp.VarButton10
			Setup1.VarButton11.Checked = SetupInfoTemp.VarButton11
			Setup1.VarButton12.Checked = SetupInfoTemp.VarButton12
			Setup1.VarButton13.Checked = SetupInfoTemp.VarButton13
			Setup1.VarButton14.Checked = SetupInfoTemp.VarButton14
			Setup1.VarButton15.Checked = SetupInfoTemp.VarButton15
			Setup1.VarButton16.Checked = SetupInfoTemp.VarButton16

			'Text variables
			Setup1.VarText1.Text = SetupInfoTemp.VarText1
			Setup1.VarText2.Text = SetupInfoTemp.VarText2
			Setup1.VarText3.Text = SetupInfoTemp.VarText3
			Setup1.VarText4.Text = SetupInfoTemp.VarText4
			Setup1.VarText5.Text = SetupInfoTemp.VarText5
			Setup1.VarText6.Text = SetupInfoTemp.VarText6
			Setup1.VarText7.Text = SetupInfoTemp.VarText7
			Setup1.VarText8.Text = SetupInfoTemp.VarText8
			Setup1.VarText9.Text = SetupInfoTemp.VarText9
			Setup1.VarText10.Text = SetupInfoTemp.VarText10
			Setup1.VarText11.Text = SetupInfoTemp.VarText11
			Setup1.VarText12.Text = SetupInfoTemp.VarText12
			Setup1.VarText13.Text = SetupInfoTemp.VarText13
			Setup1.VarText14.Text = SetupInfoTemp.VarText14
			Setup1.VarText15.Text = SetupInfoTemp.VarText15
			Setup1.VarText16.Text = SetupInfoTemp.VarText16

			'types
			Setup1.Var1Type.SelectedItem = SetupInfoTemp.Var1Type
			' The variable types are chosen with SelectedItem, which matches the stored value
			' against the list's entries instead of using a position as the scale lists do.
			Setup1.Var2Type.SelectedItem = SetupInfoTemp.Var2Type
			Setup1.Var3Type.SelectedItem = SetupInfoTemp.Var3Type
			Setup1.Var4Type.SelectedItem = SetupInfoTemp.Var4Type
			Setup1.Var5Type.SelectedItem = SetupInfoTemp.Var5Type
			Setup1.Var6Type.SelectedItem = SetupInfoTemp.Var6Type
			Setup1.Var7Type.SelectedItem = SetupInfoTemp.Var7Type
			Setup1.Var8Type.SelectedItem = SetupInfoTemp.Var8Type
			Setup1.Var9Type.SelectedItem = SetupInfoTemp.Var9Type
			Setup1.Var10Type.SelectedItem = SetupInfoTemp.Var10Type
			Setup1.Var11Type.SelectedItem = SetupInfoTemp.Var11Type
			Setup1.Var12Type.SelectedItem = SetupInfoTemp.Var12Type
			Setup1.Var13Type.SelectedItem = SetupInfoTemp.Var13Type
			Setup1.Var14Type.SelectedItem = SetupInfoTemp.Var14Type
			Setup1.Var15Type.SelectedItem = SetupInfoTemp.Var15Type
			Setup1.Var16Type.SelectedItem = SetupInfoTemp.Var16Type

			' Twenty-four slot groups follow, named by two digits: the first runs 1 to 6 and
			' the second 1 to 4. Each group copies a checkbox, a text and a units field with
			' the same suffix.
			Setup1.SlotCkBx11.Checked = SetupInfoTemp.SlotCkBx11
			Setup1.SlotTxBx11.Text = SetupInfoTemp.SlotTxBx11
			Setup1.Units11.Text = SetupInfoTemp.Units11

			Setup1.SlotCkBx12.Checked = SetupInfoTemp.SlotCkBx12
			Setup1.SlotTxBx12.Text = SetupInfoTemp.SlotTxBx12
			Setup1.Units12.Text = SetupInfoTemp.Units12

			Setup1.SlotCkBx13.Checked = SetupInfoTemp.SlotCkBx13
			Setup1.SlotTxBx13.Text = SetupInfoTemp.SlotTxBx13
			Setup1.Units13.Text = SetupInfoTemp.Units13

			Setup1.SlotCkBx14.Checked = SetupInfoTemp.SlotCkBx14
			Setup1.SlotTxBx14.Text = SetupInfoTemp.SlotTxBx14
			Setup1.Units14.Text = SetupInfoTemp.Units14

			Setup1.SlotCkBx21.Checked = SetupInfoTemp.SlotCkBx21
			Setup1.SlotTxBx21.Text = SetupInfoTemp.SlotTxBx21
			Setup1.Units21.Text = SetupInfoTemp.Units21

			Setup1.SlotCkBx22.Checked = SetupInfoTemp.SlotCkBx22
			Setup1.SlotTxBx22.Text = SetupInfoTemp.SlotTxBx22
			Setup1.Units22.Text = SetupInfoTemp.Units22

			Setup1.SlotCkBx23.Checked = SetupInfoTemp.SlotCkBx23
			Setup1.SlotTxBx23.Text = SetupInfoTemp.SlotTxBx23
			Setup1.Units23.Text = SetupInfoTemp.Units23

			Setup1.SlotCkBx24.Checked = SetupInfoTemp.SlotCkBx24
			Setup1.SlotTxBx24.Text = SetupInfoTemp.SlotTxBx24
			Setup1.Units24.Text = SetupInfoTemp.Units24

			Setup1.SlotCkBx31.Checked = SetupInfoTemp.SlotCkBx31
			Setup1.SlotTxBx31.Text = SetupInfoTemp.SlotTxBx31
			Setup1.Units31.Text = SetupInfoTemp.Units31

			Setup1.SlotCkBx32.Checked = SetupInfoTemp.SlotCkBx32
			Setup1.SlotTxBx32.Text = SetupInfoTemp.SlotTxBx32
			Setup1.Units32.Text = SetupInfoTemp.Units32

			Setup1.SlotCkBx33.Checked = SetupInfoTemp.SlotCkBx33
			Setup1.SlotTxBx33.Text = SetupInfoTemp.SlotTxBx33
			Setup1.Units33.Text = SetupInfoTemp.Units33

			Setup1.SlotCkBx34.Checked = SetupInfoTemp.SlotCkBx34
			Setup1.SlotTxBx34.Text = SetupInfoTemp.SlotTxBx34
			Setup1.Units34.Text = SetupInfoTemp.Units34

			Setup1.SlotCkBx41.Checked = SetupInfoTemp.SlotCkBx41
			Setup1.SlotTxBx41.Text = SetupInfoTemp.SlotTxBx41
			Setup1.Units41.Text = SetupInfoTemp.Units41

			Setup1.SlotCkBx42.Checked = SetupInfoTemp.SlotCkBx42
			Setup1.SlotTxBx42.Text = SetupInfoTemp.SlotTxBx42
			Setup1.Units42.Text = SetupInfoTemp.Units42

			Setup1.SlotCkBx43.Checked = SetupInfoTemp.SlotCkBx43
			Setup1.SlotTxBx43.Text = SetupInfoTemp.SlotTxBx43
			Setup1.Units43.Text = SetupInfoTemp.Units43

			Setup1.SlotCkBx44.Checked = SetupInfoTemp.SlotCkBx44
			Setup1.SlotTxBx44.Text = SetupInfoTemp.SlotTxBx44
			Setup1.Units44.Text = SetupInfoTemp.Units44

			Setup1.SlotCkBx51.Checked = SetupInfoTemp.SlotCkBx51
			Setup1.SlotTxBx51.Text = SetupInfoTemp.SlotTxBx51
			Setup1.Units51.Text = SetupInfoTemp.Units51

			Setup1.SlotCkBx52.Checked = SetupInfoTemp.SlotCkBx52
			Setup1.SlotTxBx52.Text = SetupInfoTemp.SlotTxBx52
			Setup1.Units52.Text = SetupInfoTemp.Units52

			Setup1.SlotCkBx53.Checked = SetupInfoTemp.SlotCkBx53
			Setup1.SlotTxBx53.Text = SetupInfoTemp.SlotTxBx53
			Setup1.Units53.Text = SetupInfoTemp.Units53

			Setup1.SlotCkBx54.Checked = SetupInfoTemp.SlotCkBx54
			Setup1.SlotTxBx54.Text = SetupInfoTemp.SlotTxBx54
			Setup1.Units54.Text = SetupInfoTemp.Units54

			Setup1.SlotCkBx61.Checked = SetupInfoTemp.SlotCkBx61
			Setup1.SlotTxBx61.Text = SetupInfoTemp.SlotTxBx61
			Setup1.Units61.Text = SetupInfoTemp.Units61

			Setup1.SlotCkBx62.Checked = SetupInfoTemp.SlotCkBx62
			Setup1.SlotTxBx62.Text = SetupInfoTemp.SlotTxBx62
			Setup1.Units62.Text = SetupInfoTemp.Units62

			Setup1.SlotCkBx63.Checked = SetupInfoTemp.SlotCkBx63
			Setup1.SlotTxBx63.Text = SetupInfoTemp.SlotTxBx63
			Setup1.Units63.Text = SetupInfoTemp.Units63

			Setup1.SlotCkBx64.Checked = SetupInfoTemp.SlotCkBx64
			Setup1.SlotTxBx64.Text = SetupInfoTemp.SlotTxBx64
			Setup1.Units64.Text = SetupInfoTemp.Units64

			' The two limit names are the last fields copied from the record.
			Setup1.LimitTxBx1.Text = SetupInfoTemp.LimitName1
			Setup1.LimitTxBx2.Text = SetupInfoTemp.LimitName2

			' selectedRowNumber is the 1-based number of the selected row on MainStartup's grid; for
			' example, the first row gives 1. If no row is current, CurrentRow is Nothing and
			' this line throws.
			Dim selectedRowNumber As Short
			selectedRowNumber = MainStartup.DataGridView1.CurrentRow.Index + 1
			' Each row number from 1 to 50 has its own Case that loads a MainStartup.SetupInfo
			' record into the local variable. If the name box still holds the exact
			' placeholder "WELVIMEX Name", the Case appends the row number. A row outside 1 to 50
			' matches no Case and falls through to the block after the Select.
			Select Case selectedRowNumber
				Case 1
					SetupInfoTemp = MainStartup.SetupInfo1
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 1"
					End If
				Case 2
					SetupInfoTemp = MainStartup.SetupInfo2
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 2"
					End If
				' Row 3 is the only Case that also numbers the "PM Name" placeholder, so "PM
				' Name" on row 3 becomes "PM Name 3" here.
				Case 3
					SetupInfoTemp = MainStartup.SetupInfo3
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 3"
					ElseIf Setup1.WELVIMEXNameTxtBx.Text = "PM Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "PM Name 3"
					End If
				Case 4
					SetupInfoTemp = MainStartup.SetupInfo4
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 4"
					End If
				Case 5
					SetupInfoTemp = MainStartup.SetupInfo5
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 5"
					End If
				Case 6
					SetupInfoTemp = MainStartup.SetupInfo6
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 6"
					End If
				Case 7
					SetupInfoTemp = MainStartup.SetupInfo7
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 7"
					End If
				Case 8
					SetupInfoTemp = MainStartup.SetupInfo8
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 8"
					End If
				Case 9
					SetupInfoTemp = MainStartup.SetupInfo9
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 9"
					End If
				Case 10
					SetupInfoTemp = MainStartup.SetupInfo10
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 10"
					End If
				Case 11
					SetupInfoTemp = MainStartup.SetupInfo11
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 11"
					End If
				Case 12
					SetupInfoTemp = MainStartup.SetupInfo12
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 12" Then
					End If
				Case 13
					SetupInfoTemp = MainStartup.SetupInfo13
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 13"
					End If
				Case 14
					SetupInfoTemp = MainStartup.SetupInfo14
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 14"
					End If
				Case 15
					SetupInfoTemp = MainStartup.SetupInfo15
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 15"
					End If
				Case 16
					SetupInfoTemp = MainStartup.SetupInfo16
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 16"
					End If
				Case 17
					SetupInfoTemp = MainStartup.SetupInfo17
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 17"
					End If
				Case 18
					SetupInfoTemp = MainStartup.SetupInfo18
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 18"
					End If
				Case 19
					SetupInfoTemp = MainStartup.SetupInfo19
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 19"
					End If
				Case 20
					SetupInfoTemp = MainStartup.SetupInfo20
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 20"
					End If
				Case 21
					SetupInfoTemp = MainStartup.SetupInfo21
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 21"
					End If
				Case 22
					SetupInfoTemp = MainStartup.SetupInfo22
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 22"
					End If
				Case 23
					SetupInfoTemp = MainStartup.SetupInfo23
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 23"
					End If
				Case 24
					SetupInfoTemp = MainStartup.SetupInfo24
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 24"
					End If
				Case 25
					SetupInfoTemp = MainStartup.SetupInfo25
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 25"
					End If
				Case 26
					SetupInfoTemp = MainStartup.SetupInfo26
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 26"
					End If
				Case 27
					SetupInfoTemp = MainStartup.SetupInfo27
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 27"
					End If
				Case 28
					SetupInfoTemp = MainStartup.SetupInfo28
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 28"
					End If
				Case 29
					SetupInfoTemp = MainStartup.SetupInfo29
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 29"
					End If
				Case 30
					SetupInfoTemp = MainStartup.SetupInfo30
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 30"
					End If
				Case 31
					SetupInfoTemp = MainStartup.SetupInfo31
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 31"
					End If
				Case 32
					SetupInfoTemp = MainStartup.SetupInfo32
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 32"
					End If
				Case 33
					SetupInfoTemp = MainStartup.SetupInfo33
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 33"
					End If
				Case 34
					SetupInfoTemp = MainStartup.SetupInfo34
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 34"
					End If
				Case 35
					SetupInfoTemp = MainStartup.SetupInfo35
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 35"
					End If
				Case 36
					SetupInfoTemp = MainStartup.SetupInfo36
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 36"
					End If
				Case 37
					SetupInfoTemp = MainStartup.SetupInfo37
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 37"
					End If
				Case 38
					SetupInfoTemp = MainStartup.SetupInfo38
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 38"
					End If
				Case 39
					SetupInfoTemp = MainStartup.SetupInfo39
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 39"
					End If
				Case 40
					SetupInfoTemp = MainStartup.SetupInfo40
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 40"
					End If
				Case 41
					SetupInfoTemp = MainStartup.SetupInfo41
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 41"
					End If
				Case 42
					SetupInfoTemp = MainStartup.SetupInfo42
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 42"
					End If
				Case 43
					SetupInfoTemp = MainStartup.SetupInfo43
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 43"
					End If
				Case 44
					SetupInfoTemp = MainStartup.SetupInfo44
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 44"
					End If
				Case 45
					SetupInfoTemp = MainStartup.SetupInfo45
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 45"
					End If
				Case 46
					SetupInfoTemp = MainStartup.SetupInfo46
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 46"
					End If
				Case 47
					SetupInfoTemp = MainStartup.SetupInfo47
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 47"
					End If
				Case 48
					SetupInfoTemp = MainStartup.SetupInfo48
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 48"
					End If
				Case 49
					SetupInfoTemp = MainStartup.SetupInfo49
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 49"
					End If
				Case 50
					SetupInfoTemp = MainStartup.SetupInfo50
					If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
						Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name 50"
					End If
			End Select
			' This block numbers the placeholder for any row, including rows outside 1 to 50:
			' "WELVIMEX Name" on row 60 becomes "WELVIMEX Name 60", and "PM Name" on row 7 becomes "PM
			' Name 7". A name that was already numbered in the Select no longer equals the
			' bare placeholder, so the number is never appended twice.
			If Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name" Then
				Setup1.WELVIMEXNameTxtBx.Text = "WELVIMEX Name " + selectedRowNumber.ToString
			ElseIf Setup1.WELVIMEXNameTxtBx.Text = "PM Name" Then
				Setup1.WELVIMEXNameTxtBx.Text = "PM Name " + selectedRowNumber.ToString
			End If
		End If
	End Sub
	''' <summary>
	''' Fills an F4SetupEdit form for three zones. It sets the name, then each zone's sensor
	''' button, loop list and units, then event, output, alarm, read-only and digital-input
	''' fields. The same Version guard applies: with no Version nothing is touched.
	''' </summary>
	Public Shared Sub F4SetupInit(SetupInfoTemp As SetupInfo, Setup1 As F4SetupEdit)
		If GlobalVariables.Version Is Nothing Then

		Else
			Setup1.F4NameTxtBx.Text = SetupInfoTemp.WelvimexName

			' Only the exact, case-sensitive text "YES" counts as present. VB string "="
			' treats Nothing as an empty string, so a missing value safely lands in the NO
			' branch. Present shows dark-green text and reveals that zone's loop list and
			' units box; absent shows black text and hides both.
			If SetupInfoTemp.ZoneButton1 = "YES" Then
				Setup1.SensorPresentBtn1.ForeColor = Color.DarkGreen
				Setup1.SensorPresentBtn1.BackColor = Color.Gainsboro
				Setup1.SensorPresentBtn1.Text = "YES"
				Setup1.LoopCmboBx1.Visible = True
				Setup1.UnitsTxBx1.Visible = True
			Else
				Setup1.SensorPresentBtn1.ForeColor = Color.Black
				Setup1.SensorPresentBtn1.BackColor = Color.Gainsboro
				Setup1.SensorPresentBtn1.Text = "NO"
				Setup1.LoopCmboBx1.Visible = False
				Setup1.UnitsTxBx1.Visible = False
			End If
			If SetupInfoTemp.ZoneButton2 = "YES" Then
				Setup1.SensorPresentBtn2.ForeColor = Color.DarkGreen
				Setup1.SensorPresentBtn2.BackColor = Color.Gainsboro
				Setup1.SensorPresentBtn2.Text = "YES"
				Setup1.LoopCmboBx2.Visible = True
				Setup1.UnitsTxBx2.Visible = True
			Else
				Setup1.SensorPresentBtn2.ForeColor = Color.Black
				Setup1.SensorPresentBtn2.BackColor = Color.Gainsboro
				Setup1.SensorPresentBtn2.Text = "NO"
				Setup1.LoopCmboBx2.Visible = False
				Setup1.UnitsTxBx2.Visible = False
			End If
			' Zone 3 follows the same YES/NO rule as zones 1 and 2.
			If SetupInfoTemp.ZoneButton3 = "YES" Then
				Setup1.SensorPresentBtn3.ForeColor = Color.DarkGreen
				Setup1.SensorPresentBtn3.BackColor = Color.Gainsboro
				Setup1.SensorPresentBtn3.Text = "YES"
				Setup1.LoopCmboBx3.Visible = True
				Setup1.UnitsTxBx3.Visible = True
			Else
				Setup1.SensorPresentBtn3.ForeColor = Color.Black
				Setup1.SensorPresentBtn3.BackColor = Color.Gainsboro
				Setup1.SensorPresentBtn3.Text = "NO"
				Setup1.LoopCmboBx3.Visible = False
				Setup1.UnitsTxBx3.Visible = False
			End If

			' InputScale is applied here with no check. A value of -1 is allowed for
			' SelectedIndex and just clears the selection, and the sentinel test further down
			' then sets position 1. Any value below -1 or past the end throws before that test
			' is reached.
			Setup1.InputScaleCmBx.SelectedIndex = SetupInfoTemp.InputScale

			Setup1.NameTxBx1.Text = SetupInfoTemp.ZoneName1
			Setup1.NameTxBx2.Text = SetupInfoTemp.ZoneName2
			Setup1.NameTxBx3.Text = SetupInfoTemp.ZoneName3

			' The button captions are overwritten with the raw stored text. A value like "no"
			' therefore shows "no", not "NO", while the colour and visibility set above still
			' follow the exact "YES" test.
			Setup1.SensorPresentBtn1.Text = SetupInfoTemp.ZoneButton1
			Setup1.SensorPresentBtn2.Text = SetupInfoTemp.ZoneButton2
			Setup1.SensorPresentBtn3.Text = SetupInfoTemp.ZoneButton3

			' The loop lists take the stored numbers as positions. -1 leaves a list with no
			' selection, and a value past the end throws.
			Setup1.LoopCmboBx1.SelectedIndex = SetupInfoTemp.ZoneLoopComboBox1
			Setup1.LoopCmboBx2.SelectedIndex = SetupInfoTemp.ZoneLoopComboBox2
			Setup1.LoopCmboBx3.SelectedIndex = SetupInfoTemp.ZoneLoopComboBox3

			Setup1.EventText1.Text = SetupInfoTemp.EventText1
			Setup1.EventText2.Text = SetupInfoTemp.EventText2
			Setup1.EventText3.Text = SetupInfoTemp.EventText3
			Setup1.EventText4.Text = SetupInfoTemp.EventText4
			Setup1.EventText5.Text = SetupInfoTemp.EventText5
			Setup1.EventText6.Text = SetupInfoTemp.EventText6
			Setup1.EventText7.Text = SetupInfoTemp.EventText7
			Setup1.EventText8.Text = SetupInfoTemp.EventText8

			Setup1.OutButton1.Text = SetupInfoTemp.OutButton1
			Setup1.OutButton2.Text = SetupInfoTemp.OutButton2
			Setup1.OutButton3.Text = SetupInfoTemp.OutButton3
			Setup1.OutButton4.Text = SetupInfoTemp.OutButton4
			Setup1.OutButton5.Text = SetupInfoTemp.OutButton5
			Setup1.OutButton6.Text = SetupInfoTemp.OutButton6
			Setup1.OutButton7.Text = SetupInfoTemp.OutButton7
			Setup1.OutButton8.Text = SetupInfoTemp.OutButton8

			' Alarm texts must not be Nothing here, because Replace is called on them. For
			' example, "High\nTemp" becomes "High\r\nTemp", which the text box shows as two
			' lines.
			Setup1.AlarmText1.Text = SetupInfoTemp.AlarmText1.Replace(vbLf, vbCrLf)  'this replaces vbLF (n) with vbCrLf (rn) that registers a new line in the textbox
			Setup1.AlarmText2.Text = SetupInfoTemp.AlarmText2.Replace(vbLf, vbCrLf)

			Setup1.AlarmButton1.Text = SetupInfoTemp.AlarmButton1
			Setup1.AlarmButton2.Text = SetupInfoTemp.AlarmButton2

			Setup1.UnitsTxBx1.Text = SetupInfoTemp.Unit1 ' PV Units
			Setup1.UnitsTxBx2.Text = SetupInfoTemp.Unit2
			Setup1.UnitsTxBx3.Text = SetupInfoTemp.Unit3

			If SetupInfoTemp.InputScale = -1 Then
				Setup1.InputScaleCmBx.SelectedIndex = 1
			Else
				Setup1.InputScaleCmBx.SelectedIndex = SetupInfoTemp.InputScale
			End If

			Setup1.ReadOnly1.Checked = SetupInfoTemp.ReadOnly1           'use readonly checkboxes...
			Setup1.ReadOnly2.Checked = SetupInfoTemp.ReadOnly2
			Setup1.ReadOnly3.Checked = SetupInfoTemp.ReadOnly3
			Setup1.ReadOnly4.Checked = SetupInfoTemp.ReadOnly4
			Setup1.ReadOnly5.Checked = SetupInfoTemp.ReadOnly5
			Setup1.ReadOnly6.Checked = SetupInfoTemp.ReadOnly6
			Setup1.ReadOnly7.Checked = SetupInfoTemp.ReadOnly7
			Setup1.ReadOnly8.Checked = SetupInfoTemp.ReadOnly8

			' The four digital-input names are copied as stored. Their buttons get a fixed
			' caption from the matching DigitalInUsed flag rather than stored text.
			Setup1.DigitalInTxBx1.Text = SetupInfoTemp.DigitalInTxBx1
			Setup1.DigitalInTxBx2.Text = SetupInfoTemp.DigitalInTxBx2
			Setup1.DigitalInTxBx3.Text = SetupInfoTemp.DigitalInTxBx3
			Setup1.DigitalInTxBx4.Text = SetupInfoTemp.DigitalInTxBx4

			' True gives "Used" and False gives "Not Used". No other caption is possible,
			' unlike the sensor buttons, whose caption comes from stored text.
			If SetupInfoTemp.DigitalInUsed1 = True Then
				Setup1.DigitalInBtn1.Text = "Used"
			Else
				Setup1.DigitalInBtn1.Text = "Not Used"
			End If
			If SetupInfoTemp.DigitalInUsed2 = True Then
				Setup1.DigitalInBtn2.Text = "Used"
			Else
				Setup1.DigitalInBtn2.Text = "Not Used"
			End If
			If SetupInfoTemp.DigitalInUsed3 = True Then
				Setup1.DigitalInBtn3.Text = "Used"
			Else
				Setup1.DigitalInBtn3.Text = "Not Used"
			End If
			If SetupInfoTemp.DigitalInUsed4 = True Then
				Setup1.DigitalInBtn4.Text = "Used"
			Else
				Setup1.DigitalInBtn4.Text = "Not Used"
			End If
		End If
	End Sub
	''' <summary>
	''' Fills a PMSetupEdit form for two zones. It sets the name and profile flag, the sensor
	''' buttons and loop lists, the scale, names and units, then two event labels, two outputs,
	''' four alarms, one limit button and two read-only boxes. Nothing happens when
	''' GlobalVariables.Version is Nothing.
	''' </summary>
	Public Shared Sub PMSetupInit(SetupInfoTemp As SetupInfo, Setup1 As PMSetupEdit)
		If GlobalVariables.Version Is Nothing Then

		Else
			Setup1.PMNameTxtBx.Text = SetupInfoTemp.WelvimexName
			Setup1.ProfileCkBx.Checked = SetupInfoTemp.ProfileUsed

			' Same "YES" rule as the F4 form, but only the loop list is shown or hidden. The
			' units boxes keep whatever visibility the form already gave them.
			If SetupInfoTemp.ZoneButton1 = "YES" Then
				Setup1.SensorPresentBtn1.ForeColor = Color.DarkGreen
				Setup1.SensorPresentBtn1.BackColor = Color.Gainsboro
				Setup1.SensorPresentBtn1.Text = "YES"
				Setup1.LoopCmboBx1.Visible = True
			Else
				Setup1.SensorPresentBtn1.ForeColor = Color.Black
				Setup1.SensorPresentBtn1.BackColor = Color.Gainsboro
				Setup1.SensorPresentBtn1.Text = "NO"
				Setup1.LoopCmboBx1.Visible = False
			End If
			If SetupInfoTemp.ZoneButton2 = "YES" Then
				Setup1.SensorPresentBtn2.ForeColor = Color.DarkGreen
				Setup1.SensorPresentBtn2.BackColor = Color.Gainsboro
				Setup1.SensorPresentBtn2.Text = "YES"
				Setup1.LoopCmboBx2.Visible = True
			Else
				Setup1.SensorPresentBtn2.ForeColor = Color.Black
				Setup1.SensorPresentBtn2.BackColor = Color.Gainsboro
				Setup1.SensorPresentBtn2.Text = "NO"
				Setup1.LoopCmboBx2.Visible = False
			End If
			' Here the -1 sentinel is tested before any direct assignment, so InputScale = -1
			' goes straight to position 1.
			If SetupInfoTemp.InputScale = -1 Then
				Setup1.InputScaleCmBx.SelectedIndex = 1
			Else
				Setup1.InputScaleCmBx.SelectedIndex = SetupInfoTemp.InputScale
			End If

			Setup1.NameTxBx1.Text = SetupInfoTemp.ZoneName1
			Setup1.NameTxBx2.Text = SetupInfoTemp.ZoneName2
			Setup1.UnitsTxBx1.Text = SetupInfoTemp.Unit1
			Setup1.UnitsTxBx2.Text = SetupInfoTemp.Unit2
			' As on the F4 form, the captions end up showing the raw stored ZoneButton text,
			' even though the colours were set by the exact "YES" test.
			Setup1.SensorPresentBtn1.Text = SetupInfoTemp.ZoneButton1
			Setup1.SensorPresentBtn2.Text = SetupInfoTemp.ZoneButton2

			Setup1.LoopCmboBx1.SelectedIndex = SetupInfoTemp.ZoneLoopComboBox1
			Setup1.LoopCmboBx2.SelectedIndex = SetupInfoTemp.ZoneLoopComboBox2

			' On this form the event labels also get newline conversion, so EventText1 and
			' EventText2 must not be Nothing.
			Setup1.EventText1.Text = SetupInfoTemp.EventText1.Replace(vbLf, vbCrLf)
			Setup1.EventText2.Text = SetupInfoTemp.EventText2.Replace(vbLf, vbCrLf)

			Setup1.OutButton1.Text = SetupInfoTemp.OutButton1
			Setup1.OutButton2.Text = SetupInfoTemp.OutButton2

			Setup1.AlarmText1.Text = SetupInfoTemp.AlarmText1.Replace(vbLf, vbCrLf)  'this replaces vbLF (n) with vbCrLf (rn) that registers a new line in the textbox
			Setup1.AlarmText2.Text = SetupInfoTemp.AlarmText2.Replace(vbLf, vbCrLf)
			Setup1.AlarmText3.Text = SetupInfoTemp.AlarmText3.Replace(vbLf, vbCrLf)  'added more for the alarm on/off text
			Setup1.AlarmText4.Text = SetupInfoTemp.AlarmText4.Replace(vbLf, vbCrLf)

			Setup1.AlarmButton1.Text = SetupInfoTemp.AlarmButton1
			Setup1.AlarmButton2.Text = SetupInfoTemp.AlarmButton2       'added from here down for pm apc alarm change...
			Setup1.AlarmButton3.Text = SetupInfoTemp.AlarmButton3
			Setup1.AlarmButton4.Text = SetupInfoTemp.AlarmButton4

			Dim X As String = Convert.ToString(SetupInfoTemp.ComPort)
			X = "COM" + X

			' The limit button follows the same exact "YES" test as the sensor buttons. Its
			' caption stays "YES" or "NO", because it is never overwritten afterwards.
			If SetupInfoTemp.LimitButton1 = "YES" Then
				Setup1.LimitBtn1.ForeColor = Color.DarkGreen
				Setup1.LimitBtn1.BackColor = Color.Gainsboro
				Setup1.LimitBtn1.Text = "YES"
			Else
				Setup1.LimitBtn1.ForeColor = Color.Black
				Setup1.LimitBtn1.BackColor = Color.Gainsboro
				Setup1.LimitBtn1.Text = "NO"
			End If

			' Only two read-only boxes exist on this form, matching ReadOnly1 and ReadOnly2 in
			' the record.
			Setup1.ReadOnly1.Checked = SetupInfoTemp.ReadOnly1              'use readonly checkboxes...
			Setup1.ReadOnly2.Checked = SetupInfoTemp.ReadOnly2
		End If
	End Sub
	''' <summary>
	''' Fills an MCT4SetupEdit form. It sets the control type and limit flag, decides what the
	''' third row shows, then sets the scale, the two zone names, six events and outputs, eight
	''' alarms and six read-only boxes. Nothing happens when GlobalVariables.Version is Nothing.
	''' </summary>
	Public Shared Sub MCT4SetupInit(SetupInfoTemp As SetupInfo, Setup1 As MCT4SetupEdit)
		If GlobalVariables.Version Is Nothing Then

		Else

			Setup1.NameTxtBx.Text = SetupInfoTemp.WelvimexName
			' MCT4Config is used directly as the control-type position, so it must be a valid
			' index for that list. The value 4 is also tested below to decide what the third
			' row shows.
			Setup1.CtrlTypeCmBx.SelectedIndex = SetupInfoTemp.MCT4Config

			Setup1.LimitCkBx.Checked = SetupInfoTemp.MCTLimit   'Add Limit Checkbox to MCT4 system

			' The limit flag wins over the control type. With MCTLimit True, row 3 shows
			' "Limit" with Unit1 even when MCT4Config is 4. With MCTLimit False and MCT4Config
			' = 4, it shows "Control Loop 3" with Unit3. In every other case row 3's controls
			' are neither shown nor hidden here.
			If SetupInfoTemp.MCTLimit = True Then
				Setup1.CntrlTxBx3.Visible = True
				Setup1.LoopLbl3.Visible = True
				Setup1.CntrlTxBx3.Text = "Limit"
				Setup1.LoopLbl3.Text = "Limit Control"
				Setup1.CntrlUnitLbl3.Visible = True
				Setup1.CntrlUnitLbl3.Text = SetupInfoTemp.Unit1
			ElseIf SetupInfoTemp.MCT4Config = 4 Then
				Setup1.CntrlTxBx3.Visible = True
				Setup1.LoopLbl3.Visible = True
				Setup1.LoopLbl3.Text = "Control Loop 3"
				Setup1.CntrlTxBx3.Text = "Control Loop 3"
				Setup1.CntrlUnitLbl3.Visible = True
				Setup1.CntrlUnitLbl3.Text = SetupInfoTemp.Unit3
			End If

			' As on the F4 form, the direct assignment runs first and the sentinel test below
			' corrects -1 to position 1. Values below -1 or past the end throw here.
			Setup1.InputScaleCmBx.SelectedIndex = SetupInfoTemp.InputScale

			' Only two zone names are loaded. The third row's text comes from the fixed
			' strings chosen above, never from ZoneName3.
			Setup1.CntrlTxBx1.Text = SetupInfoTemp.ZoneName1
			Setup1.CntrlTxBx2.Text = SetupInfoTemp.ZoneName2

			' Six event labels and six output captions are copied as stored, with no newline
			' conversion.
			Setup1.EventText1.Text = SetupInfoTemp.EventText1
			Setup1.EventText2.Text = SetupInfoTemp.EventText2
			Setup1.EventText3.Text = SetupInfoTemp.EventText3
			Setup1.EventText4.Text = SetupInfoTemp.EventText4
			Setup1.EventText5.Text = SetupInfoTemp.EventText5
			Setup1.EventText6.Text = SetupInfoTemp.EventText6

			Setup1.OutButton1.Text = SetupInfoTemp.OutButton1
			Setup1.OutButton2.Text = SetupInfoTemp.OutButton2
			Setup1.OutButton3.Text = SetupInfoTemp.OutButton3
			Setup1.OutButton4.Text = SetupInfoTemp.OutButton4
			Setup1.OutButton5.Text = SetupInfoTemp.OutButton5
			Setup1.OutButton6.Text = SetupInfoTemp.OutButton6

			' Each alarm's used flag and its name are kept as two parallel sets of eight, with
			' matching numbers.
			Setup1.AlmCkBx1.Checked = SetupInfoTemp.AlarmUsed1
			Setup1.AlmCkBx2.Checked = SetupInfoTemp.AlarmUsed2
			Setup1.AlmCkBx3.Checked = SetupInfoTemp.AlarmUsed3
			Setup1.AlmCkBx4.Checked = SetupInfoTemp.AlarmUsed4
			Setup1.AlmCkBx5.Checked = SetupInfoTemp.AlarmUsed5
			Setup1.AlmCkBx6.Checked = SetupInfoTemp.AlarmUsed6
			Setup1.AlmCkBx7.Checked = SetupInfoTemp.AlarmUsed7
			Setup1.AlmCkBx8.Checked = SetupInfoTemp.AlarmUsed8

			Setup1.AlmTxBx1.Text = SetupInfoTemp.AlarmName1
			Setup1.AlmTxBx2.Text = SetupInfoTemp.AlarmName2
			Setup1.AlmTxBx3.Text = SetupInfoTemp.AlarmName3
			Setup1.AlmTxBx4.Text = SetupInfoTemp.AlarmName4
			Setup1.AlmTxBx5.Text = SetupInfoTemp.AlarmName5
			Setup1.AlmTxBx6.Text = SetupInfoTemp.AlarmName6
			Setup1.AlmTxBx7.Text = SetupInfoTemp.AlarmName7
			Setup1.AlmTxBx8.Text = SetupInfoTemp.AlarmName8

			' After this correction, InputScale = -1 always shows position 1, and any valid
			' stored position is shown unchanged.
			If SetupInfoTemp.InputScale = -1 Then
				Setup1.InputScaleCmBx.SelectedIndex = 1
			Else
				Setup1.InputScaleCmBx.SelectedIndex = SetupInfoTemp.InputScale
			End If

			' Six read-only boxes are loaded here, fewer than the eight on the SetupEdit and
			' F4 forms.
			Setup1.ReadOnly1.Checked = SetupInfoTemp.ReadOnly1              'use readonly checkboxes...
			Setup1.ReadOnly2.Checked = SetupInfoTemp.ReadOnly2
			Setup1.ReadOnly3.Checked = SetupInfoTemp.ReadOnly3
			Setup1.ReadOnly4.Checked = SetupInfoTemp.ReadOnly4
			Setup1.ReadOnly5.Checked = SetupInfoTemp.ReadOnly5
			Setup1.ReadOnly6.Checked = SetupInfoTemp.ReadOnly6

		End If
	End Sub

End Class
