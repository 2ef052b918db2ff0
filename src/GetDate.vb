''' <summary>
''' Builds the date-stamped part of a data log file name from the file-name parts chosen on the
''' data log setup (ListBx1-9 in their saved order, each used while its ListCkBx is set). With no
''' saved order the setup form's defaults are used. Date and time parts end with "-" (seconds with
''' "_"), text parts with "_", and trailing separators are dropped; no extension is added.
''' </summary>
Public Class GetDate
    Private Shared ReadOnly DefaultParts() As String = {"Year", "Month", "Day", "Hours", "Minutes", "Seconds", "Batch ID", "Controller Name", "Active Profile"}

    Public Shared Function Values(DataLogSettingsTemp As DataLogSettings, ControlMain As Main1, SetupInfoTemp As SetupInfo) As String
        Dim now As DateTime = DateTime.Now
        Dim name As String = ""
        For i As Integer = 1 To 9
            Dim part As String
            Dim used As Boolean
            If DataLogSettingsTemp.ListBx9 <> "" Then
                part = CStr(CallByName(DataLogSettingsTemp, "ListBx" & i, CallType.Get))
                used = CBool(CallByName(DataLogSettingsTemp, "ListCkBx" & i, CallType.Get))
            Else
                part = DefaultParts(i - 1)
                used = part <> "Batch ID"
            End If
            If Not used Then Continue For
            Select Case part
                Case "Year" : name &= now.ToString("yyyy") & "-"
                Case "Month" : name &= now.ToString("MM") & "-"
                Case "Day" : name &= now.ToString("dd") & "-"
                Case "Hours" : name &= now.ToString("HH") & "-"
                Case "Minutes" : name &= now.ToString("mm") & "-"
                Case "Seconds" : name &= now.ToString("ss") & "_"
                Case "Batch ID" : name &= ControlMain.BatchID & "_"
                Case "Controller Name" : name &= SetupInfoTemp.WelvimexName & "_"
                Case "Active Profile" : name &= ControlMain.ProfileCmBx.Text & "_"
            End Select
        Next
        Return FileNameValidator.RemoveFileNameChars(name.TrimEnd("-"c, "_"c), "_")
    End Function
End Class
