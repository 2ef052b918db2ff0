Public Class CheckProfile

    ''' <summary>
    ''' Dates are ByRef, so the caller's copies change; True means the date differs from the last
    ''' recorded one.
    ''' </summary>
    Public Shared Function Change(ByRef OldProfileDate As String, ByRef NewProfileDate As String, RunStartTime As String, SetupInfoTemp As SetupInfo, FileName1 As String) As Boolean
        Dim Path1 As String = System.IO.Path.Combine(System.IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings"), FileName1)

        Dim Result As Boolean

        ' An empty old date seeds both from the run start, so that call returns False.
        If OldProfileDate = "" Then
            OldProfileDate = RunStartTime
            NewProfileDate = RunStartTime
        End If

        If NewProfileDate = OldProfileDate Then
            Result = False
        Else
            OldProfileDate = NewProfileDate

            ' Only an existing file is overwritten; save errors are swallowed and True is still
            ' returned.
            If System.IO.File.Exists(Path1) Then
                Try
                    File1.SaveXML(Path1, SetupInfoTemp, GetType(SetupInfo))
                Catch
                End Try
            End If

            Result = True
        End If

        Return Result

    End Function

End Class
