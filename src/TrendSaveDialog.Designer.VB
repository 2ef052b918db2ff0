Partial Class TrendSaveDialog
    Inherits System.Windows.Forms.Form

    Private lblPrompt As System.Windows.Forms.Label
    Private lblName As System.Windows.Forms.Label
    Private txtTrendName As System.Windows.Forms.TextBox
    Private lblDuration As System.Windows.Forms.Label
    Private lblRecordCount As System.Windows.Forms.Label
    Private btnSave As System.Windows.Forms.Button
    Private btnDiscard As System.Windows.Forms.Button

    Private Sub InitializeControls()
        Me.SuspendLayout()

        ' Form properties
        Me.Text = "Save Trend Session?"
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New System.Drawing.Size(420, 210)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)

        ' Prompt label
        lblPrompt = New System.Windows.Forms.Label() With {
            .Text = "The charting session has stopped." & vbCrLf & "Would you like to save this trend data?",
            .Location = New System.Drawing.Point(16, 14),
            .Size = New System.Drawing.Size(388, 38),
            .AutoSize = False
        }
        Me.Controls.Add(lblPrompt)

        ' Name label
        lblName = New System.Windows.Forms.Label() With {
            .Text = "Trend Name:",
            .Location = New System.Drawing.Point(16, 62),
            .AutoSize = True
        }
        Me.Controls.Add(lblName)

        ' Name textbox
        txtTrendName = New System.Windows.Forms.TextBox() With {
            .Location = New System.Drawing.Point(16, 82),
            .Size = New System.Drawing.Size(388, 23),
            .MaxLength = 200
        }
        Me.Controls.Add(txtTrendName)

        ' Duration label (shown when a duration is supplied)
        lblDuration = New System.Windows.Forms.Label() With {
            .Text = "",
            .Location = New System.Drawing.Point(16, 114),
            .AutoSize = True,
            .ForeColor = System.Drawing.Color.DimGray,
            .Visible = False
        }
        Me.Controls.Add(lblDuration)

        ' Record count label (shown when a record count is supplied)
        lblRecordCount = New System.Windows.Forms.Label() With {
            .Text = "",
            .Location = New System.Drawing.Point(220, 114),
            .AutoSize = True,
            .ForeColor = System.Drawing.Color.DimGray,
            .Visible = False
        }
        Me.Controls.Add(lblRecordCount)

        ' Save button
        btnSave = New System.Windows.Forms.Button() With {
            .Text = "Save",
            .DialogResult = System.Windows.Forms.DialogResult.Yes,
            .Size = New System.Drawing.Size(110, 34),
            .Location = New System.Drawing.Point(180, 155),
            .BackColor = System.Drawing.Color.FromArgb(0, 120, 212),
            .ForeColor = System.Drawing.Color.White,
            .FlatStyle = System.Windows.Forms.FlatStyle.Flat,
            .Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        }
        btnSave.FlatAppearance.BorderSize = 0
        Me.Controls.Add(btnSave)

        ' Discard button
        btnDiscard = New System.Windows.Forms.Button() With {
            .Text = "Discard",
            .DialogResult = System.Windows.Forms.DialogResult.No,
            .Size = New System.Drawing.Size(110, 34),
            .Location = New System.Drawing.Point(296, 155),
            .FlatStyle = System.Windows.Forms.FlatStyle.Flat
        }
        Me.Controls.Add(btnDiscard)

        Me.AcceptButton = btnSave
        Me.CancelButton = btnDiscard

        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

End Class
