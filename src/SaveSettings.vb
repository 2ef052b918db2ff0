''' <summary>
''' Static helpers that copy what a user entered on one of several setup forms into a SetupInfo
''' record. They fill the remaining SetupInfo fields with fixed defaults and push default series,
''' plot-area and grid colours to ControlMain's chart when it has one. Each public method serves one
''' form. SaveSetupValues, F4SaveSetupValues and MCT4SaveSetupValues read their form through its
''' bare name (Setup, F4Setup, MCT4Setup), so that form must already hold the values to save when
''' the method is called.
''' </summary>
Public Class SaveSettings
    ''' <summary>
    ''' Packs a System.Drawing.Color into the 0xRRGGBB integer the chart calls take: red is shifted
    ''' 16 bits, green 8 and blue 0. Color.Red (255,0,0) gives 255 &lt;&lt; 16 = &amp;HFF0000 =
    ''' 16711680, and Color.DarkGreen (0,100,0) gives 100 &lt;&lt; 8 = 25600. The alpha byte is
    ''' never read, so the top byte of the result is always zero. A translucent Color therefore
    ''' yields the same integer as its opaque version.
    ''' </summary>
    Private Shared Function ColorToChartDirectorInt(c As System.Drawing.Color) As Integer
        Return (CInt(c.R) << 16) Or (CInt(c.G) << 8) Or CInt(c.B)
    End Function
    ''' <summary>
    ''' Saves the general Setup form. The name, version stamp, profile units, COM port,
    ''' event/output/variable labels, slot inputs and communication choice come from the form.
    ''' Colours, alarm limits, bands, axis ranges and axis selections are reset to fixed defaults.
    ''' ControlMain also receives the four profile unit strings, and its chart gets the default
    ''' colours and the left axis title. SetupInfoTemp is changed in place and nothing is returned.
    ''' </summary>
    Public Shared Sub SaveSetupValues(ByVal SetupInfoTemp As SetupInfo, ByVal ControlMain As Main1, ByVal MenuMgrTemp As MenuMgr)
        ' Every assignment below runs in order inside this Try. An exception at any step leaves
        ' the fields assigned before it updated and all later ones untouched. The Catch shows the
        ' message and the method returns normally either way.
        Try
            ' WelvimexName holds the display name for every controller type handled here; each Save
            ' method fills it from its own form's name box.
            SetupInfoTemp.WelvimexName = Setup.NameTxtBx.Text

            ' Stamps the record with the running GlobalVariables.Version each time it is saved.
            SetupInfoTemp.SaveFlag = GlobalVariables.Version

            ' This is only a starting value. The communication block near the end overwrites
            ' NetworkAddr with the parsed slave number when Modbus RTU is checked, and with 1
            ' otherwise.
            SetupInfoTemp.NetworkAddr = 1

            ' Only the first two profile unit strings are stored in the record; units 3 and 4 go
            ' to ControlMain alone.
            SetupInfoTemp.ProfileUnits1 = Setup.PV1UnitsTxBx.Text
            SetupInfoTemp.ProfileUnits2 = Setup.PV2UnitsTxBx.Text

            ' ControlMain gets all four unit strings straight from the text boxes, separately from
            ' the copies stored in SetupInfoTemp above.
            ControlMain.ProfileUnits1 = Setup.PV1UnitsTxBx.Text
            ControlMain.ProfileUnits2 = Setup.PV2UnitsTxBx.Text
            ControlMain.ProfileUnits3 = Setup.PV3UnitsTxBx.Text
            ControlMain.ProfileUnits4 = Setup.PV4UnitsTxBx.Text

            ' An empty unit text is replaced by a single space on ControlMain only, so ControlMain
            ' never holds "" for these four. SetupInfoTemp.ProfileUnits1 and 2 were copied before
            ' this step and keep the empty text if the box was blank. Moving these four lines
            ' above the record copies would change what gets saved.
            If ControlMain.ProfileUnits1 = "" Then ControlMain.ProfileUnits1 = " "
            If ControlMain.ProfileUnits2 = "" Then ControlMain.ProfileUnits2 = " "
            If ControlMain.ProfileUnits3 = "" Then ControlMain.ProfileUnits3 = " "
            If ControlMain.ProfileUnits4 = "" Then ControlMain.ProfileUnits4 = " "

            ' ProfileUsed mirrors the profile check box here; the MCT4 saves force it to True
            ' instead.
            SetupInfoTemp.ProfileUsed = Setup.ProfileCkBx.Checked

            ' RuiOffset is always reset to 0 here rather than read from the form.
            SetupInfoTemp.RuiOffset = 0

            ' Setting the COM port to the setup info chosen here
            Select Case SetupInfoTemp.ComPortNumber
                ' This method reads ComPortNumber but never sets it, so the caller must assign it
                ' first. Port N selects MainStartup.ComPortArrayN; for example, 7 selects
                ' ComPortArray7. A number outside 1 to 50, including 0, matches no Case and leaves
                ' ComPortArray as it was.
                Case 1
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray1
                Case 2
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray2
                Case 3
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray3
                Case 4
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray4
                Case 5
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray5
                Case 6
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray6
                Case 7
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray7
                Case 8
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray8
                Case 9
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray9
                Case 10
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray10
                Case 11
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray11
                Case 12
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray12
                Case 13
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray13
                Case 14
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray14
                Case 15
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray15
                Case 16
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray16
                Case 17
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray17
                Case 18
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray18
                Case 19
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray19
                Case 20
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray20
                Case 21
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray21
                Case 22
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray22
                Case 23
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray23
                Case 24
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray24
                Case 25
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray25
                Case 26
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray26
                Case 27
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray27
                Case 28
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray28
                Case 29
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray29
                Case 30
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray30
                Case 31
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray31
                Case 32
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray32
                Case 33
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray33
                Case 34
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray34
                Case 35
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray35
                Case 36
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray36
                Case 37
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray37
                Case 38
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray38
                Case 39
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray39
                Case 40
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray40
                Case 41
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray41
                Case 42
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray42
                Case 43
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray43
                Case 44
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray44
                Case 45
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray45
                Case 46
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray46
                Case 47
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray47
                Case 48
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray48
                Case 49
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray49
                Case 50
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray50
            End Select

            ' The IPLabel text is the default caption. When Modbus RTU is checked, it is replaced
            ' further down by the "Slave #: " form.
            SetupInfoTemp.IPAddress = Setup.IPLabel.Text

            ' Event labels 1 to 8 are copied exactly as typed, empty strings included.
            SetupInfoTemp.EventText1 = Setup.EventText1.Text
            SetupInfoTemp.EventText2 = Setup.EventText2.Text
            SetupInfoTemp.EventText3 = Setup.EventText3.Text
            SetupInfoTemp.EventText4 = Setup.EventText4.Text
            SetupInfoTemp.EventText5 = Setup.EventText5.Text
            SetupInfoTemp.EventText6 = Setup.EventText6.Text
            SetupInfoTemp.EventText7 = Setup.EventText7.Text
            SetupInfoTemp.EventText8 = Setup.EventText8.Text
            ' Output button captions are stored as text, so whatever caption each button currently
            ' shows is what gets saved.
            SetupInfoTemp.OutButton1 = Setup.OutButton1.Text
            SetupInfoTemp.OutButton2 = Setup.OutButton2.Text
            SetupInfoTemp.OutButton3 = Setup.OutButton3.Text
            SetupInfoTemp.OutButton4 = Setup.OutButton4.Text
            SetupInfoTemp.OutButton5 = Setup.OutButton5.Text
            SetupInfoTemp.OutButton6 = Setup.OutButton6.Text
            SetupInfoTemp.OutButton7 = Setup.OutButton7.Text
            SetupInfoTemp.OutButton8 = Setup.OutButton8.Text

            SetupInfoTemp.OutButton1 = Setup.OutButton1.Text
            SetupInfoTemp.OutButton2 = Setup.OutButton2.Text
            SetupInfoTemp.OutButton3 = Setup.OutButton3.Text
            SetupInfoTemp.OutButton4 = Setup.OutButton4.Text
            SetupInfoTemp.OutButton5 = Setup.OutButton5.Text
            SetupInfoTemp.OutButton6 = Setup.OutButton6.Text
            SetupInfoTemp.OutButton7 = Setup.OutButton7.Text
            SetupInfoTemp.OutButton8 = Setup.OutButton8.Text

            ' SelectedItem is an Object. With no selection it is Nothing, and that is what reaches
            ' VarNType, converted by VB to the field's type.
            SetupInfoTemp.Var1Type = Setup.Var1Type.SelectedItem
            SetupInfoTemp.Var2Type = Setup.Var2Type.SelectedItem
            SetupInfoTemp.Var3Type = Setup.Var3Type.SelectedItem
            SetupInfoTemp.Var4Type = Setup.Var4Type.SelectedItem
            SetupInfoTemp.Var5Type = Setup.Var5Type.SelectedItem
            SetupInfoTemp.Var6Type = Setup.Var6Type.SelectedItem
            SetupInfoTemp.Var7Type = Setup.Var7Type.SelectedItem
            SetupInfoTemp.Var8Type = Setup.Var8Type.SelectedItem
            SetupInfoTemp.Var9Type = Setup.Var9Type.SelectedItem
            SetupInfoTemp.Var10Type = Setup.Var10Type.SelectedItem
            SetupInfoTemp.Var11Type = Setup.Var11Type.SelectedItem
            SetupInfoTemp.Var12Type = Setup.Var12Type.SelectedItem
            SetupInfoTemp.Var13Type = Setup.Var13Type.SelectedItem
            SetupInfoTemp.Var14Type = Setup.Var14Type.SelectedItem
            SetupInfoTemp.Var15Type = Setup.Var15Type.SelectedItem
            SetupInfoTemp.Var16Type = Setup.Var16Type.SelectedItem

            ' Variable labels 1 to 16 pair by number with the VarNType, VarReadOnlyCkBxN and
            ' VarButtonN fields around them.
            SetupInfoTemp.VarText1 = Setup.VarText1.Text
            SetupInfoTemp.VarText2 = Setup.VarText2.Text
            SetupInfoTemp.VarText3 = Setup.VarText3.Text
            SetupInfoTemp.VarText4 = Setup.VarText4.Text
            SetupInfoTemp.VarText5 = Setup.VarText5.Text
            SetupInfoTemp.VarText6 = Setup.VarText6.Text
            SetupInfoTemp.VarText7 = Setup.VarText7.Text
            SetupInfoTemp.VarText8 = Setup.VarText8.Text
            SetupInfoTemp.VarText9 = Setup.VarText9.Text
            SetupInfoTemp.VarText10 = Setup.VarText10.Text
            SetupInfoTemp.VarText11 = Setup.VarText11.Text
            SetupInfoTemp.VarText12 = Setup.VarText12.Text
            SetupInfoTemp.VarText13 = Setup.VarText13.Text
            SetupInfoTemp.VarText14 = Setup.VarText14.Text
            SetupInfoTemp.VarText15 = Setup.VarText15.Text
            SetupInfoTemp.VarText16 = Setup.VarText16.Text

            ' Both scales are stored as list positions. SelectedIndex is -1 when nothing is
            ' picked, and reordering either combo box's items changes what saved values mean.
            SetupInfoTemp.AnalogScale = Setup.AnalogScaleCmBx.SelectedIndex
            SetupInfoTemp.InputScale = Setup.InputScaleCmBx.SelectedIndex

            ' The sixteen variable read-only flags come from ReadOnlyCkBx1..16. The separate
            ' ReadOnly1..8 fields are set near the end from other check boxes.
            SetupInfoTemp.VarReadOnlyCkBx1 = Setup.ReadOnlyCkBx1.Checked
            SetupInfoTemp.VarReadOnlyCkBx2 = Setup.ReadOnlyCkBx2.Checked
            SetupInfoTemp.VarReadOnlyCkBx3 = Setup.ReadOnlyCkBx3.Checked
            SetupInfoTemp.VarReadOnlyCkBx4 = Setup.ReadOnlyCkBx4.Checked
            SetupInfoTemp.VarReadOnlyCkBx5 = Setup.ReadOnlyCkBx5.Checked
            SetupInfoTemp.VarReadOnlyCkBx6 = Setup.ReadOnlyCkBx6.Checked
            SetupInfoTemp.VarReadOnlyCkBx7 = Setup.ReadOnlyCkBx7.Checked
            SetupInfoTemp.VarReadOnlyCkBx8 = Setup.ReadOnlyCkBx8.Checked
            SetupInfoTemp.VarReadOnlyCkBx9 = Setup.ReadOnlyCkBx9.Checked
            SetupInfoTemp.VarReadOnlyCkBx10 = Setup.ReadOnlyCkBx10.Checked
            SetupInfoTemp.VarReadOnlyCkBx11 = Setup.ReadOnlyCkBx11.Checked
            SetupInfoTemp.VarReadOnlyCkBx12 = Setup.ReadOnlyCkBx12.Checked
            SetupInfoTemp.VarReadOnlyCkBx13 = Setup.ReadOnlyCkBx13.Checked
            SetupInfoTemp.VarReadOnlyCkBx14 = Setup.ReadOnlyCkBx14.Checked
            SetupInfoTemp.VarReadOnlyCkBx15 = Setup.ReadOnlyCkBx15.Checked
            SetupInfoTemp.VarReadOnlyCkBx16 = Setup.ReadOnlyCkBx16.Checked

            ' VarButtonN records the Checked state of the matching control, not its caption.
            SetupInfoTemp.VarButton1 = Setup.VarButton1.Checked
            SetupInfoTemp.VarButton2 = Setup.VarButton2.Checked
            SetupInfoTemp.VarButton3 = Setup.VarButton3.Checked
            SetupInfoTemp.VarButton4 = Setup.VarButton4.Checked
            SetupInfoTemp.VarButton5 = Setup.VarButton5.Checked
            SetupInfoTemp.VarButton6 = Setup.VarButton6.Checked
            SetupInfoTemp.VarButton7 = Setup.VarButton7.Checked
            SetupInfoTemp.VarButton8 = Setup.VarButton8.Checked
            SetupInfoTemp.VarButton9 = Setup.VarButton9.Checked
            SetupInfoTemp.VarButton10 = Setup.VarButton10.Checked
            SetupInfoTemp.VarButton11 = Setup.VarButton11.Checked
            SetupInfoTemp.VarButton12 = Setup.VarButton12.Checked
            SetupInfoTemp.VarButton13 = Setup.VarButton13.Checked
            SetupInfoTemp.VarButton14 = Setup.VarButton14.Checked
            SetupInfoTemp.VarButton15 = Setup.VarButton15.Checked
            SetupInfoTemp.VarButton16 = Setup.VarButton16.Checked

            ' WELVIMEXConfig is taken from a member of the Setup form itself, not from a control's text
            ' or selection.
            SetupInfoTemp.WELVIMEXConfig = Setup.WELVIMEXConfig

            ' Loop units are copied from labels, so they reflect whatever the Setup form last
            ' displayed in CntrlUnitLbl1..4.
            SetupInfoTemp.LoopUnits1 = Setup.CntrlUnitLbl1.Text
            SetupInfoTemp.LoopUnits2 = Setup.CntrlUnitLbl2.Text
            SetupInfoTemp.LoopUnits3 = Setup.CntrlUnitLbl3.Text
            SetupInfoTemp.LoopUnits4 = Setup.CntrlUnitLbl4.Text

            ' Each default colour is applied in two places: to the live chart series of that name
            ' through SetSeriesColor, and to the record as a string from ColorToString.Convert.
            ' The ?. operator skips the chart call when ChartManager is Nothing, but the record is
            ' still written, so saved colours never depend on a chart existing. ChartManager
            ' decides which series each name reaches, so these strings must match its series names
            ' exactly.
            ControlMain.ChartManager?.SetSeriesColor("Zone 1", ColorToChartDirectorInt(Color.Blue))
            SetupInfoTemp.Color1 = ColorToString.Convert(Color.Blue)
            ControlMain.ChartManager?.SetSeriesColor("Zone 2", ColorToChartDirectorInt(Color.Red))
            SetupInfoTemp.Color2 = ColorToString.Convert(Color.Red)
            ControlMain.ChartManager?.SetSeriesColor("Zone 3", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.Color3 = ColorToString.Convert(Color.DarkGreen)
            ControlMain.ChartManager?.SetSeriesColor("Zone 4", ColorToChartDirectorInt(Color.ForestGreen))
            SetupInfoTemp.Color4 = ColorToString.Convert(Color.ForestGreen)
            ControlMain.ChartManager?.SetSeriesColor("Zone 5", ColorToChartDirectorInt(Color.DarkRed))
            SetupInfoTemp.Color5 = ColorToString.Convert(Color.DarkRed)
            ControlMain.ChartManager?.SetSeriesColor("Zone 6", ColorToChartDirectorInt(Color.Purple))
            SetupInfoTemp.Color6 = ColorToString.Convert(Color.Purple)
            ' Color7 and Color8 are stored only; no chart series is recoloured for them.
            SetupInfoTemp.Color7 = ColorToString.Convert(Color.Salmon)
            SetupInfoTemp.Color8 = ColorToString.Convert(Color.Violet)
            ' The PID heat and cool power series use Color9 to Color16, heat before cool, for PID
            ' 1 to 4.
            ControlMain.ChartManager?.SetSeriesColor("PID 1 Heat PWR", ColorToChartDirectorInt(Color.LimeGreen))
            SetupInfoTemp.Color9 = ColorToString.Convert(Color.LimeGreen)
            ControlMain.ChartManager?.SetSeriesColor("PID 1 Cool PWR", ColorToChartDirectorInt(Color.Chocolate))
            SetupInfoTemp.Color10 = ColorToString.Convert(Color.Chocolate)
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Heat PWR", ColorToChartDirectorInt(Color.Green))
            SetupInfoTemp.Color11 = ColorToString.Convert(Color.Green)
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Cool PWR", ColorToChartDirectorInt(Color.Navy))
            SetupInfoTemp.Color12 = ColorToString.Convert(Color.Navy)
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Heat PWR", ColorToChartDirectorInt(Color.Orange))
            SetupInfoTemp.Color13 = ColorToString.Convert(Color.Orange)
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Cool PWR", ColorToChartDirectorInt(Color.Black))
            SetupInfoTemp.Color14 = ColorToString.Convert(Color.Black)
            ControlMain.ChartManager?.SetSeriesColor("PID 4 Heat PWR", ColorToChartDirectorInt(Color.LightSalmon))
            SetupInfoTemp.Color15 = ColorToString.Convert(Color.LightSalmon)
            ControlMain.ChartManager?.SetSeriesColor("PID 4 Cool PWR", ColorToChartDirectorInt(Color.DarkSalmon))
            SetupInfoTemp.Color16 = ColorToString.Convert(Color.DarkSalmon)

            ' The setpoint and limit series take Color17 onward in this order: current setpoint,
            ' limits 1 and 2, then the PID 1 to 4 setpoints.
            ControlMain.ChartManager?.SetSeriesColor("Current Setpoint", ColorToChartDirectorInt(Color.Black))
            SetupInfoTemp.Color17 = ColorToString.Convert(Color.Black)
            ControlMain.ChartManager?.SetSeriesColor("Limit 1", ColorToChartDirectorInt(Color.Brown))
            SetupInfoTemp.Color18 = ColorToString.Convert(Color.Brown)
            ControlMain.ChartManager?.SetSeriesColor("Limit 2", ColorToChartDirectorInt(Color.DarkOliveGreen))
            SetupInfoTemp.Color19 = ColorToString.Convert(Color.DarkOliveGreen)
            ControlMain.ChartManager?.SetSeriesColor("PID 1 Setpoint", ColorToChartDirectorInt(Color.DarkMagenta))
            SetupInfoTemp.Color20 = ColorToString.Convert(Color.DarkMagenta)
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Setpoint", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.Color21 = ColorToString.Convert(Color.DarkMagenta)
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Setpoint", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.Color22 = ColorToString.Convert(Color.DarkMagenta)
            ControlMain.ChartManager?.SetSeriesColor("PID 4 Setpoint", ColorToChartDirectorInt(Color.DarkOrchid))
            SetupInfoTemp.Color23 = ColorToString.Convert(Color.DarkOrchid)

            ControlMain.ChartManager?.SetSeriesColor("Current Setpoint 2", ColorToChartDirectorInt(Color.Black))
            SetupInfoTemp.Color24 = ColorToString.Convert(Color.Black)
            ControlMain.ChartManager?.SetSeriesColor("PID 1 Current SP", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.Color25 = ColorToString.Convert(Color.DarkGreen)
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Current SP", ColorToChartDirectorInt(Color.DarkBlue))
            SetupInfoTemp.Color26 = ColorToString.Convert(Color.DarkGray)
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Current SP", ColorToChartDirectorInt(Color.DarkRed))
            SetupInfoTemp.Color27 = ColorToString.Convert(Color.DarkGreen)
            ControlMain.ChartManager?.SetSeriesColor("PID 4 Current SP", ColorToChartDirectorInt(Color.DarkSeaGreen))
            SetupInfoTemp.Color28 = ColorToString.Convert(Color.DarkSeaGreen)

            ' Analog input colours are keyed by two digits that match the SlotCkBx, SlotTxBx and
            ' Units fields saved further down. The keys run 11-14, 21-24, and so on up to 61-64,
            ' six groups of four. Each AInColorXY string goes with the chart series "Analog XY".
            SetupInfoTemp.AInColor11 = ColorToString.Convert(Color.DarkGreen)
            ControlMain.ChartManager?.SetSeriesColor("Analog 11", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.AInColor12 = ColorToString.Convert(Color.DarkRed)
            ControlMain.ChartManager?.SetSeriesColor("Analog 12", ColorToChartDirectorInt(Color.DarkRed))
            SetupInfoTemp.AInColor13 = ColorToString.Convert(Color.DarkBlue)
            ControlMain.ChartManager?.SetSeriesColor("Analog 13", ColorToChartDirectorInt(Color.DarkBlue))
            SetupInfoTemp.AInColor14 = ColorToString.Convert(Color.DarkCyan)
            ControlMain.ChartManager?.SetSeriesColor("Analog 14", ColorToChartDirectorInt(Color.DarkCyan))
            SetupInfoTemp.AInColor21 = ColorToString.Convert(Color.DarkGray)
            ControlMain.ChartManager?.SetSeriesColor("Analog 21", ColorToChartDirectorInt(Color.DarkGray))
            SetupInfoTemp.AInColor22 = ColorToString.Convert(Color.DarkMagenta)
            ControlMain.ChartManager?.SetSeriesColor("Analog 22", ColorToChartDirectorInt(Color.DarkMagenta))
            SetupInfoTemp.AInColor23 = ColorToString.Convert(Color.DarkOliveGreen)
            ControlMain.ChartManager?.SetSeriesColor("Analog 23", ColorToChartDirectorInt(Color.DarkOliveGreen))
            SetupInfoTemp.AInColor24 = ColorToString.Convert(Color.DarkOrange)
            ControlMain.ChartManager?.SetSeriesColor("Analog 24", ColorToChartDirectorInt(Color.DarkOrange))
            SetupInfoTemp.AInColor31 = ColorToString.Convert(Color.DarkGoldenrod)
            ControlMain.ChartManager?.SetSeriesColor("Analog 31", ColorToChartDirectorInt(Color.DarkGoldenrod))
            SetupInfoTemp.AInColor32 = ColorToString.Convert(Color.DarkKhaki)
            ControlMain.ChartManager?.SetSeriesColor("Analog 32", ColorToChartDirectorInt(Color.DarkKhaki))
            SetupInfoTemp.AInColor33 = ColorToString.Convert(Color.DarkSeaGreen)
            ControlMain.ChartManager?.SetSeriesColor("Analog 33", ColorToChartDirectorInt(Color.DarkSeaGreen))
            SetupInfoTemp.AInColor34 = ColorToString.Convert(Color.DarkTurquoise)
            ControlMain.ChartManager?.SetSeriesColor("Analog 34", ColorToChartDirectorInt(Color.DarkTurquoise))

            SetupInfoTemp.AInColor41 = ColorToString.Convert(Color.Blue)
            ControlMain.ChartManager?.SetSeriesColor("Analog 41", ColorToChartDirectorInt(Color.Blue))
            SetupInfoTemp.AInColor42 = ColorToString.Convert(Color.Cyan)
            ControlMain.ChartManager?.SetSeriesColor("Analog 42", ColorToChartDirectorInt(Color.Cyan))
            SetupInfoTemp.AInColor43 = ColorToString.Convert(Color.Green)
            ControlMain.ChartManager?.SetSeriesColor("Analog 43", ColorToChartDirectorInt(Color.Green))
            SetupInfoTemp.AInColor44 = ColorToString.Convert(Color.Violet)
            ControlMain.ChartManager?.SetSeriesColor("Analog 44", ColorToChartDirectorInt(Color.Violet))

            SetupInfoTemp.AInColor51 = ColorToString.Convert(Color.Purple)
            ControlMain.ChartManager?.SetSeriesColor("Analog 51", ColorToChartDirectorInt(Color.Purple))
            SetupInfoTemp.AInColor52 = ColorToString.Convert(Color.Crimson)
            ControlMain.ChartManager?.SetSeriesColor("Analog 52", ColorToChartDirectorInt(Color.Crimson))
            SetupInfoTemp.AInColor53 = ColorToString.Convert(Color.Brown)
            ControlMain.ChartManager?.SetSeriesColor("Analog 53", ColorToChartDirectorInt(Color.Brown))
            SetupInfoTemp.AInColor54 = ColorToString.Convert(Color.Chocolate)
            ControlMain.ChartManager?.SetSeriesColor("Analog 54", ColorToChartDirectorInt(Color.Chocolate))

            SetupInfoTemp.AInColor61 = ColorToString.Convert(Color.DeepSkyBlue)
            ControlMain.ChartManager?.SetSeriesColor("Analog 61", ColorToChartDirectorInt(Color.DeepSkyBlue))
            SetupInfoTemp.AInColor62 = ColorToString.Convert(Color.Red)
            ControlMain.ChartManager?.SetSeriesColor("Analog 62", ColorToChartDirectorInt(Color.Red))
            SetupInfoTemp.AInColor63 = ColorToString.Convert(Color.Blue)
            ControlMain.ChartManager?.SetSeriesColor("Analog 63", ColorToChartDirectorInt(Color.Blue))
            SetupInfoTemp.AInColor64 = ColorToString.Convert(Color.DarkGreen)
            ControlMain.ChartManager?.SetSeriesColor("Analog 64", ColorToChartDirectorInt(Color.DarkGreen))

            ' Variable colours 1 to 12 reuse the Analog 11 to 34 palette in the same order, and 13
            ' to 16 reuse that of Analog 41 to 44. For example, Variable 1 and Analog 11 are both
            ' DarkGreen.
            SetupInfoTemp.VarColor1 = ColorToString.Convert(Color.DarkGreen)
            ControlMain.ChartManager?.SetSeriesColor("Variable 1", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.VarColor2 = ColorToString.Convert(Color.DarkRed)
            ControlMain.ChartManager?.SetSeriesColor("Variable 2", ColorToChartDirectorInt(Color.DarkRed))
            SetupInfoTemp.VarColor3 = ColorToString.Convert(Color.DarkBlue)
            ControlMain.ChartManager?.SetSeriesColor("Variable 3", ColorToChartDirectorInt(Color.DarkBlue))
            SetupInfoTemp.VarColor4 = ColorToString.Convert(Color.DarkCyan)
            ControlMain.ChartManager?.SetSeriesColor("Variable 4", ColorToChartDirectorInt(Color.DarkCyan))
            SetupInfoTemp.VarColor5 = ColorToString.Convert(Color.DarkGray)
            ControlMain.ChartManager?.SetSeriesColor("Variable 5", ColorToChartDirectorInt(Color.DarkGray))
            SetupInfoTemp.VarColor6 = ColorToString.Convert(Color.DarkMagenta)
            ControlMain.ChartManager?.SetSeriesColor("Variable 6", ColorToChartDirectorInt(Color.DarkMagenta))
            SetupInfoTemp.VarColor7 = ColorToString.Convert(Color.DarkOliveGreen)
            ControlMain.ChartManager?.SetSeriesColor("Variable 7", ColorToChartDirectorInt(Color.DarkOliveGreen))
            SetupInfoTemp.VarColor8 = ColorToString.Convert(Color.DarkOrange)
            ControlMain.ChartManager?.SetSeriesColor("Variable 8", ColorToChartDirectorInt(Color.DarkOrange))
            SetupInfoTemp.VarColor9 = ColorToString.Convert(Color.DarkGoldenrod)
            ControlMain.ChartManager?.SetSeriesColor("Variable 9", ColorToChartDirectorInt(Color.DarkGoldenrod))
            SetupInfoTemp.VarColor10 = ColorToString.Convert(Color.DarkKhaki)
            ControlMain.ChartManager?.SetSeriesColor("Variable 10", ColorToChartDirectorInt(Color.DarkKhaki))
            SetupInfoTemp.VarColor11 = ColorToString.Convert(Color.DarkSeaGreen)
            ControlMain.ChartManager?.SetSeriesColor("Variable 11", ColorToChartDirectorInt(Color.DarkSeaGreen))
            SetupInfoTemp.VarColor12 = ColorToString.Convert(Color.DarkTurquoise)
            ControlMain.ChartManager?.SetSeriesColor("Variable 12", ColorToChartDirectorInt(Color.DarkTurquoise))

            SetupInfoTemp.VarColor13 = ColorToString.Convert(Color.Blue)
            ControlMain.ChartManager?.SetSeriesColor("Variable 13", ColorToChartDirectorInt(Color.Blue))
            SetupInfoTemp.VarColor14 = ColorToString.Convert(Color.Cyan)
            ControlMain.ChartManager?.SetSeriesColor("Variable 14", ColorToChartDirectorInt(Color.Cyan))
            SetupInfoTemp.VarColor15 = ColorToString.Convert(Color.Green)
            ControlMain.ChartManager?.SetSeriesColor("Variable 15", ColorToChartDirectorInt(Color.Green))
            SetupInfoTemp.VarColor16 = ColorToString.Convert(Color.Violet)
            ControlMain.ChartManager?.SetSeriesColor("Variable 16", ColorToChartDirectorInt(Color.Violet))


            ' The plot background is white and the grid lines light grey, sent to the chart as
            ' &HFFFFFF and &HD3D3D3 and stored as strings.
            ControlMain.ChartManager?.SetPlotAreaColor(ColorToChartDirectorInt(Color.White))
            SetupInfoTemp.GraphBackColor = ColorToString.Convert(Color.White)
            SetupInfoTemp.GridLineColor = ColorToString.Convert(Color.LightGray)

            ControlMain.ChartManager?.SetGridColor(ColorToChartDirectorInt(Color.LightGray))

            ' Alarm limits are reset to strings: "1000" high and "0" low for all eight channels.
            ' Nothing here parses them, so whatever reads these fields does the numeric
            ' conversion.
            SetupInfoTemp.AlarmHigh1 = "1000"
            SetupInfoTemp.AlarmHigh2 = "1000"
            SetupInfoTemp.AlarmHigh3 = "1000"
            SetupInfoTemp.AlarmHigh4 = "1000"
            SetupInfoTemp.AlarmHigh5 = "1000"
            SetupInfoTemp.AlarmHigh6 = "1000"
            SetupInfoTemp.AlarmHigh7 = "1000"
            SetupInfoTemp.AlarmHigh8 = "1000"

            SetupInfoTemp.AlarmLow1 = "0"
            SetupInfoTemp.AlarmLow2 = "0"
            SetupInfoTemp.AlarmLow3 = "0"
            SetupInfoTemp.AlarmLow4 = "0"
            SetupInfoTemp.AlarmLow5 = "0"
            SetupInfoTemp.AlarmLow6 = "0"
            SetupInfoTemp.AlarmLow7 = "0"
            SetupInfoTemp.AlarmLow8 = "0"

            ' The high and low alarm enables for all eight channels are saved as off, even though
            ' the limit values above are filled in.
            SetupInfoTemp.AlarmHighCkBx1 = False
            SetupInfoTemp.AlarmHighCkBx2 = False
            SetupInfoTemp.AlarmHighCkBx3 = False
            SetupInfoTemp.AlarmHighCkBx4 = False
            SetupInfoTemp.AlarmHighCkBx5 = False
            SetupInfoTemp.AlarmHighCkBx6 = False
            SetupInfoTemp.AlarmHighCkBx7 = False
            SetupInfoTemp.AlarmHighCkBx8 = False

            SetupInfoTemp.AlarmLowCkBx1 = False
            SetupInfoTemp.AlarmLowCkBx2 = False
            SetupInfoTemp.AlarmLowCkBx3 = False
            SetupInfoTemp.AlarmLowCkBx4 = False
            SetupInfoTemp.AlarmLowCkBx5 = False
            SetupInfoTemp.AlarmLowCkBx6 = False
            SetupInfoTemp.AlarmLowCkBx7 = False
            SetupInfoTemp.AlarmLowCkBx8 = False

            ' The audible flags are cleared along with the alarm enables.
            SetupInfoTemp.AudibleCkBx1 = False
            SetupInfoTemp.AudibleCkBx2 = False
            SetupInfoTemp.AudibleCkBx3 = False
            SetupInfoTemp.AudibleCkBx4 = False
            SetupInfoTemp.AudibleCkBx5 = False
            SetupInfoTemp.AudibleCkBx6 = False
            SetupInfoTemp.AudibleCkBx7 = False
            SetupInfoTemp.AudibleCkBx8 = False

            ' Builds the stored left axis title from the chart's current one. Nothing changes when
            ' there is no chart or its title is Nothing. The title is also left alone when it
            ' already contains ControlMain.Units or Chr(176). Otherwise Units is appended with no
            ' separator: title "Temp" with Units "F" gives "TempF".
            With ControlMain
                If .ChartManager IsNot Nothing Then
                    Dim currentLeftTitle As String = .ChartManager.GetLeftAxisTitle()
                    ' ControlMain.Units must not be Nothing here. String.Contains throws on a null
                    ' argument, and that exception would skip every step after this block.
                    If currentLeftTitle IsNot Nothing AndAlso
                        Not currentLeftTitle.Contains(.Units) AndAlso
                        Not currentLeftTitle.Contains(Chr(176)) Then
                        SetupInfoTemp.AxisTitleL = currentLeftTitle & .Units
                    End If
                End If
            End With

            ' Writes AxisTitleL back to the chart even when the block above left it unchanged, so
            ' the chart shows the stored value. With no chart, the ?. skips the call.
            ControlMain.ChartManager?.SetLeftAxisTitle(CStr(SetupInfoTemp.AxisTitleL))
            ' If() with two arguments returns the right axis title, or "" when ChartManager is
            ' Nothing or the title is Nothing. AxisTitleR is therefore never Nothing after this
            ' line.
            SetupInfoTemp.AxisTitleR = If(ControlMain.ChartManager?.GetRightAxisTitle(), "")

            ' Axis ranges are stored as strings: "NaN" for both left bounds, and 0 to 100 for the
            ' right axis.
            SetupInfoTemp.YaxisMaxL = "NaN"
            SetupInfoTemp.YaxisMinL = "NaN"
            SetupInfoTemp.YaxisMaxR = "100"
            SetupInfoTemp.YaxisMinR = "0"

            ' Units 1 to 6 take ControlMain.Units only while still Nothing, so values from an
            ' earlier load or save survive. An empty string is not Nothing and is also kept.
            If SetupInfoTemp.Unit1 Is Nothing Then SetupInfoTemp.Unit1 = ControlMain.Units
            If SetupInfoTemp.Unit2 Is Nothing Then SetupInfoTemp.Unit2 = ControlMain.Units
            If SetupInfoTemp.Unit3 Is Nothing Then SetupInfoTemp.Unit3 = ControlMain.Units
            If SetupInfoTemp.Unit4 Is Nothing Then SetupInfoTemp.Unit4 = ControlMain.Units
            If SetupInfoTemp.Unit5 Is Nothing Then SetupInfoTemp.Unit5 = ControlMain.Units
            If SetupInfoTemp.Unit6 Is Nothing Then SetupInfoTemp.Unit6 = ControlMain.Units

            ' Units 7 and 8 are overwritten on every save, unlike units 1 to 6.
            SetupInfoTemp.Unit7 = ControlMain.Units
            SetupInfoTemp.Unit8 = ControlMain.Units

            ' All ten axis selections are reset to 0 on every save.
            SetupInfoTemp.AxisSelect1 = 0
            SetupInfoTemp.AxisSelect2 = 0
            SetupInfoTemp.AxisSelect3 = 0
            SetupInfoTemp.AxisSelect4 = 0
            SetupInfoTemp.AxisSelect5 = 0
            SetupInfoTemp.AxisSelect6 = 0
            SetupInfoTemp.AxisSelect7 = 0
            SetupInfoTemp.AxisSelect8 = 0
            SetupInfoTemp.AxisSelect9 = 0
            SetupInfoTemp.AxisSelect10 = 0

            ' Both band pairs default to +5 and -5, with both enables off.
            SetupInfoTemp.BandHigh = "5"
            SetupInfoTemp.BandLow = "-5"
            SetupInfoTemp.BandHighCkBx = False
            SetupInfoTemp.BandLowCkBx = False

            SetupInfoTemp.BandHigh2 = "5"
            SetupInfoTemp.BandLow2 = "-5"
            SetupInfoTemp.BandHighCkBx2 = False
            SetupInfoTemp.BandLowCkBx2 = False

            ' Setting the Chambers channels to the Chamber gui for communications
            SetupInfoTemp.F4ChannelNumber = ControlMain.F4Channels


            ' This is the communication choice. With Modbus RTU checked, the record gets the
            ' selected baud rate, ComType True, a numeric slave address and an IPAddress caption
            ' built from that address. Otherwise ComType is False, NetworkAddr is 1 and IPAddress
            ' keeps the IPLabel text set earlier.
            If Setup.ModbusRTUCkBx.Checked = True Then
                SetupInfoTemp.BaudRate = Setup.BaudRateCmboBx.SelectedItem
                SetupInfoTemp.ComType = True 'if checked then modbus = true
                ' Convert.ToInt16 accepts a whole number from -32768 to 32767, surrounding spaces
                ' allowed. An empty or non-numeric box throws FormatException, and a larger number
                ' throws OverflowException. Either one ends the method here, with ComType True and
                ' BaudRate already set. ManufacturerType, the read-only flags, the slot inputs and
                ' the digital input names are then not saved.
                SetupInfoTemp.NetworkAddr = Convert.ToInt16(Setup.NetworkAddr.Text)
                ' The caption uses the raw text, so "5" gives "Slave #: 5". This line only runs
                ' after the parse above has succeeded.
                SetupInfoTemp.IPAddress = "Slave #: " & Setup.NetworkAddr.Text
            Else
                ' Leaving Modbus unchecked resets NetworkAddr to 1 and keeps BaudRate at whatever
                ' it held before.
                SetupInfoTemp.ComType = False 'if checked then modbus = true
                SetupInfoTemp.NetworkAddr = 1
            End If

            ' ManufacturerType is the chamber entry's list position, -1 when none is selected, so
            ' it depends on ChamberLstBx keeping its item order.
            SetupInfoTemp.ManufacturerType = Setup.ChamberLstBx.SelectedIndex

            ' ReadOnly1..8 come from their own check boxes, separate from the sixteen variable
            ' read-only flags above.
            SetupInfoTemp.ReadOnly1 = Setup.ReadOnly1.Checked
            SetupInfoTemp.ReadOnly2 = Setup.ReadOnly2.Checked
            SetupInfoTemp.ReadOnly3 = Setup.ReadOnly3.Checked
            SetupInfoTemp.ReadOnly4 = Setup.ReadOnly4.Checked
            SetupInfoTemp.ReadOnly5 = Setup.ReadOnly5.Checked
            SetupInfoTemp.ReadOnly6 = Setup.ReadOnly6.Checked
            SetupInfoTemp.ReadOnly7 = Setup.ReadOnly7.Checked
            SetupInfoTemp.ReadOnly8 = Setup.ReadOnly8.Checked

            ' Each analog slot saves three values (enable, label text and units) under the same
            ' two-digit key used by the AInColor fields and the "Analog XY" chart series.
            SetupInfoTemp.SlotCkBx11 = Setup.SlotCkBx11.Checked
            SetupInfoTemp.SlotTxBx11 = Setup.SlotTxBx11.Text
            SetupInfoTemp.Units11 = Setup.Units11.Text

            SetupInfoTemp.SlotCkBx12 = Setup.SlotCkBx12.Checked
            SetupInfoTemp.SlotTxBx12 = Setup.SlotTxBx12.Text
            SetupInfoTemp.Units12 = Setup.Units12.Text

            SetupInfoTemp.SlotCkBx13 = Setup.SlotCkBx13.Checked
            SetupInfoTemp.SlotTxBx13 = Setup.SlotTxBx13.Text
            SetupInfoTemp.Units13 = Setup.Units13.Text

            SetupInfoTemp.SlotCkBx14 = Setup.SlotCkBx14.Checked
            SetupInfoTemp.SlotTxBx14 = Setup.SlotTxBx14.Text
            SetupInfoTemp.Units14 = Setup.Units14.Text

            SetupInfoTemp.SlotCkBx21 = Setup.SlotCkBx21.Checked
            SetupInfoTemp.SlotTxBx21 = Setup.SlotTxBx21.Text
            SetupInfoTemp.Units21 = Setup.Units21.Text

            SetupInfoTemp.SlotCkBx22 = Setup.SlotCkBx22.Checked
            SetupInfoTemp.SlotTxBx22 = Setup.SlotTxBx22.Text
            SetupInfoTemp.Units22 = Setup.Units22.Text

            SetupInfoTemp.SlotCkBx23 = Setup.SlotCkBx23.Checked
            SetupInfoTemp.SlotTxBx23 = Setup.SlotTxBx23.Text
            SetupInfoTemp.Units23 = Setup.Units23.Text

            SetupInfoTemp.SlotCkBx24 = Setup.SlotCkBx24.Checked
            SetupInfoTemp.SlotTxBx24 = Setup.SlotTxBx24.Text
            SetupInfoTemp.Units24 = Setup.Units24.Text

            SetupInfoTemp.SlotCkBx31 = Setup.SlotCkBx31.Checked
            SetupInfoTemp.SlotTxBx31 = Setup.SlotTxBx31.Text
            SetupInfoTemp.Units31 = Setup.Units31.Text

            SetupInfoTemp.SlotCkBx32 = Setup.SlotCkBx32.Checked
            SetupInfoTemp.SlotTxBx32 = Setup.SlotTxBx32.Text
            SetupInfoTemp.Units32 = Setup.Units32.Text

            SetupInfoTemp.SlotCkBx33 = Setup.SlotCkBx33.Checked
            SetupInfoTemp.SlotTxBx33 = Setup.SlotTxBx33.Text
            SetupInfoTemp.Units33 = Setup.Units33.Text

            SetupInfoTemp.SlotCkBx34 = Setup.SlotCkBx34.Checked
            SetupInfoTemp.SlotTxBx34 = Setup.SlotTxBx34.Text
            SetupInfoTemp.Units34 = Setup.Units34.Text

            SetupInfoTemp.SlotCkBx41 = Setup.SlotCkBx41.Checked
            SetupInfoTemp.SlotTxBx41 = Setup.SlotTxBx41.Text
            SetupInfoTemp.Units41 = Setup.Units41.Text

            SetupInfoTemp.SlotCkBx42 = Setup.SlotCkBx42.Checked
            SetupInfoTemp.SlotTxBx42 = Setup.SlotTxBx42.Text
            SetupInfoTemp.Units42 = Setup.Units42.Text

            SetupInfoTemp.SlotCkBx43 = Setup.SlotCkBx43.Checked
            SetupInfoTemp.SlotTxBx43 = Setup.SlotTxBx43.Text
            SetupInfoTemp.Units43 = Setup.Units43.Text

            SetupInfoTemp.SlotCkBx44 = Setup.SlotCkBx44.Checked
            SetupInfoTemp.SlotTxBx44 = Setup.SlotTxBx44.Text
            SetupInfoTemp.Units44 = Setup.Units44.Text

            SetupInfoTemp.SlotCkBx51 = Setup.SlotCkBx51.Checked
            SetupInfoTemp.SlotTxBx51 = Setup.SlotTxBx51.Text
            SetupInfoTemp.Units51 = Setup.Units51.Text

            SetupInfoTemp.SlotCkBx52 = Setup.SlotCkBx52.Checked
            SetupInfoTemp.SlotTxBx52 = Setup.SlotTxBx52.Text
            SetupInfoTemp.Units52 = Setup.Units52.Text

            SetupInfoTemp.SlotCkBx53 = Setup.SlotCkBx53.Checked
            SetupInfoTemp.SlotTxBx53 = Setup.SlotTxBx53.Text
            SetupInfoTemp.Units53 = Setup.Units53.Text


            SetupInfoTemp.SlotCkBx54 = Setup.SlotCkBx54.Checked
            SetupInfoTemp.SlotTxBx54 = Setup.SlotTxBx54.Text
            SetupInfoTemp.Units54 = Setup.Units54.Text

            SetupInfoTemp.SlotCkBx61 = Setup.SlotCkBx61.Checked
            SetupInfoTemp.SlotTxBx61 = Setup.SlotTxBx61.Text
            SetupInfoTemp.Units61 = Setup.Units61.Text

            SetupInfoTemp.SlotCkBx62 = Setup.SlotCkBx62.Checked
            SetupInfoTemp.SlotTxBx62 = Setup.SlotTxBx62.Text
            SetupInfoTemp.Units62 = Setup.Units62.Text

            SetupInfoTemp.SlotCkBx63 = Setup.SlotCkBx63.Checked
            SetupInfoTemp.SlotTxBx63 = Setup.SlotTxBx63.Text
            SetupInfoTemp.Units63 = Setup.Units63.Text

            SetupInfoTemp.SlotCkBx64 = Setup.SlotCkBx64.Checked
            SetupInfoTemp.SlotTxBx64 = Setup.SlotTxBx64.Text
            SetupInfoTemp.Units64 = Setup.Units64.Text

            ' Digital input names 1 to 4 are copied as text. This method does not set the
            ' DigitalInUsed flags that the F4 saves derive from button captions.
            SetupInfoTemp.DigitalInTxBx1 = Setup.DigitalInTxBx1.Text
            SetupInfoTemp.DigitalInTxBx2 = Setup.DigitalInTxBx2.Text
            SetupInfoTemp.DigitalInTxBx3 = Setup.DigitalInTxBx3.Text
            SetupInfoTemp.DigitalInTxBx4 = Setup.DigitalInTxBx4.Text

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the F4Setup form, read by its bare name, for a new connection. It checks the row
    ''' currently selected in MainStartup.DataGridView1 to decide whether to touch communication
    ''' settings. It also updates the shared MainStartup.Menus.InputScale. Units 1 to 8 and loop
    ''' units 1 and 2 are all overwritten from ControlMain.Units. The chart receives default colours
    ''' but no new left axis title.
    ''' </summary>
    Public Shared Sub F4SaveSetupValues(ByVal SetupInfoTemp As SetupInfo, ByVal ControlMain As Main1)

        Try

            ' The name comes from F4NameTxtBx, the F4 form's own name box.
            SetupInfoTemp.WelvimexName = F4Setup.F4NameTxtBx.Text

            SetupInfoTemp.SaveFlag = GlobalVariables.Version


            ' ProfileUnits4 is always a single space for this form; profile units 1 to 3 are not
            ' set here.
            SetupInfoTemp.ProfileUnits4 = " "

            Dim selectedRowIndex As Integer
            ' The grid must have a current row. When CurrentRow is Nothing, reading Index throws
            ' and nothing after ProfileUnits4 is saved. The same happens if that row's
            ' NetworkAddress cell holds Nothing, because ToString is called on it.
            selectedRowIndex = MainStartup.DataGridView1.CurrentRow.Index
            ' A NetworkAddress containing "Server" (String.Contains is case-sensitive) skips the
            ' whole communication block. ComType, NetworkAddr, BaudRate, IPAddress and
            ' F4ChannelNumber then keep their previous values.
            If Not MainStartup.DataGridView1.Rows(selectedRowIndex).Cells("NetworkAddress").Value.ToString.Contains("Server") Then

                ' With Modbus RTU checked, the record gets the combo box baud rate, the typed
                ' address, a "Slave #: " caption, ControlMain's channel count and ComType True.
                ' F4ChannelNumber is set only on this branch.
                If F4Setup.ModbusRTUCkBx.Checked = True Then
                    SetupInfoTemp.BaudRate = F4Setup.BaudRateCmboBx.SelectedItem
                    ' The text is assigned directly, relying on VB's implicit conversion to
                    ' NetworkAddr's type. The unchecked branch below parses with Convert.ToInt16
                    ' instead.
                    SetupInfoTemp.NetworkAddr = F4Setup.NetworkAddr.Text
                    SetupInfoTemp.IPAddress = "Slave #: " & F4Setup.NetworkAddr.Text
                    SetupInfoTemp.F4ChannelNumber = ControlMain.F4Channels
                    SetupInfoTemp.ComType = True
                Else
                    ' When unchecked, ComType is False and the address is parsed as Int16. A blank
                    ' or non-numeric box throws here, and the rest of the method, from InputScale
                    ' on, is skipped.
                    SetupInfoTemp.ComType = False 'if checked then modbus = true
                    SetupInfoTemp.NetworkAddr = Convert.ToInt16(F4Setup.NetworkAddr.Text)
                End If
            End If
            ' One selection feeds three places: the record's InputScale, the shared
            ' MainStartup.Menus.InputScale that outlives this record, and analogScale.
            SetupInfoTemp.InputScale = F4Setup.InputScaleCmBx.SelectedIndex
            MainStartup.Menus.InputScale = F4Setup.InputScaleCmBx.SelectedIndex
            ' analogScale and ruiOffset are the same members as AnalogScale and RuiOffset, because
            ' VB identifiers ignore case. RuiOffset is reset to 0 as in the general save.
            SetupInfoTemp.analogScale = F4Setup.InputScaleCmBx.SelectedIndex
            SetupInfoTemp.ruiOffset = 0
            ' Eight event labels and eight output captions are copied as typed.
            SetupInfoTemp.EventText1 = F4Setup.EventText1.Text
            SetupInfoTemp.EventText2 = F4Setup.EventText2.Text
            SetupInfoTemp.EventText3 = F4Setup.EventText3.Text
            SetupInfoTemp.EventText4 = F4Setup.EventText4.Text
            SetupInfoTemp.EventText5 = F4Setup.EventText5.Text
            SetupInfoTemp.EventText6 = F4Setup.EventText6.Text
            SetupInfoTemp.EventText7 = F4Setup.EventText7.Text
            SetupInfoTemp.EventText8 = F4Setup.EventText8.Text
            SetupInfoTemp.OutButton1 = F4Setup.OutButton1.Text
            SetupInfoTemp.OutButton2 = F4Setup.OutButton2.Text
            SetupInfoTemp.OutButton3 = F4Setup.OutButton3.Text
            SetupInfoTemp.OutButton4 = F4Setup.OutButton4.Text
            SetupInfoTemp.OutButton5 = F4Setup.OutButton5.Text
            SetupInfoTemp.OutButton6 = F4Setup.OutButton6.Text
            SetupInfoTemp.OutButton7 = F4Setup.OutButton7.Text
            SetupInfoTemp.OutButton8 = F4Setup.OutButton8.Text

            ' Each alarm's text is stored twice, as AlarmTextN and AlarmNameN, so both fields hold
            ' the same string after this save.
            SetupInfoTemp.AlarmText1 = F4Setup.AlarmText1.Text
            SetupInfoTemp.AlarmText2 = F4Setup.AlarmText2.Text
            SetupInfoTemp.AlarmName1 = F4Setup.AlarmText1.Text
            SetupInfoTemp.AlarmName2 = F4Setup.AlarmText2.Text
            ' Alarm button captions are saved as they appear on the buttons.
            SetupInfoTemp.AlarmButton1 = F4Setup.AlarmButton1.Text
            SetupInfoTemp.AlarmButton2 = F4Setup.AlarmButton2.Text

            SetupInfoTemp.OutButton1 = F4Setup.OutButton1.Text
            SetupInfoTemp.OutButton2 = F4Setup.OutButton2.Text
            SetupInfoTemp.OutButton3 = F4Setup.OutButton3.Text
            SetupInfoTemp.OutButton4 = F4Setup.OutButton4.Text
            SetupInfoTemp.OutButton5 = F4Setup.OutButton5.Text
            SetupInfoTemp.OutButton6 = F4Setup.OutButton6.Text
            SetupInfoTemp.OutButton7 = F4Setup.OutButton7.Text
            SetupInfoTemp.OutButton8 = F4Setup.OutButton8.Text

            ' This form saves three zone names; zones beyond 3 are not touched.
            SetupInfoTemp.ZoneName1 = F4Setup.NameTxBx1.Text
            SetupInfoTemp.ZoneName2 = F4Setup.NameTxBx2.Text
            SetupInfoTemp.ZoneName3 = F4Setup.NameTxBx3.Text

            ' Zone buttons are saved by caption, so changing a caption on the form changes the
            ' saved value.
            SetupInfoTemp.ZoneButton1 = F4Setup.SensorPresentBtn1.Text
            SetupInfoTemp.ZoneButton2 = F4Setup.SensorPresentBtn2.Text
            SetupInfoTemp.ZoneButton3 = F4Setup.SensorPresentBtn3.Text

            SetupInfoTemp.Loop1 = F4Setup.SensorPresentBtn1.Text
            SetupInfoTemp.Loop2 = F4Setup.SensorPresentBtn2.Text
            SetupInfoTemp.Loop3 = F4Setup.SensorPresentBtn3.Text

            ' Loop assignments are list positions, -1 when a combo box has no selection.
            SetupInfoTemp.ZoneLoopComboBox1 = F4Setup.LoopCmboBx1.SelectedIndex
            SetupInfoTemp.ZoneLoopComboBox2 = F4Setup.LoopCmboBx2.SelectedIndex
            SetupInfoTemp.ZoneLoopComboBox3 = F4Setup.LoopCmboBx3.SelectedIndex

            ' Colours follow the same series-name and ColorN scheme as the general save: applied
            ' to the chart when it exists, and always stored. This form goes no further than
            ' Color25 and sets no analog, variable, plot-area or grid colours, so those record
            ' fields keep their earlier values.
            ControlMain.ChartManager?.SetSeriesColor("Zone 1", ColorToChartDirectorInt(Color.Blue))
            SetupInfoTemp.Color1 = ColorToString.Convert(Color.Blue)

            ControlMain.ChartManager?.SetSeriesColor("Zone 2", ColorToChartDirectorInt(Color.Red))
            SetupInfoTemp.Color2 = ColorToString.Convert(Color.Red)
            ControlMain.ChartManager?.SetSeriesColor("Zone 3", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.Color3 = ColorToString.Convert(Color.DarkGreen)
            ControlMain.ChartManager?.SetSeriesColor("Zone 4", ColorToChartDirectorInt(Color.ForestGreen))
            SetupInfoTemp.Color4 = ColorToString.Convert(Color.ForestGreen)
            ControlMain.ChartManager?.SetSeriesColor("Zone 5", ColorToChartDirectorInt(Color.DarkRed))
            SetupInfoTemp.Color5 = ColorToString.Convert(Color.DarkRed)
            ControlMain.ChartManager?.SetSeriesColor("Zone 6", ColorToChartDirectorInt(Color.Purple))
            SetupInfoTemp.Color6 = ColorToString.Convert(Color.Purple)
            SetupInfoTemp.Color7 = ColorToString.Convert(Color.Salmon)
            SetupInfoTemp.Color8 = ColorToString.Convert(Color.Violet)
            ControlMain.ChartManager?.SetSeriesColor("PID 1 Heat PWR", ColorToChartDirectorInt(Color.LimeGreen))
            SetupInfoTemp.Color9 = ColorToString.Convert(Color.LimeGreen)
            ControlMain.ChartManager?.SetSeriesColor("PID 1 Cool PWR", ColorToChartDirectorInt(Color.Chocolate))
            SetupInfoTemp.Color10 = ColorToString.Convert(Color.Chocolate)
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Heat PWR", ColorToChartDirectorInt(Color.Green))
            SetupInfoTemp.Color11 = ColorToString.Convert(Color.Green)
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Cool PWR", ColorToChartDirectorInt(Color.Navy))
            SetupInfoTemp.Color12 = ColorToString.Convert(Color.Navy)
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Heat PWR", ColorToChartDirectorInt(Color.Orange))
            SetupInfoTemp.Color13 = ColorToString.Convert(Color.Orange)
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Cool PWR", ColorToChartDirectorInt(Color.Black))
            SetupInfoTemp.Color14 = ColorToString.Convert(Color.Black)
            ControlMain.ChartManager?.SetSeriesColor("PID 4 Heat PWR", ColorToChartDirectorInt(Color.LightSalmon))
            SetupInfoTemp.Color15 = ColorToString.Convert(Color.LightSalmon)
            ControlMain.ChartManager?.SetSeriesColor("PID 4 Cool PWR", ColorToChartDirectorInt(Color.DarkSalmon))
            SetupInfoTemp.Color16 = ColorToString.Convert(Color.DarkSalmon)

            ControlMain.ChartManager?.SetSeriesColor("Current Setpoint", ColorToChartDirectorInt(Color.Gray))
            SetupInfoTemp.Color17 = ColorToString.Convert(Color.Gray)
            ControlMain.ChartManager?.SetSeriesColor("Limit 1", ColorToChartDirectorInt(Color.Brown))
            SetupInfoTemp.Color18 = ColorToString.Convert(Color.Brown)
            ControlMain.ChartManager?.SetSeriesColor("Limit 2", ColorToChartDirectorInt(Color.DarkOliveGreen))
            SetupInfoTemp.Color19 = ColorToString.Convert(Color.DarkOliveGreen)

            ControlMain.ChartManager?.SetSeriesColor("PID 1 Setpoint", ColorToChartDirectorInt(Color.DarkMagenta))
            SetupInfoTemp.Color20 = ColorToString.Convert(Color.DarkMagenta)
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Setpoint", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.Color21 = ColorToString.Convert(Color.DarkMagenta)
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Setpoint", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.Color22 = ColorToString.Convert(Color.DarkMagenta)
            ControlMain.ChartManager?.SetSeriesColor("PID 4 Setpoint", ColorToChartDirectorInt(Color.DarkOrchid))
            SetupInfoTemp.Color23 = ColorToString.Convert(Color.DarkOrchid)

            ControlMain.ChartManager?.SetSeriesColor("Current Setpoint 2", ColorToChartDirectorInt(Color.DarkGray))
            SetupInfoTemp.Color24 = ColorToString.Convert(Color.DarkGray)
            ControlMain.ChartManager?.SetSeriesColor("Current Setpoint", ColorToChartDirectorInt(Color.DarkGray))
            SetupInfoTemp.Color25 = ColorToString.Convert(Color.DarkGray)
            ' Builds the left axis title for the F4 record. A non-empty title gets " " plus Units
            ' appended unless it already contains Units or Chr(176). An empty or Nothing title
            ' goes to the Else branch, because VB's <> treats Nothing as equal to "". With Units
            ' "F", that stores " F". The chart's own title is not written back here.
            With ControlMain
                If .ChartManager IsNot Nothing Then
                    Dim currentLeftTitle As String = .ChartManager.GetLeftAxisTitle()
                    If currentLeftTitle <> "" Then
                        If Not currentLeftTitle.Contains(.Units) AndAlso
                       Not currentLeftTitle.Contains(Chr(176)) Then
                            SetupInfoTemp.AxisTitleL = currentLeftTitle & " " & .Units
                        End If
                    Else
                        SetupInfoTemp.AxisTitleL = currentLeftTitle & " " & .Units
                    End If
                End If
            End With
            ' Falls back to "" when there is no chart or no right title.
            SetupInfoTemp.AxisTitleR = If(ControlMain.ChartManager?.GetRightAxisTitle(), "")

            ' The left bounds are "NaN" and the right bounds 0 to 100, as in the general save.
            SetupInfoTemp.YaxisMaxL = "NaN"
            SetupInfoTemp.YaxisMinL = "NaN"
            SetupInfoTemp.YaxisMaxR = "100"
            SetupInfoTemp.YaxisMinR = "0"
            ' Every unit field is overwritten from ControlMain.Units, unlike the general save,
            ' which fills units 1 to 6 only while Nothing. LoopUnits1 and 2 follow Unit1 and 2.
            SetupInfoTemp.Unit1 = ControlMain.Units
            SetupInfoTemp.LoopUnits1 = ControlMain.Units
            SetupInfoTemp.Unit2 = ControlMain.Units
            SetupInfoTemp.LoopUnits2 = ControlMain.Units

            SetupInfoTemp.Unit3 = ControlMain.Units

            SetupInfoTemp.Unit4 = ControlMain.Units
            SetupInfoTemp.Unit5 = ControlMain.Units
            SetupInfoTemp.Unit6 = ControlMain.Units
            SetupInfoTemp.Unit7 = ControlMain.Units

            SetupInfoTemp.Unit8 = ControlMain.Units

            ' Four node flags are forced to True on every F4 save.
            SetupInfoTemp.PidSetsNode = True
            SetupInfoTemp.SaveGraphNode = True
            SetupInfoTemp.ViewProfileNode = True
            SetupInfoTemp.EditProfileNode = True

            ' Axis selections 1 to 10 are reset to 0.
            SetupInfoTemp.AxisSelect1 = 0
            SetupInfoTemp.AxisSelect2 = 0
            SetupInfoTemp.AxisSelect3 = 0
            SetupInfoTemp.AxisSelect4 = 0
            SetupInfoTemp.AxisSelect5 = 0
            SetupInfoTemp.AxisSelect6 = 0
            SetupInfoTemp.AxisSelect7 = 0
            SetupInfoTemp.AxisSelect8 = 0
            SetupInfoTemp.AxisSelect9 = 0
            SetupInfoTemp.AxisSelect10 = 0

            ' Alarm limits are reset to "1000" and "0". This method does not touch the alarm
            ' enable and audible flags, so they keep their previous values.
            SetupInfoTemp.AlarmHigh1 = "1000"
            SetupInfoTemp.AlarmHigh2 = "1000"
            SetupInfoTemp.AlarmHigh3 = "1000"
            SetupInfoTemp.AlarmHigh4 = "1000"
            SetupInfoTemp.AlarmHigh5 = "1000"
            SetupInfoTemp.AlarmHigh6 = "1000"
            SetupInfoTemp.AlarmHigh7 = "1000"
            SetupInfoTemp.AlarmHigh8 = "1000"

            SetupInfoTemp.AlarmLow1 = "0"
            SetupInfoTemp.AlarmLow2 = "0"
            SetupInfoTemp.AlarmLow3 = "0"
            SetupInfoTemp.AlarmLow4 = "0"
            SetupInfoTemp.AlarmLow5 = "0"
            SetupInfoTemp.AlarmLow6 = "0"
            SetupInfoTemp.AlarmLow7 = "0"
            SetupInfoTemp.AlarmLow8 = "0"

            ' Both band pairs reset to +5 and -5, with enables off.
            SetupInfoTemp.BandHigh = "5"
            SetupInfoTemp.BandLow = "-5"
            SetupInfoTemp.BandHighCkBx = False
            SetupInfoTemp.BandLowCkBx = False

            SetupInfoTemp.BandHigh2 = "5"
            SetupInfoTemp.BandLow2 = "-5"
            SetupInfoTemp.BandHighCkBx2 = False
            SetupInfoTemp.BandLowCkBx2 = False

            ' Read-only flags 1 to 8 come from the F4 form's check boxes.
            SetupInfoTemp.ReadOnly1 = F4Setup.ReadOnly1.Checked
            SetupInfoTemp.ReadOnly2 = F4Setup.ReadOnly2.Checked
            SetupInfoTemp.ReadOnly3 = F4Setup.ReadOnly3.Checked
            SetupInfoTemp.ReadOnly4 = F4Setup.ReadOnly4.Checked
            SetupInfoTemp.ReadOnly5 = F4Setup.ReadOnly5.Checked
            SetupInfoTemp.ReadOnly6 = F4Setup.ReadOnly6.Checked
            SetupInfoTemp.ReadOnly7 = F4Setup.ReadOnly7.Checked
            SetupInfoTemp.ReadOnly8 = F4Setup.ReadOnly8.Checked

            ' Digital input names 1 to 4 are copied as text before their Used flags are worked out
            ' below.
            SetupInfoTemp.DigitalInTxBx1 = F4Setup.DigitalInTxBx1.Text
            SetupInfoTemp.DigitalInTxBx2 = F4Setup.DigitalInTxBx2.Text
            SetupInfoTemp.DigitalInTxBx3 = F4Setup.DigitalInTxBx3.Text
            SetupInfoTemp.DigitalInTxBx4 = F4Setup.DigitalInTxBx4.Text

            ' DigitalInUsedN is True only when the caption equals "Used". The = comparison follows
            ' the project's Option Compare setting; under the default Binary it is case-sensitive,
            ' so "used" or "Not Used" gives False.
            If F4Setup.DigitalInBtn1.Text = "Used" Then
                SetupInfoTemp.DigitalInUsed1 = True
            Else
                SetupInfoTemp.DigitalInUsed1 = False
            End If
            If F4Setup.DigitalInBtn2.Text = "Used" Then
                SetupInfoTemp.DigitalInUsed2 = True
            Else
                SetupInfoTemp.DigitalInUsed2 = False
            End If
            If F4Setup.DigitalInBtn3.Text = "Used" Then
                SetupInfoTemp.DigitalInUsed3 = True
            Else
                SetupInfoTemp.DigitalInUsed3 = False
            End If
            If F4Setup.DigitalInBtn4.Text = "Used" Then
                SetupInfoTemp.DigitalInUsed4 = True
            Else
                SetupInfoTemp.DigitalInUsed4 = False
            End If


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Saves edits from an F4SetupEdit form passed in. The parameter has the same name as its type,
    ''' so every F4SetupEdit reference in the body means the passed instance. It sets names, labels,
    ''' zones, units, read-only flags and digital inputs, and decides ComType from the selected grid
    ''' row. It never touches chart colours, axis titles or ranges, alarm limits, bands, baud rate
    ''' or network address, so those keep their values.
    ''' </summary>
    Public Shared Sub F4SaveSetupEditValues(ByVal SetupInfoTemp As SetupInfo, ByVal ControlMain As Main1, ByVal F4SetupEdit As F4SetupEdit)

        Try


            SetupInfoTemp.WelvimexName = F4SetupEdit.F4NameTxtBx.Text
            SetupInfoTemp.SaveFlag = GlobalVariables.Version

            Dim selectedRowIndex As Integer
            ' Same precondition as the new-connection save: there must be a current grid row whose
            ' NetworkAddress cell is not Nothing, or the method stops here after the name and
            ' version are already saved.
            selectedRowIndex = MainStartup.DataGridView1.CurrentRow.Index

            SetupInfoTemp.ProfileUnits4 = " "

            ' Server rows are saved with ComType False. Any other row gets ComType True plus
            ' ControlMain's channel count. NetworkAddr, BaudRate and IPAddress are left alone
            ' either way.
            If (MainStartup.DataGridView1.Rows(selectedRowIndex).Cells("NetworkAddress").Value.ToString.Contains("Server")) Then
                'server speed info here but we dont really need it i dont think
                SetupInfoTemp.ComType = False
            Else
                SetupInfoTemp.F4ChannelNumber = ControlMain.F4Channels
                SetupInfoTemp.ComType = True
            End If

            ' Labels are copied as in the new-connection save, but from the passed edit form.
            SetupInfoTemp.EventText1 = F4SetupEdit.EventText1.Text
            SetupInfoTemp.EventText2 = F4SetupEdit.EventText2.Text
            SetupInfoTemp.EventText3 = F4SetupEdit.EventText3.Text
            SetupInfoTemp.EventText4 = F4SetupEdit.EventText4.Text
            SetupInfoTemp.EventText5 = F4SetupEdit.EventText5.Text
            SetupInfoTemp.EventText6 = F4SetupEdit.EventText6.Text
            SetupInfoTemp.EventText7 = F4SetupEdit.EventText7.Text
            SetupInfoTemp.EventText8 = F4SetupEdit.EventText8.Text
            SetupInfoTemp.OutButton1 = F4SetupEdit.OutButton1.Text
            SetupInfoTemp.OutButton2 = F4SetupEdit.OutButton2.Text
            SetupInfoTemp.OutButton3 = F4SetupEdit.OutButton3.Text
            SetupInfoTemp.OutButton4 = F4SetupEdit.OutButton4.Text
            SetupInfoTemp.OutButton5 = F4SetupEdit.OutButton5.Text
            SetupInfoTemp.OutButton6 = F4SetupEdit.OutButton6.Text
            SetupInfoTemp.OutButton7 = F4SetupEdit.OutButton7.Text
            SetupInfoTemp.OutButton8 = F4SetupEdit.OutButton8.Text

            ' As in the new-connection save, alarm text lands in both AlarmTextN and AlarmNameN.
            SetupInfoTemp.AlarmText1 = F4SetupEdit.AlarmText1.Text
            SetupInfoTemp.AlarmText2 = F4SetupEdit.AlarmText2.Text
            SetupInfoTemp.AlarmName1 = F4SetupEdit.AlarmText1.Text
            SetupInfoTemp.AlarmName2 = F4SetupEdit.AlarmText2.Text
            SetupInfoTemp.AlarmButton1 = F4SetupEdit.AlarmButton1.Text
            SetupInfoTemp.AlarmButton2 = F4SetupEdit.AlarmButton2.Text

            SetupInfoTemp.OutButton1 = F4SetupEdit.OutButton1.Text
            SetupInfoTemp.OutButton2 = F4SetupEdit.OutButton2.Text
            SetupInfoTemp.OutButton3 = F4SetupEdit.OutButton3.Text
            SetupInfoTemp.OutButton4 = F4SetupEdit.OutButton4.Text
            SetupInfoTemp.OutButton5 = F4SetupEdit.OutButton5.Text
            SetupInfoTemp.OutButton6 = F4SetupEdit.OutButton6.Text
            SetupInfoTemp.OutButton7 = F4SetupEdit.OutButton7.Text
            SetupInfoTemp.OutButton8 = F4SetupEdit.OutButton8.Text

            ' Zone names 1 to 3 come from the edit form's name boxes.
            SetupInfoTemp.ZoneName1 = F4SetupEdit.NameTxBx1.Text
            SetupInfoTemp.ZoneName2 = F4SetupEdit.NameTxBx2.Text
            SetupInfoTemp.ZoneName3 = F4SetupEdit.NameTxBx3.Text

            SetupInfoTemp.ZoneButton1 = F4SetupEdit.SensorPresentBtn1.Text
            SetupInfoTemp.ZoneButton2 = F4SetupEdit.SensorPresentBtn2.Text
            SetupInfoTemp.ZoneButton3 = F4SetupEdit.SensorPresentBtn3.Text

            ' Loop1 to 3 take the same sensor-button captions as ZoneButton1 to 3, so the two sets
            ' match after this save.
            SetupInfoTemp.Loop1 = F4SetupEdit.SensorPresentBtn1.Text
            SetupInfoTemp.Loop2 = F4SetupEdit.SensorPresentBtn2.Text
            SetupInfoTemp.Loop3 = F4SetupEdit.SensorPresentBtn3.Text

            ' Loop assignments are list positions, -1 when a combo box has no selection.
            SetupInfoTemp.ZoneLoopComboBox1 = F4SetupEdit.LoopCmboBx1.SelectedIndex
            SetupInfoTemp.ZoneLoopComboBox2 = F4SetupEdit.LoopCmboBx2.SelectedIndex
            SetupInfoTemp.ZoneLoopComboBox3 = F4SetupEdit.LoopCmboBx3.SelectedIndex

            SetupInfoTemp.ZoneButton1 = F4SetupEdit.SensorPresentBtn1.Text
            SetupInfoTemp.ZoneButton2 = F4SetupEdit.SensorPresentBtn2.Text
            SetupInfoTemp.ZoneButton3 = F4SetupEdit.SensorPresentBtn3.Text

            ' Unit1 and LoopUnits1 share UnitsTxBx1, and likewise for 2. UnitsTxBx3 sets Unit3
            ' only, and units 4 to 8 are not changed.
            SetupInfoTemp.Unit1 = F4SetupEdit.UnitsTxBx1.Text
            SetupInfoTemp.LoopUnits1 = F4SetupEdit.UnitsTxBx1.Text

            SetupInfoTemp.Unit2 = F4SetupEdit.UnitsTxBx2.Text
            SetupInfoTemp.LoopUnits2 = F4SetupEdit.UnitsTxBx2.Text
            SetupInfoTemp.Unit3 = F4SetupEdit.UnitsTxBx3.Text

            ' Read-only flags 1 to 8 come from the edit form's check boxes.
            SetupInfoTemp.ReadOnly1 = F4SetupEdit.ReadOnly1.Checked
            SetupInfoTemp.ReadOnly2 = F4SetupEdit.ReadOnly2.Checked
            SetupInfoTemp.ReadOnly3 = F4SetupEdit.ReadOnly3.Checked
            SetupInfoTemp.ReadOnly4 = F4SetupEdit.ReadOnly4.Checked
            SetupInfoTemp.ReadOnly5 = F4SetupEdit.ReadOnly5.Checked
            SetupInfoTemp.ReadOnly6 = F4SetupEdit.ReadOnly6.Checked
            SetupInfoTemp.ReadOnly7 = F4SetupEdit.ReadOnly7.Checked
            SetupInfoTemp.ReadOnly8 = F4SetupEdit.ReadOnly8.Checked

            ' Digital input names are copied before their Used flags are set at the end.
            SetupInfoTemp.DigitalInTxBx1 = F4SetupEdit.DigitalInTxBx1.Text
            SetupInfoTemp.DigitalInTxBx2 = F4SetupEdit.DigitalInTxBx2.Text
            SetupInfoTemp.DigitalInTxBx3 = F4SetupEdit.DigitalInTxBx3.Text
            SetupInfoTemp.DigitalInTxBx4 = F4SetupEdit.DigitalInTxBx4.Text

            'Input Scale is read. Because Input Scale is GLOBAL to all Trial Application (WELVIMEX and PM300)
            'We set it in the Menus structure to be used in all trial processes (not in Global.Glbls)
            'We need to do it here because the last Trial we click on is the one by which we start it.
            SetupInfoTemp.InputScale = F4SetupEdit.InputScaleCmBx.SelectedIndex

            MainStartup.Menus.InputScale = F4SetupEdit.InputScaleCmBx.SelectedIndex
            ' InputScale and AnalogScale (analogScale, names ignoring case) hold the same index
            ' after this save.
            SetupInfoTemp.analogScale = F4SetupEdit.InputScaleCmBx.SelectedIndex

            ' Single-line If forms of the "Used" caption test; only the exact caption sets True.
            If F4SetupEdit.DigitalInBtn1.Text = "Used" Then SetupInfoTemp.DigitalInUsed1 = True Else SetupInfoTemp.DigitalInUsed1 = False
            If F4SetupEdit.DigitalInBtn2.Text = "Used" Then SetupInfoTemp.DigitalInUsed2 = True Else SetupInfoTemp.DigitalInUsed2 = False
            If F4SetupEdit.DigitalInBtn3.Text = "Used" Then SetupInfoTemp.DigitalInUsed3 = True Else SetupInfoTemp.DigitalInUsed3 = False
            If F4SetupEdit.DigitalInBtn4.Text = "Used" Then SetupInfoTemp.DigitalInUsed4 = True Else SetupInfoTemp.DigitalInUsed4 = False

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Saves a PM_Setup form passed in as Setup, which inside this method hides any form called
    ''' Setup. Besides the usual labels and default colours, it works out the baud rate, Modbus
    ''' addressing and an IPAddress caption. These depend on the RUI check box, the RUI list and
    ''' whether the baud combo box is visible. The three blocks that do this overwrite one another
    ''' in turn, so their order matters.
    ''' </summary>
    Public Shared Sub PMSaveSetupValues(ByVal SetupInfoTemp As SetupInfo, ByVal ControlMain As Main1, ByVal Setup As PM_Setup)
        Try

            SetupInfoTemp.WelvimexName = Setup.NameTxtBx.Text

            SetupInfoTemp.SaveFlag = GlobalVariables.Version

            ' ProfileUsed mirrors the form's profile check box.
            SetupInfoTemp.ProfileUsed = Setup.ProfileCkBx.Checked
            ' RuiUsed1 is set first because the Modbus block reads it to choose between the "Slave
            ' #: " and "Slave RUI #: " captions.
            SetupInfoTemp.RuiUsed1 = Setup.RuiCkBx.Checked
            ' Setting the COM port to the setup info chosen here
            Select Case SetupInfoTemp.ComPortNumber
                ' Same ComPortNumber lookup as the general save; a number outside 1 to 50 leaves
                ' ComPortArray unchanged.
                Case 1
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray1
                Case 2
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray2
                Case 3
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray3
                Case 4
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray4
                Case 5
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray5
                Case 6
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray6
                Case 7
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray7
                Case 8
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray8
                Case 9
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray9
                Case 10
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray10
                Case 11
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray11
                Case 12
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray12
                Case 13
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray13
                Case 14
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray14
                Case 15
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray15
                Case 16
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray16
                Case 17
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray17
                Case 18
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray18
                Case 19
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray19
                Case 20
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray20
                Case 21
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray21
                Case 22
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray22
                Case 23
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray23
                Case 24
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray24
                Case 25
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray25
                Case 26
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray26
                Case 27
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray27
                Case 28
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray28
                Case 29
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray29
                Case 30
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray30
                Case 31
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray31
                Case 32
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray32
                Case 33
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray33
                Case 34
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray34
                Case 35
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray35
                Case 36
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray36
                Case 37
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray37
                Case 38
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray38
                Case 39
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray39
                Case 40
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray40
                Case 41
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray41
                Case 42
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray42
                Case 43
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray43
                Case 44
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray44
                Case 45
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray45
                Case 46
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray46
                Case 47
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray47
                Case 48
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray48
                Case 49
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray49
                Case 50
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray50
            End Select

            ' For the baud rate, index 0 means 19200 and 1 means 9600. When the combo box is
            ' visible and set to 0 or 1, it decides either way: through this block if RUI is
            ' checked, or the block after if not. When it is hidden, MainStartup.Menus.RuiBaudRate
            ' decides. Example: RUI unchecked, combo visible at index 1, RuiBaudRate 0. This If
            ' fails, the Else stores 19200, and the next If stores 9600.
            If Setup.RuiCkBx.Checked = True And Setup.BaudRateCmboBx.Visible = True Then
                Select Case Setup.BaudRateCmboBx.SelectedIndex
                    Case 0
                        SetupInfoTemp.BaudRate = 19200
                    Case 1
                        SetupInfoTemp.BaudRate = 9600
                End Select
            Else
                ' RuiBaudRate uses the same 0/1 coding, and any other value matches no Case and
                ' leaves BaudRate unchanged. The combo box behaves the same way: with RUI checked
                ' and no selection (-1), BaudRate keeps its earlier value.
                Select Case MainStartup.Menus.RuiBaudRate
                    Case 0
                        SetupInfoTemp.BaudRate = 19200
                    Case 1
                        SetupInfoTemp.BaudRate = 9600
                End Select
            End If
            ' Runs after the block above and replaces the Menus-based value whenever RUI is
            ' unchecked and the combo box is shown. With index -1, the Menus value from above
            ' stays.
            If Setup.RuiCkBx.Checked = False And Setup.BaudRateCmboBx.Visible = True Then
                Select Case Setup.BaudRateCmboBx.SelectedIndex
                    Case 0
                        SetupInfoTemp.BaudRate = 19200
                    Case 1
                        SetupInfoTemp.BaudRate = 9600

                End Select
            End If

            ' For Modbus RTU, ComType is True and the slave address is parsed as Int16. A blank or
            ' non-numeric box throws FormatException and skips everything after it, including
            ' labels, colours and defaults.
            If Setup.ModbusRTUCkBx.Checked = True Then
                SetupInfoTemp.ComType = True 'if checked then modbus = true
                SetupInfoTemp.NetworkAddr = Convert.ToInt16(Setup.NetworkAddr.Text)
                ' The caption depends on RuiUsed1: address 4 gives "Slave #: 4" without RUI and
                ' "Slave RUI #: 4" with it.
                If Not SetupInfoTemp.RuiUsed1 Then
                    SetupInfoTemp.IPAddress = "Slave #: " & Setup.NetworkAddr.Text
                Else
                    SetupInfoTemp.IPAddress = "Slave RUI #: " & Setup.NetworkAddr.Text
                End If
            Else
                ' Without Modbus, the caption is the IPLabel text, prefixed with "RUI " when the
                ' RUI box is checked. NetworkAddr is then reset to 1.
                If Setup.RuiCkBx.Checked Then
                    SetupInfoTemp.IPAddress = "RUI " & Setup.IPLabel.Text
                Else
                    SetupInfoTemp.IPAddress = Setup.IPLabel.Text
                End If

                SetupInfoTemp.ComType = False 'if checked then modbus = true
                SetupInfoTemp.NetworkAddr = 1
            End If

            ' With RUI checked and a real list entry selected, the entry's text replaces whichever
            ' caption was built above, Modbus or not. "Add New RUI" or no selection (-1) keeps the
            ' built caption. AndAlso stops SelectedItem from being read when nothing is selected.
            If Setup.RuiCkBx.Checked = True Then
                If Setup.RuiNameLstBx.SelectedIndex <> -1 AndAlso Setup.RuiNameLstBx.SelectedItem.ToString <> "Add New RUI" Then
                    SetupInfoTemp.IPAddress = Setup.RuiNameLstBx.SelectedItem.ToString
                End If
            End If

            ' This form has two events and two outputs.
            SetupInfoTemp.EventText1 = Setup.EventText1.Text
            SetupInfoTemp.EventText2 = Setup.EventText2.Text
            SetupInfoTemp.OutButton1 = Setup.OutButton1.Text
            SetupInfoTemp.OutButton2 = Setup.OutButton2.Text

            ' There are four alarm texts and captions. Unlike the F4 saves, AlarmNameN is not
            ' filled here.
            SetupInfoTemp.AlarmText1 = Setup.AlarmText1.Text
            SetupInfoTemp.AlarmText2 = Setup.AlarmText2.Text
            SetupInfoTemp.AlarmText3 = Setup.AlarmText3.Text
            SetupInfoTemp.AlarmText4 = Setup.AlarmText4.Text
            SetupInfoTemp.AlarmButton1 = Setup.AlarmButton1.Text
            SetupInfoTemp.AlarmButton2 = Setup.AlarmButton2.Text
            SetupInfoTemp.AlarmButton3 = Setup.AlarmButton3.Text
            SetupInfoTemp.AlarmButton4 = Setup.AlarmButton4.Text

            SetupInfoTemp.OutButton1 = Setup.OutButton1.Text
            SetupInfoTemp.OutButton2 = Setup.OutButton2.Text

            ' This form has two zones, each with a name, a sensor-button caption and a loop
            ' position.
            SetupInfoTemp.ZoneName1 = Setup.NameTxBx1.Text
            SetupInfoTemp.ZoneName2 = Setup.NameTxBx2.Text

            SetupInfoTemp.ZoneButton1 = Setup.SensorPresentBtn1.Text
            SetupInfoTemp.ZoneButton2 = Setup.SensorPresentBtn2.Text

            SetupInfoTemp.ZoneLoopComboBox1 = Setup.LoopCmboBx1.SelectedIndex
            SetupInfoTemp.ZoneLoopComboBox2 = Setup.LoopCmboBx2.SelectedIndex

            ' A single limit name and its button caption.
            SetupInfoTemp.LimitName1 = Setup.LimitTxBx1.Text
            SetupInfoTemp.LimitButton1 = Setup.LimitBtn1.Text

            ' InputScale is stored in the record only; this method does not update
            ' MainStartup.Menus.InputScale.
            SetupInfoTemp.InputScale = Setup.InputScaleCmBx.SelectedIndex

            SetupInfoTemp.ReadOnly1 = Setup.ReadOnly1.Checked
            SetupInfoTemp.ReadOnly2 = Setup.ReadOnly2.Checked

            ' Sets the full series colour set, Color1 to Color28, with the same names as the
            ' general save. Analog, variable, plot-area and grid colours are not set here.
            ControlMain.ChartManager?.SetSeriesColor("Zone 1", ColorToChartDirectorInt(Color.Blue))
            SetupInfoTemp.Color1 = ColorToString.Convert(Color.Blue)
            ControlMain.ChartManager?.SetSeriesColor("Zone 2", ColorToChartDirectorInt(Color.Red))
            SetupInfoTemp.Color2 = ColorToString.Convert(Color.Red)
            ControlMain.ChartManager?.SetSeriesColor("Zone 3", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.Color3 = ColorToString.Convert(Color.DarkGreen)
            ControlMain.ChartManager?.SetSeriesColor("Zone 4", ColorToChartDirectorInt(Color.ForestGreen))
            SetupInfoTemp.Color4 = ColorToString.Convert(Color.ForestGreen)
            ControlMain.ChartManager?.SetSeriesColor("Zone 5", ColorToChartDirectorInt(Color.DarkRed))
            SetupInfoTemp.Color5 = ColorToString.Convert(Color.DarkRed)
            ControlMain.ChartManager?.SetSeriesColor("Zone 6", ColorToChartDirectorInt(Color.Purple))
            SetupInfoTemp.Color6 = ColorToString.Convert(Color.Purple)
            SetupInfoTemp.Color7 = ColorToString.Convert(Color.Salmon)
            SetupInfoTemp.Color8 = ColorToString.Convert(Color.Violet)

            ControlMain.ChartManager?.SetSeriesColor("PID 1 Heat PWR", ColorToChartDirectorInt(Color.LimeGreen))
            SetupInfoTemp.Color9 = ColorToString.Convert(Color.LimeGreen)
            ControlMain.ChartManager?.SetSeriesColor("PID 1 Cool PWR", ColorToChartDirectorInt(Color.Chocolate))
            SetupInfoTemp.Color10 = ColorToString.Convert(Color.Chocolate)
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Heat PWR", ColorToChartDirectorInt(Color.Green))
            SetupInfoTemp.Color11 = ColorToString.Convert(Color.Green)
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Cool PWR", ColorToChartDirectorInt(Color.Navy))
            SetupInfoTemp.Color12 = ColorToString.Convert(Color.Navy)
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Heat PWR", ColorToChartDirectorInt(Color.Orange))
            SetupInfoTemp.Color13 = ColorToString.Convert(Color.Orange)
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Cool PWR", ColorToChartDirectorInt(Color.Black))
            SetupInfoTemp.Color14 = ColorToString.Convert(Color.Black)
            ControlMain.ChartManager?.SetSeriesColor("PID 4 Heat PWR", ColorToChartDirectorInt(Color.LightSalmon))
            SetupInfoTemp.Color15 = ColorToString.Convert(Color.LightSalmon)
            ControlMain.ChartManager?.SetSeriesColor("PID 4 Cool PWR", ColorToChartDirectorInt(Color.DarkSalmon))
            SetupInfoTemp.Color16 = ColorToString.Convert(Color.DarkSalmon)

            ControlMain.ChartManager?.SetSeriesColor("Current Setpoint", ColorToChartDirectorInt(Color.Gray))
            SetupInfoTemp.Color17 = ColorToString.Convert(Color.Gray)
            ControlMain.ChartManager?.SetSeriesColor("Limit 1", ColorToChartDirectorInt(Color.Brown))
            SetupInfoTemp.Color18 = ColorToString.Convert(Color.Brown)
            ControlMain.ChartManager?.SetSeriesColor("Limit 2", ColorToChartDirectorInt(Color.DarkOliveGreen))
            SetupInfoTemp.Color19 = ColorToString.Convert(Color.DarkOliveGreen)

            ControlMain.ChartManager?.SetSeriesColor("PID 1 Setpoint", ColorToChartDirectorInt(Color.DarkMagenta))
            SetupInfoTemp.Color20 = ColorToString.Convert(Color.DarkMagenta)
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Setpoint", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.Color21 = ColorToString.Convert(Color.DarkMagenta)
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Setpoint", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.Color22 = ColorToString.Convert(Color.DarkMagenta)
            ControlMain.ChartManager?.SetSeriesColor("PID 4 Setpoint", ColorToChartDirectorInt(Color.DarkOrchid))
            SetupInfoTemp.Color23 = ColorToString.Convert(Color.DarkOrchid)

            ControlMain.ChartManager?.SetSeriesColor("Current Setpoint 2", ColorToChartDirectorInt(Color.DarkGray))
            SetupInfoTemp.Color24 = ColorToString.Convert(Color.DarkGray)
            ControlMain.ChartManager?.SetSeriesColor("PID 1 Current SP", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.Color25 = ColorToString.Convert(Color.DarkGreen)
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Current SP", ColorToChartDirectorInt(Color.DarkBlue))
            SetupInfoTemp.Color26 = ColorToString.Convert(Color.DarkBlue)
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Current SP", ColorToChartDirectorInt(Color.DarkRed))
            SetupInfoTemp.Color27 = ColorToString.Convert(Color.DarkRed)
            ControlMain.ChartManager?.SetSeriesColor("PID 4 Current SP", ColorToChartDirectorInt(Color.DarkSeaGreen))
            SetupInfoTemp.Color28 = ColorToString.Convert(Color.DarkSeaGreen)
            ' For the PM left title, a Nothing title, or one without ControlMain.Units, gets " "
            ' plus Units appended; there is no Chr(176) check here. Title "Temp" with Units "F"
            ' stores "Temp F", and a Nothing title stores " F", because & treats Nothing as empty.
            ' With no chart, AxisTitleL is left unchanged and nothing is written to the chart.
            If (ControlMain.ChartManager IsNot Nothing) Then
                Dim currentLeftTitle As String = ControlMain.ChartManager.GetLeftAxisTitle()
                ' OrElse means Contains only runs for a non-Nothing title, and ControlMain.Units
                ' must then not be Nothing or Contains throws.
                If currentLeftTitle Is Nothing OrElse Not currentLeftTitle.Contains(ControlMain.Units) Then
                    SetupInfoTemp.AxisTitleL = currentLeftTitle & " " & ControlMain.Units
                End If
            End If

            ' Falls back to "" when there is no chart or no right title.
            SetupInfoTemp.AxisTitleR = If(ControlMain.ChartManager?.GetRightAxisTitle(), "")

            ' The left bounds are "NaN" and the right bounds 0 to 100.
            SetupInfoTemp.YaxisMaxL = "NaN"
            SetupInfoTemp.YaxisMinL = "NaN"
            SetupInfoTemp.YaxisMaxR = "100"
            SetupInfoTemp.YaxisMinR = "0"

            ' Unit1 and Unit2 come from the form's text boxes, not from ControlMain.Units.
            SetupInfoTemp.Unit1 = Setup.UnitsTxBx1.Text
            SetupInfoTemp.Unit2 = Setup.UnitsTxBx2.Text

            ' Axis selections 1 to 10 are reset to 0.
            SetupInfoTemp.AxisSelect1 = 0
            SetupInfoTemp.AxisSelect2 = 0
            SetupInfoTemp.AxisSelect3 = 0
            SetupInfoTemp.AxisSelect4 = 0
            SetupInfoTemp.AxisSelect5 = 0
            SetupInfoTemp.AxisSelect6 = 0
            SetupInfoTemp.AxisSelect7 = 0
            SetupInfoTemp.AxisSelect8 = 0
            SetupInfoTemp.AxisSelect9 = 0
            SetupInfoTemp.AxisSelect10 = 0

            ' Limits are reset to "1000" and "0". The alarm enable and audible flags are not
            ' changed by this method.
            SetupInfoTemp.AlarmHigh1 = "1000"
            SetupInfoTemp.AlarmHigh2 = "1000"
            SetupInfoTemp.AlarmHigh3 = "1000"
            SetupInfoTemp.AlarmHigh4 = "1000"
            SetupInfoTemp.AlarmHigh5 = "1000"
            SetupInfoTemp.AlarmHigh6 = "1000"
            SetupInfoTemp.AlarmHigh7 = "1000"
            SetupInfoTemp.AlarmHigh8 = "1000"

            SetupInfoTemp.AlarmLow1 = "0"
            SetupInfoTemp.AlarmLow2 = "0"
            SetupInfoTemp.AlarmLow3 = "0"
            SetupInfoTemp.AlarmLow4 = "0"
            SetupInfoTemp.AlarmLow5 = "0"
            SetupInfoTemp.AlarmLow6 = "0"
            SetupInfoTemp.AlarmLow7 = "0"
            SetupInfoTemp.AlarmLow8 = "0"

            ' Both band pairs reset to +5 and -5, with enables off.
            SetupInfoTemp.BandHigh = "5"
            SetupInfoTemp.BandLow = "-5"
            SetupInfoTemp.BandHighCkBx = False
            SetupInfoTemp.BandLowCkBx = False

            SetupInfoTemp.BandHigh2 = "5"
            SetupInfoTemp.BandLow2 = "-5"
            SetupInfoTemp.BandHighCkBx2 = False
            SetupInfoTemp.BandLowCkBx2 = False

            SetupInfoTemp.ReadOnly1 = Setup.ReadOnly1.Checked
            SetupInfoTemp.ReadOnly2 = Setup.ReadOnly2.Checked

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Saves a PMSetupEdit form passed in as Setup. It mirrors the PM new-connection save for
    ''' labels, zones, limit, input scale, units, colours and defaults. It sets no COM port, baud
    ''' rate, Modbus flag, network address or IPAddress, so those keep their earlier values.
    ''' </summary>
    Public Shared Sub PMSaveSetupEditValues(ByVal SetupInfoTemp As SetupInfo, ByVal ControlMain As Main1, ByVal Setup As PMSetupEdit)
        Try
            SetupInfoTemp.WelvimexName = Setup.PMNameTxtBx.Text
            SetupInfoTemp.SaveFlag = GlobalVariables.Version

            ' Two events, two outputs and four alarms, copied as typed from the edit form.
            SetupInfoTemp.EventText1 = Setup.EventText1.Text
            SetupInfoTemp.EventText2 = Setup.EventText2.Text
            SetupInfoTemp.OutButton1 = Setup.OutButton1.Text
            SetupInfoTemp.OutButton2 = Setup.OutButton2.Text
            SetupInfoTemp.AlarmText1 = Setup.AlarmText1.Text
            SetupInfoTemp.AlarmText2 = Setup.AlarmText2.Text
            SetupInfoTemp.AlarmText3 = Setup.AlarmText3.Text
            SetupInfoTemp.AlarmText4 = Setup.AlarmText4.Text
            SetupInfoTemp.AlarmButton1 = Setup.AlarmButton1.Text
            SetupInfoTemp.AlarmButton2 = Setup.AlarmButton2.Text
            SetupInfoTemp.AlarmButton3 = Setup.AlarmButton3.Text
            SetupInfoTemp.AlarmButton4 = Setup.AlarmButton4.Text

            SetupInfoTemp.OutButton1 = Setup.OutButton1.Text
            SetupInfoTemp.OutButton2 = Setup.OutButton2.Text

            SetupInfoTemp.ZoneName1 = Setup.NameTxBx1.Text
            SetupInfoTemp.ZoneName2 = Setup.NameTxBx2.Text

            SetupInfoTemp.ZoneButton1 = Setup.SensorPresentBtn1.Text
            SetupInfoTemp.ZoneButton2 = Setup.SensorPresentBtn2.Text

            SetupInfoTemp.ZoneLoopComboBox1 = Setup.LoopCmboBx1.SelectedIndex
            SetupInfoTemp.ZoneLoopComboBox2 = Setup.LoopCmboBx2.SelectedIndex

            SetupInfoTemp.LimitName1 = Setup.LimitTxBx1.Text
            SetupInfoTemp.LimitButton1 = Setup.LimitBtn1.Text

            ' InputScale is stored in the record only.
            SetupInfoTemp.InputScale = Setup.InputScaleCmBx.SelectedIndex

            SetupInfoTemp.ReadOnly1 = Setup.ReadOnly1.Checked
            SetupInfoTemp.ReadOnly2 = Setup.ReadOnly2.Checked

            ' Same Color1 to Color28 set and series names as the PM new-connection save.
            ControlMain.ChartManager?.SetSeriesColor("Zone 1", ColorToChartDirectorInt(Color.Blue))
            SetupInfoTemp.Color1 = ColorToString.Convert(Color.Blue)
            ControlMain.ChartManager?.SetSeriesColor("Zone 2", ColorToChartDirectorInt(Color.Red))
            SetupInfoTemp.Color2 = ColorToString.Convert(Color.Red)
            ControlMain.ChartManager?.SetSeriesColor("Zone 3", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.Color3 = ColorToString.Convert(Color.DarkGreen)
            ControlMain.ChartManager?.SetSeriesColor("Zone 4", ColorToChartDirectorInt(Color.ForestGreen))
            SetupInfoTemp.Color4 = ColorToString.Convert(Color.ForestGreen)
            ControlMain.ChartManager?.SetSeriesColor("Zone 5", ColorToChartDirectorInt(Color.DarkRed))
            SetupInfoTemp.Color5 = ColorToString.Convert(Color.DarkRed)
            ControlMain.ChartManager?.SetSeriesColor("Zone 6", ColorToChartDirectorInt(Color.Purple))
            SetupInfoTemp.Color6 = ColorToString.Convert(Color.Purple)
            SetupInfoTemp.Color7 = ColorToString.Convert(Color.Salmon)
            SetupInfoTemp.Color8 = ColorToString.Convert(Color.Violet)

            ControlMain.ChartManager?.SetSeriesColor("PID 1 Heat PWR", ColorToChartDirectorInt(Color.LimeGreen))
            SetupInfoTemp.Color9 = ColorToString.Convert(Color.LimeGreen)
            ControlMain.ChartManager?.SetSeriesColor("PID 1 Cool PWR", ColorToChartDirectorInt(Color.Chocolate))
            SetupInfoTemp.Color10 = ColorToString.Convert(Color.Chocolate)
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Heat PWR", ColorToChartDirectorInt(Color.Green))
            SetupInfoTemp.Color11 = ColorToString.Convert(Color.Green)
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Cool PWR", ColorToChartDirectorInt(Color.Navy))
            SetupInfoTemp.Color12 = ColorToString.Convert(Color.Navy)
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Heat PWR", ColorToChartDirectorInt(Color.Orange))
            SetupInfoTemp.Color13 = ColorToString.Convert(Color.Orange)
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Cool PWR", ColorToChartDirectorInt(Color.Black))
            SetupInfoTemp.Color14 = ColorToString.Convert(Color.Black)
            ControlMain.ChartManager?.SetSeriesColor("PID 4 Heat PWR", ColorToChartDirectorInt(Color.LightSalmon))
            SetupInfoTemp.Color15 = ColorToString.Convert(Color.LightSalmon)
            ControlMain.ChartManager?.SetSeriesColor("PID 4 Cool PWR", ColorToChartDirectorInt(Color.DarkSalmon))
            SetupInfoTemp.Color16 = ColorToString.Convert(Color.DarkSalmon)

            ControlMain.ChartManager?.SetSeriesColor("Current Setpoint", ColorToChartDirectorInt(Color.Gray))
            SetupInfoTemp.Color17 = ColorToString.Convert(Color.Gray)
            ControlMain.ChartManager?.SetSeriesColor("Limit 1", ColorToChartDirectorInt(Color.Brown))
            SetupInfoTemp.Color18 = ColorToString.Convert(Color.Brown)
            ControlMain.ChartManager?.SetSeriesColor("Limit 2", ColorToChartDirectorInt(Color.DarkOliveGreen))
            SetupInfoTemp.Color19 = ColorToString.Convert(Color.DarkOliveGreen)

            ControlMain.ChartManager?.SetSeriesColor("PID 1 Setpoint", ColorToChartDirectorInt(Color.DarkMagenta))
            SetupInfoTemp.Color20 = ColorToString.Convert(Color.DarkMagenta)
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Setpoint", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.Color21 = ColorToString.Convert(Color.DarkMagenta)
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Setpoint", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.Color22 = ColorToString.Convert(Color.DarkMagenta)
            ControlMain.ChartManager?.SetSeriesColor("PID 4 Setpoint", ColorToChartDirectorInt(Color.DarkOrchid))
            SetupInfoTemp.Color23 = ColorToString.Convert(Color.DarkOrchid)

            ControlMain.ChartManager?.SetSeriesColor("Current Setpoint 2", ColorToChartDirectorInt(Color.DarkGray))
            SetupInfoTemp.Color24 = ColorToString.Convert(Color.DarkGray)
            ControlMain.ChartManager?.SetSeriesColor("PID 1 Current SP", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.Color25 = ColorToString.Convert(Color.DarkGreen)
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Current SP", ColorToChartDirectorInt(Color.DarkBlue))
            SetupInfoTemp.Color26 = ColorToString.Convert(Color.DarkBlue)
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Current SP", ColorToChartDirectorInt(Color.DarkRed))
            SetupInfoTemp.Color27 = ColorToString.Convert(Color.DarkRed)
            ControlMain.ChartManager?.SetSeriesColor("PID 4 Current SP", ColorToChartDirectorInt(Color.DarkSeaGreen))
            SetupInfoTemp.Color28 = ColorToString.Convert(Color.DarkSeaGreen)
            ' The title is fetched only when a chart exists. Otherwise currentLeftTitle stays
            ' Nothing, and the test below still runs.
            Dim currentLeftTitle As String = Nothing
            If (ControlMain.ChartManager IsNot Nothing) Then
                currentLeftTitle = ControlMain.ChartManager.GetLeftAxisTitle()
            End If

            ' Because this test sits outside the chart check, a missing chart gives AxisTitleL = "
            ' " & Units (for example " F"), whereas the PM new-connection save leaves AxisTitleL
            ' unchanged.
            If currentLeftTitle Is Nothing OrElse Not currentLeftTitle.Contains(ControlMain.Units) Then
                SetupInfoTemp.AxisTitleL = currentLeftTitle & " " & ControlMain.Units
            End If

            ' Gives the same result as If(ChartManager?.GetRightAxisTitle(), ""), split into
            ' explicit steps.
            Dim currentRightTitle As String = Nothing

            If ControlMain.ChartManager IsNot Nothing Then
                currentRightTitle = ControlMain.ChartManager.GetRightAxisTitle()
            End If

            ' Stores "" when there is no chart or no right title.
            SetupInfoTemp.AxisTitleR = If(currentRightTitle, "")

            ' The left bounds are "NaN" and the right bounds 0 to 100.
            SetupInfoTemp.YaxisMaxL = "NaN"
            SetupInfoTemp.YaxisMinL = "NaN"
            SetupInfoTemp.YaxisMaxR = "100"
            SetupInfoTemp.YaxisMinR = "0"

            ' Unit1 and Unit2 come from the edit form's text boxes.
            SetupInfoTemp.Unit1 = Setup.UnitsTxBx1.Text
            SetupInfoTemp.Unit2 = Setup.UnitsTxBx2.Text

            ' Axis selections 1 to 10 are reset to 0.
            SetupInfoTemp.AxisSelect1 = 0
            SetupInfoTemp.AxisSelect2 = 0
            SetupInfoTemp.AxisSelect3 = 0
            SetupInfoTemp.AxisSelect4 = 0
            SetupInfoTemp.AxisSelect5 = 0
            SetupInfoTemp.AxisSelect6 = 0
            SetupInfoTemp.AxisSelect7 = 0
            SetupInfoTemp.AxisSelect8 = 0
            SetupInfoTemp.AxisSelect9 = 0
            SetupInfoTemp.AxisSelect10 = 0

            ' Limits are reset; the alarm enable and audible flags keep their values.
            SetupInfoTemp.AlarmHigh1 = "1000"
            SetupInfoTemp.AlarmHigh2 = "1000"
            SetupInfoTemp.AlarmHigh3 = "1000"
            SetupInfoTemp.AlarmHigh4 = "1000"
            SetupInfoTemp.AlarmHigh5 = "1000"
            SetupInfoTemp.AlarmHigh6 = "1000"
            SetupInfoTemp.AlarmHigh7 = "1000"
            SetupInfoTemp.AlarmHigh8 = "1000"

            SetupInfoTemp.AlarmLow1 = "0"
            SetupInfoTemp.AlarmLow2 = "0"
            SetupInfoTemp.AlarmLow3 = "0"
            SetupInfoTemp.AlarmLow4 = "0"
            SetupInfoTemp.AlarmLow5 = "0"
            SetupInfoTemp.AlarmLow6 = "0"
            SetupInfoTemp.AlarmLow7 = "0"
            SetupInfoTemp.AlarmLow8 = "0"

            ' Both band pairs reset to +5 and -5, with enables off.
            SetupInfoTemp.BandHigh = "5"
            SetupInfoTemp.BandLow = "-5"
            SetupInfoTemp.BandHighCkBx = False
            SetupInfoTemp.BandLowCkBx = False

            SetupInfoTemp.BandHigh2 = "5"
            SetupInfoTemp.BandLow2 = "-5"
            SetupInfoTemp.BandHighCkBx2 = False
            SetupInfoTemp.BandLowCkBx2 = False

            SetupInfoTemp.ReadOnly1 = Setup.ReadOnly1.Checked
            SetupInfoTemp.ReadOnly2 = Setup.ReadOnly2.Checked

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Saves the MCT4Setup form, read by its bare name, for a new connection. It stores a
    ''' controller-type index, nine event, output and read-only entries, and three loop units. It
    ''' applies a smaller colour set covering three zones and three PIDs. It resets alarms and axes,
    ''' with a right range of -105 to 105, and handles Modbus addressing last.
    ''' </summary>
    Public Shared Sub MCT4SaveSetupValues(ByVal SetupInfoTemp As SetupInfo, ByVal ControlMain As Main1, ByVal MenuMgrTemp As MenuMgr)
        Try

            SetupInfoTemp.WelvimexName = MCT4Setup.NameTxtBx.Text
            ' MCT4Config is the controller-type list position, -1 when nothing is selected.
            SetupInfoTemp.MCT4Config = MCT4Setup.CtrlTypeCmBx.SelectedIndex

            SetupInfoTemp.SaveFlag = GlobalVariables.Version

            ' This is the starting address; the Modbus block at the end replaces it only when the
            ' slave number parses.
            SetupInfoTemp.NetworkAddr = 1

            ' ProfileUsed is always True for this form; there is no check box for it.
            SetupInfoTemp.ProfileUsed = True

            ' Setting the COM port to the setup info chosen here
            Select Case SetupInfoTemp.ComPortNumber
                ' Same ComPortNumber lookup as the other new-connection saves; a number outside 1
                ' to 50 leaves ComPortArray unchanged.
                Case 1
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray1
                Case 2
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray2
                Case 3
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray3
                Case 4
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray4
                Case 5
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray5
                Case 6
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray6
                Case 7
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray7
                Case 8
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray8
                Case 9
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray9
                Case 10
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray10
                Case 11
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray11
                Case 12
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray12
                Case 13
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray13
                Case 14
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray14
                Case 15
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray15
                Case 16
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray16
                Case 17
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray17
                Case 18
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray18
                Case 19
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray19
                Case 20
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray20
                Case 21
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray21
                Case 22
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray22
                Case 23
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray23
                Case 24
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray24
                Case 25
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray25
                Case 26
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray26
                Case 27
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray27
                Case 28
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray28
                Case 29
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray29
                Case 30
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray30
                Case 31
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray31
                Case 32
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray32
                Case 33
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray33
                Case 34
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray34
                Case 35
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray35
                Case 36
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray36
                Case 37
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray37
                Case 38
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray38
                Case 39
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray39
                Case 40
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray40
                Case 41
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray41
                Case 42
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray42
                Case 43
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray43
                Case 44
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray44
                Case 45
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray45
                Case 46
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray46
                Case 47
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray47
                Case 48
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray48
                Case 49
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray49
                Case 50
                    SetupInfoTemp.ComPortArray = MainStartup.ComPortArray50
            End Select

            ' Nine event labels and nine output captions, one more of each than the F4 forms.
            SetupInfoTemp.EventText1 = MCT4Setup.EventText1.Text
            SetupInfoTemp.EventText2 = MCT4Setup.EventText2.Text
            SetupInfoTemp.EventText3 = MCT4Setup.EventText3.Text
            SetupInfoTemp.EventText4 = MCT4Setup.EventText4.Text
            SetupInfoTemp.EventText5 = MCT4Setup.EventText5.Text
            SetupInfoTemp.EventText6 = MCT4Setup.EventText6.Text
            SetupInfoTemp.EventText7 = MCT4Setup.EventText7.Text
            SetupInfoTemp.EventText8 = MCT4Setup.EventText8.Text
            SetupInfoTemp.EventText9 = MCT4Setup.EventText9.Text
            SetupInfoTemp.OutButton1 = MCT4Setup.OutButton1.Text
            SetupInfoTemp.OutButton2 = MCT4Setup.OutButton2.Text
            SetupInfoTemp.OutButton3 = MCT4Setup.OutButton3.Text
            SetupInfoTemp.OutButton4 = MCT4Setup.OutButton4.Text
            SetupInfoTemp.OutButton5 = MCT4Setup.OutButton5.Text
            SetupInfoTemp.OutButton6 = MCT4Setup.OutButton6.Text
            SetupInfoTemp.OutButton7 = MCT4Setup.OutButton7.Text
            SetupInfoTemp.OutButton8 = MCT4Setup.OutButton8.Text
            SetupInfoTemp.OutButton9 = MCT4Setup.OutButton9.Text

            ' Nine read-only flags, one per event/output pair.
            SetupInfoTemp.ReadOnly1 = MCT4Setup.ReadOnly1.Checked
            SetupInfoTemp.ReadOnly2 = MCT4Setup.ReadOnly2.Checked
            SetupInfoTemp.ReadOnly3 = MCT4Setup.ReadOnly3.Checked
            SetupInfoTemp.ReadOnly4 = MCT4Setup.ReadOnly4.Checked
            SetupInfoTemp.ReadOnly5 = MCT4Setup.ReadOnly5.Checked
            SetupInfoTemp.ReadOnly6 = MCT4Setup.ReadOnly6.Checked
            SetupInfoTemp.ReadOnly7 = MCT4Setup.ReadOnly7.Checked
            SetupInfoTemp.ReadOnly8 = MCT4Setup.ReadOnly8.Checked
            SetupInfoTemp.ReadOnly9 = MCT4Setup.ReadOnly9.Checked

            ' InputScale is stored in the record only.
            SetupInfoTemp.InputScale = MCT4Setup.InputScaleCmBx.SelectedIndex

            ' Three loop units are copied from labels, so they reflect what the form last
            ' displayed.
            SetupInfoTemp.LoopUnits1 = MCT4Setup.CntrlUnitLbl1.Text
            SetupInfoTemp.LoopUnits2 = MCT4Setup.CntrlUnitLbl2.Text
            SetupInfoTemp.LoopUnits3 = MCT4Setup.CntrlUnitLbl3.Text

            ' Only some series get colours: zones 1 to 3, PID 1 to 3 power, the two current
            ' setpoints, limit 1, and the PID 1 to 3 setpoints and current SPs. Color4 to Color8,
            ' 15, 16, 19, 23 and 28 are not assigned and keep their earlier values.
            ControlMain.ChartManager?.SetSeriesColor("Zone 1", ColorToChartDirectorInt(Color.Blue))
            SetupInfoTemp.Color1 = ColorToString.Convert(Color.Blue)
            ControlMain.ChartManager?.SetSeriesColor("Zone 2", ColorToChartDirectorInt(Color.Red))
            SetupInfoTemp.Color2 = ColorToString.Convert(Color.Red)
            ControlMain.ChartManager?.SetSeriesColor("Zone 3", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.Color3 = ColorToString.Convert(Color.DarkGreen)

            ControlMain.ChartManager?.SetSeriesColor("PID 1 Heat PWR", ColorToChartDirectorInt(Color.LimeGreen))
            SetupInfoTemp.Color9 = ColorToString.Convert(Color.LimeGreen)
            ControlMain.ChartManager?.SetSeriesColor("PID 1 Cool PWR", ColorToChartDirectorInt(Color.Chocolate))
            SetupInfoTemp.Color10 = ColorToString.Convert(Color.Chocolate)
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Heat PWR", ColorToChartDirectorInt(Color.Green))
            SetupInfoTemp.Color11 = ColorToString.Convert(Color.Green)
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Cool PWR", ColorToChartDirectorInt(Color.Navy))
            SetupInfoTemp.Color12 = ColorToString.Convert(Color.Navy)
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Heat PWR", ColorToChartDirectorInt(Color.Orange))
            SetupInfoTemp.Color13 = ColorToString.Convert(Color.Orange)
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Cool PWR", ColorToChartDirectorInt(Color.Black))
            SetupInfoTemp.Color14 = ColorToString.Convert(Color.Black)
            ' 5/24/2011 Added ramping setpoint to the graph
            ControlMain.ChartManager?.SetSeriesColor("Current Setpoint", ColorToChartDirectorInt(Color.Black))
            SetupInfoTemp.Color17 = ColorToString.Convert(Color.Black)
            ControlMain.ChartManager?.SetSeriesColor("Limit 1", ColorToChartDirectorInt(Color.Brown))
            SetupInfoTemp.Color18 = ColorToString.Convert(Color.Brown)
            ControlMain.ChartManager?.SetSeriesColor("PID 1 Setpoint", ColorToChartDirectorInt(Color.DarkMagenta))
            SetupInfoTemp.Color20 = ColorToString.Convert(Color.DarkMagenta)
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Setpoint", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.Color21 = ColorToString.Convert(Color.DarkMagenta)
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Setpoint", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.Color22 = ColorToString.Convert(Color.DarkMagenta)
            ControlMain.ChartManager?.SetSeriesColor("Current Setpoint 2", ColorToChartDirectorInt(Color.Black))
            SetupInfoTemp.Color24 = ColorToString.Convert(Color.Black)
            ControlMain.ChartManager?.SetSeriesColor("PID 1 Current SP", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.Color25 = ColorToString.Convert(Color.DarkGreen)
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Current SP", ColorToChartDirectorInt(Color.DarkBlue))
            SetupInfoTemp.Color26 = ColorToString.Convert(Color.DarkGray)
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Current SP", ColorToChartDirectorInt(Color.DarkRed))
            SetupInfoTemp.Color27 = ColorToString.Convert(Color.DarkGreen)

            ' graphBackColor and gridLineColor are the same members as GraphBackColor and
            ' GridLineColor, since VB identifiers ignore case.
            ControlMain.ChartManager?.SetPlotAreaColor(ColorToChartDirectorInt(Color.White))
            SetupInfoTemp.graphBackColor = ColorToString.Convert(Color.White)
            SetupInfoTemp.gridLineColor = ColorToString.Convert(Color.LightGray)

            ControlMain.ChartManager?.SetGridColor(ColorToChartDirectorInt(Color.LightGray))

            ' Limits, enables and audible flags are all reset, as in the general save.
            SetupInfoTemp.AlarmHigh1 = "1000"
            SetupInfoTemp.AlarmHigh2 = "1000"
            SetupInfoTemp.AlarmHigh3 = "1000"
            SetupInfoTemp.AlarmHigh4 = "1000"
            SetupInfoTemp.AlarmHigh5 = "1000"
            SetupInfoTemp.AlarmHigh6 = "1000"
            SetupInfoTemp.AlarmHigh7 = "1000"
            SetupInfoTemp.AlarmHigh8 = "1000"

            SetupInfoTemp.AlarmLow1 = "0"
            SetupInfoTemp.AlarmLow2 = "0"
            SetupInfoTemp.AlarmLow3 = "0"
            SetupInfoTemp.AlarmLow4 = "0"
            SetupInfoTemp.AlarmLow5 = "0"
            SetupInfoTemp.AlarmLow6 = "0"
            SetupInfoTemp.AlarmLow7 = "0"
            SetupInfoTemp.AlarmLow8 = "0"

            SetupInfoTemp.AlarmHighCkBx1 = False
            SetupInfoTemp.AlarmHighCkBx2 = False
            SetupInfoTemp.AlarmHighCkBx3 = False
            SetupInfoTemp.AlarmHighCkBx4 = False
            SetupInfoTemp.AlarmHighCkBx5 = False
            SetupInfoTemp.AlarmHighCkBx6 = False
            SetupInfoTemp.AlarmHighCkBx7 = False
            SetupInfoTemp.AlarmHighCkBx8 = False

            SetupInfoTemp.AlarmLowCkBx1 = False
            SetupInfoTemp.AlarmLowCkBx2 = False
            SetupInfoTemp.AlarmLowCkBx3 = False
            SetupInfoTemp.AlarmLowCkBx4 = False
            SetupInfoTemp.AlarmLowCkBx5 = False
            SetupInfoTemp.AlarmLowCkBx6 = False
            SetupInfoTemp.AlarmLowCkBx7 = False
            SetupInfoTemp.AlarmLowCkBx8 = False

            SetupInfoTemp.AudibleCkBx1 = False
            SetupInfoTemp.AudibleCkBx2 = False
            SetupInfoTemp.AudibleCkBx3 = False
            SetupInfoTemp.AudibleCkBx4 = False
            SetupInfoTemp.AudibleCkBx5 = False
            SetupInfoTemp.AudibleCkBx6 = False
            SetupInfoTemp.AudibleCkBx7 = False
            SetupInfoTemp.AudibleCkBx8 = False

            ' Same rule as the general save: Units is appended with no separator when the title
            ' contains neither Units nor Chr(176). GetLeftAxisTitle is called up to four times, so
            ' the test and the stored text only agree if every call returns the same title.
            If ControlMain.ChartManager?.GetLeftAxisTitle() IsNot Nothing Then
                ' ?.Contains yields a nullable Boolean, and "= False" is true only for a real
                ' False. The outer IsNot Nothing test has already ensured a title is present.
                If ControlMain.ChartManager?.GetLeftAxisTitle()?.Contains(ControlMain.Units) = False _
                AndAlso ControlMain.ChartManager?.GetLeftAxisTitle()?.Contains(Chr(176)) = False Then
                    SetupInfoTemp.AxisTitleL = ControlMain.ChartManager?.GetLeftAxisTitle() & ControlMain.Units
                End If
            End If
            ' Writes the stored title back to the chart, whether or not it was changed above.
            ControlMain.ChartManager?.SetLeftAxisTitle(CStr(SetupInfoTemp.AxisTitleL))
            SetupInfoTemp.AxisTitleR = If(ControlMain.ChartManager?.GetRightAxisTitle(), "")

            ' yAxisMaxL and the others are the same members as YaxisMaxL and its siblings. The
            ' right axis range here is -105 to 105 instead of 0 to 100.
            SetupInfoTemp.yAxisMaxL = "NaN"
            SetupInfoTemp.yAxisMinL = "NaN"
            SetupInfoTemp.yAxisMaxR = "105"
            SetupInfoTemp.yAxisMinR = "-105"

            ' Only units 1 to 3 are set here, and only while still Nothing.
            If SetupInfoTemp.Unit1 Is Nothing Then SetupInfoTemp.Unit1 = ControlMain.Units
            If SetupInfoTemp.Unit2 Is Nothing Then SetupInfoTemp.Unit2 = ControlMain.Units
            If SetupInfoTemp.Unit3 Is Nothing Then SetupInfoTemp.Unit3 = ControlMain.Units

            ' Axis selections 1 to 10 are reset to 0.
            SetupInfoTemp.AxisSelect1 = 0
            SetupInfoTemp.AxisSelect2 = 0
            SetupInfoTemp.AxisSelect3 = 0
            SetupInfoTemp.AxisSelect4 = 0
            SetupInfoTemp.AxisSelect5 = 0
            SetupInfoTemp.AxisSelect6 = 0
            SetupInfoTemp.AxisSelect7 = 0
            SetupInfoTemp.AxisSelect8 = 0
            SetupInfoTemp.AxisSelect9 = 0
            SetupInfoTemp.AxisSelect10 = 0

            SetupInfoTemp.BandHigh = "5"
            SetupInfoTemp.BandLow = "-5"
            SetupInfoTemp.BandHighCkBx = False
            SetupInfoTemp.BandLowCkBx = False

            SetupInfoTemp.BandHigh2 = "5"
            SetupInfoTemp.BandLow2 = "-5"
            SetupInfoTemp.BandHighCkBx2 = False
            SetupInfoTemp.BandLowCkBx2 = False

            ' Communication comes last here, so a failed parse below loses only the address and
            ' caption. ComType and BaudRate are already set, NetworkAddr stays 1 from the start,
            ' and every other field has been saved.
            If MCT4Setup.ModbusRTUCkBx.Checked = True Then
                SetupInfoTemp.BaudRate = MCT4Setup.BaudRateCmboBx.SelectedItem
                SetupInfoTemp.ComType = True 'if checked then modbus = true
                SetupInfoTemp.NetworkAddr = Convert.ToInt16(MCT4Setup.NetworkAddr.Text)
                SetupInfoTemp.IPAddress = "Slave #: " & MCT4Setup.NetworkAddr.Text
            Else
                SetupInfoTemp.ComType = False 'if checked then modbus = true
                SetupInfoTemp.NetworkAddr = 1
                ' Without Modbus, the IPLabel text becomes the caption. It is set inside this
                ' branch, not before the branch as in the general save.
                SetupInfoTemp.IPAddress = MCT4Setup.IPLabel.Text
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Saves edits from an MCT4SetupEdit form passed in as MCT4Setup, so inside this method that
    ''' name means the passed instance. It matches the MCT4 new-connection save except that it has
    ''' no COM port lookup and no Modbus block. It also colours the PID 4 setpoint series.
    ''' </summary>
    Public Shared Sub MCT4SaveSetupEditValues(ByVal SetupInfoTemp As SetupInfo, ByVal ControlMain As Main1, ByVal MenuMgrTemp As MenuMgr, ByVal MCT4Setup As MCT4SetupEdit)
        Try

            SetupInfoTemp.WelvimexName = MCT4Setup.NameTxtBx.Text

            SetupInfoTemp.SaveFlag = GlobalVariables.Version
            ' NetworkAddr is forced to 1, and nothing later in this method changes it. ComType,
            ' BaudRate and IPAddress are not touched.
            SetupInfoTemp.NetworkAddr = 1
            SetupInfoTemp.InputScale = MCT4Setup.InputScaleCmBx.SelectedIndex
            SetupInfoTemp.ProfileUsed = True

            ' Nine events and nine outputs are copied from the edit form as typed.
            SetupInfoTemp.EventText1 = MCT4Setup.EventText1.Text
            SetupInfoTemp.EventText2 = MCT4Setup.EventText2.Text
            SetupInfoTemp.EventText3 = MCT4Setup.EventText3.Text
            SetupInfoTemp.EventText4 = MCT4Setup.EventText4.Text
            SetupInfoTemp.EventText5 = MCT4Setup.EventText5.Text
            SetupInfoTemp.EventText6 = MCT4Setup.EventText6.Text
            SetupInfoTemp.EventText7 = MCT4Setup.EventText7.Text
            SetupInfoTemp.EventText8 = MCT4Setup.EventText8.Text
            SetupInfoTemp.EventText9 = MCT4Setup.EventText9.Text
            SetupInfoTemp.OutButton1 = MCT4Setup.OutButton1.Text
            SetupInfoTemp.OutButton2 = MCT4Setup.OutButton2.Text
            SetupInfoTemp.OutButton3 = MCT4Setup.OutButton3.Text
            SetupInfoTemp.OutButton4 = MCT4Setup.OutButton4.Text
            SetupInfoTemp.OutButton5 = MCT4Setup.OutButton5.Text
            SetupInfoTemp.OutButton6 = MCT4Setup.OutButton6.Text
            SetupInfoTemp.OutButton7 = MCT4Setup.OutButton7.Text
            SetupInfoTemp.OutButton8 = MCT4Setup.OutButton8.Text
            SetupInfoTemp.OutButton9 = MCT4Setup.OutButton9.Text

            SetupInfoTemp.ReadOnly1 = MCT4Setup.ReadOnly1.Checked
            SetupInfoTemp.ReadOnly2 = MCT4Setup.ReadOnly2.Checked
            SetupInfoTemp.ReadOnly3 = MCT4Setup.ReadOnly3.Checked
            SetupInfoTemp.ReadOnly4 = MCT4Setup.ReadOnly4.Checked
            SetupInfoTemp.ReadOnly5 = MCT4Setup.ReadOnly5.Checked
            SetupInfoTemp.ReadOnly6 = MCT4Setup.ReadOnly6.Checked
            SetupInfoTemp.ReadOnly7 = MCT4Setup.ReadOnly7.Checked
            SetupInfoTemp.ReadOnly8 = MCT4Setup.ReadOnly8.Checked
            SetupInfoTemp.ReadOnly9 = MCT4Setup.ReadOnly9.Checked

            SetupInfoTemp.InputScale = MCT4Setup.InputScaleCmBx.SelectedIndex
            SetupInfoTemp.LoopUnits1 = MCT4Setup.CntrlUnitLbl1.Text
            SetupInfoTemp.LoopUnits2 = MCT4Setup.CntrlUnitLbl2.Text
            SetupInfoTemp.LoopUnits3 = MCT4Setup.CntrlUnitLbl3.Text

            ' Same reduced colour set as the MCT4 new-connection save, applied to the chart when
            ' present and always stored.
            ControlMain.ChartManager?.SetSeriesColor("Zone 1", ColorToChartDirectorInt(Color.Blue))
            SetupInfoTemp.Color1 = ColorToString.Convert(Color.Blue)
            ControlMain.ChartManager?.SetSeriesColor("Zone 2", ColorToChartDirectorInt(Color.Red))
            SetupInfoTemp.Color2 = ColorToString.Convert(Color.Red)
            ControlMain.ChartManager?.SetSeriesColor("Zone 3", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.Color3 = ColorToString.Convert(Color.DarkGreen)

            ControlMain.ChartManager?.SetSeriesColor("PID 1 Heat PWR", ColorToChartDirectorInt(Color.LimeGreen))
            SetupInfoTemp.Color9 = ColorToString.Convert(Color.LimeGreen)
            ControlMain.ChartManager?.SetSeriesColor("PID 1 Cool PWR", ColorToChartDirectorInt(Color.Chocolate))
            SetupInfoTemp.Color10 = ColorToString.Convert(Color.Chocolate)
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Heat PWR", ColorToChartDirectorInt(Color.Green))
            SetupInfoTemp.Color11 = ColorToString.Convert(Color.Green)
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Cool PWR", ColorToChartDirectorInt(Color.Navy))
            SetupInfoTemp.Color12 = ColorToString.Convert(Color.Navy)
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Heat PWR", ColorToChartDirectorInt(Color.Orange))
            SetupInfoTemp.Color13 = ColorToString.Convert(Color.Orange)
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Cool PWR", ColorToChartDirectorInt(Color.Black))
            SetupInfoTemp.Color14 = ColorToString.Convert(Color.Black)

            ' 5/24/2011 Added ramping setpoint to the graph
            ControlMain.ChartManager?.SetSeriesColor("Current Setpoint", ColorToChartDirectorInt(Color.Black))
            SetupInfoTemp.Color17 = ColorToString.Convert(Color.Black)
            ControlMain.ChartManager?.SetSeriesColor("Limit 1", ColorToChartDirectorInt(Color.Brown))
            SetupInfoTemp.Color18 = ColorToString.Convert(Color.Brown)

            ControlMain.ChartManager?.SetSeriesColor("PID 1 Setpoint", ColorToChartDirectorInt(Color.DarkMagenta))
            SetupInfoTemp.Color20 = ColorToString.Convert(Color.DarkMagenta)
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Setpoint", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.Color21 = ColorToString.Convert(Color.DarkMagenta)
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Setpoint", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.Color22 = ColorToString.Convert(Color.DarkMagenta)
            ' The PID 4 setpoint colour is set here but not in the MCT4 new-connection save.
            ControlMain.ChartManager?.SetSeriesColor("PID 4 Setpoint", ColorToChartDirectorInt(Color.DarkOrchid))
            SetupInfoTemp.Color23 = ColorToString.Convert(Color.DarkOrchid)

            ControlMain.ChartManager?.SetSeriesColor("Current Setpoint 2", ColorToChartDirectorInt(Color.Black))
            SetupInfoTemp.Color24 = ColorToString.Convert(Color.Black)
            ControlMain.ChartManager?.SetSeriesColor("PID 1 Current SP", ColorToChartDirectorInt(Color.DarkGreen))
            SetupInfoTemp.Color25 = ColorToString.Convert(Color.DarkGreen)
            ControlMain.ChartManager?.SetSeriesColor("PID 2 Current SP", ColorToChartDirectorInt(Color.DarkBlue))
            SetupInfoTemp.Color26 = ColorToString.Convert(Color.DarkGray)
            ControlMain.ChartManager?.SetSeriesColor("PID 3 Current SP", ColorToChartDirectorInt(Color.DarkRed))
            SetupInfoTemp.Color27 = ColorToString.Convert(Color.DarkGreen)

            ControlMain.ChartManager?.SetPlotAreaColor(ColorToChartDirectorInt(Color.White))
            SetupInfoTemp.graphBackColor = ColorToString.Convert(Color.White)
            SetupInfoTemp.gridLineColor = ColorToString.Convert(Color.LightGray)

            ControlMain.ChartManager?.SetGridColor(ColorToChartDirectorInt(Color.LightGray))

            SetupInfoTemp.AlarmHigh1 = "1000"
            SetupInfoTemp.AlarmHigh2 = "1000"
            SetupInfoTemp.AlarmHigh3 = "1000"
            SetupInfoTemp.AlarmHigh4 = "1000"
            SetupInfoTemp.AlarmHigh5 = "1000"
            SetupInfoTemp.AlarmHigh6 = "1000"
            SetupInfoTemp.AlarmHigh7 = "1000"
            SetupInfoTemp.AlarmHigh8 = "1000"

            SetupInfoTemp.AlarmLow1 = "0"
            SetupInfoTemp.AlarmLow2 = "0"
            SetupInfoTemp.AlarmLow3 = "0"
            SetupInfoTemp.AlarmLow4 = "0"
            SetupInfoTemp.AlarmLow5 = "0"
            SetupInfoTemp.AlarmLow6 = "0"
            SetupInfoTemp.AlarmLow7 = "0"
            SetupInfoTemp.AlarmLow8 = "0"

            SetupInfoTemp.AlarmHighCkBx1 = False
            SetupInfoTemp.AlarmHighCkBx2 = False
            SetupInfoTemp.AlarmHighCkBx3 = False
            SetupInfoTemp.AlarmHighCkBx4 = False
            SetupInfoTemp.AlarmHighCkBx5 = False
            SetupInfoTemp.AlarmHighCkBx6 = False
            SetupInfoTemp.AlarmHighCkBx7 = False
            SetupInfoTemp.AlarmHighCkBx8 = False

            SetupInfoTemp.AlarmLowCkBx1 = False
            SetupInfoTemp.AlarmLowCkBx2 = False
            SetupInfoTemp.AlarmLowCkBx3 = False
            SetupInfoTemp.AlarmLowCkBx4 = False
            SetupInfoTemp.AlarmLowCkBx5 = False
            SetupInfoTemp.AlarmLowCkBx6 = False
            SetupInfoTemp.AlarmLowCkBx7 = False
            SetupInfoTemp.AlarmLowCkBx8 = False

            SetupInfoTemp.AudibleCkBx1 = False
            SetupInfoTemp.AudibleCkBx2 = False
            SetupInfoTemp.AudibleCkBx3 = False
            SetupInfoTemp.AudibleCkBx4 = False
            SetupInfoTemp.AudibleCkBx5 = False
            SetupInfoTemp.AudibleCkBx6 = False
            SetupInfoTemp.AudibleCkBx7 = False
            SetupInfoTemp.AudibleCkBx8 = False

            ' Same left-title rule as the MCT4 new-connection save: Units is appended with no
            ' separator when the title has neither Units nor Chr(176).
            If ControlMain.ChartManager?.GetLeftAxisTitle() IsNot Nothing Then
                If ControlMain.ChartManager?.GetLeftAxisTitle()?.Contains(ControlMain.Units) = False _
                AndAlso ControlMain.ChartManager?.GetLeftAxisTitle()?.Contains(Chr(176)) = False Then
                    SetupInfoTemp.AxisTitleL = ControlMain.ChartManager?.GetLeftAxisTitle() & ControlMain.Units
                End If
            End If

            ControlMain.ChartManager?.SetLeftAxisTitle(CStr(SetupInfoTemp.AxisTitleL))
            SetupInfoTemp.AxisTitleR = If(ControlMain.ChartManager?.GetRightAxisTitle(), "")

            ' The left bounds are "NaN" and the right axis runs from -105 to 105.
            SetupInfoTemp.YaxisMaxL = "NaN"
            SetupInfoTemp.YaxisMinL = "NaN"
            SetupInfoTemp.YaxisMaxR = "105"
            SetupInfoTemp.YaxisMinR = "-105"

            ' Units 1 to 3 are filled only while Nothing; earlier values, empty strings included,
            ' are kept.
            If SetupInfoTemp.Unit1 Is Nothing Then SetupInfoTemp.Unit1 = ControlMain.Units
            If SetupInfoTemp.Unit2 Is Nothing Then SetupInfoTemp.Unit2 = ControlMain.Units
            If SetupInfoTemp.Unit3 Is Nothing Then SetupInfoTemp.Unit3 = ControlMain.Units

            SetupInfoTemp.AxisSelect1 = 0
            SetupInfoTemp.AxisSelect2 = 0
            SetupInfoTemp.AxisSelect3 = 0
            SetupInfoTemp.AxisSelect4 = 0
            SetupInfoTemp.AxisSelect5 = 0
            SetupInfoTemp.AxisSelect6 = 0
            SetupInfoTemp.AxisSelect7 = 0
            SetupInfoTemp.AxisSelect8 = 0
            SetupInfoTemp.AxisSelect9 = 0
            SetupInfoTemp.AxisSelect10 = 0

            ' Both band pairs reset to +5 and -5, with enables off.
            SetupInfoTemp.BandHigh = "5"
            SetupInfoTemp.BandLow = "-5"
            SetupInfoTemp.BandHighCkBx = False
            SetupInfoTemp.BandLowCkBx = False

            SetupInfoTemp.BandHigh2 = "5"
            SetupInfoTemp.BandLow2 = "-5"
            SetupInfoTemp.BandHighCkBx2 = False
            SetupInfoTemp.BandLowCkBx2 = False

        Catch ex As Exception

        End Try
    End Sub
End Class
