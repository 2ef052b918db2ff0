Imports System.IO

Partial Public Class Setup
    Inherits System.Windows.Forms.Form

    'Save File Dialog Stuff
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        SaveFD.OverwritePrompt = True
        Dim SaveDialog As New SaveFileDialog

        ' Only .txt files are offered, matching the single line of plain text written below.
        SaveDialog.Filter = "Text File|*.txt"

        SaveDialog.Title = "Save a Configuration File"
        SaveDialog.ShowDialog()

        Dim FileName As String = ""

        ' If the operator cancels the dialog, FileName stays empty and the If below skips writing
        ' anything.
        FileName = SaveDialog.FileName
        SaveDialog.Dispose()

        If FileName <> "" Then

            ' Each value follows a ":Name:" tag, so outputs 1 and 2 come out as
            ' ":OutButton1:Used:OutButton2:Not Used", all joined into one string.
            Dim SetupsText As String = ":IPLabel:" & IPLabel.Text & ":EventText1:" & EventText1.Text & ":EventText2:" & EventText2.Text & ":EventText3:" & EventText3.Text & ":EventText4:" &
            EventText4.Text & ":EventText5:" & EventText5.Text & ":EventText6:" & EventText6.Text & ":EventText7:" & EventText7.Text & ":EventText8:" & EventText8.Text & ":OutButton1:" & OutButton1.Text & ":OutButton2:" & OutButton2.Text &
             ":OutButton3:" & OutButton3.Text & ":OutButton4:" & OutButton4.Text & ":OutButton5:" & OutButton5.Text &
            ":OutButton6:" & OutButton6.Text & ":OutButton7:" & OutButton7.Text & ":OutButton8:" & OutButton8.Text

            SetupsText = SetupsText.Replace(vbCrLf, "$")  'replace vbcrlf with something else so we have a single line of text
            ' Any failure to write, such as a read-only or locked file, is passed on out of this
            ' handler and is not reported on the form.
            Try
                Dim F As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                ' The dialog returns a full path, and Path.Combine returns a rooted second
                ' argument unchanged, so the file goes where the operator chose rather than always
                ' into My Documents.
                F = Path.Combine(F, FileName)
                'Write the text over the the file 

                My.Computer.FileSystem.WriteAllText(F, SetupsText, False)
            Catch ex As Exception
                Throw ex

            End Try

        End If
    End Sub

    ''' <summary>
    ''' Any text other than exactly "Used", including the button's starting text, turns into "Used"
    ''' on the first click, and after that each click flips between the two values.
    ''' </summary>
    Private Sub Out1Button_Click(sender As Object, e As EventArgs) Handles OutButton1.Click
        If OutButton1.Text = "Used" Then
            OutButton1.Text = "Not Used"
        Else
            OutButton1.Text = "Used"
        End If
    End Sub
    ''' <summary>
    ''' Toggles output 2 with the same rule as output 1; the other output handlers repeat it for
    ''' their own buttons.
    ''' </summary>
    Private Sub OutButton2_Click(sender As Object, e As EventArgs) Handles OutButton2.Click
        If OutButton2.Text = "Used" Then
            OutButton2.Text = "Not Used"
        Else
            OutButton2.Text = "Used"
        End If
    End Sub
    Private Sub OutButton3_Click(sender As Object, e As EventArgs) Handles OutButton3.Click
        If OutButton3.Text = "Used" Then
            OutButton3.Text = "Not Used"
        Else
            OutButton3.Text = "Used"
        End If
    End Sub
    Private Sub OutButton4_Click(sender As Object, e As EventArgs) Handles OutButton4.Click
        If OutButton4.Text = "Used" Then
            OutButton4.Text = "Not Used"
        Else
            OutButton4.Text = "Used"
        End If
    End Sub
    Private Sub OutButton5_Click(sender As Object, e As EventArgs) Handles OutButton5.Click
        If OutButton5.Text = "Used" Then
            OutButton5.Text = "Not Used"
        Else
            OutButton5.Text = "Used"
        End If
    End Sub
    Private Sub OutButton6_Click(sender As Object, e As EventArgs) Handles OutButton6.Click
        If OutButton6.Text = "Used" Then
            OutButton6.Text = "Not Used"
        Else
            OutButton6.Text = "Used"
        End If
    End Sub
    Private Sub OutButton7_Click(sender As Object, e As EventArgs) Handles OutButton7.Click
        If OutButton7.Text = "Used" Then
            OutButton7.Text = "Not Used"
        Else
            OutButton7.Text = "Used"
        End If
    End Sub
    ''' <summary>
    ''' Output 8 toggles with the same exact-text rule.
    ''' </summary>
    Private Sub OutButton8_Click(sender As Object, e As EventArgs) Handles OutButton8.Click
        If OutButton8.Text = "Used" Then
            OutButton8.Text = "Not Used"
        Else
            OutButton8.Text = "Used"
        End If
    End Sub

    Private Sub Button2_Click_1(sender As Object, e As EventArgs)
        ' Clearing the display first means that an empty result after the dialog shows nothing was
        ' entered, so the current address is kept.
        Keyboard1.Display1.Text = ""
        ' ShowDialog blocks until the keyboard closes, so the check below reads the final text.
        Keyboard1.ShowDialog()

        If Keyboard1.Display1.Text <> "" Then
            IPLabel.Text = Keyboard1.Display1.Text
        End If

    End Sub

    Private Sub Button1_Click_2(sender As Object, e As EventArgs)
        ' Closing does not save, so any changes not written with the save button are lost.
        Me.Close()
    End Sub

End Class
