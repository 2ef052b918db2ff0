Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    Private Function GetTimeDisplayForIndexAdvanced(ByVal dataIndex As Integer) As String
    End Function

    Private Function TryGetSingleDateTime(ByVal dataIndex As Integer, ByRef resultTime As DateTime) As Boolean
    End Function

    Private Sub UpdateTrackBarForCurrentMode()

    End Sub

    ''' <summary>
    ''' The Handles clause connects this method to the Click event of BatchMapMenuItem, so that menu
    ''' item runs it whatever the method is called; the panel's own Name picks which of the fifty
    ''' numbered barcode map windows opens.
    ''' </summary>
    Private Sub MapProductIDToProfileSetupMenuItem_Click(sender As Object, e As EventArgs) Handles BatchMapMenuItem.Click

        ' Me.Name is the runtime Name of this placed control, not its type, so each panel must be
        ' named ControlMain1 through ControlMain50. Under the default Option Compare Binary the
        ' match is exact, so a different case, padding such as ControlMain07, or a renamed panel
        ' matches nothing. With no Case Else the click then does nothing.
        Select Case Me.Name
            ' Each branch pairs panel N with window IBarcodeMapN and sets the title before Show,
            ' so the window first appears already carrying its station number; for example, a
            ' panel named ControlMain1 titles IBarcodeMap1 as Barcode Map Setup 1 and then shows
            ' it.
            Case "ControlMain1"
                IBarcodeMap1.Text = "Barcode Map Setup 1"
                IBarcodeMap1.Show()
            Case "ControlMain2"
                IBarcodeMap2.Text = "Barcode Map Setup 2"
                IBarcodeMap2.Show()
            Case "ControlMain3"
                IBarcodeMap3.Text = "Barcode Map Setup 3"
                IBarcodeMap3.Show()
            Case "ControlMain4"
                IBarcodeMap4.Text = "Barcode Map Setup 4"
                IBarcodeMap4.Show()
            Case "ControlMain5"
                IBarcodeMap5.Text = "Barcode Map Setup 5"
                IBarcodeMap5.Show()
            Case "ControlMain6"
                IBarcodeMap6.Text = "Barcode Map Setup 6"
                IBarcodeMap6.Show()
            Case "ControlMain7"
                IBarcodeMap7.Text = "Barcode Map Setup 7"
                IBarcodeMap7.Show()
            Case "ControlMain8"
                IBarcodeMap8.Text = "Barcode Map Setup 8"
                IBarcodeMap8.Show()
            Case "ControlMain9"
                IBarcodeMap9.Text = "Barcode Map Setup 9"
                IBarcodeMap9.Show()
            ' Two-digit names are matched as whole strings, not prefixes, so ControlMain10 lands
            ' here and never in the ControlMain1 case even though it begins with that text.
            Case "ControlMain10"
                IBarcodeMap10.Text = "Barcode Map Setup 10"
                IBarcodeMap10.Show()
            Case "ControlMain11"
                IBarcodeMap11.Text = "Barcode Map Setup 11"
                IBarcodeMap11.Show()
            Case "ControlMain12"
                IBarcodeMap12.Text = "Barcode Map Setup 12"
                IBarcodeMap12.Show()
            Case "ControlMain13"
                IBarcodeMap13.Text = "Barcode Map Setup 13"
                IBarcodeMap13.Show()
            Case "ControlMain14"
                IBarcodeMap14.Text = "Barcode Map Setup 14"
                IBarcodeMap14.Show()
            Case "ControlMain15"
                IBarcodeMap15.Text = "Barcode Map Setup 15"
                IBarcodeMap15.Show()
            Case "ControlMain16"
                IBarcodeMap16.Text = "Barcode Map Setup 16"
                IBarcodeMap16.Show()
            Case "ControlMain17"
                IBarcodeMap17.Text = "Barcode Map Setup 17"
                IBarcodeMap17.Show()
            Case "ControlMain18"
                IBarcodeMap18.Text = "Barcode Map Setup 18"
                IBarcodeMap18.Show()
            Case "ControlMain19"
                IBarcodeMap19.Text = "Barcode Map Setup 19"
                IBarcodeMap19.Show()
            Case "ControlMain20"
                IBarcodeMap20.Text = "Barcode Map Setup 20"
                IBarcodeMap20.Show()
            Case "ControlMain21"
                IBarcodeMap21.Text = "Barcode Map Setup 21"
                IBarcodeMap21.Show()
            Case "ControlMain22"
                IBarcodeMap22.Text = "Barcode Map Setup 22"
                IBarcodeMap22.Show()
            Case "ControlMain23"
                IBarcodeMap23.Text = "Barcode Map Setup 23"
                IBarcodeMap23.Show()
            Case "ControlMain24"
                IBarcodeMap24.Text = "Barcode Map Setup 24"
                IBarcodeMap24.Show()
            Case "ControlMain25"
                IBarcodeMap25.Text = "Barcode Map Setup 25"
                IBarcodeMap25.Show()
            Case "ControlMain26"
                IBarcodeMap26.Text = "Barcode Map Setup 26"
                IBarcodeMap26.Show()
            Case "ControlMain27"
                IBarcodeMap27.Text = "Barcode Map Setup 27"
                IBarcodeMap27.Show()
            Case "ControlMain28"
                IBarcodeMap28.Text = "Barcode Map Setup 28"
                IBarcodeMap28.Show()
            Case "ControlMain29"
                IBarcodeMap29.Text = "Barcode Map Setup 29"
                IBarcodeMap29.Show()
            Case "ControlMain30"
                IBarcodeMap30.Text = "Barcode Map Setup 30"
                IBarcodeMap30.Show()
            Case "ControlMain31"
                IBarcodeMap31.Text = "Barcode Map Setup 31"
                IBarcodeMap31.Show()
            Case "ControlMain32"
                IBarcodeMap32.Text = "Barcode Map Setup 32"
                IBarcodeMap32.Show()
            Case "ControlMain33"
                IBarcodeMap33.Text = "Barcode Map Setup 33"
                IBarcodeMap33.Show()
            Case "ControlMain34"
                IBarcodeMap34.Text = "Barcode Map Setup 34"
                IBarcodeMap34.Show()
            Case "ControlMain35"
                IBarcodeMap35.Text = "Barcode Map Setup 35"
                IBarcodeMap35.Show()
            Case "ControlMain36"
                IBarcodeMap36.Text = "Barcode Map Setup 36"
                IBarcodeMap36.Show()
            Case "ControlMain37"
                IBarcodeMap37.Text = "Barcode Map Setup 37"
                IBarcodeMap37.Show()
            Case "ControlMain38"
                IBarcodeMap38.Text = "Barcode Map Setup 38"
                IBarcodeMap38.Show()
            Case "ControlMain39"
                IBarcodeMap39.Text = "Barcode Map Setup 39"
                IBarcodeMap39.Show()
            Case "ControlMain40"
                IBarcodeMap40.Text = "Barcode Map Setup 40"
                IBarcodeMap40.Show()
            Case "ControlMain41"
                IBarcodeMap41.Text = "Barcode Map Setup 41"
                IBarcodeMap41.Show()
            Case "ControlMain42"
                IBarcodeMap42.Text = "Barcode Map Setup 42"
                IBarcodeMap42.Show()
            Case "ControlMain43"
                IBarcodeMap43.Text = "Barcode Map Setup 43"
                IBarcodeMap43.Show()
            Case "ControlMain44"
                IBarcodeMap44.Text = "Barcode Map Setup 44"
                IBarcodeMap44.Show()
            Case "ControlMain45"
                IBarcodeMap45.Text = "Barcode Map Setup 45"
                IBarcodeMap45.Show()
            Case "ControlMain46"
                IBarcodeMap46.Text = "Barcode Map Setup 46"
                IBarcodeMap46.Show()
            Case "ControlMain47"
                IBarcodeMap47.Text = "Barcode Map Setup 47"
                IBarcodeMap47.Show()
            Case "ControlMain48"
                IBarcodeMap48.Text = "Barcode Map Setup 48"
                IBarcodeMap48.Show()
            Case "ControlMain49"
                IBarcodeMap49.Text = "Barcode Map Setup 49"
                IBarcodeMap49.Show()
            ' This is the last station handled. A panel numbered beyond 50 needs its own Case and
            ' a matching IBarcodeMap51 object, because nothing here builds the window name or
            ' title from the number.
            Case "ControlMain50"
                IBarcodeMap50.Text = "Barcode Map Setup 50"
                IBarcodeMap50.Show()

        End Select
    End Sub

    ''' <summary>
    ''' Runs on every size change of this panel, including the layout done when it is first created;
    ''' the FirstTimeLoad test keeps any work inside it from running until that flag is True.
    ''' </summary>
    Private Sub Main1_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If FirstTimeLoad = True Then

        End If
    End Sub

End Class
