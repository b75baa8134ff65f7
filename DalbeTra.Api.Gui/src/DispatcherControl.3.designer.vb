Namespace DalbeTra.Api.Gui
Partial Class DispatcherControl
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents SourceManagerTvw As SourceManagerControl
    Friend WithEvents UnhideAllBtn As ToolStripButtonBindable
    Friend WithEvents IsolateBtn As ToolStripButtonBindable
    Friend WithEvents ViewerStatusLbl As ToolStripLabelBindable
    Friend WithEvents FadeUnselectedBtn As ToolStripButtonBindable
    Friend WithEvents ResetAppearancesBtn As ToolStripButtonBindable
    Friend WithEvents ResetAllBtn As ToolStripButtonBindable
    Friend WithEvents QuickSearchBtn As ToolStripSplitButtonBindable
    Friend WithEvents ClearSearchMI As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents Select3DBtn As ToolStripMenuItemBindable
    Friend WithEvents FilterOrphansBtn As ToolStripMenuItemBindable
    Friend WithEvents FindSameMI As ToolStripMenuItemBindable
    Friend WithEvents SelectSameMI As ToolStripMenuItemBindable
    Friend WithEvents ActionNewMI As ToolStripDropDownButtonBindable
    Friend WithEvents ActionOtherMI As ToolStripDropDownButtonBindable
    Friend WithEvents ActionDeleteMI As ToolStripDropDownButtonBindable
    Friend WithEvents IdMatchBtn As ToolStripButtonBindable
    Friend WithEvents OptionsBtn As ToolStripButtonBindable
    Friend WithEvents FilterListMI As TreeViewSearchComboControlHost
    Friend WithEvents ContainsMI As ToolStripMenuItem
    Friend WithEvents GreaterThanOrEqualToMI As ToolStripMenuItem
    Friend WithEvents LessThanOrEqualToMI As ToolStripMenuItem
    Friend WithEvents ColorFilterBtn As ToolStripButtonBindable
    Friend WithEvents TransferBtn As ToolStripButtonBindable
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents RefreshActiveViewBtn As ToolStripButtonBindable
    Friend WithEvents HelpTS As ToolStripQuickAccess
    Friend WithEvents ToolStripsTlyt As TableLayoutPanel
    Friend WithEvents MainSS As ColorMoodStrip
    Friend WithEvents JumpStartLlbl As ToolStripStatusLabel
    Friend WithEvents TriggerErrorWarningPnl As FlowLayoutPanel
    Friend WithEvents TriggerErrorMessageLlbl As Label
    Friend WithEvents TriggerDismissLlbl As LinkLabel
    Friend WithEvents Label6 As Label
    Friend WithEvents TriggerHelpLlbl As LinkLabel
    Friend WithEvents SourceTreeSC As SplitContainer
    Friend WithEvents BoardsLbx As ListBox
    Friend WithEvents ManageLicenseLlbl As ToolStripStatusLabel
    Friend WithEvents SaveAllNodesMI As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents OpenProjectMI As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents CopyValueMI As ToolStripMenuItem
    Friend WithEvents CopyRowValueMI As ToolStripMenuItem
    Friend WithEvents CopySelectedRowsValuesMI As ToolStripMenuItem
    Friend WithEvents CopyAllValuesMI As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents WithHeadersMI As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents ExportMI As ToolStripMenuItem
    Friend WithEvents DGVMultiLevelHeaders As DataGridViewMultiHeader
End Class
End Namespace
