''' <summary>
''' The on-screen keypad. A caller clears Display1, shows the keypad modally and reads Display1
''' afterwards: Enter keeps what was typed, Cancel (or closing the window) leaves Display1 empty,
''' which callers take as "no entry". The box also takes typing from a real keyboard.
''' </summary>
Public Class Keyboard1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Display1 As New TextBox

    Public Sub New()
        Me.Text = "Keypad"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(260, 330)
        Display1.Font = New Font("Microsoft Sans Serif", 16.0!)
        Display1.SetBounds(10, 10, 240, 32)
        Me.Controls.Add(Display1)
        Dim Keys() As String = {"7", "8", "9", "4", "5", "6", "1", "2", "3", "-", "0", ".", "Clear", "Cancel", "Enter"}
        For i = 0 To Keys.Length - 1
            Dim Key As New Button With {.Text = Keys(i), .Font = New Font("Microsoft Sans Serif", 12.0!)}
            Key.SetBounds(10 + (i Mod 3) * 82, 52 + (i \ 3) * 54, 76, 48)
            AddHandler Key.Click, AddressOf Key_Click
            Me.Controls.Add(Key)
            If Keys(i) = "Enter" Then Me.AcceptButton = Key
            If Keys(i) = "Cancel" Then Me.CancelButton = Key
        Next
    End Sub

    Private Sub Key_Click(sender As Object, e As EventArgs)
        Select Case CType(sender, Button).Text
            Case "Clear"
                Display1.Text = ""
            Case "Cancel"
                Display1.Text = ""
                Me.DialogResult = DialogResult.Cancel
            Case "Enter"
                Me.DialogResult = DialogResult.OK
            Case Else
                Display1.SelectedText = CType(sender, Button).Text
        End Select
        Display1.Focus()
    End Sub

    Private Sub Keyboard1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult <> DialogResult.OK Then Display1.Text = ""
    End Sub

    Private Sub Keyboard1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Display1.Focus()
        Display1.SelectAll()
    End Sub
End Class
