' Removes per-row settings files kept in a shared ProcessView settings folder under the
' machine-wide application data directory. Each method builds a file name, from a zero-based row
' index or from a fixed name, joins it to that folder and deletes the file if it exists.
' WELVIMEXDataFile clears two files for one row, one after the other. Every method wraps its work
' in a Try block with an empty Catch, so callers are never told whether a deletion happened or
' failed.
Imports System.IO

''' <summary>
''' Holds only Shared methods and no state, so the methods can be called in any order without
''' creating an instance.
''' </summary>
Public Class Delete
    ''' <summary>
    ''' Deletes the settings file for one row, where RowNum is zero-based and the file number is
    ''' RowNum + 1. For example, RowNum 4 selects SettingsWELVIMEX5.XML, and RowNum 49 selects
    ''' SettingsWELVIMEX50.XML.
    ''' </summary>
    Public Shared Sub WELVIMEXFile(RowNum As Int16)
        ' Any exception raised while building the path or deleting the file, such as an access or
        ' IO error, goes to the empty Catch and is discarded.
        Try
            ' Starting from an empty string matters for out-of-range input. If RowNum is negative
            ' or above 49, no Case matches and the name stays empty.
            Dim FileName As String = ""
            ' Only 0 through 49 are mapped, and each case adds one to the index. Adding another
            ' row means adding a matching Case here and in both Selects of WELVIMEXDataFile so
            ' that the three file families stay aligned.
            Select Case RowNum
                Case 0
                    FileName = "SettingsWELVIMEX1.XML"
                Case 1
                    FileName = "SettingsWELVIMEX2.XML"
                Case 2
                    FileName = "SettingsWELVIMEX3.XML"
                Case 3
                    FileName = "SettingsWELVIMEX4.XML"
                Case 4
                    FileName = "SettingsWELVIMEX5.XML"
                Case 5
                    FileName = "SettingsWELVIMEX6.XML"
                Case 6
                    FileName = "SettingsWELVIMEX7.XML"
                Case 7
                    FileName = "SettingsWELVIMEX8.XML"
                Case 8
                    FileName = "SettingsWELVIMEX9.XML"
                Case 9
                    FileName = "SettingsWELVIMEX10.XML"
                Case 10
                    FileName = "SettingsWELVIMEX11.XML"
                Case 11
                    FileName = "SettingsWELVIMEX12.XML"
                Case 12
                    FileName = "SettingsWELVIMEX13.XML"
                Case 13
                    FileName = "SettingsWELVIMEX14.XML"
                Case 14
                    FileName = "SettingsWELVIMEX15.XML"
                Case 15
                    FileName = "SettingsWELVIMEX16.XML"
                Case 16
                    FileName = "SettingsWELVIMEX17.XML"
                Case 17
                    FileName = "SettingsWELVIMEX18.XML"
                Case 18
                    FileName = "SettingsWELVIMEX19.XML"
                Case 19
                    FileName = "SettingsWELVIMEX20.XML"
                Case 20
                    FileName = "SettingsWELVIMEX21.XML"
                Case 21
                    FileName = "SettingsWELVIMEX22.XML"
                Case 22
                    FileName = "SettingsWELVIMEX23.XML"
                Case 23
                    FileName = "SettingsWELVIMEX24.XML"
                Case 24
                    FileName = "SettingsWELVIMEX25.XML"
                Case 25
                    FileName = "SettingsWELVIMEX26.XML"
                Case 26
                    FileName = "SettingsWELVIMEX27.XML"
                Case 27
                    FileName = "SettingsWELVIMEX28.XML"
                Case 28
                    FileName = "SettingsWELVIMEX29.XML"
                Case 29
                    FileName = "SettingsWELVIMEX30.XML"
                Case 30
                    FileName = "SettingsWELVIMEX31.XML"
                Case 31
                    FileName = "SettingsWELVIMEX32.XML"
                Case 32
                    FileName = "SettingsWELVIMEX33.XML"
                Case 33
                    FileName = "SettingsWELVIMEX34.XML"
                Case 34
                    FileName = "SettingsWELVIMEX35.XML"
                Case 35
                    FileName = "SettingsWELVIMEX36.XML"
                Case 36
                    FileName = "SettingsWELVIMEX37.XML"
                Case 37
                    FileName = "SettingsWELVIMEX38.XML"
                Case 38
                    FileName = "SettingsWELVIMEX39.XML"
                Case 39
                    FileName = "SettingsWELVIMEX40.XML"
                Case 40
                    FileName = "SettingsWELVIMEX41.XML"
                Case 41
                    FileName = "SettingsWELVIMEX42.XML"
                Case 42
                    FileName = "SettingsWELVIMEX43.XML"
                Case 43
                    FileName = "SettingsWELVIMEX44.XML"
                Case 44
                    FileName = "SettingsWELVIMEX45.XML"
                Case 45
                    FileName = "SettingsWELVIMEX46.XML"
                Case 46
                    FileName = "SettingsWELVIMEX47.XML"
                Case 47
                    FileName = "SettingsWELVIMEX48.XML"
                Case 48
                    FileName = "SettingsWELVIMEX49.XML"
                Case 49
                    FileName = "SettingsWELVIMEX50.XML"
            End Select

            ' Resolves to the per-machine application data folder, for example ProgramData on
            ' Windows, plus ProcessView\Settings. The same folder expression is repeated in each
            ' method, so a change to the location has to be made in all three.
            Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
            ' When FileName is still empty, Path.Combine returns the folder path itself. The
            ' Exists check below then sees a directory rather than a file, returns False, and
            ' nothing is deleted.
            Dim filePath As String = Path.Combine(folder, FileName)

            ' The existence check makes a missing file a silent no-op, so it is fine to call this
            ' for a row that never saved settings.
            If System.IO.File.Exists(filePath) Then
                System.IO.File.Delete(filePath)
            End If

        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Deletes two files that belong to one zero-based row, a data-log settings file and then a
    ''' report settings file, both numbered RowNum + 1. For example, RowNum 0 removes
    ''' DataLogSettings1.XML and ReportSettings1.XML.
    ''' </summary>
    Public Shared Sub WELVIMEXDataFile(RowNum As Int16)
        ' A single Try covers both deletions. If deleting the data-log file throws, control jumps
        ' to the empty Catch and the report file is not attempted.
        Try
            ' Stays empty when RowNum is outside 0 to 49, which makes both lookups below resolve
            ' to the bare folder path and delete nothing.
            Dim FileName As String = ""
            ' Maps the index to the data-log file name using the same 0 to 49 range and +1
            ' numbering as WELVIMEXFile.
            Select Case RowNum
                Case 0
                    FileName = "DataLogSettings1.XML"
                Case 1
                    FileName = "DataLogSettings2.XML"
                Case 2
                    FileName = "DataLogSettings3.XML"
                Case 3
                    FileName = "DataLogSettings4.XML"
                Case 4
                    FileName = "DataLogSettings5.XML"
                Case 5
                    FileName = "DataLogSettings6.XML"
                Case 6
                    FileName = "DataLogSettings7.XML"
                Case 7
                    FileName = "DataLogSettings8.XML"
                Case 8
                    FileName = "DataLogSettings9.XML"
                Case 9
                    FileName = "DataLogSettings10.XML"
                Case 10
                    FileName = "DataLogSettings11.XML"
                Case 11
                    FileName = "DataLogSettings12.XML"
                Case 12
                    FileName = "DataLogSettings13.XML"
                Case 13
                    FileName = "DataLogSettings14.XML"
                Case 14
                    FileName = "DataLogSettings15.XML"
                Case 15
                    FileName = "DataLogSettings16.XML"
                Case 16
                    FileName = "DataLogSettings17.XML"
                Case 17
                    FileName = "DataLogSettings18.XML"
                Case 18
                    FileName = "DataLogSettings19.XML"
                Case 19
                    FileName = "DataLogSettings20.XML"
                Case 20
                    FileName = "DataLogSettings21.XML"
                Case 21
                    FileName = "DataLogSettings22.XML"
                Case 22
                    FileName = "DataLogSettings23.XML"
                Case 23
                    FileName = "DataLogSettings24.XML"
                Case 24
                    FileName = "DataLogSettings25.XML"
                Case 25
                    FileName = "DataLogSettings26.XML"
                Case 26
                    FileName = "DataLogSettings27.XML"
                Case 27
                    FileName = "DataLogSettings28.XML"
                Case 28
                    FileName = "DataLogSettings29.XML"
                Case 29
                    FileName = "DataLogSettings30.XML"
                Case 30
                    FileName = "DataLogSettings31.XML"
                Case 31
                    FileName = "DataLogSettings32.XML"
                Case 32
                    FileName = "DataLogSettings33.XML"
                Case 33
                    FileName = "DataLogSettings34.XML"
                Case 34
                    FileName = "DataLogSettings35.XML"
                Case 35
                    FileName = "DataLogSettings36.XML"
                Case 36
                    FileName = "DataLogSettings37.XML"
                Case 37
                    FileName = "DataLogSettings38.XML"
                Case 38
                    FileName = "DataLogSettings39.XML"
                Case 39
                    FileName = "DataLogSettings40.XML"
                Case 40
                    FileName = "DataLogSettings41.XML"
                Case 41
                    FileName = "DataLogSettings42.XML"
                Case 42
                    FileName = "DataLogSettings43.XML"
                Case 43
                    FileName = "DataLogSettings44.XML"
                Case 44
                    FileName = "DataLogSettings45.XML"
                Case 45
                    FileName = "DataLogSettings46.XML"
                Case 46
                    FileName = "DataLogSettings47.XML"
                Case 47
                    FileName = "DataLogSettings48.XML"
                Case 48
                    FileName = "DataLogSettings49.XML"
                Case 49
                    FileName = "DataLogSettings50.XML"
            End Select

            ' Computed once and reused by the second deletion below, so both files are looked up
            ' in the same settings folder.
            Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
            Dim filePath As String = Path.Combine(folder, FileName)

            ' Deletes the data-log file only if it is present. Whether it was present has no
            ' effect on the report-file step that follows.
            If System.IO.File.Exists(filePath) Then
                System.IO.File.Delete(filePath)
            End If

            ' Reuses FileName for the report file. Because this Select covers exactly the same
            ' cases as the first, an in-range row always overwrites the previous name. An
            ' out-of-range row leaves it empty, so no stale data-log name can carry over.
            Select Case RowNum
                Case 0
                    FileName = "ReportSettings1.XML"
                Case 1
                    FileName = "ReportSettings2.XML"
                Case 2
                    FileName = "ReportSettings3.XML"
                Case 3
                    FileName = "ReportSettings4.XML"
                Case 4
                    FileName = "ReportSettings5.XML"
                Case 5
                    FileName = "ReportSettings6.XML"
                Case 6
                    FileName = "ReportSettings7.XML"
                Case 7
                    FileName = "ReportSettings8.XML"
                Case 8
                    FileName = "ReportSettings9.XML"
                Case 9
                    FileName = "ReportSettings10.XML"
                Case 10
                    FileName = "ReportSettings11.XML"
                Case 11
                    FileName = "ReportSettings12.XML"
                Case 12
                    FileName = "ReportSettings13.XML"
                Case 13
                    FileName = "ReportSettings14.XML"
                Case 14
                    FileName = "ReportSettings15.XML"
                Case 15
                    FileName = "ReportSettings16.XML"
                Case 16
                    FileName = "ReportSettings17.XML"
                Case 17
                    FileName = "ReportSettings18.XML"
                Case 18
                    FileName = "ReportSettings19.XML"
                Case 19
                    FileName = "ReportSettings20.XML"
                Case 20
                    FileName = "ReportSettings21.XML"
                Case 21
                    FileName = "ReportSettings22.XML"
                Case 22
                    FileName = "ReportSettings23.XML"
                Case 23
                    FileName = "ReportSettings24.XML"
                Case 24
                    FileName = "ReportSettings25.XML"
                Case 25
                    FileName = "ReportSettings26.XML"
                Case 26
                    FileName = "ReportSettings27.XML"
                Case 27
                    FileName = "ReportSettings28.XML"
                Case 28
                    FileName = "ReportSettings29.XML"
                Case 29
                    FileName = "ReportSettings30.XML"
                Case 30
                    FileName = "ReportSettings31.XML"
                Case 31
                    FileName = "ReportSettings32.XML"
                Case 32
                    FileName = "ReportSettings33.XML"
                Case 33
                    FileName = "ReportSettings34.XML"
                Case 34
                    FileName = "ReportSettings35.XML"
                Case 35
                    FileName = "ReportSettings36.XML"
                Case 36
                    FileName = "ReportSettings37.XML"
                Case 37
                    FileName = "ReportSettings38.XML"
                Case 38
                    FileName = "ReportSettings39.XML"
                Case 39
                    FileName = "ReportSettings40.XML"
                Case 40
                    FileName = "ReportSettings41.XML"
                Case 41
                    FileName = "ReportSettings42.XML"
                Case 42
                    FileName = "ReportSettings43.XML"
                Case 43
                    FileName = "ReportSettings44.XML"
                Case 44
                    FileName = "ReportSettings45.XML"
                Case 45
                    FileName = "ReportSettings46.XML"
                Case 46
                    FileName = "ReportSettings47.XML"
                Case 47
                    FileName = "ReportSettings48.XML"
                Case 48
                    FileName = "ReportSettings49.XML"
                Case 49
                    FileName = "ReportSettings50.XML"
            End Select

            ' Rebuilds the path from the shared folder and the report file name. Reassigning
            ' filePath here, rather than keeping the old value, is what points the second Exists
            ' and Delete at the report file.
            filePath = Path.Combine(folder, FileName)

            ' Same guard as before, so a row that has a data-log file but no report file still
            ' finishes without error.
            If System.IO.File.Exists(filePath) Then
                System.IO.File.Delete(filePath)
            End If

        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Deletes the single fixed-name settings file SettingsF4TM.XML. It takes no row index because
    ''' only one such file exists, unlike the numbered families above.
    ''' </summary>
    Public Shared Sub F4TMFile()
        ' Failures are swallowed here as in the other methods, so the caller has no way to tell if
        ' the file is still on disk.
        Try
            Dim FileName As String = ""
            FileName = "SettingsF4TM.XML"
            ' Uses the same CommonApplicationData\ProcessView\Settings location as the numbered
            ' files, so all settings removed by this class live in one folder.
            Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
            Dim filePath As String = Path.Combine(folder, FileName)

            ' A missing file is skipped without error, so calling this repeatedly, or before the
            ' file was ever written, has no effect.
            If System.IO.File.Exists(filePath) Then
                System.IO.File.Delete(filePath)
            End If

        Catch

        End Try
    End Sub
End Class
