<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Database
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Database))
        LoginBtn = New Button()
        SQLDataDGV = New DataGridView()
        UsernameTxtBx = New TextBox()
        UserNameLbl = New Label()
        PasswordLbl = New Label()
        PasswordTxtBx = New TextBox()
        ServerLbl = New Label()
        ServerTxBx = New TextBox()
        FileLbl = New Label()
        TableNameLbl = New Label()
        DataNameTxBx = New TextBox()
        Label2 = New Label()
        UpLoadBtn = New Button()
        ConnectLbl = New Label()
        ReturnBtn = New Button()
        InfoLbl = New Label()
        SaveFD = New SaveFileDialog()
        DataBaseTypeLbl = New Label()
        DatabaseTypeCmBx = New ComboBox()
        DBFileNameLbl = New Label()
        DBFileLocationTxBx = New TextBox()
        ShowPWBtn = New Button()
        LocalDBCkBx = New CheckBox()
        LoginDBCkBx = New CheckBox()
        LogoutBtn = New Button()
        CType(SQLDataDGV, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' LoginBtn
        ' 
        LoginBtn.Cursor = Cursors.Hand
        LoginBtn.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LoginBtn.Location = New Point(947, 7)
        LoginBtn.Name = "LoginBtn"
        LoginBtn.Size = New Size(127, 59)
        LoginBtn.TabIndex = 0
        LoginBtn.Text = "Login" & vbCrLf & "To Server"
        LoginBtn.UseVisualStyleBackColor = True
        ' 
        ' SQLDataDGV
        ' 
        SQLDataDGV.AllowUserToAddRows = False
        SQLDataDGV.AllowUserToDeleteRows = False
        SQLDataDGV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
        SQLDataDGV.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        SQLDataDGV.EditMode = DataGridViewEditMode.EditProgrammatically
        SQLDataDGV.Location = New Point(14, 241)
        SQLDataDGV.Name = "SQLDataDGV"
        SQLDataDGV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToFirstHeader
        SQLDataDGV.Size = New Size(1314, 316)
        SQLDataDGV.TabIndex = 1
        ' 
        ' UsernameTxtBx
        ' 
        UsernameTxtBx.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        UsernameTxtBx.Location = New Point(685, 13)
        UsernameTxtBx.Name = "UsernameTxtBx"
        UsernameTxtBx.Size = New Size(149, 27)
        UsernameTxtBx.TabIndex = 2
        UsernameTxtBx.Text = "user01"
        ' 
        ' UserNameLbl
        ' 
        UserNameLbl.AutoSize = True
        UserNameLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        UserNameLbl.Location = New Point(584, 17)
        UserNameLbl.Name = "UserNameLbl"
        UserNameLbl.Size = New Size(61, 16)
        UserNameLbl.TabIndex = 3
        UserNameLbl.Text = "Username:"
        ' 
        ' PasswordLbl
        ' 
        PasswordLbl.AutoSize = True
        PasswordLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PasswordLbl.Location = New Point(584, 55)
        PasswordLbl.Name = "PasswordLbl"
        PasswordLbl.Size = New Size(59, 16)
        PasswordLbl.TabIndex = 4
        PasswordLbl.Text = "Password:"
        ' 
        ' PasswordTxtBx
        ' 
        PasswordTxtBx.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PasswordTxtBx.Location = New Point(685, 52)
        PasswordTxtBx.Name = "PasswordTxtBx"
        PasswordTxtBx.Size = New Size(149, 27)
        PasswordTxtBx.TabIndex = 5
        PasswordTxtBx.Text = "PASSWORD_PLACEHOLDER"
        PasswordTxtBx.UseSystemPasswordChar = True
        ' 
        ' ServerLbl
        ' 
        ServerLbl.AutoSize = True
        ServerLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ServerLbl.Location = New Point(20, 7)
        ServerLbl.Name = "ServerLbl"
        ServerLbl.Size = New Size(137, 48)
        ServerLbl.TabIndex = 7
        ServerLbl.Text = "Server Name or" & vbCrLf & "IP Address, Port Number:" & vbCrLf & "Default Port (1433)"
        ' 
        ' ServerTxBx
        ' 
        ServerTxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ServerTxBx.Location = New Point(166, 17)
        ServerTxBx.Multiline = True
        ServerTxBx.Name = "ServerTxBx"
        ServerTxBx.Size = New Size(408, 41)
        ServerTxBx.TabIndex = 8
        ServerTxBx.Text = "f4tserver"
        ' 
        ' FileLbl
        ' 
        FileLbl.AutoSize = True
        FileLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        FileLbl.Location = New Point(152, 218)
        FileLbl.Name = "FileLbl"
        FileLbl.Size = New Size(203, 16)
        FileLbl.TabIndex = 9
        FileLbl.Text = "Database Table Name not Assigned"
        ' 
        ' TableNameLbl
        ' 
        TableNameLbl.AutoSize = True
        TableNameLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        TableNameLbl.Location = New Point(11, 218)
        TableNameLbl.Name = "TableNameLbl"
        TableNameLbl.Size = New Size(121, 16)
        TableNameLbl.TabIndex = 10
        TableNameLbl.Text = "Database Table Name:"
        ' 
        ' DataNameTxBx
        ' 
        DataNameTxBx.Font = New Font("Arial", 10.2F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DataNameTxBx.Location = New Point(118, 77)
        DataNameTxBx.Name = "DataNameTxBx"
        DataNameTxBx.Size = New Size(212, 23)
        DataNameTxBx.TabIndex = 11
        DataNameTxBx.Text = "f4tdatabasename"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label2.Location = New Point(20, 77)
        Label2.Name = "Label2"
        Label2.Size = New Size(94, 32)
        Label2.TabIndex = 12
        Label2.Text = "Data Base Name:" & vbCrLf & "(lowercase)"
        ' 
        ' UpLoadBtn
        ' 
        UpLoadBtn.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UpLoadBtn.Location = New Point(517, 175)
        UpLoadBtn.Name = "UpLoadBtn"
        UpLoadBtn.Size = New Size(127, 59)
        UpLoadBtn.TabIndex = 13
        UpLoadBtn.Text = "Upload Data" & vbCrLf & "To Server"
        UpLoadBtn.UseVisualStyleBackColor = True
        ' 
        ' ConnectLbl
        ' 
        ConnectLbl.AutoSize = True
        ConnectLbl.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ConnectLbl.ForeColor = SystemColors.ActiveCaptionText
        ConnectLbl.Location = New Point(950, 69)
        ConnectLbl.Name = "ConnectLbl"
        ConnectLbl.Size = New Size(126, 21)
        ConnectLbl.TabIndex = 14
        ConnectLbl.Text = "No Connection"
        ' 
        ' ReturnBtn
        ' 
        ReturnBtn.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReturnBtn.Location = New Point(615, 577)
        ReturnBtn.Name = "ReturnBtn"
        ReturnBtn.Size = New Size(122, 66)
        ReturnBtn.TabIndex = 15
        ReturnBtn.Text = "Return"
        ReturnBtn.UseVisualStyleBackColor = True
        ' 
        ' InfoLbl
        ' 
        InfoLbl.AutoSize = True
        InfoLbl.BackColor = SystemColors.Info
        InfoLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        InfoLbl.ForeColor = Color.Navy
        InfoLbl.Location = New Point(16, 562)
        InfoLbl.Name = "InfoLbl"
        InfoLbl.Size = New Size(402, 105)
        InfoLbl.TabIndex = 16
        InfoLbl.Text = resources.GetString("InfoLbl.Text")
        ' 
        ' DataBaseTypeLbl
        ' 
        DataBaseTypeLbl.AutoSize = True
        DataBaseTypeLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DataBaseTypeLbl.Location = New Point(20, 122)
        DataBaseTypeLbl.Name = "DataBaseTypeLbl"
        DataBaseTypeLbl.Size = New Size(133, 16)
        DataBaseTypeLbl.TabIndex = 22
        DataBaseTypeLbl.Text = "Server Database Format:"
        ' 
        ' DatabaseTypeCmBx
        ' 
        DatabaseTypeCmBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DatabaseTypeCmBx.FormattingEnabled = True
        DatabaseTypeCmBx.Items.AddRange(New Object() {"MS SQL Server", "MS Access", "MS Azure", "Amazon AWS"})
        DatabaseTypeCmBx.Location = New Point(23, 145)
        DatabaseTypeCmBx.Margin = New Padding(2)
        DatabaseTypeCmBx.Name = "DatabaseTypeCmBx"
        DatabaseTypeCmBx.Size = New Size(145, 24)
        DatabaseTypeCmBx.TabIndex = 23
        DatabaseTypeCmBx.Text = "Select Database Format"
        ' 
        ' DBFileNameLbl
        ' 
        DBFileNameLbl.AutoSize = True
        DBFileNameLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DBFileNameLbl.Location = New Point(344, 103)
        DBFileNameLbl.Name = "DBFileNameLbl"
        DBFileNameLbl.Size = New Size(89, 32)
        DBFileNameLbl.TabIndex = 24
        DBFileNameLbl.Text = "Local Database " & vbCrLf & "File Location:"
        ' 
        ' DBFileLocationTxBx
        ' 
        DBFileLocationTxBx.Font = New Font("Arial Narrow", 10.2F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DBFileLocationTxBx.Location = New Point(435, 108)
        DBFileLocationTxBx.Margin = New Padding(2)
        DBFileLocationTxBx.Name = "DBFileLocationTxBx"
        DBFileLocationTxBx.Size = New Size(464, 23)
        DBFileLocationTxBx.TabIndex = 25
        ' 
        ' ShowPWBtn
        ' 
        ShowPWBtn.BackColor = Color.Transparent
        ShowPWBtn.BackgroundImage = CType(resources.GetObject("ShowPWBtn.BackgroundImage"), Image)
        ShowPWBtn.BackgroundImageLayout = ImageLayout.Center
        ShowPWBtn.Location = New Point(847, 7)
        ShowPWBtn.Margin = New Padding(2)
        ShowPWBtn.Name = "ShowPWBtn"
        ShowPWBtn.Size = New Size(68, 84)
        ShowPWBtn.TabIndex = 26
        ShowPWBtn.UseVisualStyleBackColor = False
        ' 
        ' LocalDBCkBx
        ' 
        LocalDBCkBx.AutoSize = True
        LocalDBCkBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LocalDBCkBx.Location = New Point(346, 80)
        LocalDBCkBx.Margin = New Padding(2)
        LocalDBCkBx.Name = "LocalDBCkBx"
        LocalDBCkBx.Size = New Size(127, 20)
        LocalDBCkBx.TabIndex = 27
        LocalDBCkBx.Text = "Use Local Database"
        LocalDBCkBx.UseVisualStyleBackColor = True
        ' 
        ' LoginDBCkBx
        ' 
        LoginDBCkBx.AutoSize = True
        LoginDBCkBx.Location = New Point(712, 175)
        LoginDBCkBx.Name = "LoginDBCkBx"
        LoginDBCkBx.Size = New Size(152, 19)
        LoginDBCkBx.TabIndex = 28
        LoginDBCkBx.Text = "Login To Server At Startup"
        LoginDBCkBx.UseVisualStyleBackColor = True
        ' 
        ' LogoutBtn
        ' 
        LogoutBtn.Cursor = Cursors.Hand
        LogoutBtn.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LogoutBtn.Location = New Point(947, 152)
        LogoutBtn.Name = "LogoutBtn"
        LogoutBtn.Size = New Size(127, 59)
        LogoutBtn.TabIndex = 30
        LogoutBtn.Text = "Logout" & vbCrLf & "From Server"
        LogoutBtn.UseVisualStyleBackColor = True
        ' 
        ' Database
        ' 
        AutoScaleDimensions = New SizeF(6F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        AutoScroll = True
        ClientSize = New Size(1352, 692)
        Controls.Add(LogoutBtn)
        Controls.Add(LoginDBCkBx)
        Controls.Add(LocalDBCkBx)
        Controls.Add(ShowPWBtn)
        Controls.Add(DBFileLocationTxBx)
        Controls.Add(DBFileNameLbl)
        Controls.Add(DatabaseTypeCmBx)
        Controls.Add(DataBaseTypeLbl)
        Controls.Add(InfoLbl)
        Controls.Add(ReturnBtn)
        Controls.Add(ConnectLbl)
        Controls.Add(UpLoadBtn)
        Controls.Add(Label2)
        Controls.Add(DataNameTxBx)
        Controls.Add(TableNameLbl)
        Controls.Add(FileLbl)
        Controls.Add(ServerTxBx)
        Controls.Add(ServerLbl)
        Controls.Add(PasswordTxtBx)
        Controls.Add(PasswordLbl)
        Controls.Add(UserNameLbl)
        Controls.Add(UsernameTxtBx)
        Controls.Add(SQLDataDGV)
        Controls.Add(LoginBtn)
        Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Name = "Database"
        Text = "Database"
        CType(SQLDataDGV, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents LoginBtn As Button
    Friend WithEvents UsernameTxtBx As TextBox
    Friend WithEvents UserNameLbl As Label
    Friend WithEvents PasswordLbl As Label
    Friend WithEvents PasswordTxtBx As TextBox
    Friend WithEvents ServerLbl As Label
    Friend WithEvents ServerTxBx As TextBox
    Friend WithEvents FileLbl As Label
    Friend WithEvents TableNameLbl As Label
    Friend WithEvents DataNameTxBx As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents UpLoadBtn As Button
    Friend WithEvents ConnectLbl As Label
    Friend WithEvents ReturnBtn As Button
    Friend WithEvents InfoLbl As Label
    Friend WithEvents SaveFD As SaveFileDialog
    Friend WithEvents DataBaseTypeLbl As Label
    Friend WithEvents DatabaseTypeCmBx As ComboBox
    Friend WithEvents DBFileNameLbl As Label
    Friend WithEvents DBFileLocationTxBx As TextBox
    Friend WithEvents ShowPWBtn As Button
    Friend WithEvents LocalDBCkBx As CheckBox
    Friend WithEvents LoginDBCkBx As CheckBox
    Friend WithEvents LogoutBtn As Button
    Public WithEvents SQLDataDGV As DataGridView
End Class
