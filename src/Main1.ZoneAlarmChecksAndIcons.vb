Imports Profile.ConstDefs
Imports Profile.FCS_EventArgs

Partial Public Class Main1
    Inherits UserControl

    ''' <summary>
    ''' Holds one timestamped chart sample, naming the series and its X position; YValue stays as
    ''' text rather than a number.
    ''' </summary>
    Public Structure BufferedDataPoint
        Public Timestamp As DateTime
        Public SeriesName As String
        Public XValue As Integer
        Public YValue As String

        Public Sub New(seriesName As String, xVal As Integer, yVal As String, timestamp As DateTime)
            Me.SeriesName = seriesName
            Me.XValue = xVal
            Me.YValue = yVal
            Me.Timestamp = timestamp
        End Sub
    End Structure

    ' Soft Alarm related

    ' ============================================================================
    '  INNER CLASSES
    ' ============================================================================

    Private Structure ChartCoordinateData
        ''' <summary>
        ''' A plotted point together with an IsValid flag, so a sample that could not be converted
        ''' can be carried without being drawn.
        ''' </summary>
        Public XValue As DateTime
        Public YValue As Double
        Public IsValid As Boolean

        Public Sub New(x As DateTime, y As Double, valid As Boolean)
            XValue = x
            YValue = y
            IsValid = valid
        End Sub
    End Structure

    ''' <summary>
    ''' Snapshot form of one zone's alarm settings and reading, holding numbers where
    ''' ZoneAlarmConfig holds text.
    ''' </summary>
    Private Class ZoneAlarmData
        Public Property HighAlarmEnabled As Boolean
        Public Property LowAlarmEnabled As Boolean
        Public Property HighAlarmValue As Double
        Public Property LowAlarmValue As Double
        Public Property ProcessValue As Double
        Public Property AudibleEnabled As Boolean
        Public Property ZoneName As String
    End Class

    ' ============================================================================
    '  PARAMETERIZED SERIAL COMMUNICATION
    ' ============================================================================

    Private Function WriteRegisterBlock(startReg As Integer, regCount As Short, values() As Short) As Boolean
        ' Sets up a multi-register write on request 0 for regCount registers starting at startReg.
        ' If setup reports failure, nothing is loaded or sent and the method returns False.
        If ComPort.PresetMultipleRegisters(0, CShort(SetupInfoTemp.NetworkAddr), startReg, regCount, 25) = True Then
            ' Copies values(0) to values(regCount - 1) into the outgoing buffer. values must hold
            ' at least regCount entries, or indexing throws before anything is sent.
            For index = 0 To regCount - 1
                ComPort.Register(0, CShort(index)) = values(index)
            Next

            ' Sends the prepared request once. The result then comes from WaitFor.F4CommOK, so
            ' True means both setup and the reply check succeeded.
            ComPort.UpdateOnce(0)

            ' Wait for reply if needed
            WriteRegisterBlock = CBool(WaitFor.F4CommOK(ComPort))
        Else
            ' Setup failed, so there is no send and no wait.
            WriteRegisterBlock = False
        End If
    End Function

    ' ============================================================================
    '  ZONE ALARM MANAGEMENT
    ' ============================================================================

    Partial Public Class ZoneAlarmConfig

        ''' <summary>
        ''' The settings source and zone number are fixed at construction. Every property below
        ''' selects its field from them on each read.
        ''' </summary>
        Private ReadOnly _setupInfo As SetupInfo
        Private ReadOnly _zoneNumber As Integer

        Public Sub New(setupInfo As SetupInfo, zoneNumber As Integer)
            _setupInfo = setupInfo
            _zoneNumber = zoneNumber
        End Sub

        Public ReadOnly Property ZoneNumber As Integer
            Get
                Return _zoneNumber
            End Get
        End Property

        ''' <summary>
        ''' Zone numbers outside 1 to 6 fall to Case Else, which reports the alarm as disabled.
        ''' </summary>
        Public ReadOnly Property HighAlarmEnabled As Boolean
            Get
                Select Case _zoneNumber
                    Case 1 : Return CBool(_setupInfo.AlarmHighCkBx1)
                    Case 2 : Return CBool(_setupInfo.AlarmHighCkBx2)
                    Case 3 : Return CBool(_setupInfo.AlarmHighCkBx3)
                    Case 4 : Return CBool(_setupInfo.AlarmHighCkBx4)
                    Case 5 : Return CBool(_setupInfo.AlarmHighCkBx5)
                    Case 6 : Return CBool(_setupInfo.AlarmHighCkBx6)
                    Case Else : Return False
                End Select
            End Get
        End Property

        Public ReadOnly Property LowAlarmEnabled As Boolean
            Get
                Select Case _zoneNumber
                    Case 1 : Return CBool(_setupInfo.AlarmLowCkBx1)
                    Case 2 : Return CBool(_setupInfo.AlarmLowCkBx2)
                    Case 3 : Return CBool(_setupInfo.AlarmLowCkBx3)
                    Case 4 : Return CBool(_setupInfo.AlarmLowCkBx4)
                    Case 5 : Return CBool(_setupInfo.AlarmLowCkBx5)
                    Case 6 : Return CBool(_setupInfo.AlarmLowCkBx6)
                    Case Else : Return False
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Thresholds are returned as text and parsed by CheckHighAlarm and CheckLowAlarm. An
        ''' unknown zone yields "0", which parses cleanly to 0.
        ''' </summary>
        Public ReadOnly Property HighAlarmThreshold As String
            Get
                Select Case _zoneNumber
                    Case 1 : Return CStr(_setupInfo.AlarmHigh1)
                    Case 2 : Return CStr(_setupInfo.AlarmHigh2)
                    Case 3 : Return CStr(_setupInfo.AlarmHigh3)
                    Case 4 : Return CStr(_setupInfo.AlarmHigh4)
                    Case 5 : Return CStr(_setupInfo.AlarmHigh5)
                    Case 6 : Return CStr(_setupInfo.AlarmHigh6)
                    Case Else : Return "0"
                End Select
            End Get
        End Property

        Public ReadOnly Property LowAlarmThreshold As String
            Get
                Select Case _zoneNumber
                    Case 1 : Return CStr(_setupInfo.AlarmLow1)
                    Case 2 : Return CStr(_setupInfo.AlarmLow2)
                    Case 3 : Return CStr(_setupInfo.AlarmLow3)
                    Case 4 : Return CStr(_setupInfo.AlarmLow4)
                    Case 5 : Return CStr(_setupInfo.AlarmLow5)
                    Case 6 : Return CStr(_setupInfo.AlarmLow6)
                    Case Else : Return "0"
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Controls only the beep. The red box and labels appear whether or not this is set.
        ''' </summary>
        Public ReadOnly Property AudibleEnabled As Boolean
            Get
                Select Case _zoneNumber
                    Case 1 : Return CBool(_setupInfo.AudibleCkBx1)
                    Case 2 : Return CBool(_setupInfo.AudibleCkBx2)
                    Case 3 : Return CBool(_setupInfo.AudibleCkBx3)
                    Case 4 : Return CBool(_setupInfo.AudibleCkBx4)
                    Case 5 : Return CBool(_setupInfo.AudibleCkBx5)
                    Case 6 : Return CBool(_setupInfo.AudibleCkBx6)
                    Case Else : Return False
                End Select
            End Get
        End Property
    End Class

    ' ============================================================================
    '  ALARM STATE MANAGEMENT METHODS
    ' ============================================================================

    Public Class ZoneAlarmState

        ''' <summary>
        ''' Mutable per-zone alarm state shared by the check methods, the silence and clear
        ''' requests, and HasActiveAlarm. GetZoneAlarmState hands out this same object, not a copy.
        ''' </summary>
        Public Property ZoneNumber As Integer
        ''' <summary>
        ''' Set by ClearZoneAlarm to request that the indicators be reset. A check call that finds
        ''' the zone still in alarm sets it back to False.
        ''' </summary>
        Public Property HighAlarmClearFlag As Boolean = False
        Public Property LowAlarmClearFlag As Boolean = False
        ''' <summary>
        ''' Raised when the alarm trips and lowered only on the clearing path. HasActiveAlarm reads
        ''' this flag, so a zone stays active after the value recovers until a clear request is
        ''' processed.
        ''' </summary>
        Public Property LogHighAlarmFlag As Boolean = False
        Public Property LogLowAlarmFlag As Boolean = False
        ''' <summary>
        ''' Suppresses only the beep. A check method resets it on a call where its own limit is not
        ''' crossed and the other side's log flag is not raised.
        ''' </summary>
        Public Property AlarmSilenced As Boolean = False

        Public Sub New(zoneNum As Integer)
            ZoneNumber = zoneNum
        End Sub
    End Class

    ''' <summary>
    ''' Runs on each poll for one zone: it compares the value with the high limit, then either
    ''' raises the indicators or completes a pending clear. Any exception leaves state and visuals
    ''' as they were.
    ''' </summary>
    Private Sub CheckHighAlarm(config As ZoneAlarmConfig, state As ZoneAlarmState, processValue As Double, alarmGroupBox As SoftAlarms.GroupBoxShim, highAlarmLabel As Label)
        Try
            Dim highThreshold As Double = Convert.ToDouble(config.HighAlarmThreshold)
            ' The comparison is strict. With a limit of 100, a reading of 100 is normal and a
            ' reading of 100.1 alarms.
            If processValue > highThreshold Then
                ' HIGH ALARM - Process value exceeds threshold
                state.HighAlarmClearFlag = False
                state.LogHighAlarmFlag = True

                ' Audible alert
                If config.AudibleEnabled AndAlso Not state.AlarmSilenced Then
                    ' Beeps once per check call. While the alarm persists and has not been
                    ' silenced, every poll repeats the beep.
                    System.Console.Beep()
                End If

                ' Visual indicators
                If Not alarmGroupBox Is Nothing Then
                    alarmGroupBox.BackColor = Color.MistyRose
                End If
                If highAlarmLabel IsNot Nothing Then
                    highAlarmLabel.Visible = True
                End If
                ' This graphic is shared by all six zones. Any zone in alarm shows it, and any
                ' zone completing a clear hides it, until the next alarming check shows it again.
                AlarmGraphicPcBx.Visible = True

                ' Create log message
                Dim logMessage As String = $"{config.ZoneName} {config.ZoneNumber}:High Alarm-{DateTime.Now:HH:mm:ss}"

            Else
                ' Process value within normal range
                If Not state.LogLowAlarmFlag Then state.AlarmSilenced = False ' Reset silence when alarm condition clears
                ' Indicators are reset only after ClearZoneAlarm has set the flag and the value is
                ' back in range. A clear requested while the value is still high is discarded by
                ' the next in-alarm call.
                If state.HighAlarmClearFlag Then
                    ' Only process alarm clearing once per alarm event
                    If Not alarmGroupBox Is Nothing Then
                        alarmGroupBox.BackColor = Color.White
                    End If
                    ' Both flags are lowered together so that the reset runs once. HasActiveAlarm
                    ' then stops counting the high condition for this zone.
                    AlarmGraphicPcBx.Visible = False

                    state.HighAlarmClearFlag = False
                    state.LogHighAlarmFlag = False

                    If highAlarmLabel IsNot Nothing Then
                        highAlarmLabel.Visible = False
                    End If
                End If
            End If
        Catch ex As Exception
            ' If conversion fails, don't trigger any alarms
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors CheckHighAlarm using the low limit and the low flags. Its else branch also resets
    ''' AlarmSilenced.
    ''' </summary>
    Private Sub CheckLowAlarm(config As ZoneAlarmConfig, state As ZoneAlarmState, processValue As Double, alarmGroupBox As SoftAlarms.GroupBoxShim, lowAlarmLabel As Label)
        Try
            Dim lowThreshold As Double = Convert.ToDouble(config.LowAlarmThreshold)
            ' Strict comparison again. With a limit of 20, a reading of 20 is normal and 19.9
            ' alarms. A missing reading becomes 0 through GetZoneProcessValue, so it alarms
            ' whenever the limit is above 0.
            If processValue < lowThreshold Then
                ' LOW ALARM - Process value below threshold
                state.LowAlarmClearFlag = False
                state.LogLowAlarmFlag = True

                ' Audible alert
                If config.AudibleEnabled AndAlso Not state.AlarmSilenced Then
                    System.Console.Beep()
                End If

                ' Visual indicators
                If Not alarmGroupBox Is Nothing Then
                    alarmGroupBox.BackColor = Color.MistyRose
                End If
                If lowAlarmLabel IsNot Nothing Then
                    lowAlarmLabel.Visible = True
                End If
                AlarmGraphicPcBx.Visible = True
                ' Create log message
                Dim logMessage As String = $"{config.ZoneName} {config.ZoneNumber}:Low Alarm-{DateTime.Now:HH:mm:ss}"

            Else
                ' Process value within normal range
                If Not state.LogHighAlarmFlag Then state.AlarmSilenced = False ' Reset silence when alarm condition clears
                ' Same one-shot clear as the high path, driven by LowAlarmClearFlag. It shares the
                ' red box and graphic with the high path, so clearing low also resets visuals the
                ' high path set.
                If state.LowAlarmClearFlag Then
                    ' Only process alarm clearing once per alarm event
                    If Not alarmGroupBox Is Nothing Then
                        alarmGroupBox.BackColor = Color.White
                    End If
                    AlarmGraphicPcBx.Visible = False

                    state.LowAlarmClearFlag = False
                    state.LogLowAlarmFlag = False

                    If lowAlarmLabel IsNot Nothing Then
                        lowAlarmLabel.Visible = False
                    End If
                End If
            End If
        Catch ex As Exception
            ' If conversion fails, don't trigger any alarms
        End Try
    End Sub

    ''' <summary>
    ''' Returns 0 for an unknown zone, a blank or missing string, or text that does not parse.
    ''' Callers cannot tell any of these from a genuine reading of 0.
    ''' </summary>
    Private Function GetZoneProcessValue(zoneNumber As Integer) As Double
        Try
            Dim processValueString As String = ""

            ' Get the process value based on zone number
            Select Case zoneNumber
                Case 1 : processValueString = ZonePV1
                Case 2 : processValueString = ZonePV2
                Case 3 : processValueString = ZonePV3
                Case 4 : processValueString = ZonePV4
                Case 5 : processValueString = ZonePV5
                Case 6 : processValueString = ZonePV6
                Case Else : Return 0
            End Select

            ' Checking for empty text first means a blank value returns 0 without reaching the
            ' parse and its exception.
            If String.IsNullOrEmpty(processValueString) Then Return 0
            Return Convert.ToDouble(processValueString)
        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing for zones outside 1 to 6, or if reading SoftAlarms throws. The check methods
    ''' test for Nothing before touching the box.
    ''' </summary>
    Private Function GetAlarmGroupBox(zoneNumber As Integer) As SoftAlarms.GroupBoxShim
        Try
            Select Case zoneNumber
                Case 1 : Return SoftAlarms.AlarmGrpBx1
                Case 2 : Return SoftAlarms.AlarmGrpBx2
                Case 3 : Return SoftAlarms.AlarmGrpBx3
                Case 4 : Return SoftAlarms.AlarmGrpBx4
                Case 5 : Return SoftAlarms.AlarmGrpBx5
                Case 6 : Return SoftAlarms.AlarmGrpBx6
                Case Else : Return Nothing
            End Select
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same lookup pattern as GetAlarmGroupBox, returning the zone's high-alarm label or Nothing.
    ''' </summary>
    Private Function GetHighAlarmLabel(zoneNumber As Integer) As Label
        Try
            Select Case zoneNumber
                Case 1 : Return SoftAlarms.HighAlmLbl1
                Case 2 : Return SoftAlarms.HighAlmLbl2
                Case 3 : Return SoftAlarms.HighAlmLbl3
                Case 4 : Return SoftAlarms.HighAlmLbl4
                Case 5 : Return SoftAlarms.HighAlmLbl5
                Case 6 : Return SoftAlarms.HighAlmLbl6
                Case Else : Return Nothing
            End Select
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same lookup pattern as GetAlarmGroupBox, returning the zone's low-alarm label or Nothing.
    ''' </summary>
    Private Function GetLowAlarmLabel(zoneNumber As Integer) As Label
        Try
            Select Case zoneNumber
                Case 1 : Return SoftAlarms.LowAlmLbl1
                Case 2 : Return SoftAlarms.LowAlmLbl2
                Case 3 : Return SoftAlarms.LowAlmLbl3
                Case 4 : Return SoftAlarms.LowAlmLbl4
                Case 5 : Return SoftAlarms.LowAlmLbl5
                Case 6 : Return SoftAlarms.LowAlmLbl6
                Case Else : Return Nothing
            End Select
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' AndAlso stops evaluation before the array is indexed when the zone is out of range. An
    ''' unknown zone is ignored silently.
    ''' </summary>
    Public Sub SilenceZoneAlarm(zoneNumber As Integer)
        If zoneNumber >= 1 AndAlso zoneNumber <= 6 AndAlso _zoneAlarmStates(zoneNumber) IsNot Nothing Then
            ' Only the beep is muted. It stays muted until a check call finds that zone's value
            ' inside the limit it tests while the other side's log flag is not raised.
            _zoneAlarmStates(zoneNumber).AlarmSilenced = True
            SyncLegacyFlagsFromAlarmStates()
        End If
    End Sub

    ''' <summary>
    ''' Requests a reset of both high and low indicators. The reset itself happens in the check
    ''' methods on the next call where the value is in range.
    ''' </summary>
    Public Sub ClearZoneAlarm(zoneNumber As Integer)
        If zoneNumber >= 1 AndAlso zoneNumber <= 6 AndAlso _zoneAlarmStates(zoneNumber) IsNot Nothing Then
            _zoneAlarmStates(zoneNumber).HighAlarmClearFlag = True
            _zoneAlarmStates(zoneNumber).LowAlarmClearFlag = True
            ' Runs after both flags are set, so SyncLegacyFlagsFromAlarmStates sees the complete
            ' request.
            SyncLegacyFlagsFromAlarmStates()
        End If
    End Sub

    ''' <summary>
    ''' Returns the live state object, so changes the caller makes affect later checks. Zones
    ''' outside 1 to 6 give Nothing.
    ''' </summary>
    Public Function GetZoneAlarmState(zoneNumber As Integer) As ZoneAlarmState
        If zoneNumber >= 1 AndAlso zoneNumber <= 6 Then
            Return _zoneAlarmStates(zoneNumber)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' True if any zone has a high or low log flag raised. Slots that are Nothing are skipped, and
    ''' the first match returns at once.
    ''' </summary>
    Public Function HasActiveAlarm() As Boolean
        For i As Integer = 1 To 6
            If _zoneAlarmStates(i) IsNot Nothing Then
                If _zoneAlarmStates(i).LogHighAlarmFlag OrElse _zoneAlarmStates(i).LogLowAlarmFlag Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

#Region "Zoom Button Theme Icons"

    ''' <summary>
    ''' Repaint the zoom and data log icons for the current light or dark mode.
    ''' </summary>
    Public Sub UpdateAllThemeIcons()
        ' Both icon sets read ThemeManager.IsDarkMode, so calling this after a theme change
        ' repaints everything together.
        UpdateZoomButtonIcons()
        UpdateDataLogIcons()
    End Sub

    ''' <summary>
    ''' Builds fresh bitmaps sized to each button's current size. After a resize the icons do not
    ''' rescale until this is called again.
    ''' </summary>
    Public Sub UpdateZoomButtonIcons()
        Dim arrowColor, bgColor As Color

        ' Chooses one arrow colour and one background pair per theme. Both buttons share them, so
        ' they always match.
        If ThemeManager.IsDarkMode Then
            arrowColor = Color.FromArgb(164, 200, 225)  ' Muted blue arrow
            bgColor = Color.FromArgb(52, 73, 94)        ' Dark background
        Else
            arrowColor = Color.FromArgb(0, 51, 153)     ' Dark blue arrow
            bgColor = Color.FromArgb(240, 240, 240)     ' Light background
        End If

        ' Dispose old bitmaps if present
        If ZoomInButton.BackgroundImage IsNot Nothing Then
            ' Each rebuild creates new bitmaps, so the previous ones are disposed first to release
            ' their GDI handles.
            ZoomInButton.BackgroundImage.Dispose()
        End If
        If ZoomOutButton.BackgroundImage IsNot Nothing Then
            ZoomOutButton.BackgroundImage.Dispose()
        End If

        ' The final argument picks the direction: True draws inward arrows for zoom in, False
        ' draws outward arrows for zoom out.
        ZoomInButton.BackgroundImage = CreateZoomIcon(ZoomInButton.Width, ZoomInButton.Height, arrowColor, bgColor, True)
        ZoomOutButton.BackgroundImage = CreateZoomIcon(ZoomOutButton.Width, ZoomOutButton.Height, arrowColor, bgColor, False)
    End Sub

    ''' <summary>
    ''' Paints four diagonal arrows between the corners and the centre. Integer halving places the
    ''' centre, so for w = 33, cx = 16. The caller owns and disposes the returned bitmap.
    ''' </summary>
    Private Function CreateZoomIcon(w As Integer, h As Integer, arrowColor As Color, bgColor As Color, zoomIn As Boolean) As Bitmap
        Dim bmp As New Bitmap(w, h)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.Clear(bgColor)

            Dim cx As Integer = w \ 2
            Dim cy As Integer = h \ 2

            ' Arrow tip/tails offsets from center
            Dim inset As Integer = 7      ' Distance from edge to tail
            ' For a 32 by 32 button, cx = cy = 16. The top-left inward arrow runs from (7,7) to
            ' (11,11), and the top-right one from (25,7) to (21,11).
            Dim gap As Integer = 5        ' Distance from center to tip
            ' The head length is passed to DrawArrowLine, and its wings spread 0.75 of this to
            ' each side, so a 9-pixel head is 13.5 pixels wide at its base.
            Dim arrowHead As Integer = 9  ' Arrowhead size

            ' Round caps soften the line ends. The filled arrowhead covers the tip end.
            Using pen As New Pen(arrowColor, 2.0F)
                pen.StartCap = Drawing2D.LineCap.Round
                pen.EndCap = Drawing2D.LineCap.Round

                Using brush As New SolidBrush(arrowColor)
                    ' Only the tail and tip points swap between the two branches. The corner
                    ' offsets and centre gap stay the same.
                    If zoomIn Then
                        ' Arrows point INWARD toward center
                        ' Top-left arrow: tail at corner, tip near center
                        DrawArrowLine(g, pen, brush, inset, inset, cx - gap, cy - gap, arrowHead)
                        ' Top-right arrow: tail at corner, tip near center
                        DrawArrowLine(g, pen, brush, w - inset, inset, cx + gap, cy - gap, arrowHead)
                        ' Bottom-left arrow: tail at corner, tip near center
                        DrawArrowLine(g, pen, brush, inset, h - inset, cx - gap, cy + gap, arrowHead)
                        ' Bottom-right arrow: tail at corner, tip near center
                        DrawArrowLine(g, pen, brush, w - inset, h - inset, cx + gap, cy + gap, arrowHead)
                    Else
                        ' Arrows point OUTWARD toward corners
                        ' Top-left arrow: tail near center, tip at corner
                        DrawArrowLine(g, pen, brush, cx - gap, cy - gap, inset, inset, arrowHead)
                        ' Top-right arrow: tail near center, tip at corner
                        DrawArrowLine(g, pen, brush, cx + gap, cy - gap, w - inset, inset, arrowHead)
                        ' Bottom-left arrow: tail near center, tip at corner
                        DrawArrowLine(g, pen, brush, cx - gap, cy + gap, inset, h - inset, arrowHead)
                        ' Bottom-right arrow: tail near center, tip at corner
                        DrawArrowLine(g, pen, brush, cx + gap, cy + gap, w - inset, h - inset, arrowHead)
                    End If
                End Using
            End Using
        End Using
        ' The Graphics object is disposed by the Using block, but the bitmap is returned
        ' undisposed to the caller.
        Return bmp
    End Function

    ''' <summary>
    ''' Draws a line with arrowhead at the end point (x2, y2)
    ''' </summary>
    Private Sub DrawArrowLine(g As Graphics, pen As Pen, brush As SolidBrush, x1 As Single, y1 As Single, x2 As Single, y2 As Single, headSize As Single)
        ' Draw the main line
        g.DrawLine(pen, x1, y1, x2, y2)

        ' Calculate direction vector
        Dim dx As Single = x2 - x1
        ' The line is drawn before the length test, so a near-zero line still leaves a dot but
        ' gets no head.
        Dim dy As Single = y2 - y1
        Dim len As Single = CSng(Math.Sqrt(dx * dx + dy * dy))

        ' Stops here because dividing by a near-zero length would give unusable direction values.
        If len < 0.1F Then Return

        ' Normalize direction
        dx /= len
        ' This yields a unit vector along the line. For (0,0) to (10,0), dx = 1 and dy = 0.
        dy /= len

        ' Perpendicular vector for arrowhead wings
        Dim px As Single = -dy
        ' The direction is rotated 90 degrees to give the wing axis. For the example above, px = 0
        ' and py = 1.
        Dim py As Single = dx

        ' Arrowhead points at endpoint (x2, y2)
        Dim arrowPoints(2) As PointF
        arrowPoints(0) = New PointF(x2, y2)  ' Tip at endpoint
        ' Each wing base sits headSize back from the tip and 0.75 × headSize to one side. For
        ' (0,0) to (10,0) with size 9, the head points are (10,0), (1,6.75) and (1,−6.75).
        arrowPoints(1) = New PointF(x2 - dx * headSize + px * headSize * 0.75F, y2 - dy * headSize + py * headSize * 0.75F)
        arrowPoints(2) = New PointF(x2 - dx * headSize - px * headSize * 0.75F, y2 - dy * headSize - py * headSize * 0.75F)

        ' The head is filled with the brush rather than stroked, so its edges do not pick up the
        ' pen's round caps.
        g.FillPolygon(brush, arrowPoints)
    End Sub

#End Region

#Region "Data Log Pill Icons"

    ''' <summary>
    ''' Rebuilds the on and off log icons for the current theme, disposing the old images first.
    ''' </summary>
    Public Sub UpdateDataLogIcons()
        ' Dispose old images if present
        If DataLogPxBx.Image IsNot Nothing Then DataLogPxBx.Image.Dispose()
        If DataLogOffPxBx.Image IsNot Nothing Then DataLogOffPxBx.Image.Dispose()

        ' Use the PictureBox dimensions so the icon fills it exactly
        Dim w As Integer = DataLogPxBx.Width
        ' The size comes only from DataLogPxBx, so DataLogOffPxBx receives an icon of that size
        ' whatever its own dimensions.
        Dim h As Integer = DataLogPxBx.Height

        ' Both boxes are refreshed together, so toggling between them never shows icons from
        ' different themes.
        DataLogPxBx.Image = CreateDataLogIcon(w, h, True)
        DataLogOffPxBx.Image = CreateDataLogIcon(w, h, False)
    End Sub

    ''' <summary>
    ''' Creates a flat document icon with:
    ''' - Square body with fold on top-right corner
    ''' - Bold sans-serif "LOG" text centered in card
    ''' Green body (ON) or neutral gray body (OFF).
    ''' </summary>
    Private Function CreateDataLogIcon(w As Integer, h As Integer, isOn As Boolean) As Bitmap
        ' Returns a new bitmap owned by the caller, which UpdateDataLogIcons disposes on the next
        ' rebuild.
        Dim bmp As New Bitmap(w, h)

        ' Read once, so all colours in this icon come from the same theme even if the mode changes
        ' during drawing.
        Dim dark As Boolean = ThemeManager.IsDarkMode

        ' ---- Colors ----
        Dim bodyFill, bodyBorder, foldFill, textColor As Color
        ' Four colours are picked from on or off combined with dark or light. In light mode the
        ' border is darker than the fill, and in dark mode it is lighter.
        If isOn Then
            ' ON state: green document
            If dark Then
                bodyFill = Color.FromArgb(30, 120, 60)
                bodyBorder = Color.FromArgb(50, 170, 90)
                foldFill = Color.FromArgb(40, 150, 75)
                textColor = Color.FromArgb(200, 255, 210)
            Else
                bodyFill = Color.FromArgb(50, 160, 80)
                bodyBorder = Color.FromArgb(30, 120, 55)
                foldFill = Color.FromArgb(70, 190, 100)
                textColor = Color.White
            End If
        Else
            ' OFF state: neutral gray document
            If dark Then
                bodyFill = Color.FromArgb(70, 85, 100)
                bodyBorder = Color.FromArgb(110, 130, 150)
                foldFill = Color.FromArgb(90, 105, 120)
                textColor = Color.FromArgb(160, 175, 190)
            Else
                bodyFill = Color.FromArgb(180, 185, 190)
                bodyBorder = Color.FromArgb(130, 135, 140)
                foldFill = Color.FromArgb(200, 205, 210)
                textColor = Color.FromArgb(90, 95, 100)
            End If
        End If

        ' Everything is drawn inside this Using block, so the Graphics object is released before
        ' the bitmap is returned.
        Using g As Graphics = Graphics.FromImage(bmp)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
            ' A transparent clear lets the parent background show around the document outline and
            ' through the cut corner.
            g.Clear(Color.Transparent)

            ' The margin keeps the 1.2-pixel border inside the bitmap. The fold value sets both
            ' legs of the corner cut.
            Dim m As Integer = 2       ' margin from edge
            Dim fold As Integer = 8    ' fold size (corner cut on top-right)

            ' === Document body: rectangle with folded top-right corner ===
            Dim bx As Integer = m
            Dim by As Integer = m
            ' The minus 1 makes these the last drawable pixel. For a 32 by 32 box, rx = by2 = 29.
            Dim rx As Integer = w - m - 1
            Dim by2 As Integer = h - m - 1

            ' Path: start top-left, to top-right minus fold, then diagonal fold, then down, then bottom-left
            Using path As New Drawing2D.GraphicsPath()
                ' With w = 32 the top edge runs from x 2 to 21. The diagonal then goes from (21,2)
                ' to (29,10), cutting the top-right corner.
                path.AddLine(bx, by, rx - fold, by)          ' top edge
                path.AddLine(rx - fold, by, rx, by + fold)   ' fold diagonal
                path.AddLine(rx, by + fold, rx, by2)         ' right edge
                path.AddLine(rx, by2, bx, by2)               ' bottom edge
                ' Closing the figure adds the left edge back to the start, giving a five-sided
                ' outline.
                path.CloseFigure()

                ' Fill body
                Using fill As New SolidBrush(bodyFill)
                    g.FillPath(fill, path)
                End Using

                ' Subtle border
                Using border As New Pen(bodyBorder, 1.2F)
                    ' The border is drawn after the fill so the outline sits on top of the body
                    ' colour.
                    g.DrawPath(border, path)
                End Using
            End Using

            ' === Fold triangle (top-right corner) ===
            Dim foldPts() As Point = {
                New Point(rx - fold, by),
                New Point(rx - fold, by + fold),
                New Point(rx, by + fold)
            }
            ' The flap triangle (21,2), (21,10), (29,10) lies just inside the cut, drawn in the
            ' lighter fold colour.
            Using fBrush As New SolidBrush(foldFill)
                g.FillPolygon(fBrush, foldPts)
            End Using
            ' Fold triangle border
            Using foldBorder As New Pen(bodyBorder, 0.8F)
                ' The thinner 0.8 pen lets the flap edge read as a crease rather than a second
                ' outline.
                g.DrawPolygon(foldBorder, foldPts)
            End Using

            ' === Centered "LOG" text in card ===
            Using font As New Font("Segoe UI", 7.5F, FontStyle.Bold, GraphicsUnit.Point)
                ' The text area starts below the fold so the word stays clear of the corner. For
                ' 32 by 32 it is x 2, y 10, width 27, height 17.
                Dim textRect As New RectangleF(bx, by + fold, rx - bx, by2 - by - fold)
                Using sf As New StringFormat()
                    sf.Alignment = StringAlignment.Center
                    sf.LineAlignment = StringAlignment.Center
                    Using tBrush As New SolidBrush(textColor)
                        ' Centre alignment on both axes places "LOG" in the middle of that area.
                        ' The font is sized in points, so its pixel height depends on the bitmap
                        ' resolution.
                        g.DrawString("LOG", font, tBrush, textRect, sf)
                    End Using
                End Using
            End Using
        End Using

        ' This bitmap is assigned to a PictureBox's Image, and the previous one is disposed on the
        ' next rebuild.
        Return bmp
    End Function

#End Region

End Class
