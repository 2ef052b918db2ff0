Partial Class MainStartup
    Inherits System.Windows.Forms.Form

    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents TopMenuStrip As MenuStrip
    Friend WithEvents FileMenuItem As ToolStripMenuItem
    Friend WithEvents SettingsMenuItem As ToolStripMenuItem
    Friend WithEvents AddWELVIMEXMenuItem As ToolStripMenuItem
    Friend WithEvents EmailMenuItem As ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RegistrationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ProgramTimer As Timer
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents EditWELVIMEXMenuItem As ToolStripMenuItem
    Friend WithEvents LoginToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LoginMenuItem1 As ToolStripMenuItem
    Friend WithEvents SecurityMenuItem As ToolStripMenuItem
    Friend WithEvents RemoveWELVIMEXMenuItem As ToolStripMenuItem
    Friend WithEvents AddNewF4MenuItem As ToolStripMenuItem
    Friend WithEvents CommsMenuItem As ToolStripMenuItem
    Friend WithEvents LabelsMenuItem As ToolStripMenuItem
    Friend WithEvents LogoutMenuItem As ToolStripMenuItem
    Friend WithEvents UserLoginLbl As ToolStripStatusLabel
    Friend WithEvents ComStatusLbl13 As ToolStripStatusLabel
    Friend WithEvents ComStatusLbl1 As ToolStripStatusLabel
    Friend WithEvents ComStatusLbl2 As ToolStripStatusLabel
    Friend WithEvents ComStatusLbl3 As ToolStripStatusLabel
    Friend WithEvents ComStatusLbl4 As ToolStripStatusLabel
    Friend WithEvents ComStatusLbl5 As ToolStripStatusLabel
    Friend WithEvents ComStatusLbl6 As ToolStripStatusLabel
    Friend WithEvents ComStatusLbl7 As ToolStripStatusLabel
    Friend WithEvents ComStatusLbl8 As ToolStripStatusLabel
    Friend WithEvents ComStatusLbl9 As ToolStripStatusLabel
    Friend WithEvents ComStatusLbl10 As ToolStripStatusLabel
    Friend WithEvents ComStatusLbl11 As ToolStripStatusLabel
    Friend WithEvents ComStatusLbl12 As ToolStripStatusLabel
    Friend WithEvents ComLabel As ToolStripStatusLabel
    Friend WithEvents ProgressBarLabel1 As ToolStripStatusLabel
    Friend WithEvents DataViewProgressBar1 As ToolStripProgressBar
    Friend WithEvents NetworkTab As TabPage
    Friend WithEvents AxMbaxp13 As AxMBAXPLib.AxMbaxp
    Friend WithEvents RefreshBtn As Button
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents AxMbaxp3 As AxMBAXPLib.AxMbaxp
    Friend WithEvents AxMbaxp2 As AxMBAXPLib.AxMbaxp
    Friend WithEvents AxMbaxp1 As AxMBAXPLib.AxMbaxp
    Private Control As Control1
End Class
