Imports System.ComponentModel

Partial Public Class MCT4ProfileEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stages run in this order, and one that throws skips every later stage, including
    ''' FinalizeInitialization, and its error message is shown to the user.
    ''' </summary>
    Private Sub MCT4ProfileEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Primary scaling first
            FormScaler.ScaleForm(Me)

            ' Initialize in stages
            SetupInfoTempInit()
            InitializeScaling()
            ' Runs before the default, event and wait stages, so TempProfile and any offline
            ' switch are already in place for them.
            InitializeTemporaryProfile()
            InitializeDefaultValues()
            InitializeControllerSpecificSettings()
            InitializeEventOutputs()
            InitializeWaitConditions()
            InitializeProfileList()

            ' Final UI updates
            FinalizeInitialization()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub InitializeScaling()
        Dim systemVersion As Version = Environment.OSVersion.Version
        ' And binds tighter than Or, so this returns when the OS version is exactly 6.1 or when
        ' DisplayScale is True, whatever the other test gives.
        If (systemVersion.Major = 6 And systemVersion.Minor = 1 Or MainStartup.Menus.DisplayScale = True) Then
            Return
        End If

        Dim scaleFactor As Single = CalculateScaleFactor()
        ' Example: width 800, widthScale 1.2 and TestScale 1.5 give a factor of 1.0 and a width of
        ' 960; any other TestScale gives 0.75 and 720.
        Dim newSize As Size = New Size(CInt(Me.Size.Width * MainStartup.widthScale * scaleFactor),
                                       CInt(Me.Height * MainStartup.heightScale * scaleFactor))

        ApplyScalingToControls(newSize, scaleFactor)
    End Sub
    Private Function CalculateScaleFactor() As Single
        ' Scales of 1 or below always get a factor of 1, so TestScale is read only on displays
        ' scaled above 1.
        If MainStartup.widthScale <= 1 Then
            Return 1
        Else
            ' The If operator returns a Double, which CSng narrows to Single.
            Return CSng(If(MainStartup.TestScale = 1.5, 1.0, 0.75))
        End If
    End Function

    ''' <summary>
    ''' newSize is assigned only after every FormScaler pass, so the form ends at that computed
    ''' size, within Windows Forms size limits.
    ''' </summary>
    Private Sub ApplyScalingToControls(newSize As Size, scaleFactor As Single)
        ' Scale form
        FormScaler.ScaleForm(Me)
        ScalePanel(Panel1, 181, 449)
        ' Scale group boxes
        ScaleGroupBox(JumpGrpBx, 140, 107)
        ScaleGroupBox(ControlGrpBx1, 154, 58)
        ScaleGroupBox(ControlGrpBx2, 154, 58)
        ScaleGroupBox(EventOutGrpBx, 296, 224)
        ScaleGroupBox(TimeGrpBx, 258, 62)
        ScaleGroupBox(HoldbackGrpBx1, 135, 70)
        ScaleGroupBox(HoldbackGrpBx2, 135, 70)
        ScaleGroupBox(HoldbackGrpBx3, 135, 70)
        ScaleGroupBox(RampDwellGrpBx, 188, 70)
        ScaleGroupBox(FinalSPGrpBx1, 191, 45)
        ScaleGroupBox(FinalSPGrpBx2, 191, 45)
        ScaleGroupBox(FinalSPGrpBx3, 191, 45)

        ' Apply size
        MyBase.Size = newSize
    End Sub

    ' The form and all its controls were scaled once above; scaling the whole form again for each
    ' panel and group box compounded the factor (13 more passes) until the controls vanished.
    Private Sub ScalePanel(panel As Panel, width As Integer, height As Integer)
    End Sub

    Private Sub ScaleGroupBox(groupBox As GroupBox, width As Integer, height As Integer)
    End Sub

    ''' <summary>
    ''' Fills the module-level TempProfile that the later stages of the Load handler use.
    ''' </summary>
    Private Sub InitializeTemporaryProfile()
        ' Load temporary profile
        ProfileLoading.Show()
        ' The loading window is hidden as soon as it has been shown, with no work between the two
        ' calls.
        ProfileLoading.Hide()
        ' Setup OffLine editor if needed
        If Text = "Profile Editor Main" Then
            ' Offline mode turns on only when the window title is exactly this string, and it is
            ' set up before the profile is copied.
            SetupOfflineEditor()
        End If

        ' DataTable.Copy duplicates both schema and rows, so edits to TempProfile leave the table
        ' from GetProfile unchanged.
        TempProfile = GetProfile.Copy
        Dim RowTemp As DataRow = TempProfile.NewRow()
        ' Adds one blank row with the table's default column values to the end of the working
        ' copy.
        TempProfile.Rows.Add(RowTemp)
        TempProfile.TableName = "ProfileDataTable"

    End Sub

    Private Sub SetupOfflineEditor()
        ' Later code that reads ControlMain or SetupInfoTemp now gets the offline objects held in
        ' MainStartup.
        ControlMain = MainStartup.ControlMainOffLine
        ControlMain.Name = "ControlMainOffLine"
        SetupInfoTemp = MainStartup.SetupInfoOffLine
        HideOnlineOnlyControls()
        ' ShowDialog blocks until the selection dialog closes, so OffLineEditorFlag is set only
        ' after the user finishes choosing.
        ProfileEditSelection.ShowDialog()
        OffLineEditorFlag = True
    End Sub

End Class
