Partial Public Class MCT4ProfileEditor
    Inherits System.Windows.Forms.Form

#Region "Button1 Click (MCT4 program download)"
    ''' <summary>
    ''' Sends the form's current profile to the controller when the button is clicked. The
    ''' _isDownloading flag and the disabled button make sure only one download runs at a time. It
    ''' first copies the form's values into TempProfile and runs a conversion test. It then builds
    ''' one Modbus client, which the program manager and the downloader share. The manager checks
    ''' communication, awaits the download and, if the user agrees, starts the program. Every exit
    ''' path runs through Finally, which detaches the downloader events and re-enables the button.
    ''' </summary>
    Private Async Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' The UI stays responsive while the handler awaits, so this flag rejects a second click
        ' that arrives before Finally clears it.
        If _isDownloading Then
            UpdateStatus("Download already in progress...")
            Return
        End If

        Try
            _isDownloading = True
            Button1.Enabled = False
            UpdateStatus("Starting MCT4 program download...")

            ' Get current profile data from the form
            If TempProfile Is Nothing OrElse TempProfile.Rows.Count = 0 Then
                UpdateStatus("Error: No profile data to download")
                MessageBox.Show("No profile data available. Please create or load a profile first.",
                           "No Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Returning here still runs Finally, so the flag is cleared and the button
                ' re-enabled even though nothing was sent.
                Return
            End If

            ' Ensure the profile data is up to date with current form values
            UpdateStatus("Saving current profile data...")
            ' Both save calls must run before the conversion test and the download, so both work
            ' on the values the user currently sees.
            SaveTextBxValues(TempProfile)
            SaveCmboBxValues(TempProfile)
            ' Only row 0 receives the name; the row-count check above guarantees that row exists.
            TempProfile.Rows(0)("ProfileName") = ProfileNameTxBx.Text

            ' Test the conversion first
            UpdateStatus("Testing profile conversion...")
            ' Runs before any Modbus client is created, so an exception here goes to the Catch
            ' without touching the controller.
            DataTableProgramConverter.TestAndDisplayDataTableProgram(TempProfile)

            ' Create Modbus client
            UpdateStatus("Creating Modbus connection...")
            Dim modbusClient As IModbusClient = ModbusClientFactory.CreateModbusClient(ComPort, SetupInfoTemp)

            ' Create program manager
            Dim programManager As New DataTableProgramManager(modbusClient)

            ' Test communication first
            UpdateStatus("Testing controller communication...")
            Dim commOk As Boolean = programManager.TestCommunication()
            ' A failed test only changes the status text; the download below is still attempted.
            If Not commOk Then
                UpdateStatus("Warning: Communication test failed - proceeding anyway...")
            Else
                UpdateStatus("Communication test passed")
            End If

            ' Create downloader and subscribe to progress events
            _programDownloader = New MCT4ProgramDownloader(modbusClient)
            ' These handlers are removed in Finally, so each click's downloader instance is
            ' detached once that attempt ends.
            AddHandler _programDownloader.DownloadProgress, AddressOf OnDownloadProgress
            AddHandler _programDownloader.DownloadCompleted, AddressOf OnDownloadCompleted

            ' Download the program
            UpdateStatus("Converting profile and downloading to MCT4...")
            Dim success = Await programManager.LoadAndDownloadDataTableProgramAsync(TempProfile)

            If success Then
                UpdateStatus("✅ Program downloaded successfully!")
                ' Runs only after a successful download, before the user is asked whether to
                ' start.
                Call UpdateMainFormProgramName()
                ' Ask if user wants to start the program now
                Dim result = MessageBox.Show($"Program '{ProfileNameTxBx.Text}' downloaded successfully!" & vbCrLf & vbCrLf &
                                       "Do you want to start the program now?",
                                           "Download Complete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If result = DialogResult.Yes Then
                    UpdateStatus("Starting program...")
                    ' Called only when the user answered Yes; a False result produces a warning
                    ' but does not change the reported download success.
                    Dim startSuccess = programManager.StartProgram(1) ' Start program 1
                    If startSuccess Then
                        UpdateStatus("✅ Program started successfully!")
                        MessageBox.Show("Program is now running!", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        UpdateStatus("❌ Program downloaded but failed to start")
                        MessageBox.Show("Program downloaded successfully but failed to start. You can start it manually from the main control screen.",
                                       "Start Failed", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
            Else
                UpdateStatus("❌ Failed to download program")
                MessageBox.Show("Failed to download program to controller. Check communication and try again.",
                               "Download Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            ' Any exception from saving, conversion, connection, download or start is handled
            ' here, so none escapes the Async Sub.
            UpdateStatus($"❌ Error: {ex.Message}")
            MessageBox.Show($"Download failed with error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Clean up event handlers
            If _programDownloader IsNot Nothing Then
                RemoveHandler _programDownloader.DownloadProgress, AddressOf OnDownloadProgress
                RemoveHandler _programDownloader.DownloadCompleted, AddressOf OnDownloadCompleted
            End If

            _isDownloading = False
            Button1.Enabled = True
        End Try
    End Sub

#End Region

End Class
