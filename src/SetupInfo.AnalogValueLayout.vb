Option Explicit On
Partial Public Class SetupInfo




    ''' <summary>
    ''' Every property in this class is typed As Object while its backing field is Integer, so any
    ''' value can be assigned at compile time and the conversion happens at run time inside the
    ''' setter.
    ''' </summary>
    Public Property AinValueFontSize14() As Object
        Get
            ' Returning the Integer field through an Object result boxes it, so a caller gets a
            ' boxed Integer and must convert it back (for example with CInt) before using it as a
            ' number under strict typing.
            Return cAinValueFontSize14
        End Get
        Set(ByVal value As Object)
            ' CInt rounds to the nearest whole number with ties going to the even neighbour, so
            ' 7.5 becomes 8 and 6.5 becomes 6; a numeric string such as "14" becomes 14.
            cAinValueFontSize14 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' The value-label triple for suffix 21 starts here, and each property reads and writes only
    ''' the field with the same name plus a c prefix.
    ''' </summary>
    Public Property AinValueLeftPos21() As Object
        Get
            Return cAinValueLeftPos21
        End Get
        Set(ByVal value As Object)
            ' A value that CInt cannot convert, such as the text "left", raises
            ' InvalidCastException and leaves the field unchanged, because the assignment never
            ' completes.
            cAinValueLeftPos21 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Top position for suffix 21; a value beyond the Integer range, such as 3000000000 passed as a
    ''' Long, makes CInt raise OverflowException instead of storing a truncated number.
    ''' </summary>
    Public Property AinValueTopPos21() As Object
        Get
            Return cAinValueTopPos21
        End Get
        Set(ByVal value As Object)
            ' Passing Nothing stores 0, since CInt converts Nothing to zero rather than failing.
            cAinValueTopPos21 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Font size for suffix 21 value label; any whole number is accepted, including 0 and
    ''' negatives, with no lower bound applied.
    ''' </summary>
    Public Property AinValueFontSize21() As Object
        Get
            Return cAinValueFontSize21
        End Get
        Set(ByVal value As Object)
            ' Boolean input is converted by Visual Basic rules, so True stores -1 and False stores
            ' 0.
            cAinValueFontSize21 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 22 triple begins; its setters follow the same CInt rules as suffix 21.
    ''' </summary>
    Public Property AinValueLeftPos22() As Object
        Get
            Return cAinValueLeftPos22
        End Get
        Set(ByVal value As Object)
            ' A Double such as 120.4 rounds down to 120 and 120.6 rounds up to 121 before being
            ' stored.
            cAinValueLeftPos22 = CInt(value)
        End Set
    End Property

    Public Property AinValueTopPos22() As Object
        Get
            Return cAinValueTopPos22
        End Get
        Set(ByVal value As Object)
            cAinValueTopPos22 = CInt(value)
        End Set
    End Property

    Public Property AinValueFontSize22() As Object
        Get
            Return cAinValueFontSize22
        End Get
        Set(ByVal value As Object)
            cAinValueFontSize22 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 23 triple; reading a property right after writing it returns the converted Integer,
    ''' not the original object, so writing "45" and reading back yields the number 45.
    ''' </summary>
    Public Property AinValueLeftPos23() As Object
        Get
            Return cAinValueLeftPos23
        End Get
        Set(ByVal value As Object)
            cAinValueLeftPos23 = CInt(value)
        End Set
    End Property

    Public Property AinValueTopPos23() As Object
        Get
            Return cAinValueTopPos23
        End Get
        Set(ByVal value As Object)
            ' String input is parsed with the current culture's number format before rounding, so
            ' the same text can convert differently on machines with different regional settings.
            cAinValueTopPos23 = CInt(value)
        End Set
    End Property

    Public Property AinValueFontSize23() As Object
        Get
            Return cAinValueFontSize23
        End Get
        Set(ByVal value As Object)
            cAinValueFontSize23 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 24 triple closes the 2x block; its three properties behave exactly like the other
    ''' suffixes.
    ''' </summary>
    Public Property AinValueLeftPos24() As Object
        Get
            Return cAinValueLeftPos24
        End Get
        Set(ByVal value As Object)
            cAinValueLeftPos24 = CInt(value)
        End Set
    End Property

    Public Property AinValueTopPos24() As Object
        Get
            Return cAinValueTopPos24
        End Get
        Set(ByVal value As Object)
            cAinValueTopPos24 = CInt(value)
        End Set
    End Property

    Public Property AinValueFontSize24() As Object
        Get
            Return cAinValueFontSize24
        End Get
        Set(ByVal value As Object)
            cAinValueFontSize24 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 31 triple begins; the getter and setter pair here round-trips any Integer unchanged,
    ''' so 250 in gives 250 out.
    ''' </summary>
    Public Property AinValueLeftPos31() As Object
        Get
            Return cAinValueLeftPos31
        End Get
        Set(ByVal value As Object)
            cAinValueLeftPos31 = CInt(value)
        End Set
    End Property

    Public Property AinValueTopPos31() As Object
        Get
            Return cAinValueTopPos31
        End Get
        Set(ByVal value As Object)
            ' A Decimal such as 33.5 follows the same even-tie rounding and stores 34, while 32.5
            ' stores 32.
            cAinValueTopPos31 = CInt(value)
        End Set
    End Property

    Public Property AinValueFontSize31() As Object
        Get
            Return cAinValueFontSize31
        End Get
        Set(ByVal value As Object)
            cAinValueFontSize31 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 32 triple; as with every property here, the setter does no range or overlap checking
    ''' against other labels.
    ''' </summary>
    Public Property AinValueLeftPos32() As Object
        Get
            Return cAinValueLeftPos32
        End Get
        Set(ByVal value As Object)
            cAinValueLeftPos32 = CInt(value)
        End Set
    End Property

    Public Property AinValueTopPos32() As Object
        Get
            Return cAinValueTopPos32
        End Get
        Set(ByVal value As Object)
            cAinValueTopPos32 = CInt(value)
        End Set
    End Property

    Public Property AinValueFontSize32() As Object
        Get
            Return cAinValueFontSize32
        End Get
        Set(ByVal value As Object)
            cAinValueFontSize32 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 33 triple.
    ''' </summary>
    Public Property AinValueLeftPos33() As Object
        Get
            Return cAinValueLeftPos33
        End Get
        Set(ByVal value As Object)
            cAinValueLeftPos33 = CInt(value)
        End Set
    End Property

    Public Property AinValueTopPos33() As Object
        Get
            Return cAinValueTopPos33
        End Get
        Set(ByVal value As Object)
            cAinValueTopPos33 = CInt(value)
        End Set
    End Property

    Public Property AinValueFontSize33() As Object
        Get
            Return cAinValueFontSize33
        End Get
        Set(ByVal value As Object)
            cAinValueFontSize33 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 34 triple closes the 3x block.
    ''' </summary>
    Public Property AinValueLeftPos34() As Object
        Get
            Return cAinValueLeftPos34
        End Get
        Set(ByVal value As Object)
            cAinValueLeftPos34 = CInt(value)
        End Set
    End Property

    Public Property AinValueTopPos34() As Object
        Get
            Return cAinValueTopPos34
        End Get
        Set(ByVal value As Object)
            cAinValueTopPos34 = CInt(value)
        End Set
    End Property

    Public Property AinValueFontSize34() As Object
        Get
            Return cAinValueFontSize34
        End Get
        Set(ByVal value As Object)
            cAinValueFontSize34 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 41 triple begins; a caller that sets Left and Top in separate statements may briefly
    ''' leave the pair half updated, since each setter touches only its own field.
    ''' </summary>
    Public Property AinValueLeftPos41() As Object
        Get
            Return cAinValueLeftPos41
        End Get
        Set(ByVal value As Object)
            cAinValueLeftPos41 = CInt(value)
        End Set
    End Property

    Public Property AinValueTopPos41() As Object
        Get
            Return cAinValueTopPos41
        End Get
        Set(ByVal value As Object)
            cAinValueTopPos41 = CInt(value)
        End Set
    End Property

    Public Property AinValueFontSize41() As Object
        Get
            Return cAinValueFontSize41
        End Get
        Set(ByVal value As Object)
            ' The text " 18 " with surrounding spaces converts to 18, since CInt's string parsing
            ' tolerates leading and trailing whitespace.
            cAinValueFontSize41 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 42 triple.
    ''' </summary>
    Public Property AinValueLeftPos42() As Object
        Get
            Return cAinValueLeftPos42
        End Get
        Set(ByVal value As Object)
            cAinValueLeftPos42 = CInt(value)
        End Set
    End Property

    Public Property AinValueTopPos42() As Object
        Get
            Return cAinValueTopPos42
        End Get
        Set(ByVal value As Object)
            cAinValueTopPos42 = CInt(value)
        End Set
    End Property

    Public Property AinValueFontSize42() As Object
        Get
            Return cAinValueFontSize42
        End Get
        Set(ByVal value As Object)
            cAinValueFontSize42 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 43 triple.
    ''' </summary>
    Public Property AinValueLeftPos43() As Object
        Get
            Return cAinValueLeftPos43
        End Get
        Set(ByVal value As Object)
            cAinValueLeftPos43 = CInt(value)
        End Set
    End Property

    Public Property AinValueTopPos43() As Object
        Get
            Return cAinValueTopPos43
        End Get
        Set(ByVal value As Object)
            cAinValueTopPos43 = CInt(value)
        End Set
    End Property

    Public Property AinValueFontSize43() As Object
        Get
            Return cAinValueFontSize43
        End Get
        Set(ByVal value As Object)
            cAinValueFontSize43 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 44 triple closes the 4x block.
    ''' </summary>
    Public Property AinValueLeftPos44() As Object
        Get
            Return cAinValueLeftPos44
        End Get
        Set(ByVal value As Object)
            cAinValueLeftPos44 = CInt(value)
        End Set
    End Property

    Public Property AinValueTopPos44() As Object
        Get
            Return cAinValueTopPos44
        End Get
        Set(ByVal value As Object)
            cAinValueTopPos44 = CInt(value)
        End Set
    End Property

    Public Property AinValueFontSize44() As Object
        Get
            Return cAinValueFontSize44
        End Get
        Set(ByVal value As Object)
            cAinValueFontSize44 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 51 triple begins, following the same Object-in, Integer-stored pattern.
    ''' </summary>
    Public Property AinValueLeftPos51() As Object
        Get
            Return cAinValueLeftPos51
        End Get
        Set(ByVal value As Object)
            cAinValueLeftPos51 = CInt(value)
        End Set
    End Property

    Public Property AinValueTopPos51() As Object
        Get
            Return cAinValueTopPos51
        End Get
        Set(ByVal value As Object)
            cAinValueTopPos51 = CInt(value)
        End Set
    End Property

    Public Property AinValueFontSize51() As Object
        Get
            Return cAinValueFontSize51
        End Get
        Set(ByVal value As Object)
            ' A negative fraction such as -2.5 rounds to the even neighbour -2, and -3.5 rounds to
            ' -4.
            cAinValueFontSize51 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 52 triple.
    ''' </summary>
    Public Property AinValueLeftPos52() As Object
        Get
            Return cAinValueLeftPos52
        End Get
        Set(ByVal value As Object)
            cAinValueLeftPos52 = CInt(value)
        End Set
    End Property

    Public Property AinValueTopPos52() As Object
        Get
            Return cAinValueTopPos52
        End Get
        Set(ByVal value As Object)
            cAinValueTopPos52 = CInt(value)
        End Set
    End Property

    Public Property AinValueFontSize52() As Object
        Get
            Return cAinValueFontSize52
        End Get
        Set(ByVal value As Object)
            cAinValueFontSize52 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 53 triple.
    ''' </summary>
    Public Property AinValueLeftPos53() As Object
        Get
            Return cAinValueLeftPos53
        End Get
        Set(ByVal value As Object)
            cAinValueLeftPos53 = CInt(value)
        End Set
    End Property

    Public Property AinValueTopPos53() As Object
        Get
            Return cAinValueTopPos53
        End Get
        Set(ByVal value As Object)
            cAinValueTopPos53 = CInt(value)
        End Set
    End Property

    Public Property AinValueFontSize53() As Object
        Get
            Return cAinValueFontSize53
        End Get
        Set(ByVal value As Object)
            cAinValueFontSize53 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 54 triple closes the 5x block.
    ''' </summary>
    Public Property AinValueLeftPos54() As Object
        Get
            Return cAinValueLeftPos54
        End Get
        Set(ByVal value As Object)
            cAinValueLeftPos54 = CInt(value)
        End Set
    End Property

    Public Property AinValueTopPos54() As Object
        Get
            Return cAinValueTopPos54
        End Get
        Set(ByVal value As Object)
            cAinValueTopPos54 = CInt(value)
        End Set
    End Property

    Public Property AinValueFontSize54() As Object
        Get
            Return cAinValueFontSize54
        End Get
        Set(ByVal value As Object)
            cAinValueFontSize54 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 61 triple begins, the last group of value-label properties.
    ''' </summary>
    Public Property AinValueLeftPos61() As Object
        Get
            Return cAinValueLeftPos61
        End Get
        Set(ByVal value As Object)
            cAinValueLeftPos61 = CInt(value)
        End Set
    End Property

    Public Property AinValueTopPos61() As Object
        Get
            Return cAinValueTopPos61
        End Get
        Set(ByVal value As Object)
            cAinValueTopPos61 = CInt(value)
        End Set
    End Property

    Public Property AinValueFontSize61() As Object
        Get
            Return cAinValueFontSize61
        End Get
        Set(ByVal value As Object)
            ' Assigning a boxed Integer such as 16 stores 16 with no rounding, since it is already
            ' whole.
            cAinValueFontSize61 = CInt(value)
        End Set
    End Property

    Public Property AinValueLeftPos62() As Object
        Get
            Return cAinValueLeftPos62
        End Get
        Set(ByVal value As Object)
            cAinValueLeftPos62 = CInt(value)
        End Set
    End Property

    Public Property AinValueTopPos62() As Object
        Get
            Return cAinValueTopPos62
        End Get
        Set(ByVal value As Object)
            cAinValueTopPos62 = CInt(value)
        End Set
    End Property

    Public Property AinValueFontSize62() As Object
        Get
            Return cAinValueFontSize62
        End Get
        Set(ByVal value As Object)
            cAinValueFontSize62 = CInt(value)
        End Set
    End Property

    Public Property AinValueLeftPos63() As Object
        Get
            Return cAinValueLeftPos63
        End Get
        Set(ByVal value As Object)
            cAinValueLeftPos63 = CInt(value)
        End Set
    End Property

    Public Property AinValueTopPos63() As Object
        Get
            Return cAinValueTopPos63
        End Get
        Set(ByVal value As Object)
            cAinValueTopPos63 = CInt(value)
        End Set
    End Property

    Public Property AinValueFontSize63() As Object
        Get
            Return cAinValueFontSize63
        End Get
        Set(ByVal value As Object)
            cAinValueFontSize63 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 64 triple is the last value-label group; after it come the unit-label properties.
    ''' </summary>
    Public Property AinValueLeftPos64() As Object
        Get
            Return cAinValueLeftPos64
        End Get
        Set(ByVal value As Object)
            cAinValueLeftPos64 = CInt(value)
        End Set
    End Property

    Public Property AinValueTopPos64() As Object
        Get
            Return cAinValueTopPos64
        End Get
        Set(ByVal value As Object)
            cAinValueTopPos64 = CInt(value)
        End Set
    End Property

    Public Property AinValueFontSize64() As Object
        Get
            Return cAinValueFontSize64
        End Get
        Set(ByVal value As Object)
            ' Final value-label setter; the same exceptions as elsewhere apply, and a failed
            ' conversion keeps the previous size.
            cAinValueFontSize64 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Unit-label properties start at suffix 11 and mirror the value-label properties in shape,
    ''' reading and writing the cAinUnit fields instead.
    ''' </summary>
    Public Property AinUnitLeftPos11() As Object
        Get
            Return cAinUnitLeftPos11
        End Get
        Set(ByVal value As Object)
            ' Conversion rules match the value setters: 5.5 stores 6, 4.5 stores 4, and Nothing
            ' stores 0.
            cAinUnitLeftPos11 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos11() As Object
        Get
            Return cAinUnitTopPos11
        End Get
        Set(ByVal value As Object)
            cAinUnitTopPos11 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Unit font size for suffix 11 is independent of any value font size, so the unit text can be
    ''' sized differently from the number beside it.
    ''' </summary>
    Public Property AinUnitFontSize11() As Object
        Get
            Return cAinUnitFontSize11
        End Get
        Set(ByVal value As Object)
            cAinUnitFontSize11 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 12 unit triple.
    ''' </summary>
    Public Property AinUnitLeftPos12() As Object
        Get
            Return cAinUnitLeftPos12
        End Get
        Set(ByVal value As Object)
            cAinUnitLeftPos12 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos12() As Object
        Get
            Return cAinUnitTopPos12
        End Get
        Set(ByVal value As Object)
            cAinUnitTopPos12 = CInt(value)
        End Set
    End Property

    Public Property AinUnitFontSize12() As Object
        Get
            Return cAinUnitFontSize12
        End Get
        Set(ByVal value As Object)
            cAinUnitFontSize12 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 13 unit triple.
    ''' </summary>
    Public Property AinUnitLeftPos13() As Object
        Get
            Return cAinUnitLeftPos13
        End Get
        Set(ByVal value As Object)
            cAinUnitLeftPos13 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos13() As Object
        Get
            Return cAinUnitTopPos13
        End Get
        Set(ByVal value As Object)
            cAinUnitTopPos13 = CInt(value)
        End Set
    End Property

    Public Property AinUnitFontSize13() As Object
        Get
            Return cAinUnitFontSize13
        End Get
        Set(ByVal value As Object)
            cAinUnitFontSize13 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 14 unit triple closes the 1x unit block.
    ''' </summary>
    Public Property AinUnitLeftPos14() As Object
        Get
            Return cAinUnitLeftPos14
        End Get
        Set(ByVal value As Object)
            cAinUnitLeftPos14 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos14() As Object
        Get
            Return cAinUnitTopPos14
        End Get
        Set(ByVal value As Object)
            cAinUnitTopPos14 = CInt(value)
        End Set
    End Property

    Public Property AinUnitFontSize14() As Object
        Get
            Return cAinUnitFontSize14
        End Get
        Set(ByVal value As Object)
            cAinUnitFontSize14 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 21 unit triple begins; its fields are separate from cAinValueLeftPos21 and the other
    ''' value fields of the same suffix.
    ''' </summary>
    Public Property AinUnitLeftPos21() As Object
        Get
            Return cAinUnitLeftPos21
        End Get
        Set(ByVal value As Object)
            cAinUnitLeftPos21 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos21() As Object
        Get
            Return cAinUnitTopPos21
        End Get
        Set(ByVal value As Object)
            ' A string with a decimal point such as "48.5" is parsed as a number and rounded,
            ' storing 48 under even-tie rounding in a culture that uses the point as its decimal
            ' separator.
            cAinUnitTopPos21 = CInt(value)
        End Set
    End Property

    Public Property AinUnitFontSize21() As Object
        Get
            Return cAinUnitFontSize21
        End Get
        Set(ByVal value As Object)
            cAinUnitFontSize21 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 22 unit triple.
    ''' </summary>
    Public Property AinUnitLeftPos22() As Object
        Get
            Return cAinUnitLeftPos22
        End Get
        Set(ByVal value As Object)
            cAinUnitLeftPos22 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos22() As Object
        Get
            Return cAinUnitTopPos22
        End Get
        Set(ByVal value As Object)
            cAinUnitTopPos22 = CInt(value)
        End Set
    End Property

    Public Property AinUnitFontSize22() As Object
        Get
            Return cAinUnitFontSize22
        End Get
        Set(ByVal value As Object)
            cAinUnitFontSize22 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 23 unit triple.
    ''' </summary>
    Public Property AinUnitLeftPos23() As Object
        Get
            Return cAinUnitLeftPos23
        End Get
        Set(ByVal value As Object)
            cAinUnitLeftPos23 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos23() As Object
        Get
            Return cAinUnitTopPos23
        End Get
        Set(ByVal value As Object)
            cAinUnitTopPos23 = CInt(value)
        End Set
    End Property

    Public Property AinUnitFontSize23() As Object
        Get
            Return cAinUnitFontSize23
        End Get
        Set(ByVal value As Object)
            cAinUnitFontSize23 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 24 unit triple.
    ''' </summary>
    Public Property AinUnitLeftPos24() As Object
        Get
            Return cAinUnitLeftPos24
        End Get
        Set(ByVal value As Object)
            cAinUnitLeftPos24 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos24() As Object
        Get
            Return cAinUnitTopPos24
        End Get
        Set(ByVal value As Object)
            cAinUnitTopPos24 = CInt(value)
        End Set
    End Property

    Public Property AinUnitFontSize24() As Object
        Get
            Return cAinUnitFontSize24
        End Get
        Set(ByVal value As Object)
            cAinUnitFontSize24 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 31 unit triple begins.
    ''' </summary>
    Public Property AinUnitLeftPos31() As Object
        Get
            Return cAinUnitLeftPos31
        End Get
        Set(ByVal value As Object)
            cAinUnitLeftPos31 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos31() As Object
        Get
            Return cAinUnitTopPos31
        End Get
        Set(ByVal value As Object)
            cAinUnitTopPos31 = CInt(value)
        End Set
    End Property

    Public Property AinUnitFontSize31() As Object
        Get
            Return cAinUnitFontSize31
        End Get
        Set(ByVal value As Object)
            cAinUnitFontSize31 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 32 unit triple.
    ''' </summary>
    Public Property AinUnitLeftPos32() As Object
        Get
            Return cAinUnitLeftPos32
        End Get
        Set(ByVal value As Object)
            cAinUnitLeftPos32 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos32() As Object
        Get
            Return cAinUnitTopPos32
        End Get
        Set(ByVal value As Object)
            cAinUnitTopPos32 = CInt(value)
        End Set
    End Property

    Public Property AinUnitFontSize32() As Object
        Get
            Return cAinUnitFontSize32
        End Get
        Set(ByVal value As Object)
            cAinUnitFontSize32 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 33 unit triple.
    ''' </summary>
    Public Property AinUnitLeftPos33() As Object
        Get
            Return cAinUnitLeftPos33
        End Get
        Set(ByVal value As Object)
            cAinUnitLeftPos33 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos33() As Object
        Get
            Return cAinUnitTopPos33
        End Get
        Set(ByVal value As Object)
            cAinUnitTopPos33 = CInt(value)
        End Set
    End Property

    Public Property AinUnitFontSize33() As Object
        Get
            Return cAinUnitFontSize33
        End Get
        Set(ByVal value As Object)
            cAinUnitFontSize33 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 34 unit triple.
    ''' </summary>
    Public Property AinUnitLeftPos34() As Object
        Get
            Return cAinUnitLeftPos34
        End Get
        Set(ByVal value As Object)
            cAinUnitLeftPos34 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos34() As Object
        Get
            Return cAinUnitTopPos34
        End Get
        Set(ByVal value As Object)
            cAinUnitTopPos34 = CInt(value)
        End Set
    End Property

    Public Property AinUnitFontSize34() As Object
        Get
            Return cAinUnitFontSize34
        End Get
        Set(ByVal value As Object)
            cAinUnitFontSize34 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 41 unit triple begins.
    ''' </summary>
    Public Property AinUnitLeftPos41() As Object
        Get
            Return cAinUnitLeftPos41
        End Get
        Set(ByVal value As Object)
            cAinUnitLeftPos41 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos41() As Object
        Get
            Return cAinUnitTopPos41
        End Get
        Set(ByVal value As Object)
            cAinUnitTopPos41 = CInt(value)
        End Set
    End Property

    Public Property AinUnitFontSize41() As Object
        Get
            Return cAinUnitFontSize41
        End Get
        Set(ByVal value As Object)
            ' An empty string cannot be converted by CInt and raises InvalidCastException, leaving
            ' the stored size as it was.
            cAinUnitFontSize41 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 42 unit triple.
    ''' </summary>
    Public Property AinUnitLeftPos42() As Object
        Get
            Return cAinUnitLeftPos42
        End Get
        Set(ByVal value As Object)
            cAinUnitLeftPos42 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos42() As Object
        Get
            Return cAinUnitTopPos42
        End Get
        Set(ByVal value As Object)
            cAinUnitTopPos42 = CInt(value)
        End Set
    End Property

    Public Property AinUnitFontSize42() As Object
        Get
            Return cAinUnitFontSize42
        End Get
        Set(ByVal value As Object)
            cAinUnitFontSize42 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 43 unit triple.
    ''' </summary>
    Public Property AinUnitLeftPos43() As Object
        Get
            Return cAinUnitLeftPos43
        End Get
        Set(ByVal value As Object)
            cAinUnitLeftPos43 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos43() As Object
        Get
            Return cAinUnitTopPos43
        End Get
        Set(ByVal value As Object)
            cAinUnitTopPos43 = CInt(value)
        End Set
    End Property

    Public Property AinUnitFontSize43() As Object
        Get
            Return cAinUnitFontSize43
        End Get
        Set(ByVal value As Object)
            cAinUnitFontSize43 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 44 unit triple.
    ''' </summary>
    Public Property AinUnitLeftPos44() As Object
        Get
            Return cAinUnitLeftPos44
        End Get
        Set(ByVal value As Object)
            cAinUnitLeftPos44 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos44() As Object
        Get
            Return cAinUnitTopPos44
        End Get
        Set(ByVal value As Object)
            cAinUnitTopPos44 = CInt(value)
        End Set
    End Property

    Public Property AinUnitFontSize44() As Object
        Get
            Return cAinUnitFontSize44
        End Get
        Set(ByVal value As Object)
            cAinUnitFontSize44 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 51 unit triple begins.
    ''' </summary>
    Public Property AinUnitLeftPos51() As Object
        Get
            Return cAinUnitLeftPos51
        End Get
        Set(ByVal value As Object)
            cAinUnitLeftPos51 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos51() As Object
        Get
            Return cAinUnitTopPos51
        End Get
        Set(ByVal value As Object)
            cAinUnitTopPos51 = CInt(value)
        End Set
    End Property

    Public Property AinUnitFontSize51() As Object
        Get
            Return cAinUnitFontSize51
        End Get
        Set(ByVal value As Object)
            cAinUnitFontSize51 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 52 unit triple.
    ''' </summary>
    Public Property AinUnitLeftPos52() As Object
        Get
            Return cAinUnitLeftPos52
        End Get
        Set(ByVal value As Object)
            cAinUnitLeftPos52 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos52() As Object
        Get
            Return cAinUnitTopPos52
        End Get
        Set(ByVal value As Object)
            cAinUnitTopPos52 = CInt(value)
        End Set
    End Property

    Public Property AinUnitFontSize52() As Object
        Get
            Return cAinUnitFontSize52
        End Get
        Set(ByVal value As Object)
            cAinUnitFontSize52 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 53 unit triple.
    ''' </summary>
    Public Property AinUnitLeftPos53() As Object
        Get
            Return cAinUnitLeftPos53
        End Get
        Set(ByVal value As Object)
            cAinUnitLeftPos53 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos53() As Object
        Get
            Return cAinUnitTopPos53
        End Get
        Set(ByVal value As Object)
            cAinUnitTopPos53 = CInt(value)
        End Set
    End Property

    Public Property AinUnitFontSize53() As Object
        Get
            Return cAinUnitFontSize53
        End Get
        Set(ByVal value As Object)
            cAinUnitFontSize53 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 54 unit triple.
    ''' </summary>
    Public Property AinUnitLeftPos54() As Object
        Get
            Return cAinUnitLeftPos54
        End Get
        Set(ByVal value As Object)
            cAinUnitLeftPos54 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos54() As Object
        Get
            Return cAinUnitTopPos54
        End Get
        Set(ByVal value As Object)
            cAinUnitTopPos54 = CInt(value)
        End Set
    End Property

    Public Property AinUnitFontSize54() As Object
        Get
            Return cAinUnitFontSize54
        End Get
        Set(ByVal value As Object)
            cAinUnitFontSize54 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 61 unit triple begins, the last group of unit-label properties.
    ''' </summary>
    Public Property AinUnitLeftPos61() As Object
        Get
            Return cAinUnitLeftPos61
        End Get
        Set(ByVal value As Object)
            cAinUnitLeftPos61 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos61() As Object
        Get
            Return cAinUnitTopPos61
        End Get
        Set(ByVal value As Object)
            cAinUnitTopPos61 = CInt(value)
        End Set
    End Property

    Public Property AinUnitFontSize61() As Object
        Get
            Return cAinUnitFontSize61
        End Get
        Set(ByVal value As Object)
            cAinUnitFontSize61 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 62 unit triple.
    ''' </summary>
    Public Property AinUnitLeftPos62() As Object
        Get
            Return cAinUnitLeftPos62
        End Get
        Set(ByVal value As Object)
            cAinUnitLeftPos62 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos62() As Object
        Get
            Return cAinUnitTopPos62
        End Get
        Set(ByVal value As Object)
            cAinUnitTopPos62 = CInt(value)
        End Set
    End Property

    Public Property AinUnitFontSize62() As Object
        Get
            Return cAinUnitFontSize62
        End Get
        Set(ByVal value As Object)
            cAinUnitFontSize62 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 63 unit triple.
    ''' </summary>
    Public Property AinUnitLeftPos63() As Object
        Get
            Return cAinUnitLeftPos63
        End Get
        Set(ByVal value As Object)
            cAinUnitLeftPos63 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos63() As Object
        Get
            Return cAinUnitTopPos63
        End Get
        Set(ByVal value As Object)
            cAinUnitTopPos63 = CInt(value)
        End Set
    End Property

    Public Property AinUnitFontSize63() As Object
        Get
            Return cAinUnitFontSize63
        End Get
        Set(ByVal value As Object)
            cAinUnitFontSize63 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Suffix 64 unit triple closes the unit set.
    ''' </summary>
    Public Property AinUnitLeftPos64() As Object
        Get
            Return cAinUnitLeftPos64
        End Get
        Set(ByVal value As Object)
            cAinUnitLeftPos64 = CInt(value)
        End Set
    End Property

    Public Property AinUnitTopPos64() As Object
        Get
            Return cAinUnitTopPos64
        End Get
        Set(ByVal value As Object)
            cAinUnitTopPos64 = CInt(value)
        End Set
    End Property

    Public Property AinUnitFontSize64() As Object
        Get
            Return cAinUnitFontSize64
        End Get
        Set(ByVal value As Object)
            ' Last unit setter; as everywhere, the stored value is an Integer, so the getter above
            ' returns a boxed Integer whatever type was passed in.
            cAinUnitFontSize64 = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Name-label layout uses the same Object-typed, CInt-converting pattern as the analog-input
    ''' properties but has one triple instead of one per suffix.
    ''' </summary>
    Public Property WELVIMEXNameLeftPos() As Object
        Get
            Return cWELVIMEXNameLeftPos
        End Get
        Set(ByVal value As Object)
            cWELVIMEXNameLeftPos = CInt(value)
        End Set
    End Property

    Public Property WELVIMEXNameTopPos() As Object
        Get
            Return cWELVIMEXNameTopPos
        End Get
        Set(ByVal value As Object)
            ' Top position of the name label; 99.5 stores 100 and 98.5 stores 98 under even-tie
            ' rounding.
            cWELVIMEXNameTopPos = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Name-label font size; 0 and negative values are stored as given.
    ''' </summary>
    Public Property WELVIMEXNameFontSize() As Object
        Get
            Return cWELVIMEXNameFontSize
        End Get
        Set(ByVal value As Object)
            cWELVIMEXNameFontSize = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Product identifiers are text rather than numbers, so the setter uses CStr and the getter
    ''' returns the String reference as an Object.
    ''' </summary>
    Public Property ProductID1() As Object
        Get
            Return cProductID1
        End Get
        Set(ByVal value As Object)
            ' CStr turns a number into its text form, so assigning the Integer 42 stores "42", and
            ' a Boolean True stores "True".
            cProductID1 = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' Second product identifier, stored and converted independently of the first.
    ''' </summary>
    Public Property ProductID2() As Object
        Get
            Return cProductID2
        End Get
        Set(ByVal value As Object)
            ' A Double such as 1.5 is formatted with the current culture before storage, so the
            ' stored text can differ between regional settings.
            cProductID2 = CStr(value)
        End Set
    End Property

End Class
