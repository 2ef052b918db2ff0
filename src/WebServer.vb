''' <summary>
''' On load, applies the theme, fills the port box from the saved Port setting, and ticks the check
''' box to match HostingAPI.WebEnabled. Save and Exit stores the port text, then starts a new
''' HostingAPI. The window closes only if Start returns without throwing.
''' </summary>
Public Class WebServer

    Private Sub WebServer_Load(sender As Object, e As EventArgs) Handles Me.Load
        ThemeManager.ApplyTheme(Me)
        Dim winVer As Version = Environment.OSVersion.Version
        ' And binds tighter than Or, so scaling is skipped when the OS version is 6.1 or
        ' DisplayScale is True.
        If Not (winVer.Major = 6 And winVer.Minor = 1 = True Or MainStartup.Menus.DisplayScale = True) Then
            FormScaler.ScaleForm(Me)
        End If
        PortTxBx.Text = My.Settings.Port
        ' An empty saved setting replaces the designer default of 50001 with "8080".
        If PortTxBx.Text = "" Then
            PortTxBx.Text = "8080"
        End If
        If HostingAPI.WebEnabled = True Then
            WebEnableChkBx.Checked = True
        Else
            WebEnableChkBx.Checked = False
        End If
    End Sub

    Private Sub ExitButton_Click(sender As Object, e As EventArgs) Handles ExitButton.Click
        Try
            My.Settings.Port = PortTxBx.Text
            My.Settings.Save()
        Catch ex As Exception
            MessageBox.Show($"Encountered an error while saving port value: {ex.Message}")
        End Try
        ' A failed save is reported but does not stop the server from starting; a failed start
        ' leaves the window open.
        Try
            Dim api As New HostingAPI()
            api.Start()
            Me.Close()
        Catch ex As Exception
            MessageBox.Show($"Encountered an error while connecting to internet: {ex.Message}")
        End Try
    End Sub
End Class
