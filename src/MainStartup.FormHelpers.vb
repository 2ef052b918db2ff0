Imports System.Text
Imports Profile.Utility.ModbusManager
Imports System.Data.SqlClient
Imports System.IO
Imports MQTTnet
Imports MQTTnet.Client
Imports MQTTnet.Client.Receiving
Imports MQTTnet.Client.Connecting
Imports MQTTnet.Client.Disconnecting
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports System.Diagnostics

Partial Public Class MainStartup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ratio of the current form width to ScreenWidth, set during the first qualifying resize;
    ''' heightScale is the matching ratio for height.
    ''' </summary>
    Public widthScale As Single
    Public heightScale As Single
    ''' <summary>
    ''' Smaller of the two ratios, so scaled fonts never outgrow the tighter dimension.
    ''' </summary>
    Public fontScale As Single
    Private CompanyFolderPath As String
    Private ApplicationFolderPath As String
    ''' <summary>
    ''' Gates the one-time font scaling in the Resize handler; it is cleared there after the first
    ''' successful pass.
    ''' </summary>
    Private FirstTimeLoad As Boolean
    ''' <summary>
    ''' Declared without a type, so this holds an Object; the Resize handler converts it to Integer,
    ''' and an unset value converts to 0.
    ''' </summary>
    Public ScreenWidth
    Public ScreenHeight

    ''' <summary>
    ''' Records the disconnected state in the shared ComStatus text; the event arguments are not
    ''' read.
    ''' </summary>
    Private Sub ConnectionClosed(e As MqttClientDisconnectedEventArgs)

        ComStatus = "Connection Closed"
    End Sub

    ''' <summary>
    ''' Records the connected state in the shared ComStatus text; the event arguments are not read.
    ''' </summary>
    Private Sub ConnectionOpened(e As MqttClientConnectedEventArgs)

        ComStatus = "Connection Opened"
    End Sub

    ''' <summary>
    ''' Builds an empty table with only a schema: 170 String columns and no rows, so every value is
    ''' stored as text. The columns are grouped by kind, and a name added twice would make
    ''' DataTable.Columns.Add throw a DuplicateNameException.
    ''' </summary>
    Private Function GetSavedValues() As DataTable
        Dim savedValues As New DataTable
        savedValues.Columns.Add("PStat", GetType(String))
        savedValues.Columns.Add("PStep", GetType(String))
        savedValues.Columns.Add("PType", GetType(String))
        savedValues.Columns.Add("PSTime", GetType(String))
        savedValues.Columns.Add("PTTime", GetType(String))
        savedValues.Columns.Add("PAct", GetType(String))
        savedValues.Columns.Add("Alm1", GetType(String))
        savedValues.Columns.Add("ALbl1", GetType(String))
        savedValues.Columns.Add("Alm2", GetType(String))
        savedValues.Columns.Add("ALbl2", GetType(String))

        savedValues.Columns.Add("PV1", GetType(String))
        savedValues.Columns.Add("PVLbl1", GetType(String))
        savedValues.Columns.Add("SP1", GetType(String))

        savedValues.Columns.Add("PV2", GetType(String))
        savedValues.Columns.Add("PVLbl2", GetType(String))
        savedValues.Columns.Add("SP2", GetType(String))

        savedValues.Columns.Add("PV3", GetType(String))
        savedValues.Columns.Add("PVLbl3", GetType(String))
        savedValues.Columns.Add("SP3", GetType(String))

        savedValues.Columns.Add("PV4", GetType(String))
        savedValues.Columns.Add("PVLbl4", GetType(String))
        savedValues.Columns.Add("SP4", GetType(String))

        savedValues.Columns.Add("LV1", GetType(String))
        savedValues.Columns.Add("Lim1", GetType(String))
        savedValues.Columns.Add("LLbl1", GetType(String))

        savedValues.Columns.Add("EV1", GetType(String))
        savedValues.Columns.Add("EV2", GetType(String))
        savedValues.Columns.Add("EV3", GetType(String))
        savedValues.Columns.Add("EV4", GetType(String))
        savedValues.Columns.Add("EV5", GetType(String))
        savedValues.Columns.Add("EV6", GetType(String))
        savedValues.Columns.Add("EV7", GetType(String))
        savedValues.Columns.Add("EV8", GetType(String))
        savedValues.Columns.Add("EVStat1", GetType(String))
        savedValues.Columns.Add("EVStat2", GetType(String))
        savedValues.Columns.Add("EVStat3", GetType(String))
        savedValues.Columns.Add("EVStat4", GetType(String))
        savedValues.Columns.Add("EVStat5", GetType(String))
        savedValues.Columns.Add("EVStat6", GetType(String))
        savedValues.Columns.Add("EVStat7", GetType(String))
        savedValues.Columns.Add("EVStat8", GetType(String))

        ' Analog inputs form six groups of four (Ain11 to Ain64), mirrored below by label (AinLbl)
        ' and unit (AinU) columns with the same numbering.
        savedValues.Columns.Add("Ain11", GetType(String))
        savedValues.Columns.Add("Ain12", GetType(String))
        savedValues.Columns.Add("Ain13", GetType(String))
        savedValues.Columns.Add("Ain14", GetType(String))

        savedValues.Columns.Add("Ain21", GetType(String))
        savedValues.Columns.Add("Ain22", GetType(String))
        savedValues.Columns.Add("Ain23", GetType(String))
        savedValues.Columns.Add("Ain24", GetType(String))

        savedValues.Columns.Add("Ain31", GetType(String))
        savedValues.Columns.Add("Ain32", GetType(String))
        savedValues.Columns.Add("Ain33", GetType(String))
        savedValues.Columns.Add("Ain34", GetType(String))

        savedValues.Columns.Add("Ain41", GetType(String))
        savedValues.Columns.Add("Ain42", GetType(String))
        savedValues.Columns.Add("Ain43", GetType(String))
        savedValues.Columns.Add("Ain44", GetType(String))

        savedValues.Columns.Add("Ain51", GetType(String))
        savedValues.Columns.Add("Ain52", GetType(String))
        savedValues.Columns.Add("Ain53", GetType(String))
        savedValues.Columns.Add("Ain54", GetType(String))

        savedValues.Columns.Add("Ain61", GetType(String))
        savedValues.Columns.Add("Ain62", GetType(String))
        savedValues.Columns.Add("Ain63", GetType(String))
        savedValues.Columns.Add("Ain64", GetType(String))

        savedValues.Columns.Add("AinLbl11", GetType(String))
        savedValues.Columns.Add("AinLbl12", GetType(String))
        savedValues.Columns.Add("AinLbl13", GetType(String))
        savedValues.Columns.Add("AinLbl14", GetType(String))

        savedValues.Columns.Add("AinLbl21", GetType(String))
        savedValues.Columns.Add("AinLbl22", GetType(String))
        savedValues.Columns.Add("AinLbl23", GetType(String))
        savedValues.Columns.Add("AinLbl24", GetType(String))

        savedValues.Columns.Add("AinLbl31", GetType(String))
        savedValues.Columns.Add("AinLbl32", GetType(String))
        savedValues.Columns.Add("AinLbl33", GetType(String))
        savedValues.Columns.Add("AinLbl34", GetType(String))

        savedValues.Columns.Add("AinLbl41", GetType(String))
        savedValues.Columns.Add("AinLbl42", GetType(String))
        savedValues.Columns.Add("AinLbl43", GetType(String))
        savedValues.Columns.Add("AinLbl44", GetType(String))

        savedValues.Columns.Add("AinLbl51", GetType(String))
        savedValues.Columns.Add("AinLbl52", GetType(String))
        savedValues.Columns.Add("AinLbl53", GetType(String))
        savedValues.Columns.Add("AinLbl54", GetType(String))

        savedValues.Columns.Add("AinLbl61", GetType(String))
        savedValues.Columns.Add("AinLbl62", GetType(String))
        savedValues.Columns.Add("AinLbl63", GetType(String))
        savedValues.Columns.Add("AinLbl64", GetType(String))

        savedValues.Columns.Add("AinU11", GetType(String))
        savedValues.Columns.Add("AinU12", GetType(String))
        savedValues.Columns.Add("AinU13", GetType(String))
        savedValues.Columns.Add("AinU14", GetType(String))

        savedValues.Columns.Add("AinU21", GetType(String))
        savedValues.Columns.Add("AinU22", GetType(String))
        savedValues.Columns.Add("AinU23", GetType(String))
        savedValues.Columns.Add("AinU24", GetType(String))

        savedValues.Columns.Add("AinU31", GetType(String))
        savedValues.Columns.Add("AinU32", GetType(String))
        savedValues.Columns.Add("AinU33", GetType(String))
        savedValues.Columns.Add("AinU34", GetType(String))

        savedValues.Columns.Add("AinU41", GetType(String))
        savedValues.Columns.Add("AinU42", GetType(String))
        savedValues.Columns.Add("AinU43", GetType(String))
        savedValues.Columns.Add("AinU44", GetType(String))

        savedValues.Columns.Add("AinU51", GetType(String))
        savedValues.Columns.Add("AinU52", GetType(String))
        savedValues.Columns.Add("AinU53", GetType(String))
        savedValues.Columns.Add("AinU54", GetType(String))

        savedValues.Columns.Add("AinU61", GetType(String))
        savedValues.Columns.Add("AinU62", GetType(String))
        savedValues.Columns.Add("AinU63", GetType(String))
        savedValues.Columns.Add("AinU64", GetType(String))

        savedValues.Columns.Add("BatchOp", GetType(String))
        savedValues.Columns.Add("BatchUOp", GetType(String))
        savedValues.Columns.Add("BatchP1", GetType(String))
        savedValues.Columns.Add("BatchP2", GetType(String))
        savedValues.Columns.Add("BatchB1", GetType(String))

        ' Forty numbered P columns, P1 through P40, added in order.
        savedValues.Columns.Add("P1", GetType(String))
        savedValues.Columns.Add("P2", GetType(String))
        savedValues.Columns.Add("P3", GetType(String))
        savedValues.Columns.Add("P4", GetType(String))
        savedValues.Columns.Add("P5", GetType(String))
        savedValues.Columns.Add("P6", GetType(String))
        savedValues.Columns.Add("P7", GetType(String))
        savedValues.Columns.Add("P8", GetType(String))
        savedValues.Columns.Add("P9", GetType(String))
        savedValues.Columns.Add("P10", GetType(String))
        savedValues.Columns.Add("P11", GetType(String))
        savedValues.Columns.Add("P12", GetType(String))
        savedValues.Columns.Add("P13", GetType(String))
        savedValues.Columns.Add("P14", GetType(String))
        savedValues.Columns.Add("P15", GetType(String))
        savedValues.Columns.Add("P16", GetType(String))
        savedValues.Columns.Add("P17", GetType(String))
        savedValues.Columns.Add("P18", GetType(String))
        savedValues.Columns.Add("P19", GetType(String))
        savedValues.Columns.Add("P20", GetType(String))
        savedValues.Columns.Add("P21", GetType(String))
        savedValues.Columns.Add("P22", GetType(String))
        savedValues.Columns.Add("P23", GetType(String))
        savedValues.Columns.Add("P24", GetType(String))
        savedValues.Columns.Add("P25", GetType(String))
        savedValues.Columns.Add("P26", GetType(String))
        savedValues.Columns.Add("P27", GetType(String))
        savedValues.Columns.Add("P28", GetType(String))
        savedValues.Columns.Add("P29", GetType(String))
        savedValues.Columns.Add("P30", GetType(String))
        savedValues.Columns.Add("P31", GetType(String))
        savedValues.Columns.Add("P32", GetType(String))
        savedValues.Columns.Add("P33", GetType(String))
        savedValues.Columns.Add("P34", GetType(String))
        savedValues.Columns.Add("P35", GetType(String))
        savedValues.Columns.Add("P36", GetType(String))
        savedValues.Columns.Add("P37", GetType(String))
        savedValues.Columns.Add("P38", GetType(String))
        savedValues.Columns.Add("P39", GetType(String))
        savedValues.Columns.Add("P40", GetType(String))

        savedValues.Columns.Add("HPWR1", GetType(String))
        savedValues.Columns.Add("CPWR1", GetType(String))
        savedValues.Columns.Add("HPWR2", GetType(String))
        savedValues.Columns.Add("CPWR2", GetType(String))
        savedValues.Columns.Add("HPWR3", GetType(String))
        savedValues.Columns.Add("CPWR3", GetType(String))
        savedValues.Columns.Add("HPWR4", GetType(String))
        savedValues.Columns.Add("CPWR4", GetType(String))
        savedValues.Columns.Add("RCMode1", GetType(String))
        savedValues.Columns.Add("RCMode2", GetType(String))
        savedValues.Columns.Add("RCMode3", GetType(String))
        savedValues.Columns.Add("RCMode4", GetType(String))
        Return savedValues
    End Function

    ''' <summary>
    ''' Creates the two shared data folders when they do not exist and grants the built-in Users
    ''' group Modify rights. CompanyFolderPath and ApplicationFolderPath must be set first. Folders
    ''' that already exist are left untouched, so their permissions are never changed here.
    ''' </summary>
    Private Sub CreateFolders(allUsers As Boolean)
        Try
            ' The well-known BUILTIN\Users SID; no domain SID is needed for a builtin account.
            Dim SID As New SecurityIdentifier(WellKnownSidType.BuiltinUsersSid, Nothing)

            ' First folder: allow all users to modify regardless.
            If Not Directory.Exists(CompanyFolderPath) Then
                Dim di = Directory.CreateDirectory(CompanyFolderPath)
                Dim acl = di.GetAccessControl()
                ' No inheritance flags are given, so this rule applies to the company folder
                ' itself, not to files or subfolders created inside it.
                Dim rule As New FileSystemAccessRule(SID, FileSystemRights.Modify, AccessControlType.Allow)
                Dim modified As Boolean
                ' Add merges the rule into the existing ACL rather than replacing it; the modified
                ' flag is returned but not checked.
                acl.ModifyAccessRule(AccessControlModification.Add, rule, modified)
                di.SetAccessControl(acl)
            End If

            ' Second folder: only propagate the permission when required.
            If Not Directory.Exists(ApplicationFolderPath) Then
                ' CreateDirectory also creates any missing parent folders, including the company
                ' folder if the first block did not.
                Dim di = Directory.CreateDirectory(ApplicationFolderPath)
                If allUsers Then
                    Dim acl = di.GetAccessControl()
                    ' Use InheritanceFlags.ContainerInherit or ObjectInherit to make the permission propagate
                    Dim rule As New FileSystemAccessRule(SID,
                                                     FileSystemRights.Modify,
                                                     InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit,
                                                     PropagationFlags.None,
                                                     AccessControlType.Allow)
                    Dim modified As Boolean
                    acl.ModifyAccessRule(AccessControlModification.Add, rule, modified)
                    di.SetAccessControl(acl)
                End If
            End If
        Catch ex As Exception
            ' Any failure, such as a null path or denied access, is reported in a message box and
            ' the method returns normally. DefaultDesktopOnly shows the box on the active desktop.
            MessageBox.Show(ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the source tree into DestPath by recursing into each subfolder. Files that already
    ''' exist at the destination are not overwritten.
    ''' </summary>
    Function CopyDirectory(SrcPath As String, DestPath As String) As Boolean
        If (Directory.Exists(SrcPath)) Then
            ' Makes sure the path ends in a separator so file names can be appended directly. An
            ' empty DestPath makes Substring throw ArgumentOutOfRangeException.
            If DestPath.Substring(DestPath.Length - 1, 1) <> Path.DirectorySeparatorChar Then
                DestPath += Path.DirectorySeparatorChar

            End If
            If Not Directory.Exists(DestPath) Then
                Directory.CreateDirectory(DestPath)
            End If

            ' GetFileSystemEntries returns both files and folders, which is why the loop checks
            ' each entry for being a folder.
            For Each strFile As String In System.IO.Directory.GetFileSystemEntries(SrcPath)
                If Directory.Exists(strFile) Then
                    CopyDirectory(strFile, DestPath + Path.GetFileName(strFile))
                Else
                    Try
                        ' Overwrite is False, so an existing target raises IOException. That
                        ' exception is swallowed and the copy moves on to the next entry; other
                        ' exception types, such as UnauthorizedAccessException, propagate to the
                        ' caller.
                        File.Copy(strFile, DestPath + Path.GetFileName(strFile), False)

                    Catch ex As IOException
                    End Try
                End If
            Next
            Return True
        Else
            ' When the source folder is missing, nothing is copied or created and the function
            ' returns True.
            Return True
        End If
    End Function

    Private Sub MainStartup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The File menu's enabled state stands in for the user's security level: when it is
        ' disabled, closing is cancelled and the cleanup below is skipped.
        If FileMenuItem.Enabled = False Then
            MessageBox.Show("Closing ProcessView is not allowed until the Security Level is appropriate for closing the software.  Go to the Security Menu and User Acces Tab and check the File Menu checkbox for the security level you want to loggout on to enable closing the software!")
            e.Cancel = True
            Return
        End If
        ' Runs the memory cleanup sequence only once the close is allowed to proceed.
        MemoryCleanupUtility.PerformStartupCleanup()
    End Sub

    Private Sub SetupGroupControlToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Uses the VB default form instance, so repeated clicks show the same GroupControl form.
        GroupControl.Show()
    End Sub

    ''' <summary>
    ''' Scales the grid fonts once, on the first resize, unless the shared DisplayScale setting is
    ''' on. All errors are swallowed; if one occurs before FirstTimeLoad is cleared, the next resize
    ''' tries again.
    ''' </summary>
    Private Sub MainStartup_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Try
            If FirstTimeLoad And (Menus.DisplayScale = False) Then
                Dim originalWidth As Integer = ScreenWidth
                Dim originalHeight As Integer = ScreenHeight
                ' For example, a 1920x1080 form with ScreenWidth 1280 and ScreenHeight 720 gives
                ' widthScale 1.5, heightScale 1.5 and fontScale 1.5. A zero width or height gives
                ' an infinite ratio.
                widthScale = CSng(Me.Width / originalWidth)
                heightScale = CSng(Me.Height / originalHeight)
                fontScale = Math.Min(widthScale, heightScale)
                Dim OriginalTabLocation = MainTab.Location
                ' Every grid font below uses this size, derived from the default cell font; at
                ' fontScale 1.5 a 10 pt font becomes 15 pt.
                Dim NewSize = (DataGridView1.DefaultCellStyle.Font.Size) * fontScale
                Dim NewSize1 = (DataGridView1.ColumnHeadersDefaultCellStyle.Font.Size) * fontScale
                Dim NewSize2 = (DataGridView1.RowHeadersDefaultCellStyle.Font.Size) * fontScale
                ' Fonts only ever grow: at a scale of 1 or less the grid keeps its designed fonts.
                If fontScale > 1 Then
                    DataGridView1.Font = New Font(DataGridView1.DefaultCellStyle.Font.Name, NewSize, DataGridView1.DefaultCellStyle.Font.Style)
                    DataGridView1.RowHeadersDefaultCellStyle.Font = New Font(DataGridView1.DefaultCellStyle.Font.Name, NewSize, DataGridView1.DefaultCellStyle.Font.Style)
                    DataGridView1.ColumnHeadersDefaultCellStyle.Font = New Font(DataGridView1.DefaultCellStyle.Font.Name, NewSize, DataGridView1.DefaultCellStyle.Font.Style)
                    DataGridView1.RowsDefaultCellStyle.Font = New Font(DataGridView1.DefaultCellStyle.Font.Name, NewSize, DataGridView1.DefaultCellStyle.Font.Style)
                    ' DefaultCellStyle is assigned last, after the other four assignments have
                    ' copied its name and style.
                    DataGridView1.DefaultCellStyle.Font = New Font(DataGridView1.DefaultCellStyle.Font.Name, NewSize, DataGridView1.DefaultCellStyle.Font.Style)
                End If

                ' Clearing the flag stops later resizes from compounding the scale on top of fonts
                ' that are already enlarged.
                FirstTimeLoad = False
            ElseIf Isloaded Then
            End If
            ' Mono sizes the header row to the header font alone, too low for its texts to be drawn:
            ' the row takes the font's height and room for its borders.
            DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            DataGridView1.ColumnHeadersHeight = DataGridView1.ColumnHeadersDefaultCellStyle.Font.Height + 8

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Owner-draws each tab caption centred in its rectangle. A selected, enabled tab is drawn bold
    ''' navy; an unselected, enabled tab is drawn black in the control font; a disabled tab is drawn
    ''' red at a font size found by the shrink loop. Any drawing error is swallowed, so that tab
    ''' simply draws no caption.
    ''' </summary>
    Private Sub MainTab_DrawItem(sender As Object, e As DrawItemEventArgs) Handles MainTab.DrawItem
        Try
            Dim tabControl As TabControl = CType(sender, TabControl)
            Dim g As Graphics = e.Graphics
            Dim tabFont As Font = tabControl.Font
            Dim brush As SolidBrush = New SolidBrush(Color.Black)

            ' Get the bounds of the tab
            Dim tabBounds As RectangleF = tabControl.GetTabRect(e.Index)

            ' Create string format for centering the text
            Dim sf As StringFormat = New StringFormat()
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center

            'Make font selected

            If tabControl.SelectedIndex = e.Index Then
                ' A selected, enabled tab only gets its bold navy font here; the text is drawn by
                ' the shared block further down.
                If tabControl.TabPages(e.Index).Enabled = True Then
                    tabFont = ReplaceFont(tabFont, New Font(tabFont, FontStyle.Bold), tabControl.Font)
                    brush.Color = Color.Navy
                Else
                    tabFont = ReplaceFont(tabFont, New Font(tabFont, FontStyle.Bold), tabControl.Font)
                    brush.Color = Color.Red
                    Dim adjustedSize As SizeF
                    Dim currentSize As Double = tabFont.Size
                    ' Steps the size up from 1 pt in 0.01 pt increments and stops at the first
                    ' size where the text plus a 10 px margin fills the tab. Text that never fills
                    ' the tab keeps a size close to the original. For example, text 120 px wide at
                    ' 9 pt in a 100 px tab stops at about 6.75 pt. If the font is already under 1
                    ' pt, the loop does not run.
                    For i As Double = 1 To currentSize Step 0.01
                        ' Building the font from family and size alone drops the bold style just
                        ' set.
                        tabFont = ReplaceFont(tabFont, New Font(tabFont.FontFamily, i), tabControl.Font)
                        adjustedSize = g.MeasureString(tabControl.TabPages(e.Index).Text, tabFont)

                        ' Adjust this condition based on your specific requirement
                        If adjustedSize.Width + 10 >= tabBounds.Width Then
                            Exit For
                        End If
                    Next
                    tabFont = ReplaceFont(tabFont, New Font(tabFont, FontStyle.Regular), tabControl.Font)
                    ' Draw the tab text
                    g.DrawString(tabControl.TabPages(e.Index).Text, tabFont, brush, tabBounds, sf)
                End If

            End If

            ' Every tab reaches this block, including the selected one, using whatever font and
            ' brush the block above chose.
            If tabControl.TabPages(e.Index).Enabled = True Then
                g.DrawString(tabControl.TabPages(e.Index).Text, tabFont, brush, tabBounds, sf)
            Else
                tabFont = ReplaceFont(tabFont, New Font(tabFont, FontStyle.Regular), tabControl.Font)
                brush.Color = Color.Red
                Dim adjustedSize1 As SizeF
                Dim currentSize1 As Double = tabFont.Size
                ' Same shrink search as the selected-tab case, starting from the font inherited
                ' from above; see the example there.
                For i As Double = 1 To currentSize1 Step 0.01
                    tabFont = ReplaceFont(tabFont, New Font(tabFont.FontFamily, i), tabControl.Font)
                    adjustedSize1 = g.MeasureString(tabControl.TabPages(e.Index).Text, tabFont)

                    ' Adjust this condition based on your specific requirement
                    If adjustedSize1.Width + 10 >= tabBounds.Width Then
                        Exit For
                    End If
                Next
                tabFont = ReplaceFont(tabFont, New Font(tabFont, FontStyle.Regular), tabControl.Font)
                ' Draw the tab text
                Dim label = tabControl.TabPages(e.Index).Text
                g.DrawString(" ", tabFont, brush, tabBounds, sf)
                g.DrawString(label, tabFont, brush, tabBounds, sf)
            End If
            If tabFont IsNot tabControl.Font Then tabFont.Dispose()
            brush.Dispose()
            sf.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Shared Function ReplaceFont(oldFont As Font, newFont As Font, baseFont As Font) As Font
        If oldFont IsNot baseFont Then oldFont.Dispose()
        Return newFont
    End Function

    ''' <summary>
    ''' Returns the addresses of every IP-enabled network adapter, which can include both IPv4 and
    ''' IPv6 entries, queried through WMI. GetObject and the For Each loops over its results rely on
    ''' late binding.
    ''' </summary>
    Public Function LocalIPs() As String()
        Dim tmpIP As String = ""
        Dim tmpIPTmp As String = ""
        ' Get the adapters info where the IP address enabled

        Dim wobjObjectSet = GetObject("winmgmts:{impersonationLevel=impersonate}!\\.\root\cimv2").ExecQuery("SELECT * FROM Win32_NetworkAdapterConfiguration WHERE IPEnabled = True")
        ' Enumerate all the addresses and put them n the result

        For Each wobjInstance In wobjObjectSet
            For Each wobjIP In wobjInstance.IPAddress
                tmpIPTmp = wobjIP
                ' Skips an address that is already one of the accumulated comma-joined
                ' addresses, so it is not added twice.
                If ("," & tmpIP & ",").IndexOf("," & tmpIPTmp & ",") < 0 Then
                    If tmpIP <> "" Then
                        tmpIP = tmpIP & ","
                    End If
                    tmpIP = tmpIP & tmpIPTmp
                End If
            Next
        Next

        ' With no adapters or addresses, the result is a one-element array holding an empty string
        ' rather than an empty array.
        Return tmpIP.Split(",")

    End Function

    Private Sub DisplayScalingMenuItem_Click(sender As Object, e As EventArgs) Handles DisplayScalingMenuItem.Click
        DisplayScaling.Show()
    End Sub

    ''' <summary>
    ''' Returns the ratio of physical to logical screen height. For example, 2160 physical lines
    ''' shown as 1440 logical lines gives 1.5.
    ''' </summary>
    Private Function GetScalingFactor() As Single
        Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
            Dim desktop As IntPtr = g.GetHdc()
            Dim LogicalScreenHeight As Integer = GetDeviceCaps(desktop, 10) ' VERTRES
            Dim PhysicalScreenHeight As Integer = GetDeviceCaps(desktop, 117) ' DESKTOPVERTRES
            ' The device context must be released before the Graphics object is disposed at the
            ' end of the Using block, so this comes before the division.
            g.ReleaseHdc()
            Return CSng(PhysicalScreenHeight / LogicalScreenHeight)
        End Using
    End Function

    Private Function GetWindowsSID() As String
        Dim user As WindowsIdentity = WindowsIdentity.GetCurrent()
        ' User is the SecurityIdentifier of the current Windows account; Value is its string form.
        Return user.User.Value
    End Function

    ''' <summary>
    ''' Reports process memory in megabytes, forcing a full blocking collection partway through so
    ''' the managed heap can be shown before and after. For example, 157286400 bytes shows as 150.00
    ''' MB.
    ''' </summary>
    Public Shared Function GetMemoryUsageReport() As String
        Dim current As Process = Process.GetCurrentProcess()
        Dim mem As New System.Text.StringBuilder()

        mem.AppendLine("Memory Usage Report")
        mem.AppendLine("------------------")
        mem.AppendLine($"Working Set: {current.WorkingSet64 / 1024.0 / 1024.0:N2} MB")
        mem.AppendLine($"Peak Working Set: {current.PeakWorkingSet64 / 1024.0 / 1024.0:N2} MB")
        mem.AppendLine($"Private Memory: {current.PrivateMemorySize64 / 1024.0 / 1024.0:N2} MB")
        mem.AppendLine($"Virtual Memory: {current.VirtualMemorySize64 / 1024.0 / 1024.0:N2} MB")
        mem.AppendLine($"GC Total Memory (Before Collect): {GC.GetTotalMemory(False) / 1024.0 / 1024.0:N2} MB")
        ' Forces a blocking, compacting collection of every generation, then waits for finalizers,
        ' so the after figure reflects only reachable objects.
        GC.Collect(GC.MaxGeneration, GCCollectionMode.Forced, True)
        GC.WaitForPendingFinalizers()
        mem.AppendLine($"GC Total Memory (After Collect): {GC.GetTotalMemory(True) / 1024.0 / 1024.0:N2} MB")
        ' Process properties are cached from their first read until Refresh is called, so this
        ' uses the working set captured before the collection. For example, 200 MB minus 60 MB of
        ' managed heap reports 140 MB; the result can be negative.
        Dim nonManagedMemory As Long = current.WorkingSet64 - GC.GetTotalMemory(True)
        mem.AppendLine($"Non-Managed Memory Estimate: {nonManagedMemory / 1024.0 / 1024.0:N2} MB")
        Return mem.ToString()
    End Function

    Private Sub AddNewMCT4OnlineToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddNewMCT4OnlineMenuItem.Click
        MCT4Setup.Show()
    End Sub

    Private Sub RepairExistingDataFileToolStripMenuItem_Click(sender As Object, e As EventArgs)
        CSVRepairUtility.RepairCSVFile()
    End Sub

    Private Sub btnToggleTheme_Click(sender As Object, e As EventArgs) Handles btnToggleTheme.Click
        ' Flips the theme first, then sets the button caption to the mode the next click will
        ' switch to.
        Call ThemeManager.ToggleTheme()
        If ThemeManager.IsDarkMode Then
            btnToggleTheme.Text = "☀️ Light Mode"
        Else
            btnToggleTheme.Text = "🌙 Dark Mode"
        End If
    End Sub

    Private Sub btnMigrateSettings_Click(sender As Object, e As EventArgs)
        ' Both tools look for the database in the machine-wide CommonApplicationData folder,
        ' shared by all users.
        Dim dbPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView", "ProcessData.db")
        Dim jsonFolderPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings") ' Default path
        ' ShowDialog blocks until the tool closes, then Using disposes it.
        Using migrationTool As New SettingsMigrationTool(dbPath, jsonFolderPath)
            migrationTool.ShowDialog()
        End Using
    End Sub

    Private Sub databaselook_Click(sender As Object, e As EventArgs) Handles databaselook.Click
        Dim dbPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView", "ProcessData.db")
        ' The inspector is modal and is disposed as soon as it closes.
        Using dbTool As New DatabaseInspectorTool(dbPath)
            dbTool.ShowDialog()
        End Using
    End Sub

    Private Sub btnDiagnostic_Click(sender As Object, e As EventArgs) Handles btnDiagnostic.Click
        Using diagnosticTool As New MigrationDiagnosticTool()
            diagnosticTool.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Plain data holders with public fields and no behaviour; nothing in this class fills them.
    ''' </summary>
    Public Class FileOperation
        Public Timestamp As DateTime
        Public FilePath As String
        Public Operation As String
        Public Success As Boolean
        Public ErrorMessage As String
    End Class

    Public Class UserAction
        Public Timestamp As DateTime
        Public Action As String
    End Class

    ''' <summary>
    ''' Memory figures are Doubles; no code here sets their units.
    ''' </summary>
    Public Class MemorySnapshot
        Public Timestamp As DateTime
        Public WorkingSet As Double
        Public PrivateMemory As Double
        Public LOHSize As Double
    End Class

    Partial Public Class MemoryCleanupUtility
        ''' <summary>
        ''' Runs three stages in a fixed order: managed collection, working-set trim, then a
        ''' working-set reset. The first stage to throw stops the rest, and its wrapped message is
        ''' shown instead of being raised to the caller. The form calls this while closing.
        ''' </summary>
        Public Shared Sub PerformStartupCleanup()
            Try
                ' Step 1: Complete any pending managed memory cleanup
                CleanManagedMemory()

                ' Step 2: Clean up unmanaged/persistent memory
                CleanUnmanagedMemory()

                ' Step 3: Optimize working set
                CompactWorkingSet()
            Catch ex As Exception
                ShowDiagnosticMessage($"Error during startup cleanup: {ex.Message}", "Cleanup Error")
            End Try
        End Sub

        ''' <summary>
        ''' Two collect-and-wait rounds mean objects released by finalizers in the first round can
        ''' be reclaimed in the second.
        ''' </summary>
        Private Shared Sub CleanManagedMemory()
            Try
                GC.Collect(GC.MaxGeneration, GCCollectionMode.Forced, True)
                GC.WaitForPendingFinalizers()
                GC.Collect(GC.MaxGeneration, GCCollectionMode.Forced, True)
                GC.WaitForPendingFinalizers()
                Try
                    ' Environment.Version reports the runtime version, which is 4 or above on any
                    ' current runtime, so this third collection runs.
                    If Environment.Version.Major >= 4 Then
                        GC.Collect(GC.MaxGeneration, GCCollectionMode.Forced, True)
                    End If
                Catch
                    ' Ignore errors
                End Try
            Catch ex As Exception
                Throw New Exception("Managed memory cleanup failed", ex)
            End Try
        End Sub

        Private Shared Sub CleanUnmanagedMemory()
            Try
                Dim proc = Process.GetCurrentProcess()
                ' Passing -1 for both sizes asks Windows to remove as many pages as possible from
                ' the process working set. The return value is not checked.
                SetProcessWorkingSetSize(proc.Handle, New IntPtr(-1), New IntPtr(-1))
                proc.MinWorkingSet = Process.GetCurrentProcess().MinWorkingSet
            Catch ex As Exception
                Throw New Exception("Unmanaged memory cleanup failed", ex)
            End Try
        End Sub

        Private Shared Sub CompactWorkingSet()
            Try
                Dim proc = Process.GetCurrentProcess()
                ' Reassigns the current minimum to itself through a fresh Process object.
                proc.MinWorkingSet = Process.GetCurrentProcess().MinWorkingSet
                ' Reapplies the process's own current minimum and maximum working-set limits.
                SetProcessWorkingSetSize(proc.Handle, proc.MinWorkingSet, proc.MaxWorkingSet)
            Catch ex As Exception
                Throw New Exception("Working set compaction failed", ex)
            End Try
        End Sub

        ''' <summary>
        ''' Same figures as the form's report, but without forcing a collection, so the managed
        ''' total may include garbage not yet collected.
        ''' </summary>
        Public Shared Function GetMemoryUsageReport() As String
            Dim proc = Process.GetCurrentProcess()
            Dim report As New StringBuilder()

            report.AppendLine("Memory Usage Report")
            report.AppendLine("------------------")
            report.AppendLine($"Working Set: {proc.WorkingSet64 / 1024.0 / 1024.0:N2} MB")
            report.AppendLine($"Peak Working Set: {proc.PeakWorkingSet64 / 1024.0 / 1024.0:N2} MB")
            report.AppendLine($"Private Memory: {proc.PrivateMemorySize64 / 1024.0 / 1024.0:N2} MB")
            report.AppendLine($"Virtual Memory: {proc.VirtualMemorySize64 / 1024.0 / 1024.0:N2} MB")
            report.AppendLine($"GC Total Memory: {GC.GetTotalMemory(False) / 1024.0 / 1024.0:N2} MB")

            Return report.ToString()
        End Function

        ''' <summary>
        ''' Win32 call that sets working-set limits; a nonzero result means success.
        ''' </summary>
        Private Declare Function SetProcessWorkingSetSize Lib "kernel32.dll" (ByVal hProcess As IntPtr, ByVal dwMinimumWorkingSetSize As IntPtr, ByVal dwMaximumWorkingSetSize As IntPtr) As Integer
    End Class
End Class
