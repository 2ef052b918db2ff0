Public Class ResxTests
    ' Every form of the build with a .resx finds its resource set under its own type's name,
    ' and a form that reads its icon from it opens.
    <Fact>
    Public Sub FormsFindTheirResourcesAndOpen()
        Dim asm = GetType(ServerSettings).Assembly
        Dim forms = asm.GetManifestResourceNames().Select(Function(n) asm.GetType(n.Replace(".resources", ""))).Where(Function(t) t IsNot Nothing).ToList()
        Assert.Contains(GetType(ServerSettings), forms)
        For Each t In forms
            Assert.NotNull(New System.ComponentModel.ComponentResourceManager(t).GetResourceSet(Globalization.CultureInfo.InvariantCulture, True, False))
        Next
        Using f As New ServerSettings()
            f.Show()
            System.Windows.Forms.Application.DoEvents()
            Assert.Equal(16, f.Icon.Width)
        End Using
    End Sub
End Class
