Partial Public Class Analog
    Inherits System.Windows.Forms.Form

    Public Enum EditState As Integer
        None = 0
        Moving = 1
        FontEditing = 2
    End Enum

    ''' <summary>
    ''' Mirrors the Win32 MINMAXINFO layout of five POINTs that comes with WM_GETMINMAXINFO.
    ''' System.Drawing.Point holds two 32-bit integers like POINT, and the field order must stay as
    ''' it is for marshalling to line up. ptMinTrackSize is the smallest size the user can drag the
    ''' window to.
    ''' </summary>
    Private Structure MINMAXINFO
        Public ptReserved As Point
        Public ptMaxSize As Point
        Public ptMaxPosition As Point
        Public ptMinTrackSize As Point
        Public ptMaxTrackSize As Point
    End Structure

    ''' <summary>
    ''' Moves each visible label back to the point stored under its Name. Hidden labels and labels
    ''' with no stored entry stay where they are, and an empty dictionary leaves everything
    ''' unchanged.
    ''' </summary>
    Private Sub RestoreLabelsToSafePositions()
        ' Any exception is swallowed, including the one from the Count check when the dictionary
        ' is Nothing. The restore may therefore stop partway, with earlier labels moved and later
        ' ones not.
        Try
            If originalLabelPositions.Count > 0 Then
                ' Holds the three labels of all 24 slots plus the title, 73 in all. A label added
                ' to the form is skipped here unless it is also added to this array.
                Dim allLabels() As Label = {
                AInLbl11, AInLbl12, AInLbl13, AInLbl14, AInLbl21, AInLbl22, AInLbl23, AInLbl24,
                AInLbl31, AInLbl32, AInLbl33, AInLbl34, AInLbl41, AInLbl42, AInLbl43, AInLbl44,
                AInLbl51, AInLbl52, AInLbl53, AInLbl54, AInLbl61, AInLbl62, AInLbl63, AInLbl64,
                AinValueLbl11, AinValueLbl12, AinValueLbl13, AinValueLbl14, AinValueLbl21, AinValueLbl22, AinValueLbl23, AinValueLbl24,
                AinValueLbl31, AinValueLbl32, AinValueLbl33, AinValueLbl34, AinValueLbl41, AinValueLbl42, AinValueLbl43, AinValueLbl44,
                AinValueLbl51, AinValueLbl52, AinValueLbl53, AinValueLbl54, AinValueLbl61, AinValueLbl62, AinValueLbl63, AinValueLbl64,
                UnitLbl11, UnitLbl12, UnitLbl13, UnitLbl14, UnitLbl21, UnitLbl22, UnitLbl23, UnitLbl24,
                UnitLbl31, UnitLbl32, UnitLbl33, UnitLbl34, UnitLbl41, UnitLbl42, UnitLbl43, UnitLbl44,
                UnitLbl51, UnitLbl52, UnitLbl53, UnitLbl54, UnitLbl61, UnitLbl62, UnitLbl63, UnitLbl64,
                WELVIMEXNameLbl}

                Dim restoredCount As Integer = 0
                For Each lbl As Label In allLabels
                    ' Visible is checked first so that channels hidden from the layout are not
                    ' moved. The lookup is by Name, so renaming a label in the designer stops its
                    ' position being restored.
                    If lbl.Visible AndAlso originalLabelPositions.ContainsKey(lbl.Name) Then
                        Dim originalPos As Point = originalLabelPositions(lbl.Name)
                        ' Left and Top are set one after the other. The label briefly sits at the
                        ' new X and the old Y before it reaches its stored point.
                        lbl.Left = originalPos.X
                        lbl.Top = originalPos.Y
                        restoredCount += 1

                    End If
                Next


            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Runs CalculateMinimumFormSizeFromCurrentPositions on the labels' present positions. It
    ''' assigns neither MinimumSize nor cachedMinimumSize.
    ''' </summary>
    Public Sub ValidateCurrentLayout()
        Dim currentMinSize As Size = CalculateMinimumFormSizeFromCurrentPositions()
    End Sub


    ''' <summary>
    ''' Called from Label_MouseUp once a flagged drag ends. It hands off entirely to
    ''' RecalculateAndUpdateMinimumSize, so the minimum size is worked out again after the label is
    ''' dropped.
    ''' </summary>
    Private Sub UpdateMinimumSizeAfterLabelMove()

        RecalculateAndUpdateMinimumSize()

    End Sub

    ''' <summary>
    ''' One handler for the MouseUp of all 72 channel labels and the title. A label added to the
    ''' form needs its MouseUp listed here too, or dropping it will not update the minimum size.
    ''' </summary>
    Private Sub Label_MouseUp(sender As Object, e As MouseEventArgs) Handles AInLbl11.MouseUp, AinValueLbl11.MouseUp, UnitLbl11.MouseUp, _
        UnitLbl12.MouseUp, AinValueLbl12.MouseUp, AInLbl12.MouseUp, UnitLbl14.MouseUp, AinValueLbl14.MouseUp, AInLbl14.MouseUp, _
        UnitLbl13.MouseUp, AinValueLbl13.MouseUp, AInLbl13.MouseUp, UnitLbl24.MouseUp, AinValueLbl24.MouseUp, AInLbl24.MouseUp, _
        UnitLbl23.MouseUp, AinValueLbl23.MouseUp, AInLbl23.MouseUp, UnitLbl22.MouseUp, AinValueLbl22.MouseUp, AInLbl22.MouseUp, _
        UnitLbl21.MouseUp, AinValueLbl21.MouseUp, AInLbl21.MouseUp, UnitLbl34.MouseUp, AinValueLbl34.MouseUp, AInLbl34.MouseUp, _
        UnitLbl33.MouseUp, AinValueLbl33.MouseUp, AInLbl33.MouseUp, UnitLbl32.MouseUp, AinValueLbl32.MouseUp, AInLbl32.MouseUp, _
        UnitLbl31.MouseUp, AinValueLbl31.MouseUp, AInLbl31.MouseUp, UnitLbl44.MouseUp, AinValueLbl44.MouseUp, AInLbl44.MouseUp, _
        UnitLbl43.MouseUp, AinValueLbl43.MouseUp, AInLbl43.MouseUp, UnitLbl42.MouseUp, AinValueLbl42.MouseUp, AInLbl42.MouseUp, _
        UnitLbl41.MouseUp, AinValueLbl41.MouseUp, AInLbl41.MouseUp, UnitLbl54.MouseUp, AinValueLbl54.MouseUp, AInLbl54.MouseUp, _
        UnitLbl53.MouseUp, AinValueLbl53.MouseUp, AInLbl53.MouseUp, UnitLbl52.MouseUp, AinValueLbl52.MouseUp, AInLbl52.MouseUp, _
        UnitLbl51.MouseUp, AinValueLbl51.MouseUp, AInLbl51.MouseUp, UnitLbl64.MouseUp, AinValueLbl64.MouseUp, AInLbl64.MouseUp, _
        UnitLbl63.MouseUp, AinValueLbl63.MouseUp, AInLbl63.MouseUp, UnitLbl62.MouseUp, AinValueLbl62.MouseUp, AInLbl62.MouseUp, _
        UnitLbl61.MouseUp, AinValueLbl61.MouseUp, AInLbl61.MouseUp, WELVIMEXNameLbl.MouseUp

        ' Both flags must be set. In edit mode, a release with no drag flagged does nothing. A
        ' flagged release outside edit mode also does nothing and leaves MouseToggle True.
        If isEditMode AndAlso MouseToggle Then
            ' The flag is cleared before the update, so a further release does nothing until a new
            ' drag is flagged.
            MouseToggle = False
            UpdateMinimumSizeAfterLabelMove()
        End If
    End Sub

    ''' <summary>
    ''' Fixes the form's minimum size from where the labels sit now, never going below 200 by 150.
    ''' For example, a calculated 180 by 400 becomes 200 by 400, and 650 by 120 becomes 650 by 150.
    ''' </summary>
    Private Sub SetInitialMinimumSize()
        ' On any exception, cachedMinimumSize and MinimumSize keep their earlier values.
        Try
            Dim actualMinSize As Size = CalculateMinimumFormSizeFromCurrentPositions()

            Dim absoluteMinWidth As Integer = Math.Max(actualMinSize.Width, 200)
            Dim absoluteMinHeight As Integer = Math.Max(actualMinSize.Height, 150)

            ' The cache is written before MinimumSize. If assigning MinimumSize throws,
            ' cachedMinimumSize already holds the new size while the form keeps its old minimum.
            cachedMinimumSize = New Size(absoluteMinWidth, absoluteMinHeight)
            ' Windows Forms enlarges the form at once if its current size is below the new
            ' MinimumSize.
            Me.MinimumSize = cachedMinimumSize

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Changes the caller's variables in place through ByRef. A negative coordinate becomes 10,
    ''' while zero and positive values pass through unchanged, so (-35, 120) comes back as (10,
    ''' 120).
    ''' </summary>
    Private Sub ValidateSavedPosition(ByRef left As Integer, ByRef top As Integer, labelName As String)
        If left < 0 Then left = HTLEFT
        If top < 0 Then top = HTLEFT
    End Sub

    ''' <summary>
    ''' Fills SetupInfoTemp with a default layout only when it holds no saved one. It writes
    ''' position fields and the title font size but moves no label itself.
    ''' </summary>
    Private Sub SetDefaultLabelPositions()
        ' Any exception ends the method silently, and any fields already written stay as they are.
        Try

            ' Flag to identify if there are no modifications; if so, set the default value.
            Dim flag As Boolean = False
            ' A nonzero left for slot 11's name label or for the title counts as a saved layout.
            ' Or evaluates both sides. A saved layout with both of those lefts at 0 is treated as
            ' unsaved and overwritten with the defaults.
            If SetupInfoTemp IsNot Nothing AndAlso (SetupInfoTemp.AInLeftPos11 <> 0 Or SetupInfoTemp.WELVIMEXNameLeftPos <> 0) Then
                flag = True
            End If

            ' If you find a modification, do not set the default value.
            If flag Then
                ' Leaves a saved layout untouched, including its title font size.
                Exit Sub
            End If


            ' WELVIMEXName Label
            SetupInfoTemp.WELVIMEXNameLeftPos = 300
            ' The title defaults to (300, 20) with font size 20. When SetupInfoTemp is Nothing,
            ' the flag stays False and the first write throws. The Catch swallows that exception,
            ' so nothing is written.
            SetupInfoTemp.WELVIMEXNameTopPos = 20
            SetupInfoTemp.WELVIMEXNameFontSize = 20

            ' Column 1
            Dim placedSlotCount As Integer = 0
            ' Rows run down from top 70 in steps of 30. A slot's top is 70 + n × 30, where n
            ' counts the enabled slots already placed in its column.
            Dim firstRowTop As Integer = 70
            Dim rowSpacing As Integer = 30
            ' Within a row, the name, value and unit labels start at 20, 150 and 230. The right
            ' column's 500, 630 and 710 keep the same gaps of 130 and 80, shifted right by 480.
            Dim nameLeftPos1 As Integer = 20
            Dim valLeftPos1 As Integer = 150
            Dim unitLeftPos1 As Integer = 230

            ' Column 2
            Dim nameLeftPos2 As Integer = 500
            Dim valLeftPos2 As Integer = 630
            Dim unitLeftPos2 As Integer = 710

            ' Setting for column 1, Column 1, Row 1
            If SetupInfoTemp.SlotCkBx11 = True Then
                ' A disabled slot is skipped without touching its fields, and no row is reserved
                ' for it. With slot 11 off and slots 12 and 13 on, slot 12 gets top 70 and slot 13
                ' gets top 100.
                SetupInfoTemp.AInLeftPos11 = nameLeftPos1
                ' All three labels of a slot get the same top, so a channel's name, value and unit
                ' share one line.
                SetupInfoTemp.AInTopPos11 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos11 = valLeftPos1
                SetupInfoTemp.AinValueTopPos11 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos11 = unitLeftPos1
                SetupInfoTemp.AinUnitTopPos11 = (firstRowTop + (placedSlotCount * rowSpacing))
                ' The counter rises only for an enabled slot, which is what closes the gaps left
                ' by disabled ones.
                placedSlotCount += 1
            End If
            ' Column 1, Row 2
            If SetupInfoTemp.SlotCkBx12 = True Then
                SetupInfoTemp.AInLeftPos12 = nameLeftPos1
                SetupInfoTemp.AInTopPos12 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos12 = valLeftPos1
                SetupInfoTemp.AinValueTopPos12 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos12 = unitLeftPos1
                SetupInfoTemp.AinUnitTopPos12 = (firstRowTop + (placedSlotCount * rowSpacing))
                placedSlotCount += 1
            End If
            ' Column 1, Row 3
            If SetupInfoTemp.SlotCkBx13 = True Then
                SetupInfoTemp.AInLeftPos13 = nameLeftPos1
                SetupInfoTemp.AInTopPos13 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos13 = valLeftPos1
                SetupInfoTemp.AinValueTopPos13 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos13 = unitLeftPos1
                SetupInfoTemp.AinUnitTopPos13 = (firstRowTop + (placedSlotCount * rowSpacing))
                placedSlotCount += 1
            End If
            ' Column 1, Row 4
            If SetupInfoTemp.SlotCkBx14 = True Then
                SetupInfoTemp.AInLeftPos14 = nameLeftPos1
                SetupInfoTemp.AInTopPos14 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos14 = valLeftPos1
                SetupInfoTemp.AinValueTopPos14 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos14 = unitLeftPos1
                SetupInfoTemp.AinUnitTopPos14 = (firstRowTop + (placedSlotCount * rowSpacing))
                placedSlotCount += 1
            End If
            ' Column 2, Row 1
            If SetupInfoTemp.SlotCkBx21 = True Then
                ' Slots 21 to 34 use the same lefts as slots 11 to 14 and carry on the same count,
                ' so slots 11 to 34 stack as one left column. With all twelve enabled, slot 34
                ' lands at top 70 + 11 × 30 = 400.
                SetupInfoTemp.AInLeftPos21 = nameLeftPos1
                SetupInfoTemp.AInTopPos21 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos21 = valLeftPos1
                SetupInfoTemp.AinValueTopPos21 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos21 = unitLeftPos1
                SetupInfoTemp.AinUnitTopPos21 = (firstRowTop + (placedSlotCount * rowSpacing))
                placedSlotCount += 1
            End If
            ' Column 2, Row 2
            If SetupInfoTemp.SlotCkBx22 = True Then
                SetupInfoTemp.AInLeftPos22 = nameLeftPos1
                SetupInfoTemp.AInTopPos22 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos22 = valLeftPos1
                SetupInfoTemp.AinValueTopPos22 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos22 = unitLeftPos1
                SetupInfoTemp.AinUnitTopPos22 = (firstRowTop + (placedSlotCount * rowSpacing))
                placedSlotCount += 1
            End If
            ' Column 2, Row 3
            If SetupInfoTemp.SlotCkBx23 = True Then
                SetupInfoTemp.AInLeftPos23 = nameLeftPos1
                SetupInfoTemp.AInTopPos23 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos23 = valLeftPos1
                SetupInfoTemp.AinValueTopPos23 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos23 = unitLeftPos1
                SetupInfoTemp.AinUnitTopPos23 = (firstRowTop + (placedSlotCount * rowSpacing))
                placedSlotCount += 1
            End If
            ' Column 2, Row 4
            If SetupInfoTemp.SlotCkBx24 = True Then
                SetupInfoTemp.AInLeftPos24 = nameLeftPos1
                SetupInfoTemp.AInTopPos24 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos24 = valLeftPos1
                SetupInfoTemp.AinValueTopPos24 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos24 = unitLeftPos1
                SetupInfoTemp.AinUnitTopPos24 = (firstRowTop + (placedSlotCount * rowSpacing))
                placedSlotCount += 1
            End If
            ' Column 3, Row 1
            If SetupInfoTemp.SlotCkBx31 = True Then
                ' Slot 31 follows directly under the last enabled slot among 11 to 24. With all
                ' eight of those enabled, it gets n = 8 and top 70 + 8 × 30 = 310.
                SetupInfoTemp.AInLeftPos31 = nameLeftPos1
                SetupInfoTemp.AInTopPos31 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos31 = valLeftPos1
                SetupInfoTemp.AinValueTopPos31 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos31 = unitLeftPos1
                SetupInfoTemp.AinUnitTopPos31 = (firstRowTop + (placedSlotCount * rowSpacing))
                placedSlotCount += 1
            End If
            ' Column 3, Row 2
            If SetupInfoTemp.SlotCkBx32 = True Then
                SetupInfoTemp.AInLeftPos32 = nameLeftPos1
                SetupInfoTemp.AInTopPos32 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos32 = valLeftPos1
                SetupInfoTemp.AinValueTopPos32 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos32 = unitLeftPos1
                SetupInfoTemp.AinUnitTopPos32 = (firstRowTop + (placedSlotCount * rowSpacing))
                placedSlotCount += 1
            End If
            ' Column 3, Row 3
            If SetupInfoTemp.SlotCkBx33 = True Then
                SetupInfoTemp.AInLeftPos33 = nameLeftPos1
                SetupInfoTemp.AInTopPos33 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos33 = valLeftPos1
                SetupInfoTemp.AinValueTopPos33 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos33 = unitLeftPos1
                SetupInfoTemp.AinUnitTopPos33 = (firstRowTop + (placedSlotCount * rowSpacing))
                placedSlotCount += 1
            End If
            ' Column 3, Row 4
            If SetupInfoTemp.SlotCkBx34 = True Then
                SetupInfoTemp.AInLeftPos34 = nameLeftPos1
                SetupInfoTemp.AInTopPos34 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos34 = valLeftPos1
                SetupInfoTemp.AinValueTopPos34 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos34 = unitLeftPos1
                SetupInfoTemp.AinUnitTopPos34 = (firstRowTop + (placedSlotCount * rowSpacing))
                placedSlotCount += 1
            End If
            ' Column 4, Row 1
            placedSlotCount = 0
            ' The count is reset to 0 just above, so slots 41 to 64 start again at top 70 in the
            ' right column. This holds however many left-column slots were placed.
            If SetupInfoTemp.SlotCkBx41 = True Then
                ' Right-column slots use the lefts 500, 630 and 710 for name, value and unit.
                SetupInfoTemp.AInLeftPos41 = nameLeftPos2
                SetupInfoTemp.AInTopPos41 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos41 = valLeftPos2
                SetupInfoTemp.AinValueTopPos41 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos41 = unitLeftPos2
                SetupInfoTemp.AinUnitTopPos41 = (firstRowTop + (placedSlotCount * rowSpacing))
                placedSlotCount += 1
            End If
            ' Column 4, Row 2
            If SetupInfoTemp.SlotCkBx42 = True Then
                SetupInfoTemp.AInLeftPos42 = nameLeftPos2
                SetupInfoTemp.AInTopPos42 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos42 = valLeftPos2
                SetupInfoTemp.AinValueTopPos42 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos42 = unitLeftPos2
                SetupInfoTemp.AinUnitTopPos42 = (firstRowTop + (placedSlotCount * rowSpacing))
                placedSlotCount += 1
            End If
            ' Column 4, Row 3
            If SetupInfoTemp.SlotCkBx43 = True Then
                SetupInfoTemp.AInLeftPos43 = nameLeftPos2
                SetupInfoTemp.AInTopPos43 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos43 = valLeftPos2
                SetupInfoTemp.AinValueTopPos43 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos43 = unitLeftPos2
                SetupInfoTemp.AinUnitTopPos43 = (firstRowTop + (placedSlotCount * rowSpacing))
                placedSlotCount += 1
            End If
            ' Column 4, Row 4
            If SetupInfoTemp.SlotCkBx44 = True Then
                SetupInfoTemp.AInLeftPos44 = nameLeftPos2
                SetupInfoTemp.AInTopPos44 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos44 = valLeftPos2
                SetupInfoTemp.AinValueTopPos44 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos44 = unitLeftPos2
                SetupInfoTemp.AinUnitTopPos44 = (firstRowTop + (placedSlotCount * rowSpacing))
                placedSlotCount += 1
            End If
            ' Column 5, Row 1
            If SetupInfoTemp.SlotCkBx51 = True Then
                ' Slot 51 continues the right column's count. With slots 41 to 44 all enabled, it
                ' gets n = 4 and top 70 + 4 × 30 = 190.
                SetupInfoTemp.AInLeftPos51 = nameLeftPos2
                SetupInfoTemp.AInTopPos51 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos51 = valLeftPos2
                SetupInfoTemp.AinValueTopPos51 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos51 = unitLeftPos2
                SetupInfoTemp.AinUnitTopPos51 = (firstRowTop + (placedSlotCount * rowSpacing))
                placedSlotCount += 1
            End If
            ' Column 5, Row 2
            If SetupInfoTemp.SlotCkBx52 = True Then
                SetupInfoTemp.AInLeftPos52 = nameLeftPos2
                SetupInfoTemp.AInTopPos52 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos52 = valLeftPos2
                SetupInfoTemp.AinValueTopPos52 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos52 = unitLeftPos2
                SetupInfoTemp.AinUnitTopPos52 = (firstRowTop + (placedSlotCount * rowSpacing))
                placedSlotCount += 1
            End If
            ' Column 5, Row 3
            If SetupInfoTemp.SlotCkBx53 = True Then
                SetupInfoTemp.AInLeftPos53 = nameLeftPos2
                SetupInfoTemp.AInTopPos53 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos53 = valLeftPos2
                SetupInfoTemp.AinValueTopPos53 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos53 = unitLeftPos2
                SetupInfoTemp.AinUnitTopPos53 = (firstRowTop + (placedSlotCount * rowSpacing))
                placedSlotCount += 1
            End If
            ' Column 5, Row 4
            If SetupInfoTemp.SlotCkBx54 = True Then
                SetupInfoTemp.AInLeftPos54 = nameLeftPos2
                SetupInfoTemp.AInTopPos54 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos54 = valLeftPos2
                SetupInfoTemp.AinValueTopPos54 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos54 = unitLeftPos2
                SetupInfoTemp.AinUnitTopPos54 = (firstRowTop + (placedSlotCount * rowSpacing))
                placedSlotCount += 1
            End If
            ' Column 6, Row 1
            If SetupInfoTemp.SlotCkBx61 = True Then
                SetupInfoTemp.AInLeftPos61 = nameLeftPos2
                SetupInfoTemp.AInTopPos61 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos61 = valLeftPos2
                SetupInfoTemp.AinValueTopPos61 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos61 = unitLeftPos2
                SetupInfoTemp.AinUnitTopPos61 = (firstRowTop + (placedSlotCount * rowSpacing))
                placedSlotCount += 1
            End If
            ' Column 6, Row 2
            If SetupInfoTemp.SlotCkBx62 = True Then
                SetupInfoTemp.AInLeftPos62 = nameLeftPos2
                SetupInfoTemp.AInTopPos62 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos62 = valLeftPos2
                SetupInfoTemp.AinValueTopPos62 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos62 = unitLeftPos2
                SetupInfoTemp.AinUnitTopPos62 = (firstRowTop + (placedSlotCount * rowSpacing))
                placedSlotCount += 1
            End If
            ' Column 6, Row 3
            If SetupInfoTemp.SlotCkBx63 = True Then
                SetupInfoTemp.AInLeftPos63 = nameLeftPos2
                SetupInfoTemp.AInTopPos63 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos63 = valLeftPos2
                SetupInfoTemp.AinValueTopPos63 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos63 = unitLeftPos2
                SetupInfoTemp.AinUnitTopPos63 = (firstRowTop + (placedSlotCount * rowSpacing))
                placedSlotCount += 1
            End If
            ' Column 6, Row 4
            If SetupInfoTemp.SlotCkBx64 = True Then
                ' Last slot of the right column. With all twelve right-column slots enabled, it
                ' sits at top 400, level with slot 34 when the left column is also full.
                SetupInfoTemp.AInLeftPos64 = nameLeftPos2
                SetupInfoTemp.AInTopPos64 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinValueLeftPos64 = valLeftPos2
                SetupInfoTemp.AinValueTopPos64 = (firstRowTop + (placedSlotCount * rowSpacing))
                SetupInfoTemp.AinUnitLeftPos64 = unitLeftPos2
                SetupInfoTemp.AinUnitTopPos64 = (firstRowTop + (placedSlotCount * rowSpacing))
                placedSlotCount += 1
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
