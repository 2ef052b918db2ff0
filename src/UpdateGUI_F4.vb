Imports System.IO.Ports


Partial Public Class UpdateGUI_F4
    ''' <summary>
    ''' The constructor does nothing, so instances hold no state of their own.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' These Shared fields keep one value for the whole program and start at 0 until code in the
    ''' class sets them.
    ''' </summary>
    Private Shared DutyMode As Short
    Private Shared ReversMode As Short
    Private Shared AutoMode As Short
    Private Shared CycleMode As Short
    Private Shared ManualMode As Short
    Private Shared TimerMode As Short
    Private Shared HandMode As Short
    Private Shared JogMode As Short



End Class
