''' <summary>
''' Themes, optionally scales and places the splash on load, and keeps it topmost; each timer tick
''' checks MainStartup.StartWindowFlag and closes and disposes the form once it is True.
''' </summary>
Public Class StartPopUp
    Private Sub StartPopUp_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ThemeManager.ApplyTheme(Me)
        Dim osversion As Version = Environment.OSVersion.Version
        ' Scaling is skipped on OS version 6.1 or when DisplayScale is True.
        If Not ((osversion.Major = 6 And osversion.Minor = 1) Or MainStartup.Menus.DisplayScale = True) Then ' Windows 7
            FormScaler.ScaleForm(Me)
        End If

        Me.CenterToParent()
        ' A 1920×1040 working area gives x = 960 and y = 520 − 300 = 220, so the form's left edge
        ' sits at mid-screen.
        Dim x As Integer = Screen.PrimaryScreen.WorkingArea.Width / 2
        Dim y As Integer = (Screen.PrimaryScreen.WorkingArea.Height / 2) - 300
        Me.Location = New Point(x, y)
        Me.TopMost = True
        Me.TopLevel = True  ' Show in Taskbar
        Me.Activate()
        Me.ResizeRedraw = True
        Me.ResumeLayout()
        Me.Focus()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If MainStartup.StartWindowFlag = True Then
            Timer1.Enabled = False
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    Private Sub StartPopUp_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        Me.TopMost = True
    End Sub
End Class
