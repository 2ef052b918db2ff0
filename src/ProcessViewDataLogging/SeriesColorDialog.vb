Imports System.Windows.Forms
Imports System.Drawing
Imports System.Runtime.InteropServices

Namespace ProcessViewDataLogging
''' <summary>
''' Dialog for selecting colors for each data series using discrete buttons
''' </summary>
Public Partial Class SeriesColorDialog
    Inherits Form

    ''' <summary>
    ''' This is the working copy, keyed by series name, and each value packs a colour as
    ''' &amp;HRRGGBB. ChangeSeriesColor and btnResetAll_Click edit it in place, and GetColors
    ''' returns it.
    ''' </summary>
    Private seriesColors As Dictionary(Of String, Integer)
    ''' <summary>
    ''' This snapshot is taken at construction and is copied back into seriesColors when the dialog
    ''' closes with Cancel.
    ''' </summary>
    Private originalColors As Dictionary(Of String, Integer)
    ''' <summary>
    ''' This lets the Change button and the reset loop find a series' swatch by name.
    ''' </summary>
    Private colorPanels As New Dictionary(Of String, Panel)
    Private seriesLabels As New Dictionary(Of String, Label)
    ''' <summary>
    ''' The value must be assigned before InitializeComponent runs, because that method copies it
    ''' into nudLineThickness. That control accepts only 1 to 10.
    ''' </summary>
    Private currentLineThickness As Integer = 1

    ' Default colors for series (ChartDirector format)
    Private defaultColors As Integer() = {
        &HFF0000, &HFF, &HAA00, &HFF00FF, &HAAAA, &HFFAA00
    }

    ''' <summary>
    ''' Both dictionaries are new copies, so edits never alter the caller's dictionary. The rows are
    ''' built after InitializeComponent because they are added to mainPanel, which that method
    ''' creates.
    ''' </summary>
    Public Sub New(currentColors As Dictionary(Of String, Integer), lineThickness As Integer)
        ' Store copies of the colors so we can revert if canceled
        Me.seriesColors = New Dictionary(Of String, Integer)(currentColors)
        Me.originalColors = New Dictionary(Of String, Integer)(currentColors)
        Me.currentLineThickness = lineThickness

        InitializeComponent()
        CreateSeriesColorControls()

    End Sub

    Private Sub nudLineThickness_ValueChanged(sender As Object, e As EventArgs)
        currentLineThickness = CInt(nudLineThickness.Value)
    End Sub

    Private Sub CreateSeriesColorControls()
        Dim yPos As Integer = 10
        Dim itemHeight As Integer = 40
        ' Rows appear in alphabetical order, each 40 pixels apart. The third series has yPos 90,
        ' so its label sits at y 100 and its swatch at y 95. mainPanel scrolls once the rows pass
        ' its height.
        Dim seriesNames As List(Of String) = New List(Of String)(seriesColors.Keys)
        seriesNames.Sort()

        For Each seriesName In seriesNames
            ' Create series name label (read-only display)
            Dim lbl As New Windows.Forms.Label() With {
                .Text = seriesName,
                .Location = New System.Drawing.Point(10, yPos + 10),
                .Size = New System.Drawing.Size(250, 20),
                .Font = New System.Drawing.Font("Arial", 9)
            }
            seriesLabels(seriesName) = lbl
            mainPanel.Controls.Add(lbl)

            ' Create color preview panel that acts as the clickable button
            Dim colorPanel As New Windows.Forms.Panel() With {
                .Location = New System.Drawing.Point(270, yPos + 5),
                .Size = New System.Drawing.Size(80, 30),
                .BorderStyle = Windows.Forms.BorderStyle.FixedSingle,
                .BackColor = ChartDirectorToColor(seriesColors(seriesName)),
                .Cursor = Cursors.Hand,
                .Tag = seriesName
            }
            ' Tag carries the series name so that the shared click handlers can tell which series
            ' was clicked.
            colorPanels(seriesName) = colorPanel
            AddHandler colorPanel.Click, AddressOf colorPanel_Click
            AddHandler colorPanel.Paint, AddressOf colorPanel_Paint
            mainPanel.Controls.Add(colorPanel)

            ' Create a "Change..." button beside the color box
            Dim colorButton As New Windows.Forms.Button() With {
                .Text = "Change...",
                .Location = New System.Drawing.Point(360, yPos + 5),
                .Size = New System.Drawing.Size(80, 30),
                .Tag = seriesName
            }
            AddHandler colorButton.Click, AddressOf btnChange_Click
            mainPanel.Controls.Add(colorButton)

            yPos += itemHeight
        Next
    End Sub

    Private Sub colorPanel_Click(sender As Object, e As EventArgs)
        Dim panel = CType(sender, Panel)
        Dim seriesName As String = panel.Tag.ToString()
        ChangeSeriesColor(seriesName, panel)
    End Sub

    Private Sub btnChange_Click(sender As Object, e As EventArgs)
        Dim button = CType(sender, Button)
        Dim seriesName As String = button.Tag.ToString()
        Dim colorPanel As Panel = colorPanels(seriesName)
        ChangeSeriesColor(seriesName, colorPanel)
    End Sub

    Private Sub colorPanel_Paint(sender As Object, e As PaintEventArgs)
        ' Add visual indicator that it's clickable
        Dim panel = CType(sender, Panel)
        ' The highlight border is drawn only if the cursor is over the swatch when it repaints,
        ' for example on the Refresh after a colour change.
        If panel.ClientRectangle.Contains(panel.PointToClient(Cursor.Position)) Then
            Using highlightPen As New Pen(Color.DarkBlue, 2)
                e.Graphics.DrawRectangle(highlightPen, 0, 0, panel.Width - 1, panel.Height - 1)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Both the swatch click and the Change button lead here. Only OK updates the dictionary and
    ''' the swatch, so cancelling the picker leaves the colour unchanged.
    ''' </summary>
    Private Sub ChangeSeriesColor(seriesName As String, colorPanel As Panel)
        ' Open color picker
        Using colorDialog As New ColorDialog()
        colorDialog.Color = colorPanel.BackColor
        colorDialog.FullOpen = True
        colorDialog.CustomColors = GetCustomColors()

        If colorDialog.ShowDialog() = DialogResult.OK Then
            seriesColors(seriesName) = ColorToChartDirector(colorDialog.Color)
            colorPanel.BackColor = colorDialog.Color
            colorPanel.Refresh()
        End If
        End Using
    End Sub

    Private Sub btnResetAll_Click(sender As Object, e As EventArgs)
        If MessageBox.Show("Reset all series colors to defaults?", "Confirm Reset",
                         MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

            Dim index As Integer = 0
            ' Defaults are assigned in the dictionary's key order, which need not match the sorted
            ' rows. Index 6 wraps to defaultColors(0) through Mod.
            Dim seriesNames As List(Of String) = New List(Of String)(seriesColors.Keys)
            For Each seriesName In seriesNames
                seriesColors(seriesName) = defaultColors(index Mod defaultColors.Length)
                colorPanels(seriesName).BackColor = ChartDirectorToColor(seriesColors(seriesName))
                colorPanels(seriesName).Refresh()
                index += 1
            Next
        End If
    End Sub

    Private Function ColorToChartDirector(col As Color) As Integer
        ' R=255, G=128, B=0 gives 16711680 + 32768 + 0 = &HFF8000.
        Return (col.R * 65536) + (col.G * 256) + col.B
    End Function

    ''' <summary>
    ''' This reverses ColorToChartDirector and ignores any bits above the low 24. Alpha is always
    ''' 255.
    ''' </summary>
    Private Function ChartDirectorToColor(chartColor As Integer) As Color
        Dim r As Integer = (chartColor >> 16) And 255
        Dim g As Integer = (chartColor >> 8) And 255
        Dim b As Integer = chartColor And 255
        Return Color.FromArgb(r, g, b)
    End Function

    ''' <summary>
    ''' ColorDialog.CustomColors expects BGR values, so each &amp;HRRGGBB default is unpacked and
    ''' repacked. For example, &amp;HFF0000 becomes &amp;H0000FF.
    ''' </summary>
    Private Function GetCustomColors() As Integer()
        Dim customColors As New List(Of Integer)
        For Each defaultColor In defaultColors
            Dim r As Integer = (defaultColor >> 16) And 255
            Dim g As Integer = (defaultColor >> 8) And 255
            Dim b As Integer = defaultColor And 255
            customColors.Add(ColorToOle(Color.FromArgb(r, g, b)))
        Next
        Return customColors.ToArray()
    End Function

    Private Function ColorToOle(ByVal colorValue As Color) As Integer
        ' Red goes in the low byte and blue in the third byte, the reverse of the series format.
        Return CInt(colorValue.R) Or (CInt(colorValue.G) << &H8) Or (CInt(colorValue.B) << &H10)
    End Function

    ''' <summary>
    ''' This is the live dictionary, not a copy. After a cancel, it is the restored copy of the
    ''' originals.
    ''' </summary>
    Public Function GetColors() As Dictionary(Of String, Integer)
        Return seriesColors
    End Function

    Public Function GetLineThickness() As Integer
        Return currentLineThickness
    End Function

    ''' <summary>
    ''' The Cancel button, Escape through CancelButton, and the close box all leave DialogResult as
    ''' Cancel. In each case the original colours are restored before GetColors is read.
    ''' </summary>
    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        ' If user clicks X button or presses ESC, restore original colors
        If Me.DialogResult = DialogResult.Cancel Then
            Me.seriesColors = New Dictionary(Of String, Integer)(Me.originalColors)
        End If
        MyBase.OnFormClosing(e)
    End Sub
End Class
End Namespace
