Partial Class MainStartup
    Inherits System.Windows.Forms.Form

    Friend WithEvents AxMbaxp34 As AxMBAXPLib.AxMbaxp
    Friend WithEvents AxMbaxp33 As AxMBAXPLib.AxMbaxp
    Friend WithEvents AxMbaxp32 As AxMBAXPLib.AxMbaxp
    Friend WithEvents AxMbaxp31 As AxMBAXPLib.AxMbaxp
    Friend WithEvents AxMbaxp30 As AxMBAXPLib.AxMbaxp
    Friend WithEvents AxMbaxp29 As AxMBAXPLib.AxMbaxp
    Friend WithEvents AxMbaxp28 As AxMBAXPLib.AxMbaxp
    Friend WithEvents AxMbaxp27 As AxMBAXPLib.AxMbaxp
    Friend WithEvents AxMbaxp26 As AxMBAXPLib.AxMbaxp
    Friend WithEvents AxMbaxp25 As AxMBAXPLib.AxMbaxp
    Friend WithEvents AxMbaxp24 As AxMBAXPLib.AxMbaxp
    Friend WithEvents AxMbaxp23 As AxMBAXPLib.AxMbaxp
    Friend WithEvents AxMbaxp22 As AxMBAXPLib.AxMbaxp
    Friend WithEvents AxMbaxp21 As AxMBAXPLib.AxMbaxp
    Friend WithEvents AxMbaxp20 As AxMBAXPLib.AxMbaxp
    Friend WithEvents AxMbaxp19 As AxMBAXPLib.AxMbaxp
    Friend WithEvents AxMbaxp18 As AxMBAXPLib.AxMbaxp
    Friend WithEvents AxMbaxp17 As AxMBAXPLib.AxMbaxp
    Friend WithEvents AxMbaxp16 As AxMBAXPLib.AxMbaxp
    Friend WithEvents AxMbaxp15 As AxMBAXPLib.AxMbaxp
    Friend WithEvents AxMbaxp14 As AxMBAXPLib.AxMbaxp
    Friend WithEvents WebServerMenuItem As ToolStripMenuItem
    Friend WithEvents WebGridView2 As DataGridView
    Friend WithEvents ControllerName As DataGridViewTextBoxColumn
    Friend WithEvents SP1 As DataGridViewTextBoxColumn
    Friend WithEvents TSP1 As DataGridViewTextBoxColumn
    Friend WithEvents PV1 As DataGridViewTextBoxColumn
    Friend WithEvents SP2 As DataGridViewTextBoxColumn
    Friend WithEvents TSP2 As DataGridViewTextBoxColumn
    Friend WithEvents PV2 As DataGridViewTextBoxColumn
    Friend WithEvents PV3 As DataGridViewTextBoxColumn
    Friend WithEvents ComStatusLbl14 As ToolStripStatusLabel
    Friend WithEvents ComStatusLbl15 As ToolStripStatusLabel
    Friend WithEvents ComStatusLbl16 As ToolStripStatusLabel
    Friend WithEvents ComStatusLbl17 As ToolStripStatusLabel
    Friend WithEvents ComStatusLbl18 As ToolStripStatusLabel
    Friend WithEvents ComStatusLbl19 As ToolStripStatusLabel

End Class
