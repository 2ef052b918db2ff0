Option Strict On
Option Explicit On

Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.Win32

''' <summary>
''' Keeps one process-wide theme mode and colour set in shared fields, saves the mode per user in
''' the registry, and recolours whole control trees. Setting CurrentMode swaps the colour set, saves
''' it and raises ThemeChanged; repainting happens only through ApplyTheme or ApplyThemeToAllForms.
''' ApplyTheme recolours each control by type, recurses into its children, then re-syncs the
''' contents of panels recognised by type name as custom panels, so that last pass decides their
''' final colours. Colour tests sort existing colours into default, status or custom so that
''' explicit colours survive a switch. The saved mode is loaded, and OS changes are followed, only
''' once Instance has been read.
''' </summary>
Public NotInheritable Class ThemeManager
    ''' <summary>
    ''' Holds the lazily created singleton. All theme state lives in shared fields; the instance
    ''' serves as the ThemeChanged sender, and its constructor is the only code that loads the saved
    ''' mode and subscribes to OS preference changes.
    ''' </summary>
    Private Shared _instance As ThemeManager
    ''' <summary>
    ''' Lock object that makes sure only one thread runs the private constructor.
    ''' </summary>
    Private Shared ReadOnly _lock As New Object()

    ''' <summary>
    ''' Get the singleton instance of ThemeManager
    ''' </summary>
    Public Shared ReadOnly Property Instance As ThemeManager
        Get
            ' The outer check avoids taking the lock on every read. The inner check stops two
            ' threads that both saw Nothing from each running the constructor, which would load
            ' the preference and subscribe to OS events twice.
            If _instance Is Nothing Then
                SyncLock _lock
                    If _instance Is Nothing Then
                        _instance = New ThemeManager()
                    End If
                End SyncLock
            End If
            Return _instance
        End Get
    End Property

    ''' <summary>
    ''' Private constructor to prevent external instantiation
    ''' </summary>
    Private Sub New()
        ' Loading before subscribing means that, from the first OS preference event on, the
        ' handler's System test sees the user's saved mode rather than the Light field
        ' initialiser.
        LoadThemePreference()
        SubscribeToSystemThemeChanges()
    End Sub

    ''' <summary>
    ''' Stored in the registry as the enum's integer (Light 0, Dark 1, System 2), so reordering or
    ''' inserting members changes how existing saved preferences load.
    ''' </summary>
    Public Enum ThemeMode
        Light
        Dark
        System
    End Enum

    ''' <summary>
    ''' HKCU location that GetSystemTheme only reads; the value named by REGISTRY_VALUE counts as
    ''' Dark when it equals 0 and as Light for any other integer.
    ''' </summary>
    Private Const REGISTRY_KEY As String = "Software\Microsoft\Windows\CurrentVersion\Themes\Personalize"
    Private Const REGISTRY_VALUE As String = "AppsUseLightTheme"
    ''' <summary>
    ''' Format pattern whose {0} is filled with Application.ProductName, giving a per-product HKCU
    ''' key that holds the saved mode under the value name Mode.
    ''' </summary>
    Private Const SETTINGS_KEY As String = "SOFTWARE\{0}\Theme"

    ''' <summary>
    ''' These initial values apply only until the constructor runs LoadThemePreference, so code that
    ''' reads CurrentMode or Colors before Instance is first touched sees Light.
    ''' </summary>
    Private Shared _currentMode As ThemeMode = ThemeMode.Light
    Private Shared _currentColors As ThemeColors = ThemeColors.Light

    ''' <summary>
    ''' Carries both the requested mode and the resolved one: when NewTheme is System,
    ''' EffectiveTheme is the OS value read from the registry at the moment the event is raised.
    ''' </summary>
    Public Class ThemeChangedEventArgs
        Inherits EventArgs
        Public Property OldTheme As ThemeMode
        Public Property NewTheme As ThemeMode
        Public Property EffectiveTheme As ThemeMode

        Public Sub New(oldTheme As ThemeMode, newTheme As ThemeMode, effectiveTheme As ThemeMode)
            Me.OldTheme = oldTheme
            Me.NewTheme = newTheme
            Me.EffectiveTheme = effectiveTheme
        End Sub
    End Class

    ''' <summary>
    ''' Shared event raised synchronously by the CurrentMode setter and by the OS preference
    ''' handler. It reports the change but repaints nothing, and handlers that read Colors already
    ''' get the new colour set.
    ''' </summary>
    Public Shared Event ThemeChanged As EventHandler(Of ThemeChangedEventArgs)

    Private Shared Sub OnThemeChanged(oldTheme As ThemeMode, newTheme As ThemeMode)
        ' System is resolved by reading the registry now; for example NewTheme System with the
        ' registry value 0 reports EffectiveTheme Dark.
        Dim effectiveTheme = If(newTheme = ThemeMode.System, GetSystemTheme(), newTheme)
        ' Passing Instance as sender forces construction if nothing has read it yet, and the
        ' constructor then reloads the mode from the registry; because the setter saves first,
        ' that reload yields the mode just set.
        RaiseEvent ThemeChanged(Instance, New ThemeChangedEventArgs(oldTheme, newTheme, effectiveTheme))
    End Sub

    Public Shared Property CurrentMode As ThemeMode
        Get
            Return _currentMode
        End Get
        Set(value As ThemeMode)
            ' Assigning the current value does nothing: no save, no event and no colour refresh.
            If _currentMode <> value Then
                Dim oldMode = _currentMode
                _currentMode = value
                ' Colours are resolved once here. In System mode they stay fixed to the OS choice
                ' at this moment until the preference handler recomputes them.
                _currentColors = GetColorsForMode(value)
                ' IMPORTANT: Save preference BEFORE raising event
                ' so synchronous subscribers read the new mode from registry
                SaveThemePreference()
                OnThemeChanged(oldMode, value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the shared ThemeColors set from the last mode change or OS preference event. Each
    ''' read of ThemeColors.Light or Dark builds a new object, so a caller holding an older
    ''' reference keeps the older colours.
    ''' </summary>
    Public Shared ReadOnly Property Colors As ThemeColors
        Get
            Return _currentColors
        End Get
    End Property

    ''' <summary>
    ''' Unlike Colors, this reads the registry on every call while the mode is System, so it follows
    ''' the OS immediately, whereas Colors changes only when the preference handler or the setter
    ''' recomputes it.
    ''' </summary>
    Public Shared ReadOnly Property EffectiveTheme As ThemeMode
        Get
            If _currentMode = ThemeMode.System Then
                Return GetSystemTheme()
            End If
            Return _currentMode
        End Get
    End Property

    ''' <summary>
    ''' True only when the resolved theme is Dark; the grid theming uses it to choose the WelvimexName
    ''' cell background.
    ''' </summary>
    Public Shared ReadOnly Property IsDarkMode As Boolean
        Get
            Return EffectiveTheme = ThemeMode.Dark
        End Get
    End Property

    ''' <summary>
    ''' Toggles on the stored mode, not the effective one: Dark goes to Light, while Light or System
    ''' goes to Dark. A System user whose OS is dark therefore ends in explicit Dark with no visible
    ''' change.
    ''' </summary>
    Public Shared Sub ToggleTheme()
        If _currentMode = ThemeMode.Dark Then
            CurrentMode = ThemeMode.Light
        Else
            CurrentMode = ThemeMode.Dark
        End If
        ' Apply theme change to all open forms
        ApplyThemeToAllForms()
    End Sub

    ''' <summary>
    ''' Repaints every open form even when mode equals the current one, because the setter's early
    ''' exit skips only the save and the event.
    ''' </summary>
    Public Shared Sub SetThemeAndApplyToAll(mode As ThemeMode)
        CurrentMode = mode
        ' Apply theme change to all open forms
        ApplyThemeToAllForms()
    End Sub

    ''' <summary>
    ''' Apply the current theme to all open forms in the application
    ''' </summary>
    Public Shared Sub ApplyThemeToAllForms()
        ' Uses the Form overload without a mode, so nothing is saved or raised here. Refresh
        ' follows ApplyTheme's Invalidate so each form repaints synchronously before the next one
        ' is themed.
        For Each form As Form In Application.OpenForms
            ApplyTheme(form)
            ' Force refresh of the form
            form.Refresh()
        Next
    End Sub

    Public Shared Sub DebugThemeColors()
    End Sub

    ''' <summary>
    ''' A given mode goes through the CurrentMode setter, which saves and raises ThemeChanged before
    ''' this form is recoloured, even when form is Nothing; other open forms are not repainted.
    ''' </summary>
    Public Shared Sub ApplyTheme(form As Form, Optional mode As ThemeMode? = Nothing)
        If mode.HasValue Then CurrentMode = mode.Value

        If form Is Nothing Then Return

        ' DEBUG OUTPUT
        DebugThemeColors()
        ' The form itself is dispatched first and then every descendant top-down, so each child
        ' that copies its parent's BackColor sees the parent's new colour.
        ApplyThemeToControl(form)
        ApplyThemeToChildren(form)

        ' NEW: Sync all custom panels AFTER theming to ensure new background colors
        ' are synced to all embedded controls (Label, ComboBox, etc.)
        SyncAllCustomPanels(form)

        ' Invalidate(True) only queues a repaint of the form and all its children; nothing paints
        ' synchronously here.
        form.Invalidate(True)
    End Sub

    ''' <summary>
    ''' This overload sets the root colours directly instead of dispatching, so an IThemeable
    ''' UserControl's own ApplyTheme is not called for the root, although its children still go
    ''' through the dispatch.
    ''' </summary>
    Public Shared Sub ApplyTheme(userControl As UserControl, Optional mode As ThemeMode? = Nothing)
        If mode.HasValue Then CurrentMode = mode.Value

        If userControl Is Nothing Then Return

        userControl.BackColor = _currentColors.Background
        userControl.ForeColor = _currentColors.TextPrimary

        ApplyThemeToChildren(userControl)

        ' NEW: Sync all custom panels AFTER theming
        SyncAllCustomPanels(userControl)

        userControl.Invalidate(True)
    End Sub

    ''' <summary>
    ''' Chosen whenever the argument's static type is Control, even if it holds a Form. It has no
    ''' mode parameter and sends the root through the full type dispatch, including IThemeable.
    ''' </summary>
    Public Shared Sub ApplyTheme(control As Control)
        If control Is Nothing Then Return
        ApplyThemeToControl(control)
        ApplyThemeToChildren(control)

        ' NEW: Sync all custom panels AFTER theming
        SyncAllCustomPanels(control)

        control.Invalidate(True)
    End Sub

    ''' <summary>
    ''' Recursively find all custom panel controls and sync their child BackColors.
    ''' This fixes the issue where Label/ComboBox BackColor doesn't reliably sync
    ''' inside the custom RoundedPanel during Visual Studio visual inheritance rendering.
    ''' </summary>
    Private Shared Sub SyncAllCustomPanels(parent As Control)
        ' Visits every descendant, including those inside custom panels, so a nested custom panel
        ' gets its own sync on a later recursion step after its parent's children have been
        ' recoloured.
        For Each ctrl As Control In parent.Controls
            ' Check for custom panel types with "CustomPanel" in their type name
            Dim typeName = ctrl.GetType().Name
            ' Custom panels are recognised by type name only: exactly RoundedPanel, or any name
            ' containing CustomPanel, so a subclass with a different name is treated as an
            ' ordinary control here.
            If typeName = "RoundedPanel" OrElse typeName.Contains("CustomPanel") Then
                ' NOTE: We do NOT override the panel's back color here.
                ' The panel's BackColor is managed by its own theme logic.
                ' Each child (Label, ComboBox, etc.) gets its back color based on:
                '   - Its original non-default color (preserved via override checks in theme functions)
                '   - OR transparent (for Label)
                '   - OR the panel's actual BackColor as fallback
                ' This allows a panel to have one background with labels having different
                ' (non-default) background colors, and the panel's color override shouldn't
                ' change those unrelated child colors.

                ' Use the public SyncChildBackColors method
                Dim syncMethod = ctrl.GetType().GetMethod("SyncChildBackColors")
                ' SyncChildBackColors is found by reflection as a public method with that name and
                ' called with no arguments; any exception from the call is swallowed. Either way
                ' ThemeAllChildControls then recolours the panel's children against its current
                ' BackColor, and that result is final for this walk.
                If syncMethod IsNot Nothing Then
                    Try
                        syncMethod.Invoke(ctrl, Nothing)
                    Catch ex As Exception
                    End Try
                Else
                    ' Fallback: manually sync children using panel's CURRENT BackColor
                    ' NOTE: We capture panelColor AFTER theme application (which is called before SyncAllCustomPanels)
                    SyncPanelChildrenManually(ctrl)
                End If

                ' CRITICAL: Re-theme all children that could render on this panel's surface
                ' This ensures ComboBox dropdown and other controls recalculate their background
                ' using the LATEST panel color (after any status override has been applied).
                ThemeAllChildControls(ctrl, ctrl.BackColor, _currentColors)
            End If

            ' Recurse into child panels
            If ctrl.HasChildren Then
                ' Recursion also goes below custom panels, so children already recoloured above
                ' may be visited again as part of nested containers.
                SyncAllCustomPanels(ctrl)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Manually sync children of a custom panel when the public sync method isn't available.
    ''' Uses ShouldSyncBackColor to determine what to sync vs. preserve.
    ''' </summary>
    Private Shared Sub SyncPanelChildrenManually(panel As Control)
        ' Captures the panel's colour as it stands after the theme pass, so children follow
        ' whatever the panel ended with, including a status colour it kept.
        Dim panelColor = panel.BackColor
        SyncChildrenRecursive(panel, panelColor)
    End Sub

    ''' <summary>
    ''' Recursively sync children to the panel's back color.
    ''' Child colors are preserved if they are non-default (explicit user-set colors from VB Properties).
    ''' Only default/system colors are overridden to match the parent panel.
    ''' </summary>
    Private Shared Sub SyncChildrenRecursive(parent As Control, targetColor As Color)
        ' Text colour is computed once per level from the target; for example RGB(44,62,80) gives
        ' luminance 0.299×44 + 0.587×62 + 0.114×80 ≈ 58.7, under 128, so white.
        Dim targetTextColor = GetContrastingTextColor(targetColor)

        For Each child As Control In parent.Controls
            ' Only children whose colour counts as default or greyish are recoloured; their
            ' ForeColor is then replaced unless it counts as a status colour.
            If ShouldSyncBackColor(child) Then
                child.BackColor = targetColor
                ' Only set text color if it's default - preserve user's explicit ForeColor
                If Not IsStatusColor(child.ForeColor) Then
                    child.ForeColor = targetTextColor
                End If
            End If

            ' Panels and GroupBoxes are not entered, so their contents keep their own colours;
            ' other containers pass the same target colour down.
            If child.HasChildren AndAlso Not TypeOf child Is Panel AndAlso Not TypeOf child Is GroupBox Then
                ' Don't recurse into nested panels - they have their own sync
                SyncChildrenRecursive(child, targetColor)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Determine if a child's BackColor should be synced to the parent panel.
    ''' Only sync default/system colors — preserve non-default user-set colors.
    ''' </summary>
    Private Shared Function ShouldSyncBackColor(ctrl As Control) As Boolean
        ' Equality on Color also compares known-colour identity, so the SystemColors checks match
        ' only the system colour values themselves; an ARGB-equal literal falls through to the
        ' ToArgb checks or to the grey test.
        Dim c = ctrl.BackColor

        ' Always sync: Transparent, default
        If c = Color.Transparent Then Return True
        If c = Color.Empty Then Return True

        ' Sync: standard default system colors
        If c = SystemColors.Control Then Return True
        If c = SystemColors.ControlLight Then Return True
        If c = SystemColors.ControlLightLight Then Return True
        If c = SystemColors.ControlDark Then Return True
        If c = SystemColors.Window Then Return True
        If c = SystemColors.ButtonFace Then Return True

        ' Sync: white (common default)
        If c.ToArgb() = Color.White.ToArgb() Then Return True

        ' Sync: light / near-white greys
        If c.ToArgb() = Color.FromArgb(240, 240, 240).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(245, 247, 250).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(248, 250, 252).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(255, 255, 255).ToArgb() Then Return True

        ' Sync: dark theme defaults
        ' #1E1E1E = RGB(30,30,30), #252526 = RGB(37,37,38), #2D2D2E = RGB(45,45,46), #373738 = RGB(55,55,56)
        If c.ToArgb() = Color.FromArgb(30, 30, 30).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(37, 37, 38).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(45, 45, 46).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(55, 55, 56).ToArgb() Then Return True

        ' Sync: dark slate colors
        If c.ToArgb() = Color.FromArgb(15, 23, 42).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(30, 41, 59).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(51, 65, 85).ToArgb() Then Return True

        ' Sync: dark theme slate blues
        If c.ToArgb() = Color.FromArgb(27, 58, 87).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(44, 62, 80).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(52, 73, 94).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(35, 55, 75).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(74, 110, 141).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(60, 85, 110).ToArgb() Then Return True

        ' Sync: greyish colors (similar R, G, B values)
        ' Preserve: non-greyish colors (explicit user-set status colors from VB Properties)
        Dim r As Byte = c.R
        Dim g As Integer = c.G
        Dim b As Integer = c.B

        ' Greyness is the spread between the largest and smallest channel, with alpha ignored.
        ' RGB(100,110,120) has spread 20 and is synced, while RGB(200,60,60) has spread 140 and
        ' keeps its colour.
        Dim maxVal = Math.Max(r, Math.Max(g, b))
        Dim minVal = Math.Min(r, Math.Min(g, b))

        ' This limit of 30 is wider than the 25 used by IsGrayColor, so a colour with spread 25 to
        ' 29, such as RGB(100,100,127), is synced here yet not treated as default by the other
        ' theming methods.
        Return (maxVal - minVal) < 30
    End Function

    ''' <summary>
    ''' Apply parent panel's back color to all child controls
    ''' This ensures labels and other controls blend with their parent container
    ''' Also handles nested panels and GroupBoxes recursively
    ''' </summary>
    Public Shared Sub ApplyParentBackColorToChildren(parent As Control)
        ' Copies the parent's colour into children whose colour is default or transparent, then
        ' recurses with each child as the new parent, so a child that kept a custom colour passes
        ' that colour on to its default-coloured children.
        If parent Is Nothing Then Return
        For Each child As Control In parent.Controls
            ' Only skip controls with non-default colors (user-set values)
            ' Preserve default colors from original design, status colors from VB properties, etc.
            If IsDefaultBackColor(child.BackColor) OrElse child.BackColor = Color.Transparent Then
                child.BackColor = parent.BackColor
            End If
            If child.HasChildren Then
                ' Recursively handle children of child controls (nested panels, GroupBoxes, etc.)
                ApplyParentBackColorToChildren(child)
            End If
        Next
        ' Runs at every recursion level, so deeper containers are invalidated more than once; each
        ' call only queues a repaint.
        parent.Invalidate(True)
    End Sub

    ''' <summary>
    ''' Depth-first with the parent before its children: each control is themed before its
    ''' descendants, which lets checkboxes, radio buttons and labels copy a parent colour that is
    ''' already updated. Children of IThemeable controls are still visited.
    ''' </summary>
    Private Shared Sub ApplyThemeToChildren(parent As Control)
        For Each child As Control In parent.Controls
            ApplyThemeToControl(child)
            ApplyThemeToChildren(child)
        Next
    End Sub

    Private Shared Sub ApplyThemeToControl(ctrl As Control)
        Dim colors = _currentColors

        ' An IThemeable control sets its own colours and skips every built-in rule below; its
        ' children are still handled by the separate recursion in ApplyThemeToChildren.
        If TypeOf ctrl Is IThemeable Then
            CType(ctrl, IThemeable).ApplyTheme(colors)
            Return
        End If

        ' Select Case True tests the cases in order and stops at the first True, so a control that
        ' matches several base types is handled by whichever appears first; reordering the cases
        ' changes the result.
        Select Case True
            Case TypeOf ctrl Is Form
                ApplyThemeToForm(CType(ctrl, Form), colors)
            Case TypeOf ctrl Is UserControl
                ApplyThemeToUserControl(CType(ctrl, UserControl), colors)
            Case TypeOf ctrl Is Button
                ApplyThemeToButton(CType(ctrl, Button), colors)
            Case TypeOf ctrl Is TextBox
                ApplyThemeToTextBox(CType(ctrl, TextBox), colors)
            Case TypeOf ctrl Is ComboBox
                ApplyThemeToComboBox(CType(ctrl, ComboBox), colors)
            Case TypeOf ctrl Is CheckBox
                ApplyThemeToCheckBox(CType(ctrl, CheckBox), colors)
            Case TypeOf ctrl Is RadioButton
                ApplyThemeToRadioButton(CType(ctrl, RadioButton), colors)
            Case TypeOf ctrl Is Label
                ApplyThemeToLabel(CType(ctrl, Label), colors)
            Case TypeOf ctrl Is Panel
                ApplyThemeToPanel(CType(ctrl, Panel), colors)
            Case TypeOf ctrl Is GroupBox
                ApplyThemeToGroupBox(CType(ctrl, GroupBox), colors)
            Case TypeOf ctrl Is TabControl
                ApplyThemeToTabControl(CType(ctrl, TabControl), colors)
            Case TypeOf ctrl Is TabPage
                ApplyThemeToTabPage(CType(ctrl, TabPage), colors)
            Case TypeOf ctrl Is DataGridView
                ApplyThemeToDataGridView(CType(ctrl, DataGridView), colors)
            Case TypeOf ctrl Is MenuStrip
                ApplyThemeToMenuStrip(CType(ctrl, MenuStrip), colors)
            Case TypeOf ctrl Is ToolStrip
                ApplyThemeToToolStrip(CType(ctrl, ToolStrip), colors)
            Case TypeOf ctrl Is StatusStrip
                ApplyThemeToStatusStrip(CType(ctrl, StatusStrip), colors)
            Case TypeOf ctrl Is ListBox
                ApplyThemeToListBox(CType(ctrl, ListBox), colors)
            Case TypeOf ctrl Is ListView
                ApplyThemeToListView(CType(ctrl, ListView), colors)
            Case TypeOf ctrl Is TreeView
                ApplyThemeToTreeView(CType(ctrl, TreeView), colors)
            Case TypeOf ctrl Is NumericUpDown
                ApplyThemeToNumericUpDown(CType(ctrl, NumericUpDown), colors)
            Case TypeOf ctrl Is RichTextBox
                ApplyThemeToRichTextBox(CType(ctrl, RichTextBox), colors)
            Case TypeOf ctrl Is ProgressBar
                ApplyThemeToProgressBar(CType(ctrl, ProgressBar), colors)
            Case TypeOf ctrl Is TrackBar
                ' TrackBar has no helper; it takes the plain theme background and its ForeColor is
                ' left as it was.
                ctrl.BackColor = colors.Background
            Case TypeOf ctrl Is DateTimePicker
                ApplyThemeToDateTimePicker(CType(ctrl, DateTimePicker), colors)
            Case TypeOf ctrl Is MonthCalendar
                ApplyThemeToMonthCalendar(CType(ctrl, MonthCalendar), colors)
            Case Else
                ' Anything not listed, including custom controls, goes to ApplyGenericTheme, which
                ' keeps custom back colours.
                ApplyGenericTheme(ctrl, colors)
        End Select
    End Sub

    Private Shared Sub ApplyThemeToForm(form As Form, colors As ThemeColors)
        form.BackColor = colors.Background
        form.ForeColor = colors.TextPrimary
    End Sub

    Private Shared Sub ApplyThemeToUserControl(uc As UserControl, colors As ThemeColors)
        uc.BackColor = colors.Background
        uc.ForeColor = colors.TextPrimary
    End Sub

    ''' <summary>
    ''' A button whose BackColor is not default keeps it and gets black or white text by luminance;
    ''' for flat buttons the border, hover and pressed shades are all derived from that colour
    ''' through ControlPaint.Dark and Light.
    ''' </summary>
    Private Shared Sub ApplyThemeToButton(btn As Button, colors As ThemeColors)
        If Not IsDefaultBackColor(btn.BackColor) Then
            btn.ForeColor = GetContrastingTextColor(btn.BackColor)
            If btn.FlatStyle = FlatStyle.Flat Then
                btn.FlatAppearance.BorderColor = ControlPaint.Dark(btn.BackColor, 0.1F)
                btn.FlatAppearance.MouseOverBackColor = ControlPaint.Light(btn.BackColor, 0.2F)
                btn.FlatAppearance.MouseDownBackColor = ControlPaint.Dark(btn.BackColor, 0.2F)
            End If
        Else
            ' Default-coloured buttons take the theme button colours, and BorderSize is forced to
            ' 1 only on this path, so custom-coloured flat buttons keep their border size.
            btn.BackColor = colors.ButtonBackground
            btn.ForeColor = colors.ButtonText
            If btn.FlatStyle = FlatStyle.Flat Then
                btn.FlatAppearance.BorderSize = 1
                btn.FlatAppearance.BorderColor = colors.Border
                btn.FlatAppearance.MouseOverBackColor = colors.ButtonHover
                btn.FlatAppearance.MouseDownBackColor = colors.AccentDark
            End If
        End If
    End Sub

    ''' <summary>
    ''' Text boxes take the input colours unconditionally, with no check for custom or status
    ''' colours.
    ''' </summary>
    Private Shared Sub ApplyThemeToTextBox(txt As TextBox, colors As ThemeColors)
        txt.BackColor = colors.InputBackground
        txt.ForeColor = colors.TextPrimary
    End Sub

    ''' <summary>
    ''' ComboBoxes take the input colours here and again in ThemeAllChildControls, so any designer
    ''' colour is replaced.
    ''' </summary>
    Private Shared Sub ApplyThemeToComboBox(cmb As ComboBox, colors As ThemeColors)
        ' The standalone Form Properties dropdown and all ComboBoxes use the same theming.
        cmb.BackColor = colors.InputBackground
        cmb.ForeColor = colors.TextPrimary
    End Sub

    ''' <summary>
    ''' Copies the parent's colour as it is at this moment. Parents are themed first in the walk, so
    ''' this is normally the new colour, and with no parent the theme background is used.
    ''' </summary>
    Private Shared Sub ApplyThemeToCheckBox(chk As CheckBox, colors As ThemeColors)
        ' Use parent panel's backcolor if available; otherwise use theme background
        If chk.Parent IsNot Nothing Then
            chk.BackColor = chk.Parent.BackColor
        Else
            chk.BackColor = colors.Background
        End If
        chk.ForeColor = colors.TextPrimary
    End Sub

    ''' <summary>
    ''' Same parent-copy rule as checkboxes.
    ''' </summary>
    Private Shared Sub ApplyThemeToRadioButton(rb As RadioButton, colors As ThemeColors)
        ' Use parent panel's backcolor if available; otherwise use theme background
        If rb.Parent IsNot Nothing Then
            rb.BackColor = rb.Parent.BackColor
        Else
            rb.BackColor = colors.Background
        End If
        rb.ForeColor = colors.TextPrimary
    End Sub

    ''' <summary>
    ''' Three outcomes: a non-default back keeps its colour and gets luminance-based text; a default
    ''' back inside a custom panel takes Surface, matching what ApplyThemeToPanel gives such panels;
    ''' otherwise the parent's colour is copied.
    ''' </summary>
    Private Shared Sub ApplyThemeToLabel(lbl As Label, colors As ThemeColors)
        ' If the label has a custom backcolor set (not the default transparent/labelcontrol color),
        ' compute the best contrast text color based on the background
        If Not IsDefaultBackColor(lbl.BackColor) Then
            ' Example: a back of RGB(239,68,68) gives luminance 0.299×239 + 0.587×68 + 0.114×68 ≈
            ' 119.1, under 128, so the text becomes white.
            lbl.ForeColor = GetContrastingTextColor(lbl.BackColor)
            Exit Sub
        End If

        ' If embedded in a custom panel, use the theme surface color (the background
        ' that ApplyThemeToPanel gives custom panels) so it appears consistent with the panel
        If lbl.Parent IsNot Nothing Then
            Dim parentTypeName = lbl.Parent.GetType().Name
            If parentTypeName = "RoundedPanel" OrElse parentTypeName.Contains("CustomPanel") Then
                ' For embedded labels inside custom panels, use the theme surface color
                lbl.BackColor = colors.Surface
            Else
                ' For regular labels, use the parent's background color
                lbl.BackColor = lbl.Parent.BackColor
            End If
        Else
            ' No parent, fallback to theme background
            lbl.BackColor = colors.Background
        End If

        ' Only set text color to theme color if it's not a status color
        ' Use a contrasting color for readability based on the background
        If Not IsStatusColor(lbl.ForeColor) Then
            ' Text is black or white by luminance rather than TextPrimary, and a status-coloured
            ' ForeColor is kept. For labels inside custom panels the later ThemeAllChildControls
            ' pass sets TextPrimary instead, and that pass wins.
            lbl.ForeColor = GetContrastingTextColor(lbl.BackColor)
        End If
    End Sub

    ''' <summary>
    ''' Determine if a color is a default/theme color (gray, white, black, system colors)
    ''' Status/custom colors should be preserved during theme application
    ''' </summary>
    Private Shared Function IsDefaultBackColor(c As Color) As Boolean
        ' Check if color is transparent or empty
        If c = Color.Transparent Then Return True
        ' Besides light system colours and greys, the lists below include the Dark scheme's own
        ' backgrounds, so a control coloured by an earlier Dark pass counts as default and is
        ' re-themed on the next switch.
        If c = Color.Empty Then Return True

        ' Check standard SystemColors
        If c = SystemColors.Control Then Return True
        If c = SystemColors.ControlLight Then Return True
        If c = SystemColors.ControlLightLight Then Return True
        If c = SystemColors.ControlDark Then Return True
        If c = SystemColors.Window Then Return True
        If c = SystemColors.ButtonFace Then Return True
        If c = SystemColors.ButtonHighlight Then Return True

        ' Check standard white
        If c.ToArgb() = Color.White.ToArgb() Then Return True

        ' Check standard grays
        If c.ToArgb() = Color.FromArgb(240, 240, 240).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(255, 255, 255).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(245, 247, 250).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(248, 250, 252).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(242, 242, 242).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(245, 248, 252).ToArgb() Then Return True

        ' Check dark theme slate blues (ThemeColors.Dark backgrounds)
        If c.ToArgb() = Color.FromArgb(52, 73, 94).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(27, 58, 87).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(44, 62, 80).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(52, 73, 94).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(35, 55, 75).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(74, 110, 141).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(82, 120, 155).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(60, 85, 110).ToArgb() Then Return True

        ' Check dark theme colors
        If c.ToArgb() = Color.FromArgb(30, 30, 30).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(37, 37, 38).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(45, 45, 46).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(55, 55, 56).ToArgb() Then Return True

        ' Check dark slate colors
        If c.ToArgb() = Color.FromArgb(15, 23, 42).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(30, 41, 59).ToArgb() Then Return True
        If c.ToArgb() = Color.FromArgb(51, 65, 85).ToArgb() Then Return True

        ' If color is close to grayscale (low saturation), it's likely a default
        ' This catches any missed gray shades
        If IsGrayColor(c) Then Return True

        ' A colour reaching here with a channel spread of 25 or more, such as the Light accent
        ' RGB(59,130,246), counts as custom and is preserved.
        Return False
    End Function

    ''' <summary>
    ''' Check if a color is gray (low saturation)
    ''' </summary>
    Private Shared Function IsGrayColor(c As Color) As Boolean
        ' Gray colors have low saturation - check if R, G, B are close to each other
        Dim r As Integer = c.R
        Dim g As Integer = c.G
        Dim b As Integer = c.B

        ' Alpha is ignored, so colours are judged by RGB alone; RGB(120,130,140) has spread 20 and
        ' counts as grey, while RGB(120,130,150) has spread 30 and does not.
        Dim maxVal = Math.Max(r, Math.Max(g, b))
        Dim minVal = Math.Min(r, Math.Min(g, b))

        Return (maxVal - minVal) < 25 ' Tight threshold: now only grays remain "Default"
    End Function

    ''' <summary>
    ''' Determine if a color is a status/custom color (red, green, yellow, etc.)
    ''' These should be preserved and automatically contrast adjusted
    ''' </summary>
    Private Shared Function IsStatusColor(c As Color) As Boolean
        ' Empty/transparent colors are not status colors
        If c = Color.Transparent Then Return False
        ' Used on ForeColor as well as BackColor. The exclusions cover both schemes' text and
        ' surface colours, such as the Dark text RGB(240,240,240), so colours set by an earlier
        ' theme pass never count as status colours and are replaced on the next switch.
        If c = Color.Empty Then Return False

        ' Standard system colors are not status colors
        If c = SystemColors.Control Then Return False
        If c = SystemColors.ControlLight Then Return False
        If c = SystemColors.ControlText Then Return False
        If c = SystemColors.Window Then Return False
        If c = SystemColors.WindowText Then Return False
        If c = Color.White Then Return False
        If c = Color.Black Then Return False
        ' Dark theme base colors are not status colors
        If c.ToArgb() = Color.FromArgb(30, 30, 30).ToArgb() Then Return False
        If c.ToArgb() = Color.FromArgb(37, 37, 38).ToArgb() Then Return False
        If c.ToArgb() = Color.FromArgb(45, 45, 46).ToArgb() Then Return False
        If c.ToArgb() = Color.FromArgb(55, 55, 56).ToArgb() Then Return False
        If c.ToArgb() = Color.FromArgb(212, 212, 212).ToArgb() Then Return False
        ' Slate theme colors are not status colors
        If c.ToArgb() = Color.FromArgb(27, 58, 87).ToArgb() Then Return False
        If c.ToArgb() = Color.FromArgb(44, 62, 80).ToArgb() Then Return False
        If c.ToArgb() = Color.FromArgb(52, 73, 94).ToArgb() Then Return False
        If c.ToArgb() = Color.FromArgb(35, 55, 75).ToArgb() Then Return False
        If c.ToArgb() = Color.FromArgb(74, 110, 141).ToArgb() Then Return False
        If c.ToArgb() = Color.FromArgb(82, 120, 155).ToArgb() Then Return False
        If c.ToArgb() = Color.FromArgb(164, 200, 225).ToArgb() Then Return False
        If c.ToArgb() = Color.FromArgb(240, 240, 240).ToArgb() Then Return False
        If c.ToArgb() = Color.FromArgb(130, 160, 190).ToArgb() Then Return False
        If c.ToArgb() = Color.FromArgb(90, 115, 140).ToArgb() Then Return False
        If c.ToArgb() = Color.FromArgb(60, 85, 110).ToArgb() Then Return False
        If c.ToArgb() = Color.FromArgb(235, 243, 250).ToArgb() Then Return False
        If c.ToArgb() = Color.FromArgb(245, 247, 250).ToArgb() Then Return False
        If c.ToArgb() = Color.FromArgb(248, 250, 252).ToArgb() Then Return False
        If c.ToArgb() = Color.FromArgb(245, 248, 252).ToArgb() Then Return False

        ' Colorful colors are status colors (has significant saturation)
        Dim r, g, b As Integer
        r = c.R
        g = c.G
        b = c.B

        Dim maxVal = Math.Max(r, Math.Max(g, b))
        ' Only colours with a spread of 30 or more reach the pattern tests, and the first match
        ' returns True. The Dark Success RGB(72,187,120) passes the green-dominant test (G over
        ' 180, R under 150), and Warning RGB(251,191,36) passes the yellow test.
        Dim minVal = Math.Min(r, Math.Min(g, b))

        ' If there's decent saturation, it's a status color
        If (maxVal - minVal) < 30 Then
            ' Spread alone is not enough: the Light accent RGB(59,130,246) has spread 187 but
            ' fails the blue test (G must be under 120) and the cyan test (G over 150), so the
            ' result is False and a control using it as ForeColor is re-themed.
            Return False ' Too gray
        End If

        ' Check for common status color patterns
        ' Bright red (high R, low G/B)
        If r > 180 AndAlso g < 120 AndAlso b < 120 Then Return True
        ' Bright green (high G, lower R/B)
        If g > 150 AndAlso r < 120 AndAlso b < 120 Then Return True
        ' Green-dominant (high G, lower R)
        If g > 180 AndAlso r < 150 Then Return True
        ' Bright yellow (high R/G, low B)
        If r > 180 AndAlso g > 150 AndAlso b < 100 Then Return True
        ' Bright blue (high B, low R/G)
        If b > 200 AndAlso r < 80 AndAlso g < 120 Then Return True
        ' Bright cyan (high G/B, low R)
        If b > 150 AndAlso g > 150 AndAlso r < 100 Then Return True

        ' Use named colors for common custom colors
        If c.Equals(Color.Red) OrElse c.Equals(Color.Green) OrElse c.Equals(Color.Yellow) OrElse
                c.Equals(Color.Orange) OrElse c.Equals(Color.Lime) OrElse c.Equals(Color.Cyan) OrElse
                c.Equals(Color.Magenta) Then Return True

        ' Other colors are not treated as status colors
        Return False
    End Function

    ''' <summary>
    ''' Get contrasting text color (black or white) based on background luminance
    ''' </summary>
    Private Shared Function GetContrastingTextColor(backgroundColor As Color) As Color
        ' Calculate luminance (0-255 scale)
        Dim luminance = (0.299 * backgroundColor.R + 0.587 * backgroundColor.G + 0.114 * backgroundColor.B)

        ' Use white text for dark backgrounds, black text for light backgrounds
        Return If(luminance < 128, Color.White, Color.Black)
    End Function

    ''' <summary>
    ''' Three cases in order: custom panels recognised by type name, panels whose parent is a custom
    ''' panel, and ordinary panels. Only the last keeps a custom BackColor; the first two overwrite
    ''' it.
    ''' </summary>
    Private Shared Sub ApplyThemeToPanel(pnl As Panel, colors As ThemeColors)
        ' Special handling for custom panel types (RoundedPanel, etc)
        ' These should NOT be skipped from theming because their internal content (like transparent labels)
        ' needs to be visible and themeable
        Dim typeName = pnl.GetType().Name
        ' Custom panels are forced to Surface, their optional SyncChildBackColors is invoked, and
        ' their children are recoloured against Surface. The general walk and SyncAllCustomPanels
        ' then visit these children again, and the SyncAllCustomPanels result is the one left in
        ' place.
        If typeName = "RoundedPanel" OrElse typeName.Contains("CustomPanel") Then
            ' For custom panels: apply a clean background color to the panel itself
            ' and ensure all embedded child controls are visible and themed
            pnl.BackColor = colors.Surface
            pnl.ForeColor = colors.TextPrimary

            ' CRITICAL: Call SyncChildBackColors if available to sync all child colors
            ' This ensures Labels and other controls blend with the panel background
            Dim syncMethod = pnl.GetType().GetMethod("SyncChildBackColors")
            ' A missing method is skipped and an exception from the call is swallowed, so theming
            ' carries on either way.
            If syncMethod IsNot Nothing Then
                Try
                    syncMethod.Invoke(pnl, Nothing)
                Catch ex As Exception
                End Try
            End If

            ' CRITICAL: For RoundedPanel, don't use ApplyThemeToChildren because it tries
            ' to theme each child individually based on its own backcolor (via ApplyThemeToControl).
            ' Instead, use ThemeAllChildControls which applies the panel's background color
            ' to all non-colored children.
            ThemeEmbeddedPanelChildren(pnl, colors)
            ' Returning here stops the ordinary-panel rule below from applying to custom panels.
            Return
        End If

        ' If embedded in a RoundedPanel (custom panel), sync its color to match the parent panel
        ' rather than theming the panel itself as independent
        If IsEmbeddedInRoundedPanel(pnl) Then
            ' Sync embedded panel to parent panel color for seamless appearance
            pnl.BackColor = pnl.Parent.BackColor
            ' A panel nested in a custom panel copies the parent's current colour, which is
            ' Surface once the parent has been themed, and its children are recoloured against
            ' that colour.
            pnl.ForeColor = colors.TextPrimary
            ThemeAllChildControls(pnl, pnl.BackColor, colors)
            Return
        End If

        ' For regular panels, only theme if they have a default background color
        ' Otherwise preserve status colors like red, green, yellow, etc.
        If IsDefaultBackColor(pnl.BackColor) Then
            ' Ordinary panels with a status or custom colour keep both their BackColor and
            ' ForeColor.
            pnl.BackColor = colors.Background
            pnl.ForeColor = colors.TextPrimary
        End If

    End Sub

    ''' <summary>
    ''' Recognises the parent by type name only, with the same RoundedPanel or CustomPanel rule used
    ''' elsewhere; a panel with no parent never counts as embedded.
    ''' </summary>
    Private Shared Function IsEmbeddedInRoundedPanel(pnl As Panel) As Boolean
        If pnl.Parent Is Nothing Then Return False

        Dim parentTypeName = pnl.Parent.GetType().Name
        ' Check if parent is RoundedPanel or similar custom panel with "CustomPanel" pattern
        Return parentTypeName = "RoundedPanel" OrElse parentTypeName.Contains("CustomPanel")
    End Function

    Private Shared Sub ThemeEmbeddedPanelChildren(roundedPanel As Panel, colors As ThemeColors)
        ' For custom panels (RoundedPanel, etc), apply theme to the panel's children
        ' This ensures embedded controls (like the Profile ComboBox) are properly visible and themed
        Dim cmbProfile = FindControlByName(roundedPanel, "ProfileCmBx")
        ' Children are recoloured against the panel's own BackColor, which ApplyThemeToPanel set
        ' to Surface just before.
        ThemeAllChildControls(roundedPanel, roundedPanel.BackColor, colors)
    End Sub

    ''' <summary>
    ''' Depth-first search by Name that checks each child before its descendants and returns the
    ''' first match, or Nothing when no control has that name.
    ''' </summary>
    Private Shared Function FindControlByName(parent As Control, name As String) As Control
        ' Helper to find a control by name in a parent
        For Each child As Control In parent.Controls
            If child.Name = name Then
                Return child
            End If
            If child.HasChildren Then
                Dim found = FindControlByName(child, name)
                If found IsNot Nothing Then
                    Return found
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Recolours a container's children against a given panel colour instead of the theme
    ''' background: containers, checkboxes, radio buttons and bars take the panel colour, input
    ''' controls take InputBackground, and labels, text boxes, buttons and unknown controls keep
    ''' status colours.
    ''' </summary>
    Private Shared Sub ThemeAllChildControls(parent As Control, panelBackColor As Color, colors As ThemeColors)
        ' Apply theme to all children within a panel/container, using the provided panel backcolor
        ' instead of the default background to ensure visual cohesion
        For Each child As Control In parent.Controls
            If TypeOf child Is Panel Then
                Dim childPanel = CType(child, Panel)
                ' For nested custom panels (RoundedPanel, etc), use their own background color
                Dim childTypeName = childPanel.GetType().Name
                ' Nested custom panels are skipped entirely, children included;
                ' SyncAllCustomPanels reaches them on its own recursion.
                If childTypeName <> "RoundedPanel" AndAlso Not childTypeName.Contains("CustomPanel") Then
                    ' Only sync regular panels to the parent color
                    childPanel.BackColor = panelBackColor
                    childPanel.ForeColor = colors.TextPrimary
                    ' Ordinary nested panels lose any custom BackColor here, unlike under
                    ' ApplyThemeToPanel, and their children are synced to the same outer colour.
                    ThemeAllChildControls(childPanel, panelBackColor, colors)
                End If

            ElseIf TypeOf child Is GroupBox Then
                Dim grp = CType(child, GroupBox)
                ' GroupBox also uses parent backcolor since it's a container
                grp.BackColor = panelBackColor
                grp.ForeColor = colors.TextPrimary
                ThemeAllChildControls(grp, panelBackColor, colors)

            ElseIf TypeOf child Is Label Then
                Dim lbl = CType(child, Label)
                ' Use parent's background color instead of theme background
                ' to preserve styling applied by status color logic
                ' Only apply parent color if child doesn't have a status color
                If Not IsStatusColor(lbl.BackColor) Then
                    ' A label keeps a status BackColor, but a merely custom one such as
                    ' RGB(59,130,246) fails IsStatusColor and is replaced by the panel colour.
                    lbl.BackColor = panelBackColor
                End If
                ' Only set text color to theme color if it's not a status color
                If Not IsStatusColor(lbl.ForeColor) Then
                    lbl.ForeColor = colors.TextPrimary
                End If

            ElseIf TypeOf child Is ComboBox Then
                Dim cmb = CType(child, ComboBox)

                ' The standalone Form Properties dropdown and all ComboBoxes use the same theming.
                cmb.BackColor = colors.InputBackground
                ' ComboBoxes have no status check and take the input colours unconditionally.
                cmb.ForeColor = colors.TextPrimary

            ElseIf TypeOf child Is TextBox Then
                Dim txt = CType(child, TextBox)
                ' Only override input background for default colors, not status colors
                If Not IsStatusColor(txt.BackColor) Then
                    ' Text input controls use separate input background color for readability
                    txt.BackColor = colors.InputBackground
                    ' The status test reads only BackColor, so a status-coloured text box keeps
                    ' its ForeColor as well.
                    txt.ForeColor = colors.TextPrimary
                End If

            ElseIf TypeOf child Is DateTimePicker Then
                Dim dtp = CType(child, DateTimePicker)
                ' Only the calendar drop-down colours are set here; the picker's own BackColor and
                ' ForeColor are left as they are.
                dtp.CalendarMonthBackground = colors.InputBackground
                dtp.CalendarForeColor = colors.TextPrimary

            ElseIf TypeOf child Is ListBox Then
                Dim lst = CType(child, ListBox)
                lst.BackColor = colors.InputBackground
                lst.ForeColor = colors.TextPrimary

            ElseIf TypeOf child Is ListView Then
                Dim lv = CType(child, ListView)
                lv.BackColor = colors.InputBackground
                lv.ForeColor = colors.TextPrimary

            ElseIf TypeOf child Is Button Then
                Dim btn = CType(child, Button)
                ' Only apply theme colors if no status color is set
                ' Preserve colored buttons (danger, success, warning, etc.)
                If Not IsStatusColor(btn.BackColor) Then
                    btn.BackColor = colors.ButtonBackground
                    btn.ForeColor = colors.ButtonText
                    ' Buttons without a status colour are switched to FlatStyle.Flat so the Border
                    ' colour is drawn; status-coloured buttons keep their style and colours.
                    btn.FlatStyle = FlatStyle.Flat
                    btn.FlatAppearance.BorderColor = colors.Border
                End If

            ElseIf TypeOf child Is CheckBox Then
                Dim chk = CType(child, CheckBox)
                ' Checkboxes and radio buttons take the panel colour unconditionally, whatever
                ' colour they had before.
                chk.BackColor = panelBackColor
                chk.ForeColor = colors.TextPrimary

            ElseIf TypeOf child Is RadioButton Then
                Dim rb = CType(child, RadioButton)
                rb.BackColor = panelBackColor
                rb.ForeColor = colors.TextPrimary

            ElseIf TypeOf child Is NumericUpDown Then
                Dim nud = CType(child, NumericUpDown)
                nud.BackColor = colors.InputBackground
                nud.ForeColor = colors.TextPrimary


            ElseIf TypeOf child Is TrackBar Then
                child.BackColor = panelBackColor

            ElseIf TypeOf child Is ProgressBar Then
                ' Track and progress bars get only the panel back colour; their foreground is not
                ' touched.
                child.BackColor = panelBackColor

            Else
                ' For any other control types, only apply theme if they have a default background color
                ' Otherwise preserve status colors
                If IsDefaultBackColor(child.BackColor) Then
                    ' Unknown controls keep custom back colours, take TextPrimary unless their
                    ' ForeColor is a status colour, and have their children walked with the same
                    ' panel colour.
                    child.BackColor = panelBackColor
                End If
                ' Preserve any foreground status colors
                If Not IsStatusColor(child.ForeColor) Then
                    child.ForeColor = colors.TextPrimary
                End If

                ' Recursively theme children of unknown control types
                If child.HasChildren Then
                    ThemeAllChildControls(child, panelBackColor, colors)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' GroupBoxes take Surface here; inside a custom panel ThemeAllChildControls later gives them
    ''' the panel colour.
    ''' </summary>
    Private Shared Sub ApplyThemeToGroupBox(grp As GroupBox, colors As ThemeColors)
        grp.BackColor = colors.Surface
        grp.ForeColor = colors.TextPrimary
    End Sub

    ''' <summary>
    ''' Owner drawing makes the tab headers come from TabControl_DrawItem. Removing the handler
    ''' before adding it leaves exactly one attached however often the theme is applied, and
    ''' RemoveHandler does nothing if none was attached.
    ''' </summary>
    Private Shared Sub ApplyThemeToTabControl(tab As TabControl, colors As ThemeColors)
        ' Enable owner-draw mode for proper foreground text rendering in dark mode
        tab.DrawMode = TabDrawMode.OwnerDrawFixed

        ' Remove any existing handler to prevent duplicates
        RemoveHandler tab.DrawItem, AddressOf TabControl_DrawItem

        ' Add handler for owner-drawing foreground colors
        AddHandler tab.DrawItem, AddressOf TabControl_DrawItem

        ' Store colors in Tag for the draw handler
        tab.Tag = colors

        ' Tag now holds the ThemeColors object that the draw handler reads, replacing whatever Tag
        ' held before.
        tab.BackColor = colors.TabBackground
        tab.ForeColor = colors.TextPrimary

        ' Pages are themed here straight away, and the general walk visits them again afterwards
        ' through the type dispatch.
        For Each page As TabPage In tab.TabPages
            ApplyThemeToTabPage(page, colors)
        Next

        ' Invalidate to trigger redraw with new theme colors
        tab.Invalidate()
    End Sub

    ''' <summary>
    ''' Draw tab items with theme-aware colors for both background and text
    ''' </summary>
    Private Shared Sub TabControl_DrawItem(sender As Object, e As DrawItemEventArgs)
        ' Prefers the colours stored in Tag at theming time and falls back to the current shared
        ' set when Tag holds anything else.
        Dim tabControl = CType(sender, TabControl)

        ' Get current colors - try Tag first, fall back to _currentColors
        Dim colors As ThemeColors = If(TypeOf tabControl.Tag Is ThemeColors, CType(tabControl.Tag, ThemeColors), _currentColors)

        ' e.Index selects the page being drawn. Selected tabs get TabSelected plus a 2-pixel
        ' Accent line along the bottom edge; the others get TabBackground.
        Dim tabPage = tabControl.TabPages(e.Index)
        Dim tabRect = tabControl.GetTabRect(e.Index)
        Dim isSelected = (e.State And DrawItemState.Selected) = DrawItemState.Selected

        ' Draw background
        Using bgBrush = New SolidBrush(If(isSelected, colors.TabSelected, colors.TabBackground))
            e.Graphics.FillRectangle(bgBrush, tabRect)
        End Using

        ' Draw bottom border for selected tab (accent color)
        If isSelected Then
            Using pen = New Pen(colors.Accent, 2)
                e.Graphics.DrawLine(pen, tabRect.Left, tabRect.Bottom - 1, tabRect.Right, tabRect.Bottom - 1)
            End Using
        End If

        ' Draw text with theme-aware color
        Dim textColor = If(isSelected, colors.TextPrimary, colors.TextSecondary)
        ' Text is centred both ways in the tab rectangle, in TextPrimary when selected and
        ' TextSecondary otherwise.
        Using sf = New StringFormat()
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center

            Using textBrush = New SolidBrush(textColor)
                e.Graphics.DrawString(tabPage.Text, tabControl.Font, textBrush, tabRect, sf)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Pages take Surface, then each direct child is dispatched and its descendants are walked.
    ''' </summary>
    Private Shared Sub ApplyThemeToTabPage(page As TabPage, colors As ThemeColors)
        page.BackColor = colors.Surface
        page.ForeColor = colors.TextPrimary

        For Each ctrl As Control In page.Controls
            ApplyThemeToControl(ctrl)
            If ctrl.HasChildren Then
                ApplyThemeToChildren(ctrl)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Styling runs in passes: base, alternating and header styles, then column styles, then the
    ''' WelvimexName column, then per-row and per-cell styles. Each of the last three is in its own Try,
    ''' so an exception ends only that pass.
    ''' </summary>
    Private Shared Sub ApplyThemeToDataGridView(dgv As DataGridView, colors As ThemeColors)
        dgv.BackgroundColor = colors.Background
        dgv.GridColor = colors.GridLines

        ' Default (Base) styling
        dgv.DefaultCellStyle.BackColor = colors.Surface
        dgv.DefaultCellStyle.ForeColor = colors.TextPrimary
        dgv.DefaultCellStyle.SelectionBackColor = colors.GridSelected
        ' Selection text is black or white by luminance: the Light GridSelected RGB(204,232,255)
        ' gives about 226.3, so black, while the Dark RGB(74,110,141) gives about 102.8, so white.
        dgv.DefaultCellStyle.SelectionForeColor = GetContrastingTextColor(colors.GridSelected)

        ' Alternating rows
        dgv.AlternatingRowsDefaultCellStyle.BackColor = colors.GridAlternateRow
        dgv.AlternatingRowsDefaultCellStyle.ForeColor = colors.TextPrimary
        dgv.AlternatingRowsDefaultCellStyle.SelectionBackColor = colors.GridSelected
        dgv.AlternatingRowsDefaultCellStyle.SelectionForeColor = GetContrastingTextColor(colors.GridSelected)

        ' Headers
        dgv.ColumnHeadersDefaultCellStyle.BackColor = colors.GridHeader
        dgv.ColumnHeadersDefaultCellStyle.ForeColor = colors.TextPrimary
        dgv.ColumnHeadersDefaultCellStyle.SelectionBackColor = colors.GridHeader
        dgv.RowHeadersDefaultCellStyle.BackColor = colors.GridHeader
        dgv.RowHeadersDefaultCellStyle.ForeColor = colors.TextPrimary
        dgv.RowHeadersDefaultCellStyle.SelectionBackColor = colors.GridHeader

        ' With header visual styles on, the grid draws headers in the system style and ignores the
        ' header cell colours set above.
        dgv.EnableHeadersVisualStyles = False

        ' Apply contrast to all columns that might have been custom colored
        Try
            For Each col As DataGridViewColumn In dgv.Columns
                ' Only columns with an explicit BackColor get a contrasting ForeColor; columns
                ' left at Empty inherit the grid defaults set above.
                If col.DefaultCellStyle.BackColor <> Color.Empty Then
                    col.DefaultCellStyle.ForeColor = GetContrastingTextColor(col.DefaultCellStyle.BackColor)
                End If
            Next
        Catch
        End Try

        ' Fix for WELVIMEX column rendering issue (Light mode should be white)
        Try
            ' The column is looked up by Name. Its column style is cleared to Empty and every
            ' row's cell style is set directly, to Surface in Dark or to pure white otherwise,
            ' with TextPrimary text.
            If dgv.Columns.Contains("WelvimexName") Then
                Dim colT = dgv.Columns("WelvimexName")
                colT.HeaderCell.Style.BackColor = colors.GridHeader
                colT.HeaderCell.Style.ForeColor = colors.TextPrimary
                colT.DefaultCellStyle.BackColor = Color.Empty
                colT.DefaultCellStyle.ForeColor = Color.Empty

                Dim targetBack = If(IsDarkMode, colors.Surface, Color.White)
                Dim targetFore = colors.TextPrimary
                For Each r As DataGridViewRow In dgv.Rows
                    If r.Index >= 0 Then
                        Dim c = r.Cells(colT.Index)
                        c.Style.BackColor = targetBack
                        c.Style.ForeColor = targetFore
                    End If
                Next
            End If
        Catch
        End Try

        ' Second pass: Fix contrast for cell backcolors that were set programmatically
        ' These are often status colors (red, green, etc.)
        Try
            Dim valueColIndex As Integer = -1
            ' valueColIndex stays -1 when the column is absent, and no cell has that index, so no
            ' cell is skipped.
            If dgv.Columns.Contains("WelvimexName") Then valueColIndex = dgv.Columns("WelvimexName").Index

            For Each r As DataGridViewRow In dgv.Rows
                ' Rows and cells whose BackColor was set in code get black or white text by
                ' luminance; the WelvimexName cells keep the TextPrimary set in the previous pass.
                If r.DefaultCellStyle.BackColor <> Color.Empty Then
                    r.DefaultCellStyle.ForeColor = GetContrastingTextColor(r.DefaultCellStyle.BackColor)
                End If

                For Each c As DataGridViewCell In r.Cells
                    ' SKIP WELVIMEX Column (We already handled it)
                    If c.ColumnIndex = valueColIndex Then Continue For

                    If c.Style.BackColor <> Color.Empty Then
                        c.Style.ForeColor = GetContrastingTextColor(c.Style.BackColor)
                    End If
                Next
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Each pass assigns a new ThemeMenuRenderer built from the current colours, and every item
    ''' down the drop-down tree takes the menu colours.
    ''' </summary>
    Private Shared Sub ApplyThemeToMenuStrip(menu As MenuStrip, colors As ThemeColors)
        menu.BackColor = colors.MenuBackground
        menu.ForeColor = colors.TextPrimary
        menu.Renderer = New ThemeMenuRenderer(colors)

        For Each item As ToolStripItem In menu.Items
            ApplyThemeToToolStripItem(item, colors)
        Next
    End Sub

    Private Shared Sub ApplyThemeToToolStrip(tool As ToolStrip, colors As ThemeColors)
        tool.BackColor = colors.MenuBackground
        tool.ForeColor = colors.TextPrimary
        tool.Renderer = New ThemeMenuRenderer(colors)

        For Each item As ToolStripItem In tool.Items
            ApplyThemeToToolStripItem(item, colors)
        Next
    End Sub

    ''' <summary>
    ''' Status strips use Surface with secondary text, and only their top-level items are
    ''' recoloured; drop-down items are not walked.
    ''' </summary>
    Private Shared Sub ApplyThemeToStatusStrip(status As StatusStrip, colors As ThemeColors)
        status.BackColor = colors.Surface
        status.ForeColor = colors.TextPrimary
        status.Renderer = New ThemeMenuRenderer(colors)

        For Each item As ToolStripItem In status.Items
            item.ForeColor = colors.TextSecondary
            item.BackColor = colors.Surface
        Next
    End Sub

    ''' <summary>
    ''' Recursion follows DropDownItems only for ToolStripMenuItem; sub-items of any other item type
    ''' keep their colours.
    ''' </summary>
    Private Shared Sub ApplyThemeToToolStripItem(item As ToolStripItem, colors As ThemeColors)
        item.BackColor = colors.MenuBackground
        item.ForeColor = colors.TextPrimary

        If TypeOf item Is ToolStripMenuItem Then
            Dim menuItem = CType(item, ToolStripMenuItem)
            For Each subItem As ToolStripItem In menuItem.DropDownItems
                ApplyThemeToToolStripItem(subItem, colors)
            Next
        End If
    End Sub

    Private Shared Sub ApplyThemeToListBox(lst As ListBox, colors As ThemeColors)
        lst.BackColor = colors.InputBackground
        lst.ForeColor = colors.TextPrimary
    End Sub

    ''' <summary>
    ''' ListView and TreeView use Surface, whereas ListBox uses InputBackground.
    ''' </summary>
    Private Shared Sub ApplyThemeToListView(lv As ListView, colors As ThemeColors)
        lv.BackColor = colors.Surface
        lv.ForeColor = colors.TextPrimary
    End Sub

    Private Shared Sub ApplyThemeToTreeView(tv As TreeView, colors As ThemeColors)
        tv.BackColor = colors.Surface
        tv.ForeColor = colors.TextPrimary
        tv.LineColor = colors.Border
    End Sub

    Private Shared Sub ApplyThemeToNumericUpDown(nud As NumericUpDown, colors As ThemeColors)
        nud.BackColor = colors.InputBackground
        nud.ForeColor = colors.TextPrimary
    End Sub

    Private Shared Sub ApplyThemeToRichTextBox(rtb As RichTextBox, colors As ThemeColors)
        rtb.BackColor = colors.InputBackground
        rtb.ForeColor = colors.TextPrimary
    End Sub

    Private Shared Sub ApplyThemeToProgressBar(pb As ProgressBar, colors As ThemeColors)
        pb.BackColor = colors.Background
    End Sub

    ''' <summary>
    ''' The calendar title pairs Accent with TextOnAccent; in Light mode that is RGB(59,130,246)
    ''' with the system highlight text colour.
    ''' </summary>
    Private Shared Sub ApplyThemeToDateTimePicker(dtp As DateTimePicker, colors As ThemeColors)
        dtp.BackColor = colors.InputBackground
        dtp.ForeColor = colors.TextPrimary
        dtp.CalendarMonthBackground = colors.Surface
        dtp.CalendarForeColor = colors.TextPrimary
        dtp.CalendarTitleBackColor = colors.Accent
        dtp.CalendarTitleForeColor = colors.TextOnAccent
    End Sub

    Private Shared Sub ApplyThemeToMonthCalendar(mc As MonthCalendar, colors As ThemeColors)
        mc.BackColor = colors.Surface
        mc.ForeColor = colors.TextPrimary
        mc.TitleBackColor = colors.Accent
        mc.TitleForeColor = colors.TextOnAccent
        mc.TrailingForeColor = colors.TextMuted
    End Sub


    ''' <summary>
    ''' Controls treated as transparency-capable, by one of three type names or by having any
    ''' property named SupportsTransparentBackColor, copy the parent's colour; other controls take
    ''' Surface only when their colour is default. ForeColor becomes TextPrimary in both cases, and
    ''' any exception is swallowed.
    ''' </summary>
    Private Shared Sub ApplyGenericTheme(ctrl As Control, colors As ThemeColors)
        Try
            ' Skip controls that support transparent BackColor (ModernToggleSwitch, ModernLedIndicator, etc.)
            ' These use DoubleBuffered = True with a paint-cached parent background,
            ' so setting their BackColor would replace the cached background and leave gaps
            Dim ctrlTypeName As String = ctrl.GetType().Name
            If ctrlTypeName = "ModernToggleSwitch" OrElse ctrlTypeName = "ModernLedIndicator" OrElse
               ctrlTypeName = "CollapsiblePanelButton" OrElse
               ctrl.GetType().GetProperty("SupportsTransparentBackColor") IsNot Nothing Then
                ' This control supports transparency - just sync back color to parent
                If ctrl.Parent IsNot Nothing Then
                    ctrl.BackColor = ctrl.Parent.BackColor
                Else
                    ctrl.BackColor = colors.Background
                End If
            ElseIf IsDefaultBackColor(ctrl.BackColor) Then
                ' Only override default colors - preserve status/custom colors
                ctrl.BackColor = colors.Surface
            End If

            ' Generic controls take the theme text color
            ctrl.ForeColor = colors.TextPrimary
        Catch
        End Try
    End Sub

#Region "System Theme Detection"
    ''' <summary>
    ''' Reads the per-user value on every call: 0 maps to Dark, any other integer to Light, and a
    ''' missing key, a missing value or a value CInt cannot convert all yield Light.
    ''' </summary>
    Public Shared Function GetSystemTheme() As ThemeMode
        Try
            Using key = Registry.CurrentUser.OpenSubKey(REGISTRY_KEY)
                If key IsNot Nothing Then
                    Dim value = key.GetValue(REGISTRY_VALUE)
                    If value IsNot Nothing Then
                        Return If(CInt(value) = 0, ThemeMode.Dark, ThemeMode.Light)
                    End If
                End If
            End Using
        Catch
        End Try
        Return ThemeMode.Light
    End Function

    Private Shared Sub SubscribeToSystemThemeChanges()
        Try
            ' Attached once, from the singleton constructor; the handler is a shared method, so
            ' the subscription does not depend on the instance.
            AddHandler SystemEvents.UserPreferenceChanged, AddressOf SystemEvents_UserPreferenceChanged
        Catch
        End Try
    End Sub

    Private Shared Sub SystemEvents_UserPreferenceChanged(sender As Object, e As UserPreferenceChangedEventArgs)
        ' Acts only on General-category changes while the stored mode is System, so an explicit
        ' Light or Dark ignores OS changes. It recomputes the colours, raises ThemeChanged with
        ' System as both old and new, then repaints every open form.
        If e.Category = UserPreferenceCategory.General AndAlso _currentMode = ThemeMode.System Then
            _currentColors = GetColorsForMode(ThemeMode.System)
            OnThemeChanged(ThemeMode.System, ThemeMode.System)
            ApplyThemeToAllForms()
        End If
    End Sub

    Private Shared Sub SaveThemePreference()
        Try
            ' CreateSubKey opens or creates the per-product key, and the mode is stored as its
            ' enum integer under Mode. Errors are swallowed, so a failed save changes only the
            ' in-memory mode.
            Dim keyName = String.Format(SETTINGS_KEY, Application.ProductName)
            Using key = Registry.CurrentUser.CreateSubKey(keyName)
                If key IsNot Nothing Then
                    key.SetValue("Mode", CInt(_currentMode))
                End If
            End Using
        Catch
        End Try
    End Sub

    Private Shared Sub LoadThemePreference()
        Try
            Dim keyName = String.Format(SETTINGS_KEY, Application.ProductName)
            ' OpenSubKey returns Nothing for a missing key, which falls through to the Light
            ' default. A stored integer is cast as is; a value outside the enum stays in
            ' _currentMode while GetColorsForMode's Case Else gives it Light colours.
            Using key = Registry.CurrentUser.OpenSubKey(keyName)
                If key IsNot Nothing Then
                    Dim value = key.GetValue("Mode")
                    If value IsNot Nothing Then
                        _currentMode = CType(CInt(value), ThemeMode)
                        _currentColors = GetColorsForMode(_currentMode)
                        ' Returning here skips the Light default below.
                        Return
                    End If
                End If
            End Using
        Catch
        End Try

        ' Default to Light if no saved preference
        _currentMode = ThemeMode.Light
        _currentColors = ThemeColors.Light
    End Sub
#End Region

    ''' <summary>
    ''' System is resolved against the registry at call time, so the returned set stays fixed until
    ''' the next call; values outside the enum get Light.
    ''' </summary>
    Private Shared Function GetColorsForMode(mode As ThemeMode) As ThemeColors
        Select Case mode
            Case ThemeMode.Dark
                Return ThemeColors.Dark
            Case ThemeMode.System
                Return If(GetSystemTheme() = ThemeMode.Dark, ThemeColors.Dark, ThemeColors.Light)
            Case Else
                Return ThemeColors.Light
        End Select
    End Function

#Region "Color Extensions"
    ''' <summary>
    ''' Adds 255×amount to each channel, caps at 255 and keeps alpha: RGB(100,150,200) with amount
    ''' 0.2 becomes RGB(151,201,251).
    ''' </summary>
    Public Shared Function LightenColor(c As Color, amount As Single) As Color
        Return Color.FromArgb(c.A,
                            CInt(Math.Min(255, c.R + 255 * amount)),
                            CInt(Math.Min(255, c.G + 255 * amount)),
                            CInt(Math.Min(255, c.B + 255 * amount)))
    End Function

    ''' <summary>
    ''' Subtracts 255×amount from each channel and floors at 0: RGB(100,150,200) with amount 0.5
    ''' gives R 0, G 22.5 rounded to 22 and B 72.5 rounded to 72, since CInt rounds halves to even.
    ''' </summary>
    Public Shared Function DarkenColor(c As Color, amount As Single) As Color
        Return Color.FromArgb(c.A,
                            CInt(Math.Max(0, c.R - 255 * amount)),
                            CInt(Math.Max(0, c.G - 255 * amount)),
                            CInt(Math.Max(0, c.B - 255 * amount)))
    End Function

    ''' <summary>
    ''' Same weights and threshold as the private contrast helper: luminance 0.299R + 0.587G +
    ''' 0.114B on a 0–255 scale, white below 128. The Dark Background RGB(27,58,87) gives about
    ''' 52.0, so white; exactly 128 gives black.
    ''' </summary>
    Public Shared Function GetTextColorForBackground(backgroundColor As Color) As Color
        Dim luminance = (0.299 * backgroundColor.R + 0.587 * backgroundColor.G + 0.114 * backgroundColor.B)
        Return If(luminance < 128, Color.White, Color.Black)
    End Function
#End Region

#Region "Theme Colors Classes"
    ''' <summary>
    ''' Plain colour bag with no validation; Light and Dark each build a new instance on every read,
    ''' so changing a property affects only that copy.
    ''' </summary>
    Public Class ThemeColors
        Public Property Background As Color
        Public Property Surface As Color
        Public Property Card As Color
        Public Property Hover As Color
        Public Property Selected As Color
        Public Property DisabledBackground As Color

        Public Property TextPrimary As Color
        Public Property TextSecondary As Color
        Public Property TextMuted As Color
        Public Property TextDisabled As Color
        Public Property TextOnAccent As Color

        Public Property Accent As Color
        Public Property AccentLight As Color
        Public Property AccentDark As Color
        Public Property Secondary As Color

        Public Property Border As Color
        Public Property Divider As Color
        Public Property BorderFocused As Color

        Public Property Success As Color
        Public Property Warning As Color
        Public Property ErrorColor As Color
        Public Property Info As Color

        Public Property ButtonBackground As Color
        Public Property ButtonText As Color
        Public Property ButtonHover As Color
        Public Property ButtonPrimary As Color
        Public Property ButtonPrimaryText As Color

        Public Property InputBackground As Color
        Public Property InputBorder As Color
        Public Property InputBorderFocused As Color

        Public Property MenuBackground As Color
        Public Property MenuHover As Color
        Public Property MenuSeparator As Color

        Public Property GridHeader As Color
        Public Property GridAlternateRow As Color
        Public Property GridSelected As Color
        Public Property GridLines As Color

        Public Property ChartBackground As Color
        Public Property ChartArea As Color
        Public Property ChartGridLines As Color
        Public Property ChartAxisText As Color
        Public Property ChartMajorGridLines As Color
        Public Property ChartMinorGridLines As Color
        Public Property ChartBorderColor As Color
        Public Property ChartLegendBackground As Color
        Public Property ChartLegendBorder As Color

        Public Property ScrollBarTrack As Color
        Public Property ScrollBarThumb As Color

        Public Property PanelTitleBar As Color
        Public Property PanelTitleText As Color
        Public Property EmbeddedPanelBackground As Color

        ' TabControl colors - for light/dark mode support
        Public Property TabBackground As Color
        Public Property TabSelected As Color
        Public Property TabBorder As Color

        Public Shared ReadOnly Property Light As ThemeColors
            Get
                ' Mostly SystemColors, so these values follow the OS colour settings at the time
                ' of reading, and many entries are the system colour objects that the default and
                ' status tests compare by identity.
                Return New ThemeColors With {
                    .Background = SystemColors.Control,
                    .Surface = SystemColors.Window,
                    .Card = SystemColors.Window,
                    .Hover = SystemColors.ControlLight,
                    .Selected = SystemColors.Highlight,
                    .DisabledBackground = SystemColors.ControlLight,
                    .TextPrimary = SystemColors.ControlText,
                    .TextSecondary = SystemColors.GrayText,
                    .TextMuted = SystemColors.GrayText,
                    .TextDisabled = SystemColors.GrayText,
                    .TextOnAccent = SystemColors.HighlightText,
                    .Accent = Color.FromArgb(59, 130, 246),
                    .AccentLight = Color.FromArgb(96, 165, 250),
                    .AccentDark = Color.FromArgb(37, 99, 235),
                    .Secondary = Color.FromArgb(14, 165, 233),
                    .Border = SystemColors.ControlDark,
                    .Divider = SystemColors.ControlDark,
                    .BorderFocused = SystemColors.Highlight,
                    .Success = Color.FromArgb(16, 185, 129),
                    .Warning = Color.FromArgb(245, 158, 11),
                    .ErrorColor = Color.FromArgb(239, 68, 68),
                    .Info = Color.FromArgb(59, 130, 246),
                    .ButtonBackground = SystemColors.Control,
                    .ButtonText = SystemColors.ControlText,
                    .ButtonHover = SystemColors.ControlLight,
                    .ButtonPrimary = Color.FromArgb(59, 130, 246),
                    .ButtonPrimaryText = Color.White,
                    .InputBackground = SystemColors.Window,
                    .InputBorder = SystemColors.ControlDark,
                    .InputBorderFocused = SystemColors.Highlight,
                    .MenuBackground = SystemColors.Menu,
                    .MenuHover = Color.FromArgb(229, 243, 255),
                    .MenuSeparator = SystemColors.ControlDark,
                    .GridHeader = SystemColors.Control,
                    .GridAlternateRow = SystemColors.ControlLight,
                    .GridSelected = Color.FromArgb(204, 232, 255),
                    .GridLines = SystemColors.ControlDark,
                    .ChartBackground = SystemColors.Control,
                    .ChartArea = SystemColors.Control,
                    .ChartGridLines = Color.Gainsboro,
                    .ChartAxisText = SystemColors.ControlText,
                    .ChartMajorGridLines = Color.Gainsboro,
                    .ChartMinorGridLines = Color.WhiteSmoke,
                    .ChartBorderColor = Color.Navy,
                    .ChartLegendBackground = Color.White,
                    .ChartLegendBorder = Color.Black,
                    .ScrollBarTrack = SystemColors.ControlLight,
                    .ScrollBarThumb = SystemColors.ControlDark,
                    .PanelTitleBar = SystemColors.ActiveCaption,
                    .PanelTitleText = SystemColors.ActiveCaptionText,
                    .EmbeddedPanelBackground = Color.FromArgb(245, 248, 252),
                    .TabBackground = SystemColors.Control,
                    .TabSelected = SystemColors.Window,
                    .TabBorder = SystemColors.ControlDark
                }
            End Get
        End Property

        ''' <summary>
        ''' Fixed slate blues; its background, surface, card, hover, input and text values appear in
        ''' the default and status exclusion lists, so switching from Dark to Light treats them as
        ''' theme colours, not custom ones.
        ''' </summary>
        Public Shared ReadOnly Property Dark As ThemeColors
            Get
                ' Dark theme - Blue/Slate color scheme
                Return New ThemeColors With {
                    .Background = Color.FromArgb(27, 58, 87),           ' #1b3a57 - Dark blue slate
                    .Surface = Color.FromArgb(44, 62, 80),              ' #2c3e50 - Medium slate
                    .Card = Color.FromArgb(52, 73, 94),                 ' #34495e - Lighter slate
                    .Hover = Color.FromArgb(74, 110, 141),              ' #4a6e8d - Blue-tinted hover
                    .Selected = Color.FromArgb(82, 120, 155),           ' #52789b - Medium blue selection
                    .DisabledBackground = Color.FromArgb(35, 55, 75),   ' Desaturated blue
                    .TextPrimary = Color.FromArgb(240, 240, 240),       ' #f0f0f0 - Light gray primary
                    .TextSecondary = Color.FromArgb(164, 200, 225),     ' #a4c8e1 - Light blue secondary
                    .TextMuted = Color.FromArgb(130, 160, 190),         ' #82a0be - Muted blue/gray
                    .TextDisabled = Color.FromArgb(90, 115, 140),       ' #5a738c - Faded slate
                    .TextOnAccent = Color.White,                        ' #ffffff - White on blue accent
                    .Accent = Color.FromArgb(74, 110, 141),             ' #4a6e8d - Accent Lighter Slate
                    .AccentLight = Color.FromArgb(164, 200, 225),       ' #a4c8e1 - Accent Lightest Slate
                    .AccentDark = Color.FromArgb(27, 58, 87),           ' #1b3a57 - Accent Navy
                    .Secondary = Color.FromArgb(100, 149, 237),         ' Cornflower blue
                    .Border = Color.FromArgb(74, 110, 141),             ' #4a6e8d - Primary Slate border
                    .Divider = Color.FromArgb(52, 73, 94),              ' #34495e - Subtle slate divider
                    .BorderFocused = Color.FromArgb(164, 200, 225),     ' #a4c8e1 - Light blue focus ring
                    .Success = Color.FromArgb(72, 187, 120),            ' Green
                    .Warning = Color.FromArgb(251, 191, 36),            ' Amber
                    .ErrorColor = Color.FromArgb(248, 113, 113),        ' Red
                    .Info = Color.FromArgb(164, 200, 225),              ' #a4c8e1 - Light blue info
                    .ButtonBackground = Color.FromArgb(52, 73, 94),     ' #34495e - Slate button background
                    .ButtonText = Color.FromArgb(240, 240, 240),        ' #f0f0f0 - Light text
                    .ButtonHover = Color.FromArgb(74, 110, 141),        ' #4a6e8d - Blue-tinted hover
                    .ButtonPrimary = Color.FromArgb(74, 110, 141),      ' #4a6e8d - Primary slate button
                    .ButtonPrimaryText = Color.White,                   ' #ffffff - White text
                    .InputBackground = Color.FromArgb(60, 85, 110),     ' #3c556e - Medium slate input
                    .InputBorder = Color.FromArgb(74, 110, 141),        ' #4a6e8d - Slate blue border
                    .InputBorderFocused = Color.FromArgb(164, 200, 225),' #a4c8e1 - Light blue focus
                    .MenuBackground = Color.FromArgb(44, 62, 80),       ' #2c3e50 - Medium slate menu
                    .MenuHover = Color.FromArgb(74, 110, 141),          ' #4a6e8d - Blue hover
                    .MenuSeparator = Color.FromArgb(52, 73, 94),        ' #34495e - Slate separator
                    .GridHeader = Color.FromArgb(52, 73, 94),           ' #34495e - Slate grid header
                    .GridAlternateRow = Color.FromArgb(35, 55, 75),     ' Desaturated blue
                    .GridSelected = Color.FromArgb(74, 110, 141),       ' #4a6e8d - Blue selection
                    .GridLines = Color.FromArgb(52, 73, 94),            ' #34495e - Slate grid lines
                    .ChartBackground = Color.FromArgb(27, 58, 87),      ' #1b3a57 - Dark blue slate chart
                    .ChartArea = Color.FromArgb(27, 58, 87),            ' #1b3a57 - Dark blue slate area
                    .ChartGridLines = Color.FromArgb(60, 85, 110),      ' #3c556e - Medium slate grid
                    .ChartAxisText = Color.FromArgb(164, 200, 225),     ' #a4c8e1 - Light blue axis text
                    .ChartMajorGridLines = Color.FromArgb(60, 85, 110), ' #3c556e - Medium slate major grid
                    .ChartMinorGridLines = Color.FromArgb(40, 65, 90),  ' Subtle slate minor grid
                    .ChartBorderColor = Color.FromArgb(60, 85, 110),    ' #3c556e - Medium slate border
                    .ChartLegendBackground = Color.FromArgb(44, 62, 80),' #2c3e50 - Medium slate legend
                    .ChartLegendBorder = Color.FromArgb(60, 85, 110),   ' #3c556e - Medium slate border
                    .ScrollBarTrack = Color.FromArgb(44, 62, 80),       ' #2c3e50 - Medium slate track
                    .ScrollBarThumb = Color.FromArgb(74, 110, 141),     ' #4a6e8d - Blue thumb
                    .PanelTitleBar = Color.FromArgb(74, 110, 141),      ' #4a6e8d - Blue title bar
                    .PanelTitleText = Color.FromArgb(240, 240, 240),    ' #f0f0f0 - Light title text
                    .EmbeddedPanelBackground = Color.FromArgb(52, 73, 94), ' #34495e - Slate embedded panel
                    .TabBackground = Color.FromArgb(35, 55, 75),        ' Desaturated blue for unselected tabs
                    .TabSelected = Color.FromArgb(44, 62, 80),          ' #2c3e50 - Medium slate for selected tab
                    .TabBorder = Color.FromArgb(52, 73, 94)             ' #34495e - Slate border
                }
            End Get
        End Property
    End Class
#End Region

End Class
