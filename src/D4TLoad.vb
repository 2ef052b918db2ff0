Public Class D4TLoad
    ''' <summary>
    ''' Loads all 24 channels into the form in one pass: for each channel n, MonitorNamen goes to
    ''' NameTxBxn, D4TEnablen to SensorCkBxn and D4TUnitn to UnitsTxBxn. The values are read from
    ''' MainStartup.Menus when the call runs, so call it again after Menus changes or the form keeps
    ''' showing the older settings. Nothing is written back; the form's controls are only
    ''' overwritten.
    ''' </summary>
    Public Shared Sub Values()

        ' Names are written first. Setting Text on a WinForms text box raises its TextChanged
        ' event when the value differs, so any handlers on these boxes run before the enable flags
        ' and units below are filled in.
        Utility.D4TSetupEdit.NameTxBx1.Text = MainStartup.Menus.MonitorName1
        Utility.D4TSetupEdit.NameTxBx2.Text = MainStartup.Menus.MonitorName2
        Utility.D4TSetupEdit.NameTxBx3.Text = MainStartup.Menus.MonitorName3
        Utility.D4TSetupEdit.NameTxBx4.Text = MainStartup.Menus.MonitorName4
        Utility.D4TSetupEdit.NameTxBx5.Text = MainStartup.Menus.MonitorName5
        Utility.D4TSetupEdit.NameTxBx6.Text = MainStartup.Menus.MonitorName6
        Utility.D4TSetupEdit.NameTxBx7.Text = MainStartup.Menus.MonitorName7
        Utility.D4TSetupEdit.NameTxBx8.Text = MainStartup.Menus.MonitorName8
        Utility.D4TSetupEdit.NameTxBx9.Text = MainStartup.Menus.MonitorName9
        Utility.D4TSetupEdit.NameTxBx10.Text = MainStartup.Menus.MonitorName10
        Utility.D4TSetupEdit.NameTxBx11.Text = MainStartup.Menus.MonitorName11
        Utility.D4TSetupEdit.NameTxBx12.Text = MainStartup.Menus.MonitorName12
        Utility.D4TSetupEdit.NameTxBx13.Text = MainStartup.Menus.MonitorName13
        Utility.D4TSetupEdit.NameTxBx14.Text = MainStartup.Menus.MonitorName14
        Utility.D4TSetupEdit.NameTxBx15.Text = MainStartup.Menus.MonitorName15
        Utility.D4TSetupEdit.NameTxBx16.Text = MainStartup.Menus.MonitorName16
        Utility.D4TSetupEdit.NameTxBx17.Text = MainStartup.Menus.MonitorName17
        Utility.D4TSetupEdit.NameTxBx18.Text = MainStartup.Menus.MonitorName18
        Utility.D4TSetupEdit.NameTxBx19.Text = MainStartup.Menus.MonitorName19
        Utility.D4TSetupEdit.NameTxBx20.Text = MainStartup.Menus.MonitorName20
        Utility.D4TSetupEdit.NameTxBx21.Text = MainStartup.Menus.MonitorName21
        Utility.D4TSetupEdit.NameTxBx22.Text = MainStartup.Menus.MonitorName22
        Utility.D4TSetupEdit.NameTxBx23.Text = MainStartup.Menus.MonitorName23
        ' Channel numbers are one-based and end at 24 in each of the three blocks. Adding a
        ' channel means adding a matching line to every block, because a control with no line here
        ' keeps whatever it showed before.
        Utility.D4TSetupEdit.NameTxBx24.Text = MainStartup.Menus.MonitorName24

        ' Assigning Checked raises CheckedChanged only when the state actually changes. A handler
        ' that reacts to enabling a channel may therefore still see that channel's old unit text,
        ' because the units are set after this block.
        Utility.D4TSetupEdit.SensorCkBx1.Checked = MainStartup.Menus.D4TEnable1
        Utility.D4TSetupEdit.SensorCkBx2.Checked = MainStartup.Menus.D4TEnable2
        Utility.D4TSetupEdit.SensorCkBx3.Checked = MainStartup.Menus.D4TEnable3
        Utility.D4TSetupEdit.SensorCkBx4.Checked = MainStartup.Menus.D4TEnable4
        Utility.D4TSetupEdit.SensorCkBx5.Checked = MainStartup.Menus.D4TEnable5
        Utility.D4TSetupEdit.SensorCkBx6.Checked = MainStartup.Menus.D4TEnable6
        Utility.D4TSetupEdit.SensorCkBx7.Checked = MainStartup.Menus.D4TEnable7
        Utility.D4TSetupEdit.SensorCkBx8.Checked = MainStartup.Menus.D4TEnable8
        Utility.D4TSetupEdit.SensorCkBx9.Checked = MainStartup.Menus.D4TEnable9
        Utility.D4TSetupEdit.SensorCkBx10.Checked = MainStartup.Menus.D4TEnable10
        Utility.D4TSetupEdit.SensorCkBx11.Checked = MainStartup.Menus.D4TEnable11
        Utility.D4TSetupEdit.SensorCkBx12.Checked = MainStartup.Menus.D4TEnable12
        Utility.D4TSetupEdit.SensorCkBx13.Checked = MainStartup.Menus.D4TEnable13
        Utility.D4TSetupEdit.SensorCkBx14.Checked = MainStartup.Menus.D4TEnable14
        Utility.D4TSetupEdit.SensorCkBx15.Checked = MainStartup.Menus.D4TEnable15
        Utility.D4TSetupEdit.SensorCkBx16.Checked = MainStartup.Menus.D4TEnable16
        Utility.D4TSetupEdit.SensorCkBx17.Checked = MainStartup.Menus.D4TEnable17
        Utility.D4TSetupEdit.SensorCkBx18.Checked = MainStartup.Menus.D4TEnable18
        Utility.D4TSetupEdit.SensorCkBx19.Checked = MainStartup.Menus.D4TEnable19
        Utility.D4TSetupEdit.SensorCkBx20.Checked = MainStartup.Menus.D4TEnable20
        Utility.D4TSetupEdit.SensorCkBx21.Checked = MainStartup.Menus.D4TEnable21
        Utility.D4TSetupEdit.SensorCkBx22.Checked = MainStartup.Menus.D4TEnable22
        Utility.D4TSetupEdit.SensorCkBx23.Checked = MainStartup.Menus.D4TEnable23
        Utility.D4TSetupEdit.SensorCkBx24.Checked = MainStartup.Menus.D4TEnable24

        ' Units are written last, after the names and check boxes for all channels are already
        ' set. The three blocks line up only by their numbers: for example, UnitsTxBx7 pairs with
        ' SensorCkBx7 and NameTxBx7, so a mismatched index puts a unit on the wrong channel.
        Utility.D4TSetupEdit.UnitsTxBx1.Text = MainStartup.Menus.D4TUnit1
        Utility.D4TSetupEdit.UnitsTxBx2.Text = MainStartup.Menus.D4TUnit2
        Utility.D4TSetupEdit.UnitsTxBx3.Text = MainStartup.Menus.D4TUnit3
        Utility.D4TSetupEdit.UnitsTxBx4.Text = MainStartup.Menus.D4TUnit4
        Utility.D4TSetupEdit.UnitsTxBx5.Text = MainStartup.Menus.D4TUnit5
        Utility.D4TSetupEdit.UnitsTxBx6.Text = MainStartup.Menus.D4TUnit6
        Utility.D4TSetupEdit.UnitsTxBx7.Text = MainStartup.Menus.D4TUnit7
        Utility.D4TSetupEdit.UnitsTxBx8.Text = MainStartup.Menus.D4TUnit8
        Utility.D4TSetupEdit.UnitsTxBx9.Text = MainStartup.Menus.D4TUnit9
        Utility.D4TSetupEdit.UnitsTxBx10.Text = MainStartup.Menus.D4TUnit10
        Utility.D4TSetupEdit.UnitsTxBx11.Text = MainStartup.Menus.D4TUnit11
        Utility.D4TSetupEdit.UnitsTxBx12.Text = MainStartup.Menus.D4TUnit12
        Utility.D4TSetupEdit.UnitsTxBx13.Text = MainStartup.Menus.D4TUnit13
        Utility.D4TSetupEdit.UnitsTxBx14.Text = MainStartup.Menus.D4TUnit14
        Utility.D4TSetupEdit.UnitsTxBx15.Text = MainStartup.Menus.D4TUnit15
        Utility.D4TSetupEdit.UnitsTxBx16.Text = MainStartup.Menus.D4TUnit16
        Utility.D4TSetupEdit.UnitsTxBx17.Text = MainStartup.Menus.D4TUnit17
        Utility.D4TSetupEdit.UnitsTxBx18.Text = MainStartup.Menus.D4TUnit18
        Utility.D4TSetupEdit.UnitsTxBx19.Text = MainStartup.Menus.D4TUnit19
        Utility.D4TSetupEdit.UnitsTxBx20.Text = MainStartup.Menus.D4TUnit20
        Utility.D4TSetupEdit.UnitsTxBx21.Text = MainStartup.Menus.D4TUnit21
        Utility.D4TSetupEdit.UnitsTxBx22.Text = MainStartup.Menus.D4TUnit22
        Utility.D4TSetupEdit.UnitsTxBx23.Text = MainStartup.Menus.D4TUnit23
        Utility.D4TSetupEdit.UnitsTxBx24.Text = MainStartup.Menus.D4TUnit24


    End Sub
End Class
