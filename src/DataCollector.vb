Imports System.Reflection

''' <summary>
''' Each call to CollectAll builds one dictionary of current readings, keyed by internal series
''' name. Every category of reading has the same rule: it is collected when the saved log settings
''' tick it or the matching chart pen is enabled in the setup. Values come from the process data
''' store when one is attached and has data, and otherwise from labels and toggles on the main and
''' Variables forms.
''' </summary>
Public Class DataCollector
	Private _controlMain As Main1
	Private _config As LoggingConfiguration
	Private _dataLogSettings As DataLogSettings
	Private _setupInfo As SetupInfo
	''' <summary>
	''' Defaults to ProcessView\ProcessData.db under the machine-wide application data folder.
	''' SetDatabasePath can replace it.
	''' </summary>
	Private _databasePath As String = ""
	''' <summary>
	''' Controller number used to pick its row of log settings. Values below 1 stop
	''' LoadSettingsFromDatabase from running.
	''' </summary>
	Private _welvimexNumber As Integer = 0
	''' <summary>
	''' Stays False until a database load returns settings, so every CollectAll retries the load
	''' until one succeeds.
	''' </summary>
	Private _settingsLoadedFromDB As Boolean = False
	''' <summary>
	''' Set before the first LogCheckboxStates call, so that call happens at most once per settings
	''' refresh.
	''' </summary>
	Private _hasLoggedCheckboxStates As Boolean = False
	''' <summary>
	''' Cached Variables form. GetVariablesForm searches the open forms again once this is Nothing
	''' or disposed.
	''' </summary>
	Private _variablesForm As Variables = Nothing
	Private _displayNameCache As Dictionary(Of String, String) = Nothing
	Private _seriesNameMapper As SeriesNameMapper = Nothing
	''' <summary>
	''' When this is Nothing, every collector reads the on-screen controls instead of the store.
	''' CollectAll may also clear it for the length of one call.
	''' </summary>
	Private _processDataStore As ProcessDataStore = Nothing
	Public Sub New(controlMain As Main1, config As LoggingConfiguration, dataLogSettings As DataLogSettings, setupInfo As SetupInfo)
		_controlMain = controlMain
		_config = config
		_dataLogSettings = dataLogSettings
		_setupInfo = setupInfo
		' All failures here are swallowed. The collector is then left with the default path,
		' controller number 0 and no name mapper.
		Try
			Dim commonDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
			_databasePath = IO.Path.Combine(commonDataPath, "ProcessView", "ProcessData.db")
			If _setupInfo IsNot Nothing Then
				' Stays 0 when setupInfo is Nothing, which blocks the database settings load until
				' SetDatabasePath supplies a number.
				_welvimexNumber = CInt(_setupInfo.WelvimexNumber)
				Try
					' If the mapper fails to build, the code falls back to
					' LoopConfiguration.ConfigureControlLoops wherever it needs the loop layout.
					_seriesNameMapper = New SeriesNameMapper(_setupInfo)
				Catch ex As Exception
				End Try
			End If
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Changes the source for later database loads only. It does not clear _settingsLoadedFromDB,
	''' so settings that were already loaded stay in use until RefreshSettings is called.
	''' </summary>
	Public Sub SetDatabasePath(databasePath As String, welvimexNumber As Integer)
		_databasePath = databasePath
		_welvimexNumber = welvimexNumber
	End Sub
	Public Sub SetVariablesForm(variablesForm As Variables)
		_variablesForm = variablesForm
	End Sub
	''' <summary>
	''' Passing Nothing sends every later collection back to reading the screen controls.
	''' </summary>
	Public Sub SetProcessDataStore(store As ProcessDataStore)
		_processDataStore = store
	End Sub
	Public ReadOnly Property HasProcessDataStore As Boolean
		Get
			Return _processDataStore IsNot Nothing
		End Get
	End Property
	''' <summary>
	''' Makes the next CollectAll reload log settings from the database and call LogCheckboxStates
	''' again. It also drops the display-name cache. If the reload fails, the settings in use before
	''' the refresh stay in effect.
	''' </summary>
	Public Sub RefreshSettings()
		_settingsLoadedFromDB = False
		_hasLoggedCheckboxStates = False
		_displayNameCache = Nothing
	End Sub
	''' <summary>
	''' Interprets a setup pen flag. A Boolean is used as it is. A string counts as enabled only for
	''' YES, TRUE, Y or 1, after trimming and upper-casing, so " yes " is True. Any other type,
	''' including the integer 1, is False.
	''' </summary>
	Private Function IsChartEnabled(value As Object) As Boolean
		Try
			If value Is Nothing Then Return False
			If TypeOf value Is Boolean Then
				Return CBool(value)
			End If
			If TypeOf value Is String Then
				Dim strValue As String = CStr(value).Trim().ToUpper()
				Return strValue = "YES" OrElse strValue = "TRUE" OrElse strValue = "Y" OrElse strValue = "1"
			End If
			Return False
		Catch ex As Exception
			Return False
		End Try
	End Function
	''' <summary>
	''' Creates an empty case-insensitive map on every call. It is filled only when both the setup
	''' and the name mapper exist.
	''' </summary>
	Private Sub BuildDisplayNameCache()
		_displayNameCache = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
		If _setupInfo Is Nothing Then Return
		Try
			If _seriesNameMapper IsNot Nothing Then
				' Each entry asks the mapper for the display form of one fixed internal name.
				_displayNameCache("Zone 1") = _seriesNameMapper.GetDisplayName("Zone 1")
				_displayNameCache("Zone 2") = _seriesNameMapper.GetDisplayName("Zone 2")
				_displayNameCache("PID 1 Setpoint") = _seriesNameMapper.GetDisplayName("PID 1 Setpoint")
				_displayNameCache("PID 1 Current SP") = _seriesNameMapper.GetDisplayName("PID 1 Current SP")
				_displayNameCache("PID 1 Heat PWR") = _seriesNameMapper.GetDisplayName("PID 1 Heat PWR")
				_displayNameCache("PID 1 Cool PWR") = _seriesNameMapper.GetDisplayName("PID 1 Cool PWR")
				_displayNameCache("Zone 3") = _seriesNameMapper.GetDisplayName("Zone 3")
				_displayNameCache("Zone 4") = _seriesNameMapper.GetDisplayName("Zone 4")
				_displayNameCache("PID 2 Setpoint") = _seriesNameMapper.GetDisplayName("PID 2 Setpoint")
				_displayNameCache("PID 2 Current SP") = _seriesNameMapper.GetDisplayName("PID 2 Current SP")
				_displayNameCache("PID 2 Heat PWR") = _seriesNameMapper.GetDisplayName("PID 2 Heat PWR")
				_displayNameCache("PID 2 Cool PWR") = _seriesNameMapper.GetDisplayName("PID 2 Cool PWR")
				_displayNameCache("Zone 5") = _seriesNameMapper.GetDisplayName("Zone 5")
				_displayNameCache("PID 3 Setpoint") = _seriesNameMapper.GetDisplayName("PID 3 Setpoint")
				_displayNameCache("PID 3 Current SP") = _seriesNameMapper.GetDisplayName("PID 3 Current SP")
				_displayNameCache("PID 3 Heat PWR") = _seriesNameMapper.GetDisplayName("PID 3 Heat PWR")
				_displayNameCache("PID 3 Cool PWR") = _seriesNameMapper.GetDisplayName("PID 3 Cool PWR")
				_displayNameCache("Zone 7") = _seriesNameMapper.GetDisplayName("Zone 7")
				_displayNameCache("PID 4 Setpoint") = _seriesNameMapper.GetDisplayName("PID 4 Setpoint")
				_displayNameCache("PID 4 Current SP") = _seriesNameMapper.GetDisplayName("PID 4 Current SP")
				_displayNameCache("PID 4 Heat PWR") = _seriesNameMapper.GetDisplayName("PID 4 Heat PWR")
				_displayNameCache("PID 4 Cool PWR") = _seriesNameMapper.GetDisplayName("PID 4 Cool PWR")
				_displayNameCache("Current Setpoint") = _seriesNameMapper.GetDisplayName("Current Setpoint")
				_displayNameCache("Current Setpoint 2") = _seriesNameMapper.GetDisplayName("Current Setpoint 2")
				_displayNameCache("Limit 1") = _seriesNameMapper.GetDisplayName("Limit 1")
				_displayNameCache("Limit 2") = _seriesNameMapper.GetDisplayName("Limit 2")
				_displayNameCache("High Band") = _seriesNameMapper.GetDisplayName("High Band")
				_displayNameCache("Low Band") = _seriesNameMapper.GetDisplayName("Low Band")
				_displayNameCache("High Band 2") = _seriesNameMapper.GetDisplayName("High Band 2")
				_displayNameCache("Low Band 2") = _seriesNameMapper.GetDisplayName("Low Band 2")
				' Adds Variable 1 through Variable 16.
				For i As Integer = 1 To 16
					_displayNameCache($"Variable {i}") = _seriesNameMapper.GetDisplayName($"Variable {i}")
				Next
				' These two assignments overwrite the Current Setpoint entries made above with the
				' same mapper results.
				_displayNameCache("Current Setpoint") = _seriesNameMapper.GetDisplayName("Current Setpoint")
				_displayNameCache("Current Setpoint 2") = _seriesNameMapper.GetDisplayName("Current Setpoint 2")
				' Profile fields map to their own names and are not passed through the mapper.
				_displayNameCache("Active Profile") = "Active Profile"
				_displayNameCache("Profile Status") = "Profile Status"
				_displayNameCache("Current Step") = "Current Step"
				_displayNameCache("Current Step Type") = "Current Step Type"
				_displayNameCache("User Name") = "User Name"
			End If
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Returns the internal name unchanged, so every key in the collected dictionary is an internal
	''' series name such as "Zone 3" or "PID 2 Heat PWR".
	''' </summary>
	Private Function GetDisplayName(chartParamName As String) As String
		Return chartParamName
	End Function
	''' <summary>
	''' Replaces the constructor's settings with the database row for _welvimexNumber. This only happens
	''' when the file exists, the number is at least 1 and the load returns something. A missing
	''' file, a bad number, a null result or an exception all leave the current settings in place.
	''' </summary>
	Private Sub LoadSettingsFromDatabase()
		Try
			If String.IsNullOrEmpty(_databasePath) OrElse Not IO.File.Exists(_databasePath) Then
				Return
			End If
			If _welvimexNumber < 1 Then
				Return
			End If

			Dim configManager As New DataLogConfigurationManager(_databasePath)
			Dim dbSettings As DataLogSettings = configManager.LoadConfiguration(_welvimexNumber)

			If dbSettings IsNot Nothing Then
				_dataLogSettings = dbSettings
				_settingsLoadedFromDB = True
			End If

		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Fills one snapshot in a fixed order: zones, PID, event outputs, tolerance bands, limits,
	''' variables, analog inputs, then profile. Each collector catches its own exceptions, so a
	''' failure in one category loses only that category's remaining entries.
	''' </summary>
	Public Function CollectAll() As Dictionary(Of String, String)
		Dim data As New Dictionary(Of String, String)
		Dim savedStore As ProcessDataStore = Nothing
		' Decides whether the store is trusted for this call. It is used only when loop 1 is
		' enabled and the store holds a Zone 1 value. Otherwise it is detached so every collector
		' reads the screens. For example, a store that has not yet received Zone 1 gives a
		' screen-based snapshot.
		If _processDataStore IsNot Nothing Then
			Dim hasCRData As Boolean = False
			Try
				Dim testConfig As LoopConfiguration
				If _seriesNameMapper IsNot Nothing Then
					testConfig = _seriesNameMapper.LoopConfig
				Else
					' Without a name mapper, the loop layout is rebuilt from the setup on every
					' call.
					testConfig = LoopConfiguration.ConfigureControlLoops(_setupInfo)
				End If
				If testConfig IsNot Nothing AndAlso testConfig.Loop1Enabled Then
					hasCRData = _processDataStore.GetZone(1).HasValue
				End If
			Catch
			End Try

			' hasCRData is also False when loop 1 is disabled or the check throws, so those cases
			' bypass the store too.
			If Not hasCRData Then
				savedStore = _processDataStore
				_processDataStore = Nothing
			End If
		End If

		Try
			' The database settings must be in place before any collector reads _dataLogSettings,
			' so this step comes first.
			If Not _settingsLoadedFromDB Then
				LoadSettingsFromDatabase()
			End If

			If Not _hasLoggedCheckboxStates Then
				_hasLoggedCheckboxStates = True
				LogCheckboxStates()
			End If

			Dim initialCount As Integer = data.Count

			' Each count is the number of entries that one collector added, measured as the growth
			' of data.Count.
			CollectZoneData(data)
			Dim zoneCount As Integer = data.Count - initialCount

			initialCount = data.Count
			CollectPIDData(data)
			Dim pidCount As Integer = data.Count - initialCount

			initialCount = data.Count
			CollectEventOutputData(data)
			Dim eventOutCount As Integer = data.Count - initialCount

			initialCount = data.Count
			CollectToleranceData(data)
			Dim toleranceCount As Integer = data.Count - initialCount

			initialCount = data.Count
			CollectLimitData(data)
			Dim limitCount As Integer = data.Count - initialCount

			initialCount = data.Count
			CollectVariableData(data)
			Dim varCount As Integer = data.Count - initialCount

			initialCount = data.Count
			CollectAnalogInputData(data)
			Dim analogCount As Integer = data.Count - initialCount

			CollectProfileData(data)
			' This is the total dictionary size, not only the profile entries.
			Dim profileCount As Integer = data.Count


		Catch ex As Exception
		Finally
			' Puts back a store that was detached above, even if a collector threw, so the next
			' call tests it again.
			If savedStore IsNot Nothing Then
				_processDataStore = savedStore
			End If
		End Try

		Return data
	End Function
	Private Sub LogCheckboxStates()
	End Sub
	''' <summary>
	''' Gives each enabled zone reading a sequential zone number. A cascade loop uses two numbers,
	''' inner then outer. For example, with loop 1 in cascade and loops 2 and 3 plain, the readings
	''' are Zone 1 (inner), Zone 2 (outer), Zone 3 for loop 2 and Zone 4 for loop 3. The pen flag
	''' checked is the one with the same number.
	''' </summary>
	Private Sub CollectZoneData(data As Dictionary(Of String, String))
		Try
			Dim loopConfig As LoopConfiguration
			If _seriesNameMapper IsNot Nothing Then
				loopConfig = _seriesNameMapper.LoopConfig
			Else
				loopConfig = LoopConfiguration.ConfigureControlLoops(_setupInfo)
			End If

			Dim zoneIndex As Integer = 1
			' A disabled loop uses no zone number, so later loops move down one number.
			If loopConfig.Loop1Enabled Then
				If _dataLogSettings.ZoneInnerCkBx1 OrElse IsChartEnabled(GetPenCkBx(zoneIndex)) Then
					If _processDataStore IsNot Nothing Then
						TryAddFromStore(data, $"Zone {zoneIndex}")
					Else
						If loopConfig.Loop1IsCascade Then
							' In screen mode, a cascade loop's inner reading comes from the
							' cascade inner label, and ZoneValue1 supplies the outer reading.
							data(GetDisplayName($"Zone {zoneIndex}")) = GetLabelValue(_controlMain.CascadeInnerValueLbl1)
						Else
							data(GetDisplayName($"Zone {zoneIndex}")) = GetLabelValue(_controlMain.ZoneValue1)
						End If
					End If
				End If
				' The number advances even when this zone is not logged, so later zones keep their
				' positions.
				zoneIndex += 1
				If loopConfig.Loop1IsCascade Then
					If _dataLogSettings.ZoneOuterCkBx1 OrElse IsChartEnabled(GetPenCkBx(zoneIndex)) Then
						If _processDataStore IsNot Nothing Then
							TryAddFromStore(data, $"Zone {zoneIndex}")
						Else
							data(GetDisplayName($"Zone {zoneIndex}")) = GetLabelValue(_controlMain.ZoneValue1)
						End If
					End If
					zoneIndex += 1
				End If
			End If

			If loopConfig.Loop2Enabled Then
				If _dataLogSettings.ZoneInnerCkBx2 OrElse IsChartEnabled(GetPenCkBx(zoneIndex)) Then
					If _processDataStore IsNot Nothing Then
						TryAddFromStore(data, $"Zone {zoneIndex}")
					Else
						If loopConfig.Loop2IsCascade Then
							data(GetDisplayName($"Zone {zoneIndex}")) = GetLabelValue(_controlMain.CascadeInnerValueLbl2)
						Else
							data(GetDisplayName($"Zone {zoneIndex}")) = GetLabelValue(_controlMain.ZoneValue2)
						End If
					End If
				End If
				zoneIndex += 1
				If loopConfig.Loop2IsCascade Then
					If _dataLogSettings.ZoneOuterCkBx2 OrElse IsChartEnabled(GetPenCkBx(zoneIndex)) Then
						If _processDataStore IsNot Nothing Then
							TryAddFromStore(data, $"Zone {zoneIndex}")
						Else
							data(GetDisplayName($"Zone {zoneIndex}")) = GetLabelValue(_controlMain.ZoneValue2)
						End If
					End If
					zoneIndex += 1
				End If
			End If

			If loopConfig.Loop3Enabled Then
				If _dataLogSettings.ZoneInnerCkBx3 OrElse IsChartEnabled(GetPenCkBx(zoneIndex)) Then
					If _processDataStore IsNot Nothing Then
						TryAddFromStore(data, $"Zone {zoneIndex}")
					Else
						data(GetDisplayName($"Zone {zoneIndex}")) = GetLabelValue(_controlMain.ZoneValue3)
					End If
				End If
				zoneIndex += 1
			End If

			If loopConfig.Loop4Enabled Then
				If _dataLogSettings.ZoneInnerCkBx4 OrElse IsChartEnabled(GetPenCkBx(zoneIndex)) Then
					If _processDataStore IsNot Nothing Then
						TryAddFromStore(data, $"Zone {zoneIndex}")
					Else
						data(GetDisplayName($"Zone {zoneIndex}")) = GetLabelValue(_controlMain.ZoneValue4)
					End If
				End If
				zoneIndex += 1
			End If

		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Pen flags exist only for zone numbers 1 to 7. Any other number counts as not enabled by the
	''' chart.
	''' </summary>
	Private Function GetPenCkBx(zoneIndex As Integer) As Object
		Select Case zoneIndex
			Case 1 : Return _setupInfo.PenCkBx1
			Case 2 : Return _setupInfo.PenCkBx2
			Case 3 : Return _setupInfo.PenCkBx3
			Case 4 : Return _setupInfo.PenCkBx4
			Case 5 : Return _setupInfo.PenCkBx5
			Case 6 : Return _setupInfo.PenCkBx6
			Case 7 : Return _setupInfo.PenCkBx7
			Case Else : Return False
		End Select
	End Function
	''' <summary>
	''' Reads the setpoint, current setpoint, heat power and cool power for PID loops 1 to 4, and
	''' then the two overall current setpoints. Each item is enabled by its own log setting or its
	''' own pen flag, and the pen numbers do not follow the loop order. An exception in any
	''' condition ends this collector and keeps the entries already added.
	''' </summary>
	Private Sub CollectPIDData(data As Dictionary(Of String, String))
		Try
			If _dataLogSettings.ZoneSPCkBx1 OrElse IsChartEnabled(_setupInfo.PenCkBx20) Then
				If _processDataStore IsNot Nothing Then
					TryAddFromStore(data, "PID 1 Setpoint")
				Else
					data(GetDisplayName("PID 1 Setpoint")) = GetLabelValue(_controlMain.SPValue1)
				End If
			End If

			' Current SP uses its own setup flag, PIDCurSPCkBxN, instead of a numbered pen flag.
			If _dataLogSettings.CurSPCkBx1 OrElse IsChartEnabled(_setupInfo.PIDCurSPCkBx1) Then
				If _processDataStore IsNot Nothing Then
					TryAddFromStore(data, "PID 1 Current SP")
				Else
					data(GetDisplayName("PID 1 Current SP")) = GetLabelValue(_controlMain.CurSPValue1)
				End If
			End If

			If _dataLogSettings.ZoneHeatCkBx1 OrElse IsChartEnabled(_setupInfo.PenCkBx9) Then
				If _processDataStore IsNot Nothing Then
					TryAddFromStore(data, "PID 1 Heat PWR")
				Else
					data(GetDisplayName("PID 1 Heat PWR")) = GetLabelValue(_controlMain.PIDHeatValue1)
				End If
			End If
			If _dataLogSettings.ZoneCoolCkBx1 OrElse IsChartEnabled(_setupInfo.PenCkBx10) Then
				If _processDataStore IsNot Nothing Then
					TryAddFromStore(data, "PID 1 Cool PWR")
				Else
					data(GetDisplayName("PID 1 Cool PWR")) = GetLabelValue(_controlMain.PIDCoolValue1)
				End If
			End If

			If _dataLogSettings.ZoneSPCkBx2 OrElse IsChartEnabled(_setupInfo.PenCkBx21) Then
				If _processDataStore IsNot Nothing Then
					TryAddFromStore(data, "PID 2 Setpoint")
				Else
					data(GetDisplayName("PID 2 Setpoint")) = GetLabelValue(_controlMain.SPValue2)
				End If
			End If

			If _dataLogSettings.CurSPCkBx2 OrElse IsChartEnabled(_setupInfo.PIDCurSPCkBx2) Then
				If _processDataStore IsNot Nothing Then
					TryAddFromStore(data, "PID 2 Current SP")
				Else
					data(GetDisplayName("PID 2 Current SP")) = GetLabelValue(_controlMain.CurSPValue2)
				End If
			End If

			If _dataLogSettings.ZoneHeatCkBx2 OrElse IsChartEnabled(_setupInfo.PenCkBx11) Then
				If _processDataStore IsNot Nothing Then
					TryAddFromStore(data, "PID 2 Heat PWR")
				Else
					data(GetDisplayName("PID 2 Heat PWR")) = GetLabelValue(_controlMain.PIDHeatValue2)
				End If
			End If
			If _dataLogSettings.ZoneCoolCkBx2 OrElse IsChartEnabled(_setupInfo.PenCkBx12) Then
				If _processDataStore IsNot Nothing Then
					TryAddFromStore(data, "PID 2 Cool PWR")
				Else
					data(GetDisplayName("PID 2 Cool PWR")) = GetLabelValue(_controlMain.PIDCoolValue2)
				End If
			End If

			If _dataLogSettings.ZoneSPCkBx3 OrElse IsChartEnabled(_setupInfo.PenCkBx22) Then
				If _processDataStore IsNot Nothing Then
					TryAddFromStore(data, "PID 3 Setpoint")
				Else
					data(GetDisplayName("PID 3 Setpoint")) = GetLabelValue(_controlMain.SPValue3)
				End If
			End If

			If _dataLogSettings.CurSPCkBx3 OrElse IsChartEnabled(_setupInfo.PIDCurSPCkBx3) Then
				If _processDataStore IsNot Nothing Then
					TryAddFromStore(data, "PID 3 Current SP")
				Else
					data(GetDisplayName("PID 3 Current SP")) = GetLabelValue(_controlMain.CurSPValue3)
				End If
			End If

			If _dataLogSettings.ZoneHeatCkBx3 OrElse IsChartEnabled(_setupInfo.PenCkBx13) Then
				If _processDataStore IsNot Nothing Then
					TryAddFromStore(data, "PID 3 Heat PWR")
				Else
					data(GetDisplayName("PID 3 Heat PWR")) = GetLabelValue(_controlMain.PIDHeatValue3)
				End If
			End If
			If _dataLogSettings.ZoneCoolCkBx3 OrElse IsChartEnabled(_setupInfo.PenCkBx14) Then
				If _processDataStore IsNot Nothing Then
					TryAddFromStore(data, "PID 3 Cool PWR")
				Else
					data(GetDisplayName("PID 3 Cool PWR")) = GetLabelValue(_controlMain.PIDCoolValue3)
				End If
			End If

			If _dataLogSettings.ZoneSPCkBx4 OrElse IsChartEnabled(_setupInfo.PenCkBx23) Then
				If _processDataStore IsNot Nothing Then
					TryAddFromStore(data, "PID 4 Setpoint")
				Else
					data(GetDisplayName("PID 4 Setpoint")) = GetLabelValue(_controlMain.SPValue4)
				End If
			End If

			If _dataLogSettings.CurSPCkBx4 OrElse IsChartEnabled(_setupInfo.PIDCurSPCkBx4) Then
				If _processDataStore IsNot Nothing Then
					TryAddFromStore(data, "PID 4 Current SP")
				Else
					data(GetDisplayName("PID 4 Current SP")) = GetLabelValue(_controlMain.CurSPValue4)
				End If
			End If

			If _dataLogSettings.ZoneHeatCkBx4 OrElse IsChartEnabled(_setupInfo.PenCkBx15) Then
				If _processDataStore IsNot Nothing Then
					TryAddFromStore(data, "PID 4 Heat PWR")
				Else
					data(GetDisplayName("PID 4 Heat PWR")) = GetLabelValue(_controlMain.PIDHeatValue4)
				End If
			End If
			If _dataLogSettings.ZoneCoolCkBx4 OrElse IsChartEnabled(_setupInfo.PenCkBx16) Then
				If _processDataStore IsNot Nothing Then
					TryAddFromStore(data, "PID 4 Cool PWR")
				Else
					data(GetDisplayName("PID 4 Cool PWR")) = GetLabelValue(_controlMain.PIDCoolValue4)
				End If
			End If

			If _dataLogSettings.CurrentSPCkBx OrElse IsChartEnabled(_setupInfo.PenCkBx17) Then
				If _processDataStore IsNot Nothing Then
					TryAddFromStore(data, "Current Setpoint")
				Else
					' In screen mode this reads the same label as PID 1 Current SP. Likewise
					' Current Setpoint 2 reads the PID 2 current setpoint label.
					data(GetDisplayName("Current Setpoint")) = GetLabelValue(_controlMain.CurSPValue1)
				End If
			End If

			If _dataLogSettings.CurrentSPCkBx2 OrElse IsChartEnabled(_setupInfo.PenCkBx24) Then
				If _processDataStore IsNot Nothing Then
					TryAddFromStore(data, "Current Setpoint 2")
				Else
					data(GetDisplayName("Current Setpoint 2")) = GetLabelValue(_controlMain.CurSPValue2)
				End If
			End If

		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Band values come only when a store is attached. The store's own band is used first.
	''' Otherwise the band is the current setpoint plus the configured offset. For example, setpoint
	''' 100 with BandHigh 5 gives 105, and with BandLow -5 gives 95. In screen mode both sources are
	''' empty, so no band entries are written.
	''' </summary>
	Private Sub CollectToleranceData(data As Dictionary(Of String, String))
		Try
			Dim sp1 As Double? = Nothing
			If _processDataStore IsNot Nothing Then sp1 = _processDataStore.GetCurrentSetpoint(1)

			If _dataLogSettings.HighTolCkBx1 OrElse IsChartEnabled(_setupInfo.BandHighCkBx) Then
				Dim highBand1 As Double? = If(_processDataStore IsNot Nothing, _processDataStore.GetHighBand(1), Nothing)
				If Not highBand1.HasValue AndAlso sp1.HasValue Then
					' The offset is always added, so a low band below the setpoint needs a
					' negative BandLow.
					highBand1 = sp1.Value + _setupInfo.BandHigh
				End If
				' Written with the default Double.ToString, so the number format follows the
				' current culture.
				If highBand1.HasValue Then data(GetDisplayName("High Band")) = highBand1.Value.ToString()
			End If
			If _dataLogSettings.LowTolCkBx1 OrElse IsChartEnabled(_setupInfo.BandLowCkBx) Then
				Dim lowBand1 As Double? = If(_processDataStore IsNot Nothing, _processDataStore.GetLowBand(1), Nothing)
				If Not lowBand1.HasValue AndAlso sp1.HasValue Then
					lowBand1 = sp1.Value + _setupInfo.BandLow
				End If
				If lowBand1.HasValue Then data(GetDisplayName("Low Band")) = lowBand1.Value.ToString()
			End If

			' Loop 2 bands use setpoint 2 and their own offsets and flags, in the same way as loop
			' 1.
			Dim sp2 As Double? = Nothing
			If _processDataStore IsNot Nothing Then sp2 = _processDataStore.GetCurrentSetpoint(2)

			If _dataLogSettings.HighTolCkBx2 OrElse IsChartEnabled(_setupInfo.BandHighCkBx2) Then
				Dim highBand2 As Double? = If(_processDataStore IsNot Nothing, _processDataStore.GetHighBand(2), Nothing)
				If Not highBand2.HasValue AndAlso sp2.HasValue Then
					highBand2 = sp2.Value + _setupInfo.BandHigh2
				End If
				If highBand2.HasValue Then data(GetDisplayName("High Band 2")) = highBand2.Value.ToString()
			End If
			If _dataLogSettings.LowTolCkBx2 OrElse IsChartEnabled(_setupInfo.BandLowCkBx2) Then
				Dim lowBand2 As Double? = If(_processDataStore IsNot Nothing, _processDataStore.GetLowBand(2), Nothing)
				If Not lowBand2.HasValue AndAlso sp2.HasValue Then
					lowBand2 = sp2.Value + _setupInfo.BandLow2
				End If
				If lowBand2.HasValue Then data(GetDisplayName("Low Band 2")) = lowBand2.Value.ToString()
			End If

		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Active Profile, Profile Status and User Name are written only when their log setting is on.
	''' Current Step and Current Step Type are always written, and may be empty strings.
	''' </summary>
	Private Sub CollectProfileData(data As Dictionary(Of String, String))
		Try
			If _dataLogSettings.ActiveProfileCkBx Then
				Dim profileName As String = ""
				' With no profile selected, the entry is an empty string.
				If _controlMain.ProfileCmBx.SelectedItem IsNot Nothing Then
					profileName = _controlMain.ProfileCmBx.SelectedItem.ToString()
				End If
				data(GetDisplayName("Active Profile")) = profileName
			End If

			If _dataLogSettings.ProfileStatusCkBx Then
				data(GetDisplayName("Profile Status")) = GetLabelValue(_controlMain.ProfileStatusValue1)
			End If

			' The on-screen step wins unless it reads "N/A" or is empty. GetLabelValue also gives
			' "N/A" for blank text or text containing an X, and in those cases the store's string
			' is used. With neither available, the value is an empty string.
			Dim stepNumber As String = GetLabelValue(_controlMain.StepNumber)
			' Returns Nothing when no store is attached, so in screen mode the fallback is the
			' empty string.
			Dim stepTotal As String = TryGetStringValueFromStore("Current Step")

			Dim currentStep As String
			If stepNumber IsNot Nothing AndAlso stepNumber <> "N/A" AndAlso stepNumber.Length > 0 Then
				currentStep = stepNumber
			ElseIf stepTotal IsNot Nothing Then
				currentStep = stepTotal
			Else
				currentStep = ""
			End If

			data(GetDisplayName("Current Step")) = currentStep

			' Chosen by the same form-first rule as the current step.
			Dim stepTypeForm As String = GetLabelValue(_controlMain.StepTypeValue1)
			Dim stepTypeStore As String = TryGetStringValueFromStore("Current Step Type")
			Dim currentStepType As String
			If stepTypeForm IsNot Nothing AndAlso stepTypeForm <> "N/A" AndAlso stepTypeForm.Length > 0 Then
				currentStepType = stepTypeForm
			ElseIf stepTypeStore IsNot Nothing Then
				currentStepType = stepTypeStore
			Else
				currentStepType = ""
			End If
			data(GetDisplayName("Current Step Type")) = currentStepType

			If _dataLogSettings.UserNameCkBx Then
				' A missing user name is logged as an empty string.
				data(GetDisplayName("User Name")) = If(MainStartup.UserName, "")
			End If

		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Limit 1 and Limit 2 each come from the store, or from their limit label in screen mode. Each
	''' is enabled by its log setting or by pen 18 or pen 19.
	''' </summary>
	Private Sub CollectLimitData(data As Dictionary(Of String, String))
		Try
			If _dataLogSettings.LimitPVCkBx1 OrElse IsChartEnabled(_setupInfo.PenCkBx18) Then
				If _processDataStore IsNot Nothing Then
					TryAddFromStore(data, "Limit 1")
				Else
					Dim lbl As String = GetLabelValue(_controlMain.LimitValue1)
					Dim displayName As String = GetDisplayName("Limit 1")
					data(displayName) = lbl
				End If
			End If

			If _dataLogSettings.LimitPVCkBx2 OrElse IsChartEnabled(_setupInfo.PenCkBx19) Then
				If _processDataStore IsNot Nothing Then
					TryAddFromStore(data, "Limit 2")
				Else
					Dim lbl As String = GetLabelValue(_controlMain.LimitValue2)
					Dim displayName As String = GetDisplayName("Limit 2")
					data(displayName) = lbl
				End If
			End If
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Analog inputs are read only from the store. TryAddFromStore adds nothing when no store is
	''' attached, so screen mode produces no analog entries. Keys have the form "Analog NM", using
	''' the code numbers passed to IsAnalogEnabled.
	''' </summary>
	Private Sub CollectAnalogInputData(data As Dictionary(Of String, String))
		Try
			If _processDataStore IsNot Nothing Then
				_processDataStore.GetAnalog(11)
			End If
			If IsAnalogEnabled(11) Then TryAddFromStore(data, "Analog 11")
			If IsAnalogEnabled(12) Then TryAddFromStore(data, "Analog 12")
			If IsAnalogEnabled(13) Then TryAddFromStore(data, "Analog 13")
			If IsAnalogEnabled(14) Then TryAddFromStore(data, "Analog 14")
			If IsAnalogEnabled(21) Then TryAddFromStore(data, "Analog 21")
			If IsAnalogEnabled(22) Then TryAddFromStore(data, "Analog 22")
			If IsAnalogEnabled(23) Then TryAddFromStore(data, "Analog 23")
			If IsAnalogEnabled(24) Then TryAddFromStore(data, "Analog 24")
			If IsAnalogEnabled(31) Then TryAddFromStore(data, "Analog 31")
			If IsAnalogEnabled(32) Then TryAddFromStore(data, "Analog 32")
			If IsAnalogEnabled(33) Then TryAddFromStore(data, "Analog 33")
			If IsAnalogEnabled(34) Then TryAddFromStore(data, "Analog 34")
			If IsAnalogEnabled(41) Then TryAddFromStore(data, "Analog 41")
			If IsAnalogEnabled(42) Then TryAddFromStore(data, "Analog 42")
			If IsAnalogEnabled(43) Then TryAddFromStore(data, "Analog 43")
			If IsAnalogEnabled(44) Then TryAddFromStore(data, "Analog 44")
			If IsAnalogEnabled(51) Then TryAddFromStore(data, "Analog 51")
			If IsAnalogEnabled(52) Then TryAddFromStore(data, "Analog 52")
			If IsAnalogEnabled(53) Then TryAddFromStore(data, "Analog 53")
			If IsAnalogEnabled(54) Then TryAddFromStore(data, "Analog 54")
			If IsAnalogEnabled(61) Then TryAddFromStore(data, "Analog 61")
			If IsAnalogEnabled(62) Then TryAddFromStore(data, "Analog 62")
			If IsAnalogEnabled(63) Then TryAddFromStore(data, "Analog 63")
			If IsAnalogEnabled(64) Then TryAddFromStore(data, "Analog 64")
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' An input counts as enabled when either its saved log setting or its setup pen flag is on.
	''' Codes that are not listed are False from both sources. Each source is skipped when its
	''' object is Nothing.
	''' </summary>
	Private Function IsAnalogEnabled(key As Integer) As Boolean
		Dim fromDb As Boolean = False
		If _dataLogSettings IsNot Nothing Then
			Select Case key
				Case 11 : fromDb = _dataLogSettings.AInCkBx11
				Case 12 : fromDb = _dataLogSettings.AInCkBx12
				Case 13 : fromDb = _dataLogSettings.AInCkBx13
				Case 14 : fromDb = _dataLogSettings.AInCkBx14
				Case 21 : fromDb = _dataLogSettings.AInCkBx21
				Case 22 : fromDb = _dataLogSettings.AInCkBx22
				Case 23 : fromDb = _dataLogSettings.AInCkBx23
				Case 24 : fromDb = _dataLogSettings.AInCkBx24
				Case 31 : fromDb = _dataLogSettings.AInCkBx31
				Case 32 : fromDb = _dataLogSettings.AInCkBx32
				Case 33 : fromDb = _dataLogSettings.AInCkBx33
				Case 34 : fromDb = _dataLogSettings.AInCkBx34
				Case 41 : fromDb = _dataLogSettings.AInCkBx41
				Case 42 : fromDb = _dataLogSettings.AInCkBx42
				Case 43 : fromDb = _dataLogSettings.AInCkBx43
				Case 44 : fromDb = _dataLogSettings.AInCkBx44
				Case 51 : fromDb = _dataLogSettings.AInCkBx51
				Case 52 : fromDb = _dataLogSettings.AInCkBx52
				Case 53 : fromDb = _dataLogSettings.AInCkBx53
				Case 54 : fromDb = _dataLogSettings.AInCkBx54
				Case 61 : fromDb = _dataLogSettings.AInCkBx61
				Case 62 : fromDb = _dataLogSettings.AInCkBx62
				Case 63 : fromDb = _dataLogSettings.AInCkBx63
				Case 64 : fromDb = _dataLogSettings.AInCkBx64
			End Select
		End If

		Dim fromForm As Boolean = False
		If _setupInfo IsNot Nothing Then
			Select Case key
				Case 11 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx11)
				Case 12 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx12)
				Case 13 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx13)
				Case 14 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx14)
				Case 21 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx21)
				Case 22 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx22)
				Case 23 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx23)
				Case 24 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx24)
				Case 31 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx31)
				Case 32 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx32)
				Case 33 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx33)
				Case 34 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx34)
				Case 41 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx41)
				Case 42 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx42)
				Case 43 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx43)
				Case 44 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx44)
				Case 51 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx51)
				Case 52 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx52)
				Case 53 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx53)
				Case 54 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx54)
				Case 61 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx61)
				Case 62 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx62)
				Case 63 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx63)
				Case 64 : fromForm = IsChartEnabled(_setupInfo.AinPenCkBx64)
			End Select
		End If

		Return fromDb OrElse fromForm
	End Function
	''' <summary>
	''' An event output is logged only when the setup marks its button as "Used" and its log setting
	''' is ticked. Pen flags are not consulted. The store gives "1" or "0", while screen mode gives
	''' "ON", "OFF" or an empty string.
	''' </summary>
	Private Sub CollectEventOutputData(data As Dictionary(Of String, String))
		Try
			If _setupInfo.OutButton1 = "Used" AndAlso _dataLogSettings.EventOutCkBx1 Then
				If _processDataStore IsNot Nothing Then
					TryAddEventOutputFromStore(data, "Event Output 1")
				Else
					' Screen mode looks up the toggle control by name, Toggle1 to Toggle8,
					' anywhere inside the main form.
					data(GetDisplayName("Event Output 1")) = GetToggleStateByName("Toggle1")
				End If
			End If

			If _setupInfo.OutButton2 = "Used" AndAlso _dataLogSettings.EventOutCkBx2 Then
				If _processDataStore IsNot Nothing Then
					TryAddEventOutputFromStore(data, "Event Output 2")
				Else
					data(GetDisplayName("Event Output 2")) = GetToggleStateByName("Toggle2")
				End If
			End If

			If _setupInfo.OutButton3 = "Used" AndAlso _dataLogSettings.EventOutCkBx3 Then
				If _processDataStore IsNot Nothing Then
					TryAddEventOutputFromStore(data, "Event Output 3")
				Else
					data(GetDisplayName("Event Output 3")) = GetToggleStateByName("Toggle3")
				End If
			End If

			If _setupInfo.OutButton4 = "Used" AndAlso _dataLogSettings.EventOutCkBx4 Then
				If _processDataStore IsNot Nothing Then
					TryAddEventOutputFromStore(data, "Event Output 4")
				Else
					data(GetDisplayName("Event Output 4")) = GetToggleStateByName("Toggle4")
				End If
			End If

			If _setupInfo.OutButton5 = "Used" AndAlso _dataLogSettings.EventOutCkBx5 Then
				If _processDataStore IsNot Nothing Then
					TryAddEventOutputFromStore(data, "Event Output 5")
				Else
					data(GetDisplayName("Event Output 5")) = GetToggleStateByName("Toggle5")
				End If
			End If

			If _setupInfo.OutButton6 = "Used" AndAlso _dataLogSettings.EventOutCkBx6 Then
				If _processDataStore IsNot Nothing Then
					TryAddEventOutputFromStore(data, "Event Output 6")
				Else
					data(GetDisplayName("Event Output 6")) = GetToggleStateByName("Toggle6")
				End If
			End If

			If _setupInfo.OutButton7 = "Used" AndAlso _dataLogSettings.EventOutCkBx7 Then
				If _processDataStore IsNot Nothing Then
					TryAddEventOutputFromStore(data, "Event Output 7")
				Else
					data(GetDisplayName("Event Output 7")) = GetToggleStateByName("Toggle7")
				End If
			End If

			If _setupInfo.OutButton8 = "Used" AndAlso _dataLogSettings.EventOutCkBx8 Then
				If _processDataStore IsNot Nothing Then
					TryAddEventOutputFromStore(data, "Event Output 8")
				Else
					data(GetDisplayName("Event Output 8")) = GetToggleStateByName("Toggle8")
				End If
			End If

		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Searches all nested controls for the name and uses the first match. A CheckBox is read
	''' directly. Any other control is read through a public Checked property found by reflection. A
	''' missing control, a control without that property, or any exception gives an empty string.
	''' </summary>
	Private Function GetToggleStateByName(controlName As String) As String
		Try
			If _controlMain Is Nothing Then Return ""
			Dim controls() As Control = _controlMain.Controls.Find(controlName, True)
			If controls.Length = 0 Then Return ""
			Dim ctrl As Control = controls(0)
			If TypeOf ctrl Is CheckBox Then Return If(DirectCast(ctrl, CheckBox).Checked, "ON", "OFF")

			Dim prop As PropertyInfo = ctrl.GetType().GetProperty("Checked")
			If prop IsNot Nothing Then
				Return If(CBool(prop.GetValue(ctrl, Nothing)), "ON", "OFF")
			End If

			Return ""
		Catch ex As Exception
			Return ""
		End Try
	End Function
	''' <summary>
	''' In store mode, every enabled variable is read from the store and the method returns without
	''' touching any form. In screen mode, an enabled Variable N comes from the control AnalogLblN
	''' on the Variables form. When no such form is open, nothing is added.
	''' </summary>
	Private Sub CollectVariableData(data As Dictionary(Of String, String))
		Try
			If _processDataStore IsNot Nothing Then
				If _dataLogSettings.VarCkBx1 OrElse IsChartEnabled(_setupInfo.VarCkBx1) Then TryAddFromStore(data, "Variable 1")
				If _dataLogSettings.VarCkBx2 OrElse IsChartEnabled(_setupInfo.VarCkBx2) Then TryAddFromStore(data, "Variable 2")
				If _dataLogSettings.VarCkBx3 OrElse IsChartEnabled(_setupInfo.VarCkBx3) Then TryAddFromStore(data, "Variable 3")
				If _dataLogSettings.VarCkBx4 OrElse IsChartEnabled(_setupInfo.VarCkBx4) Then TryAddFromStore(data, "Variable 4")
				If _dataLogSettings.VarCkBx5 OrElse IsChartEnabled(_setupInfo.VarCkBx5) Then TryAddFromStore(data, "Variable 5")
				If _dataLogSettings.VarCkBx6 OrElse IsChartEnabled(_setupInfo.VarCkBx6) Then TryAddFromStore(data, "Variable 6")
				If _dataLogSettings.VarCkBx7 OrElse IsChartEnabled(_setupInfo.VarCkBx7) Then TryAddFromStore(data, "Variable 7")
				If _dataLogSettings.VarCkBx8 OrElse IsChartEnabled(_setupInfo.VarCkBx8) Then TryAddFromStore(data, "Variable 8")
				If _dataLogSettings.VarCkBx9 OrElse IsChartEnabled(_setupInfo.VarCkBx9) Then TryAddFromStore(data, "Variable 9")
				If _dataLogSettings.VarCkBx10 OrElse IsChartEnabled(_setupInfo.VarCkBx10) Then TryAddFromStore(data, "Variable 10")
				If _dataLogSettings.VarCkBx11 OrElse IsChartEnabled(_setupInfo.VarCkBx11) Then TryAddFromStore(data, "Variable 11")
				If _dataLogSettings.VarCkBx12 OrElse IsChartEnabled(_setupInfo.VarCkBx12) Then TryAddFromStore(data, "Variable 12")
				If _dataLogSettings.VarCkBx13 OrElse IsChartEnabled(_setupInfo.VarCkBx13) Then TryAddFromStore(data, "Variable 13")
				If _dataLogSettings.VarCkBx14 OrElse IsChartEnabled(_setupInfo.VarCkBx14) Then TryAddFromStore(data, "Variable 14")
				If _dataLogSettings.VarCkBx15 OrElse IsChartEnabled(_setupInfo.VarCkBx15) Then TryAddFromStore(data, "Variable 15")
				If _dataLogSettings.VarCkBx16 OrElse IsChartEnabled(_setupInfo.VarCkBx16) Then TryAddFromStore(data, "Variable 16")
				Return
			End If
			Dim varForm As Variables = GetVariablesForm()
			If varForm Is Nothing Then
				Return
			End If
			' Each variable is enabled by its log setting or by the setup flag of the same number.
			If _dataLogSettings.VarCkBx1 OrElse IsChartEnabled(_setupInfo.VarCkBx1) Then
				data(GetDisplayName("Variable 1")) = GetControlValue(varForm, "AnalogLbl1")
			End If

			If _dataLogSettings.VarCkBx2 OrElse IsChartEnabled(_setupInfo.VarCkBx2) Then
				data(GetDisplayName("Variable 2")) = GetControlValue(varForm, "AnalogLbl2")
			End If

			If _dataLogSettings.VarCkBx3 OrElse IsChartEnabled(_setupInfo.VarCkBx3) Then
				data(GetDisplayName("Variable 3")) = GetControlValue(varForm, "AnalogLbl3")
			End If

			If _dataLogSettings.VarCkBx4 OrElse IsChartEnabled(_setupInfo.VarCkBx4) Then
				data(GetDisplayName("Variable 4")) = GetControlValue(varForm, "AnalogLbl4")
			End If

			If _dataLogSettings.VarCkBx5 OrElse IsChartEnabled(_setupInfo.VarCkBx5) Then
				data(GetDisplayName("Variable 5")) = GetControlValue(varForm, "AnalogLbl5")
			End If

			If _dataLogSettings.VarCkBx6 OrElse IsChartEnabled(_setupInfo.VarCkBx6) Then
				data(GetDisplayName("Variable 6")) = GetControlValue(varForm, "AnalogLbl6")
			End If

			If _dataLogSettings.VarCkBx7 OrElse IsChartEnabled(_setupInfo.VarCkBx7) Then
				data(GetDisplayName("Variable 7")) = GetControlValue(varForm, "AnalogLbl7")
			End If

			If _dataLogSettings.VarCkBx8 OrElse IsChartEnabled(_setupInfo.VarCkBx8) Then
				data(GetDisplayName("Variable 8")) = GetControlValue(varForm, "AnalogLbl8")
			End If

			If _dataLogSettings.VarCkBx9 OrElse IsChartEnabled(_setupInfo.VarCkBx9) Then
				data(GetDisplayName("Variable 9")) = GetControlValue(varForm, "AnalogLbl9")
			End If

			If _dataLogSettings.VarCkBx10 OrElse IsChartEnabled(_setupInfo.VarCkBx10) Then
				data(GetDisplayName("Variable 10")) = GetControlValue(varForm, "AnalogLbl10")
			End If

			If _dataLogSettings.VarCkBx11 OrElse IsChartEnabled(_setupInfo.VarCkBx11) Then
				data(GetDisplayName("Variable 11")) = GetControlValue(varForm, "AnalogLbl11")
			End If

			If _dataLogSettings.VarCkBx12 OrElse IsChartEnabled(_setupInfo.VarCkBx12) Then
				data(GetDisplayName("Variable 12")) = GetControlValue(varForm, "AnalogLbl12")
			End If

			If _dataLogSettings.VarCkBx13 OrElse IsChartEnabled(_setupInfo.VarCkBx13) Then
				data(GetDisplayName("Variable 13")) = GetControlValue(varForm, "AnalogLbl13")
			End If

			If _dataLogSettings.VarCkBx14 OrElse IsChartEnabled(_setupInfo.VarCkBx14) Then
				data(GetDisplayName("Variable 14")) = GetControlValue(varForm, "AnalogLbl14")
			End If

			If _dataLogSettings.VarCkBx15 OrElse IsChartEnabled(_setupInfo.VarCkBx15) Then
				data(GetDisplayName("Variable 15")) = GetControlValue(varForm, "AnalogLbl15")
			End If

			If _dataLogSettings.VarCkBx16 OrElse IsChartEnabled(_setupInfo.VarCkBx16) Then
				data(GetDisplayName("Variable 16")) = GetControlValue(varForm, "AnalogLbl16")
			End If

		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Returns the cached form while it is alive. Otherwise it first looks for an open Variables
	''' form whose title or Tag contains the controller number, and failing that takes the first
	''' open Variables form. The number is matched as a substring, so number 1 also matches a title
	''' containing 12.
	''' </summary>
	Private Function GetVariablesForm() As Variables
		Try
			If _variablesForm IsNot Nothing AndAlso Not _variablesForm.IsDisposed Then
				Return _variablesForm
			End If
			Dim welvimexNumber As Integer = _welvimexNumber
			' When the constructor left the number at 0, it falls back to the setup's number. A
			' number still below 1 is searched as text as it is.
			If welvimexNumber < 1 AndAlso _setupInfo IsNot Nothing Then
				welvimexNumber = CInt(_setupInfo.WelvimexNumber)
			End If

			For Each frm As Form In System.Windows.Forms.Application.OpenForms
				If TypeOf frm Is Variables Then
					Dim varForm As Variables = DirectCast(frm, Variables)
					If varForm.Text.Contains(welvimexNumber.ToString()) Then
						_variablesForm = varForm
						Return _variablesForm
					End If
					If varForm.Tag IsNot Nothing AndAlso varForm.Tag.ToString().Contains(welvimexNumber.ToString()) Then
						_variablesForm = varForm
						Return _variablesForm
					End If
				End If
			Next
			For Each frm As Form In System.Windows.Forms.Application.OpenForms
				If TypeOf frm Is Variables Then
					_variablesForm = DirectCast(frm, Variables)
					Return _variablesForm
				End If
			Next

			' No form found
			Return Nothing

		Catch ex As Exception
			Return Nothing
		End Try
	End Function
	''' <summary>
	''' Returns "N/A" when the form or control is missing or the text is blank. Labels go through
	''' GetLabelValue, so label text containing an X is also "N/A". Other controls return their
	''' trimmed text.
	''' </summary>
	Private Function GetControlValue(form As Form, controlName As String) As String
		Try
			If form Is Nothing Then
				Return "N/A"
			End If
			Dim controls() As Control = form.Controls.Find(controlName, True)

			If controls.Length = 0 Then
				Return "N/A"
			End If

			Dim ctrl As Control = controls(0)

			If TypeOf ctrl Is Label Then
				Return GetLabelValue(ctrl)
			ElseIf TypeOf ctrl Is TextBox Then
				Dim txtValue As String = DirectCast(ctrl, TextBox).Text
				If String.IsNullOrWhiteSpace(txtValue) Then Return "N/A"
				Return txtValue.Trim()
			Else
				Dim value As String = ctrl.Text
				If String.IsNullOrWhiteSpace(value) Then Return "N/A"
				Return value.Trim()
			End If

		Catch ex As Exception
			Return "N/A"
		End Try
	End Function
	''' <summary>
	''' Returns the store's numeric value as default-format text, or Nothing when there is no store,
	''' no value or an error. Callers use Nothing to skip the entry.
	''' </summary>
	Private Function TryGetValueFromStore(internalName As String) As String
		If _processDataStore Is Nothing Then Return Nothing
		Try
			Dim vOpt As Double? = _processDataStore.GetValueByInternalName(internalName)
			If vOpt.HasValue Then Return vOpt.Value.ToString()
		Catch
		End Try
		Return Nothing
	End Function
	''' <summary>
	''' The store's result is passed on as it is, and an exception becomes Nothing.
	''' </summary>
	Private Function TryGetStringValueFromStore(internalName As String) As String
		If _processDataStore Is Nothing Then Return Nothing
		Try
			Return _processDataStore.GetStringValueByInternalName(internalName)
		Catch
		End Try
		Return Nothing
	End Function
	''' <summary>
	''' Adds the entry only when the store has a value, so a missing reading leaves no key at all.
	''' Screen mode, by contrast, writes "N/A". The return value tells whether anything was added.
	''' </summary>
	Private Function TryAddFromStore(data As Dictionary(Of String, String), internalName As String) As Boolean
		Dim v As String = TryGetValueFromStore(internalName)
		If v IsNot Nothing Then
			data(GetDisplayName(internalName)) = v
			Return True
		End If
		Return False
	End Function
	''' <summary>
	''' Label text that is blank, or that contains an upper- or lower-case X, becomes "N/A". Any
	''' other label text is trimmed. A non-label object gives its ToString result, and Nothing gives
	''' "N/A".
	''' </summary>
	Private Function GetLabelValue(lbl As Object) As String
		Try
			If lbl Is Nothing Then Return "N/A"
			If TypeOf lbl Is Label Then
				Dim text As String = DirectCast(lbl, Label).Text
				If String.IsNullOrWhiteSpace(text) Then Return "N/A"
				If text.Contains("X") OrElse text.Contains("x") Then Return "N/A"
				Return text.Trim()
			End If
			Return lbl.ToString()
		Catch ex As Exception
			Return "N/A"
		End Try
	End Function
	''' <summary>
	''' Reports only the saved log setting for Variable 1 through Variable 16. Pen flags are not
	''' consulted, and any other index is False.
	''' </summary>
	Private Function GetVariableCheckbox(index As Integer) As Boolean
		Select Case index
			Case 1 : Return _dataLogSettings.VarCkBx1
			Case 2 : Return _dataLogSettings.VarCkBx2
			Case 3 : Return _dataLogSettings.VarCkBx3
			Case 4 : Return _dataLogSettings.VarCkBx4
			Case 5 : Return _dataLogSettings.VarCkBx5
			Case 6 : Return _dataLogSettings.VarCkBx6
			Case 7 : Return _dataLogSettings.VarCkBx7
			Case 8 : Return _dataLogSettings.VarCkBx8
			Case 9 : Return _dataLogSettings.VarCkBx9
			Case 10 : Return _dataLogSettings.VarCkBx10
			Case 11 : Return _dataLogSettings.VarCkBx11
			Case 12 : Return _dataLogSettings.VarCkBx12
			Case 13 : Return _dataLogSettings.VarCkBx13
			Case 14 : Return _dataLogSettings.VarCkBx14
			Case 15 : Return _dataLogSettings.VarCkBx15
			Case 16 : Return _dataLogSettings.VarCkBx16
			Case Else : Return False
		End Select
	End Function
	''' <summary>
	''' Turns the store's numeric state into "1" for any non-zero value and "0" for zero. For
	''' example, 2.0 becomes "1". A missing value or an error adds nothing.
	''' </summary>
	Private Function TryAddEventOutputFromStore(data As Dictionary(Of String, String), internalName As String) As Boolean
		If _processDataStore Is Nothing Then Return False
		Try
			Dim vOpt As Double? = _processDataStore.GetValueByInternalName(internalName)
			If vOpt.HasValue Then
				data(GetDisplayName(internalName)) = If(vOpt.Value <> 0, "1", "0")
				Return True
			End If
		Catch
		End Try

		Return False
	End Function
	''' <summary>
	''' Reads both current setpoints from the store only, formatted with one decimal place, so 99.96
	''' becomes "100.0". Each entry is skipped when no store is attached or the store has no value.
	''' </summary>
	Private Sub CollectCurrentSetpointData(data As Dictionary(Of String, String))
		Try
			If (_dataLogSettings.CurrentSPCkBx OrElse IsChartEnabled(_setupInfo.PenCkBx17)) AndAlso _processDataStore IsNot Nothing Then
				Dim sp1 As Double? = _processDataStore.GetCurrentSetpoint(1)
				If sp1.HasValue Then data(GetDisplayName("Current Setpoint")) = sp1.Value.ToString("F1")
			End If
			If (_dataLogSettings.CurrentSPCkBx2 OrElse IsChartEnabled(_setupInfo.PenCkBx24)) AndAlso _processDataStore IsNot Nothing Then
				Dim sp2 As Double? = _processDataStore.GetCurrentSetpoint(2)
				If sp2.HasValue Then data(GetDisplayName("Current Setpoint 2")) = sp2.Value.ToString("F1")
			End If
		Catch ex As Exception
		End Try
	End Sub
End Class
