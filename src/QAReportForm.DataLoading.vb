Imports System.IO
Imports ChartDirector

Partial Public Class QAReportForm
    Inherits System.Windows.Forms.Form

#Region " Data Loading "

    ''' <summary>
    ''' Populates all section controls from the live session state held in ControlMain
    ''' and the report settings stored in ReportSettingsTemp.
    ''' </summary>
    Private Sub LoadReportData()
        Try
            ' ── Digital signature button visibility ──────────────────────────────────
            Try
                DigitalSigBtn.Visible = MainStartup.Menus.DigitalSigCkBx
            Catch
            End Try

            ' ── Date ─────────────────────────────────────────────────────────────────
            Dim now As DateTime = Date.Now
            ' Formats as the full weekday name, full month name, day without a leading zero and
            ' four-digit year, using the current culture's names.
            RDateLbl.Text = now.ToString("dddd, MMMM d, yyyy")

            ' ── Run identity ─────────────────────────────────────────────────────────
            RecipeNameLbl.Text = If(ControlMain.ProfileName, "")
            DataFileLbl.Text = If(ControlMain.DataFile, "")
            ' For a normal run, both times come from the text shown on ControlMain. A stop value
            ' containing "X" is read as not yet stopped, so the current time is used as the run
            ' end instead. That time is formatted with the configured date format followed by
            ' 24-hour time.
            If Not ControlMain.AutoSaveFlag Then
                RunStartLbl.Text = ControlMain.StartTimeValue.Text
                If ControlMain.StopTimeValue.Text.Contains("X") Then
                    RunEndLbl.Text = Format(DateTime.Now, DataLogSettingsTemp.DateFormat & " HH:mm:ss")
                Else
                    RunEndLbl.Text = ControlMain.StopTimeValue.Text
                End If

            Else
                ' In auto-save mode, the start comes from AutoSaveStart and the end is always the
                ' current time. That end time uses a fixed month/day/year 24-hour pattern that
                ' ignores DataLogSettingsTemp.DateFormat.
                RunStartLbl.Text = ControlMain.AutoSaveStart
                RunEndLbl.Text = DateTime.Now.ToString("MM/dd/yyyy HH:mm:ss")
            End If
            ' The If(x, "") form replaces Nothing with an empty string, so these labels never
            ' receive Nothing. LoadUserParamsFromBatch may later overwrite both operator labels
            ' from batch rows 0 and 1.
            LoadOperatorLbl.Text = If(ControlMain.OperatorName, "")
            UnloadOperatorLbl.Text = If(ControlMain.UnloadNameOp, "")
            UserNotesLbl.Text = If(ControlMain.UserNotes, "")
            ' The notes caption and value are hidden together when the notes are null or empty.
            ' Otherwise both keep their designer visibility.
            If String.IsNullOrEmpty(ControlMain.UserNotes) Then
                GILbl11.Visible = False
                UserNotesLbl.Visible = False
            End If

            ' ── Recipe status ─────────────────────────────────────────────────────────
            If ControlMain.ChangeFlag = True Then
                ' A modified recipe is shown in amber. The "No Change" branch leaves the designer
                ' color in place.
                RecipeModLbl.Text = "Modified Since Last Run"
                RecipeModLbl.ForeColor = Color.FromArgb(180, 120, 0)
            Else
                RecipeModLbl.Text = "No Change"
            End If

            ' ── Initial setpoints fallback (label hidden when not set) ────────────────
            If Not String.IsNullOrEmpty(ControlMain.InitialPV1) Then
                PV1Lbl.Visible = True
                PVLbl1.Visible = True
                PVLbl1.Text = ControlMain.InitialPV1
            End If

            If Not String.IsNullOrEmpty(ControlMain.InitialPV2) Then
                IPV2Lbl.Visible = True
                PVLbl2.Visible = True
                PVLbl2.Text = ControlMain.InitialPV2
            End If

            ' The variable station records the first visible zone label, checked in order 1 to 4,
            ' and that zone names the first initial-value caption. Example: if zones 2 and 4 are
            ' visible, station becomes 2 and PV1Lbl reads "Initial " plus Zone2's text. If no zone
            ' is visible, PV1Lbl keeps its text.
            Dim station As Integer = 0
            If ControlMain.Zone1Lbl.Visible = True Then
                station = 1
                PV1Lbl.Text = "Initial " & ControlMain.Zone1Lbl.Text & ":"
            End If
            If station = 0 AndAlso ControlMain.Zone2Lbl.Visible = True Then
                station = 2
                PV1Lbl.Text = "Initial " & ControlMain.Zone2Lbl.Text & ":"
            End If
            If station = 0 AndAlso ControlMain.Zone3Lbl.Visible = True Then
                station = 3
                PV1Lbl.Text = "Initial " & ControlMain.Zone3Lbl.Text & ":"
            End If
            If station = 0 AndAlso ControlMain.Zone4Lbl.Visible = True Then
                station = 4
                PV1Lbl.Text = "Initial " & ControlMain.Zone4Lbl.Text & ":"
            End If


            If ControlMain.Zone2Lbl.Visible AndAlso station <> 2 Then
                IPV2Lbl.Text = "Initial " & ControlMain.Zone2Lbl.Text & ":"
            End If

            If ControlMain.Zone3Lbl.Visible AndAlso station <> 3 Then
                IPV2Lbl.Text = "Initial " & ControlMain.Zone3Lbl.Text & ":"
            End If

            If ControlMain.Zone4Lbl.Visible AndAlso station <> 4 Then
                IPV2Lbl.Text = "Initial " & ControlMain.Zone4Lbl.Text & ":"
            End If

            ' ── Format labels from user settings ─────────────────────────────────────
            If Not String.IsNullOrEmpty(ReportSettingsTemp.GILbl9) Then GILbl9.Text = ReportSettingsTemp.GILbl9
            ' Each configured caption replaces the designer text only when it is non-empty. An
            ' empty setting keeps the default caption rather than blanking it.
            If Not String.IsNullOrEmpty(ReportSettingsTemp.GILbl2) Then GILbl2.Text = ReportSettingsTemp.GILbl2
            If Not String.IsNullOrEmpty(ReportSettingsTemp.GILbl3) Then GILbl3.Text = ReportSettingsTemp.GILbl3
            If Not String.IsNullOrEmpty(ReportSettingsTemp.GILbl4) Then GILbl4.Text = ReportSettingsTemp.GILbl4
            If Not String.IsNullOrEmpty(ReportSettingsTemp.GILbl5) Then GILbl5.Text = ReportSettingsTemp.GILbl5
            If Not String.IsNullOrEmpty(ReportSettingsTemp.GILbl6) Then GILbl6.Text = ReportSettingsTemp.GILbl6
            If Not String.IsNullOrEmpty(ReportSettingsTemp.GILbl7) Then GILbl7.Text = ReportSettingsTemp.GILbl7
            If Not String.IsNullOrEmpty(ReportSettingsTemp.GILbl11) Then GILbl11.Text = ReportSettingsTemp.GILbl11
            ' When GILbl17 has a caption, the second notes box is shown and filled from GIBLbl17,
            ' which is a separate setting from GILbl17. Otherwise both controls are hidden,
            ' although RepositionAfterBatch still moves them.
            If Not String.IsNullOrEmpty(ReportSettingsTemp.GILbl17) Then
                GILbl17.Text = ReportSettingsTemp.GILbl17
                UserNotes2TxBX.Text = If(ReportSettingsTemp.GIBLbl17, "")
            Else
                GILbl17.Visible = False
                UserNotes2TxBX.Visible = False
            End If

            ' Custom title lines (keep populated label, hide empty ones)
            Dim titleLabels As Label() = {TitleLbl1, TitleLbl2, TitleLbl3, TitleLbl4, TitleLbl5}
            ' Exactly five title lines are read, by index 0 to 4. If TitleLines has fewer entries,
            ' the outer Catch ends loading here, before the verdict, the batch table and the
            ' export.
            For i As Integer = 0 To 4
                Dim line As String = ReportSettingsTemp.TitleLines(i)
                If Not String.IsNullOrEmpty(line) Then
                    titleLabels(i).Text = line
                Else
                    titleLabels(i).Visible = False
                End If
            Next
            ' The verdict is set before the batch table loads. Loading the table can change the
            ' operator labels set above.
            DeterminePassFail()

            LoadBatchTable()

            ' ── Auto-export PDF if requested ────────────────────────────────────────
            If ReportSettingsTemp.ReportCkBx Then
                MainStartup.SavePDFFlag = True
                PDFBtn.PerformClick()
            End If

        Catch ex As Exception
            MessageBox.Show("The report data could not be fully loaded: " & ex.Message, "QA Report",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Determines the run outcome from the completion state and the tolerance alarms
    ''' Sets the pass/fail label and its color
    ''' </summary>
    Private Sub DeterminePassFail()
        ' A PASS needs the profile to have completed (code 1) or auto-save to be on, and both
        ' alarm values to be zero. Auto-save alone with no alarms counts as a pass whatever the
        ' completion code is.
        If (ControlMain.ProfileCompleted = 1 OrElse ControlMain.AutoSaveFlag) AndAlso ControlMain.ToleranceAlarm = 0 AndAlso ControlMain.ToleranceAlarm2 = 0 Then
            PassLbl1.ForeColor = Color.FromArgb(20, 140, 60)
            PassLbl1.Text = "PASS"
            CommentLbl1.Visible = False
            CommentLbl2.Visible = False
        ElseIf ControlMain.ProfileCompleted = 2 OrElse ControlMain.ToleranceAlarm <> 0 OrElse ControlMain.ToleranceAlarm2 <> 0 Then
            PassLbl1.ForeColor = Color.FromArgb(200, 30, 30)
            PassLbl1.Text = "FAIL"
            If ControlMain.ToleranceAlarm = 1 Then
                CommentLbl1.Text = ControlMain.PV1Title & " High Tolerance Exceeded"
                CommentLbl1.Visible = True
                CommentLbl1.ForeColor = Color.DarkRed

            End If
            If ControlMain.ToleranceAlarm = 2 Then
                CommentLbl1.Text = ControlMain.PV1Title & " Low Tolerance Exceeded"
                CommentLbl1.Visible = True
                CommentLbl1.ForeColor = Color.DarkRed
            End If
            If ControlMain.ToleranceAlarm2 = 3 Then
                CommentLbl2.Text = ControlMain.PV2Title & " High Tolerance Exceeded"
                CommentLbl2.Visible = True
                CommentLbl2.ForeColor = Color.DarkRed
            End If
            If ControlMain.ToleranceAlarm2 = 4 Then
                CommentLbl2.Text = ControlMain.PV2Title & " Low Tolerance Exceeded"
                CommentLbl2.Visible = True
                CommentLbl2.ForeColor = Color.DarkRed
            End If
            ' This is reached only when completion is 2 and neither alarm is set. The run is then
            ' reported as aborted, and the second comment is hidden.
            If ControlMain.ToleranceAlarm = 0 AndAlso ControlMain.ToleranceAlarm2 = 0 Then
                CommentLbl1.Text = "Profile Aborted Prematurely"
                CommentLbl1.Visible = True
                CommentLbl1.ForeColor = Color.DarkRed
                CommentLbl2.Visible = False
            End If
        ElseIf ControlMain.ProfileCompleted = 3 AndAlso Not ControlMain.AutoSaveFlag Then
            PassLbl1.ForeColor = Color.DarkGray
            PassLbl1.Text = "IN PROGRESS"
            CommentLbl1.Visible = False
        Else
            PassLbl1.ForeColor = Color.DarkGray
            PassLbl1.Text = "N/A"
            CommentLbl1.Visible = False
        End If
        ' This runs after the whole chain. Its conditions always fall into the N/A branch above,
        ' so an N/A verdict from completion 0 also shows the "Profile aborted early" comment.
        If ControlMain.ToleranceAlarm = 0 AndAlso ControlMain.ToleranceAlarm2 = 0 AndAlso ControlMain.ProfileCompleted = 0 AndAlso Not ControlMain.AutoSaveFlag Then
            CommentLbl1.Text = "Profile aborted early"
            CommentLbl1.Visible = True
            CommentLbl1.ForeColor = Color.DarkRed
            CommentLbl2.Visible = False
        End If
        ' The window title mirrors the verdict, for example "QA Report — IN PROGRESS".
        Me.Text = "QA Report — " & PassLbl1.Text
    End Sub

    ''' <summary>
    ''' Loads the Report DataGrid View Table that shows which values in a batch produces failed results
    ''' 
    ''' Editing the appearance of the Report Table on the UI should be done here
    ''' </summary>
    Private Sub LoadBatchTable()
        Try
            ' With no batch table, or an empty one, the group and every user-parameter label are
            ' hidden. The notes are then moved up under the recipe group before the method
            ' returns.
            If ControlMain.BatchInfo Is Nothing OrElse ControlMain.BatchInfo.Rows.Count = 0 Then
                BatchGrpBx.Visible = False
                HideAllUserParams()
                RepositionAfterBatch()
                Exit Sub
            End If
            ReportDGV.AllowUserToAddRows = False
            ReportDGV.AllowUserToDeleteRows = False
            ' The grid is bound to a copy, so clearing cells and removing rows below never changes
            ' ControlMain.BatchInfo.
            ReportDGV.DataSource = ControlMain.BatchInfo.Copy()
            ReportDGV.AllowUserToAddRows = False
            ReportDGV.Refresh()
            ' The columns form groups of four. In group k, column 4k is the name, 4k+1 the input,
            ' 4k+2 the enable flag and 4k+3 a second flag. Group 0 uses only its flag columns, 2
            ' and 3. Only the first four groups are renamed, so at least 18 columns are needed;
            ' with fewer, the Catch hides the whole table.
            ReportDGV.Columns(4).HeaderText = SetupInfoTemp.BatchCol1
            ReportDGV.Columns(8).HeaderText = SetupInfoTemp.BatchCol2
            ReportDGV.Columns(12).HeaderText = SetupInfoTemp.BatchCol3
            ReportDGV.Columns(16).HeaderText = SetupInfoTemp.BatchCol4
            ReportDGV.Columns(5).HeaderText = SetupInfoTemp.BatchCol1 & " Input"
            ReportDGV.Columns(9).HeaderText = SetupInfoTemp.BatchCol2 & " Input"
            ReportDGV.Columns(13).HeaderText = SetupInfoTemp.BatchCol3 & " Input"
            ReportDGV.Columns(17).HeaderText = SetupInfoTemp.BatchCol4 & " Input"

            ' Hide the first four columns of the datagridview
            For col As Integer = 3 To 0 Step -1
                ReportDGV.Columns(col).Visible = False
            Next

            ' Hide unused enable/input column pairs
            For col As Integer = ReportDGV.Columns.Count - 2 To 2 Step -4
                Dim anyChecked As Boolean = False
                For row As Integer = 0 To ReportDGV.Rows.Count - 1
                    If ReportDGV.Rows(row).Cells(col).Value = True Then
                        anyChecked = True
                        Exit For
                    End If
                Next
                If Not anyChecked Then
                    ReportDGV.Columns(col + 1).Visible = False
                    ReportDGV.Columns(col).Visible = False
                    ReportDGV.Columns(col - 1).Visible = False
                    ReportDGV.Columns(col - 2).Visible = False
                End If
            Next

            ' Hide the flag columns of each group
            For col As Integer = 2 To ReportDGV.Columns.Count - 2 Step 4
                ReportDGV.Columns(col).Visible = False
                ReportDGV.Columns(col + 1).Visible = False
            Next

            ' In each row, a group whose enable cell reads "False" gets its name and input cells
            ' blanked, made read-only and grayed. The rest of the row is left as it is.
            For row As Integer = ReportDGV.RowCount - 1 To 0 Step -1
                For col As Integer = 2 To ReportDGV.ColumnCount - 1 Step 4
                    If ReportDGV.Rows(row).Cells(col).Value = "False" Then
                        ReportDGV.Rows(row).Cells(col - 1).Value = ""
                        ReportDGV.Rows(row).Cells(col - 1).ReadOnly = True
                        ReportDGV.Rows(row).Cells(col - 2).Value = ""
                        ReportDGV.Rows(row).Cells(col - 2).ReadOnly = True
                        ReportDGV.Rows(row).Cells(col - 1).Style.BackColor = Color.FromArgb(245, 245, 248)
                        ReportDGV.Rows(row).Cells(col - 2).Style.BackColor = Color.FromArgb(245, 245, 248)
                    End If
                Next
            Next


            ' Column 0 is emptied in every row. It is already hidden, but it is still part of the
            ' bound data.
            For row As Integer = 0 To ReportDGV.RowCount - 1
                ReportDGV.Rows(row).Cells(0).Value = ""
            Next

            ' Size column widths to fit their contents
            ReportDGV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            ' Sorting is disabled, so the rows stay in batch order. That order matters because the
            ' user parameters are read by row index.
            ReportDGV.ReadOnly = True
            For col As Integer = 0 To ReportDGV.ColumnCount - 1
                ReportDGV.Columns(col).SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            ' This runs before any rows are removed, so row indices 0 to 7 refer to the original
            ' batch order.
            LoadUserParamsFromBatch()

            ' Remove disabled rows and rows without user values from the datagridview
            Dim visibleColIndices As New List(Of Integer)
            For col As Integer = 0 To ReportDGV.ColumnCount - 1
                If ReportDGV.Columns(col).Visible Then visibleColIndices.Add(col)
            Next

            Dim dt As DataTable = DirectCast(ReportDGV.DataSource, DataTable)
            Dim rowsToRemove As New List(Of DataRow)
            For r As Integer = 0 To dt.Rows.Count - 1
                Dim rowChecked As Boolean = False
                ' A row is kept only if one of the enable columns 6, 10, 14 and so on holds True,
                ' "1" or a case-insensitive "true". Column 2 is not checked here. A kept row also
                ' needs at least one visible cell with a non-empty value other than "True",
                ' "False" or "0". Example: an enabled row whose visible cells are all "0" is
                ' removed.
                For col As Integer = 6 To dt.Columns.Count - 1 Step 4
                    Dim enVal = dt.Rows(r)(col)
                    If enVal IsNot Nothing AndAlso Not IsDBNull(enVal) Then
                        Dim s As String = enVal.ToString().Trim()
                        If s.Equals("True", StringComparison.OrdinalIgnoreCase) OrElse s = "1" Then
                            rowChecked = True : Exit For
                        ElseIf TypeOf enVal Is Boolean AndAlso CBool(enVal) Then
                            rowChecked = True : Exit For
                        End If
                    End If
                Next
                If Not rowChecked Then
                    rowsToRemove.Add(dt.Rows(r))
                Else
                    Dim hasAnyUserVal As Boolean = False
                    For Each colIdx As Integer In visibleColIndices
                        Dim v = dt.Rows(r)(colIdx)
                        If v IsNot Nothing AndAlso Not IsDBNull(v) AndAlso Not TypeOf v Is Boolean Then
                            Dim s As String = v.ToString().Trim()
                            If s.Length > 0 AndAlso
                         Not s.Equals("False", StringComparison.OrdinalIgnoreCase) AndAlso
                         Not s.Equals("True", StringComparison.OrdinalIgnoreCase) AndAlso
                         s <> "0" Then
                                hasAnyUserVal = True : Exit For
                            End If
                        End If
                    Next
                    If Not hasAnyUserVal Then rowsToRemove.Add(dt.Rows(r))
                End If
            Next
            ' Rows are collected first and removed afterwards, so that removing them does not
            ' shift the indices the loop above is using.
            For Each rowToRemove As DataRow In rowsToRemove
                dt.Rows.Remove(rowToRemove)
            Next
            dt.AcceptChanges()
            ReportDGV.Refresh()
            AutoFitTable()

            ' The table is shown only if it is still wider than 28 pixels and at least
            ' one row remains after filtering.
            If ReportDGV.Width <= 28 OrElse ReportDGV.Rows.Count = 0 Then
                ReportDGV.Visible = False
                BatchGrpBx.Visible = False
            Else
                ReportDGV.Visible = True
                BatchGrpBx.Visible = True
            End If
            RepositionAfterBatch()

        Catch
            ' Any failure while building the table hides the group but still moves the notes up
            ' into place.
            BatchGrpBx.Visible = False
            RepositionAfterBatch()
        End Try
    End Sub

    ''' <summary>
    ''' Fits the DataGridView Table to the ReportDGV container
    ''' 
    ''' Prevents columns from being over formatted or undersized
    ''' </summary>
    Private Sub AutoFitTable()
        ' ── Column width fitting ─────────────────────────────────────────
        Dim totalVisibleWidth As Integer = 0
        ' The width is the sum of the columns whose first-row cell is visible. With no rows the
        ' sum stays 0, so the grid becomes 3 pixels wide.
        For col As Integer = 0 To ReportDGV.Columns.Count - 1
            If ReportDGV.Rows.Count > 0 AndAlso ReportDGV.Rows(0).Cells(col).Visible Then
                totalVisibleWidth += ReportDGV.Columns(col).Width
            End If
        Next
        ReportDGV.Width = totalVisibleWidth + 3

        ' ── Height compaction ──────────────────────────────────────────
        Dim visibleCount As Integer = ReportDGV.Rows.GetRowCount(DataGridViewElementStates.Visible)
        Dim rowH As Integer = 0

        Dim firstVisibleRow As DataGridViewRow = Nothing
        For Each row As DataGridViewRow In ReportDGV.Rows
            If row.Visible Then firstVisibleRow = row : Exit For
        Next

        If visibleCount > 0 AndAlso firstVisibleRow IsNot Nothing Then
            rowH = visibleCount * firstVisibleRow.Height
        End If

        ReportDGV.Height = rowH + ReportDGV.ColumnHeadersHeight + 4
        ReportDGV.RowHeadersVisible = False

        ' The group box height follows the grid, with a 12-pixel margin, so it can shrink. Its
        ' width can only grow.
        BatchGrpBx.Height = ReportDGV.Top + ReportDGV.Height + 12
        BatchGrpBx.Width = Math.Max(BatchGrpBx.Width, ReportDGV.Left + ReportDGV.Width + 12)
    End Sub

    ''' <summary>
    ''' Loads user parameter data from the datagridview into the UI for the pdf report 
    ''' </summary>
    Private Sub LoadUserParamsFromBatch()
        Try
            ' Rows 2 to 7 supply six captioned parameters. Each is shown when its column 2 reads
            ' "True", and its value comes from column 1.
            LoadUP(GILbl8, RUserLbl0, ReportSettingsTemp.GILbl8, 2)
            LoadUP(GILbl1, RUserLbl1, ReportSettingsTemp.GILbl1, 3)
            LoadUP(GILbl12, RUserLbl2, ReportSettingsTemp.GILbl12, 4)
            LoadUP(GILbl13, RUserLbl3, ReportSettingsTemp.GILbl13, 5)
            LoadUP(GILbl14, RUserLbl4, ReportSettingsTemp.GILbl14, 6)
            LoadUP(GILbl10, RUserLbl5, ReportSettingsTemp.GILbl10, 7)
            ' Rows 0 and 1 replace the load and unload operator names set earlier, but only when
            ' flagged. If an exception occurs, for example when there is only one row, the
            ' remaining assignments are skipped and the earlier values stay.
            If ReportDGV.Rows(0).Cells(2).Value = "True" Then
                GILbl6.Visible = True
                LoadOperatorLbl.Visible = True
                LoadOperatorLbl.Text = ReportDGV.Rows(0).Cells(1).Value.ToString()


            End If
            If ReportDGV.Rows(1).Cells(2).Value = "True" Then
                GILbl7.Visible = True
                UnloadOperatorLbl.Visible = True
                UnloadOperatorLbl.Text = ReportDGV.Rows(1).Cells(1).Value.ToString()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Loads in one user parameter value if it exists
    ''' </summary>
    ''' <param name="cap">Caption label</param>
    ''' <param name="val">Value label</param>
    ''' <param name="cfg">Configured name (empty = hide)</param>
    ''' <param name="ri">Row index in ReportDGV</param>
    Private Sub LoadUP(cap As Label, val As Label,
                    cfg As String, ri As Integer)
        Try
            ' A parameter is shown only when it has a configured name, its row exists and its flag
            ' is exactly "True". Every other case, including an exception, hides both labels so
            ' that no stale caption appears.
            If Not String.IsNullOrEmpty(cfg) AndAlso
               ReportDGV.Rows.Count > ri AndAlso
               ReportDGV.Rows(ri).Cells(2).Value = "True" Then
                cap.Text = cfg
                val.Text = ReportDGV.Rows(ri).Cells(1).Value.ToString()
                cap.Visible = True : val.Visible = True
            Else
                cap.Visible = False : val.Visible = False
            End If
        Catch
            cap.Visible = False : val.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Hides all user parameter labels (used when no batch data exists)
    ''' </summary>
    Private Sub HideAllUserParams()
        ' Only the parameter labels are hidden here. The operator labels keep the values set from
        ' ControlMain.
        GILbl1.Visible = False
        GILbl8.Visible = False
        GILbl10.Visible = False
        GILbl12.Visible = False
        GILbl13.Visible = False
        GILbl14.Visible = False
        RUserLbl0.Visible = False
        RUserLbl1.Visible = False
        RUserLbl2.Visible = False
        RUserLbl3.Visible = False
        RUserLbl4.Visible = False
        RUserLbl5.Visible = False
    End Sub

    ''' <summary>
    ''' Repositions the notes and digital signature controls
    ''' to just below the visible bottom of either BatchGrpBx or RecipeGpBx.
    ''' </summary>
    Private Sub RepositionAfterBatch()
        ' The notes and signature are anchored 8 pixels below whichever group is visible. Example:
        ' BatchGrpBx.Bottom of 400 gives a top of 408, and a 30-pixel notes box sets the scroll
        ' height to 408 + 42 + 20 = 470. This must run after the batch group's visibility is
        ' final.
        Dim sigTop As Integer = If(BatchGrpBx.Visible, BatchGrpBx.Bottom + 8, RecipeGpBx.Bottom + 8)
        GILbl17.Top = sigTop + 2
        UserNotes2TxBX.Top = sigTop
        DigitalSigTxBx.Top = sigTop
        pnlContent.AutoScrollMinSize = New Size(0, sigTop + Math.Max(UserNotes2TxBX.Height, 42) + 20)
    End Sub


    ''' <summary>
    ''' Clears any cell selection in the report table
    ''' </summary>
    ''' <param name="sender">Component causing the event</param>
    ''' <param name="e">Any event arguments</param>
    Private Sub ReportDGV_CellStateChanged(sender As Object, e As DataGridViewCellStateChangedEventArgs) Handles ReportDGV.CellStateChanged
        ' Any selection is cleared as soon as it is made, so no cell ever appears highlighted in
        ' the report.
        If e.StateChanged = DataGridViewElementStates.Selected Then
            ReportDGV.ClearSelection()
        End If
    End Sub

#End Region


#Region " Shared Helpers "

    ''' <summary>
    ''' Draws the standard report page header (logo text, title, date, rule line)
    ''' in ChartDirector coordinates.
    ''' </summary>
    Private Sub DrawPageHeader(page As XYChart,
                           reportTitle As String,
                           dateStr As String,
                           Optional isLandscape As Boolean = False)
        ' Landscape pages use the LLM and LRM margins. Portrait pages use LM and RM.
        Dim lm As Integer = If(isLandscape, LLM, LM)
        Dim rm As Integer = If(isLandscape, LRM, RM)

        ' The header text runs left-aligned at y 14. The title and date are right-aligned to the
        ' right margin at y 14 and y 24, and a rule is drawn across at y 36.
        page.addText(lm, 14, "ProcessView+  |  QA Report", FontBold, SzHeaderFooter, ClrTitle)
        page.addText(rm, 14, reportTitle, FontFamily, SzHeaderFooter, ClrMuted, Chart.Right)
        page.addText(rm, 24, dateStr, FontFamily, SzHeaderFooter, ClrMuted, Chart.Right)
        page.addLine(lm, 36, rm, 36, ClrHeaderRule, 1)
    End Sub

    ''' <summary>
    ''' Draws the standard report page footer (confidentiality text, page number,
    ''' optional data log file name) in ChartDirector coordinates.
    ''' </summary>
    Private Sub DrawPageFooter(page As XYChart,
                           pageNumber As Integer,
                           totalPages As Integer,
                           Optional isLandscape As Boolean = False)
        ' These are Letter-size page dimensions in points, swapped for landscape.
        Dim pgW As Integer = If(isLandscape, LPW, PW)
        Dim pgH As Integer = If(isLandscape, LPH, PH)
        Dim lm As Integer = If(isLandscape, LLM, LM)
        Dim rm As Integer = If(isLandscape, LRM, RM)

        ' The footer text sits 20 points above the bottom edge, with its rule 6 points higher.
        ' Example: in portrait the text is at 772 and the rule at 766.
        Dim footerY As Integer = pgH - 20
        page.addLine(lm, footerY - 6, rm, footerY - 6, ClrHeaderRule, 1)
        page.addText(lm, footerY, ConfidentialityText, FontFamily, SzHeaderFooter, ClrLight)
        page.addText(rm, footerY, "Page " & pageNumber & " of " & totalPages,
                      FontFamily, SzHeaderFooter, ClrMuted, Chart.Right)

        ' The data log file name is centered at half the page width, 306 in portrait or 396 in
        ' landscape. It is left out when DataLogFile is null or empty.
        Dim fileNoExt As String = IO.Path.GetFileNameWithoutExtension(If(ControlMain.DataLogFile, ""))
        If Not String.IsNullOrEmpty(fileNoExt) Then
            page.addText(pgW \ 2, footerY, fileNoExt, FontFamily, SzHeaderFooter, ClrLight, Chart.Center)
        End If
    End Sub

#End Region

End Class
