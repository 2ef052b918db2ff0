Partial Public Class InitializeControls

    ''' <summary>
    ''' Packs a colour's red, green and blue bytes into one 0xRRGGBB integer, dropping alpha.
    ''' </summary>
    Private Shared Function ColorToChartDirectorInt(c As Color) As Integer
        ' For example, R=255, G=128, B=0 gives 16711680 + 32768 + 0 = 16744448.
        Return c.R * 65536 + c.G * 256 + c.B
    End Function

    ''' <summary>
    ''' Shows each pen's saved colour (SetupInfo.Color1, Color2, ...) on the graph setup form's
    ''' colour button of the same number (PenColorBtn1, PenColorBtn2, ...). A pen with no saved
    ''' colour keeps its button as it is.
    ''' </summary>
    Public Shared Sub Setit(ByVal ControlMain As Main1, ByVal SetupGraph As SetupGraph, ByVal SetupInfoTemp As SetupInfo, ByVal Menus As MenuMgr)
        Dim i As Integer = 1
        Do
            Dim Saved = GetType(SetupInfo).GetProperty("Color" & i)
            Dim Button = GetType(SetupGraph).GetProperty("PenColorBtn" & i, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
            If Saved Is Nothing OrElse Button Is Nothing Then Exit Sub
            Dim Text As String = CStr(Saved.GetValue(SetupInfoTemp))
            If Not String.IsNullOrEmpty(Text) Then CType(Button.GetValue(SetupGraph), Control).BackColor = ConvertStringToColor.Convert(Text)
            i += 1
        Loop
    End Sub

End Class
