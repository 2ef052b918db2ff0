Imports System.Xml
Imports System.Security.Cryptography
Imports System.Security.Cryptography.Xml
Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports System.Runtime.InteropServices


Public Class DigitalSignature
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'Sign with cert
        Dim rsaProvider As New System.Security.Cryptography.RSACryptoServiceProvider()
        'Load XML document
        Dim doc As New XmlDocument()
        doc.PreserveWhitespace = True
        Dim strPath As String
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        strPath = folder & "\SettingsWELVIMEX1.XML"
        ConvertCSVto.Xml("C:\April 13 114318 Chamber 1_csv.encrypt", "Data Log", ","c, "C:\April 13 114318 Chamber 1_csv.xml", Nothing)


        doc.Load("C:\April 13 114318 Chamber 1_csv.xml")

        Dim xmlSigner As New SignedXml(doc)
        xmlSigner.SigningKey = rsaProvider

        Dim xref As New Reference()
        xref.Uri = ""

        Dim env As New XmlDsigC14NTransform()
        ' Add the transform to the reference.
        xref.AddTransform(env)

        ' Add the enveloped signature transform and the reference.
        Dim tForm As New XmlDsigEnvelopedSignatureTransform()
        xref.AddTransform(tForm)
        xmlSigner.AddReference(xref)

        Dim sigKeyInfo As New KeyInfo

        Dim keyClause As KeyInfoClause = New RSAKeyValue(rsaProvider)
        sigKeyInfo.AddClause(keyClause)
        xmlSigner.KeyInfo = sigKeyInfo

        'Compute the signature
        xmlSigner.ComputeSignature()
        Dim xmlDsig As XmlElement = xmlSigner.GetXml()

        ' Add the signedXml.
        doc.DocumentElement.AppendChild(doc.ImportNode(xmlDsig, True))

        ' removing the XML Declaration here (optional)
        If (TypeOf (doc.FirstChild) Is XmlDeclaration) Then
            doc.RemoveChild(doc.FirstChild)
        End If
        ToVerifyTextBox.Text = doc.OuterXml
        doc.Save("C:\April 13 114318 Chamber 1_csv_signed.xml")

    End Sub

    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        Me.Close()
    End Sub

    Private Sub DigitalSignature_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        ' Create a new XmlDocument object.
        Dim xmlDoc As New XmlDocument()
        xmlDoc.PreserveWhitespace = True
        ' Load an XML file into the XmlDocument object.
        xmlDoc.Load("C:\April 13 114318 Chamber 1_csv_signed.xml")
        ' Create a new SignedXml object and pass it
        ' the XML document class.
        Dim xmlSigner As SignedXml = New SignedXml(xmlDoc)
        ' Find the "Signature" node and create a new
        ' XmlNodeList object.
        Dim nodeList As XmlNodeList = xmlDoc.GetElementsByTagName("Signature", SignedXml.XmlDsigNamespaceUrl)
        ' Load the signature node.
        If nodeList.Count = 0 Then
            MessageBox.Show("Invalid signature!!!")
            Return
        End If
        xmlSigner.LoadXml(CType(nodeList(0), XmlElement))
        ' Check the signature and return the result.

        If xmlSigner.CheckSignature() Then
            Dim xDoc As XDocument = XDocument.Load("C:\April 13 114318 Chamber 1_csv_signed.xml")
            Dim customers = From element In xDoc.Descendants()
                            Where Not element.HasElements

            For Each element As XElement In customers
            Next element
            MessageBox.Show("Signature verified!")
        Else

            MessageBox.Show("Invalid signature!!!")

        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
    End Sub
End Class
