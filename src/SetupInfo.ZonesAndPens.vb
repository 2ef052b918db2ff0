Imports System
Imports System.Xml.Serialization

Partial Public Class SetupInfo

    ''' <summary>
    ''' Every property here follows one pattern: its type is Object, Get hands back the typed
    ''' private field, and Set converts the incoming Object with a Visual Basic conversion
    ''' function before storing it. XmlSerializer writes only public read/write members, so
    ''' these properties, not the private fields, are what reach the XML. For an Object-typed
    ''' member, it tags each element with an xsi:type such as xsd:boolean, so the value comes
    ''' back with its type when loaded.
    ''' </summary>
    Public Property VarCkBx11() As Object
        Get
            ' Returning a Boolean as Object boxes it, so the caller gets its own copy.
            ' Changing that copy cannot reach the stored field.
            Return cVarCkBx11
        End Get
        Set(ByVal value As Object)
            ' CBool accepts True or False, and the strings "True" and "false" in any letter
            ' case. It also accepts numbers, where 0 gives False and any other number gives
            ' True, and Nothing gives False. Text such as "abc" throws InvalidCastException
            ' before the assignment, so the field keeps its old value.
            cVarCkBx11 = CBool(value)
        End Set
    End Property

    Public Property VarCkBx12() As Object
        Get
            Return cVarCkBx12
        End Get
        Set(ByVal value As Object)
            ' For example, assigning 5 stores True and assigning 0 stores False, so a number
            ' from elsewhere can be passed straight in.
            cVarCkBx12 = CBool(value)
        End Set
    End Property

    ''' <summary>
    ''' The Get result is a boxed Boolean, so TypeOf info.VarBtn1 Is Boolean is True. Code that
    ''' needs a Boolean variable must still convert or cast, because the declared type is
    ''' Object.
    ''' </summary>
    Public Property VarBtn1() As Object
        Get
            Return cVarBtn1
        End Get
        Set(ByVal value As Object)
            ' When the incoming value is already a boxed Boolean, CBool just unboxes it. A
            ' value read from another flag property can therefore be assigned here unchanged.
            cVarBtn1 = CBool(value)
        End Set
    End Property

    Public Property VarBtn2() As Object
        Get
            Return cVarBtn2
        End Get
        Set(ByVal value As Object)
            cVarBtn2 = CBool(value)
        End Set
    End Property

    Public Property VarBtn3() As Object
        Get
            Return cVarBtn3
        End Get
        Set(ByVal value As Object)
            cVarBtn3 = CBool(value)
        End Set
    End Property

    Public Property VarBtn4() As Object
        Get
            Return cVarBtn4
        End Get
        Set(ByVal value As Object)
            cVarBtn4 = CBool(value)
        End Set
    End Property

    ''' <summary>
    ''' VarBtn13 follows VarBtn4 in this list, matching the field order. Its setter touches only
    ''' cVarBtn13, so flags 1 to 4 are unaffected.
    ''' </summary>
    Public Property VarBtn13() As Object
        Get
            Return cVarBtn13
        End Get
        Set(ByVal value As Object)
            cVarBtn13 = CBool(value)
        End Set
    End Property

    Public Property VarBtn14() As Object
        Get
            Return cVarBtn14
        End Get
        Set(ByVal value As Object)
            cVarBtn14 = CBool(value)
        End Set
    End Property

    Public Property VarBtn15() As Object
        Get
            Return cVarBtn15
        End Get
        Set(ByVal value As Object)
            cVarBtn15 = CBool(value)
        End Set
    End Property

    Public Property VarBtn16() As Object
        Get
            Return cVarBtn16
        End Get
        Set(ByVal value As Object)
            cVarBtn16 = CBool(value)
        End Set
    End Property

    ''' <summary>
    ''' VarBtn5 starts the 5 to 12 run that ends the VarBtn properties.
    ''' </summary>
    Public Property VarBtn5() As Object
        Get
            Return cVarBtn5
        End Get
        Set(ByVal value As Object)
            cVarBtn5 = CBool(value)
        End Set
    End Property

    Public Property VarBtn6() As Object
        Get
            Return cVarBtn6
        End Get
        Set(ByVal value As Object)
            cVarBtn6 = CBool(value)
        End Set
    End Property

    Public Property VarBtn7() As Object
        Get
            Return cVarBtn7
        End Get
        Set(ByVal value As Object)
            cVarBtn7 = CBool(value)
        End Set
    End Property

    Public Property VarBtn8() As Object
        Get
            Return cVarBtn8
        End Get
        Set(ByVal value As Object)
            cVarBtn8 = CBool(value)
        End Set
    End Property

    Public Property VarBtn9() As Object
        Get
            Return cVarBtn9
        End Get
        Set(ByVal value As Object)
            cVarBtn9 = CBool(value)
        End Set
    End Property

    Public Property VarBtn10() As Object
        Get
            Return cVarBtn10
        End Get
        Set(ByVal value As Object)
            cVarBtn10 = CBool(value)
        End Set
    End Property

    Public Property VarBtn11() As Object
        Get
            Return cVarBtn11
        End Get
        Set(ByVal value As Object)
            cVarBtn11 = CBool(value)
        End Set
    End Property

    ''' <summary>
    ''' VarBtn12 closes the sixteen VarBtn properties. The read-only flags that follow repeat
    ''' the same numbering.
    ''' </summary>
    Public Property VarBtn12() As Object
        Get
            Return cVarBtn12
        End Get
        Set(ByVal value As Object)
            cVarBtn12 = CBool(value)
        End Set
    End Property

    ''' <summary>
    ''' The name says ReadOnly, but the property has a public Set like every other property
    ''' here. The flag is stored and returned as given, after conversion through CBool.
    ''' </summary>
    Public Property VarReadOnlyCkBx1() As Object
        Get
            Return cVarReadOnlyCkBx1
        End Get
        Set(ByVal value As Object)
            ' A Set with a boxed Short, such as a selection of 1, stores True here. Only a
            ' numeric 0 stores False.
            cVarReadOnlyCkBx1 = CBool(value)
        End Set
    End Property

    Public Property VarReadOnlyCkBx2() As Object
        Get
            Return cVarReadOnlyCkBx2
        End Get
        Set(ByVal value As Object)
            cVarReadOnlyCkBx2 = CBool(value)
        End Set
    End Property

    Public Property VarReadOnlyCkBx3() As Object
        Get
            Return cVarReadOnlyCkBx3
        End Get
        Set(ByVal value As Object)
            cVarReadOnlyCkBx3 = CBool(value)
        End Set
    End Property

    Public Property VarReadOnlyCkBx4() As Object
        Get
            Return cVarReadOnlyCkBx4
        End Get
        Set(ByVal value As Object)
            cVarReadOnlyCkBx4 = CBool(value)
        End Set
    End Property

    ''' <summary>
    ''' VarReadOnlyCkBx13 again comes straight after 4, in step with its field.
    ''' </summary>
    Public Property VarReadOnlyCkBx13() As Object
        Get
            Return cVarReadOnlyCkBx13
        End Get
        Set(ByVal value As Object)
            cVarReadOnlyCkBx13 = CBool(value)
        End Set
    End Property

    Public Property VarReadOnlyCkBx14() As Object
        Get
            Return cVarReadOnlyCkBx14
        End Get
        Set(ByVal value As Object)
            cVarReadOnlyCkBx14 = CBool(value)
        End Set
    End Property

    Public Property VarReadOnlyCkBx15() As Object
        Get
            Return cVarReadOnlyCkBx15
        End Get
        Set(ByVal value As Object)
            cVarReadOnlyCkBx15 = CBool(value)
        End Set
    End Property

    Public Property VarReadOnlyCkBx16() As Object
        Get
            Return cVarReadOnlyCkBx16
        End Get
        Set(ByVal value As Object)
            cVarReadOnlyCkBx16 = CBool(value)
        End Set
    End Property

    Public Property VarReadOnlyCkBx5() As Object
        Get
            Return cVarReadOnlyCkBx5
        End Get
        Set(ByVal value As Object)
            cVarReadOnlyCkBx5 = CBool(value)
        End Set
    End Property

    Public Property VarReadOnlyCkBx6() As Object
        Get
            Return cVarReadOnlyCkBx6
        End Get
        Set(ByVal value As Object)
            cVarReadOnlyCkBx6 = CBool(value)
        End Set
    End Property

    Public Property VarReadOnlyCkBx7() As Object
        Get
            Return cVarReadOnlyCkBx7
        End Get
        Set(ByVal value As Object)
            cVarReadOnlyCkBx7 = CBool(value)
        End Set
    End Property

    Public Property VarReadOnlyCkBx8() As Object
        Get
            Return cVarReadOnlyCkBx8
        End Get
        Set(ByVal value As Object)
            cVarReadOnlyCkBx8 = CBool(value)
        End Set
    End Property

    Public Property VarReadOnlyCkBx9() As Object
        Get
            Return cVarReadOnlyCkBx9
        End Get
        Set(ByVal value As Object)
            cVarReadOnlyCkBx9 = CBool(value)
        End Set
    End Property

    Public Property VarReadOnlyCkBx10() As Object
        Get
            Return cVarReadOnlyCkBx10
        End Get
        Set(ByVal value As Object)
            cVarReadOnlyCkBx10 = CBool(value)
        End Set
    End Property

    Public Property VarReadOnlyCkBx11() As Object
        Get
            Return cVarReadOnlyCkBx11
        End Get
        Set(ByVal value As Object)
            cVarReadOnlyCkBx11 = CBool(value)
        End Set
    End Property

    ''' <summary>
    ''' This is the last of the sixteen read-only flags. It reads back False until it is set.
    ''' </summary>
    Public Property VarReadOnlyCkBx12() As Object
        Get
            Return cVarReadOnlyCkBx12
        End Get
        Set(ByVal value As Object)
            cVarReadOnlyCkBx12 = CBool(value)
        End Set
    End Property

    ''' <summary>
    ''' A String field comes back as the same string object, typed as Object, with no boxing.
    ''' Strings cannot be changed in place, so the caller still cannot alter the stored text
    ''' through the returned value.
    ''' </summary>
    Public Property ZoneButton1() As Object
        Get
            Return cZoneButton1
        End Get
        Set(ByVal value As Object)
            ' CStr turns other values into text: CStr(12) gives "12" and CStr(True) gives
            ' "True". Nothing stays Nothing, so a value cleared with Nothing reads back as
            ' Nothing.
            cZoneButton1 = CStr(value)
        End Set
    End Property

    Public Property ZoneButton2() As Object
        Get
            Return cZoneButton2
        End Get
        Set(ByVal value As Object)
            cZoneButton2 = CStr(value)
        End Set
    End Property

    Public Property ZoneButton3() As Object
        Get
            Return cZoneButton3
        End Get
        Set(ByVal value As Object)
            cZoneButton3 = CStr(value)
        End Set
    End Property

    Public Property ZoneButton4() As Object
        Get
            Return cZoneButton4
        End Get
        Set(ByVal value As Object)
            cZoneButton4 = CStr(value)
        End Set
    End Property

    Public Property ZoneButton5() As Object
        Get
            Return cZoneButton5
        End Get
        Set(ByVal value As Object)
            cZoneButton5 = CStr(value)
        End Set
    End Property

    Public Property ZoneButton6() As Object
        Get
            Return cZoneButton6
        End Get
        Set(ByVal value As Object)
            cZoneButton6 = CStr(value)
        End Set
    End Property

    Public Property ZoneButton7() As Object
        Get
            Return cZoneButton7
        End Get
        Set(ByVal value As Object)
            cZoneButton7 = CStr(value)
        End Set
    End Property

    Public Property ZoneButton8() As Object
        Get
            Return cZoneButton8
        End Get
        Set(ByVal value As Object)
            cZoneButton8 = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' The limit button texts follow the same String rule as the zone buttons. The two limit
    ''' properties are independent of the eight zone properties.
    ''' </summary>
    Public Property LimitButton1() As Object
        Get
            Return cLimitButton1
        End Get
        Set(ByVal value As Object)
            cLimitButton1 = CStr(value)
        End Set
    End Property

    Public Property LimitButton2() As Object
        Get
            Return cLimitButton2
        End Get
        Set(ByVal value As Object)
            cLimitButton2 = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' The sixteen slot properties differ only in the field each one reaches. SlotTxBx11 reads
    ''' and writes cSlotTxBx11 and no other field.
    ''' </summary>
    Public Property SlotTxBx11() As Object
        Get
            Return cSlotTxBx11
        End Get
        Set(ByVal value As Object)
            ' A Short from a selection converts cleanly, so CStr(CShort(3)) stores "3".
            cSlotTxBx11 = CStr(value)
        End Set
    End Property

    Public Property SlotTxBx12() As Object
        Get
            Return cSlotTxBx12
        End Get
        Set(ByVal value As Object)
            cSlotTxBx12 = CStr(value)
        End Set
    End Property

    Public Property SlotTxBx13() As Object
        Get
            Return cSlotTxBx13
        End Get
        Set(ByVal value As Object)
            cSlotTxBx13 = CStr(value)
        End Set
    End Property

    Public Property SlotTxBx14() As Object
        Get
            Return cSlotTxBx14
        End Get
        Set(ByVal value As Object)
            cSlotTxBx14 = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' The second group, 21 to 24, works exactly like the first, each property with its own
    ''' field.
    ''' </summary>
    Public Property SlotTxBx21() As Object
        Get
            Return cSlotTxBx21
        End Get
        Set(ByVal value As Object)
            cSlotTxBx21 = CStr(value)
        End Set
    End Property

    Public Property SlotTxBx22() As Object
        Get
            Return cSlotTxBx22
        End Get
        Set(ByVal value As Object)
            cSlotTxBx22 = CStr(value)
        End Set
    End Property

    Public Property SlotTxBx23() As Object
        Get
            Return cSlotTxBx23
        End Get
        Set(ByVal value As Object)
            cSlotTxBx23 = CStr(value)
        End Set
    End Property

    Public Property SlotTxBx24() As Object
        Get
            Return cSlotTxBx24
        End Get
        Set(ByVal value As Object)
            cSlotTxBx24 = CStr(value)
        End Set
    End Property

    Public Property SlotTxBx31() As Object
        Get
            Return cSlotTxBx31
        End Get
        Set(ByVal value As Object)
            cSlotTxBx31 = CStr(value)
        End Set
    End Property

    Public Property SlotTxBx32() As Object
        Get
            Return cSlotTxBx32
        End Get
        Set(ByVal value As Object)
            cSlotTxBx32 = CStr(value)
        End Set
    End Property

    Public Property SlotTxBx33() As Object
        Get
            Return cSlotTxBx33
        End Get
        Set(ByVal value As Object)
            cSlotTxBx33 = CStr(value)
        End Set
    End Property

    Public Property SlotTxBx34() As Object
        Get
            Return cSlotTxBx34
        End Get
        Set(ByVal value As Object)
            cSlotTxBx34 = CStr(value)
        End Set
    End Property

    Public Property SlotTxBx41() As Object
        Get
            Return cSlotTxBx41
        End Get
        Set(ByVal value As Object)
            cSlotTxBx41 = CStr(value)
        End Set
    End Property

    Public Property SlotTxBx42() As Object
        Get
            Return cSlotTxBx42
        End Get
        Set(ByVal value As Object)
            cSlotTxBx42 = CStr(value)
        End Set
    End Property

    Public Property SlotTxBx43() As Object
        Get
            Return cSlotTxBx43
        End Get
        Set(ByVal value As Object)
            cSlotTxBx43 = CStr(value)
        End Set
    End Property

    Public Property SlotTxBx44() As Object
        Get
            Return cSlotTxBx44
        End Get
        Set(ByVal value As Object)
            cSlotTxBx44 = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' Get returns a boxed Short, not an Integer. CInt(info.LimitSlotComboBox1) works, but
    ''' DirectCast(info.LimitSlotComboBox1, Integer) throws InvalidCastException, because
    ''' unboxing needs the exact stored type.
    ''' </summary>
    Public Property LimitSlotComboBox1() As Object
        Get
            Return cLimitSlotComboBox1
        End Get
        Set(ByVal value As Object)
            ' CShort rounds a fraction to the nearest even number on a tie, so 2.5 stores 2
            ' and 3.5 stores 4. An input of 40000 throws OverflowException, and Nothing stores
            ' 0. Where the conversion throws, the field is left unchanged.
            cLimitSlotComboBox1 = CShort(value)
        End Set
    End Property

    Public Property LimitSlotComboBox2() As Object
        Get
            Return cLimitSlotComboBox2
        End Get
        Set(ByVal value As Object)
            cLimitSlotComboBox2 = CShort(value)
        End Set
    End Property

    ''' <summary>
    ''' ZoneLoopComboBox1 to 8 repeat the Short pattern used by the two limit selections.
    ''' </summary>
    Public Property ZoneLoopComboBox1() As Object
        Get
            Return cZoneLoopComboBox1
        End Get
        Set(ByVal value As Object)
            ' Text is parsed as well: the string "12" stores 12 and "1.6" rounds to 2. Text
            ' that is not a number throws InvalidCastException.
            cZoneLoopComboBox1 = CShort(value)
        End Set
    End Property

    Public Property ZoneLoopComboBox2() As Object
        Get
            Return cZoneLoopComboBox2
        End Get
        Set(ByVal value As Object)
            cZoneLoopComboBox2 = CShort(value)
        End Set
    End Property

    Public Property ZoneLoopComboBox3() As Object
        Get
            Return cZoneLoopComboBox3
        End Get
        Set(ByVal value As Object)
            cZoneLoopComboBox3 = CShort(value)
        End Set
    End Property

    Public Property ZoneLoopComboBox4() As Object
        Get
            Return cZoneLoopComboBox4
        End Get
        Set(ByVal value As Object)
            cZoneLoopComboBox4 = CShort(value)
        End Set
    End Property

    Public Property ZoneLoopComboBox5() As Object
        Get
            Return cZoneLoopComboBox5
        End Get
        Set(ByVal value As Object)
            cZoneLoopComboBox5 = CShort(value)
        End Set
    End Property

    Public Property ZoneLoopComboBox6() As Object
        Get
            Return cZoneLoopComboBox6
        End Get
        Set(ByVal value As Object)
            cZoneLoopComboBox6 = CShort(value)
        End Set
    End Property

    Public Property ZoneLoopComboBox7() As Object
        Get
            Return cZoneLoopComboBox7
        End Get
        Set(ByVal value As Object)
            cZoneLoopComboBox7 = CShort(value)
        End Set
    End Property

    Public Property ZoneLoopComboBox8() As Object
        Get
            Return cZoneLoopComboBox8
        End Get
        Set(ByVal value As Object)
            cZoneLoopComboBox8 = CShort(value)
        End Set
    End Property

    ''' <summary>
    ''' Zone names pass through CStr like the button texts, so a name given as a number, say 7,
    ''' is stored as "7".
    ''' </summary>
    Public Property ZoneName1() As Object
        Get
            Return cZoneName1
        End Get
        Set(ByVal value As Object)
            cZoneName1 = CStr(value)
        End Set
    End Property

    Public Property ZoneName2() As Object
        Get
            Return cZoneName2
        End Get
        Set(ByVal value As Object)
            cZoneName2 = CStr(value)
        End Set
    End Property

    Public Property ZoneName3() As Object
        Get
            Return cZoneName3
        End Get
        Set(ByVal value As Object)
            cZoneName3 = CStr(value)
        End Set
    End Property

    Public Property ZoneName4() As Object
        Get
            Return cZoneName4
        End Get
        Set(ByVal value As Object)
            cZoneName4 = CStr(value)
        End Set
    End Property

    Public Property ZoneName5() As Object
        Get
            Return cZoneName5
        End Get
        Set(ByVal value As Object)
            cZoneName5 = CStr(value)
        End Set
    End Property

    Public Property ZoneName6() As Object
        Get
            Return cZoneName6
        End Get
        Set(ByVal value As Object)
            cZoneName6 = CStr(value)
        End Set
    End Property

    Public Property ZoneName7() As Object
        Get
            Return cZoneName7
        End Get
        Set(ByVal value As Object)
            cZoneName7 = CStr(value)
        End Set
    End Property

    Public Property ZoneName8() As Object
        Get
            Return cZoneName8
        End Get
        Set(ByVal value As Object)
            cZoneName8 = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' Limit names follow the same conversion rule as the zone names.
    ''' </summary>
    Public Property LimitName1() As Object
        Get
            Return cLimitName1
        End Get
        Set(ByVal value As Object)
            cLimitName1 = CStr(value)
        End Set
    End Property

    Public Property LimitName2() As Object
        Get
            Return cLimitName2
        End Get
        Set(ByVal value As Object)
            cLimitName2 = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' Colours go through CStr, so only values that CStr can convert reach the field. A
    ''' System.Drawing.Color structure is not one of them and makes the setter throw
    ''' InvalidCastException, so a colour has to be turned into text before it is assigned.
    ''' </summary>
    Public Property Color1() As Object
        Get
            Return cColor1
        End Get
        Set(ByVal value As Object)
            cColor1 = CStr(value)
        End Set
    End Property

    Public Property Color2() As Object
        Get
            Return cColor2
        End Get
        Set(ByVal value As Object)
            cColor2 = CStr(value)
        End Set
    End Property

    Public Property Color3() As Object
        Get
            Return cColor3
        End Get
        Set(ByVal value As Object)
            cColor3 = CStr(value)
        End Set
    End Property

    Public Property Color4() As Object
        Get
            Return cColor4
        End Get
        Set(ByVal value As Object)
            cColor4 = CStr(value)
        End Set
    End Property

    Public Property Color5() As Object
        Get
            Return cColor5
        End Get
        Set(ByVal value As Object)
            cColor5 = CStr(value)
        End Set
    End Property

    Public Property Color6() As Object
        Get
            Return cColor6
        End Get
        Set(ByVal value As Object)
            cColor6 = CStr(value)
        End Set
    End Property

    Public Property Color7() As Object
        Get
            Return cColor7
        End Get
        Set(ByVal value As Object)
            cColor7 = CStr(value)
        End Set
    End Property

    Public Property Color8() As Object
        Get
            Return cColor8
        End Get
        Set(ByVal value As Object)
            cColor8 = CStr(value)
        End Set
    End Property

    Public Property Color9() As Object
        Get
            Return cColor9
        End Get
        Set(ByVal value As Object)
            cColor9 = CStr(value)
        End Set
    End Property

    Public Property Color10() As Object
        Get
            Return cColor10
        End Get
        Set(ByVal value As Object)
            cColor10 = CStr(value)
        End Set
    End Property

    Public Property Color11() As Object
        Get
            Return cColor11
        End Get
        Set(ByVal value As Object)
            cColor11 = CStr(value)
        End Set
    End Property

    Public Property Color12() As Object
        Get
            Return cColor12
        End Get
        Set(ByVal value As Object)
            cColor12 = CStr(value)
        End Set
    End Property

    Public Property Color13() As Object
        Get
            Return cColor13
        End Get
        Set(ByVal value As Object)
            cColor13 = CStr(value)
        End Set
    End Property

    Public Property Color14() As Object
        Get
            Return cColor14
        End Get
        Set(ByVal value As Object)
            cColor14 = CStr(value)
        End Set
    End Property

    Public Property Color15() As Object
        Get
            Return cColor15
        End Get
        Set(ByVal value As Object)
            cColor15 = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' Color16 is independent of Color1 to Color15. No code here ties a colour to a pen flag,
    ''' zone or unit.
    ''' </summary>
    Public Property Color16() As Object
        Get
            Return cColor16
        End Get
        Set(ByVal value As Object)
            cColor16 = CStr(value)
        End Set
    End Property

    Public Property Color17() As Object
        Get
            Return cColor17
        End Get
        Set(ByVal value As Object)
            cColor17 = CStr(value)
        End Set
    End Property

    Public Property Color18() As Object
        Get
            Return cColor18
        End Get
        Set(ByVal value As Object)
            cColor18 = CStr(value)
        End Set
    End Property

    Public Property Color19() As Object
        Get
            Return cColor19
        End Get
        Set(ByVal value As Object)
            cColor19 = CStr(value)
        End Set
    End Property

    Public Property Color20() As Object
        Get
            Return cColor20
        End Get
        Set(ByVal value As Object)
            cColor20 = CStr(value)
        End Set
    End Property

    Public Property Color21() As Object
        Get
            Return cColor21
        End Get
        Set(ByVal value As Object)
            cColor21 = CStr(value)
        End Set
    End Property

    Public Property Color22() As Object
        Get
            Return cColor22
        End Get
        Set(ByVal value As Object)
            cColor22 = CStr(value)
        End Set
    End Property

    Public Property Color23() As Object
        Get
            Return cColor23
        End Get
        Set(ByVal value As Object)
            cColor23 = CStr(value)
        End Set
    End Property

    Public Property Color24() As Object
        Get
            Return cColor24
        End Get
        Set(ByVal value As Object)
            cColor24 = CStr(value)
        End Set
    End Property

    Public Property Color25() As Object
        Get
            Return cColor25
        End Get
        Set(ByVal value As Object)
            cColor25 = CStr(value)
        End Set
    End Property

    Public Property Color26() As Object
        Get
            Return cColor26
        End Get
        Set(ByVal value As Object)
            cColor26 = CStr(value)
        End Set
    End Property

    Public Property Color27() As Object
        Get
            Return cColor27
        End Get
        Set(ByVal value As Object)
            cColor27 = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' Color28 is the last colour property. Each of the twenty-eight stores its text on its
    ''' own, with no shared palette or check.
    ''' </summary>
    Public Property Color28() As Object
        Get
            Return cColor28
        End Get
        Set(ByVal value As Object)
            cColor28 = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' Pen flags convert with CBool, so they accept a boxed Boolean as well as a number such as
    ''' 1 or 0.
    ''' </summary>
    Public Property PenCkBx1() As Object
        Get
            Return cPenCkBx1
        End Get
        Set(ByVal value As Object)
            cPenCkBx1 = CBool(value)
        End Set
    End Property

    Public Property PenCkBx2() As Object
        Get
            Return cPenCkBx2
        End Get
        Set(ByVal value As Object)
            cPenCkBx2 = CBool(value)
        End Set
    End Property

    Public Property PenCkBx3() As Object
        Get
            Return cPenCkBx3
        End Get
        Set(ByVal value As Object)
            cPenCkBx3 = CBool(value)
        End Set
    End Property

    Public Property PenCkBx4() As Object
        Get
            Return cPenCkBx4
        End Get
        Set(ByVal value As Object)
            cPenCkBx4 = CBool(value)
        End Set
    End Property

    Public Property PenCkBx5() As Object
        Get
            Return cPenCkBx5
        End Get
        Set(ByVal value As Object)
            cPenCkBx5 = CBool(value)
        End Set
    End Property

    Public Property PenCkBx6() As Object
        Get
            Return cPenCkBx6
        End Get
        Set(ByVal value As Object)
            cPenCkBx6 = CBool(value)
        End Set
    End Property

    Public Property PenCkBx7() As Object
        Get
            Return cPenCkBx7
        End Get
        Set(ByVal value As Object)
            cPenCkBx7 = CBool(value)
        End Set
    End Property

    Public Property PenCkBx8() As Object
        Get
            Return cPenCkBx8
        End Get
        Set(ByVal value As Object)
            cPenCkBx8 = CBool(value)
        End Set
    End Property

    Public Property PenCkBx9() As Object
        Get
            Return cPenCkBx9
        End Get
        Set(ByVal value As Object)
            cPenCkBx9 = CBool(value)
        End Set
    End Property

    Public Property PenCkBx10() As Object
        Get
            Return cPenCkBx10
        End Get
        Set(ByVal value As Object)
            cPenCkBx10 = CBool(value)
        End Set
    End Property

    Public Property PenCkBx11() As Object
        Get
            Return cPenCkBx11
        End Get
        Set(ByVal value As Object)
            cPenCkBx11 = CBool(value)
        End Set
    End Property

    Public Property PenCkBx12() As Object
        Get
            Return cPenCkBx12
        End Get
        Set(ByVal value As Object)
            cPenCkBx12 = CBool(value)
        End Set
    End Property

    Public Property PenCkBx13() As Object
        Get
            Return cPenCkBx13
        End Get
        Set(ByVal value As Object)
            cPenCkBx13 = CBool(value)
        End Set
    End Property

    Public Property PenCkBx14() As Object
        Get
            Return cPenCkBx14
        End Get
        Set(ByVal value As Object)
            cPenCkBx14 = CBool(value)
        End Set
    End Property

    Public Property PenCkBx15() As Object
        Get
            Return cPenCkBx15
        End Get
        Set(ByVal value As Object)
            cPenCkBx15 = CBool(value)
        End Set
    End Property

    Public Property PenCkBx16() As Object
        Get
            Return cPenCkBx16
        End Get
        Set(ByVal value As Object)
            cPenCkBx16 = CBool(value)
        End Set
    End Property

    Public Property PenCkBx17() As Object
        Get
            Return cPenCkBx17
        End Get
        Set(ByVal value As Object)
            cPenCkBx17 = CBool(value)
        End Set
    End Property

    Public Property PenCkBx18() As Object
        Get
            Return cPenCkBx18
        End Get
        Set(ByVal value As Object)
            cPenCkBx18 = CBool(value)
        End Set
    End Property

    Public Property PenCkBx19() As Object
        Get
            Return cPenCkBx19
        End Get
        Set(ByVal value As Object)
            cPenCkBx19 = CBool(value)
        End Set
    End Property

    Public Property PenCkBx20() As Object
        Get
            Return cPenCkBx20
        End Get
        Set(ByVal value As Object)
            cPenCkBx20 = CBool(value)
        End Set
    End Property

    Public Property PenCkBx21() As Object
        Get
            Return cPenCkBx21
        End Get
        Set(ByVal value As Object)
            cPenCkBx21 = CBool(value)
        End Set
    End Property

    Public Property PenCkBx22() As Object
        Get
            Return cPenCkBx22
        End Get
        Set(ByVal value As Object)
            cPenCkBx22 = CBool(value)
        End Set
    End Property

    Public Property PenCkBx23() As Object
        Get
            Return cPenCkBx23
        End Get
        Set(ByVal value As Object)
            cPenCkBx23 = CBool(value)
        End Set
    End Property

    ''' <summary>
    ''' PenCkBx24 ends the pen flags. Like the others, it reads back False until it is set.
    ''' </summary>
    Public Property PenCkBx24() As Object
        Get
            Return cPenCkBx24
        End Get
        Set(ByVal value As Object)
            cPenCkBx24 = CBool(value)
        End Set
    End Property

    ''' <summary>
    ''' Units are free text: CStr keeps whatever string is given, symbols included, without
    ''' checking it.
    ''' </summary>
    Public Property Unit1() As Object
        Get
            Return cUnit1
        End Get
        Set(ByVal value As Object)
            cUnit1 = CStr(value)
        End Set
    End Property

    Public Property Unit2() As Object
        Get
            Return cUnit2
        End Get
        Set(ByVal value As Object)
            cUnit2 = CStr(value)
        End Set
    End Property

    Public Property Unit3() As Object
        Get
            Return cUnit3
        End Get
        Set(ByVal value As Object)
            cUnit3 = CStr(value)
        End Set
    End Property

    Public Property Unit4() As Object
        Get
            Return cUnit4
        End Get
        Set(ByVal value As Object)
            cUnit4 = CStr(value)
        End Set
    End Property

    Public Property Unit5() As Object
        Get
            Return cUnit5
        End Get
        Set(ByVal value As Object)
            cUnit5 = CStr(value)
        End Set
    End Property

    Public Property Unit6() As Object
        Get
            Return cUnit6
        End Get
        Set(ByVal value As Object)
            cUnit6 = CStr(value)
        End Set
    End Property

    Public Property Unit7() As Object
        Get
            Return cUnit7
        End Get
        Set(ByVal value As Object)
            cUnit7 = CStr(value)
        End Set
    End Property

    Public Property Unit8() As Object
        Get
            Return cUnit8
        End Get
        Set(ByVal value As Object)
            cUnit8 = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' AxisTitleR and AxisTitleL are separate properties, so setting one leaves the other as it
    ''' was.
    ''' </summary>
    Public Property AxisTitleR() As Object
        Get
            Return cAxisTitleR
        End Get
        Set(ByVal value As Object)
            cAxisTitleR = CStr(value)
        End Set
    End Property

    Public Property AxisTitleL() As Object
        Get
            Return cAxisTitleL
        End Get
        Set(ByVal value As Object)
            cAxisTitleL = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' The bound is stored as text: assigning the number 100 stores "100" through CStr. Nothing
    ''' compares it with YaxisMinR, so a maximum below the minimum is kept as given.
    ''' </summary>
    Public Property YaxisMaxR() As Object
        Get
            Return cYaxisMaxR
        End Get
        Set(ByVal value As Object)
            cYaxisMaxR = CStr(value)
        End Set
    End Property

    Public Property YaxisMinR() As Object
        Get
            Return cYaxisMinR
        End Get
        Set(ByVal value As Object)
            cYaxisMinR = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' The left-axis bounds mirror the right-axis ones, each pair stored as two unrelated
    ''' strings.
    ''' </summary>
    Public Property YaxisMaxL() As Object
        Get
            Return cYaxisMaxL
        End Get
        Set(ByVal value As Object)
            cYaxisMaxL = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' YaxisMinL pairs with YaxisMaxL only by name. Each setter writes just its own field.
    ''' </summary>
    Public Property YaxisMinL() As Object
        Get
            Return cYaxisMinL
        End Get
        Set(ByVal value As Object)
            cYaxisMinL = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' Axis selections convert with CShort, in the same way as the combo selections.
    ''' </summary>
    Public Property AxisSelect1() As Object
        Get
            Return cAxisSelect1
        End Get
        Set(ByVal value As Object)
            ' CShort(True) gives −1 and CShort(False) gives 0, so a Boolean assigned here is
            ' stored as a number rather than rejected.
            cAxisSelect1 = CShort(value)
        End Set
    End Property

    Public Property AxisSelect2() As Object
        Get
            Return cAxisSelect2
        End Get
        Set(ByVal value As Object)
            cAxisSelect2 = CShort(value)
        End Set
    End Property

    Public Property AxisSelect3() As Object
        Get
            Return cAxisSelect3
        End Get
        Set(ByVal value As Object)
            cAxisSelect3 = CShort(value)
        End Set
    End Property

    Public Property AxisSelect4() As Object
        Get
            Return cAxisSelect4
        End Get
        Set(ByVal value As Object)
            cAxisSelect4 = CShort(value)
        End Set
    End Property

    Public Property AxisSelect5() As Object
        Get
            Return cAxisSelect5
        End Get
        Set(ByVal value As Object)
            cAxisSelect5 = CShort(value)
        End Set
    End Property

    Public Property AxisSelect6() As Object
        Get
            Return cAxisSelect6
        End Get
        Set(ByVal value As Object)
            cAxisSelect6 = CShort(value)
        End Set
    End Property

    Public Property AxisSelect7() As Object
        Get
            Return cAxisSelect7
        End Get
        Set(ByVal value As Object)
            cAxisSelect7 = CShort(value)
        End Set
    End Property

    ''' <summary>
    ''' AxisSelect8 is the last property. Like every AxisSelect property, it returns its Short
    ''' boxed.
    ''' </summary>
    Public Property AxisSelect8() As Object
        Get
            Return cAxisSelect8
        End Get
        Set(ByVal value As Object)
            ' As in every setter here, a failed conversion throws before the field is written,
            ' so the field never holds a partly converted value. Other properties set earlier
            ' in the same load keep their new values.
            cAxisSelect8 = CShort(value)
        End Set
    End Property
End Class
