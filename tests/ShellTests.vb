Imports System.IO
Imports System.Text.RegularExpressions

Public Class ShellTests
    Private Shared ReadOnly SettingsFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")

    ' Job 5: at start, a controller file written by an older version (VarButton5 saved as the text
    ' "Used") is migrated, and the controller's settings can then be read again.
    <Fact>
    Public Sub StartMigratesOldControllerSettings()
        Directory.CreateDirectory(SettingsFolder)
        Dim file47 As String = Path.Combine(SettingsFolder, "SettingsWELVIMEX47.XML")
        Assert.True(File1.SaveXML(file47, New SetupInfo With {.WelvimexName = "Oven 47", .VarButton5 = True}, GetType(SetupInfo)))
        File.WriteAllText(file47, Regex.Replace(File.ReadAllText(file47), "<VarButton5[^>]*>[^<]*</VarButton5>",
            "<VarButton5 xmlns:q2=""http://www.w3.org/2001/XMLSchema"" p3:type=""q2:string"" xmlns:p3=""http://www.w3.org/2001/XMLSchema-instance"">Used</VarButton5>"))
        Dim before As New SetupInfo
        Assert.Same(before, GetSetupInfo.ReadFile(before, "SettingsWELVIMEX47.XML"))

        SettingsMigration.MigrateAllSettingsFiles()

        Dim after As SetupInfo = GetSetupInfo.ReadFile(New SetupInfo, "SettingsWELVIMEX47.XML")
        Assert.Equal("Oven 47", after.WelvimexName)
        Assert.True(CBool(after.VarButton5))
        File.Delete(file47)
    End Sub
End Class
