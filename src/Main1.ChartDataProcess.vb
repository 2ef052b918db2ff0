Imports System.IO
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports ChartDirector
Imports System.Net.Mail
Imports System.Drawing.Printing
Imports System.IO.Ports
Imports Nancy.Json
Imports Nancy
Imports Nancy.ModelBinding
Imports Nancy.Hosting.Self
Imports UserManagement
Imports System.Data.SqlTypes
Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Calls the combo box's SelectionChangeCommitted handler directly, with ProfileCmBx as sender
    ''' and empty event arguments, so its code runs without the user committing a choice in the
    ''' list.
    ''' </summary>
    Private Sub FireSelectionChangeCommitted()
        Dim e As New System.EventArgs
        ProfileCmBx_SelectionChangeCommitted(ProfileCmBx, e)
    End Sub

    ''' <summary>
    ''' Probes write access by opening the file for append with no sharing and closing it at once.
    ''' FileMode.Append creates a missing file, and another open handle on it makes the open throw,
    ''' so the call logs a CheckAccess failure and returns False.
    ''' </summary>
    Private Function TryOpenFile(filePath As String) As Boolean
        Try
            Using fs As New FileStream(filePath, FileMode.Append, FileAccess.Write, FileShare.None)
                Return True ' File opened successfully
            End Using
        Catch ex As IOException
            ' Log the error using the MainStartup class
            MainStartup.Instance.LogFileOperation(filePath, "CheckAccess", False, ex.Message)
            Return False ' File could not be opened
        Catch ex As Exception
            ' Handle other possible exceptions
            MainStartup.Instance.LogFileOperation(filePath, "CheckAccess", False, ex.Message)
            Return False ' File could not be opened
        End Try
    End Function

    ''' <summary>
    ''' SeriesCount is not read here. profileStatus is compared against Running and Paused to decide
    ''' whether the profile's current-setpoint labels drive the band limits.
    ''' </summary>
    Public Sub ChartDataProcess(ByVal SeriesCount As Integer, ByVal profileStatus As String)
        Try

            ' The test uses SetupInfoTemp.ProfileUsed, not this control's own ProfileUsed field;
            ' any other status, or no profile, falls back to CurSPValue1.
            If SetupInfoTemp.ProfileUsed = True And (profileStatus = "Running" Or profileStatus = "Paused") Then
                SetpointTemperature = CurrentSetpoint1.Text
            Else
                SetpointTemperature = CurSPValue1.Text
            End If

            ' Keeps only digits, dots and minus signs, so 25.3 °C becomes 25.3 while a placeholder
            ' of --- stays ---. An empty result or a lone dot is forced to 0 below so Double.Parse
            ' later gets a number.
            SetpointTemperature = Regex.Replace(SetpointTemperature, "[^\d.-]", "")

            If SetpointTemperature = String.Empty Or SetpointTemperature = "." Then
                SetpointTemperature = "0"
            End If

            If SetupInfoTemp.ProfileUsed = True And (profileStatus = "Running" Or profileStatus = "Paused") Then
                SetpointTemperature2 = CurrentSetpoint2.Text
            Else
                SetpointTemperature2 = CurSPValue2.Text
            End If

            SetpointTemperature2 = Regex.Replace(SetpointTemperature2, "[^\d.-]", "")

            If SetpointTemperature2 = String.Empty Or SetpointTemperature2 = "." Then
                SetpointTemperature2 = "0"
            End If

            ' The power, limit and setpoint readings below are stripped the same way, but a lone
            ' dot becomes empty rather than 0, so an unreadable value stays non-numeric.
            TempHeatPwr = PIDHeatValue1.Text
            TempHeatPwr = Regex.Replace(TempHeatPwr, "[^\d.-]", "")


            If TempHeatPwr = "." Then
                TempHeatPwr = ""
            End If

            TempCoolPwr = PIDCoolValue1.Text
            TempCoolPwr = Regex.Replace(TempCoolPwr, "[^\d.-]", "")


            If TempCoolPwr = "." Then
                TempCoolPwr = ""
            End If

            HumHeatPwr = PIDHeatValue2.Text
            HumHeatPwr = Regex.Replace(HumHeatPwr, "[^\d.-]", "")


            If HumHeatPwr = "." Then
                HumHeatPwr = ""
            End If

            HumCoolPwr = PIDCoolValue2.Text
            HumCoolPwr = Regex.Replace(HumCoolPwr, "[^\d.-]", "")
            If HumCoolPwr = "." Then
                HumCoolPwr = ""
            End If

            Limit1 = LimitValue1.Text
            Limit1 = Regex.Replace(Limit1, "[^\d.-]", "")

            If Limit1 = "." Then
                Limit1 = ""
            End If

            Limit2 = LimitValue2.Text

            Limit2 = Regex.Replace(Limit2, "[^\d.-]", "")

            If Limit2 = "." Then
                Limit2 = ""
            End If

            Pwr3 = PIDHeatValue3.Text
            Pwr3 = Regex.Replace(Pwr3, "[^\d.-]", "")

            If Pwr3 = "." Then
                Pwr3 = ""
            End If

            CoolPwr3 = PIDCoolValue3.Text
            CoolPwr3 = Regex.Replace(CoolPwr3, "[^\d.-]", "")

            If CoolPwr3 = "." Then
                CoolPwr3 = ""
            End If

            Pwr4 = PIDHeatValue4.Text
            Pwr4 = Regex.Replace(Pwr4, "[^\d.-]", "")

            If Pwr4 = "." Then
                Pwr4 = ""
            End If

            CoolPwr4 = PIDCoolValue4.Text
            CoolPwr4 = Regex.Replace(CoolPwr4, "[^\d.-]", "")

            If CoolPwr4 = "." Then
                CoolPwr4 = ""
            End If

            ' Channel 0, or a channel number between 9 and 11 exclusive, picks Setpoint1 by
            ' control mode: Auto or Off read SPValue1, and any other mode reads PIDHeatValue1.
            ' Channels below 4 other than 0 take SPValue1 in the next block, and any other channel
            ' number leaves Setpoint1 as the previous call set it.
            If SetupInfoTemp.F4ChannelNumber = 0 Or ((SetupInfoTemp.F4ChannelNumber > 9) And (SetupInfoTemp.F4ChannelNumber < 11)) Then

                If ControlMode1 = "Auto" Or ControlMode1 = "Off" Then
                    Setpoint1 = SPValue1.Text
                    Setpoint1 = Regex.Replace(Setpoint1, "[^\d.-]", "")

                    If Setpoint1 = "." Then
                        Setpoint1 = ""
                    End If
                Else
                    Setpoint1 = PIDHeatValue1.Text
                    Setpoint1 = Regex.Replace(Setpoint1, "[^\d.-]", "")

                    If Setpoint1 = "." Then
                        Setpoint1 = ""
                    End If
                End If

            End If

            If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                Setpoint1 = SPValue1.Text
                Setpoint1 = Regex.Replace(Setpoint1, "[^\d.-]", "")

                If Setpoint1 = "." Then
                    Setpoint1 = ""
                End If
            End If

            ' This matches channel 0, channel 10 or any channel above 11, making the same Auto or
            ' Off choice between SPValue2 and PIDHeatValue2.
            If SetupInfoTemp.F4ChannelNumber = 0 Or ((SetupInfoTemp.F4ChannelNumber > 9) And (SetupInfoTemp.F4ChannelNumber <> 11)) Then
                If ControlMode2 = "Auto" Or ControlMode2 = "Off" Then
                    Setpoint2 = SPValue2.Text
                    Setpoint2 = Regex.Replace(Setpoint2, "[^\d.-]", "")


                    If Setpoint2 = "." Then
                        Setpoint2 = ""
                    End If
                Else
                    Setpoint2 = PIDHeatValue2.Text
                    Setpoint2 = Regex.Replace(Setpoint2, "[^\d.-]", "")


                    If Setpoint2 = "." Then
                        Setpoint2 = ""
                    End If
                End If
            End If

            ' Channel 20 also passes the block above, so this replaces any PIDHeatValue2 reading.
            ' On channel 20, Setpoint2 always comes from SPValue2 whatever ControlMode2 holds.
            If SetupInfoTemp.F4ChannelNumber = 20 Then
                Setpoint2 = SPValue2.Text
                Setpoint2 = Regex.Replace(Setpoint2, "[^\d.-]", "")


                If Setpoint2 = "." Then
                    Setpoint2 = ""
                End If
            End If
            ' Channels below 4 other than 0 read SPValue2, and channel numbers from 4 to 9, and 11,
            ' match none of the three blocks and keep the previous Setpoint2.
            If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                Setpoint2 = SPValue2.Text
                Setpoint2 = Regex.Replace(Setpoint2, "[^\d.-]", "")

                If Setpoint2 = "." Then
                    Setpoint2 = ""
                End If
            End If

            ' Zones 3 and 4 choose their setpoint by control mode alone, with no channel-number
            ' check.
            If ControlMode3 = "Auto" Or ControlMode3 = "Off" Then
                Setpoint3 = SPValue3.Text
                Setpoint3 = Regex.Replace(Setpoint3, "[^\d.-]", "")

                If Setpoint3 = "." Then
                    Setpoint3 = ""
                End If
            Else
                Setpoint3 = PIDHeatValue3.Text
                Setpoint3 = Regex.Replace(Setpoint3, "[^\d.-]", "")


                If Setpoint3 = "." Then
                    Setpoint3 = ""
                End If
            End If

            If ControlMode4 = "Auto" Or ControlMode4 = "Off" Then
                Setpoint4 = SPValue4.Text
                Setpoint4 = Regex.Replace(Setpoint4, "[^\d.-]", "")

                If Setpoint4 = "." Then
                    Setpoint4 = ""
                End If
            Else
                Setpoint4 = PIDHeatValue4.Text
                Setpoint4 = Regex.Replace(Setpoint4, "[^\d.-]", "")

                If Setpoint4 = "." Then
                    Setpoint4 = ""
                End If
            End If


            ' The current setpoints always come from the CurSPValue labels; only
            ' SetpointTemperature and SetpointTemperature2 switch to the profile labels.
            CurrentSP1 = CurSPValue1.Text
            CurrentSP1 = Regex.Replace(CurrentSP1, "[^\d.-]", "")

            If CurrentSP1 = "." Then
                CurrentSP1 = ""
            End If

            CurrentSP2 = CurSPValue2.Text
            CurrentSP2 = Regex.Replace(CurrentSP2, "[^\d.-]", "")

            If CurrentSP2 = "." Then
                CurrentSP2 = ""
            End If

            CurrentSP3 = CurSPValue3.Text
            CurrentSP3 = Regex.Replace(CurrentSP3, "[^\d.-]", "")

            If CurrentSP3 = "." Then
                CurrentSP3 = ""
            End If

            CurrentSP4 = CurSPValue4.Text
            CurrentSP4 = Regex.Replace(CurrentSP4, "[^\d.-]", "")

            If CurrentSP4 = "." Then
                CurrentSP4 = ""
            End If

            Dim CacheSize As Integer = Regex.CacheSize

            ' Incremented on every call, before the gate, so the first two calls never plot and
            ' show LoadingData, and the third call is the first that can draw.
            PlotCount = PlotCount + 1.0

            ' A reading blocks plotting only if it contains X while its label is visible, so a
            ' hidden label is ignored. The stripped strings hold only digits, dots and minus
            ' signs, so the X tests that can fail are those on the raw ZoneValue texts.
            If ((ZoneValue1.Text.Contains("X") = False) Or (ZoneValue1.Visible = False)) And ((ZoneValue2.Text.Contains("X") = False) Or (ZoneValue2.Visible = False)) And ((ZoneValue3.Text.Contains("X") = False) Or (ZoneValue3.Visible = False)) And ((ZoneValue4.Text.Contains("X") = False) Or (ZoneValue4.Visible = False)) And ((SetpointTemperature.Contains("X") = False) Or (CurrentSetpoint1.Visible = False)) And ((SetpointTemperature2.Contains("X") = False) Or (CurrentSetpoint2.Visible = False)) And ((TempHeatPwr.Contains("X") = False) Or (PIDHeatValue1.Visible = False)) And ((TempCoolPwr.Contains("X") = False) Or (PIDCoolValue1.Visible = False)) And ((HumHeatPwr.Contains("X") = False) Or (PIDHeatValue2.Visible = False)) And ((HumCoolPwr.Contains("X") = False) Or (PIDCoolValue2.Visible = False)) And ((Pwr3.Contains("X") = False) Or (PIDHeatValue3.Visible = False)) And ((Pwr4.Contains("X") = False) Or (PIDHeatValue4.Visible = False)) And ((CoolPwr3.Contains("X") = False) Or (PIDCoolValue3.Visible = False)) And ((CoolPwr4.Contains("X") = False) Or (PIDCoolValue4.Visible = False)) And ((Limit1.Contains("X") = False) Or (LimitValue1.Visible = False)) And ((Limit2.Contains("X") = False) Or (LimitValue2.Visible = False)) And ((Setpoint1.Contains("X") = False) Or (SPValue1.Visible = False)) And ((Setpoint2.Contains("X") = False) Or (SPValue2.Visible = False)) And ((Setpoint3.Contains("X") = False) Or (SPValue3.Visible = False)) And ((Setpoint4.Contains("X") = False) Or (SPValue4.Visible = False)) And ((CurrentSP1.Contains("X") = False) Or (CurSPValue1.Visible = False)) And ((CurrentSP2.Contains("X") = False) Or (CurSPValue2.Visible = False)) And ((CurrentSP3.Contains("X") = False) Or (CurSPValue3.Visible = False)) And ((CurrentSP4.Contains("X") = False) Or (CurSPValue4.Visible = False)) And PlotCount > 2 Then
                ' Alternates the recording label between Lime and DarkGreen on each plotted call,
                ' so it blinks at the plot rate; any other starting colour goes to Lime first.
                If ChartWriteLbl.ForeColor = System.Drawing.Color.Lime Then
                    ChartWriteLbl.ForeColor = System.Drawing.Color.DarkGreen
                Else
                    ChartWriteLbl.ForeColor = System.Drawing.Color.Lime
                End If


                ' A dash-only placeholder such as --- survives stripping and is skipped here,
                ' leaving the last band limits unchanged.
                If (SetpointTemperature.Contains("X") = False And SetpointTemperature.Contains("--") = False) Then
                    Try
                        ' A parse failure shows the string that failed and leaves ParsedSetpoint at
                        ' its earlier value.
                        ParsedSetpoint = Double.Parse(SetpointTemperature)
                    Catch ex As Exception
                        MessageBox.Show("Error2 String:" + SetpointTemperature)
                    End Try

                    Try
                        BandHigh = Double.Parse(SetupInfoTemp.BandHigh)
                    Catch ex As Exception
                        MessageBox.Show("Error3")
                        BandHigh = BandHigh - ParsedSetpoint
                    End Try

                    Try
                        BandLow = Double.Parse(SetupInfoTemp.BandLow)
                    Catch ex As Exception
                        MessageBox.Show("Error4")
                        BandLow = BandLow - ParsedSetpoint
                    End Try

                    ' The setup bands are offsets from the setpoint: with setpoint 25.0, BandHigh
                    ' 2 and BandLow -2, the limits become 27 and 23.
                    BandHigh = BandHigh + ParsedSetpoint
                    BandLow = BandLow + ParsedSetpoint

                    ' Convert.ToString and Double.Parse both use the current culture, so the
                    ' decimal separator in these texts follows the machine's settings.
                    BandHighTxt = Convert.ToString(BandHigh)
                    BandLowTxt = Convert.ToString(BandLow)

                End If

                ' Repeats the band calculation for the second setpoint, writing into the fields
                ' with suffix 2.
                If (SetpointTemperature2.Contains("X") = False And SetpointTemperature2.Contains("--") = False) Then
                    Try
                        ParsedSetpoint2 = Double.Parse(SetpointTemperature2)
                    Catch ex As Exception
                        MessageBox.Show("Error5 String:" + SetpointTemperature2)
                    End Try

                    Try
                        BandHigh2 = Double.Parse(SetupInfoTemp.BandHigh2)
                    Catch ex As Exception
                        MessageBox.Show("Error7")
                        BandHigh2 = BandHigh2 - ParsedSetpoint2
                    End Try

                    Try
                        BandLow2 = Double.Parse(SetupInfoTemp.BandLow2)
                    Catch ex As Exception
                        MessageBox.Show("Error6")
                        BandLow2 = BandLow2 - ParsedSetpoint2
                    End Try

                    BandHigh2 = BandHigh2 + ParsedSetpoint2
                    BandLow2 = BandLow2 + ParsedSetpoint2

                    BandHighTxt2 = Convert.ToString(BandHigh2)
                    BandLowTxt2 = Convert.ToString(BandLow2)
                End If

                Try
                    Dim EndChartUpdate As Boolean = (profileStatus = "Running" Or profileStatus = "Paused") And ((CurrentSetpoint1.Text <> "---" And CurrentSetpoint1.Text <> "----") Or (CurrentSetpoint2.Text <> "---" And CurrentSetpoint2.Text <> "----")) Or SetupInfoTemp.ProfileUsed = False
                    ' Any exception from WriteGraphPoints shows one message, and LoadingData is
                    ' still hidden below.
                    WriteGraphPoints(SetupInfoTemp)
                Catch ex As Exception
                    MessageBox.Show("Plotting points error")
                End Try
                LoadingData.Visible = False
            Else
                ' Shown whenever the gate fails, including the first two calls, until a call
                ' passes it.
                LoadingData.Visible = True
            End If
        Catch
            ' Catches anything outside the inner Try blocks, for example SetupInfoTemp not yet
            ' assigned, and ends the call after the message without updating LoadingData.
            MessageBox.Show("Error1")
        End Try
    End Sub

    Private Sub UpdateTrackBar(ByVal SeriesCount As Integer)
    End Sub

    ''' <summary>
    ''' Returns True with resultDateTime set only when GetDateTimeFromIndex succeeds for dataIndex,
    ''' which is passed as both of its index arguments. A False result from that call, or any
    ''' exception, returns False and leaves resultDateTime unchanged.
    ''' </summary>
    Private Function GetStartTimeForDisplay(ByVal dataIndex As Integer, ByRef resultDateTime As DateTime) As Boolean
        Try

            Dim DateTimeValue As DateTime
            Dim TimeInterval As DateTime

            If GetDateTimeFromIndex(dataIndex, dataIndex, DateTimeValue, TimeInterval) Then
                resultDateTime = DateTimeValue
                Return True
            End If
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Computes the sample standard deviation in one pass with a running mean, dividing by n minus
    ''' 1. For 2, 4, 6 the mean steps 2, 3, 4 and sum_squares steps 0, 2, 8, giving Sqrt(8 / 2) = 2.
    ''' </summary>
    Public Shared Function StandardDeviation(ByVal data() As Double) As Double
        ' Zero or one value has no spread under the n minus 1 divisor, so 0 is returned instead of
        ' dividing by zero.
        If data.Length <= 1 Then Return 0.0

        ' Calculate the mean.
        Dim mean As Double = 0.0
        Dim sum_squares As Double = 0.0
        Dim delta As Double
        For i As Integer = 0 To data.Length - 1
            delta = data(i) - mean
            ' The mean is updated before the product, so sum_squares gains delta times the
            ' distance from the new mean, building the squared deviations without a second pass
            ' over the data.
            mean += delta / (i + 1)
            sum_squares += delta * (data(i) - mean)
        Next i

        ' Return the standard deviation.
        Return Math.Sqrt(sum_squares / (data.Length - 1))
    End Function

    ''' <summary>
    ''' The chart's time stamps at two data indexes. False when there is no chart or no sample at
    ''' StartIndex.
    ''' </summary>
    Private Function GetDateTimeFromIndex(ByVal StartIndex As Integer, ByVal EndIndex As Integer, ByRef StartTime As DateTime, ByRef EndTime As DateTime) As Boolean
        If ChartManager Is Nothing Then Return False
        StartTime = ChartManager.GetTimestampAtIndex(StartIndex)
        EndTime = ChartManager.GetTimestampAtIndex(EndIndex)
        Return StartTime <> DateTime.MinValue
    End Function

End Class
