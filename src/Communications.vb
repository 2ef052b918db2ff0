''' <summary>
''' Opens the configuration page of a new controller's setup form (Setup or MCT4Setup) the first
''' time it is shown: AddComm claims the controller's slot and adds it to its port's channel list,
''' FileName becomes that slot's settings file, and for a WELVIMEX controller InitConfig fills the
''' page from the controller. CommOK tells whether a slot was claimed.
''' </summary>
Public Class Communications
    Public Shared Sub Init(ByRef FileName As String, ByRef SetupInfoTemp As SetupInfo, ByRef CommOK As Boolean, SetupForm As Setup, MCT4SetupForm As MCT4Setup)
        Dim RowNumber As Integer = 0
        ' An address typed before the form's first scan tick finds no slot settings on the form yet:
        ' AddComm then fills the claimed slot's own.
        If SetupInfoTemp Is Nothing Then SetupInfoTemp = New SetupInfo
        If SetupForm IsNot Nothing Then
            AddComm.ToArray(SetupInfoTemp, RowNumber, SetupForm)
        Else
            AddComm.ToMCT4Array(SetupInfoTemp, RowNumber, MCT4SetupForm)
        End If
        CommOK = RowNumber > 0
        If CommOK Then FileName = "SettingsWELVIMEX" & RowNumber & ".XML"
        If SetupForm IsNot Nothing Then InitConfig.TabPage(Nothing, SetupForm, SetupInfoTemp)
    End Sub
End Class
