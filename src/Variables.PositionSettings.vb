Partial Public Class Variables
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Editing modes for the form. None is the first member, so it has the value 0, and a variable
    ''' of this type that is never assigned reads as None rather than Moving or FontEditing.
    ''' </summary>
    Enum EditState
        None
        Moving
        FontEditing
    End Enum

    ''' <summary>
    ''' Returns the stored left position of the value for slot varNum (1 to 16) as an Integer. The
    ''' Select maps the number to the field with the same suffix, so GetVarValueLeftPos(3) reads
    ''' VarValueLeftPos3, and after SetVarValueLeftPos(3, 120) it returns 120.
    ''' </summary>
    Private Function GetVarValueLeftPos(ByVal varNum As Integer) As Integer
        Select Case varNum
            Case 1
                ' CInt converts whatever the field holds. A fractional number is rounded to the
                ' nearest integer, with halves going to the even neighbour, so 12.5 gives 12 and
                ' 13.5 gives 14. A number outside the Integer range, or text that is not a number,
                ' makes CInt throw instead of returning.
                Return CInt(SetupInfoTemp.VarValueLeftPos1)
            Case 2
                Return CInt(SetupInfoTemp.VarValueLeftPos2)
            Case 3
                Return CInt(SetupInfoTemp.VarValueLeftPos3)
            Case 4
                Return CInt(SetupInfoTemp.VarValueLeftPos4)
            Case 5
                Return CInt(SetupInfoTemp.VarValueLeftPos5)
            Case 6
                Return CInt(SetupInfoTemp.VarValueLeftPos6)
            Case 7
                Return CInt(SetupInfoTemp.VarValueLeftPos7)
            Case 8
                Return CInt(SetupInfoTemp.VarValueLeftPos8)
            Case 9
                Return CInt(SetupInfoTemp.VarValueLeftPos9)
            Case 10
                Return CInt(SetupInfoTemp.VarValueLeftPos10)
            Case 11
                Return CInt(SetupInfoTemp.VarValueLeftPos11)
            Case 12
                Return CInt(SetupInfoTemp.VarValueLeftPos12)
            Case 13
                Return CInt(SetupInfoTemp.VarValueLeftPos13)
            Case 14
                Return CInt(SetupInfoTemp.VarValueLeftPos14)
            Case 15
                Return CInt(SetupInfoTemp.VarValueLeftPos15)
            Case 16
                Return CInt(SetupInfoTemp.VarValueLeftPos16)
            ' Any slot outside 1 to 16, including 0 and negatives, returns 0 without error, so a
            ' caller cannot tell a bad slot from a value really stored as 0.
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Uses the same slot-to-field mapping as GetVarValueLeftPos, but for the value's top position.
    ''' The two results together give the value's position: slot 2 holding 40 and 75 yields left 40
    ''' and top 75.
    ''' </summary>
    Private Function GetVarValueTopPos(ByVal varNum As Integer) As Integer
        Select Case varNum
            Case 1
                ' The same CInt rules apply as for the left position, so a stored 10.5 reads back
                ' as 10 and a stored 11.5 as 12.
                Return CInt(SetupInfoTemp.VarValueTopPos1)
            Case 2
                Return CInt(SetupInfoTemp.VarValueTopPos2)
            Case 3
                Return CInt(SetupInfoTemp.VarValueTopPos3)
            Case 4
                Return CInt(SetupInfoTemp.VarValueTopPos4)
            Case 5
                Return CInt(SetupInfoTemp.VarValueTopPos5)
            Case 6
                Return CInt(SetupInfoTemp.VarValueTopPos6)
            Case 7
                Return CInt(SetupInfoTemp.VarValueTopPos7)
            Case 8
                Return CInt(SetupInfoTemp.VarValueTopPos8)
            Case 9
                Return CInt(SetupInfoTemp.VarValueTopPos9)
            Case 10
                Return CInt(SetupInfoTemp.VarValueTopPos10)
            Case 11
                Return CInt(SetupInfoTemp.VarValueTopPos11)
            Case 12
                Return CInt(SetupInfoTemp.VarValueTopPos12)
            Case 13
                Return CInt(SetupInfoTemp.VarValueTopPos13)
            Case 14
                Return CInt(SetupInfoTemp.VarValueTopPos14)
            Case 15
                Return CInt(SetupInfoTemp.VarValueTopPos15)
            Case 16
                Return CInt(SetupInfoTemp.VarValueTopPos16)
            ' An out-of-range slot again gives 0, which a caller would treat the same as a real
            ' top coordinate of 0.
            Case Else
                Return 0
        End Select
    End Function


    ''' <summary>
    ''' Reads the value's font size for a slot and rounds it to a whole number through CInt. A
    ''' stored 8.5 reads back as 8 and a stored 9.5 as 10, so fractional sizes do not survive a
    ''' round trip through this getter.
    ''' </summary>
    Private Function GetVarValueFontSize(ByVal varNum As Integer) As Integer
        Select Case varNum
            Case 1
                Return CInt(SetupInfoTemp.VarValueFontSize1)
            Case 2
                Return CInt(SetupInfoTemp.VarValueFontSize2)
            Case 3
                Return CInt(SetupInfoTemp.VarValueFontSize3)
            Case 4
                Return CInt(SetupInfoTemp.VarValueFontSize4)
            Case 5
                Return CInt(SetupInfoTemp.VarValueFontSize5)
            Case 6
                Return CInt(SetupInfoTemp.VarValueFontSize6)
            Case 7
                Return CInt(SetupInfoTemp.VarValueFontSize7)
            Case 8
                Return CInt(SetupInfoTemp.VarValueFontSize8)
            Case 9
                Return CInt(SetupInfoTemp.VarValueFontSize9)
            Case 10
                Return CInt(SetupInfoTemp.VarValueFontSize10)
            Case 11
                Return CInt(SetupInfoTemp.VarValueFontSize11)
            Case 12
                Return CInt(SetupInfoTemp.VarValueFontSize12)
            Case 13
                Return CInt(SetupInfoTemp.VarValueFontSize13)
            Case 14
                Return CInt(SetupInfoTemp.VarValueFontSize14)
            Case 15
                Return CInt(SetupInfoTemp.VarValueFontSize15)
            Case 16
                Return CInt(SetupInfoTemp.VarValueFontSize16)
            Case Else
                ' System.Drawing.Font rejects a size of 0, so the 0 returned for slots outside 1
                ' to 16 cannot be passed straight to a Font constructor.
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Stores the label's left position for a slot. Unlike the getters, this takes value as Object
    ''' and assigns it without CInt, so the field receives whatever arrives, subject only to the
    ''' field's own assignment conversion. This class has getters only for the value fields, not for
    ''' these label fields.
    ''' </summary>
    Private Sub SetVarLeftPos(ByVal varNum As Integer, ByVal value As Object)
        Select Case varNum
            Case 1
                SetupInfoTemp.VarLeftPos1 = value
            Case 2
                SetupInfoTemp.VarLeftPos2 = value
            Case 3
                SetupInfoTemp.VarLeftPos3 = value
            Case 4
                SetupInfoTemp.VarLeftPos4 = value
            Case 5
                SetupInfoTemp.VarLeftPos5 = value
            Case 6
                SetupInfoTemp.VarLeftPos6 = value
            Case 7
                SetupInfoTemp.VarLeftPos7 = value
            Case 8
                SetupInfoTemp.VarLeftPos8 = value
            Case 9
                SetupInfoTemp.VarLeftPos9 = value
            Case 10
                SetupInfoTemp.VarLeftPos10 = value
            Case 11
                SetupInfoTemp.VarLeftPos11 = value
            Case 12
                SetupInfoTemp.VarLeftPos12 = value
            Case 13
                SetupInfoTemp.VarLeftPos13 = value
            Case 14
                SetupInfoTemp.VarLeftPos14 = value
            Case 15
                SetupInfoTemp.VarLeftPos15 = value
            Case 16
                ' Case 16 is the last branch and there is no Case Else, so a slot outside 1 to 16
                ' is ignored without error: SetVarLeftPos(17, 50) changes nothing in the working
                ' copy.
                SetupInfoTemp.VarLeftPos16 = value
        End Select
    End Sub

    ''' <summary>
    ''' Pairs with SetVarLeftPos for the label's top position. Calling both with the same slot sets
    ''' a full position: SetVarLeftPos(4, 30) and SetVarTopPos(4, 60) store 30 and 60 for label 4.
    ''' As in the other setters, an out-of-range slot is silently ignored.
    ''' </summary>
    Private Sub SetVarTopPos(ByVal varNum As Integer, ByVal value As Object)
        Select Case varNum
            Case 1
                SetupInfoTemp.VarTopPos1 = value
            Case 2
                SetupInfoTemp.VarTopPos2 = value
            Case 3
                SetupInfoTemp.VarTopPos3 = value
            Case 4
                SetupInfoTemp.VarTopPos4 = value
            Case 5
                SetupInfoTemp.VarTopPos5 = value
            Case 6
                SetupInfoTemp.VarTopPos6 = value
            Case 7
                SetupInfoTemp.VarTopPos7 = value
            Case 8
                SetupInfoTemp.VarTopPos8 = value
            Case 9
                SetupInfoTemp.VarTopPos9 = value
            Case 10
                SetupInfoTemp.VarTopPos10 = value
            Case 11
                SetupInfoTemp.VarTopPos11 = value
            Case 12
                SetupInfoTemp.VarTopPos12 = value
            Case 13
                SetupInfoTemp.VarTopPos13 = value
            Case 14
                SetupInfoTemp.VarTopPos14 = value
            Case 15
                SetupInfoTemp.VarTopPos15 = value
            Case 16
                SetupInfoTemp.VarTopPos16 = value
        End Select
    End Sub

    ''' <summary>
    ''' Stores the label's font size for a slot. This method does not round, so a size such as 9.5
    ''' reaches the field as given, whereas a value font size read back through GetVarValueFontSize
    ''' is rounded.
    ''' </summary>
    Private Sub SetVarFontSize(ByVal varNum As Integer, ByVal value As Object)
        Select Case varNum
            Case 1
                SetupInfoTemp.VarFontSize1 = value
            Case 2
                SetupInfoTemp.VarFontSize2 = value
            Case 3
                SetupInfoTemp.VarFontSize3 = value
            Case 4
                SetupInfoTemp.VarFontSize4 = value
            Case 5
                SetupInfoTemp.VarFontSize5 = value
            Case 6
                SetupInfoTemp.VarFontSize6 = value
            Case 7
                SetupInfoTemp.VarFontSize7 = value
            Case 8
                SetupInfoTemp.VarFontSize8 = value
            Case 9
                SetupInfoTemp.VarFontSize9 = value
            Case 10
                SetupInfoTemp.VarFontSize10 = value
            Case 11
                SetupInfoTemp.VarFontSize11 = value
            Case 12
                SetupInfoTemp.VarFontSize12 = value
            Case 13
                SetupInfoTemp.VarFontSize13 = value
            Case 14
                SetupInfoTemp.VarFontSize14 = value
            Case 15
                SetupInfoTemp.VarFontSize15 = value
            Case 16
                SetupInfoTemp.VarFontSize16 = value
        End Select
    End Sub

    ''' <summary>
    ''' Writes the value's left position; this method and GetVarValueLeftPos form a round trip
    ''' through the same sixteen fields. The setter does no conversion and the getter applies CInt,
    ''' so storing 100.5 and reading it back gives 100.
    ''' </summary>
    Private Sub SetVarValueLeftPos(ByVal varNum As Integer, ByVal value As Object)
        Select Case varNum
            Case 1
                SetupInfoTemp.VarValueLeftPos1 = value
            Case 2
                SetupInfoTemp.VarValueLeftPos2 = value
            Case 3
                SetupInfoTemp.VarValueLeftPos3 = value
            Case 4
                SetupInfoTemp.VarValueLeftPos4 = value
            Case 5
                SetupInfoTemp.VarValueLeftPos5 = value
            Case 6
                SetupInfoTemp.VarValueLeftPos6 = value
            Case 7
                SetupInfoTemp.VarValueLeftPos7 = value
            Case 8
                SetupInfoTemp.VarValueLeftPos8 = value
            Case 9
                SetupInfoTemp.VarValueLeftPos9 = value
            Case 10
                SetupInfoTemp.VarValueLeftPos10 = value
            Case 11
                SetupInfoTemp.VarValueLeftPos11 = value
            Case 12
                SetupInfoTemp.VarValueLeftPos12 = value
            Case 13
                SetupInfoTemp.VarValueLeftPos13 = value
            Case 14
                SetupInfoTemp.VarValueLeftPos14 = value
            Case 15
                SetupInfoTemp.VarValueLeftPos15 = value
            Case 16
                SetupInfoTemp.VarValueLeftPos16 = value
        End Select
    End Sub

    ''' <summary>
    ''' Writes the value's top position, which GetVarValueTopPos reads back. Out-of-range handling
    ''' differs between the pair: SetVarValueTopPos(20, 5) is ignored, while GetVarValueTopPos(20)
    ''' returns 0.
    ''' </summary>
    Private Sub SetVarValueTopPos(ByVal varNum As Integer, ByVal value As Object)
        Select Case varNum
            Case 1
                SetupInfoTemp.VarValueTopPos1 = value
            Case 2
                SetupInfoTemp.VarValueTopPos2 = value
            Case 3
                SetupInfoTemp.VarValueTopPos3 = value
            Case 4
                SetupInfoTemp.VarValueTopPos4 = value
            Case 5
                SetupInfoTemp.VarValueTopPos5 = value
            Case 6
                SetupInfoTemp.VarValueTopPos6 = value
            Case 7
                SetupInfoTemp.VarValueTopPos7 = value
            Case 8
                SetupInfoTemp.VarValueTopPos8 = value
            Case 9
                SetupInfoTemp.VarValueTopPos9 = value
            Case 10
                SetupInfoTemp.VarValueTopPos10 = value
            Case 11
                SetupInfoTemp.VarValueTopPos11 = value
            Case 12
                SetupInfoTemp.VarValueTopPos12 = value
            Case 13
                SetupInfoTemp.VarValueTopPos13 = value
            Case 14
                SetupInfoTemp.VarValueTopPos14 = value
            Case 15
                SetupInfoTemp.VarValueTopPos15 = value
            Case 16
                SetupInfoTemp.VarValueTopPos16 = value
        End Select
    End Sub

    ''' <summary>
    ''' Writes the value's font size, which GetVarValueFontSize reads back with rounding. Nothing
    ''' here checks that the size is positive, so a 0 or negative size is stored as given and only
    ''' causes trouble when something builds a font from it.
    ''' </summary>
    Private Sub SetVarValueFontSize(ByVal varNum As Integer, ByVal value As Object)
        Select Case varNum
            Case 1
                SetupInfoTemp.VarValueFontSize1 = value
            Case 2
                SetupInfoTemp.VarValueFontSize2 = value
            Case 3
                SetupInfoTemp.VarValueFontSize3 = value
            Case 4
                SetupInfoTemp.VarValueFontSize4 = value
            Case 5
                SetupInfoTemp.VarValueFontSize5 = value
            Case 6
                SetupInfoTemp.VarValueFontSize6 = value
            Case 7
                SetupInfoTemp.VarValueFontSize7 = value
            Case 8
                SetupInfoTemp.VarValueFontSize8 = value
            Case 9
                SetupInfoTemp.VarValueFontSize9 = value
            Case 10
                SetupInfoTemp.VarValueFontSize10 = value
            Case 11
                SetupInfoTemp.VarValueFontSize11 = value
            Case 12
                SetupInfoTemp.VarValueFontSize12 = value
            Case 13
                SetupInfoTemp.VarValueFontSize13 = value
            Case 14
                SetupInfoTemp.VarValueFontSize14 = value
            Case 15
                SetupInfoTemp.VarValueFontSize15 = value
            Case 16
                ' Slot 16 is the highest slot any of these setters accept, matching the sixteen
                ' numbered fields per property.
                SetupInfoTemp.VarValueFontSize16 = value
        End Select
    End Sub
End Class
