Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Security.Cryptography.Xml
Imports System.Xml
Imports System.Xml.Serialization
Public Class Sign
    Public Shared Sub AndCreateSignedXMLFile(ByRef ProgressBar As ProgressBar, ByVal FileFullPath As String)
        Using rsaKey = New RSACryptoServiceProvider

        Dim xmlDoc As XmlDocument = New XmlDocument()
        xmlDoc.PreserveWhitespace = True
        xmlDoc.Load(FileFullPath)
        ProgressBar.Value = 10

        'see: https://docs.microsoft.com/en-us/dotnet/standard/security/how-to-sign-xml-documents-with-digital-signatures
        Dim signedXml As SignedXml = New SignedXml(xmlDoc)
        signedXml.SigningKey = rsaKey

        ' Create a reference to be signed.
        Dim reference As Reference = New Reference()
        reference.Uri = ""

        ' Add a canonicalization transformation to the reference.
        Dim c14N As Transform = New XmlDsigC14NTransform()
        reference.AddTransform(c14N)
        ProgressBar.Value = 20

        ' Add an enveloped transformation to the reference.
        Dim env = New XmlDsigEnvelopedSignatureTransform()
        reference.AddTransform(env)

        ' Add the reference to the SignedXml object.
        signedXml.AddReference(reference)

        ' Add an RSAKeyValue KeyInfo (optional, unless the keyfile is used to verify instead), to allow verification with the public key part.
        Dim keyInfo As KeyInfo = New KeyInfo()
        keyInfo.AddClause(New RSAKeyValue(rsaKey))
        signedXml.KeyInfo = keyInfo

        ' Compute the signature.
        signedXml.ComputeSignature()
        ProgressBar.Value = 30

        ' Construct the signature XmlElement 
        Dim xmlDigitalSignature As XmlElement = signedXml.GetXml()
        xmlDoc.DocumentElement.AppendChild(xmlDoc.ImportNode(xmlDigitalSignature, True))
        ProgressBar.Value = 40

        If TypeOf xmlDoc.FirstChild Is XmlDeclaration Then
            xmlDoc.RemoveChild(xmlDoc.FirstChild)
        End If

        Dim SignedFile As String = xmlDoc.OuterXml
        FileFullPath = FileFullPath.Replace(".csv", "_csv_signed.xml")
        xmlDoc.Save(FileFullPath)
        ProgressBar.Value = 100
        End Using
    End Sub
End Class
