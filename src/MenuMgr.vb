''' <summary>
''' The menu, security and plant-wide settings kept in SettingsF4TM.XML under the settings folder:
''' the Op, Tech and Sup permission flags of each role, the tree node flags, the security options,
''' the monitor, D4T, group, barcode and server settings. XmlSerializer reads and writes every public
''' property (GetPasswordMgr.Readfile, File1.SaveXML), and ApplicationSettingsManager copies them to
''' the database by reflection. A new instance holds False, 0 and empty text.
''' </summary>
<Serializable()>
<Xml.Serialization.XmlRoot("MenuMgr", [Namespace]:="", IsNullable:=False)>
Public Class MenuMgr

    Public Property AddD4TNode As Boolean
    Public Property AddRMSNode As Boolean
    Public Property AinPenCkBx11 As Boolean
    Public Property AinPenCkBx12 As Boolean
    Public Property AinPenCkBx13 As Boolean
    Public Property AinPenCkBx14 As Boolean
    Public Property AinPenCkBx21 As Boolean
    Public Property AinPenCkBx22 As Boolean
    Public Property AinPenCkBx23 As Boolean
    Public Property AinPenCkBx24 As Boolean
    Public Property AinPenCkBx31 As Boolean
    Public Property AinPenCkBx32 As Boolean
    Public Property AinPenCkBx33 As Boolean
    Public Property AinPenCkBx34 As Boolean
    Public Property AinPenCkBx41 As Boolean
    Public Property AinPenCkBx42 As Boolean
    Public Property AinPenCkBx43 As Boolean
    Public Property AinPenCkBx44 As Boolean
    Public Property AinPenCkBx51 As Boolean
    Public Property AinPenCkBx52 As Boolean
    Public Property AinPenCkBx53 As Boolean
    Public Property AinPenCkBx54 As Boolean
    Public Property AinPenCkBx61 As Boolean
    Public Property AinPenCkBx62 As Boolean
    Public Property AinPenCkBx63 As Boolean
    Public Property AinPenCkBx64 As Boolean
    Public Property AnnoColor As String
    Public Property AnnoFont As String
    Public Property AuditCommentCkBx As Boolean
    Public Property AuditEnableCkBx As Boolean
    Public Property AuditPassword As String = ""
    Public Property AutoLoginCmbBx As String = ""
    Public Property AutoLogoutCkBx As Boolean
    Public Property AutoLogoutTime As Integer
    Public Property Axis11 As Integer
    Public Property Axis12 As Integer
    Public Property Axis13 As Integer
    Public Property Axis14 As Integer
    Public Property Axis21 As Integer
    Public Property Axis22 As Integer
    Public Property Axis23 As Integer
    Public Property Axis24 As Integer
    Public Property Axis31 As Integer
    Public Property Axis32 As Integer
    Public Property Axis33 As Integer
    Public Property Axis34 As Integer
    Public Property Axis41 As Integer
    Public Property Axis42 As Integer
    Public Property Axis43 As Integer
    Public Property Axis44 As Integer
    Public Property Axis51 As Integer
    Public Property Axis52 As Integer
    Public Property Axis53 As Integer
    Public Property Axis54 As Integer
    Public Property Axis61 As Integer
    Public Property Axis62 As Integer
    Public Property Axis63 As Integer
    Public Property Axis64 As Integer
    Public Property AxisTitleL As String = ""
    Public Property AxisTitleR As String = ""
    Public Property CellNode As Boolean
    Public Property ColorM1 As String = ""
    Public Property ColorM2 As String = ""
    Public Property ColorM3 As String = ""
    Public Property ColorM4 As String = ""
    Public Property ColorM5 As String = ""
    Public Property ColorM6 As String = ""
    Public Property ColorM7 As String = ""
    Public Property ColorM8 As String = ""
    Public Property ColorM9 As String = ""
    Public Property ColorM10 As String = ""
    Public Property ColorM11 As String = ""
    Public Property ColorM12 As String = ""
    Public Property ColorM13 As String = ""
    Public Property ColorM14 As String = ""
    Public Property ColorM15 As String = ""
    Public Property ColorM16 As String = ""
    Public Property ColorM17 As String = ""
    Public Property ColorM18 As String = ""
    Public Property ColorM19 As String = ""
    Public Property ColorM20 As String = ""
    Public Property ColorM21 As String = ""
    Public Property ColorM22 As String = ""
    Public Property ColorM23 As String = ""
    Public Property ColorM24 As String = ""
    Public Property Comms3Node As Boolean
    Public Property ControlGroup1 As String = ""
    Public Property ControlGroup2 As String = ""
    Public Property ControlGroup3 As String = ""
    Public Property ControlGroup4 As String = ""
    Public Property ControlGroup5 As String = ""
    Public Property ControlGroup6 As String = ""
    Public Property ControlGroup7 As String = ""
    Public Property ControlGroup8 As String = ""
    Public Property ControlGroup9 As String = ""
    Public Property ControlGroup10 As String = ""
    Public Property ControlGroup11 As String = ""
    Public Property ControlGroup12 As String = ""
    Public Property ControlGroup13 As String = ""
    Public Property ControlGroup14 As String = ""
    Public Property ControlGroup15 As String = ""
    Public Property ControlGroup16 As String = ""
    Public Property ControlGroup17 As String = ""
    Public Property ControlGroup18 As String = ""
    Public Property ControlGroup19 As String = ""
    Public Property ControlGroup20 As String = ""
    Public Property ControlGroup21 As String = ""
    Public Property ControlGroup22 As String = ""
    Public Property ControlGroup23 As String = ""
    Public Property ControlGroup24 As String = ""
    Public Property ControlGroup25 As String = ""
    Public Property D4TEnable1 As Boolean
    Public Property D4TEnable2 As Boolean
    Public Property D4TEnable3 As Boolean
    Public Property D4TEnable4 As Boolean
    Public Property D4TEnable5 As Boolean
    Public Property D4TEnable6 As Boolean
    Public Property D4TEnable7 As Boolean
    Public Property D4TEnable8 As Boolean
    Public Property D4TEnable9 As Boolean
    Public Property D4TEnable10 As Boolean
    Public Property D4TEnable11 As Boolean
    Public Property D4TEnable12 As Boolean
    Public Property D4TEnable13 As Boolean
    Public Property D4TEnable14 As Boolean
    Public Property D4TEnable15 As Boolean
    Public Property D4TEnable16 As Boolean
    Public Property D4TEnable17 As Boolean
    Public Property D4TEnable18 As Boolean
    Public Property D4TEnable19 As Boolean
    Public Property D4TEnable20 As Boolean
    Public Property D4TEnable21 As Boolean
    Public Property D4TEnable22 As Boolean
    Public Property D4TEnable23 As Boolean
    Public Property D4TEnable24 As Boolean
    Public Property D4TUnit1 As String = ""
    Public Property D4TUnit2 As String = ""
    Public Property D4TUnit3 As String = ""
    Public Property D4TUnit4 As String = ""
    Public Property D4TUnit5 As String = ""
    Public Property D4TUnit6 As String = ""
    Public Property D4TUnit7 As String = ""
    Public Property D4TUnit8 As String = ""
    Public Property D4TUnit9 As String = ""
    Public Property D4TUnit10 As String = ""
    Public Property D4TUnit11 As String = ""
    Public Property D4TUnit12 As String = ""
    Public Property D4TUnit13 As String = ""
    Public Property D4TUnit14 As String = ""
    Public Property D4TUnit15 As String = ""
    Public Property D4TUnit16 As String = ""
    Public Property D4TUnit17 As String = ""
    Public Property D4TUnit18 As String = ""
    Public Property D4TUnit19 As String = ""
    Public Property D4TUnit20 As String = ""
    Public Property D4TUnit21 As String = ""
    Public Property D4TUnit22 As String = ""
    Public Property D4TUnit23 As String = ""
    Public Property D4TUnit24 As String = ""
    Public Property DigitalSigCkBx As Boolean
    Public Property DisplayScale As Boolean
    Public Property EditD4TNode As Boolean
    Public Property EditF4Node As Boolean
    Public Property EditRMSNode As Boolean
    Public Property EmailAlarm As Boolean
    Public Property EmailNode As Boolean
    Public Property EmailProfile As Boolean
    Public Property FTPPW As String = ""
    Public Property FTPPort As String = ""
    Public Property FTPSite As String = ""
    Public Property FTPUserName As String = ""
    Public Property FileNode As Boolean
    Public Property GroupNode As Boolean
    Public Property HideMenuCkBx As Boolean
    Public Property HistNode As Boolean
    Public Property InputScale As Integer
    Public Property LockOutTime As Integer
    Public Property MonitorAddr1 As Integer
    Public Property MonitorAddr2 As Integer
    Public Property MonitorAddr3 As Integer
    Public Property MonitorAddr4 As Integer
    Public Property MonitorAddr5 As Integer
    Public Property MonitorAddr6 As Integer
    Public Property MonitorAddr7 As Integer
    Public Property MonitorAddr8 As Integer
    Public Property MonitorAddr9 As Integer
    Public Property MonitorAddr10 As Integer
    Public Property MonitorAddr11 As Integer
    Public Property MonitorAddr12 As Integer
    Public Property MonitorAddr13 As Integer
    Public Property MonitorAddr14 As Integer
    Public Property MonitorAddr15 As Integer
    Public Property MonitorAddr16 As Integer
    Public Property MonitorChan As Integer
    Public Property MonitorDevice As Integer
    Public Property MonitorIPAddress As String = ""
    Public Property MonitorName1 As String = ""
    Public Property MonitorName2 As String = ""
    Public Property MonitorName3 As String = ""
    Public Property MonitorName4 As String = ""
    Public Property MonitorName5 As String = ""
    Public Property MonitorName6 As String = ""
    Public Property MonitorName7 As String = ""
    Public Property MonitorName8 As String = ""
    Public Property MonitorName9 As String = ""
    Public Property MonitorName10 As String = ""
    Public Property MonitorName11 As String = ""
    Public Property MonitorName12 As String = ""
    Public Property MonitorName13 As String = ""
    Public Property MonitorName14 As String = ""
    Public Property MonitorName15 As String = ""
    Public Property MonitorName16 As String = ""
    Public Property MonitorName17 As String = ""
    Public Property MonitorName18 As String = ""
    Public Property MonitorName19 As String = ""
    Public Property MonitorName20 As String = ""
    Public Property MonitorName21 As String = ""
    Public Property MonitorName22 As String = ""
    Public Property MonitorName23 As String = ""
    Public Property MonitorName24 As String = ""
    Public Property MonitorNetworkAddr As Integer
    Public Property MonitorNetworkAddr2 As Integer
    Public Property MonitorTabName As String = ""
    Public Property MonitorValuesNode As Boolean
    Public Property NewF4Node As Boolean
    Public Property NewPMNode As Boolean
    Public Property NewWELVIMEXNode As Boolean
    Public Property OpAddD4TBtn As Boolean
    Public Property OpAlarm14Btn As Boolean
    Public Property OpAlarm58Btn As Boolean
    Public Property OpAlarmBtn As Boolean
    Public Property OpAnalogBtn As Boolean
    Public Property OpBatchInfoBtn As Boolean
    Public Property OpCellBtn As Boolean
    Public Property OpConfigReportBtn As Boolean
    Public Property OpControlBtn As Boolean
    Public Property OpDataBtn As Boolean
    Public Property OpDataEncryptBtn As Boolean
    Public Property OpDataLogBtn As Boolean
    Public Property OpDataViewBtn As Boolean
    Public Property OpDatabaseBtn As Boolean
    Public Property OpEditD4TBtn As Boolean
    Public Property OpEditProfileBtn As Boolean
    Public Property OpEditWELVIMEXBtn As Boolean
    Public Property OpEmailBtn As Boolean
    Public Property OpF4Btn As Boolean
    Public Property OpFileBtn As Boolean?
    Public Property OpGraphBtn As Boolean
    Public Property OpLimitBtn As Boolean
    Public Property OpMain As Boolean
    Public Property OpOfflineProfileBtn As Boolean
    Public Property OpOpenLoopBtn As Boolean
    Public Property OpPMBtn As Boolean
    Public Property OpPidSetsBtn As Boolean
    Public Property OpProfileBtn As Boolean
    Public Property OpQualityBtn As Boolean
    Public Property OpRemoteControlBtn As Boolean
    Public Property OpRemotePCBtn As Boolean
    Public Property OpRemoveWELVIMEXBtn As Boolean
    Public Property OpReportBtn As Boolean
    Public Property OpSaveGraphBtn As Boolean
    Public Property OpScannerBtn As Boolean
    Public Property OpSecureBtn As Boolean
    Public Property OpSoakAddBtn As Boolean
    Public Property OpSoakBtn As Boolean
    Public Property OpSoakSetBtn As Boolean
    Public Property OpSoftAlarmsBtn As Boolean
    Public Property OpTolBtn As Boolean
    Public Property OpTrendBtn As Boolean
    Public Property OpTuneBtn As Boolean
    Public Property OpViewProfileBtn As Boolean
    Public Property OpViewReportBtn As Boolean
    Public Property OpWELVIMEXBtn As Boolean
    Public Property OpWebBtn As Boolean
    Public Property Product1 As String() = New String(24) {}
    Public Property Product2 As String() = New String(24) {}
    Public Property Product3 As String() = New String(24) {}
    Public Property Product4 As String() = New String(24) {}
    Public Property Product5 As String() = New String(24) {}
    Public Property Product6 As String() = New String(24) {}
    Public Property Product7 As String() = New String(24) {}
    Public Property Product8 As String() = New String(24) {}
    Public Property Product9 As String() = New String(24) {}
    Public Property Product10 As String() = New String(24) {}
    Public Property Product11 As String() = New String(24) {}
    Public Property Product12 As String() = New String(24) {}
    Public Property Product13 As String() = New String(24) {}
    Public Property Product14 As String() = New String(24) {}
    Public Property Product15 As String() = New String(24) {}
    Public Property Product16 As String() = New String(24) {}
    Public Property Product17 As String() = New String(24) {}
    Public Property Product18 As String() = New String(24) {}
    Public Property Product19 As String() = New String(24) {}
    Public Property Product20 As String() = New String(24) {}
    Public Property Product21 As String() = New String(24) {}
    Public Property Product22 As String() = New String(24) {}
    Public Property Product23 As String() = New String(24) {}
    Public Property Product24 As String() = New String(24) {}
    Public Property Product25 As String() = New String(24) {}
    Public Property Product26 As String() = New String(24) {}
    Public Property Product27 As String() = New String(24) {}
    Public Property Product28 As String() = New String(24) {}
    Public Property Product29 As String() = New String(24) {}
    Public Property Product30 As String() = New String(24) {}
    Public Property Product31 As String() = New String(24) {}
    Public Property Product32 As String() = New String(24) {}
    Public Property Product33 As String() = New String(24) {}
    Public Property Product34 As String() = New String(24) {}
    Public Property Product35 As String() = New String(24) {}
    Public Property Product36 As String() = New String(24) {}
    Public Property Product37 As String() = New String(24) {}
    Public Property Product38 As String() = New String(24) {}
    Public Property Product39 As String() = New String(24) {}
    Public Property ProductMapCkBx As Boolean
    Public Property ProfileNameArray As String() = New String(39) {}
    Public Property QualityNode As Boolean
    Public Property ReAuthenticationCkBx As Boolean
    Public Property RemotePCNode As Boolean
    Public Property RemoteServer As String = ""
    Public Property RemoveF4Node As Boolean
    Public Property RemoveRMSNode As Boolean
    Public Property RuiBaudRate As Integer
    Public Property SMSAlarm As Boolean
    Public Property SMSProfile As Boolean
    Public Property ScanGroupNode As Boolean
    Public Property ScanInput1 As String = ""
    Public Property ScanInput2 As String = ""
    Public Property ScanInput3 As String = ""
    Public Property ScanInput4 As String = ""
    Public Property ScanInput5 As String = ""
    Public Property ScanInput6 As String = ""
    Public Property ScanInputCkBx1 As Boolean
    Public Property ScanInputCkBx2 As Boolean
    Public Property ScanInputCkBx3 As Boolean
    Public Property ScanInputCkBx4 As Boolean
    Public Property ScanInputCkBx5 As Boolean
    Public Property ScanInputCkBx6 As Boolean
    Public Property ScanNode As Boolean
    Public Property SecurityNode As Boolean
    Public Property Sensor3Node As Boolean
    Public Property ServerEnable As Boolean
    Public Property ServerPW As String = ""
    Public Property ServerPort As String = ""
    Public Property ServerUN As String = ""
    Public Property SetGroupNode As Boolean
    Public Property SettingsNode As Boolean
    Public Property SupAddD4TBtn As Boolean
    Public Property SupAlarm14Btn As Boolean
    Public Property SupAlarm58Btn As Boolean
    Public Property SupAlarmBtn As Boolean
    Public Property SupAnalogBtn As Boolean
    Public Property SupBatchInfoBtn As Boolean
    Public Property SupBatchInputBtn As Boolean
    Public Property SupBatchMapBtn As Boolean
    Public Property SupBatchSetupBtn As Boolean
    Public Property SupCellBtn As Boolean
    Public Property SupConfigReportBtn As Boolean
    Public Property SupControlBtn As Boolean
    Public Property SupDataBtn As Boolean
    Public Property SupDataEncryptBtn As Boolean
    Public Property SupDataLogBtn As Boolean
    Public Property SupDataViewBtn As Boolean
    Public Property SupDatabaseBtn As Boolean
    Public Property SupDiagBtn As Boolean
    Public Property SupEditD4TBtn As Boolean
    Public Property SupEditProfileBtn As Boolean
    Public Property SupEditWELVIMEXBtn As Boolean
    Public Property SupEmailBtn As Boolean
    Public Property SupF4Btn As Boolean
    Public Property SupFileBtn As Boolean?
    Public Property SupGraphBtn As Boolean
    Public Property SupLimitBtn As Boolean
    Public Property SupMain As Boolean
    Public Property SupOfflineProfileBtn As Boolean
    Public Property SupOpenLoopBtn As Boolean
    Public Property SupPMBtn As Boolean
    Public Property SupPidSetsBtn As Boolean
    Public Property SupProfileBtn As Boolean
    Public Property SupQualityBtn As Boolean
    Public Property SupRemoteControlBtn As Boolean
    Public Property SupRemotePCBtn As Boolean
    Public Property SupRemoveWELVIMEXBtn As Boolean
    Public Property SupReportBtn As Boolean
    Public Property SupSaveGraphBtn As Boolean
    Public Property SupScannerBtn As Boolean
    Public Property SupSecureBtn As Boolean
    Public Property SupSettingsBtn As Boolean
    Public Property SupSoakAddBtn As Boolean
    Public Property SupSoakBtn As Boolean
    Public Property SupSoakSetBtn As Boolean
    Public Property SupSoftAlarmsBtn As Boolean
    Public Property SupTolBtn As Boolean
    Public Property SupTrendBtn As Boolean
    Public Property SupTuneBtn As Boolean
    Public Property SupViewProfileBtn As Boolean
    Public Property SupViewReportBtn As Boolean
    Public Property SupWELVIMEXBtn As Boolean
    Public Property SupWebBtn As Boolean
    Public Property TechAddD4TBtn As Boolean
    Public Property TechAlarm14Btn As Boolean
    Public Property TechAlarm58Btn As Boolean
    Public Property TechAlarmBtn As Boolean
    Public Property TechAnalogBtn As Boolean
    Public Property TechBatchInfoBtn As Boolean
    Public Property TechCellBtn As Boolean
    Public Property TechConfigReportBtn As Boolean
    Public Property TechControlBtn As Boolean
    Public Property TechDataBtn As Boolean
    Public Property TechDataEncryptBtn As Boolean
    Public Property TechDataLogBtn As Boolean
    Public Property TechDataViewBtn As Boolean
    Public Property TechDatabaseBtn As Boolean
    Public Property TechEditD4TBtn As Boolean
    Public Property TechEditProfileBtn As Boolean
    Public Property TechEditWELVIMEXBtn As Boolean
    Public Property TechEmailBtn As Boolean
    Public Property TechF4Btn As Boolean
    Public Property TechFileBtn As Boolean?
    Public Property TechGraphBtn As Boolean
    Public Property TechLimitBtn As Boolean
    Public Property TechMain As Boolean
    Public Property TechOfflineProfileBtn As Boolean
    Public Property TechOpenLoopBtn As Boolean
    Public Property TechPMBtn As Boolean
    Public Property TechPidSetsBtn As Boolean
    Public Property TechProfileBtn As Boolean
    Public Property TechQualityBtn As Boolean
    Public Property TechRemoteControlBtn As Boolean
    Public Property TechRemotePCBtn As Boolean
    Public Property TechRemoveWELVIMEXBtn As Boolean
    Public Property TechReportBtn As Boolean
    Public Property TechSaveGraphBtn As Boolean
    Public Property TechScannerBtn As Boolean
    Public Property TechSecureBtn As Boolean
    Public Property TechSoakAddBtn As Boolean
    Public Property TechSoakBtn As Boolean
    Public Property TechSoakSetBtn As Boolean
    Public Property TechSoftAlarmsBtn As Boolean
    Public Property TechTolBtn As Boolean
    Public Property TechTrendBtn As Boolean
    Public Property TechTuneBtn As Boolean
    Public Property TechViewProfileBtn As Boolean
    Public Property TechViewReportBtn As Boolean
    Public Property TechWELVIMEXBtn As Boolean
    Public Property TechWebBtn As Boolean
    Public Property UserDays As Integer
    Public Property UserPINCkBx As Boolean
    Public Property UserTimeCkBx As Boolean
    Public Property Var3Node As Boolean
    Public Property WebNode As Boolean
End Class
