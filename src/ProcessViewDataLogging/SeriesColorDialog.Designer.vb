Namespace ProcessViewDataLogging
Partial Class SeriesColorDialog
    Inherits System.Windows.Forms.Form

    Private mainPanel As Panel
    Private btnOK As Button
    Private btnCancel As Button
    Private btnResetAll As Button
    Private lblInstructions As Label
    Private WithEvents nudLineThickness As NumericUpDown
    Private lblLineThickness As Label

    Private Sub InitializeComponent()
        Me.Text = "Series Color Settings"
        Me.Size = New Size(500, 600)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False

        ' Instructions label
        lblInstructions = New Windows.Forms.Label() With {
            .Text = "Click any color box to change that series color:",
            .Location = New System.Drawing.Point(10, 10),
            .Size = New System.Drawing.Size(460, 20),
            .Font = New System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Bold)
        }

        ' Main scrollable panel
        mainPanel = New Windows.Forms.Panel() With {
            .Location = New System.Drawing.Point(10, 40),
            .Size = New System.Drawing.Size(465, 440),
            .AutoScroll = True,
            .BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        }

        ' Line thickness control
        Me.lblLineThickness = New Windows.Forms.Label() With {
            .Text = "Line Thickness (all series):",
            .Location = New System.Drawing.Point(10, 490),
            .Size = New System.Drawing.Size(180, 20),
            .Font = New System.Drawing.Font("Arial", 9)
        }

        Me.nudLineThickness = New NumericUpDown() With {
            .Location = New System.Drawing.Point(195, 488),
            .Size = New System.Drawing.Size(60, 22),
            .Minimum = 1,
            .Maximum = 10,
            .Value = currentLineThickness,
            .DecimalPlaces = 0
        }
        AddHandler nudLineThickness.ValueChanged, AddressOf nudLineThickness_ValueChanged

        ' Buttons
        Me.btnResetAll = New Windows.Forms.Button() With {
            .Text = "Reset All to Defaults",
            .Location = New System.Drawing.Point(10, 530),
            .Size = New System.Drawing.Size(140, 30)
        }
        AddHandler btnResetAll.Click, AddressOf btnResetAll_Click

        Me.btnOK = New Windows.Forms.Button() With {
            .Text = "OK",
            .Location = New System.Drawing.Point(280, 530),
            .Size = New System.Drawing.Size(90, 30),
            .DialogResult = Windows.Forms.DialogResult.OK
        }

        Me.btnCancel = New Windows.Forms.Button() With {
            .Text = "Cancel",
            .Location = New System.Drawing.Point(380, 530),
            .Size = New System.Drawing.Size(90, 30),
            .DialogResult = Windows.Forms.DialogResult.Cancel
        }

        ' Add controls to form
        Me.Controls.AddRange({lblInstructions, mainPanel, lblLineThickness, nudLineThickness, btnResetAll, btnOK, btnCancel})

        ' Set form button defaults
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub
End Class
End Namespace
