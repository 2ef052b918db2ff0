Imports System.Net.Sockets
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar


Partial Public Class MCT4ProfileEditor
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Stores the chosen ramp unit and switches the duration fields the step shows, but only while
    ''' the step type is "Ramp Time".
    ''' </summary>
    Private Sub RampUnitCmBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RampUnitCmBx.SelectedIndexChanged

        If IsLoaded Then
            Try
                Dim SelectedRow As Integer = StepLstBx.SelectedIndex

                ' The unit goes into row 0 and also into the selected step's row. With no step
                ' selected the index is -1, so only row 0 is written.
                TempProfile.Rows(0).Item("RampUnits") = RampUnitCmBx.SelectedItem
                If SelectedRow <> -1 Then TempProfile.Rows(SelectedRow).Item("RampUnits") = RampUnitCmBx.SelectedItem

                ControlMain.MCT4RampUnit = RampUnitCmBx.SelectedIndex
                SetupInfoTemp.MCT4RampUnit = RampUnitCmBx.SelectedIndex


                ' Index 0 shows hours and minutes; index 1 shows minutes and seconds. Any other
                ' index or step type leaves the field visibility as it was.
                If RampUnitCmBx.SelectedIndex = 0 And StepTypeCmboBx.SelectedItem = "Ramp Time" Then
                    HourTxBx.Visible = True
                    HrLbl.Visible = True
                    MinTxBx.Visible = True
                    MinLbl.Visible = True
                    SecTxBx.Visible = False
                    SecLbl.Visible = False
                ElseIf RampUnitCmBx.SelectedIndex = 1 And StepTypeCmboBx.SelectedItem = "Ramp Time" Then

                    HourTxBx.Visible = False
                    HrLbl.Visible = False
                    MinTxBx.Visible = True
                    MinLbl.Visible = True
                    SecTxBx.Visible = True
                    SecLbl.Visible = True
                End If

            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Maps the combo box onto a numeric holdback code for loop 1. Index 0 stores 0, and every
    ''' other index stores 3, including -1 when the selection is cleared. The loop 2 and loop 3
    ''' handlers below follow the same mapping for their own columns.
    ''' </summary>
    Private Sub HoldBackCmBx1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HoldBackCmBx1.SelectedIndexChanged

        If IsLoaded Then
            Try

                If StepLstBx.SelectedIndex <> -1 Then

                    Dim SelectedRow As Integer = StepLstBx.SelectedIndex

                    If HoldBackCmBx1.SelectedIndex = 0 Then
                        TempProfile.Rows(SelectedRow).Item("HoldbackLoop1") = 0
                    Else
                        TempProfile.Rows(SelectedRow).Item("HoldbackLoop1") = 3
                    End If
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub HoldBackCmBx2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HoldBackCmBx2.SelectedIndexChanged

        If IsLoaded Then
            Try

                If StepLstBx.SelectedIndex <> -1 Then

                    Dim SelectedRow As Integer = StepLstBx.SelectedIndex

                    If HoldBackCmBx2.SelectedIndex = 0 Then
                        TempProfile.Rows(SelectedRow).Item("HoldbackLoop2") = 0
                    Else
                        TempProfile.Rows(SelectedRow).Item("HoldbackLoop2") = 3
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub HoldBackCmBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HoldBackCmBx3.SelectedIndexChanged

        If IsLoaded Then
            Try

                If StepLstBx.SelectedIndex <> -1 Then

                    Dim SelectedRow As Integer = StepLstBx.SelectedIndex

                    If HoldBackCmBx3.SelectedIndex = 0 Then
                        TempProfile.Rows(SelectedRow).Item("HoldbackLoop3") = 0
                    Else
                        TempProfile.Rows(SelectedRow).Item("HoldbackLoop3") = 3
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Parses the holdback limit for loop 1 and stores it unscaled. The loop 2 and loop 3 handlers
    ''' below follow the same pattern.
    ''' </summary>
    Private Sub HoldBackLimTxBx1_TextChanged(sender As Object, e As EventArgs) Handles HoldBackLimTxBx1.TextChanged
        If IsLoaded Then
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim SelectedRow As Integer = StepLstBx.SelectedIndex

                    ' TextChanged fires on every keystroke. Skipping a lone "-" lets the user
                    ' start typing a negative number without getting the invalid-number message.
                    If HoldBackLimTxBx1.Text <> NoString And HoldBackLimTxBx1.Text <> "-" Then

                        Dim HoldBackLimit As Double
                        ' VB's And evaluates both sides, so TryParse always runs. If it fails, the
                        ' message box appears and the table keeps its previous value.
                        If Double.TryParse(HoldBackLimTxBx1.Text, HoldBackLimit) And HoldBackLimTxBx1.Text <> NoString Then

                            TempProfile.Rows(0).Item("HoldBackLimit1") = HoldBackLimit
                        Else
                            MessageBox.Show("Not a valid number")
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub HoldBackLimTxBx2_TextChanged(sender As Object, e As EventArgs) Handles HoldBackLimTxBx2.TextChanged
        If IsLoaded Then
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim SelectedRow As Integer = StepLstBx.SelectedIndex

                    If HoldBackLimTxBx2.Text <> NoString And HoldBackLimTxBx2.Text <> "-" Then

                        Dim HoldBackLimit As Double
                        If Double.TryParse(HoldBackLimTxBx2.Text, HoldBackLimit) And HoldBackLimTxBx2.Text <> NoString Then

                            TempProfile.Rows(0).Item("HoldBackLimit2") = HoldBackLimit
                        Else
                            MessageBox.Show("Not a valid number")
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub HoldBackLimTxBx3_TextChanged(sender As Object, e As EventArgs) Handles HoldBackLimTxBx3.TextChanged
        If IsLoaded Then
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim SelectedRow As Integer = StepLstBx.SelectedIndex

                    If HoldBackLimTxBx3.Text <> NoString And HoldBackLimTxBx3.Text <> "-" Then

                        Dim HoldBackLimit As Double
                        If Double.TryParse(HoldBackLimTxBx3.Text, HoldBackLimit) And HoldBackLimTxBx3.Text <> NoString Then

                            TempProfile.Rows(0).Item("HoldBackLimit3") = HoldBackLimit
                        Else
                            MessageBox.Show("Not a valid number")
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Stores the final setpoint for loop 1 in the selected step. The loop 2 and loop 3 handlers
    ''' below do the same for their own columns.
    ''' </summary>
    Private Sub FinalSPTxBx1_TextChanged(sender As Object, e As EventArgs) Handles FinalSPTxBx1.TextChanged

        If IsLoaded Then
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim SelectedRow As Integer = StepLstBx.SelectedIndex

                    If FinalSPTxBx1.Text <> NoString And FinalSPTxBx1.Text <> "-" Then

                        Dim TempSP1 As Double
                        If Double.TryParse(FinalSPTxBx1.Text, TempSP1) And FinalSPTxBx1.Text <> NoString Then

                            ' The entered value is stored scaled by 10 ^ InputScale. For example,
                            ' with InputScale 1, an entry of 25.5 is stored as 255.
                            TempProfile.Rows(SelectedRow).Item("FinalSP1") = TempSP1 * (10 ^ SetupInfoTemp.InputScale)
                        Else
                            MessageBox.Show("Not a valid number")
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub FinalSPTxBx2_TextChanged(sender As Object, e As EventArgs) Handles FinalSPTxBx2.TextChanged

        If IsLoaded Then
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim SelectedRow As Integer = StepLstBx.SelectedIndex

                    If FinalSPTxBx2.Text <> NoString And FinalSPTxBx2.Text <> "-" Then

                        Dim TempSP2 As Double
                        If Double.TryParse(FinalSPTxBx2.Text, TempSP2) And FinalSPTxBx2.Text <> NoString Then

                            TempProfile.Rows(SelectedRow).Item("FinalSP2") = TempSP2 * (10 ^ SetupInfoTemp.InputScale)
                        Else
                            MessageBox.Show("Not a valid number")
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub FinalSPTxBx3_TextChanged(sender As Object, e As EventArgs) Handles FinalSPTxBx3.TextChanged

        If IsLoaded Then
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim SelectedRow As Integer = StepLstBx.SelectedIndex

                    If FinalSPTxBx3.Text <> NoString And FinalSPTxBx3.Text <> "-" Then

                        Dim TempSP3 As Double
                        If Double.TryParse(FinalSPTxBx3.Text, TempSP3) And FinalSPTxBx3.Text <> NoString Then

                            TempProfile.Rows(SelectedRow).Item("FinalSP3") = TempSP3 * (10 ^ SetupInfoTemp.InputScale)
                        Else
                            MessageBox.Show("Not a valid number")
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Stores the loop 3 target setpoint in the selected step, using the same 10 ^ InputScale
    ''' scaling as the final setpoints. The branch below can write 0 for empty text.
    ''' </summary>
    Private Sub SP3TxBx_TextChanged(sender As Object, e As EventArgs) Handles SP3TxBx.TextChanged


        If IsLoaded Then
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim SelectedRow As Integer = StepLstBx.SelectedIndex


                    If SP3TxBx.Text <> NoString And SP3TxBx.Text <> "-" Then

                        Dim TempSP3 As Double
                        If Double.TryParse(SP3TxBx.Text, TempSP3) Then

                            TempProfile.Rows(SelectedRow).Item("TargetSP3") = TempSP3 * (10 ^ SetupInfoTemp.InputScale)
                        Else
                            MessageBox.Show("Not a valid number")
                        End If
                    ElseIf SP3TxBx.Text = "" Then
                        TempProfile.Rows(SelectedRow).Item("TargetSP3") = 0
                    End If


                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Dwell (soak) counterpart of the ramp unit handler. It updates the unit fields and switches
    ''' the duration fields only while the step type is "Soak".
    ''' </summary>
    Private Sub DwellUnitCmBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DwellUnitCmBx.SelectedIndexChanged

        If IsLoaded Then
            ' These two assignments sit outside the Try, so they run even when no step is
            ' selected.
            ControlMain.MCT4DwellUnit = DwellUnitCmBx.SelectedIndex
            SetupInfoTemp.MCT4DwellUnit = DwellUnitCmBx.SelectedIndex
            Try
                Dim SelectedRow As Integer = StepLstBx.SelectedIndex
                TempProfile.Rows(0).Item("DwellUnits") = DwellUnitCmBx.SelectedItem
                ' With no step selected the index is -1, so only row 0 is written.
                If SelectedRow <> -1 Then TempProfile.Rows(SelectedRow).Item("DwellUnits") = DwellUnitCmBx.SelectedItem

                If DwellUnitCmBx.SelectedIndex = 0 And StepTypeCmboBx.SelectedItem = "Soak" Then
                    HourTxBx.Visible = True
                    HrLbl.Visible = True
                    MinTxBx.Visible = True
                    MinLbl.Visible = True
                    SecTxBx.Visible = False
                    SecLbl.Visible = False
                ElseIf DwellUnitCmBx.SelectedIndex = 1 And StepTypeCmboBx.SelectedItem = "Soak" Then

                    HourTxBx.Visible = False
                    HrLbl.Visible = False
                    MinTxBx.Visible = True
                    MinLbl.Visible = True
                    SecTxBx.Visible = True
                    SecLbl.Visible = True
                End If

            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Stores the loop 1 target setpoint of the selected step, scaled by 10 ^ InputScale like the
    ''' other setpoints.
    ''' </summary>
    Private Sub SP1TxBx_Validated(sender As Object, e As EventArgs) Handles SP1TxBx.Validated

        If IsLoaded Then
            Try
                If StepLstBx.SelectedIndex <> -1 Then

                    Dim SelectedRow As Integer = StepLstBx.SelectedIndex

                    If SP1TxBx.Text <> NoString And SP1TxBx.Text <> "-" Then

                        Dim TempSP1 As Double
                        If Double.TryParse(SP1TxBx.Text, TempSP1) And SP1TxBx.Text <> NoString Then

                            TempProfile.Rows(SelectedRow).Item("TargetSP1") = TempSP1 * (10 ^ SetupInfoTemp.InputScale)
                        Else
                            MessageBox.Show("Not a valid number")
                        End If
                    ElseIf SP1TxBx.Text = "" Then
                        TempProfile.Rows(SelectedRow).Item("TargetSP1") = 0
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Click event handler for the UpdateProfileBtn control
    ''' </summary>
    Private Async Sub UpdateProfileBtn_Click(sender As Object, e As EventArgs) Handles UpdateProfileBtn.Click
        ' Validates the table, copies the control values into it and sends it to the controller.
        ' Because the handler is Async, the code after Await resumes on the UI thread, so the
        ' status label and cursor can be updated there.
        Try
            StatusLabel.Visible = True
            StatusLabel.ForeColor = Color.Green
            Cursor = Cursors.WaitCursor
            StatusLabel.Text = "Downloading Profile to MCT4"
            UpdateProfileBtn.Enabled = False

            Dim programValid As Boolean = True
            Try
                ' Any exception thrown while testing the table marks the program invalid. The
                ' download is then never attempted.
                DataTableProgramConverter.TestAndDisplayDataTableProgram(TempProfile)
            Catch ex As Exception
                programValid = False
                MessageBox.Show($"Error: {ex.Message}", "Error")
            End Try

            If programValid Then
                Try
                    StatusLabel.Text = "Preparing profile data..."

                    ' Copies the current combo box and text box values into TempProfile. This
                    ' happens before download so that edits not yet written by the change handlers
                    ' are included.
                    SaveCmboBxValues(TempProfile)
                    SaveTextBxValues(TempProfile)

                    ' Paired with UpdateEnable(180S) in the Finally below, which runs whether or
                    ' not the download code throws.
                    ComPort.UpdateDisable(180S)
                    TempProfile.TableName = "ProfileDataTable"
                    ' The profile name is kept on the first row only.
                    TempProfile.Rows(0)("ProfileName") = ProfileNameTxBx.Text

                    StatusLabel.Text = "Downloading Profile to MCT4..."

                    Dim modbusClient = ModbusClientFactory.CreateModbusClient(ComPort, SetupInfoTemp)
                    Dim programManager As New DataTableProgramManager(modbusClient)
                    ' Returns False when the controller did not accept the program, and throws on
                    ' other errors; the catch below reports those.
                    Dim programDownloaded = Await programManager.LoadAndDownloadDataTableProgramAsync(TempProfile)

                    If programDownloaded Then
                        StatusLabel.Text = "Profile Downloaded Successfully!"
                        AfterProgramDownload(ProfileNameTxBx.Text)
                    Else
                        StatusLabel.Text = "Download failed"
                        StatusLabel.ForeColor = Color.Red
                        MessageBox.Show("Failed to send program to controller", "Error")

                    End If
                Catch ex As Exception
                    StatusLabel.ForeColor = Color.Red
                    StatusLabel.Text = "Download failed - " & ex.Message
                    MessageBox.Show($"Error: {ex.Message}", "Error")
                Finally
                    ComPort.UpdateEnable(180S)
                End Try
            End If
        Finally
            ' Resets the label to "Ready" only while it still shows an in-progress message, so
            ' success and failure text stay visible. For example, "Profile Downloaded
            ' Successfully!" contains neither "Downloading" nor "Preparing", so it remains. An
            ' invalid program, however, leaves "Downloading Profile to MCT4" on the label, so it
            ' is reset to "Ready".
            Cursor = Cursors.Default
            UpdateProfileBtn.Enabled = True
            If (StatusLabel.Text.Contains("Downloading") Or StatusLabel.Text.Contains("Preparing")) Then
                StatusLabel.Text = "Ready"
                StatusLabel.ForeColor = Color.Green
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Has no Await, so it runs to completion before the call in the download handler returns. Any
    ''' exception is swallowed.
    ''' </summary>
    Private Async Sub AfterProgramDownload(programName As String)

        Try
            ControlMain.modbusProcessor.DataModel.ProgramName = programName
            ' Entry 0 of the main window's profile list is overwritten with the new name. The name
            ' is added only when the list is empty.
            If ControlMain.ProfileCmBx.Items.Count > 0 Then
                ControlMain.ProfileCmBx.Items(0) = programName
            Else
                ControlMain.ProfileCmBx.Items.Add(programName)
            End If

        Catch ex As Exception

        End Try
        End Sub



End Class
