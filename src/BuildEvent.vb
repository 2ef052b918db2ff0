Public Class BuildEvent
    ''' <summary>
    ''' Pairs each of the eight EventText labels on ControlMain with the value argument of the same
    ''' number. It emits one "label: value" line per visible label, in order 1 to 8. Hidden labels
    ''' and their values are skipped, so if none is visible the result is empty.
    ''' </summary>
    Public Shared Function StringIt(ControlMain As Main1, Str1 As String,
                              Str2 As String, Str3 As String, Str4 As String,
                              Str5 As String, Str6 As String, Str7 As String,
                              Str8 As String)
        Dim EventStr As String
        EventStr = ""
        If ControlMain.EventText1.Visible Then
            ' Only this first entry gets two line breaks in front, which leaves a blank line
            ' before the block; if EventText1 is hidden, the block begins with a single break.
            ' Line breaks inside a label become spaces, so "Temp" CR LF "Zone" turns into "Temp
            ' Zone" with two spaces.
            EventStr = vbNewLine & vbNewLine & ControlMain.EventText1.Text.Replace(vbLf, " ").Replace(vbCr, " ") & ": " & Str1
        End If
        If ControlMain.EventText2.Visible Then
            EventStr = EventStr & vbNewLine & ControlMain.EventText2.Text.Replace(vbLf, " ").Replace(vbCr, " ") & ": " & Str2
        End If
        If ControlMain.EventText3.Visible Then
            EventStr = EventStr & vbNewLine & ControlMain.EventText3.Text.Replace(vbLf, " ").Replace(vbCr, " ") & ": " & Str3
        End If
        If ControlMain.EventText4.Visible Then
            EventStr = EventStr & vbNewLine & ControlMain.EventText4.Text.Replace(vbLf, " ").Replace(vbCr, " ") & ": " & Str4
        End If
        If ControlMain.EventText5.Visible Then
            EventStr = EventStr & vbNewLine & ControlMain.EventText5.Text.Replace(vbLf, " ").Replace(vbCr, " ") & ": " & Str5
        End If
        If ControlMain.EventText6.Visible Then
            EventStr = EventStr & vbNewLine & ControlMain.EventText6.Text.Replace(vbLf, " ").Replace(vbCr, " ") & ": " & Str6
        End If
        If ControlMain.EventText7.Visible Then
            EventStr = EventStr & vbNewLine & ControlMain.EventText7.Text.Replace(vbLf, " ").Replace(vbCr, " ") & ": " & Str7
        End If
        If ControlMain.EventText8.Visible Then
            EventStr = EventStr & vbNewLine & ControlMain.EventText8.Text.Replace(vbLf, " ").Replace(vbCr, " ") & ": " & Str8
        End If

        Return EventStr
    End Function

End Class
