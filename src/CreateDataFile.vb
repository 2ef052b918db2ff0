Imports System.IO

''' <summary>
''' Names a new CSV data log for a controller before logging starts, the way the main form's
''' InitializeDataLogFile does: the data log folder, the GetDate.Values stamp, an underscore and
''' the controller name (and the user's entry when the setup prompts for one), with a backup of the
''' same name in the backup folder. Both folders are created when missing, and the rows kept from an
''' earlier log are cleared.
''' </summary>
Public Class CreateDataFile
    Public Shared Sub Save(DataLogSetup As DataLogSetup, ControlMain As Main1, SetupInfoTemp As SetupInfo, DataLogSettingsTemp As DataLogSettings)
        Dim folder As String = DataLogSetup.DataLogPathLbl.Text
        If String.IsNullOrEmpty(folder) OrElse folder = "File Path" Then folder = DataLogSettingsTemp.DataFileFolderPath
        Dim name As String = GetDate.Values(DataLogSettingsTemp, ControlMain, SetupInfoTemp) & "_" & SetupInfoTemp.WelvimexName
        If DataLogSettingsTemp.PromptUserCkBx = True Then name = name & " " & MainStartup.UserValueText
        name = FileNameValidator.RemoveFileNameChars(name, "_") & ".csv"

        If Not Directory.Exists(folder) Then Directory.CreateDirectory(folder)
        ControlMain.FolderPath = folder
        ControlMain.DataLogFile = folder & "\" & name
        If DataLogSettingsTemp.BackUpCkBx = True AndAlso Not String.IsNullOrEmpty(DataLogSettingsTemp.BackUpFile) Then
            If Not Directory.Exists(DataLogSettingsTemp.BackUpFile) Then Directory.CreateDirectory(DataLogSettingsTemp.BackUpFile)
            ControlMain.BackupPath = DataLogSettingsTemp.BackUpFile & "\" & name
        Else
            ControlMain.BackupPath = "None"
        End If
        ControlMain.StoreDataTable = New DataTable
    End Sub
End Class
