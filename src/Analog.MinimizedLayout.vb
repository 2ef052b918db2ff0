Imports Microsoft.VisualBasic.ApplicationServices
Imports MBAXPLib
Imports Nancy.Json
Imports System.IO.Ports
Imports System.Runtime.InteropServices

Partial Public Class Analog
    Inherits Form

#Region "Minimized Form Layout Management"

    ''' <summary>
    ''' Capture current label positions before minimizing
    ''' </summary>
    Private Sub CacheLabelPositionsBeforeMinimize()
        ' Takes a snapshot of label positions, keyed by Name, into labelPositionsBeforeMinimize.
        ' The cache is cleared first, so it holds only labels that are visible right now. A label
        ' hidden at this moment is therefore never moved back by
        ' RestoreLabelPositionsAfterRestore. Any exception is swallowed, which can leave the cache
        ' holding only the labels handled before the failure.
        Try
            ' Clear any existing cache
            labelPositionsBeforeMinimize.Clear()

            ' Cache current positions of all visible controls
            For Each ctrl As Label In {AInLbl11, AInLbl12, AInLbl13, AInLbl14, AInLbl21, AInLbl22, AInLbl23, AInLbl24, AInLbl31, AInLbl32, AInLbl33, AInLbl34, AInLbl41, AInLbl42, AInLbl43, AInLbl44, AInLbl51, AInLbl52, AInLbl53, AInLbl54, AInLbl61, AInLbl62, AInLbl63, AInLbl64, AinValueLbl11, AinValueLbl12, AinValueLbl13, AinValueLbl14, AinValueLbl21, AinValueLbl22, AinValueLbl23, AinValueLbl24, AinValueLbl31, AinValueLbl32, AinValueLbl33, AinValueLbl34, AinValueLbl41, AinValueLbl42, AinValueLbl43, AinValueLbl44, AinValueLbl51, AinValueLbl52, AinValueLbl53, AinValueLbl54, AinValueLbl61, AinValueLbl62, AinValueLbl63, AinValueLbl64, UnitLbl11, UnitLbl12, UnitLbl13, UnitLbl14, UnitLbl21, UnitLbl22, UnitLbl23, UnitLbl24, UnitLbl31, UnitLbl32, UnitLbl33, UnitLbl34, UnitLbl41, UnitLbl42, UnitLbl43, UnitLbl44, UnitLbl51, UnitLbl52, UnitLbl53, UnitLbl54, UnitLbl61, UnitLbl62, UnitLbl63, UnitLbl64, WELVIMEXNameLbl}
                ' The array lists 73 labels: 24 channel names, 24 values, 24 units, and
                ' WELVIMEXNameLbl. Only visible labels are recorded.
                If ctrl.Visible Then
                    ' Assigning through the indexer adds a new key or overwrites an existing one.
                    ' It never throws on a repeated Name, so the last label with a given Name
                    ' wins.
                    labelPositionsBeforeMinimize(ctrl.Name) = New Point(ctrl.Left, ctrl.Top)
                End If
            Next

        Catch ex As Exception
            ' Ignore caching errors
        End Try
    End Sub

    ''' <summary>
    ''' Restore label positions after restoring from minimized state
    ''' </summary>
    Private Sub RestoreLabelPositionsAfterRestore()
        ' Puts labels back where CacheLabelPositionsBeforeMinimize recorded them, then empties the
        ' cache. A second restore without a new snapshot therefore does nothing.
        Try
            ' Only restore if we have cached positions
            If labelPositionsBeforeMinimize.Count = 0 Then
                ' If no snapshot was taken, the method returns before PerformLayout and Refresh,
                ' so the current layout stays untouched.
                Return
            End If

            ' Restore positions for all cached controls
            For Each ctrl As Label In {AInLbl11, AInLbl12, AInLbl13, AInLbl14, AInLbl21, AInLbl22, AInLbl23, AInLbl24, AInLbl31, AInLbl32, AInLbl33, AInLbl34, AInLbl41, AInLbl42, AInLbl43, AInLbl44, AInLbl51, AInLbl52, AInLbl53, AInLbl54, AInLbl61, AInLbl62, AInLbl63, AInLbl64, AinValueLbl11, AinValueLbl12, AinValueLbl13, AinValueLbl14, AinValueLbl21, AinValueLbl22, AinValueLbl23, AinValueLbl24, AinValueLbl31, AinValueLbl32, AinValueLbl33, AinValueLbl34, AinValueLbl41, AinValueLbl42, AinValueLbl43, AinValueLbl44, AinValueLbl51, AinValueLbl52, AinValueLbl53, AinValueLbl54, AinValueLbl61, AinValueLbl62, AinValueLbl63, AinValueLbl64, UnitLbl11, UnitLbl12, UnitLbl13, UnitLbl14, UnitLbl21, UnitLbl22, UnitLbl23, UnitLbl24, UnitLbl31, UnitLbl32, UnitLbl33, UnitLbl34, UnitLbl41, UnitLbl42, UnitLbl43, UnitLbl44, UnitLbl51, UnitLbl52, UnitLbl53, UnitLbl54, UnitLbl61, UnitLbl62, UnitLbl63, UnitLbl64, WELVIMEXNameLbl}
                ' Both conditions are needed. A label that was hidden when the snapshot was taken
                ' has no key. A label hidden now keeps its present position, and its entry is
                ' discarded by the Clear below.
                If ctrl.Visible AndAlso labelPositionsBeforeMinimize.ContainsKey(ctrl.Name) Then
                    Dim originalPos As Point = labelPositionsBeforeMinimize(ctrl.Name)
                    ' Left and Top are set one at a time, so a label may briefly sit at the new X
                    ' with the old Y. Nothing reads positions in between.
                    ctrl.Left = originalPos.X
                    ctrl.Top = originalPos.Y
                End If
            Next

            ' Clear cache after use
            labelPositionsBeforeMinimize.Clear()

            ' Force layout update
            Me.PerformLayout()
            ' Refresh repaints right away after PerformLayout, so the restored positions show on
            ' screen at once rather than on the next paint.
            Me.Refresh()

        Catch ex As Exception
            ' Ignore restoration errors
        End Try
    End Sub

    ''' <summary>
    ''' Calculate minimum form size based on current label positions
    ''' </summary>
    Private Function CalculateMinimumFormSizeFromCurrentPositions() As Size
        ' The 200 x 100 floors are the smallest size ever returned, even when no label is visible
        ' or the loop throws.
        Dim minWidth As Integer = 200 ' Minimum reasonable width
        Dim minHeight As Integer = 100 ' Minimum reasonable height

        Try
            ' Find the rightmost and bottommost label positions
            For Each ctrl As Label In {AInLbl11, AInLbl12, AInLbl13, AInLbl14, AInLbl21, AInLbl22, AInLbl23, AInLbl24, AInLbl31, AInLbl32, AInLbl33, AInLbl34, AInLbl41, AInLbl42, AInLbl43, AInLbl44, AInLbl51, AInLbl52, AInLbl53, AInLbl54, AInLbl61, AInLbl62, AInLbl63, AInLbl64, AinValueLbl11, AinValueLbl12, AinValueLbl13, AinValueLbl14, AinValueLbl21, AinValueLbl22, AinValueLbl23, AinValueLbl24, AinValueLbl31, AinValueLbl32, AinValueLbl33, AinValueLbl34, AinValueLbl41, AinValueLbl42, AinValueLbl43, AinValueLbl44, AinValueLbl51, AinValueLbl52, AinValueLbl53, AinValueLbl54, AinValueLbl61, AinValueLbl62, AinValueLbl63, AinValueLbl64, UnitLbl11, UnitLbl12, UnitLbl13, UnitLbl14, UnitLbl21, UnitLbl22, UnitLbl23, UnitLbl24, UnitLbl31, UnitLbl32, UnitLbl33, UnitLbl34, UnitLbl41, UnitLbl42, UnitLbl43, UnitLbl44, UnitLbl51, UnitLbl52, UnitLbl53, UnitLbl54, UnitLbl61, UnitLbl62, UnitLbl63, UnitLbl64, WELVIMEXNameLbl}

                ' Keeps a running maximum of the farthest right and bottom extents of the visible
                ' labels, measured at their live positions.
                If ctrl.Visible Then
                    ' Calculate required dimensions based on current positions
                    Dim requiredWidth As Integer = ctrl.Left + ctrl.Width + 80 ' Add more padding
                    ' Example: a label with Left 300, Width 120, Top 400 and Height 23 needs
                    ' 300+120+80 = 500 wide and 400+23+80 = 503 high. The padding here is 80, not
                    ' the 50 used by CalculateMinimumSizeFromCachedPositions.
                    Dim requiredHeight As Integer = ctrl.Top + ctrl.Height + 80 ' Add more padding

                    ' Each axis is maximised on its own. Width can come from one label and height
                    ' from another.
                    If requiredWidth > minWidth Then minWidth = requiredWidth
                    If requiredHeight > minHeight Then minHeight = requiredHeight
                End If
            Next

        Catch ex As Exception
            ' Use defaults if calculation fails
        End Try

        ' Also reached after a caught exception, returning whatever maxima were gathered before
        ' it.
        Return New Size(minWidth, minHeight)
    End Function

    ''' <summary>
    ''' Update form minimum size to accommodate current label positions
    ''' </summary>
    Private Sub UpdateMinimumFormSize()
        ' Sizes the form from live label positions through CalculateMinimumFormSize, with 80
        ' padding. FinalizeFormLayout and RefreshLabelCache use cachedMinimumSize instead.
        Try
            ' Calculate new minimum size based on current label positions
            Dim newMinSize As Size = CalculateMinimumFormSize()

            ' Update form minimum size
            Me.MinimumSize = newMinSize

            ' If form is currently smaller than new minimum, resize it
            If Me.Width < newMinSize.Width Then
                ' The form is only ever enlarged here, never shrunk. A form already larger than
                ' the new minimum keeps its size.
                Me.Width = newMinSize.Width
            End If

            If Me.Height < newMinSize.Height Then
                ' Height is checked on its own, so a form that is wide enough but too short grows
                ' only vertically.
                Me.Height = newMinSize.Height
            End If

        Catch ex As Exception
            ' Ignore size adjustment errors
        End Try
    End Sub

    ''' <summary>
    ''' Finalize form layout and cache original positions
    ''' </summary>
    Private Sub FinalizeFormLayout()
        ' Arrange labels to prevent overlaps only when not in initial load
        If Not isInitialLoad Then
            ' Stacking must come before caching. That way originalLabelPositions and
            ' cachedMinimumSize describe the arranged layout, not the designer layout. During the
            ' initial load the designer positions are cached as they are.
            ArrangeLabelsWithoutOverlap()
        End If

        ' After arranging labels, cache their positions
        CacheOriginalLabelPositions()

        ' Adjust form minimum size if needed
        Me.MinimumSize = cachedMinimumSize

        ' If current form size is smaller than minimum, resize it
        If Me.Width < cachedMinimumSize.Width Then
            ' cachedMinimumSize is whatever CacheOriginalLabelPositions last computed. If that
            ' call threw before updating it, the previous value is applied.
            Me.Width = cachedMinimumSize.Width
        End If

        If Me.Height < cachedMinimumSize.Height Then
            Me.Height = cachedMinimumSize.Height
        End If
    End Sub

    ''' <summary>
    ''' Cache original label positions and minimum size for future use
    ''' </summary>
    Private Sub CacheOriginalLabelPositions()
        ' Rebuilds originalLabelPositions from scratch and then recomputes cachedMinimumSize from
        ' it. If an exception occurs, the dictionary may be partly filled and cachedMinimumSize
        ' keeps its old value.
        Try
            ' Clear any existing cache
            originalLabelPositions.Clear()

            ' Cache positions of all visible controls
            Dim controlCount As Integer = 0
            For Each ctrl As Label In {AInLbl11, AInLbl12, AInLbl13, AInLbl14, AInLbl21, AInLbl22, AInLbl23, AInLbl24, AInLbl31, AInLbl32, AInLbl33, AInLbl34, AInLbl41, AInLbl42, AInLbl43, AInLbl44, AInLbl51, AInLbl52, AInLbl53, AInLbl54, AInLbl61, AInLbl62, AInLbl63, AInLbl64, AinValueLbl11, AinValueLbl12, AinValueLbl13, AinValueLbl14, AinValueLbl21, AinValueLbl22, AinValueLbl23, AinValueLbl24, AinValueLbl31, AinValueLbl32, AinValueLbl33, AinValueLbl34, AinValueLbl41, AinValueLbl42, AinValueLbl43, AinValueLbl44, AinValueLbl51, AinValueLbl52, AinValueLbl53, AinValueLbl54, AinValueLbl61, AinValueLbl62, AinValueLbl63, AinValueLbl64, UnitLbl11, UnitLbl12, UnitLbl13, UnitLbl14, UnitLbl21, UnitLbl22, UnitLbl23, UnitLbl24, UnitLbl31, UnitLbl32, UnitLbl33, UnitLbl34, UnitLbl41, UnitLbl42, UnitLbl43, UnitLbl44, UnitLbl51, UnitLbl52, UnitLbl53, UnitLbl54, UnitLbl61, UnitLbl62, UnitLbl63, UnitLbl64, WELVIMEXNameLbl}
                If ctrl.Visible Then
                    ' Keyed by Name like the minimize cache. Only labels visible now get an entry,
                    ' and CalculateMinimumSizeFromCachedPositions uses only those.
                    originalLabelPositions(ctrl.Name) = New Point(ctrl.Left, ctrl.Top)
                    controlCount += 1
                End If
            Next

            ' Update cached minimum size
            cachedMinimumSize = CalculateMinimumSizeFromCachedPositions()

        Catch ex As Exception
            ' Ignore caching errors, will use default positions
        End Try
    End Sub

    ''' <summary>
    ''' Calculate minimum form size based on cached label positions
    ''' </summary>
    Private Function CalculateMinimumSizeFromCachedPositions() As Size
        ' Same 200 x 100 floors as CalculateMinimumFormSizeFromCurrentPositions, but with less
        ' padding below.
        Dim maxX As Integer = 200  ' Minimum reasonable width
        Dim maxY As Integer = 100  ' Minimum reasonable height

        Try
            ' Find the rightmost and bottommost label positions
            For Each ctrl As Label In {AInLbl11, AInLbl12, AInLbl13, AInLbl14, AInLbl21, AInLbl22, AInLbl23, AInLbl24, AInLbl31, AInLbl32, AInLbl33, AInLbl34, AInLbl41, AInLbl42, AInLbl43, AInLbl44, AInLbl51, AInLbl52, AInLbl53, AInLbl54, AInLbl61, AInLbl62, AInLbl63, AInLbl64, AinValueLbl11, AinValueLbl12, AinValueLbl13, AinValueLbl14, AinValueLbl21, AinValueLbl22, AinValueLbl23, AinValueLbl24, AinValueLbl31, AinValueLbl32, AinValueLbl33, AinValueLbl34, AinValueLbl41, AinValueLbl42, AinValueLbl43, AinValueLbl44, AinValueLbl51, AinValueLbl52, AinValueLbl53, AinValueLbl54, AinValueLbl61, AinValueLbl62, AinValueLbl63, AinValueLbl64, UnitLbl11, UnitLbl12, UnitLbl13, UnitLbl14, UnitLbl21, UnitLbl22, UnitLbl23, UnitLbl24, UnitLbl31, UnitLbl32, UnitLbl33, UnitLbl34, UnitLbl41, UnitLbl42, UnitLbl43, UnitLbl44, UnitLbl51, UnitLbl52, UnitLbl53, UnitLbl54, UnitLbl61, UnitLbl62, UnitLbl63, UnitLbl64, WELVIMEXNameLbl}
                ' A label must be visible now and must also have been visible when the cache was
                ' built. Labels shown later do not enlarge the minimum until the cache is rebuilt.
                If ctrl.Visible AndAlso originalLabelPositions.ContainsKey(ctrl.Name) Then
                    Dim pos As Point = originalLabelPositions(ctrl.Name)
                    ' The cached X and Y are combined with the label's live Width and Height.
                    ' Example: cached X 300 with Width 120 gives 300+120+50 = 470.
                    Dim rightEdge As Integer = pos.X + ctrl.Width + 50  ' Add some padding
                    Dim bottomEdge As Integer = pos.Y + ctrl.Height + 50  ' Add some padding

                    ' Running maximum on each axis, starting from the floors, so the result is
                    ' never below 200 x 100.
                    If rightEdge > maxX Then maxX = rightEdge
                    If bottomEdge > maxY Then maxY = bottomEdge
                End If
            Next

        Catch ex As Exception
            ' Use defaults if calculation fails
        End Try

        ' Also returned after a caught exception, carrying whatever was gathered before it.
        Return New Size(maxX, maxY)
    End Function

    ''' <summary>
    ''' Re-cache label positions and apply the cached minimum size
    ''' </summary>
    Public Sub RefreshLabelCache()
        ' Public entry point for re-caching after labels change. Unlike FinalizeFormLayout, it
        ' does not stack the labels and does not grow the form to the new minimum.
        CacheOriginalLabelPositions()
        ' Sets only MinimumSize. No explicit Width or Height adjustment follows, as it does in
        ' FinalizeFormLayout.
        Me.MinimumSize = cachedMinimumSize
    End Sub

    ''' <summary>
    ''' Ensures all labels stay within form bounds after user resizing
    ''' </summary>
    Private Sub ConstrainLabelsToFormBounds()
        ' Works in two passes. First, the whole visible group is shifted right and down so its
        ' top-left label sits no closer than HTLEFT to the origin, which keeps spacing between
        ' labels. Second, each label is clamped on its own against the right and bottom client
        ' edges.
        Try
            ' Get all labels that should be constrained (excluding GUI button labels)
            ' IMPORTANT: Button labels (ExitBtn, MenuBtn, etc.) are positioned in designer
            ' code based on form height and should NOT be constrained by this method.
            Dim labelsToConstrain As New List(Of Label)
            ' The same 73 labels used everywhere in this region. Visibility is filtered below.
            Dim allLabels As Label() = {
        AInLbl11, AInLbl12, AInLbl13, AInLbl14, AInLbl21, AInLbl22, AInLbl23, AInLbl24, AInLbl31, AInLbl32, AInLbl33, AInLbl34, AInLbl41, AInLbl42, AInLbl43, AInLbl44, AInLbl51, AInLbl52, AInLbl53, AInLbl54, AInLbl61, AInLbl62, AInLbl63, AInLbl64,
        AinValueLbl11, AinValueLbl12, AinValueLbl13, AinValueLbl14, AinValueLbl21, AinValueLbl22, AinValueLbl23, AinValueLbl24, AinValueLbl31, AinValueLbl32, AinValueLbl33, AinValueLbl34, AinValueLbl41, AinValueLbl42, AinValueLbl43, AinValueLbl44, AinValueLbl51, AinValueLbl52, AinValueLbl53, AinValueLbl54, AinValueLbl61, AinValueLbl62, AinValueLbl63, AinValueLbl64,
        UnitLbl11, UnitLbl12, UnitLbl13, UnitLbl14, UnitLbl21, UnitLbl22, UnitLbl23, UnitLbl24, UnitLbl31, UnitLbl32, UnitLbl33, UnitLbl34, UnitLbl41, UnitLbl42, UnitLbl43, UnitLbl44, UnitLbl51, UnitLbl52, UnitLbl53, UnitLbl54, UnitLbl61, UnitLbl62, UnitLbl63, UnitLbl64,
        WELVIMEXNameLbl
    }

            ' First pass: Find the topmost and leftmost positions to preserve relative spacing
            Dim minTop As Integer = Integer.MaxValue
            ' If no label is visible, both minimums stay at Integer.MaxValue. The HTLEFT
            ' comparisons then fail and nothing is shifted.
            Dim minLeft As Integer = Integer.MaxValue

            For Each labelControl As Label In allLabels
                If labelControl.Visible Then
                    labelsToConstrain.Add(labelControl)
                    ' Tracks the smallest Top and Left separately. They may come from two
                    ' different labels.
                    If labelControl.Top < minTop Then minTop = labelControl.Top
                    If labelControl.Left < minLeft Then minLeft = labelControl.Left
                End If
            Next

            ' Calculate constraints as simple margins from edges
            Dim topMargin As Integer = 10 ' Small top margin to ensure visibility
            Dim leftMargin As Integer = 10 ' Small left margin to ensure visibility

            ' Sub-step 1d: Calculate minimal movement needed to bring labels within bounds
            Dim horizontalMovement As Integer = 0
            Dim verticalMovement As Integer = 0

            ' Calculate how much we need to move the group to ensure all labels are in bounds
            If minTop < HTLEFT Then verticalMovement = HTLEFT - minTop
            ' Both axes are compared against HTLEFT. Example: if minLeft is HTLEFT - 7,
            ' horizontalMovement is 7, every label moves right by 7, and the leftmost lands
            ' exactly on HTLEFT.
            If minLeft < HTLEFT Then horizontalMovement = HTLEFT - minLeft

            ' Sub-step 1e: Apply margin constraints to maintain visibility
            Dim labelsRepositioned As Integer = 0

            ' Apply minimal movement and constraints
            If horizontalMovement > 0 Or verticalMovement > 0 Then
                ' The same offset is added to every visible label, so their relative arrangement
                ' is unchanged by this pass.
                For Each labelControl As Label In labelsToConstrain
                    Dim originalLeft As Integer = labelControl.Left
                    Dim originalTop As Integer = labelControl.Top

                    ' Apply minimal horizontal movement
                    If horizontalMovement > 0 Then
                        ' Movement is only ever positive here, so this pass never pulls labels up
                        ' or left.
                        labelControl.Left = labelControl.Left + horizontalMovement
                    End If

                    ' Apply minimal vertical movement
                    If verticalMovement > 0 Then
                        labelControl.Top = labelControl.Top + verticalMovement
                    End If

                    labelsRepositioned += 1
                Next
            End If

            ' Second pass: Apply simple margin constraints for right and bottom edges
            Dim finalRepositioned As Integer = 0

            ' This pass clamps each label on its own. Labels beyond the limit can end up sharing
            ' the same Left or Top.
            For Each labelControl As Label In labelsToConstrain
                Dim hasChanged As Boolean = False
                Dim originalLeft As Integer = labelControl.Left
                Dim originalTop As Integer = labelControl.Top

                ' Ensure label doesn't go beyond right edge (keep simple)
                If labelControl.Left > (Me.ClientSize.Width - 50) Then
                    ' Example: with a ClientSize.Width of 600, a label at Left 580 moves to 550.
                    ' Only Left is clamped; the label's Width is not considered.
                    labelControl.Left = Me.ClientSize.Width - 50
                    hasChanged = True
                End If

                ' Ensure label doesn't go beyond bottom edge (keep simple)
                If labelControl.Top > (Me.ClientSize.Height - 50) Then
                    ' Same rule vertically. With a ClientSize.Height of 400, any Top above 350
                    ' becomes 350.
                    labelControl.Top = Me.ClientSize.Height - 50
                    hasChanged = True
                End If

                If hasChanged Then
                    finalRepositioned += 1
                End If
            Next

            ' Check for any potential overlaps introduced by constraints
            CheckForLabelOverlaps()

        Catch ex As Exception
            ' Don't let constraint errors affect form stability
        End Try
    End Sub

    ''' <summary>
    ''' Arranges labels in a vertical stack so that they do not overlap
    ''' </summary>
    Private Sub ArrangeLabelsWithoutOverlap()
        ' Repeats the isInitialLoad check from FinalizeFormLayout, so any caller gets a no-op
        ' while the form is first loading.
        If isInitialLoad Then Exit Sub

        Try
            ' Gather all visible label elements that need to be arranged
            Dim labelElements As New List(Of Label)

            ' Collects the visible labels in array order before sorting them.
            For Each ctrl As Label In {AInLbl11, AInLbl12, AInLbl13, AInLbl14, AInLbl21, AInLbl22, AInLbl23, AInLbl24, AInLbl31, AInLbl32, AInLbl33, AInLbl34, AInLbl41, AInLbl42, AInLbl43, AInLbl44, AInLbl51, AInLbl52, AInLbl53, AInLbl54, AInLbl61, AInLbl62, AInLbl63, AInLbl64, AinValueLbl11, AinValueLbl12, AinValueLbl13, AinValueLbl14, AinValueLbl21, AinValueLbl22, AinValueLbl23, AinValueLbl24, AinValueLbl31, AinValueLbl32, AinValueLbl33, AinValueLbl34, AinValueLbl41, AinValueLbl42, AinValueLbl43, AinValueLbl44, AinValueLbl51, AinValueLbl52, AinValueLbl53, AinValueLbl54, AinValueLbl61, AinValueLbl62, AinValueLbl63, AinValueLbl64, UnitLbl11, UnitLbl12, UnitLbl13, UnitLbl14, UnitLbl21, UnitLbl22, UnitLbl23, UnitLbl24, UnitLbl31, UnitLbl32, UnitLbl33, UnitLbl34, UnitLbl41, UnitLbl42, UnitLbl43, UnitLbl44, UnitLbl51, UnitLbl52, UnitLbl53, UnitLbl54, UnitLbl61, UnitLbl62, UnitLbl63, UnitLbl64, WELVIMEXNameLbl}
                If ctrl.Visible Then
                    labelElements.Add(ctrl)
                End If
            Next

            ' Sort labels from top to bottom based on their current position
            labelElements.Sort(Function(x, y) x.Top.CompareTo(y.Top))

            ' Process each label, maintaining relative positions but preventing overlaps
            Dim repositionedCount As Integer = 0

            ' Walks the labels in ascending Top order. List.Sort is not stable, so labels with
            ' equal Top may come in any order. Each label is compared with the previous label
            ' after that one has already been moved, so pushes cascade down the stack.
            For labelIndex As Integer = 0 To labelElements.Count - 1
                Dim currentLabel As Label = labelElements(labelIndex)

                ' Record initial position
                Dim originalX As Integer = currentLabel.Left
                Dim originalY As Integer = currentLabel.Top

                ' Calculate current best position
                Dim newX As Integer = currentLabel.Left
                Dim newY As Integer = currentLabel.Top

                ' First ensure it's within form bounds
                ValidateLabelBounds(newX, newY, currentLabel.Height)

                ' If this isn't the first label, check for overlap with previous label
                If labelIndex > 0 Then
                    ' Only the immediate predecessor in sort order is checked, not every earlier
                    ' label. Labels that start at the same height in different columns are still
                    ' pushed below one another.
                    Dim previousLabel As Label = labelElements(labelIndex - 1)
                    Dim verticalMargin As Integer = 5 ' Minimal gap between labels
                    ' Example: the previous label with Top 40 and Height 23 gives 40+23+5 = 68. A
                    ' current label at Top 50 is moved to 68, while one at Top 80 stays put.
                    Dim previousBottom As Integer = previousLabel.Top + previousLabel.Height + verticalMargin

                    ' If this label would overlap the previous one, move it down
                    If newY < previousBottom Then
                        ' Labels only ever move down here, never up, so the stack grows toward the
                        ' bottom.
                        newY = previousBottom
                        repositionedCount += 1
                    End If
                End If

                ' Apply the new position with validated static values
                currentLabel.Left = newX
                ' newY comes last from the stacking rule. That rule runs after
                ' ValidateLabelBounds, so its result overrides any vertical adjustment made
                ' earlier.
                currentLabel.Top = newY

                ' Check if position actually changed
                Dim changed As Boolean = (originalX <> newX) Or (originalY <> newY)
            Next

        Catch ex As Exception
            ' Don't let errors in positioning affect form stability
        End Try

        ' MinimumSize will be adjusted in FinalizeFormLayout method
    End Sub

    ''' <summary>
    ''' Calculates the minimum form size needed to accommodate all visible elements
    ''' using the stacked positioning layout
    ''' </summary>
    Private Function CalculateMinimumFormSize() As Size
        ' Delegates to the live-position calculation with 80 padding, not to the cached one.
        Return CalculateMinimumFormSizeFromCurrentPositions()
    End Function

    ''' <summary>
    ''' Check for any label overlaps
    ''' </summary>
    Private Function CheckForLabelOverlaps() As Boolean
        ' Compares every pair of visible labels. With all 73 visible, that is 73*72/2 = 2628
        ' pairs.
        Dim hasOverlaps As Boolean = False

        ' Get all visible labels
        Dim allLabels As Label() = {AInLbl11, AInLbl12, AInLbl13, AInLbl14, AInLbl21, AInLbl22, AInLbl23, AInLbl24, AInLbl31, AInLbl32, AInLbl33, AInLbl34, AInLbl41, AInLbl42, AInLbl43, AInLbl44, AInLbl51, AInLbl52, AInLbl53, AInLbl54, AInLbl61, AInLbl62, AInLbl63, AInLbl64, AinValueLbl11, AinValueLbl12, AinValueLbl13, AinValueLbl14, AinValueLbl21, AinValueLbl22, AinValueLbl23, AinValueLbl24, AinValueLbl31, AinValueLbl32, AinValueLbl33, AinValueLbl34, AinValueLbl41, AinValueLbl42, AinValueLbl43, AinValueLbl44, AinValueLbl51, AinValueLbl52, AinValueLbl53, AinValueLbl54, AinValueLbl61, AinValueLbl62, AinValueLbl63, AinValueLbl64, UnitLbl11, UnitLbl12, UnitLbl13, UnitLbl14, UnitLbl21, UnitLbl22, UnitLbl23, UnitLbl24, UnitLbl31, UnitLbl32, UnitLbl33, UnitLbl34, UnitLbl41, UnitLbl42, UnitLbl43, UnitLbl44, UnitLbl51, UnitLbl52, UnitLbl53, UnitLbl54, UnitLbl61, UnitLbl62, UnitLbl63, UnitLbl64, WELVIMEXNameLbl}

        Dim visibleLabels As New List(Of Label)
        For Each labelControl As Label In allLabels
            If labelControl.Visible Then
                visibleLabels.Add(labelControl)
            End If
        Next

        ' j starts at i+1, so each pair is tested once and a label is never compared with itself.
        For i As Integer = 0 To visibleLabels.Count - 1
            For j As Integer = i + 1 To visibleLabels.Count - 1
                Dim label1 As Label = visibleLabels(i)
                Dim label2 As Label = visibleLabels(j)

                ' Check if rectangles intersect
                Dim rect1 As New Rectangle(label1.Left, label1.Top, label1.Width, label1.Height)
                Dim rect2 As New Rectangle(label2.Left, label2.Top, label2.Width, label2.Height)
                ' Rectangle.IntersectsWith requires a real overlap, so two labels that only share
                ' an edge do not count.
                If rect1.IntersectsWith(rect2) Then
                    hasOverlaps = True
                End If
            Next
        Next

        ' True if at least one pair overlaps. Which labels overlap is not reported.
        Return hasOverlaps
    End Function

    ''' <summary>
    ''' Log current positions of all labels (placeholder for debugging)
    ''' </summary>
    Private Sub LogCurrentLabelPositions(phase As String)
        ' Placeholder for logging functionality
        Dim allLabels As Label() = {AInLbl11, AInLbl12, AInLbl13, AInLbl14, AInLbl21, AInLbl22, AInLbl23, AInLbl24, AInLbl31, AInLbl32, AInLbl33, AInLbl34, AInLbl41, AInLbl42, AInLbl43, AInLbl44, AInLbl51, AInLbl52, AInLbl53, AInLbl54, AInLbl61, AInLbl62, AInLbl63, AInLbl64, AinValueLbl11, AinValueLbl12, AinValueLbl13, AinValueLbl14, AinValueLbl21, AinValueLbl22, AinValueLbl23, AinValueLbl24, AinValueLbl31, AinValueLbl32, AinValueLbl33, AinValueLbl34, AinValueLbl41, AinValueLbl42, AinValueLbl43, AinValueLbl44, AinValueLbl51, AinValueLbl52, AinValueLbl53, AinValueLbl54, AinValueLbl61, AinValueLbl62, AinValueLbl63, AinValueLbl64, UnitLbl11, UnitLbl12, UnitLbl13, UnitLbl14, UnitLbl21, UnitLbl22, UnitLbl23, UnitLbl24, UnitLbl31, UnitLbl32, UnitLbl33, UnitLbl34, UnitLbl41, UnitLbl42, UnitLbl43, UnitLbl44, UnitLbl51, UnitLbl52, UnitLbl53, UnitLbl54, UnitLbl61, UnitLbl62, UnitLbl63, UnitLbl64, WELVIMEXNameLbl}

        ' Counts the visible labels among the same 73.
        Dim visibleLabelCount As Integer = 0
        For Each labelControl As Label In allLabels
            If labelControl.Visible Then
                visibleLabelCount += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Analyze the different stacking scenarios that can create overlaps
    ''' </summary>
    Private Sub AnalyzeStackingScenarios()
        ' Get all visible labels
        Dim allLabels As Label() = {AInLbl11, AInLbl12, AInLbl13, AInLbl14, AInLbl21, AInLbl22, AInLbl23, AInLbl24, AInLbl31, AInLbl32, AInLbl33, AInLbl34, AInLbl41, AInLbl42, AInLbl43, AInLbl44, AInLbl51, AInLbl52, AInLbl53, AInLbl54, AInLbl61, AInLbl62, AInLbl63, AInLbl64, AinValueLbl11, AinValueLbl12, AinValueLbl13, AinValueLbl14, AinValueLbl21, AinValueLbl22, AinValueLbl23, AinValueLbl24, AinValueLbl31, AinValueLbl32, AinValueLbl33, AinValueLbl34, AinValueLbl41, AinValueLbl42, AinValueLbl43, AinValueLbl44, AinValueLbl51, AinValueLbl52, AinValueLbl53, AinValueLbl54, AinValueLbl61, AinValueLbl62, AinValueLbl63, AinValueLbl64, UnitLbl11, UnitLbl12, UnitLbl13, UnitLbl14, UnitLbl21, UnitLbl22, UnitLbl23, UnitLbl24, UnitLbl31, UnitLbl32, UnitLbl33, UnitLbl34, UnitLbl41, UnitLbl42, UnitLbl43, UnitLbl44, UnitLbl51, UnitLbl52, UnitLbl53, UnitLbl54, UnitLbl61, UnitLbl62, UnitLbl63, UnitLbl64, WELVIMEXNameLbl}

        ' Group labels by their X,Y positions to identify stacking scenarios
        Dim positionGroups As New Dictionary(Of String, List(Of String))

        ' Groups visible labels whose Left and Top match exactly, using a "Left,Top" string as the
        ' key.
        For Each labelControl As Label In allLabels
            If labelControl.Visible Then
                Dim positionKey As String = $"{labelControl.Left},{labelControl.Top}"

                If Not positionGroups.ContainsKey(positionKey) Then
                    positionGroups(positionKey) = New List(Of String)
                End If

                positionGroups(positionKey).Add(labelControl.Name)
            End If
        Next

        ' Analyze each position group
        For Each kvp As KeyValuePair(Of String, List(Of String)) In positionGroups
            Dim labelsAtPosition As List(Of String) = kvp.Value
            ' Groups with more than one Name are labels stacked exactly on top of each other.
            If labelsAtPosition.Count > 1 Then
            End If
        Next

        ' Analyze containment scenarios - labels pushed outside vs inside form
        Dim outsideLabels As Integer = 0
        Dim insideLabels As Integer = 0

        For Each labelControl As Label In allLabels
            If labelControl.Visible Then
                ' The thresholds mirror ConstrainLabelsToFormBounds but are inclusive. A label
                ' sitting exactly on HTLEFT or on the client edge minus 50, where that method
                ' would leave it, counts as outside here.
                Dim isOutside As Boolean = (labelControl.Left <= HTLEFT Or
                                          labelControl.Top <= HTLEFT Or
                                          labelControl.Left >= (Me.ClientSize.Width - 50) Or
                                          labelControl.Top >= (Me.ClientSize.Height - 50))

                If isOutside Then
                    outsideLabels += 1
                End If
            End If
        Next

    End Sub

#End Region ' End of Minimized Form Layout Management

End Class 'Analog Form End
