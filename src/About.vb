''' <summary>
''' Rescales the form when the OS version is not 6.1 and the DisplayScale menu setting is off, then
''' shows the current version and either the decrypted registered name and company or a demo notice.
''' </summary>
Public Class About
    Private Sub About_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Dim VerOS As System.Version = Environment.OSVersion.Version 'Version of the operating system.
            If Not ((VerOS.Major = 6 And VerOS.Minor = 1) Or MainStartup.Menus.DisplayScale = True) Then
                FormScaler.ScaleForm(Me)
            End If
            Version.Text = GlobalVariables.Version
            ' Column 1 of the first CodeTable row must decrypt to exactly "True" for the licensed
            ' view. Any other value, or an empty table, shows the demo notice.
            If MainStartup.CodeTable.Rows.Count > 0 AndAlso User.Decrypt(MainStartup.CodeTable.Rows(0).Item(1)) = "True" Then
                Name1.Visible = True
                Company1.Visible = True
                Paid.Visible = True
                Paid.Text = "Single Paid License" & vbCrLf & "Registered To:"
                Name1.Text = User.Decrypt(MainStartup.CodeTable.Rows(0).Item(2))
                Company1.Text = User.Decrypt(MainStartup.CodeTable.Rows(0).Item(3))

                Name1.Visible = True
                Company1.Visible = True
            Else
                Name1.Visible = False
                Company1.Visible = False
                Paid.Visible = True
                Paid.Text = "Demo Version"
            End If
        Catch ex As Exception
            ' Any exception is shown as its message. Labels set before the failure keep their new
            ' text, and the rest keep their designer text.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub Name1_Click(sender As Object, e As EventArgs) Handles Name1.Click

    End Sub
End Class
