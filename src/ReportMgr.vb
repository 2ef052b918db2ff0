Imports System.Xml.Serialization
Imports System.Reflection

''' <summary>
''' Holds a report print setup as public read/write properties, each starting as an empty string
''' or False. The class has public settable properties and an implicit parameterless
''' constructor, so XmlSerializer can save and reload it; TitleLines and IsConfigured are marked
''' XmlIgnore and are rebuilt from the stored fields instead of being written. Indexed access
''' comes in two styles: grid A goes through a fixed Select Case, while part names and values
''' are found by reflection from a property name built from the part and row numbers. Grid B has
''' no indexed helper and is only reachable by property name.
''' </summary>
<System.Serializable()> Public Class ReportMgr
    ' Titoli stampa
    Public Property TitleLbl1 As String = ""
    Public Property TitleLbl2 As String = ""
    Public Property TitleLbl3 As String = ""
    Public Property TitleLbl4 As String = ""
    Public Property TitleLbl5 As String = ""

    ' Label Griglia A
    Public Property GILbl1 As String = ""
    ''' <summary>
    ''' Grid A labels 1 to 17 match GetGILabel/SetGILabel indexes one to one; GILbl6 and GILbl9
    ''' also count toward IsConfigured.
    ''' </summary>
    Public Property GILbl2 As String = ""
    Public Property GILbl3 As String = ""
    Public Property GILbl4 As String = ""
    Public Property GILbl5 As String = ""
    Public Property GILbl6 As String = ""
    Public Property GILbl7 As String = ""
    Public Property GILbl8 As String = ""
    Public Property GILbl9 As String = ""
    Public Property GILbl10 As String = ""
    Public Property GILbl11 As String = ""
    Public Property GILbl12 As String = ""
    Public Property GILbl13 As String = ""
    Public Property GILbl14 As String = ""
    Public Property GILbl15 As String = ""
    Public Property GILbl16 As String = ""
    Public Property GILbl17 As String = ""

    ' Label Griglia B
    Public Property GIBLbl1 As String = ""
    ''' <summary>
    ''' Grid B labels have no Get/Set helper, so callers must use these names directly.
    ''' </summary>
    Public Property GIBLbl2 As String = ""
    Public Property GIBLbl3 As String = ""
    Public Property GIBLbl4 As String = ""
    Public Property GIBLbl5 As String = ""
    Public Property GIBLbl6 As String = ""
    Public Property GIBLbl7 As String = ""
    Public Property GIBLbl8 As String = ""
    Public Property GIBLbl9 As String = ""
    Public Property GIBLbl10 As String = ""
    Public Property GIBLbl11 As String = ""
    Public Property GIBLbl12 As String = ""
    Public Property GIBLbl13 As String = ""
    Public Property GIBLbl14 As String = ""
    Public Property GIBLbl15 As String = ""
    Public Property GIBLbl16 As String = ""
    Public Property GIBLbl17 As String = ""

    'dimenzioni
    Public Property P1Lbl1 As String = ""
    ''' <summary>
    ''' Part 1 dimension names: the exact pattern P{part}Lbl{row} is what GetPartLabel and
    ''' SetPartLabel build by reflection, so renaming any of these makes those helpers quietly
    ''' return "" or skip the write.
    ''' </summary>
    Public Property P1Lbl2 As String = ""
    Public Property P1Lbl3 As String = ""
    Public Property P1Lbl4 As String = ""
    Public Property P1Lbl5 As String = ""
    Public Property P1Lbl6 As String = ""
    Public Property P1Lbl7 As String = ""
    Public Property P1Lbl8 As String = ""
    Public Property P1Lbl9 As String = ""
    Public Property P1Lbl10 As String = ""
    Public Property P1Lbl11 As String = ""
    Public Property P1Lbl12 As String = ""

    'Valori
    Public Property P1BLbl1 As String = ""
    ''' <summary>
    ''' Part 1 values follow P{part}BLbl{row}; the inserted B is the only thing that separates a
    ''' value from the name of the same row.
    ''' </summary>
    Public Property P1BLbl2 As String = ""
    Public Property P1BLbl3 As String = ""
    Public Property P1BLbl4 As String = ""
    Public Property P1BLbl5 As String = ""
    Public Property P1BLbl6 As String = ""
    Public Property P1BLbl7 As String = ""
    Public Property P1BLbl8 As String = ""
    Public Property P1BLbl9 As String = ""
    Public Property P1BLbl10 As String = ""
    Public Property P1BLbl11 As String = ""
    Public Property P1BLbl12 As String = ""

    'dimenzioni
    Public Property P2Lbl1 As String = ""
    ''' <summary>
    ''' Part 2 names, same pattern and rows 1 to 12 as part 1.
    ''' </summary>
    Public Property P2Lbl2 As String = ""
    Public Property P2Lbl3 As String = ""
    Public Property P2Lbl4 As String = ""
    Public Property P2Lbl5 As String = ""
    Public Property P2Lbl6 As String = ""
    Public Property P2Lbl7 As String = ""
    Public Property P2Lbl8 As String = ""
    Public Property P2Lbl9 As String = ""
    Public Property P2Lbl10 As String = ""
    Public Property P2Lbl11 As String = ""
    Public Property P2Lbl12 As String = ""

    'Valori
    Public Property P2BLbl1 As String = ""
    ''' <summary>
    ''' Part 2 values, reached through GetPartValue/SetPartValue with part = 2.
    ''' </summary>
    Public Property P2BLbl2 As String = ""
    Public Property P2BLbl3 As String = ""
    Public Property P2BLbl4 As String = ""
    Public Property P2BLbl5 As String = ""
    Public Property P2BLbl6 As String = ""
    Public Property P2BLbl7 As String = ""
    Public Property P2BLbl8 As String = ""
    Public Property P2BLbl9 As String = ""
    Public Property P2BLbl10 As String = ""
    Public Property P2BLbl11 As String = ""
    Public Property P2BLbl12 As String = ""

    'dimenzioni
    Public Property P3Lbl1 As String = ""
    ''' <summary>
    ''' Part 3 names, same pattern as the other parts.
    ''' </summary>
    Public Property P3Lbl2 As String = ""
    Public Property P3Lbl3 As String = ""
    Public Property P3Lbl4 As String = ""
    Public Property P3Lbl5 As String = ""
    Public Property P3Lbl6 As String = ""
    Public Property P3Lbl7 As String = ""
    Public Property P3Lbl8 As String = ""
    Public Property P3Lbl9 As String = ""
    Public Property P3Lbl10 As String = ""
    Public Property P3Lbl11 As String = ""
    Public Property P3Lbl12 As String = ""

    'Valori
    Public Property P3BLbl1 As String = ""
    ''' <summary>
    ''' Part 3 values, reached with part = 3.
    ''' </summary>
    Public Property P3BLbl2 As String = ""
    Public Property P3BLbl3 As String = ""
    Public Property P3BLbl4 As String = ""
    Public Property P3BLbl5 As String = ""
    Public Property P3BLbl6 As String = ""
    Public Property P3BLbl7 As String = ""
    Public Property P3BLbl8 As String = ""
    Public Property P3BLbl9 As String = ""
    Public Property P3BLbl10 As String = ""
    Public Property P3BLbl11 As String = ""
    Public Property P3BLbl12 As String = ""

    'dimenzioni
    Public Property P4Lbl1 As String = ""
    ''' <summary>
    ''' Part 4 names; part 4 is the highest number that matches a property, so part 5 finds
    ''' nothing.
    ''' </summary>
    Public Property P4Lbl2 As String = ""
    Public Property P4Lbl3 As String = ""
    Public Property P4Lbl4 As String = ""
    Public Property P4Lbl5 As String = ""
    Public Property P4Lbl6 As String = ""
    Public Property P4Lbl7 As String = ""
    Public Property P4Lbl8 As String = ""
    Public Property P4Lbl9 As String = ""
    Public Property P4Lbl10 As String = ""
    Public Property P4Lbl11 As String = ""
    Public Property P4Lbl12 As String = ""

    'Valori
    Public Property P4BLbl1 As String = ""
    ''' <summary>
    ''' Part 4 values, reached with part = 4.
    ''' </summary>
    Public Property P4BLbl2 As String = ""
    Public Property P4BLbl3 As String = ""
    Public Property P4BLbl4 As String = ""
    Public Property P4BLbl5 As String = ""
    Public Property P4BLbl6 As String = ""
    Public Property P4BLbl7 As String = ""
    Public Property P4BLbl8 As String = ""
    Public Property P4BLbl9 As String = ""
    Public Property P4BLbl10 As String = ""
    Public Property P4BLbl11 As String = ""
    Public Property P4BLbl12 As String = ""

    ' Opzioni stampa
    Public Property TolCkBx As Boolean = False
    ''' <summary>
    ''' Print options are stored flags and text only; nothing in this class reads or checks
    ''' them.
    ''' </summary>
    Public Property SummaryDataCkBx As Boolean = False
    Public Property PDFReportFolder As String = ""
    Public Property ReportCkBx As Boolean = False
    Public Property ReportName As String = ""

    ' Helper per accesso indicizzato
    Public Function GetGILabel(index As Integer) As String
        ' Only 1 to 17 match a property, so 0, 18 or a negative index fall to Case Else and
        ' give "" instead of an error. The stored value is returned as it is, so a Nothing
        ' stored through SetGILabel comes back as Nothing.
        Select Case index
            Case 1 : Return GILbl1
            Case 2 : Return GILbl2
            Case 3 : Return GILbl3
            Case 4 : Return GILbl4
            Case 5 : Return GILbl5
            Case 6 : Return GILbl6
            Case 7 : Return GILbl7
            Case 8 : Return GILbl8
            Case 9 : Return GILbl9
            Case 10 : Return GILbl10
            Case 11 : Return GILbl11
            Case 12 : Return GILbl12
            Case 13 : Return GILbl13
            Case 14 : Return GILbl14
            Case 15 : Return GILbl15
            Case 16 : Return GILbl16
            Case 17 : Return GILbl17
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' An index outside 1 to 17 matches no case and is ignored without an error. Unlike
    ''' SetPartLabel, the value is stored as given, so Nothing is not turned into "".
    ''' </summary>
    Public Sub SetGILabel(index As Integer, value As String)
        Select Case index
            Case 1 : GILbl1 = value
            Case 2 : GILbl2 = value
            Case 3 : GILbl3 = value
            Case 4 : GILbl4 = value
            Case 5 : GILbl5 = value
            Case 6 : GILbl6 = value
            Case 7 : GILbl7 = value
            Case 8 : GILbl8 = value
            Case 9 : GILbl9 = value
            Case 10 : GILbl10 = value
            Case 11 : GILbl11 = value
            Case 12 : GILbl12 = value
            Case 13 : GILbl13 = value
            Case 14 : GILbl14 = value
            Case 15 : GILbl15 = value
            Case 16 : GILbl16 = value
            Case 17 : GILbl17 = value
        End Select
    End Sub

    Public Function GetPartLabel(part As Integer, row As Integer) As String
        ' Part 2, row 7 gives "P2Lbl7"; part 5 or row 13 gives a name that does not exist,
        ' which ends in the "" return below.
        Dim fieldName As String = $"P{part}Lbl{row}"
        ' By default GetProperty finds only public instance properties and matches the name
        ' with case, which is why the built name must match the declarations exactly.
        Dim prop As PropertyInfo = Me.GetType().GetProperty(fieldName)
        If prop IsNot Nothing Then
            ' A Nothing property value is turned into "" before CStr, so callers never get
            ' Nothing from this method.
            Return CStr(If(prop.GetValue(Me), ""))
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Same name building as GetPartLabel; an unknown part or row leaves every property
    ''' unchanged and raises no error.
    ''' </summary>
    Public Sub SetPartLabel(part As Integer, row As Integer, value As String)
        Dim fieldName As String = $"P{part}Lbl{row}"
        Dim prop As PropertyInfo = Me.GetType().GetProperty(fieldName)
        If prop IsNot Nothing Then
            ' A Nothing value is stored as "", which keeps these properties free of Nothing
            ' when they are written through this method.
            prop.SetValue(Me, If(value, ""))
        End If
    End Sub

    Public Function GetPartValue(part As Integer, row As Integer) As String
        ' Part 3, row 12 gives "P3BLbl12"; leaving out the B would read the dimension name
        ' instead of the value.
        Dim fieldName As String = $"P{part}BLbl{row}"
        Dim prop As PropertyInfo = Me.GetType().GetProperty(fieldName)
        If prop IsNot Nothing Then
            Return CStr(If(prop.GetValue(Me), ""))
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Writes the value property for a part and row; a name with no matching property is
    ''' ignored.
    ''' </summary>
    Public Sub SetPartValue(part As Integer, row As Integer, value As String)
        Dim fieldName As String = $"P{part}BLbl{row}"
        Dim prop As PropertyInfo = Me.GetType().GetProperty(fieldName)
        If prop IsNot Nothing Then
            ' Nothing is stored as "", the same as in SetPartLabel.
            prop.SetValue(Me, If(value, ""))
        End If
    End Sub

    ' Titoli come array
    <XmlIgnore>
    Public ReadOnly Property TitleLines As String()
        Get
            ' A new array is built on every read, so changing one of its elements does not
            ' change the title properties. Any title that is Nothing appears as "".
            Return {If(TitleLbl1, ""), If(TitleLbl2, ""), If(TitleLbl3, ""), If(TitleLbl4, ""), If(TitleLbl5, "")}
        End Get
    End Property

    ' Proprietà per verificare se la configurazione è valida
    <XmlIgnore>
    Public ReadOnly Property IsConfigured As Boolean
        Get
            ' True as soon as any one of TitleLbl1, GILbl6 or GILbl9 is not empty; for
            ' example, a setup with only P1Lbl1 and grid B filled in still returns False.
            Return Not String.IsNullOrEmpty(TitleLbl1) OrElse Not String.IsNullOrEmpty(GILbl6) OrElse Not String.IsNullOrEmpty(GILbl9)
        End Get
    End Property
End Class
