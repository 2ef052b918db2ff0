Imports System.Configuration

Public Class SaveEncrypted

    Public Shared Sub ConnectionString(ConfigFilePath As String, ConnectionString As String)
        Try
            Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigFilePath)
            Dim section As ConnectionStringsSection = DirectCast(config.GetSection("connectionStrings"), ConnectionStringsSection)

            ' Puts the passed string in the entry that Database reads back, in place of any earlier one.
            section.ConnectionStrings.Remove("DefaultCloudConnection")
            section.ConnectionStrings.Add(New ConnectionStringSettings("DefaultCloudConnection", ConnectionString))

            ' Skips sections already protected, so an encrypted section is not encrypted again.
            If Not section.SectionInformation.IsProtected Then

                ' Encrypts the section with the Windows DPAPI provider, tying the stored text to
                ' this machine.
                section.SectionInformation.ProtectSection("DataProtectionConfigurationProvider")

            End If

            ' Writes the change back to the file; until then it exists only in memory.
            config.Save()

        Catch ex As Exception
            Throw
        End Try

    End Sub
End Class
