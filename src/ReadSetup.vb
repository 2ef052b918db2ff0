Imports System.IO

''' <summary>
''' Loads SetupInfo1 to SetupInfo50 from SettingsWELVIMEX1.XML to SettingsWELVIMEX50.XML in the
''' settings folder. A slot whose file is missing keeps what it holds.
''' </summary>
Public Class ReadSetup
    Public Shared Sub InfoFile()
        Dim settingsPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        For n = 1 To 50
            Dim FileName As String = "SettingsWELVIMEX" & n & ".XML"
            If File.Exists(Path.Combine(settingsPath, FileName)) Then
                Dim Slot = GetType(MainStartup).GetField("SetupInfo" & n)
                Slot.SetValue(Nothing, GetSetupInfo.ReadFile(CType(Slot.GetValue(Nothing), SetupInfo), FileName))
            End If
        Next
    End Sub
End Class

''' <summary>
''' Picks the serial controller to poll after slot Last: the next configured slot, after Last and
''' wrapping round to 1, whose address is a serial "Slave" address. With no other one, Last is
''' polled again.
''' </summary>
Public Class GotoNext
    Public Shared Function Controller(ByVal Last As Integer) As Integer
        For i = 1 To 50
            Dim n As Integer = ((Last + i - 1) Mod 50) + 1
            Dim Info = CType(GetType(MainStartup).GetField("SetupInfo" & n).GetValue(Nothing), SetupInfo)
            If Info IsNot Nothing AndAlso Info.SaveFlag IsNot Nothing AndAlso Info.IPAddress IsNot Nothing AndAlso Info.IPAddress.Contains("Slave") Then
                Return n
            End If
        Next
        Return Last
    End Function
End Class

''' <summary>
''' Puts every controller panel back into its logged-out state (Menu1.StartDisplay).
''' </summary>
Public Class SetMenu
    Public Shared Sub StartupDisplays()
        For n = 1 To 50
            Dim Info = CType(GetType(MainStartup).GetField("SetupInfo" & n).GetValue(Nothing), SetupInfo)
            Dim Panel = CType(GetType(MainStartup).GetField("ControlMain" & n).GetValue(Nothing), Main1)
            If Info IsNot Nothing AndAlso Panel IsNot Nothing Then Menu1.StartDisplay(Info, Panel)
        Next
    End Sub
End Class
