''' <summary>
''' Holds one controller's data log setup (DataLogSettings{N}.XML in ProcessView\Settings) as
''' public read/write properties, most named after the DataLogSetup form's controls, so
''' XmlSerializer and DataLogConfigurationManager can save and reload it.
''' </summary>
<System.Serializable()> Public Class DataLogSettings
    ' Logged values and options, one per check box of the data log setup form
    Public Property AInCkBx11 As Boolean
    Public Property AInCkBx12 As Boolean
    Public Property AInCkBx13 As Boolean
    Public Property AInCkBx14 As Boolean
    Public Property AInCkBx21 As Boolean
    Public Property AInCkBx22 As Boolean
    Public Property AInCkBx23 As Boolean
    Public Property AInCkBx24 As Boolean
    Public Property AInCkBx31 As Boolean
    Public Property AInCkBx32 As Boolean
    Public Property AInCkBx33 As Boolean
    Public Property AInCkBx34 As Boolean
    Public Property AInCkBx41 As Boolean
    Public Property AInCkBx42 As Boolean
    Public Property AInCkBx43 As Boolean
    Public Property AInCkBx44 As Boolean
    Public Property AInCkBx51 As Boolean
    Public Property AInCkBx52 As Boolean
    Public Property AInCkBx53 As Boolean
    Public Property AInCkBx54 As Boolean
    Public Property AInCkBx61 As Boolean
    Public Property AInCkBx62 As Boolean
    Public Property AInCkBx63 As Boolean
    Public Property AInCkBx64 As Boolean
    Public Property ActiveProfileCkBx As Boolean
    Public Property AlarmHighCkBx1 As Boolean
    Public Property AlarmHighCkBx2 As Boolean
    Public Property AlarmHighCkBx3 As Boolean
    Public Property AlarmHighCkBx4 As Boolean
    Public Property AlarmHighCkBx5 As Boolean
    Public Property AlarmHighCkBx6 As Boolean
    Public Property AlarmHighCkBx7 As Boolean
    Public Property AlarmHighCkBx8 As Boolean
    Public Property AlarmLowCkBx1 As Boolean
    Public Property AlarmLowCkBx2 As Boolean
    Public Property AlarmLowCkBx3 As Boolean
    Public Property AlarmLowCkBx4 As Boolean
    Public Property AlarmLowCkBx5 As Boolean
    Public Property AlarmLowCkBx6 As Boolean
    Public Property AlarmLowCkBx7 As Boolean
    Public Property AlarmLowCkBx8 As Boolean
    Public Property AlarmStatCkBx1 As Boolean
    Public Property AlarmStatCkBx2 As Boolean
    Public Property AlarmStatCkBx3 As Boolean
    Public Property AlarmStatCkBx4 As Boolean
    Public Property AlarmStatCkBx5 As Boolean
    Public Property AlarmStatCkBx6 As Boolean
    Public Property AlarmStatCkBx7 As Boolean
    Public Property AlarmStatCkBx8 As Boolean
    Public Property BackUpCkBx As Boolean
    Public Property CurSPCkBx1 As Boolean
    Public Property CurSPCkBx2 As Boolean
    Public Property CurSPCkBx3 As Boolean
    Public Property CurSPCkBx4 As Boolean
    Public Property CurrentSPCkBx As Boolean
    Public Property CurrentSPCkBx2 As Boolean
    Public Property DBCkBx As Boolean
    Public Property DataLogProfCkBx As Boolean
    Public Property EncryptCkBx As Boolean
    Public Property EventOutCkBx1 As Boolean
    Public Property EventOutCkBx2 As Boolean
    Public Property EventOutCkBx3 As Boolean
    Public Property EventOutCkBx4 As Boolean
    Public Property EventOutCkBx5 As Boolean
    Public Property EventOutCkBx6 As Boolean
    Public Property EventOutCkBx7 As Boolean
    Public Property EventOutCkBx8 As Boolean
    Public Property FTPChkBx As Boolean
    Public Property HighTolCkBx1 As Boolean
    Public Property HighTolCkBx2 As Boolean
    Public Property InputCkBx1 As Boolean
    Public Property InputCkBx2 As Boolean
    Public Property LimitHighCkBx1 As Boolean
    Public Property LimitHighCkBx2 As Boolean
    Public Property LimitLowCkBx1 As Boolean
    Public Property LimitLowCkBx2 As Boolean
    Public Property LimitPVCkBx1 As Boolean
    Public Property LimitPVCkBx2 As Boolean
    Public Property LimitStatusCkBx1 As Boolean
    Public Property LimitStatusCkBx2 As Boolean
    Public Property ListCkBx1 As Boolean
    Public Property ListCkBx2 As Boolean
    Public Property ListCkBx3 As Boolean
    Public Property ListCkBx4 As Boolean
    Public Property ListCkBx5 As Boolean
    Public Property ListCkBx6 As Boolean
    Public Property ListCkBx7 As Boolean
    Public Property ListCkBx8 As Boolean
    Public Property ListCkBx9 As Boolean
    Public Property LowTolCkBx1 As Boolean
    Public Property LowTolCkBx2 As Boolean
    Public Property PDFProfCkBx As Boolean
    Public Property PermissionCkBx As Boolean
    Public Property PowerOnChkBx As Boolean
    Public Property PrintProfCkBx As Boolean
    Public Property ProfileStatusCkBx As Boolean
    Public Property PromptUserCkBx As Boolean
    Public Property StepNumCkBx As Boolean
    Public Property StepTypeCkBx As Boolean
    Public Property TargetSPCkBx As Boolean
    Public Property TargetSPCkBx2 As Boolean
    Public Property UserNameCkBx As Boolean
    Public Property VarCkBx1 As Boolean
    Public Property VarCkBx10 As Boolean
    Public Property VarCkBx11 As Boolean
    Public Property VarCkBx12 As Boolean
    Public Property VarCkBx13 As Boolean
    Public Property VarCkBx14 As Boolean
    Public Property VarCkBx15 As Boolean
    Public Property VarCkBx16 As Boolean
    Public Property VarCkBx2 As Boolean
    Public Property VarCkBx3 As Boolean
    Public Property VarCkBx4 As Boolean
    Public Property VarCkBx5 As Boolean
    Public Property VarCkBx6 As Boolean
    Public Property VarCkBx7 As Boolean
    Public Property VarCkBx8 As Boolean
    Public Property VarCkBx9 As Boolean
    Public Property ZoneCoolCkBx1 As Boolean
    Public Property ZoneCoolCkBx2 As Boolean
    Public Property ZoneCoolCkBx3 As Boolean
    Public Property ZoneCoolCkBx4 As Boolean
    Public Property ZoneHeatCkBx1 As Boolean
    Public Property ZoneHeatCkBx2 As Boolean
    Public Property ZoneHeatCkBx3 As Boolean
    Public Property ZoneHeatCkBx4 As Boolean
    Public Property ZoneInnerCkBx1 As Boolean
    Public Property ZoneInnerCkBx2 As Boolean
    Public Property ZoneInnerCkBx3 As Boolean
    Public Property ZoneInnerCkBx4 As Boolean
    Public Property ZoneOuterCkBx1 As Boolean
    Public Property ZoneOuterCkBx2 As Boolean
    Public Property ZoneSPCkBx1 As Boolean
    Public Property ZoneSPCkBx2 As Boolean
    Public Property ZoneSPCkBx3 As Boolean
    Public Property ZoneSPCkBx4 As Boolean

    ' File names, folders, formats and interval
    Public Property BackUpFile As String
    Public Property BadgeColor As String
    ' The data log folder until one is saved, as the data log setup form's load falls back to it.
    Public Property DataFileFolderPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Data Log Files")
    Public Property DateFormat As String
    Public Property FileFormat As String
    Public Property GraphFolderPath As String
    Public Property ListBx1 As String
    Public Property ListBx2 As String
    Public Property ListBx3 As String
    Public Property ListBx4 As String
    Public Property ListBx5 As String
    Public Property ListBx6 As String
    Public Property ListBx7 As String
    Public Property ListBx8 As String
    Public Property ListBx9 As String
    Public Property LogIntervalValue As String
    Public Property TolEventCmBx As Object
    Public Property UnitsCmboBx As Short = 0

    ' Chart appearance, stored as text like the setup record's chart fields
    Public Property ChartAxisAssignments As String = ""
    Public Property ChartBackgroundColor As String = ""
    Public Property ChartGridLineColor As String = ""
    Public Property ChartLeft2AutoScale As Boolean = True
    Public Property ChartLeft2AxisColor As String = ""
    Public Property ChartLeft2AxisFontName As String = ""
    Public Property ChartLeft2AxisFontSize As String = ""
    Public Property ChartLeft2AxisLabelColor As String = ""
    Public Property ChartLeft2AxisLabelFontName As String = ""
    Public Property ChartLeft2AxisLabelFontSize As String = ""
    Public Property ChartLeft2AxisMax As String = ""
    Public Property ChartLeft2AxisMin As String = ""
    Public Property ChartLeft2AxisTitle As String = ""
    Public Property ChartLeftAutoScale As Boolean = True
    Public Property ChartLeftAxisColor As String = ""
    Public Property ChartLeftAxisFontName As String = ""
    Public Property ChartLeftAxisFontSize As String = ""
    Public Property ChartLeftAxisLabelColor As String = ""
    Public Property ChartLeftAxisLabelFontName As String = ""
    Public Property ChartLeftAxisLabelFontSize As String = ""
    Public Property ChartLeftAxisMax As String = ""
    Public Property ChartLeftAxisMin As String = ""
    Public Property ChartLeftAxisTitle As String = ""
    Public Property ChartLineThickness As Short = 2
    Public Property ChartPlotAreaColor As String = ""
    Public Property ChartRight2AutoScale As Boolean = True
    Public Property ChartRight2AxisColor As String = ""
    Public Property ChartRight2AxisFontName As String = ""
    Public Property ChartRight2AxisFontSize As String = ""
    Public Property ChartRight2AxisLabelColor As String = ""
    Public Property ChartRight2AxisLabelFontName As String = ""
    Public Property ChartRight2AxisLabelFontSize As String = ""
    Public Property ChartRight2AxisMax As String = ""
    Public Property ChartRight2AxisMin As String = ""
    Public Property ChartRight2AxisTitle As String = ""
    Public Property ChartRightAutoScale As Boolean = True
    Public Property ChartRightAxisColor As String = ""
    Public Property ChartRightAxisFontName As String = ""
    Public Property ChartRightAxisFontSize As String = ""
    Public Property ChartRightAxisLabelColor As String = ""
    Public Property ChartRightAxisLabelFontName As String = ""
    Public Property ChartRightAxisLabelFontSize As String = ""
    Public Property ChartRightAxisMax As String = ""
    Public Property ChartRightAxisMin As String = ""
    Public Property ChartRightAxisTitle As String = ""
    Public Property ChartShowGrid As Boolean = True
    Public Property ChartTitle As String = ""
    Public Property ChartTitleColor As String = ""
    Public Property ChartTitleFontName As String = ""
    Public Property ChartTitleFontSize As String = ""
    Public Property ChartXAxisLabelColor As String = ""
    Public Property ChartXAxisLabelFontName As String = ""
    Public Property ChartXAxisLabelFontSize As String = ""

End Class
