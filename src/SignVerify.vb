Imports System.IO
Imports System.Security.Cryptography
Imports System.Xml
Imports System.Security.Cryptography.Xml
' Verify an XML file signed with an RSA key whose public part is embedded in the signature.
Public Class SignVerify
    Public Shared Function File(FilePath As String)
        Dim xmlDoc = New XmlDocument()
        Dim r = False
        xmlDoc.PreserveWhitespace = True
        xmlDoc.Load(FilePath)

        Dim signedXml As SignedXml = New SignedXml(xmlDoc)
        Dim sig As XmlNodeList = xmlDoc.GetElementsByTagName("Signature", "http://www.w3.org/2000/09/xmldsig#")
        If sig.Count = 0 Then
            Return False
        End If
        signedXml.LoadXml(sig(0))

        If signedXml.CheckSignature() Then
            r = True
        Else
            r = False
        End If
        Return r
    End Function
End Class
