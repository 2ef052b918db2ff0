Imports System.IO

Partial Public Class SetupMonitorGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies every control into MainStartup.Menus, saves that object, and closes the form. The
    ''' copy happens before the save, so the in-memory settings change even when the save does not
    ''' succeed, and the form closes in either case.
    ''' </summary>
    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click

        ' The pens are copied row by row, suffix 11 through 64. Each field suffix must match its
        ' control suffix, or one pen's on/off state would land on another pen with no error.
        MainStartup.Menus.AinPenCkBx11 = AinCkBx11.Checked
        MainStartup.Menus.AinPenCkBx12 = AinCkBx12.Checked
        MainStartup.Menus.AinPenCkBx13 = AinCkBx13.Checked
        MainStartup.Menus.AinPenCkBx14 = AinCkBx14.Checked
        MainStartup.Menus.AinPenCkBx21 = AinCkBx21.Checked
        MainStartup.Menus.AinPenCkBx22 = AinCkBx22.Checked
        MainStartup.Menus.AinPenCkBx23 = AinCkBx23.Checked
        MainStartup.Menus.AinPenCkBx24 = AinCkBx24.Checked
        MainStartup.Menus.AinPenCkBx31 = AinCkBx31.Checked
        MainStartup.Menus.AinPenCkBx32 = AinCkBx32.Checked
        MainStartup.Menus.AinPenCkBx33 = AinCkBx33.Checked
        MainStartup.Menus.AinPenCkBx34 = AinCkBx34.Checked
        MainStartup.Menus.AinPenCkBx41 = AinCkBx41.Checked
        MainStartup.Menus.AinPenCkBx42 = AinCkBx42.Checked
        MainStartup.Menus.AinPenCkBx43 = AinCkBx43.Checked
        MainStartup.Menus.AinPenCkBx44 = AinCkBx44.Checked
        MainStartup.Menus.AinPenCkBx51 = AinCkBx51.Checked
        MainStartup.Menus.AinPenCkBx52 = AinCkBx52.Checked
        MainStartup.Menus.AinPenCkBx53 = AinCkBx53.Checked
        MainStartup.Menus.AinPenCkBx54 = AinCkBx54.Checked
        MainStartup.Menus.AinPenCkBx61 = AinCkBx61.Checked
        MainStartup.Menus.AinPenCkBx62 = AinCkBx62.Checked
        MainStartup.Menus.AinPenCkBx63 = AinCkBx63.Checked
        MainStartup.Menus.AinPenCkBx64 = AinCkBx64.Checked

        ' SelectedIndex is zero-based, so picking the second item in AxisCmBx11 stores 1 in
        ' Axis11. A combo box with no selection yields -1, and that -1 is stored as is, because
        ' nothing here checks the value.
        MainStartup.Menus.Axis11 = AxisCmBx11.SelectedIndex
        MainStartup.Menus.Axis12 = AxisCmBx12.SelectedIndex
        MainStartup.Menus.Axis13 = AxisCmBx13.SelectedIndex
        MainStartup.Menus.Axis14 = AxisCmBx14.SelectedIndex
        MainStartup.Menus.Axis21 = AxisCmBx21.SelectedIndex
        MainStartup.Menus.Axis22 = AxisCmBx22.SelectedIndex
        MainStartup.Menus.Axis23 = AxisCmBx23.SelectedIndex
        MainStartup.Menus.Axis24 = AxisCmBx24.SelectedIndex
        MainStartup.Menus.Axis31 = AxisCmBx31.SelectedIndex
        MainStartup.Menus.Axis32 = AxisCmBx32.SelectedIndex
        MainStartup.Menus.Axis33 = AxisCmBx33.SelectedIndex
        MainStartup.Menus.Axis34 = AxisCmBx34.SelectedIndex
        MainStartup.Menus.Axis41 = AxisCmBx41.SelectedIndex
        MainStartup.Menus.Axis42 = AxisCmBx42.SelectedIndex
        MainStartup.Menus.Axis43 = AxisCmBx43.SelectedIndex
        MainStartup.Menus.Axis44 = AxisCmBx44.SelectedIndex
        MainStartup.Menus.Axis51 = AxisCmBx51.SelectedIndex
        MainStartup.Menus.Axis52 = AxisCmBx52.SelectedIndex
        MainStartup.Menus.Axis53 = AxisCmBx53.SelectedIndex
        MainStartup.Menus.Axis54 = AxisCmBx54.SelectedIndex
        MainStartup.Menus.Axis61 = AxisCmBx61.SelectedIndex
        MainStartup.Menus.Axis62 = AxisCmBx62.SelectedIndex
        MainStartup.Menus.Axis63 = AxisCmBx63.SelectedIndex
        MainStartup.Menus.Axis64 = AxisCmBx64.SelectedIndex

        ' Titles are taken exactly as entered, including any leading or trailing spaces.
        MainStartup.Menus.AxisTitleL = LeftAxisNameTxBx.Text
        MainStartup.Menus.AxisTitleR = RightAxisNameTxBx.Text

        ' The folder sits under the common application-data path rather than a per-user one, so
        ' every user on the machine reads and writes the same settings file.
        Dim U_AppDataDirectory = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        ' Both the folder and the file name are fixed, so every save targets the same file.
        Dim file As String = Path.Combine(U_AppDataDirectory, "SettingsF4TM.xml")

        ' CreateDirectory builds every missing level of the path, ProcessView as well as Settings,
        ' so the save below has a folder to write into on first use.
        If Not Directory.Exists(U_AppDataDirectory) Then
            Directory.CreateDirectory(U_AppDataDirectory)
        End If

        ' SaveXML receives the target path, the shared Menus object and GetType(MenuMgr) as the
        ' type to save it as. Only a True result shows the confirmation, and a False result passes
        ' with no message.
        If File1.SaveXML(file, MainStartup.Menus, GetType(MenuMgr)) Then
            MessageBox.Show("Graph Settings Updated!")
        End If


        ' Close is reached whether or not the save succeeded.
        Me.Close()
        FontDialog1.Dispose()
    End Sub

    Private Sub SampleBtn_Click(sender As Object, e As EventArgs) Handles SampleBtn.Click

    End Sub

    Private Sub YminBtn_Click(sender As Object, e As EventArgs) Handles YminBtn.Click

    End Sub

    Private Sub YmaxBtn_Click(sender As Object, e As EventArgs) Handles YmaxBtn.Click

    End Sub

    ''' <summary>
    ''' Turns the box's label into a live status: dark green "On" when checked, black "Off" when
    ''' not. CheckedChanged fires only when the value actually changes, whether by a click or by
    ''' code. A box whose Checked never changes therefore keeps the text it was given at design
    ''' time.
    ''' </summary>
    Private Sub AinCkBx11_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx11.CheckedChanged
        If AinCkBx11.Checked Then
            AinCkBx11.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx11.Text = "On"
        Else
            AinCkBx11.ForeColor = System.Drawing.Color.Black
            AinCkBx11.Text = "Off"
        End If
    End Sub

    ''' <summary>
    ''' Same On/Off restyling as AinCkBx11. The pen setting itself is not touched here;
    ''' ReturnBtn_Click reads Checked later and saves it as AinPenCkBx12.
    ''' </summary>
    Private Sub AinCkBx12_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx12.CheckedChanged
        If AinCkBx12.Checked Then
            AinCkBx12.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx12.Text = "On"
        Else
            AinCkBx12.ForeColor = System.Drawing.Color.Black
            AinCkBx12.Text = "Off"
        End If
    End Sub

    Private Sub AinCkBx13_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx13.CheckedChanged
        If AinCkBx13.Checked Then
            AinCkBx13.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx13.Text = "On"
        Else
            AinCkBx13.ForeColor = System.Drawing.Color.Black
            AinCkBx13.Text = "Off"
        End If
    End Sub

    ''' <summary>
    ''' Last box of the first row. Like every handler here, it refers to its box by name rather than
    ''' through sender, so each box needs its own handler.
    ''' </summary>
    Private Sub AinCkBx14_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx14.CheckedChanged
        If AinCkBx14.Checked Then
            AinCkBx14.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx14.Text = "On"
        Else
            AinCkBx14.ForeColor = System.Drawing.Color.Black
            AinCkBx14.Text = "Off"
        End If
    End Sub

    ''' <summary>
    ''' Start of the second row. The label and colour are the only effects, so toggling and
    ''' untoggling a box before pressing return leaves nothing behind.
    ''' </summary>
    Private Sub AinCkBx21_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx21.CheckedChanged
        If AinCkBx21.Checked Then
            AinCkBx21.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx21.Text = "On"
        Else
            AinCkBx21.ForeColor = System.Drawing.Color.Black
            AinCkBx21.Text = "Off"
        End If
    End Sub

    Private Sub AinCkBx22_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx22.CheckedChanged
        If AinCkBx22.Checked Then
            AinCkBx22.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx22.Text = "On"
        Else
            AinCkBx22.ForeColor = System.Drawing.Color.Black
            AinCkBx22.Text = "Off"
        End If
    End Sub

    Private Sub AinCkBx23_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx23.CheckedChanged
        If AinCkBx23.Checked Then
            AinCkBx23.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx23.Text = "On"
        Else
            AinCkBx23.ForeColor = System.Drawing.Color.Black
            AinCkBx23.Text = "Off"
        End If
    End Sub

    Private Sub AinCkBx24_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx24.CheckedChanged
        If AinCkBx24.Checked Then
            AinCkBx24.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx24.Text = "On"
        Else
            AinCkBx24.ForeColor = System.Drawing.Color.Black
            AinCkBx24.Text = "Off"
        End If
    End Sub

    ''' <summary>
    ''' Same On/Off restyling for AinCkBx31, which ReturnBtn_Click saves as AinPenCkBx31.
    ''' </summary>
    Private Sub AinCkBx31_CheckedChanged(sender As Object, e As EventArgs)
        If AinCkBx31.Checked Then
            AinCkBx31.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx31.Text = "On"
        Else
            AinCkBx31.ForeColor = System.Drawing.Color.Black
            AinCkBx31.Text = "Off"
        End If
    End Sub

    Private Sub AinCkBx32_CheckedChanged(sender As Object, e As EventArgs)
        If AinCkBx32.Checked Then
            AinCkBx32.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx32.Text = "On"
        Else
            AinCkBx32.ForeColor = System.Drawing.Color.Black
            AinCkBx32.Text = "Off"
        End If
    End Sub

    Private Sub AinCkBx33_CheckedChanged(sender As Object, e As EventArgs)
        If AinCkBx33.Checked Then
            AinCkBx33.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx33.Text = "On"
        Else
            AinCkBx33.ForeColor = System.Drawing.Color.Black
            AinCkBx33.Text = "Off"
        End If
    End Sub

    Private Sub AinCkBx34_CheckedChanged(sender As Object, e As EventArgs)
        If AinCkBx34.Checked Then
            AinCkBx34.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx34.Text = "On"
        Else
            AinCkBx34.ForeColor = System.Drawing.Color.Black
            AinCkBx34.Text = "Off"
        End If
    End Sub

    ''' <summary>
    ''' Start of the fourth row. The colour pair DarkGreen/Black and the words On/Off match every
    ''' other handler in this form, so a change to one should be repeated in all 24.
    ''' </summary>
    Private Sub AinCkBx41_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx41.CheckedChanged
        If AinCkBx41.Checked Then
            AinCkBx41.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx41.Text = "On"
        Else
            AinCkBx41.ForeColor = System.Drawing.Color.Black
            AinCkBx41.Text = "Off"
        End If
    End Sub

    Private Sub AinCkBx42_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx42.CheckedChanged
        If AinCkBx42.Checked Then
            AinCkBx42.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx42.Text = "On"
        Else
            AinCkBx42.ForeColor = System.Drawing.Color.Black
            AinCkBx42.Text = "Off"
        End If
    End Sub

    Private Sub AinCkBx43_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx43.CheckedChanged
        If AinCkBx43.Checked Then
            AinCkBx43.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx43.Text = "On"
        Else
            AinCkBx43.ForeColor = System.Drawing.Color.Black
            AinCkBx43.Text = "Off"
        End If
    End Sub

    Private Sub AinCkBx44_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx44.CheckedChanged
        If AinCkBx44.Checked Then
            AinCkBx44.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx44.Text = "On"
        Else
            AinCkBx44.ForeColor = System.Drawing.Color.Black
            AinCkBx44.Text = "Off"
        End If
    End Sub

    ''' <summary>
    ''' Same On/Off restyling for AinCkBx51, which ReturnBtn_Click saves as AinPenCkBx51.
    ''' </summary>
    Private Sub AinCkBx51_CheckedChanged(sender As Object, e As EventArgs)
        If AinCkBx51.Checked Then
            AinCkBx51.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx51.Text = "On"
        Else
            AinCkBx51.ForeColor = System.Drawing.Color.Black
            AinCkBx51.Text = "Off"
        End If
    End Sub

    Private Sub AinCkBx52_CheckedChanged(sender As Object, e As EventArgs)
        If AinCkBx52.Checked Then
            AinCkBx52.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx52.Text = "On"
        Else
            AinCkBx52.ForeColor = System.Drawing.Color.Black
            AinCkBx52.Text = "Off"
        End If
    End Sub

    Private Sub AinCkBx53_CheckedChanged(sender As Object, e As EventArgs)
        If AinCkBx53.Checked Then
            AinCkBx53.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx53.Text = "On"
        Else
            AinCkBx53.ForeColor = System.Drawing.Color.Black
            AinCkBx53.Text = "Off"
        End If
    End Sub

    Private Sub AinCkBx54_CheckedChanged(sender As Object, e As EventArgs)
        If AinCkBx54.Checked Then
            AinCkBx54.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx54.Text = "On"
        Else
            AinCkBx54.ForeColor = System.Drawing.Color.Black
            AinCkBx54.Text = "Off"
        End If
    End Sub

    ''' <summary>
    ''' Start of the last row. This box's Checked value is saved as AinPenCkBx61, and its combo box
    ''' AxisCmBx61 is saved as Axis61.
    ''' </summary>
    Private Sub AinCkBx61_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx61.CheckedChanged
        If AinCkBx61.Checked Then
            AinCkBx61.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx61.Text = "On"
        Else
            AinCkBx61.ForeColor = System.Drawing.Color.Black
            AinCkBx61.Text = "Off"
        End If
    End Sub

    Private Sub AinCkBx62_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx62.CheckedChanged
        If AinCkBx62.Checked Then
            AinCkBx62.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx62.Text = "On"
        Else
            AinCkBx62.ForeColor = System.Drawing.Color.Black
            AinCkBx62.Text = "Off"
        End If
    End Sub

    Private Sub AinCkBx63_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx63.CheckedChanged
        If AinCkBx63.Checked Then
            AinCkBx63.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx63.Text = "On"
        Else
            AinCkBx63.ForeColor = System.Drawing.Color.Black
            AinCkBx63.Text = "Off"
        End If
    End Sub

    ''' <summary>
    ''' Last pen in the grid. With suffixes 11 to 64 there are six rows of four pens, 24 in all, and
    ''' ReturnBtn_Click copies each one once.
    ''' </summary>
    Private Sub AinCkBx64_CheckedChanged(sender As Object, e As EventArgs) Handles AinCkBx64.CheckedChanged
        If AinCkBx64.Checked Then
            AinCkBx64.ForeColor = System.Drawing.Color.DarkGreen
            AinCkBx64.Text = "On"
        Else
            AinCkBx64.ForeColor = System.Drawing.Color.Black
            AinCkBx64.Text = "Off"
        End If
    End Sub

End Class
