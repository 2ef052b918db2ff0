Imports System.IO
Imports System.Security.Cryptography
Imports Profile.Utility.BatchManager
Imports System.Drawing.Printing
Imports MQTTnet
Imports AxInterop.MBAXPLib
Imports Nancy.Json
Imports System.Text.Json
Imports Profile.Utility.DataAggregation
Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    ' Data logging service fields

    ' Control references

    ' new setup/settings fields


    'Batch/Recipe Manager




#Region "Ave Error stuff"
    ''' <summary>
    ''' Sums both arrays in one pass and divides each total by StepDataPts, so PVAvg is diluted when
    ''' PVRawData is short: with StepDataPts 4 and PVRawData {10, 20}, PVTotal is 30 and PVAvg is
    ''' 7.5. With StepDataPts 0 the loop is skipped and both averages become 0/0, which is NaN for
    ''' Double.
    ''' </summary>
    Private Sub Recalculate()
        Dim Total As Double = 0
        Dim PVTotal As Double = 0

        ' Single loop for both arrays
        For I As Integer = 0 To StepDataPts - 1
            Total += StepRawData(I)

            ' Guards the PV read so that a shorter PV array does not throw, while the step array
            ' is still indexed unguarded.
            If I < PVRawData.Length Then
                PVTotal += PVRawData(I)
            End If
        Next

        ' Calculate averages
        StepStdDevError = StandardDeviation(StepRawData)
        ' StepStdDevError above is computed from the whole StepRawData array, not only its first
        ' StepDataPts entries, so the two figures can cover different samples.
        StepAvgDataError = Total / StepDataPts
        PVAvg = PVTotal / StepDataPts
    End Sub

#End Region

    ''' <summary>
    ''' Shows the data view window paired with this panel, chosen by the control's Name; a name
    ''' outside ControlMain1 to ControlMain50 matches no case and nothing is shown.
    ''' </summary>
    Private Sub ViewDataLogMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewDataLogMenuItem.Click
        Select Case Me.Name
            Case "ControlMain1"
                IViewData1.Text = "View Data 1"
                IViewData1.Show()
            Case "ControlMain2"
                IViewData2.Text = "View Data 2"
                IViewData2.Show()
            Case "ControlMain3"
                IViewData3.Text = "View Data 3"
                IViewData3.Show()
            Case "ControlMain4"
                IViewData4.Text = "View Data 4"
                IViewData4.Show()
            Case "ControlMain5"
                IViewData5.Text = "View Data 5"
                IViewData5.Show()
            Case "ControlMain6"
                IViewData6.Text = "View Data 6"
                IViewData6.Show()
            Case "ControlMain7"
                IViewData7.Text = "View Data 7"
                IViewData7.Show()
            Case "ControlMain8"
                IViewData8.Text = "View Data 8"
                IViewData8.Show()
            Case "ControlMain9"
                IViewData9.Text = "View Data 9"
                IViewData9.Show()
            Case "ControlMain10"
                IViewData10.Text = "View Data 10"
                IViewData10.Show()
            Case "ControlMain11"
                IViewData11.Text = "View Data 11"
                IViewData11.Show()
            Case "ControlMain12"
                IViewData12.Text = "View Data 12"
                IViewData12.Show()
            Case "ControlMain13"
                IViewData13.Text = "View Data 13"
                IViewData13.Show()
            Case "ControlMain14"
                IViewData14.Text = "View Data 14"
                IViewData14.Show()
            Case "ControlMain15"
                IViewData15.Text = "View Data 15"
                IViewData15.Show()
            Case "ControlMain16"
                IViewData16.Text = "View Data 16"
                IViewData16.Show()
            Case "ControlMain17"
                IViewData17.Text = "View Data 17"
                IViewData17.Show()
            Case "ControlMain18"
                IViewData18.Text = "View Data 18"
                IViewData18.Show()
            Case "ControlMain19"
                IViewData19.Text = "View Data 19"
                IViewData19.Show()
            Case "ControlMain20"
                IViewData20.Text = "View Data 20"
                IViewData20.Show()
            Case "ControlMain21"
                IViewData21.Text = "View Data 21"
                IViewData21.Show()
            Case "ControlMain22"
                IViewData22.Text = "View Data 22"
                IViewData22.Show()
            Case "ControlMain23"
                IViewData23.Text = "View Data 23"
                IViewData23.Show()
            Case "ControlMain24"
                IViewData24.Text = "View Data 24"
                IViewData24.Show()
            Case "ControlMain25"
                IViewData25.Text = "View Data 25"
                IViewData25.Show()
            Case "ControlMain26"
                IViewData26.Text = "View Data 26"
                IViewData26.Show()
            Case "ControlMain27"
                IViewData27.Text = "View Data 27"
                IViewData27.Show()
            Case "ControlMain28"
                IViewData28.Text = "View Data 28"
                IViewData28.Show()
            Case "ControlMain29"
                IViewData29.Text = "View Data 29"
                IViewData29.Show()
            Case "ControlMain30"
                IViewData30.Text = "View Data 30"
                IViewData30.Show()
            Case "ControlMain31"
                IViewData31.Text = "View Data 31"
                IViewData31.Show()
            Case "ControlMain32"
                IViewData32.Text = "View Data 32"
                IViewData32.Show()
            Case "ControlMain33"
                IViewData33.Text = "View Data 33"
                IViewData33.Show()
            Case "ControlMain34"
                IViewData34.Text = "View Data 34"
                IViewData34.Show()
            Case "ControlMain35"
                IViewData35.Text = "View Data 35"
                IViewData35.Show()
            Case "ControlMain36"
                IViewData36.Text = "View Data 36"
                IViewData36.Show()
            Case "ControlMain37"
                IViewData37.Text = "View Data 37"
                IViewData37.Show()
            Case "ControlMain38"
                IViewData38.Text = "View Data 38"
                IViewData38.Show()
            Case "ControlMain39"
                IViewData39.Text = "View Data 39"
                IViewData39.Show()
            Case "ControlMain40"
                IViewData40.Text = "View Data 40"
                IViewData40.Show()
            Case "ControlMain41"
                IViewData41.Text = "View Data 41"
                IViewData41.Show()
            Case "ControlMain42"
                IViewData42.Text = "View Data 42"
                IViewData42.Show()
            Case "ControlMain43"
                IViewData43.Text = "View Data 43"
                IViewData43.Show()
            Case "ControlMain44"
                IViewData44.Text = "View Data 44"
                IViewData44.Show()
            Case "ControlMain45"
                IViewData45.Text = "View Data 45"
                IViewData45.Show()
            Case "ControlMain46"
                IViewData46.Text = "View Data 46"
                IViewData46.Show()
            Case "ControlMain47"
                IViewData47.Text = "View Data 47"
                IViewData47.Show()
            Case "ControlMain48"
                IViewData48.Text = "View Data 48"
                IViewData48.Show()
            Case "ControlMain49"
                IViewData49.Text = "View Data 49"
                IViewData49.Show()
            Case "ControlMain50"
                IViewData50.Text = "View Data 50"
                IViewData50.Show()
        End Select

    End Sub
    ''' <summary>
    ''' Loads this controller's stored logging settings, shows the configuration dialog, and on OK
    ''' saves the settings and pushes them to the logging service, the collector and any running
    ''' session. Any exception in the steps is caught and shown as an error box.
    ''' </summary>
    Private Sub SetupDataLoggingMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SetupDataLoggingMenuItem.Click
        Try
            ' Get the database path
            Dim appDataPath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData)
            ' The database lives in a ProcessView folder under the machine-wide application data
            ' folder, so every user of the machine shares it.
            Dim dbDirectory As String = System.IO.Path.Combine(appDataPath, "ProcessView")
            ' The database file, ProcessData.db, whose path is passed straight to the
            ' configuration manager.
            Dim databasePath As String = System.IO.Path.Combine(dbDirectory, "ProcessData.db")

            ' Load settings from database using the configuration manager
            Dim configManager As New DataLogConfigurationManager(databasePath)
            ' Settings are keyed by the controller number in SetupInfoTemp, so each controller
            ' keeps its own logging configuration.
            Dim settings As DataLogSettings = configManager.LoadConfiguration(SetupInfoTemp.WelvimexNumber)

            ' Use the loaded settings if there are any
            If settings IsNot Nothing Then
                DataLogSettingsTemp = settings
            End If
            ' Appearance failures are swallowed here so that a chart problem does not stop the
            ' dialog from opening.
            Try
                ' Build appearance settings from the setup info
                Dim appearanceSettings As ChartAppearanceSettings = ChartAppearanceSettings.FromSetupInfo(SetupInfoTemp)

                ' Apply to chart manager
                ChartManager.ApplyAppearanceSettings(appearanceSettings)
            Catch ex As Exception
            End Try
            ' The callback runs while the dialog is open, so sessions start or stop at once when
            ' logging is toggled, whether or not the user later presses OK or Cancel.
            Using dialog As New DataLoggingConfigurationDialog(DataLogSettingsTemp, SetupInfoTemp,
        Nothing,
        Sub(enableLogging As Boolean)
                            ' Handle start/stop session based on dialog state
                            _loggingService?.RefreshDataLogSettings(DataLogSettingsTemp)
                            If enableLogging Then
                                ' Enable logging - start the data logging session if not already started
                                If _loggingService IsNot Nothing AndAlso Not _loggingService.IsLogging Then
                                    ' Start new session with basic info
                                    Dim sessionName = SetupInfoTemp.WelvimexName & "_" & DateTime.Now.ToString("yyyy-MM-dd_HHmmss")
                                    _loggingService.StartSession(sessionName)
                                    ' Copied from the service right after starting so that the OK
                                    ' path below can tell a session is active.
                                    _currentSessionId = _loggingService.CurrentSessionId
                                End If
                            Else
                                ' Disable logging - stop the data logging session if active
                                If _loggingService IsNot Nothing AndAlso _loggingService.IsLogging Then
                                    _loggingService.StopSession()
                                    ' Resetting to 0 stops the OK path from updating the parameter
                                    ' config of a session that has ended.
                                    _currentSessionId = 0
                                End If
                            End If
                        End Sub)

                ' Nothing below runs on Cancel, so settings changed in the dialog are neither kept
                ' in DataLogSettingsTemp nor saved.
                If dialog.ShowDialog(Me) = DialogResult.OK Then
                    ' Get the updated settings
                    DataLogSettingsTemp = dialog.GetSettings()
                    StoreDataLogSettingsInMemory()

                    ' Save to database
                    If Not configManager.SaveConfiguration(SetupInfoTemp.WelvimexNumber, DataLogSettingsTemp, Nothing, Nothing) Then
                        ' A failed save only warns; the new settings are still applied in memory
                        ' below, so the running state and the database can differ until the next
                        ' successful save.
                        MessageBox.Show("Failed to save settings to database.", "Save Error",
                      MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                    If _loggingService IsNot Nothing Then
                        ' Store the updated settings in the logging service
                        _loggingService.RefreshDataLogSettings(DataLogSettingsTemp)
                    End If

                    ' Reload settings in data collector if available
                    If _dataCollector IsNot Nothing Then
                        _dataCollector.RefreshSettings()
                    End If

                    ' Update session parameter config if session is active
                    If _loggingService IsNot Nothing AndAlso _currentSessionId > 0 Then
                        _loggingService.UpdateSessionParameterConfig()
                    End If
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Data Logging Setup",
                       MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Lets the user pick an .encrypt file and decrypts it into the path held in DataLogFile. The
    ''' key comes from MainStartup.AuditPassword and the IV from the Password control's text, so
    ''' both must match the values used at encryption.
    ''' </summary>
    Private Sub DeCryptMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        'routine to decrypt WELVIMEX data files using the WELVIMEX Audit cryptid

        'encrypt or decrypt the results files

        OpenFD.Dispose()

        ' set the folder and file filters to match your project file types
        If DataLogFile <> "" Then
            OpenFD.InitialDirectory = Path.GetDirectoryName(DataLogFile)

        Else
            OpenFD.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments

        End If

        ' The title and filter are set again on every call, so the dialog always offers only
        ' .encrypt files.
        OpenFD.Title = "Open  Encrypted WELVIMEX Data Log File"

        OpenFD.Filter = "ENCRYPT Files|*.encrypt"

        ' Any result other than Cancel goes on to decrypt with the chosen file name.
        If OpenFD.ShowDialog() <> DialogResult.Cancel Then
            'keep the selected filename
            strFileToDecrypt = OpenFD.FileName

            ' the decrypted output goes to the data log file
            Dim strFilenameEncrypted As String = DataLogFile

            ' decrypt the selected file
            Call Security.EncryptOrDecryptFile(strFileToDecrypt, strFilenameEncrypted,
                                Key.CreateKey(MainStartup.AuditPassword),
                                IVector.CreateIV(Password.Text),
                                Security.CryptoAction.ActionDecrypt,
                                Me.ControlMain, True)
            OpenFD.Dispose()
        Else
            ' A cancelled pick reports it and leaves both DataLogFile and strFileToDecrypt
            ' unchanged.
            MsgBox("Open File Cancelled")
            OpenFD.Dispose()
            Exit Sub
        End If
    End Sub

End Class
