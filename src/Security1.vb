' A settings dialog for security options, per-role menu permissions and user accounts, all kept in
' shared state on MainStartup. Load copies the flags in MainStartup.Menus into the controls, fills
' the user grid from MainStartup.UserTable and shows the menu tree of the role picked in
' TypeListBx. The return button writes the settings to SettingsF4TM.XML and closes the form, while
' adding a user or changing a role writes the user table to Users_sh.xml and Users_dt.xml at once.
' Every user field is stored through User.Encrypt and read back through User.Decrypt. Grid rows
' are matched to table rows by decrypted user name, and IsLoaded keeps the event handlers from
' acting until Load has run.
Imports System
Imports System.IO
Imports System.Environment
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Linq
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports Profile.Utility.MenuSecurityHelper

''' <summary>
''' The form's code works on MainStartup.Menus and MainStartup.UserTable directly rather than on
''' copies, so edits are visible to the rest of the program before anything is saved.
''' </summary>
Public Class Security1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set at the very end of Load, even when Load fails, because the outer Catch is empty. Until
    ''' then, TypeListBx and grid events do nothing, so filling controls during Load reloads no tree
    ''' and writes no file.
    ''' </summary>
    Private IsLoaded As Boolean = False

    ' ── Shim so existing code can keep using X.Visible / .Text / .BackColor ─
    Friend Class GroupBoxShim
        ''' <summary>
        ''' Gives a tab page and its rounded panel a GroupBox-like surface: visibility acts on the
        ''' tab page, and looks and Enabled act on the panel.
        ''' </summary>
        Private ReadOnly _tabPage As TabPage
        Private ReadOnly _panel As RoundedPanel
        Private ReadOnly _tabControl As TabControl
        Public Sub New(tabPage As TabPage, panel As RoundedPanel, tabControl As TabControl)
            _tabPage = tabPage : _panel = panel : _tabControl = tabControl
        End Sub
        ' Expose inner RoundedPanel so callers can use gp.Panel.BackColor etc.
        Public ReadOnly Property Panel As RoundedPanel
            Get
                Return _panel
            End Get
        End Property
        ''' <summary>
        ''' Lets a shim be passed wherever a Control is expected by handing over the inner panel. A
        ''' Nothing shim converts to Nothing instead of throwing.
        ''' </summary>
        Public Shared Widening Operator CType(shim As GroupBoxShim) As Control
            Return If(shim Is Nothing, Nothing, shim._panel)
        End Operator
        Public Property Visible As Boolean
            Get
                ' Visible means the page is currently one of the tab control's pages, not the
                ' panel's own Visible flag.
                Return _tabControl.TabPages.Contains(_tabPage)
            End Get
            Set(value As Boolean)
                ' Showing re-adds the page with TabPages.Add, which appends it after the existing
                ' pages, so a hidden page does not come back at its first position. The Contains
                ' checks keep a repeated set from adding the page twice or removing a page that is
                ' absent.
                If value AndAlso Not _tabControl.TabPages.Contains(_tabPage) Then
                    _tabControl.TabPages.Add(_tabPage)
                ElseIf Not value AndAlso _tabControl.TabPages.Contains(_tabPage) Then
                    _tabControl.TabPages.Remove(_tabPage)
                End If
            End Set
        End Property
        Public Property Text As String
            Get
                Return _tabPage.Text
            End Get
            Set(value As String)
                ' The caption is kept in two places, the tab header and the panel's TitleText, and
                ' both are updated so they stay the same. The getter reads only the tab header.
                _tabPage.Text = value
                _panel.TitleText = value
            End Set
        End Property
        Public Property BackColor As System.Drawing.Color
            ' Forwards to the panel.
            Get
                Return _panel.BackColor
            End Get
            Set(value As System.Drawing.Color)
                _panel.BackColor = value
            End Set
        End Property
        Public Property ForeColor As System.Drawing.Color
            Get
                Return _panel.ForeColor
            End Get
            Set(value As System.Drawing.Color)
                _panel.ForeColor = value
            End Set
        End Property
        Public Property Enabled As Boolean
            Get
                Return _panel.Enabled
            End Get
            Set(value As Boolean)
                _panel.Enabled = value
            End Set
        End Property
    End Class

    Friend ReadOnly Property RoleGpBx As GroupBoxShim
        Get
            ' Built on first use and then reused, so every caller of RoleGpBx works on the same
            ' AddUser page, RolePanel and SecureTab triple.
            If _roleGpBxShim Is Nothing Then _roleGpBxShim = New GroupBoxShim(AddUser, RolePanel, SecureTab)
            Return _roleGpBxShim
        End Get
    End Property
    Friend ReadOnly Property SystemGpBx As GroupBoxShim
        Get
            ' Same lazy pattern for the TabPage1 and SystemPanel pair.
            If _systemGpBxShim Is Nothing Then _systemGpBxShim = New GroupBoxShim(TabPage1, SystemPanel, SecureTab)
            Return _systemGpBxShim
        End Get
    End Property
    Private _roleGpBxShim As GroupBoxShim
    Private _systemGpBxShim As GroupBoxShim
    ''' <summary>
    ''' These Shared fields hold the decrypted details of the user picked for a password reset, so a
    ''' form opened next can read them without being handed the row.
    ''' </summary>
    Public Shared OldPassword As String = ""
    Public Shared OldPin As String = ""
    Public Shared OldUserName As String = ""
    Public Shared OldFullName As String = ""
    Public Shared OldRole As String = ""
    Private Sub Security1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ThemeManager.ApplyTheme(Me)
            ' define OS version | checking for Microsoft Windows NT 6.1.
            Dim OS As OperatingSystem = Environment.OSVersion
            Dim VS As Version = OS.Version
            ' The form is scaled on every OS version except 6.1, and not at all when DisplayScale
            ' is set. For example, version 10.0 with DisplayScale False gets scaled, while 6.1
            ' with any DisplayScale does not.
            If Not ((VS.Major = 6 And VS.Minor = 1) Or MainStartup.Menus.DisplayScale = True) Then
                FormScaler.ScaleForm(Me)
            End If

            PinEnableCkBx.Checked = MainStartup.Menus.UserPINCkBx
            PWExpireCxBx.Checked = MainStartup.Menus.UserTimeCkBx
            ExpDaysTxBx.Text = MainStartup.Menus.UserDays
            AutoLogoutCkBx.Checked = MainStartup.Menus.AutoLogoutCkBx
            AutoLogoutTimeTxBx.Text = MainStartup.Menus.AutoLogoutTime
            DigitalSigCkBx.Checked = MainStartup.Menus.DigitalSigCkBx
            LockOutTimeTxBx.Text = MainStartup.Menus.LockOutTime
            AuditEnableCkBx.Checked = MainStartup.Menus.AuditEnableCkBx
            AuditCommentCkBx.Checked = MainStartup.Menus.AuditCommentCkBx
            ReAuthenticationCkBx.Checked = MainStartup.Menus.ReAuthenticationCkBx
            HideMenuCkBx.Checked = MainStartup.Menus.HideMenuCkBx
            NetworkTreeVw.LabelEdit = False
            DetailTreeVw.LabelEdit = False
            ' An empty saved choice selects the first entry. Otherwise the saved text is selected
            ' as an item, which only takes effect if that exact text is in the list.
            If MainStartup.Menus.AutoLoginCmbBx = "" Then
                AutoLoginCmbBx.SelectedIndex = 0
            Else
                AutoLoginCmbBx.SelectedItem = MainStartup.Menus.AutoLoginCmbBx
            End If
            ' A blank or zero value is replaced by the default before display, so a stored "0"
            ' shows as "90" and is written back as "90" when the form returns.
            If ExpDaysTxBx.Text = "" Or ExpDaysTxBx.Text = "0" Then
                ExpDaysTxBx.Text = "90"
            End If
            If AutoLogoutTimeTxBx.Text = "" Or AutoLogoutTimeTxBx.Text = "0" Then
                AutoLogoutTimeTxBx.Text = "30"
            End If
            If LockOutTimeTxBx.Text = "" Or LockOutTimeTxBx.Text = "0" Then
                LockOutTimeTxBx.Text = "30"
            End If
            PinEnableCkBx.Checked = MainStartup.Menus.UserPINCkBx
            If PinEnableCkBx.Checked Then 'pin authentication = true
                PinLbl.Visible = True
                PinTxBx.Visible = True
            Else
                PinLbl.Visible = False
                PinTxBx.Visible = False
            End If
            PWExpireCxBx.Checked = MainStartup.Menus.UserTimeCkBx

            Try
                ' Rows whose decrypted FullName is empty are left out of the grid. A failure here
                ' is reported but does not stop the rest of Load.
                For Each row As DataRow In MainStartup.UserTable.Rows
                    If User.Decrypt(row("FullName").ToString) <> "" Then
                        UsersDataGridView.Rows.Add(User.Decrypt(row("FullName")), User.Decrypt(row("UserName")), User.Decrypt(row("Role")))
                    End If
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            ' Setting TypeListBx.SelectedIndex here fires its handler while IsLoaded is still
            ' False, so the tree is loaded once, explicitly below, with the "Op" role.
            RoleCmboBx.SelectedIndex = 0
            Me.TopMost = True
            TypeListBx.SelectedIndex = 0
            LoadRoleToTree(Me.NetworkTreeVw, Me.DetailTreeVw, "Op")
            Try
                ' Reads OpMain directly. TypeListBx_SelectedIndexChanged reaches the same kind of
                ' property by name, as roleKey & "Main".
                MainCkBx.Checked = MainStartup.Menus.OpMain
            Catch
            End Try
        Catch
        End Try
        IsLoaded = True
    End Sub
    Private Sub RtnBtn_Click(sender As Object, e As EventArgs)
        Me.Visible = False
    End Sub
    Private Sub SaveBtn_Click(sender As Object, e As EventArgs) Handles SaveBtn.Click
        ' The list index is turned into two forms of the role: the prefix used for property names
        ' and the display name passed to SaveMenusToXml.
        Dim roleKey As String = GetRolePrefixFromIndex(TypeListBx.SelectedIndex)
        Dim roleName As String = GetRoleDisplayName(TypeListBx.SelectedIndex)
        ' The tree's check states go into Menus first, then the Main flag, and only after both is
        ' the role written to XML, so the file holds both changes.
        SaveTreeToRole(NetworkTreeVw, DetailTreeVw, roleKey)

        Try
            SetMenuValue(MainStartup.Menus, roleKey, "Main", MainCkBx.Checked)
        Catch
        End Try

        SaveMenusToXml(roleName)
    End Sub
    Private Sub TypeListBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TypeListBx.SelectedIndexChanged
        ' Skipped during Load. Afterwards, picking a role reloads both trees and its Main flag,
        ' dropping any unsaved tree edits for the previous role.
        If IsLoaded Then
            Try
                Dim roleKey As String = GetRolePrefixFromIndex(TypeListBx.SelectedIndex)
                LoadRoleToTree(NetworkTreeVw, DetailTreeVw, roleKey)
                Try
                    ' A late-bound property read. With prefix "Op" it reads Menus.OpMain. If a
                    ' role has no such property, the exception is swallowed and the check box
                    ' keeps its previous state.
                    MainCkBx.Checked = CallByName(MainStartup.Menus, roleKey & "Main", CallType.Get)
                Catch
                End Try
            Catch
            End Try
        End If
    End Sub
    Private Sub SaveBtn1_Click(sender As Object, e As EventArgs)
        ' Expiry days are copied only while expiry is enabled. Otherwise the stored days stay as
        ' they were.
        MainStartup.Menus.UserPINCkBx = PinEnableCkBx.Checked 'User ID and Pin Number
        MainStartup.Menus.UserTimeCkBx = PWExpireCxBx.Checked 'Password Expiration Time
        If PWExpireCxBx.Checked Then
            MainStartup.Menus.UserDays = ExpDaysTxBx.Text
        End If
        ' create path And filename for settings file if it doesn't exist already

        Dim FileXml As String = "SettingsF4TM.XML"
        Dim CommonPath As String = Path.Combine(GetFolderPath(SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        Dim XmlFile As String = Path.Combine(CommonPath, FileXml)
        If Not Directory.Exists(CommonPath) Then
            Directory.CreateDirectory(CommonPath)
        End If
        ' The two password fields are passed through Encrypt.PlainText just before the whole Menus
        ' object is serialized, then through Decrypt.EncryptText right after, so the file gets the
        ' first form and the live object is turned back for further use.
        MainStartup.Menus.FTPPW = Encrypt.PlainText(MainStartup.Menus.FTPPW)
        MainStartup.Menus.AuditPassword = Encrypt.PlainText(MainStartup.Menus.AuditPassword)
        If File1.SaveXML(XmlFile, MainStartup.Menus, GetType(MenuMgr)) Then
            MsgBox("Passwords Stored")
        Else
            MessageBox.Show("Password file not saved")
        End If
        MainStartup.Menus.FTPPW = Decrypt.EncryptText(MainStartup.Menus.FTPPW)
        MainStartup.Menus.AuditPassword = Decrypt.EncryptText(MainStartup.Menus.AuditPassword)
    End Sub

    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        ' Every control on the settings tab is copied into Menus before saving, including
        ' ExpDaysTxBx even when expiry is off.
        MainStartup.Menus.UserPINCkBx = PinEnableCkBx.Checked 'User ID and Pin Number
        MainStartup.Menus.UserTimeCkBx = PWExpireCxBx.Checked 'Password Expiration Time
        MainStartup.Menus.UserDays = ExpDaysTxBx.Text
        MainStartup.Menus.AutoLogoutCkBx = AutoLogoutCkBx.Checked
        MainStartup.Menus.AutoLogoutTime = AutoLogoutTimeTxBx.Text
        MainStartup.Menus.DigitalSigCkBx = DigitalSigCkBx.Checked
        MainStartup.Menus.LockOutTime = LockOutTimeTxBx.Text
        MainStartup.Menus.AuditEnableCkBx = AuditEnableCkBx.Checked
        MainStartup.Menus.AuditCommentCkBx = AuditCommentCkBx.Checked
        MainStartup.Menus.ReAuthenticationCkBx = ReAuthenticationCkBx.Checked
        ' SelectedItem is stored as is, so no selection stores Nothing, and Load then treats that
        ' as the first entry.
        MainStartup.Menus.AutoLoginCmbBx = AutoLoginCmbBx.SelectedItem
        MainStartup.Menus.HideMenuCkBx = HideMenuCkBx.Checked
        ' create path and filename for settings file if it doesn't exist already
        Dim FileXml As String = "SettingsF4TM.XML"
        Dim CommonPath As String = ""
        ' The settings folder sits under the machine-wide CommonApplicationData folder and is
        ' created if absent, so SaveXML does not fail on a missing directory.
        CommonPath = Path.Combine(GetFolderPath(SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        Dim XmlFile As String = Path.Combine(CommonPath, FileXml)
        If Not Directory.Exists(CommonPath) Then
            Directory.CreateDirectory(CommonPath)
        End If

        MainStartup.Menus.FTPPW = Encrypt.PlainText(MainStartup.Menus.FTPPW)
        MainStartup.Menus.AuditPassword = Encrypt.PlainText(MainStartup.Menus.AuditPassword)
        ' The same convert, save and convert-back sequence as above. A failed save is reported,
        ' but the form still rebuilds the menus and closes.
        If File1.SaveXML(XmlFile, MainStartup.Menus, GetType(MenuMgr)) = False Then
            MessageBox.Show("Error Saving XML File")
        End If
        MainStartup.Menus.FTPPW = Decrypt.EncryptText(MainStartup.Menus.FTPPW)
        MainStartup.Menus.AuditPassword = Decrypt.EncryptText(MainStartup.Menus.AuditPassword)
        ' Main menus are rebuilt from the updated Menus before the form closes.
        Display.MainMenus()
        MessageBox.Show("Any changes to the permissions for roles will not be implemented until the current user is logged off!", "Permissions Change", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Me.Close()
    End Sub
    Private Sub SubmitBtn_Click(sender As Object, e As EventArgs) Handles SubmitBtn.Click
        Try
            ' The checks run in order: the confirmation must match, then the password rules, then
            ' the user name must be unique. Each failure shows its own message and adds nothing.
            If PWTxBx.Text = ConfirmPWTxBx.Text Then
                If ValidatePassword(PWTxBx.Text) Then ' Set min upper lower numeric characters.
                    Dim CommonPath As String = Path.Combine(GetFolderPath(SpecialFolder.CommonApplicationData), "ProcessView\Settings")
                    ' The table is cleared and reloaded from disk before the duplicate check, so
                    ' the check and the rows written back reflect the files rather than any
                    ' in-memory state.
                    MainStartup.UserTable.Clear()
                    MainStartup.UserTable.ReadXmlSchema(CommonPath & "\Users_sh.xml")
                    MainStartup.UserTable.ReadXml(CommonPath & "\Users_dt.xml")

                    Dim userNameExists As Boolean = False 'tracking to see if name is in the xml already
                    For Each row As DataRow In MainStartup.UserTable.Rows
                        ' The comparison is exact and case-sensitive on decrypted names, so
                        ' "Admin" and "admin" count as different users.
                        If UserNameTxBx.Text = User.Decrypt(row("UserName").ToString) Then
                            MessageBox.Show("Duplicate User Name found, please enter a unique User Name!")
                            userNameExists = True
                            Exit For
                        End If
                    Next

                    If userNameExists = False Then
                        Dim currentDateTime As String = DateTime.Now.ToLongDateString
                        Dim pinTxBxString As String = PinTxBx.Text
                        ' When PIN entry is disabled, an empty PIN is stored even if the hidden
                        ' box still holds text.
                        If PinEnableCkBx.Checked = False Then
                            pinTxBxString = ""
                        End If
                        ' Columns are added by position: full name, user name, password, role, the
                        ' creation date as a long date string, and PIN, each encrypted separately.
                        MainStartup.UserTable.Rows.Add(User.Encrypt(FullNameTxBx.Text), User.Encrypt(UserNameTxBx.Text), User.Encrypt(PWTxBx.Text), User.Encrypt(RoleCmboBx.SelectedItem.ToString), User.Encrypt(currentDateTime), User.Encrypt(pinTxBxString))
                        MainStartup.UserTable.WriteXmlSchema(CommonPath & "\Users_sh.xml")
                        MainStartup.UserTable.WriteXml(CommonPath & "\Users_dt.xml")

                        MessageBox.Show("User Sucessfully Added!")
                    End If
                Else
                    MessageBox.Show("Invalid Password, The password must be between 8-12 characters and contain 1 uppercase character, 1 lowercase character, 1 number and 1 special character and contain no white spaces, periods or commas")
                End If
            Else
                MessageBox.Show("Passwords do not match, please confirm again or check original password!")
            End If


        Catch ex As Exception
            MessageBox.Show("Password failure: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Counts regex matches for each character class against the minimums, then rejects spaces,
    ''' commas and periods. Only a minimum length is checked. Len of Nothing is 0, so a null
    ''' password fails the length test. For example, "Abcdef1!" passes, but "Abcdef1." fails: the
    ''' period counts as its one special character and is then rejected.
    ''' </summary>
    Function ValidatePassword(ByVal pwd As String,
                                   Optional ByVal minLength As Integer = 8,
                                   Optional ByVal numUpper As Integer = 1,
                                   Optional ByVal numLower As Integer = 1,
                                   Optional ByVal numNumbers As Integer = 1,
                                   Optional ByVal numSpecial As Integer = 1) As Boolean
        ' Create a regular expression for each group of characters to be matched.
        Dim upper As New Regex("[A-Z]")
        Dim lower As New Regex("[a-z]")
        Dim number As New Regex("[0-9]")
        ' Special characters are none of the above.
        Dim special As New Regex("[^a-zA-Z0-9]")
        ' Check the length.
        If Len(pwd) < minLength Then Return False
        ' Check for minimum number of occurrences.
        If upper.Matches(pwd).Count < numUpper Then Return False
        If lower.Matches(pwd).Count < numLower Then Return False
        If number.Matches(pwd).Count < numNumbers Then Return False
        If special.Matches(pwd).Count < numSpecial Then Return False
        If pwd.Contains(" ") Then Return False
        If pwd.Contains(",") Then Return False
        If pwd.Contains(".") Then Return False
        ' Meets criteria.
        Return True
    End Function

    ''' <summary>
    ''' Shows the PIN label and box only while PIN authentication is checked, the same rule Load
    ''' applies.
    ''' </summary>
    Private Sub PinEnableTxBx_CheckedChanged(sender As Object, e As EventArgs)
        If PinEnableCkBx.Checked Then 'pin authentication = true
            PinLbl.Visible = True
            PinTxBx.Visible = True
        Else
            PinLbl.Visible = False
            PinTxBx.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The days box and its label are shown only while expiry is on.
    ''' </summary>
    Private Sub PWExpireCxBx_CheckedChanged(sender As Object, e As EventArgs)
        If PWExpireCxBx.Checked Then
            ExpDaysTxBx.Visible = True
            DaysLbl.Visible = True
        Else
            ExpDaysTxBx.Visible = False
            DaysLbl.Visible = False
        End If
    End Sub

    Private Sub TabPage1_Click(sender As Object, e As EventArgs) Handles EditUser.Click
        ' Rebuilds the grid from the in-memory table. This filter skips rows with an empty user
        ' name, while Load skips rows with an empty full name.
        UsersDataGridView.Rows.Clear()
        For Each row As DataRow In MainStartup.UserTable.Rows
            If User.Decrypt(row("UserName").ToString) <> "" Then
                UsersDataGridView.Rows.Add(User.Decrypt(row("FullName")), User.Decrypt(row("UserName")), User.Decrypt(row("Role")))
            End If
        Next
    End Sub

    Private Sub UsersDataGridView_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles UsersDataGridView.CurrentCellDirtyStateChanged
        ' Committing on every dirty change makes a combo box pick raise CellValueChanged right
        ' away, instead of only when the cell loses focus, so a role change is saved as soon as it
        ' is chosen.
        UsersDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub UsersDataGridView_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles UsersDataGridView.CellValueChanged
        Try
            If IsLoaded Then
                Dim sValue As String = String.Empty
                Dim CommonPath As String = Path.Combine(GetFolderPath(SpecialFolder.CommonApplicationData), "ProcessView\Settings")
                ' Only the combo box column, the role, is written back. Edits to other columns
                ' change the grid but not the table.
                If (UsersDataGridView.Columns(e.ColumnIndex).[GetType]() Is GetType(DataGridViewComboBoxColumn)) Then
                    sValue = UsersDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString()
                    ' GetUserRow finds the table row by the user name in the same grid row. If no
                    ' row matches it returns Nothing, the indexer throws, and the Catch reports
                    ' that the role was not saved.
                    GetUserRow(e.RowIndex)("Role") = User.Encrypt(sValue).ToString()

                    MainStartup.UserTable.WriteXmlSchema(CommonPath & "\Users_sh.xml")
                    MainStartup.UserTable.WriteXml(CommonPath & "\Users_dt.xml")
                    MessageBox.Show("User Role Changed!")

                End If
            End If
        Catch ex As Exception
            MessageBox.Show("User role not saved: " & ex.Message)
        End Try
    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs)
        DigitalSignature.Show()
    End Sub

    Private Sub ShowPWBtn_Click(sender As Object, e As EventArgs) Handles ShowPWBtn.Click
        ' Both password boxes are shown or masked together. Green marks that the text is showing.
        If PWTxBx.UseSystemPasswordChar = True Then
            PWTxBx.UseSystemPasswordChar = False
            ConfirmPWTxBx.UseSystemPasswordChar = False
            ShowPWBtn.BackColor = Color.Green
        Else
            PWTxBx.UseSystemPasswordChar = True
            ConfirmPWTxBx.UseSystemPasswordChar = True
            ShowPWBtn.BackColor = Color.Transparent
        End If
    End Sub
    Private Sub SecureTab_TabIndexChanged(sender As Object, e As EventArgs) Handles SecureTab.TabIndexChanged
        ' Appends rows for tab index 2 without clearing the grid first.
        If SecureTab.SelectedIndex = 2 Then
            For Each row As DataRow In MainStartup.UserTable.Rows
                Dim x = MainStartup.UserTable.Rows.Count
                If User.Decrypt(row("FullName").ToString) <> "" Then
                    UsersDataGridView.Rows.Add(User.Decrypt(row("FullName")), User.Decrypt(row("UserName")), User.Decrypt(row("Role")))
                End If
            Next
        End If

    End Sub

    Private Sub SecureTab_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SecureTab.SelectedIndexChanged
        ' Index 2 is the tab with the user grid. The grid is cleared and refilled each time it is
        ' selected, so it reflects the current table.
        If SecureTab.SelectedIndex = 2 Then
            UsersDataGridView.Rows.Clear()
            For Each row As DataRow In MainStartup.UserTable.Rows
                Dim x = MainStartup.UserTable.Rows.Count
                If User.Decrypt(row("FullName").ToString) <> "" Then
                    UsersDataGridView.Rows.Add(User.Decrypt(row("FullName")), User.Decrypt(row("UserName")), User.Decrypt(row("Role")))
                End If
            Next
        End If

    End Sub

    Private Sub ResetPWBtn_Click(sender As Object, e As EventArgs) Handles ResetPWBtn.Click
        Try
            If IsLoaded Then
                ' The selected user's fields are decrypted into the Shared Old fields before
                ' ResetPW opens. A missing current cell or an unmatched row throws, and the
                ' exception is swallowed, so nothing opens.
                Dim i As Integer = UsersDataGridView.CurrentCell.RowIndex
                Dim userRow As DataRow = GetUserRow(UsersDataGridView.CurrentCell.RowIndex)
                OldFullName = User.Decrypt(userRow("FullName"))
                OldUserName = User.Decrypt(userRow("UserName"))
                OldPin = User.Decrypt(userRow("Pin"))
                OldPassword = User.Decrypt(userRow("Password"))
                OldRole = User.Decrypt(userRow("Role"))

                Dim ResetForm As New ResetPW
                ResetForm.Show()
            End If
        Catch
        End Try

    End Sub

    Friend Function GetUserRow(gridRowIndex As Integer) As DataRow
        ' Cell 1 holds the user name, because grid rows are added as full name, user name, role.
        ' The first table row whose decrypted name matches is returned, and Nothing if none
        ' matches.
        Dim gridUserName As String = UsersDataGridView.Rows(gridRowIndex).Cells(1).Value.ToString()
        For Each row As DataRow In MainStartup.UserTable.Rows
            If User.Decrypt(row("UserName").ToString) = gridUserName Then Return row
        Next
        Return Nothing
    End Function

End Class
