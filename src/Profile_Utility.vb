Imports System.IO
Imports System.Globalization


''' <summary>
''' Represents a row for the zone statistics report DataGridView.
''' Each row contains a pair of PV/SP parameters (e.g., "Zone 1.Pv" / "Zone 1.Sp")
''' with pre-computed statistics displayed in separate columns.
''' </summary>
Public Class ZoneStatisticsRow
    ' === Parameter identification ===
    Public Property ParameterName As String        ' e.g., "Zone 1.Pv"
    ''' <summary>
    ''' When empty or Nothing, both the grid and the CSV fall back to ParameterName.
    ''' </summary>
    Public Property DisplayName As String
    ''' <summary>
    ''' Shown in the "vs SP" column only when SetpointDisplayName is empty; the CSV always
    ''' writes it as given.
    ''' </summary>
    Public Property SetpointParameter As String     ' e.g., "Zone 1.Sp"
    Public Property SetpointDisplayName As String   ' DisplayName of the SP parameter

    ' === PV Statistics ===
    Public Property RecordCount As Integer
    Public Property StartTime As String
    Public Property EndTime As String
    ''' <summary>
    ''' The grid shows the PV values with two decimals (StdDev with three); the CSV writes them
    ''' with four.
    ''' </summary>
    Public Property PVMin As Double
    Public Property PVMax As Double
    Public Property PVAvg As Double
    Public Property PVStdDev As Double

    ' === SP Statistics ===
    Public Property SPAvg As Double?

    ' === Error Statistics ===
    Public Property ErrorMin As Double?
    ''' <summary>
    ''' HasErrorStats checks only ErrorMin, but when it is set the grid reads .Value of SPAvg,
    ''' ErrorMax, ErrorAvg and ErrorStdDev too. So all five must be set together, or an
    ''' InvalidOperationException is raised while the rows are filled.
    ''' </summary>
    Public Property ErrorMax As Double?
    Public Property ErrorAvg As Double?
    Public Property ErrorStdDev As Double?

    ''' <summary>True if error statistics are available for this parameter.</summary>
    Public ReadOnly Property HasErrorStats As Boolean
        Get
            ' ErrorMin alone decides whether a row counts as a PV/SP pair in the grid and the
            ' summary.
            Return ErrorMin.HasValue
        End Get
    End Property
End Class

''' <summary>
''' DGV-based statistics/report dialog.
''' Shows all PV/SP parameters with pre-computed statistics.
''' </summary>
Public Class StatisticsReportDialog
    Inherits Form

    ''' <summary>
    ''' Same list instance the caller passed in; both PopulateReport and the CSV export
    ''' enumerate it, so it must not be Nothing.
    ''' </summary>
    Private _stats As List(Of ZoneStatisticsRow)
    Private _sessionId As Integer
    Private _sessionName As String
    Private dgvReport As DataGridView
    Private lblSummary As Label
    Private btnExport As Button
    Private btnRecalculate As Button
    Private btnClose As Button

    ''' <summary>
    ''' Stores the caller's list as given and builds the form; InitializeReportUI must run first
    ''' because PopulateReport writes into dgvReport and lblSummary, which exist only after it.
    ''' </summary>
    Public Sub New(stats As List(Of ZoneStatisticsRow), sessionId As Integer, sessionName As String)
        _stats = stats
        _sessionId = sessionId
        _sessionName = sessionName
        InitializeReportUI()
        PopulateReport()
    End Sub

    ''' <summary>
    ''' Builds the three docked regions (summary on top, buttons at bottom, grid filling the
    ''' rest); the grid is added last and brought to front so it docks into whatever space the
    ''' other two leave.
    ''' </summary>
    Private Sub InitializeReportUI()
        Me.Text = "Session Statistics Report"
        Me.Size = New Size(1100, 600)
        Me.MinimumSize = New Size(800, 400)
        Me.StartPosition = FormStartPosition.CenterParent
        ' Child controls without their own Font inherit this one.
        Me.Font = New Font("Segoe UI", 9)

        ' === Summary label at top ===
        lblSummary = New Label() With {
            .Dock = DockStyle.Top,
            .Height = 40,
            .Padding = New Padding(8),
            .Font = New Font("Segoe UI", 10, FontStyle.Bold),
            .BackColor = Color.FromArgb(240, 245, 250),
            .TextAlign = ContentAlignment.MiddleLeft
        }
        Me.Controls.Add(lblSummary)

        ' === Button panel at bottom ===
        Dim pnlButtons As New Panel() With {
            .Dock = DockStyle.Bottom,
            .Height = 50,
            .Padding = New Padding(8)
        }

        ' Export and Recalculate sit at fixed left offsets (10 and 120) inside the button
        ' panel.
        btnExport = New Button() With {.Text = "Export CSV", .Width = 100, .Height = 35, .Location = New Point(10, 8)}
        AddHandler btnExport.Click, AddressOf ExportReport_Click
        pnlButtons.Controls.Add(btnExport)

        btnRecalculate = New Button() With {.Text = "Recalculate", .Width = 100, .Height = 35, .Location = New Point(120, 8)}
        AddHandler btnRecalculate.Click, AddressOf Recalculate_Click
        pnlButtons.Controls.Add(btnRecalculate)

        ' Anchored bottom-right so it follows the panel's right edge when the form is resized.
        btnClose = New Button() With {.Text = "Close", .Width = 80, .Height = 35, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        ' The X offset comes from the panel's width before docking stretches it. The right
        ' anchor then keeps that same 15-pixel gap to the right edge once the panel takes the
        ' form's width.
        btnClose.Location = New Point(pnlButtons.Width - btnClose.Width - 15, 8)
        AddHandler btnClose.Click, Sub(s, ev) Me.Close()
        pnlButtons.Controls.Add(btnClose)
        Me.Controls.Add(pnlButtons)
        ' Pressing Enter anywhere in the dialog triggers Close.
        Me.AcceptButton = btnClose

        ' === DataGridView ===
        dgvReport = New DataGridView() With {
            .Dock = DockStyle.Fill,
            .AllowUserToAddRows = False,
            .AllowUserToDeleteRows = False,
            .ReadOnly = True,
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells,
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect,
            .BackgroundColor = Color.White,
            .BorderStyle = BorderStyle.None,
            .RowHeadersVisible = False,
            .EnableHeadersVisualStyles = False
        }

        ' Style the header row (dark blue)
        dgvReport.ColumnHeadersDefaultCellStyle = New DataGridViewCellStyle() With {
            .BackColor = Color.FromArgb(60, 80, 120),
            .ForeColor = Color.White,
            .Font = New Font("Segoe UI", 9, FontStyle.Bold),
            .Alignment = DataGridViewContentAlignment.MiddleCenter
        }
        ' Cell padding here adds to the row height, because rows auto-size to all cells.
        dgvReport.DefaultCellStyle = New DataGridViewCellStyle() With {
            .Font = New Font("Segoe UI", 9),
            .Padding = New Padding(3)
        }
        ' Per-cell BackColor set later on the Parameter cells takes precedence over this
        ' alternating colour.
        dgvReport.AlternatingRowsDefaultCellStyle = New DataGridViewCellStyle() With {
            .BackColor = Color.FromArgb(248, 248, 252)
        }

        Me.Controls.Add(dgvReport)
        ' Docking is laid out in reverse z-order, so moving the Fill grid to the front makes
        ' it dock after the Top and Bottom controls instead of sitting beneath them.
        dgvReport.BringToFront()
    End Sub

    ''' <summary>
    ''' Populates the report DGV from the pre-computed stats.
    ''' Column layout:
    ''' Parameter | vs SP | Samples | PV Min | PV Max | PV Avg | PV StdDev | SP Avg | Err Min | Err Max | Err Avg | Err StdDev
    ''' Each row shows a PV/SP parameter pair with all statistics.
    ''' </summary>
    Private Sub PopulateReport()
        ' Clear and set up columns
        dgvReport.Columns.Clear()
        ' Clearing columns and rows first lets this method rebuild the grid from scratch if
        ' called again.
        dgvReport.Rows.Clear()

        ' Each column's Name is the key used by row.Cells("...") below, so renaming a column
        ' here requires changing those lookups too.
        dgvReport.Columns.Add(New DataGridViewTextBoxColumn() With {
            .Name = "Parameter",
            .HeaderText = "Parameter",
            .Width = 160,
            .FillWeight = 15,
            .DefaultCellStyle = New DataGridViewCellStyle() With {.Font = New Font("Segoe UI", 9, FontStyle.Bold)}
        })
        dgvReport.Columns.Add(New DataGridViewTextBoxColumn() With {
            .Name = "VsSP",
            .HeaderText = "vs SP",
            .Width = 140,
            .FillWeight = 13,
            .DefaultCellStyle = New DataGridViewCellStyle() With {.ForeColor = Color.Gray}
        })
        ' Numeric columns use a monospaced, right-aligned font so digits of different rows
        ' line up.
        dgvReport.Columns.Add(New DataGridViewTextBoxColumn() With {
            .Name = "Count",
            .HeaderText = "Samples",
            .Width = 70,
            .FillWeight = 8,
            .DefaultCellStyle = New DataGridViewCellStyle() With {
                .Alignment = DataGridViewContentAlignment.MiddleRight,
                .Font = New Font("Consolas", 9)
            }
        })
        dgvReport.Columns.Add(New DataGridViewTextBoxColumn() With {
            .Name = "PVMin",
            .HeaderText = "PV Min",
            .Width = 80,
            .FillWeight = 10,
            .DefaultCellStyle = New DataGridViewCellStyle() With {
                .Alignment = DataGridViewContentAlignment.MiddleRight,
                .Font = New Font("Consolas", 9)
            }
        })
        dgvReport.Columns.Add(New DataGridViewTextBoxColumn() With {
            .Name = "PVMax",
            .HeaderText = "PV Max",
            .Width = 80,
            .FillWeight = 10,
            .DefaultCellStyle = New DataGridViewCellStyle() With {
                .Alignment = DataGridViewContentAlignment.MiddleRight,
                .Font = New Font("Consolas", 9)
            }
        })
        ' PV Avg is set in bold to stand out among the PV figures.
        dgvReport.Columns.Add(New DataGridViewTextBoxColumn() With {
            .Name = "PVAvg",
            .HeaderText = "PV Avg",
            .Width = 80,
            .FillWeight = 10,
            .DefaultCellStyle = New DataGridViewCellStyle() With {
                .Alignment = DataGridViewContentAlignment.MiddleRight,
                .Font = New Font("Consolas", 9, FontStyle.Bold)
            }
        })
        dgvReport.Columns.Add(New DataGridViewTextBoxColumn() With {
            .Name = "PVStdDev",
            .HeaderText = "PV StdDev",
            .Width = 80,
            .FillWeight = 10,
            .DefaultCellStyle = New DataGridViewCellStyle() With {
                .Alignment = DataGridViewContentAlignment.MiddleRight,
                .Font = New Font("Consolas", 9)
            }
        })
        dgvReport.Columns.Add(New DataGridViewTextBoxColumn() With {
            .Name = "SPAvg",
            .HeaderText = "SP Avg",
            .Width = 80,
            .FillWeight = 10,
            .DefaultCellStyle = New DataGridViewCellStyle() With {
                .Alignment = DataGridViewContentAlignment.MiddleRight,
                .Font = New Font("Consolas", 9)
            }
        })
        dgvReport.Columns.Add(New DataGridViewTextBoxColumn() With {
            .Name = "ErrMin",
            .HeaderText = "Err Min",
            .Width = 75,
            .FillWeight = 9,
            .DefaultCellStyle = New DataGridViewCellStyle() With {
                .Alignment = DataGridViewContentAlignment.MiddleRight,
                .Font = New Font("Consolas", 9)
            }
        })
        dgvReport.Columns.Add(New DataGridViewTextBoxColumn() With {
            .Name = "ErrMax",
            .HeaderText = "Err Max",
            .Width = 75,
            .FillWeight = 9,
            .DefaultCellStyle = New DataGridViewCellStyle() With {
                .Alignment = DataGridViewContentAlignment.MiddleRight,
                .Font = New Font("Consolas", 9)
            }
        })
        dgvReport.Columns.Add(New DataGridViewTextBoxColumn() With {
            .Name = "ErrAvg",
            .HeaderText = "Err Avg",
            .Width = 75,
            .FillWeight = 9,
            .DefaultCellStyle = New DataGridViewCellStyle() With {
                .Alignment = DataGridViewContentAlignment.MiddleRight,
                .Font = New Font("Consolas", 9, FontStyle.Bold)
            }
        })
        dgvReport.Columns.Add(New DataGridViewTextBoxColumn() With {
            .Name = "ErrStdDev",
            .HeaderText = "Err StdDev",
            .Width = 80,
            .FillWeight = 9,
            .DefaultCellStyle = New DataGridViewCellStyle() With {
                .Alignment = DataGridViewContentAlignment.MiddleRight,
                .Font = New Font("Consolas", 9)
            }
        })

        ' Tallies for the summary label; every row increments exactly one of them, so they
        ' always add up to _stats.Count.
        Dim withErrors As Integer = 0
        Dim withoutErrors As Integer = 0
        For Each s In _stats
            ' Rows.Add() returns the new row's index, which is then used to fetch the row and
            ' fill its cells by column name.
            Dim ri = dgvReport.Rows.Add()
            Dim row = dgvReport.Rows(ri)
            ' Parameter: DisplayName
            row.Cells("Parameter").Value = If(String.IsNullOrEmpty(s.DisplayName), s.ParameterName, s.DisplayName)
            ' vs SP: SP display name if available, else SP parameter name
            row.Cells("VsSP").Value = If(String.IsNullOrEmpty(s.SetpointDisplayName),
                                        If(String.IsNullOrEmpty(s.SetpointParameter), "", s.SetpointParameter),
                                         s.SetpointDisplayName)
            ' N0 adds group separators with no decimals; for example 12345 shows as "12,345"
            ' under an en-US culture.
            row.Cells("Count").Value = s.RecordCount.ToString("N0")
            row.Cells("PVMin").Value = s.PVMin.ToString("F2")
            row.Cells("PVMax").Value = s.PVMax.ToString("F2")
            row.Cells("PVAvg").Value = s.PVAvg.ToString("F2")
            row.Cells("PVStdDev").Value = s.PVStdDev.ToString("F3")

            ' Rows with error statistics get numbers and a colour; the others get "--"
            ' placeholders and keep the default colour.
            If s.HasErrorStats Then
                ' .Value throws if SPAvg is Nothing, which is why the paired-statistics rule
                ' on the class must hold.
                row.Cells("SPAvg").Value = s.SPAvg.Value.ToString("F2")
                row.Cells("ErrMin").Value = s.ErrorMin.Value.ToString("F2")
                row.Cells("ErrMax").Value = s.ErrorMax.Value.ToString("F2")
                row.Cells("ErrAvg").Value = s.ErrorAvg.Value.ToString("F2")
                row.Cells("ErrStdDev").Value = s.ErrorStdDev.Value.ToString("F3")
                withErrors += 1
                ' Color code the error avg (green <= 1, orange <= 5, red above)
                Dim absErr = Math.Abs(s.ErrorAvg.Value)
                ' The colour comes from the magnitude of the average error, and both bounds
                ' are inclusive. For example, -0.8 gives 0.8 (green), -3.2 gives 3.2 (orange),
                ' and 5.01 is red.
                If absErr <= 1 Then
                    row.Cells("ErrAvg").Style.ForeColor = Color.Green
                ElseIf absErr <= 5 Then
                    row.Cells("ErrAvg").Style.ForeColor = Color.DarkOrange
                Else
                    row.Cells("ErrAvg").Style.ForeColor = Color.Red
                End If
            Else
                ' A placeholder, rather than an empty cell, marks parameters that have no
                ' setpoint pairing.
                row.Cells("SPAvg").Value = "--"
                row.Cells("ErrMin").Value = "--"
                row.Cells("ErrMax").Value = "--"
                row.Cells("ErrAvg").Value = "--"
                row.Cells("ErrStdDev").Value = "--"
                withoutErrors += 1
            End If

            ' Highlight zone rows with a subtle background
            If HasNumberPrefix(s.ParameterName, "Zone 1") OrElse HasNumberPrefix(s.ParameterName, "PID 1") Then
                ' Only the Parameter cell is tinted: Zone/PID 1 light blue, 2 light green, 3
                ' light orange, 4 light purple. Other names keep the grid's default or
                ' alternating colour. ParameterName must not be Nothing here or StartsWith
                ' throws.
                row.Cells("Parameter").Style.BackColor = Color.FromArgb(230, 245, 255)
            ElseIf HasNumberPrefix(s.ParameterName, "Zone 2") OrElse HasNumberPrefix(s.ParameterName, "PID 2") Then
                row.Cells("Parameter").Style.BackColor = Color.FromArgb(230, 255, 230)
            ElseIf HasNumberPrefix(s.ParameterName, "Zone 3") OrElse HasNumberPrefix(s.ParameterName, "PID 3") Then
                row.Cells("Parameter").Style.BackColor = Color.FromArgb(255, 245, 230)
            ElseIf HasNumberPrefix(s.ParameterName, "Zone 4") OrElse HasNumberPrefix(s.ParameterName, "PID 4") Then
                row.Cells("Parameter").Style.BackColor = Color.FromArgb(245, 230, 255)
            End If
        Next

        ' Example: 10 rows, 6 with error stats, give "6 PV/SP paired parameters | 4 standalone
        ' parameters | 10 total".
        lblSummary.Text = $"Session: {_sessionName}  (ID: {_sessionId})  |  " &
                          $"{withErrors} PV/SP paired parameters  |  " &
                          $"{withoutErrors} standalone parameters  |  " &
                          $"{_stats.Count} total"
    End Sub

    ''' <summary>
    ''' Exports the report to a CSV file. Includes both PV and Error statistics.
    ''' </summary>
    Private Sub ExportReport_Click(sender As Object, e As EventArgs)
        ' Any failure in the dialog, the file creation or the writing is caught and shown to
        ' the user; nothing propagates to the caller.
        Try
            ' The default name embeds the session id; for example session 42 suggests
            ' Statistics_Session42.csv.
            Using sfd As New SaveFileDialog() With {
                .Filter = "CSV Files|*.csv",
                .FileName = $"Statistics_Session{_sessionId}.csv",
                .Title = "Export Statistics Report"
            }
                If sfd.ShowDialog() = DialogResult.OK Then
                    ' Opening the StreamWriter on a path replaces an existing file's contents
                    ' rather than appending.
                    Using sw As New StreamWriter(sfd.FileName)
                        ' Fourteen columns; the value line below must keep exactly this order.
                        sw.WriteLine("Parameter,Display Name,vs SP,vs SP Display,Samples,PV Min,PV Max,PV Avg,PV StdDev,SP Avg,Error Min,Error Max,Error Avg,Error StdDev")
                        For Each s In _stats
                            ' Names are wrapped in double quotes so commas in them stay inside
                            ' one field. Numbers use four decimals, and any optional statistic
                            ' that is Nothing becomes an empty field rather than "--".
                            ' Parameters without a setpoint therefore leave the last five
                            ' fields blank.
                            sw.WriteLine(
                                $"""{s.ParameterName}"",""{If(String.IsNullOrEmpty(s.DisplayName), s.ParameterName, s.DisplayName)}"",""{s.SetpointParameter}"",""{s.SetpointDisplayName}""," &
                                $"{s.RecordCount}," &
                                $"{s.PVMin.ToString("F4", CultureInfo.InvariantCulture)},{s.PVMax.ToString("F4", CultureInfo.InvariantCulture)},{s.PVAvg.ToString("F4", CultureInfo.InvariantCulture)},{s.PVStdDev.ToString("F4", CultureInfo.InvariantCulture)}," &
                                $"{If(s.SPAvg.HasValue, s.SPAvg.Value.ToString("F4", CultureInfo.InvariantCulture), "")}," &
                                $"{If(s.ErrorMin.HasValue, s.ErrorMin.Value.ToString("F4", CultureInfo.InvariantCulture), "")}," &
                                $"{If(s.ErrorMax.HasValue, s.ErrorMax.Value.ToString("F4", CultureInfo.InvariantCulture), "")}," &
                                $"{If(s.ErrorAvg.HasValue, s.ErrorAvg.Value.ToString("F4", CultureInfo.InvariantCulture), "")}," &
                                $"{If(s.ErrorStdDev.HasValue, s.ErrorStdDev.Value.ToString("F4", CultureInfo.InvariantCulture), "")}")
                        Next
                    End Using
                    ' Shown after the writer's Using block ends, so the file is already
                    ' flushed and closed when the user sees the path.
                    MessageBox.Show($"Statistics exported to: {sfd.FileName}", "Export Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Using
        Catch ex As Exception
            ' Only the exception message is shown; a partly written file is left in place.
            MessageBox.Show($"Export error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Recalculate button: shows a hint explaining how to refresh the statistics.
    ''' </summary>
    Private Sub Recalculate_Click(sender As Object, e As EventArgs)
        ' The statistics are not recomputed here; the button only tells the user to reopen the
        ' dialog so the caller builds a fresh list.
        Try
            ' The wait cursor stays while the message box is open.
            Me.Cursor = Cursors.WaitCursor
            MessageBox.Show(
                "To recalculate, close this dialog and click the Statistics button again." & vbCrLf &
                "The statistics will be recomputed from current data.",
                "Recalculate", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs in Finally, so the cursor is restored even if showing the message fails.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Shared Function HasNumberPrefix(name As String, prefix As String) As Boolean
        Return name.StartsWith(prefix) AndAlso
               (name.Length = prefix.Length OrElse Not Char.IsDigit(name(prefix.Length)))
    End Function
End Class
