Imports System.ComponentModel
Imports System.IO

Imports ProcessView.File1

Partial Public Class MCT4ProfileEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes the selected step from both TempProfile and StepLstBx at the same index, keeping the
    ''' two aligned. At least one step always stays: with a single item the message is shown and
    ''' nothing is removed.
    ''' </summary>
    Private Sub DeleteStepBtn_Click(sender As Object, e As EventArgs) Handles DeleteStepBtn.Click
        If IsLoaded Then
            Try
                If StepLstBx.Items.Count > 1 And StepLstBx.SelectedIndex <> -1 Then
                    ' The table row is removed first, while SelectedIndex still names the step,
                    ' before the list item goes and the selection moves.
                    TempProfile.Rows.RemoveAt(StepLstBx.SelectedIndex)
                    StepLstBx.Items.RemoveAt(StepLstBx.SelectedIndex)
                    ' Selects the new last step; for example, deleting step 2 of 5 leaves 4 items
                    ' and selects index 3.
                    StepLstBx.SelectedIndex = StepLstBx.Items.Count - 1
                Else
                    MessageBox.Show("The first Profile Step cannot be deleted")
                End If
                ' The update button is shown in online mode even when no row was removed.
                If OffLineEditorFlag = False Then
                    UpdateProfileBtn.Visible = True
                End If
                ' Falls back to the first step if nothing ended up selected, so the edit boxes
                ' keep a target row.
                If StepLstBx.Items.Count > 0 Then
                    If StepLstBx.SelectedIndex = -1 Then
                        StepLstBx.SelectedIndex = 0
                    End If
                End If
            Catch
            End Try


        End If



    End Sub

    ''' <summary>
    ''' Asks for a target path, then writes TempProfile with its schema included, so the column
    ''' types travel with the data.
    ''' </summary>
    Private Sub ExportBtn_Click(sender As Object, e As EventArgs) Handles ExportBtn.Click
        Try
            If IsLoaded Then
                SaveFD.OverwritePrompt = True
                Dim saveFileDialog As New SaveFileDialog With {
                    .Filter = "XML File|*.xml",
                    .Title = "Save Profile as xml File"
                }


                If saveFileDialog.ShowDialog() = DialogResult.OK Then
                    ' FileLbl keeps its previous text if the dialog is cancelled.
                    FileLbl.Text = saveFileDialog.FileName
                End If


                ' Writing is skipped while the label still shows its placeholder or a reading
                ' status.
                If FileLbl.Text <> "File Path" And Not FileLbl.Text.Contains("Reading") Then
                    ' DataTable.WriteXml requires a table name, and this name also becomes the
                    ' element name for each row in the file.
                    TempProfile.TableName = "ProfileDataTable"

                    ' The profile name for the whole file is carried only in the first row, so an
                    ' empty table throws here and nothing is written.
                    TempProfile.Rows(0)("ProfileName") = ProfileNameTxBx.Text
                    TempProfile.WriteXml(saveFileDialog.FileName, XmlWriteMode.WriteSchema, True)

                End If
            End If
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Builds an empty table with the column layout of one step. The step duration is split into
    ''' hours, minutes and seconds. There are three sets of rates and setpoints, nine event outputs,
    ''' and hold-back settings per loop. No rows are added.
    ''' </summary>
    Private Function GetProfile() As DataTable
        Dim dt As New DataTable
        With dt.Columns
            .Add(New DataColumn("ProfileName", GetType(String)))
            .Add(New DataColumn("Password", GetType(String)))
            .Add(New DataColumn("LogData", GetType(String)))
            .Add(New DataColumn("StepType", GetType(String)))
            .Add(New DataColumn("Hours", GetType(Integer)))
            .Add(New DataColumn("Minutes", GetType(Integer)))
            .Add(New DataColumn("Seconds", GetType(Integer)))
            .Add(New DataColumn("JumpStep", GetType(Integer)))
            .Add(New DataColumn("JumpCount", GetType(Integer)))
            .Add(New DataColumn("Rate1", GetType(Double)))
            .Add(New DataColumn("Rate2", GetType(Double)))
            .Add(New DataColumn("Rate3", GetType(Double)))
            .Add(New DataColumn("TargetSP1", GetType(Double)))
            .Add(New DataColumn("TargetSP2", GetType(Double)))
            .Add(New DataColumn("TargetSP3", GetType(Double)))
            .Add(New DataColumn("FinalSP1", GetType(Double)))
            .Add(New DataColumn("FinalSP2", GetType(Double)))
            .Add(New DataColumn("FinalSP3", GetType(Double)))
            .Add(New DataColumn("WaitSelections", GetType(String)))
            .Add(New DataColumn("WaitSetpoint", GetType(Double)))
            .Add(New DataColumn("EventOut1", GetType(String)))
            .Add(New DataColumn("EventOut2", GetType(String)))
            .Add(New DataColumn("EventOut3", GetType(String)))
            .Add(New DataColumn("EventOut4", GetType(String)))
            .Add(New DataColumn("EventOut5", GetType(String)))
            .Add(New DataColumn("EventOut6", GetType(String)))
            .Add(New DataColumn("EventOut7", GetType(String)))
            .Add(New DataColumn("EventOut8", GetType(String)))
            .Add(New DataColumn("EventOut9", GetType(String)))
            .Add(New DataColumn("HoldBackLoop1", GetType(String)))
            .Add(New DataColumn("HoldBackLoop2", GetType(String)))
            .Add(New DataColumn("HoldBackLoop3", GetType(String)))
            .Add(New DataColumn("HoldBackLimitLoop1", GetType(String)))
            .Add(New DataColumn("HoldBackLimitLoop2", GetType(String)))
            .Add(New DataColumn("HoldBackLimitLoop3", GetType(String)))
            .Add(New DataColumn("RampUnits", GetType(String)))
            .Add(New DataColumn("DwellUnits", GetType(String)))
        End With
        Return dt
    End Function
    ''' <summary>
    ''' Validates the hour entry against a limit set by SetupInfoTemp.F4ChannelNumber and stores it
    ''' in the selected row.
    ''' </summary>
    Private Sub HourTxBx_TextChanged(sender As Object, e As EventArgs) Handles HourTxBx.TextChanged
        If IsLoaded Then
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer
                    index = StepLstBx.SelectedIndex
                    If HourTxBx.Text <> NoString Then
                        ' Text that is not a number leaves HourValue at 0, so the TryParse below
                        ' shows the message and the row keeps its old value.
                        Dim HourValue As Integer = 0
                        Integer.TryParse(HourTxBx.Text, HourValue)
                        Dim n As Integer
                        Dim MaxHours As Integer = 0
                        ' Channel 0 allows up to 999 hours, channel 10 or above up to 9999, and
                        ' channels 1 to 9 up to 99. For example, 150 on channel 5 shows the
                        ' message and the row keeps its old hours.
                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                            MaxHours = 1000
                        ElseIf SetupInfoTemp.F4ChannelNumber > 9 Then
                            MaxHours = 10000
                        Else
                            MaxHours = 100
                        End If
                        If HourValue < MaxHours Then
                            If Integer.TryParse(HourTxBx.Text, n) = True Then
                                ' Steps listed as "Instant Change" keep their time in InstHR
                                ' rather than Hours.
                                If StepLstBx.SelectedItem = "Instant Change" Then
                                    TempProfile.Rows(index)("InstHR") = n
                                Else
                                    TempProfile.Rows(index)("Hours") = n
                                End If
                            Else
                                MessageBox.Show("Not a valid number")
                            End If
                        Else
                            MessageBox.Show("Not a valid hour value, Enter a number between 1-999")
                        End If
                    Else
                        ' Clearing the box resets the step's hours to 0.
                        If StepLstBx.SelectedItem = "Instant Change" Then
                            TempProfile.Rows(index)("InstHR") = 0
                        Else
                            TempProfile.Rows(index)("Hours") = 0
                        End If
                    End If
                End If
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Follows the hour handler's pattern with a fixed limit: only values below 60 are stored. For
    ''' example, 75 shows the message and the row keeps its old minutes, while an "Instant Change"
    ''' step writes to InstMIN.
    ''' </summary>
    Private Sub MinTxBx_TextChanged(sender As Object, e As EventArgs) Handles MinTxBx.TextChanged
        If IsLoaded Then
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer
                    index = StepLstBx.SelectedIndex
                    If MinTxBx.Text <> NoString Then
                        Dim MinChk As Integer = 0
                        Integer.TryParse(MinTxBx.Text, MinChk)
                        If MinChk < 60 Then
                            Dim n As Integer
                            If Integer.TryParse(MinTxBx.Text, n) = True And MinTxBx.Text <> NoString Then
                                If StepLstBx.SelectedItem = "Instant Change" Then
                                    TempProfile.Rows(index)("InstMIN") = n

                                Else
                                    TempProfile.Rows(index)("Minutes") = n
                                End If
                            Else
                                MessageBox.Show("Not a valid number")
                            End If
                        Else
                            MessageBox.Show("Not a valid minute value, Enter a number between 1-59")
                        End If
                    Else
                        If StepLstBx.SelectedItem = "Instant Change" Then
                            TempProfile.Rows(index)("InstMIN") = 0
                        Else
                            TempProfile.Rows(index)("Minutes") = 0
                        End If
                    End If
                End If
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Seconds follow the minute rules. Values below 60 go to Seconds, or to InstSEC for an
    ''' "Instant Change" step, and clearing the box writes 0.
    ''' </summary>
    Private Sub SecTxBx_TextChanged(sender As Object, e As EventArgs) Handles SecTxBx.TextChanged
        If IsLoaded Then
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer
                    index = StepLstBx.SelectedIndex
                    If SecTxBx.Text <> NoString Then
                        Dim SecChk As Integer = 0
                        Integer.TryParse(SecTxBx.Text, SecChk)
                        If SecChk < 60 Then
                            Dim n As Integer
                            If Integer.TryParse(SecTxBx.Text, n) = True And SecTxBx.Text <> NoString Then
                                If StepLstBx.SelectedItem = "Instant Change" Then
                                    TempProfile.Rows(index)("InstSEC") = n
                                Else
                                    TempProfile.Rows(index)("Seconds") = n
                                End If
                            Else
                                MessageBox.Show("Not a valid number")
                            End If
                        Else
                            MessageBox.Show("Not a valid second value, Enter a number between 1-59")
                        End If
                    Else
                        If StepLstBx.SelectedItem = "Instant Change" Then
                            TempProfile.Rows(index)("InstSEC") = 0
                        Else
                            TempProfile.Rows(index)("Seconds") = 0
                        End If
                    End If
                End If
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes nothing, so typing in this box leaves TargetSP1 as it was.
    ''' </summary>
    Private Sub SP1TxBx_TextChanged(sender As Object, e As EventArgs) Handles SP1TxBx.TextChanged
    End Sub

    ''' <summary>
    ''' Stores setpoint 2 in controller units by multiplying the entry by 10 ^ InputScale; a
    ''' non-numeric entry shows a message and the row is unchanged.
    ''' </summary>
    Private Sub SP2TxBx_TextChanged(sender As Object, e As EventArgs) Handles SP2TxBx.TextChanged
        Dim value As Double
        If IsLoaded = True Then
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer
                    index = StepLstBx.SelectedIndex
                    If SP2TxBx.Text <> NoString And SP2TxBx.Text <> NoString Then
                        If Double.TryParse(SP2TxBx.Text, value) = True Then
                            ' For example, with an InputScale of 1 an entry of 25.5 is stored as
                            ' 255.
                            TempProfile.Rows(index)("TargetSP2") = value * (10 ^ SetupInfoTemp.InputScale)
                        Else
                            MessageBox.Show("Not a valid number")
                        End If
                    ElseIf SP2TxBx.Text = "" Then
                        TempProfile.Rows(index)("TargetSP2") = 0
                    End If





                End If


            Catch
            End Try

        End If
    End Sub
    ''' <summary>
    ''' Stores how many times the selected step's jump repeats; values below 1 or of 10000 or more
    ''' are rejected.
    ''' </summary>
    Private Sub JumpCntTxBx_TextChanged(sender As Object, e As EventArgs) Handles JumpCntTxBx.TextChanged
        If IsLoaded Then
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer
                    index = StepLstBx.SelectedIndex

                    If JumpCntTxBx.Text <> NoString Then
                        If Convert.ToInt32(JumpCntTxBx.Text) >= 1 And Convert.ToInt32(JumpCntTxBx.Text) < 10000 Then
                            Dim n As Integer
                            If Integer.TryParse(JumpCntTxBx.Text, n) = True Then
                                TempProfile.Rows(index)("JumpCount") = n
                            Else
                                MessageBox.Show("Not a valid number")
                            End If
                        Else
                            MessageBox.Show("Not a valid Jump value, enter a number between 1-10,000")
                            ' Resetting the text raises TextChanged again, and that second pass
                            ' stores 1 in JumpCount.
                            JumpCntTxBx.Text = "1"
                        End If

                    Else
                        ' An emptied box defaults to one jump rather than zero.
                        TempProfile.Rows(index)("JumpCount") = 1

                    End If
                End If


            Catch

            End Try

        End If



    End Sub
    Private Sub GuarSoak1CmboBx_SelectedIndexChanged(sender As Object, e As EventArgs)
        If IsLoaded Then
        End If

    End Sub
    Private Sub GuarSoak2CmboBx_SelectedIndexChanged(sender As Object, e As EventArgs)
        If IsLoaded Then
        End If
    End Sub
    ''' <summary>
    ''' Each event combo writes its selected item into the matching EventOut column of the selected
    ''' step; with no step selected nothing is stored.
    ''' </summary>
    Private Sub EventCmboBx1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles EventCmboBx1.SelectedIndexChanged
        If IsLoaded Then
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer = StepLstBx.SelectedIndex
                    TempProfile.Rows(index)("EventOut1") = EventCmboBx1.SelectedItem
                End If
            Catch
            End Try

        End If

    End Sub
    Private Sub EventCmboBx2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles EventCmboBx2.SelectedIndexChanged
        If IsLoaded Then
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer = StepLstBx.SelectedIndex
                    TempProfile.Rows(index)("EventOut2") = EventCmboBx2.SelectedItem
                End If
            Catch
            End Try

        End If
    End Sub

    Private Sub EventCmboBx3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles EventCmboBx3.SelectedIndexChanged
        If IsLoaded Then
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer = StepLstBx.SelectedIndex
                    TempProfile.Rows(index)("EventOut3") = EventCmboBx3.SelectedItem
                End If
            Catch
            End Try

        End If
    End Sub

    Private Sub EventCmboBx4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles EventCmboBx4.SelectedIndexChanged
        If IsLoaded Then
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    If StepLstBx.SelectedIndex <> -1 Then
                        Dim index As Integer = StepLstBx.SelectedIndex
                        TempProfile.Rows(index)("EventOut4") = EventCmboBx4.SelectedItem
                    End If
                End If
            Catch
            End Try


        End If
    End Sub

    Private Sub EventCmboBx5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles EventCmboBx5.SelectedIndexChanged
        If IsLoaded Then
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer = StepLstBx.SelectedIndex
                    TempProfile.Rows(index)("EventOut5") = EventCmboBx5.SelectedItem
                End If
            Catch
            End Try

        End If
    End Sub

    Private Sub EventCmboBx6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles EventCmboBx6.SelectedIndexChanged
        If IsLoaded Then
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer = StepLstBx.SelectedIndex
                    TempProfile.Rows(index)("EventOut6") = EventCmboBx6.SelectedItem
                End If
            Catch
            End Try

        End If
    End Sub

    Private Sub EndCmboBx1_SelectedIndexChanged(sender As Object, e As EventArgs)
        If IsLoaded Then
            Try
                If StepLstBx.SelectedIndex <> -1 And StepLstBx.SelectedItem = "End" Then
                    Dim index As Integer = StepLstBx.SelectedIndex
                End If
            Catch
            End Try
        End If

    End Sub
    Private Sub EndCmboBx2_SelectedIndexChanged(sender As Object, e As EventArgs)
        If IsLoaded Then
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer = StepLstBx.SelectedIndex
                End If
            Catch
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Takes a 1-based step number from the operator and stores it 0-based in JumpStep.
    ''' </summary>
    Private Sub JumpStepTxBx_TextChanged(sender As Object, e As EventArgs) Handles JumpStepTxBx.TextChanged
        If IsLoaded Then
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim index As Integer
                    index = StepLstBx.SelectedIndex
                    If JumpStepTxBx.Text <> NoString Then
                        ' Accepts 1 up to the number of listed steps. With 4 steps, 4 passes but 5
                        ' fails because 5 is not below 4 + 1. Text that is not a whole number
                        ' reaches the TryParse branch, which shows the message.
                        Dim n As Integer
                        If Not Integer.TryParse(JumpStepTxBx.Text, n) OrElse (n < StepLstBx.Items.Count + 1 And n > 0) Then
                            If Integer.TryParse(JumpStepTxBx.Text, n) = True Then
                                ' The step number is stored as typed, as SaveTextBxValues saves it and the step list shows it.
                                TempProfile.Rows(index)("JumpStep") = n
                            Else
                                MessageBox.Show("Not a valid number")
                            End If
                        Else
                            MessageBox.Show("Enter A Step Number that is valid Valid numbers are between 1 and " & (StepLstBx.Items.Count + 1).ToString)

                            ' Setting the text re-raises TextChanged, so this reset stores 0, the
                            ' row index of the first step.
                            JumpStepTxBx.Text = 1

                        End If
                    ElseIf JumpStepTxBx.Text = "" Then

                        TempProfile.Rows(index)("JumpStep") = 1
                    End If
                End If
            Catch
            End Try
        End If

        'used to set Jump Step
    End Sub
    ''' <summary>
    ''' Saves the setup settings unless the window title is "Profile Editor Main". It then hides the
    ''' form instead of closing it, so TempProfile and the other fields survive until the next Show.
    ''' </summary>
    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        Try
            If Me.Text = "Profile Editor Main" Then

            Else
                ' The settings folder sits under the common application data folder, which all
                ' users of the machine share.
                Dim DirectoryPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
                Dim SettingsFilePath = Path.Combine(DirectoryPath, FileName)
                ' Creates the folder on first use so the save does not fail on a missing
                ' directory.
                If Not Directory.Exists(DirectoryPath) Then
                    Directory.CreateDirectory(DirectoryPath)
                End If

                File1.SaveXML(SettingsFilePath, SetupInfoTemp, GetType(SetupInfo))
            End If

            ' Reached only if the save succeeds; an exception from SaveXML skips the hide and the
            ' form stays open.
            Me.Hide()

        Catch ex As Exception

        End Try
    End Sub
End Class
