Namespace DalbeTra.Api.Gui
Partial Class DalbeTraControl
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents UpdateDownloadBgLlbl As System.Windows.Forms.LinkLabel

    Friend WithEvents UpdateRetryDownloadLlbl As System.Windows.Forms.LinkLabel

    Friend WithEvents UpdateRetryCheckLlbl As System.Windows.Forms.LinkLabel

    Friend WithEvents UpdateIgnoreLlbl As System.Windows.Forms.LinkLabel

    Friend WithEvents UpdateCancelLlbl As System.Windows.Forms.LinkLabel

    Friend WithEvents FlowBreakerLbl As Label
    Friend WithEvents NewProjectMI As ToolStripMenuItem
    Friend WithEvents RecentProjectsMI As ToolStripMenuItem
    Friend WithEvents SaveActiveProjectMI As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator
    Friend WithEvents LicenceWarningPnl As FlowLayoutPanel
    Friend WithEvents LicenceExpiryWarningLbl As Label
    Friend WithEvents CheckLicenceLbl As LinkLabel
    Friend WithEvents Label5 As Label
    Friend WithEvents OrderLicenceLbl As LinkLabel
    Friend WithEvents CloseLicenceWarningLbl As LinkLabel
    Friend WithEvents HelpMI As ToolStripMenuItem
    Friend WithEvents LicenceBtn As ToolStripMenuItem
    Friend WithEvents CheckUpdateBtn As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents AboutMI As ToolStripMenuItem
    Friend WithEvents MainFB As FilterBanner
    Friend WithEvents DataPanel As Panel
    Friend WithEvents MainCanvas As Canvas
    Friend WithEvents EmptyBoardPnl As TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents Label4 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents EditBoardBtn As HoverButton
    Friend WithEvents CanvasEditBanner As TableLayoutPanel
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents OptionsBtn As ToolStripMenuItemBindable
    Friend WithEvents MessagesTab As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents MainFBHost As Panel
    Friend WithEvents EditRelationsBtn As Button
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents IdMatchSeparator As ToolStripSeparator
    Friend WithEvents ViewerStatusSeparator As ToolStripSeparator
    Friend WithEvents Trig_3D_IsolateCbx As ToolStripButtonBindable
    Friend WithEvents MatchWarningPnlContainer As TableLayoutPanel
    Friend WithEvents IdMatchDismissBtn As HoverButton
    Friend WithEvents LicenceWarningPnlContainer As TableLayoutPanel
    Friend WithEvents CloseLicenceWarningBtn As HoverButton
    Friend WithEvents TreeSearchTB As TextBoxCue
    Friend WithEvents TreeSearchPnl As TableLayoutPanel
    Friend WithEvents CloseSearchPnlBtn As HoverButton
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToggleCanvasEditBtn As Button
    Friend WithEvents CanvasPnl As SplitContainer
End Class
End Namespace
