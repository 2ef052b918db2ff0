Imports System.IO
Imports System.Drawing.Drawing2D
Imports AxMBAXPLib

Partial Public Class ProfileEditorForm
    Implements IProfileEditor

    ' Explicit interface implementations
    Private ReadOnly Property ProfileLstBx_Interface As ListBox Implements IProfileEditor.ProfileLstBx
        Get
            ' Each IProfileEditor member is a private explicit implementation that hands back the
            ' same public field or backing value the form uses itself. Helper routines that
            ' receive the form as IProfileEditor therefore read and write the very controls and
            ' table shown on screen, not separate copies.
            Return ProfileLstBx
        End Get
    End Property

    Private ReadOnly Property StepLstBx_Interface As ListBox Implements IProfileEditor.StepLstBx
        Get
            Return StepLstBx
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes TempProfileField, the same backing field as the public TempProfile
    ''' property, so a table assigned through the interface is the one the form's own handlers see,
    ''' and the reverse.
    ''' </summary>
    Private Property TempProfile_Interface As DataTable Implements IProfileEditor.TempProfile
        Get
            Return Me.TempProfileField
        End Get
        Set(value As DataTable)
            Me.TempProfileField = value
        End Set
    End Property

    Private ReadOnly Property ProfileProgressBar1_Interface As ProgressBar Implements IProfileEditor.ProfileProgressBar1
        Get
            Return ProfileProgressBar1
        End Get
    End Property

    Private ReadOnly Property ProfileNameTxBx_Interface As TextBox Implements IProfileEditor.ProfileNameTxBx
        Get
            Return ProfileNameTxBx
        End Get
    End Property

    Private ReadOnly Property LogDataCkBx_Interface As CheckBox Implements IProfileEditor.LogDataCkBx
        Get
            Return LogDataCkBx
        End Get
    End Property

    Private ReadOnly Property ProfileNumberLbl_Interface As Label Implements IProfileEditor.ProfileNumberLbl
        Get
            Return ProfileNumberLbl
        End Get
    End Property

    Private ReadOnly Property StepTypeCmboBx_Interface As ComboBox Implements IProfileEditor.StepTypeCmboBx
        Get
            Return StepTypeCmboBx
        End Get
    End Property

    Private ReadOnly Property DayOfWeekCmboBx_Interface As ComboBox Implements IProfileEditor.DayOfWeekCmboBx
        Get
            Return DayOfWeekCmboBx
        End Get
    End Property

    Private ReadOnly Property WaitCondCmboBx1_Interface As ComboBox Implements IProfileEditor.WaitCondCmboBx1
        Get
            Return WaitCondCmboBx1
        End Get
    End Property

    Private ReadOnly Property WaitValueLbl1_Interface As Label Implements IProfileEditor.WaitValueLbl1
        Get
            Return WaitValueLbl1
        End Get
    End Property

    Private ReadOnly Property WaitValueTxBx1_Interface As TextBox Implements IProfileEditor.WaitValueTxBx1
        Get
            Return WaitValueTxBx1
        End Get
    End Property

    Private ReadOnly Property WaitValueLbl2_Interface As Label Implements IProfileEditor.WaitValueLbl2
        Get
            Return WaitValueLbl2
        End Get
    End Property

    Private ReadOnly Property WaitValueTxBx2_Interface As TextBox Implements IProfileEditor.WaitValueTxBx2
        Get
            Return WaitValueTxBx2
        End Get
    End Property

    Private ReadOnly Property WaitValueLbl3_Interface As Label Implements IProfileEditor.WaitValueLbl3
        Get
            Return WaitValueLbl3
        End Get
    End Property

    Private ReadOnly Property WaitValueTxBx3_Interface As TextBox Implements IProfileEditor.WaitValueTxBx3
        Get
            Return WaitValueTxBx3
        End Get
    End Property

    Private ReadOnly Property WaitValueLbl4_Interface As Label Implements IProfileEditor.WaitValueLbl4
        Get
            Return WaitValueLbl4
        End Get
    End Property

    Private ReadOnly Property WaitValueTxBx4_Interface As TextBox Implements IProfileEditor.WaitValueTxBx4
        Get
            Return WaitValueTxBx4
        End Get
    End Property

    Private Function GetProfileInterface() As DataTable Implements IProfileEditor.GetProfile
        ' Returns a brand-new empty table with the full step schema on every call, never the table
        ' currently being edited.
        Return GetProfile()
    End Function

    Private ReadOnly Property FileLbl_Interface As Label Implements IProfileEditor.FileLbl
        Get
            Return Me.FileLbl
        End Get
    End Property

    ''' <summary>
    ''' Exposes a label that is created hidden and never added to any container, so text written to
    ''' it through the interface never appears on screen.
    ''' </summary>
    Private ReadOnly Property DOWLbl As Label Implements IProfileEditor.DOWLbl
        Get
            Return _dowLbl
        End Get
    End Property

    ''' <summary>
    ''' The delete handler sets this True just before its register writes and back to False after
    ''' them or in its Catch, so anything reading it through the interface sees True only while a
    ''' delete is running.
    ''' </summary>
    Private Property DeleteProfileFlag As Boolean Implements IProfileEditor.DeleteProfileFlag
        Get
            Return _deleteProfileFlag
        End Get
        Set(value As Boolean)
            _deleteProfileFlag = value
        End Set
    End Property

    Private Property EditProfileFlag As Boolean Implements IProfileEditor.EditProfileFlag
        Get
            Return _editProfileFlag
        End Get
        Set(value As Boolean)
            _editProfileFlag = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the hidden combo box built in CreateHiddenCompatControls; it is added to the form's
    ''' controls but never made visible.
    ''' </summary>
    Private ReadOnly Property PMProfCmBx As ComboBox Implements IProfileEditor.PMProfCmBx
        Get
            Return _pmProfCmBx
        End Get
    End Property

#Region "Declarations"
    ''' <summary>
    ''' These public fields are aliases. The parameterised constructor points the first five at
    ''' designer controls and builds the rest as hidden controls, so all of them are Nothing until
    ''' that constructor has run.
    ''' </summary>
    Public ProfileLstBx As ListBox
    Public StepLstBx As ListBox
    Public TempProfileField As DataTable
    Public ProfileProgressBar1 As ProgressBar
    Public ProfileNameTxBx As TextBox
    Public LogDataCkBx As CheckBox
    Public ProfileNumberLbl As Label
    Public NoString As String = ""
    Public WaitCondCmboBx1 As ComboBox
    Public WaitCondCmboBx2 As ComboBox
    Public WaitCondCmboBx3 As ComboBox
    Public WaitCondCmboBx4 As ComboBox
    Public WaitValueLbl1 As Label
    Public WaitValueLbl2 As Label
    Public WaitValueLbl3 As Label
    Public WaitValueLbl4 As Label
    Public WaitValueTxBx1 As TextBox
    Public WaitValueTxBx2 As TextBox
    Public WaitValueTxBx3 As TextBox
    Public WaitValueTxBx4 As TextBox
    Public DayOfWeekCmboBx As ComboBox
    Public StepTypeCmboBx As ComboBox
    ''' <summary>
    ''' While True, the next list selection change clears it and returns before any controller read,
    ''' so exactly one selection change is passed over.
    ''' </summary>
    Public ImportFileFlag As Boolean = False
    ''' <summary>
    ''' True only while the selection handler is reading a profile; a selection change arriving
    ''' during that read shows a wait message instead of starting a second read.
    ''' </summary>
    Public ProfileBusy As Boolean = False
    Public ComPort As AxMbaxp
    ''' <summary>
    ''' Must not be Nothing: the constructor reads ProfileFolderPath from it, and the list, delete
    ''' and send paths read ProfileNameArray and the per-slot tables through it.
    ''' </summary>
    Public ControlMain As Main1
    Public SetupInfoTemp As SetupInfo
#End Region

    Private _deleteProfileFlag As Boolean = False
    Private _dataLogSettingsTemp As DataLogSettings
    Private _profileFolderPath As String = ""

    ' File tracking for auto-save
    Private _currentProfileName As String = ""
    ''' <summary>
    ''' SaveCurrentProfile writes only when this path is non-empty; the duplicate handler resets it
    ''' to an empty string, so a copy is never written over the file of its source.
    ''' </summary>
    Private _currentProfileFilePath As String = ""
    ''' <summary>
    ''' True while an imported or duplicated profile is displayed. It routes Update Controller to
    ''' the first empty slot and is cleared by ClearImportedState when a list profile is chosen or
    ''' that slot is used.
    ''' </summary>
    Private _isImportedProfile As Boolean = False

    ' Chart rendering service
    Private _chartRenderer As New ProfileChartRenderer

    ' Validation and undo
    Private _validator As New ProfileValidator
    ''' <summary>
    ''' Recomputed after every load, import, duplicate and edit. PopulateStepsList matches its
    ''' entries to grid rows by StepIndex, so results left over from an earlier table would put
    ''' warning icons on the wrong steps.
    ''' </summary>
    Private _currentValidationResults As List(Of ProfileValidator.ValidationResult)
    ''' <summary>
    ''' Cleared whenever a different profile is loaded, imported or duplicated, so Ctrl+Z never
    ''' replays an insert or delete that was recorded against an earlier table.
    ''' </summary>
    Private _undoManager As New UndoRedoManager

    ' Loading flag to suppress cascading selection events during programmatic updates
    Private _isLoading As Boolean = False

    ' Password lock state
    Private _isPasswordLocked As Boolean = False

    ' Insert mode tracking
    Private _insertMode As String = ""

    ' Indicator bitmaps for step status
    Private _warningIcon As Bitmap
    Private _guarSoakIcon As Bitmap
    Private _noWarningIcon As Bitmap

    ' Edit flag read by the send routines
    Private _editProfileFlag As Boolean = False

    ' Hidden PM profile combo box
    Private _pmProfCmBx As ComboBox

    ''' <summary>
    ''' Assigning replaces the whole table object rather than its rows. The load, import and
    ''' duplicate paths each follow an assignment with BindProfile, validation and PopulateStepsList
    ''' so that every view moves to the new object.
    ''' </summary>
    Public Property TempProfile As DataTable
        Get
            Return TempProfileField
        End Get
        Set(value As DataTable)
            TempProfileField = value
        End Set
    End Property

    ''' <summary>
    ''' Runs only InitializeComponent, leaving the public aliases, hidden controls, ComPort,
    ''' ControlMain and TempProfile unset, so every handler that touches them depends on the other
    ''' constructor.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Order matters here: the aliases must exist before anything reads them, and TempProfile is
    ''' set last to an empty schema table so any early resize or paint handler sees zero rows.
    ''' controlMain is dereferenced for ProfileFolderPath and so cannot be Nothing. Reading from the
    ''' controller is left to the Shown event.
    ''' </summary>
    Public Sub New(ByVal controlMain As Main1, ByVal comPort As AxMbaxp, ByVal setupInfoTemp As SetupInfo,
                   Optional dataLogSettingsTemp As DataLogSettings = Nothing)
        ' This call is required by the designer.
        InitializeComponent()

        ' Wire designer controls to public fields that other classes use
        WirePublicFields()

        ' Set login information for use later
        Me.ControlMain = controlMain
        Me.ComPort = comPort
        Me.SetupInfoTemp = setupInfoTemp
        _dataLogSettingsTemp = dataLogSettingsTemp

        ' Build the step type context menu for insert operations
        BuildStepTypeContextMenu()

        ' Create hidden compatibility controls
        CreateHiddenCompatControls()

        ' Create indicator bitmaps
        CreateIndicatorIcons()

        ' Set profile folder path
        _profileFolderPath = controlMain.ProfileFolderPath

        ' Start with an empty profile table
        TempProfile = GetProfile()

        ' Don't load profiles here — wait for form to appear on screen first
        ' (see ProfileEditorForm_Load for initialization)
    End Sub

    ''' <summary>
    ''' Wires designer controls to the public fields that existing code
    ''' (ReadProfile, GetF4Profile, Send, Delete, etc.) expects to find.
    ''' </summary>
    Private Sub WirePublicFields()
        ' Points the public names used by the read, send and delete routines at the designer's
        ' controls, so those routines and the visible UI share one set of controls.
        ProfileLstBx = ProfileListBox
        ProfileProgressBar1 = ProfileProgressBar
        ProfileNameTxBx = ProfileNameTextBox
        LogDataCkBx = LogDataCheckBox
        ProfileNumberLbl = ProfileNumberLabel
    End Sub

    ''' <summary>
    ''' Replaces the designer placeholder in StepDetailTab with a real StepDetailPanel.
    ''' </summary>
    Private Sub ReplaceStepDetailPanel()
        ' Created here rather than in the designer because it needs SetupInfoTemp and ControlMain.
        ' Load calls this after FormScaler.ScaleForm has already run, which is why the panel is
        ' rebuilt at LastFontScale right afterwards. Its StepDataChanged event drives audit
        ' logging, validation and the grid refresh.
        _realStepDetailPanel = New StepDetailPanel(SetupInfoTemp, ControlMain)
        _realStepDetailPanel.Dock = DockStyle.Fill
        AddHandler _realStepDetailPanel.StepDataChanged, AddressOf StepDetailPanel_DataChanged

        ' Clearing the tab's controls removes the designer placeholder panel, so the real panel is
        ' the only child filling the page.
        StepDetailTab.Controls.Clear()
        StepDetailTab.Controls.Add(_realStepDetailPanel)
    End Sub

    Private _realStepDetailPanel As StepDetailPanel
    Private _loadingOverlay As Panel
    Private _dowLbl As New Label() With {.Visible = False}

    ''' <summary>
    ''' Creates a semi-transparent loading overlay for the profile list.
    ''' </summary>
    Private Sub CreateLoadingOverlay()
        ' An alpha of 220 out of 255 leaves the form faintly visible underneath. Dock Fill on the
        ' form itself covers both split containers, not only the profile list.
        _loadingOverlay = New Panel() With {
            .Dock = DockStyle.Fill,
            .BackColor = Color.FromArgb(220, 240, 240, 240),
            .Visible = False
        }
        ' The size multiplies 13 points by the factor FormScaler last applied, so the overlay text
        ' grows with the rest of the scaled form.
        Dim loadLabel As New Label() With {
            .Text = "Reading profiles from controller...",
            .Font = New Font("Segoe UI", 13 * FormScaler.LastFontScale, FontStyle.Regular),
            .ForeColor = Color.FromArgb(60, 80, 120),
            .AutoSize = True
        }
        _loadingOverlay.Controls.Add(loadLabel)
        ' Re-centres the label with integer division on every resize; for example a 1384 by 741
        ' overlay and a 300 by 30 label put the label at (542, 355).
        AddHandler _loadingOverlay.Resize, Sub(s, ev)
                                               loadLabel.Location = New Point(
                                                   (_loadingOverlay.Width - loadLabel.Width) \ 2,
                                                   (_loadingOverlay.Height - loadLabel.Height) \ 2)
                                           End Sub
        ' Added last and then brought to the front so it draws above every other control on the
        ' form.
        Me.Controls.Add(_loadingOverlay)
        _loadingOverlay.BringToFront()
    End Sub

    Private Sub ShowLoadingOverlay(Optional message As String = Nothing)
        ' Returns quietly when Load failed before CreateLoadingOverlay ran, so callers never need
        ' their own null check.
        If _loadingOverlay Is Nothing Then Return
        If message IsNot Nothing Then
            ' Relies on the label being the overlay's first and only child, as
            ' CreateLoadingOverlay adds it.
            DirectCast(_loadingOverlay.Controls(0), Label).Text = message
        End If
        _loadingOverlay.Visible = True
        _loadingOverlay.BringToFront()
        Me.Cursor = Cursors.WaitCursor
        ' The serial work that follows runs on the UI thread and blocks it, so DoEvents lets the
        ' overlay and wait cursor paint before that work begins.
        Application.DoEvents()
    End Sub

    Private Sub HideLoadingOverlay()
        If _loadingOverlay Is Nothing Then Return
        _loadingOverlay.Visible = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Creates hidden compatibility controls for the legacy public fields
    ''' (WaitCondCmboBx, WaitValueLbl, WaitValueTxBx, DayOfWeekCmboBx, StepTypeCmboBx, StepLstBx).
    ''' These exist for any code that still references them.
    ''' </summary>
    Private Sub CreateHiddenCompatControls()
        ' Wait condition combo boxes (hidden, not added to form)
        WaitCondCmboBx1 = New ComboBox With {.Visible = False}
        ' All four wait condition boxes get the same five choices; like the other controls built
        ' here they exist only in memory and are never displayed.
        WaitCondCmboBx1.Items.AddRange({"None", "On", "Off", "Above", "Below"})
        WaitCondCmboBx2 = New ComboBox With {.Visible = False}
        WaitCondCmboBx2.Items.AddRange({"None", "On", "Off", "Above", "Below"})
        WaitCondCmboBx3 = New ComboBox With {.Visible = False}
        WaitCondCmboBx3.Items.AddRange({"None", "On", "Off", "Above", "Below"})
        WaitCondCmboBx4 = New ComboBox With {.Visible = False}
        WaitCondCmboBx4.Items.AddRange({"None", "On", "Off", "Above", "Below"})

        ' Wait value labels and text boxes
        WaitValueLbl1 = New Label With {.Visible = False}
        WaitValueLbl2 = New Label With {.Visible = False}
        WaitValueLbl3 = New Label With {.Visible = False}
        WaitValueLbl4 = New Label With {.Visible = False}
        WaitValueTxBx1 = New TextBox With {.Visible = False}
        WaitValueTxBx2 = New TextBox With {.Visible = False}
        WaitValueTxBx3 = New TextBox With {.Visible = False}
        WaitValueTxBx4 = New TextBox With {.Visible = False}

        ' Day of week combo box
        DayOfWeekCmboBx = New ComboBox With {.Visible = False}
        ' Nine day choices, with the two group entries "Every Day" and "Week Days" ahead of the
        ' individual days.
        DayOfWeekCmboBx.Items.AddRange({"Every Day", "Week Days", "Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"})

        ' Step type combo box
        StepTypeCmboBx = New ComboBox With {.Visible = False}
        StepTypeCmboBx.Items.AddRange({"Select Step Type", "Ramp Time", "Ramp Rate", "Soak", "Jump", "Wait For", "Instant Change", "End"})
        ' Index 0 is a prompt entry, so the box is preset to index 1, "Ramp Time"; Update
        ' Controller resets it to the same index before every send.
        If StepTypeCmboBx.Items.Count > 1 Then StepTypeCmboBx.SelectedIndex = 1

        ' Step list box (hidden, used by legacy code)
        StepLstBx = New ListBox With {.Visible = False}

        ' PM profile combo (hidden placeholder - real one in MultiorManual form)
        _pmProfCmBx = New ComboBox With {.Visible = False}
        ' Only this box is added to the form's controls; the other compatibility controls built
        ' above stay without a parent.
        Me.Controls.Add(_pmProfCmBx)
    End Sub

    ''' <summary>
    ''' Creates small indicator bitmaps for the grid warning column.
    ''' </summary>
    Private Sub CreateIndicatorIcons()
        ' Warning indicator
        _warningIcon = New Bitmap(16, 16)
        ' Each 16 by 16 icon is drawn once here and the same Bitmap instance is assigned to every
        ' grid row that needs it, so these bitmaps must live as long as the form.
        Using g = Graphics.FromImage(_warningIcon)
            g.SmoothingMode = SmoothingMode.AntiAlias
            ' Gold circle with an exclamation mark
            g.FillEllipse(Brushes.Gold, 1, 1, 13, 13)
            g.DrawEllipse(Pens.DarkGoldenrod, 1, 1, 13, 13)
            g.DrawString("!", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 4, 1)
        End Using

        ' Guar soak indicator
        _guarSoakIcon = New Bitmap(16, 16)
        Using g = Graphics.FromImage(_guarSoakIcon)
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.FillEllipse(Brushes.LimeGreen, 3, 3, 10, 10)
            g.DrawEllipse(Pens.DarkGreen, 3, 3, 10, 10)
        End Using

        ' No warning (clean)
        _noWarningIcon = New Bitmap(16, 16)
        Using g = Graphics.FromImage(_noWarningIcon)
            g.SmoothingMode = SmoothingMode.AntiAlias
            Using pen = New System.Drawing.Pen(Color.ForestGreen, 2.5F)
                pen.StartCap = LineCap.Round
                pen.EndCap = LineCap.Round
                ' The two strokes form a tick from (3,8) down to (6,12) and up to (13,3); round
                ' caps keep the joint from showing a notch.
                g.DrawLine(pen, 3, 8, 6, 12)
                g.DrawLine(pen, 6, 12, 13, 3)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Builds the step type context menu for insert operations.
    ''' </summary>
    Private Sub BuildStepTypeContextMenu()
        StepTypeContextMenu.Items.Clear()

        ' The step types offered for insertion, without the prompt entry used in the hidden combo
        ' box. Each item's Tag holds its own text, which StepTypeMenuItem_Click reads to build the
        ' new step.
        For Each stepType In {"Ramp Time", "Ramp Rate", "Soak", "Jump", "Wait For", "Instant Change", "End"}
            Dim item As New ToolStripMenuItem(stepType)
            item.Tag = stepType
            AddHandler item.Click, AddressOf StepTypeMenuItem_Click
            StepTypeContextMenu.Items.Add(item)
        Next
    End Sub

    Private Sub ProfileEditorForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ThemeManager.ApplyTheme(Me)

            ' ApplyTheme and ScaleForm walk only the controls that exist at this moment; the step
            ' detail panel is created right after and is therefore scaled separately with the same
            ' factor.
            FormScaler.ScaleForm(Me)

            ' Replace designer placeholder with real step detail panel
            ReplaceStepDetailPanel()
            _realStepDetailPanel.RebuildScaled(FormScaler.LastFontScale)

            ' In dark mode the split containers, grid, tabs, chart and header labels get their
            ' colors set directly here, on top of what ApplyTheme did.
            If ThemeManager.IsDarkMode Then
                Dim c = ThemeManager.Colors
                MainSplitContainer.BackColor = c.Background
                MainSplitContainer.Panel1.BackColor = c.Background
                MainSplitContainer.Panel2.BackColor = c.Background
                InnerSplitContainer.BackColor = c.Background
                InnerSplitContainer.Panel1.BackColor = c.Background
                InnerSplitContainer.Panel2.BackColor = c.Background

                ProfileListBox.BackColor = c.Surface
                ProfileListBox.ForeColor = c.TextPrimary

                StepsGridView.BackgroundColor = c.Surface
                StepsGridView.GridColor = c.Border
                StepsGridView.DefaultCellStyle.BackColor = c.Surface
                StepsGridView.DefaultCellStyle.ForeColor = c.TextPrimary
                StepsGridView.DefaultCellStyle.SelectionBackColor = c.Selected
                StepsGridView.DefaultCellStyle.SelectionForeColor = c.TextOnAccent
                StepsGridView.ColumnHeadersDefaultCellStyle.BackColor = c.Card
                StepsGridView.ColumnHeadersDefaultCellStyle.ForeColor = c.TextPrimary
                ' Must be False, otherwise the grid draws headers with system visual styles and
                ' ignores the header colors set just above.
                StepsGridView.EnableHeadersVisualStyles = False

                ProfileGraphTab.BackColor = c.Background
                StepDetailTab.BackColor = c.Background
                If _realStepDetailPanel IsNot Nothing Then
                    _realStepDetailPanel.BackColor = c.Background
                End If

                ChartViewer.BackColor = Color.FromArgb(30, 41, 59)
                DetailTopPanel.BackColor = c.Background

                ProfilesLabel.BackColor = Color.FromArgb(25, 45, 75)
                StepsLabel.BackColor = Color.FromArgb(25, 45, 75)

                TotalTimeLabel.ForeColor = c.TextSecondary
                PadlockLabel.ForeColor = c.ErrorColor
                FileLbl.ForeColor = c.Success
            End If

            ' A mouse wheel notch zooms by a factor of 1.1 and wheel zoom is limited to the
            ' vertical direction, while the toolbar buttons change the horizontal viewport width.
            ChartViewer.MouseWheelZoomRatio = 1.1
            ChartViewer.ZoomDirection = ChartDirector.WinChartDirection.Vertical

            ' Wire up undo manager state change for UI updates
            AddHandler _undoManager.StateChanged, AddressOf UndoManager_StateChanged

            ' Create loading overlay
            CreateLoadingOverlay()

        Catch ex As Exception
            ' Any failure during setup is reported once and the form stays open, possibly without
            ' the overlay or step detail panel; the Nothing checks around those fields let the
            ' rest of the form keep working.
            MessageBox.Show("Error loading Profile Editor: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads profiles after the form is visible on screen.
    ''' </summary>
    Private Sub ProfileEditorForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Adjust splitter distances now while form is visible and has real dimensions
        Try
            ' SplitterDistance must stay below the width minus Panel2MinSize and SplitterWidth or
            ' SplitContainer throws. At 1384 wide with the default minimum of 25 and splitter of 4
            ' the limit is 1355, so 240 is used. The empty Catch below ignores any layout
            ' exception.
            Dim maxSplit1 = MainSplitContainer.Width - MainSplitContainer.Panel2MinSize - MainSplitContainer.SplitterWidth
            If maxSplit1 > 240 Then
                MainSplitContainer.SplitterDistance = 240
            ElseIf maxSplit1 > 0 Then
                MainSplitContainer.SplitterDistance = maxSplit1
            End If

            ' Same limit for the inner container, whose left pane holds the steps grid and its
            ' button row.
            Dim maxSplit2 = InnerSplitContainer.Width - InnerSplitContainer.Panel2MinSize - InnerSplitContainer.SplitterWidth
            ' Calculate the true minimum width for the left pane:
            ' rightmost control's edge + its margin + panel padding + breathing room
            Dim leftMinWidth = 0
            ' Finds the right edge of the rightmost step button, including its margin, as laid out
            ' after scaling.
            For Each ctrl As Control In StepsButtonPanel.Controls
                Dim edge = ctrl.Right + ctrl.Margin.Right
                If edge > leftMinWidth Then leftMinWidth = edge
            Next
            ' With the designer layout the Delete button ends at 175; adding its margin of 1, the
            ' panel padding of 2 and 10 gives 188, so the floor of 360 applies unless scaling
            ' pushes the buttons wider.
            leftMinWidth += StepsButtonPanel.Padding.Right + 10
            leftMinWidth = Math.Max(leftMinWidth, 360)
            If maxSplit2 > leftMinWidth Then
                InnerSplitContainer.SplitterDistance = leftMinWidth
            ElseIf maxSplit2 > 0 Then
                InnerSplitContainer.SplitterDistance = maxSplit2
            End If
        Catch
        End Try

        ' Defer profile loading to after paint so the form renders empty first
        BeginInvoke(New Action(Sub()
                                   ' BeginInvoke queues the load behind the pending paint
                                   ' messages, so the empty form is drawn before the blocking
                                   ' controller read starts.
                                   LoadProfilesDeferred()
                               End Sub))
    End Sub

    ''' <summary>
    ''' Loads the profile list on a deferred cycle so the form paints first.
    ''' </summary>
    Private Sub LoadProfilesDeferred()
        Try
            ShowLoadingOverlay("Reading profiles from controller...")
            LoadProfileListFromController()
            _isLoading = False

            ' Find first non-empty profile, or default to first item
            Dim firstProfile As Integer = -1
            For i = 0 To ProfileLstBx.Items.Count - 1
                ' Placeholder entries end with "(empty)", so the first slot holding a real name is
                ' chosen; when all 40 are empty nothing is selected and no profile is read.
                If Not ProfileLstBx.Items(i).ToString.EndsWith("(empty)") Then
                    firstProfile = i
                    Exit For
                End If
            Next

            ' The overlay is hidden before selecting because the selection handler shows its own
            ' overlay and message for the profile read.
            HideLoadingOverlay()
            If firstProfile >= 0 Then
                ' _isLoading is False at this point, so setting SelectedIndex fires the selection
                ' handler, which performs the actual profile read.
                ProfileLstBx.SelectedIndex = firstProfile
            End If
        Catch ex As Exception
            HideLoadingOverlay()
            MessageBox.Show("Error reading profiles: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub


#Region "Profile List Operations"

    Private Sub LoadProfileListFromController()
        ' Set so that Items.Clear and the adds below, which change the selection, do not start a
        ' controller read.
        _isLoading = True
        Try
            ProfileLstBx.Items.Clear()
            ' Fills ControlMain.ProfileNameArray, which the loop below reads. The list always
            ' receives 40 entries in slot order, so list index i is slot number i + 1, an
            ' assumption the send and delete handlers rely on.
            ReadF4Profile.ReadAllNames(ControlMain, ComPort, SetupInfoTemp, Me)

            For i = 0 To 39
                Dim profileName = ControlMain.ProfileNameArray(i)
                If profileName IsNot Nothing AndAlso profileName <> NoString Then
                    ProfileLstBx.Items.Add(profileName)
                Else
                    ' For example i = 5 gives "6: (empty)", keeping the "N:" prefix that other
                    ' handlers parse and the "(empty)" suffix they test for.
                    ProfileLstBx.Items.Add((i + 1).ToString & ": (empty)")
                End If
            Next
        Catch ex As Exception
            Throw
        Finally
            ' A read error is passed on to the caller, leaving only the entries added before it, and
            ' the flag is reset on every path.
            _isLoading = False
        End Try
    End Sub

    Private Sub ProfileLstBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ProfileListBox.SelectedIndexChanged
        ' Programmatic changes to the list set _isLoading, so only user selections or deliberate
        ' reselections reach the controller.
        If _isLoading Then Exit Sub
        If ProfileBusy Then
            MessageBox.Show("Please wait until current profile is done loading!")
            Return
        End If

        ' A value of -1 comes from SetImportedState deselecting the list or from Items.Clear
        ' during a rebuild.
        If ProfileListBox.SelectedIndex = -1 Then Exit Sub

        ' Allow re-selecting a slot to cancel an import (selection snaps back after handler)
        If ProfileListBox.SelectedItem Is Nothing OrElse ProfileListBox.SelectedItem.ToString.EndsWith("(empty)") Then
            Exit Sub
        End If

        If ImportFileFlag Then
            ImportFileFlag = False
            Exit Sub
        End If

        Try
            ShowLoadingOverlay("Reading profile from controller...")

            ' Clear imported state
            ClearImportedState()

            ' Clear step list
            TempProfile.Clear()
            ' GetProfile already returns a new table; Copy yields another empty table with the
            ' same columns, which the read routines then fill through the TempProfile interface
            ' property.
            TempProfile = GetProfile.Copy
            StepLstBx.Items.Clear()

            ' Communication is paused and disabled before the read and restored right after it; on
            ' an exception the Catch restores the pause flag and ProfileBusy, and communications if
            ' the read itself failed.
            MainStartup.PauseSerialComPort = True
            DisableComs.Address(ComPort, ControlMain, SetupInfoTemp)

            ProfileBusy = True
            ' Read the profile from the controller
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                ReadProfile.FromWELVIMEX(ControlMain, ComPort, SetupInfoTemp, Me)
            ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                GetF4Profile.FromF4(ControlMain, ComPort, SetupInfoTemp, Me)
            Else
                ReadProfile.FromPM(ControlMain, ComPort, SetupInfoTemp, Me)
            End If

            EnableComs.Address(ComPort, SetupInfoTemp)
            MainStartup.PauseSerialComPort = False
            ProfileBusy = False

            ' Set current profile tracking
            _currentProfileName = ProfileNameTxBx.Text
            If String.IsNullOrEmpty(_currentProfileName) Then
                _currentProfileName = ProfileListBox.SelectedItem.ToString
            End If

            ' Set profile number
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                Dim selectedText = ProfileListBox.SelectedItem.ToString
                If selectedText.IndexOf(":") > 0 Then
                    ' The slot comes from the "N:" prefix; for example "3:Bake" gives slotIndex 2
                    ' and a read of register 48006. If the read does not succeed, profileNumber
                    ' stays 0 and the label shows 0.
                    Dim slotIndex = Integer.Parse(selectedText.Split(":"c)(0)) - 1
                    Dim nameStartRegister = 48002 + (slotIndex * 2)
                    Dim profileNumber = 0

                    ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, nameStartRegister, 1, MainStartup.UpdateRate1)
                    ComPort.UpdateOnce(0)
                    If WaitFor.F4CommOK(ComPort) Then
                        profileNumber = ComPort.get_Register(0, 0)
                    End If
                    ProfileNumberLbl.Text = "Profile Number: " & profileNumber.ToString
                End If
            Else
                ' For F4 and PM controllers the number shown is simply the list position plus one.
                ProfileNumberLbl.Text = "Profile Number: " & (ProfileListBox.SelectedIndex + 1).ToString
            End If

            ' Sync "Log Data" checkbox from the controller profile data
            If SetupInfoTemp.F4ChannelNumber = 0 AndAlso TempProfile.Rows.Count > 0 Then
                ' Set around the checkbox update so LogDataCkBx_CheckedChanged does not write the
                ' table, audit or save for a value that just came from the controller.
                _isLoading = True
                Try
                    Dim logDataValue As String = ""
                    If Not TempProfile.Rows(0).IsNull("LogData") Then
                        logDataValue = TempProfile.Rows(0)("LogData").ToString()
                    End If
                    ' Only "Yes", in any letter case, checks the box; a null, empty or any other
                    ' value leaves it unchecked.
                    LogDataCheckBox.Checked = logDataValue.Equals("Yes", StringComparison.OrdinalIgnoreCase)
                Catch
                End Try
                _isLoading = False
            End If

            ' Check password protection state
            _isPasswordLocked = False
            ' A non-empty Password in the first row marks the profile locked; a table without that
            ' column is always treated as unlocked.
            If TempProfile.Rows.Count > 0 AndAlso TempProfile.Columns.Contains("Password") Then
                Dim pwVal = StepCalculator.GetStringValue(TempProfile.Rows(0), "Password")
                _isPasswordLocked = Not String.IsNullOrEmpty(pwVal)
            End If
            UpdatePasswordLockState()

            ' Validate and populate steps
            _currentValidationResults = _validator.Validate(TempProfile)
            _undoManager.Clear()

            ' Bind profile to step detail panel
            If _realStepDetailPanel IsNot Nothing Then
                ' Bound before PopulateStepsList because that method calls LoadStep on the panel
                ' for the first row.
                _realStepDetailPanel.BindProfile(TempProfile)
                _realStepDetailPanel.SetLocked(_isPasswordLocked)
            End If

            PopulateStepsList()
            HideLoadingOverlay()

            ' Render chart
            RefreshChart()

        Catch ex As Exception
            ' The Catch restores the busy flag, pause flag and, after a failed read, communications,
            ' but leaves whatever partial table the read produced in TempProfile.
            HideLoadingOverlay()
            If ProfileBusy Then EnableComs.Address(ComPort, SetupInfoTemp)
            ProfileBusy = False
            MainStartup.PauseSerialComPort = False
            MessageBox.Show("Error reading profile: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

#End Region

#Region "Password Lock Handling"

    ''' <summary>
    ''' The single place that turns the lock flag into UI: padlock text, the three step buttons and
    ''' the detail panel's own lock. The insert and delete handlers also test the flag, so they do
    ''' nothing if called while locked.
    ''' </summary>
    Private Sub UpdatePasswordLockState()
        If _isPasswordLocked Then
            PadlockLabel.Text = "[LOCKED]"
            PadlockLabel.Visible = True
            InsertBeforeBtn.Enabled = False
            InsertAfterBtn.Enabled = False
            DeleteStepBtn.Enabled = False
        Else
            PadlockLabel.Text = ""
            PadlockLabel.Visible = False
            InsertBeforeBtn.Enabled = True
            InsertAfterBtn.Enabled = True
            DeleteStepBtn.Enabled = True
        End If

        If _realStepDetailPanel IsNot Nothing Then
            _realStepDetailPanel.SetLocked(_isPasswordLocked)
        End If
    End Sub

#End Region

#Region "Steps List Population"

    ''' <summary>
    ''' Rebuilds the grid from TempProfile through StepCalculator, then selects row 0 and loads it
    ''' into the chart and detail panel. It sets _isLoading itself and always leaves it False on
    ''' return, so a caller that set the flag beforehand finds it cleared afterwards.
    ''' </summary>
    Private Sub PopulateStepsList()
        ' Suppress cascading selection events while populating
        _isLoading = True

        StepsGridView.Rows.Clear()

        ' An empty or missing table leaves the grid cleared and returns early, without touching
        ' the total time label or the chart.
        If TempProfile Is Nothing OrElse TempProfile.Rows.Count = 0 Then
            _isLoading = False
            Return
        End If

        ' Build current values array for variable token resolution
        Dim currentValues As Double() = Nothing
        Try
            If ControlMain IsNot Nothing Then
                ' Channels 1 and 2 take the controller's last temperature reads for variable token
                ' resolution and channels 3 and 4 get 0; currentValues stays Nothing when
                ' ControlMain is Nothing or reading those values throws.
                Dim sp1 = If(ControlMain.F4LastTempRead <> 0, ControlMain.F4LastTempRead, 0.0)
                Dim sp2 = If(ControlMain.F4LastTempRead2 <> 0, ControlMain.F4LastTempRead2, 0.0)
                currentValues = {sp1, sp2, 0.0, 0.0}
            End If
        Catch
        End Try

        ' Determine if this is a PM+ controller (channels 1-3)
        Dim isPMPlus = SetupInfoTemp.F4ChannelNumber >= 1 AndAlso SetupInfoTemp.F4ChannelNumber <= 3

        ' Compute all steps
        Dim steps = StepCalculator.ComputeAllSteps(TempProfile, currentValues, isPMPlus)

        ' Update total time display
        TotalTimeLabel.Text = "Total Time: " & StepCalculator.FormatTimeSpan(StepCalculator.TotalDurationSeconds(steps))

        ' Populate grid rows with warning icon column
        For Each [step] As StepCalculator.StepRenderData In steps
            Dim rowIdx As Integer = StepsGridView.Rows.Add()
            Dim row = StepsGridView.Rows(rowIdx)
            ' Cells are addressed by column Name, not by position; the designer adds Duration
            ' before Elapsed, so positional access would swap those two values.
            row.Cells("StepNumberColumn").Value = [step].StepNumber.ToString()
            row.Cells("StepTypeColumn").Value = [step].StepType
            row.Cells("ElapsedTimeColumn").Value = [step].ElapsedStartFormatted()
            row.Cells("DurationColumn").Value = [step].DurationFormatted()

            ' Check for validation issues on this step
            Dim issuesForStep = If(_currentValidationResults IsNot Nothing,
                                   _currentValidationResults.FindAll(Function(r) r.StepIndex = [step].StepIndex),
                                   New List(Of ProfileValidator.ValidationResult))

            ' Check for guar soak deviation
            Dim hasGuarSoak = False
            ' A step counts as guaranteed-soak when any of its four channels has the flag set.
            For ch = 0 To 3
                If [step].GuarSoakEnabled(ch) Then
                    hasGuarSoak = True
                End If
            Next

            ' Icon priority is fixed: any validation message wins, then guaranteed soak, otherwise
            ' the tick. All messages for one step are joined with line breaks into the cell
            ' tooltip.
            If issuesForStep.Count > 0 Then
                ' Warning icon for validation issues (highest priority)
                row.Cells("WarningColumn").Value = _warningIcon
                row.Cells("WarningColumn").ToolTipText = String.Join(vbCrLf, issuesForStep.Select(Function(r) r.Message))
            ElseIf hasGuarSoak Then
                ' Guar soak indicator
                row.Cells("WarningColumn").Value = _guarSoakIcon
                row.Cells("WarningColumn").ToolTipText = "Guaranteed Soak Deviation enabled"
            Else
                ' No issues - clean indicator
                row.Cells("WarningColumn").Value = _noWarningIcon
                row.Cells("WarningColumn").ToolTipText = "Step OK"
            End If

            ' Store step index in tag
            row.Tag = [step].StepIndex
        Next

        ' Select first row
        If StepsGridView.Rows.Count > 0 Then
            StepsGridView.ClearSelection()
            ' Selecting row 0 while _isLoading is True keeps SelectionChanged from acting; the
            ' chart and detail panel are updated explicitly just below once the flag has dropped.
            StepsGridView.Rows(0).Selected = True
        End If

        ' Populate the step detail panel with the first step
        _isLoading = False
        If StepsGridView.Rows.Count > 0 AndAlso StepsGridView.Rows(0).Tag IsNot Nothing Then
            Dim firstStepIdx As Integer = CInt(StepsGridView.Rows(0).Tag)
            RefreshChart(firstStepIdx)
            If _realStepDetailPanel IsNot Nothing Then
                _realStepDetailPanel.LoadStep(firstStepIdx)
            End If
        End If
    End Sub

    Private Sub StepsGridView_SelectionChanged(sender As Object, e As EventArgs) Handles StepsGridView.SelectionChanged
        ' Returns while the grid is being repopulated or a row is selected programmatically, so
        ' each rebuild triggers at most the one explicit refresh PopulateStepsList does itself.
        If _isLoading Then Exit Sub
        If StepsGridView.SelectedRows.Count = 0 Then Return

        Dim selectedRow = StepsGridView.SelectedRows(0)
        If selectedRow.Tag Is Nothing Then Return

        Dim stepIndex As Integer = CInt(selectedRow.Tag)

        ' Update the chart and the detail panel
        RefreshChart(stepIndex)
        If _realStepDetailPanel IsNot Nothing Then
            _realStepDetailPanel.LoadStep(stepIndex)
        End If
    End Sub

    Private Sub DetailTabControl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DetailTabControl.SelectedIndexChanged
        If _isLoading Then Exit Sub
        ' Switching to the detail tab reloads the selected step; leaving it commits edits still
        ' pending in the panel, so values typed there reach TempProfile before the graph is
        ' viewed.
        If DetailTabControl.SelectedTab Is StepDetailTab Then
            If _realStepDetailPanel IsNot Nothing AndAlso StepsGridView.SelectedRows.Count > 0 Then
                Dim selectedRow = StepsGridView.SelectedRows(0)
                If selectedRow.Tag IsNot Nothing Then
                    Dim stepIndex As Integer = CInt(selectedRow.Tag)
                    _realStepDetailPanel.LoadStep(stepIndex)
                End If
            End If
        Else
            If _realStepDetailPanel IsNot Nothing Then
                _realStepDetailPanel.CommitPendingEdits()
            End If
        End If
    End Sub

    Private Sub StepDetailPanel_DataChanged(sender As Object, e As StepDetailPanel.StepChangedEventArgs)
        ' The edit goes on the undo stack: the row as it was (the old value put back) and as it is.
        Dim edit As New ModifyStepCommand(TempProfile, e.StepIndex, "Edit " & e.ColumnName)
        edit.CaptureAfterState()
        TempProfile.Rows(e.StepIndex)(e.ColumnName) = If(e.OldValue, DBNull.Value)
        edit.CaptureBeforeState()
        _undoManager.ExecuteCommand(edit)

        ' Audit log: record the before/after value
        If _dataLogSettingsTemp IsNot Nothing Then
            ' For example StepIndex 2 with column Hours changing from 1 to 2 logs "Step 3 Hours
            ' changed from '1' to '2' in Bake". A DBNull old value is shown as "(empty)"; for the
            ' new value only Nothing is.
            Dim stepNum = e.StepIndex + 1
            Dim profName = _currentProfileName
            Dim oldDisplay = If(e.OldValue Is Nothing OrElse IsDBNull(e.OldValue), "(empty)", e.OldValue.ToString())
            Dim newDisplay = If(e.NewValue Is Nothing, "(empty)", e.NewValue.ToString())
            Dim logMsg = $"Step {stepNum} {e.ColumnName} changed from '{oldDisplay}' to '{newDisplay}' in {profName}"
            AddAudit.Controller(ControlMain, "", "", logMsg, SetupInfoTemp, _dataLogSettingsTemp)
        End If

        ' Save profile to file
        SaveCurrentProfile()

        ' Re-validate
        _currentValidationResults = _validator.Validate(TempProfile)

        ' Store the selected row index before repopulating
        Dim currentStepIndex = e.StepIndex

        ' Repopulate the grid with updated data
        _isLoading = True
        ' PopulateStepsList resets _isLoading to False before it returns and has already loaded
        ' row 0 into the chart and panel.
        PopulateStepsList()

        ' Restore row selection so LoadStep doesn't fire for rows not belonging to this panel
        If currentStepIndex < StepsGridView.Rows.Count Then
            StepsGridView.ClearSelection()
            StepsGridView.Rows(currentStepIndex).Selected = True
        End If
        _isLoading = False

        ' Re-render the chart
        RefreshChart(currentStepIndex)
    End Sub

#End Region

#Region "Chart Rendering"

    ''' <summary>
    ''' With no rows the renderer gets a Nothing table and an empty name, which blanks the chart.
    ''' </summary>
    Private Sub RefreshChart(Optional selectedStep As Integer = -1)
        If TempProfile Is Nothing OrElse TempProfile.Rows.Count = 0 Then
            _chartRenderer.RenderChart(ChartViewer, Nothing, "", -1, ChartViewer.Width, ChartViewer.Height)
            Return
        End If

        ' The viewer's current pixel size is passed on every call, so the chart always fills the
        ' control after resizes and zooms.
        _chartRenderer.RenderChart(ChartViewer, TempProfile, _currentProfileName, selectedStep, ChartViewer.Width, ChartViewer.Height)
    End Sub

    Private Sub RefreshBtn_Click(sender As Object, e As EventArgs) Handles RefreshBtn.Click
        ' Determine selected step from grid
        Dim selectedStep = -1
        ' With no selection -1 is passed and no step is highlighted.
        If StepsGridView.SelectedRows.Count > 0 AndAlso StepsGridView.SelectedRows(0).Tag IsNot Nothing Then
            selectedStep = CInt(StepsGridView.SelectedRows(0).Tag)
        End If

        RefreshChart(selectedStep)
    End Sub

    Private Sub ChartViewer_SizeChanged(sender As Object, e As EventArgs) Handles ChartViewer.SizeChanged
        ' Skips zero-sized layouts such as a minimised window; redraws after a resize clear the
        ' step highlight because no step is passed.
        If TempProfile IsNot Nothing AndAlso TempProfile.Rows.Count > 0 AndAlso ChartViewer.Width > 0 AndAlso ChartViewer.Height > 0 Then
            RefreshChart()
        End If
    End Sub

    Private Sub ChartViewer_MouseMovePlotArea(sender As Object, e As EventArgs) Handles ChartViewer.MouseMovePlotArea
        Try
            ' MouseMovePlotArea carries no coordinates, so a MouseEventArgs is built from the
            ' viewer's plot-area mouse position for the renderer's crosshair logic, which returns
            ' the tooltip text.
            Dim tooltipText = _chartRenderer.DrawCrosshair(ChartViewer, New MouseEventArgs(MouseButtons.None, 0, ChartViewer.PlotAreaMouseX, ChartViewer.PlotAreaMouseY, 0))
            If Not String.IsNullOrEmpty(tooltipText) Then
                ChartToolTip.SetToolTip(ChartViewer, tooltipText)
            Else
                ' An empty string clears the tooltip when the crosshair is not over a data point.
                ChartToolTip.SetToolTip(ChartViewer, "")
            End If
        Catch
        End Try
    End Sub

    Private Sub ChartViewer_MouseClick(sender As Object, e As MouseEventArgs) Handles ChartViewer.MouseClick
        If e.Button = MouseButtons.Left Then
            ' Find which step corresponds to the X position
            Dim stepIndex = _chartRenderer.GetStepAtPosition(ChartViewer, e)
            If stepIndex >= 0 AndAlso stepIndex < StepsGridView.Rows.Count Then
                ' Select the corresponding row without triggering cascading events
                _isLoading = True
                StepsGridView.ClearSelection()
                StepsGridView.Rows(stepIndex).Selected = True
                StepsGridView.FirstDisplayedScrollingRowIndex = stepIndex
                _isLoading = False

                ' Re-render chart with selection highlight
                RefreshChart(stepIndex)
            End If
        End If
    End Sub

    Private Sub ChartViewer_ViewPortChanged(sender As Object, e As ChartDirector.WinViewPortEventArgs) Handles ChartViewer.ViewPortChanged
        ' Redraws only when ChartDirector reports the viewport change requires a new chart.
        If e.NeedUpdateChart Then
            RefreshChart()
        End If
    End Sub

#End Region

#Region "Chart Toolbar"

    Private Sub ZoomInBtn_Click(sender As Object, e As EventArgs) Handles ZoomInBtn.Click
        ' Each press shrinks the visible fraction to 70%: 1.0, then 0.7, then 0.49, down to a
        ' floor of 0.01. ViewPortLeft is left as it is, so the view narrows toward its left edge.
        ChartViewer.ViewPortWidth = Math.Max(0.01, ChartViewer.ViewPortWidth * 0.7)
        RefreshChart()
    End Sub

    Private Sub ZoomOutBtn_Click(sender As Object, e As EventArgs) Handles ZoomOutBtn.Click
        ' Grows the visible fraction by 1.4, capped at 1.0. The two factors are not exact
        ' inverses: one zoom in and one zoom out from 1.0 give 0.98, so Reset Zoom is the only way
        ' back to exactly the full range.
        ChartViewer.ViewPortWidth = Math.Min(1.0, ChartViewer.ViewPortWidth * 1.4)
        RefreshChart()
    End Sub

    Private Sub ResetZoomBtn_Click(sender As Object, e As EventArgs) Handles ResetZoomBtn.Click
        ' Both properties are set so the full time range is shown from its start.
        ChartViewer.ViewPortLeft = 0
        ChartViewer.ViewPortWidth = 1
        RefreshChart()
    End Sub

#End Region

#Region "Update Controller"

    ' Confirms and sends the currently displayed profile to the controller.
    '   * Last step must be an "End" step
    '   * Profile name cannot be empty
    '   * If the name already exists on the controller, confirm before sending
    '   * A profile selected in the list overwrites its own slot; an imported
    '     or duplicated profile goes to the first empty slot
    Private Sub UpdateControllerBtn_Click(sender As Object, e As EventArgs) Handles UpdateControllerBtn.Click
        ' --- Validation: TempProfile must have data ---
        If TempProfile Is Nothing OrElse TempProfile.Rows.Count = 0 Then
            MessageBox.Show("No profile loaded. Please select a profile first.",
                            "No Profile", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' --- Validation: last step must be "End" ---
        Dim lastStepType = TempProfile.Rows(TempProfile.Rows.Count - 1)("StepType").ToString()
        ' The comparison is exact and case-sensitive, so a last step typed "end" is rejected.
        If lastStepType <> "End" Then
            MessageBox.Show("The last step must be an 'End' step before sending to the controller.",
                            "Missing End Step", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' --- Validation: profile name must not be empty ---
        Dim profileName = ProfileNameTxBx.Text.Trim()
        If String.IsNullOrEmpty(profileName) Then
            MessageBox.Show("Please enter a profile name.",
                            "No Name", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' --- Check if profile name already exists on the controller ---
        Dim nameExists As Boolean = False
        For i = 0 To ProfileLstBx.Items.Count - 1
            Dim itemText = ProfileLstBx.Items(i).ToString()
            ' List entries have the form "N:name", and placeholders "N: (empty)"; the text after
            ' the first colon is trimmed and compared without regard to case.
            Dim colonIdx = itemText.IndexOf(":")
            If colonIdx >= 0 Then
                Dim existingName = itemText.Substring(colonIdx + 1).Trim()
                If existingName.Equals(profileName, StringComparison.OrdinalIgnoreCase) Then
                    nameExists = True
                    Exit For
                End If
            End If
        Next

        ' The entry for the slot being overwritten is scanned too, so resending a list profile
        ' under its unchanged name takes this branch instead of the plain confirmation below.
        If nameExists Then
            Dim overwriteResult = MessageBox.Show(
                "There is already a profile named '" & profileName & "' in the controller." & vbCrLf &
                "Are you sure you want to save with the same name?",
                "Duplicate Profile Name",
                MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' Any answer other than Yes stops the send before any flag or controller state has
            ' changed.
            If overwriteResult <> DialogResult.Yes Then Return
        ElseIf Not _isImportedProfile Then
            ' Normal send from list — confirm (import-related checks handled in the block below)
            If MessageBox.Show("Send profile '" & profileName & "' (" & TempProfile.Rows.Count.ToString() & " steps) to the controller?",
                               "Update Controller", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                Return
            End If
        End If

        ' Commit any pending edits in the step detail panel
        If _realStepDetailPanel IsNot Nothing Then
            _realStepDetailPanel.CommitPendingEdits()
        End If

        ' Flag the edit for the send routines and reset the hidden step type selection
        _editProfileFlag = True
        If StepTypeCmboBx.Items.Count > 1 Then
            StepTypeCmboBx.SelectedIndex = 1
        End If

        ' --- Determine target slot (0-based index) ---
        ' Imported profiles go to the first empty slot; list profiles overwrite their own slot.
        Dim sendSlotIndex As Integer

        ' SetImportedState clears the list selection, so an imported or duplicated profile arrives
        ' here with SelectedIndex -1 and is sent to the first empty slot.
        If _isImportedProfile AndAlso ProfileLstBx.SelectedIndex = -1 Then
            ' Imported profile: use the first empty slot
            Dim firstEmpty As Integer = -1
            For ei = 0 To ProfileLstBx.Items.Count - 1
                If ProfileLstBx.Items(ei).ToString().EndsWith("(empty)") Then
                    firstEmpty = ei
                    Exit For
                End If
            Next

            If firstEmpty >= 0 Then
                Dim slotNum = firstEmpty + 1
                Dim result = MessageBox.Show(
                    "This profile will be saved to the first empty slot (slot " & slotNum.ToString() & ")." & vbCrLf & vbCrLf &
                    "Continue?",
                    "Save to Empty Slot",
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If result <> DialogResult.Yes Then Return

                ' The banner is removed and the target slot is selected with _isLoading set, so
                ' the list shows the destination without starting a controller read of the
                ' still-empty slot.
                ClearImportedState()
                _isLoading = True
                ProfileLstBx.SelectedIndex = firstEmpty
                _isLoading = False
                sendSlotIndex = firstEmpty
            Else
                ' No placeholder entry was found among the 40 slots; the imported state is dropped
                ' so the next click follows the normal path for a selected slot.
                MessageBox.Show("All 40 profile slots are in use." & vbCrLf &
                    "Please select a profile from the list to overwrite, then click 'Update Controller' again.",
                    "No Empty Slots", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ClearImportedState()
                Return
            End If
        Else
            ' Normal list profile: overwrite current selection
            sendSlotIndex = ProfileListBox.SelectedIndex
            If sendSlotIndex = -1 Then
                _editProfileFlag = False
                MessageBox.Show("Please select a profile from the list to overwrite.",
                                "No Profile Selected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
        End If

        ' --- Update button state for visual feedback ---
        UpdateControllerBtn.Enabled = False
        UpdateControllerBtn.Text = "Sending..."
        Me.Cursor = Cursors.WaitCursor

        Try
            ' Pause WELVIMEX communication timer
            MainStartup.PauseSerialComPort = True

            ' Send profile to controller
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                Send.ProfileValues(ControlMain, ComPort, SetupInfoTemp, Me) ' WELVIMEX
            ElseIf SetupInfoTemp.F4ChannelNumber < 4 AndAlso SetupInfoTemp.F4ChannelNumber <> 0 Then
                Send.ProfileF4Values(ControlMain, ComPort, SetupInfoTemp, Me)
            Else
                Send.PMProfileValues(ControlMain, ComPort, SetupInfoTemp, Me)
            End If

            ' Cleared as soon as the send returns and again in Finally, so it is True only while a
            ' send routine runs.
            _editProfileFlag = False

            ' --- Update ProfileNameArray and UI after successful send ---
            ' Convert 0-based slot index to 1-based profile number for the array format
            Dim slotNumber = sendSlotIndex + 1
            ' For example slot index 4 and the name "Bake" store "5:Bake", with no space, the same
            ' format the name check above parses.
            Dim newName = slotNumber.ToString() & ":" & profileName
            ControlMain.ProfileNameArray(sendSlotIndex) = newName

            ' --- Refresh entire profile list (like form load) ---
            _isLoading = True
            Try
                ProfileLstBx.Items.Clear()
                Dim i As Integer = 0
                While i <= 39
                    Dim profileName2 = ControlMain.ProfileNameArray(i)
                    If profileName2 IsNot Nothing AndAlso profileName2 <> "" Then
                        ProfileLstBx.Items.Add(profileName2)
                    Else
                        ProfileLstBx.Items.Add((i + 1).ToString & ": (empty)")
                    End If
                    i += 1
                End While
            Finally
                _isLoading = False
            End Try

            ' Re-select the slot we just updated
            If sendSlotIndex >= 0 AndAlso sendSlotIndex < ProfileLstBx.Items.Count Then
                ' _isLoading is False here, so this selection fires the handler, which reads the
                ' just-written slot back from the controller.
                ProfileLstBx.SelectedIndex = sendSlotIndex
            End If

            ' Re-read profile names from controller so names match after reorder
            Try
                ' Re-reads the WELVIMEX names; the list is rebuilt and reselected only when the slot's
                ' refreshed name is non-empty, and any failure is ignored because the send has
                ' already finished.
                ReadF4Profile.WELVIMEXNames(ControlMain, ComPort, SetupInfoTemp, Me)

                Dim refreshedName = ControlMain.ProfileNameArray(sendSlotIndex)
                If refreshedName IsNot Nothing AndAlso refreshedName <> "" Then
                    _isLoading = True
                    Try
                        ProfileLstBx.Items.Clear()
                        Dim i2 As Integer = 0
                        While i2 <= 39
                            Dim pn = ControlMain.ProfileNameArray(i2)
                            If pn IsNot Nothing AndAlso pn <> "" Then
                                ProfileLstBx.Items.Add(pn)
                            Else
                                ProfileLstBx.Items.Add((i2 + 1).ToString & ": (empty)")
                            End If
                            i2 += 1
                        End While
                    Finally
                        _isLoading = False
                    End Try
                    ' Items.Clear resets the selection to -1, so setting the same index again
                    ' counts as a change and fires the selection handler a second time.
                    ProfileLstBx.SelectedIndex = sendSlotIndex
                End If
            Catch ex As Exception
                ' Ignore read errors here — the send was successful
            End Try

            ' Log the send
            If _dataLogSettingsTemp IsNot Nothing Then
                AddAudit.Controller(ControlMain, "", "", "Profile '" & profileName & "' sent to controller slot " & slotNumber.ToString(), SetupInfoTemp, _dataLogSettingsTemp)
            End If

            ' Show success message
            MessageBox.Show("Profile '" & profileName & "' sent to controller (slot " & slotNumber.ToString() & ").",
                            "Update Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show("Error sending profile:" & vbCrLf & ex.Message,
                            "Send Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs whether the send succeeded or threw: polling resumes, the edit flag clears and
            ' the button, cursor, progress bar and file label return to their idle state.
            MainStartup.PauseSerialComPort = False
            _editProfileFlag = False
            UpdateControllerBtn.Enabled = True
            UpdateControllerBtn.Text = "Update Controller"
            Me.Cursor = Cursors.Default
            ProfileProgressBar1.Visible = False
            If FileLbl IsNot Nothing Then FileLbl.Visible = False
        End Try
    End Sub

#End Region

#Region "Import/Export/Duplicate"

    ''' <summary>
    ''' Shows a banner indicating an imported/unsaved profile is being viewed.
    ''' Deselects the list to prevent accidentally overwriting a real slot.
    ''' </summary>
    Private Sub SetImportedState(profileName As String, Optional bannerMessage As String = Nothing)
        ' Sets the flag Update Controller tests; callers pass a custom banner for duplicates and
        ' the default text for file imports.
        _isImportedProfile = True
        If bannerMessage IsNot Nothing Then
            ImportBannerLabel.Text = bannerMessage
        Else
            ImportBannerLabel.Text = "  ** Viewing imported file: " & profileName &
                "  -- Select a profile from the list to return **"
        End If
        ImportBannerLabel.Visible = True
        ' Deselect the list without loading the selection-changed handler
        _isLoading = True
        ' Deselecting with _isLoading set avoids a controller read and leaves SelectedIndex at -1,
        ' which Update Controller uses to choose the first empty slot.
        ProfileLstBx.SelectedIndex = -1
        _isLoading = False
        ' Visually dim the list to indicate it's not active
        ProfileLstBx.BackColor = Color.FromArgb(235, 235, 235)
        ProfileLstBx.ForeColor = Color.Gray
    End Sub

    ''' <summary>
    ''' Clears the imported/unsaved profile state and restores normal save behavior.
    ''' </summary>
    Private Sub ClearImportedState()
        ' Restores the list only when an imported state is active, so the selection handler can
        ' call it every time without effect otherwise.
        If _isImportedProfile Then
            _isImportedProfile = False
            ImportBannerLabel.Visible = False
            ProfileLstBx.BackColor = SystemColors.Window
            ProfileLstBx.ForeColor = SystemColors.WindowText
        End If
    End Sub

    Private Sub ImportProfileBtn_Click(sender As Object, e As EventArgs) Handles ImportProfileBtn.Click
        Try
            Dim ofd As New OpenFileDialog()
            ofd.Title = "Import Profile from XML File"
            ofd.Filter = "XML Files|*.xml|All Files|*.*"
            ofd.RestoreDirectory = True

            If ofd.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

            Dim importedData As New DataSet
            ' DataSet.ReadXml accepts files with or without an inline schema; without one the
            ' columns are read as text, which the typed copy below converts.
            importedData.ReadXml(ofd.FileName)

            Dim importedTable As DataTable = Nothing
            ' A table named ProfileDataTable is preferred, otherwise the first table in the file
            ' is used.
            If importedData.Tables.Contains("ProfileDataTable") Then
                importedTable = importedData.Tables("ProfileDataTable")
            ElseIf importedData.Tables.Count > 0 Then
                importedTable = importedData.Tables(0)
            End If

            If importedTable Is Nothing OrElse importedTable.Rows.Count = 0 Then
                MessageBox.Show("No profile data found in the selected file.", "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Create a proper profile table matching the ProfileDataTable schema
            Dim newProfileTable As DataTable = GetProfile()
            newProfileTable.TableName = "ProfileDataTable"

            For Each importRow As DataRow In importedTable.Rows
                Dim newRow As DataRow = newProfileTable.NewRow()
                For Each col As DataColumn In newProfileTable.Columns
                    ' Columns missing from the file stay DBNull in the new rows, and file columns
                    ' not in the schema are dropped.
                    If importedTable.Columns.Contains(col.ColumnName) Then
                        Dim val = importRow(col.ColumnName)
                        If val IsNot DBNull.Value AndAlso val IsNot Nothing Then
                            Try
                                ' A value that fails to convert, such as "abc" in a Double column,
                                ' is caught and left DBNull, so one bad cell does not stop the
                                ' import.
                                If col.DataType Is GetType(Double) Then
                                    newRow(col.ColumnName) = Convert.ToDouble(val)
                                ElseIf col.DataType Is GetType(Integer) Then
                                    newRow(col.ColumnName) = Convert.ToInt32(val)
                                ElseIf col.DataType Is GetType(String) Then
                                    newRow(col.ColumnName) = val.ToString()
                                Else
                                    newRow(col.ColumnName) = val
                                End If
                            Catch
                            End Try
                        End If
                    End If
                Next
                newProfileTable.Rows.Add(newRow)
            Next

            ' Drop from the bottom all empty rows (stops at first non-empty row)
            While newProfileTable.Rows.Count > 0
                ' For example six rows whose last two have a null or empty StepType end as four
                ' rows; an empty step between filled steps is kept.
                Dim lastRow = newProfileTable.Rows(newProfileTable.Rows.Count - 1)
                If Not lastRow.IsNull("StepType") AndAlso Not String.IsNullOrEmpty(lastRow("StepType").ToString()) Then
                    Exit While
                End If
                ' Delete followed by AcceptChanges leaves the row out of Rows, so the Count in the
                ' loop condition shrinks each pass.
                newProfileTable.Rows(newProfileTable.Rows.Count - 1).Delete()
                newProfileTable.AcceptChanges()
            End While

            If newProfileTable.Rows.Count = 0 Then
                MessageBox.Show("No valid steps found in the selected file.", "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Set TempProfile and profile name
            TempProfile = newProfileTable
            _currentProfileName = ""
            If TempProfile.Rows.Count > 0 AndAlso TempProfile.Columns.Contains("ProfileName") Then
                _currentProfileName = StepCalculator.GetStringValue(TempProfile.Rows(0), "ProfileName")
            End If
            ' Without a stored name the file name is used, so "Bake.xml" yields "Bake".
            If String.IsNullOrEmpty(_currentProfileName) Then
                _currentProfileName = Path.GetFileNameWithoutExtension(ofd.FileName)
            End If
            ProfileNameTxBx.Text = _currentProfileName

            ' Sync "Log Data" checkbox from the imported profile data
            _isLoading = True
            If TempProfile.Rows.Count > 0 Then
                Dim logDataValue = StepCalculator.GetStringValue(TempProfile.Rows(0), "LogData")
                LogDataCkBx.Checked = logDataValue.Equals("Yes", StringComparison.OrdinalIgnoreCase)
            End If
            _isLoading = False

            ' Update profile info
            ProfileNumberLbl.Text = "Imported from file"
            _isPasswordLocked = False
            UpdatePasswordLockState()

            ' Validate and populate UI
            _currentValidationResults = _validator.Validate(TempProfile)
            _undoManager.Clear()

            ' Update step detail panel with imported data
            If _realStepDetailPanel IsNot Nothing Then
                _realStepDetailPanel.BindProfile(TempProfile)
                _realStepDetailPanel.SetLocked(False)
            End If

            PopulateStepsList()

            ' Render the imported chart immediately
            RefreshChart()

            ' Show import banner and indicate this is NOT in the controller
            Try
                ' Exceptions from SetImportedState are swallowed so a banner problem does not undo
                ' an otherwise finished import.
                SetImportedState(_currentProfileName)
            Catch ex As Exception
            End Try

            ' Log the import
            If _dataLogSettingsTemp IsNot Nothing Then
                AddAudit.Controller(ControlMain, "", _currentProfileName, "Import Profile: " & _currentProfileName & " from " & ofd.FileName, SetupInfoTemp, _dataLogSettingsTemp)
            End If

        Catch ex As Exception
            ' The message includes the exception's stack trace along with the hint about the
            ' expected file type.
            MessageBox.Show("Error importing profile: " & ex.Message & vbCrLf & vbCrLf &
                            "At: " & ex.StackTrace & vbCrLf & vbCrLf &
                            "Make sure the file is a valid ProcessView profile XML file.",
                            "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub ExportProfileBtn_Click(sender As Object, e As EventArgs) Handles ExportProfileBtn.Click
        Try
            If TempProfile Is Nothing OrElse TempProfile.Rows.Count = 0 Then Exit Sub

            ' The default file name is built from the current profile name, for example
            ' "Bake.xml".
            Dim sfd As New SaveFileDialog() With {
                .Filter = "XML File|*.xml",
                .FileName = _currentProfileName & ".xml",
                .OverwritePrompt = True
            }

            If sfd.ShowDialog() <> DialogResult.OK Then Exit Sub

            ' Ensure DataTable name is set for proper XML root element
            TempProfile.TableName = "ProfileDataTable"
            If TempProfile.Rows.Count > 0 AndAlso TempProfile.Columns.Contains("ProfileName") Then
                ' The name box text is written into the first row before saving, which also
                ' changes the in-memory table.
                TempProfile.Rows(0)("ProfileName") = ProfileNameTxBx.Text
            End If

            ' WriteSchema embeds the column types, so re-importing the file keeps Double and
            ' Integer columns typed.
            TempProfile.WriteXml(sfd.FileName, XmlWriteMode.WriteSchema, True)

            ' Log the export
            If _dataLogSettingsTemp IsNot Nothing Then
                AddAudit.Controller(ControlMain, "", _currentProfileName, "Export Profile: " & _currentProfileName & " to " & sfd.FileName, SetupInfoTemp, _dataLogSettingsTemp)
            End If

            MessageBox.Show("Profile exported successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show("Error exporting: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub DuplicateProfileBtn_Click(sender As Object, e As EventArgs) Handles DuplicateProfileBtn.Click
        ' Creates a new unsaved copy of the current profile.
        ' The copy must be sent via "Update Controller" — it is NOT added to the list.
        Try
            If TempProfile Is Nothing OrElse TempProfile.Rows.Count = 0 Then
                MessageBox.Show("No profile is loaded to duplicate.", "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Create a deep copy of the current profile DataTable
            Dim newProfileTable As DataTable = TempProfile.Copy()
            newProfileTable.TableName = "ProfileDataTable"

            ' Strip any existing " (Copy)" suffix from the source name to avoid accumulating suffixes
            Dim sourceName = _currentProfileName
            ' " (Copy)" is seven characters; "Bake (Copy)" becomes "Bake" first, so a copy of a
            ' copy is again "Bake (Copy)".
            If sourceName.EndsWith(" (Copy)") Then
                sourceName = sourceName.Substring(0, sourceName.Length - 7)
            End If
            Dim copyName As String = sourceName & " (Copy)"

            ' Rename ProfileName in the first row
            If newProfileTable.Rows.Count > 0 AndAlso newProfileTable.Columns.Contains("ProfileName") Then
                newProfileTable.Rows(0)("ProfileName") = copyName
            End If

            ' Load it as the active working profile (NOT saved to list or file)
            TempProfile = newProfileTable
            _currentProfileName = copyName
            ' An empty path makes SaveCurrentProfile skip writing, so edits to the copy never land
            ' in the source profile's file.
            _currentProfileFilePath = ""
            ProfileNameTxBx.Text = copyName

            ' Update UI for a new unsaved profile
            ProfileNumberLbl.Text = "Duplicated (not in controller)"
            ' The copy starts unlocked in the UI whatever lock state the source had.
            _isPasswordLocked = False
            UpdatePasswordLockState()

            ' Sync "Log Data" checkbox from copy data
            _isLoading = True
            If TempProfile.Rows.Count > 0 AndAlso TempProfile.Columns.Contains("LogData") Then
                Dim logDataValue = StepCalculator.GetStringValue(TempProfile.Rows(0), "LogData")
                LogDataCkBx.Checked = logDataValue.Equals("Yes", StringComparison.OrdinalIgnoreCase)
            End If
            _isLoading = False

            ' Validate and repopulate everything
            _currentValidationResults = _validator.Validate(TempProfile)
            _undoManager.Clear()

            If _realStepDetailPanel IsNot Nothing Then
                _realStepDetailPanel.BindProfile(TempProfile)
                _realStepDetailPanel.SetLocked(False)
            End If

            PopulateStepsList()
            RefreshChart()

            ' Set imported/unsaved state so user knows this copy must be sent manually
            SetImportedState(copyName, "  ** Working with copy of: " & sourceName &
                "  -- Use 'Update Controller' to send, or select a profile to discard **")

            ' Log the duplicate
            If _dataLogSettingsTemp IsNot Nothing Then
                ' The audit entry records both the source name and the name given to the copy.
                AddAudit.Controller(ControlMain, "", copyName, "Duplicate Profile: " & sourceName & " → " & copyName, SetupInfoTemp, _dataLogSettingsTemp)
            End If

        Catch ex As Exception
            MessageBox.Show("Error duplicating profile: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

#End Region

#Region "Clear Profile from Controller"

    Private Sub DeleteProfileBtn_Click(sender As Object, e As EventArgs) Handles DeleteProfileBtn.Click
        Try
            ' With nothing selected, for example while an imported profile is shown, there is no
            ' slot to delete.
            If ProfileListBox.SelectedIndex = -1 Then
                MessageBox.Show("Please select a profile before trying to delete it.", "No Profile Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If ProfileListBox.SelectedItem Is Nothing OrElse ProfileListBox.SelectedItem.ToString.EndsWith("(empty)") Then
                MessageBox.Show("The selected slot is already empty.", "Nothing to Delete", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim profileName = ProfileListBox.SelectedItem.ToString
            Dim slotIndex = ProfileListBox.SelectedIndex

            Dim result = MessageBox.Show("Are you sure you want to delete the selected profile?" & vbCrLf & vbCrLf & "  " & profileName & vbCrLf & vbCrLf & "All steps will be erased from the controller!", "Delete Profile?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If result <> System.Windows.Forms.DialogResult.Yes Then Exit Sub

            ' Log the delete
            If _dataLogSettingsTemp IsNot Nothing Then
                ' Logged before the controller is touched, so the audit entry exists even if the
                ' writes below fail.
                AddAudit.Controller(ControlMain, "", "", "Delete Profile: " & profileName, SetupInfoTemp, _dataLogSettingsTemp)
            End If

            ShowLoadingOverlay("Deleting profile from controller...")

            _deleteProfileFlag = True
            ' Starts True and any failed write sets it False; the True branch below is the success
            ' path.
            Dim deleteError As Boolean = True

            MainStartup.PauseSerialComPort = True
            DisableComs.Address(ComPort, ControlMain, SetupInfoTemp)

            If SetupInfoTemp.F4ChannelNumber = 0 Then
                ' WELVIMEX Controller
                Dim nameStartRegister = 48002 + (slotIndex * 2)
                Dim profileNumber = 0

                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, nameStartRegister, 1, MainStartup.UpdateRate1)
                ComPort.UpdateOnce(0)
                If WaitFor.F4CommOK(ComPort) Then
                    profileNumber = ComPort.get_Register(0, 0)
                End If

                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 18888, MainStartup.UpdateRate1)
                ComPort.set_Register(0, 0, profileNumber)
                ComPort.UpdateOnce(0)
                If (Not (WaitFor.F4CommOK(ComPort))) Then deleteError = False

                ComPort.PresetSingleRegister(0, 1, 18888, MainStartup.UpdateRate1)
                ComPort.set_Register(0, 0, profileNumber)
                ComPort.UpdateOnce(0)
                If (Not (WaitFor.F4CommOK(ComPort))) Then deleteError = False

                ComPort.PresetSingleRegister(0, 1, 18890, MainStartup.UpdateRate1)
                ComPort.set_Register(0, 0, 1772)
                ComPort.UpdateOnce(0)
                If (Not (WaitFor.F4CommOK(ComPort))) Then deleteError = False
                ' An empty name makes the rebuilt list show this slot as "N: (empty)".
                ControlMain.ProfileNameArray(slotIndex) = ""
                ClearProfileTable(slotIndex)

            ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                ' F4 Systems
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4000, MainStartup.UpdateRate1)
                ' The slot number is one-based here, so index 0 writes 1; the following write
                ' sends 3 to register 4002.
                ComPort.set_Register(0, 0, slotIndex + 1)
                ComPort.UpdateOnce(0)
                If (Not (WaitFor.F4CommOK(ComPort))) Then deleteError = False

                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4002, MainStartup.UpdateRate1)
                ComPort.set_Register(0, 0, 3)
                ComPort.UpdateOnce(0)
                If (Not (WaitFor.F4CommOK(ComPort))) Then
                    ' Result code 3 from the second write gets the message about a jump reference;
                    ' any failure marks the delete as failed.
                    Dim errorCode = ComPort.GetResult(0)
                    deleteError = False
                    If errorCode = 3 Then
                        MessageBox.Show("Unable to delete profile. Make sure there is not another profile that has a jump command to the profile being deleted.", "Delete Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If

                ' Each slot has ten name registers: index 4 starts at 3540 and gets "PROFILE5",
                ' one ASCII code per register.
                Dim nameStartReg = 3500 + (slotIndex * 10)
                Dim newName As String = "PROFILE" & (slotIndex + 1).ToString
                Dim asciiValues As Byte() = System.Text.Encoding.ASCII.GetBytes(newName)
                ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, nameStartReg, 10, MainStartup.UpdateRate1)
                For i = 0 To asciiValues.Length - 1
                    ComPort.set_Register(0, i, asciiValues(i))
                Next
                ' Registers after the name are filled with 32, the ASCII space; "PROFILE5" uses
                ' eight, so registers 8 and 9 get spaces.
                For i = asciiValues.Length To 9
                    ComPort.set_Register(0, i, 32)
                Next
                ComPort.UpdateOnce(0)
                If (Not (WaitFor.F4CommOK(ComPort))) Then deleteError = False
                ' F4 slots keep the default name "N:PROFILEN", so after a delete they stay listed
                ' as named rather than "(empty)".
                ControlMain.ProfileNameArray(slotIndex) = (slotIndex + 1).ToString & ":" & newName
                ClearProfileTable(slotIndex)
            Else
                ' PM Series - clear 10 steps
                Dim nameStartRegister As Integer = (slotIndex * 10000)
                Dim offset As Integer = 0
                Dim i As Integer = 0
                While i <= 9
                    ComPort.PresetSingleRegister(0, 1, 4500 + nameStartRegister + offset, MainStartup.UpdateRate1)
                    ComPort.set_Register(0, 0, 50)
                    ComPort.UpdateOnce(0)
                    If (Not (WaitFor.F4CommOK(ComPort))) Then deleteError = False
                    offset += 1000
                    i += 1
                End While
                ClearProfileTable(slotIndex)
            End If

            ' Communication is restored whether or not the writes succeeded; an exception skips
            ' this and the Catch restores communications, the pause flag and the delete flag.
            EnableComs.Address(ComPort, SetupInfoTemp)
            MainStartup.PauseSerialComPort = False
            _deleteProfileFlag = False

            If deleteError = True Then
                ' Refresh profile list (like form load)
                _isLoading = True
                Try
                    ProfileLstBx.Items.Clear()
                    Dim k As Integer = 0
                    While k <= 39
                        Dim profileNameInList = ControlMain.ProfileNameArray(k)
                        If profileNameInList IsNot Nothing AndAlso profileNameInList <> "" Then
                            ProfileLstBx.Items.Add(profileNameInList)
                        Else
                            ProfileLstBx.Items.Add((k + 1).ToString & ": (empty)")
                        End If
                        k += 1
                    End While
                Finally
                    _isLoading = False
                End Try

                ' On success the editor is reset to an empty schema table, a blank grid, zero
                ' total time and no name, and the detail panel is unbound.
                TempProfile = GetProfile()
                StepsGridView.Rows.Clear()
                TotalTimeLabel.Text = "Total Time: 0:00:00"
                ProfileNameTxBx.Text = ""
                ProfileNumberLbl.Text = ""
                If _realStepDetailPanel IsNot Nothing Then
                    _realStepDetailPanel.BindProfile(Nothing)
                End If

                ' Update main menu profilecmbx
                Try
                    ' The main window's profile combo box is rebuilt from the same array in the
                    ' same "N: (empty)" format; errors there are ignored.
                    If ControlMain.ProfileCmBx IsNot Nothing Then
                        ControlMain.ProfileCmBx.Items.Clear()
                        Dim m As Integer = 0
                        While m <= 39
                            Dim pn = ControlMain.ProfileNameArray(m)
                            If pn IsNot Nothing AndAlso pn <> "" Then
                                ControlMain.ProfileCmBx.Items.Add(pn)
                            Else
                                ControlMain.ProfileCmBx.Items.Add((m + 1).ToString & ": (empty)")
                            End If
                            m += 1
                        End While
                    End If
                Catch
                End Try

                HideLoadingOverlay()
                MessageBox.Show("Profile has been deleted.", "Delete Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                HideLoadingOverlay()
                ' On failure the list and editor are left as they were, even though
                ' ProfileNameArray and the slot's table may already have been cleared above.
                MessageBox.Show("There was a communication error while deleting the profile." & vbCrLf & "The profile may not have been fully deleted from the controller.", "Communication Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            HideLoadingOverlay()
            If _deleteProfileFlag Then EnableComs.Address(ComPort, SetupInfoTemp)
            _deleteProfileFlag = False
            MainStartup.PauseSerialComPort = False
            MessageBox.Show("Error deleting profile: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Slots 0 to 39 map to ProfileTable1 through ProfileTable40 on ControlMain; any other index
    ''' does nothing, and exceptions are swallowed.
    ''' </summary>
    Private Sub ClearProfileTable(slotIndex As Integer)
        ' Clear all step data for the given profile slot
        Try
            Select Case slotIndex
                Case 0 : ControlMain.ProfileTable1.Clear()
                Case 1 : ControlMain.ProfileTable2.Clear()
                Case 2 : ControlMain.ProfileTable3.Clear()
                Case 3 : ControlMain.ProfileTable4.Clear()
                Case 4 : ControlMain.ProfileTable5.Clear()
                Case 5 : ControlMain.ProfileTable6.Clear()
                Case 6 : ControlMain.ProfileTable7.Clear()
                Case 7 : ControlMain.ProfileTable8.Clear()
                Case 8 : ControlMain.ProfileTable9.Clear()
                Case 9 : ControlMain.ProfileTable10.Clear()
                Case 10 : ControlMain.ProfileTable11.Clear()
                Case 11 : ControlMain.ProfileTable12.Clear()
                Case 12 : ControlMain.ProfileTable13.Clear()
                Case 13 : ControlMain.ProfileTable14.Clear()
                Case 14 : ControlMain.ProfileTable15.Clear()
                Case 15 : ControlMain.ProfileTable16.Clear()
                Case 16 : ControlMain.ProfileTable17.Clear()
                Case 17 : ControlMain.ProfileTable18.Clear()
                Case 18 : ControlMain.ProfileTable19.Clear()
                Case 19 : ControlMain.ProfileTable20.Clear()
                Case 20 : ControlMain.ProfileTable21.Clear()
                Case 21 : ControlMain.ProfileTable22.Clear()
                Case 22 : ControlMain.ProfileTable23.Clear()
                Case 23 : ControlMain.ProfileTable24.Clear()
                Case 24 : ControlMain.ProfileTable25.Clear()
                Case 25 : ControlMain.ProfileTable26.Clear()
                Case 26 : ControlMain.ProfileTable27.Clear()
                Case 27 : ControlMain.ProfileTable28.Clear()
                Case 28 : ControlMain.ProfileTable29.Clear()
                Case 29 : ControlMain.ProfileTable30.Clear()
                Case 30 : ControlMain.ProfileTable31.Clear()
                Case 31 : ControlMain.ProfileTable32.Clear()
                Case 32 : ControlMain.ProfileTable33.Clear()
                Case 33 : ControlMain.ProfileTable34.Clear()
                Case 34 : ControlMain.ProfileTable35.Clear()
                Case 35 : ControlMain.ProfileTable36.Clear()
                Case 36 : ControlMain.ProfileTable37.Clear()
                Case 37 : ControlMain.ProfileTable38.Clear()
                Case 38 : ControlMain.ProfileTable39.Clear()
                Case 39 : ControlMain.ProfileTable40.Clear()
            End Select
        Catch
        End Try
    End Sub

#End Region

#Region "Step Editing"

    Private Sub InsertBeforeBtn_Click(sender As Object, e As EventArgs) Handles InsertBeforeBtn.Click
        If TempProfile Is Nothing OrElse TempProfile.Rows.Count = 0 Then Return
        If _isPasswordLocked Then Return

        ' Show type selection menu positioned at the button
        _insertMode = "Before"
        ' The menu opens just below the button's bottom-left corner.
        StepTypeContextMenu.Show(InsertBeforeBtn, New Point(0, InsertBeforeBtn.Height))
    End Sub

    Private Sub InsertAfterBtn_Click(sender As Object, e As EventArgs) Handles InsertAfterBtn.Click
        If TempProfile Is Nothing OrElse TempProfile.Rows.Count = 0 Then Return
        If _isPasswordLocked Then Return

        ' Show type selection menu positioned at the button
        _insertMode = "After"
        StepTypeContextMenu.Show(InsertAfterBtn, New Point(0, InsertAfterBtn.Height))
    End Sub

    Private Sub StepTypeMenuItem_Click(sender As Object, e As EventArgs)
        Dim stepType As String = DirectCast(sender, ToolStripMenuItem).Tag.ToString()

        ' With no selected row, Before inserts at index 0 and After at index 1.
        Dim targetIndex As Integer = 0
        If StepsGridView.SelectedRows.Count > 0 AndAlso StepsGridView.SelectedRows(0).Tag IsNot Nothing Then
            targetIndex = CInt(StepsGridView.SelectedRows(0).Tag)
        End If

        ' For "After", insert at index+1
        If _insertMode = "After" Then
            ' For example with step index 2 selected, After inserts at 3, and the audit text reads
            ' "Insert After Step 4".
            targetIndex += 1
        End If

        ' Execute the insert command with the chosen type
        Dim insertCmd As New InsertStepCommand(TempProfile, targetIndex, stepType)
        ' Running the insert through the undo manager is what lets Ctrl+Z remove it again.
        _undoManager.ExecuteCommand(insertCmd)

        ' Audit log the insert
        If _dataLogSettingsTemp IsNot Nothing Then
            Dim logMsg = $"Insert {_insertMode} Step {targetIndex + 1}: {stepType} in {_currentProfileName}"
            AddAudit.Controller(ControlMain, "", stepType, logMsg, SetupInfoTemp, _dataLogSettingsTemp)
        End If

        ' Save profile to file
        SaveCurrentProfile()

        ' Re-validate and re-render
        _currentValidationResults = _validator.Validate(TempProfile)
        PopulateStepsList()
        RefreshChart()

        ' Select the newly inserted step
        If targetIndex < StepsGridView.Rows.Count Then
            StepsGridView.ClearSelection()
            StepsGridView.Rows(targetIndex).Selected = True
        End If
    End Sub

    Private Sub DeleteStepBtn_Click(sender As Object, e As EventArgs) Handles DeleteStepBtn.Click
        If TempProfile Is Nothing OrElse TempProfile.Rows.Count = 0 Then Exit Sub
        If _isPasswordLocked Then Exit Sub

        If StepsGridView.SelectedRows.Count = 0 OrElse StepsGridView.SelectedRows(0).Tag Is Nothing Then Return

        Dim stepIndex = CInt(StepsGridView.SelectedRows(0).Tag)
        ' The selected row's Tag is used as the row index into TempProfile, so step index 2 reads
        ' the third table row, for example to confirm "Delete step 3 (Soak)?".
        Dim stepType = StepCalculator.GetStringValue(TempProfile.Rows(stepIndex), "StepType")

        ' Confirm deletion
        Dim result = MessageBox.Show("Delete step " & (stepIndex + 1).ToString & " (" &
                                    stepType & ")?",
                                    "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result <> System.Windows.Forms.DialogResult.Yes Then Return

        ' Execute delete command
        Dim deleteCmd As New DeleteStepCommand(TempProfile, stepIndex)
        ' Running the delete through the undo manager lets Ctrl+Z restore the step.
        _undoManager.ExecuteCommand(deleteCmd)

        ' Audit log the delete
        If _dataLogSettingsTemp IsNot Nothing Then
            Dim logMsg = $"Delete Step {stepIndex + 1}: {stepType} from {_currentProfileName}"
            AddAudit.Controller(ControlMain, stepType, "", logMsg, SetupInfoTemp, _dataLogSettingsTemp)
        End If

        ' Save profile to file
        SaveCurrentProfile()

        ' Re-validate and re-render
        _currentValidationResults = _validator.Validate(TempProfile)
        PopulateStepsList()
        RefreshChart()
    End Sub

#End Region

#Region "Profile-Level Controls"

    Private Sub LogDataCkBx_CheckedChanged(sender As Object, e As EventArgs) Handles LogDataCheckBox.CheckedChanged
        If TempProfile Is Nothing OrElse TempProfile.Rows.Count = 0 Then Exit Sub
        ' Programmatic syncs of the checkbox set _isLoading, so only a user click writes, audits
        ' and saves.
        If _isLoading Then Exit Sub

        ' Update LogData in the profile data table
        Dim newValue = If(LogDataCheckBox.Checked, "Yes", "No")
        If TempProfile.Columns.Contains("LogData") Then
            ' Profile-level values such as LogData live only in the first row of the table.
            TempProfile.Rows(0)("LogData") = newValue
        End If

        ' Audit log
        If _dataLogSettingsTemp IsNot Nothing Then
            AddAudit.Controller(ControlMain, "", newValue, "Log Data Changed for " & _currentProfileName, SetupInfoTemp, _dataLogSettingsTemp)
        End If

        ' Save profile to file
        SaveCurrentProfile()
    End Sub

    Private Sub PasswordProtectBtn_Click(sender As Object, e As EventArgs) Handles PasswordProtectBtn.Click
        If TempProfile Is Nothing OrElse TempProfile.Rows.Count = 0 Then Exit Sub

        Dim existingPassword = StepCalculator.GetStringValue(TempProfile.Rows(0), "Password")

        If Not String.IsNullOrEmpty(existingPassword) Then
            ' Profile is locked - prompt for password to unlock
            Dim inputPassword = InputBox("Enter password to unlock:", "Password")
            If inputPassword = existingPassword Then
                ' Clearing the stored value is what unlocks, because each load derives the lock
                ' state from whether this value is empty.
                TempProfile.Rows(0)("Password") = ""
                _isPasswordLocked = False
                UpdatePasswordLockState()

                If _dataLogSettingsTemp IsNot Nothing Then
                    AddAudit.Controller(ControlMain, "Protected", "Unprotected", "Password Removed from " & _currentProfileName, SetupInfoTemp, _dataLogSettingsTemp)
                End If

                SaveCurrentProfile()
            Else
                MessageBox.Show("Incorrect password.", "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Else
            ' No password set - prompt to set a new one
            Dim newPassword = InputBox("Set password:", "Password")
            ' Cancel or an empty entry sets no password and leaves the profile unlocked.
            If Not String.IsNullOrEmpty(newPassword) Then
                TempProfile.Rows(0)("Password") = newPassword
                _isPasswordLocked = True
                UpdatePasswordLockState()

                If _dataLogSettingsTemp IsNot Nothing Then
                    AddAudit.Controller(ControlMain, "Unprotected", "Protected", "Password Set on " & _currentProfileName, SetupInfoTemp, _dataLogSettingsTemp)
                End If

                SaveCurrentProfile()
            End If
        End If
    End Sub

    Private Sub GuarSoakDevBtn_Click(sender As Object, e As EventArgs) Handles GuarSoakDevBtn.Click
        If TempProfile Is Nothing OrElse TempProfile.Rows.Count = 0 Then Exit Sub

        ' Guaranteed soak deviation dialog is not available yet
        MessageBox.Show("Guaranteed Soak Deviation dialog - Phase 2.", "Guar Soak Dev", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

#End Region

#Region "Compare Profiles"

    Private Sub CompareBtn_Click(sender As Object, e As EventArgs) Handles CompareBtn.Click
        ' Compare mode is not available yet; unchecking clears any compare overlay
        If _chartRenderer IsNot Nothing Then
            If CompareBtn.Checked Then
                MessageBox.Show("Compare mode - Phase 2.", "Compare", MessageBoxButtons.OK, MessageBoxIcon.Information)
                CompareBtn.Checked = False
            Else
                _chartRenderer.SetCompareProfile(Nothing, "")
                RefreshChart()
            End If
        End If
    End Sub

#End Region

#Region "Export and Print"

    Private Sub ExportChartBtn_Click(sender As Object, e As EventArgs) Handles ExportChartBtn.Click
        If TempProfile Is Nothing OrElse TempProfile.Rows.Count = 0 Then Exit Sub

        Dim sfd As New SaveFileDialog()
        sfd.Filter = "PNG Image|*.png"
        sfd.FileName = _currentProfileName & "_chart.png"

        If sfd.ShowDialog() = DialogResult.OK Then
            ' The total time is passed without its label prefix, for example "1:30:00".
            _chartRenderer.ExportChartAsPng(ChartViewer, sfd.FileName, _currentProfileName, TotalTimeLabel.Text.Replace("Total Time: ", ""))
            MessageBox.Show("Chart exported.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub PrintChartBtn_Click(sender As Object, e As EventArgs) Handles PrintChartBtn.Click
        If TempProfile Is Nothing OrElse TempProfile.Rows.Count = 0 Then Exit Sub

        ' Export to temp PNG then print
        Dim tempPath = Path.Combine(Path.GetTempPath(), "ProfileChart_" & Guid.NewGuid().ToString("N") & ".png")
        _chartRenderer.ExportChartAsPng(ChartViewer, tempPath, _currentProfileName, TotalTimeLabel.Text.Replace("Total Time: ", ""))

        Try
            Dim pd As New System.Drawing.Printing.PrintDocument()
            AddHandler pd.PrintPage, Sub(s, ev)
                                         ' The image is loaded per page, stretched into the margin
                                         ' bounds and disposed, which releases the file so the
                                         ' Finally block can delete it.
                                         Dim img = Image.FromFile(tempPath)
                                         ev.Graphics.DrawImage(img, ev.MarginBounds)
                                         img.Dispose()
                                     End Sub

            Dim pdlg As New PrintDialog()
            pdlg.Document = pd
            If pdlg.ShowDialog() = DialogResult.OK Then
                pd.Print()
            End If
        Finally
            ' Runs whether the user printed, cancelled the dialog or printing threw, so no
            ' temporary PNG is left behind.
            If File.Exists(tempPath) Then File.Delete(tempPath)
        End Try
    End Sub

#End Region

#Region "Undo/Redo"

    ''' <summary>
    ''' KeyPreview is set on the form, so Ctrl+Z and Ctrl+Y reach this override even when a child
    ''' control has focus. After each undo or redo the profile is saved, revalidated, and the grid
    ''' and chart are rebuilt.
    ''' </summary>
    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        MyBase.OnKeyDown(e)

        If e.Control AndAlso e.KeyCode = Keys.Z AndAlso _undoManager.CanUndo Then
            _undoManager.Undo()
            SaveCurrentProfile()  ' Auto-save after undo
            _currentValidationResults = _validator.Validate(TempProfile)
            PopulateStepsList()
            RefreshChart()
            e.Handled = True
        End If

        ' Redo is tested separately after undo; each shortcut is acted on only when the manager
        ' reports something to redo or undo.
        If e.Control AndAlso e.KeyCode = Keys.Y AndAlso _undoManager.CanRedo Then
            _undoManager.Redo()
            SaveCurrentProfile()  ' Auto-save after redo
            _currentValidationResults = _validator.Validate(TempProfile)
            PopulateStepsList()
            RefreshChart()
            e.Handled = True
        End If
    End Sub

    Private Sub UndoManager_StateChanged(sender As Object, e As EventArgs)
    End Sub

#End Region

#Region "Auto-Save"

    ''' <summary>
    ''' Writes TempProfile back to the current profile file after each edit; any error is swallowed
    ''' so editing is never interrupted.
    ''' </summary>
    Private Sub SaveCurrentProfile()
        ' Save current profile to file automatically after edits
        Try
            If TempProfile Is Nothing OrElse TempProfile.Rows.Count = 0 Then Exit Sub
            ' Nothing is written unless _currentProfileFilePath holds a path.
            If String.IsNullOrEmpty(_currentProfileFilePath) Then Exit Sub

            ' Save to the profile folder
            Dim filePath = _currentProfileFilePath

            ' Ensure DataTable name is set for proper XML root element
            TempProfile.TableName = "ProfileDataTable"
            ' WriteSchema keeps the column types in the file, matching the format the export
            ' button writes and the import button reads.
            TempProfile.WriteXml(filePath, XmlWriteMode.WriteSchema, True)
        Catch
            ' Silently fail on auto-save
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Get profile
    ''' </summary>
    ''' <returns></returns>
    Public Function GetProfile() As DataTable
        ' The column names and types form the contract shared by import, export, auto-save and
        ' every handler that indexes rows by name. Profile-level fields such as ProfileName,
        ' Password and LogData are read only from the first row; the step fields apply to every
        ' row.
        Dim profileData As New DataTable
        With profileData.Columns
            .Add(New DataColumn("ProfileName", GetType(String)))
            .Add(New DataColumn("Password", GetType(String)))
            .Add(New DataColumn("LogData", GetType(String)))
            .Add(New DataColumn("GuarSoakDev1", GetType(Double)))
            .Add(New DataColumn("GuarSoakDev2", GetType(Double)))
            .Add(New DataColumn("GuarSoakDev3", GetType(Double)))
            .Add(New DataColumn("GuarSoakDev4", GetType(Double)))
            .Add(New DataColumn("StepType", GetType(String)))
            .Add(New DataColumn("Hours", GetType(Integer)))
            .Add(New DataColumn("Minutes", GetType(Integer)))
            .Add(New DataColumn("Seconds", GetType(Integer)))
            .Add(New DataColumn("JumpStep", GetType(Integer)))
            .Add(New DataColumn("JumpCount", GetType(Integer)))
            .Add(New DataColumn("Rate1", GetType(Double)))
            .Add(New DataColumn("Rate2", GetType(Double)))
            .Add(New DataColumn("Rate3", GetType(Double)))
            .Add(New DataColumn("Rate4", GetType(Double)))
            .Add(New DataColumn("TargetSP1", GetType(Double)))
            .Add(New DataColumn("TargetSP2", GetType(Double)))
            .Add(New DataColumn("TargetSP3", GetType(Double)))
            .Add(New DataColumn("TargetSP4", GetType(Double)))
            .Add(New DataColumn("WaitCond1", GetType(String)))
            .Add(New DataColumn("WaitValue1", GetType(Double)))
            .Add(New DataColumn("WaitCond2", GetType(String)))
            .Add(New DataColumn("WaitValue2", GetType(Double)))
            .Add(New DataColumn("WaitCond3", GetType(String)))
            .Add(New DataColumn("WaitValue3", GetType(Double)))
            .Add(New DataColumn("WaitCond4", GetType(String)))
            .Add(New DataColumn("WaitValue4", GetType(Double)))
            .Add(New DataColumn("GuarSoakEnab1", GetType(String)))
            .Add(New DataColumn("GuarSoakEnab2", GetType(String)))
            .Add(New DataColumn("GuarSoakEnab3", GetType(String)))
            .Add(New DataColumn("GuarSoakEnab4", GetType(String)))
            .Add(New DataColumn("EventOut1", GetType(String)))
            .Add(New DataColumn("EventOut2", GetType(String)))
            .Add(New DataColumn("EventOut3", GetType(String)))
            .Add(New DataColumn("EventOut4", GetType(String)))
            .Add(New DataColumn("EventOut5", GetType(String)))
            .Add(New DataColumn("EventOut6", GetType(String)))
            .Add(New DataColumn("EventOut7", GetType(String)))
            .Add(New DataColumn("EventOut8", GetType(String)))
            .Add(New DataColumn("EndStep1", GetType(String)))
            .Add(New DataColumn("EndStep2", GetType(String)))
            .Add(New DataColumn("EndStep3", GetType(String)))
            .Add(New DataColumn("EndStep4", GetType(String)))
            .Add(New DataColumn("Ch1PIDSet", GetType(Integer)))
            .Add(New DataColumn("Ch2PIDSet", GetType(Integer)))
            .Add(New DataColumn("EndF4SP1", GetType(Integer)))
            .Add(New DataColumn("EndF4SP2", GetType(Integer)))
            .Add(New DataColumn("SoakHR", GetType(Integer)))
            .Add(New DataColumn("SoakMIN", GetType(Integer)))
            .Add(New DataColumn("SoakSEC", GetType(Integer)))
            .Add(New DataColumn("WaitAnlg1", GetType(String)))
            .Add(New DataColumn("WaitAnlgValue1", GetType(Integer)))
            .Add(New DataColumn("WaitAnlg2", GetType(String)))
            .Add(New DataColumn("WaitAnlgValue2", GetType(Integer)))
            .Add(New DataColumn("WaitAnlg3", GetType(String)))
            .Add(New DataColumn("WaitAnlgValue3", GetType(Integer)))
            .Add(New DataColumn("WaitEvent1", GetType(String)))
            .Add(New DataColumn("WaitEvent2", GetType(String)))
            .Add(New DataColumn("WaitEvent3", GetType(String)))
            .Add(New DataColumn("WaitEvent4", GetType(String)))
            .Add(New DataColumn("AutoStart", GetType(String)))
            .Add(New DataColumn("AutoStartHR", GetType(Integer)))
            .Add(New DataColumn("AutoStartMIN", GetType(Integer)))
            .Add(New DataColumn("AutoStartSEC", GetType(Integer)))
            .Add(New DataColumn("AutoStartDAY", GetType(String)))
            .Add(New DataColumn("AutoStartMONTH", GetType(String)))
            .Add(New DataColumn("AutoStartYEAR", GetType(String)))
            .Add(New DataColumn("AutoStartDOW", GetType(String)))
            .Add(New DataColumn("JumpProfile", GetType(Integer)))
            .Add(New DataColumn("InstHR", GetType(Integer)))
            .Add(New DataColumn("InstMIN", GetType(Integer)))
            .Add(New DataColumn("InstSEC", GetType(Integer)))
        End With
        Return profileData
    End Function

End Class
