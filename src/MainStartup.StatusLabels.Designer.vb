Partial Class MainStartup
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComStatusLbl20 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ComStatusLbl21 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ComStatusLbl22 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ComStatusLbl23 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ComStatusLbl24 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ComStatusLbl25 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents AxMbaxpRUI1 As AxMBAXPLib.AxMbaxp
    Friend WithEvents QualityControlMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewAuditTrailMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportAuditTrailMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddNewD4TOnlineMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditD4TConfigurationMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SystemInformationMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PublishTimer As System.Windows.Forms.Timer
    Friend WithEvents ServerOnPxBx As System.Windows.Forms.PictureBox
    Friend WithEvents ServerOffPxBx As System.Windows.Forms.PictureBox
    Friend WithEvents MQTTStatusLbl As System.Windows.Forms.Label
    Friend WithEvents VersionToolStripLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents FastTimer As System.Windows.Forms.Timer
    Friend WithEvents RemotePCMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainTab As System.Windows.Forms.TabControl
    Friend WithEvents ToolStripStatusLabel19 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel18 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel23 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel22 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel21 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel20 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel9 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel27 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel26 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel25 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel24 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel8 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel17 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel16 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel15 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel14 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel13 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel12 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel11 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel10 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel7 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel6 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents DisplayScalingMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddNewMCT4OnlineMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnToggleTheme As System.Windows.Forms.Button
    Friend WithEvents databaselook As System.Windows.Forms.Button
    Friend WithEvents btnDiagnostic As System.Windows.Forms.Button

End Class
