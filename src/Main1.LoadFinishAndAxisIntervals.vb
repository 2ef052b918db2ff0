Imports System.Configuration
Imports System.IO
Imports System.Threading
Imports System.Drawing.Imaging
Imports System.Net.Mail

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

#Region "Class Methods"

#Region "Setup Configuration"

    ''' <summary>
    ''' Sets the Ramp Time units
    ''' </summary>
    Private Sub ConfigureWELVIMEXRampUnits()
        Try

            ' **********************************************************************
            ' This gets the program Ramp Time Units
            ' **********************************************************************
            Dim tempProfile As Integer

            ' Cascade1Used picks which holding register holds the program units. The second read
            ' below uses a different pair of addresses for the same choice.
            If Cascade1Used = True Then

                tempProfile = 4056

            Else

                tempProfile = 2796

            End If

            ' Reads one register from the configured network address. UpdateOnce starts the
            ' exchange and WaitFor.F4CommOK gates use of the result, so Register(0, 0) is only
            ' read after a good reply.
            ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, tempProfile, 1, MainStartup.UpdateRate0)
            ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) = True Then

                'Is usually a real number with no decimals(x/HR) OR (X/MIN) 
                Dim tempValue As Integer = ComPort.Register(0, 0)

                ' A raw value of 57 selects per-minute units; every other value selects per-hour
                ' units. For example, with ProfileUnits1 = "DEG" and a reply of 57, the result is
                ' "DEG/MIN".
                If tempValue = 57 Then

                    RampTimeUnits1 = String.Format("{0}/MIN", ProfileUnits1)

                Else

                    RampTimeUnits1 = String.Format("{0}/HR", ProfileUnits1)

                End If

            End If

            ' **********************************************************************
            ' This gets the profile Ramp Time Units
            ' **********************************************************************
            If Cascade1Used = True Then

                tempProfile = 2796

            Else

                tempProfile = 2956

            End If

            ' Same read-update-wait sequence as above. It must run after the first read completes,
            ' because both reads share register slot 0 on the port.
            ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, tempProfile, 1, MainStartup.UpdateRate0)
            ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) = True Then

                'Is usually a real number with no decimals(x/HR) OR (X/MIN) 
                Dim tempValue2 As Integer = ComPort.Register(0, 0)

                ' Same 57 test as the program units, but applied to ProfileUnits2 so the profile
                ' rate can use its own unit name.
                If tempValue2 = 57 Then

                    RampTimeUnits2 = String.Format("{0}/MIN", ProfileUnits2)

                Else

                    RampTimeUnits2 = String.Format("{0}/HR", ProfileUnits2)

                End If

            End If

        Catch ex As Exception
        End Try
    End Sub


    Private Sub ConfigureDataLogInterval()
        ' Set data log interval
        If DataLogSettingsTemp.LogIntervalValue IsNot Nothing Then
            Dim logIntervalValue As Double = DataLogSettingsTemp.LogIntervalValue
            Dim dataTimerInterval As Integer

            ' Converts the logged value to timer milliseconds. For example, 2.5 with unit index 1
            ' (minutes) gives 2.5 × 1000 × 60 = 150000. CInt rounds fractional milliseconds to the
            ' nearest integer.
            Select Case DataLogSettingsTemp.UnitsCmboBx
                Case 0 ' Seconds
                    dataTimerInterval = CInt(logIntervalValue * 1000)
                Case 1 ' Minutes
                    dataTimerInterval = CInt(logIntervalValue * 1000 * 60)
                Case 2 ' Hours
                    dataTimerInterval = CInt(logIntervalValue * 1000 * 60 * 60)
                Case Else
                    ' An unit index other than 0, 1 or 2 ignores the logged value and uses 5000
                    ' ms.
                    dataTimerInterval = 5000 ' Default to 5 seconds
            End Select

            DataTimer.Interval = dataTimerInterval
        End If
    End Sub

    ''' <summary>
    ''' Runs the final setup steps in order: batch data, profile list, database login, axis format
    ''' and analog titles. Then it swaps the setup graph for this control and sets the auto-scale
    ''' label visibility.
    ''' </summary>
    Private Sub PerformFinalUIUpdates()
        ' Load batch information
        LoadBatchInformation()

        ' Configure program names dropdown (PM Profile)
        ConfigurePMProfileList()

        ' Configure database login
        ConfigureDatabaseLogin()

        ConfigureChartYAxisFormat()

        If SetupInfoTemp.AnalogLoad = True Then

            ' Titles and shows the analog group that matches this control's Name, only when analog
            ' loading is enabled in setup.
            SetNameText()

        End If

        ' Close setup graph and show main control
        SetupGraph.Close()
        Me.Show()

        ' Set up analog form
        Analog.TopMost = True

        ' =====================================================================
        ' Show auto-scale button labels only when the channel is active
        ' and its axis is assigned
        ' =====================================================================
        Try
            Dim cs = ChartAppearanceSettings.FromSetupInfo(SetupInfoTemp)
            Dim leftVisible As Boolean = False
            Dim rightVisible As Boolean = False
            Dim left2Visible As Boolean = False
            Dim right2Visible As Boolean = False
            ' Collects which of the four axes (0 left, 1 right, 2 second left, 3 second right) has
            ' at least one active channel. A channel missing from SeriesVisible counts as active.
            ' Axis indexes outside 0 to 3 are ignored.
            For Each kvp As KeyValuePair(Of String, Integer) In cs.AxisAssignments
                Dim channelActive As Boolean = True
                If cs.SeriesVisible.ContainsKey(kvp.Key) Then channelActive = cs.SeriesVisible(kvp.Key)
                If channelActive Then
                    Select Case kvp.Value
                        Case 0
                            leftVisible = True
                        Case 1
                            rightVisible = True
                        Case 2
                            left2Visible = True
                        Case 3
                            right2Visible = True
                    End Select
                End If
            Next

            ' A label shows only when its axis has an active channel and auto-scale is on for that
            ' axis. Any exception in this block leaves the labels as they were.
            LAutoScaleLbl.Visible = leftVisible AndAlso cs.LeftAutoScale
            RAutoScaleLbl.Visible = rightVisible AndAlso cs.RightAutoScale
            L2AutoScaleLbl.Visible = left2Visible AndAlso cs.Left2AutoScale
            R2AutoScaleLbl.Visible = right2Visible AndAlso cs.Right2AutoScale
        Catch ex As Exception
        End Try
        ' =====================================================================

    End Sub


    Private Sub SetNameText()
        ' Matching is on the exact Name string "ControlMain1" through "ControlMain25". Any other
        ' name leaves every analog group untouched.
        Select Case Me.Name
            Case "ControlMain1"
                IAnalog1.Text = "Analog Inputs 1"
                IAnalog1.Show()
            Case "ControlMain2"
                IAnalog2.Text = "Analog Inputs 2"
                IAnalog2.Show()
            Case "ControlMain3"
                IAnalog3.Text = "Analog Inputs 3"
                IAnalog3.Show()
            Case "ControlMain4"
                IAnalog4.Text = "Analog Inputs 4"
                IAnalog4.Show()
            Case "ControlMain5"
                IAnalog5.Text = "Analog Inputs 5"
                IAnalog5.Show()
            Case "ControlMain6"
                IAnalog6.Text = "Analog Inputs 6"
                IAnalog6.Show()
            Case "ControlMain7"
                IAnalog7.Text = "Analog Inputs 7"
                IAnalog7.Show()
            Case "ControlMain8"
                IAnalog8.Text = "Analog Inputs 8"
                IAnalog8.Show()
            Case "ControlMain9"
                IAnalog9.Text = "Analog Inputs 9"
                IAnalog9.Show()
            Case "ControlMain10"
                IAnalog10.Text = "Analog Inputs 10"
                IAnalog10.Show()
            Case "ControlMain11"
                IAnalog11.Text = "Analog Inputs 11"
                IAnalog11.Show()
            Case "ControlMain12"
                IAnalog12.Text = "Analog Inputs 12"
                IAnalog12.Show()
            Case "ControlMain13"
                IAnalog13.Text = "Analog Inputs 13"
                IAnalog13.Show()
            Case "ControlMain14"
                IAnalog14.Text = "Analog Inputs 14"
                IAnalog14.Show()
            Case "ControlMain15"
                IAnalog15.Text = "Analog Inputs 15"
                IAnalog15.Show()
            Case "ControlMain16"
                IAnalog16.Text = "Analog Inputs 16"
                IAnalog16.Show()
            Case "ControlMain17"
                IAnalog17.Text = "Analog Inputs 17"
                IAnalog17.Show()
            Case "ControlMain18"
                IAnalog18.Text = "Analog Inputs 18"
                IAnalog18.Show()
            Case "ControlMain19"
                IAnalog19.Text = "Analog Inputs 19"
                IAnalog19.Show()
            Case "ControlMain20"
                IAnalog20.Text = "Analog Inputs 20"
                IAnalog20.Show()
            Case "ControlMain21"
                IAnalog21.Text = "Analog Inputs 21"
                IAnalog21.Show()
            Case "ControlMain22"
                IAnalog22.Text = "Analog Inputs 22"
                IAnalog22.Show()
            Case "ControlMain23"
                IAnalog23.Text = "Analog Inputs 23"
                IAnalog23.Show()
            Case "ControlMain24"
                IAnalog24.Text = "Analog Inputs 24"
                IAnalog24.Show()
            Case "ControlMain25"
                IAnalog25.Text = "Analog Inputs 25"
                IAnalog25.Show()
        End Select
    End Sub

    Private Sub LoadBatchInformation()
        ' Load batch information
        If SetupInfoTemp.BatchTable IsNot Nothing Then
            Try
                Dim batchDS As New DataSet()
                ' BatchTable is cast to String and parsed as XML into a fresh DataSet. Only the
                ' first resulting table is kept.
                Using reader As New StringReader(CType(SetupInfoTemp.BatchTable, String))
                    batchDS.ReadXml(reader)
                End Using
                If batchDS.Tables.Count > 0 Then
                    BatchInfo = batchDS.Tables(0)
                End If
            Catch ex As Exception
                ' Silently fail, batch info is optional
            End Try
        End If
    End Sub

    Private Sub ConfigurePMProfileList()
        ' Both bounds are integer comparisons, so only channel number 10 passes. Channel 20 only
        ' selects the first entry if the list already holds items; every other channel does
        ' nothing.
        If Me.SetupInfoTemp.F4ChannelNumber > 9 And Me.SetupInfoTemp.F4ChannelNumber < 11 Then
            ' Populate program names
            Dim i As Integer = 0
            Do
                If ProfileNameArray(i) <> "" Then
                    ' Entries are shown with their one-based slot number, such as "3:Soak" for
                    ' index 2. Skipped blank slots leave gaps in the numbering.
                    ProfileCmBx.Items.Add($"{i + 1}:{ProfileNameArray(i)}")
                End If

                i = i + 1
            Loop Until i > 39

            ' Set program selection to first item on list only if there are available PM Programs
            If ProfileCmBx.Items.Count > 0 Then

                ' The first item is selected only when at least one name was added, because
                ' setting SelectedIndex to 0 on an empty ComboBox throws.
                ProfileCmBx.SelectedIndex = 0

            End If
        ElseIf Me.SetupInfoTemp.F4ChannelNumber = 20 Then

            ' Set program selection to first item on list only if there are available PM Programs
            If ProfileCmBx.Items.Count > 0 Then

                ProfileCmBx.SelectedIndex = 0

            End If

        End If
    End Sub


    Private Sub ConfigureDatabaseLogin()
        ' Login to database if automatic login was enabled
        If Me.SetupInfoTemp.LoginDBCkBx Then

            ' The form is shown first because Button.PerformClick raises Click only when the
            ' button can be selected, which needs it visible. SQLFlag is already True when any
            ' Click handler runs.
            Database.Show()
            SQLFlag = True
            Database.LoginBtn.PerformClick()
            Database.Hide()

        End If

    End Sub


    Public Sub ConfigureChartYAxisFormat()

    End Sub

    ''' <summary>
    ''' Rounds an interval up to the next 1, 2, 5 or 10 step of its power of ten, never below
    ''' minInterval. For example, raw 37 with min 0.5 gives magnitude 10, normalized 3.7, nice 5,
    ''' result 50. Both arguments must be positive for Log10 to give a finite magnitude.
    ''' </summary>
    Public Function CalculateNiceInterval(rawInterval As Double, minInterval As Double) As Double
        If rawInterval < minInterval Then
            ' Clamping first means the magnitude is taken from the larger of the two values.
            rawInterval = minInterval
        End If

        ' Find the order of magnitude
        Dim magnitude As Double = Math.Pow(10, Math.Floor(Math.Log10(rawInterval)))
        Dim normalized As Double = rawInterval / magnitude

        ' Choose a "nice" interval based on the normalized value
        Dim niceInterval As Double
        ' Because nice is always at least normalized, the scaled result is never below the clamped
        ' raw value except through floating-point rounding.
        If normalized <= 1 Then
            niceInterval = 1
        ElseIf normalized <= 2 Then
            niceInterval = 2
        ElseIf normalized <= 5 Then
            niceInterval = 5
        Else
            niceInterval = 10
        End If

        ' Calculate the final interval by scaling back by the original magnitude
        Dim finalInterval As Double = niceInterval * magnitude

        ' Ensure the interval is not smaller than the minimum allowed
        If finalInterval < minInterval Then
            ' Tries 1, 2, 5, 10, 20, 50 and 100 times minInterval's power of ten and keeps the
            ' first one at or above minInterval. For example, a min of 0.3 uses magnitude 0.1,
            ' rejects 0.1 and 0.2, and returns 0.5.
            finalInterval = minInterval
            ' Find the next nice interval that is not smaller than minInterval
            Dim minMagnitude As Double = Math.Pow(10, Math.Floor(Math.Log10(minInterval)))
            Dim candidateIntervals As Integer() = {1, 2, 5, 10, 20, 50, 100}
            For Each candidate In candidateIntervals
                Dim candidateInterval As Double = candidate * minMagnitude
                If candidateInterval >= minInterval Then
                    finalInterval = candidateInterval
                    Exit For
                End If
            Next
        End If

        Return finalInterval
    End Function

    ''' <summary>
    ''' Steps one place up the 1-2-5 ladder. For example, 3 gives 5, 5 gives 10 and 10 gives 20
    ''' (magnitude 10, normalized 1, next 2). The result is floored at minInterval. currentInterval
    ''' must be positive.
    ''' </summary>
    Public Function GetNextNiceInterval(currentInterval As Double, minInterval As Double) As Double
        Dim magnitude As Double = Math.Pow(10, Math.Floor(Math.Log10(currentInterval)))
        Dim normalized As Double = currentInterval / magnitude

        Dim nextNiceInterval As Double
        If normalized < 2 Then
            nextNiceInterval = 2
        ElseIf normalized < 5 Then
            nextNiceInterval = 5
        ElseIf normalized < 10 Then
            nextNiceInterval = 10
        Else
            ' Reached only when normalized is 10 or more through floating-point error. It moves to
            ' 1 at the next power of ten.
            magnitude *= 10
            nextNiceInterval = 1
        End If

        Dim finalInterval As Double = nextNiceInterval * magnitude
        Return Math.Max(finalInterval, minInterval)
    End Function

    ''' <summary>
    ''' Steps one place down the 1-2-5 ladder, mirroring GetNextNiceInterval. For example, 7 gives
    ''' 5, 5 gives 2, 2 gives 1 and 10 gives 5. The result is floored at minInterval, so repeated
    ''' calls stop there.
    ''' </summary>
    Public Function GetPreviousNiceInterval(currentInterval As Double, minInterval As Double) As Double
        Dim magnitude As Double = Math.Pow(10, Math.Floor(Math.Log10(currentInterval)))
        Dim normalized As Double = currentInterval / magnitude

        Dim prevNiceInterval As Double
        If normalized > 5 Then
            prevNiceInterval = 5
        ElseIf normalized > 2 Then
            prevNiceInterval = 2
        ElseIf normalized > 1 Then
            prevNiceInterval = 1
        Else
            ' At an exact power of ten (normalized 1), it drops to 5 at the next lower power. For
            ' example, 1 becomes 0.5.
            magnitude /= 10
            prevNiceInterval = 5
        End If

        Dim finalInterval As Double = prevNiceInterval * magnitude
        Return Math.Max(finalInterval, minInterval)
    End Function


#End Region

#End Region


End Class
