Public Class SaveMenuPw
    ''' <summary>
    ''' Fills the shared MainStartup.Menus flags with fixed defaults for every role in one pass;
    ''' each assignment overwrites whatever value was there, so calling this after saved permissions
    ''' are loaded replaces them with these defaults.
    ''' </summary>
    Public Shared Sub MenuItems()
        ' Tech-prefixed flags belong to the technician role; apart from the view and edit profile
        ' entries below, every technician flag this method sets is True.
        MainStartup.Menus.TechWELVIMEXBtn = True
        MainStartup.Menus.TechEmailBtn = True
        MainStartup.Menus.TechCellBtn = True
        MainStartup.Menus.TechTrendBtn = True
        MainStartup.Menus.TechAlarmBtn = True
        MainStartup.Menus.TechControlBtn = True
        MainStartup.Menus.TechProfileBtn = True
        ' Technicians keep the profile menu itself but not its view and edit sub-items, unlike the
        ' supervisor block where both are True.
        MainStartup.Menus.TechViewProfileBtn = False
        MainStartup.Menus.TechEditProfileBtn = False
        MainStartup.Menus.TechGraphBtn = True
        MainStartup.Menus.TechTolBtn = True
        MainStartup.Menus.TechTuneBtn = True
        ' TechPidSetsBtn is assigned again further down with the same value, so changing the
        ' default here alone has no effect because the later assignment wins.
        MainStartup.Menus.TechPidSetsBtn = True
        MainStartup.Menus.TechRemoteControlBtn = True
        MainStartup.Menus.TechDataBtn = True
        MainStartup.Menus.TechDatabaseBtn = True
        MainStartup.Menus.TechSecureBtn = True
        MainStartup.Menus.TechOfflineProfileBtn = True
        MainStartup.Menus.TechEditWELVIMEXBtn = True
        MainStartup.Menus.TechScannerBtn = True
        MainStartup.Menus.TechWebBtn = True
        MainStartup.Menus.TechFileBtn = True
        MainStartup.Menus.TechQualityBtn = True
        MainStartup.Menus.TechRemotePCBtn = True
        ' TechPMBtn and TechFileBtn are also assigned twice in this block; the later line decides
        ' the final value, so edit both when changing a default.
        MainStartup.Menus.TechPMBtn = True
        MainStartup.Menus.TechAnalogBtn = True
        MainStartup.Menus.TechDataLogBtn = True
        MainStartup.Menus.TechDataViewBtn = True
        MainStartup.Menus.TechDataEncryptBtn = True
        MainStartup.Menus.TechRemoveWELVIMEXBtn = True
        MainStartup.Menus.TechF4Btn = True
        MainStartup.Menus.TechPMBtn = True
        MainStartup.Menus.TechAlarm14Btn = True
        MainStartup.Menus.TechAlarm58Btn = True
        MainStartup.Menus.TechLimitBtn = True
        MainStartup.Menus.TechSoftAlarmsBtn = True
        MainStartup.Menus.TechOpenLoopBtn = True
        MainStartup.Menus.TechBatchInfoBtn = True
        MainStartup.Menus.TechMain = True
        MainStartup.Menus.TechReportBtn = True
        MainStartup.Menus.TechViewReportBtn = True
        MainStartup.Menus.TechConfigReportBtn = True
        MainStartup.Menus.TechPidSetsBtn = True
        ' The technician gets the save-graph flag here, while the operator's matching flag is set
        ' False in the next block.
        MainStartup.Menus.TechSaveGraphBtn = True
        MainStartup.Menus.TechEditD4TBtn = True
        MainStartup.Menus.TechAddD4TBtn = True
        MainStartup.Menus.TechFileBtn = True
        MainStartup.Menus.TechSoakAddBtn = True
        MainStartup.Menus.TechSoakSetBtn = True
        MainStartup.Menus.TechSoakBtn = True

        ' Op-prefixed flags belong to the operator role and default mostly to False; only ten of
        ' them are True: trend, file, data encrypt, the two alarm groups, limit, open loop, soft
        ' alarms, batch info and main.
        MainStartup.Menus.OpWELVIMEXBtn = False
        MainStartup.Menus.OpEmailBtn = False
        MainStartup.Menus.OpCellBtn = False
        MainStartup.Menus.OpTrendBtn = True
        MainStartup.Menus.OpAlarmBtn = False
        MainStartup.Menus.OpControlBtn = False
        MainStartup.Menus.OpProfileBtn = False
        MainStartup.Menus.OpViewProfileBtn = False
        MainStartup.Menus.OpEditProfileBtn = False
        MainStartup.Menus.OpGraphBtn = False
        MainStartup.Menus.OpTolBtn = False
        MainStartup.Menus.OpTuneBtn = False
        MainStartup.Menus.OpPidSetsBtn = False
        MainStartup.Menus.OpRemoteControlBtn = False
        MainStartup.Menus.OpDataBtn = False
        MainStartup.Menus.OpDatabaseBtn = False
        MainStartup.Menus.OpSecureBtn = False
        MainStartup.Menus.OpOfflineProfileBtn = False
        MainStartup.Menus.OpEditWELVIMEXBtn = False
        MainStartup.Menus.OpScannerBtn = False
        MainStartup.Menus.OpWebBtn = False
        ' File access is one of the few operator grants, while the neighbouring web, quality and
        ' remote PC entries stay False.
        MainStartup.Menus.OpFileBtn = True
        MainStartup.Menus.OpQualityBtn = False
        MainStartup.Menus.OpRemotePCBtn = False
        MainStartup.Menus.OpSaveGraphBtn = False
        MainStartup.Menus.OpPMBtn = False
        MainStartup.Menus.OpAnalogBtn = False
        MainStartup.Menus.OpDataLogBtn = False
        MainStartup.Menus.OpDataViewBtn = False
        MainStartup.Menus.OpDataEncryptBtn = True
        MainStartup.Menus.OpRemoveWELVIMEXBtn = False
        MainStartup.Menus.OpF4Btn = False
        ' From here through OpMain the operator flags switch to True, covering the alarm, limit,
        ' open-loop, soft-alarm and batch-info screens.
        MainStartup.Menus.OpAlarm14Btn = True
        MainStartup.Menus.OpAlarm58Btn = True
        MainStartup.Menus.OpLimitBtn = True
        MainStartup.Menus.OpOpenLoopBtn = True
        MainStartup.Menus.OpSoftAlarmsBtn = True
        MainStartup.Menus.OpBatchInfoBtn = True
        MainStartup.Menus.OpMain = True
        ' Reporting entries stay False for operators, while technicians and supervisors receive
        ' them.
        MainStartup.Menus.OpReportBtn = False
        MainStartup.Menus.OpViewReportBtn = False
        MainStartup.Menus.OpConfigReportBtn = False
        ' OpPidSetsBtn was already set False above; this repeat keeps the same value, so both
        ' lines must change together to alter it.
        MainStartup.Menus.OpPidSetsBtn = False
        MainStartup.Menus.OpEditD4TBtn = False
        MainStartup.Menus.OpAddD4TBtn = False
        MainStartup.Menus.OpSoakAddBtn = False
        MainStartup.Menus.OpSoakSetBtn = False
        MainStartup.Menus.OpSoakBtn = False

        ' Sup-prefixed flags belong to the supervisor role and every one is True, including the
        ' view and edit profile items withheld from technicians.
        MainStartup.Menus.SupWELVIMEXBtn = True
        MainStartup.Menus.SupEmailBtn = True
        MainStartup.Menus.SupCellBtn = True
        MainStartup.Menus.SupTrendBtn = True
        MainStartup.Menus.SupAlarmBtn = True
        MainStartup.Menus.SupControlBtn = True
        MainStartup.Menus.SupProfileBtn = True
        MainStartup.Menus.SupViewProfileBtn = True
        MainStartup.Menus.SupEditProfileBtn = True
        MainStartup.Menus.SupGraphBtn = True
        MainStartup.Menus.SupTolBtn = True
        MainStartup.Menus.SupTuneBtn = True
        MainStartup.Menus.SupPidSetsBtn = True
        MainStartup.Menus.SupRemoteControlBtn = True
        MainStartup.Menus.SupDataBtn = True
        MainStartup.Menus.SupDatabaseBtn = True
        MainStartup.Menus.SupSecureBtn = True
        MainStartup.Menus.SupOfflineProfileBtn = True
        MainStartup.Menus.SupEditWELVIMEXBtn = True
        MainStartup.Menus.SupScannerBtn = True
        MainStartup.Menus.SupWebBtn = True
        MainStartup.Menus.SupFileBtn = True
        MainStartup.Menus.SupF4Btn = True
        MainStartup.Menus.SupQualityBtn = True
        MainStartup.Menus.SupRemotePCBtn = True
        ' Settings and diagnostics flags are assigned only for the supervisor; no technician or
        ' operator counterpart is set in this method.
        MainStartup.Menus.SupSettingsBtn = True
        MainStartup.Menus.SupDiagBtn = True
        MainStartup.Menus.SupMain = True
        MainStartup.Menus.SupPMBtn = True
        MainStartup.Menus.SupAnalogBtn = True
        MainStartup.Menus.SupDataLogBtn = True
        MainStartup.Menus.SupDataViewBtn = True
        MainStartup.Menus.SupDataEncryptBtn = True
        MainStartup.Menus.SupRemoveWELVIMEXBtn = True
        ' SupF4Btn, SupPMBtn and later SupPidSetsBtn repeat earlier assignments with the same True
        ' value, so the final state matches either line.
        MainStartup.Menus.SupF4Btn = True
        MainStartup.Menus.SupPMBtn = True
        MainStartup.Menus.SupAlarm14Btn = True
        MainStartup.Menus.SupAlarm58Btn = True
        MainStartup.Menus.SupLimitBtn = True
        MainStartup.Menus.SupSoftAlarmsBtn = True
        MainStartup.Menus.SupOpenLoopBtn = True
        MainStartup.Menus.SupBatchInfoBtn = True
        ' These three batch flags (map, input, setup) are assigned only for the supervisor.
        MainStartup.Menus.SupBatchMapBtn = True
        MainStartup.Menus.SupBatchInputBtn = True
        MainStartup.Menus.SupBatchSetupBtn = True
        MainStartup.Menus.SupReportBtn = True
        MainStartup.Menus.SupViewReportBtn = True
        MainStartup.Menus.SupConfigReportBtn = True
        MainStartup.Menus.SupPidSetsBtn = True
        MainStartup.Menus.SupSaveGraphBtn = True
        MainStartup.Menus.SupEditD4TBtn = True
        MainStartup.Menus.SupAddD4TBtn = True
        MainStartup.Menus.SupSoakAddBtn = True
        MainStartup.Menus.SupSoakSetBtn = True
        MainStartup.Menus.SupSoakBtn = True

    End Sub

End Class
