Partial Public Class Analog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The label being dragged. SetMoveMode sets it together with SelectedLabel, and ClearSelection
    ''' resets it to Nothing.
    ''' </summary>
    Dim MouseLabel As Label

    ''' <summary>
    ''' "F2" gives two decimals using the current culture's separator, so 3.14159 shows as 3.14 and
    ''' 2 shows as 2.00.
    ''' </summary>
    Private Const VALUE_FORMAT As String = "F2" ' Format for decimal values

    ''' <summary>
    ''' Populates the Analog value labels from the first row of the source table.
    ''' </summary>
    Public Sub PopulateFromTable()
        ' 1. Ensure the table is valid
        If _sourceTable Is Nothing OrElse _sourceTable.Rows.Count = 0 Then
            ' With no table or no rows, every label keeps whatever text it already shows; nothing
            ' is cleared.
            Exit Sub
        End If

        ' 2. Get a reference to the specific row we want to load (first row)
        Dim targetRow As DataRow = _sourceTable.Rows(0)

        ' 3. Populate Label AinValueLbl11 from the 'Analog11' column, and so on
        SetValueLabel(AinValueLbl11, targetRow, "Analog11")
        ' Each value label reads the column whose suffix matches its own. A column missing from
        ' the table leaves its label's text unchanged instead of raising an error.
        SetValueLabel(AinValueLbl12, targetRow, "Analog12")
        SetValueLabel(AinValueLbl13, targetRow, "Analog13")
        SetValueLabel(AinValueLbl14, targetRow, "Analog14")

        SetValueLabel(AinValueLbl21, targetRow, "Analog21")
        SetValueLabel(AinValueLbl22, targetRow, "Analog22")
        SetValueLabel(AinValueLbl23, targetRow, "Analog23")
        SetValueLabel(AinValueLbl24, targetRow, "Analog24")

        SetValueLabel(AinValueLbl31, targetRow, "Analog31")
        SetValueLabel(AinValueLbl32, targetRow, "Analog32")
        SetValueLabel(AinValueLbl33, targetRow, "Analog33")
        SetValueLabel(AinValueLbl34, targetRow, "Analog34")

        SetValueLabel(AinValueLbl41, targetRow, "Analog41")
        SetValueLabel(AinValueLbl42, targetRow, "Analog42")
        SetValueLabel(AinValueLbl43, targetRow, "Analog43")
        SetValueLabel(AinValueLbl44, targetRow, "Analog44")

        SetValueLabel(AinValueLbl51, targetRow, "Analog51")
        SetValueLabel(AinValueLbl52, targetRow, "Analog52")
        SetValueLabel(AinValueLbl53, targetRow, "Analog53")
        SetValueLabel(AinValueLbl54, targetRow, "Analog54")

        SetValueLabel(AinValueLbl61, targetRow, "Analog61")
        SetValueLabel(AinValueLbl62, targetRow, "Analog62")
        SetValueLabel(AinValueLbl63, targetRow, "Analog63")
        SetValueLabel(AinValueLbl64, targetRow, "Analog64")

    End Sub
    ''' <summary>
    ''' Private utility to safely set a label's text from a column value.
    ''' </summary>
    Private Sub SetValueLabel(lbl As Label, row As DataRow, columnName As String)
        ' The column check uses _sourceTable while the read uses row, so row must belong to that
        ' table. When the column is absent, the method writes nothing.
        If _sourceTable.Columns.Contains(columnName) Then
            ' Only three outcomes reach the label: the formatted number, "---" for DBNull, or
            ' "Err" when conversion throws.
            If row.IsNull(columnName) Then
                lbl.Text = "---"
            Else
                Try
                    ' Use Convert.ToDouble for decimal/numeric columns
                    Dim doubleValue As Double = Convert.ToDouble(row(columnName))
                    ' Set the Text property to the formatted number
                    lbl.Text = doubleValue.ToString(VALUE_FORMAT)
                Catch
                    ' Fallback in case conversion fails
                    lbl.Text = "Err"
                End Try
            End If
        End If
    End Sub
    Private Sub Analog_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    ''' <summary>
    ''' Scrolls the form so the top-left corner of the visible labels, less a 50-pixel margin, lands
    ''' at the top-left of the view.
    ''' </summary>
    Private Sub SetOptimalScrollPosition()
        Try
            ' Find the top-left corner of the labels to position properly
            Dim minLeft As Integer = Integer.MaxValue
            Dim minTop As Integer = Integer.MaxValue
            Dim maxRight As Integer = Integer.MinValue
            Dim maxBottom As Integer = Integer.MinValue

            ' Stays False when every label is hidden, which sends the view to (0,0).
            Dim hasVisibleLabels As Boolean = False

            ' Get all labels from your form
            Dim allLabels As Label() = {
            AInLbl11, AInLbl12, AInLbl13, AInLbl14,
            AInLbl21, AInLbl22, AInLbl23, AInLbl24,
            AInLbl31, AInLbl32, AInLbl33, AInLbl34,
            AInLbl41, AInLbl42, AInLbl43, AInLbl44,
            AInLbl51, AInLbl52, AInLbl53, AInLbl54,
            AInLbl61, AInLbl62, AInLbl63, AInLbl64,
            AinValueLbl11, AinValueLbl12, AinValueLbl13, AinValueLbl14,
            AinValueLbl21, AinValueLbl22, AinValueLbl23, AinValueLbl24,
            AinValueLbl31, AinValueLbl32, AinValueLbl33, AinValueLbl34,
            AinValueLbl41, AinValueLbl42, AinValueLbl43, AinValueLbl44,
            AinValueLbl51, AinValueLbl52, AinValueLbl53, AinValueLbl54,
            AinValueLbl61, AinValueLbl62, AinValueLbl63, AinValueLbl64,
            UnitLbl11, UnitLbl12, UnitLbl13, UnitLbl14,
            UnitLbl21, UnitLbl22, UnitLbl23, UnitLbl24,
            UnitLbl31, UnitLbl32, UnitLbl33, UnitLbl34,
            UnitLbl41, UnitLbl42, UnitLbl43, UnitLbl44,
            UnitLbl51, UnitLbl52, UnitLbl53, UnitLbl54,
            UnitLbl61, UnitLbl62, UnitLbl63, UnitLbl64,
            WELVIMEXNameLbl
            }

            ' First, ensure all visible labels are within form bounds
            ConstrainAllVisibleLabels()

            ' Calculate the bounds of all visible labels
            For Each lbl As Label In allLabels
                ' Bounds are measured only after ConstrainAllVisibleLabels has run, so any
                ' position changes it makes are included. Left and Top are client coordinates.
                If lbl.Visible Then
                    hasVisibleLabels = True
                    minLeft = Math.Min(minLeft, lbl.Left)
                    minTop = Math.Min(minTop, lbl.Top)
                    maxRight = Math.Max(maxRight, lbl.Left + lbl.Width)
                    maxBottom = Math.Max(maxBottom, lbl.Top + lbl.Height)
                End If
            Next

            If hasVisibleLabels Then
                ' Add some padding so labels aren't at the very edge
                Dim padding As Integer = 50
                ' For example, minLeft 230 and minTop 80 give desiredLeft 180 and desiredTop 30.
                ' Math.Max keeps each value at zero or above when a label sits within 50 pixels of
                ' the edge.
                Dim desiredLeft As Integer = Math.Max(0, minLeft - padding)
                Dim desiredTop As Integer = Math.Max(0, minTop - padding)

                ' If labels are fairly close to top-left, just reset to (0,0)
                If minLeft < 100 And minTop < 100 Then
                    ' The reset needs both coordinates under 100. With minLeft 60 and minTop 90
                    ' the view goes to (0,0), but with minLeft 230 and minTop 80 the (180,30)
                    ' computed above stands.
                    desiredLeft = 0
                    desiredTop = 0
                End If

                ' This is safer than modifying HorizontalScroll.Value directly
                Me.AutoScrollPosition = New Point(desiredLeft, desiredTop)
            Else
                ' No visible labels, set to top-left
                Me.AutoScrollPosition = New Point(0, 0)
            End If

            ' Force the form to update its scroll properties
            Me.PerformLayout()
            ' PerformLayout and Refresh apply the new scroll position and repaint, which also
            ' redraws the grid when EditMode is on.
            Me.Refresh()

        Catch ex As Exception
            ' Fallback - just try to reset to top-left
            Try
                ' If anything above throws, the view is reset to the top-left. If that also fails,
                ' the scroll bars' Value properties are set directly.
                Me.AutoScrollPosition = New Point(0, 0)
                Me.PerformLayout()
            Catch
                ' Last resort fallback
                Me.HorizontalScroll.Value = 0
                Me.VerticalScroll.Value = 0
            End Try
        End Try
    End Sub
    ' Handle grid drawing in paint event
    Private Sub Analog_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' The grid appears only while EditMode is True, and the whole client area is cleared to
        ' BackColor before the lines are drawn.
        If EditMode Then
            ' Clear the graphics First
            e.Graphics.Clear(Me.BackColor)

            ' Get the current scroll position
            Dim scrollX As Integer = Me.HorizontalScroll.Value
            ' These Values are how far the content is scrolled. They keep the lines fixed to
            ' content coordinates rather than sliding with the view.
            Dim scrollY As Integer = Me.VerticalScroll.Value

            ' Draw grid
            Using pen As New Pen(Color.LightGray, 1)
                ' Calculate the starting point for vertical lines with proper scroll offset
                Dim startX As Integer = (-scrollX) Mod GridSize
                ' VB's Mod keeps the dividend's sign, so startX is zero or negative. With scrollX
                ' 25 and GridSize 10 it is -5, giving lines at client x -5, 5, 15 and so on, which
                ' fall on content x 20, 30, 40.
                For x As Integer = startX To Me.ClientSize.Width Step GridSize
                    e.Graphics.DrawLine(pen, x, 0, x, Me.ClientSize.Height)
                Next

                ' Calculate the starting point for horizontal lines with proper scroll offset
                Dim startY As Integer = (-scrollY) Mod GridSize
                ' Horizontal lines follow the same offset rule, using the vertical scroll value.
                For y As Integer = startY To Me.ClientSize.Height Step GridSize
                    e.Graphics.DrawLine(pen, 0, y, Me.ClientSize.Width, y)
                Next
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Releasing the button ends the drag: MouseToggle goes False, so Analog_MouseMove stops.
    ''' SelectedLabel and the Moving state remain, so the next press on the same label enters font
    ''' editing.
    ''' </summary>
    Private Sub Analog_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        ' Only handle mouse up for moving, not for selection
        If isEditMode AndAlso MouseToggle Then
            MouseToggle = False

            ' Don't save positions to settings here
            ' Only update AutoScrollMinSize after moving a label
            UpdateMinimumSizeAfterLabelMove()
        End If
    End Sub

    ''' <summary>
    ''' Moves the label only when isEditMode, MouseToggle and the Moving state all hold. The pointer
    ''' position in form client coordinates becomes the label's top-left corner.
    ''' </summary>
    Private Sub Analog_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        ' Handle mouse move for dragging labels
        If isEditMode AndAlso MouseToggle AndAlso CurrentEditState = EditState.Moving Then

            ' Calculate new position
            Dim newLeft As Integer
            Dim newTop As Integer

            ' With EditMode True, the position is rounded to the nearest grid multiple. CInt
            ' rounds halves to even, so with GridSize 10 an x of 37 gives 40, 25 gives 20 and 35
            ' gives 40. With EditMode False, the raw pointer position is used.
            If EditMode Then
                ' Snap to grid
                newLeft = CInt(e.X / GridSize) * GridSize
                newTop = CInt(e.Y / GridSize) * GridSize
            Else
                ' Smooth movement
                newLeft = e.X
                newTop = e.Y
            End If

            ' Move the label
            MouseLabel.Left = newLeft
            ' ConstrainLabelPosition runs after both coordinates are assigned, so it sees the
            ' final snapped or raw position.
            MouseLabel.Top = newTop

            ' Ensure label stays within form bounds
            ConstrainLabelPosition(MouseLabel)
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all 73 labels and uses sender to tell which one was pressed. It does
    ''' nothing until isEditMode is True.
    ''' </summary>
    Private Sub Label_MouseDown(sender As Object, e As MouseEventArgs) _
       Handles AInLbl11.MouseDown, AinValueLbl11.MouseDown, UnitLbl11.MouseDown, UnitLbl12.MouseDown, AinValueLbl12.MouseDown, AInLbl12.MouseDown, UnitLbl14.MouseDown, AinValueLbl14.MouseDown, AInLbl14.MouseDown, UnitLbl13.MouseDown, AinValueLbl13.MouseDown, AInLbl13.MouseDown, UnitLbl24.MouseDown, AinValueLbl24.MouseDown, AInLbl24.MouseDown, UnitLbl23.MouseDown, AinValueLbl23.MouseDown, AInLbl23.MouseDown, UnitLbl22.MouseDown, AinValueLbl22.MouseDown, AInLbl22.MouseDown, UnitLbl21.MouseDown, AinValueLbl21.MouseDown, AInLbl21.MouseDown, UnitLbl34.MouseDown, AinValueLbl34.MouseDown, AInLbl34.MouseDown, UnitLbl33.MouseDown, AinValueLbl33.MouseDown, AInLbl33.MouseDown, UnitLbl32.MouseDown, AinValueLbl32.MouseDown, AInLbl32.MouseDown, UnitLbl31.MouseDown, AinValueLbl31.MouseDown, AInLbl31.MouseDown, UnitLbl44.MouseDown, AinValueLbl44.MouseDown, AInLbl44.MouseDown, UnitLbl43.MouseDown, AinValueLbl43.MouseDown, AInLbl43.MouseDown, UnitLbl42.MouseDown, AinValueLbl42.MouseDown, AInLbl42.MouseDown, UnitLbl41.MouseDown, AinValueLbl41.MouseDown, AInLbl41.MouseDown, UnitLbl54.MouseDown, AinValueLbl54.MouseDown, AInLbl54.MouseDown, UnitLbl53.MouseDown, AinValueLbl53.MouseDown, AInLbl53.MouseDown, UnitLbl52.MouseDown, AinValueLbl52.MouseDown, AInLbl52.MouseDown, UnitLbl51.MouseDown, AinValueLbl51.MouseDown, AInLbl51.MouseDown, UnitLbl64.MouseDown, AinValueLbl64.MouseDown, AInLbl64.MouseDown, UnitLbl63.MouseDown, AinValueLbl63.MouseDown, AInLbl63.MouseDown, UnitLbl62.MouseDown, AinValueLbl62.MouseDown, AInLbl62.MouseDown, UnitLbl61.MouseDown, AinValueLbl61.MouseDown, AInLbl61.MouseDown, WELVIMEXNameLbl.MouseDown

        If isEditMode Then
            Dim clickedLabel As Label = CType(sender, Label)

            ' The transitions are: None goes to Moving. Moving plus the same label goes to
            ' FontEditing. Moving plus another label moves the selection to that label.
            ' FontEditing plus any label goes back to Moving on the clicked label. So three
            ' presses on one label cycle Moving, FontEditing, Moving.
            Select Case CurrentEditState
                Case EditState.None
                    ' First click selects and enables movement
                    SetMoveMode(clickedLabel)

                Case EditState.Moving
                    ' Is compares references, so only the exact label last selected counts as a
                    ' repeat press.
                    If clickedLabel Is SelectedLabel Then
                        ' Click on same label while moving switches to font edit
                        SetFontEditMode(clickedLabel)
                    Else
                        ' Click on different label switches movement to new label
                        SetMoveMode(clickedLabel)
                    End If

                Case EditState.FontEditing
                    ' Second click switches back to movement
                    SetMoveMode(clickedLabel)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' ClearSelection runs first so the previous label loses its highlight before the new one is
    ''' marked. MouseToggle is set here, so dragging can begin during the same press that selected
    ''' the label.
    ''' </summary>
    Private Sub SetMoveMode(lbl As Label)
        ClearSelection()
        SelectedLabel = lbl
        MouseLabel = lbl
        MouseToggle = True
        CurrentEditState = EditState.Moving
        lbl.BackColor = Color.LightBlue
        lbl.BorderStyle = BorderStyle.FixedSingle
    End Sub

    ''' <summary>
    ''' SelectedLabel and MouseLabel stay as they are; only the highlight and the state change. With
    ''' MouseToggle False, Analog_MouseMove leaves the label in place.
    ''' </summary>
    Private Sub SetFontEditMode(lbl As Label)
        CurrentEditState = EditState.FontEditing
        MouseToggle = False ' Disable dragging
        lbl.BackColor = Color.LightYellow
        lbl.BorderStyle = BorderStyle.Fixed3D
    End Sub

    ''' <summary>
    ''' Each call sets isEditMode and calls EnableLabelInteraction, then flips EditMode. HideFlag is
    ''' always the inverse of EditMode. Invalidate repaints so the grid appears or disappears.
    ''' </summary>
    Private Sub EditMenu_Click(sender As Object, e As EventArgs)
        isEditMode = True
        EnableLabelInteraction()
        EditMode = Not EditMode
        HideFlag = Not EditMode
        If EditMode Then
            Invalidate()
        Else
            ' Turning EditMode off also drops any selection; turning it on keeps the current one.
            ClearSelection()
            Invalidate()
        End If

    End Sub

    ''' <summary>
    ''' The grid's position depends on the scroll offset, so it must be repainted after every scroll
    ''' while it is shown.
    ''' </summary>
    Private Sub Analog_Scroll(sender As Object, e As ScrollEventArgs) Handles Me.Scroll
        If EditMode Then
            Invalidate()
        End If
    End Sub

    Private Sub Analog_Click(sender As Object, e As EventArgs) Handles Me.Click
        ' Clicking the form clears the current selection
        Dim wasMoving As Boolean = MouseToggle

        ' MouseToggle is read before ClearSelection resets it, so the size update below still
        ' knows a drag was in progress.
        ClearSelection()

        ' Update AutoScrollMinSize if we were moving a label and in edit mode
        If wasMoving AndAlso isEditMode Then
            UpdateMinimumSizeAfterLabelMove()
        End If
    End Sub

    ''' <summary>
    ''' Always restores a transparent back colour and no border, whatever the label looked like
    ''' before it was selected. It then resets the state so no label is dragged. With nothing
    ''' selected, only the state reset happens.
    ''' </summary>
    Private Sub ClearSelection()
        If SelectedLabel IsNot Nothing Then
            SelectedLabel.BackColor = Color.Transparent
            SelectedLabel.BorderStyle = BorderStyle.None
            SelectedLabel = Nothing
        End If

        CurrentEditState = EditState.None
        MouseToggle = False
        MouseLabel = Nothing
    End Sub

    ''' <summary>
    ''' Toggles SetupInfoTemp.AnalogLoad, then writes the whole settings object to FileName in a
    ''' Settings folder under the machine-wide CommonApplicationData path.
    ''' </summary>
    Private Sub StartupMenu_Click(sender As Object, e As EventArgs)
        If SetupInfoTemp.AnalogLoad = False Then
            SetupInfoTemp.AnalogLoad = True
        Else
            SetupInfoTemp.AnalogLoad = False
        End If

        ' Path.Combine throws if FileName is Nothing, so FileName must be set before this runs.
        Dim folderPath As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        Dim filePath As String = System.IO.Path.Combine(folderPath, FileName)

        ' Check if the directory exists
        If Not System.IO.Directory.Exists(folderPath) Then
            ' CreateDirectory also creates any missing parent folders on the way.
            System.IO.Directory.CreateDirectory(folderPath)
        End If
        ' A False result from SaveXML only shows the message. AnalogLoad keeps its new value in
        ' memory even when the save fails.
        If Not File1.SaveXML(filePath, SetupInfoTemp, GetType(SetupInfo)) Then
            MessageBox.Show("Save Error!")
        End If


    End Sub


End Class
