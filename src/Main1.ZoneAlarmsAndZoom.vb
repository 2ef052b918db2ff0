Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    ' Global variables

	''' <summary>
	''' Only the exact, case-sensitive text "YES" counts as enabled. A zone number outside 1–8 or a
	''' missing SetupInfoTemp gives False.
	''' </summary>
	Private Function IsZoneEnabled(zoneNumber As Integer) As Boolean
		Try
			Select Case zoneNumber
				Case 1 : Return SetupInfoTemp.ZoneButton1 = "YES"
				Case 2 : Return SetupInfoTemp.ZoneButton2 = "YES"
				Case 3 : Return SetupInfoTemp.ZoneButton3 = "YES"
				Case 4 : Return SetupInfoTemp.ZoneButton4 = "YES"
				Case 5 : Return SetupInfoTemp.ZoneButton5 = "YES"
				Case 6 : Return SetupInfoTemp.ZoneButton6 = "YES"
				Case 7 : Return SetupInfoTemp.ZoneButton7 = "YES"
				Case 8 : Return SetupInfoTemp.ZoneButton8 = "YES"
				Case Else : Return False
			End Select
		Catch ex As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' The high check runs before the low check for the same snapshot. Exceptions from either check
	''' are swallowed, so one bad zone never stops the caller's loop over the other zones.
	''' </summary>
	Private Sub ProcessZoneAlarm(zoneNumber As Integer)
		Try
			Dim zoneData = GetZoneAlarmData(zoneNumber)
			' Nothing means the zone number was outside 1–8, or a limit or reading failed to
			' convert.
			If zoneData Is Nothing Then Return

			' Check high alarm
			If zoneData.HighAlarmEnabled Then
				ProcessHighAlarm(zoneNumber, zoneData)
			End If

			' Check low alarm
			If zoneData.LowAlarmEnabled Then
				ProcessLowAlarm(zoneNumber, zoneData)
			End If

		Catch ex As Exception
		End Try
	End Sub

	' 8. Alarm Data Retrieval
	' ======================

	Private Function GetZoneAlarmData(zoneNumber As Integer) As ZoneAlarmData
		Try
			' A fresh snapshot is built on every call. Later changes to the fields do not affect a
			' check that is already running.
			Dim data As New ZoneAlarmData()

			Select Case zoneNumber
				Case 1
					data.HighAlarmEnabled = SetupInfoTemp.AlarmHighCkBx1
					data.LowAlarmEnabled = SetupInfoTemp.AlarmLowCkBx1
					' If any one of the three conversions throws, the catch returns Nothing and
					' the zone is not checked at all, even if the other two values are valid.
					data.HighAlarmValue = Convert.ToDouble(SetupInfoTemp.AlarmHigh1)
					data.LowAlarmValue = Convert.ToDouble(SetupInfoTemp.AlarmLow1)
					data.ProcessValue = Convert.ToDouble(ZonePV1)
					data.AudibleEnabled = SetupInfoTemp.AudibleCkBx1
					data.ZoneName = SetupInfoTemp.ZoneName1

				Case 2
					data.HighAlarmEnabled = SetupInfoTemp.AlarmHighCkBx2
					data.LowAlarmEnabled = SetupInfoTemp.AlarmLowCkBx2
					data.HighAlarmValue = Convert.ToDouble(SetupInfoTemp.AlarmHigh2)
					data.LowAlarmValue = Convert.ToDouble(SetupInfoTemp.AlarmLow2)
					data.ProcessValue = Convert.ToDouble(ZonePV2)
					data.AudibleEnabled = SetupInfoTemp.AudibleCkBx2
					data.ZoneName = SetupInfoTemp.ZoneName2

				Case 3
					data.HighAlarmEnabled = SetupInfoTemp.AlarmHighCkBx3
					data.LowAlarmEnabled = SetupInfoTemp.AlarmLowCkBx3
					data.HighAlarmValue = Convert.ToDouble(SetupInfoTemp.AlarmHigh3)
					data.LowAlarmValue = Convert.ToDouble(SetupInfoTemp.AlarmLow3)
					data.ProcessValue = Convert.ToDouble(ZonePV3)
					data.AudibleEnabled = SetupInfoTemp.AudibleCkBx3
					data.ZoneName = SetupInfoTemp.ZoneName3

				Case 4
					data.HighAlarmEnabled = SetupInfoTemp.AlarmHighCkBx4
					data.LowAlarmEnabled = SetupInfoTemp.AlarmLowCkBx4
					data.HighAlarmValue = Convert.ToDouble(SetupInfoTemp.AlarmHigh4)
					data.LowAlarmValue = Convert.ToDouble(SetupInfoTemp.AlarmLow4)
					data.ProcessValue = Convert.ToDouble(ZonePV4)
					data.AudibleEnabled = SetupInfoTemp.AudibleCkBx4
					data.ZoneName = SetupInfoTemp.ZoneName4

				Case 5
					data.HighAlarmEnabled = SetupInfoTemp.AlarmHighCkBx5
					data.LowAlarmEnabled = SetupInfoTemp.AlarmLowCkBx5
					data.HighAlarmValue = Convert.ToDouble(SetupInfoTemp.AlarmHigh5)
					data.LowAlarmValue = Convert.ToDouble(SetupInfoTemp.AlarmLow5)
					data.ProcessValue = Convert.ToDouble(ZonePV5)
					data.AudibleEnabled = SetupInfoTemp.AudibleCkBx5
					data.ZoneName = SetupInfoTemp.ZoneName5

				Case 6
					data.HighAlarmEnabled = SetupInfoTemp.AlarmHighCkBx6
					data.LowAlarmEnabled = SetupInfoTemp.AlarmLowCkBx6
					data.HighAlarmValue = Convert.ToDouble(SetupInfoTemp.AlarmHigh6)
					data.LowAlarmValue = Convert.ToDouble(SetupInfoTemp.AlarmLow6)
					data.ProcessValue = Convert.ToDouble(ZonePV6)
					data.AudibleEnabled = SetupInfoTemp.AudibleCkBx6
					data.ZoneName = SetupInfoTemp.ZoneName6

				Case 7
					data.HighAlarmEnabled = SetupInfoTemp.AlarmHighCkBx7
					data.LowAlarmEnabled = SetupInfoTemp.AlarmLowCkBx7
					data.HighAlarmValue = Convert.ToDouble(SetupInfoTemp.AlarmHigh7)
					data.LowAlarmValue = Convert.ToDouble(SetupInfoTemp.AlarmLow7)
					data.ProcessValue = Convert.ToDouble(ZonePV7)
					data.AudibleEnabled = SetupInfoTemp.AudibleCkBx7
					data.ZoneName = SetupInfoTemp.ZoneName7

				Case 8
					data.HighAlarmEnabled = SetupInfoTemp.AlarmHighCkBx8
					data.LowAlarmEnabled = SetupInfoTemp.AlarmLowCkBx8
					data.HighAlarmValue = Convert.ToDouble(SetupInfoTemp.AlarmHigh8)
					data.LowAlarmValue = Convert.ToDouble(SetupInfoTemp.AlarmLow8)
					data.ProcessValue = Convert.ToDouble(ZonePV8)
					data.AudibleEnabled = SetupInfoTemp.AudibleCkBx8
					data.ZoneName = SetupInfoTemp.ZoneName8

				' Zone numbers outside 1–8 produce no snapshot.
				Case Else
					Return Nothing
			End Select

			Return data
		Catch ex As Exception
			Return Nothing
		End Try
	End Function

	' 9. Individual Alarm Processing
	' ==============================

	Private Sub ProcessHighAlarm(zoneNumber As Integer, zoneData As ZoneAlarmData)
		Try
			' The comparison is strict. With a limit of 250, a reading of 250 is normal and 250.1
			' alarms.
			If zoneData.ProcessValue > zoneData.HighAlarmValue Then
				' High alarm condition
				SetHighAlarmFlags(zoneNumber, True, True)

				' Play beep if enabled and not silenced
				If zoneData.AudibleEnabled AndAlso Not GetAlarmSilence(zoneNumber) Then
					' The beep repeats on every pass while the reading stays above the limit,
					' until the zone is silenced or the audible box is cleared.
					Console.Beep()
				End If

				String.Format("{0} {1}:High Alarm - {2}", zoneData.ZoneName, zoneNumber, Time)

				' Update UI
				SetAlarmUIState(zoneNumber, True, True, False)

			Else
				' Process value normal
				If Not (zoneData.LowAlarmEnabled AndAlso zoneData.ProcessValue < zoneData.LowAlarmValue) Then
					SetAlarmSilence(zoneNumber, False)
				End If

				' Clear high alarm if set
				If GetHighAlarmClearFlag(zoneNumber) Then
					' This only runs when a latch is set, so a zone that stays normal does not
					' trigger repeated UI updates.
					SetHighAlarmFlags(zoneNumber, False, False)
					SetAlarmUIState(zoneNumber, False, True, False)
				End If
			End If
		Catch ex As Exception
		End Try
	End Sub

	Private Sub ProcessLowAlarm(zoneNumber As Integer, zoneData As ZoneAlarmData)
		Try
			' The comparison is strict. With a limit of 100, a reading of 100 is normal and 99.9
			' alarms.
			If zoneData.ProcessValue < zoneData.LowAlarmValue Then
				' Low alarm condition
				SetLowAlarmFlags(zoneNumber, True, True)

				' Play beep if enabled and not silenced
				If zoneData.AudibleEnabled AndAlso Not GetAlarmSilence(zoneNumber) Then
					' The beep repeats on every pass while the reading stays below the limit,
					' unless the shared silence flag is set.
					Console.Beep()
				End If

				String.Format("{0} {1}:Low Alarm - {2}", zoneData.ZoneName, zoneNumber, Time)

				' Update UI
				SetAlarmUIState(zoneNumber, True, False, True)

			Else
				' Process value normal
				If Not (zoneData.HighAlarmEnabled AndAlso zoneData.ProcessValue > zoneData.HighAlarmValue) Then
					SetAlarmSilence(zoneNumber, False)
				End If

				' Clear low alarm if set
				If GetLowAlarmClearFlag(zoneNumber) Then
					SetLowAlarmFlags(zoneNumber, False, False)
					' The UI arguments mirror the alarm branch, with isActive False and only
					' isLowAlarm True.
					SetAlarmUIState(zoneNumber, False, False, True)
				End If
			End If
		Catch ex As Exception
		End Try
	End Sub

	' 10. UI Update Functions
	' =======================

	Private Sub SetAlarmUIState(zoneNumber As Integer, isActive As Boolean, isHighAlarm As Boolean, isLowAlarm As Boolean)
		Try
			' UI work is routed through SafeInvokeUI so it runs on the control's own thread even
			' when alarms are checked from a worker thread.
			SafeInvokeUI(Sub()
						 End Sub)
		Catch ex As Exception
		End Try
	End Sub

	' 11. Open Loop Error Processing
	' ==============================

	Private Sub ProcessOpenLoopAlarms()
		Try
			' The checks are independent, so with all four flags set a single call gives four
			' beeps in a row.
			If OpenLoopAlarmEnable1 Then Console.Beep()
			If OpenLoopAlarmEnable2 Then Console.Beep()
			If OpenLoopAlarmEnable3 Then Console.Beep()
			If OpenLoopAlarmEnable4 Then Console.Beep()
		Catch ex As Exception
		End Try
	End Sub

	' 12. Flag Management Functions
	' =============================

	Private Sub SafeInvokeUI(action As Action)
		Try
			' From a non-UI thread, Invoke marshals the action and blocks until it finishes. On
			' the UI thread it runs directly. Exceptions from the action are swallowed either way.
			If Me.InvokeRequired Then
				Me.Invoke(action)
			Else
				action()
			End If
		Catch ex As Exception
		End Try
	End Sub

    ''' <summary>
    ''' Zone numbers outside 1–8 match no case and change nothing.
    ''' </summary>
    Private Sub SetHighAlarmFlags(zoneNumber As Integer, clearFlag As Boolean, logFlag As Boolean)
		Select Case zoneNumber
			Case 1
				HighAlarmClearFlg1 = clearFlag
				LogHighAlarmFlg1 = logFlag
			Case 2
				HighAlarmClearFlg2 = clearFlag
				LogHighAlarmFlg2 = logFlag
			Case 3
				HighAlarmClearFlg3 = clearFlag
				LogHighAlarmFlg3 = logFlag
			Case 4
				HighAlarmClearFlg4 = clearFlag
				LogHighAlarmFlg4 = logFlag
			Case 5
				HighAlarmClearFlg5 = clearFlag
				LogHighAlarmFlg5 = logFlag
			Case 6
				HighAlarmClearFlg6 = clearFlag
				LogHighAlarmFlg6 = logFlag
			Case 7
				HighAlarmClearFlg7 = clearFlag
				LogHighAlarmFlg7 = logFlag
			Case 8
				HighAlarmClearFlg8 = clearFlag
				LogHighAlarmFlg8 = logFlag
		End Select
	End Sub

    Private Sub SetLowAlarmFlags(zoneNumber As Integer, clearFlag As Boolean, logFlag As Boolean)
		Select Case zoneNumber
			Case 1
				LowAlarmClearFlg1 = clearFlag
				LogLowAlarmFlg1 = logFlag
			Case 2
				LowAlarmClearFlg2 = clearFlag
				LogLowAlarmFlg2 = logFlag
			Case 3
				LowAlarmClearFlg3 = clearFlag
				LogLowAlarmFlg3 = logFlag
			Case 4
				LowAlarmClearFlg4 = clearFlag
				LogLowAlarmFlg4 = logFlag
			Case 5
				LowAlarmClearFlg5 = clearFlag
				LogLowAlarmFlg5 = logFlag
			Case 6
				LowAlarmClearFlg6 = clearFlag
				LogLowAlarmFlg6 = logFlag
			Case 7
				LowAlarmClearFlg7 = clearFlag
				LogLowAlarmFlg7 = logFlag
			Case 8
				LowAlarmClearFlg8 = clearFlag
				LogLowAlarmFlg8 = logFlag
		End Select
	End Sub

	''' <summary>
	''' Zone numbers outside 1–8 read as False, so no clear branch runs for them.
	''' </summary>
	Private Function GetHighAlarmClearFlag(zoneNumber As Integer) As Boolean
		Select Case zoneNumber
			Case 1 : Return HighAlarmClearFlg1
			Case 2 : Return HighAlarmClearFlg2
			Case 3 : Return HighAlarmClearFlg3
			Case 4 : Return HighAlarmClearFlg4
			Case 5 : Return HighAlarmClearFlg5
			Case 6 : Return HighAlarmClearFlg6
			Case 7 : Return HighAlarmClearFlg7
			Case 8 : Return HighAlarmClearFlg8
			Case Else : Return False
		End Select
	End Function

	Private Function GetLowAlarmClearFlag(zoneNumber As Integer) As Boolean
		Select Case zoneNumber
			Case 1 : Return LowAlarmClearFlg1
			Case 2 : Return LowAlarmClearFlg2
			Case 3 : Return LowAlarmClearFlg3
			Case 4 : Return LowAlarmClearFlg4
			Case 5 : Return LowAlarmClearFlg5
			Case 6 : Return LowAlarmClearFlg6
			Case 7 : Return LowAlarmClearFlg7
			Case 8 : Return LowAlarmClearFlg8
			Case Else : Return False
		End Select
	End Function

	''' <summary>
	''' Zone numbers outside 1–8 read as not silenced.
	''' </summary>
	Private Function GetAlarmSilence(zoneNumber As Integer) As Boolean
		Select Case zoneNumber
			Case 1 : Return AlarmSilence1
			Case 2 : Return AlarmSilence2
			Case 3 : Return AlarmSilence3
			Case 4 : Return AlarmSilence4
			Case 5 : Return AlarmSilence5
			Case 6 : Return AlarmSilence6
			Case 7 : Return AlarmSilence7
			Case 8 : Return AlarmSilence8
			Case Else : Return False
		End Select
	End Function

	Private Sub SetAlarmSilence(zoneNumber As Integer, value As Boolean)
		Select Case zoneNumber
			Case 1 : AlarmSilence1 = value
			Case 2 : AlarmSilence2 = value
			Case 3 : AlarmSilence3 = value
			Case 4 : AlarmSilence4 = value
			Case 5 : AlarmSilence5 = value
			Case 6 : AlarmSilence6 = value
			Case 7 : AlarmSilence7 = value
			Case 8 : AlarmSilence8 = value
		End Select
	End Sub

    Private Sub Chart1_MouseWheel(sender As Object, e As MouseEventArgs)

    End Sub


    Private Sub CalculateDataRange()

    End Sub

	Private Function CalculateMinimumZoomRange() As Double
		Try
			Dim minByInputScale As Double
			' The floor depends on the InputScale setting. Any value other than 0–3 uses 1.0.
			Select Case SetupInfoTemp.InputScale
				Case 0 : minByInputScale = 2.0
				Case 1 : minByInputScale = 0.5
				Case 2 : minByInputScale = 0.1
				Case 3 : minByInputScale = 0.02
				Case Else : minByInputScale = 1.0
			End Select

			' The larger of the table floor and 1% of the current Y span wins. With a span of
			' 0–500 and InputScale 1, the results are 5 and 0.5, so 5 is used. With a span of 0–20
			' and InputScale 0, the results are 0.2 and 2.0, so 2.0 is used. After an auto-scale
			' reset the span is 0, so the table value always wins.
			Dim minByPercentage As Double = (MaxYAxisValue - MinYAxisValue) * 0.01

			Return Math.Max(minByInputScale, minByPercentage)
		Catch ex As Exception
			' A missing SetupInfoTemp falls back to a floor of 1.0.
			Return 1.0
		End Try
	End Function

	Private Sub ApplyYAxisZoom(newYMin As Double, newYMax As Double)
		' Any NaN or infinite bound stops the call before any zoom is applied. All four tests are
		' evaluated, because Or does not short-circuit.
		Try
			' Validate values
			If Double.IsNaN(newYMin) Or Double.IsNaN(newYMax) Or
			   Double.IsInfinity(newYMin) Or Double.IsInfinity(newYMax) Then
				Return
			End If

		Catch ex As Exception
		End Try
	End Sub

	Private Sub ResetToFullView()

	End Sub

	Private Sub HandleAutoScaleReset()
		Try
			' Reset left auto scale
			If SetupInfoTemp.YaxisMaxL = "NaN" Then
				MaxYAxisValue = 0
				MinYAxisValue = 0
				LAutoScaleLbl.Text = "Left Auto Scale On"
				LAutoScaleLbl.ForeColor = Color.Green
			End If

			' Reset right auto scale
			If SetupInfoTemp.YaxisMaxR = "NaN" Then
				SetupInfoTemp.YaxisMaxR = "NaN"
				SetupInfoTemp.YaxisMinR = "NaN"
				' Right auto scale is marked the same way, through YaxisMaxR.
				RAutoScaleLbl.Text = "Right Auto Scale On"
				RAutoScaleLbl.ForeColor = Color.Green
			End If
		Catch ex As Exception
		End Try
	End Sub

	Private Sub UpdateAutoScaleLabels(isAutoScale As Boolean)
		Try
			' This only turns the left label off, and only when both the argument and the setup
			' checkbox say auto scale is off. The "On" state is set by HandleAutoScaleReset. A
			' missing SetupGraph throws and is swallowed.
			If Not isAutoScale AndAlso Not SetupGraph.LeftScaleCkBx.Checked Then
				LAutoScaleLbl.Text = "Left Auto Scale Off"
				LAutoScaleLbl.ForeColor = Color.Black
			End If
		Catch ex As Exception
		End Try
	End Sub

	Private Sub RefreshZoomIntervals()
		Try
			' The Y-axis format is reconfigured only while left auto scale is on. Otherwise the
			' call does nothing.
			If SetupInfoTemp.LAutoScale Then
				ConfigureChartYAxisFormat()
			End If
		Catch ex As Exception
		End Try
	End Sub

	Private Sub SyncTrackbarWithCurrentZoom()

	End Sub

	Private Sub SyncTrackbarWithFullReset()

	End Sub

	Private Function GetActualTimeSpanFromIndices(startIndex As Integer, endIndex As Integer) As TimeSpan?
		Return Nothing
	End Function

	Private Function ValidateZoomWithTimestamps(xMin As Double, xMax As Double) As Boolean
		Return False
	End Function

End Class
