' Holds a run of loosely typed settings on SetupInfo and copies saved text settings into the setup
' screen. Each property is a direct pass-through to its c-prefixed field: the setter stores the
' value as given, and the getter hands back that same object with no conversion, range check or
' event. Position and font-size values come in index-numbered triples, from VarTopPos8 to index 16
' for the Var series and from 1 to 16 for the VarValue series. SetupInitialize.SetupInit reads a
' different set of SetupInfo members and writes them into controls, but only when
' GlobalVariables.Version has been set.
Imports System.Xml.Serialization
Partial Public Class SetupInfo
    ''' <summary>
    ''' Typed Object, so any value including Nothing is accepted. The getter returns the stored
    ''' reference itself, so a mutable object read from here and then changed is changed for every
    ''' later reader too.
    ''' </summary>
    Public Property HistNode As Object
        Get
            Return cHistNode
        End Get
        Set(value As Object)
            cHistNode = value
        End Set
    End Property
    ''' <summary>
    ''' Index 8 of the Var series has only TopPos and FontSize here; from index 9 on, each index has
    ''' the full LeftPos, TopPos, FontSize triple.
    ''' </summary>
    Public Property VarTopPos8 As Object
        Get
            Return cVarTopPos8
        End Get
        Set(value As Object)
            cVarTopPos8 = value
        End Set
    End Property
    ''' <summary>
    ''' Value types are stored boxed: assigning an Integer 14 keeps its own copy, so changing the
    ''' caller's variable afterwards leaves this property at 14.
    ''' </summary>
    Public Property VarFontSize8 As Object
        Get
            Return cVarFontSize8
        End Get
        Set(value As Object)
            cVarFontSize8 = value
        End Set
    End Property
    ''' <summary>
    ''' Readers must convert before doing arithmetic: CInt on this gives 0 while it holds Nothing,
    ''' gives 120 for a stored Integer 120 or string "120", and throws InvalidCastException for text
    ''' such as "abc".
    ''' </summary>
    Public Property VarLeftPos9 As Object
        Get
            Return cVarLeftPos9
        End Get
        Set(value As Object)
            cVarLeftPos9 = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing here rejects an odd position: a negative number, a Double such as 3.5 or a string is
    ''' kept exactly as given, so any range check belongs to the reader.
    ''' </summary>
    Public Property VarTopPos9 As Object
        Get
            Return cVarTopPos9
        End Get
        Set(value As Object)
            cVarTopPos9 = value
        End Set
    End Property
    ''' <summary>
    ''' A stored Double comes back as a Double; converting it with CInt uses banker's rounding, so
    ''' 9.5 becomes 10 and 8.5 becomes 8, while CSng keeps the fraction.
    ''' </summary>
    Public Property VarFontSize9 As Object
        Get
            Return cVarFontSize9
        End Get
        Set(value As Object)
            cVarFontSize9 = value
        End Set
    End Property
    ''' <summary>
    ''' The setter has no side effects, so assigning the same value twice, or setting members in any
    ''' order, leaves the same state.
    ''' </summary>
    Public Property VarLeftPos10 As Object
        Get
            Return cVarLeftPos10
        End Get
        Set(value As Object)
            cVarLeftPos10 = value
        End Set
    End Property
    Public Property VarTopPos10 As Object
        Get
            Return cVarTopPos10
        End Get
        Set(value As Object)
            cVarTopPos10 = value
        End Set
    End Property
    Public Property VarFontSize10 As Object
        Get
            Return cVarFontSize10
        End Get
        Set(value As Object)
            cVarFontSize10 = value
        End Set
    End Property
    ''' <summary>
    ''' Members of one triple are independent: setting VarLeftPos11 neither sets nor clears
    ''' VarTopPos11 or VarFontSize11, so a caller moving an item must write both coordinates itself.
    ''' </summary>
    Public Property VarLeftPos11 As Object
        Get
            Return cVarLeftPos11
        End Get
        Set(value As Object)
            cVarLeftPos11 = value
        End Set
    End Property
    Public Property VarTopPos11 As Object
        Get
            Return cVarTopPos11
        End Get
        Set(value As Object)
            cVarTopPos11 = value
        End Set
    End Property
    Public Property VarFontSize11 As Object
        Get
            Return cVarFontSize11
        End Get
        Set(value As Object)
            cVarFontSize11 = value
        End Set
    End Property
    ''' <summary>
    ''' Reading returns whatever the field currently holds. Callers that need a number should expect
    ''' Nothing, which CInt turns into 0.
    ''' </summary>
    Public Property VarLeftPos12 As Object
        Get
            Return cVarLeftPos12
        End Get
        Set(value As Object)
            cVarLeftPos12 = value
        End Set
    End Property
    Public Property VarTopPos12 As Object
        Get
            Return cVarTopPos12
        End Get
        Set(value As Object)
            cVarTopPos12 = value
        End Set
    End Property
    Public Property VarFontSize12 As Object
        Get
            Return cVarFontSize12
        End Get
        Set(value As Object)
            cVarFontSize12 = value
        End Set
    End Property
    Public Property VarLeftPos13 As Object
        Get
            Return cVarLeftPos13
        End Get
        Set(value As Object)
            cVarLeftPos13 = value
        End Set
    End Property
    Public Property VarTopPos13 As Object
        Get
            Return cVarTopPos13
        End Get
        Set(value As Object)
            cVarTopPos13 = value
        End Set
    End Property
    Public Property VarFontSize13 As Object
        Get
            Return cVarFontSize13
        End Get
        Set(value As Object)
            cVarFontSize13 = value
        End Set
    End Property
    ''' <summary>
    ''' The same LeftPos, TopPos, FontSize order repeats for each index from 9 to 16, so matching
    ''' members differ only in their trailing number.
    ''' </summary>
    Public Property VarLeftPos14 As Object
        Get
            Return cVarLeftPos14
        End Get
        Set(value As Object)
            cVarLeftPos14 = value
        End Set
    End Property
    Public Property VarTopPos14 As Object
        Get
            Return cVarTopPos14
        End Get
        Set(value As Object)
            cVarTopPos14 = value
        End Set
    End Property
    Public Property VarFontSize14 As Object
        Get
            Return cVarFontSize14
        End Get
        Set(value As Object)
            cVarFontSize14 = value
        End Set
    End Property
    Public Property VarLeftPos15 As Object
        Get
            Return cVarLeftPos15
        End Get
        Set(value As Object)
            cVarLeftPos15 = value
        End Set
    End Property
    Public Property VarTopPos15 As Object
        Get
            Return cVarTopPos15
        End Get
        Set(value As Object)
            cVarTopPos15 = value
        End Set
    End Property
    Public Property VarFontSize15 As Object
        Get
            Return cVarFontSize15
        End Get
        Set(value As Object)
            cVarFontSize15 = value
        End Set
    End Property
    ''' <summary>
    ''' Last index of the Var series here. Because the names differ only by number, code can reach
    ''' them by name, for example CallByName(info, "VarLeftPos" &amp; 16, CallType.Get).
    ''' </summary>
    Public Property VarLeftPos16 As Object
        Get
            Return cVarLeftPos16
        End Get
        Set(value As Object)
            cVarLeftPos16 = value
        End Set
    End Property
    Public Property VarTopPos16 As Object
        Get
            Return cVarTopPos16
        End Get
        Set(value As Object)
            cVarTopPos16 = value
        End Set
    End Property
    Public Property VarFontSize16 As Object
        Get
            Return cVarFontSize16
        End Get
        Set(value As Object)
            cVarFontSize16 = value
        End Set
    End Property
    ''' <summary>
    ''' The VarValue series is separate from the Var series: VarValueLeftPos9 and VarLeftPos9 are
    ''' distinct members, and writing one leaves the other untouched.
    ''' </summary>
    Public Property VarValueLeftPos1 As Object
        Get
            Return cVarValueLeftPos1
        End Get
        Set(value As Object)
            cVarValueLeftPos1 = value
        End Set
    End Property
    Public Property VarValueTopPos1 As Object
        Get
            Return cVarValueTopPos1
        End Get
        Set(value As Object)
            cVarValueTopPos1 = value
        End Set
    End Property
    ''' <summary>
    ''' A font size stored as Single 10.5 comes back as a Single; CSng keeps 10.5, whereas CInt
    ''' rounds it to 10.
    ''' </summary>
    Public Property VarValueFontSize1 As Object
        Get
            Return cVarValueFontSize1
        End Get
        Set(value As Object)
            cVarValueFontSize1 = value
        End Set
    End Property
    Public Property VarValueLeftPos2 As Object
        Get
            Return cVarValueLeftPos2
        End Get
        Set(value As Object)
            cVarValueLeftPos2 = value
        End Set
    End Property
    Public Property VarValueTopPos2 As Object
        Get
            Return cVarValueTopPos2
        End Get
        Set(value As Object)
            cVarValueTopPos2 = value
        End Set
    End Property
    Public Property VarValueFontSize2 As Object
        Get
            Return cVarValueFontSize2
        End Get
        Set(value As Object)
            cVarValueFontSize2 = value
        End Set
    End Property
    Public Property VarValueLeftPos3 As Object
        Get
            Return cVarValueLeftPos3
        End Get
        Set(value As Object)
            cVarValueLeftPos3 = value
        End Set
    End Property
    Public Property VarValueTopPos3 As Object
        Get
            Return cVarValueTopPos3
        End Get
        Set(value As Object)
            cVarValueTopPos3 = value
        End Set
    End Property
    Public Property VarValueFontSize3 As Object
        Get
            Return cVarValueFontSize3
        End Get
        Set(value As Object)
            cVarValueFontSize3 = value
        End Set
    End Property
    Public Property VarValueLeftPos4 As Object
        Get
            Return cVarValueLeftPos4
        End Get
        Set(value As Object)
            cVarValueLeftPos4 = value
        End Set
    End Property
    Public Property VarValueTopPos4 As Object
        Get
            Return cVarValueTopPos4
        End Get
        Set(value As Object)
            cVarValueTopPos4 = value
        End Set
    End Property
    Public Property VarValueFontSize4 As Object
        Get
            Return cVarValueFontSize4
        End Get
        Set(value As Object)
            cVarValueFontSize4 = value
        End Set
    End Property
    Public Property VarValueLeftPos5 As Object
        Get
            Return cVarValueLeftPos5
        End Get
        Set(value As Object)
            cVarValueLeftPos5 = value
        End Set
    End Property
    Public Property VarValueTopPos5 As Object
        Get
            Return cVarValueTopPos5
        End Get
        Set(value As Object)
            cVarValueTopPos5 = value
        End Set
    End Property
    Public Property VarValueFontSize5 As Object
        Get
            Return cVarValueFontSize5
        End Get
        Set(value As Object)
            cVarValueFontSize5 = value
        End Set
    End Property
    Public Property VarValueLeftPos6 As Object
        Get
            Return cVarValueLeftPos6
        End Get
        Set(value As Object)
            cVarValueLeftPos6 = value
        End Set
    End Property
    Public Property VarValueTopPos6 As Object
        Get
            Return cVarValueTopPos6
        End Get
        Set(value As Object)
            cVarValueTopPos6 = value
        End Set
    End Property
    Public Property VarValueFontSize6 As Object
        Get
            Return cVarValueFontSize6
        End Get
        Set(value As Object)
            cVarValueFontSize6 = value
        End Set
    End Property
    Public Property VarValueLeftPos7 As Object
        Get
            Return cVarValueLeftPos7
        End Get
        Set(value As Object)
            cVarValueLeftPos7 = value
        End Set
    End Property
    Public Property VarValueTopPos7 As Object
        Get
            Return cVarValueTopPos7
        End Get
        Set(value As Object)
            cVarValueTopPos7 = value
        End Set
    End Property
    Public Property VarValueFontSize7 As Object
        Get
            Return cVarValueFontSize7
        End Get
        Set(value As Object)
            cVarValueFontSize7 = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the Var series, index 8 of this series has all three members, LeftPos, TopPos and
    ''' FontSize.
    ''' </summary>
    Public Property VarValueLeftPos8 As Object
        Get
            Return cVarValueLeftPos8
        End Get
        Set(value As Object)
            cVarValueLeftPos8 = value
        End Set
    End Property
    Public Property VarValueTopPos8 As Object
        Get
            Return cVarValueTopPos8
        End Get
        Set(value As Object)
            cVarValueTopPos8 = value
        End Set
    End Property
    Public Property VarValueFontSize8 As Object
        Get
            Return cVarValueFontSize8
        End Get
        Set(value As Object)
            cVarValueFontSize8 = value
        End Set
    End Property
    Public Property VarValueLeftPos9 As Object
        Get
            Return cVarValueLeftPos9
        End Get
        Set(value As Object)
            cVarValueLeftPos9 = value
        End Set
    End Property
    Public Property VarValueTopPos9 As Object
        Get
            Return cVarValueTopPos9
        End Get
        Set(value As Object)
            cVarValueTopPos9 = value
        End Set
    End Property
    Public Property VarValueFontSize9 As Object
        Get
            Return cVarValueFontSize9
        End Get
        Set(value As Object)
            cVarValueFontSize9 = value
        End Set
    End Property
    Public Property VarValueLeftPos10 As Object
        Get
            Return cVarValueLeftPos10
        End Get
        Set(value As Object)
            cVarValueLeftPos10 = value
        End Set
    End Property
    Public Property VarValueTopPos10 As Object
        Get
            Return cVarValueTopPos10
        End Get
        Set(value As Object)
            cVarValueTopPos10 = value
        End Set
    End Property
    Public Property VarValueFontSize10 As Object
        Get
            Return cVarValueFontSize10
        End Get
        Set(value As Object)
            cVarValueFontSize10 = value
        End Set
    End Property
    Public Property VarValueLeftPos11 As Object
        Get
            Return cVarValueLeftPos11
        End Get
        Set(value As Object)
            cVarValueLeftPos11 = value
        End Set
    End Property
    Public Property VarValueTopPos11 As Object
        Get
            Return cVarValueTopPos11
        End Get
        Set(value As Object)
            cVarValueTopPos11 = value
        End Set
    End Property
    Public Property VarValueFontSize11 As Object
        Get
            Return cVarValueFontSize11
        End Get
        Set(value As Object)
            cVarValueFontSize11 = value
        End Set
    End Property
    ''' <summary>
    ''' Holding a reference type rather than a number is allowed; a later CInt or CSng on such a
    ''' value throws InvalidCastException at the point of reading, not when it is set.
    ''' </summary>
    Public Property VarValueLeftPos12 As Object
        Get
            Return cVarValueLeftPos12
        End Get
        Set(value As Object)
            cVarValueLeftPos12 = value
        End Set
    End Property
    Public Property VarValueTopPos12 As Object
        Get
            Return cVarValueTopPos12
        End Get
        Set(value As Object)
            cVarValueTopPos12 = value
        End Set
    End Property
    Public Property VarValueFontSize12 As Object
        Get
            Return cVarValueFontSize12
        End Get
        Set(value As Object)
            cVarValueFontSize12 = value
        End Set
    End Property
    Public Property VarValueLeftPos13 As Object
        Get
            Return cVarValueLeftPos13
        End Get
        Set(value As Object)
            cVarValueLeftPos13 = value
        End Set
    End Property
    Public Property VarValueTopPos13 As Object
        Get
            Return cVarValueTopPos13
        End Get
        Set(value As Object)
            cVarValueTopPos13 = value
        End Set
    End Property
    Public Property VarValueFontSize13 As Object
        Get
            Return cVarValueFontSize13
        End Get
        Set(value As Object)
            cVarValueFontSize13 = value
        End Set
    End Property
    Public Property VarValueLeftPos14 As Object
        Get
            Return cVarValueLeftPos14
        End Get
        Set(value As Object)
            cVarValueLeftPos14 = value
        End Set
    End Property
    Public Property VarValueTopPos14 As Object
        Get
            Return cVarValueTopPos14
        End Get
        Set(value As Object)
            cVarValueTopPos14 = value
        End Set
    End Property
    Public Property VarValueFontSize14 As Object
        Get
            Return cVarValueFontSize14
        End Get
        Set(value As Object)
            cVarValueFontSize14 = value
        End Set
    End Property
    Public Property VarValueLeftPos15 As Object
        Get
            Return cVarValueLeftPos15
        End Get
        Set(value As Object)
            cVarValueLeftPos15 = value
        End Set
    End Property
    Public Property VarValueTopPos15 As Object
        Get
            Return cVarValueTopPos15
        End Get
        Set(value As Object)
            cVarValueTopPos15 = value
        End Set
    End Property
    Public Property VarValueFontSize15 As Object
        Get
            Return cVarValueFontSize15
        End Get
        Set(value As Object)
            cVarValueFontSize15 = value
        End Set
    End Property
    ''' <summary>
    ''' Highest index of the VarValue series here, so a loop 1 To 16 over "VarValueLeftPos" &amp; i
    ''' visits this member last.
    ''' </summary>
    Public Property VarValueLeftPos16 As Object
        Get
            Return cVarValueLeftPos16
        End Get
        Set(value As Object)
            cVarValueLeftPos16 = value
        End Set
    End Property
    Public Property VarValueTopPos16 As Object
        Get
            Return cVarValueTopPos16
        End Get
        Set(value As Object)
            cVarValueTopPos16 = value
        End Set
    End Property
    Public Property VarValueFontSize16 As Object
        Get
            Return cVarValueFontSize16
        End Get
        Set(value As Object)
            cVarValueFontSize16 = value
        End Set
    End Property
End Class
Public Class SetupInitialize

    ''' <summary>
    ''' Both arguments must be non-Nothing once Version is set, or the first member access throws
    ''' NullReferenceException. When Version is Nothing, the method returns at once and every
    ''' control keeps the text it already had.
    ''' </summary>
    Public Shared Sub SetupInit(ByVal SetupInfo1 As SetupInfo, ByVal Setup1 As Setup)
        If GlobalVariables.Version IsNot Nothing Then
            Setup1.NameTxtBx.Text = SetupInfo1.WelvimexName
            ' The password box is cleared rather than loaded, so no password text is carried over
            ' from SetupInfo1. The box belongs to the Password form, not to Setup1.
            Password.TextBox1.Text = ""
            ' The address goes to a Label, so it is shown for display only and cannot be edited
            ' here.
            Setup1.IPLabel.Text = SetupInfo1.IPAddress
            ' Event texts 1 to 8 map one-to-one onto the matching boxes. Assigning Nothing to a
            ' control's Text leaves it empty, and assigning changed text raises TextChanged, so
            ' any attached handlers run during this copy.
            Setup1.EventText1.Text = SetupInfo1.EventText1
            Setup1.EventText2.Text = SetupInfo1.EventText2
            Setup1.EventText3.Text = SetupInfo1.EventText3
            Setup1.EventText4.Text = SetupInfo1.EventText4
            Setup1.EventText5.Text = SetupInfo1.EventText5
            Setup1.EventText6.Text = SetupInfo1.EventText6
            Setup1.EventText7.Text = SetupInfo1.EventText7
            Setup1.EventText8.Text = SetupInfo1.EventText8
            ' Button captions 1 to 8 map one-to-one in the same way; a Nothing caption leaves that
            ' button blank.
            Setup1.OutButton1.Text = SetupInfo1.OutButton1
            Setup1.OutButton2.Text = SetupInfo1.OutButton2
            Setup1.OutButton3.Text = SetupInfo1.OutButton3
            Setup1.OutButton4.Text = SetupInfo1.OutButton4
            Setup1.OutButton5.Text = SetupInfo1.OutButton5
            Setup1.OutButton6.Text = SetupInfo1.OutButton6
            Setup1.OutButton7.Text = SetupInfo1.OutButton7
            Setup1.OutButton8.Text = SetupInfo1.OutButton8
        End If
    End Sub
End Class
