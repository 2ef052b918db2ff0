Partial Public Class SetupInfo

    ''' <summary>
    ''' Any Object may be set, but only the text CStr makes of it is kept, so reading back gives
    ''' that string (or Nothing) boxed as Object and not the original value. A Date set here, for
    ''' example, is stored as its formatted text, and that text follows the current culture, so the
    ''' same date may be written differently on another machine.
    ''' </summary>
    Public Property ProfileDate40() As Object
        Get
            Return cProfileDate40
        End Get
        Set(ByVal value As Object)
            ' CStr runs before the assignment. If it throws, the field keeps its previous value,
            ' and it does throw for an object that has no conversion to String. Nothing passed in
            ' is kept as Nothing and does not become an empty string.
            cProfileDate40 = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' First of forty numbered date slots, OldProfileDate1 to OldProfileDate40, all with the same
    ''' text-only storage. Nothing here orders, shifts or deduplicates them, so one date may sit in
    ''' several slots, and any moving of dates between slots is left to the caller. They are
    ''' separate members, not an array, so picking a slot by number needs one branch per property.
    ''' </summary>
    Public Property OldProfileDate1() As Object
        Get
            Return cOldProfileDate1
        End Get
        Set(ByVal value As Object)
            ' Setting the Integer 5 stores "5", and setting the Boolean True stores "True". The
            ' getter then returns the string, so Equals against the original non-string value
            ' gives False.
            cOldProfileDate1 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate2() As Object
        Get
            Return cOldProfileDate2
        End Get
        Set(ByVal value As Object)
            cOldProfileDate2 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate3() As Object
        Get
            Return cOldProfileDate3
        End Get
        Set(ByVal value As Object)
            cOldProfileDate3 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate4() As Object
        Get
            Return cOldProfileDate4
        End Get
        Set(ByVal value As Object)
            cOldProfileDate4 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate5() As Object
        Get
            Return cOldProfileDate5
        End Get
        Set(ByVal value As Object)
            cOldProfileDate5 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate6() As Object
        Get
            Return cOldProfileDate6
        End Get
        Set(ByVal value As Object)
            cOldProfileDate6 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate7() As Object
        Get
            Return cOldProfileDate7
        End Get
        Set(ByVal value As Object)
            cOldProfileDate7 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate8() As Object
        Get
            Return cOldProfileDate8
        End Get
        Set(ByVal value As Object)
            cOldProfileDate8 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate9() As Object
        Get
            Return cOldProfileDate9
        End Get
        Set(ByVal value As Object)
            cOldProfileDate9 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate10() As Object
        Get
            Return cOldProfileDate10
        End Get
        Set(ByVal value As Object)
            cOldProfileDate10 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate11() As Object
        Get
            Return cOldProfileDate11
        End Get
        Set(ByVal value As Object)
            cOldProfileDate11 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate12() As Object
        Get
            Return cOldProfileDate12
        End Get
        Set(ByVal value As Object)
            cOldProfileDate12 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate13() As Object
        Get
            Return cOldProfileDate13
        End Get
        Set(ByVal value As Object)
            cOldProfileDate13 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate14() As Object
        Get
            Return cOldProfileDate14
        End Get
        Set(ByVal value As Object)
            cOldProfileDate14 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate15() As Object
        Get
            Return cOldProfileDate15
        End Get
        Set(ByVal value As Object)
            cOldProfileDate15 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate16() As Object
        Get
            Return cOldProfileDate16
        End Get
        Set(ByVal value As Object)
            cOldProfileDate16 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate17() As Object
        Get
            Return cOldProfileDate17
        End Get
        Set(ByVal value As Object)
            cOldProfileDate17 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate18() As Object
        Get
            Return cOldProfileDate18
        End Get
        Set(ByVal value As Object)
            cOldProfileDate18 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate19() As Object
        Get
            Return cOldProfileDate19
        End Get
        Set(ByVal value As Object)
            cOldProfileDate19 = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' Each slot has its own field, so clearing one leaves the others as they were. Nothing counts
    ''' how many slots hold a date.
    ''' </summary>
    Public Property OldProfileDate20() As Object
        Get
            Return cOldProfileDate20
        End Get
        Set(ByVal value As Object)
            cOldProfileDate20 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate21() As Object
        Get
            Return cOldProfileDate21
        End Get
        Set(ByVal value As Object)
            cOldProfileDate21 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate22() As Object
        Get
            Return cOldProfileDate22
        End Get
        Set(ByVal value As Object)
            cOldProfileDate22 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate23() As Object
        Get
            Return cOldProfileDate23
        End Get
        Set(ByVal value As Object)
            cOldProfileDate23 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate24() As Object
        Get
            Return cOldProfileDate24
        End Get
        Set(ByVal value As Object)
            cOldProfileDate24 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate25() As Object
        Get
            Return cOldProfileDate25
        End Get
        Set(ByVal value As Object)
            cOldProfileDate25 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate26() As Object
        Get
            Return cOldProfileDate26
        End Get
        Set(ByVal value As Object)
            cOldProfileDate26 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate27() As Object
        Get
            Return cOldProfileDate27
        End Get
        Set(ByVal value As Object)
            cOldProfileDate27 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate28() As Object
        Get
            Return cOldProfileDate28
        End Get
        Set(ByVal value As Object)
            cOldProfileDate28 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate29() As Object
        Get
            Return cOldProfileDate29
        End Get
        Set(ByVal value As Object)
            cOldProfileDate29 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate30() As Object
        Get
            Return cOldProfileDate30
        End Get
        Set(ByVal value As Object)
            cOldProfileDate30 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate31() As Object
        Get
            Return cOldProfileDate31
        End Get
        Set(ByVal value As Object)
            cOldProfileDate31 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate32() As Object
        Get
            Return cOldProfileDate32
        End Get
        Set(ByVal value As Object)
            cOldProfileDate32 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate33() As Object
        Get
            Return cOldProfileDate33
        End Get
        Set(ByVal value As Object)
            cOldProfileDate33 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate34() As Object
        Get
            Return cOldProfileDate34
        End Get
        Set(ByVal value As Object)
            cOldProfileDate34 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate35() As Object
        Get
            Return cOldProfileDate35
        End Get
        Set(ByVal value As Object)
            cOldProfileDate35 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate36() As Object
        Get
            Return cOldProfileDate36
        End Get
        Set(ByVal value As Object)
            cOldProfileDate36 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate37() As Object
        Get
            Return cOldProfileDate37
        End Get
        Set(ByVal value As Object)
            cOldProfileDate37 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate38() As Object
        Get
            Return cOldProfileDate38
        End Get
        Set(ByVal value As Object)
            cOldProfileDate38 = CStr(value)
        End Set
    End Property

    Public Property OldProfileDate39() As Object
        Get
            Return cOldProfileDate39
        End Get
        Set(ByVal value As Object)
            cOldProfileDate39 = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' This slot is independent of ProfileDate40 even though both names end in 40, so writing one
    ''' never changes the other.
    ''' </summary>
    Public Property OldProfileDate40() As Object
        Get
            Return cOldProfileDate40
        End Get
        Set(ByVal value As Object)
            cOldProfileDate40 = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' CInt narrows the value to an Integer and rounds rather than truncates, with banker's
    ''' rounding at exact halves: 2.5 becomes 2, 3.5 becomes 4 and the string "7" becomes 7. The
    ''' getter returns that Integer boxed as Object, so arithmetic on the result needs another
    ''' conversion.
    ''' </summary>
    Public Property PV1Number() As Object
        Get
            Return cPV1Number
        End Get
        Set(ByVal value As Object)
            ' A number outside the Int32 range, such as 3000000000, raises OverflowException, and
            ' an empty or non-numeric string raises InvalidCastException; in both cases the old
            ' number is kept. Nothing converts to 0 and the Boolean True converts to -1, so a
            ' stray flag assigned here is stored as -1 without any error.
            cPV1Number = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' PV2Number has the same conversion as PV1Number and its own field, so the two may hold the
    ''' same number. No check here keeps them distinct or within a range, and negative values pass
    ''' through.
    ''' </summary>
    Public Property PV2Number() As Object
        Get
            Return cPV2Number
        End Get
        Set(ByVal value As Object)
            cPV2Number = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' The font is kept only as text. Passing a System.Drawing.Font object makes CStr throw
    ''' InvalidCastException, because Font has no conversion to String. Callers must therefore turn
    ''' the font into a string before setting it and parse it back themselves when they need a font.
    ''' </summary>
    Public Property XAxisFont() As Object
        Get
            Return cXAxisFont
        End Get
        Set(ByVal value As Object)
            ' The X and Y axis fonts have separate fields, so if they are meant to match, both
            ' setters must be called.
            cXAxisFont = CStr(value)
        End Set
    End Property

    Public Property YAxisFont() As Object
        Get
            Return cYAxisFont
        End Get
        Set(ByVal value As Object)
            cYAxisFont = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' As with the fonts, a System.Drawing.Color value cannot pass through CStr and throws
    ''' InvalidCastException, so the colour must be given as text and turned back into a colour by
    ''' the caller. Any string is accepted, including one that names no colour.
    ''' </summary>
    Public Property XAxisColor() As Object
        Get
            Return cXAxisColor
        End Get
        Set(ByVal value As Object)
            cXAxisColor = CStr(value)
        End Set
    End Property

    Public Property YAxisColor() As Object
        Get
            Return cYAxisColor
        End Get
        Set(ByVal value As Object)
            cYAxisColor = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as text through CStr, with no format or content check on the string.
    ''' </summary>
    Public Property WELVIMEXConfig() As Object
        Get
            Return cWELVIMEXConfig
        End Get
        Set(ByVal value As Object)
            cWELVIMEXConfig = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' CBool accepts more than True and False. Nothing becomes False, the numbers 0 and 5 become
    ''' False and True, and strings are read without regard to case, so "true" and "FALSE" both
    ''' work. A numeric string such as "1" gives True.
    ''' </summary>
    Public Property SaveGraphNode() As Object
        Get
            Return cSaveGraphNode
        End Get
        Set(ByVal value As Object)
            ' A string that is neither a Boolean word nor a number, such as "yes" or "", makes
            ' CBool throw InvalidCastException before the assignment, so the previous flag stays
            ' in place.
            cSaveGraphNode = CBool(value)
        End Set
    End Property

    ''' <summary>
    ''' ViewProfileNode and EditProfileNode are separate fields with no link between them. Nothing
    ''' here stops a record from having the edit flag on while the view flag is off, so any rule
    ''' between them must be kept where the flags are read.
    ''' </summary>
    Public Property ViewProfileNode() As Object
        Get
            Return cViewProfileNode
        End Get
        Set(ByVal value As Object)
            cViewProfileNode = CBool(value)
        End Set
    End Property

    Public Property EditProfileNode() As Object
        Get
            Return cEditProfileNode
        End Get
        Set(ByVal value As Object)
            cEditProfileNode = CBool(value)
        End Set
    End Property

    ''' <summary>
    ''' Uses the same CBool rules as the other flags and is independent of the four OpenLoopAlarmPC
    ''' flags, so setting it to False does not clear them.
    ''' </summary>
    Public Property OpenLoopNode() As Object
        Get
            Return cOpenLoopNode
        End Get
        Set(ByVal value As Object)
            cOpenLoopNode = CBool(value)
        End Set
    End Property

    ''' <summary>
    ''' First of four alarm flags numbered 1 to 4. Each has its own field, so they can be set in any
    ''' order and in any mix, and writing one never affects another.
    ''' </summary>
    Public Property OpenLoopAlarmPC1() As Object
        Get
            Return cOpenLoopAlarmPC1
        End Get
        Set(ByVal value As Object)
            ' The Integer -1 is stored as True and 0 as False. The getter returns the Boolean
            ' boxed as Object, so a caller that tests it directly in an If relies on late-bound
            ' conversion back to Boolean.
            cOpenLoopAlarmPC1 = CBool(value)
        End Set
    End Property

    Public Property OpenLoopAlarmPC2() As Object
        Get
            Return cOpenLoopAlarmPC2
        End Get
        Set(ByVal value As Object)
            cOpenLoopAlarmPC2 = CBool(value)
        End Set
    End Property

    Public Property OpenLoopAlarmPC3() As Object
        Get
            Return cOpenLoopAlarmPC3
        End Get
        Set(ByVal value As Object)
            cOpenLoopAlarmPC3 = CBool(value)
        End Set
    End Property

    Public Property OpenLoopAlarmPC4() As Object
        Get
            Return cOpenLoopAlarmPC4
        End Get
        Set(ByVal value As Object)
            cOpenLoopAlarmPC4 = CBool(value)
        End Set
    End Property

    ''' <summary>
    ''' PV3Number and PV4Number narrow the value the same way as the first two, so the Double 3.7 is
    ''' stored as 4 and 4.5 is stored as 4.
    ''' </summary>
    Public Property PV3Number() As Object
        Get
            Return cPV3Number
        End Get
        Set(ByVal value As Object)
            cPV3Number = CInt(value)
        End Set
    End Property

    Public Property PV4Number() As Object
        Get
            Return cPV4Number
        End Get
        Set(ByVal value As Object)
            cPV4Number = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' By their digit, the names match PV3Number/PV4Number and ProfileUnits3/ProfileUnits4, but no
    ''' code ties them together: changing a number leaves the name and units as they were.
    ''' </summary>
    Public Property PV3Name() As Object
        Get
            Return cPV3Name
        End Get
        Set(ByVal value As Object)
            cPV3Name = CStr(value)
        End Set
    End Property

    Public Property PV4Name() As Object
        Get
            Return cPV4Name
        End Get
        Set(ByVal value As Object)
            cPV4Name = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' Units are free text. Setting the number 100 stores "100", and Nothing stays Nothing, so code
    ''' that shows the units next to a value may get a missing string.
    ''' </summary>
    Public Property ProfileUnits3() As Object
        Get
            Return cProfileUnits3
        End Get
        Set(ByVal value As Object)
            cProfileUnits3 = CStr(value)
        End Set
    End Property

    Public Property ProfileUnits4() As Object
        Get
            Return cProfileUnits4
        End Get
        Set(ByVal value As Object)
            cProfileUnits4 = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' Height, width, left and top of the analog screen are stored as Integers with no range check.
    ''' Zero, negative or very large values are kept as given; a negative Left, for example, comes
    ''' back unchanged on the next read.
    ''' </summary>
    Public Property AnalogFormH() As Object
        Get
            Return cAnalogFormH
        End Get
        Set(ByVal value As Object)
            ' A fractional value is rounded, not truncated, with banker's rounding: 599.5 becomes
            ' 600 and 600.5 also becomes 600. A size worked out by scaling can therefore end up
            ' one unit away from the computed figure.
            cAnalogFormH = CInt(value)
        End Set
    End Property

    Public Property AnalogFormW() As Object
        Get
            Return cAnalogFormW
        End Get
        Set(ByVal value As Object)
            cAnalogFormW = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Left and Top are stored apart from AnalogFormH and AnalogFormW. A caller that reads only
    ''' Left and Top gets the position without the size, so all four must be read to bring back
    ''' both.
    ''' </summary>
    Public Property AnalogFormLeft() As Object
        Get
            Return cAnalogFormLeft
        End Get
        Set(ByVal value As Object)
            cAnalogFormLeft = CInt(value)
        End Set
    End Property

    Public Property AnalogFormTop() As Object
        Get
            Return cAnalogFormTop
        End Get
        Set(ByVal value As Object)
            cAnalogFormTop = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Items on the analog-input screen are keyed by a two-digit suffix: the first digit runs 1 to
    ''' 6 and the second 1 to 4, giving twenty-four items, each with a left position, top position
    ''' and font size. The suffix is part of the member name, so code that picks an item from its
    ''' two digits must map them to the matching property itself.
    ''' </summary>
    Public Property AInLeftPos11() As Object
        Get
            Return cAInLeftPos11
        End Get
        Set(ByVal value As Object)
            ' Positions are whole numbers after CInt, so 12.5 is stored as 12 and 13.5 as 14. An
            ' Integer passed in, such as a control's Left, is kept exactly.
            cAInLeftPos11 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos11() As Object
        Get
            Return cAInTopPos11
        End Get
        Set(ByVal value As Object)
            cAInTopPos11 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' A Single font size loses its fraction: 8.25 is stored as 8 and 9.75 as 10. A font rebuilt
    ''' from this value may therefore be slightly larger or smaller than the one that was saved.
    ''' </summary>
    Public Property AInFontSize11() As Object
        Get
            Return cAInFontSize11
        End Get
        Set(ByVal value As Object)
            ' Zero and negative sizes pass through unchanged, as there is no range check.
            cAInFontSize11 = CInt(value)
        End Set
    End Property

    Public Property AInLeftPos12() As Object
        Get
            Return cAInLeftPos12
        End Get
        Set(ByVal value As Object)
            cAInLeftPos12 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos12() As Object
        Get
            Return cAInTopPos12
        End Get
        Set(ByVal value As Object)
            cAInTopPos12 = CInt(value)
        End Set
    End Property

    Public Property AInFontSize12() As Object
        Get
            Return cAInFontSize12
        End Get
        Set(ByVal value As Object)
            cAInFontSize12 = CInt(value)
        End Set
    End Property

    Public Property AInLeftPos13() As Object
        Get
            Return cAInLeftPos13
        End Get
        Set(ByVal value As Object)
            cAInLeftPos13 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos13() As Object
        Get
            Return cAInTopPos13
        End Get
        Set(ByVal value As Object)
            cAInTopPos13 = CInt(value)
        End Set
    End Property

    Public Property AInFontSize13() As Object
        Get
            Return cAInFontSize13
        End Get
        Set(ByVal value As Object)
            cAInFontSize13 = CInt(value)
        End Set
    End Property

    Public Property AInLeftPos14() As Object
        Get
            Return cAInLeftPos14
        End Get
        Set(ByVal value As Object)
            cAInLeftPos14 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos14() As Object
        Get
            Return cAInTopPos14
        End Get
        Set(ByVal value As Object)
            cAInTopPos14 = CInt(value)
        End Set
    End Property

    Public Property AInFontSize14() As Object
        Get
            Return cAInFontSize14
        End Get
        Set(ByVal value As Object)
            cAInFontSize14 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Items whose suffix starts with 2 begin here. Each item keeps its own three values, so
    ''' changing item 21 leaves items 11 and 22 untouched.
    ''' </summary>
    Public Property AInLeftPos21() As Object
        Get
            Return cAInLeftPos21
        End Get
        Set(ByVal value As Object)
            cAInLeftPos21 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos21() As Object
        Get
            Return cAInTopPos21
        End Get
        Set(ByVal value As Object)
            cAInTopPos21 = CInt(value)
        End Set
    End Property

    Public Property AInFontSize21() As Object
        Get
            Return cAInFontSize21
        End Get
        Set(ByVal value As Object)
            cAInFontSize21 = CInt(value)
        End Set
    End Property

    Public Property AInLeftPos22() As Object
        Get
            Return cAInLeftPos22
        End Get
        Set(ByVal value As Object)
            cAInLeftPos22 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos22() As Object
        Get
            Return cAInTopPos22
        End Get
        Set(ByVal value As Object)
            cAInTopPos22 = CInt(value)
        End Set
    End Property

    Public Property AInFontSize22() As Object
        Get
            Return cAInFontSize22
        End Get
        Set(ByVal value As Object)
            cAInFontSize22 = CInt(value)
        End Set
    End Property

    Public Property AInLeftPos23() As Object
        Get
            Return cAInLeftPos23
        End Get
        Set(ByVal value As Object)
            cAInLeftPos23 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos23() As Object
        Get
            Return cAInTopPos23
        End Get
        Set(ByVal value As Object)
            cAInTopPos23 = CInt(value)
        End Set
    End Property

    Public Property AInFontSize23() As Object
        Get
            Return cAInFontSize23
        End Get
        Set(ByVal value As Object)
            cAInFontSize23 = CInt(value)
        End Set
    End Property

    Public Property AInLeftPos24() As Object
        Get
            Return cAInLeftPos24
        End Get
        Set(ByVal value As Object)
            cAInLeftPos24 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos24() As Object
        Get
            Return cAInTopPos24
        End Get
        Set(ByVal value As Object)
            cAInTopPos24 = CInt(value)
        End Set
    End Property

    Public Property AInFontSize24() As Object
        Get
            Return cAInFontSize24
        End Get
        Set(ByVal value As Object)
            cAInFontSize24 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Items 31 to 34 follow the same left, top and font-size pattern, with the same CInt rules,
    ''' including OverflowException for out-of-range numbers and -1 for a Boolean True.
    ''' </summary>
    Public Property AInLeftPos31() As Object
        Get
            Return cAInLeftPos31
        End Get
        Set(ByVal value As Object)
            cAInLeftPos31 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos31() As Object
        Get
            Return cAInTopPos31
        End Get
        Set(ByVal value As Object)
            cAInTopPos31 = CInt(value)
        End Set
    End Property

    Public Property AInFontSize31() As Object
        Get
            Return cAInFontSize31
        End Get
        Set(ByVal value As Object)
            cAInFontSize31 = CInt(value)
        End Set
    End Property

    Public Property AInLeftPos32() As Object
        Get
            Return cAInLeftPos32
        End Get
        Set(ByVal value As Object)
            cAInLeftPos32 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos32() As Object
        Get
            Return cAInTopPos32
        End Get
        Set(ByVal value As Object)
            cAInTopPos32 = CInt(value)
        End Set
    End Property

    Public Property AInFontSize32() As Object
        Get
            Return cAInFontSize32
        End Get
        Set(ByVal value As Object)
            cAInFontSize32 = CInt(value)
        End Set
    End Property

    Public Property AInLeftPos33() As Object
        Get
            Return cAInLeftPos33
        End Get
        Set(ByVal value As Object)
            cAInLeftPos33 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos33() As Object
        Get
            Return cAInTopPos33
        End Get
        Set(ByVal value As Object)
            cAInTopPos33 = CInt(value)
        End Set
    End Property

    Public Property AInFontSize33() As Object
        Get
            Return cAInFontSize33
        End Get
        Set(ByVal value As Object)
            cAInFontSize33 = CInt(value)
        End Set
    End Property

    Public Property AInLeftPos34() As Object
        Get
            Return cAInLeftPos34
        End Get
        Set(ByVal value As Object)
            cAInLeftPos34 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos34() As Object
        Get
            Return cAInTopPos34
        End Get
        Set(ByVal value As Object)
            cAInTopPos34 = CInt(value)
        End Set
    End Property

    Public Property AInFontSize34() As Object
        Get
            Return cAInFontSize34
        End Get
        Set(ByVal value As Object)
            cAInFontSize34 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Items 41 to 44. In each triple the font size is separate from the position, so resizing an
    ''' item's text and moving it take separate calls.
    ''' </summary>
    Public Property AInLeftPos41() As Object
        Get
            Return cAInLeftPos41
        End Get
        Set(ByVal value As Object)
            cAInLeftPos41 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos41() As Object
        Get
            Return cAInTopPos41
        End Get
        Set(ByVal value As Object)
            cAInTopPos41 = CInt(value)
        End Set
    End Property

    Public Property AInFontSize41() As Object
        Get
            Return cAInFontSize41
        End Get
        Set(ByVal value As Object)
            cAInFontSize41 = CInt(value)
        End Set
    End Property

    Public Property AInLeftPos42() As Object
        Get
            Return cAInLeftPos42
        End Get
        Set(ByVal value As Object)
            cAInLeftPos42 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos42() As Object
        Get
            Return cAInTopPos42
        End Get
        Set(ByVal value As Object)
            cAInTopPos42 = CInt(value)
        End Set
    End Property

    Public Property AInFontSize42() As Object
        Get
            Return cAInFontSize42
        End Get
        Set(ByVal value As Object)
            cAInFontSize42 = CInt(value)
        End Set
    End Property

    Public Property AInLeftPos43() As Object
        Get
            Return cAInLeftPos43
        End Get
        Set(ByVal value As Object)
            cAInLeftPos43 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos43() As Object
        Get
            Return cAInTopPos43
        End Get
        Set(ByVal value As Object)
            cAInTopPos43 = CInt(value)
        End Set
    End Property

    Public Property AInFontSize43() As Object
        Get
            Return cAInFontSize43
        End Get
        Set(ByVal value As Object)
            cAInFontSize43 = CInt(value)
        End Set
    End Property

    Public Property AInLeftPos44() As Object
        Get
            Return cAInLeftPos44
        End Get
        Set(ByVal value As Object)
            cAInLeftPos44 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos44() As Object
        Get
            Return cAInTopPos44
        End Get
        Set(ByVal value As Object)
            cAInTopPos44 = CInt(value)
        End Set
    End Property

    Public Property AInFontSize44() As Object
        Get
            Return cAInFontSize44
        End Get
        Set(ByVal value As Object)
            cAInFontSize44 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Items 51 to 54. Nothing converts to 0, so assigning Nothing to clear an item sets its value
    ''' to 0 rather than marking it unset.
    ''' </summary>
    Public Property AInLeftPos51() As Object
        Get
            Return cAInLeftPos51
        End Get
        Set(ByVal value As Object)
            cAInLeftPos51 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos51() As Object
        Get
            Return cAInTopPos51
        End Get
        Set(ByVal value As Object)
            cAInTopPos51 = CInt(value)
        End Set
    End Property

    Public Property AInFontSize51() As Object
        Get
            Return cAInFontSize51
        End Get
        Set(ByVal value As Object)
            cAInFontSize51 = CInt(value)
        End Set
    End Property

    Public Property AInLeftPos52() As Object
        Get
            Return cAInLeftPos52
        End Get
        Set(ByVal value As Object)
            cAInLeftPos52 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos52() As Object
        Get
            Return cAInTopPos52
        End Get
        Set(ByVal value As Object)
            cAInTopPos52 = CInt(value)
        End Set
    End Property

    Public Property AInFontSize52() As Object
        Get
            Return cAInFontSize52
        End Get
        Set(ByVal value As Object)
            cAInFontSize52 = CInt(value)
        End Set
    End Property

    Public Property AInLeftPos53() As Object
        Get
            Return cAInLeftPos53
        End Get
        Set(ByVal value As Object)
            cAInLeftPos53 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos53() As Object
        Get
            Return cAInTopPos53
        End Get
        Set(ByVal value As Object)
            cAInTopPos53 = CInt(value)
        End Set
    End Property

    Public Property AInFontSize53() As Object
        Get
            Return cAInFontSize53
        End Get
        Set(ByVal value As Object)
            cAInFontSize53 = CInt(value)
        End Set
    End Property

    Public Property AInLeftPos54() As Object
        Get
            Return cAInLeftPos54
        End Get
        Set(ByVal value As Object)
            cAInLeftPos54 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos54() As Object
        Get
            Return cAInTopPos54
        End Get
        Set(ByVal value As Object)
            cAInTopPos54 = CInt(value)
        End Set
    End Property

    Public Property AInFontSize54() As Object
        Get
            Return cAInFontSize54
        End Get
        Set(ByVal value As Object)
            cAInFontSize54 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Items 61 to 64 carry the highest first digit in the suffix scheme; the second digit still
    ''' runs only 1 to 4.
    ''' </summary>
    Public Property AInLeftPos61() As Object
        Get
            Return cAInLeftPos61
        End Get
        Set(ByVal value As Object)
            cAInLeftPos61 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos61() As Object
        Get
            Return cAInTopPos61
        End Get
        Set(ByVal value As Object)
            cAInTopPos61 = CInt(value)
        End Set
    End Property

    Public Property AInFontSize61() As Object
        Get
            Return cAInFontSize61
        End Get
        Set(ByVal value As Object)
            cAInFontSize61 = CInt(value)
        End Set
    End Property

    Public Property AInLeftPos62() As Object
        Get
            Return cAInLeftPos62
        End Get
        Set(ByVal value As Object)
            cAInLeftPos62 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos62() As Object
        Get
            Return cAInTopPos62
        End Get
        Set(ByVal value As Object)
            cAInTopPos62 = CInt(value)
        End Set
    End Property

    Public Property AInFontSize62() As Object
        Get
            Return cAInFontSize62
        End Get
        Set(ByVal value As Object)
            cAInFontSize62 = CInt(value)
        End Set
    End Property

    Public Property AInLeftPos63() As Object
        Get
            Return cAInLeftPos63
        End Get
        Set(ByVal value As Object)
            cAInLeftPos63 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos63() As Object
        Get
            Return cAInTopPos63
        End Get
        Set(ByVal value As Object)
            cAInTopPos63 = CInt(value)
        End Set
    End Property

    Public Property AInFontSize63() As Object
        Get
            Return cAInFontSize63
        End Get
        Set(ByVal value As Object)
            cAInFontSize63 = CInt(value)
        End Set
    End Property

    Public Property AInLeftPos64() As Object
        Get
            Return cAInLeftPos64
        End Get
        Set(ByVal value As Object)
            cAInLeftPos64 = CInt(value)
        End Set
    End Property

    Public Property AInTopPos64() As Object
        Get
            Return cAInTopPos64
        End Get
        Set(ByVal value As Object)
            cAInTopPos64 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Like the other item properties, this returns the stored Integer boxed as Object, so a caller
    ''' building a font from it must convert the result first.
    ''' </summary>
    Public Property AInFontSize64() As Object
        Get
            Return cAInFontSize64
        End Get
        Set(ByVal value As Object)
            cAInFontSize64 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' A second set of triples uses the same suffix scheme. VB names ignore case, so the spelling
    ''' Ain versus AIn means nothing; what tells these members apart from the AIn ones is the word
    ''' Value. Each AinValue triple is positioned and sized independently of the AIn triple with the
    ''' same suffix, so setting AInLeftPos11 never changes AinValueLeftPos11.
    ''' </summary>
    Public Property AinValueLeftPos11() As Object
        Get
            Return cAinValueLeftPos11
        End Get
        Set(ByVal value As Object)
            ' Same CInt conversion as the AIn positions: 40.5 becomes 40, 41.5 becomes 42, and a
            ' non-numeric string raises InvalidCastException without changing the stored position.
            cAinValueLeftPos11 = CInt(value)
        End Set
    End Property

    Public Property AinValueTopPos11() As Object
        Get
            Return cAinValueTopPos11
        End Get
        Set(ByVal value As Object)
            cAinValueTopPos11 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Rounds the same way as the AIn font sizes, so 8.25 comes back as 8. If this size should
    ''' match AInFontSize11, both must be set, because neither setter updates the other.
    ''' </summary>
    Public Property AinValueFontSize11() As Object
        Get
            Return cAinValueFontSize11
        End Get
        Set(ByVal value As Object)
            cAinValueFontSize11 = CInt(value)
        End Set
    End Property

    Public Property AinValueLeftPos12() As Object
        Get
            Return cAinValueLeftPos12
        End Get
        Set(ByVal value As Object)
            cAinValueLeftPos12 = CInt(value)
        End Set
    End Property

    Public Property AinValueTopPos12() As Object
        Get
            Return cAinValueTopPos12
        End Get
        Set(ByVal value As Object)
            cAinValueTopPos12 = CInt(value)
        End Set
    End Property

    Public Property AinValueFontSize12() As Object
        Get
            Return cAinValueFontSize12
        End Get
        Set(ByVal value As Object)
            cAinValueFontSize12 = CInt(value)
        End Set
    End Property

    Public Property AinValueLeftPos13() As Object
        Get
            Return cAinValueLeftPos13
        End Get
        Set(ByVal value As Object)
            cAinValueLeftPos13 = CInt(value)
        End Set
    End Property

    Public Property AinValueTopPos13() As Object
        Get
            Return cAinValueTopPos13
        End Get
        Set(ByVal value As Object)
            cAinValueTopPos13 = CInt(value)
        End Set
    End Property

    Public Property AinValueFontSize13() As Object
        Get
            Return cAinValueFontSize13
        End Get
        Set(ByVal value As Object)
            cAinValueFontSize13 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' As with every member here, the getter does no conversion and returns exactly what the setter
    ''' stored.
    ''' </summary>
    Public Property AinValueLeftPos14() As Object
        Get
            Return cAinValueLeftPos14
        End Get
        Set(ByVal value As Object)
            cAinValueLeftPos14 = CInt(value)
        End Set
    End Property

    Public Property AinValueTopPos14() As Object
        Get
            Return cAinValueTopPos14
        End Get
        Set(ByVal value As Object)
            ' Like every setter in the class, this one only writes its own field. It raises no
            ' event and adjusts no other setting, so anything showing the item changes only when
            ' it reads the value again.
            cAinValueTopPos14 = CInt(value)
        End Set
    End Property

End Class
