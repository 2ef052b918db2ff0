Partial Class DataLogSetup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DataLogSetup))
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Year"}, -1, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Month"}, -1, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Day"}, -1, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Hours"}, -1, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Minutes"}, -1, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Seconds"}, -1, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Batch ID"}, -1, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Controller Name"}, -1, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Active Profile"}, -1, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Me.UnitsLbl.TabIndex = 479
        Me.UnitsLbl.Text = "Units"
        Me.UnitsLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.UnitsCmboBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsCmboBx.FormattingEnabled = True
        Me.UnitsCmboBx.Items.AddRange(New Object() {"Sec", "Min", "Hour"})
        Me.UnitsCmboBx.Location = New System.Drawing.Point(158, 36)
        Me.UnitsCmboBx.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UnitsCmboBx.Name = "UnitsCmboBx"
        Me.UnitsCmboBx.Size = New System.Drawing.Size(80, 29)
        Me.UnitsCmboBx.TabIndex = 480
        Me.UserNameCkBx.AutoSize = True
        Me.UserNameCkBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserNameCkBx.Location = New System.Drawing.Point(7, 95)
        Me.UserNameCkBx.Name = "UserNameCkBx"
        Me.UserNameCkBx.Size = New System.Drawing.Size(123, 20)
        Me.UserNameCkBx.TabIndex = 478
        Me.UserNameCkBx.Text = "Login User Name"
        Me.UserNameCkBx.UseVisualStyleBackColor = True
        '
        'LogFileName
        '
        Me.LogFileName.BackColor = System.Drawing.SystemColors.Control
        Me.LogFileName.Controls.Add(Me.FileNameGrpBx)
        Me.LogFileName.Controls.Add(Me.SecureGpBx)
        Me.LogFileName.Controls.Add(Me.BackupFileLbl)
        Me.LogFileName.Controls.Add(Me.Label3)
        Me.LogFileName.Controls.Add(Me.chgfilelocationbtn)
        Me.LogFileName.Controls.Add(Me.FileLocationBtn)
        Me.LogFileName.Controls.Add(Me.DataLogPathLbl)
        Me.LogFileName.Controls.Add(Me.Label1)
        Me.LogFileName.Controls.Add(Me.BackupCkBx)
        Me.LogFileName.Controls.Add(Me.FileLbl)
        Me.LogFileName.Location = New System.Drawing.Point(4, 24)
        Me.LogFileName.Name = "LogFileName"
        Me.LogFileName.Padding = New System.Windows.Forms.Padding(3)
        Me.LogFileName.Size = New System.Drawing.Size(1343, 669)
        Me.LogFileName.TabIndex = 1
        Me.LogFileName.Text = "Log File Name/Location"
        '
        'FileNameGrpBx
        '
        Me.FileNameGrpBx.Controls.Add(Me.DownBtn)
        Me.FileNameGrpBx.Controls.Add(Me.ListLbl)
        Me.FileNameGrpBx.Controls.Add(Me.UpBtn)
        Me.FileNameGrpBx.Controls.Add(Me.ExampleLbl)
        Me.FileNameGrpBx.Controls.Add(Me.FileListView)
        Me.FileNameGrpBx.Controls.Add(Me.DateLbl)
        Me.FileNameGrpBx.Controls.Add(Me.PromptUserCkBx)
        Me.FileNameGrpBx.Controls.Add(Me.UserValueTxBx)
        Me.FileNameGrpBx.Controls.Add(Me.UserValueChkbx)
        Me.FileNameGrpBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileNameGrpBx.Location = New System.Drawing.Point(680, 26)
        Me.FileNameGrpBx.Name = "FileNameGrpBx"
        Me.FileNameGrpBx.Size = New System.Drawing.Size(657, 563)
        Me.FileNameGrpBx.TabIndex = 481
        Me.FileNameGrpBx.TabStop = False
        Me.FileNameGrpBx.Text = "File Name Format"
        '
        'DownBtn
        '
        Me.DownBtn.BackgroundImage = CType(resources.GetObject("DownBtn.BackgroundImage"), System.Drawing.Image)
        Me.DownBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.DownBtn.Location = New System.Drawing.Point(541, 230)
        Me.DownBtn.Margin = New System.Windows.Forms.Padding(4)
        Me.DownBtn.Name = "DownBtn"
        Me.DownBtn.Size = New System.Drawing.Size(87, 85)
        Me.DownBtn.TabIndex = 484
        Me.DownBtn.UseVisualStyleBackColor = True
        '
        'ListLbl
        '
        Me.ListLbl.AutoSize = True
        Me.ListLbl.BackColor = System.Drawing.SystemColors.Info
        Me.ListLbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListLbl.Location = New System.Drawing.Point(53, 123)
        Me.ListLbl.Name = "ListLbl"
        Me.ListLbl.Size = New System.Drawing.Size(206, 130)
        Me.ListLbl.TabIndex = 6
        Me.ListLbl.Text = resources.GetString("ListLbl.Text")
        '
        'UpBtn
        '
        Me.UpBtn.BackgroundImage = CType(resources.GetObject("UpBtn.BackgroundImage"), System.Drawing.Image)
        Me.UpBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.UpBtn.Location = New System.Drawing.Point(541, 133)
        Me.UpBtn.Margin = New System.Windows.Forms.Padding(4)
        Me.UpBtn.Name = "UpBtn"
        Me.UpBtn.Size = New System.Drawing.Size(87, 85)
        Me.UpBtn.TabIndex = 483
        Me.UpBtn.UseVisualStyleBackColor = True
        '
        'ExampleLbl
        '
        Me.ExampleLbl.AutoSize = True
        Me.ExampleLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExampleLbl.Location = New System.Drawing.Point(92, 32)
        Me.ExampleLbl.Name = "ExampleLbl"
        Me.ExampleLbl.Size = New System.Drawing.Size(131, 16)
        Me.ExampleLbl.TabIndex = 4
        Me.ExampleLbl.Text = "Example Data Log File:"
        '
        'FileListView
        '
        Me.FileListView.CheckBoxes = True
        Me.FileListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.FileListView.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileListView.HideSelection = False
        ListViewItem1.Checked = True
        ListViewItem1.StateImageIndex = 1
        ListViewItem2.Checked = True
        ListViewItem2.StateImageIndex = 1
        ListViewItem3.Checked = True
        ListViewItem3.StateImageIndex = 1
        ListViewItem4.Checked = True
        ListViewItem4.StateImageIndex = 1
        ListViewItem5.Checked = True
        ListViewItem5.StateImageIndex = 1
        ListViewItem6.Checked = True
        ListViewItem6.StateImageIndex = 1
        ListViewItem7.StateImageIndex = 0
        ListViewItem8.Checked = True
        ListViewItem8.StateImageIndex = 1
        ListViewItem9.Checked = True
        ListViewItem9.StateImageIndex = 1
        Me.FileListView.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8, ListViewItem9})
        Me.FileListView.Location = New System.Drawing.Point(317, 107)
        Me.FileListView.Margin = New System.Windows.Forms.Padding(4)
        Me.FileListView.MultiSelect = False
        Me.FileListView.Name = "FileListView"
        Me.FileListView.Size = New System.Drawing.Size(216, 273)
        Me.FileListView.TabIndex = 482
        Me.FileListView.TabStop = False
        Me.FileListView.UseCompatibleStateImageBehavior = False
        Me.FileListView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "File Name Items"
        Me.ColumnHeader1.Width = 207
        '
        'DateLbl
        '
        Me.DateLbl.AutoSize = True
        Me.DateLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateLbl.ForeColor = System.Drawing.Color.Black
        Me.DateLbl.Location = New System.Drawing.Point(92, 68)
        Me.DateLbl.Name = "DateLbl"
        Me.DateLbl.Size = New System.Drawing.Size(241, 16)
        Me.DateLbl.TabIndex = 3
        Me.DateLbl.Text = "Monday, January 1st,  2020 101010 Oven 2"
        '
        'PromptUserCkBx
        '
        Me.PromptUserCkBx.AutoSize = True
        Me.PromptUserCkBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PromptUserCkBx.Location = New System.Drawing.Point(72, 496)
        Me.PromptUserCkBx.Name = "PromptUserCkBx"
        Me.PromptUserCkBx.Size = New System.Drawing.Size(244, 36)
        Me.PromptUserCkBx.TabIndex = 2
        Me.PromptUserCkBx.Text = "Prompt user for text to append to the file " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "after the profile has started by the user"
        Me.PromptUserCkBx.UseVisualStyleBackColor = True
        '
        'UserValueTxBx
        '
        Me.UserValueTxBx.Location = New System.Drawing.Point(72, 441)
        Me.UserValueTxBx.Name = "UserValueTxBx"
        Me.UserValueTxBx.Size = New System.Drawing.Size(497, 23)
        Me.UserValueTxBx.TabIndex = 1
        '
        'UserValueChkbx
        '
        Me.UserValueChkbx.AutoSize = True
        Me.UserValueChkbx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserValueChkbx.Location = New System.Drawing.Point(72, 414)
        Me.UserValueChkbx.Name = "UserValueChkbx"
        Me.UserValueChkbx.Size = New System.Drawing.Size(264, 20)
        Me.UserValueChkbx.TabIndex = 0
        Me.UserValueChkbx.Text = "Append user supplied text below to file name"
        Me.UserValueChkbx.UseVisualStyleBackColor = True
        '
        'SecureGpBx
        '
        Me.SecureGpBx.Controls.Add(Me.PermissionCkBx)
        Me.SecureGpBx.Controls.Add(Me.EncryptCkBx)
        Me.SecureGpBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SecureGpBx.Location = New System.Drawing.Point(39, 333)
        Me.SecureGpBx.Name = "SecureGpBx"
        Me.SecureGpBx.Size = New System.Drawing.Size(279, 203)
        Me.SecureGpBx.TabIndex = 480
        Me.SecureGpBx.TabStop = False
        Me.SecureGpBx.Text = "File Security"
        '
        'PermissionCkBx
        '
        Me.PermissionCkBx.AutoSize = True
        Me.PermissionCkBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PermissionCkBx.Location = New System.Drawing.Point(19, 84)
        Me.PermissionCkBx.Name = "PermissionCkBx"
        Me.PermissionCkBx.Size = New System.Drawing.Size(177, 36)
        Me.PermissionCkBx.TabIndex = 6
        Me.PermissionCkBx.Text = "Set File Permissions to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Delete only by Administrator"
        Me.PermissionCkBx.UseVisualStyleBackColor = True
        '
        'EncryptCkBx
        '
        Me.EncryptCkBx.AutoSize = True
        Me.EncryptCkBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EncryptCkBx.Location = New System.Drawing.Point(19, 28)
        Me.EncryptCkBx.Name = "EncryptCkBx"
        Me.EncryptCkBx.Size = New System.Drawing.Size(138, 20)
        Me.EncryptCkBx.TabIndex = 5
        Me.EncryptCkBx.Text = "Encrypt Data Log File"
        Me.EncryptCkBx.UseVisualStyleBackColor = True
        '
        'BackupFileLbl
        '
        Me.BackupFileLbl.AutoSize = True
        Me.BackupFileLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BackupFileLbl.Location = New System.Drawing.Point(284, 188)
        Me.BackupFileLbl.Name = "BackupFileLbl"
        Me.BackupFileLbl.Size = New System.Drawing.Size(55, 16)
        Me.BackupFileLbl.TabIndex = 479
        Me.BackupFileLbl.Text = "File Path"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(51, 188)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(176, 16)
        Me.Label3.TabIndex = 478
        Me.Label3.Text = "Backup Data Log File Location:"
        '
        'chgfilelocationbtn
        '
        Me.chgfilelocationbtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chgfilelocationbtn.Location = New System.Drawing.Point(71, 221)
        Me.chgfilelocationbtn.Name = "chgfilelocationbtn"
        Me.chgfilelocationbtn.Size = New System.Drawing.Size(152, 76)
        Me.chgfilelocationbtn.TabIndex = 477
        Me.chgfilelocationbtn.Text = "Change File" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Backup " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Location"
        Me.chgfilelocationbtn.UseVisualStyleBackColor = True
        '
        'FileLocationBtn
        '
        Me.FileLocationBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileLocationBtn.Location = New System.Drawing.Point(71, 59)
        Me.FileLocationBtn.Name = "FileLocationBtn"
        Me.FileLocationBtn.Size = New System.Drawing.Size(152, 76)
        Me.FileLocationBtn.TabIndex = 473
        Me.FileLocationBtn.Text = "Change File" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Location"
        Me.FileLocationBtn.UseVisualStyleBackColor = True
        '
        'DataLogPathLbl
        '
        Me.DataLogPathLbl.AutoSize = True
        Me.DataLogPathLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataLogPathLbl.Location = New System.Drawing.Point(210, 26)
        Me.DataLogPathLbl.Name = "DataLogPathLbl"
        Me.DataLogPathLbl.Size = New System.Drawing.Size(55, 16)
        Me.DataLogPathLbl.TabIndex = 474
        Me.DataLogPathLbl.Text = "File Path"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(67, 275)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 15)
        Me.Label1.TabIndex = 476
        '
        'BackupCkBx
        '
        Me.BackupCkBx.AutoSize = True
        Me.BackupCkBx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BackupCkBx.Location = New System.Drawing.Point(54, 159)
        Me.BackupCkBx.Name = "BackupCkBx"
        Me.BackupCkBx.Size = New System.Drawing.Size(229, 19)
        Me.BackupCkBx.TabIndex = 475
        Me.BackupCkBx.Text = "Enable data logging to back up folder"
        Me.BackupCkBx.UseVisualStyleBackColor = True
        '
        'StartStop
        '
        Me.StartStop.BackColor = System.Drawing.Color.Transparent
        Me.StartStop.Controls.Add(Me.BadgeLbl)
        Me.StartStop.Controls.Add(Me.PenColorBtn1)
        Me.StartStop.Controls.Add(Me.DBCkBx)
        Me.StartStop.Controls.Add(Me.PDFProfCkBx)
        Me.StartStop.Controls.Add(Me.PDFPathLbl)
        Me.StartStop.Controls.Add(Me.PDFLbl)
        Me.StartStop.Controls.Add(Me.PDFSaveBtn)
        Me.StartStop.Controls.Add(Me.InfoLbl)
        Me.StartStop.Controls.Add(Me.DateCboBx)
        Me.StartStop.Controls.Add(Me.TodayDateLbl)
        Me.StartStop.Controls.Add(Me.TodayLbl)
        Me.StartStop.Controls.Add(Me.DateFormatLbl)
        Me.StartStop.Controls.Add(Me.PowerOnChkBx)
        Me.StartStop.Controls.Add(Me.FTPChkBx)
        Me.StartStop.Controls.Add(Me.PrintProfCkBx)
        Me.StartStop.Controls.Add(Me.DataLogProfCkBx)
        Me.StartStop.Location = New System.Drawing.Point(4, 24)
        Me.StartStop.Name = "StartStop"
        Me.StartStop.Size = New System.Drawing.Size(1343, 669)
        Me.StartStop.TabIndex = 2
        Me.StartStop.Text = "Start/Stop Automation"
        '
        'BadgeLbl
        '
        Me.BadgeLbl.AutoSize = True
        Me.BadgeLbl.Font = New System.Drawing.Font("Segoe UI Variable Text", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BadgeLbl.Location = New System.Drawing.Point(441, 254)
        Me.BadgeLbl.Name = "BadgeLbl"
        Me.BadgeLbl.Size = New System.Drawing.Size(149, 32)
        Me.BadgeLbl.TabIndex = 502
        Me.BadgeLbl.Text = "Color of Badge Added to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "PDF and Print Documents"
        '
        'PenColorBtn1
        '
        Me.PenColorBtn1.BackColor = System.Drawing.Color.Transparent
        Me.PenColorBtn1.Location = New System.Drawing.Point(598, 254)
        Me.PenColorBtn1.Margin = New System.Windows.Forms.Padding(5)
        Me.PenColorBtn1.Name = "PenColorBtn1"
        Me.PenColorBtn1.Size = New System.Drawing.Size(41, 41)
        Me.PenColorBtn1.TabIndex = 501
        Me.PenColorBtn1.UseVisualStyleBackColor = False
        '
        'DBCkBx
        '
        Me.DBCkBx.AutoSize = True
        Me.DBCkBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DBCkBx.Location = New System.Drawing.Point(94, 521)
        Me.DBCkBx.Name = "DBCkBx"
        Me.DBCkBx.Size = New System.Drawing.Size(165, 52)
        Me.DBCkBx.TabIndex = 500
        Me.DBCkBx.Text = "Send Data File to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SQL Server or Cloud" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Datbase at End of Profile"
        Me.DBCkBx.UseVisualStyleBackColor = True
        '
        'PDFProfCkBx
        '
        Me.PDFProfCkBx.AutoSize = True
        Me.PDFProfCkBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PDFProfCkBx.Location = New System.Drawing.Point(94, 233)
        Me.PDFProfCkBx.Name = "PDFProfCkBx"
        Me.PDFProfCkBx.Size = New System.Drawing.Size(158, 36)
        Me.PDFProfCkBx.TabIndex = 499
        Me.PDFProfCkBx.Text = "Save PDF Data Graph at" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "End of Profile"
        Me.PDFProfCkBx.UseVisualStyleBackColor = True
        '
        'PDFPathLbl
        '
        Me.PDFPathLbl.AutoSize = True
        Me.PDFPathLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PDFPathLbl.Location = New System.Drawing.Point(105, 354)
        Me.PDFPathLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PDFPathLbl.Name = "PDFPathLbl"
        Me.PDFPathLbl.Size = New System.Drawing.Size(55, 16)
        Me.PDFPathLbl.TabIndex = 498
        Me.PDFPathLbl.Text = "File Path"
        '
        'PDFLbl
        '
        Me.PDFLbl.AutoSize = True
        Me.PDFLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PDFLbl.Location = New System.Drawing.Point(105, 329)
        Me.PDFLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PDFLbl.Name = "PDFLbl"
        Me.PDFLbl.Size = New System.Drawing.Size(117, 16)
        Me.PDFLbl.TabIndex = 496
        Me.PDFLbl.Text = "Saved File Location:"
        '
        'PDFSaveBtn
        '
        Me.PDFSaveBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PDFSaveBtn.Location = New System.Drawing.Point(108, 382)
        Me.PDFSaveBtn.Margin = New System.Windows.Forms.Padding(2)
        Me.PDFSaveBtn.Name = "PDFSaveBtn"
        Me.PDFSaveBtn.Size = New System.Drawing.Size(114, 62)
        Me.PDFSaveBtn.TabIndex = 497
        Me.PDFSaveBtn.Text = "Change PDF" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "File Location"
        Me.PDFSaveBtn.UseVisualStyleBackColor = True
        '
        'InfoLbl
        '
        Me.InfoLbl.AutoSize = True
        Me.InfoLbl.BackColor = System.Drawing.SystemColors.Info
        Me.InfoLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLbl.Location = New System.Drawing.Point(441, 165)
        Me.InfoLbl.Name = "InfoLbl"
        Me.InfoLbl.Size = New System.Drawing.Size(144, 45)
        Me.InfoLbl.TabIndex = 495
        Me.InfoLbl.Text = "MM - Month" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "DD -Day of the Month" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "YYYY-Year"
        '
        'DateCboBx
        '
        Me.DateCboBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateCboBx.FormattingEnabled = True
        Me.DateCboBx.Items.AddRange(New Object() {"MM/DD/YYYY", "DD/MM/YYYY", "YYYY/MM/DD"})
        Me.DateCboBx.Location = New System.Drawing.Point(533, 96)
        Me.DateCboBx.Name = "DateCboBx"
        Me.DateCboBx.Size = New System.Drawing.Size(121, 24)
        Me.DateCboBx.TabIndex = 494
        '
        'TodayDateLbl
        '
        Me.TodayDateLbl.AutoSize = True
        Me.TodayDateLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TodayDateLbl.Location = New System.Drawing.Point(530, 135)
        Me.TodayDateLbl.Name = "TodayDateLbl"
        Me.TodayDateLbl.Size = New System.Drawing.Size(82, 16)
        Me.TodayDateLbl.TabIndex = 493
        Me.TodayDateLbl.Text = "XX/XX/XXXX"
        '
        'TodayLbl
        '
        Me.TodayLbl.AutoSize = True
        Me.TodayLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TodayLbl.Location = New System.Drawing.Point(441, 135)
        Me.TodayLbl.Name = "TodayLbl"
        Me.TodayLbl.Size = New System.Drawing.Size(83, 16)
        Me.TodayLbl.TabIndex = 492
        Me.TodayLbl.Text = "Today's Date:"
        '
        'DateFormatLbl
        '
        Me.DateFormatLbl.AutoSize = True
        Me.DateFormatLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateFormatLbl.Location = New System.Drawing.Point(441, 98)
        Me.DateFormatLbl.Name = "DateFormatLbl"
        Me.DateFormatLbl.Size = New System.Drawing.Size(81, 16)
        Me.DateFormatLbl.TabIndex = 491
        Me.DateFormatLbl.Text = "Date Format:"
        '
        'PowerOnChkBx
        '
        Me.PowerOnChkBx.AutoSize = True
        Me.PowerOnChkBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PowerOnChkBx.Location = New System.Drawing.Point(94, 579)
        Me.PowerOnChkBx.Name = "PowerOnChkBx"
        Me.PowerOnChkBx.Size = New System.Drawing.Size(175, 52)
        Me.PowerOnChkBx.TabIndex = 482
        Me.PowerOnChkBx.Text = "On software startup, Start" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Data Logging if Profile " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "is currently running"
        Me.PowerOnChkBx.UseVisualStyleBackColor = True
        '
        'ReturnBtn
        '
        Me.ReturnBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReturnBtn.Location = New System.Drawing.Point(514, 715)
        Me.ReturnBtn.Name = "ReturnBtn"
        Me.ReturnBtn.Size = New System.Drawing.Size(175, 61)
        Me.ReturnBtn.TabIndex = 483
        Me.ReturnBtn.Text = "Save and Exit"
        Me.ReturnBtn.UseVisualStyleBackColor = True
        AddHandler Me.ReturnBtn.Click, AddressOf Me.ReturnBtn_Click
        '
        'Logbtn
        '
        Me.Logbtn.Location = New System.Drawing.Point(757, 727)
        Me.Logbtn.Name = "Logbtn"
        Me.Logbtn.Size = New System.Drawing.Size(109, 49)
        Me.Logbtn.TabIndex = 484
        Me.Logbtn.Text = "Logging Info"
        Me.Logbtn.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(893, 729)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(109, 49)
        Me.Button3.TabIndex = 485
        Me.Button3.Text = "Diagnostics"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'StartBtn
        '
        Me.StartBtn.Location = New System.Drawing.Point(114, 729)
        Me.StartBtn.Name = "StartBtn"
        Me.StartBtn.Size = New System.Drawing.Size(75, 23)
        Me.StartBtn.TabIndex = 486
        Me.StartBtn.Text = "Start"
        Me.StartBtn.UseVisualStyleBackColor = True
        '
        'StopBtn
        '
        Me.StopBtn.Location = New System.Drawing.Point(227, 729)
        Me.StopBtn.Name = "StopBtn"
        Me.StopBtn.Size = New System.Drawing.Size(75, 23)
        Me.StopBtn.TabIndex = 487
        Me.StopBtn.Text = "Stop"
        Me.StopBtn.UseVisualStyleBackColor = True
        '
        'lblSessionStatus
        '
        Me.lblSessionStatus.AutoSize = True
        Me.lblSessionStatus.Location = New System.Drawing.Point(350, 732)
        Me.lblSessionStatus.Name = "lblSessionStatus"
        Me.lblSessionStatus.Size = New System.Drawing.Size(75, 16)
        Me.lblSessionStatus.TabIndex = 488
        Me.lblSessionStatus.Text = "Not Logging"
        '
        'DataLogSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1382, 790)
        Me.Controls.Add(Me.lblSessionStatus)
        Me.Controls.Add(Me.StopBtn)
        Me.Controls.Add(Me.StartBtn)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Logbtn)
        Me.Controls.Add(Me.ReturnBtn)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DataLogSetup"
        Me.Text = "DataLogSetup"
        Me.ControlGrpBx1.ResumeLayout(False)
        Me.ControlGrpBx1.PerformLayout()
        Me.ProfileGrpBx.ResumeLayout(False)
        Me.ProfileGrpBx.PerformLayout()
        Me.LimitGrpBx1.ResumeLayout(False)
        Me.LimitGrpBx1.PerformLayout()
        Me.EventGrpBx.ResumeLayout(False)
        Me.EventGrpBx.PerformLayout()
        Me.AlarmGrpBx1.ResumeLayout(False)
        Me.AlarmGrpBx1.PerformLayout()
        Me.LimitGrpBx2.ResumeLayout(False)
        Me.LimitGrpBx2.PerformLayout()
        Me.ControlGrpBx2.ResumeLayout(False)
        Me.ControlGrpBx2.PerformLayout()
        Me.ControlGrpBx3.ResumeLayout(False)
        Me.ControlGrpBx3.PerformLayout()
        Me.ControlGrpBx4.ResumeLayout(False)
        Me.ControlGrpBx4.PerformLayout()
        Me.MonitorGrpBx.ResumeLayout(False)
        Me.MonitorGrpBx.PerformLayout()
        Me.AlarmGrpBx2.ResumeLayout(False)
        Me.AlarmGrpBx2.PerformLayout()
        Me.AlarmGrpBx3.ResumeLayout(False)
        Me.AlarmGrpBx3.PerformLayout()
        Me.AlarmGrpBx4.ResumeLayout(False)
        Me.AlarmGrpBx4.PerformLayout()
        Me.AnalogGrpBx.ResumeLayout(False)
        Me.AnalogGrpBx.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.DataToLog.ResumeLayout(False)
        Me.DataToLog.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ToleranceGpBx.ResumeLayout(False)
        Me.ToleranceGpBx.PerformLayout()
        Me.D4TGrpBx1.ResumeLayout(False)
        Me.D4TGrpBx1.PerformLayout()
        Me.LogFileName.ResumeLayout(False)
        Me.LogFileName.PerformLayout()
        Me.FileNameGrpBx.ResumeLayout(False)
        Me.FileNameGrpBx.PerformLayout()
        Me.SecureGpBx.ResumeLayout(False)
        Me.SecureGpBx.PerformLayout()
        Me.StartStop.ResumeLayout(False)
        Me.StartStop.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
