Partial Public Class Analog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form first loads, in a fixed order. It sets the state flags, applies the
    ''' theme and scaling, restores the window from the saved setup, and copies names and units onto
    ''' the 72 slot labels. It then shows and styles only the enabled slots, places the title label,
    ''' and measures the label extents. After that it sizes the window again and resets scrolling.
    ''' Everything from the theme call to FinalizeFormLayout sits in one Try, so an exception
    ''' anywhere there skips every later step in that block. Control still reaches the context-menu
    ''' wiring after End Try.
    ''' </summary>
    Private Sub Analog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Mark that the form is now loaded
        isLoaded = True
        ' Ensure we're not in edit mode when first loading
        isEditMode = False
        ' Mark this as initial load to prevent early events from triggering saves
        isInitialLoad = True

        ' Wrap main initialization in try-catch to prevent unhandled exceptions
        Try
            ' Apply theme FIRST so buttons/controls are created with proper theme colors
            ThemeManager.ApplyTheme(Me)

            DisableLabelInteraction()

            ' The caption passed here is still the one the form had before this method ran,
            ' because Me.Text is rewritten from the controller name only further down. Moving the
            ' caption assignment above this call would change the first argument it receives.
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, _
                            FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, _
                            F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, _
                            DataLogSettingsTemp, Variables, AnalogRef, Database, ReportSettingsTemp, Tolerance, PidSets)

            ' Hide all visible labels temporarily to prevent initial render at default size
            HideAllLabelsTemporarily()

            ' Apply form scaling immediately to ensure correct window size
            FormScaler.ScaleForm(Me)

            ' Show all labels after resize is complete
            ShowAllLabelsAfterResize()

            ' If we have a source table, populate the controls immediately
            If _sourceTable IsNot Nothing Then
                ' This runs before the setup values below are copied onto the labels. Any label
                ' text, font, position or visibility it sets on the slot labels ends up replaced
                ' by those later assignments or by the hide-all pass.
                Call PopulateFromTable()
            End If

            ' Keeps this window above non-topmost windows for as long as it is open, so the
            ' operator view is not buried behind other forms of the program.
            TopMost = True
            ' Scrollbars appear whenever a label sits beyond the client area. The scroll reset
            ' near the end of this method depends on this being on, because the scroll positions
            ' only matter when auto-scroll is active.
            AutoScroll = True
            ' A floor only. It is replaced by the saved size a few lines below whenever saved
            ' geometry exists, and raised again after the labels are placed.
            MinimumSize = New Size(100, 100)

            ' Restore the saved form size and position
            If SetupInfoTemp.AnalogFormTop IsNot Nothing And
               (SetupInfoTemp.AnalogFormTop <> 0) Then
                ' A saved top of exactly 0 fails the condition and counts as no saved geometry, so
                ' a window last saved flush with the top of the screen skips this restore and the
                ' one after the labels. Width and height get fixed floors of 200 and 150 because
                ' label fonts and positions are not applied yet, so no measured minimum exists at
                ' this point. For example, a saved 120 by 90 becomes 200 by 150, and a saved 640
                ' by 480 passes unchanged.
                Dim savedWidth As Integer = SetupInfoTemp.AnalogFormW
                Dim savedHeight As Integer = SetupInfoTemp.AnalogFormH

                ' Ensure minimum reasonable size
                If savedWidth < 200 Then savedWidth = 200
                If savedHeight < 150 Then savedHeight = 150

                ' The minimum is set equal to the restored size, so the operator cannot drag the
                ' window smaller than its last saved size. With a saved 640 by 480, the window
                ' will not shrink below 640 by 480 unless a later step in this method lowers the
                ' minimum.
                cachedMinimumSize = New Size(savedWidth, savedHeight)
                MinimumSize = cachedMinimumSize


                ' The size is assigned after MinimumSize, so it never falls below the minimum. The
                ' saved left and top are applied as stored, with no range check in this method.
                Width = savedWidth
                Height = savedHeight
                Left = SetupInfoTemp.AnalogFormLeft
                Top = SetupInfoTemp.AnalogFormTop
            End If

            WELVIMEXNameLbl.Text = SetupInfoTemp.WelvimexName
            Me.Text = SetupInfoTemp.WelvimexName & " Analog Inputs"

            'Set Default Label for control input
            MouseLabel = AInLbl11

            ' Get the unit text from database setup values
            UnitLbl11.Text = SetupInfoTemp.Units11  'TxBx.text
            ' Units are copied for all 24 slots whether or not a slot is enabled. A disabled slot
            ' keeps its unit text on a hidden label, so enabling it later needs no reload of the
            ' text. The two digits of each suffix pair a setup field with the label of the same
            ' suffix.
            UnitLbl12.Text = SetupInfoTemp.Units12  'TxBx.text
            UnitLbl13.Text = SetupInfoTemp.Units13  'TxBx.text
            UnitLbl14.Text = SetupInfoTemp.Units14  'TxBx.text
            UnitLbl21.Text = SetupInfoTemp.Units21  'TxBx.text
            UnitLbl22.Text = SetupInfoTemp.Units22  'TxBx.text
            UnitLbl23.Text = SetupInfoTemp.Units23  'TxBx.text
            UnitLbl24.Text = SetupInfoTemp.Units24  'TxBx.text
            UnitLbl31.Text = SetupInfoTemp.Units31  'TxBx.text
            UnitLbl32.Text = SetupInfoTemp.Units32  'TxBx.text
            UnitLbl33.Text = SetupInfoTemp.Units33  'TxBx.text
            UnitLbl34.Text = SetupInfoTemp.Units34  'TxBx.text
            UnitLbl41.Text = SetupInfoTemp.Units41  'TxBx.text
            UnitLbl42.Text = SetupInfoTemp.Units42  'TxBx.text
            UnitLbl43.Text = SetupInfoTemp.Units43  'TxBx.text
            UnitLbl44.Text = SetupInfoTemp.Units44  'TxBx.text
            UnitLbl51.Text = SetupInfoTemp.Units51  'TxBx.text
            UnitLbl52.Text = SetupInfoTemp.Units52  'TxBx.text
            UnitLbl53.Text = SetupInfoTemp.Units53  'TxBx.text
            UnitLbl54.Text = SetupInfoTemp.Units54  'TxBx.text
            UnitLbl61.Text = SetupInfoTemp.Units61  'TxBx.text
            UnitLbl62.Text = SetupInfoTemp.Units62  'TxBx.text
            UnitLbl63.Text = SetupInfoTemp.Units63  'TxBx.text
            UnitLbl64.Text = SetupInfoTemp.Units64  'TxBx.text

            ' Get the label text from database setup values
            AInLbl11.Text = SetupInfoTemp.SlotTxBx11  'This one came from the database
            ' As with the units, every name label receives its text regardless of its enable flag.
            ' Only visibility, set later, decides what the operator sees.
            AInLbl12.Text = SetupInfoTemp.SlotTxBx12  'This one came from the database
            AInLbl13.Text = SetupInfoTemp.SlotTxBx13  'This one came from the database
            AInLbl14.Text = SetupInfoTemp.SlotTxBx14  'This one came from the database
            AInLbl21.Text = SetupInfoTemp.SlotTxBx21  'This one came from the database
            AInLbl22.Text = SetupInfoTemp.SlotTxBx22  'This one came from the database
            AInLbl23.Text = SetupInfoTemp.SlotTxBx23  'This one came from the database
            AInLbl24.Text = SetupInfoTemp.SlotTxBx24  'This one came from the database
            AInLbl31.Text = SetupInfoTemp.SlotTxBx31  'This one came from the database
            AInLbl32.Text = SetupInfoTemp.SlotTxBx32  'This one came from the database
            AInLbl33.Text = SetupInfoTemp.SlotTxBx33  'This one came from the database
            AInLbl34.Text = SetupInfoTemp.SlotTxBx34  'This one came from the database
            AInLbl41.Text = SetupInfoTemp.SlotTxBx41  'This one came from the database
            ' From here to slot 64, the same suffix mapping continues: SlotTxBx followed by two
            ' digits feeds the name label with the same two digits.
            AInLbl42.Text = SetupInfoTemp.SlotTxBx42
            AInLbl43.Text = SetupInfoTemp.SlotTxBx43
            AInLbl44.Text = SetupInfoTemp.SlotTxBx44
            AInLbl51.Text = SetupInfoTemp.SlotTxBx51
            AInLbl52.Text = SetupInfoTemp.SlotTxBx52
            AInLbl53.Text = SetupInfoTemp.SlotTxBx53
            AInLbl54.Text = SetupInfoTemp.SlotTxBx54
            AInLbl61.Text = SetupInfoTemp.SlotTxBx61
            AInLbl62.Text = SetupInfoTemp.SlotTxBx62
            AInLbl63.Text = SetupInfoTemp.SlotTxBx63
            AInLbl64.Text = SetupInfoTemp.SlotTxBx64

            'Hide all Labels
            AInLbl11.Visible = False
            ' ShowAllLabelsAfterResize made labels visible again only a few steps earlier. This
            ' pass hides all three label families so that, after the per-slot blocks, exactly the
            ' enabled slots are showing. Removing any of these lines would leave that label
            ' visible even when its slot is disabled.
            AInLbl12.Visible = False
            AInLbl13.Visible = False
            AInLbl14.Visible = False
            AInLbl21.Visible = False
            AInLbl22.Visible = False
            AInLbl23.Visible = False
            AInLbl24.Visible = False
            AInLbl31.Visible = False
            AInLbl32.Visible = False
            AInLbl33.Visible = False
            AInLbl34.Visible = False
            AInLbl41.Visible = False
            AInLbl42.Visible = False
            AInLbl43.Visible = False
            AInLbl44.Visible = False
            AInLbl51.Visible = False
            AInLbl52.Visible = False
            AInLbl53.Visible = False
            AInLbl54.Visible = False
            AInLbl61.Visible = False
            AInLbl62.Visible = False
            AInLbl63.Visible = False
            AInLbl64.Visible = False

            'Hide all Unit Labels
            UnitLbl11.Visible = False
            ' Unit labels are hidden as a set with the name labels, so a disabled slot never shows
            ' a stray unit beside an empty space.
            UnitLbl12.Visible = False
            UnitLbl13.Visible = False
            UnitLbl14.Visible = False
            UnitLbl21.Visible = False
            UnitLbl22.Visible = False
            UnitLbl23.Visible = False
            UnitLbl24.Visible = False
            UnitLbl31.Visible = False
            UnitLbl32.Visible = False
            UnitLbl33.Visible = False
            UnitLbl34.Visible = False
            UnitLbl41.Visible = False
            UnitLbl42.Visible = False
            UnitLbl43.Visible = False
            UnitLbl44.Visible = False
            UnitLbl51.Visible = False
            UnitLbl52.Visible = False
            UnitLbl53.Visible = False
            UnitLbl54.Visible = False
            UnitLbl61.Visible = False
            UnitLbl62.Visible = False
            UnitLbl63.Visible = False
            UnitLbl64.Visible = False

            'Hide all Value Labels
            AinValueLbl11.Visible = False
            ' Value labels complete the trio. Every slot is now fully hidden, and each slot block
            ' below turns its own three labels back on together.
            AinValueLbl12.Visible = False
            AinValueLbl13.Visible = False
            AinValueLbl14.Visible = False
            AinValueLbl21.Visible = False
            AinValueLbl22.Visible = False
            AinValueLbl23.Visible = False
            AinValueLbl24.Visible = False
            AinValueLbl31.Visible = False
            AinValueLbl32.Visible = False
            AinValueLbl33.Visible = False
            AinValueLbl34.Visible = False
            AinValueLbl41.Visible = False
            AinValueLbl42.Visible = False
            AinValueLbl43.Visible = False
            AinValueLbl44.Visible = False
            AinValueLbl51.Visible = False
            AinValueLbl52.Visible = False
            AinValueLbl53.Visible = False
            AinValueLbl54.Visible = False
            AinValueLbl61.Visible = False
            AinValueLbl62.Visible = False
            AinValueLbl63.Visible = False
            AinValueLbl64.Visible = False

            ' Set default positions BEFORE loading from database
            SetDefaultLabelPositions()

            'First Set Colors, Font and other proerties of each checkbox indexes
            'First Array Row
            If SetupInfoTemp.SlotCkBx11 = True Then
                ' Each of the three position pairs goes through ValidateSavedPosition before it is
                ' copied onto a label. The Left and Top assignments below therefore take whatever
                ' the setup object holds after that call. The last argument is the control's name
                ' as a string, so renaming a label in the designer also means changing the
                ' matching string here.
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos11, SetupInfoTemp.AInTopPos11, "AInLbl11")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos11, SetupInfoTemp.AinValueTopPos11, "AinValueLbl11")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos11, SetupInfoTemp.AinUnitTopPos11, "UnitLbl11")

                ' Set default font size if not configured in database
                If SetupInfoTemp.AInFontSize11 = 0 Then
                    ' The fallback takes the label's current font size and writes it back into the
                    ' setup object, so anything reading that field afterwards sees a non-zero
                    ' size. CInt below rounds to the nearest whole point, with halves going to the
                    ' even number. A current size of 8.25 gives 8, and 9.5 gives 10.
                    SetupInfoTemp.AInFontSize11 = AInLbl11.Font.Size
                End If
                ' A new regular-style font in points is built from the rounded size, so fractional
                ' sizes are never kept. Font and colour are applied before the label is made
                ' visible, so the label never appears in its old style.
                AInLbl11.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize11))
                AInLbl11.Left = SetupInfoTemp.AInLeftPos11
                AInLbl11.Top = SetupInfoTemp.AInTopPos11
                ' The value and unit labels below take their colour from this same AInColor field,
                ' so the name, value and unit of a slot always share one colour. Only the font
                ' sizes and positions differ per label.
                AInLbl11.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor11)
                AInLbl11.Visible = True

                ' The value label has its own size field and its own zero fallback. Changing the
                ' name label's size leaves the value text's size untouched.
                If SetupInfoTemp.AinValueFontSize11 = 0 Then
                    SetupInfoTemp.AinValueFontSize11 = AinValueLbl11.Font.Size
                End If
                AinValueLbl11.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize11))
                AinValueLbl11.Left = SetupInfoTemp.AinValueLeftPos11
                AinValueLbl11.Top = SetupInfoTemp.AinValueTopPos11
                ' The colour string is converted again for each label rather than once per slot.
                ' Any change to how a slot colour is stored affects all three conversions in each
                ' block.
                AinValueLbl11.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor11)
                AinValueLbl11.Visible = True

                ' The unit label follows the same steps as the other two. Its size, left and top
                ' come from the unit fields, and its colour comes from the slot's shared AInColor
                ' field.
                If SetupInfoTemp.AinUnitFontSize11 = 0 Then
                    SetupInfoTemp.AinUnitFontSize11 = UnitLbl11.Font.Size
                End If
                UnitLbl11.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize11))
                UnitLbl11.Left = SetupInfoTemp.AinUnitLeftPos11
                UnitLbl11.Top = SetupInfoTemp.AinUnitTopPos11
                UnitLbl11.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor11)
                UnitLbl11.Visible = True
            End If
            ' Each slot block is independent. When SlotCkBx12 is false, nothing in this block
            ' runs, none of the slot's saved positions, fonts or colours is read, and its three
            ' labels stay hidden from the hide-all pass above.
            If SetupInfoTemp.SlotCkBx12 = True Then
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos12, SetupInfoTemp.AInTopPos12, "AInLbl12")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos12, SetupInfoTemp.AinValueTopPos12, "AinValueLbl12")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos12, SetupInfoTemp.AinUnitTopPos12, "UnitLbl12")

                If SetupInfoTemp.AInFontSize12 = 0 Then
                    SetupInfoTemp.AInFontSize12 = AInLbl12.Font.Size
                End If
                AInLbl12.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize12))
                AInLbl12.Left = SetupInfoTemp.AInLeftPos12
                AInLbl12.Top = SetupInfoTemp.AInTopPos12
                AInLbl12.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor12)
                AInLbl12.Visible = True

                If SetupInfoTemp.AinValueFontSize12 = 0 Then
                    SetupInfoTemp.AinValueFontSize12 = AinValueLbl12.Font.Size
                End If
                AinValueLbl12.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize12))
                AinValueLbl12.Left = SetupInfoTemp.AinValueLeftPos12
                AinValueLbl12.Top = SetupInfoTemp.AinValueTopPos12
                AinValueLbl12.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor12)
                AinValueLbl12.Visible = True

                If SetupInfoTemp.AinUnitFontSize12 = 0 Then
                    SetupInfoTemp.AinUnitFontSize12 = UnitLbl12.Font.Size
                End If
                UnitLbl12.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize12))
                UnitLbl12.Left = SetupInfoTemp.AinUnitLeftPos12
                UnitLbl12.Top = SetupInfoTemp.AinUnitTopPos12
                UnitLbl12.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor12)
                UnitLbl12.Visible = True
            End If
            ' Fallback trace for this slot: if AInFontSize13 is 0 and the label currently uses
            ' 9.75 points, the field becomes 9.75, and CInt gives 10 points for the new font.
            If SetupInfoTemp.SlotCkBx13 = True Then
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos13, SetupInfoTemp.AInTopPos13, "AInLbl13")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos13, SetupInfoTemp.AinValueTopPos13, "AinValueLbl13")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos13, SetupInfoTemp.AinUnitTopPos13, "UnitLbl13")

                If SetupInfoTemp.AInFontSize13 = 0 Then
                    SetupInfoTemp.AInFontSize13 = AInLbl13.Font.Size
                End If
                AInLbl13.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize13))
                AInLbl13.Left = SetupInfoTemp.AInLeftPos13
                AInLbl13.Top = SetupInfoTemp.AInTopPos13
                AInLbl13.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor13)
                AInLbl13.Visible = True

                If SetupInfoTemp.AinValueFontSize13 = 0 Then
                    SetupInfoTemp.AinValueFontSize13 = AinValueLbl13.Font.Size
                End If
                AinValueLbl13.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize13))
                AinValueLbl13.Left = SetupInfoTemp.AinValueLeftPos13
                AinValueLbl13.Top = SetupInfoTemp.AinValueTopPos13
                AinValueLbl13.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor13)
                AinValueLbl13.Visible = True

                If SetupInfoTemp.AinUnitFontSize13 = 0 Then
                    SetupInfoTemp.AinUnitFontSize13 = UnitLbl13.Font.Size
                End If
                UnitLbl13.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize13))
                UnitLbl13.Left = SetupInfoTemp.AinUnitLeftPos13
                UnitLbl13.Top = SetupInfoTemp.AinUnitTopPos13
                UnitLbl13.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor13)
                UnitLbl13.Visible = True
            End If
            ' Positions are applied as stored after validation, with no overlap check in this
            ' method. Two slots saved at the same coordinates would be drawn on top of each other.
            If SetupInfoTemp.SlotCkBx14 = True Then
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos14, SetupInfoTemp.AInTopPos14, "AInLbl14")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos14, SetupInfoTemp.AinValueTopPos14, "AinValueLbl14")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos14, SetupInfoTemp.AinUnitTopPos14, "UnitLbl14")

                If SetupInfoTemp.AInFontSize14 = 0 Then
                    SetupInfoTemp.AInFontSize14 = AInLbl14.Font.Size
                End If
                AInLbl14.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize14))
                AInLbl14.Left = SetupInfoTemp.AInLeftPos14
                AInLbl14.Top = SetupInfoTemp.AInTopPos14
                AInLbl14.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor14)
                AInLbl14.Visible = True

                If SetupInfoTemp.AinValueFontSize14 = 0 Then
                    SetupInfoTemp.AinValueFontSize14 = AinValueLbl14.Font.Size
                End If
                AinValueLbl14.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize14))
                AinValueLbl14.Left = SetupInfoTemp.AinValueLeftPos14
                AinValueLbl14.Top = SetupInfoTemp.AinValueTopPos14
                AinValueLbl14.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor14)
                AinValueLbl14.Visible = True

                If SetupInfoTemp.AinUnitFontSize14 = 0 Then
                    SetupInfoTemp.AinUnitFontSize14 = UnitLbl14.Font.Size
                End If
                UnitLbl14.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize14))
                UnitLbl14.Left = SetupInfoTemp.AinUnitLeftPos14
                UnitLbl14.Top = SetupInfoTemp.AinUnitTopPos14
                UnitLbl14.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor14)
                UnitLbl14.Visible = True
            End If

            'Second Array Row
            If SetupInfoTemp.SlotCkBx21 = True Then
                ' The first digit of each suffix is the array row named in the comments, from 1 to
                ' 6. The second digit is the position within that row, from 1 to 4, giving 24
                ' slots.
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos21, SetupInfoTemp.AInTopPos21, "AInLbl21")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos21, SetupInfoTemp.AinValueTopPos21, "AinValueLbl21")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos21, SetupInfoTemp.AinUnitTopPos21, "UnitLbl21")

                If SetupInfoTemp.AInFontSize21 = 0 Then
                    SetupInfoTemp.AInFontSize21 = AInLbl21.Font.Size
                End If
                AInLbl21.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize21))
                AInLbl21.Left = SetupInfoTemp.AInLeftPos21
                AInLbl21.Top = SetupInfoTemp.AInTopPos21
                AInLbl21.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor21)
                AInLbl21.Visible = True

                If SetupInfoTemp.AinValueFontSize21 = 0 Then
                    SetupInfoTemp.AinValueFontSize21 = AinValueLbl21.Font.Size
                End If
                AinValueLbl21.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize21))
                AinValueLbl21.Left = SetupInfoTemp.AinValueLeftPos21
                AinValueLbl21.Top = SetupInfoTemp.AinValueTopPos21
                AinValueLbl21.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor21)
                AinValueLbl21.Visible = True

                If SetupInfoTemp.AinUnitFontSize21 = 0 Then
                    SetupInfoTemp.AinUnitFontSize21 = UnitLbl21.Font.Size
                End If
                UnitLbl21.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize21))
                UnitLbl21.Left = SetupInfoTemp.AinUnitLeftPos21
                UnitLbl21.Top = SetupInfoTemp.AinUnitTopPos21
                UnitLbl21.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor21)
                UnitLbl21.Visible = True
            End If
            ' Because the fallback writes the measured size back into the setup object, running
            ' this code a second time with the same setup object finds a non-zero size and skips
            ' the fallback. The label then keeps the size recorded the first time.
            If SetupInfoTemp.SlotCkBx22 = True Then
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos22, SetupInfoTemp.AInTopPos22, "AInLbl22")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos22, SetupInfoTemp.AinValueTopPos22, "AinValueLbl22")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos22, SetupInfoTemp.AinUnitTopPos22, "UnitLbl22")

                If SetupInfoTemp.AInFontSize22 = 0 Then
                    SetupInfoTemp.AInFontSize22 = AInLbl22.Font.Size
                End If
                AInLbl22.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize22))
                AInLbl22.Left = SetupInfoTemp.AInLeftPos22
                AInLbl22.Top = SetupInfoTemp.AInTopPos22
                AInLbl22.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor22)
                AInLbl22.Visible = True

                If SetupInfoTemp.AinValueFontSize22 = 0 Then
                    SetupInfoTemp.AinValueFontSize22 = AinValueLbl22.Font.Size
                End If
                AinValueLbl22.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize22))
                AinValueLbl22.Left = SetupInfoTemp.AinValueLeftPos22
                AinValueLbl22.Top = SetupInfoTemp.AinValueTopPos22
                AinValueLbl22.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor22)
                AinValueLbl22.Visible = True

                If SetupInfoTemp.AinUnitFontSize22 = 0 Then
                    SetupInfoTemp.AinUnitFontSize22 = UnitLbl22.Font.Size
                End If
                UnitLbl22.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize22))
                UnitLbl22.Left = SetupInfoTemp.AinUnitLeftPos22
                UnitLbl22.Top = SetupInfoTemp.AinUnitTopPos22
                UnitLbl22.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor22)
                UnitLbl22.Visible = True
            End If
            ' Font is set before Left, Top and Visible. The label's font is therefore in place by
            ' the time the extent loop further down reads each visible label's Width and Height.
            If SetupInfoTemp.SlotCkBx23 = True Then
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos23, SetupInfoTemp.AInTopPos23, "AInLbl23")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos23, SetupInfoTemp.AinValueTopPos23, "AinValueLbl23")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos23, SetupInfoTemp.AinUnitTopPos23, "UnitLbl23")

                If SetupInfoTemp.AInFontSize23 = 0 Then
                    SetupInfoTemp.AInFontSize23 = AInLbl23.Font.Size
                End If
                AInLbl23.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize23))
                AInLbl23.Left = SetupInfoTemp.AInLeftPos23
                AInLbl23.Top = SetupInfoTemp.AInTopPos23
                AInLbl23.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor23)
                AInLbl23.Visible = True

                If SetupInfoTemp.AinValueFontSize23 = 0 Then
                    SetupInfoTemp.AinValueFontSize23 = AinValueLbl23.Font.Size
                End If
                AinValueLbl23.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize23))
                AinValueLbl23.Left = SetupInfoTemp.AinValueLeftPos23
                AinValueLbl23.Top = SetupInfoTemp.AinValueTopPos23
                AinValueLbl23.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor23)
                AinValueLbl23.Visible = True

                If SetupInfoTemp.AinUnitFontSize23 = 0 Then
                    SetupInfoTemp.AinUnitFontSize23 = UnitLbl23.Font.Size
                End If
                UnitLbl23.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize23))
                UnitLbl23.Left = SetupInfoTemp.AinUnitLeftPos23
                UnitLbl23.Top = SetupInfoTemp.AinUnitTopPos23
                UnitLbl23.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor23)
                UnitLbl23.Visible = True
            End If
            ' Slot 24 closes the second row. The same three conversions of AInColor24 colour the
            ' name, value and unit labels.
            If SetupInfoTemp.SlotCkBx24 = True Then
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos24, SetupInfoTemp.AInTopPos24, "AInLbl24")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos24, SetupInfoTemp.AinValueTopPos24, "AinValueLbl24")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos24, SetupInfoTemp.AinUnitTopPos24, "UnitLbl24")

                If SetupInfoTemp.AInFontSize24 = 0 Then
                    SetupInfoTemp.AInFontSize24 = AInLbl24.Font.Size
                End If
                AInLbl24.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize24))
                AInLbl24.Left = SetupInfoTemp.AInLeftPos24
                AInLbl24.Top = SetupInfoTemp.AInTopPos24
                AInLbl24.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor24)
                AInLbl24.Visible = True

                If SetupInfoTemp.AinValueFontSize24 = 0 Then
                    SetupInfoTemp.AinValueFontSize24 = AinValueLbl24.Font.Size
                End If
                AinValueLbl24.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize24))
                AinValueLbl24.Left = SetupInfoTemp.AinValueLeftPos24
                AinValueLbl24.Top = SetupInfoTemp.AinValueTopPos24
                AinValueLbl24.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor24)
                AinValueLbl24.Visible = True

                If SetupInfoTemp.AinUnitFontSize24 = 0 Then
                    SetupInfoTemp.AinUnitFontSize24 = UnitLbl24.Font.Size
                End If
                UnitLbl24.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize24))
                UnitLbl24.Left = SetupInfoTemp.AinUnitLeftPos24
                UnitLbl24.Top = SetupInfoTemp.AinUnitTopPos24
                UnitLbl24.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor24)
                UnitLbl24.Visible = True
            End If

            'Third Array Row
            If SetupInfoTemp.SlotCkBx31 = True Then
                ' The name strings passed here must match the control names exactly, "AInLbl31",
                ' "AinValueLbl31" and "UnitLbl31". Note the differing capitalisation of the value
                ' label's prefix.
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos31, SetupInfoTemp.AInTopPos31, "AInLbl31")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos31, SetupInfoTemp.AinValueTopPos31, "AinValueLbl31")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos31, SetupInfoTemp.AinUnitTopPos31, "UnitLbl31")

                If SetupInfoTemp.AInFontSize31 = 0 Then
                    SetupInfoTemp.AInFontSize31 = AInLbl31.Font.Size
                End If
                AInLbl31.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize31))
                AInLbl31.Left = SetupInfoTemp.AInLeftPos31
                AInLbl31.Top = SetupInfoTemp.AInTopPos31
                AInLbl31.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor31)
                AInLbl31.Visible = True

                If SetupInfoTemp.AinValueFontSize31 = 0 Then
                    SetupInfoTemp.AinValueFontSize31 = AinValueLbl31.Font.Size
                End If
                AinValueLbl31.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize31))
                AinValueLbl31.Left = SetupInfoTemp.AinValueLeftPos31
                AinValueLbl31.Top = SetupInfoTemp.AinValueTopPos31
                AinValueLbl31.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor31)
                AinValueLbl31.Visible = True

                If SetupInfoTemp.AinUnitFontSize31 = 0 Then
                    SetupInfoTemp.AinUnitFontSize31 = UnitLbl31.Font.Size
                End If
                UnitLbl31.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize31))
                UnitLbl31.Left = SetupInfoTemp.AinUnitLeftPos31
                UnitLbl31.Top = SetupInfoTemp.AinUnitTopPos31
                UnitLbl31.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor31)
                UnitLbl31.Visible = True
            End If
            ' Value labels get font, position, colour and visibility here but no text. Their text
            ' is not set anywhere in this method.
            If SetupInfoTemp.SlotCkBx32 = True Then
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos32, SetupInfoTemp.AInTopPos32, "AInLbl32")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos32, SetupInfoTemp.AinValueTopPos32, "AinValueLbl32")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos32, SetupInfoTemp.AinUnitTopPos32, "UnitLbl32")

                If SetupInfoTemp.AInFontSize32 = 0 Then
                    SetupInfoTemp.AInFontSize32 = AInLbl32.Font.Size
                End If
                AInLbl32.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize32))
                AInLbl32.Left = SetupInfoTemp.AInLeftPos32
                AInLbl32.Top = SetupInfoTemp.AInTopPos32
                AInLbl32.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor32)
                AInLbl32.Visible = True

                If SetupInfoTemp.AinValueFontSize32 = 0 Then
                    SetupInfoTemp.AinValueFontSize32 = AinValueLbl32.Font.Size
                End If
                AinValueLbl32.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize32))
                AinValueLbl32.Left = SetupInfoTemp.AinValueLeftPos32
                AinValueLbl32.Top = SetupInfoTemp.AinValueTopPos32
                AinValueLbl32.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor32)
                AinValueLbl32.Visible = True

                If SetupInfoTemp.AinUnitFontSize32 = 0 Then
                    SetupInfoTemp.AinUnitFontSize32 = UnitLbl32.Font.Size
                End If
                UnitLbl32.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize32))
                UnitLbl32.Left = SetupInfoTemp.AinUnitLeftPos32
                UnitLbl32.Top = SetupInfoTemp.AinUnitTopPos32
                UnitLbl32.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor32)
                UnitLbl32.Visible = True
            End If
            ' CInt throws OverflowException for a stored size beyond the Integer range. That
            ' exception is caught by the outer Catch, so the remaining slots, the title label and
            ' the resizing steps are skipped for this load, and the outer Catch reports it.
            If SetupInfoTemp.SlotCkBx33 = True Then
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos33, SetupInfoTemp.AInTopPos33, "AInLbl33")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos33, SetupInfoTemp.AinValueTopPos33, "AinValueLbl33")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos33, SetupInfoTemp.AinUnitTopPos33, "UnitLbl33")

                If SetupInfoTemp.AInFontSize33 = 0 Then
                    SetupInfoTemp.AInFontSize33 = AInLbl33.Font.Size
                End If
                AInLbl33.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize33))
                AInLbl33.Left = SetupInfoTemp.AInLeftPos33
                AInLbl33.Top = SetupInfoTemp.AInTopPos33
                AInLbl33.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor33)
                AInLbl33.Visible = True

                If SetupInfoTemp.AinValueFontSize33 = 0 Then
                    SetupInfoTemp.AinValueFontSize33 = AinValueLbl33.Font.Size
                End If
                AinValueLbl33.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize33))
                AinValueLbl33.Left = SetupInfoTemp.AinValueLeftPos33
                AinValueLbl33.Top = SetupInfoTemp.AinValueTopPos33
                AinValueLbl33.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor33)
                AinValueLbl33.Visible = True

                If SetupInfoTemp.AinUnitFontSize33 = 0 Then
                    SetupInfoTemp.AinUnitFontSize33 = UnitLbl33.Font.Size
                End If
                UnitLbl33.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize33))
                UnitLbl33.Left = SetupInfoTemp.AinUnitLeftPos33
                UnitLbl33.Top = SetupInfoTemp.AinUnitTopPos33
                UnitLbl33.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor33)
                UnitLbl33.Visible = True
            End If
            ' Only an exact 0 triggers the fallback. A stored 0.4 is not 0, so CInt turns it into
            ' 0 points. The font constructor rejects a size of zero or less with
            ' ArgumentException, which lands in the outer Catch and abandons the remaining setup.
            If SetupInfoTemp.SlotCkBx34 = True Then
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos34, SetupInfoTemp.AInTopPos34, "AInLbl34")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos34, SetupInfoTemp.AinValueTopPos34, "AinValueLbl34")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos34, SetupInfoTemp.AinUnitTopPos34, "UnitLbl34")

                If SetupInfoTemp.AInFontSize34 = 0 Then
                    SetupInfoTemp.AInFontSize34 = AInLbl34.Font.Size
                End If
                AInLbl34.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize34))
                AInLbl34.Left = SetupInfoTemp.AInLeftPos34
                AInLbl34.Top = SetupInfoTemp.AInTopPos34
                AInLbl34.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor34)
                AInLbl34.Visible = True

                If SetupInfoTemp.AinValueFontSize34 = 0 Then
                    SetupInfoTemp.AinValueFontSize34 = AinValueLbl34.Font.Size
                End If
                AinValueLbl34.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize34))
                AinValueLbl34.Left = SetupInfoTemp.AinValueLeftPos34
                AinValueLbl34.Top = SetupInfoTemp.AinValueTopPos34
                AinValueLbl34.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor34)
                AinValueLbl34.Visible = True

                If SetupInfoTemp.AinUnitFontSize34 = 0 Then
                    SetupInfoTemp.AinUnitFontSize34 = UnitLbl34.Font.Size
                End If
                UnitLbl34.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize34))
                UnitLbl34.Left = SetupInfoTemp.AinUnitLeftPos34
                UnitLbl34.Top = SetupInfoTemp.AinUnitTopPos34
                UnitLbl34.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor34)
                UnitLbl34.Visible = True
            End If

            'Fourth Array Row
            If SetupInfoTemp.SlotCkBx41 = True Then
                ' Fourth row, first slot. Enabling slot 41 on its own shows only its own three
                ' labels. No slot's flag affects another slot's visibility.
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos41, SetupInfoTemp.AInTopPos41, "AInLbl41")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos41, SetupInfoTemp.AinValueTopPos41, "AinValueLbl41")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos41, SetupInfoTemp.AinUnitTopPos41, "UnitLbl41")

                If SetupInfoTemp.AInFontSize41 = 0 Then
                    SetupInfoTemp.AInFontSize41 = AInLbl41.Font.Size
                End If
                AInLbl41.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize41))
                AInLbl41.Left = SetupInfoTemp.AInLeftPos41
                AInLbl41.Top = SetupInfoTemp.AInTopPos41
                AInLbl41.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor41)
                AInLbl41.Visible = True

                If SetupInfoTemp.AinValueFontSize41 = 0 Then
                    SetupInfoTemp.AinValueFontSize41 = AinValueLbl41.Font.Size
                End If
                AinValueLbl41.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize41))
                AinValueLbl41.Left = SetupInfoTemp.AinValueLeftPos41
                AinValueLbl41.Top = SetupInfoTemp.AinValueTopPos41
                AinValueLbl41.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor41)
                AinValueLbl41.Visible = True

                If SetupInfoTemp.AinUnitFontSize41 = 0 Then
                    SetupInfoTemp.AinUnitFontSize41 = UnitLbl41.Font.Size
                End If
                UnitLbl41.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize41))
                UnitLbl41.Left = SetupInfoTemp.AinUnitLeftPos41
                UnitLbl41.Top = SetupInfoTemp.AinUnitTopPos41
                UnitLbl41.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor41)
                UnitLbl41.Visible = True
            End If
            ' From slot 42 onward the blocks follow the same rules as slot 11: validate three
            ' positions, fall back on zero sizes, build rounded regular fonts, and share one slot
            ' colour.
            If SetupInfoTemp.SlotCkBx42 = True Then
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos42, SetupInfoTemp.AInTopPos42, "AInLbl42")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos42, SetupInfoTemp.AinValueTopPos42, "AinValueLbl42")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos42, SetupInfoTemp.AinUnitTopPos42, "UnitLbl42")

                If SetupInfoTemp.AInFontSize42 = 0 Then
                    SetupInfoTemp.AInFontSize42 = AInLbl42.Font.Size
                End If
                AInLbl42.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize42))
                AInLbl42.Left = SetupInfoTemp.AInLeftPos42
                AInLbl42.Top = SetupInfoTemp.AInTopPos42
                AInLbl42.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor42)
                AInLbl42.Visible = True

                If SetupInfoTemp.AinValueFontSize42 = 0 Then
                    SetupInfoTemp.AinValueFontSize42 = AinValueLbl42.Font.Size
                End If
                AinValueLbl42.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize42))
                AinValueLbl42.Left = SetupInfoTemp.AinValueLeftPos42
                AinValueLbl42.Top = SetupInfoTemp.AinValueTopPos42
                AinValueLbl42.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor42)
                AinValueLbl42.Visible = True

                If SetupInfoTemp.AinUnitFontSize42 = 0 Then
                    SetupInfoTemp.AinUnitFontSize42 = UnitLbl42.Font.Size
                End If
                UnitLbl42.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize42))
                UnitLbl42.Left = SetupInfoTemp.AinUnitLeftPos42
                UnitLbl42.Top = SetupInfoTemp.AinUnitTopPos42
                UnitLbl42.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor42)
                UnitLbl42.Visible = True
            End If
            ' If slot 43's saved positions put its labels beyond the current window edge, the
            ' extent loop below raises minWidth or minHeight to cover them. Auto-scroll lets the
            ' operator reach them until the window grows.
            If SetupInfoTemp.SlotCkBx43 = True Then
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos43, SetupInfoTemp.AInTopPos43, "AInLbl43")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos43, SetupInfoTemp.AinValueTopPos43, "AinValueLbl43")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos43, SetupInfoTemp.AinUnitTopPos43, "UnitLbl43")

                If SetupInfoTemp.AInFontSize43 = 0 Then
                    SetupInfoTemp.AInFontSize43 = AInLbl43.Font.Size
                End If
                AInLbl43.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize43))
                AInLbl43.Left = SetupInfoTemp.AInLeftPos43
                AInLbl43.Top = SetupInfoTemp.AInTopPos43
                AInLbl43.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor43)
                AInLbl43.Visible = True

                If SetupInfoTemp.AinValueFontSize43 = 0 Then
                    SetupInfoTemp.AinValueFontSize43 = AinValueLbl43.Font.Size
                End If
                AinValueLbl43.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize43))
                AinValueLbl43.Left = SetupInfoTemp.AinValueLeftPos43
                AinValueLbl43.Top = SetupInfoTemp.AinValueTopPos43
                AinValueLbl43.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor43)
                AinValueLbl43.Visible = True

                If SetupInfoTemp.AinUnitFontSize43 = 0 Then
                    SetupInfoTemp.AinUnitFontSize43 = UnitLbl43.Font.Size
                End If
                UnitLbl43.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize43))
                UnitLbl43.Left = SetupInfoTemp.AinUnitLeftPos43
                UnitLbl43.Top = SetupInfoTemp.AinUnitTopPos43
                UnitLbl43.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor43)
                UnitLbl43.Visible = True
            End If
            ' Slot 44 is the last of the fourth row. Its labels become part of the extent
            ' measurement only when SlotCkBx44 is true, because the measurement loop skips hidden
            ' labels.
            If SetupInfoTemp.SlotCkBx44 = True Then
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos44, SetupInfoTemp.AInTopPos44, "AInLbl44")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos44, SetupInfoTemp.AinValueTopPos44, "AinValueLbl44")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos44, SetupInfoTemp.AinUnitTopPos44, "UnitLbl44")

                If SetupInfoTemp.AInFontSize44 = 0 Then
                    SetupInfoTemp.AInFontSize44 = AInLbl44.Font.Size
                End If
                AInLbl44.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize44))
                AInLbl44.Left = SetupInfoTemp.AInLeftPos44
                AInLbl44.Top = SetupInfoTemp.AInTopPos44
                AInLbl44.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor44)
                AInLbl44.Visible = True

                If SetupInfoTemp.AinValueFontSize44 = 0 Then
                    SetupInfoTemp.AinValueFontSize44 = AinValueLbl44.Font.Size
                End If
                AinValueLbl44.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize44))
                AinValueLbl44.Left = SetupInfoTemp.AinValueLeftPos44
                AinValueLbl44.Top = SetupInfoTemp.AinValueTopPos44
                AinValueLbl44.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor44)
                AinValueLbl44.Visible = True

                If SetupInfoTemp.AinUnitFontSize44 = 0 Then
                    SetupInfoTemp.AinUnitFontSize44 = UnitLbl44.Font.Size
                End If
                UnitLbl44.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize44))
                UnitLbl44.Left = SetupInfoTemp.AinUnitLeftPos44
                UnitLbl44.Top = SetupInfoTemp.AinUnitTopPos44
                UnitLbl44.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor44)
                UnitLbl44.Visible = True
            End If

            'Fifth Array Row
            If SetupInfoTemp.SlotCkBx51 = True Then
                ' Fifth row. As with every slot, the three ValidateSavedPosition calls for this
                ' slot finish before any of its coordinates is read into a label.
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos51, SetupInfoTemp.AInTopPos51, "AInLbl51")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos51, SetupInfoTemp.AinValueTopPos51, "AinValueLbl51")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos51, SetupInfoTemp.AinUnitTopPos51, "UnitLbl51")

                If SetupInfoTemp.AInFontSize51 = 0 Then
                    SetupInfoTemp.AInFontSize51 = AInLbl51.Font.Size
                End If
                AInLbl51.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize51))
                AInLbl51.Left = SetupInfoTemp.AInLeftPos51
                AInLbl51.Top = SetupInfoTemp.AInTopPos51
                AInLbl51.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor51)
                AInLbl51.Visible = True

                If SetupInfoTemp.AinValueFontSize51 = 0 Then
                    SetupInfoTemp.AinValueFontSize51 = AinValueLbl51.Font.Size
                End If
                AinValueLbl51.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize51))
                AinValueLbl51.Left = SetupInfoTemp.AinValueLeftPos51
                AinValueLbl51.Top = SetupInfoTemp.AinValueTopPos51
                AinValueLbl51.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor51)
                AinValueLbl51.Visible = True

                If SetupInfoTemp.AinUnitFontSize51 = 0 Then
                    SetupInfoTemp.AinUnitFontSize51 = UnitLbl51.Font.Size
                End If
                UnitLbl51.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize51))
                UnitLbl51.Left = SetupInfoTemp.AinUnitLeftPos51
                UnitLbl51.Top = SetupInfoTemp.AinUnitTopPos51
                UnitLbl51.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor51)
                UnitLbl51.Visible = True
            End If
            ' Slot 52 keeps separate font-size fields for name, value and unit. A zero in one
            ' field falls back for that label only.
            If SetupInfoTemp.SlotCkBx52 = True Then
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos52, SetupInfoTemp.AInTopPos52, "AInLbl52")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos52, SetupInfoTemp.AinValueTopPos52, "AinValueLbl52")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos52, SetupInfoTemp.AinUnitTopPos52, "UnitLbl52")

                If SetupInfoTemp.AInFontSize52 = 0 Then
                    SetupInfoTemp.AInFontSize52 = AInLbl52.Font.Size
                End If
                AInLbl52.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize52))
                AInLbl52.Left = SetupInfoTemp.AInLeftPos52
                AInLbl52.Top = SetupInfoTemp.AInTopPos52
                AInLbl52.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor52)
                AInLbl52.Visible = True

                If SetupInfoTemp.AinValueFontSize52 = 0 Then
                    SetupInfoTemp.AinValueFontSize52 = AinValueLbl52.Font.Size
                End If
                AinValueLbl52.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize52))
                AinValueLbl52.Left = SetupInfoTemp.AinValueLeftPos52
                AinValueLbl52.Top = SetupInfoTemp.AinValueTopPos52
                AinValueLbl52.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor52)
                AinValueLbl52.Visible = True

                If SetupInfoTemp.AinUnitFontSize52 = 0 Then
                    SetupInfoTemp.AinUnitFontSize52 = UnitLbl52.Font.Size
                End If
                UnitLbl52.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize52))
                UnitLbl52.Left = SetupInfoTemp.AinUnitLeftPos52
                UnitLbl52.Top = SetupInfoTemp.AinUnitTopPos52
                UnitLbl52.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor52)
                UnitLbl52.Visible = True
            End If
            ' A slot's colour field is read only when the slot is enabled. A disabled slot's
            ' colour string is never passed to the converter.
            If SetupInfoTemp.SlotCkBx53 = True Then
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos53, SetupInfoTemp.AInTopPos53, "AInLbl53")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos53, SetupInfoTemp.AinValueTopPos53, "AinValueLbl53")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos53, SetupInfoTemp.AinUnitTopPos53, "UnitLbl53")

                If SetupInfoTemp.AInFontSize53 = 0 Then
                    SetupInfoTemp.AInFontSize53 = AInLbl53.Font.Size
                End If
                AInLbl53.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize53))
                AInLbl53.Left = SetupInfoTemp.AInLeftPos53
                AInLbl53.Top = SetupInfoTemp.AInTopPos53
                AInLbl53.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor53)
                AInLbl53.Visible = True

                If SetupInfoTemp.AinValueFontSize53 = 0 Then
                    SetupInfoTemp.AinValueFontSize53 = AinValueLbl53.Font.Size
                End If
                AinValueLbl53.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize53))
                AinValueLbl53.Left = SetupInfoTemp.AinValueLeftPos53
                AinValueLbl53.Top = SetupInfoTemp.AinValueTopPos53
                AinValueLbl53.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor53)
                AinValueLbl53.Visible = True

                If SetupInfoTemp.AinUnitFontSize53 = 0 Then
                    SetupInfoTemp.AinUnitFontSize53 = UnitLbl53.Font.Size
                End If
                UnitLbl53.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize53))
                UnitLbl53.Left = SetupInfoTemp.AinUnitLeftPos53
                UnitLbl53.Top = SetupInfoTemp.AinUnitTopPos53
                UnitLbl53.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor53)
                UnitLbl53.Visible = True
            End If
            ' End of the fifth row. Four slots per row times six rows gives the 24 enable flags
            ' checked in this method.
            If SetupInfoTemp.SlotCkBx54 = True Then
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos54, SetupInfoTemp.AInTopPos54, "AInLbl54")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos54, SetupInfoTemp.AinValueTopPos54, "AinValueLbl54")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos54, SetupInfoTemp.AinUnitTopPos54, "UnitLbl54")

                If SetupInfoTemp.AInFontSize54 = 0 Then
                    SetupInfoTemp.AInFontSize54 = AInLbl54.Font.Size
                End If
                AInLbl54.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize54))
                AInLbl54.Left = SetupInfoTemp.AInLeftPos54
                AInLbl54.Top = SetupInfoTemp.AInTopPos54
                AInLbl54.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor54)
                AInLbl54.Visible = True

                If SetupInfoTemp.AinValueFontSize54 = 0 Then
                    SetupInfoTemp.AinValueFontSize54 = AinValueLbl54.Font.Size
                End If
                AinValueLbl54.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize54))
                AinValueLbl54.Left = SetupInfoTemp.AinValueLeftPos54
                AinValueLbl54.Top = SetupInfoTemp.AinValueTopPos54
                AinValueLbl54.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor54)
                AinValueLbl54.Visible = True

                If SetupInfoTemp.AinUnitFontSize54 = 0 Then
                    SetupInfoTemp.AinUnitFontSize54 = UnitLbl54.Font.Size
                End If
                UnitLbl54.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize54))
                UnitLbl54.Left = SetupInfoTemp.AinUnitLeftPos54
                UnitLbl54.Top = SetupInfoTemp.AinUnitTopPos54
                UnitLbl54.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor54)
                UnitLbl54.Visible = True
            End If

            'Sixth Array Row
            If SetupInfoTemp.SlotCkBx61 = True Then
                ' Sixth row, first slot. The blank line before this block's End If has no effect
                ' on behaviour.
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos61, SetupInfoTemp.AInTopPos61, "AInLbl61")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos61, SetupInfoTemp.AinValueTopPos61, "AinValueLbl61")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos61, SetupInfoTemp.AinUnitTopPos61, "UnitLbl61")

                If SetupInfoTemp.AInFontSize61 = 0 Then
                    SetupInfoTemp.AInFontSize61 = AInLbl61.Font.Size
                End If
                AInLbl61.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize61))
                AInLbl61.Left = SetupInfoTemp.AInLeftPos61
                AInLbl61.Top = SetupInfoTemp.AInTopPos61
                AInLbl61.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor61)
                AInLbl61.Visible = True

                If SetupInfoTemp.AinValueFontSize61 = 0 Then
                    SetupInfoTemp.AinValueFontSize61 = AinValueLbl61.Font.Size
                End If
                AinValueLbl61.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize61))
                AinValueLbl61.Left = SetupInfoTemp.AinValueLeftPos61
                AinValueLbl61.Top = SetupInfoTemp.AinValueTopPos61
                AinValueLbl61.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor61)
                AinValueLbl61.Visible = True

                If SetupInfoTemp.AinUnitFontSize61 = 0 Then
                    SetupInfoTemp.AinUnitFontSize61 = UnitLbl61.Font.Size
                End If
                UnitLbl61.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize61))
                UnitLbl61.Left = SetupInfoTemp.AinUnitLeftPos61
                UnitLbl61.Top = SetupInfoTemp.AinUnitTopPos61
                UnitLbl61.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor61)
                UnitLbl61.Visible = True

            End If
            ' Slot 62 follows the same order: validate, fall back on zero size, set font, place,
            ' colour, show.
            If SetupInfoTemp.SlotCkBx62 = True Then
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos62, SetupInfoTemp.AInTopPos62, "AInLbl62")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos62, SetupInfoTemp.AinValueTopPos62, "AinValueLbl62")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos62, SetupInfoTemp.AinUnitTopPos62, "UnitLbl62")

                If SetupInfoTemp.AInFontSize62 = 0 Then
                    SetupInfoTemp.AInFontSize62 = AInLbl62.Font.Size
                End If
                AInLbl62.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize62))
                AInLbl62.Left = SetupInfoTemp.AInLeftPos62
                AInLbl62.Top = SetupInfoTemp.AInTopPos62
                AInLbl62.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor62)
                AInLbl62.Visible = True

                If SetupInfoTemp.AinValueFontSize62 = 0 Then
                    SetupInfoTemp.AinValueFontSize62 = AinValueLbl62.Font.Size
                End If
                AinValueLbl62.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize62))
                AinValueLbl62.Left = SetupInfoTemp.AinValueLeftPos62
                AinValueLbl62.Top = SetupInfoTemp.AinValueTopPos62
                AinValueLbl62.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor62)
                AinValueLbl62.Visible = True

                If SetupInfoTemp.AinUnitFontSize62 = 0 Then
                    SetupInfoTemp.AinUnitFontSize62 = UnitLbl62.Font.Size
                End If
                UnitLbl62.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize62))
                UnitLbl62.Left = SetupInfoTemp.AinUnitLeftPos62
                UnitLbl62.Top = SetupInfoTemp.AinUnitTopPos62
                UnitLbl62.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor62)
                UnitLbl62.Visible = True

            End If
            ' With slot 63 enabled, its labels become visible here. Their bounds then count toward
            ' minWidth and minHeight in the loop below.
            If SetupInfoTemp.SlotCkBx63 = True Then
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos63, SetupInfoTemp.AInTopPos63, "AInLbl63")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos63, SetupInfoTemp.AinValueTopPos63, "AinValueLbl63")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos63, SetupInfoTemp.AinUnitTopPos63, "UnitLbl63")

                If SetupInfoTemp.AInFontSize63 = 0 Then
                    SetupInfoTemp.AInFontSize63 = AInLbl63.Font.Size
                End If
                AInLbl63.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize63))
                AInLbl63.Left = SetupInfoTemp.AInLeftPos63
                AInLbl63.Top = SetupInfoTemp.AInTopPos63
                AInLbl63.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor63)
                AInLbl63.Visible = True

                If SetupInfoTemp.AinValueFontSize63 = 0 Then
                    SetupInfoTemp.AinValueFontSize63 = AinValueLbl63.Font.Size
                End If
                AinValueLbl63.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize63))
                AinValueLbl63.Left = SetupInfoTemp.AinValueLeftPos63
                AinValueLbl63.Top = SetupInfoTemp.AinValueTopPos63
                AinValueLbl63.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor63)
                AinValueLbl63.Visible = True

                If SetupInfoTemp.AinUnitFontSize63 = 0 Then
                    SetupInfoTemp.AinUnitFontSize63 = UnitLbl63.Font.Size
                End If
                UnitLbl63.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize63))
                UnitLbl63.Left = SetupInfoTemp.AinUnitLeftPos63
                UnitLbl63.Top = SetupInfoTemp.AinUnitTopPos63
                UnitLbl63.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor63)
                UnitLbl63.Visible = True
            End If
            ' Slot 64 is the last slot. After this block, the set of visible labels is final for
            ' the extent loop and the later window-sizing steps.
            If SetupInfoTemp.SlotCkBx64 = True Then
                ValidateSavedPosition(SetupInfoTemp.AInLeftPos64, SetupInfoTemp.AInTopPos64, "AInLbl64")
                ValidateSavedPosition(SetupInfoTemp.AinValueLeftPos64, SetupInfoTemp.AinValueTopPos64, "AinValueLbl64")
                ValidateSavedPosition(SetupInfoTemp.AinUnitLeftPos64, SetupInfoTemp.AinUnitTopPos64, "UnitLbl64")

                If SetupInfoTemp.AInFontSize64 = 0 Then
                    SetupInfoTemp.AInFontSize64 = AInLbl64.Font.Size
                End If
                AInLbl64.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AInFontSize64))
                AInLbl64.Left = SetupInfoTemp.AInLeftPos64
                AInLbl64.Top = SetupInfoTemp.AInTopPos64
                AInLbl64.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor64)
                AInLbl64.Visible = True

                If SetupInfoTemp.AinValueFontSize64 = 0 Then
                    SetupInfoTemp.AinValueFontSize64 = AinValueLbl64.Font.Size
                End If
                AinValueLbl64.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinValueFontSize64))
                AinValueLbl64.Left = SetupInfoTemp.AinValueLeftPos64
                AinValueLbl64.Top = SetupInfoTemp.AinValueTopPos64
                AinValueLbl64.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor64)
                AinValueLbl64.Visible = True

                If SetupInfoTemp.AinUnitFontSize64 = 0 Then
                    SetupInfoTemp.AinUnitFontSize64 = UnitLbl64.Font.Size
                End If
                UnitLbl64.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.AinUnitFontSize64))
                UnitLbl64.Left = SetupInfoTemp.AinUnitLeftPos64
                UnitLbl64.Top = SetupInfoTemp.AinUnitTopPos64
                UnitLbl64.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.AInColor64)
                UnitLbl64.Visible = True
            End If

            ' The title label gets the same zero-size fallback and integer rounding as the slot
            ' labels, but it is drawn bold. Its position is applied without a
            ' ValidateSavedPosition call.
            If SetupInfoTemp.WELVIMEXNameFontSize = 0 Then
                SetupInfoTemp.WELVIMEXNameFontSize = WELVIMEXNameLbl.Font.Size
            End If
            WELVIMEXNameLbl.Font = New Drawing.Font("Microsoft Sans Serif", CInt(SetupInfoTemp.WELVIMEXNameFontSize), Drawing.FontStyle.Bold)
            WELVIMEXNameLbl.Left = SetupInfoTemp.WELVIMEXNameLeftPos
            WELVIMEXNameLbl.Top = SetupInfoTemp.WELVIMEXNameTopPos
            ' Unlike the slot colours, which are always converted, the title colour is converted
            ' only when a colour string is stored. An empty or missing string leaves the themed
            ' foreground colour in place.
            If Not String.IsNullOrEmpty(SetupInfoTemp.WelvimexNameColor) Then
                WELVIMEXNameLbl.ForeColor = ConvertStringToColor.Convert(SetupInfoTemp.WelvimexNameColor)
            End If

            ' Calculate minWidth and minHeight from label positions
            Dim allLabels() As Label = {
                AInLbl11, AInLbl12, AInLbl13, AInLbl14, AInLbl21, AInLbl22, AInLbl23, AInLbl24,
                AInLbl31, AInLbl32, AInLbl33, AInLbl34, AInLbl41, AInLbl42, AInLbl43, AInLbl44,
                AInLbl51, AInLbl52, AInLbl53, AInLbl54, AInLbl61, AInLbl62, AInLbl63, AInLbl64,
                AinValueLbl11, AinValueLbl12, AinValueLbl13, AinValueLbl14, AinValueLbl21, AinValueLbl22, AinValueLbl23, AinValueLbl24,
                AinValueLbl31, AinValueLbl32, AinValueLbl33, AinValueLbl34, AinValueLbl41, AinValueLbl42, AinValueLbl43, AinValueLbl44,
                AinValueLbl51, AinValueLbl52, AinValueLbl53, AinValueLbl54, AinValueLbl61, AinValueLbl62, AinValueLbl63, AinValueLbl64,
                UnitLbl11, UnitLbl12, UnitLbl13, UnitLbl14, UnitLbl21, UnitLbl22, UnitLbl23, UnitLbl24,
                UnitLbl31, UnitLbl32, UnitLbl33, UnitLbl34, UnitLbl41, UnitLbl42, UnitLbl43, UnitLbl44,
                UnitLbl51, UnitLbl52, UnitLbl53, UnitLbl54, UnitLbl61, UnitLbl62, UnitLbl63, UnitLbl64,
                WELVIMEXNameLbl
            }

            ' The loop walks all 72 slot labels plus the title label and ignores hidden ones. It
            ' raises the minWidth and minHeight fields to the furthest right and bottom edges plus
            ' a 50-pixel margin. A label at Left 400 with Width 60 gives 510. If minWidth held
            ' 480, it becomes 510; if it held 600, it stays 600, because the fields only grow
            ' here.
            For Each lbl As Label In allLabels
                If lbl.Visible Then
                    ' Right edge plus margin is the distance from the form's left edge to 50
                    ' pixels past the label. Left 20 plus Width 110 plus 50 gives 180.
                    Dim rightEdge As Integer = lbl.Left + lbl.Width + 50
                    If rightEdge > minWidth Then minWidth = rightEdge
                    Dim bottomEdge As Integer = lbl.Top + lbl.Height + 50
                    If bottomEdge > minHeight Then minHeight = bottomEdge
                End If
            Next

            ' Apply labels FIRST, then recalculate minimum size based on label positions
            Try
                ' This is the second pass over the saved geometry, with the same condition as the
                ' first, now that labels have their real fonts and positions. The nested Try
                ' catches any failure here on its own. That failure leaves the first-pass size in
                ' effect and lets the steps after End Try still run.
                If SetupInfoTemp.AnalogFormTop IsNot Nothing And
                   (SetupInfoTemp.AnalogFormTop <> 0) Then
                    ' Calculate minimum size FIRST from label positions
                    Dim calcMinSize As Size = CalculateMinimumFormSizeFromCurrentPositions()

                    ' The saved size is raised to the measured minimum from the current label
                    ' positions. A saved 500 by 300 against a calculated 620 by 410 becomes 620 by
                    ' 410. A saved 800 by 600 against the same minimum stays 800 by 600.
                    Dim savedWidth As Integer = SetupInfoTemp.AnalogFormW
                    Dim savedHeight As Integer = SetupInfoTemp.AnalogFormH

                    ' Make sure saved size is at least as big as calculated minimum
                    If savedWidth < calcMinSize.Width Then savedWidth = calcMinSize.Width
                    If savedHeight < calcMinSize.Height Then savedHeight = calcMinSize.Height

                    ' The minimum again equals the restored size, now at least as large as the
                    ' labels require. This overrides the floor-based minimum set during the first
                    ' pass.
                    cachedMinimumSize = New Size(savedWidth, savedHeight)
                    MinimumSize = cachedMinimumSize

                    Width = savedWidth
                    Height = savedHeight
                    ' Position is applied after size, again taken straight from the saved values.
                    Left = SetupInfoTemp.AnalogFormLeft
                    Top = SetupInfoTemp.AnalogFormTop
                Else
                    ' With no usable saved geometry, meaning a Nothing or 0 saved top, the minimum
                    ' is derived from the labels by this method instead, and the window is not
                    ' moved or resized here.
                    RecalculateAndUpdateMinimumSize()
                End If
            Catch ex As Exception
            End Try

            ' This runs after either branch and after the inner Try, so it is reached even when
            ' the second sizing pass failed.
            SetInitialMinimumSize()

            ' Setting both scroll values and AutoScrollPosition to the origin makes the view start
            ' at the top-left. Label coordinates then appear where they were saved. This has its
            ' own Try so a failure here does not skip FinalizeFormLayout.
            Try
                HorizontalScroll.Value = 0
                VerticalScroll.Value = 0
                AutoScrollPosition = New Point(0, 0)
                ' The layout pass and repaint follow the scroll reset, so the first visible frame
                ' already reflects the origin scroll position and the final label placement.
                PerformLayout()
                Refresh()
            Catch ex As Exception
            End Try

            ' This is the last step inside the main Try. Any exception raised earlier in that
            ' block skips this call here, and the outer Catch calls it instead.
            FinalizeFormLayout()


        Catch ex As Exception
            MessageBox.Show("Analog input setup could not be fully applied: " & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Try
                SetInitialMinimumSize()
                FinalizeFormLayout()
            Catch
            End Try
        End Try


        ' Now hook context menu items AFTER ApplyTheme is complete (ApplyTheme can reset ContextMenuStrip)
        Me.ContextMenuStrip = ContextMenuStrip1
        ' Menu wiring sits outside the main Try, so the menu is attached even when initialisation
        ' threw partway. Items are found by their Name key, so a designer rename must match these
        ' strings.
        AddHandler ContextMenuStrip1.Items("EditMenu").Click, AddressOf EditMenu_Click
        AddHandler ContextMenuStrip1.Items("SaveMenu").Click, AddressOf SaveMenu_Click
        ' Each menu item reuses an existing click handler. Any control already using
        ' EditMenu_Click, SaveMenu_Click, FontMenu_Click or StartupMenu_Click shares exactly
        ' the behaviour of the menu entry.
        AddHandler ContextMenuStrip1.Items("FontMenu").Click, AddressOf FontMenu_Click
        AddHandler ContextMenuStrip1.Items("StartUpMenu").Click, AddressOf StartupMenu_Click

        ' Initial load is complete - allow saves now
        isInitialLoad = False

        ' Mark that the form is done loading (some resize events may still come after this)
        isLoaded = False
    End Sub


End Class
