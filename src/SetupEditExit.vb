Imports System.IO.Ports

''' <summary>
''' Two public entry points share this class: Init copies the choices on the SetupEdit form into a
''' SetupInfo, and SaveAdresses later applies a SetupInfo to the monitor forms, the chart and the
''' controller. All members are Shared and keep no state of their own, so every value passes through
''' the SetupInfo and form objects handed in.
''' </summary>
Public Class SetupEditExit
    ''' <summary>
    ''' Runs five steps in a fixed order. Zone combo values are reset to 99 first, so a zone that
    ''' ConfigureZones does not touch still ends up with the same 99 that SetZoneProperties writes
    ''' for an unused zone. ConfigurePVAssignments then may overwrite ZoneName1 to ZoneName4.
    ''' SaveLoopAndProfileUnits rewrites Loop1 to Loop4 from the button text, replacing the YES or
    ''' NO that the cascade step stored.
    ''' </summary>
    Public Shared Sub Init(ByVal setupInfoTemp As SetupInfo,
                           ByVal controlMain As Main1,
                           ByVal setupEdit As SetupEdit)
        Try
            ' Validate inputs
            If setupInfoTemp Is Nothing Or controlMain Is Nothing Or setupEdit Is Nothing Then
                ' The throw lands in this method's own Catch, so a null argument makes Init return
                ' quietly with nothing changed rather than reaching the caller.
                Throw New ArgumentNullException("Init parameters cannot be null.")
            End If

            InitializeZoneComboBoxes(setupInfoTemp)
            ConfigureZones(setupInfoTemp, controlMain, setupEdit)
            ConfigurePVAssignments(setupInfoTemp, controlMain, setupEdit)
            SaveLoopAndProfileUnits(setupInfoTemp, controlMain, setupEdit)
            SaveDigitalInputs(setupInfoTemp, setupEdit)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes 99 into all six ZoneLoopComboBox values. Every NO branch below passes this same 99
    ''' for an unassigned zone, so these resets only survive for zones the configuration step leaves
    ''' alone.
    ''' </summary>
    Private Shared Sub InitializeZoneComboBoxes(ByVal setupInfoTemp As SetupInfo)
        setupInfoTemp.ZoneLoopComboBox1 = 99
        setupInfoTemp.ZoneLoopComboBox2 = 99
        setupInfoTemp.ZoneLoopComboBox3 = 99
        setupInfoTemp.ZoneLoopComboBox4 = 99
        setupInfoTemp.ZoneLoopComboBox5 = 99
        setupInfoTemp.ZoneLoopComboBox6 = 99
    End Sub

    Private Shared Sub ConfigureZones(ByVal setupInfoTemp As SetupInfo,
                               ByVal controlMain As Main1,
                               ByVal setupEdit As SetupEdit)
        ' Maps the string form of WELVIMEXConfig to the routine that assigns zones. Keys 1 to 4 give
        ' plain control loops, and 6 and A give one or two cascades with no control loops. Keys 7
        ' to 9 add one to three control loops after one cascade, and B and C add one or two after
        ' two cascades. Keys 0 and 5 clear every zone. The lambdas capture the three arguments, so
        ' only the chosen one runs.
        Dim configMap As New Dictionary(Of String, Action) From {
            {"0", Sub() ConfigureNoLoops(setupInfoTemp, controlMain)},
            {"1", Sub() ConfigureControlLoops(setupInfoTemp, setupEdit, 1, {0}, {})},
            {"2", Sub() ConfigureControlLoops(setupInfoTemp, setupEdit, 2, {0, 1}, {})},
            {"3", Sub() ConfigureControlLoops(setupInfoTemp, setupEdit, 3, {0, 1, 2}, {})},
            {"4", Sub() ConfigureControlLoops(setupInfoTemp, setupEdit, 4, {0, 1, 2, 3}, {})},
            {"5", Sub() ConfigureNoLoops(setupInfoTemp, controlMain)},
            {"6", Sub() ConfigureCascadeLoop(setupInfoTemp, controlMain, setupEdit, 1, False)},
            {"7", Sub() ConfigureCascadeAndControl(setupInfoTemp, controlMain, setupEdit, 1, {0})},
            {"8", Sub() ConfigureCascadeAndControl(setupInfoTemp, controlMain, setupEdit, 1, {0, 1})},
            {"9", Sub() ConfigureCascadeAndControl(setupInfoTemp, controlMain, setupEdit, 1, {0, 1, 2})},
            {"A", Sub() ConfigureCascadeLoop(setupInfoTemp, controlMain, setupEdit, 2, True)},
            {"B", Sub() ConfigureCascadeAndControl(setupInfoTemp, controlMain, setupEdit, 2, {0})},
            {"C", Sub() ConfigureCascadeAndControl(setupInfoTemp, controlMain, setupEdit, 2, {0, 1})}
        }

        ' A value with no key, such as "D" or a lower-case "a" under the dictionary's default
        ' case-sensitive comparer, runs nothing. The zones then keep their old ZoneButton and
        ' ZoneName values, with the 99 combo values set earlier.
        If configMap.ContainsKey(CStr(setupInfoTemp.WELVIMEXConfig)) Then
            configMap(CStr(setupInfoTemp.WELVIMEXConfig)).Invoke()
        End If
    End Sub

    ''' <summary>
    ''' Marks all six zones NO with 99. The empty name means SetZoneProperties leaves each ZoneName
    ''' as it was. Both cascade flags are cleared on Main1 and on SetupInfo.
    ''' </summary>
    Private Shared Sub ConfigureNoLoops(ByVal setupInfoTemp As SetupInfo,
                                 ByVal controlMain As Main1)
        For i As Integer = 1 To 6
            SetZoneProperties(setupInfoTemp, i, "NO", 99, "")
        Next
        controlMain.Cascade1Used = False
        controlMain.Cascade2Used = False
        setupInfoTemp.CascadeUsed1 = False
        setupInfoTemp.CascadeUsed2 = False
    End Sub


    ''' <summary>
    ''' Zone j is enabled only when three things hold: j is within loopCount, its zero-based index j
    ''' - 1 is in loopIndices, and LPBtn j reads YES. With key "2" and both buttons YES, zone 1 gets
    ''' combo 0 and its name from CntrlTxBx1, and zone 2 gets combo 1 and CntrlTxBx2. Zones 3 to 6
    ''' are set NO with 99. The largest loopCount in the map is 4, which stays inside the LPBtn1 to
    ''' LPBtn4 range the lookups accept.
    ''' </summary>
    Private Shared Sub ConfigureControlLoops(ByVal setupInfoTemp As SetupInfo,
                                      ByVal setupEdit As SetupEdit,
                                      ByVal loopCount As Integer,
                                      ByVal loopIndices As Integer(),
                                      ByVal cascadeIndices As Integer())


        For j As Integer = 1 To 6
            If j <= loopCount AndAlso Array.IndexOf(loopIndices, j - 1) >= 0 Then
                ' A missing button returns Nothing. VB compares Nothing as an empty string, not
                ' equal to "YES", so that zone falls to the NO branch.
                If GetControlButtonText(setupEdit, j) = "YES" Then
                    ' The combo value j - 1 numbers the loop from zero, so zone 3 gets 2 and zone
                    ' 4 gets 3; ConfigureChartSettings later tests zone 4 for exactly that 3.
                    SetZoneProperties(setupInfoTemp, j, "YES", j - 1, GetControlTextBox(setupEdit, j))
                Else
                    SetZoneProperties(setupInfoTemp, j, "NO", 99, "")
                End If
            Else
                SetZoneProperties(setupInfoTemp, j, "NO", 99, "")
            End If
        Next

        ' Only the SetupInfo flags are cleared here. Main1's Cascade1Used and Cascade2Used are
        ' copied from these later in SaveAdresses.
        setupInfoTemp.CascadeUsed1 = False
        setupInfoTemp.CascadeUsed2 = False
    End Sub

    ''' <summary>
    ''' A cascade takes two zones. Cascade 1 puts the outer loop in zone 1 (combo 4, name from
    ''' CntrlTxBx1) and the inner loop in zone 2 (combo 5, name from InnerTxBx1). Cascade 2 fills
    ''' zones 3 and 4 the same way with combos 6 and 7. Zones 5 and 6 are always left NO here, and
    ''' ConfigureCascadeAndControl may fill them afterwards.
    ''' </summary>
    Private Shared Sub ConfigureCascadeLoop(ByVal setupInfoTemp As SetupInfo,
                                     ByVal controlMain As Main1,
                                     ByVal setupEdit As SetupEdit,
                                     ByVal cascadeCount As Integer,
                                     ByVal includeSecondCascade As Boolean)
        ' Configure the first cascade
        If setupEdit.LPBtn1.Text = "YES" Then
            SetZoneProperties(setupInfoTemp, 1, "YES", 4, setupEdit.CntrlTxBx1.Text)
            SetZoneProperties(setupInfoTemp, 2, "YES", 5, setupEdit.InnerTxBx1.Text)
            ' The inner loop name is stored separately only when the cascade is on; when it is
            ' off, CASInnerName1 keeps its previous value.
            setupInfoTemp.CASInnerName1 = setupEdit.InnerTxBx1.Text
            controlMain.Cascade1Used = True
            setupInfoTemp.CascadeUsed1 = True
        Else
            ' Even when the cascade is off, the text box names are written as long as they are not
            ' empty, so ZoneName1 and ZoneName2 follow the form in both branches.
            SetZoneProperties(setupInfoTemp, 1, "NO", 99, setupEdit.CntrlTxBx1.Text)
            SetZoneProperties(setupInfoTemp, 2, "NO", 99, setupEdit.InnerTxBx1.Text)
            controlMain.Cascade1Used = False
            setupInfoTemp.CascadeUsed1 = False
        End If

        ' Configure the second cascade (turned off when not included)
        If includeSecondCascade AndAlso setupEdit.LPBtn2.Text = "YES" Then
            SetZoneProperties(setupInfoTemp, 3, "YES", 6, setupEdit.CntrlTxBx2.Text)
            SetZoneProperties(setupInfoTemp, 4, "YES", 7, setupEdit.InnerTxBx2.Text)
            setupInfoTemp.CASInnerName2 = setupEdit.InnerTxBx2.Text
            controlMain.Cascade2Used = True
            setupInfoTemp.CascadeUsed2 = True
        Else
            SetZoneProperties(setupInfoTemp, 3, "NO", 99, setupEdit.CntrlTxBx2.Text)
            SetZoneProperties(setupInfoTemp, 4, "NO", 99, setupEdit.InnerTxBx2.Text)
            controlMain.Cascade2Used = False
            setupInfoTemp.CascadeUsed2 = False
        End If

        ' No control loops used
        SetZoneProperties(setupInfoTemp, 5, "NO", 99, "")
        SetZoneProperties(setupInfoTemp, 6, "NO", 99, "")
    End Sub


    ''' <summary>
    ''' Sets up the cascade or cascades first, then lays control loops into the zones after them.
    ''' With cascadeCount 1 and indices {0, 1, 2}, the start zone is 3: index 0 reads LPBtn2 into
    ''' zone 3, index 1 reads LPBtn3 into zone 4, index 2 reads LPBtn4 into zone 5, and zone 6 is
    ''' cleared. With cascadeCount 2 and {0, 1}, the start zone is 5: LPBtn3 goes to zone 5 and
    ''' LPBtn4 to zone 6, leaving nothing to clear.
    ''' </summary>
    Private Shared Sub ConfigureCascadeAndControl(ByVal setupInfoTemp As SetupInfo,
                                        ByVal controlMain As Main1,
                                        ByVal setupEdit As SetupEdit,
                                        ByVal cascadeCount As Integer,
                                        ByVal controlLoopIndices As Integer())
        ' An exception, such as one from a missing ZoneButton property inside SetZoneProperties,
        ' stops the remaining loops with no report. Zones not yet reached keep what the cascade
        ' step or earlier runs left in them.
        Try
            ' Configure the cascade loop(s)
            ConfigureCascadeLoop(setupInfoTemp, controlMain, setupEdit, cascadeCount, cascadeCount = 2)

            ' Calculate the starting index for control loops based on the number of cascades
            Dim startIndex As Integer = If(cascadeCount = 1, 3, 5)

            ' Each index yields both a button number and a zone number. The button number skips
            ' the buttons the cascades consume: LPBtn1 for one cascade, LPBtn1 and LPBtn2 for two.
            ' The zone number skips the two zones each cascade occupies.
            For Each controlLoopIndex In controlLoopIndices
                ' Determine the LPBtn index based on the number of cascades
                Dim lpBtnIndex As Integer
                If cascadeCount = 1 Then
                    lpBtnIndex = controlLoopIndex + 2 ' For 1 cascade: LPBtn2 for index 0, LPBtn3 for index 1, LPBtn4 for index 2
                Else
                    lpBtnIndex = controlLoopIndex + 3 ' For 2 cascades: LPBtn3 for index 0, LPBtn4 for index 1
                End If

                ' Determine the ZoneButton index
                Dim zoneButtonIndex As Integer = startIndex + controlLoopIndex

                ' Ensure the ZoneButton index is within bounds (6 in this case)
                If zoneButtonIndex > 6 Then
                    Continue For
                End If

                ' Ensure the LPBtn index is within bounds (4 in this case)
                If lpBtnIndex > 4 Then
                    Continue For ' Skip this iteration if the LPBtn index is out of bounds
                End If

                ' Access and set the properties dynamically based on index
                Dim loopPropertyName As String
                ' After the bounds checks lpBtnIndex is 2, 3 or 4 here, so the current map entries
                ' never select the Loop1 case.
                Select Case lpBtnIndex
                    Case 1
                        loopPropertyName = "Loop1"
                    Case 2
                        loopPropertyName = "Loop2"
                    Case 3
                        loopPropertyName = "Loop3"
                    Case 4
                        loopPropertyName = "Loop4"
                    Case Else
                        Continue For ' Skip if lpBtnIndex is out of bounds
                End Select

                ' The LoopN property name matches the button number, so with one cascade LPBtn3
                ' sets Loop3. When SetupInfo has no such property, the zone is left untouched and
                ' not even set to NO. The clearing loop below does not cover it either, because
                ' that loop starts after the last index.
                Dim loopPropertyInfo As Reflection.PropertyInfo = setupInfoTemp.GetType().GetProperty(loopPropertyName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                If loopPropertyInfo IsNot Nothing Then
                    Dim buttonText As String = GetControlButtonText(setupEdit, lpBtnIndex)
                    Dim textBoxText As String = GetControlTextBox(setupEdit, lpBtnIndex)

                    If buttonText = "YES" Then
                        ' The zone's combo value is the control loop's position, not the zone
                        ' number: in the one-cascade layout zone 3 gets 0 and zone 4 gets 1.
                        SetZoneProperties(setupInfoTemp, zoneButtonIndex, "YES", controlLoopIndex, textBoxText)
                        loopPropertyInfo.SetValue(setupInfoTemp, "YES")
                    Else
                        ' The name is still taken from the text box in the NO branch, so a
                        ' disabled zone shows the typed name if one exists.
                        SetZoneProperties(setupInfoTemp, zoneButtonIndex, "NO", 99, textBoxText)
                        loopPropertyInfo.SetValue(setupInfoTemp, "NO")
                    End If
                End If
            Next

            ' Handle any unused control loops
            For k As Integer = startIndex + controlLoopIndices.Length To 6
                ' Clears zones from the first one past the last control loop up to 6. With key 7
                ' that start is 3 + 1 = 4, so zones 4, 5 and 6 are cleared. When the start passes
                ' 6, as with key C (5 + 2 = 7), the loop body never runs.
                SetZoneProperties(setupInfoTemp, k, "NO", 99, "")
            Next
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Writes zone N through the public properties ZoneButtonN, ZoneLoopComboBoxN and ZoneNameN,
    ''' found by name; this class uses zone numbers 1 to 6. GetProperty without binding flags finds
    ''' only public instance members. A missing one returns Nothing, and the SetValue call on it
    ''' then throws into the caller's Try. An empty or Nothing name leaves the stored ZoneName
    ''' unchanged.
    ''' </summary>
    Private Shared Sub SetZoneProperties(ByVal setupInfoTemp As SetupInfo,
                                  ByVal zoneNumber As Integer,
                                  ByVal buttonValue As String,
                                  ByVal comboBoxValue As Integer,
                                  ByVal name As String)
        setupInfoTemp.GetType().GetProperty($"ZoneButton{zoneNumber}").SetValue(setupInfoTemp, buttonValue)
        setupInfoTemp.GetType().GetProperty($"ZoneLoopComboBox{zoneNumber}").SetValue(setupInfoTemp, comboBoxValue)
        If Not String.IsNullOrEmpty(name) Then
            setupInfoTemp.GetType().GetProperty($"ZoneName{zoneNumber}").SetValue(setupInfoTemp, name)
        End If
    End Sub


    ''' <summary>
    ''' Reads the Text of LPBtnN through a property of that name. Returns Nothing when the form is
    ''' Nothing, the index is outside 1 to 4, the property is absent, the property holds something
    ''' other than a Button, or the read throws. Callers treat every one of these cases as not YES.
    ''' </summary>
    Private Shared Function GetControlButtonText(ByVal setupEdit As SetupEdit,
                                           ByVal index As Integer) As String
        If setupEdit Is Nothing Then Return Nothing
        If index < 1 OrElse index > 4 Then Return Nothing
        Try
            ' Both public and non-public instance properties are searched, so the lookup works
            ' whatever access level the control has.
            Dim prop As Reflection.PropertyInfo = setupEdit.GetType().GetProperty($"LPBtn{index}",
                Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
            If prop IsNot Nothing Then
                Dim value = prop.GetValue(setupEdit)
                Dim buttonControl = TryCast(value, Button)
                If buttonControl IsNot Nothing Then
                    Return buttonControl.Text
                End If
                Return Nothing
            End If

            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Uses the same lookup as GetControlButtonText, but for the CntrlTxBxN text box, and every
    ''' failure returns String.Empty instead of Nothing. SetZoneProperties skips empty names, so an
    ''' absent text box leaves the zone's name unchanged. Inner loop names do not pass through here;
    ''' ConfigureCascadeLoop reads InnerTxBx1 and InnerTxBx2 directly.
    ''' </summary>
    Private Shared Function GetControlTextBox(ByVal setupEdit As SetupEdit,
                                    ByVal index As Integer) As String
        Try
            If setupEdit Is Nothing Then Return String.Empty
            If index < 1 OrElse index > 4 Then Return String.Empty

            Dim formType = setupEdit.GetType()
            Dim prop = formType.GetProperty($"CntrlTxBx{index}",
            Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)

            If prop Is Nothing Then Return String.Empty

            Dim controlValue = prop.GetValue(setupEdit)
            If controlValue Is Nothing Then Return String.Empty

            ' Only a TextBox supplies the text
            If TypeOf controlValue Is TextBox Then
                Return DirectCast(controlValue, TextBox).Text
            End If

            Return String.Empty
        Catch
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Loop N passes when its setpoint label says it is connected to its own setpoint and its
    ''' button reads YES. A passing loop's text box is copied into ZoneName N, PVNNumber is set to
    ''' N, and the unit label is copied into Main1's ProfileUnitsN. The four PV titles are then
    ''' refreshed from ZoneName1 to ZoneName4 whether or not any loop matched.
    ''' </summary>
    Private Shared Sub ConfigurePVAssignments(ByVal setupInfoTemp As SetupInfo,
                                       ByVal controlMain As Main1,
                                       ByVal setupEdit As SetupEdit)
        Try
            If setupInfoTemp Is Nothing Then Throw New ArgumentNullException(NameOf(setupInfoTemp))
            If controlMain Is Nothing Then Throw New ArgumentNullException(NameOf(controlMain))
            If setupEdit Is Nothing Then Throw New ArgumentNullException(NameOf(setupEdit))

            ' Each entry pairs the form controls of one loop with the SetupInfo name property for
            ' that loop; entry i serves loop i + 1.
            Dim pvAssignments = {
            New With {.SPLbl = setupEdit.SPLbl1, .Btn = setupEdit.LPBtn1, .TextBox = setupEdit.CntrlTxBx1, .UnitLbl = setupEdit.CntrlUnitLbl1,
             .PVNumber = setupInfoTemp.PV1Number, .PVName = "ZoneName1"},
            New With {.SPLbl = setupEdit.SPLbl2, .Btn = setupEdit.LPBtn2, .TextBox = setupEdit.CntrlTxBx2, .UnitLbl = setupEdit.CntrlUnitLbl2,
             .PVNumber = setupInfoTemp.PV2Number, .PVName = "ZoneName2"},
            New With {.SPLbl = setupEdit.SPLbl3, .Btn = setupEdit.LPBtn3, .TextBox = setupEdit.CntrlTxBx3, .UnitLbl = setupEdit.CntrlUnitLbl3,
             .PVNumber = setupInfoTemp.PV3Number, .PVName = "ZoneName3"},
            New With {.SPLbl = setupEdit.SPLbl4, .Btn = setupEdit.LPBtn4, .TextBox = setupEdit.CntrlTxBx4, .UnitLbl = setupEdit.CntrlUnitLbl4,
             .PVNumber = setupInfoTemp.PV4Number, .PVName = "ZoneName4"}
        }

            For i = 0 To pvAssignments.Length - 1
                Dim assignment = pvAssignments(i)
                ' Each loop has its own Try, so a failure on one loop still lets the others be
                ' processed.
                Try
                    ' Defensive null-checks for setup properties (they may have already been validated)
                    If assignment.SPLbl Is Nothing OrElse assignment.Btn Is Nothing OrElse assignment.TextBox Is Nothing OrElse assignment.UnitLbl Is Nothing Then
                        Continue For
                    End If

                    ' For entry 0 the label must contain "is connected", a carriage return and
                    ' line feed, then "to SP1". Contains is an ordinal, case-sensitive match, so a
                    ' label broken with a bare line feed, or one naming another loop, fails.
                    ' Example: for i = 2, SPLbl3 must name SP3, and LPBtn3 must show YES.
                    If assignment.SPLbl.Text.Contains($"is connected" & vbCrLf & $"to SP{i + 1}") AndAlso assignment.Btn.Text = "YES" Then
                        ' set the zone name property using reflection
                        Dim namePropInfo As Reflection.PropertyInfo = setupInfoTemp.GetType().GetProperty(assignment.PVName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                        If namePropInfo IsNot Nothing Then
                            ' This overwrites any name ConfigureZones wrote for the same zone. In
                            ' a cascade layout, a match on loop 2 therefore replaces the inner
                            ' loop name that ConfigureCascadeLoop put in ZoneName2 with the
                            ' CntrlTxBx2 text.
                            namePropInfo.SetValue(setupInfoTemp, assignment.TextBox.Text)

                            ' set PVxNumber and ProfileUnits via reflection
                            Dim pvNumberPropInfo As Reflection.PropertyInfo = setupInfoTemp.GetType().GetProperty($"PV{i + 1}Number", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                            If pvNumberPropInfo IsNot Nothing Then
                                pvNumberPropInfo.SetValue(setupInfoTemp, i + 1)

                                ' ProfileUnitsN on Main1 is looked up as a field here, as
                                ' SaveLoopAndProfileUnits later reads it. If no field by that
                                ' name exists, only this copy is skipped.
                                Dim profileUnitsFieldInfo As Reflection.FieldInfo = controlMain.GetType().GetField($"ProfileUnits{i + 1}", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                                If profileUnitsFieldInfo IsNot Nothing Then
                                    profileUnitsFieldInfo.SetValue(controlMain, assignment.UnitLbl.Text)
                                End If
                            End If
                        End If
                    End If
                Catch ex As Exception
                End Try
            Next

            ' Set the titles after processing all assignments
            controlMain.PV1Title = CStr(If(setupInfoTemp.ZoneName1, String.Empty))
            controlMain.PV2Title = CStr(If(setupInfoTemp.ZoneName2, String.Empty))
            controlMain.PV3Title = CStr(If(setupInfoTemp.ZoneName3, String.Empty))
            controlMain.PV4Title = CStr(If(setupInfoTemp.ZoneName4, String.Empty))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' For loops 1 to 4, stores the LPBtn text in LoopN and the unit control's text in LoopUnitsN
    ''' and UnitN. It also normalises Main1's ProfileUnitsN field and copies it to SetupInfo. Each
    ''' Continue For skips all later steps for that loop only, so an absent LoopUnitsN property also
    ''' means UnitN and ProfileUnitsN are not written for that loop.
    ''' </summary>
    Private Shared Sub SaveLoopAndProfileUnits(ByVal setupInfoTemp As SetupInfo,
                                         ByVal controlMain As Main1,
                                         ByVal setupEdit As SetupEdit)
        Try
            If setupInfoTemp Is Nothing Then
                Throw New ArgumentNullException("setupInfoTemp")
            End If
            If controlMain Is Nothing Then
                Throw New ArgumentNullException("controlMain")
            End If
            If setupEdit Is Nothing Then
                Throw New ArgumentNullException("setupEdit")
            End If

            For i As Integer = 1 To 4
                Try
                    ' Resolve objects from setupInfoTemp/controlMain via reflection names (fail silently if missing)
                    Dim pLoopInfo As System.Reflection.PropertyInfo = setupInfoTemp.GetType().GetProperty($"Loop{i}", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If pLoopInfo Is Nothing Then Continue For

                    ' Resolve objects from setupEdit (the setup form) - LPBtn is a Button on the setup form
                    Dim btnObj As Object = Nothing
                    ' The button is looked up as a property first and as a field only if no
                    ' property exists. If neither is found, nothing is written for that loop, not
                    ' even LoopN.
                    Dim lpbtnInfo As System.Reflection.PropertyInfo = setupEdit.GetType().GetProperty($"LPBtn{i}", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If lpbtnInfo IsNot Nothing Then
                        btnObj = lpbtnInfo.GetValue(setupEdit)
                    Else
                        Dim lpbtnField As System.Reflection.FieldInfo = setupEdit.GetType().GetField($"LPBtn{i}", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                        If lpbtnField IsNot Nothing Then
                            btnObj = lpbtnField.GetValue(setupEdit)
                        Else
                            Continue For
                        End If
                    End If

                    ' Determine text from control (if it's a Button, take its Text property)
                    Dim btnText As String = If(TypeOf btnObj Is Button, DirectCast(btnObj, Button).Text, String.Empty)
                    ' This replaces the YES or NO stored by the cascade step with the button's
                    ' current text. A control that is not a Button stores an empty string.
                    pLoopInfo.SetValue(setupInfoTemp, btnText)

                    ' ProfileUnits (for unit-naming) - labels or textboxes on setupEdit
                    Dim pUnitLoopInfo As System.Reflection.PropertyInfo = setupInfoTemp.GetType().GetProperty($"LoopUnits{i}", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If pUnitLoopInfo Is Nothing Then Continue For

                    Dim unitCtrlObj As Object = Nothing
                    ' Unlike the button, the unit control is looked up as a field first and as a
                    ' property second. A Label or TextBox supplies its text; any other control
                    ' type leaves the unit empty.
                    Dim unitField As System.Reflection.FieldInfo = setupEdit.GetType().GetField($"CntrlUnitLbl{i}", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If unitField IsNot Nothing Then
                        unitCtrlObj = unitField.GetValue(setupEdit)
                    Else
                        Dim unitPropInfo As System.Reflection.PropertyInfo = setupEdit.GetType().GetProperty($"CntrlUnitLbl{i}", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                        If unitPropInfo IsNot Nothing Then
                            unitCtrlObj = unitPropInfo.GetValue(setupEdit)
                        Else
                            Continue For
                        End If
                    End If

                    Dim unitLabel As String = String.Empty
                    If TypeOf unitCtrlObj Is Label Then
                        unitLabel = DirectCast(unitCtrlObj, Label).Text
                    ElseIf TypeOf unitCtrlObj Is TextBox Then
                        unitLabel = DirectCast(unitCtrlObj, TextBox).Text
                    End If
                    ' An empty unit text still overwrites LoopUnitsN and UnitN, unlike zone names,
                    ' where empty text is skipped.
                    pUnitLoopInfo.SetValue(setupInfoTemp, unitLabel)

                    ' Also set the flat Unit# property on setupInfoTemp (Unit1..Unit4)
                    Dim pUnitInfo As System.Reflection.PropertyInfo = setupInfoTemp.GetType().GetProperty($"Unit{i}", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If pUnitInfo Is Nothing Then Continue For
                    pUnitInfo.SetValue(setupInfoTemp, unitLabel)

                    ' Set controlMain.ProfileUnits# and setupInfoTemp.ProfileUnits# - a blank when the unit is empty
                    Dim profileUnitsCtrl As System.Reflection.FieldInfo = controlMain.GetType().GetField($"ProfileUnits{i}", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If profileUnitsCtrl IsNot Nothing Then
                        ' The value comes from what Main1 already holds, not from the unit control
                        ' read above. A Nothing or empty value becomes a single space, so
                        ' ProfileUnitsN is not empty after this step; a value such as "%" is kept
                        ' unchanged and copied on.
                        Dim current = profileUnitsCtrl.GetValue(controlMain)
                        Dim final As String = If(String.IsNullOrEmpty(current?.ToString()), " ", current.ToString())
                        profileUnitsCtrl.SetValue(controlMain, final)
                        ' SetupInfo's ProfileUnitsN is tried as a field first and then as a
                        ' property. When both are absent, Main1 has still been updated.
                        Dim profileUnitsSetupField As System.Reflection.FieldInfo = setupInfoTemp.GetType().GetField($"ProfileUnits{i}", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                        If profileUnitsSetupField IsNot Nothing Then
                            profileUnitsSetupField.SetValue(setupInfoTemp, final)
                        Else
                            Dim profileUnitsSetupProp As System.Reflection.PropertyInfo = setupInfoTemp.GetType().GetProperty($"ProfileUnits{i}", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                            If profileUnitsSetupProp IsNot Nothing Then
                                profileUnitsSetupProp.SetValue(setupInfoTemp, final)
                            End If
                        End If
                    End If

                Catch ex As Exception
                End Try
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' For inputs 1 to 4, finds the DigitalInTxBxN text box on the form and copies its text into
    ''' the SetupInfo property of the same name. The field lookup comes first. The fallback searches
    ''' the form's whole control tree by name and uses the first match, provided it is a TextBox. An
    ''' absent control or property skips that input and leaves the stored value unchanged.
    ''' </summary>
    Private Shared Sub SaveDigitalInputs(ByVal setupInfoTemp As SetupInfo,
                                   ByVal setupEdit As SetupEdit)
        Try
            If setupInfoTemp Is Nothing Then
                Throw New ArgumentNullException(NameOf(setupInfoTemp))
            End If

            If setupEdit Is Nothing Then
                Throw New ArgumentNullException(NameOf(setupEdit))
            End If

            For i As Integer = 1 To 4
                Try
                    Dim inputFieldName As String = $"DigitalInTxBx{i}"
                    Dim inputFieldInfo As Reflection.FieldInfo = setupEdit.GetType().GetField(inputFieldName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                    Dim inputField As TextBox = Nothing
                    If inputFieldInfo IsNot Nothing Then
                        Dim val = inputFieldInfo.GetValue(setupEdit)
                        If TypeOf val Is TextBox Then
                            inputField = DirectCast(val, TextBox)
                        End If
                    End If

                    If inputField Is Nothing Then
                        ' fallback to find control by name (covers nested or dynamically created controls)
                        Dim found = setupEdit.Controls.Find(inputFieldName, True)
                        ' Controls.Find with True searches nested containers too. When several
                        ' controls share the name, only found(0) is considered, and the input is
                        ' skipped if that one is not a TextBox.
                        If found.Length > 0 AndAlso TypeOf found(0) Is TextBox Then
                            inputField = DirectCast(found(0), TextBox)
                        End If
                    End If

                    If inputField Is Nothing Then Continue For

                    ' Save text only if we found a control and have a corresponding property on setupInfoTemp
                    Dim setupProp As Reflection.PropertyInfo = setupInfoTemp.GetType().GetProperty($"DigitalInTxBx{i}", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                    If setupProp IsNot Nothing Then
                        ' The text is copied even when empty, so a blank text box clears the
                        ' stored input.
                        setupProp.SetValue(setupInfoTemp, inputField.Text)
                    End If
                Catch ex As Exception
                End Try
            Next

        Catch ex As Exception

        End Try
    End Sub

#Region "SaveAddress"
    ''' <summary>
    ''' Applies a SetupInfo to the monitor. Everything is hidden first. Then panels, chart series
    ''' and alarm boxes are shown for what is configured, values are saved through SetExit, and the
    ''' controller's temperature unit is read over Modbus. Tolerance bands, chart enablement and
    ''' variable controls are set last. ReadControllerUnits and ConfigureToleranceBands have no Try
    ''' of their own, so a failure in either reaches this Catch and skips every step after it.
    ''' </summary>
    Public Shared Sub SaveAdresses(ByVal setupInfoTemp As SetupInfo,
                                   ByVal controlMain As Main1,
                                   ByVal control1 As Control1,
                                   ByVal alarm1 As Alarm1,
                                   ByVal alarm2 As Alarm2,
                                   ByVal setupGraph As SetupGraph,
                                   ByVal tune As Tune,
                                   ByVal dataLogSetup As DataLogSetup,
                                   ByVal softAlarms As SoftAlarms,
                                   ByVal comPort As AxMBAXPLib.AxMbaxp,
                                   ByVal profileEditor As ProfileEditor,
                                   ByVal variables As Variables)

        Try
            ' validate parameters
            If setupInfoTemp Is Nothing Or controlMain Is Nothing Then
                ' Only these two arguments are checked. A Nothing form among the rest makes the
                ' step that uses it fail, mostly inside that step's own Try.
                Throw New ArgumentNullException("SaveAdresses parameters cannot be null.")
            End If

            ' Update the tab name for the WELVIMEXNumber
            UpdateWELVIMEXTabName(setupInfoTemp)

            ' Update control flags and UI elements based on loop configurations
            controlMain.Cascade1Used = CBool(setupInfoTemp.CascadeUsed1)
            ' These copies must come before InitializeUIVisibility, which sets the cascade inner
            ' values' visibility from Main1's flags.
            controlMain.Cascade2Used = CBool(setupInfoTemp.CascadeUsed2)

            ' Initialize visibility states of UI controls
            InitializeUIVisibility(controlMain, control1, profileEditor, tune, dataLogSetup, softAlarms)

            ' Configure profile and setpoint related UI elements
            ConfigureProfileAndSetpointUI(setupInfoTemp, controlMain, dataLogSetup)

            ' Configure chart and graph related settings
            ConfigureChartSettings(setupInfoTemp, controlMain, setupGraph, softAlarms)

            ' Save values and update the controller's settings
            SetExit.SaveValues(setupInfoTemp,
                               controlMain,
                               control1,
                               alarm1,
                               alarm2,
                               setupGraph,
                               tune,
                               dataLogSetup,
                               softAlarms,
                               comPort,
                               profileEditor,
                               variables)

            ' Update the single setpoint status
            CheckSingleSP.Status1(setupInfoTemp, controlMain, CInt(setupInfoTemp.NetworkAddr), control1, comPort, My.Forms.Tolerance)
            ' Both Status calls receive NetworkAddr converted with CInt. A value that cannot
            ' convert throws and skips the rest of SaveAdresses.
            CheckSingleSP.Status2(setupInfoTemp, controlMain, CInt(setupInfoTemp.NetworkAddr), control1, comPort, My.Forms.Tolerance)

            ' Read and update controller temperature units
            ReadControllerUnits(setupInfoTemp, controlMain, comPort)

            ' Configure tolerance bands and alarms
            ConfigureToleranceBands(setupInfoTemp, controlMain)

            ' Enable or disable chart interactions based on checkbox settings
            CheckChartEnabled(setupInfoTemp, controlMain)

            ' Setup variable visibility and remote control menu
            ConfigureVariableVisibility(setupInfoTemp, controlMain, variables)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Renames tab F4TN on the startup form to WelvimexName, where N is WelvimexNumber; for WelvimexNumber 7 the
    ''' field looked up is WELVIMEX7. Tabs are left unchanged when the number is outside 1 to 50, when no
    ''' public field has that name, or when the value is not a TabPage.
    ''' </summary>
    Private Shared Sub UpdateWELVIMEXTabName(ByVal setupInfoTemp As SetupInfo)
        If setupInfoTemp.WelvimexNumber >= 1 AndAlso setupInfoTemp.WelvimexNumber <= 50 Then
            Dim fieldInfo As Reflection.FieldInfo = My.Forms.MainStartup.GetType().GetField($"WELVIMEX{setupInfoTemp.WelvimexNumber}")
            If fieldInfo IsNot Nothing Then
                Dim tab As TabPage = TryCast(fieldInfo.GetValue(My.Forms.MainStartup), TabPage)
                If tab IsNot Nothing Then
                    ' CStr turns a Nothing name into an empty tab caption.
                    tab.Text = CStr(setupInfoTemp.WelvimexName)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides every per-loop, PID, setpoint, tuning, data log and alarm control, so the later steps
    ''' only need to show what the configuration uses. The cascade inner values are the exception:
    ''' their visibility is set straight from Main1's cascade flags. If any of the five forms is
    ''' Nothing, the throw lands in this method's Catch and nothing is hidden.
    ''' </summary>
    Private Shared Sub InitializeUIVisibility(ByVal controlMain As Main1,
                                              ByVal control1 As Control1,
                                              ByVal profileEditor As ProfileEditor,
                                              ByVal tune As Tune,
                                              ByVal dataLogSetup As DataLogSetup,
                                              ByVal softAlarms As SoftAlarms)
        Try
            ' validate parameters
            If controlMain Is Nothing Then
                Throw New ArgumentNullException("controlMain")
            End If
            If control1 Is Nothing Then
                Throw New ArgumentNullException("control1")
            End If
            If profileEditor Is Nothing Then
                Throw New ArgumentNullException("profileEditor")
            End If
            If tune Is Nothing Then
                Throw New ArgumentNullException("tune")
            End If
            If dataLogSetup Is Nothing Then
                Throw New ArgumentNullException("dataLogSetup")
            End If
            If softAlarms Is Nothing Then
                Throw New ArgumentNullException("softAlarms")
            End If
            ' The string indexer of a Controls collection looks only at direct children and
            ' returns Nothing for an unknown name. A group box nested in another container is
            ' therefore not hidden by this loop.
            For index As Integer = 1 To 4
                Dim controlName As String = $"ControlGrpBx{index}"
                Try
                    ' Hide control group boxes on control1 via Controls collection
                    Dim ctl As Control = control1.Controls(controlName)
                    If ctl IsNot Nothing Then
                        ctl.Visible = False
                    End If
                Catch ex As Exception
                    ' control not found or cast failed - ignore
                End Try
            Next

            For index As Integer = 1 To 4
                Dim controlName As String = $"ControlGrpBx{index}"
                Try
                    Dim ctl As Control = profileEditor.Controls(controlName)
                    If ctl IsNot Nothing Then
                        ctl.Visible = False
                    End If
                Catch ex As Exception
                End Try
            Next

            ' Hide monitor and single setpoint checkboxes
            control1.MonitorLbl1.Visible = False
            control1.Monitor1.Visible = False
            control1.MonitorLbl2.Visible = False
            control1.Monitor2.Visible = False
            control1.SingleSPCkBx1.Visible = False
            control1.SingleSPCkBx2.Visible = False

            ' Hide initial zone information
            controlMain.Zone1Lbl.Visible = False
            controlMain.ZoneValue1.Visible = False
            controlMain.Zone2Lbl.Visible = False
            controlMain.ZoneValue2.Visible = False
            controlMain.Zone3Lbl.Visible = False
            controlMain.ZoneValue3.Visible = False
            controlMain.Zone4Lbl.Visible = False
            controlMain.ZoneValue4.Visible = False
            controlMain.SPValue1.Visible = False
            controlMain.SPLbl1.Visible = False
            controlMain.SPBtn1.Visible = False
            controlMain.SPValue2.Visible = False
            controlMain.SPLbl2.Visible = False
            controlMain.SPBtn2.Visible = False
            controlMain.SPValue3.Visible = False
            controlMain.SPLbl3.Visible = False
            controlMain.SPBtn3.Visible = False
            controlMain.SPValue4.Visible = False
            controlMain.SPLbl4.Visible = False

            ' Hide PID zone information
            controlMain.PIDHeatLbl1.Visible = False
            controlMain.PIDHeatValue1.Visible = False
            controlMain.PIDCoolLbl1.Visible = False
            controlMain.PIDCoolValue1.Visible = False
            controlMain.PIDHeatLbl2.Visible = False
            controlMain.PIDHeatValue2.Visible = False
            controlMain.PIDCoolLbl2.Visible = False
            controlMain.PIDCoolValue2.Visible = False
            controlMain.PIDHeatLbl3.Visible = False
            controlMain.PIDHeatValue3.Visible = False
            controlMain.PIDCoolLbl3.Visible = False
            controlMain.PIDCoolValue3.Visible = False
            controlMain.PIDHeatLbl4.Visible = False
            controlMain.PIDHeatValue4.Visible = False
            controlMain.PIDCoolLbl4.Visible = False
            controlMain.PIDCoolValue4.Visible = False

            ' Hide current setpoint information
            controlMain.CurSPValue1.Visible = False
            controlMain.CurSPLbl1.Visible = False
            controlMain.CurSPValue2.Visible = False
            controlMain.CurSPLbl2.Visible = False
            controlMain.CurSPValue3.Visible = False
            controlMain.CurSPLbl3.Visible = False
            controlMain.CurSPValue4.Visible = False
            controlMain.CurSPLbl4.Visible = False

            ' Display cascade inner values if enabled
            controlMain.CascadeInner1.Visible = controlMain.Cascade1Used
            controlMain.CascadeInnerValueLbl1.Visible = controlMain.Cascade1Used
            controlMain.CascadeInner2.Visible = controlMain.Cascade2Used
            controlMain.CascadeInnerValueLbl2.Visible = controlMain.Cascade2Used


            ' Hide tuning information
            tune.PIDGrpBx1.Visible = False
            tune.PIDGrpBx2.Visible = False
            tune.PIDGrpBx3.Visible = False
            tune.PIDGrpBx4.Visible = False
            tune.OuterPIDGrpBx1.Visible = False
            tune.OuterPIDGrpBx2.Visible = False

            ' Hide data log items
            dataLogSetup.ControlGrpBx1.Visible = False
            dataLogSetup.ControlGrpBx2.Visible = False
            dataLogSetup.ControlGrpBx3.Visible = False
            dataLogSetup.ControlGrpBx4.Visible = False
            dataLogSetup.InputChkBx1.Visible = False
            dataLogSetup.InputChkBx2.Visible = False
            dataLogSetup.InputChkBx3.Visible = False
            dataLogSetup.InputChkBx4.Visible = False
            dataLogSetup.InputChkBx5.Visible = False
            dataLogSetup.InputChkBx6.Visible = False
            dataLogSetup.InputChkBx7.Visible = False
            dataLogSetup.InputChkBx8.Visible = False
            dataLogSetup.LimitGrpBx1.Visible = False
            dataLogSetup.LimitGrpBx2.Visible = False
            dataLogSetup.MonitorGrpBx.Visible = False
            dataLogSetup.EventGrpBx.Visible = False
            dataLogSetup.EventOutCkBx1.Visible = False
            dataLogSetup.EventOutCkBx2.Visible = False
            dataLogSetup.EventOutCkBx3.Visible = False
            dataLogSetup.EventOutCkBx4.Visible = False
            dataLogSetup.TargetSPCkBx2.Visible = False
            dataLogSetup.CurrentSPCkBx2.Visible = False
            dataLogSetup.HighTolCkBx2.Visible = False
            dataLogSetup.LowTolCkBx2.Visible = False

            ' Hide alarms
            softAlarms.AlarmGrpBx1.Visible = False
            softAlarms.AlarmGrpBx2.Visible = False
            softAlarms.AlarmGrpBx3.Visible = False
            softAlarms.AlarmGrpBx4.Visible = False
            softAlarms.AlarmGrpBx5.Visible = False
            softAlarms.AlarmGrpBx6.Visible = False
            softAlarms.AlarmGrpBx7.Visible = False
            softAlarms.AlarmGrpBx8.Visible = False

            ' Setup setupGraph
            My.Forms.SetupGraph.TrendRunCkBx.Checked = True
            My.Forms.SetupGraph.UnitsCmboBx.SelectedIndex = 0

            ' Hide the outer loop tolerance GroupBox
            My.Forms.SetupGraph.ProfileSPGrpBx2.Visible = False

            ' Update the dead band and tolerance tab buttons for unused loops
            tune.DeadBandBtn1.Text = "Dead Band"
            tune.DeadBandBtn2.Text = "Dead Band"
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Chooses between setpoint mode and profile mode. With ProfileUsed False and F4ChannelNumber
    ''' 0, the setpoint panel takes the profile panel's place and the profile panels and menus are
    ''' hidden. The right axis then reads Power %, and the startup grid shows NA in this
    ''' controller's profile columns. Any other combination hides the setpoint panel and shows the
    ''' profile panels with the humidity and power axis title.
    ''' </summary>
    Private Shared Sub ConfigureProfileAndSetpointUI(ByVal setupInfoTemp As SetupInfo,
                                       ByVal controlMain As Main1,
                                       ByVal dataLogSetup As DataLogSetup)
        Try
            ' Configure profile-related UI elements
            If setupInfoTemp.ProfileUsed = False AndAlso setupInfoTemp.F4ChannelNumber = 0 Then
                For i As Integer = 1 To 4
                    ' LoopN holds the LPBtn text saved during Init, so a loop counts as active
                    ' only when that text is exactly YES. A Nothing value throws on ToString, and
                    ' the Catch skips all the layout that follows.
                    Dim isLoopActive As Boolean = setupInfoTemp.GetType().GetProperty($"Loop{i}").GetValue(setupInfoTemp).ToString() = "YES"
                    ' Each active flag is written into five public Main1 fields named by loop
                    ' number. GetField without flags sees only public instance fields, and an
                    ' absent one throws into the Catch.
                    controlMain.GetType().GetField($"SP{i}Value").SetValue(controlMain, isLoopActive)
                    controlMain.GetType().GetField($"SPLabel{i}").SetValue(controlMain, isLoopActive)
                    controlMain.GetType().GetField($"SPBtn{i}").SetValue(controlMain, isLoopActive)
                    controlMain.GetType().GetField($"PVValue{i}").SetValue(controlMain, isLoopActive)
                    controlMain.GetType().GetField($"PVLabel{i}").SetValue(controlMain, isLoopActive)
                Next

                ' Set the setPointPanel back to its original location
                controlMain.SetPointPanel.Visible = True
                ' Point is a value type, so the setpoint panel gets a copy of the location, and
                ' later moves of the profile panel do not carry over.
                controlMain.SetPointPanel.Location = controlMain.ProfilePanel.Location

                ' Hide profile-related panels
                controlMain.ProfilePanel.Visible = False
                controlMain.EventOutPanel.Visible = False
                controlMain.ProfilesMenuItem.Visible = False
                My.Forms.MainStartup.ProfileEditorMenuItem.Visible = False

                ' Update chart right axis title
                If controlMain.ChartManager IsNot Nothing Then
                    controlMain.ChartManager.SetRightAxisTitle("Power %")
                End If

                ' Mark the profile columns of the data grid view as not applicable
                UpdateDataGridViewProfileStatus(setupInfoTemp, "NA")

                ' Adjust the screen layout based on the Windows version
                AdjustScreenLayout(controlMain)
            Else
                ' Hide SetPoint panel
                controlMain.SetPointPanel.Visible = False

                ' Display profile-related panels
                controlMain.ProfilePanel.Visible = True
                controlMain.EventOutPanel.Visible = True
                controlMain.ProfilesMenuItem.Visible = True
                My.Forms.MainStartup.ProfileEditorMenuItem.Visible = True

                ' Update chart right axis title
                If controlMain.ChartManager IsNot Nothing Then
                    controlMain.ChartManager.SetRightAxisTitle("Humidity % RH\Power %")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The row index is WelvimexNumber minus one, so controller 3 updates row 2. A row past the end is
    ''' skipped by the Count test. WelvimexNumber 0 gives index -1, which passes that test; the row
    ''' lookup then throws into the caller's Catch, which skips AdjustScreenLayout.
    ''' </summary>
    Private Shared Sub UpdateDataGridViewProfileStatus(ByVal setupInfoTemp As SetupInfo,
                                    ByVal value As String)
        Dim index As Integer = CInt(setupInfoTemp.WelvimexNumber - 1)
        If My.Forms.MainStartup.DataGridView1.Rows.Count > index Then
            ' Cells are addressed by column name, so a grid lacking one of these columns throws at
            ' that cell and leaves the remaining cells unchanged.
            My.Forms.MainStartup.DataGridView1.Rows(index).Cells("ProfileStatus").Value = value
            My.Forms.MainStartup.DataGridView1.Rows(index).Cells("CurrentStep").Value = value
            My.Forms.MainStartup.DataGridView1.Rows(index).Cells("StepTime").Value = value
            My.Forms.MainStartup.DataGridView1.Rows(index).Cells("ActiveProfile").Value = value
            My.Forms.MainStartup.DataGridView1.Rows(index).Cells("TotalTime").Value = value
            My.Forms.MainStartup.DataGridView1.Rows(index).Cells("StepNumber").Value = value
        End If
    End Sub

    ''' <summary>
    ''' Only the vertical position of GraphStatLbl depends on Win10Flag; x stays 44 in both cases.
    ''' </summary>
    Private Shared Sub AdjustScreenLayout(ByVal controlMain As Main1)
        If MainStartup.Win10Flag Then
            controlMain.GraphStatLbl.Location = New Point(44, 75)
        Else
            controlMain.GraphStatLbl.Location = New Point(44, 140)
        End If
    End Sub

    ''' <summary>
    ''' First clears the pen flag of any zone series the chart has disabled, so a series that was
    ''' off before this call cannot be switched back on by its pen. Zones 1 to 4 are then shown or
    ''' hidden, and their matching alarm boxes are only ever shown here, never hidden. Zones 5 and 6
    ''' only have their pen flags cleared. When a zone is turned off, its PID setpoint and power
    ''' series go with it.
    ''' </summary>
    Private Shared Sub ConfigureChartSettings(ByVal setupInfoTemp As SetupInfo,
                                          ByVal controlMain As Main1,
                                          ByVal setupGraph As SetupGraph,
                                          ByVal softAlarms As SoftAlarms)

        Try
            ' Basic null checks
            If setupInfoTemp Is Nothing Then
                Throw New ArgumentNullException(NameOf(setupInfoTemp))
            End If

            If controlMain Is Nothing Then
                Throw New ArgumentNullException(NameOf(controlMain))
            End If

            If setupGraph Is Nothing Then
                Throw New ArgumentNullException(NameOf(setupGraph))
            End If

            If softAlarms Is Nothing Then
                Throw New ArgumentNullException(NameOf(softAlarms))
            End If

            ' Ensure the ChartManager is not null before proceeding
            If controlMain.ChartManager Is Nothing Then Exit Sub

            ' Clear the pen settings of series that are disabled
            If Not controlMain.ChartManager?.IsSeriesEnabled("Zone 1") Then
                setupInfoTemp.PenCkBx1 = False
            End If
            If Not controlMain.ChartManager?.IsSeriesEnabled("Zone 2") Then
                setupInfoTemp.PenCkBx2 = False
            End If
            If Not controlMain.ChartManager?.IsSeriesEnabled("Zone 3") Then
                setupInfoTemp.PenCkBx3 = False
            End If
            If Not controlMain.ChartManager?.IsSeriesEnabled("Zone 4") Then
                setupInfoTemp.PenCkBx4 = False
            End If
            If Not controlMain.ChartManager?.IsSeriesEnabled("Zone 5") Then
                setupInfoTemp.PenCkBx5 = False
            End If
            If Not controlMain.ChartManager?.IsSeriesEnabled("Zone 6") Then
                setupInfoTemp.PenCkBx6 = False
            End If

            ' Configure series for Zone 1
            If setupInfoTemp.PenCkBx1 = True Then
                controlMain.ChartManager?.SetSeriesLegendVisible("Zone 1", True)
                controlMain.ChartManager?.SetSeriesEnabled("Zone 1", True)
                ' Only pen 1 decides zone 1 here. Zone 3's pen can also show this series below
                ' when ZoneButton1 is NO.
                softAlarms.AlarmGrpBx1.Visible = True
            Else
                controlMain.ChartManager?.SetSeriesLegendVisible("Zone 1", False)
                controlMain.ChartManager?.SetSeriesEnabled("Zone 1", False)
                controlMain.ChartManager?.SetSeriesLegendVisible("PID 1 Current SP", False)
                controlMain.ChartManager?.SetSeriesEnabled("PID 1 Current SP", False)
                controlMain.ChartManager?.SetSeriesLegendVisible("PID 1 Setpoint", False)
                controlMain.ChartManager?.SetSeriesEnabled("PID 1 Setpoint", False)
                controlMain.ChartManager?.SetSeriesEnabled("PID 1 Heat PWR", False)
                controlMain.ChartManager?.SetSeriesLegendVisible("PID 1 Heat PWR", False)
                controlMain.ChartManager?.SetSeriesEnabled("PID 1 Cool PWR", False)
                controlMain.ChartManager?.SetSeriesLegendVisible("PID 1 Cool PWR", False)
            End If

            ' Configure series for Zone 2
            If setupInfoTemp.PenCkBx2 = True Then
                ' With PenCkBx2 set and cascade 1 in use, nothing changes for Zone 2, so its
                ' series and alarm box keep whatever state they had. In that layout zone 2 holds
                ' the cascade's inner loop.
                If controlMain.Cascade1Used = False Then
                    controlMain.ChartManager?.SetSeriesLegendVisible("Zone 2", True)
                    controlMain.ChartManager?.SetSeriesEnabled("Zone 2", True)
                    softAlarms.AlarmGrpBx2.Visible = True
                End If
            Else
                controlMain.ChartManager?.SetSeriesLegendVisible("Zone 2", False)
                controlMain.ChartManager?.SetSeriesEnabled("Zone 2", False)
                controlMain.ChartManager?.SetSeriesLegendVisible("PID 2 Current SP", False)
                controlMain.ChartManager?.SetSeriesEnabled("PID 2 Current SP", False)
                controlMain.ChartManager?.SetSeriesLegendVisible("PID 2 Setpoint", False)
                controlMain.ChartManager?.SetSeriesEnabled("PID 2 Setpoint", False)
                controlMain.ChartManager?.SetSeriesEnabled("PID 2 Heat PWR", False)
                controlMain.ChartManager?.SetSeriesLegendVisible("PID 2 Heat PWR", False)
                controlMain.ChartManager?.SetSeriesEnabled("PID 2 Cool PWR", False)
                controlMain.ChartManager?.SetSeriesLegendVisible("PID 2 Cool PWR", False)
            End If

            ' Configure series for Zone 3
            If setupInfoTemp.PenCkBx3 = True AndAlso setupInfoTemp.ZoneButton1 = "YES" Then
                ' When ZoneButton1 is NO, the zone 3 pen is shown on the Zone 1 series instead,
                ' and Zone 3's own series is left untouched. A ZoneButton1 value that is neither
                ' YES nor NO, such as Nothing, drops to the Else branch and hides zone 3 even with
                ' its pen set.
                controlMain.ChartManager?.SetSeriesLegendVisible("Zone 3", True)
                controlMain.ChartManager?.SetSeriesEnabled("Zone 3", True)
                softAlarms.AlarmGrpBx3.Visible = True
            ElseIf setupInfoTemp.PenCkBx3 = True AndAlso setupInfoTemp.ZoneButton1 = "NO" Then
                controlMain.ChartManager?.SetSeriesLegendVisible("Zone 1", True)
                controlMain.ChartManager?.SetSeriesEnabled("Zone 1", True)
                softAlarms.AlarmGrpBx1.Visible = True
            Else
                controlMain.ChartManager?.SetSeriesLegendVisible("Zone 3", False)
                controlMain.ChartManager?.SetSeriesEnabled("Zone 3", False)
                controlMain.ChartManager?.SetSeriesLegendVisible("PID 3 Current SP", False)
                controlMain.ChartManager?.SetSeriesEnabled("PID 3 Current SP", False)
                controlMain.ChartManager?.SetSeriesLegendVisible("PID 3 Setpoint", False)
                controlMain.ChartManager?.SetSeriesEnabled("PID 3 Setpoint", False)
                controlMain.ChartManager?.SetSeriesEnabled("PID 3 Heat PWR", False)
                controlMain.ChartManager?.SetSeriesLegendVisible("PID 3 Heat PWR", False)
                controlMain.ChartManager?.SetSeriesEnabled("PID 3 Cool PWR", False)
                controlMain.ChartManager?.SetSeriesLegendVisible("PID 3 Cool PWR", False)
            End If

            ' Configure series for Zone 4
            If setupInfoTemp.ZoneButton4 = "YES" OrElse setupInfoTemp.ZoneButton6 = "YES" Then
                ' Zone 4 is shown when zone 4 or zone 6 is enabled with one of these combo values.
                ' Zone 4 qualifies with 3 (fourth plain loop, key 4) or with 1 (second control
                ' loop after one cascade, keys 8 and 9). Zone 6 qualifies with 1 (second control
                ' loop after two cascades, key C). Example with key C: an enabled zone 6 with
                ' combo 1 shows Zone 4 unless both cascades are in use.
                If setupInfoTemp.ZoneLoopComboBox4 = 3 OrElse setupInfoTemp.ZoneLoopComboBox6 = 1 OrElse setupInfoTemp.ZoneLoopComboBox4 = 1 Then
                    ' With both cascades on, zones 1 to 4 hold the two cascades. This branch then
                    ' changes nothing, leaving the Zone 4 series in its prior state.
                    If Not (controlMain.Cascade1Used AndAlso controlMain.Cascade2Used) Then
                        controlMain.ChartManager?.SetSeriesLegendVisible("Zone 4", True)
                        controlMain.ChartManager?.SetSeriesEnabled("Zone 4", True)
                        softAlarms.AlarmGrpBx4.Visible = True
                    End If
                Else
                    controlMain.ChartManager?.SetSeriesLegendVisible("Zone 4", False)
                    controlMain.ChartManager?.SetSeriesEnabled("Zone 4", False)
                    controlMain.ChartManager?.SetSeriesLegendVisible("PID 4 Current SP", False)
                    controlMain.ChartManager?.SetSeriesEnabled("PID 4 Current SP", False)
                    controlMain.ChartManager?.SetSeriesLegendVisible("PID 4 Setpoint", False)
                    controlMain.ChartManager?.SetSeriesEnabled("PID 4 Setpoint", False)
                    controlMain.ChartManager?.SetSeriesEnabled("PID 4 Heat PWR", False)
                    controlMain.ChartManager?.SetSeriesLegendVisible("PID 4 Heat PWR", False)
                    controlMain.ChartManager?.SetSeriesEnabled("PID 4 Cool PWR", False)
                    controlMain.ChartManager?.SetSeriesLegendVisible("PID 4 Cool PWR", False)
                End If
            Else
                controlMain.ChartManager?.SetSeriesLegendVisible("Zone 4", False)
                controlMain.ChartManager?.SetSeriesEnabled("Zone 4", False)
                controlMain.ChartManager?.SetSeriesLegendVisible("PID 4 Current SP", False)
                controlMain.ChartManager?.SetSeriesEnabled("PID 4 Current SP", False)
                controlMain.ChartManager?.SetSeriesLegendVisible("PID 4 Setpoint", False)
                controlMain.ChartManager?.SetSeriesEnabled("PID 4 Setpoint", False)
                controlMain.ChartManager?.SetSeriesEnabled("PID 4 Heat PWR", False)
                controlMain.ChartManager?.SetSeriesLegendVisible("PID 4 Heat PWR", False)
                controlMain.ChartManager?.SetSeriesEnabled("PID 4 Cool PWR", False)
                controlMain.ChartManager?.SetSeriesLegendVisible("PID 4 Cool PWR", False)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Calls ReadHoldingRegisters for one register at 1328 on the controller at NetworkAddr, then
    ''' UpdateOnce, and waits while IsBusy reports the transfer running. TimeoutCount limits the
    ''' number of polls, not the elapsed time. A register value of 30 gives degrees Fahrenheit; any
    ''' other value gives degrees Celsius. After a timeout Units keeps its previous text.
    ''' </summary>
    Private Shared Sub ReadControllerUnits(ByVal setupInfoTemp As SetupInfo,
                                    ByVal controlMain As Main1,
                                    ByVal comPort As AxMBAXPLib.AxMbaxp)


        comPort.ReadHoldingRegisters(0, CShort(setupInfoTemp.NetworkAddr), 1328, 1, CInt(My.Forms.MainStartup.UpdateRate0))
        comPort.UpdateOnce(0)

        ' Wait for the update to complete
        Dim counter As Integer
        ' An error left over from an earlier call does not shorten the wait.
        While comPort.IsBusy(0) AndAlso counter < MainStartup.TimeoutCount
            counter += 1
            ' On the last allowed poll the user is told once and CommError is set. The While test
            ' then ends the loop because counter has reached TimeoutCount.
            If counter = MainStartup.TimeoutCount Then
                MessageBox.Show("WELVIMEX Communications Error Reading Temperature Units, Please check serial port settings, Ethernet IP Address and or restart PC")
                controlMain.CommError = True
            End If
        End While

        ' Any exit before the limit clears CommError, including IsBusy being False on the very
        ' first test.
        If counter < MainStartup.TimeoutCount Then
            controlMain.CommError = False
        End If

        ' Update the Units based on the response from the controller
        If controlMain.CommError = False Then
            controlMain.Units = If(comPort.Register(0, 0) = 30,
                             Chr(176) & "F",
                             Chr(176) & "C")
        End If
    End Sub

    ''' <summary>
    ''' A band series is enabled only when both its band checkbox and its pen flag are set.
    ''' PenCkBx17 governs the first high and low bands, and PenCkBx24 the second pair. The four
    ''' tolerance alarm flags are copied to Main1 as they are. With no ChartManager the ?. calls do
    ''' nothing, but the alarm flags are still set.
    ''' </summary>
    Private Shared Sub ConfigureToleranceBands(ByVal setupInfoTemp As SetupInfo,
                                        ByVal controlMain As Main1)

        controlMain.ChartManager?.SetSeriesEnabled("High Band", CBool(setupInfoTemp.BandHighCkBx And setupInfoTemp.PenCkBx17))
        controlMain.ChartManager?.SetSeriesEnabled("High Band 2", CBool(setupInfoTemp.BandHighCkBx2 And setupInfoTemp.PenCkBx24))
        controlMain.ChartManager?.SetSeriesEnabled("Low Band", CBool(setupInfoTemp.BandLowCkBx And setupInfoTemp.PenCkBx17))
        controlMain.ChartManager?.SetSeriesEnabled("Low Band 2", CBool(setupInfoTemp.BandLowCkBx2 And setupInfoTemp.PenCkBx24))
        controlMain.HighToleranceAlarm1 = CBool(setupInfoTemp.HighBandTolCkBx1)
        controlMain.HighToleranceAlarm2 = CBool(setupInfoTemp.HighBandTolCkBx2)
        controlMain.LowToleranceAlarm1 = CBool(setupInfoTemp.LowBandTolCkBx1)
        controlMain.LowToleranceAlarm2 = CBool(setupInfoTemp.LowBandTolCkBx2)
    End Sub

    ''' <summary>
    ''' Enables the chart viewer when at least one of the 24 pen flags or the four band flags is
    ''' set, and disables it when all are clear.
    ''' </summary>
    Private Shared Sub CheckChartEnabled(ByVal setupInfoTemp As SetupInfo,
                                  ByVal controlMain As Main1)
        Try
            ' Validate input parameters
            If controlMain Is Nothing Then
                Throw New ArgumentNullException(NameOf(controlMain))
            End If

            If setupInfoTemp Is Nothing Then
                Throw New ArgumentNullException(NameOf(setupInfoTemp))
            End If

            ' Ensure ChartManager is not null
            If controlMain.ChartManager Is Nothing Then
                Exit Sub
            End If

            ' Check if any chart series is enabled
            Dim disableChart As Boolean = True

            ' Once disableChart turns False, AndAlso skips reading the remaining flags. With only
            ' PenCkBx5 set, it turns False there, and the viewer ends up enabled.
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx1
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx2
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx3
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx4
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx5
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx6
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx7
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx8
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx9
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx10
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx11
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx12
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx13
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx14
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx15
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx16
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx17
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx18
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx19
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx20
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx21
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx22
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx23
            disableChart = disableChart AndAlso Not setupInfoTemp.PenCkBx24
            disableChart = disableChart AndAlso Not setupInfoTemp.BandHighCkBx
            disableChart = disableChart AndAlso Not setupInfoTemp.BandLowCkBx
            disableChart = disableChart AndAlso Not setupInfoTemp.BandHighCkBx2
            disableChart = disableChart AndAlso Not setupInfoTemp.BandLowCkBx2

            ' Disable chart if no series are enabled
            If controlMain.ChartManager IsNot Nothing Then controlMain.ChartManager.ChartViewer.Enabled = Not disableChart
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' For variables 5 to 12, three cases apply. An active variable of type Digital shows the
    ''' digital pair, the VarBtn checkbox and DigitalLbl. An active variable of any other type shows
    ''' the analog pair, AVarBtn and AnalogLbl. An inactive variable hides all four. The remote
    ''' control menu item is shown and enabled if any variable is active, and the analog inputs item
    ''' is shown whenever this method gets that far.
    ''' </summary>
    Private Shared Sub ConfigureVariableVisibility(ByVal setupInfoTemp As SetupInfo,
                                       ByVal controlMain As Main1,
                                       ByVal variables As Variables)
        Try
            ' Validate input parameters
            If setupInfoTemp Is Nothing Then
                Throw New ArgumentNullException(NameOf(setupInfoTemp))
            End If

            If controlMain Is Nothing Then
                Throw New ArgumentNullException(NameOf(controlMain))
            End If

            If variables Is Nothing Then
                Throw New ArgumentNullException(NameOf(variables))
            End If

            ' Initialize variable types and their corresponding boolean properties
            Dim varData = {
            New With {.Index = 5, .Bolean = setupInfoTemp.VarButton5, .VarType = setupInfoTemp.Var5Type},
            New With {.Index = 6, .Bolean = setupInfoTemp.VarButton6, .VarType = setupInfoTemp.Var6Type},
            New With {.Index = 7, .Bolean = setupInfoTemp.VarButton7, .VarType = setupInfoTemp.Var7Type},
            New With {.Index = 8, .Bolean = setupInfoTemp.VarButton8, .VarType = setupInfoTemp.Var8Type},
            New With {.Index = 9, .Bolean = setupInfoTemp.VarButton9, .VarType = setupInfoTemp.Var9Type},
            New With {.Index = 10, .Bolean = setupInfoTemp.VarButton10, .VarType = setupInfoTemp.Var10Type},
            New With {.Index = 11, .Bolean = setupInfoTemp.VarButton11, .VarType = setupInfoTemp.Var11Type},
            New With {.Index = 12, .Bolean = setupInfoTemp.VarButton12, .VarType = setupInfoTemp.Var12Type}
        }

            ' The flag starts False, so with no active variable the remote control item ends up
            ' both hidden and disabled.
            Dim visible As Boolean = False

            For Each var In varData
                Try
                    ' CBool converts whatever VarButtonN holds. A value that cannot convert
                    ' throws, and the per-variable Catch leaves that variable's controls as they
                    ' were.
                    Dim isActive As Boolean = CBool(var.Bolean)
                    Dim isDigital As Boolean = var.VarType = "Digital"

                    ' Use reflection to access the controls of the Variables Form
                    Dim checkBoxProp As Reflection.PropertyInfo = variables.GetType().GetProperty($"VarBtn{var.Index}", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                    Dim labelProp As Reflection.PropertyInfo = variables.GetType().GetProperty($"DigitalLbl{var.Index}", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                    Dim buttonProp As Reflection.PropertyInfo = variables.GetType().GetProperty($"AVarBtn{var.Index}", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                    Dim analogLabelProp As Reflection.PropertyInfo = variables.GetType().GetProperty($"AnalogLbl{var.Index}", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)

                    ' If a property holds a control of another type, the conversion fails and that
                    ' whole variable is skipped. An absent property gives Nothing through ?., and
                    ' that one control is just left alone.
                    Dim varButton As CheckBox = If(checkBoxProp?.GetValue(variables), Nothing)
                    Dim varLabel As Label = If(labelProp?.GetValue(variables), Nothing)
                    Dim varBtn As Button = If(buttonProp?.GetValue(variables), Nothing)
                    Dim analogLabel As Label = If(analogLabelProp?.GetValue(variables), Nothing)

                    If varButton IsNot Nothing Then
                        ' And on two Booleans gives the logical result with both operands
                        ' evaluated. A digital variable never shows the analog pair, and an analog
                        ' one never shows the digital pair.
                        varButton.Visible = (isActive And isDigital)
                    End If
                    If varLabel IsNot Nothing Then
                        varLabel.Visible = (isActive And isDigital)
                    End If
                    If varBtn IsNot Nothing Then
                        varBtn.Visible = (isActive And Not isDigital)
                    End If
                    If analogLabel IsNot Nothing Then
                        analogLabel.Visible = (isActive And Not isDigital)
                    End If

                    ' Any active variable, digital or analog, turns the remote control item on.
                    If isActive Then
                        visible = True
                    End If
                Catch ex As Exception
                End Try
            Next

            ' Set visibility of remote control menu item
            controlMain.RemoteControlMenuItem.Visible = visible
            controlMain.RemoteControlMenuItem.Enabled = visible

            ' Show the analog inputs menu item
            controlMain.AnalogInputsMenuItem.Visible = True
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
