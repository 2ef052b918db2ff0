Public Module MenuSecurityHelper

    ''' <summary>
    ''' Mapping definition between TreeNode path and MenuMgr property suffix.
    ''' TreeViewName: "Network" or "Detail" (identifies which treeview the node belongs to).
    ''' NodePath: array of node keys navigated via TreeNode.Nodes(key).
    ''' PropertySuffix: property name in MenuMgr without role prefix (e.g. "SettingsBtn").
    ''' </summary>
    Public Class TreeNodeMapping
        ''' <summary>
        ''' Any value other than "Network" sends the mapping to the detail tree in
        ''' LoadRoleToTree and SaveTreeToRole, so a misspelled tree name is looked up in the
        ''' detail tree rather than being rejected.
        ''' </summary>
        Public Property TreeViewName As String
        ''' <summary>
        ''' The first key is looked up in the tree's root Nodes collection and each later key in
        ''' the children of the node before it, so the path must follow the Designer node Name
        ''' values exactly.
        ''' </summary>
        Public Property NodePath As String()
        ''' <summary>
        ''' Appended to the role prefix to form the MenuMgr property name, for example "Tech"
        ''' &amp; "WELVIMEXBtn" gives "TechWELVIMEXBtn".
        ''' </summary>
        Public Property PropertySuffix As String

        Public Sub New(treeName As String, path As String(), suffix As String)
            TreeViewName = treeName
            NodePath = path
            PropertySuffix = suffix
        End Sub
    End Class

    ''' <summary>
    ''' Stays Nothing until TreeNodeMappings is first read, then holds the same list for the
    ''' life of the process.
    ''' </summary>
    Private _treeNodeMappings As List(Of TreeNodeMapping) = Nothing

    ''' <summary>
    ''' Returns (and lazily builds) the tree-node-to-MenuMgr mapping list.
    ''' </summary>
    Public ReadOnly Property TreeNodeMappings As List(Of TreeNodeMapping)
        Get
            ' The list is built once and reused, so changes to BuildTreeNodeMappings take
            ' effect only after a restart.
            If _treeNodeMappings Is Nothing Then
                _treeNodeMappings = BuildTreeNodeMappings()
            End If
            Return _treeNodeMappings
        End Get
    End Property

    ''' <summary>
    ''' Builds the full mapping list for all TreeView nodes. Nodes not found in the
    ''' Designer-defined trees are simply skipped during load/save (key design decision).
    ''' </summary>
    Private Function BuildTreeNodeMappings() As List(Of TreeNodeMapping)
        Dim list As New List(Of TreeNodeMapping)
        ' Parent entries come before their children, but each entry is read and written on its
        ' own. Checking a child here never sets its parent's property, and the reverse is also
        ' true.
        list.Add(New TreeNodeMapping("Network", {"Settings"}, "SettingsBtn"))
        list.Add(New TreeNodeMapping("Network", {"Settings", "NewWELVIMEX"}, "WELVIMEXBtn"))
        list.Add(New TreeNodeMapping("Network", {"Settings", "NewF4"}, "F4Btn"))
        list.Add(New TreeNodeMapping("Network", {"Settings", "EditWELVIMEX"}, "EditWELVIMEXBtn"))
        list.Add(New TreeNodeMapping("Network", {"Settings", "AddD4T"}, "AddD4TBtn"))
        list.Add(New TreeNodeMapping("Network", {"Settings", "EditD4T"}, "EditD4TBtn"))
        list.Add(New TreeNodeMapping("Network", {"Settings", "NewPM"}, "PMBtn"))
        list.Add(New TreeNodeMapping("Network", {"Settings", "Email"}, "EmailBtn"))
        list.Add(New TreeNodeMapping("Network", {"Settings", "RemoveF4"}, "RemoveWELVIMEXBtn"))
        list.Add(New TreeNodeMapping("Network", {"Historical"}, "TrendBtn"))
        list.Add(New TreeNodeMapping("Network", {"WebServer"}, "WebBtn"))
        list.Add(New TreeNodeMapping("Network", {"File"}, "FileBtn"))
        list.Add(New TreeNodeMapping("Network", {"Quality"}, "QualityBtn"))
        list.Add(New TreeNodeMapping("Network", {"RemotePC"}, "RemotePCBtn"))
        list.Add(New TreeNodeMapping("Network", {"Security"}, "SecureBtn"))
        list.Add(New TreeNodeMapping("Network", {"OfflineProfile"}, "OfflineProfileBtn"))
        ' Entries from here on resolve against detailTree. Example: {"Alarms", "Limit1"} with
        ' prefix "Sup" reads or writes SupLimitBtn through
        ' detailTree.Nodes("Alarms").Nodes("Limit1").
        list.Add(New TreeNodeMapping("Detail", {"Alarms"}, "AlarmBtn"))
        list.Add(New TreeNodeMapping("Detail", {"Alarms", "Alarms14"}, "Alarm14Btn"))
        list.Add(New TreeNodeMapping("Detail", {"Alarms", "Alarms58"}, "Alarm58Btn"))
        list.Add(New TreeNodeMapping("Detail", {"Alarms", "Limit1"}, "LimitBtn"))
        list.Add(New TreeNodeMapping("Detail", {"Alarms", "OpenLoop"}, "OpenLoopBtn"))
        list.Add(New TreeNodeMapping("Detail", {"Alarms", "SoftwareAlarms"}, "SoftAlarmsBtn"))
        list.Add(New TreeNodeMapping("Detail", {"SoakTimer"}, "SoakBtn"))
        list.Add(New TreeNodeMapping("Detail", {"SoakTimer", "SoakAdd"}, "SoakAddBtn"))
        list.Add(New TreeNodeMapping("Detail", {"SoakTimer", "SoakSet"}, "SoakSetBtn"))
        list.Add(New TreeNodeMapping("Detail", {"Control"}, "ControlBtn"))
        list.Add(New TreeNodeMapping("Detail", {"Profile"}, "ProfileBtn"))
        list.Add(New TreeNodeMapping("Detail", {"Graph"}, "GraphBtn"))
        list.Add(New TreeNodeMapping("Detail", {"Report"}, "ReportBtn"))
        list.Add(New TreeNodeMapping("Detail", {"Report", "ViewReport"}, "ViewReportBtn"))
        list.Add(New TreeNodeMapping("Detail", {"Report", "ConfigReport"}, "ConfigReportBtn"))
        list.Add(New TreeNodeMapping("Detail", {"Report", "Tolerance"}, "TolBtn"))
        list.Add(New TreeNodeMapping("Detail", {"Tuning"}, "TuneBtn"))
        list.Add(New TreeNodeMapping("Detail", {"PidSets"}, "PidSetsBtn"))
        list.Add(New TreeNodeMapping("Detail", {"SaveGraph"}, "SaveGraphBtn"))
        list.Add(New TreeNodeMapping("Detail", {"RemoteControl"}, "RemoteControlBtn"))
        list.Add(New TreeNodeMapping("Detail", {"Database"}, "DatabaseBtn"))
        list.Add(New TreeNodeMapping("Detail", {"DataLog"}, "DataLogBtn"))
        list.Add(New TreeNodeMapping("Detail", {"DataLog", "DataSetup"}, "DataBtn"))
        list.Add(New TreeNodeMapping("Detail", {"DataLog", "ViewData"}, "DataViewBtn"))
        list.Add(New TreeNodeMapping("Detail", {"Batch"}, "BatchInfoBtn"))
        list.Add(New TreeNodeMapping("Detail", {"Batch", "BatchInput"}, "BatchInputBtn"))
        list.Add(New TreeNodeMapping("Detail", {"Batch", "BatchMap"}, "BatchMapBtn"))
        list.Add(New TreeNodeMapping("Detail", {"Batch", "BatchSetup"}, "BatchSetupBtn"))
        list.Add(New TreeNodeMapping("Detail", {"Diag"}, "DiagBtn"))
        list.Add(New TreeNodeMapping("Detail", {"Analog"}, "AnalogBtn"))
        Return list
    End Function

    ''' <summary>
    ''' Navigates a TreeNode hierarchy using the specified key path.
    ''' </summary>
    Public Function FindNode(tv As TreeView, path As String()) As TreeNode
        If tv Is Nothing OrElse path Is Nothing OrElse path.Length = 0 Then
            Return Nothing
        End If
        ' The string indexer of TreeNodeCollection matches on the node's Name key and returns
        ' Nothing when no node matches, so a missing root key ends the walk without an
        ' exception.
        Dim node As TreeNode = tv.Nodes(path(0))
        For i As Integer = 1 To path.Length - 1
            ' The check comes before each descent, so a missing parent stops the walk early. A
            ' missing final key still lets Nothing fall through to the return, which callers
            ' treat as "skip this mapping".
            If node Is Nothing Then Return Nothing
            node = node.Nodes(path(i))
        Next
        Return node
    End Function

    ''' <summary>
    ''' Reads the Boolean value of a MenuMgr property by name (role prefix + suffix).
    ''' Returns False on failure (null return or exception).
    ''' </summary>
    Public Function GetMenuValue(menus As MenuMgr, rolePrefix As String, suffix As String) As Boolean
        Try
            ' CallByName resolves the property by name at run time. A property that does not
            ' exist throws and is caught as False, and a Nothing result converts to False
            ' through CBool. A typo therefore reads as "not allowed" and never as an error.
            Return CBool(CallByName(menus, rolePrefix & suffix, CallType.Get))
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets the Boolean value of a MenuMgr property by name (role prefix + suffix).
    ''' </summary>
    Public Sub SetMenuValue(menus As MenuMgr, rolePrefix As String, suffix As String, value As Boolean)
        Try
            ' Errors are swallowed, so an unknown property name or a value that cannot be
            ' assigned leaves that role setting unchanged without any notice.
            CallByName(menus, rolePrefix & suffix, CallType.Set, value)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Reads role settings from MainStartup.Menus and writes them into the two TreeView CheckBoxes.
    ''' Nodes not found in either tree are silently skipped.
    ''' </summary>
    Public Sub LoadRoleToTree(networkTree As TreeView, detailTree As TreeView, rolePrefix As String)
        ' Each mapping has its own Try block, so one failing node or property does not stop
        ' the remaining checkboxes from loading.
        For Each mapping As TreeNodeMapping In TreeNodeMappings
            Try
                Dim targetTree As TreeView = Nothing
                If mapping.TreeViewName = "Network" Then
                    targetTree = networkTree
                Else
                    targetTree = detailTree
                End If

                Dim node As TreeNode = FindNode(targetTree, mapping.NodePath)
                If node IsNot Nothing Then
                    ' Setting Checked raises the TreeView's BeforeCheck and AfterCheck events,
                    ' so any check handlers on these trees run once for each node during
                    ' loading.
                    node.Checked = GetMenuValue(MainStartup.Menus, rolePrefix, mapping.PropertySuffix)
                End If
            Catch
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Reads TreeView CheckBox states and writes them back to MainStartup.Menus.
    ''' Nodes not found in either tree are silently skipped.
    ''' </summary>
    Public Sub SaveTreeToRole(networkTree As TreeView, detailTree As TreeView, rolePrefix As String)
        ' This mirrors LoadRoleToTree in the same mapping order. Only nodes that exist in the
        ' trees are written, so properties for missing nodes keep their previous values in
        ' MainStartup.Menus.
        For Each mapping As TreeNodeMapping In TreeNodeMappings
            Try
                Dim targetTree As TreeView = Nothing
                If mapping.TreeViewName = "Network" Then
                    targetTree = networkTree
                Else
                    targetTree = detailTree
                End If

                Dim node As TreeNode = FindNode(targetTree, mapping.NodePath)
                If node IsNot Nothing Then
                    ' Each node's own Checked state is stored. If a parent is unchecked while
                    ' its children stay checked, both states are saved as they stand.
                    SetMenuValue(MainStartup.Menus, rolePrefix, mapping.PropertySuffix, node.Checked)
                End If
            Catch
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Maps a combox index (0=Operator, 1=Technician, 2=Supervisor) to the property prefix.
    ''' </summary>
    Public Function GetRolePrefixFromIndex(index As Integer) As String
        ' Any index outside 0 to 2, such as -1 from a ComboBox with nothing selected, falls
        ' back to the "Op" prefix, so the operator role is the one that gets read or written.
        Select Case index
            Case 0 : Return "Op"
            Case 1 : Return "Tech"
            Case 2 : Return "Sup"
            Case Else : Return "Op"
        End Select
    End Function

    ''' <summary>
    ''' Maps a role name string to the property prefix.
    ''' </summary>
    Public Function GetRolePrefixFromName(roleName As String) As String
        ' Only these three exact strings are recognised. Any other name, such as "operator" in
        ' lower case, is treated as "Op".
        Select Case roleName
            Case "Operator" : Return "Op"
            Case "Technician" : Return "Tech"
            Case "Supervisor" : Return "Sup"
            Case Else : Return "Op"
        End Select
    End Function

    ''' <summary>
    ''' Maps a combox index (0=Operator, 1=Technician, 2=Supervisor) to a role display name.
    ''' </summary>
    Public Function GetRoleDisplayName(index As Integer) As String
        ' The index order must match GetRolePrefixFromIndex so that the name shown in the save
        ' message matches the role whose properties were written.
        Select Case index
            Case 0 : Return "Operator"
            Case 1 : Return "Technician"
            Case 2 : Return "Supervisor"
            Case Else : Return "Operator"
        End Select
    End Function

    ''' <summary>
    ''' Applies a menu permission state to a ToolStripMenuItem.
    ''' hide mode: controls visibility; disable mode: controls Enabled.
    ''' </summary>
    Public Sub ApplyMenuPermission(menuItem As ToolStripMenuItem, allowed As Boolean, hideMode As Boolean)
        If menuItem Is Nothing Then Exit Sub
        Try
            ' In hide mode an allowed item is also re-enabled, because it may have been
            ' disabled earlier in disable mode. A denied item is only hidden and keeps
            ' whatever Enabled value it had.
            If hideMode Then
                If allowed Then
                    menuItem.Visible = True
                    menuItem.Enabled = True
                Else
                    menuItem.Visible = False
                End If
            Else
                ' Disable mode never touches Visible, so an item hidden by an earlier
                ' hide-mode pass stays hidden even when allowed is True.
                menuItem.Enabled = allowed
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Applies a permission state to a general Control (e.g. Button).
    ''' hide mode: controls Visible; disable mode: controls Enabled.
    ''' </summary>
    Public Sub ApplyControlPermission(ctrl As Control, allowed As Boolean, hideMode As Boolean)
        If ctrl Is Nothing Then Exit Sub
        Try
            If hideMode Then
                ' Visible follows allowed directly. Enabled is forced on only for allowed
                ' controls, so a denied control keeps its previous Enabled state while hidden.
                ctrl.Visible = allowed
                If allowed Then ctrl.Enabled = True
            Else
                ctrl.Enabled = allowed
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Saves MainStartup.Menus as XML with the passwords in stored form.
    ''' Shows a confirmation dialog on success.
    ''' </summary>
    Public Sub SaveMenusToXml(roleName As String)
        Const SettingsFile As String = "SettingsF4TM.XML"
        ' CommonApplicationData is shared by all Windows users on the machine, so every user's
        ' session reads and writes the same settings file.
        Dim settingsFolder As String = IO.Path.Combine(
            Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
            "ProcessView\Settings")
        Dim settingsFilePath As String = IO.Path.Combine(settingsFolder, SettingsFile)

        ' Ensure directory exists
        If Not IO.Directory.Exists(settingsFolder) Then
            ' CreateDirectory also creates any missing parent folders along the combined path.
            IO.Directory.CreateDirectory(settingsFolder)
        End If

        ' The two password fields are converted in place on the shared MainStartup.Menus
        ' object before serialization, so the file receives the converted form.
        MainStartup.Menus.FTPPW = Encrypt.PlainText(MainStartup.Menus.FTPPW)
        MainStartup.Menus.AuditPassword = Encrypt.PlainText(MainStartup.Menus.AuditPassword)
        ' SaveXML reports success through its return value, and the confirmation message
        ' appears only when it returns True.
        If File1.SaveXML(settingsFilePath, MainStartup.Menus, GetType(MenuMgr)) Then
            MessageBox.Show(roleName & " Settings Saved")
        End If
        ' The conversion back runs whether or not SaveXML succeeded, so the in-memory object
        ' leaves this method with the same kind of conversion applied to it either way.
        MainStartup.Menus.FTPPW = Decrypt.EncryptText(MainStartup.Menus.FTPPW)
        MainStartup.Menus.AuditPassword = Decrypt.EncryptText(MainStartup.Menus.AuditPassword)
    End Sub

End Module
