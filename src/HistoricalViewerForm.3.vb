Option Strict On

Imports ProcessPortal.APL
Imports System.Drawing.Drawing2D
Imports ChartDirector

Partial Public Class HistoricalViewerForm
    Inherits Form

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
