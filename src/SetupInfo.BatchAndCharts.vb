Partial Public Class SetupInfo

    ''' <summary>
    ''' The getter hands back exactly the object the setter last stored, and the setter stores its
    ''' argument with no conversion, range check or change event. Every property below follows this
    ''' same pattern, so the runtime type of a value is whatever its writer chose, and each reader
    ''' has to convert it.
    ''' </summary>
    Public Property ScanInputSelect6 As Object
        Get
            Return cScanInputSelect6
        End Get
        Set(value As Object)
            cScanInputSelect6 = value
        End Set
    End Property
    ''' <summary>
    ''' When this is read with CBool, a stored True, "True" or 1 all give True. A stored Nothing
    ''' gives False, so a flag that was never written reads the same as one that was cleared.
    ''' </summary>
    Public Property ScanInputChkBx6 As Object
        Get
            Return cScanInputChkBx6
        End Get
        Set(value As Object)
            cScanInputChkBx6 = value
        End Set
    End Property
    ''' <summary>
    ''' If Nothing was stored, CStr returns Nothing, not an empty string. Calling a String member
    ''' such as Length on the converted result would then throw, so test for Nothing or use
    ''' String.IsNullOrEmpty first.
    ''' </summary>
    Public Property GroupProfileName As Object
        Get
            Return cGroupProfileName
        End Get
        Set(value As Object)
            cGroupProfileName = value
        End Set
    End Property
    ''' <summary>
    ''' AnalogScale and InputScale use two separate backing fields. Writing one never changes the
    ''' other, so code that needs them to agree must set both.
    ''' </summary>
    Public Property AnalogScale As Object
        Get
            Return cAnalogScale
        End Get
        Set(value As Object)
            cAnalogScale = value
        End Set
    End Property
    ''' <summary>
    ''' Any object is accepted here, including a String, a Double or Nothing. A numeric read through
    ''' CDbl turns Nothing into 0, which cannot be told apart from a real scale of 0.
    ''' </summary>
    Public Property InputScale As Object
        Get
            Return cInputScale
        End Get
        Set(value As Object)
            cInputScale = value
        End Set
    End Property
    ''' <summary>
    ''' BatchTable and BatchInputTable are independent slots. Assigning a new table name to one
    ''' leaves the other as it was.
    ''' </summary>
    Public Property BatchTable As Object
        Get
            Return cBatchTable
        End Get
        Set(value As Object)
            cBatchTable = value
        End Set
    End Property
    Public Property BatchInputTable As Object
        Get
            Return cBatchInputTable
        End Get
        Set(value As Object)
            cBatchInputTable = value
        End Set
    End Property
    ''' <summary>
    ''' BatchCol0 through BatchCol4 are five separate properties numbered from 0, not an array. A
    ''' loop over them has to name each one, for example CallByName(setup, "BatchCol" &amp; i,
    ''' CallType.Get) for i from 0 to 4.
    ''' </summary>
    Public Property BatchCol0 As Object
        Get
            Return cBatchCol0
        End Get
        Set(value As Object)
            cBatchCol0 = value
        End Set
    End Property
    Public Property BatchCol1 As Object
        Get
            Return cBatchCol1
        End Get
        Set(value As Object)
            cBatchCol1 = value
        End Set
    End Property
    Public Property BatchCol2 As Object
        Get
            Return cBatchCol2
        End Get
        Set(value As Object)
            cBatchCol2 = value
        End Set
    End Property
    Public Property BatchCol3 As Object
        Get
            Return cBatchCol3
        End Get
        Set(value As Object)
            cBatchCol3 = value
        End Set
    End Property
    ''' <summary>
    ''' BatchCol4 is the last of the numbered batch column slots. Asking CallByName for "BatchCol5"
    ''' raises a MissingMemberException at run time rather than returning Nothing.
    ''' </summary>
    Public Property BatchCol4 As Object
        Get
            Return cBatchCol4
        End Get
        Set(value As Object)
            cBatchCol4 = value
        End Set
    End Property
    ''' <summary>
    ''' The product table value is kept apart from the batch table values above. Nothing in the
    ''' setter checks that the two hold different names.
    ''' </summary>
    Public Property ProductTable As Object
        Get
            Return cProductTable
        End Get
        Set(value As Object)
            cProductTable = value
        End Set
    End Property
    ''' <summary>
    ''' This flag is stored as given, like the other check-box values. Reading it with CBool turns
    ''' Nothing into False.
    ''' </summary>
    Public Property ClearFieldsCkBx As Object
        Get
            Return cClearFieldsCkBx
        End Get
        Set(value As Object)
            cClearFieldsCkBx = value
        End Set
    End Property
    ''' <summary>
    ''' JoinedProfiles and JoinProfileCkBx are independent. Setting the check-box value to False
    ''' does not clear JoinedProfiles, so the old list stays readable until it is overwritten.
    ''' </summary>
    Public Property JoinedProfiles As Object
        Get
            Return cJoinedProfiles
        End Get
        Set(value As Object)
            cJoinedProfiles = value
        End Set
    End Property
    Public Property JoinProfileCkBx As Object
        Get
            Return cJoinProfileCkBx
        End Get
        Set(value As Object)
            cJoinProfileCkBx = value
        End Set
    End Property
    ''' <summary>
    ''' AnalogNode and the batch node properties below each hold their own object. Replacing one
    ''' node value does not touch the others.
    ''' </summary>
    Public Property AnalogNode As Object
        Get
            Return cAnalogNode
        End Get
        Set(value As Object)
            cAnalogNode = value
        End Set
    End Property
    Public Property BatchNode As Object
        Get
            Return cBatchNode
        End Get
        Set(value As Object)
            cBatchNode = value
        End Set
    End Property
    Public Property BatchInputNode As Object
        Get
            Return cBatchInputNode
        End Get
        Set(value As Object)
            cBatchInputNode = value
        End Set
    End Property
    Public Property BatchMapNode As Object
        Get
            Return cBatchMapNode
        End Get
        Set(value As Object)
            cBatchMapNode = value
        End Set
    End Property
    ''' <summary>
    ''' BatchSetupNode is the fourth batch-related node slot, after BatchNode, BatchInputNode and
    ''' BatchMapNode. Each is read and written on its own.
    ''' </summary>
    Public Property BatchSetupNode As Object
        Get
            Return cBatchSetupNode
        End Get
        Set(value As Object)
            cBatchSetupNode = value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the password in exactly the form the setter received it. No
    ''' transformation happens in either direction.
    ''' </summary>
    Public Property DBPassword As Object
        Get
            Return cDBPassword
        End Get
        Set(value As Object)
            cDBPassword = value
        End Set
    End Property
    ''' <summary>
    ''' The user name and password are stored separately, and neither setter checks the other. One
    ''' can be set while the other is still Nothing.
    ''' </summary>
    Public Property DBUsername As Object
        Get
            Return cDBUsername
        End Get
        Set(value As Object)
            cDBUsername = value
        End Set
    End Property
    ''' <summary>
    ''' Setting LoginDBCkBx to False leaves DBUsername and DBPassword holding their previous values.
    ''' </summary>
    Public Property LoginDBCkBx As Object
        Get
            Return cLoginDBCkBx
        End Get
        Set(value As Object)
            cLoginDBCkBx = value
        End Set
    End Property
    ''' <summary>
    ''' A copy count read with CInt follows VB rounding. "2" gives 2, 2.5 gives 2 and 3.5 gives 4,
    ''' because halves round to the even number, and Nothing gives 0.
    ''' </summary>
    Public Property PrintCopies As Object
        Get
            Return cPrintCopies
        End Get
        Set(value As Object)
            cPrintCopies = value
        End Set
    End Property
    ''' <summary>
    ''' LAutoScale uses its own field, separate from ChartLeftAutoScale. Changing one does not
    ''' update the other.
    ''' </summary>
    Public Property LAutoScale As Object
        Get
            Return cLAutoScale
        End Get
        Set(value As Object)
            cLAutoScale = value
        End Set
    End Property
    ''' <summary>
    ''' RAutoScale is likewise independent of ChartRightAutoScale.
    ''' </summary>
    Public Property RAutoScale As Object
        Get
            Return cRAutoScale
        End Get
        Set(value As Object)
            cRAutoScale = value
        End Set
    End Property
    ''' <summary>
    ''' AlarmName1 to AlarmName8 line up with AlarmUsed1 to AlarmUsed8 by their numeric suffix only.
    ''' No code here keeps a name and its used flag in step, so clearing a flag leaves the name in
    ''' place.
    ''' </summary>
    Public Property AlarmName1 As Object
        Get
            Return cAlarmName1
        End Get
        Set(value As Object)
            cAlarmName1 = value
        End Set
    End Property
    Public Property AlarmName2 As Object
        Get
            Return cAlarmName2
        End Get
        Set(value As Object)
            cAlarmName2 = value
        End Set
    End Property
    Public Property AlarmName3 As Object
        Get
            Return cAlarmName3
        End Get
        Set(value As Object)
            cAlarmName3 = value
        End Set
    End Property
    Public Property AlarmName4 As Object
        Get
            Return cAlarmName4
        End Get
        Set(value As Object)
            cAlarmName4 = value
        End Set
    End Property
    Public Property AlarmName5 As Object
        Get
            Return cAlarmName5
        End Get
        Set(value As Object)
            cAlarmName5 = value
        End Set
    End Property
    Public Property AlarmName6 As Object
        Get
            Return cAlarmName6
        End Get
        Set(value As Object)
            cAlarmName6 = value
        End Set
    End Property
    Public Property AlarmName7 As Object
        Get
            Return cAlarmName7
        End Get
        Set(value As Object)
            cAlarmName7 = value
        End Set
    End Property
    ''' <summary>
    ''' AlarmName8 is the highest numbered alarm slot. Numbers 1 to 8 each have a name and a used
    ''' flag, and there is none for 0.
    ''' </summary>
    Public Property AlarmName8 As Object
        Get
            Return cAlarmName8
        End Get
        Set(value As Object)
            cAlarmName8 = value
        End Set
    End Property
    ''' <summary>
    ''' Each used flag is read independently of its name. A flag that was never set converts to
    ''' False through CBool.
    ''' </summary>
    Public Property AlarmUsed1 As Object
        Get
            Return cAlarmUsed1
        End Get
        Set(value As Object)
            cAlarmUsed1 = value
        End Set
    End Property
    Public Property AlarmUsed2 As Object
        Get
            Return cAlarmUsed2
        End Get
        Set(value As Object)
            cAlarmUsed2 = value
        End Set
    End Property
    Public Property AlarmUsed3 As Object
        Get
            Return cAlarmUsed3
        End Get
        Set(value As Object)
            cAlarmUsed3 = value
        End Set
    End Property
    Public Property AlarmUsed4 As Object
        Get
            Return cAlarmUsed4
        End Get
        Set(value As Object)
            cAlarmUsed4 = value
        End Set
    End Property
    Public Property AlarmUsed5 As Object
        Get
            Return cAlarmUsed5
        End Get
        Set(value As Object)
            cAlarmUsed5 = value
        End Set
    End Property
    Public Property AlarmUsed6 As Object
        Get
            Return cAlarmUsed6
        End Get
        Set(value As Object)
            cAlarmUsed6 = value
        End Set
    End Property
    Public Property AlarmUsed7 As Object
        Get
            Return cAlarmUsed7
        End Get
        Set(value As Object)
            cAlarmUsed7 = value
        End Set
    End Property
    Public Property AlarmUsed8 As Object
        Get
            Return cAlarmUsed8
        End Get
        Set(value As Object)
            cAlarmUsed8 = value
        End Set
    End Property
    ''' <summary>
    ''' There are two numbered bands, and each has a high flag and a low flag. These four properties
    ''' use four separate fields, so enabling the high side of band 1 does nothing to its low side
    ''' or to band 2.
    ''' </summary>
    Public Property HighBandTolCkBx1 As Object
        Get
            Return cHighBandTolCkBx1
        End Get
        Set(value As Object)
            cHighBandTolCkBx1 = value
        End Set
    End Property
    Public Property LowBandTolCkBx1 As Object
        Get
            Return cLowBandTolCkBx1
        End Get
        Set(value As Object)
            cLowBandTolCkBx1 = value
        End Set
    End Property
    Public Property HighBandTolCkBx2 As Object
        Get
            Return cHighBandTolCkBx2
        End Get
        Set(value As Object)
            cHighBandTolCkBx2 = value
        End Set
    End Property
    Public Property LowBandTolCkBx2 As Object
        Get
            Return cLowBandTolCkBx2
        End Get
        Set(value As Object)
            cLowBandTolCkBx2 = value
        End Set
    End Property
    ''' <summary>
    ''' AutoSaveFreq, AutoSaveTime and AutoSave are stored independently. Turning AutoSave off does
    ''' not reset the frequency or time, so they come back unchanged when it is turned on again.
    ''' </summary>
    Public Property AutoSaveFreq As Object
        Get
            Return cAutoSaveFreq
        End Get
        Set(value As Object)
            cAutoSaveFreq = value
        End Set
    End Property
    ''' <summary>
    ''' The time value is kept in whatever form the writer used. A string conversion of it through
    ''' CDate follows the current culture, so the same text can read differently on machines with
    ''' different regional settings.
    ''' </summary>
    Public Property AutoSaveTime As Object
        Get
            Return cAutoSaveTime
        End Get
        Set(value As Object)
            cAutoSaveTime = value
        End Set
    End Property
    Public Property AutoSave As Object
        Get
            Return cAutoSave
        End Get
        Set(value As Object)
            cAutoSave = value
        End Set
    End Property
    ''' <summary>
    ''' MCT4Config is kept as a single object, whatever its shape. The setter does not split it up
    ''' or check it.
    ''' </summary>
    Public Property MCT4Config As Object
        Get
            Return cMCT4Config
        End Get
        Set(value As Object)
            cMCT4Config = value
        End Set
    End Property
    ''' <summary>
    ''' The public name MCTLimit reads and writes the field cMCT4Limit, so its name does not match
    ''' the MCT4 prefix used by the neighbouring properties. Searches for MCT4Limit will find only
    ''' the field.
    ''' </summary>
    Public Property MCTLimit As Object
        Get
            Return cMCT4Limit
        End Get
        Set(value As Object)
            cMCT4Limit = value
        End Set
    End Property
    ''' <summary>
    ''' The ramp unit and the dwell unit are two separate values. Each can hold a different unit.
    ''' </summary>
    Public Property MCT4RampUnit As Object
        Get
            Return cMCT4RampUnit
        End Get
        Set(value As Object)
            cMCT4RampUnit = value
        End Set
    End Property
    Public Property MCT4DwellUnit As Object
        Get
            Return cMCT4DwellUnit
        End Get
        Set(value As Object)
            cMCT4DwellUnit = value
        End Set
    End Property
    ''' <summary>
    ''' AnalogLoad is a plain stored object. Its getter does nothing to load or refresh data.
    ''' </summary>
    Public Property AnalogLoad As Object
        Get
            Return cAnalogLoad
        End Get
        Set(value As Object)
            cAnalogLoad = value
        End Set
    End Property
    ''' <summary>
    ''' MonitorPV, MonitorTempSP, MonitorDev and MonitorAudible are four independent flags. Any
    ''' combination can be set, including all of them off.
    ''' </summary>
    Public Property MonitorPV As Object
        Get
            Return cMonitorPV
        End Get
        Set(value As Object)
            cMonitorPV = value
        End Set
    End Property
    Public Property MonitorTempSP As Object
        Get
            Return cMonitorTempSP
        End Get
        Set(value As Object)
            cMonitorTempSP = value
        End Set
    End Property
    Public Property MonitorDev As Object
        Get
            Return cMonitorDev
        End Get
        Set(value As Object)
            cMonitorDev = value
        End Set
    End Property
    Public Property MonitorAudible As Object
        Get
            Return cMonitorAudible
        End Get
        Set(value As Object)
            cMonitorAudible = value
        End Set
    End Property
    ''' <summary>
    ''' The units value is returned exactly as stored, with no lookup or formatting.
    ''' </summary>
    Public Property MonitorUnits As Object
        Get
            Return cMonitorUnits
        End Get
        Set(value As Object)
            cMonitorUnits = value
        End Set
    End Property
    ''' <summary>
    ''' MonitorLabel1 to MonitorLabel4 are numbered slots with no array behind them. A fifth label
    ''' would need its own property and field.
    ''' </summary>
    Public Property MonitorLabel1 As Object
        Get
            Return cMonitorLabel1
        End Get
        Set(value As Object)
            cMonitorLabel1 = value
        End Set
    End Property
    Public Property MonitorLabel2 As Object
        Get
            Return cMonitorLabel2
        End Get
        Set(value As Object)
            cMonitorLabel2 = value
        End Set
    End Property
    Public Property MonitorLabel3 As Object
        Get
            Return cMonitorLabel3
        End Get
        Set(value As Object)
            cMonitorLabel3 = value
        End Set
    End Property
    Public Property MonitorLabel4 As Object
        Get
            Return cMonitorLabel4
        End Get
        Set(value As Object)
            cMonitorLabel4 = value
        End Set
    End Property
    ''' <summary>
    ''' The folder value is not checked or normalised by the setter. A path that has since been
    ''' deleted, or one that has no trailing separator, comes back exactly as it was stored.
    ''' </summary>
    Public Property PDFTimerFolder As Object
        Get
            Return cPDFTimerFolder
        End Get
        Set(value As Object)
            cPDFTimerFolder = value
        End Set
    End Property
    ''' <summary>
    ''' The three soak node values are held apart from the batch and analog nodes above. They are
    ''' read and written independently.
    ''' </summary>
    Public Property SoakNode As Object
        Get
            Return cSoakNode
        End Get
        Set(value As Object)
            cSoakNode = value
        End Set
    End Property
    Public Property SoakAddNode As Object
        Get
            Return cSoakAddNode
        End Get
        Set(value As Object)
            cSoakAddNode = value
        End Set
    End Property
    Public Property SoakSetNode As Object
        Get
            Return cSoakSetNode
        End Get
        Set(value As Object)
            cSoakSetNode = value
        End Set
    End Property
    ''' <summary>
    ''' ChartTitle and the three properties after it make one group: text, font name, font size and
    ''' colour. Each field is set on its own, so changing the font name keeps the stored size.
    ''' </summary>
    Public Property ChartTitle As Object
        Get
            Return cChartTitle
        End Get
        Set(value As Object)
            cChartTitle = value
        End Set
    End Property
    Public Property ChartTitleFontName As Object
        Get
            Return cChartTitleFontName
        End Get
        Set(value As Object)
            cChartTitleFontName = value
        End Set
    End Property
    ''' <summary>
    ''' Font sizes are stored as objects, and the Windows Forms Font constructor takes a Single. A
    ''' stored string such as "12" must be converted first, and CSng uses the current culture to
    ''' read decimal separators.
    ''' </summary>
    Public Property ChartTitleFontSize As Object
        Get
            Return cChartTitleFontSize
        End Get
        Set(value As Object)
            cChartTitleFontSize = value
        End Set
    End Property
    ''' <summary>
    ''' No colour format is enforced. The stored object could be a Color, a number or a name, and
    ''' the reader must handle whatever the writer stored.
    ''' </summary>
    Public Property ChartTitleColor As Object
        Get
            Return cChartTitleColor
        End Get
        Set(value As Object)
            cChartTitleColor = value
        End Set
    End Property
    ''' <summary>
    ''' The left axis title group mirrors the chart title group: text, font name, font size and
    ''' colour, each in its own field.
    ''' </summary>
    Public Property ChartLeftAxisTitle As Object
        Get
            Return cChartLeftAxisTitle
        End Get
        Set(value As Object)
            cChartLeftAxisTitle = value
        End Set
    End Property
    Public Property ChartLeftAxisFontName As Object
        Get
            Return cChartLeftAxisFontName
        End Get
        Set(value As Object)
            cChartLeftAxisFontName = value
        End Set
    End Property
    Public Property ChartLeftAxisFontSize As Object
        Get
            Return cChartLeftAxisFontSize
        End Get
        Set(value As Object)
            cChartLeftAxisFontSize = value
        End Set
    End Property
    Public Property ChartLeftAxisColor As Object
        Get
            Return cChartLeftAxisColor
        End Get
        Set(value As Object)
            cChartLeftAxisColor = value
        End Set
    End Property
    ''' <summary>
    ''' The right axis title fields are independent of the left ones. Copying a style from one axis
    ''' to the other means setting all four properties.
    ''' </summary>
    Public Property ChartRightAxisTitle As Object
        Get
            Return cChartRightAxisTitle
        End Get
        Set(value As Object)
            cChartRightAxisTitle = value
        End Set
    End Property
    Public Property ChartRightAxisFontName As Object
        Get
            Return cChartRightAxisFontName
        End Get
        Set(value As Object)
            cChartRightAxisFontName = value
        End Set
    End Property
    Public Property ChartRightAxisFontSize As Object
        Get
            Return cChartRightAxisFontSize
        End Get
        Set(value As Object)
            cChartRightAxisFontSize = value
        End Set
    End Property
    Public Property ChartRightAxisColor As Object
        Get
            Return cChartRightAxisColor
        End Get
        Set(value As Object)
            cChartRightAxisColor = value
        End Set
    End Property
    ''' <summary>
    ''' The background, plot area and grid line colours are three separate values. None of them is
    ''' derived from another.
    ''' </summary>
    Public Property ChartBackgroundColor As Object
        Get
            Return cChartBackgroundColor
        End Get
        Set(value As Object)
            cChartBackgroundColor = value
        End Set
    End Property
    Public Property ChartPlotAreaColor As Object
        Get
            Return cChartPlotAreaColor
        End Get
        Set(value As Object)
            cChartPlotAreaColor = value
        End Set
    End Property
    Public Property ChartGridLineColor As Object
        Get
            Return cChartGridLineColor
        End Get
        Set(value As Object)
            cChartGridLineColor = value
        End Set
    End Property
    ''' <summary>
    ''' If a stored Nothing is read through CInt or CSng, it becomes 0. A zero thickness is
    ''' indistinguishable from one that was never saved.
    ''' </summary>
    Public Property ChartLineThickness As Object
        Get
            Return cChartLineThickness
        End Get
        Set(value As Object)
            cChartLineThickness = value
        End Set
    End Property
    ''' <summary>
    ''' ChartShowGrid is stored apart from ChartGridLineColor. Hiding the grid keeps its colour.
    ''' </summary>
    Public Property ChartShowGrid As Object
        Get
            Return cChartShowGrid
        End Get
        Set(value As Object)
            cChartShowGrid = value
        End Set
    End Property
    ''' <summary>
    ''' The X axis label font name, size and colour are a three-field group with no title text. That
    ''' is unlike the left and right axis groups, which also carry a title.
    ''' </summary>
    Public Property ChartXAxisLabelFontName As Object
        Get
            Return cChartXAxisLabelFontName
        End Get
        Set(value As Object)
            cChartXAxisLabelFontName = value
        End Set
    End Property
    Public Property ChartXAxisLabelFontSize As Object
        Get
            Return cChartXAxisLabelFontSize
        End Get
        Set(value As Object)
            cChartXAxisLabelFontSize = value
        End Set
    End Property
    Public Property ChartXAxisLabelColor As Object
        Get
            Return cChartXAxisLabelColor
        End Get
        Set(value As Object)
            cChartXAxisLabelColor = value
        End Set
    End Property
    ''' <summary>
    ''' The left axis label font fields are separate from the left axis title font fields above.
    ''' Either set can change without affecting the other.
    ''' </summary>
    Public Property ChartLeftAxisLabelFontName As Object
        Get
            Return cChartLeftAxisLabelFontName
        End Get
        Set(value As Object)
            cChartLeftAxisLabelFontName = value
        End Set
    End Property
    Public Property ChartLeftAxisLabelFontSize As Object
        Get
            Return cChartLeftAxisLabelFontSize
        End Get
        Set(value As Object)
            cChartLeftAxisLabelFontSize = value
        End Set
    End Property
    Public Property ChartLeftAxisLabelColor As Object
        Get
            Return cChartLeftAxisLabelColor
        End Get
        Set(value As Object)
            cChartLeftAxisLabelColor = value
        End Set
    End Property
    Public Property ChartRightAxisLabelFontName As Object
        Get
            Return cChartRightAxisLabelFontName
        End Get
        Set(value As Object)
            cChartRightAxisLabelFontName = value
        End Set
    End Property
    Public Property ChartRightAxisLabelFontSize As Object
        Get
            Return cChartRightAxisLabelFontSize
        End Get
        Set(value As Object)
            cChartRightAxisLabelFontSize = value
        End Set
    End Property
    Public Property ChartRightAxisLabelColor As Object
        Get
            Return cChartRightAxisLabelColor
        End Get
        Set(value As Object)
            cChartRightAxisLabelColor = value
        End Set
    End Property
    ''' <summary>
    ''' ChartLeftAutoScale does not clear ChartLeftAxisMin or ChartLeftAxisMax. The fixed range
    ''' stays stored and readable while auto scaling is on.
    ''' </summary>
    Public Property ChartLeftAutoScale As Object
        Get
            Return cChartLeftAutoScale
        End Get
        Set(value As Object)
            cChartLeftAutoScale = value
        End Set
    End Property
    ''' <summary>
    ''' If the minimum and maximum are both stored as strings and compared directly as Object, VB
    ''' compares them as text. In that case "100" &lt; "9" is True, so convert both with CDbl before
    ''' testing the range.
    ''' </summary>
    Public Property ChartLeftAxisMin As Object
        Get
            Return cChartLeftAxisMin
        End Get
        Set(value As Object)
            cChartLeftAxisMin = value
        End Set
    End Property
    ''' <summary>
    ''' The setter accepts a maximum below the minimum, or equal to it. Range order is not enforced
    ''' here.
    ''' </summary>
    Public Property ChartLeftAxisMax As Object
        Get
            Return cChartLeftAxisMax
        End Get
        Set(value As Object)
            cChartLeftAxisMax = value
        End Set
    End Property
    ''' <summary>
    ''' The right axis scaling trio works like the left one. The auto flag, minimum and maximum are
    ''' each kept in their own field.
    ''' </summary>
    Public Property ChartRightAutoScale As Object
        Get
            Return cChartRightAutoScale
        End Get
        Set(value As Object)
            cChartRightAutoScale = value
        End Set
    End Property
    Public Property ChartRightAxisMin As Object
        Get
            Return cChartRightAxisMin
        End Get
        Set(value As Object)
            cChartRightAxisMin = value
        End Set
    End Property
    Public Property ChartRightAxisMax As Object
        Get
            Return cChartRightAxisMax
        End Get
        Set(value As Object)
            cChartRightAxisMax = value
        End Set
    End Property
    ''' <summary>
    ''' The Left2 group has the same set of fields as the left axis: title, font name, size and
    ''' colour, label font, size and colour, auto scale, minimum and maximum. None of its values
    ''' falls back to the primary left axis when unset.
    ''' </summary>
    Public Property ChartLeft2AxisTitle As Object
        Get
            Return cChartLeft2AxisTitle
        End Get
        Set(value As Object)
            cChartLeft2AxisTitle = value
        End Set
    End Property
    Public Property ChartLeft2AxisFontName As Object
        Get
            Return cChartLeft2AxisFontName
        End Get
        Set(value As Object)
            cChartLeft2AxisFontName = value
        End Set
    End Property
    Public Property ChartLeft2AxisFontSize As Object
        Get
            Return cChartLeft2AxisFontSize
        End Get
        Set(value As Object)
            cChartLeft2AxisFontSize = value
        End Set
    End Property
    Public Property ChartLeft2AxisColor As Object
        Get
            Return cChartLeft2AxisColor
        End Get
        Set(value As Object)
            cChartLeft2AxisColor = value
        End Set
    End Property
    Public Property ChartLeft2AxisLabelFontName As Object
        Get
            Return cChartLeft2AxisLabelFontName
        End Get
        Set(value As Object)
            cChartLeft2AxisLabelFontName = value
        End Set
    End Property
    Public Property ChartLeft2AxisLabelFontSize As Object
        Get
            Return cChartLeft2AxisLabelFontSize
        End Get
        Set(value As Object)
            cChartLeft2AxisLabelFontSize = value
        End Set
    End Property
    Public Property ChartLeft2AxisLabelColor As Object
        Get
            Return cChartLeft2AxisLabelColor
        End Get
        Set(value As Object)
            cChartLeft2AxisLabelColor = value
        End Set
    End Property
    ''' <summary>
    ''' Left2 auto scaling is independent of ChartLeftAutoScale and LAutoScale. Each of the three
    ''' flags must be set on its own.
    ''' </summary>
    Public Property ChartLeft2AutoScale As Object
        Get
            Return cChartLeft2AutoScale
        End Get
        Set(value As Object)
            cChartLeft2AutoScale = value
        End Set
    End Property
    Public Property ChartLeft2AxisMin As Object
        Get
            Return cChartLeft2AxisMin
        End Get
        Set(value As Object)
            cChartLeft2AxisMin = value
        End Set
    End Property
    Public Property ChartLeft2AxisMax As Object
        Get
            Return cChartLeft2AxisMax
        End Get
        Set(value As Object)
            cChartLeft2AxisMax = value
        End Set
    End Property
    ''' <summary>
    ''' The Right2 group repeats the ten-field layout of Left2 for the second right axis.
    ''' </summary>
    Public Property ChartRight2AxisTitle As Object
        Get
            Return cChartRight2AxisTitle
        End Get
        Set(value As Object)
            cChartRight2AxisTitle = value
        End Set
    End Property
    Public Property ChartRight2AxisFontName As Object
        Get
            Return cChartRight2AxisFontName
        End Get
        Set(value As Object)
            cChartRight2AxisFontName = value
        End Set
    End Property
    Public Property ChartRight2AxisFontSize As Object
        Get
            Return cChartRight2AxisFontSize
        End Get
        Set(value As Object)
            cChartRight2AxisFontSize = value
        End Set
    End Property
    Public Property ChartRight2AxisColor As Object
        Get
            Return cChartRight2AxisColor
        End Get
        Set(value As Object)
            cChartRight2AxisColor = value
        End Set
    End Property
    Public Property ChartRight2AxisLabelFontName As Object
        Get
            Return cChartRight2AxisLabelFontName
        End Get
        Set(value As Object)
            cChartRight2AxisLabelFontName = value
        End Set
    End Property
    Public Property ChartRight2AxisLabelFontSize As Object
        Get
            Return cChartRight2AxisLabelFontSize
        End Get
        Set(value As Object)
            cChartRight2AxisLabelFontSize = value
        End Set
    End Property
    Public Property ChartRight2AxisLabelColor As Object
        Get
            Return cChartRight2AxisLabelColor
        End Get
        Set(value As Object)
            cChartRight2AxisLabelColor = value
        End Set
    End Property
    ''' <summary>
    ''' Right2 auto scaling, minimum and maximum follow the same rules as the other axes. A stored
    ''' range is kept while auto scaling is on, and its order is not checked.
    ''' </summary>
    Public Property ChartRight2AutoScale As Object
        Get
            Return cChartRight2AutoScale
        End Get
        Set(value As Object)
            cChartRight2AutoScale = value
        End Set
    End Property
    Public Property ChartRight2AxisMin As Object
        Get
            Return cChartRight2AxisMin
        End Get
        Set(value As Object)
            cChartRight2AxisMin = value
        End Set
    End Property
    Public Property ChartRight2AxisMax As Object
        Get
            Return cChartRight2AxisMax
        End Get
        Set(value As Object)
            cChartRight2AxisMax = value
        End Set
    End Property
    ''' <summary>
    ''' All axis assignments are held in one object. The setter neither knows nor checks its
    ''' internal layout.
    ''' </summary>
    Public Property ChartAxisAssignments As Object
        Get
            Return cChartAxisAssignments
        End Get
        Set(value As Object)
            cChartAxisAssignments = value
        End Set
    End Property

    ''' <summary>
    ''' VarFormH, VarFormW, VarFormTop and VarFormLeft hold a window's height, width and position.
    ''' Nothing clamps them to a screen.
    ''' </summary>
    Public Property VarFormH As Object
        Get
            Return cVarFormH
        End Get
        Set(value As Object)
            cVarFormH = value
        End Set
    End Property
    Public Property VarFormW As Object
        Get
            Return cVarFormW
        End Get
        Set(value As Object)
            cVarFormW = value
        End Set
    End Property
    Public Property VarFormTop As Object
        Get
            Return cVarFormTop
        End Get
        Set(value As Object)
            cVarFormTop = value
        End Set
    End Property
    ''' <summary>
    ''' A negative left value is stored unchanged. In Windows screen coordinates it is a valid
    ''' position on a monitor to the left of the primary one.
    ''' </summary>
    Public Property VarFormLeft As Object
        Get
            Return cVarFormLeft
        End Get
        Set(value As Object)
            cVarFormLeft = value
        End Set
    End Property
    ''' <summary>
    ''' Each numbered index from 1 to 7 has a left position, a top position and a font size, each in
    ''' its own field. Changing one index's values never shifts another's.
    ''' </summary>
    Public Property VarLeftPos1 As Object
        Get
            Return cVarLeftPos1
        End Get
        Set(value As Object)
            cVarLeftPos1 = value
        End Set
    End Property
    Public Property VarTopPos1 As Object
        Get
            Return cVarTopPos1
        End Get
        Set(value As Object)
            cVarTopPos1 = value
        End Set
    End Property
    ''' <summary>
    ''' If this value is Nothing, CSng gives 0, and the Windows Forms Font constructor throws
    ''' ArgumentException for a size of 0 or less. A value that was never saved must be replaced
    ''' before it is used as a font size.
    ''' </summary>
    Public Property VarFontSize1 As Object
        Get
            Return cVarFontSize1
        End Get
        Set(value As Object)
            cVarFontSize1 = value
        End Set
    End Property
    Public Property VarLeftPos2 As Object
        Get
            Return cVarLeftPos2
        End Get
        Set(value As Object)
            cVarLeftPos2 = value
        End Set
    End Property
    Public Property VarTopPos2 As Object
        Get
            Return cVarTopPos2
        End Get
        Set(value As Object)
            cVarTopPos2 = value
        End Set
    End Property
    Public Property VarFontSize2 As Object
        Get
            Return cVarFontSize2
        End Get
        Set(value As Object)
            cVarFontSize2 = value
        End Set
    End Property
    ''' <summary>
    ''' Index 3 has its own left position, top position and font size, like indices 1 and 2. Its
    ''' position values are stored without bounds checks.
    ''' </summary>
    Public Property VarLeftPos3 As Object
        Get
            Return cVarLeftPos3
        End Get
        Set(value As Object)
            cVarLeftPos3 = value
        End Set
    End Property
    Public Property VarTopPos3 As Object
        Get
            Return cVarTopPos3
        End Get
        Set(value As Object)
            cVarTopPos3 = value
        End Set
    End Property
    Public Property VarFontSize3 As Object
        Get
            Return cVarFontSize3
        End Get
        Set(value As Object)
            cVarFontSize3 = value
        End Set
    End Property
    Public Property VarLeftPos4 As Object
        Get
            Return cVarLeftPos4
        End Get
        Set(value As Object)
            cVarLeftPos4 = value
        End Set
    End Property
    Public Property VarTopPos4 As Object
        Get
            Return cVarTopPos4
        End Get
        Set(value As Object)
            cVarTopPos4 = value
        End Set
    End Property
    Public Property VarFontSize4 As Object
        Get
            Return cVarFontSize4
        End Get
        Set(value As Object)
            cVarFontSize4 = value
        End Set
    End Property
    ''' <summary>
    ''' The index 5 values are independent objects. Storing a String in one and an Integer in
    ''' another is allowed, so each read needs its own conversion.
    ''' </summary>
    Public Property VarLeftPos5 As Object
        Get
            Return cVarLeftPos5
        End Get
        Set(value As Object)
            cVarLeftPos5 = value
        End Set
    End Property
    Public Property VarTopPos5 As Object
        Get
            Return cVarTopPos5
        End Get
        Set(value As Object)
            cVarTopPos5 = value
        End Set
    End Property
    Public Property VarFontSize5 As Object
        Get
            Return cVarFontSize5
        End Get
        Set(value As Object)
            cVarFontSize5 = value
        End Set
    End Property
    Public Property VarLeftPos6 As Object
        Get
            Return cVarLeftPos6
        End Get
        Set(value As Object)
            cVarLeftPos6 = value
        End Set
    End Property
    Public Property VarTopPos6 As Object
        Get
            Return cVarTopPos6
        End Get
        Set(value As Object)
            cVarTopPos6 = value
        End Set
    End Property
    ''' <summary>
    ''' A font size stored as the text "9.5" converts to 9.5 through CSng only where the current
    ''' culture uses a dot as its decimal separator.
    ''' </summary>
    Public Property VarFontSize6 As Object
        Get
            Return cVarFontSize6
        End Get
        Set(value As Object)
            cVarFontSize6 = value
        End Set
    End Property

    ''' <summary>
    ''' Index 7 repeats the left, top and font size triple used by indices 1 to 6.
    ''' </summary>
    Public Property VarLeftPos7 As Object
        Get
            Return cVarLeftPos7
        End Get
        Set(value As Object)
            cVarLeftPos7 = value
        End Set
    End Property
    Public Property VarTopPos7 As Object
        Get
            Return cVarTopPos7
        End Get
        Set(value As Object)
            cVarTopPos7 = value
        End Set
    End Property
    Public Property VarFontSize7 As Object
        Get
            Return cVarFontSize7
        End Get
        Set(value As Object)
            cVarFontSize7 = value
        End Set
    End Property
    ''' <summary>
    ''' VarLeftPos8 is read and written the same way as the other left positions, with no bounds
    ''' check.
    ''' </summary>
    Public Property VarLeftPos8 As Object
        Get
            Return cVarLeftPos8
        End Get
        Set(value As Object)
            cVarLeftPos8 = value
        End Set
    End Property

End Class
