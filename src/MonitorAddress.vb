Option Strict On
Option Explicit On

Imports System.Drawing

''' <summary>
''' Holds two shared routines with no state of their own; everything they read or write lives on
''' the forms, on the MenuMgr passed in, or on MainStartup.Menus.
''' </summary>
Public Class MonitorAddress

    ''' <summary>
    ''' Reads the 24 sensor names, units and on/off boxes from the setup form's default instance
    ''' into MenuMgrTemp, then sets each value label's colour and records the same colour on
    ''' MenuMgrTemp. My.Forms creates a default instance on first use, so the user's edits are
    ''' picked up only if the setup screen being shown is that default instance. Passing Nothing
    ''' fails at the first assignment with a NullReferenceException, before anything has been
    ''' written.
    ''' </summary>
    Public Shared Sub D4TSaveValues(MenuMgrTemp As MenuMgr)                             'save the memory of the parameters
        ' Text is copied as typed, with no trimming or checks, so an empty box stores an empty
        ' string; box N always feeds MonitorName N, and SaveMemory later relies on that
        ' numbering.
        MenuMgrTemp.MonitorName1 = My.Forms.D4TSetup.NameTxBx1.Text
        MenuMgrTemp.MonitorName2 = My.Forms.D4TSetup.NameTxBx2.Text
        MenuMgrTemp.MonitorName3 = My.Forms.D4TSetup.NameTxBx3.Text
        MenuMgrTemp.MonitorName4 = My.Forms.D4TSetup.NameTxBx4.Text
        MenuMgrTemp.MonitorName5 = My.Forms.D4TSetup.NameTxBx5.Text
        MenuMgrTemp.MonitorName6 = My.Forms.D4TSetup.NameTxBx6.Text
        MenuMgrTemp.MonitorName7 = My.Forms.D4TSetup.NameTxBx7.Text
        MenuMgrTemp.MonitorName8 = My.Forms.D4TSetup.NameTxBx8.Text
        MenuMgrTemp.MonitorName9 = My.Forms.D4TSetup.NameTxBx9.Text
        MenuMgrTemp.MonitorName10 = My.Forms.D4TSetup.NameTxBx10.Text
        MenuMgrTemp.MonitorName11 = My.Forms.D4TSetup.NameTxBx11.Text
        MenuMgrTemp.MonitorName12 = My.Forms.D4TSetup.NameTxBx12.Text
        MenuMgrTemp.MonitorName13 = My.Forms.D4TSetup.NameTxBx13.Text
        MenuMgrTemp.MonitorName14 = My.Forms.D4TSetup.NameTxBx14.Text
        MenuMgrTemp.MonitorName15 = My.Forms.D4TSetup.NameTxBx15.Text
        MenuMgrTemp.MonitorName16 = My.Forms.D4TSetup.NameTxBx16.Text
        MenuMgrTemp.MonitorName17 = My.Forms.D4TSetup.NameTxBx17.Text
        MenuMgrTemp.MonitorName18 = My.Forms.D4TSetup.NameTxBx18.Text
        MenuMgrTemp.MonitorName19 = My.Forms.D4TSetup.NameTxBx19.Text
        ' Names 17 to 24 are filled here, but SaveMemory copies only names 1 to 16 to
        ' MainStartup.Menus, so these stay on the MenuMgr passed in.
        MenuMgrTemp.MonitorName20 = My.Forms.D4TSetup.NameTxBx20.Text
        MenuMgrTemp.MonitorName21 = My.Forms.D4TSetup.NameTxBx21.Text
        MenuMgrTemp.MonitorName22 = My.Forms.D4TSetup.NameTxBx22.Text
        MenuMgrTemp.MonitorName23 = My.Forms.D4TSetup.NameTxBx23.Text
        MenuMgrTemp.MonitorName24 = My.Forms.D4TSetup.NameTxBx24.Text

        ' Units get no validation either; like the names, they are numbered 1 to 24 by box,
        ' and SaveMemory does not copy any unit to the shared menu memory.
        MenuMgrTemp.D4TUnit1 = My.Forms.D4TSetup.UnitsTxBx1.Text
        MenuMgrTemp.D4TUnit2 = My.Forms.D4TSetup.UnitsTxBx2.Text
        MenuMgrTemp.D4TUnit3 = My.Forms.D4TSetup.UnitsTxBx3.Text
        MenuMgrTemp.D4TUnit4 = My.Forms.D4TSetup.UnitsTxBx4.Text
        MenuMgrTemp.D4TUnit5 = My.Forms.D4TSetup.UnitsTxBx5.Text
        MenuMgrTemp.D4TUnit6 = My.Forms.D4TSetup.UnitsTxBx6.Text
        MenuMgrTemp.D4TUnit7 = My.Forms.D4TSetup.UnitsTxBx7.Text
        MenuMgrTemp.D4TUnit8 = My.Forms.D4TSetup.UnitsTxBx8.Text
        MenuMgrTemp.D4TUnit9 = My.Forms.D4TSetup.UnitsTxBx9.Text
        MenuMgrTemp.D4TUnit10 = My.Forms.D4TSetup.UnitsTxBx10.Text
        MenuMgrTemp.D4TUnit11 = My.Forms.D4TSetup.UnitsTxBx11.Text
        MenuMgrTemp.D4TUnit12 = My.Forms.D4TSetup.UnitsTxBx12.Text
        MenuMgrTemp.D4TUnit13 = My.Forms.D4TSetup.UnitsTxBx13.Text
        MenuMgrTemp.D4TUnit14 = My.Forms.D4TSetup.UnitsTxBx14.Text
        MenuMgrTemp.D4TUnit15 = My.Forms.D4TSetup.UnitsTxBx15.Text
        MenuMgrTemp.D4TUnit16 = My.Forms.D4TSetup.UnitsTxBx16.Text
        MenuMgrTemp.D4TUnit17 = My.Forms.D4TSetup.UnitsTxBx17.Text
        MenuMgrTemp.D4TUnit18 = My.Forms.D4TSetup.UnitsTxBx18.Text
        MenuMgrTemp.D4TUnit19 = My.Forms.D4TSetup.UnitsTxBx19.Text
        MenuMgrTemp.D4TUnit20 = My.Forms.D4TSetup.UnitsTxBx20.Text
        MenuMgrTemp.D4TUnit21 = My.Forms.D4TSetup.UnitsTxBx21.Text
        MenuMgrTemp.D4TUnit22 = My.Forms.D4TSetup.UnitsTxBx22.Text
        MenuMgrTemp.D4TUnit23 = My.Forms.D4TSetup.UnitsTxBx23.Text
        MenuMgrTemp.D4TUnit24 = My.Forms.D4TSetup.UnitsTxBx24.Text

        ' Checked is a Boolean, so each enable is True or False; nothing below reads these
        ' values, so an unchecked sensor still gets its colour assigned.
        MenuMgrTemp.D4TEnable1 = My.Forms.D4TSetup.SensorCkBx1.Checked
        MenuMgrTemp.D4TEnable2 = My.Forms.D4TSetup.SensorCkBx2.Checked
        MenuMgrTemp.D4TEnable3 = My.Forms.D4TSetup.SensorCkBx3.Checked
        MenuMgrTemp.D4TEnable4 = My.Forms.D4TSetup.SensorCkBx4.Checked
        MenuMgrTemp.D4TEnable5 = My.Forms.D4TSetup.SensorCkBx5.Checked
        MenuMgrTemp.D4TEnable6 = My.Forms.D4TSetup.SensorCkBx6.Checked
        MenuMgrTemp.D4TEnable7 = My.Forms.D4TSetup.SensorCkBx7.Checked
        MenuMgrTemp.D4TEnable8 = My.Forms.D4TSetup.SensorCkBx8.Checked
        MenuMgrTemp.D4TEnable9 = My.Forms.D4TSetup.SensorCkBx9.Checked
        MenuMgrTemp.D4TEnable10 = My.Forms.D4TSetup.SensorCkBx10.Checked
        MenuMgrTemp.D4TEnable11 = My.Forms.D4TSetup.SensorCkBx11.Checked
        MenuMgrTemp.D4TEnable12 = My.Forms.D4TSetup.SensorCkBx12.Checked
        MenuMgrTemp.D4TEnable13 = My.Forms.D4TSetup.SensorCkBx13.Checked
        MenuMgrTemp.D4TEnable14 = My.Forms.D4TSetup.SensorCkBx14.Checked
        MenuMgrTemp.D4TEnable15 = My.Forms.D4TSetup.SensorCkBx15.Checked
        MenuMgrTemp.D4TEnable16 = My.Forms.D4TSetup.SensorCkBx16.Checked
        MenuMgrTemp.D4TEnable17 = My.Forms.D4TSetup.SensorCkBx17.Checked
        MenuMgrTemp.D4TEnable18 = My.Forms.D4TSetup.SensorCkBx18.Checked
        MenuMgrTemp.D4TEnable19 = My.Forms.D4TSetup.SensorCkBx19.Checked
        MenuMgrTemp.D4TEnable20 = My.Forms.D4TSetup.SensorCkBx20.Checked
        MenuMgrTemp.D4TEnable21 = My.Forms.D4TSetup.SensorCkBx21.Checked
        MenuMgrTemp.D4TEnable22 = My.Forms.D4TSetup.SensorCkBx22.Checked
        MenuMgrTemp.D4TEnable23 = My.Forms.D4TSetup.SensorCkBx23.Checked
        MenuMgrTemp.D4TEnable24 = My.Forms.D4TSetup.SensorCkBx24.Checked

        ' *** Row 1: Blue, Red, Dark Green, Forest Green ***
        MenuMgrTemp.ColorM1 = ColorToString.Convert(Color.Blue)
        ' Sensor N is shown by label ValueLbl followed by row (N-1)\4+1 and column (N-1) Mod
        ' 4+1; for example, ColorM10 gives (9\4)+1 = 3 and (9 Mod 4)+1 = 2, so ValueLbl32,
        ' Chocolate. Each pair writes the stored string and the live label colour from the
        ' same Color, so a palette change must edit both lines of the pair.
        My.Forms.MonitorValues.ValueLbl11.ForeColor = Color.Blue
        MenuMgrTemp.ColorM2 = ColorToString.Convert(Color.Red)
        My.Forms.MonitorValues.ValueLbl12.ForeColor = Color.Red
        MenuMgrTemp.ColorM3 = ColorToString.Convert(Color.DarkGreen)
        My.Forms.MonitorValues.ValueLbl13.ForeColor = Color.DarkGreen
        MenuMgrTemp.ColorM4 = ColorToString.Convert(Color.ForestGreen)
        My.Forms.MonitorValues.ValueLbl14.ForeColor = Color.ForestGreen

        ' *** Row 2: Dark Red, Purple, Salmon, Violet ***
        MenuMgrTemp.ColorM5 = ColorToString.Convert(Color.DarkRed)
        ' Row 2 continues the 16-colour palette for sensors 5 to 8; only the first 16 sensors
        ' get distinct colours.
        My.Forms.MonitorValues.ValueLbl21.ForeColor = Color.DarkRed
        MenuMgrTemp.ColorM6 = ColorToString.Convert(Color.Purple)
        My.Forms.MonitorValues.ValueLbl22.ForeColor = Color.Purple
        MenuMgrTemp.ColorM7 = ColorToString.Convert(Color.Salmon)
        My.Forms.MonitorValues.ValueLbl23.ForeColor = Color.Salmon
        MenuMgrTemp.ColorM8 = ColorToString.Convert(Color.Violet)
        My.Forms.MonitorValues.ValueLbl24.ForeColor = Color.Violet

        ' *** Row 3: Lime Green, Chocolate, Green, Navy ***
        MenuMgrTemp.ColorM9 = ColorToString.Convert(Color.LimeGreen)
        ' The label suffix is always the row digit followed by the column digit, never the
        ' sensor number, so sensor 12 is ValueLbl34, not ValueLbl12.
        My.Forms.MonitorValues.ValueLbl31.ForeColor = Color.LimeGreen
        MenuMgrTemp.ColorM10 = ColorToString.Convert(Color.Chocolate)
        My.Forms.MonitorValues.ValueLbl32.ForeColor = Color.Chocolate
        MenuMgrTemp.ColorM11 = ColorToString.Convert(Color.Green)
        My.Forms.MonitorValues.ValueLbl33.ForeColor = Color.Green
        MenuMgrTemp.ColorM12 = ColorToString.Convert(Color.Navy)
        My.Forms.MonitorValues.ValueLbl34.ForeColor = Color.Navy

        ' *** Row 4: Orange, Black, Light Salmon, Maroon ***
        MenuMgrTemp.ColorM13 = ColorToString.Convert(Color.Orange)
        ' Row 4 ends the distinct palette at sensor 16 (Maroon), which is also where
        ' SaveMemory stops copying addresses and names.
        My.Forms.MonitorValues.ValueLbl41.ForeColor = Color.Orange
        MenuMgrTemp.ColorM14 = ColorToString.Convert(Color.Black)
        My.Forms.MonitorValues.ValueLbl42.ForeColor = Color.Black
        MenuMgrTemp.ColorM15 = ColorToString.Convert(Color.LightSalmon)
        My.Forms.MonitorValues.ValueLbl43.ForeColor = Color.LightSalmon
        MenuMgrTemp.ColorM16 = ColorToString.Convert(Color.Maroon)
        My.Forms.MonitorValues.ValueLbl44.ForeColor = Color.Maroon

        ' *** Row 5: Blue, Red, Dark Green, Forest Green [Repeat Colors Across the Top] ***
        MenuMgrTemp.ColorM17 = ColorToString.Convert(Color.Blue)
        ' From here the palette restarts: sensor N takes the colour of sensor ((N-1) Mod
        ' 16)+1, so sensor 17 matches sensor 1 (Blue) and sensor 24 matches sensor 8 (Violet).
        My.Forms.MonitorValues.ValueLbl51.ForeColor = Color.Blue
        MenuMgrTemp.ColorM18 = ColorToString.Convert(Color.Red)
        My.Forms.MonitorValues.ValueLbl52.ForeColor = Color.Red
        MenuMgrTemp.ColorM19 = ColorToString.Convert(Color.DarkGreen)
        My.Forms.MonitorValues.ValueLbl53.ForeColor = Color.DarkGreen
        MenuMgrTemp.ColorM20 = ColorToString.Convert(Color.ForestGreen)
        My.Forms.MonitorValues.ValueLbl54.ForeColor = Color.ForestGreen

        ' *** Row 6: Dark Red, Purple, Salmon, Violet [Repeat Colors Across the Top] ***
        MenuMgrTemp.ColorM21 = ColorToString.Convert(Color.DarkRed)
        ' Row 6 repeats row 2, so sensors 21 to 24 share colours with sensors 5 to 8 and can
        ' be told apart only by their position on the values screen.
        My.Forms.MonitorValues.ValueLbl61.ForeColor = Color.DarkRed
        MenuMgrTemp.ColorM22 = ColorToString.Convert(Color.Purple)
        My.Forms.MonitorValues.ValueLbl62.ForeColor = Color.Purple
        MenuMgrTemp.ColorM23 = ColorToString.Convert(Color.Salmon)
        My.Forms.MonitorValues.ValueLbl63.ForeColor = Color.Salmon
        MenuMgrTemp.ColorM24 = ColorToString.Convert(Color.Violet)
        My.Forms.MonitorValues.ValueLbl64.ForeColor = Color.Violet

        ' This second write of ValueLbl11 runs last, so any change to sensor 1's colour at the
        ' top must also be made here; otherwise the label ends up Blue while ColorM1 holds the
        ' new colour.
        My.Forms.MonitorValues.ValueLbl11.ForeColor = Color.Blue

    End Sub

    ''' <summary>
    ''' Copies the addresses, names and shared connection settings from MenuMgrTemp into the
    ''' shared MainStartup.Menus, replacing what was there. When it runs after D4TSaveValues on
    ''' the same MenuMgr, the names typed on the setup screen reach the shared memory; called
    ''' alone, it copies whatever names MenuMgrTemp already held. Addresses are never set by
    ''' D4TSaveValues, so they must already be on MenuMgrTemp.
    ''' </summary>
    Public Shared Sub SaveMemory(MenuMgrTemp As MenuMgr)

        'Digital Monitors Memory is saved with the MenuMgr

        MainStartup.Menus.MonitorAddr1 = MenuMgrTemp.MonitorAddr1
        ' Only 16 addresses exist on this path, so monitors 17 to 24 have no address copied
        ' here.
        MainStartup.Menus.MonitorAddr2 = MenuMgrTemp.MonitorAddr2
        MainStartup.Menus.MonitorAddr3 = MenuMgrTemp.MonitorAddr3
        MainStartup.Menus.MonitorAddr4 = MenuMgrTemp.MonitorAddr4

        MainStartup.Menus.MonitorAddr5 = MenuMgrTemp.MonitorAddr5
        MainStartup.Menus.MonitorAddr6 = MenuMgrTemp.MonitorAddr6
        MainStartup.Menus.MonitorAddr7 = MenuMgrTemp.MonitorAddr7
        MainStartup.Menus.MonitorAddr8 = MenuMgrTemp.MonitorAddr8

        MainStartup.Menus.MonitorAddr9 = MenuMgrTemp.MonitorAddr9
        MainStartup.Menus.MonitorAddr10 = MenuMgrTemp.MonitorAddr10
        MainStartup.Menus.MonitorAddr11 = MenuMgrTemp.MonitorAddr11
        MainStartup.Menus.MonitorAddr12 = MenuMgrTemp.MonitorAddr12

        MainStartup.Menus.MonitorAddr13 = MenuMgrTemp.MonitorAddr13
        MainStartup.Menus.MonitorAddr14 = MenuMgrTemp.MonitorAddr14
        MainStartup.Menus.MonitorAddr15 = MenuMgrTemp.MonitorAddr15
        MainStartup.Menus.MonitorAddr16 = MenuMgrTemp.MonitorAddr16

        ' Only names 1 to 16 are copied, matching the 16 addresses; names 17 to 24 written by
        ' D4TSaveValues are left on MenuMgrTemp.
        MainStartup.Menus.MonitorName1 = MenuMgrTemp.MonitorName1
        MainStartup.Menus.MonitorName2 = MenuMgrTemp.MonitorName2
        MainStartup.Menus.MonitorName3 = MenuMgrTemp.MonitorName3
        MainStartup.Menus.MonitorName4 = MenuMgrTemp.MonitorName4

        MainStartup.Menus.MonitorName5 = MenuMgrTemp.MonitorName5
        MainStartup.Menus.MonitorName6 = MenuMgrTemp.MonitorName6
        MainStartup.Menus.MonitorName7 = MenuMgrTemp.MonitorName7
        MainStartup.Menus.MonitorName8 = MenuMgrTemp.MonitorName8

        MainStartup.Menus.MonitorName9 = MenuMgrTemp.MonitorName9
        MainStartup.Menus.MonitorName10 = MenuMgrTemp.MonitorName10
        MainStartup.Menus.MonitorName11 = MenuMgrTemp.MonitorName11
        MainStartup.Menus.MonitorName12 = MenuMgrTemp.MonitorName12

        MainStartup.Menus.MonitorName13 = MenuMgrTemp.MonitorName13
        MainStartup.Menus.MonitorName14 = MenuMgrTemp.MonitorName14
        MainStartup.Menus.MonitorName15 = MenuMgrTemp.MonitorName15
        MainStartup.Menus.MonitorName16 = MenuMgrTemp.MonitorName16

        ' One channel, device, network address and tab name serve all monitors, so each is
        ' copied once rather than per monitor. Any setting not listed in this routine,
        ' including units, enables and colours, never reaches MainStartup.Menus through it.
        MainStartup.Menus.MonitorChan = MenuMgrTemp.MonitorChan
        MainStartup.Menus.MonitorDevice = MenuMgrTemp.MonitorDevice
        MainStartup.Menus.MonitorNetworkAddr = MenuMgrTemp.MonitorNetworkAddr
        MainStartup.Menus.MonitorTabName = MenuMgrTemp.MonitorTabName

    End Sub

End Class
