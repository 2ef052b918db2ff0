' Stand-in for the Excel COM automation library (Microsoft.Office.Interop.Excel), which can't be
' had here. Only the members the profile editors' Excel export calls are present. A workbook keeps
' its cells in memory and SaveAs writes them as an XML spreadsheet (SpreadsheetML 2003, which
' Excel and LibreOffice open), whatever the requested format; a list object becomes the sheet's
' auto filter over its range.
Imports System.IO
Imports System.Xml.Linq

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlListObjectSourceType
        xlSrcRange = 1
    End Enum

    Public Enum XlYesNoGuess
        xlGuess = 0
        xlYes = 1
        xlNo = 2
    End Enum

    Public Enum XlFileFormat
        xlExcel8 = 56
        xlOpenXMLWorkbook = 51
    End Enum

    <Global.System.Runtime.InteropServices.ProgId("Excel.Application")>
    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks()
        Public Sub Quit()
            Workbooks.Clear()
        End Sub
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Workbooks
        Inherits List(Of Workbook)
        Public Overloads Function Add() As Workbook
            Dim book As New Workbook()
            MyBase.Add(book)
            Return book
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Sheets As New Sheets()

        Public Sub New()
            Sheets.Add(New Worksheet With {.Name = "Sheet1"})
        End Sub

        Public Sub SaveAs(Filename As Object, Optional FileFormat As Object = Nothing)
            Dim ss As XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"
            Dim x As XNamespace = "urn:schemas-microsoft-com:office:excel"
            Dim root As New XElement(ss + "Workbook", New XAttribute(XNamespace.Xmlns + "ss", ss), New XAttribute(XNamespace.Xmlns + "x", x))
            For Each sheet In Sheets
                Dim table As New XElement(ss + "Table")
                For Each r In sheet.Values.Keys.Select(Function(k) k.Item1).Distinct().OrderBy(Function(n) n)
                    Dim row As New XElement(ss + "Row", New XAttribute(ss + "Index", r))
                    For Each c In sheet.Values.Keys.Where(Function(k) k.Item1 = r).Select(Function(k) k.Item2).OrderBy(Function(n) n)
                        Dim v = sheet.Values(Tuple.Create(r, c))
                        Dim isNumber = v IsNot Nothing AndAlso IsNumeric(v) AndAlso Not TypeOf v Is String
                        row.Add(New XElement(ss + "Cell", New XAttribute(ss + "Index", c),
                                New XElement(ss + "Data", New XAttribute(ss + "Type", If(isNumber, "Number", "String")), Convert.ToString(v))))
                    Next
                    table.Add(row)
                Next
                Dim ws As New XElement(ss + "Worksheet", New XAttribute(ss + "Name", sheet.Name), table)
                For Each t In sheet.ListObjects
                    ws.Add(New XElement(x + "AutoFilter", New XAttribute(x + "Range", t.Range.R1C1)))
                Next
                root.Add(ws)
            Next
            Dim doc As New XDocument(New XProcessingInstruction("mso-application", "progid=""Excel.Sheet"""), root)
            doc.Save(CStr(Filename))
        End Sub

        Public Sub Close(Optional SaveChanges As Object = Nothing)
        End Sub
    End Class

    Public Class Sheets
        Inherits List(Of Worksheet)
        ' Sheets are numbered from 1, as in Excel.
        Default Public Shadows ReadOnly Property Item(index As Integer) As Object
            Get
                Return MyBase.Item(index - 1)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Public Property Name As String
        Public ReadOnly Property Cells As New Range(Me, 1, 1, Integer.MaxValue, Integer.MaxValue)
        Public ReadOnly Property ListObjects As New ListObjects()
        Friend ReadOnly Values As New Dictionary(Of Tuple(Of Integer, Integer), Object)
        Friend ReadOnly Fonts As New Dictionary(Of Tuple(Of Integer, Integer), Font)

        ' An address such as "A3:L8" or "D1".
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Dim parts = CStr(Cell1).Split(":"c)
                Dim first = ParseCell(parts(0))
                Dim last = ParseCell(If(parts.Length > 1, parts(1), If(Cell2 Is Nothing, parts(0), CStr(Cell2))))
                Return New Range(Me, first.Item1, first.Item2, last.Item1, last.Item2)
            End Get
        End Property

        Private Shared Function ParseCell(address As String) As Tuple(Of Integer, Integer)
            Dim col = 0, i = 0
            address = address.Replace("$", "").ToUpperInvariant()
            While i < address.Length AndAlso Char.IsLetter(address(i))
                col = col * 26 + (AscW(address(i)) - AscW("A"c) + 1)
                i += 1
            End While
            Return Tuple.Create(CInt(address.Substring(i)), col)
        End Function
    End Class

    ''' <summary>A block of cells from (Row, Column) to (LastRow, LastColumn).</summary>
    Public Class Range
        Private ReadOnly _sheet As Worksheet
        Public ReadOnly Row As Integer, Column As Integer, LastRow As Integer, LastColumn As Integer

        Friend Sub New(sheet As Worksheet, row As Integer, column As Integer, lastRow As Integer, lastColumn As Integer)
            _sheet = sheet
            Me.Row = row : Me.Column = column : Me.LastRow = lastRow : Me.LastColumn = lastColumn
        End Sub

        ' Cells(row, column) is the cell counted from this range's first cell; setting it sets the value.
        Default Public Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
            Get
                Return New Range(_sheet, Row + CInt(RowIndex) - 1, Column + CInt(If(ColumnIndex, 1)) - 1,
                                 Row + CInt(RowIndex) - 1, Column + CInt(If(ColumnIndex, 1)) - 1)
            End Get
            Set(value As Object)
                CType(Item(RowIndex, ColumnIndex), Range).Value = value
            End Set
        End Property

        ' The value of the first cell; setting it fills every cell of the range.
        Public Property Value As Object
            Get
                Dim v As Object = Nothing
                _sheet.Values.TryGetValue(Tuple.Create(Row, Column), v)
                Return v
            End Get
            Set(v As Object)
                If TypeOf v Is DBNull Then v = Nothing
                For r = Row To LastRow
                    For c = Column To LastColumn
                        _sheet.Values(Tuple.Create(r, c)) = v
                    Next
                Next
            End Set
        End Property

        Public ReadOnly Property Font As Font
            Get
                Dim key = Tuple.Create(Row, Column)
                If Not _sheet.Fonts.ContainsKey(key) Then _sheet.Fonts(key) = New Font()
                Return _sheet.Fonts(key)
            End Get
        End Property

        Friend ReadOnly Property R1C1 As String
            Get
                Return $"R{Row}C{Column}:R{LastRow}C{LastColumn}"
            End Get
        End Property
    End Class

    Public Class Font
        Public Property Name As Object
        Public Property Size As Object
    End Class

    Public Class ListObjects
        Inherits List(Of ListObject)
        Public Overloads Function Add(Optional SourceType As XlListObjectSourceType = XlListObjectSourceType.xlSrcRange, Optional Source As Object = Nothing,
                                      Optional LinkSource As Object = Nothing, Optional XlListObjectHasHeaders As XlYesNoGuess = XlYesNoGuess.xlGuess) As ListObject
            Dim table As New ListObject With {.Range = CType(Source, Range), .HasHeaders = XlListObjectHasHeaders <> XlYesNoGuess.xlNo}
            MyBase.Add(table)
            Return table
        End Function
    End Class

    Public Class ListObject
        Public Property Range As Range
        Public Property HasHeaders As Boolean
    End Class
End Namespace
