Imports Profile.Data.RealTime
Imports Profile.Feature.Batch
Imports Profile.Feature.Batch.TaskManagement
Imports Profile.Model
Imports Profile.Utility.Email

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

#Region "Real-Time Chart Integration"

    ' Annotation mode state

#End Region

    ''' <summary>
    ''' Read-only view of _currentTrendSessionId; nothing outside the control can set the session id
    ''' through this property.
    ''' </summary>
    Public ReadOnly Property ActiveTrendSessionId As Integer
        Get
            Return _currentTrendSessionId
        End Get
    End Property

    Public ReadOnly Property IsChartRecording As Boolean
        Get
            Return _isChartRecording
        End Get
    End Property

#Region "Real-Time Chart Management"

    ' Initialize annotation system
    Public Sub InitializeAnnotations()
        ' Subscribe to chart click events with handle check
        If ChartManager IsNot Nothing Then
            ' Runs only when ChartManager already exists, so this must be called after the manager
            ' is assigned. Each call adds one more subscription, so calling it twice would open
            ' the text prompt twice for a single click.
            AddHandler ChartManager.ChartClicked, AddressOf ChartManager_ChartClicked
        End If
    End Sub

    ' Handle annotation placement when mouse is clicked on chart
    Private Sub ChartViewer_AnnotationClick(sender As Object, e As MouseEventArgs)
        ' Only add annotations when in annotation mode and left clicking
        If Not _annotationMode OrElse e.Button <> MouseButtons.Left Then Exit Sub

        ' Only left clicks made in annotation mode get this far, so the coordinate conversion and
        ' the text prompt never run for other buttons.
        Try
            ' Convert pixel coordinates to data coordinates
            Dim xValue As Double = 0
            Dim yValue As Double = 0

            ' The manager fills xValue and yValue by reference. On False the click is ignored
            ' before any prompt, so the operator is never asked for text at a point that has no
            ' data position.
            If Not ChartManager.ConvertPixelToDataCoordinates(e.X, e.Y, xValue, yValue) Then
                Exit Sub ' Invalid placement
            End If

            ' Simple input dialog for annotation text
            ' Using a simple input box - you could replace this with a custom dialog
            Dim txt As String = InputBox("Enter annotation text:", "Add Annotation")

            ' Validate and trim input
            If String.IsNullOrWhiteSpace(txt) Then Exit Sub ' User cancelled or empty input
            ' InputBox returns an empty string on Cancel, so cancel and blank entry both left
            ' above; trimming strips padding so the label holds only the typed text.
            txt = txt.Trim()
            If String.IsNullOrEmpty(txt) Then Exit Sub ' No valid text entered

            ' This path always draws a light yellow label with black 9-point Arial text, whereas
            ' the ChartClicked handler takes the font and text colour from the menu settings.
            ChartManager.AddAnnotation(txt, xValue, yValue,
                                       System.Drawing.Color.LightYellow, System.Drawing.Color.Black,
                                       "Arial", 9)

        Catch ex As Exception
            ' Any failure in conversion or in AddAnnotation is shown to the operator and the note
            ' is not added; the control keeps running.
            MessageBox.Show($"Failed to add annotation: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' Handle annotation placement when mouse is clicked on chart
    Private Sub ChartManager_ChartClicked(sender As Object, e As ChartClickEventArgs)
        ' Only add annotations when in annotation mode
        If Not _annotationMode Then Exit Sub

        ' The click event already carries data coordinates in e.XValue and e.YValue, so no pixel
        ' conversion is needed on this path.
        Try
            ' Simple input dialog for annotation text
            Dim txt As String = InputBox("Enter annotation text:", "Add Annotation")

            ' Validate and trim input
            If String.IsNullOrWhiteSpace(txt) Then Exit Sub
            ' Whitespace-only input has already exited, so the trimmed text always has at least
            ' one character.
            txt = txt.Trim()

            ' Use settings from AnnoFont and AnnoColor
            Dim labelColor As Color = Color.LightYellow
            Dim textColor As Color = Color.Black
            Dim fontName As String = "Arial"
            Dim fontSize As Integer = 9

            ' Parse AnnoFont
            If MainStartup.Menus.AnnoFont IsNot Nothing Then
                Try
                    ' FontConverter reads strings such as "Arial, 9.75pt" using the current
                    ' culture's list separator; a string it cannot parse throws, and the defaults
                    ' stay in place.
                    Dim fontConverter As New FontConverter()
                    Dim annoFont As Font = CType(fontConverter.ConvertFromString(MainStartup.Menus.AnnoFont), Font)
                    ' Only the family name and the size are passed on; other parts of the parsed
                    ' font, such as bold or italic, are not given to AddAnnotation.
                    fontName = annoFont.FontFamily.Name
                    ' CInt rounds half to even, so 9.75 becomes 10 and 8.5 becomes 8; the number
                    ' is in the font's own unit, points for a string like "Arial, 9.75pt".
                    fontSize = CInt(annoFont.Size)
                Catch
                    ' Use defaults if parsing fails
                End Try
            End If

            ' Parse AnnoColor
            If MainStartup.Menus.AnnoColor IsNot Nothing Then
                Try
                    ' The setting is converted with CInt and read as a packed ARGB integer, so its
                    ' top byte becomes the alpha. Only the text colour comes from it; the label
                    ' background stays light yellow. A value CInt cannot convert keeps black.
                    textColor = Color.FromArgb(CInt(MainStartup.Menus.AnnoColor))
                Catch
                    ' Use default if setting fails
                End Try
            End If

            ' Add annotation with ChartClickEventArgs values
            ChartManager.AddAnnotation(txt, e.XValue, e.YValue,
                                       labelColor, textColor,
                                       fontName, fontSize)

        Catch ex As Exception
            ' Errors from parsing the text or adding the note are reported to the operator and no
            ' annotation is added.
            MessageBox.Show($"Failed to add annotation: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
    Private Sub ClearTrendBtn_Click_1(sender As Object, e As EventArgs)
    End Sub

#Region "Chart Appearance Customization"

    ''' <summary>
    ''' Fills settings.SeriesColors from the string colours in setupInfo, keyed by the series label
    ''' the chart uses. Each value becomes a 0xRRGGBB integer with no alpha, the same form
    ''' SaveSeriesColorsToSetupInfo turns back into "#RRGGBB". The label strings and the Color,
    ''' AInColor and VarColor fields they pair with must match those in the save method, or a colour
    ''' changed on the chart will not reach the setup.
    ''' </summary>
    Private Sub InitializeSeriesColors(settings As ChartAppearanceSettings, setupInfo As SetupInfo)
        ' An exception anywhere stops the remaining assignments and is ignored; labels assigned
        ' before it keep their new values.
        Try
            '--- Here you must do as many of these as you have colors set for in the SetupInfo class.
            Dim parseColor As Func(Of String, Integer) =
                Function(colorStr As String)
                    ' Null or empty gives gray: Color.Gray is 128,128,128, so masking off the
                    ' alpha byte leaves 0x808080, which is 8421504.
                    If String.IsNullOrEmpty(colorStr) Then Return System.Drawing.Color.Gray.ToArgb() And &HFFFFFF
                    Try
                        ' FromHtml accepts "#RRGGBB" as well as known colour names such as "Red",
                        ' so a name stored in the setup still becomes a number here.
                        Dim drawingColor = ColorTranslator.FromHtml(colorStr)
                        ' Packs the three channels into one integer and drops alpha: "#FF8000"
                        ' gives R 255, G 128, B 0, so (255 << 16) Or (128 << 8) Or 0 = 0xFF8000,
                        ' which is 16744448.
                        Return (CInt(drawingColor.R) << 16) Or (CInt(drawingColor.G) << 8) Or CInt(drawingColor.B)
                    Catch
                        ' A string FromHtml rejects, such as "#GG0000", falls back to the same
                        ' gray instead of ending the whole mapping.
                        Return System.Drawing.Color.Gray.ToArgb() And &HFFFFFF
                    End Try
                End Function

            ' Setup slots Color1 to Color28 fill fixed labels in this order; changing a label here
            ' means changing the matching line in SaveSeriesColorsToSetupInfo.
            settings.SeriesColors("Zone 1") = parseColor(setupInfo.Color1)
            settings.SeriesColors("Zone 2") = parseColor(setupInfo.Color2)
            settings.SeriesColors("Zone 3") = parseColor(setupInfo.Color3)
            settings.SeriesColors("Zone 4") = parseColor(setupInfo.Color4)
            settings.SeriesColors("Zone 5") = parseColor(setupInfo.Color5)
            settings.SeriesColors("Zone 6") = parseColor(setupInfo.Color6)
            ' From Color9 the slots alternate heat and cool power, two per PID, so PID n uses
            ' Color(7+2n) for heat and Color(8+2n) for cool: PID 1 takes Color9 and Color10, PID 4
            ' takes Color15 and Color16.
            settings.SeriesColors("PID 1 Heat PWR") = parseColor(setupInfo.Color9)
            settings.SeriesColors("PID 1 Cool PWR") = parseColor(setupInfo.Color10)
            settings.SeriesColors("PID 2 Heat PWR") = parseColor(setupInfo.Color11)
            settings.SeriesColors("PID 2 Cool PWR") = parseColor(setupInfo.Color12)
            settings.SeriesColors("PID 3 Heat PWR") = parseColor(setupInfo.Color13)
            settings.SeriesColors("PID 3 Cool PWR") = parseColor(setupInfo.Color14)
            settings.SeriesColors("PID 4 Heat PWR") = parseColor(setupInfo.Color15)
            settings.SeriesColors("PID 4 Cool PWR") = parseColor(setupInfo.Color16)
            settings.SeriesColors("Current Setpoint") = parseColor(setupInfo.Color17)
            settings.SeriesColors("Limit 1") = parseColor(setupInfo.Color18)
            settings.SeriesColors("Limit 2") = parseColor(setupInfo.Color19)
            ' PID n setpoint uses Color(19+n), so PID 1 takes Color20 and PID 4 takes Color23.
            settings.SeriesColors("PID 1 Setpoint") = parseColor(setupInfo.Color20)
            settings.SeriesColors("PID 2 Setpoint") = parseColor(setupInfo.Color21)
            settings.SeriesColors("PID 3 Setpoint") = parseColor(setupInfo.Color22)
            settings.SeriesColors("PID 4 Setpoint") = parseColor(setupInfo.Color23)

            ' Add cascade PID setpoints array (25-28 - reused from analog inputs)
            settings.SeriesColors("PID 1 Current SP") = parseColor(setupInfo.Color25)
            settings.SeriesColors("PID 2 Current SP") = parseColor(setupInfo.Color26)
            settings.SeriesColors("PID 3 Current SP") = parseColor(setupInfo.Color27)
            settings.SeriesColors("PID 4 Current SP") = parseColor(setupInfo.Color28)

            settings.SeriesColors("Current Setpoint 2") = parseColor(setupInfo.Color24)
            settings.SeriesColors("High Band") = parseColor(setupInfo.Color7)
            settings.SeriesColors("Low Band") = parseColor(setupInfo.Color8)

            'Band 2
            If Not String.IsNullOrEmpty(setupInfo.Color1) Then settings.SeriesColors("High Band 2") = parseColor(setupInfo.Color1)
            If Not String.IsNullOrEmpty(setupInfo.Color3) Then settings.SeriesColors("Low Band 2") = parseColor(setupInfo.Color3)

            '--- Analog group
            settings.SeriesColors("Analog 11") = parseColor(setupInfo.AInColor11)
            ' Analog labels pair a group digit 1 to 6 with an input digit 1 to 4, 24 entries in
            ' all, each read from the AInColor field with the same two digits.
            settings.SeriesColors("Analog 12") = parseColor(setupInfo.AInColor12)
            settings.SeriesColors("Analog 13") = parseColor(setupInfo.AInColor13)
            settings.SeriesColors("Analog 14") = parseColor(setupInfo.AInColor14)
            settings.SeriesColors("Analog 21") = parseColor(setupInfo.AInColor21)
            settings.SeriesColors("Analog 22") = parseColor(setupInfo.AInColor22)
            settings.SeriesColors("Analog 23") = parseColor(setupInfo.AInColor23)
            settings.SeriesColors("Analog 24") = parseColor(setupInfo.AInColor24)
            settings.SeriesColors("Analog 31") = parseColor(setupInfo.AInColor31)
            settings.SeriesColors("Analog 32") = parseColor(setupInfo.AInColor32)
            settings.SeriesColors("Analog 33") = parseColor(setupInfo.AInColor33)
            settings.SeriesColors("Analog 34") = parseColor(setupInfo.AInColor34)
            settings.SeriesColors("Analog 41") = parseColor(setupInfo.AInColor41)
            settings.SeriesColors("Analog 42") = parseColor(setupInfo.AInColor42)
            settings.SeriesColors("Analog 43") = parseColor(setupInfo.AInColor43)
            settings.SeriesColors("Analog 44") = parseColor(setupInfo.AInColor44)
            settings.SeriesColors("Analog 51") = parseColor(setupInfo.AInColor51)
            settings.SeriesColors("Analog 52") = parseColor(setupInfo.AInColor52)
            settings.SeriesColors("Analog 53") = parseColor(setupInfo.AInColor53)
            settings.SeriesColors("Analog 54") = parseColor(setupInfo.AInColor54)
            settings.SeriesColors("Analog 61") = parseColor(setupInfo.AInColor61)
            settings.SeriesColors("Analog 62") = parseColor(setupInfo.AInColor62)
            settings.SeriesColors("Analog 63") = parseColor(setupInfo.AInColor63)
            settings.SeriesColors("Analog 64") = parseColor(setupInfo.AInColor64)

            '--- Variables Group
            settings.SeriesColors("Variable 1") = parseColor(setupInfo.VarColor1)
            ' Sixteen variable labels, each read from the VarColor field with the same number.
            settings.SeriesColors("Variable 2") = parseColor(setupInfo.VarColor2)
            settings.SeriesColors("Variable 3") = parseColor(setupInfo.VarColor3)
            settings.SeriesColors("Variable 4") = parseColor(setupInfo.VarColor4)
            settings.SeriesColors("Variable 5") = parseColor(setupInfo.VarColor5)
            settings.SeriesColors("Variable 6") = parseColor(setupInfo.VarColor6)
            settings.SeriesColors("Variable 7") = parseColor(setupInfo.VarColor7)
            settings.SeriesColors("Variable 8") = parseColor(setupInfo.VarColor8)
            settings.SeriesColors("Variable 9") = parseColor(setupInfo.VarColor9)
            settings.SeriesColors("Variable 10") = parseColor(setupInfo.VarColor10)
            settings.SeriesColors("Variable 11") = parseColor(setupInfo.VarColor11)
            settings.SeriesColors("Variable 12") = parseColor(setupInfo.VarColor12)
            settings.SeriesColors("Variable 13") = parseColor(setupInfo.VarColor13)
            settings.SeriesColors("Variable 14") = parseColor(setupInfo.VarColor14)
            settings.SeriesColors("Variable 15") = parseColor(setupInfo.VarColor15)
            settings.SeriesColors("Variable 16") = parseColor(setupInfo.VarColor16)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads series colors back from the chart settings and updates the SetupInfo object.
    ''' This should be called when saving the setup.
    ''' </summary>
    Private Sub SaveSeriesColorsToSetupInfo(settings As ChartAppearanceSettings, ByRef setupInfo As SetupInfo)
        ' A failure partway leaves the fields written so far changed and the rest as they were;
        ' the exception is ignored.
        Try
            ' Reverses parseColor: splits a 0xRRGGBB integer into three bytes and writes two
            ' uppercase hex digits for each, so 16744448 (0xFF8000) becomes "#FF8000". Any alpha
            ' bits above bit 23 are masked off, and a colour loaded by name, such as "Red", comes
            ' back as "#FF0000".
            Dim formatColor As Func(Of Integer, String) = Function(colorInt As Integer)
                                                              Dim r = (colorInt >> 16) And &HFF
                                                              Dim g = (colorInt >> 8) And &HFF
                                                              Dim b = colorInt And &HFF
                                                              Return $"#{r:X2}{g:X2}{b:X2}"
                                                          End Function

            '--- Save all colors back to SetupInfo (convert to HTML format)
            If settings.SeriesColors.ContainsKey("Zone 1") Then setupInfo.Color1 = formatColor(settings.SeriesColors("Zone 1"))
            ' Each field is written only when its label is present, so a label missing from
            ' SeriesColors leaves the stored string untouched rather than resetting it.
            If settings.SeriesColors.ContainsKey("Zone 2") Then setupInfo.Color2 = formatColor(settings.SeriesColors("Zone 2"))
            If settings.SeriesColors.ContainsKey("Zone 3") Then setupInfo.Color3 = formatColor(settings.SeriesColors("Zone 3"))
            If settings.SeriesColors.ContainsKey("Zone 4") Then setupInfo.Color4 = formatColor(settings.SeriesColors("Zone 4"))
            If settings.SeriesColors.ContainsKey("Zone 5") Then setupInfo.Color5 = formatColor(settings.SeriesColors("Zone 5"))
            If settings.SeriesColors.ContainsKey("Zone 6") Then setupInfo.Color6 = formatColor(settings.SeriesColors("Zone 6"))
            ' Same slot order as the load method: heat and cool power for each PID go to Color9 to
            ' Color16, then the setpoints to Color17 onward.
            If settings.SeriesColors.ContainsKey("PID 1 Heat PWR") Then setupInfo.Color9 = formatColor(settings.SeriesColors("PID 1 Heat PWR"))
            If settings.SeriesColors.ContainsKey("PID 1 Cool PWR") Then setupInfo.Color10 = formatColor(settings.SeriesColors("PID 1 Cool PWR"))
            If settings.SeriesColors.ContainsKey("PID 2 Heat PWR") Then setupInfo.Color11 = formatColor(settings.SeriesColors("PID 2 Heat PWR"))
            If settings.SeriesColors.ContainsKey("PID 2 Cool PWR") Then setupInfo.Color12 = formatColor(settings.SeriesColors("PID 2 Cool PWR"))
            If settings.SeriesColors.ContainsKey("PID 3 Heat PWR") Then setupInfo.Color13 = formatColor(settings.SeriesColors("PID 3 Heat PWR"))
            If settings.SeriesColors.ContainsKey("PID 3 Cool PWR") Then setupInfo.Color14 = formatColor(settings.SeriesColors("PID 3 Cool PWR"))
            If settings.SeriesColors.ContainsKey("PID 4 Heat PWR") Then setupInfo.Color15 = formatColor(settings.SeriesColors("PID 4 Heat PWR"))
            If settings.SeriesColors.ContainsKey("PID 4 Cool PWR") Then setupInfo.Color16 = formatColor(settings.SeriesColors("PID 4 Cool PWR"))
            If settings.SeriesColors.ContainsKey("Current Setpoint") Then setupInfo.Color17 = formatColor(settings.SeriesColors("Current Setpoint"))
            If settings.SeriesColors.ContainsKey("Limit 1") Then setupInfo.Color18 = formatColor(settings.SeriesColors("Limit 1"))
            If settings.SeriesColors.ContainsKey("Limit 2") Then setupInfo.Color19 = formatColor(settings.SeriesColors("Limit 2"))
            If settings.SeriesColors.ContainsKey("PID 1 Setpoint") Then setupInfo.Color20 = formatColor(settings.SeriesColors("PID 1 Setpoint"))
            If settings.SeriesColors.ContainsKey("PID 2 Setpoint") Then setupInfo.Color21 = formatColor(settings.SeriesColors("PID 2 Setpoint"))
            If settings.SeriesColors.ContainsKey("PID 3 Setpoint") Then setupInfo.Color22 = formatColor(settings.SeriesColors("PID 3 Setpoint"))
            If settings.SeriesColors.ContainsKey("PID 4 Setpoint") Then setupInfo.Color23 = formatColor(settings.SeriesColors("PID 4 Setpoint"))

            ' Save cascade PID setpoints (25-28) - reused from analog inputs
            If settings.SeriesColors.ContainsKey("PID 1 Current SP") Then setupInfo.Color25 = formatColor(settings.SeriesColors("PID 1 Current SP"))
            If settings.SeriesColors.ContainsKey("PID 2 Current SP") Then setupInfo.Color26 = formatColor(settings.SeriesColors("PID 2 Current SP"))
            If settings.SeriesColors.ContainsKey("PID 3 Current SP") Then setupInfo.Color27 = formatColor(settings.SeriesColors("PID 3 Current SP"))
            If settings.SeriesColors.ContainsKey("PID 4 Current SP") Then setupInfo.Color28 = formatColor(settings.SeriesColors("PID 4 Current SP"))

            If settings.SeriesColors.ContainsKey("Current Setpoint 2") Then setupInfo.Color24 = formatColor(settings.SeriesColors("Current Setpoint 2"))
            If settings.SeriesColors.ContainsKey("High Band") Then setupInfo.Color7 = formatColor(settings.SeriesColors("High Band"))
            If settings.SeriesColors.ContainsKey("Low Band") Then setupInfo.Color8 = formatColor(settings.SeriesColors("Low Band"))

            '--- Analog group
            If settings.SeriesColors.ContainsKey("Analog 11") Then setupInfo.AInColor11 = formatColor(settings.SeriesColors("Analog 11"))
            ' Analog labels write back to the AInColor field with the same two digits, matching
            ' the load side entry for entry.
            If settings.SeriesColors.ContainsKey("Analog 12") Then setupInfo.AInColor12 = formatColor(settings.SeriesColors("Analog 12"))
            If settings.SeriesColors.ContainsKey("Analog 13") Then setupInfo.AInColor13 = formatColor(settings.SeriesColors("Analog 13"))
            If settings.SeriesColors.ContainsKey("Analog 14") Then setupInfo.AInColor14 = formatColor(settings.SeriesColors("Analog 14"))
            If settings.SeriesColors.ContainsKey("Analog 21") Then setupInfo.AInColor21 = formatColor(settings.SeriesColors("Analog 21"))
            If settings.SeriesColors.ContainsKey("Analog 22") Then setupInfo.AInColor22 = formatColor(settings.SeriesColors("Analog 22"))
            If settings.SeriesColors.ContainsKey("Analog 23") Then setupInfo.AInColor23 = formatColor(settings.SeriesColors("Analog 23"))
            If settings.SeriesColors.ContainsKey("Analog 24") Then setupInfo.AInColor24 = formatColor(settings.SeriesColors("Analog 24"))
            If settings.SeriesColors.ContainsKey("Analog 31") Then setupInfo.AInColor31 = formatColor(settings.SeriesColors("Analog 31"))
            If settings.SeriesColors.ContainsKey("Analog 32") Then setupInfo.AInColor32 = formatColor(settings.SeriesColors("Analog 32"))
            If settings.SeriesColors.ContainsKey("Analog 33") Then setupInfo.AInColor33 = formatColor(settings.SeriesColors("Analog 33"))
            If settings.SeriesColors.ContainsKey("Analog 34") Then setupInfo.AInColor34 = formatColor(settings.SeriesColors("Analog 34"))
            If settings.SeriesColors.ContainsKey("Analog 41") Then setupInfo.AInColor41 = formatColor(settings.SeriesColors("Analog 41"))
            If settings.SeriesColors.ContainsKey("Analog 42") Then setupInfo.AInColor42 = formatColor(settings.SeriesColors("Analog 42"))
            If settings.SeriesColors.ContainsKey("Analog 43") Then setupInfo.AInColor43 = formatColor(settings.SeriesColors("Analog 43"))
            If settings.SeriesColors.ContainsKey("Analog 44") Then setupInfo.AInColor44 = formatColor(settings.SeriesColors("Analog 44"))
            If settings.SeriesColors.ContainsKey("Analog 51") Then setupInfo.AInColor51 = formatColor(settings.SeriesColors("Analog 51"))
            If settings.SeriesColors.ContainsKey("Analog 52") Then setupInfo.AInColor52 = formatColor(settings.SeriesColors("Analog 52"))
            If settings.SeriesColors.ContainsKey("Analog 53") Then setupInfo.AInColor53 = formatColor(settings.SeriesColors("Analog 53"))
            If settings.SeriesColors.ContainsKey("Analog 54") Then setupInfo.AInColor54 = formatColor(settings.SeriesColors("Analog 54"))
            If settings.SeriesColors.ContainsKey("Analog 61") Then setupInfo.AInColor61 = formatColor(settings.SeriesColors("Analog 61"))
            If settings.SeriesColors.ContainsKey("Analog 62") Then setupInfo.AInColor62 = formatColor(settings.SeriesColors("Analog 62"))
            If settings.SeriesColors.ContainsKey("Analog 63") Then setupInfo.AInColor63 = formatColor(settings.SeriesColors("Analog 63"))
            If settings.SeriesColors.ContainsKey("Analog 64") Then setupInfo.AInColor64 = formatColor(settings.SeriesColors("Analog 64"))

            '--- Variables
            If settings.SeriesColors.ContainsKey("Variable 1") Then setupInfo.VarColor1 = formatColor(settings.SeriesColors("Variable 1"))
            ' Variable labels write back to VarColor1 to VarColor16 by number, the reverse of the
            ' variables group in InitializeSeriesColors.
            If settings.SeriesColors.ContainsKey("Variable 2") Then setupInfo.VarColor2 = formatColor(settings.SeriesColors("Variable 2"))
            If settings.SeriesColors.ContainsKey("Variable 3") Then setupInfo.VarColor3 = formatColor(settings.SeriesColors("Variable 3"))
            If settings.SeriesColors.ContainsKey("Variable 4") Then setupInfo.VarColor4 = formatColor(settings.SeriesColors("Variable 4"))
            If settings.SeriesColors.ContainsKey("Variable 5") Then setupInfo.VarColor5 = formatColor(settings.SeriesColors("Variable 5"))
            If settings.SeriesColors.ContainsKey("Variable 6") Then setupInfo.VarColor6 = formatColor(settings.SeriesColors("Variable 6"))
            If settings.SeriesColors.ContainsKey("Variable 7") Then setupInfo.VarColor7 = formatColor(settings.SeriesColors("Variable 7"))
            If settings.SeriesColors.ContainsKey("Variable 8") Then setupInfo.VarColor8 = formatColor(settings.SeriesColors("Variable 8"))
            If settings.SeriesColors.ContainsKey("Variable 9") Then setupInfo.VarColor9 = formatColor(settings.SeriesColors("Variable 9"))
            If settings.SeriesColors.ContainsKey("Variable 10") Then setupInfo.VarColor10 = formatColor(settings.SeriesColors("Variable 10"))
            If settings.SeriesColors.ContainsKey("Variable 11") Then setupInfo.VarColor11 = formatColor(settings.SeriesColors("Variable 11"))
            If settings.SeriesColors.ContainsKey("Variable 12") Then setupInfo.VarColor12 = formatColor(settings.SeriesColors("Variable 12"))
            If settings.SeriesColors.ContainsKey("Variable 13") Then setupInfo.VarColor13 = formatColor(settings.SeriesColors("Variable 13"))
            If settings.SeriesColors.ContainsKey("Variable 14") Then setupInfo.VarColor14 = formatColor(settings.SeriesColors("Variable 14"))
            If settings.SeriesColors.ContainsKey("Variable 15") Then setupInfo.VarColor15 = formatColor(settings.SeriesColors("Variable 15"))
            If settings.SeriesColors.ContainsKey("Variable 16") Then setupInfo.VarColor16 = formatColor(settings.SeriesColors("Variable 16"))
        Catch ex As Exception
        End Try
    End Sub 'SaveSeriesColorsToSetupInfo

#End Region 'Chart Appearance Customization

End Class
