Namespace DalbeTra.Api.Gui
Partial Class DalbeTraControl
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents FormTT As System.Windows.Forms.ToolTip
    Friend WithEvents MainTS As ToolStripQuickAccess
    Friend WithEvents Trig_Grid_FilterCBx As ToolStripButtonBindable
    Friend WithEvents Trig_3D_SelectCbx As ToolStripButtonBindable
    Friend WithEvents FilterStatusBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents MatchWarningPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents IdMatchWarningMessageLlbl As System.Windows.Forms.Label
    Friend WithEvents IdMatchRulesLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents Trig_3D_ReframeCbx As ToolStripButtonBindable
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents IdMatchHelpLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents MainSC As ToggleSplitContainer
    Friend WithEvents HomeMI As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents OpenUrlProject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SourceManagerTS As ToolStripQuickAccess
    Friend WithEvents IdMatchNoMoreWarningLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents AddDataSourceBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents QuickSearchTB As ToolStripSearchBoxCue
    Friend WithEvents SourceManagerTvw As SourceManagerControl
    Friend WithEvents UnhideAllBtn As ToolStripButtonBindable
    Friend WithEvents IsolateBtn As ToolStripButtonBindable
    Friend WithEvents ViewerStatusLbl As ToolStripLabelBindable
    Friend WithEvents FadeUnselectedBtn As ToolStripButtonBindable
    Friend WithEvents ResetAppearancesBtn As ToolStripButtonBindable
    Friend WithEvents IdMatchBtn As ToolStripButtonBindable
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents RefreshDataBtn As ToolStripButtonBindable
    Friend WithEvents ToolStripsTlyt As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents MainSS As ColorMoodStrip
    Friend WithEvents JumpStartLlbl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SaveAllNodesMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenProjectMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GridPnl As System.Windows.Forms.Panel

    Friend WithEvents NewVersionPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents UpdateStatusLbl As System.Windows.Forms.Label
    Friend WithEvents UpdateInstallNowLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents UpdateInstallLaterLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents UpdateAutoInstallSetupLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents UpdateSeparatorLbl As System.Windows.Forms.Label
    Friend WithEvents WhatsNewLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents NewVersionPnlContainer As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents NewVersionCloseBtn As HoverButton
    Friend WithEvents UpdatePB As System.Windows.Forms.PictureBox
    Friend WithEvents UpdateDetailsLbl As System.Windows.Forms.Label
End Class
End Namespace
