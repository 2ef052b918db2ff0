Imports System.IO
Imports System.Math
Imports System.Threading
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports SharedClass
Imports EIPDataTypes
Imports MBAXLib
Imports System.Text.Json
Imports System.Text
Imports System.Drawing.Design

Partial Public Class Analog
    Inherits System.Windows.Forms.Form

    ' Save Layout menu item: Persist font/location settings and the WELVIMEX name label settings to XML
    Private Sub SaveMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Everything from leaving edit mode to writing the file sits in one Try, so any exception
        ' (reading a label, creating the folder, saving) is caught and shown in a message box.
        ' Fields of SetupInfoTemp already assigned before the failure keep their new values in
        ' memory even though nothing reached the file.
        Try
            ' WORKFLOW:
            ' 1. Exit edit mode and disable interactions
            ' 2. Recalculate minimum form size from current control positions
            ' 3. Capture current form geometry and label visual properties (font size, location, color)
            ' 4. Serialize to XML for persistence
            ' 5. Display confirmation or error

            ' Exit edit mode and disable label interactions to lock in current positions
            EditMode = False
            HideFlag = Not EditMode
            isEditMode = False
            ' DisableLabelInteraction runs before the minimum size is recalculated and before any
            ' position is read. Whatever it does to the labels is therefore already in place when
            ' their bounds are measured and stored.
            DisableLabelInteraction()
            ' The minimum size is recalculated before Height and Width are read. Setting
            ' Form.MinimumSize larger than the current size makes Windows Forms enlarge the form.
            ' The stored form size is therefore never below the new minimum, which is itself at
            ' least 200 x 150.
            RecalculateAndUpdateMinimumSize()
            Dim PathName As String
            ' Height and Width are the outer size, including border and title bar. Left and Top
            ' are the form's position on the desktop when it is a top-level window.
            SetupInfoTemp.AnalogFormH = Me.Height
            SetupInfoTemp.AnalogFormW = Me.Width
            SetupInfoTemp.AnalogFormLeft = Me.Left
            SetupInfoTemp.AnalogFormTop = Me.Top

            ' AIN FONTS AND LOCATIONS
            SetupInfoTemp.AInFontSize11 = Me.AInLbl11.Font.Size
            ' Each label contributes three values: Font.Size, in the font's own unit (points
            ' unless the font was built otherwise), and Left/Top, relative to the label's
            ' container rather than the screen. Suffixes run 11–14, 21–24 and so on up to 61–64,
            ' giving 24 labels of each kind. Each label writes to the SetupInfoTemp fields with
            ' the same suffix, so a new or renamed label needs its own matching trio of fields and
            ' its own three lines here.
            SetupInfoTemp.AInLeftPos11 = Me.AInLbl11.Left
            SetupInfoTemp.AInTopPos11 = Me.AInLbl11.Top

            SetupInfoTemp.AInFontSize12 = Me.AInLbl12.Font.Size
            SetupInfoTemp.AInLeftPos12 = Me.AInLbl12.Left
            SetupInfoTemp.AInTopPos12 = Me.AInLbl12.Top

            SetupInfoTemp.AInFontSize13 = Me.AInLbl13.Font.Size
            SetupInfoTemp.AInLeftPos13 = Me.AInLbl13.Left
            SetupInfoTemp.AInTopPos13 = Me.AInLbl13.Top


            SetupInfoTemp.AInFontSize14 = Me.AInLbl14.Font.Size
            SetupInfoTemp.AInLeftPos14 = Me.AInLbl14.Left
            SetupInfoTemp.AInTopPos14 = Me.AInLbl14.Top


            SetupInfoTemp.AInFontSize21 = Me.AInLbl21.Font.Size
            SetupInfoTemp.AInLeftPos21 = Me.AInLbl21.Left
            SetupInfoTemp.AInTopPos21 = Me.AInLbl21.Top

            SetupInfoTemp.AInFontSize22 = Me.AInLbl22.Font.Size
            SetupInfoTemp.AInLeftPos22 = Me.AInLbl22.Left
            SetupInfoTemp.AInTopPos22 = Me.AInLbl22.Top

            SetupInfoTemp.AInFontSize23 = Me.AInLbl23.Font.Size
            SetupInfoTemp.AInLeftPos23 = Me.AInLbl23.Left
            SetupInfoTemp.AInTopPos23 = Me.AInLbl23.Top

            SetupInfoTemp.AInFontSize24 = Me.AInLbl24.Font.Size
            SetupInfoTemp.AInLeftPos24 = Me.AInLbl24.Left
            SetupInfoTemp.AInTopPos24 = Me.AInLbl24.Top

            SetupInfoTemp.AInFontSize31 = Me.AInLbl31.Font.Size
            SetupInfoTemp.AInLeftPos31 = Me.AInLbl31.Left
            SetupInfoTemp.AInTopPos31 = Me.AInLbl31.Top

            SetupInfoTemp.AInFontSize32 = Me.AInLbl32.Font.Size
            SetupInfoTemp.AInLeftPos32 = Me.AInLbl32.Left
            SetupInfoTemp.AInTopPos32 = Me.AInLbl32.Top

            SetupInfoTemp.AInFontSize33 = Me.AInLbl33.Font.Size
            SetupInfoTemp.AInLeftPos33 = Me.AInLbl33.Left
            SetupInfoTemp.AInTopPos33 = Me.AInLbl33.Top

            SetupInfoTemp.AInFontSize34 = Me.AInLbl34.Font.Size
            SetupInfoTemp.AInLeftPos34 = Me.AInLbl34.Left
            SetupInfoTemp.AInTopPos34 = Me.AInLbl34.Top

            SetupInfoTemp.AInFontSize41 = Me.AInLbl41.Font.Size
            SetupInfoTemp.AInLeftPos41 = Me.AInLbl41.Left
            SetupInfoTemp.AInTopPos41 = Me.AInLbl41.Top

            SetupInfoTemp.AInFontSize42 = Me.AInLbl42.Font.Size
            SetupInfoTemp.AInLeftPos42 = Me.AInLbl42.Left
            SetupInfoTemp.AInTopPos42 = Me.AInLbl42.Top

            SetupInfoTemp.AInFontSize43 = Me.AInLbl43.Font.Size
            SetupInfoTemp.AInLeftPos43 = Me.AInLbl43.Left
            SetupInfoTemp.AInTopPos43 = Me.AInLbl43.Top

            SetupInfoTemp.AInFontSize44 = Me.AInLbl44.Font.Size
            SetupInfoTemp.AInLeftPos44 = Me.AInLbl44.Left
            SetupInfoTemp.AInTopPos44 = Me.AInLbl44.Top

            SetupInfoTemp.AInFontSize51 = Me.AInLbl51.Font.Size
            SetupInfoTemp.AInLeftPos51 = Me.AInLbl51.Left
            SetupInfoTemp.AInTopPos51 = Me.AInLbl51.Top

            SetupInfoTemp.AInFontSize52 = Me.AInLbl52.Font.Size
            SetupInfoTemp.AInLeftPos52 = Me.AInLbl52.Left
            SetupInfoTemp.AInTopPos52 = Me.AInLbl52.Top

            SetupInfoTemp.AInFontSize53 = Me.AInLbl53.Font.Size
            SetupInfoTemp.AInLeftPos53 = Me.AInLbl53.Left
            SetupInfoTemp.AInTopPos53 = Me.AInLbl53.Top

            SetupInfoTemp.AInFontSize54 = Me.AInLbl54.Font.Size
            SetupInfoTemp.AInLeftPos54 = Me.AInLbl54.Left
            SetupInfoTemp.AInTopPos54 = Me.AInLbl54.Top

            SetupInfoTemp.AInFontSize61 = Me.AInLbl61.Font.Size
            SetupInfoTemp.AInLeftPos61 = Me.AInLbl61.Left
            SetupInfoTemp.AInTopPos61 = Me.AInLbl61.Top

            SetupInfoTemp.AInFontSize62 = Me.AInLbl62.Font.Size
            SetupInfoTemp.AInLeftPos62 = Me.AInLbl62.Left
            SetupInfoTemp.AInTopPos62 = Me.AInLbl62.Top

            SetupInfoTemp.AInFontSize63 = Me.AInLbl63.Font.Size
            SetupInfoTemp.AInLeftPos63 = Me.AInLbl63.Left
            SetupInfoTemp.AInTopPos63 = Me.AInLbl63.Top

            SetupInfoTemp.AInFontSize64 = Me.AInLbl64.Font.Size
            SetupInfoTemp.AInLeftPos64 = Me.AInLbl64.Left
            SetupInfoTemp.AInTopPos64 = Me.AInLbl64.Top



            ' AIN VALUES FONTS AND LOCATIONS
            SetupInfoTemp.AinValueFontSize11 = Me.AinValueLbl11.Font.Size
            ' Value labels follow the same suffix scheme and the same three-value pattern as the
            ' name labels above, but write to the AinValue fields.
            SetupInfoTemp.AinValueLeftPos11 = Me.AinValueLbl11.Left
            SetupInfoTemp.AinValueTopPos11 = Me.AinValueLbl11.Top

            SetupInfoTemp.AinValueFontSize12 = Me.AinValueLbl12.Font.Size
            SetupInfoTemp.AinValueLeftPos12 = Me.AinValueLbl12.Left
            SetupInfoTemp.AinValueTopPos12 = Me.AinValueLbl12.Top


            SetupInfoTemp.AinValueFontSize13 = Me.AinValueLbl13.Font.Size
            SetupInfoTemp.AinValueLeftPos13 = Me.AinValueLbl13.Left
            SetupInfoTemp.AinValueTopPos13 = Me.AinValueLbl13.Top

            SetupInfoTemp.AinValueFontSize14 = Me.AinValueLbl14.Font.Size
            SetupInfoTemp.AinValueLeftPos14 = Me.AinValueLbl14.Left
            SetupInfoTemp.AinValueTopPos14 = Me.AinValueLbl14.Top

            SetupInfoTemp.AinValueFontSize21 = Me.AinValueLbl21.Font.Size
            SetupInfoTemp.AinValueLeftPos21 = Me.AinValueLbl21.Left
            SetupInfoTemp.AinValueTopPos21 = Me.AinValueLbl21.Top

            SetupInfoTemp.AinValueFontSize22 = Me.AinValueLbl22.Font.Size
            SetupInfoTemp.AinValueLeftPos22 = Me.AinValueLbl22.Left
            SetupInfoTemp.AinValueTopPos22 = Me.AinValueLbl22.Top


            SetupInfoTemp.AinValueFontSize23 = Me.AinValueLbl23.Font.Size
            SetupInfoTemp.AinValueLeftPos23 = Me.AinValueLbl23.Left
            SetupInfoTemp.AinValueTopPos23 = Me.AinValueLbl23.Top

            SetupInfoTemp.AinValueFontSize24 = Me.AinValueLbl24.Font.Size
            SetupInfoTemp.AinValueLeftPos24 = Me.AinValueLbl24.Left
            SetupInfoTemp.AinValueTopPos24 = Me.AinValueLbl24.Top

            SetupInfoTemp.AinValueFontSize31 = Me.AinValueLbl31.Font.Size
            SetupInfoTemp.AinValueLeftPos31 = Me.AinValueLbl31.Left
            SetupInfoTemp.AinValueTopPos31 = Me.AinValueLbl31.Top

            SetupInfoTemp.AinValueFontSize32 = Me.AinValueLbl32.Font.Size
            SetupInfoTemp.AinValueLeftPos32 = Me.AinValueLbl32.Left
            SetupInfoTemp.AinValueTopPos32 = Me.AinValueLbl32.Top

            SetupInfoTemp.AinValueFontSize33 = Me.AinValueLbl33.Font.Size
            SetupInfoTemp.AinValueLeftPos33 = Me.AinValueLbl33.Left
            SetupInfoTemp.AinValueTopPos33 = Me.AinValueLbl33.Top

            SetupInfoTemp.AinValueFontSize34 = Me.AinValueLbl34.Font.Size
            SetupInfoTemp.AinValueLeftPos34 = Me.AinValueLbl34.Left
            SetupInfoTemp.AinValueTopPos34 = Me.AinValueLbl34.Top

            SetupInfoTemp.AinValueFontSize41 = Me.AinValueLbl41.Font.Size
            SetupInfoTemp.AinValueLeftPos41 = Me.AinValueLbl41.Left
            SetupInfoTemp.AinValueTopPos41 = Me.AinValueLbl41.Top

            SetupInfoTemp.AinValueFontSize42 = Me.AinValueLbl42.Font.Size
            SetupInfoTemp.AinValueLeftPos42 = Me.AinValueLbl42.Left
            SetupInfoTemp.AinValueTopPos42 = Me.AinValueLbl42.Top

            SetupInfoTemp.AinValueFontSize43 = Me.AinValueLbl43.Font.Size
            SetupInfoTemp.AinValueLeftPos43 = Me.AinValueLbl43.Left
            SetupInfoTemp.AinValueTopPos43 = Me.AinValueLbl43.Top

            SetupInfoTemp.AinValueFontSize44 = Me.AinValueLbl44.Font.Size
            SetupInfoTemp.AinValueLeftPos44 = Me.AinValueLbl44.Left
            SetupInfoTemp.AinValueTopPos44 = Me.AinValueLbl44.Top

            SetupInfoTemp.AinValueFontSize51 = Me.AinValueLbl51.Font.Size
            SetupInfoTemp.AinValueLeftPos51 = Me.AinValueLbl51.Left
            SetupInfoTemp.AinValueTopPos51 = Me.AinValueLbl51.Top

            SetupInfoTemp.AinValueFontSize52 = Me.AinValueLbl52.Font.Size
            SetupInfoTemp.AinValueLeftPos52 = Me.AinValueLbl52.Left
            SetupInfoTemp.AinValueTopPos52 = Me.AinValueLbl52.Top

            SetupInfoTemp.AinValueFontSize53 = Me.AinValueLbl53.Font.Size
            SetupInfoTemp.AinValueLeftPos53 = Me.AinValueLbl53.Left
            SetupInfoTemp.AinValueTopPos53 = Me.AinValueLbl53.Top

            SetupInfoTemp.AinValueFontSize54 = Me.AinValueLbl54.Font.Size
            SetupInfoTemp.AinValueLeftPos54 = Me.AinValueLbl54.Left
            SetupInfoTemp.AinValueTopPos54 = Me.AinValueLbl54.Top

            SetupInfoTemp.AinValueFontSize61 = Me.AinValueLbl61.Font.Size
            SetupInfoTemp.AinValueLeftPos61 = Me.AinValueLbl61.Left
            SetupInfoTemp.AinValueTopPos61 = Me.AinValueLbl61.Top

            SetupInfoTemp.AinValueFontSize62 = Me.AinValueLbl62.Font.Size
            SetupInfoTemp.AinValueLeftPos62 = Me.AinValueLbl62.Left
            SetupInfoTemp.AinValueTopPos62 = Me.AinValueLbl62.Top

            SetupInfoTemp.AinValueFontSize63 = Me.AinValueLbl63.Font.Size
            SetupInfoTemp.AinValueLeftPos63 = Me.AinValueLbl63.Left
            SetupInfoTemp.AinValueTopPos63 = Me.AinValueLbl63.Top

            SetupInfoTemp.AinValueFontSize64 = Me.AinValueLbl64.Font.Size
            SetupInfoTemp.AinValueLeftPos64 = Me.AinValueLbl64.Left
            SetupInfoTemp.AinValueTopPos64 = Me.AinValueLbl64.Top

            ' AIN UNIT
            SetupInfoTemp.AinUnitFontSize11 = Me.UnitLbl11.Font.Size
            ' Unit labels are named UnitLbl but are stored under the AinUnit fields with the same
            ' two-digit suffix.
            SetupInfoTemp.AinUnitLeftPos11 = Me.UnitLbl11.Left
            SetupInfoTemp.AinUnitTopPos11 = Me.UnitLbl11.Top

            SetupInfoTemp.AinUnitFontSize12 = Me.UnitLbl12.Font.Size
            SetupInfoTemp.AinUnitLeftPos12 = Me.UnitLbl12.Left
            SetupInfoTemp.AinUnitTopPos12 = Me.UnitLbl12.Top

            SetupInfoTemp.AinUnitFontSize13 = Me.UnitLbl13.Font.Size
            SetupInfoTemp.AinUnitLeftPos13 = Me.UnitLbl13.Left
            SetupInfoTemp.AinUnitTopPos13 = Me.UnitLbl13.Top


            SetupInfoTemp.AinUnitFontSize14 = Me.UnitLbl14.Font.Size
            SetupInfoTemp.AinUnitLeftPos14 = Me.UnitLbl14.Left
            SetupInfoTemp.AinUnitTopPos14 = Me.UnitLbl14.Top

            SetupInfoTemp.AinUnitFontSize21 = Me.UnitLbl21.Font.Size
            SetupInfoTemp.AinUnitLeftPos21 = Me.UnitLbl21.Left
            SetupInfoTemp.AinUnitTopPos21 = Me.UnitLbl21.Top

            SetupInfoTemp.AinUnitFontSize22 = Me.UnitLbl22.Font.Size
            SetupInfoTemp.AinUnitLeftPos22 = Me.UnitLbl22.Left
            SetupInfoTemp.AinUnitTopPos22 = Me.UnitLbl22.Top

            SetupInfoTemp.AinUnitFontSize23 = Me.UnitLbl23.Font.Size
            SetupInfoTemp.AinUnitLeftPos23 = Me.UnitLbl23.Left
            SetupInfoTemp.AinUnitTopPos23 = Me.UnitLbl23.Top

            SetupInfoTemp.AinUnitFontSize24 = Me.UnitLbl24.Font.Size
            SetupInfoTemp.AinUnitLeftPos24 = Me.UnitLbl24.Left
            SetupInfoTemp.AinUnitTopPos24 = Me.UnitLbl24.Top

            SetupInfoTemp.AinUnitFontSize31 = Me.UnitLbl31.Font.Size
            SetupInfoTemp.AinUnitLeftPos31 = Me.UnitLbl31.Left
            SetupInfoTemp.AinUnitTopPos31 = Me.UnitLbl31.Top

            SetupInfoTemp.AinUnitFontSize32 = Me.UnitLbl32.Font.Size
            SetupInfoTemp.AinUnitLeftPos32 = Me.UnitLbl32.Left
            SetupInfoTemp.AinUnitTopPos32 = Me.UnitLbl32.Top

            SetupInfoTemp.AinUnitFontSize33 = Me.UnitLbl33.Font.Size
            SetupInfoTemp.AinUnitLeftPos33 = Me.UnitLbl33.Left
            SetupInfoTemp.AinUnitTopPos33 = Me.UnitLbl33.Top

            SetupInfoTemp.AinUnitFontSize34 = Me.UnitLbl34.Font.Size
            SetupInfoTemp.AinUnitLeftPos34 = Me.UnitLbl34.Left
            SetupInfoTemp.AinUnitTopPos34 = Me.UnitLbl34.Top

            SetupInfoTemp.AinUnitFontSize41 = Me.UnitLbl41.Font.Size
            SetupInfoTemp.AinUnitLeftPos41 = Me.UnitLbl41.Left
            SetupInfoTemp.AinUnitTopPos41 = Me.UnitLbl41.Top

            SetupInfoTemp.AinUnitFontSize42 = Me.UnitLbl42.Font.Size
            SetupInfoTemp.AinUnitLeftPos42 = Me.UnitLbl42.Left
            SetupInfoTemp.AinUnitTopPos42 = Me.UnitLbl42.Top

            SetupInfoTemp.AinUnitFontSize43 = Me.UnitLbl43.Font.Size
            SetupInfoTemp.AinUnitLeftPos43 = Me.UnitLbl43.Left
            SetupInfoTemp.AinUnitTopPos43 = Me.UnitLbl43.Top

            SetupInfoTemp.AinUnitFontSize44 = Me.UnitLbl44.Font.Size
            SetupInfoTemp.AinUnitLeftPos44 = Me.UnitLbl44.Left
            SetupInfoTemp.AinUnitTopPos44 = Me.UnitLbl44.Top

            SetupInfoTemp.AinUnitFontSize51 = Me.UnitLbl51.Font.Size
            SetupInfoTemp.AinUnitLeftPos51 = Me.UnitLbl51.Left
            SetupInfoTemp.AinUnitTopPos51 = Me.UnitLbl51.Top

            SetupInfoTemp.AinUnitFontSize52 = Me.UnitLbl52.Font.Size
            SetupInfoTemp.AinUnitLeftPos52 = Me.UnitLbl52.Left
            SetupInfoTemp.AinUnitTopPos52 = Me.UnitLbl52.Top

            SetupInfoTemp.AinUnitFontSize53 = Me.UnitLbl53.Font.Size
            SetupInfoTemp.AinUnitLeftPos53 = Me.UnitLbl53.Left
            SetupInfoTemp.AinUnitTopPos53 = Me.UnitLbl53.Top

            SetupInfoTemp.AinUnitFontSize54 = Me.UnitLbl54.Font.Size
            SetupInfoTemp.AinUnitLeftPos54 = Me.UnitLbl54.Left
            SetupInfoTemp.AinUnitTopPos54 = Me.UnitLbl54.Top

            SetupInfoTemp.AinUnitFontSize61 = Me.UnitLbl61.Font.Size
            SetupInfoTemp.AinUnitLeftPos61 = Me.UnitLbl61.Left
            SetupInfoTemp.AinUnitTopPos61 = Me.UnitLbl61.Top

            SetupInfoTemp.AinUnitFontSize62 = Me.UnitLbl62.Font.Size
            SetupInfoTemp.AinUnitLeftPos62 = Me.UnitLbl62.Left
            SetupInfoTemp.AinUnitTopPos62 = Me.UnitLbl62.Top

            SetupInfoTemp.AinUnitFontSize63 = Me.UnitLbl63.Font.Size
            SetupInfoTemp.AinUnitLeftPos63 = Me.UnitLbl63.Left
            SetupInfoTemp.AinUnitTopPos63 = Me.UnitLbl63.Top

            SetupInfoTemp.AinUnitFontSize64 = Me.UnitLbl64.Font.Size
            SetupInfoTemp.AinUnitLeftPos64 = Me.UnitLbl64.Left
            SetupInfoTemp.AinUnitTopPos64 = Me.UnitLbl64.Top

            ' WELVIMEX NAME FONT/COLOR/LOC
            SetupInfoTemp.WELVIMEXNameFontSize = Me.WELVIMEXNameLbl.Font.Size
            ' The WELVIMEXNameLbl label is saved outside the 24-label groups. Besides font size and
            ' position, it is the only label whose color this method stores.
            SetupInfoTemp.WELVIMEXNameLeftPos = Me.WELVIMEXNameLbl.Left
            SetupInfoTemp.WELVIMEXNameTopPos = Me.WELVIMEXNameLbl.Top
            ' ForeColor is converted to text by ColorToString.Convert before it goes into
            ' WelvimexNameColor. Loading code must convert that text back to a Color in the matching
            ' format.
            SetupInfoTemp.WelvimexNameColor = ColorToString.Convert(Me.WELVIMEXNameLbl.ForeColor)


            ' Save to file
            Dim appFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
            ' The settings folder is under CommonApplicationData, the machine-wide data folder, so
            ' every Windows user on the machine reads and writes the same file. Path.Combine joins
            ' the FileName member to that folder, but if FileName is itself a rooted path,
            ' Path.Combine returns FileName unchanged and the folder is ignored.
            PathName = Path.Combine(appFolder, FileName)
            ' Directory.CreateDirectory creates every missing level of the path, so both
            ' subfolders appear on the first save. A failure such as denied access throws and ends
            ' in the Catch below.
            If Not System.IO.Directory.Exists(appFolder) Then
                System.IO.Directory.CreateDirectory(appFolder)
            End If

            ' SaveXML receives the full path, the populated SetupInfoTemp and GetType(SetupInfo).
            ' Its Boolean result alone chooses between the confirmation and the error message.
            If File1.SaveXML(PathName, SetupInfoTemp, GetType(SetupInfo)) Then
                MessageBox.Show("Fonts and Locations Saved!")
            Else
                ' A False result gives no detail. Only an exception, handled below, shows the
                ' underlying message text.
                MessageBox.Show("Save Error!")
            End If
        Catch ex As Exception

            ' The exception text is appended directly after the fixed prefix.
            MessageBox.Show("Save Error!" + ex.Message)
        End Try
    End Sub


    ' Recalculate minimum form size based on current control positions and update MinimumSize
    Private Sub RecalculateAndUpdateMinimumSize()
        ' The Catch is empty, so a failure here leaves MinimumSize and cachedMinimumSize at their
        ' previous values. The save handler still continues and stores the current geometry.
        Try
            ' WORKFLOW:
            ' 1. Calculate bounding box of all controls
            ' 2. Enforce minimum size thresholds (200x150)
            ' 3. Cache and apply to MinimumSize property

            Dim newMinimumSize As Size = CalculateMinimumFormSizeFromCurrentPositions()

            ' These floors apply even when the controls' bounding box is smaller. For example, a
            ' box of 180 x 400 becomes 200 x 400, and 640 x 120 becomes 640 x 150.
            Const minAllowedWidth As Integer = 200
            Const minAllowedHeight As Integer = 150

            ' Math.Max keeps the larger of the computed size and the floor, per dimension. Width
            ' and height are clamped independently.
            Dim finalWidth As Integer = Math.Max(newMinimumSize.Width, minAllowedWidth)
            Dim finalHeight As Integer = Math.Max(newMinimumSize.Height, minAllowedHeight)

            ' The result is stored in cachedMinimumSize before it is applied, so after a
            ' successful run the field and the form's MinimumSize hold the same value.
            cachedMinimumSize = New Size(finalWidth, finalHeight)
            ' If the current form is smaller than this minimum, Windows Forms grows it at once.
            ' That change raises Resize and runs Analog_Resize before this method returns.
            Me.MinimumSize = cachedMinimumSize

        Catch ex As Exception
            ' Silent failure

        End Try
    End Sub

    ' Ensures a label stays within the form; currently does nothing
    Private Sub ConstrainLabelPosition(lbl As Label)
    End Sub

    ' Respond to window resize events: adjust labels and update visuals
    Private Sub Analog_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' WORKFLOW:
        ' 1. Skip if minimized, form not visible, or invalid dimensions
        ' 2. Log positions before resize adjustments
        ' 3. Ensure all labels are within form bounds
        ' 4. Trigger visual updates if in edit mode
        ' 5. Restart the resize timer
        ' 6. Record current form size for future comparisons
        If Me.WindowState = FormWindowState.Minimized Then
            ' A minimized form reports a collapsed size. Leaving here stops labels being
            ' constrained to that size and keeps it out of previousFormSize.
            Exit Sub
        End If

        ' Guards against zero or negative dimensions, which can appear during window state
        ' changes. Nothing below runs and the recorded size is left alone.
        If Me.Width <= 0 Or Me.Height <= 0 Then
            Exit Sub
        End If

        ' Resize can fire while the form is being created and laid out, before it is shown. Those
        ' events end here without touching the labels or previousFormSize.
        If Not Me.Visible Then
            Exit Sub
        End If

        ' While the wasMinimized field is True, every resize, including the one that restores the
        ' window, exits without constraining labels or recording the size. Setting and clearing
        ' that flag happens outside this method.
        If wasMinimized Then
            Exit Sub
        End If

        ' IsEmpty is True only while both dimensions are zero, which is its state before the first
        ' recorded resize. For example, a previous size of 800 x 600 and a current size of 1000 x
        ' 550 give widthChange 200 and heightChange -50.
        If Not previousFormSize.IsEmpty Then
            Dim widthChange As Integer = Me.Width - previousFormSize.Width
            Dim heightChange As Integer = Me.Height - previousFormSize.Height
        End If

        ' Logging immediately before and after the bounds step brackets it, so the two entries
        ' show exactly which labels it moved.
        LogCurrentLabelPositions("BEFORE resize adjustments")

        ' This test uses ClientSize, the interior without border and title bar, rather than the
        ' outer size tested above. Both must exceed 100; a client area of 90 x 300 skips the
        ' constraint entirely.
        If Me.ClientSize.Width > 100 And Me.ClientSize.Height > 100 Then
            ' Runs on every qualifying Resize event, so during a drag the labels are pulled back
            ' inside the new bounds continuously, not only when the drag ends.
            ConstrainLabelsToFormBounds()
        End If

        ' The second log entry is written even when the constraint was skipped, so matching before
        ' and after entries mean either nothing moved or the client area was too small.
        LogCurrentLabelPositions("AFTER ConstrainLabelsToFormBounds")

        ' Repainting is requested only in edit mode. Outside it, the resize relies on the normal
        ' painting of the form and its labels.
        If EditMode Then
            ' Invalidate marks the whole form for repaint; the painting happens later on the
            ' message loop, not inside this handler.
            Me.Invalidate()
        End If

        ' Stopping and then starting restarts the countdown. During a continuous drag each Resize
        ' event pushes the timer back, so for a standard Windows Forms Timer its Tick fires once,
        ' after resizing has paused for a full interval.
        ResizeTimer.Stop()
        ResizeTimer.Start()

        ' The size is recorded last, after every early exit, so previousFormSize only ever holds
        ' the size of a visible, non-minimized form with positive dimensions. The next qualifying
        ' resize compares against this value.
        previousFormSize = New Size(Me.Width, Me.Height)
    End Sub


End Class
