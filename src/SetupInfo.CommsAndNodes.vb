Option Explicit On 

Imports System.Xml.Serialization

Partial Public Class SetupInfo

#Region "Private Declarations"

#End Region

#Region "Public Property"
    ''' <summary>
    ''' Because this property is typed Object, the serializer writes the run-time type into the
    ''' element, for example AxisSelect9 with xsi:type xsd:short and text 3. On load it uses
    ''' that type to build the value before the setter converts it into the field.
    ''' </summary>
    Public Property AxisSelect9 As Object
        Get
            Return cAxisSelect9
        End Get
        Set(ByVal value As Object)
            ' The setter converts whatever arrives into Short. Nothing becomes 0, the String
            ' "12" becomes 12, and text that is not a number throws InvalidCastException
            ' before the field changes.
            cAxisSelect9 = value
        End Set
    End Property
    Public Property AxisSelect10 As Object
        Get
            Return cAxisSelect10
        End Get
        Set(ByVal value As Object)
            cAxisSelect10 = value
        End Set
    End Property
    ''' <summary>
    ''' The getter boxes the Short, so callers receive an Object and must cast it back before
    ''' doing arithmetic. A later assignment is not seen by a value boxed earlier.
    ''' </summary>
    Public Property WELVIMEXRowNumber As Object
        Get
            Return cWELVIMEXRowNumber
        End Get
        Set(ByVal value As Object)
            cWELVIMEXRowNumber = value
        End Set
    End Property
    Public Property F4AuxInputs As Object
        Get
            Return cF4AuxInputs
        End Get
        Set(ByVal value As Object)
            cF4AuxInputs = value
        End Set
    End Property
    Public Property F4ChannelNumber As Object
        Get
            Return cF4ChannelNumber
        End Get
        Set(ByVal value As Object)
            cF4ChannelNumber = value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns a boxed Integer, so the saved element carries xsi:type xsd:int. A
    ''' baud rate loaded from the file comes back as Integer as well.
    ''' </summary>
    Public Property BaudRate As Object
        Get
            Return cBaudRate
        End Get
        Set(ByVal value As Object)
            ' Assigning the String "9600" stores 9600, and a Long of the same value converts
            ' just as well. The text "fast" fails with InvalidCastException and leaves the old
            ' rate in place.
            cBaudRate = value
        End Set
    End Property
    Public Property NetworkAddr As Object
        Get
            Return cNetworkAddr
        End Get
        Set(ByVal value As Object)
            cNetworkAddr = value
        End Set
    End Property
    Public Property ComPort As Object
        Get
            Return cComPort
        End Get
        Set(ByVal value As Object)
            cComPort = value
        End Set
    End Property
    ''' <summary>
    ''' Reads return the stored Boolean, not what was written. Setting ComType to 1 and reading
    ''' it back gives True, and setting it to the String "False" gives False.
    ''' </summary>
    Public Property ComType As Object
        Get
            Return cComType
        End Get
        Set(ByVal value As Object)
            cComType = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the String or Nothing. When it returns Nothing, the element is left
    ''' out of the saved XML, and a later load then leaves the field at Nothing.
    ''' </summary>
    Public Property ScanInputSelect1 As Object
        Get
            Return cScanInputSelect1
        End Get
        Set(ByVal value As Object)
            ' The setter turns any value into text: True becomes "True" and 5 becomes "5".
            ' Nothing stays Nothing, so clearing a selection means assigning Nothing or an
            ' empty string.
            cScanInputSelect1 = value
        End Set
    End Property


    Public Property ScanInputSelect2 As Object
        Get
            Return cScanInputSelect2
        End Get
        Set(ByVal value As Object)
            cScanInputSelect2 = value
        End Set
    End Property
    Public Property ScanInputSelect3 As Object
        Get
            Return cScanInputSelect3
        End Get
        Set(ByVal value As Object)
            cScanInputSelect3 = value
        End Set
    End Property
    Public Property ScanInputSelect4 As Object
        Get
            Return cScanInputSelect4
        End Get
        Set(ByVal value As Object)
            cScanInputSelect4 = value
        End Set
    End Property
    ''' <summary>
    ''' The setter converts to Boolean, so a nonzero number means checked and zero means
    ''' unchecked. The text "True" or "False" is also accepted, while other text throws
    ''' InvalidCastException.
    ''' </summary>
    Public Property ScanInputChkBx1 As Object
        Get
            Return cScanInputChkBx1
        End Get
        Set(ByVal value As Object)
            cScanInputChkBx1 = value
        End Set
    End Property
    Public Property ScanInputChkBx2 As Object
        Get
            Return cScanInputChkBx2
        End Get
        Set(ByVal value As Object)
            cScanInputChkBx2 = value
        End Set
    End Property
    Public Property ScanInputChkBx3 As Object
        Get
            Return cScanInputChkBx3
        End Get
        Set(ByVal value As Object)
            cScanInputChkBx3 = value
        End Set
    End Property
    Public Property ScanInputChkBx4 As Object
        Get
            Return cScanInputChkBx4
        End Get
        Set(ByVal value As Object)
            cScanInputChkBx4 = value
        End Set
    End Property

    ''' <summary>
    ''' These four flags share the conversions of the other Object-fronted Booleans. Nothing
    ''' assigned becomes False, which matches the default for a missing element.
    ''' </summary>
    Public Property PIDCurSPCkBx1 As Object
        Get
            Return cPIDCurSPCkBx1
        End Get
        Set(ByVal value As Object)
            cPIDCurSPCkBx1 = value
        End Set
    End Property
    Public Property PIDCurSPCkBx2 As Object
        Get
            Return cPIDCurSPCkBx2
        End Get
        Set(ByVal value As Object)
            cPIDCurSPCkBx2 = value
        End Set
    End Property
    Public Property PIDCurSPCkBx3 As Object
        Get
            Return cPIDCurSPCkBx3
        End Get
        Set(ByVal value As Object)
            cPIDCurSPCkBx3 = value
        End Set
    End Property
    Public Property PIDCurSPCkBx4 As Object
        Get
            Return cPIDCurSPCkBx4
        End Get
        Set(ByVal value As Object)
            cPIDCurSPCkBx4 = value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns a boxed Boolean, so the saved element carries xsi:type xsd:boolean
    ''' and reads back as a Boolean before the setter stores it.
    ''' </summary>
    Public Property AlarmsNode As Object
        Get
            Return cAlarmsNode
        End Get
        Set(ByVal value As Object)
            cAlarmsNode = value
        End Set
    End Property
    ''' <summary>
    ''' Alarms14Node and Alarms58Node are stored separately from AlarmsNode. Changing one never
    ''' changes the others, so any rule linking the group flag to its parts lives outside this
    ''' class.
    ''' </summary>
    Public Property Alarms14Node As Object
        Get
            Return cAlarms14Node
        End Get
        Set(ByVal value As Object)
            cAlarms14Node = value
        End Set
    End Property

    ''' <summary>
    ''' Both alarm-group flags load as False when their elements are absent, even if AlarmsNode
    ''' is True in the same file.
    ''' </summary>
    Public Property Alarms58Node As Object
        Get
            Return cAlarms58Node
        End Get
        Set(ByVal value As Object)
            cAlarms58Node = value
        End Set
    End Property

    Public Property Limit1Node As Object
        Get
            Return cLimit1Node
        End Get
        Set(ByVal value As Object)
            cLimit1Node = value
        End Set
    End Property
    Public Property SoftwareAlarmsNode As Object
        Get
            Return cSoftwareAlarmsNode
        End Get
        Set(ByVal value As Object)
            cSoftwareAlarmsNode = value
        End Set
    End Property
    Public Property ControlNode As Object
        Get
            Return cControlNode
        End Get
        Set(ByVal value As Object)
            cControlNode = value
        End Set
    End Property

    Public Property ProfileNode As Object
        Get
            Return cProfileNode
        End Get
        Set(ByVal value As Object)
            cProfileNode = value
        End Set
    End Property

    Public Property GraphNode As Object
        Get
            Return cGraphNode
        End Get
        Set(ByVal value As Object)
            cGraphNode = value
        End Set
    End Property

    Public Property TuneNode As Object
        Get
            Return cTuneNode
        End Get
        Set(ByVal value As Object)
            cTuneNode = value
        End Set
    End Property

    Public Property RemoteControlNode As Object
        Get
            Return cRemoteControlNode
        End Get
        Set(ByVal value As Object)
            cRemoteControlNode = value
        End Set
    End Property

    Public Property DataLogNode As Object
        Get
            Return cDataLogNode
        End Get
        Set(ByVal value As Object)
            cDataLogNode = value
        End Set
    End Property

    Public Property TolNode As Object
        Get
            Return cTolNode
        End Get
        Set(ByVal value As Object)
            cTolNode = value
        End Set
    End Property

    Public Property DatabaseNode As Object
        Get
            Return cDatabaseNode
        End Get
        Set(ByVal value As Object)
            cDatabaseNode = value
        End Set
    End Property

    Public Property DataSetupNode As Object
        Get
            Return cDataSetupNode
        End Get
        Set(ByVal value As Object)
            cDataSetupNode = value
        End Set
    End Property

    Public Property ViewDataNode As Object
        Get
            Return cViewDataNode
        End Get
        Set(ByVal value As Object)
            cViewDataNode = value
        End Set
    End Property

    Public Property ProfileInfoNode As Object
        Get
            Return cProfileInfoNode
        End Get
        Set(ByVal value As Object)
            cProfileInfoNode = value
        End Set
    End Property

    ''' <summary>
    ''' An alarm limit read back is always a String or Nothing, whatever type was assigned.
    ''' Callers that want a number must parse it and handle Nothing or non-numeric text.
    ''' </summary>
    Public Property AlarmHigh1 As Object
        Get
            Return cAlarmHigh1
        End Get
        Set(ByVal value As Object)
            ' Assigning the Integer 250 stores "250", and a Boolean stores "True" or "False".
            ' Nothing clears the limit and drops its element from the next save.
            cAlarmHigh1 = value
        End Set
    End Property
    Public Property AlarmHigh2 As Object
        Get
            Return cAlarmHigh2
        End Get
        Set(ByVal value As Object)
            cAlarmHigh2 = value
        End Set
    End Property
    Public Property AlarmHigh3 As Object
        Get
            Return cAlarmHigh3
        End Get
        Set(ByVal value As Object)
            cAlarmHigh3 = value
        End Set
    End Property
    Public Property AlarmHigh4 As Object
        Get
            Return cAlarmHigh4
        End Get
        Set(ByVal value As Object)
            cAlarmHigh4 = value
        End Set
    End Property
    Public Property AlarmHigh5 As Object
        Get
            Return cAlarmHigh5
        End Get
        Set(ByVal value As Object)
            cAlarmHigh5 = value
        End Set
    End Property
    Public Property AlarmHigh6 As Object
        Get
            Return cAlarmHigh6
        End Get
        Set(ByVal value As Object)
            cAlarmHigh6 = value
        End Set
    End Property
    Public Property AlarmHigh7 As Object
        Get
            Return cAlarmHigh7
        End Get
        Set(ByVal value As Object)
            cAlarmHigh7 = value
        End Set
    End Property
    Public Property AlarmHigh8 As Object
        Get
            Return cAlarmHigh8
        End Get
        Set(ByVal value As Object)
            cAlarmHigh8 = value
        End Set
    End Property
    ''' <summary>
    ''' The low limits behave like the high ones: they are text, and they are not checked
    ''' against their matching high limit. This class accepts a low limit above its high limit.
    ''' </summary>
    Public Property AlarmLow1 As Object
        Get
            Return cAlarmLow1
        End Get
        Set(ByVal value As Object)
            cAlarmLow1 = value
        End Set
    End Property
    Public Property AlarmLow2 As Object
        Get
            Return cAlarmLow2
        End Get
        Set(ByVal value As Object)
            cAlarmLow2 = value
        End Set
    End Property
    Public Property AlarmLow3 As Object
        Get
            Return cAlarmLow3
        End Get
        Set(ByVal value As Object)
            cAlarmLow3 = value
        End Set
    End Property
    Public Property AlarmLow4 As Object
        Get
            Return cAlarmLow4
        End Get
        Set(ByVal value As Object)
            cAlarmLow4 = value
        End Set
    End Property
    Public Property AlarmLow5 As Object
        Get
            Return cAlarmLow5
        End Get
        Set(ByVal value As Object)
            cAlarmLow5 = value
        End Set
    End Property
    Public Property AlarmLow6 As Object
        Get
            Return cAlarmLow6
        End Get
        Set(ByVal value As Object)
            cAlarmLow6 = value
        End Set
    End Property
    Public Property AlarmLow7 As Object
        Get
            Return cAlarmLow7
        End Get
        Set(ByVal value As Object)
            cAlarmLow7 = value
        End Set
    End Property
    Public Property AlarmLow8 As Object
        Get
            Return cAlarmLow8
        End Get
        Set(ByVal value As Object)
            cAlarmLow8 = value
        End Set
    End Property
    ''' <summary>
    ''' The getter hands back a boxed Boolean, and the setter applies the usual rule: nonzero
    ''' numbers become True, and Nothing becomes False.
    ''' </summary>
    Public Property AlarmHighCkBx1 As Object
        Get
            Return cAlarmHighCkBx1
        End Get
        Set(ByVal value As Object)
            cAlarmHighCkBx1 = value
        End Set
    End Property
    Public Property AlarmHighCkBx2 As Object
        Get
            Return cAlarmHighCkBx2
        End Get
        Set(ByVal value As Object)
            cAlarmHighCkBx2 = value
        End Set
    End Property
    Public Property AlarmHighCkBx3 As Object
        Get
            Return cAlarmHighCkBx3
        End Get
        Set(ByVal value As Object)
            cAlarmHighCkBx3 = value
        End Set
    End Property
    Public Property AlarmHighCkBx4 As Object
        Get
            Return cAlarmHighCkBx4
        End Get
        Set(ByVal value As Object)
            cAlarmHighCkBx4 = value
        End Set
    End Property
    Public Property AlarmHighCkBx5 As Object
        Get
            Return cAlarmHighCkBx5
        End Get
        Set(ByVal value As Object)
            cAlarmHighCkBx5 = value
        End Set
    End Property
    Public Property AlarmHighCkBx6 As Object
        Get
            Return cAlarmHighCkBx6
        End Get
        Set(ByVal value As Object)
            cAlarmHighCkBx6 = value
        End Set
    End Property
    Public Property AlarmHighCkBx7 As Object
        Get
            Return cAlarmHighCkBx7
        End Get
        Set(ByVal value As Object)
            cAlarmHighCkBx7 = value
        End Set
    End Property
    Public Property AlarmHighCkBx8 As Object
        Get
            Return cAlarmHighCkBx8
        End Get
        Set(ByVal value As Object)
            cAlarmHighCkBx8 = value
        End Set
    End Property
    ''' <summary>
    ''' The low alarm flags are set independently of the high ones. Both flags for the same
    ''' index may be True at once.
    ''' </summary>
    Public Property AlarmLowCkBx1 As Object
        Get
            Return cAlarmLowCkBx1
        End Get
        Set(ByVal value As Object)
            cAlarmLowCkBx1 = value
        End Set
    End Property
    Public Property AlarmLowCkBx2 As Object
        Get
            Return cAlarmLowCkBx2
        End Get
        Set(ByVal value As Object)
            cAlarmLowCkBx2 = value
        End Set
    End Property
    Public Property AlarmLowCkBx3 As Object
        Get
            Return cAlarmLowCkBx3
        End Get
        Set(ByVal value As Object)
            cAlarmLowCkBx3 = value
        End Set
    End Property
    Public Property AlarmLowCkBx4 As Object
        Get
            Return cAlarmLowCkBx4
        End Get
        Set(ByVal value As Object)
            cAlarmLowCkBx4 = value
        End Set
    End Property
    Public Property AlarmLowCkBx5 As Object
        Get
            Return cAlarmLowCkBx5
        End Get
        Set(ByVal value As Object)
            cAlarmLowCkBx5 = value
        End Set
    End Property
    Public Property AlarmLowCkBx6 As Object
        Get
            Return cAlarmLowCkBx6
        End Get
        Set(ByVal value As Object)
            cAlarmLowCkBx6 = value
        End Set
    End Property
    Public Property AlarmLowCkBx7 As Object
        Get
            Return cAlarmLowCkBx7
        End Get
        Set(ByVal value As Object)
            cAlarmLowCkBx7 = value
        End Set
    End Property
    Public Property AlarmLowCkBx8 As Object
        Get
            Return cAlarmLowCkBx8
        End Get
        Set(ByVal value As Object)
            cAlarmLowCkBx8 = value
        End Set
    End Property
    ''' <summary>
    ''' The audible flags follow the same Boolean conversion and default to False, so a file
    ''' without these elements loads every alarm as silent.
    ''' </summary>
    Public Property AudibleCkBx1 As Object
        Get
            Return cAudibleCkBx1
        End Get
        Set(ByVal value As Object)
            cAudibleCkBx1 = value
        End Set
    End Property
    Public Property AudibleCkBx2 As Object
        Get
            Return cAudibleCkBx2
        End Get
        Set(ByVal value As Object)
            cAudibleCkBx2 = value
        End Set
    End Property
    Public Property AudibleCkBx3 As Object
        Get
            Return cAudibleCkBx3
        End Get
        Set(ByVal value As Object)
            cAudibleCkBx3 = value
        End Set
    End Property
    Public Property AudibleCkBx4 As Object
        Get
            Return cAudibleCkBx4
        End Get
        Set(ByVal value As Object)
            cAudibleCkBx4 = value
        End Set
    End Property
    Public Property AudibleCkBx5 As Object
        Get
            Return cAudibleCkBx5
        End Get
        Set(ByVal value As Object)
            cAudibleCkBx5 = value
        End Set
    End Property
    Public Property AudibleCkBx6 As Object
        Get
            Return cAudibleCkBx6
        End Get
        Set(ByVal value As Object)
            cAudibleCkBx6 = value
        End Set
    End Property
    Public Property AudibleCkBx7 As Object
        Get
            Return cAudibleCkBx7
        End Get
        Set(ByVal value As Object)
            cAudibleCkBx7 = value
        End Set
    End Property
    Public Property AudibleCkBx8 As Object
        Get
            Return cAudibleCkBx8
        End Get
        Set(ByVal value As Object)
            cAudibleCkBx8 = value
        End Set
    End Property
    ''' <summary>
    ''' The database name is stored as text with no check on its content. An empty string is
    ''' kept as written and saved as an empty element, while Nothing drops the element entirely.
    ''' </summary>
    Public Property DatabaseName As Object
        Get
            Return cDatabaseName
        End Get
        Set(ByVal value As Object)
            cDatabaseName = value
        End Set
    End Property

    ''' <summary>
    ''' The connection string round-trips as plain element text in the saved XML, exactly as
    ''' assigned. No part of it is parsed or altered here.
    ''' </summary>
    Public Property ConnectString As Object
        Get
            Return cConnectString
        End Get
        Set(ByVal value As Object)
            cConnectString = value
        End Set
    End Property

    ''' <summary>
    ''' These setters omit ByVal, which is still the default passing mode, so they behave
    ''' exactly like the others. A value assigned here converts to Boolean in the same way.
    ''' </summary>
    Public Property AinPenCkBx11 As Object
        Get
            Return cAinPenCkBx11
        End Get
        Set(value As Object)
            cAinPenCkBx11 = value
        End Set
    End Property

    Public Property AinPenCkBx12 As Object
        Get
            Return cAinPenCkBx12
        End Get
        Set(value As Object)
            cAinPenCkBx12 = value
        End Set
    End Property

    Public Property AinPenCkBx13 As Object
        Get
            Return cAinPenCkBx13
        End Get
        Set(value As Object)
            cAinPenCkBx13 = value
        End Set
    End Property

    Public Property AinPenCkBx14 As Object
        Get
            Return cAinPenCkBx14
        End Get
        Set(value As Object)
            cAinPenCkBx14 = value
        End Set
    End Property

    Public Property AinPenCkBx21 As Object
        Get
            Return cAinPenCkBx21
        End Get
        Set(value As Object)
            cAinPenCkBx21 = value
        End Set
    End Property

    ''' <summary>
    ''' Declared before AinPenCkBx22 to match its field. The serializer finds elements by name
    ''' on load, so this ordering does not shift values between pens.
    ''' </summary>
    Public Property AinPenCkBx23 As Object
        Get
            Return cAinPenCkBx23
        End Get
        Set(value As Object)
            cAinPenCkBx23 = value
        End Set
    End Property

    Public Property AinPenCkBx22 As Object
        Get
            Return cAinPenCkBx22
        End Get
        Set(value As Object)
            cAinPenCkBx22 = value
        End Set
    End Property

    Public Property AinPenCkBx24 As Object
        Get
            Return cAinPenCkBx24
        End Get
        Set(value As Object)
            cAinPenCkBx24 = value
        End Set
    End Property

    Public Property AinPenCkBx31 As Object
        Get
            Return cAinPenCkBx31
        End Get
        Set(value As Object)
            cAinPenCkBx31 = value
        End Set
    End Property

    Public Property AinPenCkBx32 As Object
        Get
            Return cAinPenCkBx32
        End Get
        Set(value As Object)
            cAinPenCkBx32 = value
        End Set
    End Property

    Public Property AinPenCkBx33 As Object
        Get
            Return cAinPenCkBx33
        End Get
        Set(value As Object)
            cAinPenCkBx33 = value
        End Set
    End Property

    Public Property AinPenCkBx34 As Object
        Get
            Return cAinPenCkBx34
        End Get
        Set(value As Object)
            cAinPenCkBx34 = value
        End Set
    End Property

    Public Property AinPenCkBx41 As Object
        Get
            Return cAinPenCkBx41
        End Get
        Set(value As Object)
            cAinPenCkBx41 = value
        End Set
    End Property

    Public Property AinPenCkBx42 As Object
        Get
            Return cAinPenCkBx42
        End Get
        Set(value As Object)
            cAinPenCkBx42 = value
        End Set
    End Property

    Public Property AinPenCkBx43 As Object
        Get
            Return cAinPenCkBx43
        End Get
        Set(value As Object)
            cAinPenCkBx43 = value
        End Set
    End Property

    Public Property AinPenCkBx44 As Object
        Get
            Return cAinPenCkBx44
        End Get
        Set(value As Object)
            cAinPenCkBx44 = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns a boxed Short that the serializer marks xsi:type xsd:short. The
    ''' setter rejects values outside the Short range with an OverflowException.
    ''' </summary>
    Public Property ManufacturerType As Object
        Get
            Return cManufacturerType
        End Get
        Set(ByVal value As Object)
            cManufacturerType = value
        End Set
    End Property

    ''' <summary>
    ''' Each ReadOnly flag is stored on its own. This class enforces nothing about them: setting
    ''' one to True does not block writes to any other property.
    ''' </summary>
    Public Property ReadOnly1 As Object
        Get
            Return cReadOnly1
        End Get
        Set(ByVal value As Object)
            cReadOnly1 = value
        End Set
    End Property

    Public Property ReadOnly2 As Object
        Get
            Return cReadOnly2
        End Get
        Set(ByVal value As Object)
            cReadOnly2 = value
        End Set
    End Property

    Public Property ReadOnly3 As Object
        Get
            Return cReadOnly3
        End Get
        Set(ByVal value As Object)
            cReadOnly3 = value
        End Set
    End Property


    Public Property ReadOnly4 As Object
        Get
            Return cReadOnly4
        End Get
        Set(ByVal value As Object)
            cReadOnly4 = value
        End Set
    End Property


    Public Property ReadOnly5 As Object
        Get
            Return cReadOnly5
        End Get
        Set(ByVal value As Object)
            cReadOnly5 = value
        End Set
    End Property


    Public Property ReadOnly6 As Object
        Get
            Return cReadOnly6
        End Get
        Set(ByVal value As Object)
            cReadOnly6 = value
        End Set
    End Property


    Public Property ReadOnly7 As Object
        Get
            Return cReadOnly7
        End Get
        Set(ByVal value As Object)
            cReadOnly7 = value
        End Set
    End Property


    Public Property ReadOnly8 As Object
        Get
            Return cReadOnly8
        End Get
        Set(ByVal value As Object)
            cReadOnly8 = value
        End Set
    End Property


    ''' <summary>
    ''' ReadOnly9 is the ninth flag and has no matching ninth alarm limit in this class. Like
    ''' the rest, it defaults to False.
    ''' </summary>
    Public Property ReadOnly9 As Object
        Get
            Return cReadOnly9
        End Get
        Set(ByVal value As Object)
            cReadOnly9 = value
        End Set
    End Property

    ''' <summary>
    ''' The sample rate is stored as text. Assigning the Integer 10 stores "10", and reading it
    ''' back gives the String "10", not a number.
    ''' </summary>
    Public Property SampleRateValue As Object
        Get
            Return cSampleRateValue
        End Get
        Set(ByVal value As Object)
            cSampleRateValue = value
        End Set
    End Property

    ''' <summary>
    ''' A digital input's text is kept whether or not its used flag is set. Clearing the flag
    ''' leaves the text in place, and both are saved.
    ''' </summary>
    Public Property DigitalInTxBx1 As Object
        Get
            Return cDigitalInTxBx1
        End Get
        Set(ByVal value As Object)
            cDigitalInTxBx1 = value
        End Set
    End Property

    Public Property DigitalInTxBx2 As Object
        Get
            Return cDigitalInTxBx2
        End Get
        Set(ByVal value As Object)
            cDigitalInTxBx2 = value
        End Set
    End Property

    Public Property DigitalInTxBx3 As Object
        Get
            Return cDigitalInTxBx3
        End Get
        Set(ByVal value As Object)
            cDigitalInTxBx3 = value
        End Set
    End Property

    Public Property DigitalInTxBx4 As Object
        Get
            Return cDigitalInTxBx4
        End Get
        Set(ByVal value As Object)
            cDigitalInTxBx4 = value
        End Set
    End Property

    ''' <summary>
    ''' The used flag converts like the other Object-fronted Booleans. Nothing or 0 marks the
    ''' input unused, and any nonzero number marks it used.
    ''' </summary>
    Public Property DigitalInUsed1 As Object
        Get
            Return cDigitalInUsed1
        End Get
        Set(ByVal value As Object)
            cDigitalInUsed1 = value
        End Set
    End Property

    Public Property DigitalInUsed2 As Object
        Get
            Return cDigitalInUsed2
        End Get
        Set(ByVal value As Object)
            cDigitalInUsed2 = value
        End Set
    End Property

    Public Property DigitalInUsed3 As Object
        Get
            Return cDigitalInUsed3
        End Get
        Set(ByVal value As Object)
            cDigitalInUsed3 = value
        End Set
    End Property

    Public Property DigitalInUsed4 As Object
        Get
            Return cDigitalInUsed4
        End Get
        Set(ByVal value As Object)
            cDigitalInUsed4 = value
        End Set
    End Property

    ''' <summary>
    ''' These attribute names are the ones the serializer would choose by default for a String()
    ''' property. Product1 therefore takes the same XML shape as Product2 through Product40: an
    ''' outer element with one string child per entry.
    ''' </summary>
    <XmlArray("Product1"), XmlArrayItem("string")> Public Property Product1() As String()
        Get
            Return cProduct1
        End Get
        Set(ByVal value As String())
            ' The setter keeps the caller's array itself, not a copy. Later changes the caller
            ' makes to its elements show up in this object and in the next save.
            cProduct1 = value
        End Set
    End Property

    ''' <summary>
    ''' Without attributes, this list is still written as an outer Product2 element with one
    ''' string child per entry. A Nothing array writes no element at all.
    ''' </summary>
    Public Property Product2() As String()
        Get
            Return cProduct2
        End Get
        Set(ByVal value As String())
            cProduct2 = value
        End Set
    End Property

    Public Property Product3() As String()
        Get
            Return cProduct3
        End Get
        Set(ByVal value As String())
            cProduct3 = value
        End Set
    End Property

    Public Property Product4() As String()
        Get
            Return cProduct4
        End Get
        Set(ByVal value As String())
            cProduct4 = value
        End Set
    End Property

    Public Property Product5() As String()
        Get
            Return cProduct5
        End Get
        Set(ByVal value As String())
            cProduct5 = value
        End Set
    End Property

    Public Property Product6() As String()
        Get
            Return cProduct6
        End Get
        Set(ByVal value As String())
            cProduct6 = value
        End Set
    End Property

    Public Property Product7() As String()
        Get
            Return cProduct7
        End Get
        Set(ByVal value As String())
            cProduct7 = value
        End Set
    End Property

    Public Property Product8() As String()
        Get
            Return cProduct8
        End Get
        Set(ByVal value As String())
            cProduct8 = value
        End Set
    End Property

    Public Property Product9() As String()
        Get
            Return cProduct9
        End Get
        Set(ByVal value As String())
            cProduct9 = value
        End Set
    End Property

    Public Property Product10() As String()
        Get
            ' The getter returns the stored array reference. Callers that edit the returned
            ' array edit this profile directly, and a Nothing result means no list was
            ' assigned or loaded.
            Return cProduct10
        End Get
        Set(ByVal value As String())
            cProduct10 = value
        End Set
    End Property

    Public Property Product11() As String()
        Get
            Return cProduct11
        End Get
        Set(ByVal value As String())
            cProduct11 = value
        End Set
    End Property

    Public Property Product12() As String()
        Get
            Return cProduct12
        End Get
        Set(ByVal value As String())
            cProduct12 = value
        End Set
    End Property

    Public Property Product13() As String()
        Get
            Return cProduct13
        End Get
        Set(ByVal value As String())
            cProduct13 = value
        End Set
    End Property

    Public Property Product14() As String()
        Get
            Return cProduct14
        End Get
        Set(ByVal value As String())
            cProduct14 = value
        End Set
    End Property

    Public Property Product15() As String()
        Get
            Return cProduct15
        End Get
        Set(ByVal value As String())
            cProduct15 = value
        End Set
    End Property

    Public Property Product16() As String()
        Get
            Return cProduct16
        End Get
        Set(ByVal value As String())
            cProduct16 = value
        End Set
    End Property

    Public Property Product17() As String()
        Get
            Return cProduct17
        End Get
        Set(ByVal value As String())
            cProduct17 = value
        End Set
    End Property

    Public Property Product18() As String()
        Get
            Return cProduct18
        End Get
        Set(ByVal value As String())
            cProduct18 = value
        End Set
    End Property

    Public Property Product19() As String()
        Get
            Return cProduct19
        End Get
        Set(ByVal value As String())
            cProduct19 = value
        End Set
    End Property

    Public Property Product20() As String()
        Get
            Return cProduct20
        End Get
        Set(ByVal value As String())
            cProduct20 = value
        End Set
    End Property

    Public Property Product21() As String()
        Get
            Return cProduct21
        End Get
        Set(ByVal value As String())
            cProduct21 = value
        End Set
    End Property

    Public Property Product22() As String()
        Get
            Return cProduct22
        End Get
        Set(ByVal value As String())
            cProduct22 = value
        End Set
    End Property

    Public Property Product23() As String()
        Get
            Return cProduct23
        End Get
        Set(ByVal value As String())
            cProduct23 = value
        End Set
    End Property

    Public Property Product24() As String()
        Get
            Return cProduct24
        End Get
        Set(ByVal value As String())
            cProduct24 = value
        End Set
    End Property

    Public Property Product25() As String()
        Get
            Return cProduct25
        End Get
        Set(ByVal value As String())
            cProduct25 = value
        End Set
    End Property

    Public Property Product26() As String()
        Get
            Return cProduct26
        End Get
        Set(ByVal value As String())
            cProduct26 = value
        End Set
    End Property

    Public Property Product27() As String()
        Get
            Return cProduct27
        End Get
        Set(ByVal value As String())
            cProduct27 = value
        End Set
    End Property

    Public Property Product28() As String()
        Get
            Return cProduct28
        End Get
        Set(ByVal value As String())
            cProduct28 = value
        End Set
    End Property

    Public Property Product29() As String()
        Get
            Return cProduct29
        End Get
        Set(ByVal value As String())
            cProduct29 = value
        End Set
    End Property

    Public Property Product30() As String()
        Get
            Return cProduct30
        End Get
        Set(ByVal value As String())
            cProduct30 = value
        End Set
    End Property

    Public Property Product31() As String()
        Get
            Return cProduct31
        End Get
        Set(ByVal value As String())
            cProduct31 = value
        End Set
    End Property

    Public Property Product32() As String()
        Get
            Return cProduct32
        End Get
        Set(ByVal value As String())
            cProduct32 = value
        End Set
    End Property

    Public Property Product33() As String()
        Get
            Return cProduct33
        End Get
        Set(ByVal value As String())
            cProduct33 = value
        End Set
    End Property

    Public Property Product34() As String()
        Get
            Return cProduct34
        End Get
        Set(ByVal value As String())
            cProduct34 = value
        End Set
    End Property

    Public Property Product35() As String()
        Get
            Return cProduct35
        End Get
        Set(ByVal value As String())
            cProduct35 = value
        End Set
    End Property

    Public Property Product36() As String()
        Get
            Return cProduct36
        End Get
        Set(ByVal value As String())
            cProduct36 = value
        End Set
    End Property

    Public Property Product37() As String()
        Get
            Return cProduct37
        End Get
        Set(ByVal value As String())
            cProduct37 = value
        End Set
    End Property

    Public Property Product38() As String()
        Get
            Return cProduct38
        End Get
        Set(ByVal value As String())
            cProduct38 = value
        End Set
    End Property

    Public Property Product39() As String()
        Get
            Return cProduct39
        End Get
        Set(ByVal value As String())
            cProduct39 = value
        End Set
    End Property

    ''' <summary>
    ''' Product40 is the last of the fixed product slots. No property here grows the set beyond
    ''' forty lists, and no rule here limits how long each list may be.
    ''' </summary>
    Public Property Product40() As String()
        Get
            Return cProduct40
        End Get
        Set(ByVal value As String())
            cProduct40 = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the Object-fronted flags, this property only accepts a Boolean at compile time.
    ''' Its XML element carries no type attribute.
    ''' </summary>
    Public Property TrendRunFlag As Boolean
        Get
            Return cTrendRunFlag
        End Get
        Set(ByVal value As Boolean)
            cTrendRunFlag = value
        End Set
    End Property

    ''' <summary>
    ''' The batch flag is stored apart from the trend flag. This class allows both to be True at
    ''' the same time.
    ''' </summary>
    Public Property BatchRunFlag As Boolean
        Get
            Return cBatchRunFlag
        End Get
        Set(ByVal value As Boolean)
            cBatchRunFlag = value
        End Set
    End Property

    ''' <summary>
    ''' This typed Short is saved without a type attribute. A file holding a value outside
    ''' -32768 to 32767 makes the serializer fail the whole load rather than clip the number.
    ''' </summary>
    Public Property GraphSampleRate As Short
        Get
            Return cGraphSampleRate
        End Get
        Set(ByVal value As Short)
            cGraphSampleRate = value
        End Set
    End Property

    ''' <summary>
    ''' This flag defaults to False when its element is missing from a loaded profile.
    ''' </summary>
    Public Property ProfileUsed As Boolean
        Get
            Return cProfileUsed
        End Get
        Set(ByVal value As Boolean)
            cProfileUsed = value
        End Set
    End Property

    Public Property RuiUsed1 As Boolean
        Get
            Return cRuiUsed1
        End Get
        Set(ByVal value As Boolean)
            cRuiUsed1 = value
        End Set
    End Property

    ''' <summary>
    ''' The offset is an Integer that defaults to 0. This class applies no range check, so
    ''' negative values are stored and saved as given.
    ''' </summary>
    Public Property RuiOffset As Integer
        Get
            Return cRuiOffset
        End Get
        Set(ByVal value As Integer)
            cRuiOffset = value
        End Set
    End Property

    ''' <summary>
    ''' The port list is saved as a ComPortArray element with one int child per entry. A Nothing
    ''' array is left out of the file, and the property then reads back as Nothing after a load.
    ''' </summary>
    Public Property ComPortArray As Integer()
        Get
            Return cComPortArray
        End Get
        Set(ByVal value As Integer())
            cComPortArray = value
        End Set
    End Property

    ''' <summary>
    ''' This single port number is stored apart from the list above. Nothing here requires it to
    ''' be one of the array's entries.
    ''' </summary>
    Public Property ComPortNumber As Integer
        Get
            Return cComPortNumber
        End Get
        Set(ByVal value As Integer)
            cComPortNumber = value
        End Set
    End Property

    ''' <summary>
    ''' The fifth scan input flag converts like the first four. Nothing becomes False, which
    ''' matches the default when its element is missing.
    ''' </summary>
    Public Property ScanInputChkBx5 As Object
        Get
            Return cScanInputChkBx5
        End Get
        Set(ByVal value As Object)
            cScanInputChkBx5 = value
        End Set
    End Property

    ''' <summary>
    ''' The fifth selection is text like the first four. A number assigned is kept as its string
    ''' form, and Nothing drops the element from the saved XML.
    ''' </summary>
    Public Property ScanInputSelect5 As Object
        Get
            Return cScanInputSelect5
        End Get
        Set(ByVal value As Object)
            cScanInputSelect5 = value
        End Set
    End Property


    ''' <summary>
    ''' The product map flag is a Boolean behind an Object property. It is saved with xsi:type
    ''' xsd:boolean and converted back on load.
    ''' </summary>
    Public Property ProductMapCkBx As Object
        Get
            Return cProductMapCkBx
        End Get
        Set(ByVal value As Object)
            cProductMapCkBx = value
        End Set
    End Property

    ' 20181204
    Public Property DBFormat As Object
        Get
            ' The getter boxes the Integer, so the saved element carries xsi:type xsd:int and
            ' loads back as an Integer before conversion.
            Return cDBFormat
        End Get
        Set(ByVal value As Object)
            ' Assigning the Double 1.5 stores 2, because the conversion rounds halves to the
            ' even neighbour. Nothing stores 0, the same as a missing element.
            cDBFormat = value
        End Set
    End Property

    ''' <summary>
    ''' The file path is text that is stored exactly as given. This class never checks that the
    ''' file exists.
    ''' </summary>
    Public Property SQLServerFile As Object
        Get
            Return cSQLServerFile
        End Get
        Set(ByVal value As Object)
            ' The setter turns any assigned value into its string form. Nothing leaves the
            ' field Nothing and omits the element from the next save.
            cSQLServerFile = value
        End Set
    End Property

#End Region

End Class
