Option Strict Off
Imports System.Xml.Serialization


Partial Public Class SetupInfo

    ''' <summary>
    ''' The property has no As clause, so under Option Strict Off its type is Object.
    ''' XmlSerializer therefore records the runtime type of whatever value it holds, and the
    ''' getter and setter pass that value through without converting it.
    ''' </summary>
    Public Property SlotTxBx51
        Get
            ' Returns the backing field exactly as stored, with no default put in its place.
            ' Until something assigns it, the result is whatever cSlotTxBx51 was initialised
            ' to.
            Return cSlotTxBx51
        End Get
        Set(value)
            ' Stores the value without any check. During XML loading the serializer writes
            ' through this setter, so any validation added here would also run for every saved
            ' record that is read.
            cSlotTxBx51 = value
        End Set
    End Property

    ''' <summary>
    ''' The two digits in these names follow one pattern: the first digit is 5 or 6 and the
    ''' second runs from 1 to 4. That gives the eight SlotTxBx entries 51 to 54 and 61 to 64 in
    ''' this class.
    ''' </summary>
    Public Property SlotTxBx52
        Get
            Return cSlotTxBx52
        End Get
        Set(value)
            ' Any value type is accepted here. A number assigned instead of text is saved with
            ' a numeric type in the XML, and after loading it comes back as that number rather
            ' than as a String.
            cSlotTxBx52 = value
        End Set
    End Property

    ''' <summary>
    ''' The property name is used as the XML element name. Renaming the property would stop
    ''' older saved records from filling it on load, but the backing field can be renamed
    ''' without affecting the XML.
    ''' </summary>
    Public Property SlotTxBx53
        Get
            Return cSlotTxBx53
        End Get
        Set(value)
            ' Assigning Nothing is allowed. XmlSerializer omits a null member when saving, so
            ' on the next load this property is never set and keeps its initial value instead
            ' of coming back empty.
            cSlotTxBx53 = value
        End Set
    End Property

    ''' <summary>
    ''' Last entry with first digit 5. The second digit never goes above 4 in any numbered group
    ''' here, so the next name after 54 is 61.
    ''' </summary>
    Public Property SlotTxBx54
        Get
            Return cSlotTxBx54
        End Get
        Set(value)
            cSlotTxBx54 = value
        End Set
    End Property

    ''' <summary>
    ''' Start of the 6x entries, which mirror 51 to 54 one for one. Code that builds these
    ''' property names from digits has to step from 54 to 61.
    ''' </summary>
    Public Property SlotTxBx61
        Get
            Return cSlotTxBx61
        End Get
        Set(value)
            cSlotTxBx61 = value
        End Set
    End Property

    Public Property SlotTxBx62
        Get
            Return cSlotTxBx62
        End Get
        Set(value)
            ' As with every setter in the class, the assignment is a single field store.
            ' Nothing else is updated or notified, so a form showing this value does not
            ' refresh when it changes.
            cSlotTxBx62 = value
        End Set
    End Property

    Public Property SlotTxBx63
        Get
            Return cSlotTxBx63
        End Get
        Set(value)
            cSlotTxBx63 = value
        End Set
    End Property

    ''' <summary>
    ''' Last SlotTxBx entry. Together with SlotCkBx, Units and AInColor below, these groups
    ''' share the same two-digit suffixes, and an entry in one group lines up with the entry of
    ''' the same suffix in another.
    ''' </summary>
    Public Property SlotTxBx64
        Get
            Return cSlotTxBx64
        End Get
        Set(value)
            cSlotTxBx64 = value
        End Set
    End Property

    ''' <summary>
    ''' Declared as Object like the rest. If it holds a type that the serializer was not told
    ''' about, such as a custom class with no XmlInclude, saving fails with an
    ''' InvalidOperationException instead of writing a partial record.
    ''' </summary>
    Public Property PidSetsNode
        Get
            Return cPidSetsNode
        End Get
        Set(value)
            ' Whatever object is assigned is stored as the same reference. If a caller later
            ' changes a mutable object it assigned here, this property reflects that change
            ' without the setter being called again.
            cPidSetsNode = value
        End Set
    End Property

    ''' <summary>
    ''' Setting a System.Drawing.Color here would fail when saving, because Color is neither a
    ''' primitive nor a type the serializer knows about. Colour values in this class have to be
    ''' stored in a form such as text.
    ''' </summary>
    Public Property GraphBackColor
        Get
            Return cGraphBackColor
        End Get
        Set(value)
            ' Color text is not parsed on assignment, so a value that is malformed or cannot
            ' be converted is still stored and saved. The error only shows up in whichever
            ' code later converts the text back to a colour.
            cGraphBackColor = value
        End Set
    End Property

    ''' <summary>
    ''' Kept separate from GraphBackColor. Each of the two values is saved as its own element,
    ''' so either one can be missing from an older record and then keeps its initial value.
    ''' </summary>
    Public Property GridLineColor
        Get
            Return cGridLineColor
        End Get
        Set(value)
            cGridLineColor = value
        End Set
    End Property

    ''' <summary>
    ''' Pairs with CASInnerName2 and with CascadeUsed1 and CascadeUsed2. The trailing 1 or 2 is
    ''' the only thing that ties a name to its matching flag, because nothing in these
    ''' properties enforces the pairing.
    ''' </summary>
    Public Property CASInnerName1
        Get
            Return cCASInnerName1
        End Get
        Set(value)
            cCASInnerName1 = value
        End Set
    End Property

    ''' <summary>
    ''' The getter uses cCasInnerName2 while the property is spelled CASInnerName2. Visual Basic
    ''' identifiers are case-insensitive, so this is the same field however its declaration is
    ''' cased.
    ''' </summary>
    Public Property CASInnerName2
        Get
            Return cCasInnerName2
        End Get
        Set(value)
            cCasInnerName2 = value
        End Set
    End Property

    ''' <summary>
    ''' When this holds a Boolean, the XML stores it as xsd:boolean. Under Option Strict Off, a
    ''' test such as If CascadeUsed1 Then converts the value late: the String "True" converts to
    ''' True, while a String such as "yes" throws InvalidCastException.
    ''' </summary>
    Public Property CascadeUsed1
        Get
            Return cCascadeUsed1
        End Get
        Set(value)
            cCascadeUsed1 = value
        End Set
    End Property

    ''' <summary>
    ''' Second flag of the pair. It is saved and loaded independently of CascadeUsed1, so a
    ''' record may hold any combination of the two flags, including both set.
    ''' </summary>
    Public Property CascadeUsed2
        Get
            Return cCascadeUsed2
        End Get
        Set(value)
            cCascadeUsed2 = value
        End Set
    End Property

    ''' <summary>
    ''' Loop1 to Loop4 form one set of four, indexed alongside LoopType1 to LoopType4,
    ''' LoopUnits1 to LoopUnits4 and LP1CkBx to LP4CkBx. The same digit selects the matching
    ''' entry in each set.
    ''' </summary>
    Public Property Loop1
        Get
            Return cLoop1
        End Get
        Set(value)
            ' No range or format rule is applied here. Any check on a loop value has to happen
            ' where it is entered or where it is read.
            cLoop1 = value
        End Set
    End Property

    Public Property Loop2
        Get
            Return cLoop2
        End Get
        Set(value)
            cLoop2 = value
        End Set
    End Property

    ''' <summary>
    ''' Third of the four loop entries. Because these are separate properties rather than an
    ''' array, adding a fifth loop means adding a property to each of the four parallel sets and
    ''' to every place that reads them by name.
    ''' </summary>
    Public Property Loop3
        Get
            Return cLoop3
        End Get
        Set(value)
            cLoop3 = value
        End Set
    End Property

    Public Property Loop4
        Get
            Return cLoop4
        End Get
        Set(value)
            cLoop4 = value
        End Set
    End Property

    ''' <summary>
    ''' LoopType1 is stored as an untyped Object, like all loop settings. Comparing it with
    ''' another value under Option Strict Off uses late-bound comparison, so comparing a String
    ''' with a number converts at run time and can throw if the text is not numeric.
    ''' </summary>
    Public Property LoopType1
        Get
            Return cLoopType1
        End Get
        Set(value)
            cLoopType1 = value
        End Set
    End Property

    Public Property LoopType2
        Get
            Return cLoopType2
        End Get
        Set(value)
            cLoopType2 = value
        End Set
    End Property

    ''' <summary>
    ''' Keep the numbering of LoopType aligned with Loop: LoopType3 describes the entry that
    ''' Loop3 holds, purely by the shared digit.
    ''' </summary>
    Public Property LoopType3
        Get
            Return cLoopType3
        End Get
        Set(value)
            cLoopType3 = value
        End Set
    End Property

    Public Property LoopType4
        Get
            Return cLoopType4
        End Get
        Set(value)
            cLoopType4 = value
        End Set
    End Property

    ''' <summary>
    ''' Units text for loop 1. It sits apart from the two-digit Units11 to Units64 group, so the
    ''' single-digit loop index and the two-digit suffixes do not overlap in name.
    ''' </summary>
    Public Property LoopUnits1
        Get
            Return cLoopUnits1
        End Get
        Set(value)
            cLoopUnits1 = value
        End Set
    End Property

    Public Property LoopUnits2
        Get
            Return cLoopUnits2
        End Get
        Set(value)
            cLoopUnits2 = value
        End Set
    End Property

    ''' <summary>
    ''' Stored and returned unchanged. An empty String and Nothing stay distinct here: an empty
    ''' String is written to the XML as an empty element, while Nothing is left out of the XML
    ''' altogether.
    ''' </summary>
    Public Property LoopUnits3
        Get
            Return cLoopUnits3
        End Get
        Set(value)
            cLoopUnits3 = value
        End Set
    End Property

    Public Property LoopUnits4
        Get
            Return cLoopUnits4
        End Get
        Set(value)
            cLoopUnits4 = value
        End Set
    End Property

    ''' <summary>
    ''' Like PidSetsNode, this is an untyped holder. On load, XmlSerializer restores the value
    ''' using the type recorded in the XML, so a record saved while holding a String yields a
    ''' String again.
    ''' </summary>
    Public Property ReportNode
        Get
            Return cReportNode
        End Get
        Set(value)
            cReportNode = value
        End Set
    End Property

    ''' <summary>
    ''' Sits beside ReportNode and ConfigReportNode. Each of the three is saved on its own, and
    ''' none of them reads or updates another when it is set.
    ''' </summary>
    Public Property ViewReportNode
        Get
            Return cViewReportNode
        End Get
        Set(value)
            cViewReportNode = value
        End Set
    End Property

    ''' <summary>
    ''' If an element with no recorded type is found for an Object property like this one,
    ''' XmlSerializer does not produce a String. Callers that expect text should not assume a
    ''' String after loading hand-edited XML.
    ''' </summary>
    Public Property ConfigReportNode
        Get
            Return cConfigReportNode
        End Get
        Set(value)
            cConfigReportNode = value
        End Set
    End Property


    ''' <summary>
    ''' One of two named entries, PV1Name and PV2Name. Like CASInnerName1 and CASInnerName2,
    ''' they use a single-digit index of 1 or 2.
    ''' </summary>
    Public Property PV1Name
        Get
            Return cPV1Name
        End Get
        Set(value)
            cPV1Name = value
        End Set
    End Property

    Public Property PV2Name
        Get
            Return cPV2Name
        End Get
        Set(value)
            cPV2Name = value
        End Set
    End Property

    ''' <summary>
    ''' LP1CkBx to LP4CkBx sit at the same indices 1 to 4 as Loop1 to Loop4. As with the other
    ''' flags, a value set as the String "False" is saved as a String, not as a Boolean.
    ''' </summary>
    Public Property LP1CkBx
        Get
            Return cLP1CkBx
        End Get
        Set(value)
            ' Assigning a Boolean or its text form both succeed. What gets saved differs,
            ' however: xsd:boolean for a Boolean and xsd:string for text, and readers see the
            ' same type come back after loading.
            cLP1CkBx = value
        End Set
    End Property


    Public Property LP2CkBx
        Get
            Return cLP2CkBx
        End Get
        Set(value)
            cLP2CkBx = value
        End Set
    End Property


    Public Property LP3CkBx
        Get
            Return cLP3CkBx
        End Get
        Set(value)
            cLP3CkBx = value
        End Set
    End Property


    ''' <summary>
    ''' Fourth and last LP flag. No count of active loops is kept anywhere in the class, so a
    ''' caller that needs that count has to check the four flags itself.
    ''' </summary>
    Public Property LP4CkBx
        Get
            Return cLP4CkBx
        End Get
        Set(value)
            cLP4CkBx = value
        End Set
    End Property

    ''' <summary>
    ''' One of two profile unit entries, ProfileUnits1 and ProfileUnits2. They are independent
    ''' of the four-way LoopUnits set.
    ''' </summary>
    Public Property ProfileUnits1
        Get
            Return cProfileUnits1
        End Get
        Set(value)
            cProfileUnits1 = value
        End Set
    End Property

    Public Property ProfileUnits2
        Get
            Return cProfileUnits2
        End Get
        Set(value)
            cProfileUnits2 = value
        End Set
    End Property

    ''' <summary>
    ''' A single numbered value with no siblings in this class. The 40 in its name does not
    ''' index into any group here.
    ''' </summary>
    Public Property ExtraValue40
        Get
            Return cExtraValue40
        End Get
        Set(value)
            cExtraValue40 = value
        End Set
    End Property

    ''' <summary>
    ''' SlotCkBx11 to SlotCkBx64 form a full grid: first digit 1 to 6, second digit 1 to 4, so 6
    ''' × 4 = 24 flags. Read row by row, SlotCkBx23 is the 7th, since (2−1)×4 + 3 = 7.
    ''' </summary>
    Public Property SlotCkBx11
        Get
            Return cSlotCkBx11
        End Get
        Set(value)
            ' No flag here depends on another. Setting SlotCkBx11 to False leaves Units11 and
            ' AInColor11 as they were, so the matching entries in the other groups keep their
            ' saved values.
            cSlotCkBx11 = value
        End Set
    End Property

    Public Property SlotCkBx12
        Get
            Return cSlotCkBx12
        End Get
        Set(value)
            cSlotCkBx12 = value
        End Set
    End Property

    Public Property SlotCkBx13
        Get
            Return cSlotCkBx13
        End Get
        Set(value)
            cSlotCkBx13 = value
        End Set
    End Property

    Public Property SlotCkBx14
        Get
            Return cSlotCkBx14
        End Get
        Set(value)
            cSlotCkBx14 = value
        End Set
    End Property

    ''' <summary>
    ''' Start of the 2x entries. Each set of four keeps the same column order 1 to 4, which is
    ''' the only link between, for example, SlotCkBx21 and SlotCkBx11.
    ''' </summary>
    Public Property SlotCkBx21
        Get
            Return cSlotCkBx21
        End Get
        Set(value)
            cSlotCkBx21 = value
        End Set
    End Property

    Public Property SlotCkBx22
        Get
            Return cSlotCkBx22
        End Get
        Set(value)
            cSlotCkBx22 = value
        End Set
    End Property

    Public Property SlotCkBx23
        Get
            Return cSlotCkBx23
        End Get
        Set(value)
            cSlotCkBx23 = value
        End Set
    End Property

    Public Property SlotCkBx24
        Get
            Return cSlotCkBx24
        End Get
        Set(value)
            cSlotCkBx24 = value
        End Set
    End Property

    ''' <summary>
    ''' Start of the 3x entries. Under Option Strict Off, a late-bound test such as If
    ''' SlotCkBx31 Then throws if the value is Nothing being tested directly in some conversion
    ''' paths. An explicit CBool is still safer for readers of old records.
    ''' </summary>
    Public Property SlotCkBx31
        Get
            Return cSlotCkBx31
        End Get
        Set(value)
            cSlotCkBx31 = value
        End Set
    End Property

    Public Property SlotCkBx32
        Get
            Return cSlotCkBx32
        End Get
        Set(value)
            cSlotCkBx32 = value
        End Set
    End Property

    Public Property SlotCkBx33
        Get
            Return cSlotCkBx33
        End Get
        Set(value)
            cSlotCkBx33 = value
        End Set
    End Property

    Public Property SlotCkBx34
        Get
            Return cSlotCkBx34
        End Get
        Set(value)
            cSlotCkBx34 = value
        End Set
    End Property

    ''' <summary>
    ''' Start of the 4x entries. Like the other rows, these flags have no matching SlotTxBx
    ''' entries; the SlotTxBx names cover only the 5x and 6x suffixes.
    ''' </summary>
    Public Property SlotCkBx41
        Get
            Return cSlotCkBx41
        End Get
        Set(value)
            cSlotCkBx41 = value
        End Set
    End Property

    Public Property SlotCkBx42
        Get
            Return cSlotCkBx42
        End Get
        Set(value)
            cSlotCkBx42 = value
        End Set
    End Property

    Public Property SlotCkBx43
        Get
            Return cSlotCkBx43
        End Get
        Set(value)
            cSlotCkBx43 = value
        End Set
    End Property

    Public Property SlotCkBx44
        Get
            Return cSlotCkBx44
        End Get
        Set(value)
            cSlotCkBx44 = value
        End Set
    End Property

    ''' <summary>
    ''' Start of the 5x entries. From this row on, the SlotTxBx and AinPenCkBx groups also have
    ''' an entry for each suffix, so rows 5 and 6 carry more settings per slot than rows 1 to 4.
    ''' </summary>
    Public Property SlotCkBx51
        Get
            Return cSlotCkBx51
        End Get
        Set(value)
            cSlotCkBx51 = value
        End Set
    End Property

    Public Property SlotCkBx52
        Get
            Return cSlotCkBx52
        End Get
        Set(value)
            cSlotCkBx52 = value
        End Set
    End Property

    Public Property SlotCkBx53
        Get
            Return cSlotCkBx53
        End Get
        Set(value)
            cSlotCkBx53 = value
        End Set
    End Property

    Public Property SlotCkBx54
        Get
            Return cSlotCkBx54
        End Get
        Set(value)
            cSlotCkBx54 = value
        End Set
    End Property

    ''' <summary>
    ''' Start of the 6x entries, the last row of the grid. SlotCkBx64 is the 24th and final
    ''' flag.
    ''' </summary>
    Public Property SlotCkBx61
        Get
            Return cSlotCkBx61
        End Get
        Set(value)
            cSlotCkBx61 = value
        End Set
    End Property

    Public Property SlotCkBx62
        Get
            Return cSlotCkBx62
        End Get
        Set(value)
            cSlotCkBx62 = value
        End Set
    End Property

    Public Property SlotCkBx63
        Get
            Return cSlotCkBx63
        End Get
        Set(value)
            cSlotCkBx63 = value
        End Set
    End Property

    Public Property SlotCkBx64
        Get
            Return cSlotCkBx64
        End Get
        Set(value)
            cSlotCkBx64 = value
        End Set
    End Property

    ''' <summary>
    ''' Units11 to Units64 follow the same 6 by 4 grid of 24 entries as SlotCkBx. For example,
    ''' Units42 matches SlotCkBx42 and AInColor42 by suffix.
    ''' </summary>
    Public Property Units11
        Get
            Return cUnits11
        End Get
        Set(value)
            ' Units text is stored as given. Trailing spaces or differences in letter case are
            ' kept, so two units that look the same can still compare as different strings.
            cUnits11 = value
        End Set
    End Property

    Public Property Units12
        Get
            Return cUnits12
        End Get
        Set(value)
            cUnits12 = value
        End Set
    End Property

    Public Property Units13
        Get
            Return cUnits13
        End Get
        Set(value)
            cUnits13 = value
        End Set
    End Property

    Public Property Units14
        Get
            Return cUnits14
        End Get
        Set(value)
            cUnits14 = value
        End Set
    End Property

    Public Property Units21
        Get
            Return cUnits21
        End Get
        Set(value)
            cUnits21 = value
        End Set
    End Property

    Public Property Units22
        Get
            Return cUnits22
        End Get
        Set(value)
            cUnits22 = value
        End Set
    End Property

    Public Property Units23
        Get
            Return cUnits23
        End Get
        Set(value)
            cUnits23 = value
        End Set
    End Property

    Public Property Units24
        Get
            Return cUnits24
        End Get
        Set(value)
            cUnits24 = value
        End Set
    End Property

    ''' <summary>
    ''' Start of the 3x units. Because each property is set separately, loading an older record
    ''' that lacks some of these elements leaves only those entries at their initial values.
    ''' </summary>
    Public Property Units31
        Get
            Return cUnits31
        End Get
        Set(value)
            cUnits31 = value
        End Set
    End Property

    Public Property Units32
        Get
            Return cUnits32
        End Get
        Set(value)
            cUnits32 = value
        End Set
    End Property

    Public Property Units33
        Get
            Return cUnits33
        End Get
        Set(value)
            cUnits33 = value
        End Set
    End Property

    Public Property Units34
        Get
            Return cUnits34
        End Get
        Set(value)
            cUnits34 = value
        End Set
    End Property

    Public Property Units41
        Get
            Return cUnits41
        End Get
        Set(value)
            cUnits41 = value
        End Set
    End Property

    Public Property Units42
        Get
            Return cUnits42
        End Get
        Set(value)
            cUnits42 = value
        End Set
    End Property

    Public Property Units43
        Get
            Return cUnits43
        End Get
        Set(value)
            cUnits43 = value
        End Set
    End Property

    Public Property Units44
        Get
            Return cUnits44
        End Get
        Set(value)
            cUnits44 = value
        End Set
    End Property

    ''' <summary>
    ''' Start of the 5x units, the first row that also has a SlotTxBx entry with the same
    ''' suffix.
    ''' </summary>
    Public Property Units51
        Get
            Return cUnits51
        End Get
        Set(value)
            cUnits51 = value
        End Set
    End Property

    Public Property Units52
        Get
            Return cUnits52
        End Get
        Set(value)
            cUnits52 = value
        End Set
    End Property

    Public Property Units53
        Get
            Return cUnits53
        End Get
        Set(value)
            cUnits53 = value
        End Set
    End Property

    Public Property Units54
        Get
            Return cUnits54
        End Get
        Set(value)
            cUnits54 = value
        End Set
    End Property

    Public Property Units61
        Get
            Return cUnits61
        End Get
        Set(value)
            cUnits61 = value
        End Set
    End Property

    Public Property Units62
        Get
            Return cUnits62
        End Get
        Set(value)
            cUnits62 = value
        End Set
    End Property

    Public Property Units63
        Get
            Return cUnits63
        End Get
        Set(value)
            cUnits63 = value
        End Set
    End Property

    ''' <summary>
    ''' Last Units entry, completing the 24 names from Units11 to Units64.
    ''' </summary>
    Public Property Units64
        Get
            Return cUnits64
        End Get
        Set(value)
            cUnits64 = value
        End Set
    End Property


    ''' <summary>
    ''' AInColor11 to AInColor64 form the third 24-entry grid. As with GraphBackColor, a
    ''' System.Drawing.Color assigned here would make saving fail, so these values are held in a
    ''' form the serializer already knows.
    ''' </summary>
    Public Property AInColor11
        Get
            ' The property is spelled AInColor11 and the field cAinColor11. Because Visual
            ' Basic is case-insensitive, these still name the same member as the one used by
            ' the other AInColor accessors.
            Return cAinColor11
        End Get
        Set(value)
            cAinColor11 = value
        End Set
    End Property

    Public Property AInColor12
        Get
            Return cAInColor12
        End Get
        Set(value)
            cAInColor12 = value
        End Set
    End Property

    Public Property AInColor13
        Get
            Return cAInColor13
        End Get
        Set(value)
            cAInColor13 = value
        End Set
    End Property

    Public Property AInColor14
        Get
            Return cAInColor14
        End Get
        Set(value)
            cAInColor14 = value
        End Set
    End Property

    Public Property AInColor21
        Get
            Return cAInColor21
        End Get
        Set(value)
            cAInColor21 = value
        End Set
    End Property

    Public Property AInColor22
        Get
            Return cAInColor22
        End Get
        Set(value)
            cAInColor22 = value
        End Set
    End Property

    Public Property AInColor23
        Get
            Return cAInColor23
        End Get
        Set(value)
            cAInColor23 = value
        End Set
    End Property

    Public Property AInColor24
        Get
            Return cAInColor24
        End Get
        Set(value)
            cAInColor24 = value
        End Set
    End Property

    ''' <summary>
    ''' Start of the 3x colours. Nothing here keeps colours unique, so two slots can hold the
    ''' same value.
    ''' </summary>
    Public Property AInColor31
        Get
            Return cAInColor31
        End Get
        Set(value)
            cAInColor31 = value
        End Set
    End Property

    Public Property AInColor32
        Get
            Return cAInColor32
        End Get
        Set(value)
            cAInColor32 = value
        End Set
    End Property

    Public Property AInColor33
        Get
            Return cAInColor33
        End Get
        Set(value)
            cAInColor33 = value
        End Set
    End Property

    Public Property AInColor34
        Get
            Return cAInColor34
        End Get
        Set(value)
            cAInColor34 = value
        End Set
    End Property

    Public Property AInColor41
        Get
            Return cAInColor41
        End Get
        Set(value)
            cAInColor41 = value
        End Set
    End Property

    Public Property AInColor42
        Get
            Return cAInColor42
        End Get
        Set(value)
            cAInColor42 = value
        End Set
    End Property

    Public Property AInColor43
        Get
            Return cAInColor43
        End Get
        Set(value)
            cAInColor43 = value
        End Set
    End Property

    Public Property AInColor44
        Get
            Return cAInColor44
        End Get
        Set(value)
            cAInColor44 = value
        End Set
    End Property

    ''' <summary>
    ''' Start of the 5x colours. Keep the suffix in step with SlotTxBx51 and AinPenCkBx51 when
    ''' adding or moving entries, because the digits are the only thing that links them.
    ''' </summary>
    Public Property AInColor51
        Get
            Return cAInColor51
        End Get
        Set(value)
            cAInColor51 = value
        End Set
    End Property


    Public Property AInColor52
        Get
            Return cAInColor52
        End Get
        Set(value)
            cAInColor52 = value
        End Set
    End Property

    Public Property AInColor53
        Get
            Return cAInColor53
        End Get
        Set(value)
            cAInColor53 = value
        End Set
    End Property


    Public Property AInColor54
        Get
            Return cAInColor54
        End Get
        Set(value)
            cAInColor54 = value
        End Set
    End Property


    Public Property AInColor61
        Get
            Return cAInColor61
        End Get
        Set(value)
            cAInColor61 = value
        End Set
    End Property

    Public Property AInColor62
        Get
            Return cAInColor62
        End Get
        Set(value)
            cAInColor62 = value
        End Set
    End Property

    Public Property AInColor63
        Get
            Return cAInColor63
        End Get
        Set(value)
            cAInColor63 = value
        End Set
    End Property

    ''' <summary>
    ''' Last of the 24 AInColor entries.
    ''' </summary>
    Public Property AInColor64
        Get
            Return cAInColor64
        End Get
        Set(value)
            cAInColor64 = value
        End Set
    End Property

    ''' <summary>
    ''' AinPenCkBx covers only suffixes 51 to 64, the same eight slots as SlotTxBx. Slots with
    ''' suffixes 11 to 44 have no such flag in this class.
    ''' </summary>
    Public Property AinPenCkBx51
        Get
            Return cAinPenCkBx51
        End Get
        Set(value)
            cAinPenCkBx51 = value
        End Set
    End Property

    Public Property AinPenCkBx52
        Get
            Return cAinPenCkBx52
        End Get
        Set(value)
            cAinPenCkBx52 = value
        End Set
    End Property

    Public Property AinPenCkBx53
        Get
            Return cAinPenCkBx53
        End Get
        Set(value)
            cAinPenCkBx53 = value
        End Set
    End Property

    Public Property AinPenCkBx54
        Get
            Return cAinPenCkBx54
        End Get
        Set(value)
            cAinPenCkBx54 = value
        End Set
    End Property

    ''' <summary>
    ''' Start of the 6x pen flags. As elsewhere, the setter accepts any value, including
    ''' Nothing, which is then left out of the XML.
    ''' </summary>
    Public Property AinPenCkBx61
        Get
            Return cAinPenCkBx61
        End Get
        Set(value)
            cAinPenCkBx61 = value
        End Set
    End Property

    Public Property AinPenCkBx62
        Get
            Return cAinPenCkBx62
        End Get
        Set(value)
            cAinPenCkBx62 = value
        End Set
    End Property

    Public Property AinPenCkBx63
        Get
            Return cAinPenCkBx63
        End Get
        Set(value)
            cAinPenCkBx63 = value
        End Set
    End Property

    ''' <summary>
    ''' Last pen flag, ending the eight entries from 51 to 64.
    ''' </summary>
    Public Property AinPenCkBx64
        Get
            Return cAinPenCkBx64
        End Get
        Set(value)
            cAinPenCkBx64 = value
        End Set
    End Property


    ''' <summary>
    ''' ProfileDate1 to ProfileDate39 are numbered 1 to 39 without gaps, unlike the two-digit
    ''' slot groups. A Date assigned here would be saved as xsd:dateTime, while text keeps
    ''' whatever format it was written in.
    ''' </summary>
    Public Property ProfileDate1
        Get
            Return cProfileDate1
        End Get
        Set(value)
            ' No date parsing is done when the value is stored. If code later converts text
            ' held here with CDate, the result depends on the current culture, so the same
            ' text can give different dates on machines with different settings.
            cProfileDate1 = value
        End Set
    End Property

    Public Property ProfileDate2
        Get
            Return cProfileDate2
        End Get
        Set(value)
            cProfileDate2 = value
        End Set
    End Property

    Public Property ProfileDate3
        Get
            Return cProfileDate3
        End Get
        Set(value)
            cProfileDate3 = value
        End Set
    End Property

    Public Property ProfileDate4
        Get
            Return cProfileDate4
        End Get
        Set(value)
            cProfileDate4 = value
        End Set
    End Property

    Public Property ProfileDate5
        Get
            Return cProfileDate5
        End Get
        Set(value)
            cProfileDate5 = value
        End Set
    End Property

    Public Property ProfileDate6
        Get
            Return cProfileDate6
        End Get
        Set(value)
            cProfileDate6 = value
        End Set
    End Property

    Public Property ProfileDate7
        Get
            Return cProfileDate7
        End Get
        Set(value)
            cProfileDate7 = value
        End Set
    End Property

    Public Property ProfileDate8
        Get
            Return cProfileDate8
        End Get
        Set(value)
            cProfileDate8 = value
        End Set
    End Property

    Public Property ProfileDate9
        Get
            Return cProfileDate9
        End Get
        Set(value)
            cProfileDate9 = value
        End Set
    End Property

    Public Property ProfileDate10
        Get
            Return cProfileDate10
        End Get
        Set(value)
            cProfileDate10 = value
        End Set
    End Property

    ''' <summary>
    ''' Like every ProfileDate, this entry is independent of its neighbours. Nothing requires
    ''' the dates to be in order or forbids gaps such as ProfileDate11 being set while
    ''' ProfileDate10 is Nothing.
    ''' </summary>
    Public Property ProfileDate11
        Get
            Return cProfileDate11
        End Get
        Set(value)
            cProfileDate11 = value
        End Set
    End Property

    Public Property ProfileDate12
        Get
            Return cProfileDate12
        End Get
        Set(value)
            cProfileDate12 = value
        End Set
    End Property

    Public Property ProfileDate13
        Get
            Return cProfileDate13
        End Get
        Set(value)
            cProfileDate13 = value
        End Set
    End Property

    Public Property ProfileDate14
        Get
            Return cProfileDate14
        End Get
        Set(value)
            cProfileDate14 = value
        End Set
    End Property

    Public Property ProfileDate15
        Get
            Return cProfileDate15
        End Get
        Set(value)
            cProfileDate15 = value
        End Set
    End Property

    Public Property ProfileDate16
        Get
            Return cProfileDate16
        End Get
        Set(value)
            cProfileDate16 = value
        End Set
    End Property

    Public Property ProfileDate17
        Get
            Return cProfileDate17
        End Get
        Set(value)
            cProfileDate17 = value
        End Set
    End Property

    Public Property ProfileDate18
        Get
            Return cProfileDate18
        End Get
        Set(value)
            cProfileDate18 = value
        End Set
    End Property

    Public Property ProfileDate19
        Get
            Return cProfileDate19
        End Get
        Set(value)
            cProfileDate19 = value
        End Set
    End Property

    Public Property ProfileDate20
        Get
            Return cProfileDate20
        End Get
        Set(value)
            cProfileDate20 = value
        End Set
    End Property

    Public Property ProfileDate21
        Get
            Return cProfileDate21
        End Get
        Set(value)
            cProfileDate21 = value
        End Set
    End Property

    ''' <summary>
    ''' Entries past 20 behave the same as the first ones. Each is saved as its own element, so
    ''' the number of dates present in a saved record can be anywhere from 0 to 39.
    ''' </summary>
    Public Property ProfileDate22
        Get
            Return cProfileDate22
        End Get
        Set(value)
            cProfileDate22 = value
        End Set
    End Property

    Public Property ProfileDate23
        Get
            Return cProfileDate23
        End Get
        Set(value)
            cProfileDate23 = value
        End Set
    End Property

    Public Property ProfileDate24
        Get
            Return cProfileDate24
        End Get
        Set(value)
            cProfileDate24 = value
        End Set
    End Property

    Public Property ProfileDate25
        Get
            Return cProfileDate25
        End Get
        Set(value)
            cProfileDate25 = value
        End Set
    End Property

    Public Property ProfileDate26
        Get
            Return cProfileDate26
        End Get
        Set(value)
            cProfileDate26 = value
        End Set
    End Property

    Public Property ProfileDate27
        Get
            Return cProfileDate27
        End Get
        Set(value)
            cProfileDate27 = value
        End Set
    End Property

    Public Property ProfileDate28
        Get
            Return cProfileDate28
        End Get
        Set(value)
            cProfileDate28 = value
        End Set
    End Property

    Public Property ProfileDate29
        Get
            Return cProfileDate29
        End Get
        Set(value)
            cProfileDate29 = value
        End Set
    End Property

    Public Property ProfileDate30
        Get
            Return cProfileDate30
        End Get
        Set(value)
            cProfileDate30 = value
        End Set
    End Property

    Public Property ProfileDate31
        Get
            Return cProfileDate31
        End Get
        Set(value)
            cProfileDate31 = value
        End Set
    End Property

    Public Property ProfileDate32
        Get
            Return cProfileDate32
        End Get
        Set(value)
            cProfileDate32 = value
        End Set
    End Property

    Public Property ProfileDate33
        Get
            Return cProfileDate33
        End Get
        Set(value)
            cProfileDate33 = value
        End Set
    End Property

    Public Property ProfileDate34
        Get
            Return cProfileDate34
        End Get
        Set(value)
            cProfileDate34 = value
        End Set
    End Property

    Public Property ProfileDate35
        Get
            Return cProfileDate35
        End Get
        Set(value)
            cProfileDate35 = value
        End Set
    End Property

    Public Property ProfileDate36
        Get
            Return cProfileDate36
        End Get
        Set(value)
            cProfileDate36 = value
        End Set
    End Property

    Public Property ProfileDate37
        Get
            Return cProfileDate37
        End Get
        Set(value)
            cProfileDate37 = value
        End Set
    End Property

    Public Property ProfileDate38
        Get
            Return cProfileDate38
        End Get
        Set(value)
            cProfileDate38 = value
        End Set
    End Property

    ''' <summary>
    ''' Last profile date. Holding a 40th date would need a new property with its own element
    ''' name, and older records would simply leave that new property at its initial value.
    ''' </summary>
    Public Property ProfileDate39
        Get
            Return cProfileDate39
        End Get
        Set(value)
            cProfileDate39 = value
        End Set
    End Property

End Class
