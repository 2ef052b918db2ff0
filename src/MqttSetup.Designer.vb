<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MqttSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MqttSetup))
        ReturnBtn = New Button()
        ComStatusLbl = New Label()
        ComLbl = New Label()
        ActiveCntlLbl = New Label()
        ActLbl = New Label()
        ServerTxBx = New TextBox()
        Label1 = New Label()
        PortLbl = New Label()
        PortTxBx = New TextBox()
        UserTxBx = New TextBox()
        UserLbl = New Label()
        PasswordTxBx = New TextBox()
        PasswordLbl = New Label()
        TestBtn = New Button()
        InfoLbl = New Label()
        ShowPWBtn = New Button()
        ClientIDLbl = New Label()
        DisconnectBtn = New Button()
        EnableCkBx = New CheckBox()
        SuspendLayout()
        ' 
        ' ReturnBtn
        ' 
        ReturnBtn.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReturnBtn.Location = New Point(233, 344)
        ReturnBtn.Margin = New Padding(2)
        ReturnBtn.Name = "ReturnBtn"
        ReturnBtn.Size = New Size(122, 66)
        ReturnBtn.TabIndex = 1
        ReturnBtn.Text = "Return" & vbCrLf & "and Save"
        ReturnBtn.UseVisualStyleBackColor = True
        ' 
        ' ComStatusLbl
        ' 
        ComStatusLbl.AutoSize = True
        ComStatusLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ComStatusLbl.Location = New Point(379, 350)
        ComStatusLbl.Margin = New Padding(2, 0, 2, 0)
        ComStatusLbl.Name = "ComStatusLbl"
        ComStatusLbl.Size = New Size(117, 16)
        ComStatusLbl.TabIndex = 2
        ComStatusLbl.Text = "Connection Closed:"
        ' 
        ' ComLbl
        ' 
        ComLbl.AutoSize = True
        ComLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ComLbl.Location = New Point(379, 388)
        ComLbl.Margin = New Padding(2, 0, 2, 0)
        ComLbl.Name = "ComLbl"
        ComLbl.Size = New Size(54, 16)
        ComLbl.TabIndex = 3
        ComLbl.Text = "Off-Line"
        ' 
        ' ActiveCntlLbl
        ' 
        ActiveCntlLbl.AutoSize = True
        ActiveCntlLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ActiveCntlLbl.Location = New Point(9, 380)
        ActiveCntlLbl.Margin = New Padding(2, 0, 2, 0)
        ActiveCntlLbl.Name = "ActiveCntlLbl"
        ActiveCntlLbl.Size = New Size(92, 16)
        ActiveCntlLbl.TabIndex = 4
        ActiveCntlLbl.Text = "Active Control:"
        ' 
        ' ActLbl
        ' 
        ActLbl.AutoSize = True
        ActLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ActLbl.Location = New Point(9, 400)
        ActLbl.Margin = New Padding(2, 0, 2, 0)
        ActLbl.Name = "ActLbl"
        ActLbl.Size = New Size(89, 16)
        ActLbl.TabIndex = 5
        ActLbl.Text = "Control Empty"
        ' 
        ' ServerTxBx
        ' 
        ServerTxBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ServerTxBx.Location = New Point(9, 180)
        ServerTxBx.Margin = New Padding(2)
        ServerTxBx.Name = "ServerTxBx"
        ServerTxBx.Size = New Size(613, 23)
        ServerTxBx.TabIndex = 6
        ServerTxBx.Text = "MQTT Cloud Server Host Address or  ProcessView Server IP Address"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label1.Location = New Point(9, 152)
        Label1.Margin = New Padding(2, 0, 2, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(243, 16)
        Label1.TabIndex = 7
        Label1.Text = "Broker/Server URL Address or IP address:"
        ' 
        ' PortLbl
        ' 
        PortLbl.AutoSize = True
        PortLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PortLbl.Location = New Point(439, 78)
        PortLbl.Margin = New Padding(2, 0, 2, 0)
        PortLbl.Name = "PortLbl"
        PortLbl.Size = New Size(107, 16)
        PortLbl.TabIndex = 8
        PortLbl.Text = "Server Port Used:"
        ' 
        ' PortTxBx
        ' 
        PortTxBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PortTxBx.Location = New Point(442, 99)
        PortTxBx.Margin = New Padding(2)
        PortTxBx.Name = "PortTxBx"
        PortTxBx.Size = New Size(103, 23)
        PortTxBx.TabIndex = 9
        PortTxBx.Text = "1883"
        ' 
        ' UserTxBx
        ' 
        UserTxBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UserTxBx.Location = New Point(78, 13)
        UserTxBx.Margin = New Padding(2)
        UserTxBx.Name = "UserTxBx"
        UserTxBx.ScrollBars = ScrollBars.Both
        UserTxBx.Size = New Size(544, 23)
        UserTxBx.TabIndex = 11
        ' 
        ' UserLbl
        ' 
        UserLbl.AutoSize = True
        UserLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UserLbl.Location = New Point(7, 16)
        UserLbl.Margin = New Padding(2, 0, 2, 0)
        UserLbl.Name = "UserLbl"
        UserLbl.Size = New Size(68, 16)
        UserLbl.TabIndex = 10
        UserLbl.Text = "Username:"
        ' 
        ' PasswordTxBx
        ' 
        PasswordTxBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PasswordTxBx.Location = New Point(78, 70)
        PasswordTxBx.Margin = New Padding(2)
        PasswordTxBx.Name = "PasswordTxBx"
        PasswordTxBx.Size = New Size(229, 23)
        PasswordTxBx.TabIndex = 13
        PasswordTxBx.UseSystemPasswordChar = True
        ' 
        ' PasswordLbl
        ' 
        PasswordLbl.AutoSize = True
        PasswordLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PasswordLbl.Location = New Point(12, 74)
        PasswordLbl.Margin = New Padding(2, 0, 2, 0)
        PasswordLbl.Name = "PasswordLbl"
        PasswordLbl.Size = New Size(64, 16)
        PasswordLbl.TabIndex = 12
        PasswordLbl.Text = "Password:"
        ' 
        ' TestBtn
        ' 
        TestBtn.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        TestBtn.Location = New Point(375, 264)
        TestBtn.Name = "TestBtn"
        TestBtn.Size = New Size(110, 65)
        TestBtn.TabIndex = 14
        TestBtn.Text = "Connect" & vbCrLf & "To Server"
        TestBtn.UseVisualStyleBackColor = True
        ' 
        ' InfoLbl
        ' 
        InfoLbl.AutoSize = True
        InfoLbl.BackColor = SystemColors.Info
        InfoLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        InfoLbl.Location = New Point(9, 215)
        InfoLbl.Name = "InfoLbl"
        InfoLbl.Size = New Size(201, 150)
        InfoLbl.TabIndex = 15
        InfoLbl.Text = "Example: MQTT Cloud Services" & vbCrLf & vbCrLf & "emqx.com Host Address:" & vbCrLf & "mybroker.emqx.example " & vbCrLf & vbCrLf & "flespi.com Host Address:  " & vbCrLf & "mqtt.flespi.io" & vbCrLf & vbCrLf & "Example ProcessView Server IP Address:" & vbCrLf & "10.0.0. 45"
        ' 
        ' ShowPWBtn
        ' 
        ShowPWBtn.BackgroundImage = CType(resources.GetObject("ShowPWBtn.BackgroundImage"), Image)
        ShowPWBtn.BackgroundImageLayout = ImageLayout.Center
        ShowPWBtn.Location = New Point(320, 45)
        ShowPWBtn.Name = "ShowPWBtn"
        ShowPWBtn.Size = New Size(70, 81)
        ShowPWBtn.TabIndex = 16
        ShowPWBtn.UseVisualStyleBackColor = True
        ' 
        ' ClientIDLbl
        ' 
        ClientIDLbl.AutoSize = True
        ClientIDLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ClientIDLbl.Location = New Point(379, 367)
        ClientIDLbl.Margin = New Padding(2, 0, 2, 0)
        ClientIDLbl.Name = "ClientIDLbl"
        ClientIDLbl.Size = New Size(64, 16)
        ClientIDLbl.TabIndex = 17
        ClientIDLbl.Text = "ClientID#:"
        ' 
        ' DisconnectBtn
        ' 
        DisconnectBtn.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DisconnectBtn.Location = New Point(512, 264)
        DisconnectBtn.Name = "DisconnectBtn"
        DisconnectBtn.Size = New Size(110, 65)
        DisconnectBtn.TabIndex = 18
        DisconnectBtn.Text = "Disconnect from  Server"
        DisconnectBtn.UseVisualStyleBackColor = True
        ' 
        ' EnableCkBx
        ' 
        EnableCkBx.AutoSize = True
        EnableCkBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EnableCkBx.Location = New Point(383, 233)
        EnableCkBx.Margin = New Padding(2)
        EnableCkBx.Name = "EnableCkBx"
        EnableCkBx.Size = New Size(194, 20)
        EnableCkBx.TabIndex = 19
        EnableCkBx.Text = "Enable MQTT Client at Startup"
        EnableCkBx.UseVisualStyleBackColor = True
        ' 
        ' MqttSetup
        ' 
        AutoScaleDimensions = New SizeF(6F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(634, 422)
        Controls.Add(EnableCkBx)
        Controls.Add(DisconnectBtn)
        Controls.Add(ClientIDLbl)
        Controls.Add(ShowPWBtn)
        Controls.Add(InfoLbl)
        Controls.Add(TestBtn)
        Controls.Add(PasswordTxBx)
        Controls.Add(PasswordLbl)
        Controls.Add(UserTxBx)
        Controls.Add(UserLbl)
        Controls.Add(PortTxBx)
        Controls.Add(PortLbl)
        Controls.Add(Label1)
        Controls.Add(ServerTxBx)
        Controls.Add(ActLbl)
        Controls.Add(ActiveCntlLbl)
        Controls.Add(ComLbl)
        Controls.Add(ComStatusLbl)
        Controls.Add(ReturnBtn)
        Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Margin = New Padding(2)
        Name = "MqttSetup"
        Text = "ProcessView Client Setup"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents ReturnBtn As Button
    Friend WithEvents ComStatusLbl As Label
    Friend WithEvents ComLbl As Label
    Friend WithEvents ActiveCntlLbl As Label
    Friend WithEvents ActLbl As Label
    Friend WithEvents ServerTxBx As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents PortLbl As Label
    Friend WithEvents PortTxBx As TextBox
    Friend WithEvents UserTxBx As TextBox
    Friend WithEvents UserLbl As Label
    Friend WithEvents PasswordTxBx As TextBox
    Friend WithEvents PasswordLbl As Label
    Friend WithEvents TestBtn As Button
    Friend WithEvents InfoLbl As Label
    Friend WithEvents ShowPWBtn As Button
    Friend WithEvents ClientIDLbl As Label
    Friend WithEvents DisconnectBtn As Button
    Friend WithEvents EnableCkBx As CheckBox
End Class
