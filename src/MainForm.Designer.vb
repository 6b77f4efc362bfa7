Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Public WithEvents mnuViewMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewSL As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEquiv As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPurchase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRegister As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuManual As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSepH1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuWebsite As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDnldUpdate As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMoreRecipes As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
End Class
