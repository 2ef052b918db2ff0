Imports System.Runtime.InteropServices

Partial Public Class Analog
    Inherits Form

    ''' <summary>
    ''' Restyles the name, value and unit labels of one grid cell, keeps visible labels inside the
    ''' client area whenever the form resizes, and intercepts window messages to enforce a minimum
    ''' tracking size and to react to minimize and restore. ApplyFontToLabelGroup picks a cell by a
    ''' two-character position whose first digit is the row (1–6) and second the column (1–4), so
    ''' "23" is row 2, column 3. The Resize handler drives ConstrainAllLabelsToPositiveCoordinates,
    ''' and ValidateLabelBounds applies the same 50-pixel margin and HTLEFT floor to a position
    ''' passed by reference. WndProc shares cachedMinimumSize, wasMinimized and ResizeTimer with the
    ''' rest of the class.
    ''' </summary>
    Private Sub ApplyFontToLabelGroup(position As String, font As Font, color As Color)
        Try
            ' Any string outside the 24 cases, including Nothing or a one-digit value, matches no
            ' branch and leaves every label unchanged.
            Select Case position
                Case "11" ' 行1
                    ' Hidden labels are skipped, so a label made visible later keeps its old font
                    ' and color until this method is called again for its cell.
                    If AInLbl11.Visible Then
                        AInLbl11.Font = font : AInLbl11.ForeColor = color
                    End If
                    If AinValueLbl11.Visible Then
                        AinValueLbl11.Font = font : AinValueLbl11.ForeColor = color
                    End If
                    ' In a single-line If, the colon-joined statements all belong to the Then
                    ' clause, so both the font and the color assignment depend on UnitLbl11 being
                    ' visible, exactly like the block form above.
                    If UnitLbl11.Visible Then UnitLbl11.Font = font : UnitLbl11.ForeColor = color

                Case "12"
                    If AInLbl12.Visible Then
                        AInLbl12.Font = font : AInLbl12.ForeColor = color
                    End If
                    If AinValueLbl12.Visible Then
                        AinValueLbl12.Font = font : AinValueLbl12.ForeColor = color
                    End If
                    If UnitLbl12.Visible Then UnitLbl12.Font = font : UnitLbl12.ForeColor = color

                Case "13"
                    If AInLbl13.Visible Then
                        AInLbl13.Font = font : AInLbl13.ForeColor = color
                    End If
                    If AinValueLbl13.Visible Then
                        AinValueLbl13.Font = font : AinValueLbl13.ForeColor = color
                    End If
                    If UnitLbl13.Visible Then UnitLbl13.Font = font : UnitLbl13.ForeColor = color

                Case "14"
                    If AInLbl14.Visible Then
                        AInLbl14.Font = font : AInLbl14.ForeColor = color
                    End If
                    If AinValueLbl14.Visible Then
                        AinValueLbl14.Font = font : AinValueLbl14.ForeColor = color
                    End If
                    If UnitLbl14.Visible Then UnitLbl14.Font = font : UnitLbl14.ForeColor = color

                    ' 行2
                Case "21"
                    If AInLbl21.Visible Then
                        AInLbl21.Font = font : AInLbl21.ForeColor = color
                    End If
                    If AinValueLbl21.Visible Then
                        AinValueLbl21.Font = font : AinValueLbl21.ForeColor = color
                    End If
                    If UnitLbl21.Visible Then UnitLbl21.Font = font : UnitLbl21.ForeColor = color

                Case "22"
                    If AInLbl22.Visible Then
                        AInLbl22.Font = font : AInLbl22.ForeColor = color
                    End If
                    If AinValueLbl22.Visible Then
                        AinValueLbl22.Font = font : AinValueLbl22.ForeColor = color
                    End If
                    If UnitLbl22.Visible Then UnitLbl22.Font = font : UnitLbl22.ForeColor = color

                Case "23"
                    If AInLbl23.Visible Then
                        AInLbl23.Font = font : AInLbl23.ForeColor = color
                    End If
                    If AinValueLbl23.Visible Then
                        AinValueLbl23.Font = font : AinValueLbl23.ForeColor = color
                    End If
                    If UnitLbl23.Visible Then UnitLbl23.Font = font : UnitLbl23.ForeColor = color

                Case "24"
                    If AInLbl24.Visible Then
                        AInLbl24.Font = font : AInLbl24.ForeColor = color
                    End If
                    If AinValueLbl24.Visible Then
                        AinValueLbl24.Font = font : AinValueLbl24.ForeColor = color
                    End If
                    If UnitLbl24.Visible Then UnitLbl24.Font = font : UnitLbl24.ForeColor = color

                    ' 行3
                Case "31"
                    If AInLbl31.Visible Then
                        AInLbl31.Font = font : AInLbl31.ForeColor = color
                    End If
                    If AinValueLbl31.Visible Then
                        AinValueLbl31.Font = font : AinValueLbl31.ForeColor = color
                    End If
                    If UnitLbl31.Visible Then UnitLbl31.Font = font : UnitLbl31.ForeColor = color

                Case "32"
                    If AInLbl32.Visible Then
                        AInLbl32.Font = font : AInLbl32.ForeColor = color
                    End If
                    If AinValueLbl32.Visible Then
                        AinValueLbl32.Font = font : AinValueLbl32.ForeColor = color
                    End If
                    If UnitLbl32.Visible Then UnitLbl32.Font = font : UnitLbl32.ForeColor = color

                Case "33"
                    If AInLbl33.Visible Then
                        AInLbl33.Font = font : AInLbl33.ForeColor = color
                    End If
                    If AinValueLbl33.Visible Then
                        AinValueLbl33.Font = font : AinValueLbl33.ForeColor = color
                    End If
                    If UnitLbl33.Visible Then UnitLbl33.Font = font : UnitLbl33.ForeColor = color

                Case "34"
                    If AInLbl34.Visible Then
                        AInLbl34.Font = font : AInLbl34.ForeColor = color
                    End If
                    If AinValueLbl34.Visible Then
                        AinValueLbl34.Font = font : AinValueLbl34.ForeColor = color
                    End If
                    If UnitLbl34.Visible Then UnitLbl34.Font = font : UnitLbl34.ForeColor = color

                    ' 行4
                Case "41"
                    If AInLbl41.Visible Then
                        AInLbl41.Font = font : AInLbl41.ForeColor = color
                    End If
                    If AinValueLbl41.Visible Then
                        AinValueLbl41.Font = font : AinValueLbl41.ForeColor = color
                    End If
                    If UnitLbl41.Visible Then UnitLbl41.Font = font : UnitLbl41.ForeColor = color

                Case "42"
                    If AInLbl42.Visible Then
                        AInLbl42.Font = font : AInLbl42.ForeColor = color
                    End If
                    If AinValueLbl42.Visible Then
                        AinValueLbl42.Font = font : AinValueLbl42.ForeColor = color
                    End If
                    If UnitLbl42.Visible Then UnitLbl42.Font = font : UnitLbl42.ForeColor = color
                ' Every case follows the same pattern, so adding a row or column means adding a
                ' case here and adding the matching labels to the list in
                ' ConstrainAllLabelsToPositiveCoordinates.
                Case "43"
                    If AInLbl43.Visible Then
                        AInLbl43.Font = font : AInLbl43.ForeColor = color
                    End If
                    If AinValueLbl43.Visible Then
                        AinValueLbl43.Font = font : AinValueLbl43.ForeColor = color
                    End If
                    If UnitLbl43.Visible Then UnitLbl43.Font = font : UnitLbl43.ForeColor = color

                Case "44"
                    If AInLbl44.Visible Then
                        AInLbl44.Font = font : AInLbl44.ForeColor = color
                    End If
                    If AinValueLbl44.Visible Then
                        AinValueLbl44.Font = font : AinValueLbl44.ForeColor = color
                    End If
                    If UnitLbl44.Visible Then UnitLbl44.Font = font : UnitLbl44.ForeColor = color

                    ' 行5
                Case "51"
                    If AInLbl51.Visible Then
                        AInLbl51.Font = font : AInLbl51.ForeColor = color
                    End If
                    If AinValueLbl51.Visible Then
                        AinValueLbl51.Font = font : AinValueLbl51.ForeColor = color
                    End If
                    If UnitLbl51.Visible Then UnitLbl51.Font = font : UnitLbl51.ForeColor = color

                Case "52"
                    If AInLbl52.Visible Then
                        AInLbl52.Font = font : AInLbl52.ForeColor = color
                    End If
                    If AinValueLbl52.Visible Then
                        AinValueLbl52.Font = font : AinValueLbl52.ForeColor = color
                    End If
                    If UnitLbl52.Visible Then UnitLbl52.Font = font : UnitLbl52.ForeColor = color

                Case "53"
                    If AInLbl53.Visible Then
                        AInLbl53.Font = font : AInLbl53.ForeColor = color
                    End If
                    If AinValueLbl53.Visible Then
                        AinValueLbl53.Font = font : AinValueLbl53.ForeColor = color
                    End If
                    If UnitLbl53.Visible Then UnitLbl53.Font = font : UnitLbl53.ForeColor = color

                Case "54"
                    If AInLbl54.Visible Then
                        AInLbl54.Font = font : AInLbl54.ForeColor = color
                    End If
                    If AinValueLbl54.Visible Then
                        AinValueLbl54.Font = font : AinValueLbl54.ForeColor = color
                    End If
                    If UnitLbl54.Visible Then UnitLbl54.Font = font : UnitLbl54.ForeColor = color

                    ' 行6
                Case "61"
                    If AInLbl61.Visible Then
                        AInLbl61.Font = font : AInLbl61.ForeColor = color
                    End If
                    If AinValueLbl61.Visible Then
                        AinValueLbl61.Font = font : AinValueLbl61.ForeColor = color
                    End If
                    If UnitLbl61.Visible Then UnitLbl61.Font = font : UnitLbl61.ForeColor = color

                Case "62"
                    If AInLbl62.Visible Then
                        AInLbl62.Font = font : AInLbl62.ForeColor = color
                    End If
                    If AinValueLbl62.Visible Then
                        AinValueLbl62.Font = font : AinValueLbl62.ForeColor = color
                    End If
                    If UnitLbl62.Visible Then UnitLbl62.Font = font : UnitLbl62.ForeColor = color

                Case "63"
                    If AInLbl63.Visible Then
                        AInLbl63.Font = font : AInLbl63.ForeColor = color
                    End If
                    If AinValueLbl63.Visible Then
                        AinValueLbl63.Font = font : AinValueLbl63.ForeColor = color
                    End If
                    If UnitLbl63.Visible Then UnitLbl63.Font = font : UnitLbl63.ForeColor = color

                Case "64"
                    If AInLbl64.Visible Then
                        AInLbl64.Font = font : AInLbl64.ForeColor = color
                    End If
                    If AinValueLbl64.Visible Then
                        AinValueLbl64.Font = font : AinValueLbl64.ForeColor = color
                    End If
                    If UnitLbl64.Visible Then UnitLbl64.Font = font : UnitLbl64.ForeColor = color


            End Select

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Raised for every size change, including those caused by minimizing, restoring and
    ''' maximizing, so the clamp runs after each of them.
    ''' </summary>
    Private Sub Form_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ConstrainAllLabelsToPositiveCoordinates() ' 调整所有 Label 的坐标到非负值
    End Sub
    ' ==================== 标签位置校验 ====================
    Private Sub ConstrainAllLabelsToPositiveCoordinates()
        ' Only visible labels are moved. Each one is checked independently against the current
        ' ClientSize, so a shrink pulls overhanging labels back while labels already inside stay
        ' put. The 50-pixel margin is measured against the label's Left and Top, not against its
        ' right or bottom edge.
        For Each ctrl As Control In {AInLbl11, AInLbl12, AInLbL11, AInLbL12, AInLbL13, AInLbl14,
                         AInLbl21, AInLbl22, AInLbl23, AInLbl24, AInLbl31, AInLbl32,
                         AInLbl33, AInLbl34, AInLbl41, AInLbl42, AInLbl43, AInLbl44,
                         AInLbl51, AInLbl52, AInLbl53, AInLbl54, AInLbl61, AInLbl62,
                         AInLbl63, AInLbl64, AinValueLbl11, AinValueLbl12, AinValueLbl13,
                         AinValueLbl14, AinValueLbl21, AinValueLbl22, AinValueLbl23, AinValueLbl24,
                         AinValueLbl31, AinValueLbl32, AinValueLbl33, AinValueLbl34, AinValueLbl41,
                         AinValueLbl42, AinValueLbl43, AinValueLbl44, AinValueLbl51, AinValueLbl52,
                         AinValueLbl53, AinValueLbl54, AinValueLbl61, AinValueLbl62, AinValueLbl63,
                         AinValueLbl64, UnitLbl11, UnitLbl12, UnitLbl13, UnitLbl14, UnitLbl21,
                         UnitLbl22, UnitLbl23, UnitLbl24, UnitLbl31, UnitLbl32, UnitLbl33, UnitLbl34,
                         UnitLbl41, UnitLbl42, UnitLbl43, UnitLbl44, UnitLbl51, UnitLbl52, UnitLbl53,
                         UnitLbl54, UnitLbl61, UnitLbl62, UnitLbl63, UnitLbl64, WELVIMEXNameLbl}
            ' 检查 Label 是否超出 Form 的可视区域
            If ctrl.Visible Then
                ' 左侧边界
                If ctrl.Left < 0 Then ctrl.Left = HTLEFT
                ' 上边界
                If ctrl.Top < 0 Then ctrl.Top = HTLEFT
                ' 右边界：标签右边缘超出 Form 的可用客户区时，将其位置调整到 Form 的右边缘内
                If ctrl.Left > ClientSize.Width - 50 Then
                    ' Example: with a client area 400 pixels wide, a label at Left 380 moves to
                    ' 350, while a label at 340 is left alone.
                    ctrl.Left = ClientSize.Width - 50
                End If
                ' 底部边界：标签下边缘超出 Form 的可用客户区时，将其位置调整到 Form 的底部之上
                If ctrl.Top > ClientSize.Height - 50 Then
                    ' The bottom rule mirrors the right one: with a client height of 300, any
                    ' label whose Top exceeds 250 is pulled up to 250.
                    ctrl.Top = ClientSize.Height - 50
                End If
            End If

        Next
    End Sub
    ''' <summary>
    ''' Clamps a proposed label position in place through the ByRef arguments, using the same floor
    ''' and margin rules as the resize clamp plus a final override for very small forms. Callers
    ''' read the corrected values back from their own variables.
    ''' </summary>
    Private Sub ValidateLabelBounds(ByRef leftPos As Integer, ByRef topPos As Integer, Optional labelHeight As Integer = 20)
        ' 1. 基础校验：避免坐标为负或0
        If leftPos < HTLEFT Then leftPos = HTLEFT
        ' The floor is HTLEFT rather than 0, matching the value the resize clamp assigns to labels
        ' that have gone past the left or top edge.
        If topPos < HTLEFT Then topPos = HTLEFT

        ' 2. 标签不能超出窗体客户区右边缘
        If leftPos > Me.ClientSize.Width - 50 Then
            leftPos = Me.ClientSize.Width - 50
        End If

        ' 3. 标签不能超出窗体客户区底部
        If topPos > Me.ClientSize.Height - 50 Then
            topPos = Me.ClientSize.Height - 50
        End If

        ' 4. 窗体过小时，标签配置到左上角
        If Me.ClientSize.Width < 100 Then
            ' This step runs after the margin clamps and overrides them. With a client width of
            ' 80, step 2 would give 30, but leftPos ends at HTLEFT; the same holds for topPos
            ' below a height of 100.
            leftPos = HTLEFT
        End If
        If Me.ClientSize.Height < 100 Then
            topPos = HTLEFT
        End If
    End Sub

    ''' <summary>
    ''' Intercepts three messages; everything else goes straight to the base implementation.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        Select Case m.Msg
            ' Hit testing gets the default handling unchanged.
            Case WM_NCHITTEST
                MyBase.WndProc(m)
            ' Sent when Windows needs the window's size limits, for example when a drag-resize
            ' starts. LParam points to a MINMAXINFO structure that this handler edits in place.
            Case WM_GETMINMAXINFO
                Try
                    ' The minimum is derived from where the labels currently sit, so moving labels
                    ' changes how small the user can drag the window.
                    Dim minSize = CalculateMinimumFormSizeFromCurrentPositions()
                    ' Floors of 200 by 150 apply: a computed 180 by 300 becomes 200 by 300, and a
                    ' computed 250 by 100 becomes 250 by 150.
                    Dim minWidth As Integer = Math.Max(minSize.Width, 200)
                    Dim minHeight As Integer = Math.Max(minSize.Height, 150)
                    ' The result is stored in cachedMinimumSize and also written to MinimumSize,
                    ' so the form's own minimum matches the tracking limit handed to Windows.
                    cachedMinimumSize = New Size(minWidth, minHeight)
                    MinimumSize = cachedMinimumSize
                    ' The structure is copied out of unmanaged memory, changed, and copied back.
                    ' Editing the local copy alone would not change what Windows reads.
                    Dim minMaxInfo As MINMAXINFO = CType(Marshal.PtrToStructure(m.LParam, GetType(MINMAXINFO)), MINMAXINFO)
                    minMaxInfo.ptMinTrackSize.X = minWidth
                    minMaxInfo.ptMinTrackSize.Y = minHeight
                    Marshal.StructureToPtr(minMaxInfo, m.LParam, True)
                    ' A zero result tells Windows the message was processed.
                    m.Result = IntPtr.Zero
                Catch ex As Exception
                    ' If computing the size or marshaling throws, the message gets default
                    ' handling, so default limits apply to this request.
                    MyBase.WndProc(m)
                End Try
            ' The branches below only add bookkeeping. The command is then passed to the base in
            ' every case, and that base call actually minimizes, restores or maximizes the window.
            Case WM_SYSCOMMAND
                ' Windows uses the low four bits of wParam internally, so they are masked off
                ' before comparing with the SC_ command values.
                Select Case m.WParam.ToInt32() And &HFFF0
                    ' Label positions are cached while the window still has its normal size,
                    ' because the base call that shrinks it comes afterward. Stopping ResizeTimer
                    ' prevents its Tick from firing while the form is minimized.
                    Case SC_MINIMIZE
                        CacheLabelPositionsBeforeMinimize()
                        wasMinimized = True
                        ResizeTimer.Stop()
                    ' A restore or maximize does extra work only if a minimize was seen first.
                    Case SC_RESTORE, SC_MAXIMIZE
                        If wasMinimized Then
                            ' The timer fires about 100 ms after creation, once the message loop
                            ' runs again. Its Tick handler only stops and disposes it, so it fires
                            ' at most once.
                            Dim restoreTimer As New System.Windows.Forms.Timer() With {.Interval = 100, .Enabled = True}
                            AddHandler restoreTimer.Tick, Sub(sender, e)
                                                              restoreTimer.Stop()
                                                              restoreTimer.Dispose()
                                                          End Sub
                        End If
                End Select
                ' Runs after the bookkeeping for every system command, including commands not
                ' matched above.
                MyBase.WndProc(m)
            Case Else
                MyBase.WndProc(m)
        End Select
    End Sub

End Class
