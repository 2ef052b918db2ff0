Imports System.IO

''' <summary>
''' Loads the stored display-scaling flag into the checkbox on open, then on save copies the
''' checkbox back into the shared MainStartup.Menus object and writes that object to the common
''' settings XML before closing.
''' </summary>
Public Class DisplayScaling
    Private Sub DisplayScaling_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' With no stored value, the checkbox keeps its designer default of unchecked.
        If Not CObj(MainStartup.Menus.DisplayScale) Is Nothing Then
            DisplayCkBx.Checked = MainStartup.Menus.DisplayScale
        End If
    End Sub

    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        Try
            MainStartup.Menus.DisplayScale = DisplayCkBx.Checked
            Dim CommonFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
            If Not Directory.Exists(CommonFolder) Then
                Directory.CreateDirectory(CommonFolder)
            End If
            ' The XML is written only when the file already exists; otherwise the choice stays
            ' only in MainStartup.Menus.
            If File.Exists(CommonFolder + "\SettingsF4TM.XML") = True Then
                If File1.SaveXML(CommonFolder + "\SettingsF4TM.XML", MainStartup.Menus, GetType(MenuMgr)) = False Then
                    MessageBox.Show("Error Saving XML File")
                End If
            End If
            Close()
        Catch ex As Exception
            ' An exception skips Close, so the dialog stays open.
            MessageBox.Show("Startup Error: " + ex.Message)
        End Try
    End Sub
End Class
