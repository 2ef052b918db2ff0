Option Strict On

Imports ProcessPortal.APL
Imports System.Drawing.Drawing2D
Imports ChartDirector

Partial Public Class HistoricalViewerForm
    Inherits Form

    ''' <summary>
    ''' One logged value of a parameter as read from the database or an imported CSV file.
    ''' </summary>
    Public Class HistoricalDataPoint
        Public Property Timestamp As DateTime
        Public Property Value As Double
        Public Property OriginalTextValue As String
        Public Property IsDigital As Boolean
    End Class

    ''' <summary>
    ''' A logging session in lstSessions; the list shows DisplayText.
    ''' </summary>
    Private Class SessionListItem
        Public Property SessionId As Integer
        Public Property SessionName As String
        Public Property DisplayText As String
        Public Property HasData As Boolean
        Public Property RecordCount As Integer
        Public Property IsTrendSession As Boolean
        Public Property TrendName As String

        Public Overrides Function ToString() As String
            Return DisplayText
        End Function
    End Class

    ''' <summary>
    ''' One parameter's row of the SessionStatistics table.
    ''' </summary>
    Private Class SessionStatRow
        Public Property MinValue As Double
        Public Property MaxValue As Double
        Public Property AvgValue As Double
        Public Property DataPointCount As Integer
    End Class

    Private Sub HistoricalViewerForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        InitializeSessionList()
        ApplyDarkModeToChartControls()
    End Sub

    Private Sub ApplyDarkModeToChartControls()
        ' Dark mode gives both controls one fixed RGB shade; light mode gives them white.
        Dim bgColor As Color = If(ThemeManager.IsDarkMode, Color.FromArgb(30, 41, 59), Color.White)
        ' Either control may still be Nothing, so each one is skipped instead of raising an error.
        If WinChartViewer1 IsNot Nothing Then WinChartViewer1.BackColor = bgColor
        If WinViewPortControl1 IsNot Nothing Then WinViewPortControl1.BackColor = bgColor
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The container is released only on explicit disposal, not on finalizer calls.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
