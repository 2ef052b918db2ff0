Imports System.Runtime.CompilerServices
Imports Utility
Imports Profile.File1
Imports System.IO
Imports AxMBAXPLib
Imports Interop.MBAXPLib
''' <summary>
''' Edits the table that ties product IDs or names to the controller's profiles and saves it on
''' Return. ProductTable holds one column per listed profile and one row per product slot.
''' ProfileLstBx.SelectedIndex picks the column, and the position in ProductLstBx picks the row.
''' </summary>
Public Class BarcodeMap
#Region "Global Variables"
    ''' <summary>
    ''' A new instance is created for each form and handed to SelectForm.Used with the other shared
    ''' fields.
    ''' </summary>
    Dim ComPort As New AxMbaxp
    Dim ControlMain As Main1
    Dim SetupInfoTemp As SetupInfo
    Public Control As Control1
    Dim Alarm11 As Alarm1
    Dim Alarm22 As Alarm2
    Dim Limit As Limit
    Dim SetupGraph As SetupGraph
    Dim Tune As Tune
    Dim DataLogSetup As DataLogSetup
    Dim SoftAlarms As SoftAlarms
    Dim ProfileEditor As ProfileEditor
    Dim ViewData As ViewData
    Dim F4SetupEdit As F4SetupEdit
    Dim SetupEdit As SetupEdit
    ''' <summary>
    ''' Nothing in this class sets this apart from the SelectForm.Used call. ReturnBtn_Click
    ''' combines it with the settings folder to name the setup file.
    ''' </summary>
    Dim FileName As String = ""
    Dim PMSetupEdit As PMSetupEdit
    Dim DataLogSettingsTemp As DataLogSettings
    Dim TempValue As String = ""
    Dim Variables As Variables
    Dim PidSets As PidSets
    Dim Tolerance As Tolerance
    Dim Analog As Analog
    Dim Database As Database
    Dim ReportSettingsTemp As ReportMgr
#End Region
    ''' <summary>
    ''' Stays False until Load has finished. ProfileLstBx_SelectedIndexChanged does nothing while it
    ''' is False, so setting SelectedIndex = 0 during Load does not rebuild ProductLstBx.
    ''' </summary>
    Dim Isloaded As Boolean = False
    ''' <summary>
    ''' Columns follow the order of ProfileLstBx, and each cell is a product string, with "" meaning
    ''' an empty slot. When the table is built here it has 24 rows, which matches the 24 entries
    ''' ReturnBtn_Click copies into each MainStartup.Menus.Product array.
    ''' </summary>
    Dim ProductTable As New DataTable
    ''' <summary>
    ''' Sets the form up in a fixed order: theme and scaling, then the shared objects, then the
    ''' profile list, then ProductTable, then the first profile's products. Any exception inside
    ''' reaches the outer Catch, which reports it and closes the form so it never opens partly
    ''' filled.
    ''' </summary>
    Private Sub BarcodeMap_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ThemeManager.ApplyTheme(Me)
            Dim version As Version = Environment.OSVersion.Version
            ' check if win 7
            If Not ((version.Major = 6 And version.Minor = 1) Or MainStartup.Menus.DisplayScale = True) Then
                ' Scaling and TopMost are applied only when the OS is not Windows 7 and
                ' MainStartup.Menus.DisplayScale is False.
                FormScaler.ScaleForm(Me)
                Me.TopMost = True
            End If

            ' No other code in this class assigns ControlMain, SetupInfoTemp or FileName.
            ' Everything after this point, and ReturnBtn_Click as well, relies on this call to
            ' supply them.
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit,
                            SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            ' Changing Checked raises MapEnableCkBx_CheckedChanged, which sets the flag. The next
            ' line sets it directly as well, because the event does not fire when the saved value
            ' equals the checkbox's current state.
            MapEnableCkBx.Checked = SetupInfoTemp.ProductMapCkBx
            ControlMain.ProductMapFlag = SetupInfoTemp.ProductMapCkBx

            ' Empty names are skipped, so the list holds only the non-empty names out of slots 0
            ' to 39, in slot order. If an error occurs here, filling the list stops but Load
            ' carries on.
            Try
                For Profile As Integer = 0 To 39
                    If ControlMain.ProfileNameArray(Profile) <> "" Then
                        ProfileLstBx.Items.Add(ControlMain.ProfileNameArray(Profile))
                    End If
                Next
            Catch

            End Try
            ' Copies every slot, empty ones included, so the menu settings that are saved later
            ' carry the same profile names.
            For c = 0 To ControlMain.ProfileNameArray.Length - 1
                MainStartup.Menus.ProfileNameArray(c) = ControlMain.ProfileNameArray(c)
            Next

            ' The saved string is the XML that ReturnBtn_Click writes, so the first table read
            ' back is the one it named ProductList.
            If SetupInfoTemp.ProductTable IsNot Nothing Then
                Dim dataSet As New DataSet()
                Using stringReader As New StringReader(SetupInfoTemp.ProductTable)
                    dataSet.ReadXml(stringReader)
                End Using
                ProductTable = dataSet.Tables(0)
                For i = ProductTable.Columns.Count To ProfileLstBx.Items.Count - 1
                    ProductTable.Columns.Add()
                    For j = 0 To ProductTable.Rows.Count - 1
                        ProductTable.Rows(j)(i) = ""
                    Next
                Next
            Else
                ' Builds a blank grid with one column per listed profile and 24 rows of "". For
                ' example, 3 profiles give a 3 by 24 table.
                For i = 0 To ProfileLstBx.Items.Count - 1
                    ProductTable.Columns.Add()
                Next
                For j = 0 To 23
                    ProductTable.Rows.Add()
                    For i = 0 To ProfileLstBx.Items.Count - 1
                        ProductTable.Rows(j)(i) = ""
                    Next
                Next
            End If
            Try
                ' Because Isloaded is still False, selecting index 0 does not refresh the product
                ' list. The loop below fills it from column 0 in its place.
                If ProfileLstBx.Items.Count > 0 Then
                    ProfileLstBx.SelectedIndex = 0
                    For i = 0 To ProductTable.Rows.Count - 1
                        If ProductTable.Rows(i)(0) IsNot Nothing And ProductTable.Rows(i)(0) <> "" Then
                            ProductLstBx.Items.Add(ProductTable.Rows(i)(0))
                        End If
                    Next
                End If
            Catch

            End Try
            ' With no profiles listed, the product table has no columns to work with, so the
            ' operator is sent to load profiles first.
            If ProfileLstBx.Items.Count = 0 Then
                MessageBox.Show("Please go to the Profile Viewer screen to display loaded profiles in the controller!")
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Me.Close()
        End Try
        Isloaded = True
    End Sub

    ''' <summary>
    ''' The new text is stored in the first blank row of the selected profile's column and shown at
    ''' the matching list position. When no blank row is left, nothing is added.
    ''' Text is not checked, so empty or duplicate entries are stored as they are.
    ''' </summary>
    Private Sub AddBtn_Click(sender As Object, e As EventArgs) Handles AddBtn.Click
        Dim blankRow As Integer = -1
        For i = 0 To ProductTable.Rows.Count - 1
            If ProductTable.Rows(i)(ProfileLstBx.SelectedIndex) = "" Then
                blankRow = i
                Exit For
            End If
        Next
        If blankRow = -1 Then
            MessageBox.Show("All product slots for this profile are in use.")
            Exit Sub
        End If
        ProductLstBx.Items.Insert(blankRow, ProductNameTxBx.Text)
        ProductTable.Rows(blankRow)(ProfileLstBx.SelectedIndex) = ProductNameTxBx.Text
        ProductNameTxBx.Text = ""

    End Sub

    ''' <summary>
    ''' Rebuilds ProductLstBx from the newly selected profile's column, leaving out blank cells, so
    ''' each list position reflects the order of the non-blank rows.
    ''' </summary>
    Private Sub ProfileLstBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ProfileLstBx.SelectedIndexChanged
        If Isloaded = True Then
            ProductLstBx.Items.Clear()
            For i = 0 To ProductTable.Rows.Count - 1
                If ProductTable.Rows(i)(ProfileLstBx.SelectedIndex) <> "" Then
                    ProductLstBx.Items.Add(ProductTable.Rows(i)(ProfileLstBx.SelectedIndex))

                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Blanks the cell of the non-blank row that matches the selected list position in the current
    ''' profile's column, then removes that item. Nothing happens when no product is selected.
    ''' </summary>
    Private Sub DeleteBtn_Click(sender As Object, e As EventArgs) Handles DeleteBtn.Click
        If ProductLstBx.SelectedIndex <> -1 Then
            Dim n As Integer = -1
            For i = 0 To ProductTable.Rows.Count - 1
                If ProductTable.Rows(i)(ProfileLstBx.SelectedIndex) <> "" Then n += 1
                If n = ProductLstBx.SelectedIndex Then
                    ProductTable.Rows(i)(ProfileLstBx.SelectedIndex) = ""
                    Exit For
                End If
            Next
            ProductLstBx.Items.RemoveAt(ProductLstBx.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' The order matters. The flag and table are pushed to the shared objects, the table is
    ''' serialized into SetupInfoTemp, the per-profile arrays are filled, the settings files are
    ''' written, and only then does the form close.
    ''' </summary>
    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        SetupInfoTemp.ProductMapCkBx = MapEnableCkBx.Checked
        MainStartup.ProductMapCkBx = MapEnableCkBx.Checked
        MainStartup.Menus.ProductMapCkBx = MapEnableCkBx.Checked

        ' A DataTable is a reference type, so ControlMain now shares this same table, and the
        ' TableName set next applies to it too.
        ControlMain.ProductTable = ProductTable
        ' DataTable.WriteXml throws when TableName is empty. This name also becomes the element
        ' name that Load reads back.
        ProductTable.TableName = "ProductList"
        SetupInfoTemp.ProductTable = ""
        ' Serialize ProductTable to XML
        Dim productStream As New System.IO.MemoryStream()
        ' Passing True selects the writeHierarchy overload, so the table is written without a
        ' schema.
        ProductTable.WriteXml(productStream, True)
        ' Writing leaves the stream at its end. Without rewinding, ReadToEnd would return an empty
        ' string, and that empty string would be saved as the table.
        productStream.Seek(0, SeekOrigin.Begin)
        Dim ProductTableAsString = New System.IO.StreamReader(productStream).ReadToEnd()
        ' Assign serialized string to ProductTable property of SetupInfo object
        SetupInfoTemp.ProductTable = ProductTableAsString

        ' Each block copies column k into the array Product(k+1), and only when at least k+1
        ' profiles are listed. For example, with 5 profiles, Product1 to Product5 are filled and
        ' Product6 onward keep their previous contents. Each block copies one entry for every
        ' table row.
        If ProfileLstBx.Items.Count > 0 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product1(i) = ProductTable.Rows(i)(0)
            Next
        End If
        If ProfileLstBx.Items.Count > 1 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product2(i) = ProductTable.Rows(i)(1)
            Next
        End If
        If ProfileLstBx.Items.Count > 2 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product3(i) = ProductTable.Rows(i)(2)
            Next
        End If
        If ProfileLstBx.Items.Count > 3 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product4(i) = ProductTable.Rows(i)(3)
            Next
        End If
        If ProfileLstBx.Items.Count > 4 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product5(i) = ProductTable.Rows(i)(4)
            Next
        End If
        If ProfileLstBx.Items.Count > 5 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product6(i) = ProductTable.Rows(i)(5)
            Next
        End If
        If ProfileLstBx.Items.Count > 6 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product7(i) = ProductTable.Rows(i)(6)
            Next
        End If
        If ProfileLstBx.Items.Count > 7 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product8(i) = ProductTable.Rows(i)(7)
            Next
        End If
        If ProfileLstBx.Items.Count > 8 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product9(i) = ProductTable.Rows(i)(8)
            Next
        End If
        If ProfileLstBx.Items.Count > 9 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product10(i) = ProductTable.Rows(i)(9)
            Next
        End If
        If ProfileLstBx.Items.Count > 10 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product11(i) = ProductTable.Rows(i)(10)
            Next
        End If
        If ProfileLstBx.Items.Count > 11 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product12(i) = ProductTable.Rows(i)(11)
            Next
        End If
        If ProfileLstBx.Items.Count > 12 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product13(i) = ProductTable.Rows(i)(12)
            Next
        End If
        If ProfileLstBx.Items.Count > 13 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product14(i) = ProductTable.Rows(i)(13)
            Next
        End If
        If ProfileLstBx.Items.Count > 14 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product15(i) = ProductTable.Rows(i)(14)
            Next
        End If
        If ProfileLstBx.Items.Count > 15 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product16(i) = ProductTable.Rows(i)(15)
            Next
        End If
        If ProfileLstBx.Items.Count > 16 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product17(i) = ProductTable.Rows(i)(16)
            Next
        End If
        If ProfileLstBx.Items.Count > 17 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product18(i) = ProductTable.Rows(i)(17)
            Next
        End If
        If ProfileLstBx.Items.Count > 18 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product19(i) = ProductTable.Rows(i)(18)
            Next
        End If
        If ProfileLstBx.Items.Count > 19 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product20(i) = ProductTable.Rows(i)(19)
            Next
        End If
        If ProfileLstBx.Items.Count > 20 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product21(i) = ProductTable.Rows(i)(20)
            Next
        End If
        If ProfileLstBx.Items.Count > 21 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product22(i) = ProductTable.Rows(i)(21)
            Next
        End If
        If ProfileLstBx.Items.Count > 22 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product23(i) = ProductTable.Rows(i)(22)
            Next
        End If
        If ProfileLstBx.Items.Count > 23 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product24(i) = ProductTable.Rows(i)(23)
            Next
        End If
        If ProfileLstBx.Items.Count > 24 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product25(i) = ProductTable.Rows(i)(24)
            Next
        End If
        If ProfileLstBx.Items.Count > 25 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product26(i) = ProductTable.Rows(i)(25)
            Next
        End If
        If ProfileLstBx.Items.Count > 26 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product27(i) = ProductTable.Rows(i)(26)
            Next
        End If
        If ProfileLstBx.Items.Count > 27 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product28(i) = ProductTable.Rows(i)(27)
            Next
        End If
        If ProfileLstBx.Items.Count > 28 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product29(i) = ProductTable.Rows(i)(28)
            Next
        End If
        If ProfileLstBx.Items.Count > 29 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product30(i) = ProductTable.Rows(i)(29)
            Next
        End If
        If ProfileLstBx.Items.Count > 30 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product31(i) = ProductTable.Rows(i)(30)
            Next
        End If
        If ProfileLstBx.Items.Count > 31 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product32(i) = ProductTable.Rows(i)(31)
            Next
        End If
        If ProfileLstBx.Items.Count > 32 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product33(i) = ProductTable.Rows(i)(32)
            Next
        End If
        If ProfileLstBx.Items.Count > 33 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product34(i) = ProductTable.Rows(i)(33)
            Next
        End If
        If ProfileLstBx.Items.Count > 34 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product35(i) = ProductTable.Rows(i)(34)
            Next
        End If
        If ProfileLstBx.Items.Count > 35 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product36(i) = ProductTable.Rows(i)(35)
            Next
        End If
        If ProfileLstBx.Items.Count > 36 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product37(i) = ProductTable.Rows(i)(36)
            Next
        End If
        If ProfileLstBx.Items.Count > 37 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product38(i) = ProductTable.Rows(i)(37)
            Next
        End If
        If ProfileLstBx.Items.Count > 38 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product39(i) = ProductTable.Rows(i)(38)
            Next
        End If
        If ProfileLstBx.Items.Count > 39 Then
            For i = 0 To ProductTable.Rows.Count - 1
                SetupInfoTemp.Product40(i) = ProductTable.Rows(i)(39)
            Next
        End If

        ' Setup files live under the machine-wide application data folder, in
        ' ProcessView\Settings.
        Dim XmlPath As String = Path.Combine(
            Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
            "ProcessView\Settings")
        Dim XmlFullPath As String = Path.Combine(XmlPath, FileName)

        ' Copies 24 entries from each setup array into the menu settings. This matches the 24 rows
        ' of a table built in Load. The menu settings hold Product1 to Product39 only, so profile
        ' 40's products stay in the setup file alone.
        For c = 0 To 23
            MainStartup.Menus.Product1(c) = SetupInfoTemp.Product1(c)
            MainStartup.Menus.Product2(c) = SetupInfoTemp.Product2(c)
            MainStartup.Menus.Product3(c) = SetupInfoTemp.Product3(c)
            MainStartup.Menus.Product4(c) = SetupInfoTemp.Product4(c)
            MainStartup.Menus.Product5(c) = SetupInfoTemp.Product5(c)
            MainStartup.Menus.Product6(c) = SetupInfoTemp.Product6(c)
            MainStartup.Menus.Product7(c) = SetupInfoTemp.Product7(c)
            MainStartup.Menus.Product8(c) = SetupInfoTemp.Product8(c)
            MainStartup.Menus.Product9(c) = SetupInfoTemp.Product9(c)
            MainStartup.Menus.Product10(c) = SetupInfoTemp.Product10(c)
            MainStartup.Menus.Product11(c) = SetupInfoTemp.Product11(c)
            MainStartup.Menus.Product12(c) = SetupInfoTemp.Product12(c)
            MainStartup.Menus.Product13(c) = SetupInfoTemp.Product13(c)
            MainStartup.Menus.Product14(c) = SetupInfoTemp.Product14(c)
            MainStartup.Menus.Product15(c) = SetupInfoTemp.Product15(c)
            MainStartup.Menus.Product16(c) = SetupInfoTemp.Product16(c)
            MainStartup.Menus.Product17(c) = SetupInfoTemp.Product17(c)
            MainStartup.Menus.Product18(c) = SetupInfoTemp.Product18(c)
            MainStartup.Menus.Product19(c) = SetupInfoTemp.Product19(c)
            MainStartup.Menus.Product20(c) = SetupInfoTemp.Product20(c)
            MainStartup.Menus.Product21(c) = SetupInfoTemp.Product21(c)
            MainStartup.Menus.Product22(c) = SetupInfoTemp.Product22(c)
            MainStartup.Menus.Product23(c) = SetupInfoTemp.Product23(c)
            MainStartup.Menus.Product24(c) = SetupInfoTemp.Product24(c)
            MainStartup.Menus.Product25(c) = SetupInfoTemp.Product25(c)
            MainStartup.Menus.Product26(c) = SetupInfoTemp.Product26(c)
            MainStartup.Menus.Product27(c) = SetupInfoTemp.Product27(c)
            MainStartup.Menus.Product28(c) = SetupInfoTemp.Product28(c)
            MainStartup.Menus.Product29(c) = SetupInfoTemp.Product29(c)
            MainStartup.Menus.Product30(c) = SetupInfoTemp.Product30(c)
            MainStartup.Menus.Product31(c) = SetupInfoTemp.Product31(c)
            MainStartup.Menus.Product32(c) = SetupInfoTemp.Product32(c)
            MainStartup.Menus.Product33(c) = SetupInfoTemp.Product33(c)
            MainStartup.Menus.Product34(c) = SetupInfoTemp.Product34(c)
            MainStartup.Menus.Product35(c) = SetupInfoTemp.Product35(c)
            MainStartup.Menus.Product36(c) = SetupInfoTemp.Product36(c)
            MainStartup.Menus.Product37(c) = SetupInfoTemp.Product37(c)
            MainStartup.Menus.Product38(c) = SetupInfoTemp.Product38(c)
            MainStartup.Menus.Product39(c) = SetupInfoTemp.Product39(c)

        Next
        ' Ensures the folder exists, because SaveXML is given a full path inside it.
        If Not Directory.Exists(XmlPath) Then
            Directory.CreateDirectory(XmlPath)
        End If

        ' The confirmation appears only when SaveXML reports success.
        If File1.SaveXML(XmlFullPath, SetupInfoTemp, GetType(SetupInfo)) = True Then
            MessageBox.Show("setup saved")
        End If

        ' The menu settings file is rewritten only if it already exists, and it is never created
        ' here.
        If System.IO.File.Exists(XmlPath & "\SettingsF4TM.XML") Then
            If Not File1.SaveXML(XmlPath & "\SettingsF4TM.XML", MainStartup.Menus, GetType(MenuMgr)) Then MessageBox.Show("Error Saving XML File")
        End If

        ' Closing is the last step, so every save above has already run.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps ControlMain's flag in step with the checkbox while the form is open. The value is
    ''' saved to the settings only in ReturnBtn_Click.
    ''' </summary>
    Private Sub MapEnableCkBx_CheckedChanged(sender As Object, e As EventArgs) Handles MapEnableCkBx.CheckedChanged
        If MapEnableCkBx.Checked = True Then
            ControlMain.ProductMapFlag = True
        Else
            ControlMain.ProductMapFlag = False
        End If
    End Sub
End Class
