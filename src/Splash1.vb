''' <summary>
''' The start-up notice shown while the controller views are built. It closes itself after a
''' moment, so the start carries on once it is gone.
''' </summary>
Public Class Splash1
    Inherits System.Windows.Forms.Form

    Friend WithEvents ReadParamLbl As New Label
    Private WithEvents CloseTimer As New Timer With {.Interval = 1500}

    Public Sub New()
        Me.Text = "Profile Utility"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ControlBox = False
        Me.ClientSize = New Size(360, 90)
        ReadParamLbl.Text = "Reading Parameters . . ."
        ReadParamLbl.Font = New Font("Microsoft Sans Serif", 12.0!)
        ReadParamLbl.SetBounds(10, 30, 340, 30)
        Me.Controls.Add(ReadParamLbl)
    End Sub

    Private Sub Splash1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        CloseTimer.Start()
    End Sub

    Private Sub CloseTimer_Tick(sender As Object, e As EventArgs) Handles CloseTimer.Tick
        CloseTimer.Stop()
        Me.Close()
    End Sub
End Class
