Imports Profile.Utility.ThemeManager

''' <summary>
''' Checks the typed password when Login is pressed and uses the dialog's own title as the key for
''' which screen to open. A caller must set the title before the click. "Password A" leads to Setup,
''' and "Password 1" to "Password 50" lead to ISetupEdit1 to ISetupEdit50. Load themes the window
''' and empties the box. The click handler then reads the box, checks it against the accepted values
''' and shows the chosen form.
''' </summary>
Public Class Password
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

    End Sub

    ''' <summary>
    ''' The text is read once into a local, so both branches judge the same value. The title, not
    ''' any field, decides the branch, so a dialog left with its designer title "Password" takes the
    ''' numbered branch.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim password As String = TextBox1.Text
        ' This branch keeps its own copy of the three accepted values instead of calling
        ' IsKnownPassword, so changing the accepted set means editing both places.
        If Me.Text = "Password A" Then
            Select Case password
                Case "oem1234"
                    Setup.Show()
                Case "user1234"
                    Setup.Show()
                Case "solvotix"
                    Setup.Show()
                Case Else
                    ' Unlike the numbered branch, this path does not return here: control leaves
                    ' the Select and reaches the Close at the end, so the dialog still closes
                    ' after a rejected entry.
                    MsgBox("Passord in Invalid", MsgBoxStyle.Critical, "Information")
            End Select

        Else
            ' The numbered branch validates first and exits early, so none of the fifty cases
            ' below needs its own check. A rejected entry shows the message, closes the dialog and
            ' returns before any edit screen is touched.
            If Not IsKnownPassword(password) Then
                MsgBox("Passord in Invalid", MsgBoxStyle.Critical, "Information")
                Me.Close()
                Return
            End If
            ' Matching is by exact title text. For example, title "Password 7" with an accepted
            ' entry sets ISetupEdit7's title to "Edit Setup 7", shows it, then falls to the Close
            ' below. A title matching no case, such as "Password 51", opens nothing yet still
            ' closes.
            Select Case Me.Text
                Case "Password 1"
                    ' The target's title is set before Show, so the edit screen already carries
                    ' its number when it first appears.
                    ISetupEdit1.Text = "Edit Setup 1"
                    ISetupEdit1.Show()
                Case "Password 2"
                    ISetupEdit2.Text = "Edit Setup 2"
                    ISetupEdit2.Show()
                Case "Password 3"
                    ISetupEdit3.Text = "Edit Setup 3"
                    ISetupEdit3.Show()
                Case "Password 4"
                    ISetupEdit4.Text = "Edit Setup 4"
                    ISetupEdit4.Show()
                Case "Password 5"
                    ISetupEdit5.Text = "Edit Setup 5"
                    ISetupEdit5.Show()
                Case "Password 6"
                    ISetupEdit6.Text = "Edit Setup 6"
                    ISetupEdit6.Show()
                Case "Password 7"
                    ISetupEdit7.Text = "Edit Setup 7"
                    ISetupEdit7.Show()
                Case "Password 8"
                    ISetupEdit8.Text = "Edit Setup 8"
                    ISetupEdit8.Show()
                Case "Password 9"
                    ISetupEdit9.Text = "Edit Setup 9"
                    ISetupEdit9.Show()
                Case "Password 10"
                    ISetupEdit10.Text = "Edit Setup 10"
                    ISetupEdit10.Show()
                Case "Password 11"
                    ISetupEdit11.Text = "Edit Setup 11"
                    ISetupEdit11.Show()
                Case "Password 12"
                    ISetupEdit12.Text = "Edit Setup 12"
                    ISetupEdit12.Show()
                Case "Password 13"
                    ISetupEdit13.Text = "Edit Setup 13"
                    ISetupEdit13.Show()
                Case "Password 14"
                    ISetupEdit14.Text = "Edit Setup 14"
                    ISetupEdit14.Show()
                Case "Password 15"
                    ISetupEdit15.Text = "Edit Setup 15"
                    ISetupEdit15.Show()
                Case "Password 16"
                    ISetupEdit16.Text = "Edit Setup 16"
                    ISetupEdit16.Show()
                Case "Password 17"
                    ISetupEdit17.Text = "Edit Setup 17"
                    ISetupEdit17.Show()
                Case "Password 18"
                    ISetupEdit18.Text = "Edit Setup 18"
                    ISetupEdit18.Show()
                Case "Password 19"
                    ISetupEdit19.Text = "Edit Setup 19"
                    ISetupEdit19.Show()
                Case "Password 20"
                    ISetupEdit20.Text = "Edit Setup 20"
                    ISetupEdit20.Show()
                Case "Password 21"
                    ISetupEdit21.Text = "Edit Setup 21"
                    ISetupEdit21.Show()
                Case "Password 22"
                    ISetupEdit22.Text = "Edit Setup 22"
                    ISetupEdit22.Show()
                Case "Password 23"
                    ISetupEdit23.Text = "Edit Setup 23"
                    ISetupEdit23.Show()
                Case "Password 24"
                    ISetupEdit24.Text = "Edit Setup 24"
                    ISetupEdit24.Show()
                Case "Password 25"
                    ISetupEdit25.Text = "Edit Setup 25"
                    ISetupEdit25.Show()
                Case "Password 26"
                    ISetupEdit26.Text = "Edit Setup 26"
                    ISetupEdit26.Show()
                Case "Password 27"
                    ISetupEdit27.Text = "Edit Setup 27"
                    ISetupEdit27.Show()
                Case "Password 28"
                    ISetupEdit28.Text = "Edit Setup 28"
                    ISetupEdit28.Show()
                Case "Password 29"
                    ISetupEdit29.Text = "Edit Setup 29"
                    ISetupEdit29.Show()
                Case "Password 30"
                    ISetupEdit30.Text = "Edit Setup 30"
                    ISetupEdit30.Show()
                Case "Password 31"
                    ISetupEdit31.Text = "Edit Setup 31"
                    ISetupEdit31.Show()
                Case "Password 32"
                    ISetupEdit32.Text = "Edit Setup 32"
                    ISetupEdit32.Show()
                Case "Password 33"
                    ISetupEdit33.Text = "Edit Setup 33"
                    ISetupEdit33.Show()
                Case "Password 34"
                    ISetupEdit34.Text = "Edit Setup 34"
                    ISetupEdit34.Show()
                Case "Password 35"
                    ISetupEdit35.Text = "Edit Setup 35"
                    ISetupEdit35.Show()
                Case "Password 36"
                    ISetupEdit36.Text = "Edit Setup 36"
                    ISetupEdit36.Show()
                Case "Password 37"
                    ISetupEdit37.Text = "Edit Setup 37"
                    ISetupEdit37.Show()
                Case "Password 38"
                    ISetupEdit38.Text = "Edit Setup 38"
                    ISetupEdit38.Show()
                Case "Password 39"
                    ISetupEdit39.Text = "Edit Setup 39"
                    ISetupEdit39.Show()
                Case "Password 40"
                    ISetupEdit40.Text = "Edit Setup 40"
                    ISetupEdit40.Show()
                Case "Password 41"
                    ISetupEdit41.Text = "Edit Setup 41"
                    ISetupEdit41.Show()
                Case "Password 42"
                    ISetupEdit42.Text = "Edit Setup 42"
                    ISetupEdit42.Show()
                Case "Password 43"
                    ISetupEdit43.Text = "Edit Setup 43"
                    ISetupEdit43.Show()
                Case "Password 44"
                    ISetupEdit44.Text = "Edit Setup 44"
                    ISetupEdit44.Show()
                Case "Password 45"
                    ISetupEdit45.Text = "Edit Setup 45"
                    ISetupEdit45.Show()
                Case "Password 46"
                    ISetupEdit46.Text = "Edit Setup 46"
                    ISetupEdit46.Show()
                Case "Password 47"
                    ISetupEdit47.Text = "Edit Setup 47"
                    ISetupEdit47.Show()
                Case "Password 48"
                    ISetupEdit48.Text = "Edit Setup 48"
                    ISetupEdit48.Show()
                Case "Password 49"
                    ISetupEdit49.Text = "Edit Setup 49"
                    ISetupEdit49.Show()
                Case "Password 50"
                    ISetupEdit50.Text = "Edit Setup 50"
                    ISetupEdit50.Show()
            End Select
        End If
        ' Reached after every path except the early Return above, so each click either opens one
        ' screen or shows the message, and the dialog closes either way.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Returns True only for the three literal values; anything else, including an empty box, gives
    ''' False.
    ''' </summary>
    Private Function IsKnownPassword(password As String) As Boolean
        Select Case password
            Case "oem1234", "user1234", "solvotix"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Load runs before the user can type, so the window is raised above others and themed before
    ''' the first keystroke.
    ''' </summary>
    Private Sub Password_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.TopMost = True
        ThemeManager.ApplyTheme(Me, Nothing)

        ' The designer gives the box the starting text "Password", so it is cleared here. Without
        ' this, pressing Login at once would submit that placeholder.
        TextBox1.Text = ""
    End Sub
End Class
