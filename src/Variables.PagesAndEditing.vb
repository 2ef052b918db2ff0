Imports Profile.Utility.MainStartup
Partial Public Class Variables
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills four parallel arrays so that index i holds the controls of variable i+1 (index 0 is
    ''' variable 1, index 15 is variable 16). Every other method reaches controls through this
    ''' mapping rather than by name, so the arrays must be filled before PopulateTabPages,
    ''' UpdateValues or the edit-mode code runs; until then their slots are Nothing. Adding a
    ''' seventeenth variable would need a new slot in all four arrays as well as the 0-to-15 loops
    ''' elsewhere.
    ''' </summary>
    Private Sub SetupControlArrays()
        _varNameLabels(0) = VarNameLbl1
        _varNameLabels(1) = VarNameLbl2
        _varNameLabels(2) = VarNameLbl3
        _varNameLabels(3) = VarNameLbl4
        _varNameLabels(4) = VarNameLbl5
        _varNameLabels(5) = VarNameLbl6
        _varNameLabels(6) = VarNameLbl7
        _varNameLabels(7) = VarNameLbl8
        _varNameLabels(8) = VarNameLbl9
        _varNameLabels(9) = VarNameLbl10
        _varNameLabels(10) = VarNameLbl11
        _varNameLabels(11) = VarNameLbl12
        _varNameLabels(12) = VarNameLbl13
        _varNameLabels(13) = VarNameLbl14
        _varNameLabels(14) = VarNameLbl15
        _varNameLabels(15) = VarNameLbl16

        _varDigNameLabels(0) = VarDigNameLbl1
        _varDigNameLabels(1) = VarDigNameLbl2
        _varDigNameLabels(2) = VarDigNameLbl3
        _varDigNameLabels(3) = VarDigNameLbl4
        _varDigNameLabels(4) = VarDigNameLbl5
        _varDigNameLabels(5) = VarDigNameLbl6
        _varDigNameLabels(6) = VarDigNameLbl7
        _varDigNameLabels(7) = VarDigNameLbl8
        _varDigNameLabels(8) = VarDigNameLbl9
        _varDigNameLabels(9) = VarDigNameLbl10
        _varDigNameLabels(10) = VarDigNameLbl11
        _varDigNameLabels(11) = VarDigNameLbl12
        _varDigNameLabels(12) = VarDigNameLbl13
        _varDigNameLabels(13) = VarDigNameLbl14
        _varDigNameLabels(14) = VarDigNameLbl15
        _varDigNameLabels(15) = VarDigNameLbl16

        _varValueTextBoxes(0) = VarValueTxt1
        _varValueTextBoxes(1) = VarValueTxt2
        _varValueTextBoxes(2) = VarValueTxt3
        _varValueTextBoxes(3) = VarValueTxt4
        _varValueTextBoxes(4) = VarValueTxt5
        _varValueTextBoxes(5) = VarValueTxt6
        _varValueTextBoxes(6) = VarValueTxt7
        _varValueTextBoxes(7) = VarValueTxt8
        _varValueTextBoxes(8) = VarValueTxt9
        _varValueTextBoxes(9) = VarValueTxt10
        _varValueTextBoxes(10) = VarValueTxt11
        _varValueTextBoxes(11) = VarValueTxt12
        _varValueTextBoxes(12) = VarValueTxt13
        _varValueTextBoxes(13) = VarValueTxt14
        _varValueTextBoxes(14) = VarValueTxt15
        _varValueTextBoxes(15) = VarValueTxt16

        _varCheckBoxes(0) = VarBtn1
        _varCheckBoxes(1) = VarBtn2
        _varCheckBoxes(2) = VarBtn3
        _varCheckBoxes(3) = VarBtn4
        _varCheckBoxes(4) = VarBtn5
        _varCheckBoxes(5) = VarBtn6
        _varCheckBoxes(6) = VarBtn7
        _varCheckBoxes(7) = VarBtn8
        _varCheckBoxes(8) = VarBtn9
        _varCheckBoxes(9) = VarBtn10
        _varCheckBoxes(10) = VarBtn11
        _varCheckBoxes(11) = VarBtn12
        _varCheckBoxes(12) = VarBtn13
        _varCheckBoxes(13) = VarBtn14
        _varCheckBoxes(14) = VarBtn15
        _varCheckBoxes(15) = VarBtn16
    End Sub

    ''' <summary>
    ''' Decides once per variable whether it shows as an analog text box, a digital switch or
    ''' nothing, and applies the layout settings for it. It also removes a tab page that ends up
    ''' with no variables. Values are not filled here; UpdateValues does that later against the same
    ''' type rules.
    ''' </summary>
    Private Sub PopulateTabPages()
        Dim hasAnalogVars As Boolean = False
        Dim hasDigitalVars As Boolean = False

        ' Get a reference to the first row of source data for live updates
        Dim sourceRow As DataRow = Nothing
        ' Only the first row of _sourceTable is read, both here and in UpdateValues; a null or
        ' empty table leaves sourceRow as Nothing, so type detection falls back to the setup data
        ' alone.
        If _sourceTable IsNot Nothing AndAlso _sourceTable.Rows.Count > 0 Then
            sourceRow = _sourceTable.Rows(0)
        End If

        ' Loop through all 16 variables and populate name labels and value textboxes
        ' Only show controls for enabled (checked) variables
        For i As Integer = 0 To 15
            Dim varNum As Integer = i + 1
            ' An unchecked variable hides all four of its controls, whatever type it has.
            Dim varChecked As Boolean = GetVarCkBx(varNum)

            If Not varChecked Then
                ' Hide all controls for disabled variables
                _varNameLabels(i).Visible = False
                _varDigNameLabels(i).Visible = False
                _varValueTextBoxes(i).Visible = False
                _varCheckBoxes(i).Visible = False
            Else
                ' Determine if this variable is digital or analog
                ' Check DataType - try from source table first, then from setup data
                Dim isDigital As Boolean = False
                Dim isAnalog As Boolean = False

                ' Try to get DataType from source table (live scrape data)
                If sourceRow IsNot Nothing Then
                    ' A DataType code of 1220 marks the variable digital and 1215 marks it analog;
                    ' any other code sets neither flag. For example, DataType3 = 1215 makes
                    ' variable 3 analog, while a code of 5 falls through to the setup check below.
                    Dim dataTypeCol As String = "DataType" & varNum
                    If _sourceTable.Columns.Contains(dataTypeCol) AndAlso Not sourceRow.IsNull(dataTypeCol) Then
                        Dim dataTypeValue As Integer = Convert.ToInt32(sourceRow(dataTypeCol))
                        isDigital = (dataTypeValue = 1220)
                        isAnalog = (dataTypeValue = 1215)
                    End If
                End If

                ' Fallback to setup DataType if source table didn't have it
                If Not isDigital AndAlso Not isAnalog Then
                    ' The setup value is read as text and parsed, so a stored "1220" counts the
                    ' same as the number 1220. If it is missing or not an integer, both flags stay
                    ' False and the variable is hidden in the Else branch further down.
                    Dim setupDataType As Object = GetVarType(varNum)
                    If setupDataType IsNot Nothing Then
                        Dim dataTypeInt As Integer = 0
                        If Integer.TryParse(setupDataType.ToString(), dataTypeInt) Then
                            isDigital = (dataTypeInt = 1220)
                            isAnalog = (dataTypeInt = 1215)
                        End If
                    End If
                End If

                ' Get the text for this variable
                Dim varText As String = GetVarText(varNum)
                ' With no configured text, variable 5 is captioned "Variable 5".
                If varText Is Nothing Then
                    varText = "Variable " & varNum
                End If

                If isDigital Then
                    ' Digital Variable - use buttons on Digital tab
                    hasDigitalVars = True
                    _varDigNameLabels(i).Text = varText
                    ' Digital variables take their name label position from the name settings and
                    ' their switch position from the value settings, so the two can be placed
                    ' apart.
                    ConfigureDigitalNameLabel(varNum, i)
                    ConfigureDigitalCheckBox(varNum, i)
                    ' Initialize CheckBox text and color (will be updated in UpdateValues)
                    _varCheckBoxes(i).Text = "OFF"
                    _varCheckBoxes(i).ForeColor = Color.Black
                    _varDigNameLabels(i).Visible = True
                    _varCheckBoxes(i).Visible = True
                    ' Hide analog controls
                    _varNameLabels(i).Visible = False
                    _varValueTextBoxes(i).Visible = False
                ElseIf isAnalog Then
                    ' Analog Variable - use text boxes on Analog tab
                    hasAnalogVars = True
                    _varNameLabels(i).Text = varText
                    ConfigureNameLabel(varNum, i)
                    ConfigureValueTextBox(varNum, i)
                    ' Apply ReadOnly property - when checked, makes textbox display-only
                    Dim isReadOnly = GetVarReadOnlyCkBx(varNum)
                    _varValueTextBoxes(i).ReadOnly = isReadOnly
                    _varValueTextBoxes(i).BackColor = If(isReadOnly, SystemColors.Control, SystemColors.Window)
                    _varValueTextBoxes(i).TabStop = Not isReadOnly
                    _varNameLabels(i).Visible = True
                    _varValueTextBoxes(i).Visible = True
                    ' Hide digital controls
                    _varDigNameLabels(i).Visible = False
                    _varCheckBoxes(i).Visible = False
                Else
                    ' Unknown type, hide all controls
                    _varNameLabels(i).Visible = False
                    _varDigNameLabels(i).Visible = False
                    _varValueTextBoxes(i).Visible = False
                    _varCheckBoxes(i).Visible = False
                End If
            End If
        Next

        ' Remove tab pages if they have no variables
        If Not hasAnalogVars Then
            ' Removal happens after the loop because the tab is dropped only when none of the 16
            ' variables needed it. If both pages are removed the TabControl is left empty.
            TabControl1.TabPages.Remove(AnalogTabPage)
        End If
        If Not hasDigitalVars Then
            TabControl1.TabPages.Remove(DigitalTabPage)
        End If

        ' Select the first tab if any remain
        If TabControl1.TabPages.Count = 1 Then
            ' Selection is reset only when exactly one page survives; with both pages present the
            ' current selection is kept.
            TabControl1.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Applies font size, position and color from the setup data to an analog name label. Each
    ''' setting falls back to the designer value when it is zero or empty.
    ''' </summary>
    Private Sub ConfigureNameLabel(varNum As Integer, idx As Integer)
        ' Configure the name label for an analog variable
        ' All properties come from the setup database only
        Dim lbl As Label = _varNameLabels(idx)

        ' Apply font size from setup
        Dim fontSize As Integer = GetVarFontSize(varNum)
        ' If font size is 0 or not set, use the control's existing size
        If fontSize = 0 Then
            ' CInt rounds to the nearest even value, so a designer size of 8.25pt becomes 8 and
            ' 8.5 also becomes 8. A label with no stored size can therefore come out slightly
            ' smaller than it was designed.
            fontSize = CInt(lbl.Font.Size)
        End If
        lbl.Font = New Font("Microsoft Sans Serif", fontSize)

        ' Apply position: only if values have been set (non-zero)
        ' Otherwise, let the designer positions be used
        Dim leftPos As Integer = GetVarLeftPos(varNum)
        Dim topPos As Integer = GetVarTopPos(varNum)
        ' Both coordinates are applied together once either one is positive. For example, left 0
        ' and top 40 moves the label to x = 0, not to the designer x.
        If leftPos > 0 OrElse topPos > 0 Then
            lbl.Left = leftPos
            lbl.Top = topPos
        End If

        ' Apply color from setup
        Dim colorStr As String = GetVarColor(varNum)
        ' A null or empty color string keeps the designer ForeColor. Any other text goes through
        ' ConvertStringToColor.Convert.
        If colorStr IsNot Nothing AndAlso colorStr <> "" Then
            lbl.ForeColor = ConvertStringToColor.Convert(colorStr)
        End If
    End Sub

    ''' <summary>
    ''' Same rules as ConfigureNameLabel, applied to the digital name label array instead.
    ''' </summary>
    Private Sub ConfigureDigitalNameLabel(varNum As Integer, idx As Integer)
        ' Configure the name label for a digital variable from setup database
        Dim lbl As Label = _varDigNameLabels(idx)

        ' Apply font size from setup
        Dim fontSize As Integer = GetVarFontSize(varNum)
        ' If font size is 0 or not set, use the control's existing size
        If fontSize = 0 Then
            fontSize = CInt(lbl.Font.Size)
        End If
        lbl.Font = New Font("Microsoft Sans Serif", fontSize)

        ' Apply position: only if values have been set (non-zero)
        ' Otherwise, let the designer positions be used
        Dim leftPos As Integer = GetVarLeftPos(varNum)
        Dim topPos As Integer = GetVarTopPos(varNum)
        If leftPos > 0 OrElse topPos > 0 Then
            lbl.Left = leftPos
            lbl.Top = topPos
        End If

        ' Apply color from setup
        Dim colorStr As String = GetVarColor(varNum)
        If colorStr IsNot Nothing AndAlso colorStr <> "" Then
            lbl.ForeColor = ConvertStringToColor.Convert(colorStr)
        End If
    End Sub

    ''' <summary>
    ''' Uses the value-specific font size and position settings, but the same color setting as the
    ''' name label, so a variable's value text shares its name's color.
    ''' </summary>
    Private Sub ConfigureValueTextBox(varNum As Integer, idx As Integer)
        ' Configure the value textbox for an analog variable
        Dim txt As TextBox = _varValueTextBoxes(idx)

        ' Apply font size from val sub-object in setup
        Dim fontSize As Integer = GetVarValueFontSize(varNum)
        ' If font size is 0 or not set, use the control's existing size
        If fontSize = 0 Then
            fontSize = CInt(txt.Font.Size)
        End If
        ' Value text is always drawn bold, whichever size is chosen.
        txt.Font = New Font("Microsoft Sans Serif", fontSize, FontStyle.Bold)

        ' Apply position from val sub-object in setup
        Dim leftPos As Integer = GetVarValueLeftPos(varNum)
        Dim topPos As Integer = GetVarValueTopPos(varNum)
        If leftPos > 0 OrElse topPos > 0 Then
            txt.Left = leftPos
            txt.Top = topPos
        End If

        ' Apply color
        Dim colorStr As String = GetVarColor(varNum)
        If colorStr IsNot Nothing AndAlso colorStr <> "" Then
            txt.ForeColor = ConvertStringToColor.Convert(colorStr)
        End If
    End Sub

    ''' <summary>
    ''' Sizes and places the digital switch from the value settings, just as ConfigureValueTextBox
    ''' does for analog boxes. Color is left alone here because it depends on the live ON/OFF state.
    ''' </summary>
    Private Sub ConfigureDigitalCheckBox(varNum As Integer, idx As Integer)
        ' Configure the button for a digital variable
        Dim btn As CheckBox = _varCheckBoxes(idx)

        ' Apply font size from val sub-object in setup
        Dim fontSize As Integer = GetVarValueFontSize(varNum)
        ' If font size is 0 or not set, use the control's existing size
        If fontSize = 0 Then
            fontSize = CInt(btn.Font.Size)
        End If
        ' The font face differs from the labels and text boxes; only the size comes from setup.
        btn.Font = New Font("Segoe UI Variable Display", fontSize, FontStyle.Bold)

        ' Apply position from val sub-object in setup
        Dim leftPos As Integer = GetVarValueLeftPos(varNum)
        Dim topPos As Integer = GetVarValueTopPos(varNum)
        If leftPos > 0 OrElse topPos > 0 Then
            btn.Left = leftPos
            btn.Top = topPos
        End If

        ' CheckBox styling is done in UpdateValues based on ON/OFF state
    End Sub

    ' Safely update variable values - only the Value column, no layout changes
    Public Sub UpdateValues()
        ' Does nothing while the form is hidden, disposed or has no data row. That makes it safe
        ' to call on every data refresh without checking the form's state first.
        If Me.IsDisposed OrElse Not Me.Visible OrElse _sourceTable Is Nothing OrElse _sourceTable.Rows.Count = 0 Then Return

        Dim sourceRow As DataRow = _sourceTable.Rows(0)

        ' Suppress toggle events during programmatic updates
        _suppressToggle = True

        ' Loop through the 16 client variables and update their values
        For i As Integer = 0 To 15
            ' The per-variable Try keeps one bad column from stopping the rest of the loop.
            ' Because every exception is caught inside the loop, _suppressToggle is always reset
            ' to False after it.
            Try
                Dim varNum As Integer = i + 1
                Dim varChecked As Boolean = GetVarCkBx(varNum)

                ' Only process checked variables
                If varChecked Then
                    ' Determine if this variable is digital or analog
                    ' Check DataType - try from source table first, then from setup data
                    Dim isDigital As Boolean = False
                    Dim isAnalog As Boolean = False

                    ' Try to get DataType from source table (live scrape data)
                    Dim dataTypeColName As String = "DataType" & varNum
                    ' Repeats PopulateTabPages' type detection on each refresh, so the live
                    ' DataType column takes precedence over the setup type.
                    If _sourceTable.Columns.Contains(dataTypeColName) AndAlso Not sourceRow.IsNull(dataTypeColName) Then
                        Dim dataTypeValue As Integer = Convert.ToInt32(sourceRow(dataTypeColName))
                        isDigital = (dataTypeValue = 1220)
                        isAnalog = (dataTypeValue = 1215)
                    End If

                    ' Fallback to setup DataType if source table didn't have it
                    If Not isDigital AndAlso Not isAnalog Then
                        Dim setupDataType As Object = GetVarType(varNum)
                        If setupDataType IsNot Nothing Then
                            Dim dataTypeInt As Integer = 0
                            If Integer.TryParse(setupDataType.ToString(), dataTypeInt) Then
                                isDigital = (dataTypeInt = 1220)
                                isAnalog = (dataTypeInt = 1215)
                            End If
                        End If
                    End If

                    If isDigital Then
                        ' Update digital variable (boolean on/off)
                        Dim digColName As String = "Digital" & varNum
                        If _sourceTable.Columns.Contains(digColName) AndAlso Not sourceRow.IsNull(digColName) Then
                            ' A Digital column value of 63 counts as ON and anything else as OFF.
                            ' Setting Checked here would normally fire VarBtn_CheckedChanged and
                            ' send a write, which is why _suppressToggle was raised before the
                            ' loop.
                            Dim isOn As Boolean = (Convert.ToInt32(sourceRow(digColName)) = 63)
                            _varCheckBoxes(i).Checked = isOn
                            ' Update button text and color based on state
                            _varCheckBoxes(i).Text = If(isOn, "ON", "OFF")
                            _varCheckBoxes(i).ForeColor = If(isOn, Color.ForestGreen, Color.Black)
                        End If
                    ElseIf isAnalog Then
                        ' Update analog variable (numeric value)
                        ' Skip if the user is currently editing this textbox
                        If _varValueTextBoxes(i).Focused Then
                            ' A focused box is skipped so a refresh cannot overwrite a number the
                            ' user is typing. VarValueTxt_KeyDown clears ActiveControl after Enter
                            ' or Escape, which lets refreshes reach the box again.
                            Continue For
                        End If

                        ' A missing or null Analog column shows "---". A value that cannot be
                        ' converted to Double shows "Err" through the inner Catch.
                        Dim analogColName As String = "Analog" & varNum
                        If _sourceTable.Columns.Contains(analogColName) AndAlso Not sourceRow.IsNull(analogColName) Then
                            Try
                                Dim analogValue As Double = Convert.ToDouble(sourceRow(analogColName))
                                ' Values always show two decimals; for example, 12.3456 displays
                                ' as "12.35" and 7 as "7.00".
                                _varValueTextBoxes(i).Text = analogValue.ToString("F2")
                            Catch
                                _varValueTextBoxes(i).Text = "Err"
                            End Try
                        Else
                            _varValueTextBoxes(i).Text = "---"
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Continue updating other variables if one fails
            End Try
        Next

        ' Re-enable toggle events
        _suppressToggle = False
    End Sub

#Region "Variable Toggle and Set"

    ' CheckBox checked changed event handler
    ' Toggles value sends COM commands when a Variable CheckBox (Button) is clicked
    Private Sub VarBtn_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles VarBtn1.CheckedChanged, VarBtn2.CheckedChanged, VarBtn3.CheckedChanged, VarBtn4.CheckedChanged, VarBtn5.CheckedChanged, VarBtn6.CheckedChanged, VarBtn7.CheckedChanged, VarBtn8.CheckedChanged, VarBtn9.CheckedChanged, VarBtn10.CheckedChanged, VarBtn11.CheckedChanged, VarBtn12.CheckedChanged, VarBtn13.CheckedChanged, VarBtn14.CheckedChanged, VarBtn15.CheckedChanged, VarBtn16.CheckedChanged
        ' Ignore if suppressed (programmatic updates from server)
        If _suppressToggle Then Return
        ' Skip if in edit mode
        If isEditMode Then Exit Sub

        ' Handles a user click on any of the 16 digital switches and writes the new state to the
        ' device. The handler ignores programmatic changes and edit mode, so clicks made to select
        ' a switch for moving send nothing.
        Dim btn = CType(sender, CheckBox)
        ' Get varNum from btn
        Dim varNum = GetVarNumFromControl(btn)
        ' Returns 0 for a control that does not belong to any variable, and nothing is sent in
        ' that case.
        If varNum = 0 Then Exit Sub

        ' Check if read-only
        If GetVarReadOnlyCkBx(varNum) Then Exit Sub

        Try
            ' When re-authentication is enabled the login dialog must return OK and LoginFlag must
            ' be set. When it is disabled the write goes ahead without a prompt.
            If Menus.ReAuthenticationCkBx = True Then Login1.ShowDialog()
            If (Login1.DialogResult = DialogResult.OK And LoginFlag) Or Menus.ReAuthenticationCkBx = False Then

                ' Send command to PLC via COM and update status
                Dim OnOff As String
                ' Checked already holds the new state, so OnOff records the state before the
                ' click; it is used later as the old value in the audit entry.
                If btn.Checked Then
                    OnOff = "OFF"
                Else
                    OnOff = "ON"
                End If
                ' Prepares a one-register write at the variable's address for the configured
                ' network address. The register contents are set below, and UpdateOnce sends the
                ' request.
                ComPort.PresetMultipleRegisters(0, Val(SetupInfoTemp.NetworkAddr), GetVarAddr(varNum), Val(1), Val(MainStartup.TimeoutCount))
                If ControlMain.DataTimer.Enabled = True Then
                    ' Log... if Logging is Enabled
                    Call AddUser.Note(If(GetVarText(varNum), "Variable " & varNum).Replace(Chr(10), " ") & " Changed by User", ControlMain, ViewData, DataLogSetup, DataLogSettingsTemp)
                End If

                ' Writes 63 for ON, the same code UpdateValues reads as ON, and 62 for OFF. The
                ' caption and color are updated at the same point.
                If btn.Checked Then
                    btn.Text = "ON"
                    btn.ForeColor = Color.ForestGreen
                    ComPort.set_Register(0, 0, 63)
                Else
                    btn.Text = "OFF"
                    btn.ForeColor = Color.Black
                    ComPort.set_Register(0, 0, 62)
                End If
                ComPort.UpdateOnce(0)

                ' Blocks until the port reports idle or the timeout count runs out. The audit
                ' entry is written only after this wait.
                WaitForComPort()

                'Goes to Audit Table if Enabled
                If Menus.AuditEnableCkBx = True Then
                    Call AddAudit.Controller(ControlMain, OnOff, btn.Text,
                                             GetVarText(varNum) & " Changed", SetupInfoTemp, DataLogSettingsTemp) ' Log...
                End If

            Else
                ' Undoes the user's toggle without firing this handler again, so a failed login
                ' leaves both the display and the device unchanged.
                _suppressToggle = True
                btn.Checked = Not btn.Checked
                _suppressToggle = False
                MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
            End If
        Catch ex As Exception
            MessageBox.Show("Error toggling variable: " & ex.Message)
        End Try
    End Sub

    ' Textbox key down event handler
    ' Sets Value when a Variable value textbox changes
    Private Sub VarValueTxt_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles VarValueTxt1.KeyDown, VarValueTxt2.KeyDown, VarValueTxt3.KeyDown, VarValueTxt4.KeyDown, VarValueTxt5.KeyDown, VarValueTxt6.KeyDown, VarValueTxt7.KeyDown, VarValueTxt8.KeyDown, VarValueTxt9.KeyDown, VarValueTxt10.KeyDown, VarValueTxt11.KeyDown, VarValueTxt12.KeyDown, VarValueTxt13.KeyDown, VarValueTxt14.KeyDown, VarValueTxt15.KeyDown, VarValueTxt16.KeyDown
        ' Skip if in edit mode
        If isEditMode Then Exit Sub

        ' Enter writes the typed number to the device and Escape restores the last known value.
        ' Every other key passes through to the TextBox as normal.
        Dim txt = CType(sender, TextBox)
        ' Get varNum from txt
        Dim varNum = GetVarNumFromControl(txt)
        If varNum = 0 Then Exit Sub

        ' Handle Escape key - revert to original value
        If e.KeyCode = Keys.Escape Then
            ' Clearing ActiveControl takes focus away from the box, so UpdateValues stops skipping
            ' it and resumes live refreshes.
            RevertTextBoxValue(txt, varNum)
            ' Move focus to prevent cursor from showing
            Me.ActiveControl = Nothing
            e.Handled = True
            e.SuppressKeyPress = True
            Exit Sub
        End If

        ' Only process Enter key
        If e.KeyCode <> Keys.Enter Then Exit Sub

        ' Marking Enter handled and suppressing the key press keeps it from reaching the TextBox
        ' as a KeyPress.
        e.Handled = True
        e.SuppressKeyPress = True

        ' Check if read-only
        If GetVarReadOnlyCkBx(varNum) Then Exit Sub

        Try
            If Menus.ReAuthenticationCkBx = True Then Login1.ShowDialog()
            If (Login1.DialogResult = DialogResult.OK And LoginFlag) Or Menus.ReAuthenticationCkBx = False Then
                ' Get Old Value
                Dim ValOld As String = "---"
                Dim oldCol As String = "Analog" & varNum
                If _sourceTable IsNot Nothing AndAlso _sourceTable.Rows.Count > 0 AndAlso _sourceTable.Columns.Contains(oldCol) AndAlso Not _sourceTable.Rows(0).IsNull(oldCol) Then
                    ValOld = CSng(_sourceTable.Rows(0)(oldCol)).ToString()
                End If

                ' Validate numeric input
                Dim inputText As String = txt.Text.Trim()
                Dim newValue As Single

                ' Try to parse the input as a number
                If Not Single.TryParse(inputText, newValue) Then
                    ' Parsing uses the current culture. Text such as "abc" or "1,2,3" is rejected
                    ' here, and nothing is sent in that case.
                    MessageBox.Show("Invalid numeric value. Please enter a valid number.")
                    txt.SelectAll() ' Select all text for easy correction
                    Exit Sub
                End If

                ' Skip if empty
                If inputText = "" Then Exit Sub

                If ControlMain.DataTimer.Enabled = True Then
                    ' Log... if Logging is Enabled
                    Call AddUser.Note(If(GetVarText(varNum), "Variable " & varNum).Replace(Chr(10), " ") & " Changed by User", ControlMain, ViewData, DataLogSetup, DataLogSettingsTemp)
                End If

                ' The floating-point value goes to two registers starting two past the variable's
                ' configured address. set_Float fills them from newValue before UpdateOnce sends
                ' the request.
                ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, GetVarAddr(varNum) + 2, 2, MainStartup.TimeoutCount)
                ComPort.set_Float(0, 0, newValue)
                ComPort.UpdateOnce(0)

                WaitForComPort()

                ' The box shows the parsed Single in its default format; for example, typed
                ' "12.50" becomes "12.5". Live refreshes apply the two-decimal format again once
                ' focus is released.
                txt.Text = newValue.ToString
                'Goes to Audit Table if Enabled
                If Menus.AuditEnableCkBx = True Then
                    Call AddAudit.Controller(ControlMain, ValOld, txt.Text,
                                             GetVarText(varNum) & " Changed", SetupInfoTemp, DataLogSettingsTemp) ' Log...
                End If
                ' Remove focus to stop cursor blinking
                Me.ActiveControl = Nothing
            Else
                MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                ' Revert the textbox to current value
                RevertTextBoxValue(txt, varNum)
            End If
        Catch ex As Exception
            MessageBox.Show("Error entering value: " & ex.Message)
            ' Revert the textbox to current value on error
            RevertTextBoxValue(txt, varNum)
        End Try
    End Sub

    ' Helper method to revert textbox to current value from _sourceTable
    Private Sub RevertTextBoxValue(txt As TextBox, varNum As Integer)
        ' Restores the box from the first row's Analog column using the same "F2" format as
        ' UpdateValues. If that column is missing, null or not convertible, the box keeps whatever
        ' text it had.
        Try
            ' Get current value from _sourceTable and revert
            If _sourceTable IsNot Nothing AndAlso _sourceTable.Rows.Count > 0 Then
                Dim analogCol As String = "Analog" & varNum
                If _sourceTable.Columns.Contains(analogCol) AndAlso Not _sourceTable.Rows(0).IsNull(analogCol) Then
                    Dim currentValue As Double = Convert.ToDouble(_sourceTable.Rows(0)(analogCol))
                    txt.Text = currentValue.ToString("F2")
                End If
            End If
        Catch
            ' Silently fail if we can't get the current value
        End Try
    End Sub

    ''' <summary>
    ''' Polls the port's busy flag up to MainStartup.TimeoutCount times. The limit is counted in
    ''' loop iterations, not in elapsed time, and the loop never sleeps between polls.
    ''' </summary>
    Private Sub WaitForComPort()
        'Waits for ComPort to Finish
        Dim TimeOut As Integer
        ' The loop is skipped entirely when ControlMain.CommError is already True. In that case
        ' TimeOut stays 0 and the check below clears the flag, so the next write polls the port
        ' again.
        Do While ComPort.IsBusy(0) And TimeOut < MainStartup.TimeoutCount And ControlMain.CommError = False
            TimeOut = TimeOut + 1
            ' The message is shown once, when the counter reaches the limit. Setting CommError
            ' then also ends the loop.
            If TimeOut = MainStartup.TimeoutCount Then
                MessageBox.Show("Communications Error, Please check serial port settings and or driver and or restart PC")
                ControlMain.CommError = True
            End If
        Loop
        ' Any exit before the limit counts as success and clears the shared error flag.
        If TimeOut < MainStartup.TimeoutCount Then
            ControlMain.CommError = False
        End If

    End Sub

#End Region

#Region "Edit Mode Events"

    ' Common MouseDown handler for all controls
    ' State machine: None -> Moving -> FontEditing -> (click self) -> Moving or (click elsewhere) -> None
    Private Sub Control_MouseDown(sender As Object, e As MouseEventArgs) Handles VarNameLbl1.MouseDown, VarNameLbl2.MouseDown, VarNameLbl3.MouseDown, VarNameLbl4.MouseDown, VarNameLbl5.MouseDown, VarNameLbl6.MouseDown, VarNameLbl7.MouseDown, VarNameLbl8.MouseDown, VarNameLbl9.MouseDown, VarNameLbl10.MouseDown, VarNameLbl11.MouseDown, VarNameLbl12.MouseDown, VarNameLbl13.MouseDown, VarNameLbl14.MouseDown, VarNameLbl15.MouseDown, VarNameLbl16.MouseDown, VarValueTxt1.MouseDown, VarValueTxt2.MouseDown, VarValueTxt3.MouseDown, VarValueTxt4.MouseDown, VarValueTxt5.MouseDown, VarValueTxt6.MouseDown, VarValueTxt7.MouseDown, VarValueTxt8.MouseDown, VarValueTxt9.MouseDown, VarValueTxt10.MouseDown, VarValueTxt11.MouseDown, VarValueTxt12.MouseDown, VarValueTxt13.MouseDown, VarValueTxt14.MouseDown, VarValueTxt15.MouseDown, VarValueTxt16.MouseDown, VarDigNameLbl1.MouseDown, VarDigNameLbl2.MouseDown, VarDigNameLbl3.MouseDown, VarDigNameLbl4.MouseDown, VarDigNameLbl5.MouseDown, VarDigNameLbl6.MouseDown, VarDigNameLbl7.MouseDown, VarDigNameLbl8.MouseDown, VarDigNameLbl9.MouseDown, VarDigNameLbl10.MouseDown, VarDigNameLbl11.MouseDown, VarDigNameLbl12.MouseDown, VarDigNameLbl13.MouseDown, VarDigNameLbl14.MouseDown, VarDigNameLbl15.MouseDown, VarDigNameLbl16.MouseDown, VarBtn1.MouseDown, VarBtn2.MouseDown, VarBtn3.MouseDown, VarBtn4.MouseDown, VarBtn5.MouseDown, VarBtn6.MouseDown, VarBtn7.MouseDown, VarBtn8.MouseDown, VarBtn9.MouseDown, VarBtn10.MouseDown, VarBtn11.MouseDown, VarBtn12.MouseDown, VarBtn13.MouseDown, VarBtn14.MouseDown, VarBtn15.MouseDown, VarBtn16.MouseDown
        ' Edit mode only: selects the clicked control to move it or change its font, driven by
        ' CurrentEditState.
        If Not isEditMode Then Exit Sub

        ' Get the control that was clicked
        Dim clickedControl As Control = DirectCast(sender, Control)
        ' Moving focus to the tab control keeps a caret from appearing in a clicked text box. A
        ' clicked switch still changes Checked, but VarBtn_CheckedChanged returns early in edit
        ' mode.
        If TypeOf clickedControl Is TextBox OrElse TypeOf clickedControl Is CheckBox Then
            TabControl1.Focus()
        End If

        Select Case CurrentEditState
            Case EditState.None
                SetMoveMode(clickedControl)
            Case EditState.Moving
                If clickedControl Is SelectedLabel Then
                    ' Same control selected - enter font edit mode
                    SetFontEditMode(clickedControl)
                Else
                    ' Different control - switch to moving it
                    SetMoveMode(clickedControl)
                End If
            ' Any click in font-edit state, including one on the same control, returns to moving
            ' that control.
            Case EditState.FontEditing
                ' Click on another control - go to moving mode
                SetMoveMode(clickedControl)
        End Select
    End Sub

    Private Sub Control_MouseUp(sender As Object, e As MouseEventArgs) Handles VarNameLbl1.MouseUp, VarNameLbl2.MouseUp, VarNameLbl3.MouseUp, VarNameLbl4.MouseUp, VarNameLbl5.MouseUp, VarNameLbl6.MouseUp, VarNameLbl7.MouseUp, VarNameLbl8.MouseUp, VarNameLbl9.MouseUp, VarNameLbl10.MouseUp, VarNameLbl11.MouseUp, VarNameLbl12.MouseUp, VarNameLbl13.MouseUp, VarNameLbl14.MouseUp, VarNameLbl15.MouseUp, VarNameLbl16.MouseUp, VarValueTxt1.MouseUp, VarValueTxt2.MouseUp, VarValueTxt3.MouseUp, VarValueTxt4.MouseUp, VarValueTxt5.MouseUp, VarValueTxt6.MouseUp, VarValueTxt7.MouseUp, VarValueTxt8.MouseUp, VarValueTxt9.MouseUp, VarValueTxt10.MouseUp, VarValueTxt11.MouseUp, VarValueTxt12.MouseUp, VarValueTxt13.MouseUp, VarValueTxt14.MouseUp, VarValueTxt15.MouseUp, VarValueTxt16.MouseUp, VarDigNameLbl1.MouseUp, VarDigNameLbl2.MouseUp, VarDigNameLbl3.MouseUp, VarDigNameLbl4.MouseUp, VarDigNameLbl5.MouseUp, VarDigNameLbl6.MouseUp, VarDigNameLbl7.MouseUp, VarDigNameLbl8.MouseUp, VarDigNameLbl9.MouseUp, VarDigNameLbl10.MouseUp, VarDigNameLbl11.MouseUp, VarDigNameLbl12.MouseUp, VarDigNameLbl13.MouseUp, VarDigNameLbl14.MouseUp, VarDigNameLbl15.MouseUp, VarDigNameLbl16.MouseUp, VarBtn1.MouseUp, VarBtn2.MouseUp, VarBtn3.MouseUp, VarBtn4.MouseUp, VarBtn5.MouseUp, VarBtn6.MouseUp, VarBtn7.MouseUp, VarBtn8.MouseUp, VarBtn9.MouseUp, VarBtn10.MouseUp, VarBtn11.MouseUp, VarBtn12.MouseUp, VarBtn13.MouseUp, VarBtn14.MouseUp, VarBtn15.MouseUp, VarBtn16.MouseUp
        ' Releasing the mouse ends the drag, but the control stays selected in Moving state, so a
        ' second click on it switches to font editing.
        If isEditMode AndAlso MouseToggle Then
            MouseToggle = False
        End If
    End Sub

    ' Tab page events (for moving controls)
    Private Sub TabPage_MouseMove(sender As Object, e As MouseEventArgs)
        If isEditMode AndAlso MouseToggle AndAlso CurrentEditState = EditState.Moving Then
            ' Snap to grid
            Dim xPos As Integer = CInt(Math.Round(CDbl(e.X) / GridSize)) * GridSize
            Dim yPos As Integer = CInt(Math.Round(CDbl(e.Y) / GridSize)) * GridSize
            MouseLabel.Left = xPos
            MouseLabel.Top = yPos
        End If
    End Sub

    Private Sub TabPage_MouseUp(sender As Object, e As MouseEventArgs)
        ' Ends a drag that finishes over the tab page rather than over a control.
        If isEditMode AndAlso MouseToggle Then
            MouseToggle = False
        End If
    End Sub

    Private Sub TabPage_Click(sender As Object, e As EventArgs)
        ' Clear selection when clicking on empty tab area
        ClearSelection()
    End Sub

    ''' <summary>
    ''' Makes ctl the selected and dragged control and starts moving it. ClearSelection must run
    ''' first: it restores the previous control's look and resets the state fields, which would wipe
    ''' the new selection if it ran afterwards.
    ''' </summary>
    Private Sub SetMoveMode(ctl As Control)
        ClearSelection()

        SelectedLabel = ctl
        MouseLabel = ctl
        MouseToggle = True
        CurrentEditState = EditState.Moving

        ' Visual feedback for selected control
        ctl.BackColor = Color.LightBlue
        If TypeOf ctl Is Label Then DirectCast(ctl, Label).BorderStyle = BorderStyle.FixedSingle
        If TypeOf ctl Is TextBox Then DirectCast(ctl, TextBox).BorderStyle = BorderStyle.FixedSingle
        If TypeOf ctl Is CheckBox Then DirectCast(ctl, CheckBox).FlatStyle = FlatStyle.Flat
    End Sub

    ''' <summary>
    ''' Stops dragging while keeping the selection. The yellow color and 3D border distinguish this
    ''' state from the light blue of Moving.
    ''' </summary>
    Private Sub SetFontEditMode(ctl As Control)
        CurrentEditState = EditState.FontEditing
        MouseToggle = False  ' Stop moving
        ' Visual feedback for font edit mode - keep same control selected
        ctl.BackColor = Color.LightYellow
        If TypeOf ctl Is Label Then DirectCast(ctl, Label).BorderStyle = BorderStyle.Fixed3D
        If TypeOf ctl Is TextBox Then DirectCast(ctl, TextBox).BorderStyle = BorderStyle.Fixed3D
        If TypeOf ctl Is CheckBox Then DirectCast(ctl, CheckBox).FlatStyle = FlatStyle.Standard
    End Sub

    ''' <summary>
    ''' Restores default looks per control type and resets all edit-mode state, even when nothing
    ''' was selected. Text boxes always go back to the Window background, including read-only ones.
    ''' </summary>
    Private Sub ClearSelection()
        If SelectedLabel IsNot Nothing Then
            ' Reset visual feedback for selected control
            If TypeOf SelectedLabel Is Label Then
                SelectedLabel.BackColor = Color.Transparent
                DirectCast(SelectedLabel, Label).BorderStyle = BorderStyle.None
            ElseIf TypeOf SelectedLabel Is TextBox Then
                SelectedLabel.BackColor = SystemColors.Window
                DirectCast(SelectedLabel, TextBox).BorderStyle = BorderStyle.Fixed3D
            ElseIf TypeOf SelectedLabel Is CheckBox Then
                SelectedLabel.BackColor = Color.Transparent
                DirectCast(SelectedLabel, CheckBox).FlatStyle = FlatStyle.Standard
            End If
            SelectedLabel = Nothing
        End If
        CurrentEditState = EditState.None
        MouseToggle = False
        MouseLabel = Nothing
    End Sub

    ' Tab page paint event (draw grid)
    Private Sub TabPage_Paint(sender As Object, e As PaintEventArgs)
        ' Paints the grid only when EditMode is set, clearing the page to its own background
        ' first.
        If Not EditMode Then Exit Sub
        Dim tabPage As TabPage = DirectCast(sender, TabPage)
        e.Graphics.Clear(tabPage.BackColor)
        Using gridPen = New Pen(Color.LightGray)
            gridPen.Width = 1
            ' Lines start at 0 and include the far edge when it falls on the step; for example, a
            ' width of 300 with GridSize 10 draws 31 vertical lines.
            For x = 0 To tabPage.ClientSize.Width Step GridSize
                e.Graphics.DrawLine(gridPen, x, 0, x, tabPage.ClientSize.Height)
            Next
            For y = 0 To tabPage.ClientSize.Height Step GridSize
                e.Graphics.DrawLine(gridPen, 0, y, tabPage.ClientSize.Width, y)
            Next
        End Using
    End Sub

    ' Disable label interaction (for non-edit mode)
    Private Sub DisableLabelInteraction()
        ' Null checks allow this to run even when some array slots were never filled.
        For Each lbl As Label In _varNameLabels
            If lbl IsNot Nothing Then
                lbl.Cursor = Cursors.Default
            End If
        Next

        For Each lbl As Label In _varDigNameLabels
            If lbl IsNot Nothing Then
                lbl.Cursor = Cursors.Default
            End If
        Next

        For Each txt As TextBox In _varValueTextBoxes
            If txt IsNot Nothing Then
                txt.Cursor = Cursors.Default
            End If
        Next

        For Each btn As CheckBox In _varCheckBoxes
            If btn IsNot Nothing Then
                btn.Cursor = Cursors.Default
            End If
        Next

        ' Apply ReadOnly property to value textboxes based on database setting
        For i As Integer = 0 To 15
            Dim varNum As Integer = i + 1
            If _varValueTextBoxes(i) IsNot Nothing Then
                ' Reapplies the ReadOnly flag and background from setup, restoring the Control
                ' shade that ClearSelection replaced with Window for read-only boxes.
                Dim isReadOnly = GetVarReadOnlyCkBx(varNum)
                _varValueTextBoxes(i).ReadOnly = isReadOnly
                _varValueTextBoxes(i).BackColor = If(isReadOnly, SystemColors.Control, SystemColors.Window)
            End If
        Next
    End Sub
#End Region

End Class
