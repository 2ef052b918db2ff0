Imports System.IO
Imports System.Windows.Forms

Partial Public Class Variables
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Puts every variable control into drag-ready form: the SizeAll cursor shows it can be moved.
    ''' The value boxes become read-only so clicks during layout editing cannot change their text.
    ''' </summary>
    Private Sub EnableLabelInteraction()
        For Each ctrl In _varNameLabels
            If ctrl IsNot Nothing Then ctrl.Cursor = Cursors.SizeAll
        Next
        For Each ctrl In _varDigNameLabels
            If ctrl IsNot Nothing Then ctrl.Cursor = Cursors.SizeAll
        Next
        For Each ctrl In _varValueTextBoxes
            If ctrl IsNot Nothing Then
                ctrl.Cursor = Cursors.SizeAll
                ctrl.ReadOnly = True
            End If
        Next

        For Each ctrl In _varCheckBoxes
            If ctrl IsNot Nothing Then ctrl.Cursor = Cursors.SizeAll
        Next


        ' Moves keyboard focus off any value box that may have held it.
        TabControl1.Focus()
    End Sub

    Private Sub EditMenu_Click(sender As Object, e As EventArgs) Handles EditMenu.Click

        ' After each toggle, HideFlag is always the inverse of EditMode, and isEditMode always
        ' equals it.
        EditMode = Not EditMode
        HideFlag = Not EditMode
        isEditMode = EditMode
        If EditMode Then

            EnableLabelInteraction()
            ' Forces the visible tab to repaint in the new mode. This needs a selected tab,
            ' because SelectedTab being Nothing would throw here.
            TabControl1.SelectedTab.Invalidate()
        Else
            DisableLabelInteraction()
            ' Leaving edit mode also drops the current selection, so FontMenu_Click then shows its
            ' prompt until something is selected again.
            ClearSelection()
            TabControl1.SelectedTab.Invalidate()

        End If
    End Sub

    Private Sub FontMenu_Click(sender As Object, e As EventArgs) Handles FontMenu.Click
        'font change
        If SelectedLabel IsNot Nothing Then
            ' Seeding the dialog with the control's current font makes it open on that font. Only
            ' OK applies the choice; Cancel leaves the font untouched.
            FontDialog1.Font = SelectedLabel.Font
            If FontDialog1.ShowDialog() = DialogResult.OK Then
                SelectedLabel.Font = FontDialog1.Font
            End If
        Else
            MessageBox.Show("Please enter Edit Mode and select a control first.")
        End If
    End Sub

    Private Sub SaveMenu_Click(sender As Object, e As EventArgs) Handles SaveMenu.Click
        'save variables layout
        Try

            ' Edit mode is turned off before positions are read, so the saved layout is the one
            ' shown after the controls return to normal use.
            EditMode = False
            HideFlag = Not EditMode
            isEditMode = False
            DisableLabelInteraction()

            ' Window size and position are copied into SetupInfoTemp so they are written in the
            ' same file as the item layout.
            SetupInfoTemp.VarFormH = Me.Height
            SetupInfoTemp.VarFormW = Me.Width
            SetupInfoTemp.VarFormLeft = Me.Left
            SetupInfoTemp.VarFormTop = Me.Top

            ' The loop maps array index to variable number. For example, i = 0 gives varNum 1 and
            ' i = 15 gives varNum 16. Exactly one label and value pair is saved per variable,
            ' chosen by the visibility test below.
            For i = 0 To 15
                Dim varNum As Integer = i + 1

                ' If the digital label is visible, its position and the checkbox's are stored.
                ' Otherwise the name label and text box are stored in the same slots. Visible also
                ' reads False while a parent container is hidden, so that case falls to the
                ' text-box branch.
                If _varDigNameLabels(i).Visible = True Then
                    ' CInt rounds the point size to the nearest integer, with halves going to
                    ' even. For example, 9.75 becomes 10 and 8.5 becomes 8, so fractional sizes
                    ' chosen in the font dialog do not survive a save.
                    SetVarFontSize(varNum, CInt(_varDigNameLabels(i).Font.Size))
                    SetVarLeftPos(varNum, _varDigNameLabels(i).Left)
                    SetVarTopPos(varNum, _varDigNameLabels(i).Top)

                    ' The checkbox's font and position are saved in the same value slots that the
                    ' text-box branch uses, so the file does not record which kind of control they
                    ' came from.
                    SetVarValueFontSize(varNum, CInt(_varCheckBoxes(i).Font.Size))
                    SetVarValueLeftPos(varNum, _varCheckBoxes(i).Left)
                    SetVarValueTopPos(varNum, _varCheckBoxes(i).Top)

                Else
                    SetVarFontSize(varNum, CInt(_varNameLabels(i).Font.Size))
                    SetVarLeftPos(varNum, _varNameLabels(i).Left)
                    SetVarTopPos(varNum, _varNameLabels(i).Top)

                    SetVarValueFontSize(varNum, CInt(_varValueTextBoxes(i).Font.Size))
                    SetVarValueLeftPos(varNum, _varValueTextBoxes(i).Left)
                    SetVarValueTopPos(varNum, _varValueTextBoxes(i).Top)
                End If
            Next

            ' The folder is created when missing before the write. CreateDirectory also builds any
            ' missing parent folders.
            Dim currentPath As String = IO.Path.Combine(CStr(folderPath), FileName)
            If Not IO.Directory.Exists(CStr(folderPath)) Then
                IO.Directory.CreateDirectory(CStr(folderPath))
            End If
            ' A False result from SaveXML gives a plain error message. Any exception raised
            ' anywhere in the Try, including by indexing, the directory calls or the path, reaches
            ' the Catch and shows its message instead.
            Dim result = File1.SaveXML(currentPath, SetupInfoTemp, GetType(SetupInfo))
            If Not result Then
                MessageBox.Show("Save Error!")
            End If
        Catch ex As Exception
            MessageBox.Show("Save Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes whatever SetupInfoTemp currently holds, without first copying the window bounds or
    ''' item positions into it. There is no Try here, so an I/O exception leaves the handler, and
    ''' the result of SaveXML is not checked.
    ''' </summary>
    Private Sub StartupMenu_Click(sender As Object, e As EventArgs) Handles StartupMenu.Click
        Dim currentPath As String = IO.Path.Combine(CStr(folderPath), FileName)
        If Not IO.Directory.Exists(CStr(folderPath)) Then
            IO.Directory.CreateDirectory(CStr(folderPath))
        End If
        File1.SaveXML(currentPath, SetupInfoTemp, GetType(SetupInfo))

    End Sub


    Private Sub Variables_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Finds which variable a control belongs to by reference identity across all four arrays,
    ''' returning 1 to 16, or 0 when nothing matches. A Nothing argument matches the first Nothing
    ''' slot, because Nothing Is Nothing is True.
    ''' </summary>
    Private Function GetVarNumFromControl(ctrl As Control) As Integer
        For i = 0 To 15
            If ctrl Is _varNameLabels(i) OrElse
           ctrl Is _varDigNameLabels(i) OrElse
           ctrl Is _varValueTextBoxes(i) OrElse
           ctrl Is _varCheckBoxes(i) Then
                Return i + 1
            End If
        Next
        ' Passing 0 to any of the Get functions below falls into their Case Else, so an unmatched
        ' control yields their default values.
        Return 0 ' Not found
    End Function

    ''' <summary>
    ''' Maps a variable number from 1 to 16 onto the matching numbered property of SetupInfoTemp.
    ''' Any other number, including 0 from GetVarNumFromControl, returns Nothing, so callers must
    ''' allow for a missing string.
    ''' </summary>
    Private Function GetVarText(varNum As Integer) As String
        Select Case varNum
            Case 1 : Return SetupInfoTemp.VarText1
            Case 2 : Return SetupInfoTemp.VarText2
            Case 3 : Return SetupInfoTemp.VarText3
            Case 4 : Return SetupInfoTemp.VarText4
            Case 5 : Return SetupInfoTemp.VarText5
            Case 6 : Return SetupInfoTemp.VarText6
            Case 7 : Return SetupInfoTemp.VarText7
            Case 8 : Return SetupInfoTemp.VarText8
            Case 9 : Return SetupInfoTemp.VarText9
            Case 10 : Return SetupInfoTemp.VarText10
            Case 11 : Return SetupInfoTemp.VarText11
            Case 12 : Return SetupInfoTemp.VarText12
            Case 13 : Return SetupInfoTemp.VarText13
            Case 14 : Return SetupInfoTemp.VarText14
            Case 15 : Return SetupInfoTemp.VarText15
            Case 16 : Return SetupInfoTemp.VarText16
            Case Else : Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Same mapping for the type setting, returned as Object. Out-of-range numbers give Nothing.
    ''' </summary>
    Private Function GetVarType(varNum As Integer) As Object
        Select Case varNum
            Case 1 : Return SetupInfoTemp.Var1Type
            Case 2 : Return SetupInfoTemp.Var2Type
            Case 3 : Return SetupInfoTemp.Var3Type
            Case 4 : Return SetupInfoTemp.Var4Type
            Case 5 : Return SetupInfoTemp.Var5Type
            Case 6 : Return SetupInfoTemp.Var6Type
            Case 7 : Return SetupInfoTemp.Var7Type
            Case 8 : Return SetupInfoTemp.Var8Type
            Case 9 : Return SetupInfoTemp.Var9Type
            Case 10 : Return SetupInfoTemp.Var10Type
            Case 11 : Return SetupInfoTemp.Var11Type
            Case 12 : Return SetupInfoTemp.Var12Type
            Case 13 : Return SetupInfoTemp.Var13Type
            Case 14 : Return SetupInfoTemp.Var14Type
            Case 15 : Return SetupInfoTemp.Var15Type
            Case 16 : Return SetupInfoTemp.Var16Type
            Case Else : Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' Reads the per-variable checkbox flag. Numbers outside 1 to 16 give False, which cannot be
    ''' told apart from a stored False.
    ''' </summary>
    Private Function GetVarCkBx(varNum As Integer) As Boolean
        Select Case varNum
            Case 1 : Return SetupInfoTemp.VarButton1
            Case 2 : Return SetupInfoTemp.VarButton2
            Case 3 : Return SetupInfoTemp.VarButton3
            Case 4 : Return SetupInfoTemp.VarButton4
            Case 5 : Return SetupInfoTemp.VarButton5
            Case 6 : Return SetupInfoTemp.VarButton6
            Case 7 : Return SetupInfoTemp.VarButton7
            Case 8 : Return SetupInfoTemp.VarButton8
            Case 9 : Return SetupInfoTemp.VarButton9
            Case 10 : Return SetupInfoTemp.VarButton10
            Case 11 : Return SetupInfoTemp.VarButton11
            Case 12 : Return SetupInfoTemp.VarButton12
            Case 13 : Return SetupInfoTemp.VarButton13
            Case 14 : Return SetupInfoTemp.VarButton14
            Case 15 : Return SetupInfoTemp.VarButton15
            Case 16 : Return SetupInfoTemp.VarButton16
            Case Else : Return False
        End Select
    End Function

    ''' <summary>
    ''' Reads the per-variable read-only flag for the checkbox. Out-of-range numbers give False, the
    ''' same as a stored False.
    ''' </summary>
    Private Function GetVarReadOnlyCkBx(varNum As Integer) As Boolean
        Select Case varNum
            Case 1 : Return SetupInfoTemp.VarReadOnlyCkBx1
            Case 2 : Return SetupInfoTemp.VarReadOnlyCkBx2
            Case 3 : Return SetupInfoTemp.VarReadOnlyCkBx3
            Case 4 : Return SetupInfoTemp.VarReadOnlyCkBx4
            Case 5 : Return SetupInfoTemp.VarReadOnlyCkBx5
            Case 6 : Return SetupInfoTemp.VarReadOnlyCkBx6
            Case 7 : Return SetupInfoTemp.VarReadOnlyCkBx7
            Case 8 : Return SetupInfoTemp.VarReadOnlyCkBx8
            Case 9 : Return SetupInfoTemp.VarReadOnlyCkBx9
            Case 10 : Return SetupInfoTemp.VarReadOnlyCkBx10
            Case 11 : Return SetupInfoTemp.VarReadOnlyCkBx11
            Case 12 : Return SetupInfoTemp.VarReadOnlyCkBx12
            Case 13 : Return SetupInfoTemp.VarReadOnlyCkBx13
            Case 14 : Return SetupInfoTemp.VarReadOnlyCkBx14
            Case 15 : Return SetupInfoTemp.VarReadOnlyCkBx15
            Case 16 : Return SetupInfoTemp.VarReadOnlyCkBx16
            Case Else : Return False
        End Select
    End Function
    ''' <summary>
    ''' Returns the stored color as a string. Out-of-range numbers give Nothing, so any parsing by a
    ''' caller must handle that case.
    ''' </summary>
    Private Function GetVarColor(varNum As Integer) As String
        Select Case varNum
            Case 1 : Return SetupInfoTemp.VarColor1
            Case 2 : Return SetupInfoTemp.VarColor2
            Case 3 : Return SetupInfoTemp.VarColor3
            Case 4 : Return SetupInfoTemp.VarColor4
            Case 5 : Return SetupInfoTemp.VarColor5
            Case 6 : Return SetupInfoTemp.VarColor6
            Case 7 : Return SetupInfoTemp.VarColor7
            Case 8 : Return SetupInfoTemp.VarColor8
            Case 9 : Return SetupInfoTemp.VarColor9
            Case 10 : Return SetupInfoTemp.VarColor10
            Case 11 : Return SetupInfoTemp.VarColor11
            Case 12 : Return SetupInfoTemp.VarColor12
            Case 13 : Return SetupInfoTemp.VarColor13
            Case 14 : Return SetupInfoTemp.VarColor14
            Case 15 : Return SetupInfoTemp.VarColor15
            Case 16 : Return SetupInfoTemp.VarColor16
            Case Else : Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Returns the stored analog setting as a string, or Nothing when the number is not from 1 to
    ''' 16.
    ''' </summary>
    Private Function GetVarAnalog(varNum As Integer) As String
        Select Case varNum
            Case 1 : Return SetupInfoTemp.VarAnalog1
            Case 2 : Return SetupInfoTemp.VarAnalog2
            Case 3 : Return SetupInfoTemp.VarAnalog3
            Case 4 : Return SetupInfoTemp.VarAnalog4
            Case 5 : Return SetupInfoTemp.VarAnalog5
            Case 6 : Return SetupInfoTemp.VarAnalog6
            Case 7 : Return SetupInfoTemp.VarAnalog7
            Case 8 : Return SetupInfoTemp.VarAnalog8
            Case 9 : Return SetupInfoTemp.VarAnalog9
            Case 10 : Return SetupInfoTemp.VarAnalog10
            Case 11 : Return SetupInfoTemp.VarAnalog11
            Case 12 : Return SetupInfoTemp.VarAnalog12
            Case 13 : Return SetupInfoTemp.VarAnalog13
            Case 14 : Return SetupInfoTemp.VarAnalog14
            Case 15 : Return SetupInfoTemp.VarAnalog15
            Case 16 : Return SetupInfoTemp.VarAnalog16
            Case Else : Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Unlike its neighbors, this reads from ControlMain rather than SetupInfoTemp. An out-of-range
    ''' number returns 0, the same as a stored address of 0.
    ''' </summary>
    Private Function GetVarAddr(varNum As Integer) As Integer
        Select Case varNum
            Case 1 : Return ControlMain.VarAddr1
            Case 2 : Return ControlMain.VarAddr2
            Case 3 : Return ControlMain.VarAddr3
            Case 4 : Return ControlMain.VarAddr4
            Case 5 : Return ControlMain.VarAddr5
            Case 6 : Return ControlMain.VarAddr6
            Case 7 : Return ControlMain.VarAddr7
            Case 8 : Return ControlMain.VarAddr8
            Case 9 : Return ControlMain.VarAddr9
            Case 10 : Return ControlMain.VarAddr10
            Case 11 : Return ControlMain.VarAddr11
            Case 12 : Return ControlMain.VarAddr12
            Case 13 : Return ControlMain.VarAddr13
            Case 14 : Return ControlMain.VarAddr14
            Case 15 : Return ControlMain.VarAddr15
            Case 16 : Return ControlMain.VarAddr16
            Case Else : Return 0
        End Select
    End Function

    ''' <summary>
    ''' Returns the saved left position that SaveMenu_Click records through SetVarLeftPos. It gives
    ''' 0 for numbers outside 1 to 16, which places an item at the left edge.
    ''' </summary>
    Private Function GetVarLeftPos(varNum As Integer) As Integer
        Select Case varNum
            Case 1 : Return SetupInfoTemp.VarLeftPos1
            Case 2 : Return SetupInfoTemp.VarLeftPos2
            Case 3 : Return SetupInfoTemp.VarLeftPos3
            Case 4 : Return SetupInfoTemp.VarLeftPos4
            Case 5 : Return SetupInfoTemp.VarLeftPos5
            Case 6 : Return SetupInfoTemp.VarLeftPos6
            Case 7 : Return SetupInfoTemp.VarLeftPos7
            Case 8 : Return SetupInfoTemp.VarLeftPos8
            Case 9 : Return SetupInfoTemp.VarLeftPos9
            Case 10 : Return SetupInfoTemp.VarLeftPos10
            Case 11 : Return SetupInfoTemp.VarLeftPos11
            Case 12 : Return SetupInfoTemp.VarLeftPos12
            Case 13 : Return SetupInfoTemp.VarLeftPos13
            Case 14 : Return SetupInfoTemp.VarLeftPos14
            Case 15 : Return SetupInfoTemp.VarLeftPos15
            Case 16 : Return SetupInfoTemp.VarLeftPos16
            Case Else : Return 0
        End Select
    End Function

    ''' <summary>
    ''' Returns the saved top position, the counterpart of SetVarTopPos. It gives 0 out of range,
    ''' which places an item at the top edge.
    ''' </summary>
    Private Function GetVarTopPos(varNum As Integer) As Integer
        Select Case varNum
            Case 1 : Return SetupInfoTemp.VarTopPos1
            Case 2 : Return SetupInfoTemp.VarTopPos2
            Case 3 : Return SetupInfoTemp.VarTopPos3
            Case 4 : Return SetupInfoTemp.VarTopPos4
            Case 5 : Return SetupInfoTemp.VarTopPos5
            Case 6 : Return SetupInfoTemp.VarTopPos6
            Case 7 : Return SetupInfoTemp.VarTopPos7
            Case 8 : Return SetupInfoTemp.VarTopPos8
            Case 9 : Return SetupInfoTemp.VarTopPos9
            Case 10 : Return SetupInfoTemp.VarTopPos10
            Case 11 : Return SetupInfoTemp.VarTopPos11
            Case 12 : Return SetupInfoTemp.VarTopPos12
            Case 13 : Return SetupInfoTemp.VarTopPos13
            Case 14 : Return SetupInfoTemp.VarTopPos14
            Case 15 : Return SetupInfoTemp.VarTopPos15
            Case 16 : Return SetupInfoTemp.VarTopPos16
            Case Else : Return 0
        End Select
    End Function


    ''' <summary>
    ''' Returns the saved whole-number font size recorded by SetVarFontSize. It gives 0 out of
    ''' range, so a caller building a Font from it must guard against a zero size, which Font
    ''' rejects.
    ''' </summary>
    Private Function GetVarFontSize(varNum As Integer) As Integer
        Select Case varNum
            Case 1 : Return SetupInfoTemp.VarFontSize1
            Case 2 : Return SetupInfoTemp.VarFontSize2
            Case 3 : Return SetupInfoTemp.VarFontSize3
            Case 4 : Return SetupInfoTemp.VarFontSize4
            Case 5 : Return SetupInfoTemp.VarFontSize5
            Case 6 : Return SetupInfoTemp.VarFontSize6
            Case 7 : Return SetupInfoTemp.VarFontSize7
            Case 8 : Return SetupInfoTemp.VarFontSize8
            Case 9 : Return SetupInfoTemp.VarFontSize9
            Case 10 : Return SetupInfoTemp.VarFontSize10
            Case 11 : Return SetupInfoTemp.VarFontSize11
            Case 12 : Return SetupInfoTemp.VarFontSize12
            Case 13 : Return SetupInfoTemp.VarFontSize13
            Case 14 : Return SetupInfoTemp.VarFontSize14
            Case 15 : Return SetupInfoTemp.VarFontSize15
            Case 16 : Return SetupInfoTemp.VarFontSize16
            Case Else : Return 0
        End Select
    End Function


End Class
