Namespace DalbeTra.Api.Gui
Partial Class LayoutConfigurationUF
    Inherits DalbeTraLicensedForm

    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents ColumnsDG As DalbeTra.Api.Gui.DalbeTraGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TopTS As System.Windows.Forms.ToolStrip
    Friend WithEvents DownMI As System.Windows.Forms.ToolStripButton
    Friend WithEvents UpMI As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ImportExportBtn As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents SaveBtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadBtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TopBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents BottomBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents NameTB As System.Windows.Forms.TextBox
    Friend WithEvents DisplayFormatTb As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents AutoSizeCB As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PreferredWidthNud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents AlignmentCb As System.Windows.Forms.ComboBox
    Friend WithEvents AlignmentLlbl As System.Windows.Forms.Label
    Friend WithEvents IsHyperlinkCbx As System.Windows.Forms.CheckBox
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents PreferredHeightPnl As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PreferredHeightNud As System.Windows.Forms.NumericUpDown
    Friend WithEvents WrapTextCBx As System.Windows.Forms.CheckBox
    Friend WithEvents BoldFontCBx As System.Windows.Forms.CheckBox
    Friend WithEvents GroupingOptionsTlyt As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBordersCBx As System.Windows.Forms.CheckBox
    Friend WithEvents GroupedValuesVisibilityCB As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents MinimumHeightNud As System.Windows.Forms.NumericUpDown
    Friend WithEvents AutosizeRowsCBx As System.Windows.Forms.CheckBox
    Friend WithEvents FormatFLyt As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents HelpFormatBtn As DalbeTra.Api.Gui.HelpButton
    Friend WithEvents AutoSizeFlyt As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents HelpAutoSizeBtn As DalbeTra.Api.Gui.HelpButton
    Friend WithEvents LinkDisplayTextPnl As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LinkDisplayTextTb As DalbeTra.Api.Gui.TextBoxCue
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents IsImageCBx As System.Windows.Forms.CheckBox
    Friend WithEvents HeadersRowHeightPnl As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeaderHeightNud As System.Windows.Forms.NumericUpDown
    Friend WithEvents AutoSizeHeadersCBx As System.Windows.Forms.CheckBox
    Friend WithEvents FilterIconPB As System.Windows.Forms.PictureBox
    Friend WithEvents DefineFilterBtn As System.Windows.Forms.LinkLabel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TypeTB As System.Windows.Forms.TextBox
    Friend WithEvents AliasTB As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents GridCM As System.Windows.Forms.ContextMenuStrip
End Class
End Namespace
