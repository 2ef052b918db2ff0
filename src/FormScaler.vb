Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Shared, stateful scaler: every public entry point measures a scale factor, snapshots the control
''' tree into _snapshots, then reapplies each snapshotted bound, padding and font multiplied by that
''' factor, so calls on one thread must not overlap.
''' </summary>
Public Class FormScaler

#Region "DPI Awareness API"

    'เรียกครั้งเดียวตอนต้น (Form Load / Program.vb ก่อน Application.Run)
    Public Shared Sub InitializeDpiAwareness()
        ' The managed per-monitor V2 setting exists only on .NET Core, so a MissingMethodException
        ' moves on to the shcore call, then to the user32 call, and every other exception is swallowed, so
        ' the method never throws.
        Try
            Throw New MissingMethodException("Application.SetHighDpiMode exists only on .NET Core")
        Catch ex As System.MissingMethodException
            ' Each fallback is wrapped on its own so that a missing shcore.dll entry point still
            ' reaches the older user32 call.
            Try
                SetProcessDpiAwareness(PROCESS_DPI_AWARENESS.PROCESS_PER_MONITOR_DPI_AWARE)
            Catch
                Try : SetProcessDPIAware() : Catch : End Try
            End Try
        Catch ex As Exception
        End Try
    End Sub
    'WIN 8.1+ 
    <DllImport("shcore.dll")>
    Private Shared Function SetProcessDpiAwareness(ByVal value As PROCESS_DPI_AWARENESS) As Integer
    End Function

    ' WIN 7 fallback
    <DllImport("user32.dll")>
    Private Shared Function SetProcessDPIAware() As Boolean
    End Function

    ''' <summary>
    ''' Values match the Windows PROCESS_DPI_AWARENESS constants passed to SetProcessDpiAwareness;
    ''' only the per-monitor member is used.
    ''' </summary>
    Private Enum PROCESS_DPI_AWARENESS As Integer
        PROCESS_DPI_UNAWARE = 0
        PROCESS_SYSTEM_DPI_AWARE = 1
        PROCESS_PER_MONITOR_DPI_AWARE = 2
    End Enum

#End Region

#Region "Public API"

    ''' <summary>
    ''' Reference screen for GetFontScale and both ScaleForm overloads; ScaleFormMaximized and
    ''' ScaleControl compare against a form or control's own size instead.
    ''' </summary>
    Private Shared ReadOnly DesignResolution As New Size(1920, 1080)

#End Region

#Region "Internal State"

    ''' <summary>
    ''' Per-control values captured before a scaling pass so every new value is computed from the
    ''' captured one; the Dgv fields stay zero for other controls and when a style has no font, and
    ''' ScaleDataGridView skips zero fields.
    ''' </summary>
    Private Class ControlSnapshot
        Public Bounds As Rectangle
        Public FontSize As Single
        Public FontFamily As FontFamily
        Public FontStyle As FontStyle
        Public Padding As Padding
        Public Margin As Padding
        ' DataGridView-specific
        Public DgvCellFontSize As Single
        Public DgvColHeaderFontSize As Single
        Public DgvRowHeaderFontSize As Single
        Public DgvRowHeight As Integer
        Public DgvColHeaderHeight As Integer
    End Class

    ''' <summary>
    ''' Keyed by control reference and cleared at the start of each scaling pass, so a pass only
    ''' sees controls captured for it, or kept from the first pass of the same form or panel;
    ''' ScaleChildren skips any control missing from it.
    ''' </summary>
    Private Shared ReadOnly _snapshots As New Dictionary(Of Control, ControlSnapshot)
    Private Shared ReadOnly _childSnapshots As New Dictionary(Of Control, Dictionary(Of Control, ControlSnapshot))
    Private Shared ReadOnly _formSnapshots As New Dictionary(Of Control, Dictionary(Of Control, ControlSnapshot))

    ''' <summary>
    ''' Puts the snapshots kept from owner's first pass back into _snapshots, or takes them with
    ''' take and keeps them until owner is disposed.
    ''' </summary>
    Private Shared Sub KeptOrTaken(owner As Control, kept As Dictionary(Of Control, Dictionary(Of Control, ControlSnapshot)), take As Action)
        Dim saved As Dictionary(Of Control, ControlSnapshot) = Nothing
        If kept.TryGetValue(owner, saved) Then
            For Each kv As KeyValuePair(Of Control, ControlSnapshot) In saved
                _snapshots(kv.Key) = kv.Value
            Next
        Else
            take()
            kept(owner) = New Dictionary(Of Control, ControlSnapshot)(_snapshots)
            AddHandler owner.Disposed, Sub() kept.Remove(owner)
        End If
    End Sub
    ''' <summary>
    ''' Filled only by RegisterDesignSize, where a repeated call overwrites the entry; read by
    ''' ScaleFormMaximized as the last fallback base size and by ScaleControl as its only reference.
    ''' </summary>
    Private Shared ReadOnly _designSizes As New Dictionary(Of Control, Size)

    ''' <summary>
    ''' Graphics.DpiX divided by this gives the DPI factor, e.g. 144 / 96 = 1.5.
    ''' </summary>
    Private Const DesignDpi As Single = 96.0F
    ''' <summary>
    ''' Every scaled font size is clamped into this 1 to 72 point range before a Font is built.
    ''' </summary>
    Private Const MinFontSize As Single = 1.0F
    Private Const MaxFontSize As Single = 72.0F

    ''' <summary>
    ''' Set by ScaleFormMaximized, ScaleControl and the screen-based ScaleForm; GetFontScale and the
    ''' target-size ScaleForm overload leave them unchanged.
    ''' </summary>
    Private Shared _LastWidthScale As Single = 1.0F
    Private Shared _LastHeightScale As Single = 1.0F
    Private Shared _LastFontScale As Single = 1.0F

#End Region

#Region "Snapshot — จับ Design Size ก่อนโหลด Profile"

    '  เรียกครั้งเดียว หลัง InitializeComponent() ของ Form
    Public Shared Sub RegisterDesignSize(ByVal ctrl As Control)
        ' Null controls and zero or negative sizes are ignored so later divisions by the design
        ' width and height cannot hit zero.
        If ctrl Is Nothing Then Return
        If ctrl.Width <= 0 OrElse ctrl.Height <= 0 Then Return
        _designSizes(ctrl) = ctrl.Size
        _childSnapshots.Remove(ctrl)
    End Sub

#End Region

#Region "Calculate Font Scale"

    'สำหรับ Form ที่ย้าย App คนละจอ คำนวณที่ want high return on
    Public Shared Function GetFontScale(ByVal frm As Form) As Single
        ' Working area divided by the DPI factor, each axis against 1920x1080, each clamped to
        ' 0.5..4, smaller one wins; e.g. 2560x1400 at 144 DPI gives 1706.7x933.3, ratios 0.889 and
        ' 0.864, result 0.864.
        Dim dpiScale As Single = GetDpiScale(frm)
        Dim workingArea As Rectangle = Screen.FromControl(frm).WorkingArea  ' ใน logical pixels

        ' แปลงเป็น physical (จริง) เพื่อเทียบกับ 1920x1080 จอจริง
        Dim physWidth As Single = workingArea.Width / dpiScale
        Dim physHeight As Single = workingArea.Height / dpiScale

        Dim wsc = physWidth / DesignResolution.Width
        Dim hsc = physHeight / DesignResolution.Height
        Dim sc = Math.Min(Clamp(wsc, 0.5F, 4.0F), Clamp(hsc, 0.5F, 4.0F))

        Return sc
    End Function
    ''' <summary>
    ''' Width factor of the most recent scaling pass, 1.0 until one runs.
    ''' </summary>
    Public Shared ReadOnly Property LastWidthScale As Single
        Get
            Return _LastWidthScale
        End Get
    End Property

    Public Shared ReadOnly Property LastHeightScale As Single
        Get
            Return _LastHeightScale
        End Get
    End Property

    Public Shared ReadOnly Property LastFontScale As Single
        Get
            Return _LastFontScale
        End Get
    End Property

#End Region

#Region "Primary Entry Point — เรียกหลัง LoadProfile()"

    ''' <summary>
    ''' Fits the form to the working area of its current screen and maximizes it; any exception is
    ''' swallowed, leaving the form as far as it got.
    ''' </summary>
    Public Shared Sub ScaleFormMaximized(ByVal frm As Form,
                                          Optional ByVal menuStrip As MenuStrip = Nothing,
                                          Optional ByVal statusStrip As StatusStrip = Nothing)

        If frm Is Nothing Then Return

        Try
            Dim baseSize As Size

            ' Base size order: current size when Normal, else RestoreBounds when it is non-empty,
            ' else the registered design size; with none of these the method returns without
            ' changing anything.
            If frm.WindowState = FormWindowState.Normal Then
                baseSize = frm.Size
            ElseIf frm.RestoreBounds.Width > 0 AndAlso frm.RestoreBounds.Height > 0 Then
                baseSize = frm.RestoreBounds.Size
            ElseIf _designSizes.ContainsKey(frm) Then
                baseSize = _designSizes(frm)
            Else
                Return
            End If

            If baseSize.Width <= 0 OrElse baseSize.Height <= 0 Then Return

            Dim dpiScale As Single = GetDpiScale(frm)
            Dim workingArea As Rectangle = Screen.FromControl(frm).WorkingArea

            ' These are target sizes in pixels, not ratios: the working area divided by the DPI
            ' factor.
            Dim wsc As Single = workingArea.Width / dpiScale
            Dim hsc As Single = workingArea.Height / dpiScale

            ' E.g. base 1280x720 on a 1920x1040 area at 96 DPI: widthScale 1.5, heightScale 1.444,
            ' fontScale 1.444.
            Dim widthScale As Single = Clamp(wsc / baseSize.Width, 0.5F, 4.0F)
            Dim heightScale As Single = Clamp(hsc / baseSize.Height, 0.5F, 4.0F)
            Dim fontScale As Single = Math.Min(widthScale, heightScale)

            ' Stored before the near-1 check, so the Last properties reflect this form even when
            ' only maximizing happens; a difference under 0.02 on both axes counts as unchanged.
            _LastWidthScale = widthScale
            _LastHeightScale = heightScale
            _LastFontScale = fontScale

            ' ถ้าขนาดใกล้เคียง design แค่ maximize ก็พอ
            If Math.Abs(widthScale - 1.0F) < 0.02F AndAlso
                Math.Abs(heightScale - 1.0F) < 0.02F Then
                frm.WindowState = FormWindowState.Maximized
                Return
            End If

            ' Scale ทั้ง control และ menu/status
            _snapshots.Clear()
            ' The whole tree is captured at its current size before anything moves, since
            ' ScaleChildren reads positions only from these snapshots.
            SnapshotControl(frm)

            frm.SuspendLayout()
            Try
                ' The window must be Normal for the Size and Location assignments below to apply
                ' to the window itself.
                frm.WindowState = FormWindowState.Normal

                ' The form takes the full working area size in dpi-divided units and is placed at
                ' the area's origin, not its design size times the factor.
                frm.Size = New Size(
                    CInt(Math.Round(wsc)),
                    CInt(Math.Round(hsc))
                )
                frm.Location = workingArea.Location

                ScaleChildren(frm, widthScale, heightScale, fontScale)

                If menuStrip IsNot Nothing Then ScaleToolStripItems(menuStrip.Items, fontScale)
                If statusStrip IsNot Nothing Then ScaleToolStripItems(statusStrip.Items, fontScale)

            Finally
                frm.ResumeLayout(True)
            End Try

            ' Maximizing again last lets the window fill the screen while its restore size keeps
            ' the scaled size set above.
            frm.WindowState = FormWindowState.Maximized

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "ScaleControl() — สำหรับ Header หรือ Child Panel"

    'เอาประกาศา constant design ออก จะให้เอา scale และ size ตาม parent 
    Public Shared Sub ScaleControl(ByVal ctrl As Control)
        If ctrl Is Nothing Then Return
        Try
            ' ใช้ design size ที่ register ไว้
            Dim designSize As Size
            ' Only controls passed to RegisterDesignSize are scaled; an unregistered one returns
            ' untouched.
            If Not _designSizes.TryGetValue(ctrl, designSize) Then Return
            If designSize.Width <= 0 OrElse designSize.Height <= 0 Then Return

            ' Filling the parent and forcing the parent's layout makes the control's current size
            ' the space the parent gives it, which becomes the numerator of the scale factors.
            If ctrl.Parent IsNot Nothing Then
                ctrl.Dock = DockStyle.Fill
                ctrl.Parent.PerformLayout()
            End If

            ' E.g. design 800x200 filled into 1200x250 gives widthScale 1.5, heightScale 1.25,
            ' fontScale 1.25.
            Dim width As Single = ctrl.Width
            Dim height As Single = ctrl.Height
            If width <= 0 OrElse height <= 0 Then Return

            Dim widthScale As Single = Clamp(width / designSize.Width, 0.5F, 4.0F)
            Dim heightScale As Single = Clamp(height / designSize.Height, 0.5F, 4.0F)
            Dim fontScale As Single = Math.Min(widthScale, heightScale)

            _LastWidthScale = widthScale
            _LastHeightScale = heightScale
            _LastFontScale = fontScale

            If Math.Abs(widthScale - 1.0F) < 0.02F AndAlso
               Math.Abs(heightScale - 1.0F) < 0.02F Then Return

            _snapshots.Clear()

            ' Only the children are captured; the control itself keeps the size its Dock gave it
            ' and ScaleChildren works on its Controls.
            KeptOrTaken(ctrl, _childSnapshots, Sub()
                                                   For Each child As Control In ctrl.Controls
                                                       SnapshotControl(child)
                                                   Next
                                               End Sub)

            ctrl.SuspendLayout()
            Try
                ScaleChildren(ctrl, widthScale, heightScale, fontScale)
            Finally
                ctrl.ResumeLayout(True)
            End Try

        Catch
        End Try
    End Sub

#End Region

#Region "ScaleForm() — Legacy / Direct Resize (ใช้แค่เวลาจำเป็น)"

    'อันนี้เรียกสเกลเอง เน้นย้ำ เปลี่ยนขนาด
    Public Shared Sub ScaleForm(ByVal frm As Form)
        ' Scales the form against 1920x1080 on its current screen, resizes it from its snapshot,
        ' then positions it in the working area; exceptions are swallowed.
        If frm Is Nothing Then Return
        Try
            Dim workingArea As Rectangle = Screen.FromControl(frm).WorkingArea
            Dim dpiScale As Single = GetDpiScale(frm)
            Dim actualWidth As Single = workingArea.Width / dpiScale
            Dim actualHeight As Single = workingArea.Height / dpiScale

            Dim widthScale As Single = actualWidth / DesignResolution.Width
            Dim heightScale As Single = actualHeight / DesignResolution.Height
            widthScale = Clamp(widthScale, 0.5F, 4.0F)
            heightScale = Clamp(heightScale, 0.5F, 4.0F)
            ' The near-1 check runs before the Last fields are set, so an unchanged screen leaves
            ' the previous pass's values in place.
            If Math.Abs(widthScale - 1.0F) < 0.02F AndAlso Math.Abs(heightScale - 1.0F) < 0.02F Then Return

            Dim fontScale As Single = Math.Min(widthScale, heightScale)
            _LastWidthScale = widthScale
            _LastHeightScale = heightScale
            _LastFontScale = fontScale


            _snapshots.Clear() 'clear ของเดิม ล้าง state ที่มี 
            KeptOrTaken(frm, _formSnapshots, Sub() SnapshotControl(frm)) '(frm)คุมทั้ง Form

            frm.SuspendLayout()
            Try
                ' แก้ไข scale
                Dim snap As ControlSnapshot = Nothing
                ' The form snapshot is the one taken on its first scaled pass, so this multiplies
                ' the form's size at that time, e.g. 1200x700 at 0.8x0.75 becomes 960x525.
                If _snapshots.TryGetValue(frm, snap) Then
                    frm.Size = New Size(
                    CInt(Math.Round(snap.Bounds.Width * widthScale)),
                    CInt(Math.Round(snap.Bounds.Height * heightScale))
                )
                End If

                ScaleChildren(frm, widthScale, heightScale, fontScale)

                ' Manual start position keeps Windows from overriding the Location below; X is
                ' wa.X + round((wa.Width - Width*dpiScale)/2), e.g. 1920 - 1600 at factor 1 gives
                ' an offset of 160.
                frm.StartPosition = FormStartPosition.Manual

                'ถ้าไม่เอา แก้ไขจะ การจัดการ multiMonitor ล่ะ?จะเอาแต่ location.X = 0 ตึลอดเหรอ
                frm.Location = New Point(
                workingArea.X + CInt(Math.Round((workingArea.Width - (frm.Width * dpiScale)) / 2)),
                workingArea.Y + CInt(Math.Round((workingArea.Height - (frm.Height * dpiScale)) / 2))
            )
            Finally
                frm.ResumeLayout(True)
            End Try

        Catch
        End Try
    End Sub

    '  สำหรับเรียกซ้ำหลาย monitor
    Public Shared Sub ScaleForm(ByVal frm As Form,
                                 ByVal targetWidth As Integer,
                                 ByVal targetHeight As Integer)
        ' Same resizing as the screen-based overload but against a caller-given width and height,
        ' with no DPI factor, no positioning, no exception handler and no update of the Last
        ' properties.
        If frm Is Nothing Then Return
        Dim widthScale As Single = Clamp(CSng(targetWidth) / DesignResolution.Width, 0.5F, 4.0F)
        Dim heightScale As Single = Clamp(CSng(targetHeight) / DesignResolution.Height, 0.5F, 4.0F)
        If Math.Abs(widthScale - 1.0F) < 0.02F AndAlso Math.Abs(heightScale - 1.0F) < 0.02F Then Return

        Dim fontScale As Single = Math.Min(widthScale, heightScale)
        _snapshots.Clear()
        SnapshotControl(frm)

        frm.SuspendLayout()
        Try
            Dim snap As ControlSnapshot = Nothing
            If _snapshots.TryGetValue(frm, snap) Then
                frm.Size = New Size(
                CInt(Math.Round(snap.Bounds.Width * widthScale)),
                CInt(Math.Round(snap.Bounds.Height * heightScale))
            )
            End If

            ScaleChildren(frm, widthScale, heightScale, fontScale)
        Finally
            frm.ResumeLayout(True)
        End Try
    End Sub

#End Region

#Region "ScaleMenu / ScaleStatus"

    ''' <summary>
    ''' MenuStrip controls are skipped by ScaleChildren, so their item fonts only change through
    ''' here or ScaleFormMaximized; a zero or negative factor is rejected.
    ''' </summary>
    Public Shared Sub ScaleMenu(ByVal menu As MenuStrip, ByVal fontScale As Single)
        If menu Is Nothing OrElse fontScale <= 0 Then Return
        ScaleToolStripItems(menu.Items, fontScale)
    End Sub

    Public Shared Sub ScaleStatus(ByVal strip As StatusStrip, ByVal fontScale As Single)
        If strip Is Nothing OrElse fontScale <= 0 Then Return
        ScaleToolStripItems(strip.Items, fontScale)
    End Sub

#End Region

#Region "Private Helpers"

    ''' <summary>
    ''' Depth first: records this control, then every child in Controls, then every TabPage of a
    ''' TabControl, so one call on a form captures its whole tree.
    ''' </summary>
    Private Shared Sub SnapshotControl(ByVal ctrl As Control)
        Dim snap As New ControlSnapshot()
        snap.Bounds = ctrl.Bounds
        snap.FontSize = ctrl.Font.Size
        snap.FontFamily = ctrl.Font.FontFamily
        snap.FontStyle = ctrl.Font.Style
        snap.Padding = ctrl.Padding
        snap.Margin = ctrl.Margin

        ' DataGridView 
        If TypeOf ctrl Is DataGridView Then
            Dim dgv = DirectCast(ctrl, DataGridView)

            ' Cell font
            If dgv.DefaultCellStyle.Font IsNot Nothing Then
                ' Style fonts can be null, in which case the size stays zero and that font is not
                ' rescaled later.
                snap.DgvCellFontSize = dgv.DefaultCellStyle.Font.Size
            End If

            ' Column header font
            If dgv.ColumnHeadersDefaultCellStyle.Font IsNot Nothing Then
                snap.DgvColHeaderFontSize = dgv.ColumnHeadersDefaultCellStyle.Font.Size
            End If

            ' Row header font
            If dgv.RowHeadersDefaultCellStyle.Font IsNot Nothing Then
                snap.DgvRowHeaderFontSize = dgv.RowHeadersDefaultCellStyle.Font.Size
            End If

            ' Row & Column header height
            snap.DgvRowHeight = dgv.RowTemplate.Height
            ' Row height comes from RowTemplate, so only rows created from the template pick up
            ' the scaled height later.
            snap.DgvColHeaderHeight = dgv.ColumnHeadersHeight
        End If

        ' Indexer assignment overwrites any entry for a control reached twice, so the last capture
        ' wins.
        _snapshots(ctrl) = snap

        ' control ลูก 
        For Each child As Control In ctrl.Controls
            SnapshotControl(child)
        Next

        ' TabPage
        If TypeOf ctrl Is TabControl Then
            For Each tp As TabPage In DirectCast(ctrl, TabControl).TabPages
                SnapshotControl(tp)
            Next
        End If
    End Sub

    Private Shared Sub ScaleChildren(ByVal container As Control,
                                      ByVal wScale As Single,
                                      ByVal hScale As Single,
                                      ByVal fScale As Single)
        ' Each child is handled in its own Try so a failure on one control still lets its siblings
        ' scale; every path ends in a ResumeLayout(False).
        For Each ctrl As Control In container.Controls
            Try
                ctrl.SuspendLayout()

                Dim snap As ControlSnapshot = Nothing
                ' A control added after the snapshot has no entry and is skipped together with all
                ' its descendants.
                If Not _snapshots.TryGetValue(ctrl, snap) Then
                    ctrl.ResumeLayout(False)
                    Continue For
                End If

                '  MenuStrip ไม่ต้อง scale Location/Size — Dock จัดการ width เอง

                If TypeOf ctrl Is MenuStrip Then
                    ' Neither moved, resized, re-fonted nor recursed into; its items are scaled
                    ' through ScaleToolStripItems.
                    ctrl.ResumeLayout(False)
                    Continue For
                End If

                ' กำหนดให้ Location และ Height ยังถูกสเกล ตามต้นฉบับเดิม
                ctrl.Location = New Point(
                    CInt(Math.Round(snap.Bounds.X * wScale)),
                    CInt(Math.Round(snap.Bounds.Y * hScale))
                )
                '  Auto-grow controls: TextBox, ComboBox
                '  ไม่ Set Height — ปล่อย Font Height กำหนดความสูงเอง
                Dim isAutoGrow As Boolean = (TypeOf ctrl Is TextBox AndAlso Not DirectCast(ctrl, TextBox).Multiline)

                ' Single-line TextBox and ComboBox get only their width scaled here; their height
                ' is taken from the new font further down.
                Dim isComboBox As Boolean = TypeOf ctrl Is ComboBox

                If isAutoGrow OrElse isComboBox Then
                    ' Auto-grow → scale เฉพาะ Width, Height จาก Font เท่านั้น
                    ctrl.Width = CInt(Math.Round(snap.Bounds.Width * wScale))
                Else
                    ctrl.Size = New Size(
                    CInt(Math.Round(snap.Bounds.Width * wScale)),
                    CInt(Math.Round(snap.Bounds.Height * hScale))
                )

                End If

                '  Font → scale แล้ว SetScaledFont (มี guard ตรวจ GetHeight)
                Dim scaledFontSize = Clamp(snap.FontSize * fScale, MinFontSize, MaxFontSize)
                ' The font must be set before the preferred-height lines below, otherwise those
                ' heights would still reflect the old font.
                SetScaledFont(ctrl, snap, scaledFontSize)

                '  Height หลังตั้ง Font  Auto-grow: Height ตาม Font
                If isAutoGrow Then
                    ' PreferredHeight follows the font just assigned, e.g. a larger point size
                    ' yields a taller single-line box.
                    ctrl.Height = DirectCast(ctrl, TextBoxBase).PreferredHeight
                ElseIf isComboBox Then
                    ctrl.Height = ctrl.PreferredSize.Height
                End If

                '  DataGridView fonts & row/col height
                If TypeOf ctrl Is DataGridView Then
                    ' Grid fonts are separate cell style fonts that the control font above does
                    ' not replace, so they are scaled from their own snapshot values.
                    ScaleDataGridView(DirectCast(ctrl, DataGridView), snap, fScale, wScale, hScale)
                End If

                '  Padding Scale
                ctrl.Padding = New Padding _
                (
                    CInt(Math.Round(snap.Padding.Left * wScale)),
                    CInt(Math.Round(snap.Padding.Top * hScale)),
                    CInt(Math.Round(snap.Padding.Right * wScale)),
                    CInt(Math.Round(snap.Padding.Bottom * hScale))
                )

                ' recurse children
                If ctrl.Controls.Count > 0 AndAlso Not TypeOf ctrl Is TabControl Then
                    ' Location and size come from snapshots, not current values, so the parent
                    ' having been resized first does not compound into the children.
                    ScaleChildren(ctrl, wScale, hScale, fScale)
                End If

                '  TabPage container
                If TypeOf ctrl Is TabControl Then
                    Dim tabs = DirectCast(ctrl, TabControl)
                    ' Each page gets its font from its own snapshot, then its children are scaled
                    ' with the same factors.
                    For Each tp As TabPage In tabs.TabPages

                        tp.SuspendLayout()

                        Try
                            Dim tpSnap As ControlSnapshot = Nothing
                            If _snapshots.TryGetValue(tp, tpSnap) Then
                                Dim tpfontScale As Single = Clamp(tpSnap.FontSize * fScale, MinFontSize, MaxFontSize)
                                SetScaledFont(tp, tpSnap, tpfontScale)
                            End If
                            ScaleChildren(tp, wScale, hScale, fScale)
                        Finally
                            tp.ResumeLayout(False) 'หลีกเสสียการ BackColor  เวลา สเกล on click 
                        End Try
                    Next
                End If

                'ตั้งค่าตอนจบ
                ctrl.ResumeLayout(False)

            Catch ex As Exception
                ' Resume is retried here so a control that threw mid-way is not left with layout
                ' suspended.
                Try : ctrl.ResumeLayout(False) : Catch : End Try
            End Try
        Next
    End Sub

    ' Guard ตรวจ FontFamily.GetHeight ก่อน set เสมอ
    Private Shared Sub SetScaledFont(ByVal ctrl As Control,
                               ByVal snap As ControlSnapshot,
                               ByVal newSize As Single)
        Try
            ' If the captured style is not available in the family, the control keeps its current
            ' font.
            If Not snap.FontFamily.IsStyleAvailable(snap.FontStyle) Then Return

            ' เปลี่ยน round เป็น 0.5F แทน CInt
            newSize = CSng(Math.Round(newSize * 2, MidpointRounding.AwayFromZero) / 2)
            ' Sizes are rounded to the nearest half point, halves away from zero, e.g. 11.3
            ' becomes 11.5 and 8.25 becomes 8.5, then clamped again.
            newSize = Clamp(newSize, MinFontSize, MaxFontSize)

            Dim testFont As New Font(snap.FontFamily, newSize, snap.FontStyle, GraphicsUnit.Point)

            ' A screen Graphics from the zero handle measures the candidate font; zero, negative,
            ' NaN or infinite heights leave the control's font unchanged.
            Using g = Graphics.FromHwnd(IntPtr.Zero)
                Dim h = testFont.GetHeight(g)
                If h <= 0 OrElse Single.IsNaN(h) OrElse Single.IsInfinity(h) Then
                    testFont.Dispose()
                    Return
                End If
            End Using

            Dim oldFont = ctrl.Font
            ' Assigning replaces the control's font; the previous font object is not disposed
            ' here.
            ctrl.Font = testFont

            ' ไม่ dispose oldFont — let GC handle (DGV loop มี compare ก่อน)

        Catch
        End Try
    End Sub

    'DataGridView font scale
    Private Shared Sub ScaleDataGridView(ByVal dgv As DataGridView,
                                   ByVal snap As ControlSnapshot,
                                   ByVal fScale As Single,
                                   ByVal wScale As Single,
                                   ByVal hScale As Single)
        Try
            ' Cell font
            If snap.DgvCellFontSize > 0 AndAlso dgv.DefaultCellStyle.Font IsNot Nothing Then
                ' Each style font is scaled from its snapshot size, so repeated passes start from
                ' the captured value rather than the current one.
                Dim cellSize = Clamp(snap.DgvCellFontSize * fScale, MinFontSize, MaxFontSize)
                dgv.DefaultCellStyle.Font = SafeCreateFont(dgv.DefaultCellStyle.Font, cellSize)
            End If

            ' Column header font
            If snap.DgvColHeaderFontSize > 0 AndAlso dgv.ColumnHeadersDefaultCellStyle.Font IsNot Nothing Then
                Dim colSize = Clamp(snap.DgvColHeaderFontSize * fScale, MinFontSize, MaxFontSize)
                dgv.ColumnHeadersDefaultCellStyle.Font = SafeCreateFont(dgv.ColumnHeadersDefaultCellStyle.Font, colSize)
            End If

            ' Row header font
            If snap.DgvRowHeaderFontSize > 0 AndAlso dgv.RowHeadersDefaultCellStyle.Font IsNot Nothing Then
                Dim rowHdrSize = Clamp(snap.DgvRowHeaderFontSize * fScale, MinFontSize, MaxFontSize)
                dgv.RowHeadersDefaultCellStyle.Font = SafeCreateFont(dgv.RowHeadersDefaultCellStyle.Font, rowHdrSize)
            End If

            ' Row height
            If snap.DgvRowHeight > 0 Then
                ' Row and header heights scale with the height factor only, not the font factor.
                dgv.RowTemplate.Height = CInt(Math.Round(snap.DgvRowHeight * hScale))
            End If

            ' Column header height
            If snap.DgvColHeaderHeight > 0 Then
                dgv.ColumnHeadersHeight = CInt(Math.Round(snap.DgvColHeaderHeight * hScale))
            End If

            ' Column widths
            If dgv.AutoSizeColumnsMode <> DataGridViewAutoSizeColumnsMode.Fill Then
                ' In Fill mode the grid distributes widths itself; otherwise each column's current
                ' width, not a snapshotted one, is multiplied by the width factor.
                For Each col As DataGridViewColumn In dgv.Columns
                    col.Width = CInt(Math.Round(col.Width * wScale))
                Next
            End If

        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Builds the same family and style at a half-point-rounded size; when the style is unavailable
    ''' or construction throws, the original font is returned so the caller assigns it back
    ''' unchanged.
    ''' </summary>
    Private Shared Function SafeCreateFont(ByVal oldFont As Font, ByVal newSize As Single) As Font
        Try
            newSize = CSng(Math.Round(newSize * 2, MidpointRounding.AwayFromZero) / 2)
            newSize = Clamp(newSize, MinFontSize, MaxFontSize)
            If oldFont.FontFamily.IsStyleAvailable(oldFont.Style) Then
                Return New Font(oldFont.FontFamily, newSize, oldFont.Style, GraphicsUnit.Point)
            End If
        Catch
        End Try
        Return oldFont
    End Function

    Private Shared Sub ScaleToolStripItems(ByVal items As ToolStripItemCollection,
                                           ByVal fontScale As Single)
        ' Items are scaled from their current font size, and each item has its own Try so one
        ' failure does not stop the rest.
        For Each item As ToolStripItem In items
            Try
                If item.Font IsNot Nothing Then
                    Dim newSize = Clamp(item.Font.Size * fontScale, MinFontSize, MaxFontSize)
                    Dim oldFont As Font = item.Font
                    item.Font = SafeCreateFont(oldFont, newSize)

                End If
                ' For Sub DropMenu
                If TypeOf item Is ToolStripDropDownItem Then
                    ' Recurses into submenus of any depth so nested drop-down items get the same
                    ' factor.
                    Dim dropItem = DirectCast(item, ToolStripDropDownItem)
                    If dropItem.HasDropDownItems Then
                        ScaleToolStripItems(dropItem.DropDownItems, fontScale)
                    End If
                End If
            Catch
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Reads the horizontal DPI of a Graphics for the control; a failure or a value outside 0..600
    ''' gives 1.0, e.g. 120 DPI gives 1.25.
    ''' </summary>
    Private Shared Function GetDpiScale(ByVal ctrl As Control) As Single
        Try
            Using g = ctrl.CreateGraphics()
                Dim dpiX = g.DpiX
                If dpiX > 0 AndAlso dpiX <= 600 Then Return dpiX / DesignDpi ' เปลี่ยนเป็น 600 = เผื่อเวลา Edit and Design จอใหญ่ๆ
            End Using
        Catch
        End Try
        Return 1.0F
    End Function

    ''' <summary>
    ''' Bounds are checked first, so infinities resolve to min or max; NaN fails both comparisons
    ''' and returns 1.0 from the third check.
    ''' </summary>
    Private Shared Function Clamp(ByVal value As Single,
                                   ByVal min As Single,
                                   ByVal max As Single) As Single
        If value < min Then Return min
        If value > max Then Return max
        If Single.IsNaN(value) OrElse Single.IsInfinity(value) Then Return 1.0F
        Return value
    End Function

#End Region

End Class
