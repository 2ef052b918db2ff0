Imports AxMBAXPLib
Imports System.IO
Imports System.Configuration
Partial Public Class SetupEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exit sequence: save the edited values, restart polling, rename the tab and grid row, save
    ''' the XML, close the child forms, then close unless the loop check cancels. Everything sits in
    ''' one Try, so an exception at any step skips all later steps and shows its message.
    ''' </summary>
    Private Sub ExitButton_Click(sender As Object, e As EventArgs) Handles ExitButton.Click

        Try
            Dim CurRow As Integer
            Dim ReturnValue As Boolean
            Dim OnlineMode As Boolean
            Dim value As DialogResult
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, Me, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            ' The row is captured before SetupInfoTemp is replaced at the reload below, so the
            ' "Off Line" checks after the reload still look at the row that was being edited.
            CurRow = SetupInfoTemp.WELVIMEXRowNumber
            Password.TextBox1.Text = ""
            Me.ControlMain.ChartManager.ChartViewer.Enabled = False
            OnlineMode = True
            SoftAlarms.Close()
            SetupEditExit.Init(SetupInfoTemp, ControlMain, Me)
            ' SaveValues runs before StartPolling, which then receives the same SetupInfoTemp with
            ' OnlineMode True; its Boolean result decides whether the row is activated.
            SaveSetupEdit.SaveValues(SetupInfoTemp, Me, ControlMain, ComPort)
            ReturnValue = GetProfileValues.StartPolling(ComPort, SetupInfoTemp, ControlMain, Control, SetupGraph, DataLogSetup, ProfileEditor, OnlineMode)
            ' Comparisons bind tighter than Or, so this reads ReturnValue Or (cell = "Off Line").
            ' An offline row goes on even when polling failed, and an online row whose polling
            ' failed gets the communication error message.
            Dim Activated As Boolean = ReturnValue Or MainStartup.DataGridView1.Rows(CurRow).Cells("NetworkAddress").Value = "Off Line" = True
            If Activated Then
                ' Addresses are saved only for rows that are online; offline rows skip straight to
                ' renaming the tab.
                If Not (MainStartup.DataGridView1.Rows(CurRow).Cells("NetworkAddress").Value = "Off Line") Then
                    SetupEditExit.Init(SetupInfoTemp, ControlMain, Me)
                    SetupEditExit.SaveAdresses(SetupInfoTemp, ControlMain, Control, Alarm11, Alarm22, SetupGraph, Tune, DataLogSetup, SoftAlarms, ComPort, ProfileEditor, Variables)

                End If

                Try
                    Dim Index As Integer = MainStartup.MainTab.SelectedIndex

                    ' With more than one tab, the tab index is offset by one (the network view's tab
                    ' comes first) when the first grid cell is filled and each row has its tab (for
                    ' example, CurRow 2 renames tab 3); otherwise the tab index equals the row.
                    If MainStartup.MainTab.TabPages.Count > 1 Then
                        If MainStartup.DataGridView1.Rows(0).Cells(0).Value.ToString <> "" And MainStartup.MainTab.TabPages.Count = MainStartup.DataGridView1.Rows.Count + 1 Then
                            With MainStartup.MainTab.TabPages(CurRow + 1)
                                .Text = String.Empty
                                .Text = WELVIMEXNameTxtBx.Text
                            End With
                            ' Selecting tab 0 first ensures the target tab really changes
                            ' selection, so its selection events fire even if it was already the
                            ' selected tab.
                            MainStartup.MainTab.SelectTab(0)
                            MainStartup.MainTab.SelectTab(CurRow + 1)
                        Else
                            With MainStartup.MainTab.TabPages(CurRow)
                                .Text = String.Empty
                                .Text = WELVIMEXNameTxtBx.Text
                            End With
                            MainStartup.MainTab.SelectTab(0)
                            MainStartup.MainTab.SelectTab(CurRow)
                        End If
                    End If

                Catch ex As Exception
                    MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ' The name is copied into the record whether or not the tab could be renamed.
                SetupInfoTemp.WelvimexName = WELVIMEXNameTxtBx.Text

                ' The settings folder is created when missing so that SaveXML always writes into
                ' an existing directory.
                Dim directory2 As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
                Dim FilePath2 As String = System.IO.Path.Combine(directory2, FileName)
                If (Not System.IO.Directory.Exists(directory2)) Then
                    System.IO.Directory.CreateDirectory(directory2)
                End If
                Dim Saved As Boolean
                ' SaveXML reports success as a Boolean; the confirmation appears only when the
                ' save succeeded and OneTimeFlag is still False.
                Saved = File1.SaveXML(FilePath2, SetupInfoTemp, GetType(SetupInfo))
                If Saved = True Then
                    If OneTimeFlag = False Then
                        MessageBox.Show("Setup Saved", "Save Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    End If
                End If
                ' The record is reloaded from the file just written, so the grid row and chart
                ' limits below use the persisted values, and WELVIMEXRowNumber now comes from the
                ' reloaded record.
                SetupInfoTemp = GetSetupInfo.ReadFile(SetupInfoTemp, FileName)
                MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("WelvimexName").Value = SetupInfoTemp.WelvimexName
                ' Offline rows keep their "Off Line" address text here, and their Enabled cell is
                ' not touched until after the last row is removed.
                If Not (MainStartup.DataGridView1.Rows(CurRow).Cells("NetworkAddress").Value = "Off Line") Then
                    MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("NetworkAddress").Value = SetupInfoTemp.IPAddress
                    MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("Enabled").Value = True
                End If

                If Not (MainStartup.DataGridView1.Rows(CurRow).Cells("NetworkAddress").Value = "Off Line") Then
                    ' The right-axis range is taken from the reloaded record; the null-conditional
                    ' call skips it when ChartManager is Nothing.
                    ControlMain.ChartManager?.SetRightAxisMin(SetupInfoTemp.YaxisMinR)
                    ControlMain.ChartManager?.SetRightAxisMax(SetupInfoTemp.YaxisMaxR)
                    ' Init and SaveAdresses run again with the reloaded record before
                    ' ReadAllParameters.StartPolling, so that polling gets the saved addresses.
                    SetupEditExit.Init(SetupInfoTemp, ControlMain, Me)
                    SetupEditExit.SaveAdresses(SetupInfoTemp, ControlMain, Control, Alarm11, Alarm22, SetupGraph, Tune, DataLogSetup, SoftAlarms, ComPort, ProfileEditor, Variables)

                    ReadAllParameters.StartPolling(ComPort, SetupInfoTemp, ControlMain)
                End If
            Else
                MessageBox.Show("WELVIMEX Communication Error, it will not be activated")
            End If

            ' A trailing row with no name is removed, unless it is the only row, as the add forms'
            ' exits do (the last row was removed whatever it held, so the network view lost the
            ' controller's row and the handler stopped before closing the form).
            Dim LastRow As Integer = MainStartup.DataGridView1.Rows.Count - 1

            If LastRow > 0 AndAlso MainStartup.DataGridView1.Rows(LastRow).Cells("WelvimexName").Value = "" Then MainStartup.DataGridView1.Rows.RemoveAt(LastRow)

            SetupGraph.Close()

            Control.Close()
            Tune.Close()
            SoftAlarms.Close()
            ' This is the point where later exits stop showing the save message.
            If OneTimeFlag = False Then
                OneTimeFlag = True
            End If
            ' Enabled is set True for offline rows and rows whose polling started; a row that got
            ' the communication error message is not activated, so its Enabled cell stays as it was.
            If Activated Then MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("Enabled").Value = True
            Dim CancelExit As Boolean = False
            ' The loop check applies only when SPLbl3 and SPLbl4 report connection to SP1 and SP2.
            ' The question is asked only when both LPBtn3 and LPBtn4 are NO; a Yes answer, or
            ' either button being YES, lets the exit go ahead.
            If SPLbl3.Text.Contains("Control Loop is connected" & vbNewLine & "to SP1") And SPLbl4.Text.Contains("Control Loop is connected" & vbNewLine & "to SP2") Then
                If LPBtn3.Text = "NO" And LPBtn4.Text = "NO" Then

                    value = MessageBox.Show("Are you sure you want to exit with both Control Loops which are connected to the profile block and are set to NO? If you choose to exit you will not see any profile activity or be able to create profiles!!!", "Attention!", MessageBoxButtons.YesNo)
                End If
                If value = Windows.Forms.DialogResult.Yes Or LPBtn3.Text = "YES" Or LPBtn4.Text = "YES" Then
                    CancelExit = False
                Else
                    CancelExit = True
                End If
            End If

            ' When CancelExit is True the form stays open, although the setup has already been
            ' saved and polling restarted.
            If CancelExit = False Then
                Me.Close()
                SaveFD.Dispose()
                OpenFD.Dispose()
            End If
            CancelExit = False
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Exports the event labels and output states as a single line of text. It calls
    ''' SelectForm.Used first, the same way the other handlers start.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, Me, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        SaveFD.OverwritePrompt = True
        Dim SaveFD1 As New SaveFileDialog()
        SaveFD1.Filter = "Text File|*.txt"
        SaveFD1.Title = "Save a Configuration File"
        SaveFD1.ShowDialog()
        ' A cancelled dialog leaves FileName empty, so nothing is written; the dialog is disposed
        ' on both paths.
        If SaveFD1.FileName <> "" Then
            Dim DataString As String
            Dim OneLineData As String
            ' The layout is "ChamberButton::" followed by name:value pairs joined by colons, for
            ' example "ChamberButton::EventText1:Door:EventText2:Fan:...:OutButton8:Used".
            DataString = "ChamberButton::EventText1:" + Me.EventText1.Text + ":EventText2:" + Me.EventText2.Text + ":EventText3:" + Me.EventText3.Text + ":EventText4:" + Me.EventText4.Text + ":EventText5:" + Me.EventText5.Text + ":EventText6:" + Me.EventText6.Text + ":EventText7:" + Me.EventText7.Text + ":EventText8:" + Me.EventText8.Text + ":OutButton1:" + Me.OutButton1.Text + ":OutButton2:" + Me.OutButton2.Text + ":OutButton3:" + Me.OutButton3.Text + ":OutButton4:" + Me.OutButton4.Text + ":OutButton5:" + Me.OutButton5.Text + ":OutButton6:" + Me.OutButton6.Text + ":OutButton7:" + Me.OutButton7.Text + ":OutButton8:" + Me.OutButton8.Text
            ' Line breaks inside a label become "$", which keeps the record on one line; for
            ' example, "Door" + newline + "Open" is written as "Door$Open".
            OneLineData = DataString.Replace(vbNewLine, "$")

            Try
                ' Path.Combine returns the second path unchanged when it is rooted, so the
                ' dialog's full path is used as is, and My Documents is prepended only to a
                ' relative name.
                Dim FilePath1 As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, SaveFD1.FileName)
                ' Passing False overwrites an existing file instead of appending to it.
                My.Computer.FileSystem.WriteAllText(FilePath1, OneLineData, False)
            Catch ex As Exception
                ' Write failures are passed on to the caller rather than handled here.
                Throw ex
            End Try

            SaveFD1.Dispose()
        Else
            SaveFD1.Dispose()
        End If
    End Sub


    ''' <summary>
    ''' Any text other than "Used", including the designer's initial text, becomes "Used" on the
    ''' first click.
    ''' </summary>
    Private Sub Out1Button_Click(sender As Object, e As EventArgs) Handles OutButton1.Click
        If OutButton1.Text = "Used" Then
            OutButton1.Text = "Not Used"
        Else
            OutButton1.Text = "Used"
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for output 2.
    ''' </summary>
    Private Sub OutButton2_Click(sender As Object, e As EventArgs) Handles OutButton2.Click
        If OutButton2.Text = "Used" Then
            OutButton2.Text = "Not Used"
        Else
            OutButton2.Text = "Used"
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for output 3.
    ''' </summary>
    Private Sub OutButton3_Click(sender As Object, e As EventArgs) Handles OutButton3.Click
        If OutButton3.Text = "Used" Then
            OutButton3.Text = "Not Used"
        Else
            OutButton3.Text = "Used"
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for output 4.
    ''' </summary>
    Private Sub OutButton4_Click(sender As Object, e As EventArgs) Handles OutButton4.Click
        If OutButton4.Text = "Used" Then
            OutButton4.Text = "Not Used"
        Else
            OutButton4.Text = "Used"
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for output 5.
    ''' </summary>
    Private Sub OutButton5_Click(sender As Object, e As EventArgs) Handles OutButton5.Click
        If OutButton5.Text = "Used" Then
            OutButton5.Text = "Not Used"
        Else
            OutButton5.Text = "Used"
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for output 6.
    ''' </summary>
    Private Sub OutButton6_Click(sender As Object, e As EventArgs) Handles OutButton6.Click
        If OutButton6.Text = "Used" Then
            OutButton6.Text = "Not Used"
        Else
            OutButton6.Text = "Used"
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for output 7.
    ''' </summary>
    Private Sub OutButton7_Click(sender As Object, e As EventArgs) Handles OutButton7.Click
        If OutButton7.Text = "Used" Then
            OutButton7.Text = "Not Used"
        Else
            OutButton7.Text = "Used"
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for output 8.
    ''' </summary>
    Private Sub OutButton8_Click(sender As Object, e As EventArgs) Handles OutButton8.Click
        If OutButton8.Text = "Used" Then
            OutButton8.Text = "Not Used"
        Else
            OutButton8.Text = "Used"
        End If
    End Sub

    ''' <summary>
    ''' Cancel closes without calling SelectForm.Used, saving anything or restarting polling, then
    ''' disposes both file dialogs.
    ''' </summary>
    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
        SaveFD.Dispose()
        OpenFD.Dispose()
    End Sub

    ''' <summary>
    ''' Calls only SelectForm.Used, with the same arguments as the other handlers.
    ''' </summary>
    Private Sub ChamberLstBx_SelectedIndexChanged(sender As Object, e As EventArgs)

        SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, Me, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

    End Sub

    ''' <summary>
    ''' The prompt appears only after IsLoaded is True, so selection changes made before that raise
    ''' no question.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs)

        If IsLoaded = True Then
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, Me, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            MsgBox("Are you sure you want to change the Chamber/Oven Manufacturer?  All setup information will be lost if you choose YES", MsgBoxStyle.YesNo, "Change Manufacturer ?")
        End If
    End Sub

    ''' <summary>
    ''' Any text other than "Digital", including an empty one, becomes "Digital" on the first click.
    ''' </summary>
    Private Sub Var5Type_Click(sender As Object, e As EventArgs)
        If Var5Type.Text = "Digital" Then
            Var5Type.Text = "Analog"
        Else
            Var5Type.Text = "Digital"
        End If
    End Sub

    ''' <summary>
    ''' Same Digital/Analog flip for variable 6.
    ''' </summary>
    Private Sub Var6Type_Click(sender As Object, e As EventArgs)
        If Var6Type.Text = "Digital" Then
            Var6Type.Text = "Analog"
        Else
            Var6Type.Text = "Digital"
        End If
    End Sub

    ''' <summary>
    ''' Same Digital/Analog flip for variable 7.
    ''' </summary>
    Private Sub Var7Type_Click(sender As Object, e As EventArgs)
        If Var7Type.Text = "Digital" Then
            Var7Type.Text = "Analog"
        Else
            Var7Type.Text = "Digital"
        End If
    End Sub

    ''' <summary>
    ''' Same Digital/Analog flip for variable 8.
    ''' </summary>
    Private Sub Var8Type_Click(sender As Object, e As EventArgs)
        If Var8Type.Text = "Digital" Then
            Var8Type.Text = "Analog"
        Else
            Var8Type.Text = "Digital"
        End If
    End Sub

    ''' <summary>
    ''' Same Digital/Analog flip for variable 9.
    ''' </summary>
    Private Sub Var9Type_Click(sender As Object, e As EventArgs)
        If Var9Type.Text = "Digital" Then
            Var9Type.Text = "Analog"
        Else
            Var9Type.Text = "Digital"
        End If
    End Sub

    ''' <summary>
    ''' Same Digital/Analog flip for variable 10.
    ''' </summary>
    Private Sub Var10Type_Click(sender As Object, e As EventArgs)
        If Var10Type.Text = "Digital" Then
            Var10Type.Text = "Analog"
        Else
            Var10Type.Text = "Digital"
        End If
    End Sub

    ''' <summary>
    ''' Same Digital/Analog flip for variable 11.
    ''' </summary>
    Private Sub Var11Type_Click(sender As Object, e As EventArgs)
        If Var11Type.Text = "Digital" Then
            Var11Type.Text = "Analog"
        Else
            Var11Type.Text = "Digital"
        End If
    End Sub

    ''' <summary>
    ''' Same Digital/Analog flip for variable 12.
    ''' </summary>
    Private Sub Var12Type_Click(sender As Object, e As EventArgs)
        If Var12Type.Text = "Digital" Then
            Var12Type.Text = "Analog"
        Else
            Var12Type.Text = "Digital"
        End If
    End Sub

    ''' <summary>
    ''' Turning the loop to NO clears the PV name in the record and the chart title for the set
    ''' point named in SPLbl1 (SP1 clears PV1, SP2 clears PV2). Turning it back to YES does not
    ''' restore them.
    ''' </summary>
    Private Sub LPBtn1_Click_1(sender As Object, e As EventArgs) Handles LPBtn1.Click
        If LPBtn1.Text = "YES" Then
            LPBtn1.Text = "NO"
        Else
            LPBtn1.Text = "YES"
        End If
        If LPBtn1.Text = "NO" Then
            ' The match needs a line break between "is connected" and "to SP1", as the label text
            ' is laid out on two lines.
            If SPLbl1.Text.Contains("is connected" & vbNewLine & "to SP1") Then
                SetupInfoTemp.PV1Name = ""
                ControlMain.PV1Title = ""

            End If
            If SPLbl1.Text.Contains("is connected" & vbNewLine & "to SP2") Then
                SetupInfoTemp.PV2Name = ""
                ControlMain.PV2Title = ""

            End If
        End If

    End Sub

    ''' <summary>
    ''' Same rule as LPBtn1, with SPLbl2 deciding which PV name and title are cleared.
    ''' </summary>
    Private Sub LPBtn2_Click_1(sender As Object, e As EventArgs) Handles LPBtn2.Click
        If LPBtn2.Text = "YES" Then
            LPBtn2.Text = "NO"
        Else
            LPBtn2.Text = "YES"
        End If
        If LPBtn2.Text = "NO" Then
            If SPLbl2.Text.Contains("is connected" & vbNewLine & "to SP1") Then
                SetupInfoTemp.PV1Name = ""
                ControlMain.PV1Title = ""

            End If
            If SPLbl2.Text.Contains("is connected" & vbNewLine & "to SP2") Then
                SetupInfoTemp.PV2Name = ""
                ControlMain.PV2Title = ""

            End If
        End If

    End Sub

    ''' <summary>
    ''' Same rule with SPLbl3; the exit handler also reads this button's YES/NO text in its loop
    ''' check.
    ''' </summary>
    Private Sub LPBtn3_Click_1(sender As Object, e As EventArgs) Handles LPBtn3.Click
        If LPBtn3.Text = "YES" Then
            LPBtn3.Text = "NO"
        Else
            LPBtn3.Text = "YES"
        End If
        If LPBtn3.Text = "NO" Then
            If SPLbl3.Text.Contains("is connected" & vbNewLine & "to SP1") Then
                SetupInfoTemp.PV1Name = ""
                ControlMain.PV1Title = ""

            End If
            If SPLbl3.Text.Contains("is connected" & vbNewLine & "to SP2") Then
                SetupInfoTemp.PV2Name = ""
                ControlMain.PV2Title = ""

            End If
        End If

    End Sub

    ''' <summary>
    ''' Same rule with SPLbl4; together with LPBtn3, this button decides whether the exit handler
    ''' asks for confirmation.
    ''' </summary>
    Private Sub LPBtn4_Click_1(sender As Object, e As EventArgs) Handles LPBtn4.Click

        If LPBtn4.Text = "YES" Then
            LPBtn4.Text = "NO"
        Else
            LPBtn4.Text = "YES"
        End If
        If LPBtn4.Text = "NO" Then
            If SPLbl4.Text.Contains("is connected" & vbNewLine & "to SP1") Then
                SetupInfoTemp.PV1Name = ""
                ControlMain.PV1Title = ""

            End If
            If SPLbl4.Text.Contains("is connected" & vbNewLine & "to SP2") Then
                SetupInfoTemp.PV2Name = ""
                ControlMain.PV2Title = ""

            End If
        End If
    End Sub

End Class
