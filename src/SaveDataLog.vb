''' <summary>
''' Copies DataLogSettings to and from the DataLogSetup form. Each property goes to the control of
''' the same name (check boxes by Checked, the units box by SelectedIndex, others by Text); the
''' analog input and input boxes are named AnInCxBx and InputChkBx on the form. SettingsSave also
''' stores the file-name parts of FileListView as ListBx1-9 and ListCkBx1-9.
''' </summary>
Public Class SaveDataLog
    Public Shared Sub SettingsRead(form As DataLogSetup, settings As DataLogSettings)
        For Each prop As Reflection.PropertyInfo In GetType(DataLogSettings).GetProperties()
            Dim ctl As Control = FindControl(form, prop.Name)
            Dim value As Object = prop.GetValue(settings, Nothing)
            If ctl Is Nothing OrElse value Is Nothing Then Continue For
            If TypeOf ctl Is CheckBox Then
                DirectCast(ctl, CheckBox).Checked = CBool(value)
            ElseIf TypeOf ctl Is ComboBox Then
                DirectCast(ctl, ComboBox).SelectedIndex = CInt(value)
            Else
                ctl.Text = CStr(value)
            End If
        Next
    End Sub

    Public Shared Sub SettingsSave(form As DataLogSetup, settings As DataLogSettings)
        For Each prop As Reflection.PropertyInfo In GetType(DataLogSettings).GetProperties()
            Dim ctl As Control = FindControl(form, prop.Name)
            If ctl Is Nothing Then Continue For
            If TypeOf ctl Is CheckBox Then
                prop.SetValue(settings, DirectCast(ctl, CheckBox).Checked, Nothing)
            ElseIf TypeOf ctl Is ComboBox Then
                prop.SetValue(settings, DirectCast(ctl, ComboBox).SelectedIndex, Nothing)
            Else
                prop.SetValue(settings, ctl.Text, Nothing)
            End If
        Next
        ' The file-name parts are kept in the list's order, with their check marks.
        For i As Integer = 0 To Math.Min(form.FileListView.Items.Count, 9) - 1
            CallByName(settings, "ListBx" & (i + 1), CallType.Let, form.FileListView.Items(i).Text)
            CallByName(settings, "ListCkBx" & (i + 1), CallType.Let, form.FileListView.Items(i).Checked)
        Next
        settings.FileFormat = form.FileFormat
    End Sub

    Private Shared Function FindControl(form As DataLogSetup, name As String) As Control
        If name.StartsWith("AInCkBx") Then name = name.Replace("AInCkBx", "AnInCxBx")
        If name.StartsWith("InputCkBx") Then name = name.Replace("InputCkBx", "InputChkBx")
        Dim found() As Control = form.Controls.Find(name, True)
        If found.Length = 0 Then Return Nothing
        Return found(0)
    End Function
End Class
