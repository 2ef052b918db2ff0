Imports System.Reflection

Partial Public Class Analog
    Inherits System.Windows.Forms.Form

    'new function to make sure all labels are displayed without overlapping eachother.
    Private Sub ConstrainAllVisibleLabels()
        ' Any exception ends the loop where it happened and is discarded, so labels already
        ' handled keep their new positions and the rest stay where they were.
        Try
            ' Collect all visible labels
            Dim visibleLabels As New List(Of Label)
            ' The same 73-label list is repeated in HideAllLabelsTemporarily and
            ' ShowAllLabelsAfterResize; a label added to the form takes part in each of these only
            ' if it is added to that list.
            Dim allLabels As Label() = {
                AInLbl11, AInLbl12, AInLbl13, AInLbl14, AInLbl21, AInLbl22, AInLbl23, AInLbl24,
                AInLbl31, AInLbl32, AInLbl33, AInLbl34, AInLbl41, AInLbl42, AInLbl43, AInLbl44,
                AInLbl51, AInLbl52, AInLbl53, AInLbl54, AInLbl61, AInLbl62, AInLbl63, AInLbl64,
                AinValueLbl11, AinValueLbl12, AinValueLbl13, AinValueLbl14, AinValueLbl21, AinValueLbl22,
                AinValueLbl23, AinValueLbl24, AinValueLbl31, AinValueLbl32, AinValueLbl33, AinValueLbl34,
                AinValueLbl41, AinValueLbl42, AinValueLbl43, AinValueLbl44, AinValueLbl51, AinValueLbl52,
                AinValueLbl53, AinValueLbl54, AinValueLbl61, AinValueLbl62, AinValueLbl63, AinValueLbl64,
                UnitLbl11, UnitLbl12, UnitLbl13, UnitLbl14, UnitLbl21, UnitLbl22, UnitLbl23, UnitLbl24,
                UnitLbl31, UnitLbl32, UnitLbl33, UnitLbl34, UnitLbl41, UnitLbl42, UnitLbl43, UnitLbl44,
                UnitLbl51, UnitLbl52, UnitLbl53, UnitLbl54, UnitLbl61, UnitLbl62, UnitLbl63, UnitLbl64,
                WELVIMEXNameLbl
            }

            ' WELVIMEXNameLbl is in the list, so the name label is spaced together with the group
            ' labels.
            For Each lbl In allLabels
                ' Control.Visible reads False when the form itself is hidden, so a call made
                ' before the form shows, or after HideAllLabelsTemporarily, finds no labels and
                ' moves nothing.
                If lbl.Visible Then
                    visibleLabels.Add(lbl)
                End If
            Next

            ' Sort by Top position for efficient layout
            visibleLabels.Sort(Function(x, y) x.Top.CompareTo(y.Top))

            ' Adjust positions to prevent overlap
            For i = 0 To visibleLabels.Count - 1
                ' List.Sort is not stable, so labels with the same Top come out in no fixed
                ' relative order, and which of them gets pushed down does not follow the array
                ' order.
                Dim currentLabel = visibleLabels(i)
                Dim newLeft = currentLabel.Left
                ' newLeft and newTop are passed to ValidateLabelBounds, and whatever values they
                ' hold after that call are the ones written back below.
                Dim newTop = currentLabel.Top

                ' Apply the bounds checking
                ValidateLabelBounds(newLeft, newTop, currentLabel.Height)

                ' Check for overlaps with previous labels in sorted order
                If i > 0 Then
                    ' The previous label was already moved in an earlier pass, so the check uses
                    ' its new Top and pushes cascade down the list.
                    Dim previousLabel = visibleLabels(i - 1)
                    ' Example: a previous label at Top 100 with Height 20 gives minTop 125; a
                    ' label at Top 110 moves to 125, while one at 130 stays. Left is never
                    ' compared, so this applies even to labels that sit side by side on one row.
                    Dim minTop = previousLabel.Top + previousLabel.Height + 5 ' 5px spacing

                    If newTop < minTop Then
                        newTop = minTop
                    End If
                End If

                ' Update position
                currentLabel.Left = newLeft
                ' Setting Top moves the label straight away, and the next pass reads this new
                ' value through previousLabel.
                currentLabel.Top = newTop
            Next

        Catch ex As Exception

        End Try
    End Sub
    ' Resize event handlers

    ''' <summary>
    ''' Marks the span of a user drag.
    ''' </summary>
    Private Sub Analog_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        isResizing = True
    End Sub

    ''' <summary>
    ''' Clears the drag flag once the user finishes resizing; a later ResizeTimer tick still runs
    ''' the overlap check.
    ''' </summary>
    Private Sub Analog_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        isResizing = False
        ' Redraw after resize completes if in edit mode
        If EditMode Then
            ' Invalidate only queues a repaint of the form; the paint itself runs later on the UI
            ' thread.
            Me.Invalidate()
        End If
    End Sub


    ' Timer for debounced resize

    ''' <summary>
    ''' Because it handles Tick, this is the Windows Forms timer, whose ticks run on the UI thread,
    ''' so labels can be read and moved directly here.
    ''' </summary>
    Private Sub ResizeTimer_Tick(sender As Object, e As EventArgs) Handles ResizeTimer.Tick
        ' Stopping first gives one pass per start of the timer. The outer test below skips
        ' minimised or hidden forms and any form whose width or height is zero or less.
        ResizeTimer.Stop()

        ' ONLY perform resize stuff if it's a MAXIMIZE or RESTORE, not a MINIMIZE
        If Me.WindowState <> FormWindowState.Minimized AndAlso Not (Me.Width <= 0 Or Me.Height <= 0) AndAlso Me.Visible Then

            ' Only perform resize actions when the client area is usable.
            If Me.ClientSize.Width > 100 And Me.ClientSize.Height > 100 Then
                ' A client area of 100 or less on either side, for example 640 by 90, skips the
                ' check. Positions are logged before CheckForLabelOverlaps so that the log shows
                ' the layout as it was before anything moves.
                LogCurrentLabelPositions("BEFORE ResizeTimer actions")
                CheckForLabelOverlaps() ' Now check for overlaps
            End If
        End If
    End Sub

    ''' <summary>
    ''' Needs SetupInfoTemp to be set. If the stored value is fractional, CInt rounds it to the
    ''' nearest whole pixel with halves going to even, so 12.5 gives 12 and 13.5 gives 14.
    ''' </summary>
    Private Sub RestoreAllLabelPositions()
        ' Restore each label to its original position as stored in the SetupInfo
        AInLbl11.Left = CInt(SetupInfoTemp.AInLeftPos11)
        AInLbl11.Top = CInt(SetupInfoTemp.AInTopPos11)
    End Sub
    ''' <summary>
    ''' Hiding every label, WELVIMEXNameLbl included, also makes ConstrainAllVisibleLabels skip them all
    ''' until ShowAllLabelsAfterResize runs.
    ''' </summary>
    Private Sub HideAllLabelsTemporarily()
        ' Temporarily hide all labels
        Dim AllAnalogLabels As Label() = {
            AInLbl11, AInLbl12, AInLbl13, AInLbl14, AInLbl21, AInLbl22, AInLbl23, AInLbl24,
            AInLbl31, AInLbl32, AInLbl33, AInLbl34, AInLbl41, AInLbl42, AInLbl43, AInLbl44,
            AInLbl51, AInLbl52, AInLbl53, AInLbl54, AInLbl61, AInLbl62, AInLbl63, AInLbl64,
            AinValueLbl11, AinValueLbl12, AinValueLbl13, AinValueLbl14, AinValueLbl21, AinValueLbl22,
            AinValueLbl23, AinValueLbl24, AinValueLbl31, AinValueLbl32, AinValueLbl33, AinValueLbl34,
            AinValueLbl41, AinValueLbl42, AinValueLbl43, AinValueLbl44, AinValueLbl51, AinValueLbl52,
            AinValueLbl53, AinValueLbl54, AinValueLbl61, AinValueLbl62, AinValueLbl63, AinValueLbl64,
            UnitLbl11, UnitLbl12, UnitLbl13, UnitLbl14, UnitLbl21, UnitLbl22, UnitLbl23, UnitLbl24,
            UnitLbl31, UnitLbl32, UnitLbl33, UnitLbl34, UnitLbl41, UnitLbl42, UnitLbl43, UnitLbl44,
            UnitLbl51, UnitLbl52, UnitLbl53, UnitLbl54, UnitLbl61, UnitLbl62, UnitLbl63, UnitLbl64,
            WELVIMEXNameLbl
        }

        For Each lbl As Label In AllAnalogLabels
            ' Only Visible changes, so positions and fonts are kept for when the labels are shown
            ' again.
            lbl.Visible = False
        Next
    End Sub

    ''' <summary>
    ''' Sets every label visible without checking earlier state, so a label that was hidden before
    ''' HideAllLabelsTemporarily ran is shown as well.
    ''' </summary>
    Private Sub ShowAllLabelsAfterResize()
        ' Unhide all labels
        Dim AllAnalogLabels As Label() = {
            AInLbl11, AInLbl12, AInLbl13, AInLbl14, AInLbl21, AInLbl22, AInLbl23, AInLbl24,
            AInLbl31, AInLbl32, AInLbl33, AInLbl34, AInLbl41, AInLbl42, AInLbl43, AInLbl44,
            AInLbl51, AInLbl52, AInLbl53, AInLbl54, AInLbl61, AInLbl62, AInLbl63, AInLbl64,
            AinValueLbl11, AinValueLbl12, AinValueLbl13, AinValueLbl14, AinValueLbl21, AinValueLbl22,
            AinValueLbl23, AinValueLbl24, AinValueLbl31, AinValueLbl32, AinValueLbl33, AinValueLbl34,
            AinValueLbl41, AinValueLbl42, AinValueLbl43, AinValueLbl44, AinValueLbl51, AinValueLbl52,
            AinValueLbl53, AinValueLbl54, AinValueLbl61, AinValueLbl62, AinValueLbl63, AinValueLbl64,
            UnitLbl11, UnitLbl12, UnitLbl13, UnitLbl14, UnitLbl21, UnitLbl22, UnitLbl23, UnitLbl24,
            UnitLbl31, UnitLbl32, UnitLbl33, UnitLbl34, UnitLbl41, UnitLbl42, UnitLbl43, UnitLbl44,
            UnitLbl51, UnitLbl52, UnitLbl53, UnitLbl54, UnitLbl61, UnitLbl62, UnitLbl63, UnitLbl64,
            WELVIMEXNameLbl
        }

        For Each lbl As Label In AllAnalogLabels
            lbl.Visible = True
        Next
    End Sub

    ''' <summary>
    ''' Covers the 72 group labels only; WELVIMEXNameLbl keeps whatever cursor it already has.
    ''' </summary>
    Private Sub DisableLabelInteraction()
        ' Restore the default cursor on all analog labels
        Dim AllAnalogLabels As Label() = {
            AInLbl11, AInLbl12, AInLbl13, AInLbl14, AInLbl21, AInLbl22, AInLbl23, AInLbl24,
            AInLbl31, AInLbl32, AInLbl33, AInLbl34, AInLbl41, AInLbl42, AInLbl43, AInLbl44,
            AInLbl51, AInLbl52, AInLbl53, AInLbl54, AInLbl61, AInLbl62, AInLbl63, AInLbl64,
            AinValueLbl11, AinValueLbl12, AinValueLbl13, AinValueLbl14, AinValueLbl21, AinValueLbl22,
            AinValueLbl23, AinValueLbl24, AinValueLbl31, AinValueLbl32, AinValueLbl33, AinValueLbl34,
            AinValueLbl41, AinValueLbl42, AinValueLbl43, AinValueLbl44, AinValueLbl51, AinValueLbl52,
            AinValueLbl53, AinValueLbl54, AinValueLbl61, AinValueLbl62, AinValueLbl63, AinValueLbl64,
            UnitLbl11, UnitLbl12, UnitLbl13, UnitLbl14, UnitLbl21, UnitLbl22, UnitLbl23, UnitLbl24,
            UnitLbl31, UnitLbl32, UnitLbl33, UnitLbl34, UnitLbl41, UnitLbl42, UnitLbl43, UnitLbl44,
            UnitLbl51, UnitLbl52, UnitLbl53, UnitLbl54, UnitLbl61, UnitLbl62, UnitLbl63, UnitLbl64
        }

        For Each lbl As Label In AllAnalogLabels
            lbl.Cursor = Cursors.Default
        Next
    End Sub

    ''' <summary>
    ''' SizeAll is the four-way arrow cursor; DisableLabelInteraction puts Default back on the same
    ''' 72 labels.
    ''' </summary>
    Private Sub EnableLabelInteraction()
        ' Show the move cursor on all analog labels
        Dim AllAnalogLabels As Label() = {
            AInLbl11, AInLbl12, AInLbl13, AInLbl14, AInLbl21, AInLbl22, AInLbl23, AInLbl24,
            AInLbl31, AInLbl32, AInLbl33, AInLbl34, AInLbl41, AInLbl42, AInLbl43, AInLbl44,
            AInLbl51, AInLbl52, AInLbl53, AInLbl54, AInLbl61, AInLbl62, AInLbl63, AInLbl64,
            AinValueLbl11, AinValueLbl12, AinValueLbl13, AinValueLbl14, AinValueLbl21, AinValueLbl22,
            AinValueLbl23, AinValueLbl24, AinValueLbl31, AinValueLbl32, AinValueLbl33, AinValueLbl34,
            AinValueLbl41, AinValueLbl42, AinValueLbl43, AinValueLbl44, AinValueLbl51, AinValueLbl52,
            AinValueLbl53, AinValueLbl54, AinValueLbl61, AinValueLbl62, AinValueLbl63, AinValueLbl64,
            UnitLbl11, UnitLbl12, UnitLbl13, UnitLbl14, UnitLbl21, UnitLbl22, UnitLbl23, UnitLbl24,
            UnitLbl31, UnitLbl32, UnitLbl33, UnitLbl34, UnitLbl41, UnitLbl42, UnitLbl43, UnitLbl44,
            UnitLbl51, UnitLbl52, UnitLbl53, UnitLbl54, UnitLbl61, UnitLbl62, UnitLbl63, UnitLbl64
        }

        For Each lbl As Label In AllAnalogLabels
            lbl.Cursor = Cursors.SizeAll
        Next
    End Sub


#Region "Edit Mode Form Controls"
    ''' <summary>
    ''' Restyles the selected label's group. Only an OK result from the dialog changes anything, so
    ''' Cancel leaves both the labels and SetupInfoTemp as they were.
    ''' </summary>
    Private Sub FontMenu_Click(sender As Object, e As EventArgs)
        ' Check if we have a label selected
        If MouseLabel Is Nothing Then
            MessageBox.Show("Please select a label first by clicking on it in Edit Mode.")
            Exit Sub
        End If

        ' Get the label name and find its group (e.g., "AInLbl11" -> "11")
        Dim labelName As String = MouseLabel.Name
        Dim groupName As String = ""

        ' Skip the WELVIMEX Name Label as it's not part of the pot display groups
        If labelName = "WELVIMEXNameLbl" Then
        Else
            ' Get the group name (last two characters for AInLbl, ValueLbl, UnitLbl labels)
            groupName = labelName.Substring(labelName.Length - 2)
        End If

        ' Open font dialog to select font and color
        Using fontDialog As New FontDialog()
            ' The dialog opens on the label's current font and colour, so pressing OK without
            ' changes writes the same values back.
            fontDialog.Font = MouseLabel.Font
            ' ShowColor must be True for the dialog to offer a colour choice; the Color set on the
            ' next line is the choice it starts on.
            fontDialog.ShowColor = True
            fontDialog.Color = MouseLabel.ForeColor

            ' On OK the group is styled and recorded first, and UpdateMinimumSizeAfterLabelMove
            ' runs only after the new font has been applied.
            If fontDialog.ShowDialog() = DialogResult.OK Then
                ' Save the font and color settings to SetupInfo
                SaveFontSettings(MouseLabel, fontDialog.Font, fontDialog.Color)

                If groupName <> "" Then
                End If

                ' After changing font size, re-evaluate label positions to prevent overlaps
                UpdateMinimumSizeAfterLabelMove()

            End If
        End Using
    End Sub ' /*----------------------------------------------------------------*/

    'this function works only for the text size and color.
    Private Sub SaveFontSettings(label As Label, font As Font, color As Color)
        ' This function saves the font and color settings into the SetupInfo class
        Dim labelName As String = label.Name

        ' Skip the WELVIMEX Name Label as it's not part of the pot display groups
        If labelName = "WELVIMEXNameLbl" Then
            ' The name label is styled on its own: font and colour go straight onto it, but only
            ' the font size is written to SetupInfoTemp, so this method does not record its
            ' colour.
            WELVIMEXNameLbl.Font = font
            WELVIMEXNameLbl.ForeColor = color

            SetupInfoTemp.WELVIMEXNameFontSize = font.Size

            ' Exit keeps the name label out of the group path below.
            Exit Sub
        End If

        ' Get the group name (last two characters for AInLbl, ValueLbl, UnitLbl labels)
        Dim lengthofname As Integer = labelName.Length
        ' For AinValueLbl23 the length is 13 and Substring(11) yields 23, the key passed to both
        ' ApplyFontToLabelGroup and SaveGroupFontSettings. A name shorter than two characters
        ' would make Substring throw.
        Dim lastTwoCharacters As String = labelName.Substring(lengthofname - 2)

        ' Apply font and color to the entire group
        ApplyFontToLabelGroup(lastTwoCharacters, font, color)

        ' After applying changes, save the updated font and color settings to the SetupInfo class
        SaveGroupFontSettings(lastTwoCharacters, font, color)
    End Sub ' /*----------------------------------------------------------------*/

    ''' <summary>
    ''' Looks up an instance field with exactly this name, case-sensitive, on the form's runtime
    ''' type. Nothing is returned when no field matches or the read fails; for example, a field
    ''' holding something other than a Label makes CType throw, and the catch swallows it.
    ''' </summary>
    Private Function GetLabelByName(labelName As String) As Label
        ' Get the label control by its name
        Try
            Dim labelField As FieldInfo = Me.GetType().GetField(labelName, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
            If labelField IsNot Nothing Then
                ' GetValue returns whatever label the field holds now, which is Nothing if the
                ' field has not been assigned.
                Return CType(labelField.GetValue(Me), Label)
            End If
        Catch ex As Exception
            ' Handle error if label not found
        End Try
        Return Nothing
    End Function ' /*----------------------------------------------------------------*/

    ''' <summary>
    ''' Writes one group's styling into SetupInfoTemp. The chosen size goes to the name, value and
    ''' unit size fields alike, while the colour string is stored only in the AInColor field. A key
    ''' that matches none of the 24 cases changes nothing and raises no error.
    ''' </summary>
    Private Sub SaveGroupFontSettings(position As String, font As Font, color As Color)
        ' Converting Font Color to a string of the word in order to save it in the database
        Dim fontColor As String = ColorToString.Convert(color)

        ' Now, save the updated font and color settings to the SetupInfo class
        Select Case position
            'the positions are 11,12 etc, not 1,2,3 etc.

            Case "11"
                ' Example: picking a 14 point font on UnitLbl11 sets AInFontSize11,
                ' AinValueFontSize11 and AinUnitFontSize11 to 14, and AInColor11 to the converted
                ' colour string.
                SetupInfoTemp.AInFontSize11 = font.Size  ' Save the font size for "AInLbl11"
                SetupInfoTemp.AInColor11 = fontColor  ' Save the font color for "AInLbl11"
                SetupInfoTemp.AinValueFontSize11 = font.Size
                SetupInfoTemp.AinUnitFontSize11 = font.Size

            Case "12"
                SetupInfoTemp.AInFontSize12 = font.Size  ' Save the font size for "AInLbl12"
                SetupInfoTemp.AInColor12 = fontColor  ' Save the font color for "AInLbl12"
                SetupInfoTemp.AinValueFontSize12 = font.Size
                SetupInfoTemp.AinUnitFontSize12 = font.Size

            Case "13"
                SetupInfoTemp.AInFontSize13 = font.Size  ' Save the font size for "AInLbl13"
                SetupInfoTemp.AInColor13 = fontColor  ' Save the font color for "AInLbl13"
                SetupInfoTemp.AinValueFontSize13 = font.Size
                SetupInfoTemp.AinUnitFontSize13 = font.Size

            Case "14"
                SetupInfoTemp.AInFontSize14 = font.Size  ' Save the font size for "AInLbl14"
                SetupInfoTemp.AInColor14 = fontColor  ' Save the font color for "AInLbl14"
                SetupInfoTemp.AinValueFontSize14 = font.Size
                SetupInfoTemp.AinUnitFontSize14 = font.Size

            Case "21"
                SetupInfoTemp.AInFontSize21 = font.Size  ' Save the font size for "AInLbl21"
                SetupInfoTemp.AInColor21 = fontColor  ' Save the font color for "AInLbl21"
                SetupInfoTemp.AinValueFontSize21 = font.Size
                SetupInfoTemp.AinUnitFontSize21 = font.Size

            Case "22"
                SetupInfoTemp.AInFontSize22 = font.Size  ' Save the font size for "AInLbl22"
                SetupInfoTemp.AInColor22 = fontColor  ' Save the font color for "AInLbl22"
                SetupInfoTemp.AinValueFontSize22 = font.Size
                SetupInfoTemp.AinUnitFontSize22 = font.Size

            Case "23"
                SetupInfoTemp.AInFontSize23 = font.Size  ' Save the font size for "AInLbl23"
                SetupInfoTemp.AInColor23 = fontColor  ' Save the font color for "AInLbl23"
                SetupInfoTemp.AinValueFontSize23 = font.Size
                SetupInfoTemp.AinUnitFontSize23 = font.Size

            Case "24"
                SetupInfoTemp.AInFontSize24 = font.Size  ' Save the font size for "AInLbl24"
                SetupInfoTemp.AInColor24 = fontColor  ' Save the font color for "AInLbl24"
                SetupInfoTemp.AinValueFontSize24 = font.Size
                SetupInfoTemp.AinUnitFontSize24 = font.Size

            Case "31"
                SetupInfoTemp.AInFontSize31 = font.Size  ' Save the font size for "AInLbl31"
                SetupInfoTemp.AInColor31 = fontColor  ' Save the font color for "AInLbl31"
                SetupInfoTemp.AinValueFontSize31 = font.Size
                SetupInfoTemp.AinUnitFontSize31 = font.Size

            Case "32"
                SetupInfoTemp.AInFontSize32 = font.Size  ' Save the font size for "AInLbl32"
                SetupInfoTemp.AInColor32 = fontColor  ' Save the font color for "AInLbl32"
                SetupInfoTemp.AinValueFontSize32 = font.Size
                SetupInfoTemp.AinUnitFontSize32 = font.Size

            Case "33"
                SetupInfoTemp.AInFontSize33 = font.Size  ' Save the font size for "AInLbl33"
                SetupInfoTemp.AInColor33 = fontColor  ' Save the font color for "AInLbl33"
                SetupInfoTemp.AinValueFontSize33 = font.Size
                SetupInfoTemp.AinUnitFontSize33 = font.Size

            Case "34"
                SetupInfoTemp.AInFontSize34 = font.Size  ' Save the font size for "AInLbl34"
                SetupInfoTemp.AInColor34 = fontColor  ' Save the font color for "AInLbl34"
                SetupInfoTemp.AinValueFontSize34 = font.Size
                SetupInfoTemp.AinUnitFontSize34 = font.Size

            Case "41"
                SetupInfoTemp.AInFontSize41 = font.Size  ' Save the font size for "AInLbl41"
                SetupInfoTemp.AInColor41 = fontColor  ' Save the font color for "AInLbl41"
                SetupInfoTemp.AinValueFontSize41 = font.Size
                SetupInfoTemp.AinUnitFontSize41 = font.Size

            Case "42"
                SetupInfoTemp.AInFontSize42 = font.Size  ' Save the font size for "AInLbl42"
                SetupInfoTemp.AInColor42 = fontColor  ' Save the font color for "AInLbl42"
                SetupInfoTemp.AinValueFontSize42 = font.Size
                SetupInfoTemp.AinUnitFontSize42 = font.Size

            Case "43"
                SetupInfoTemp.AInFontSize43 = font.Size  ' Save the font size for "AInLbl43"
                SetupInfoTemp.AInColor43 = fontColor  ' Save the font color for "AInLbl43"
                SetupInfoTemp.AinValueFontSize43 = font.Size
                SetupInfoTemp.AinUnitFontSize43 = font.Size

            Case "44"
                SetupInfoTemp.AInFontSize44 = font.Size  ' Save the font size for "AInLbl44"
                SetupInfoTemp.AInColor44 = fontColor  ' Save the font color for "AInLbl44"
                SetupInfoTemp.AinValueFontSize44 = font.Size
                SetupInfoTemp.AinUnitFontSize44 = font.Size

            Case "51"
                SetupInfoTemp.AInFontSize51 = font.Size  ' Save the font size for "AInLbl51"
                SetupInfoTemp.AInColor51 = fontColor  ' Save the font color for "AInLbl51"
                SetupInfoTemp.AinValueFontSize51 = font.Size
                SetupInfoTemp.AinUnitFontSize51 = font.Size

            Case "52"
                SetupInfoTemp.AInFontSize52 = font.Size  ' Save the font size for "AInLbl52"
                SetupInfoTemp.AInColor52 = fontColor  ' Save the font color for "AInLbl52"
                SetupInfoTemp.AinValueFontSize52 = font.Size
                SetupInfoTemp.AinUnitFontSize52 = font.Size

            Case "53"
                SetupInfoTemp.AInFontSize53 = font.Size  ' Save the font size for "AInLbl53"
                SetupInfoTemp.AInColor53 = fontColor  ' Save the font color for "AInLbl53"
                SetupInfoTemp.AinValueFontSize53 = font.Size
                SetupInfoTemp.AinUnitFontSize53 = font.Size

            Case "54"
                SetupInfoTemp.AInFontSize54 = font.Size  ' Save the font size for "AInLbl54"
                SetupInfoTemp.AInColor54 = fontColor  ' Save the font color for "AInLbl54"
                SetupInfoTemp.AinValueFontSize54 = font.Size
                SetupInfoTemp.AinUnitFontSize54 = font.Size

            Case "61"
                SetupInfoTemp.AInFontSize61 = font.Size  ' Save the font size for "AInLbl61"
                SetupInfoTemp.AInColor61 = fontColor  ' Save the font color for "AInLbl61"
                SetupInfoTemp.AinValueFontSize61 = font.Size
                SetupInfoTemp.AinUnitFontSize61 = font.Size

            Case "62"
                SetupInfoTemp.AInFontSize62 = font.Size  ' Save the font size for "AInLbl62"
                SetupInfoTemp.AInColor62 = fontColor  ' Save the font color for "AInLbl62"
                SetupInfoTemp.AinValueFontSize62 = font.Size
                SetupInfoTemp.AinUnitFontSize62 = font.Size

            Case "63"
                SetupInfoTemp.AInFontSize63 = font.Size  ' Save the font size for "AInLbl63"
                SetupInfoTemp.AInColor63 = fontColor  ' Save the font color for "AInLbl63"
                SetupInfoTemp.AinValueFontSize63 = font.Size
                SetupInfoTemp.AinUnitFontSize63 = font.Size

            ' This is the last group key. A new group would need its own Case here and its own
            ' fields in SetupInfo, because nothing here derives field names from the key.
            Case "64"
                SetupInfoTemp.AInFontSize64 = font.Size  ' Save the font size for "AInLbl64"
                SetupInfoTemp.AInColor64 = fontColor  ' Save the font color for "AInLbl64"
                SetupInfoTemp.AinValueFontSize64 = font.Size
                SetupInfoTemp.AinUnitFontSize64 = font.Size

        End Select

    End Sub ' /*----------------------------------------------------------------*/

#End Region
End Class
