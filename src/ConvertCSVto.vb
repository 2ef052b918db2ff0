Imports System.IO
Imports System.Xml
Imports Microsoft.VisualBasic.FileIO

''' <summary>
''' Turns a CSV data log into an XML document so it can be signed: the root element is named
''' after rootName and each CSV record becomes a Row element with one child per column, named after
''' the header record (or after columnNames when given). Names are made XML-safe with
''' XmlConvert.EncodeName, so "Data Log" becomes Data_x0020_Log.
''' </summary>
Public Class ConvertCSVto
    Public Shared Sub Xml(csvFile As String, rootName As String, delimiter As Char, xmlFile As String, columnNames() As String)
        Dim doc As New XmlDocument()
        Dim root As XmlElement = doc.CreateElement(XmlConvert.EncodeName(rootName))
        doc.AppendChild(root)
        Using parser As New TextFieldParser(csvFile)
            parser.TextFieldType = FieldType.Delimited
            parser.SetDelimiters(delimiter.ToString())
            parser.HasFieldsEnclosedInQuotes = True
            If columnNames Is Nothing AndAlso Not parser.EndOfData Then columnNames = parser.ReadFields()
            Do While Not parser.EndOfData
                Dim fields() As String = parser.ReadFields()
                Dim row As XmlElement = doc.CreateElement("Row")
                For i As Integer = 0 To fields.Length - 1
                    Dim name As String = If(columnNames IsNot Nothing AndAlso i < columnNames.Length AndAlso columnNames(i) <> "", columnNames(i), "Column" & (i + 1))
                    row.AppendChild(doc.CreateElement(XmlConvert.EncodeName(name))).InnerText = fields(i)
                Next
                root.AppendChild(row)
            Loop
        End Using
        doc.Save(xmlFile)
    End Sub
End Class
