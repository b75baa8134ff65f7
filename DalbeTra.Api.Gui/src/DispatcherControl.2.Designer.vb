Namespace DalbeTra.Api.Gui
Partial Class DispatcherControl
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents FormTT As System.Windows.Forms.ToolTip
    Friend WithEvents HeaderCM As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CustomFilterMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GreaterThanMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LessThanMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BetweenMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainTS As DalbeTra.Api.Gui.ToolStripQuickAccess
    Friend WithEvents AppearanceSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ActionableSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BottomTS As DalbeTra.Api.Gui.ToolStripQuickAccess
    Friend WithEvents DataStatusLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents GridStatusLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents SeparatorBot1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NewColorFilterHeaderMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Trigger3DCbx As DalbeTra.Api.Gui.ToolStripButtonBindable
    Friend WithEvents TriggerGridCbx As DalbeTra.Api.Gui.ToolStripButtonBindable
    Friend WithEvents FiltersSeparatorMI As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EqualsMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotEqualsMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FilterStatusBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents HideShowMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GridCM As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyOptionsMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnFormulaMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeValueMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClearColumnFiltersMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewCalculatedColumnMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MatchWarningPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents IdMatchWarningMessageLlbl As System.Windows.Forms.Label
    Friend WithEvents IdMatchRulesLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents TriggerReframeCbx As DalbeTra.Api.Gui.ToolStripButtonBindable
    Friend WithEvents MainDGV As DalbeTra.Api.Gui.DalbeTraSearchGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents IdMatchDismissLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents IdMatchHelpLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents ReportingSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MainSC As System.Windows.Forms.SplitContainer
    Friend WithEvents ImportExportMI As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents AddProjectMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SourceManagerBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents SourceManagerTS As DalbeTra.Api.Gui.ToolStripQuickAccess
    Friend WithEvents IdMatchNoMoreWarningLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents AddDataSourceBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents EditSequenceMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuickSearchTB As DalbeTra.Api.Gui.ToolStripTextBoxCue
    Friend WithEvents ColourFilterSeparatorMI As System.Windows.Forms.ToolStripSeparator
End Class
End Namespace
