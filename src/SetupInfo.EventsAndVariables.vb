#Region "Imports"

#End Region

Partial Public Class SetupInfo
#Region "Variables"
    ''' <summary>
    ''' Sets up the defaults a new setup starts from. It sets only the fields named here. Every
    ''' other field keeps its language default until assigned: Nothing for String, False for Boolean
    ''' and 0 for Short. Code that reads a fresh instance must therefore expect Nothing from the
    ''' String-backed properties below, not an empty string.
    ''' </summary>
    Public Sub New()
        ' Numeric and flag settings start at zero and False. A fresh instance carries no real
        ' channel count, auxiliary input count or baud rate until a caller assigns them.
        cF4ChannelNumber = 0
        cF4AuxInputs = 0
        cBaudRate = 0
        cComType = False
        ' In Visual Basic, New String(24) {} sets the upper bound rather than the length. Each
        ' array therefore has 25 slots, indices 0 through 24, and every slot holds Nothing until
        ' written. A loop over one of these arrays should run from 0 to 24 or use UBound, not stop
        ' at 23.
        cProduct1 = New String(24) {}
        cProduct2 = New String(24) {}
        cProduct3 = New String(24) {}
        cProduct4 = New String(24) {}
        cProduct5 = New String(24) {}
        cProduct6 = New String(24) {}
        cProduct7 = New String(24) {}
        cProduct8 = New String(24) {}
        cProduct9 = New String(24) {}
        cProduct10 = New String(24) {}
        cProduct11 = New String(24) {}
        cProduct12 = New String(24) {}
        cProduct13 = New String(24) {}
        cProduct14 = New String(24) {}
        cProduct15 = New String(24) {}
        cProduct16 = New String(24) {}
        cProduct17 = New String(24) {}
        cProduct18 = New String(24) {}
        cProduct19 = New String(24) {}
        cProduct20 = New String(24) {}
        cProduct21 = New String(24) {}
        cProduct22 = New String(24) {}
        cProduct23 = New String(24) {}
        cProduct24 = New String(24) {}
        cProduct25 = New String(24) {}
        cProduct26 = New String(24) {}
        cProduct27 = New String(24) {}
        cProduct28 = New String(24) {}
        cProduct29 = New String(24) {}
        cProduct30 = New String(24) {}
        cProduct31 = New String(24) {}
        cProduct32 = New String(24) {}
        cProduct33 = New String(24) {}
        cProduct34 = New String(24) {}
        cProduct35 = New String(24) {}
        cProduct36 = New String(24) {}
        cProduct37 = New String(24) {}
        cProduct38 = New String(24) {}
        cProduct39 = New String(24) {}
        cProduct40 = New String(24) {}

        ' New Integer(49) {} gives 50 elements, indices 0 through 49, all zero. A zero entry means
        ' nothing was stored there, so code that scans this array cannot tell an unset slot from a
        ' stored value of 0.
        cComPortArray = New Integer(49) {}

        ' The chart title starts as an empty string rather than Nothing. Text-based code can use
        ' it directly without a null check, unlike the fields that the constructor leaves unset.
        cChartTitle = ""
        ' Font names are stored as plain text and font sizes as strings such as "11". Whatever
        ' builds a font from them has to parse the size. A value that is not a number would only
        ' fail at that parse, because nothing here checks it.
        cChartTitleFontName = "Arial Bold"
        cChartTitleFontSize = "11"
        cChartTitleColor = "Black"

        ' The left axis is the only axis given a default title, "Values". The other axis titles
        ' start empty, so they show no text until a user fills them in.
        cChartLeftAxisTitle = "Values"
        cChartLeftAxisFontName = "Arial Bold"
        cChartLeftAxisFontSize = "10"
        cChartLeftAxisColor = "Black"
        cChartRightAxisTitle = ""
        cChartRightAxisFontName = "Arial Bold"
        cChartRightAxisFontSize = "10"
        ' Colours come in two text forms in these defaults. Some are names such as "Black" or
        ' "Silver"; others are "R,G,B" triples such as "102,0,204", meaning red 102, green 0, blue
        ' 204. Any code that turns these strings into colours has to accept both forms.
        cChartRightAxisColor = "102,0,204"
        ' The background default "240,240,240" uses the triple form, with each of the three
        ' components at 240. The plot area and grid colours use named colours instead.
        cChartBackgroundColor = "240,240,240"
        cChartPlotAreaColor = "White"
        cChartGridLineColor = "Silver"
        ' Line thickness is the one chart size kept as a number rather than text. It needs no
        ' parsing, unlike the font sizes, which are strings.
        cChartLineThickness = 2
        ' The grid is shown by default, and it uses the grid line colour set just above.
        cChartShowGrid = True
        cChartXAxisLabelFontName = "Arial"
        cChartXAxisLabelFontSize = "8"
        cChartXAxisLabelColor = "Black"

        ' Label fonts for the axes default to regular "Arial" at size "8", smaller than the "Arial
        ' Bold" axis titles at size "10". The right-hand labels repeat the right axis title
        ' colour, so each axis title and its tick labels share one colour.
        cChartLeftAxisLabelFontName = "Arial"
        cChartLeftAxisLabelFontSize = "8"
        cChartLeftAxisLabelColor = "Black"
        cChartRightAxisLabelFontName = "Arial"
        cChartRightAxisLabelFontSize = "8"
        cChartRightAxisLabelColor = "102,0,204"

        ' Both main axes start in auto-scale mode. Their fixed limits still get "0" and "100" as
        ' text, so a user who turns auto-scale off begins with a 0 to 100 range instead of empty
        ' limits.
        cChartLeftAutoScale = True
        cChartLeftAxisMin = "0"
        cChartLeftAxisMax = "100"
        cChartRightAutoScale = True
        cChartRightAxisMin = "0"
        cChartRightAxisMax = "100"

        ' The second left axis follows the same pattern as the first. Its title starts empty, it
        ' uses the same fonts, and its own colour "0,128,0" is shared by the title and the labels.
        cChartLeft2AxisTitle = ""
        cChartLeft2AxisFontName = "Arial Bold"
        cChartLeft2AxisFontSize = "10"
        cChartLeft2AxisColor = "0,128,0"

        cChartLeft2AxisLabelFontName = "Arial"
        cChartLeft2AxisLabelFontSize = "8"
        cChartLeft2AxisLabelColor = "0,128,0"

        ' The second left axis also defaults to auto-scale, with fallback limits "0" and "100"
        ' stored as strings that must be parsed before use.
        cChartLeft2AutoScale = True
        cChartLeft2AxisMin = "0"
        cChartLeft2AxisMax = "100"

        ' The second right axis repeats the layout of the second left axis. It differs only in its
        ' colour "204,102,0", which is again used for both the title and the labels.
        cChartRight2AxisTitle = ""
        cChartRight2AxisFontName = "Arial Bold"
        cChartRight2AxisFontSize = "10"
        cChartRight2AxisColor = "204,102,0"

        cChartRight2AxisLabelFontName = "Arial"
        cChartRight2AxisLabelFontSize = "8"
        cChartRight2AxisLabelColor = "204,102,0"

        ' All four axes share the same scaling defaults: auto-scale on, with a 0 to 100 fallback
        ' range kept as text.
        cChartRight2AutoScale = True
        cChartRight2AxisMin = "0"
        cChartRight2AxisMax = "100"

        ' Axis assignments start as an empty string. Code that reads this value should treat empty
        ' as "no assignments made yet", not as a parse failure.
        cChartAxisAssignments = ""
    End Sub

    ''' <summary>
    ''' Every property in this class has the same shape: a public member typed As Object over a
    ''' private field of a fixed type. Reading returns the field boxed as Object. Under Option
    ''' Strict On, a caller must convert the result back, for example with CStr or CBool, before
    ''' using it as its real type.
    ''' </summary>
    Public Property BandHigh() As Object
        Get
            Return cBandHigh
        End Get
        Set(ByVal Value As Object)
            ' CType from Object to String follows Visual Basic conversion rules. A boxed number
            ' such as 5 becomes "5", a boxed True becomes "True", and Nothing stays Nothing.
            ' Whatever type the caller passes in, the field always ends up holding text or
            ' Nothing.
            cBandHigh = CType(Value, String)
        End Set
    End Property

    Public Property BandLow() As Object
        Get
            Return cBandLow
        End Get
        Set(ByVal Value As Object)
            cBandLow = CType(Value, String)
        End Set
    End Property
    Public Property BandHigh2() As Object
        Get
            Return cBandHigh2
        End Get
        Set(ByVal Value As Object)
            cBandHigh2 = CType(Value, String)
        End Set
    End Property

    Public Property BandLow2() As Object
        Get
            Return cBandLow2
        End Get
        Set(ByVal Value As Object)
            cBandLow2 = CType(Value, String)
        End Set
    End Property
    Public Property BandHighCkBx() As Object
        Get
            Return cBandHighCkBx
        End Get
        Set(ByVal Value As Object)
            ' CType from Object to Boolean accepts a boxed Boolean, the strings "True" and
            ' "False", or a number, where 0 gives False and anything else gives True. Text it
            ' cannot convert, such as "yes", throws InvalidCastException out of the setter and
            ' leaves the field unchanged. Nothing converts to False.
            cBandHighCkBx = CType(Value, Boolean)
        End Set
    End Property
    Public Property BandLowCkBx() As Object
        Get
            Return cBandLowCkBx
        End Get
        Set(ByVal Value As Object)
            cBandLowCkBx = CType(Value, Boolean)
        End Set
    End Property
    Public Property BandHighCkBx2() As Object
        Get
            Return cBandHighCkBx2
        End Get
        Set(ByVal Value As Object)
            cBandHighCkBx2 = CType(Value, Boolean)
        End Set
    End Property
    Public Property BandLowCkBx2() As Object
        Get
            Return cBandLowCkBx2
        End Get
        Set(ByVal Value As Object)
            cBandLowCkBx2 = CType(Value, Boolean)
        End Set
    End Property

    Public Property WelvimexNumber() As Object
        Get
            Return cWelvimexNumber
        End Get
        Set(ByVal Value As Object)
            ' Converting to Short applies Visual Basic rounding and range checks. The string "12"
            ' gives 12, a Double 3.5 gives 4 and 2.5 gives 2, because halves round to the even
            ' number. A value such as 40000 throws OverflowException, and the field keeps its
            ' previous value.
            cWelvimexNumber = CType(Value, Short)
        End Set
    End Property
    Public Property WelvimexName() As Object
        Get
            Return cWelvimexName
        End Get
        Set(ByVal Value As Object)
            cWelvimexName = CType(Value, String)
        End Set
    End Property

    Public Property WelvimexNameColor() As Object
        Get
            Return cWELVIMEXNameColor
        End Get
        Set(ByVal Value As Object)
            cWELVIMEXNameColor = CType(Value, String)
        End Set
    End Property

    Public Property SaveFlag() As Object
        Get
            Return cSaveFlag
        End Get
        Set(ByVal Value As Object)
            cSaveFlag = CType(Value, String)
        End Set
    End Property

    Public Property IPAddress() As Object
        Get
            Return cIPAddress
        End Get
        Set(ByVal Value As Object)
            cIPAddress = CType(Value, String)
        End Set
    End Property


    Public Property EventText1() As Object
        Get
            Return cEventText1
        End Get
        Set(ByVal Value As Object)
            cEventText1 = CType(Value, String)
        End Set
    End Property
    Public Property EventText2() As Object
        Get
            Return cEventText2
        End Get
        Set(ByVal Value As Object)
            cEventText2 = CType(Value, String)
        End Set
    End Property
    Public Property EventText3() As Object
        Get
            Return cEventText3
        End Get
        Set(ByVal Value As Object)
            cEventText3 = CType(Value, String)
        End Set
    End Property
    Public Property EventText4() As Object
        Get
            Return cEventText4
        End Get
        Set(ByVal Value As Object)
            cEventText4 = CType(Value, String)
        End Set
    End Property
    Public Property EventText5() As Object
        Get
            Return cEventText5
        End Get
        Set(ByVal Value As Object)
            cEventText5 = CType(Value, String)
        End Set
    End Property
    Public Property EventText6() As Object
        Get
            Return cEventText6
        End Get
        Set(ByVal Value As Object)
            cEventText6 = CType(Value, String)
        End Set
    End Property
    Public Property EventText7() As Object
        Get
            Return cEventText7
        End Get
        Set(ByVal Value As Object)
            cEventText7 = CType(Value, String)
        End Set
    End Property
    Public Property EventText8() As Object
        Get
            Return cEventText8
        End Get
        Set(ByVal Value As Object)
            cEventText8 = CType(Value, String)
        End Set
    End Property
    Public Property EventText9() As Object
        Get
            Return cEventText9
        End Get
        Set(ByVal Value As Object)
            cEventText9 = CType(Value, String)
        End Set
    End Property
    Public Property OutButton1() As Object
        Get
            Return cOutButton1
        End Get
        Set(ByVal Value As Object)
            cOutButton1 = CType(Value, String)
        End Set
    End Property
    Public Property OutButton2() As Object
        Get
            Return cOutButton2
        End Get
        Set(ByVal Value As Object)
            cOutButton2 = CType(Value, String)
        End Set
    End Property
    Public Property OutButton3() As Object
        Get
            Return cOutButton3
        End Get
        Set(ByVal Value As Object)
            cOutButton3 = CType(Value, String)
        End Set
    End Property
    Public Property OutButton4() As Object
        Get
            Return cOutButton4
        End Get
        Set(ByVal Value As Object)
            cOutButton4 = CType(Value, String)
        End Set
    End Property
    Public Property OutButton5() As Object
        Get
            Return cOutButton5
        End Get
        Set(ByVal Value As Object)
            cOutButton5 = CType(Value, String)
        End Set
    End Property
    Public Property OutButton6() As Object
        Get
            Return cOutButton6
        End Get
        Set(ByVal Value As Object)
            cOutButton6 = CType(Value, String)
        End Set
    End Property
    Public Property OutButton7() As Object
        Get
            Return cOutButton7
        End Get
        Set(ByVal Value As Object)
            cOutButton7 = CType(Value, String)
        End Set
    End Property
    Public Property OutButton8() As Object
        Get
            Return cOutButton8
        End Get
        Set(ByVal Value As Object)
            cOutButton8 = CType(Value, String)
        End Set
    End Property
    Public Property OutButton9() As Object
        Get
            Return cOutButton9
        End Get
        Set(ByVal Value As Object)
            cOutButton9 = CType(Value, String)
        End Set
    End Property
    Public Property AlarmText1() As Object
        Get
            Return cAlarmText1
        End Get
        Set(ByVal Value As Object)
            cAlarmText1 = CType(Value, String)
        End Set
    End Property
    Public Property AlarmText2() As Object
        Get
            Return cAlarmText2
        End Get
        Set(ByVal Value As Object)
            cAlarmText2 = CType(Value, String)
        End Set
    End Property
    Public Property AlarmText3() As Object
        Get
            Return cAlarmText3
        End Get
        Set(ByVal Value As Object)
            cAlarmText3 = CType(Value, String)
        End Set
    End Property
    Public Property AlarmText4() As Object
        Get
            Return cAlarmText4
        End Get
        Set(ByVal Value As Object)
            cAlarmText4 = CType(Value, String)
        End Set
    End Property
    Public Property AlarmText5() As Object
        Get
            Return cAlarmText5
        End Get
        Set(ByVal Value As Object)
            cAlarmText5 = CType(Value, String)
        End Set
    End Property
    Public Property AlarmText6() As Object
        Get
            Return cAlarmText6
        End Get
        Set(ByVal Value As Object)
            cAlarmText6 = CType(Value, String)
        End Set
    End Property
    Public Property AlarmText7() As Object
        Get
            Return cAlarmText7
        End Get
        Set(ByVal Value As Object)
            cAlarmText7 = CType(Value, String)
        End Set
    End Property
    Public Property AlarmText8() As Object
        Get
            Return cAlarmText8
        End Get
        Set(ByVal Value As Object)
            cAlarmText8 = CType(Value, String)
        End Set
    End Property
    'AlarmButtons
    ''' <summary>
    ''' The alarm button labels pair with the eight alarm texts by number. The setters keep no link
    ''' between the two, so changing one does not change the other.
    ''' </summary>
    Public Property AlarmButton1() As Object
        Get
            Return cAlarmButton1
        End Get
        Set(ByVal Value As Object)
            cAlarmButton1 = CType(Value, String)
        End Set
    End Property
    Public Property AlarmButton2() As Object
        Get
            Return cAlarmButton2
        End Get
        Set(ByVal Value As Object)
            cAlarmButton2 = CType(Value, String)
        End Set
    End Property
    Public Property AlarmButton3() As Object
        Get
            Return cAlarmButton3
        End Get
        Set(ByVal Value As Object)
            cAlarmButton3 = CType(Value, String)
        End Set
    End Property
    Public Property AlarmButton4() As Object
        Get
            Return cAlarmButton4
        End Get
        Set(ByVal Value As Object)
            cAlarmButton4 = CType(Value, String)
        End Set
    End Property
    Public Property AlarmButton5() As Object
        Get
            Return cAlarmButton5
        End Get
        Set(ByVal Value As Object)
            cAlarmButton5 = CType(Value, String)
        End Set
    End Property
    Public Property AlarmButton6() As Object
        Get
            Return cAlarmButton6
        End Get
        Set(ByVal Value As Object)
            cAlarmButton6 = CType(Value, String)
        End Set
    End Property
    Public Property AlarmButton7() As Object
        Get
            Return cAlarmButton7
        End Get
        Set(ByVal Value As Object)
            cAlarmButton7 = CType(Value, String)
        End Set
    End Property
    Public Property AlarmButton8() As Object
        Get
            Return cAlarmButton8
        End Get
        Set(ByVal Value As Object)
            cAlarmButton8 = CType(Value, String)
        End Set
    End Property
    'Variable Buttons
    ''' <summary>
    ''' The cell button is the one text value among the variable buttons. The numbered VarButton
    ''' members that follow hold Booleans, so convert accordingly when reading them back.
    ''' </summary>
    Public Property CellButton() As Object
        Get
            Return cCellButton
        End Get
        Set(ByVal Value As Object)
            cCellButton = CType(Value, String)
        End Set
    End Property
    Public Property VarButton1() As Object
        Get
            Return cVarButton1
        End Get
        Set(ByVal Value As Object)
            cVarButton1 = CType(Value, Boolean)
        End Set
    End Property
    Public Property VarButton2() As Object
        Get
            Return cVarButton2
        End Get
        Set(ByVal Value As Object)
            cVarButton2 = CType(Value, Boolean)
        End Set
    End Property
    Public Property VarButton3() As Object
        Get
            Return cVarButton3
        End Get
        Set(ByVal Value As Object)
            cVarButton3 = CType(Value, Boolean)
        End Set
    End Property
    Public Property VarButton4() As Object
        Get
            Return cVarButton4
        End Get
        Set(ByVal Value As Object)
            cVarButton4 = CType(Value, Boolean)
        End Set
    End Property

    Public Property VarButton13() As Object
        Get
            Return cVarButton13
        End Get
        Set(ByVal Value As Object)
            cVarButton13 = CType(Value, Boolean)
        End Set
    End Property
    Public Property VarButton14() As Object
        Get
            Return cVarButton14
        End Get
        Set(ByVal Value As Object)
            cVarButton14 = CType(Value, Boolean)
        End Set
    End Property
    Public Property VarButton15() As Object
        Get
            Return cVarButton15
        End Get
        Set(ByVal Value As Object)
            cVarButton15 = CType(Value, Boolean)
        End Set
    End Property
    Public Property VarButton16() As Object
        Get
            Return cVarButton16
        End Get
        Set(ByVal Value As Object)
            cVarButton16 = CType(Value, Boolean)
        End Set
    End Property
    Public Property VarButton5() As Object
        Get
            Return cVarButton5
        End Get
        Set(value As Object)
            cVarButton5 = CType(value, Boolean)
        End Set
    End Property

    Public Property VarButton6() As Object
        Get
            Return cVarButton6
        End Get
        Set(ByVal Value As Object)
            cVarButton6 = CType(Value, Boolean)
        End Set
    End Property

    Public Property VarButton7() As Object
        Get
            Return cVarButton7
        End Get
        Set(ByVal Value As Object)
            cVarButton7 = CType(Value, Boolean)
        End Set
    End Property

    Public Property VarButton8() As Object
        Get
            Return cVarButton8
        End Get
        Set(ByVal Value As Object)
            cVarButton8 = CType(Value, Boolean)
        End Set
    End Property

    Public Property VarButton9() As Object
        Get
            Return cVarButton9
        End Get
        Set(ByVal Value As Object)
            cVarButton9 = CType(Value, Boolean)
        End Set
    End Property

    Public Property VarButton10() As Object
        Get
            Return cVarButton10
        End Get
        Set(ByVal Value As Object)
            cVarButton10 = CType(Value, Boolean)
        End Set
    End Property


    Public Property VarButton11() As Object
        Get
            Return cVarButton11
        End Get
        Set(ByVal Value As Object)
            cVarButton11 = CType(Value, Boolean)
        End Set
    End Property

    Public Property VarButton12() As Object
        Get
            Return cVarButton12
        End Get
        Set(ByVal Value As Object)
            cVarButton12 = CType(Value, Boolean)
        End Set
    End Property
    Public Property VarColor1() As Object
        Get
            Return cVarColor1
        End Get
        Set(ByVal Value As Object)
            cVarColor1 = CType(Value, String)
        End Set
    End Property
    Public Property VarColor2() As Object
        Get
            Return cVarColor2
        End Get
        Set(ByVal Value As Object)
            cVarColor2 = CType(Value, String)
        End Set
    End Property
    Public Property VarColor3() As Object
        Get
            Return cVarColor3
        End Get
        Set(ByVal Value As Object)
            cVarColor3 = CType(Value, String)
        End Set
    End Property
    Public Property VarColor4() As Object
        Get
            Return cVarColor4
        End Get
        Set(ByVal Value As Object)
            cVarColor4 = CType(Value, String)
        End Set
    End Property

    Public Property VarColor13() As Object
        Get
            Return cVarColor13
        End Get
        Set(ByVal Value As Object)
            cVarColor13 = CType(Value, String)
        End Set
    End Property
    Public Property VarColor14() As Object
        Get
            Return cVarColor14
        End Get
        Set(ByVal Value As Object)
            cVarColor14 = CType(Value, String)
        End Set
    End Property
    Public Property VarColor15() As Object
        Get
            Return cVarColor15
        End Get
        Set(ByVal Value As Object)
            cVarColor15 = CType(Value, String)
        End Set
    End Property

    Public Property VarColor16() As Object
        Get
            Return cVarColor16
        End Get
        Set(ByVal Value As Object)
            cVarColor16 = CType(Value, String)
        End Set
    End Property


    Public Property VarColor5() As Object
        Get
            Return cVarColor5
        End Get
        Set(ByVal Value As Object)
            cVarColor5 = CType(Value, String)
        End Set
    End Property

    Public Property VarColor6() As Object
        Get
            Return cVarColor6
        End Get
        Set(ByVal Value As Object)
            cVarColor6 = CType(Value, String)
        End Set
    End Property

    Public Property VarColor7() As Object
        Get
            Return cVarColor7
        End Get
        Set(ByVal Value As Object)
            cVarColor7 = CType(Value, String)
        End Set
    End Property

    Public Property VarColor8() As Object
        Get
            Return cVarColor8
        End Get
        Set(ByVal Value As Object)
            cVarColor8 = CType(Value, String)
        End Set
    End Property

    Public Property VarColor9() As Object
        Get
            Return cVarColor9
        End Get
        Set(ByVal Value As Object)
            cVarColor9 = CType(Value, String)
        End Set
    End Property

    Public Property VarColor10() As Object
        Get
            Return cVarColor10
        End Get
        Set(ByVal Value As Object)
            cVarColor10 = CType(Value, String)
        End Set
    End Property


    Public Property VarColor11() As Object
        Get
            Return cVarColor11
        End Get
        Set(ByVal Value As Object)
            cVarColor11 = CType(Value, String)
        End Set
    End Property

    Public Property VarColor12() As Object
        Get
            Return cVarColor12
        End Get
        Set(ByVal Value As Object)
            cVarColor12 = CType(Value, String)
        End Set
    End Property
    Public Property VarText1() As Object
        Get
            Return cVarText1
        End Get
        Set(ByVal Value As Object)
            cVarText1 = CType(Value, String)
        End Set
    End Property
    Public Property VarText2() As Object
        Get
            Return cVarText2
        End Get
        Set(ByVal Value As Object)
            cVarText2 = CType(Value, String)
        End Set
    End Property
    Public Property VarText3() As Object
        Get
            Return cVarText3
        End Get
        Set(ByVal Value As Object)
            cVarText3 = CType(Value, String)
        End Set
    End Property
    Public Property VarText4() As Object
        Get
            Return cVarText4
        End Get
        Set(ByVal Value As Object)
            cVarText4 = CType(Value, String)
        End Set
    End Property

    Public Property VarText13() As Object
        Get
            Return cVarText13
        End Get
        Set(ByVal Value As Object)
            cVarText13 = CType(Value, String)
        End Set
    End Property
    Public Property VarText14() As Object
        Get
            Return cVarText14
        End Get
        Set(ByVal Value As Object)
            cVarText14 = CType(Value, String)
        End Set
    End Property
    Public Property VarText15() As Object
        Get
            Return cVarText15
        End Get
        Set(ByVal Value As Object)
            cVarText15 = CType(Value, String)
        End Set
    End Property

    Public Property VarText16() As Object
        Get
            Return cVarText16
        End Get
        Set(ByVal Value As Object)
            cVarText16 = CType(Value, String)
        End Set
    End Property

    Public Property VarText5() As Object
        Get
            Return cVarText5
        End Get
        Set(ByVal Value As Object)
            cVarText5 = CType(Value, String)
        End Set
    End Property

    Public Property VarText6() As Object
        Get
            Return cVarText6
        End Get
        Set(ByVal Value As Object)
            cVarText6 = CType(Value, String)
        End Set
    End Property

    Public Property VarText7() As Object
        Get
            Return cVarText7
        End Get
        Set(ByVal Value As Object)
            cVarText7 = CType(Value, String)
        End Set
    End Property

    Public Property VarText8() As Object
        Get
            Return cVarText8
        End Get
        Set(ByVal Value As Object)
            cVarText8 = CType(Value, String)
        End Set
    End Property

    Public Property VarText9() As Object
        Get
            Return cVarText9
        End Get
        Set(ByVal Value As Object)
            cVarText9 = CType(Value, String)
        End Set
    End Property

    Public Property VarText10() As Object
        Get
            Return cVarText10
        End Get
        Set(ByVal Value As Object)
            cVarText10 = CType(Value, String)
        End Set
    End Property


    Public Property VarText11() As Object
        Get
            Return cVarText11
        End Get
        Set(ByVal Value As Object)
            cVarText11 = CType(Value, String)
        End Set
    End Property

    Public Property VarText12() As Object
        Get
            Return cVarText12
        End Get
        Set(ByVal Value As Object)
            cVarText12 = CType(Value, String)
        End Set
    End Property
    Public Property Var1Type() As Object
        Get
            Return cVar1Type
        End Get
        Set(ByVal Value As Object)
            cVar1Type = CType(Value, String)
        End Set
    End Property
    Public Property Var2Type() As Object
        Get
            Return cVar2Type
        End Get
        Set(ByVal Value As Object)
            cVar2Type = CType(Value, String)
        End Set
    End Property
    Public Property Var3Type() As Object
        Get
            Return cVar3Type
        End Get
        Set(ByVal Value As Object)
            cVar3Type = CType(Value, String)
        End Set
    End Property
    Public Property Var4Type() As Object
        Get
            Return cVar4Type
        End Get
        Set(ByVal Value As Object)
            cVar4Type = CType(Value, String)
        End Set
    End Property

    Public Property Var13Type() As Object
        Get
            Return cVar13Type
        End Get
        Set(ByVal Value As Object)
            cVar13Type = CType(Value, String)
        End Set
    End Property
    Public Property Var14Type() As Object
        Get
            Return cVar14Type
        End Get
        Set(ByVal Value As Object)
            cVar14Type = CType(Value, String)
        End Set
    End Property
    Public Property Var15Type() As Object
        Get
            Return cVar15Type
        End Get
        Set(ByVal Value As Object)
            cVar15Type = CType(Value, String)
        End Set
    End Property

    Public Property Var16Type() As Object
        Get
            Return cVar16Type
        End Get
        Set(ByVal Value As Object)
            cVar16Type = CType(Value, String)
        End Set
    End Property
    Public Property Var5Type() As Object
        Get
            Return cVar5Type
        End Get
        Set(value As Object)
            cVar5Type = CType(value, String)
        End Set
    End Property

    Public Property Var6Type() As Object
        Get
            Return cVar6Type
        End Get
        Set(ByVal Value As Object)
            cVar6Type = CType(Value, String)
        End Set
    End Property

    Public Property Var7Type() As Object
        Get
            Return cVar7Type
        End Get
        Set(ByVal Value As Object)
            cVar7Type = CType(Value, String)
        End Set
    End Property

    Public Property Var8Type() As Object
        Get
            Return cVar8Type
        End Get
        Set(ByVal Value As Object)
            cVar8Type = CType(Value, String)
        End Set
    End Property

    Public Property Var9Type() As Object
        Get
            Return cVar9Type
        End Get
        Set(ByVal Value As Object)
            cVar9Type = CType(Value, String)
        End Set
    End Property


    Public Property Var10Type() As Object
        Get
            Return cVar10Type
        End Get
        Set(ByVal Value As Object)
            cVar10Type = CType(Value, String)
        End Set
    End Property


    Public Property Var11Type() As Object
        Get
            Return cVar11Type
        End Get
        Set(ByVal Value As Object)
            cVar11Type = CType(Value, String)
        End Set
    End Property


    Public Property Var12Type() As Object
        Get
            Return cVar12Type
        End Get
        Set(ByVal Value As Object)
            cVar12Type = CType(Value, String)
        End Set
    End Property
    Public Property VarAnalog1() As Object
        Get
            Return cVarAnalog1
        End Get
        Set(ByVal Value As Object)
            cVarAnalog1 = CType(Value, String)
        End Set
    End Property
    Public Property VarAnalog2() As Object
        Get
            Return cVarAnalog2
        End Get
        Set(ByVal Value As Object)
            cVarAnalog2 = CType(Value, String)
        End Set
    End Property
    Public Property VarAnalog3() As Object
        Get
            Return cVarAnalog3
        End Get
        Set(ByVal Value As Object)
            cVarAnalog3 = CType(Value, String)
        End Set
    End Property
    Public Property VarAnalog4() As Object
        Get
            Return cVarAnalog4
        End Get
        Set(ByVal Value As Object)
            cVarAnalog4 = CType(Value, String)
        End Set
    End Property

    Public Property VarAnalog13() As Object
        Get
            Return cVarAnalog13
        End Get
        Set(ByVal Value As Object)
            cVarAnalog13 = CType(Value, String)
        End Set
    End Property
    Public Property VarAnalog14() As Object
        Get
            Return cVarAnalog14
        End Get
        Set(ByVal Value As Object)
            cVarAnalog14 = CType(Value, String)
        End Set
    End Property
    Public Property VarAnalog15() As Object
        Get
            Return cVarAnalog15
        End Get
        Set(ByVal Value As Object)
            cVarAnalog15 = CType(Value, String)
        End Set
    End Property
    Public Property VarAnalog16() As Object
        Get
            Return cVarAnalog16
        End Get
        Set(ByVal Value As Object)
            cVarAnalog16 = CType(Value, String)
        End Set
    End Property


    Public Property VarAnalog5() As Object
        Get
            Return cVarAnalog5
        End Get
        Set(ByVal Value As Object)
            cVarAnalog5 = CType(Value, String)
        End Set
    End Property

    Public Property VarAnalog6() As Object
        Get
            Return cVarAnalog6
        End Get
        Set(ByVal Value As Object)
            cVarAnalog6 = CType(Value, String)
        End Set
    End Property

    Public Property VarAnalog7() As Object
        Get
            Return cVarAnalog7
        End Get
        Set(ByVal Value As Object)
            cVarAnalog7 = CType(Value, String)
        End Set
    End Property

    Public Property VarAnalog8() As Object
        Get
            Return cVarAnalog8
        End Get
        Set(ByVal Value As Object)
            cVarAnalog8 = CType(Value, String)
        End Set
    End Property

    Public Property VarAnalog9() As Object
        Get
            Return cVarAnalog9
        End Get
        Set(ByVal Value As Object)
            cVarAnalog9 = CType(Value, String)
        End Set
    End Property

    Public Property VarAnalog10() As Object
        Get
            Return cVarAnalog10
        End Get
        Set(ByVal Value As Object)
            cVarAnalog10 = CType(Value, String)
        End Set
    End Property


    Public Property VarAnalog11() As Object
        Get
            Return cVarAnalog11
        End Get
        Set(ByVal Value As Object)
            cVarAnalog11 = CType(Value, String)
        End Set
    End Property

    Public Property VarAnalog12() As Object
        Get
            Return cVarAnalog12
        End Get
        Set(ByVal Value As Object)
            cVarAnalog12 = CType(Value, String)
        End Set
    End Property
    Public Property VarCkBx1() As Object
        Get
            Return cVarCkBx1
        End Get
        Set(ByVal Value As Object)
            cVarCkBx1 = CType(Value, Boolean)
        End Set
    End Property
    Public Property VarCkBx2() As Object
        Get
            Return cVarCkBx2
        End Get
        Set(ByVal Value As Object)
            cVarCkBx2 = CType(Value, Boolean)
        End Set
    End Property
    Public Property VarCkBx3() As Object
        Get
            Return cVarCkBx3
        End Get
        Set(ByVal Value As Object)
            cVarCkBx3 = CType(Value, Boolean)
        End Set
    End Property
    Public Property VarCkBx4() As Object
        Get
            Return cVarCkBx4
        End Get
        Set(ByVal Value As Object)
            cVarCkBx4 = CType(Value, Boolean)
        End Set
    End Property

    Public Property VarCkBx13() As Object
        Get
            Return cVarCkBx13
        End Get
        Set(ByVal Value As Object)
            cVarCkBx13 = CType(Value, Boolean)
        End Set
    End Property
    Public Property VarCkBx14() As Object
        Get
            Return cVarCkBx14
        End Get
        Set(ByVal Value As Object)
            cVarCkBx14 = CType(Value, Boolean)
        End Set
    End Property
    Public Property VarCkBx15() As Object
        Get
            Return cVarCkBx15
        End Get
        Set(ByVal Value As Object)
            cVarCkBx15 = CType(Value, Boolean)
        End Set
    End Property

    Public Property VarCkBx16() As Object
        Get
            Return cVarCkBx16
        End Get
        Set(ByVal Value As Object)
            cVarCkBx16 = CType(Value, Boolean)
        End Set
    End Property

    Public Property VarCkBx5() As Object
        Get
            Return cVarCkBx5
        End Get
        Set(ByVal Value As Object)
            cVarCkBx5 = CType(Value, Boolean)
        End Set
    End Property

    Public Property VarCkBx6() As Object
        Get
            Return cVarCkBx6
        End Get
        Set(ByVal Value As Object)
            cVarCkBx6 = CType(Value, Boolean)
        End Set
    End Property
    Public Property VarCkBx7() As Object
        Get
            Return cVarCkBx7
        End Get
        Set(ByVal Value As Object)
            cVarCkBx7 = CType(Value, Boolean)
        End Set
    End Property

    Public Property VarCkBx8() As Object
        Get
            Return cVarCkBx8
        End Get
        Set(ByVal Value As Object)
            cVarCkBx8 = CType(Value, Boolean)
        End Set
    End Property

    Public Property VarCkBx9() As Object
        Get
            Return cVarCkBx9
        End Get
        Set(ByVal Value As Object)
            cVarCkBx9 = CType(Value, Boolean)
        End Set
    End Property

    Public Property VarCkBx10() As Object
        Get
            Return cVarCkBx10
        End Get
        Set(ByVal Value As Object)
            cVarCkBx10 = CType(Value, Boolean)
        End Set
    End Property

#End Region
End Class
