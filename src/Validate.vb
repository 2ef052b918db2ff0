Public Class Validate
    ''' <summary>
    ''' Checks up to 50 entries of ComPortArray in place. Each entry whose
    ''' SettingsWELVIMEX&lt;port&gt;.xml file is missing from ProcessView\Settings under common
    ''' application data is set to 0. An entry that is already 0 and has no file ends the scan.
    ''' Returns True if anything was zeroed. For example, {3, 7, 0} with only the file for 3
    ''' present turns 7 into 0, returns True and stops at index 2.
    ''' </summary>
    Public Shared Function ComArray(ByRef SetupInfoTemp As SetupInfo) As Boolean
        Dim settingsFolder As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        Dim anyZeroed As Boolean = False
        For j As Integer = 0 To 49
            If System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX" & SetupInfoTemp.ComPortArray(j).ToString & ".XML") = False Then
                If SetupInfoTemp.ComPortArray(j) = 0 Then
                    Exit For
                Else
                    SetupInfoTemp.ComPortArray(j) = 0
                    anyZeroed = True
                End If
            End If
        Next
        Return anyZeroed
    End Function
End Class
