Partial Public Class F4Setup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Translates a numeric slot index into the matching AxMbaxp control held by MainStartup, so
    ''' setup code can reach any of fifty fixed controls through one integer instead of naming each
    ''' field. The mapping is one to one: index n yields the member whose name ends in n. Each case
    ''' returns at once, so only an index that matches no case reaches the trailing Return.
    ''' </summary>
    Private Function GetAxMbaxpByIndex(Index As Integer) As AxMBAXPLib.AxMbaxp
        ' Index is matched against the constants 1 through 50 with no gaps. A match such as Index
        ' = 27 returns MainStartup.AxMbaxp27 immediately, without evaluating the remaining cases.
        ' Adding a fifty-first control needs a new Case here as well as the field on MainStartup.
        Select Case Index
            Case 1
                Return MainStartup.AxMbaxp1
            Case 2
                Return MainStartup.AxMbaxp2
            Case 3
                Return MainStartup.AxMbaxp3
            Case 4
                Return MainStartup.AxMbaxp4
            Case 5
                Return MainStartup.AxMbaxp5
            Case 6
                Return MainStartup.AxMbaxp6
            Case 7
                Return MainStartup.AxMbaxp7
            Case 8
                Return MainStartup.AxMbaxp8
            Case 9
                Return MainStartup.AxMbaxp9
            Case 10
                Return MainStartup.AxMbaxp10
            Case 11
                Return MainStartup.AxMbaxp11
            Case 12
                Return MainStartup.AxMbaxp12
            Case 13
                Return MainStartup.AxMbaxp13
            Case 14
                Return MainStartup.AxMbaxp14
            Case 15
                Return MainStartup.AxMbaxp15
            Case 16
                Return MainStartup.AxMbaxp16
            Case 17
                Return MainStartup.AxMbaxp17
            Case 18
                Return MainStartup.AxMbaxp18
            Case 19
                Return MainStartup.AxMbaxp19
            Case 20
                Return MainStartup.AxMbaxp20
            Case 21
                Return MainStartup.AxMbaxp21
            Case 22
                Return MainStartup.AxMbaxp22
            Case 23
                Return MainStartup.AxMbaxp23
            Case 24
                Return MainStartup.AxMbaxp24
            Case 25
                Return MainStartup.AxMbaxp25
            Case 26
                Return MainStartup.AxMbaxp26
            Case 27
                Return MainStartup.AxMbaxp27
            Case 28
                Return MainStartup.AxMbaxp28
            Case 29
                Return MainStartup.AxMbaxp29
            Case 30
                Return MainStartup.AxMbaxp30
            Case 31
                Return MainStartup.AxMbaxp31
            Case 32
                Return MainStartup.AxMbaxp32
            Case 33
                Return MainStartup.AxMbaxp33
            Case 34
                Return MainStartup.AxMbaxp34
            Case 35
                Return MainStartup.AxMbaxp35
            Case 36
                Return MainStartup.AxMbaxp36
            Case 37
                Return MainStartup.AxMbaxp37
            Case 38
                Return MainStartup.AxMbaxp38
            Case 39
                Return MainStartup.AxMbaxp39
            Case 40
                Return MainStartup.AxMbaxp40
            Case 41
                Return MainStartup.AxMbaxp41
            Case 42
                Return MainStartup.AxMbaxp42
            Case 43
                Return MainStartup.AxMbaxp43
            Case 44
                Return MainStartup.AxMbaxp44
            Case 45
                Return MainStartup.AxMbaxp45
            Case 46
                Return MainStartup.AxMbaxp46
            Case 47
                Return MainStartup.AxMbaxp47
            Case 48
                Return MainStartup.AxMbaxp48
            Case 49
                Return MainStartup.AxMbaxp49
            Case 50
                Return MainStartup.AxMbaxp50
            ' An empty Case Else lets 0, negative numbers and values above 50 leave the Select
            ' without raising an error.
            Case Else

        End Select

        ' Reached only for unmatched indices, for example 0 or 51, so callers must test the result
        ' for Nothing before using it as a control.
        Return Nothing
    End Function

End Class
