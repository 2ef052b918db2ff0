''' <summary>
''' Puts stored report settings back on the report editor, the reverse of the pairing its
''' ReturnBtn_Click saves: GILblN to G1LblN, PnLblM to PnTempLblM and TitleLblN to TitleTxBxN.
''' </summary>
Public Class ReadReport
    Public Shared Sub Settings(reportSettings As ReportMgr, form As EditReport)
        For i As Integer = 1 To 17
            SetText(form, "G1Lbl" & i, CallByName(reportSettings, "GILbl" & i, CallType.Get))
        Next
        For p As Integer = 1 To 4
            For i As Integer = 1 To 12
                SetText(form, "P" & p & "TempLbl" & i, CallByName(reportSettings, "P" & p & "Lbl" & i, CallType.Get))
            Next
        Next
        For i As Integer = 1 To 5
            SetText(form, "TitleTxBx" & i, CallByName(reportSettings, "TitleLbl" & i, CallType.Get))
        Next
        form.SummaryDataCkBx.Checked = reportSettings.SummaryDataCkBx
    End Sub

    Private Shared Sub SetText(form As Form, controlName As String, value As Object)
        Dim found() As Control = form.Controls.Find(controlName, True)
        If found.Length > 0 Then found(0).Text = CStr(value)
    End Sub
End Class
