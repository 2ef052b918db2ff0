Partial Public Class D4TSetup
    Inherits System.Windows.Forms.Form

    Private Sub UnitsTxBx16_TextChanged(sender As Object, e As EventArgs)
        ' The test matches the whole text exactly and case-sensitively, so "f", " F", "FF" or an
        ' empty box stay as typed, while "F" becomes "°F".
        If UnitsTxBx16.Text = "F" Or UnitsTxBx16.Text = "C" Then
            ' If this handler is attached, assigning Text raises TextChanged again for this box.
            ' The second pass sees "°F" instead of "F", so the rewrite happens once and cannot
            ' loop.
            UnitsTxBx16.Text = Chr(176) + UnitsTxBx16.Text
        End If
    End Sub

    Private Sub UnitsTxBx17_TextChanged(sender As Object, e As EventArgs)
        If UnitsTxBx17.Text = "F" Or UnitsTxBx17.Text = "C" Then
            UnitsTxBx17.Text = Chr(176) + UnitsTxBx17.Text
        End If
    End Sub

    Private Sub UnitsTxBx18_TextChanged(sender As Object, e As EventArgs)
        If UnitsTxBx18.Text = "F" Or UnitsTxBx18.Text = "C" Then
            UnitsTxBx18.Text = Chr(176) + UnitsTxBx18.Text
        End If
    End Sub

    Private Sub UnitsTxBx19_TextChanged(sender As Object, e As EventArgs)
        If UnitsTxBx19.Text = "F" Or UnitsTxBx19.Text = "C" Then
            UnitsTxBx19.Text = Chr(176) + UnitsTxBx19.Text
        End If
    End Sub

    Private Sub UnitsTxBx20_TextChanged(sender As Object, e As EventArgs)
        If UnitsTxBx20.Text = "F" Or UnitsTxBx20.Text = "C" Then
            UnitsTxBx20.Text = Chr(176) + UnitsTxBx20.Text
        End If
    End Sub

    Private Sub UnitsTxBx21_TextChanged(sender As Object, e As EventArgs)
        If UnitsTxBx21.Text = "F" Or UnitsTxBx21.Text = "C" Then
            UnitsTxBx21.Text = Chr(176) + UnitsTxBx21.Text
        End If
    End Sub

    Private Sub UnitsTxBx22_TextChanged(sender As Object, e As EventArgs)
        If UnitsTxBx22.Text = "F" Or UnitsTxBx22.Text = "C" Then
            UnitsTxBx22.Text = Chr(176) + UnitsTxBx22.Text
        End If
    End Sub

    Private Sub UnitsTxBx23_TextChanged(sender As Object, e As EventArgs)
        If UnitsTxBx23.Text = "F" Or UnitsTxBx23.Text = "C" Then
            UnitsTxBx23.Text = Chr(176) + UnitsTxBx23.Text
        End If
    End Sub

    Private Sub UnitsTxBx24_TextChanged(sender As Object, e As EventArgs)
        If UnitsTxBx24.Text = "F" Or UnitsTxBx24.Text = "C" Then
            ' Like the other eight, this leaves text that already starts with the degree sign
            ' untouched, so setting the box to "°C" directly keeps it as is.
            UnitsTxBx24.Text = Chr(176) + UnitsTxBx24.Text
        End If
    End Sub

End Class
