Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class LayoutConfigurationUF
    Inherits DalbeTraLicensedForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupHeadersMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UngroupHeadersMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClearGroupingsMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuzeGb As System.Windows.Forms.GroupBox
    Friend WithEvents FormatSepPnl As System.Windows.Forms.Panel
    Friend WithEvents FormatGb As System.Windows.Forms.GroupBox
    Friend WithEvents TypeSepPnl As System.Windows.Forms.Panel
    Friend WithEvents TypeGb As System.Windows.Forms.GroupBox
    Friend WithEvents NameSepPnl As System.Windows.Forms.Panel
    Friend WithEvents NameGb As System.Windows.Forms.GroupBox
    Friend WithEvents ColorOptionsTylt As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ColorLayoutCB As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents HideTextCbx As System.Windows.Forms.CheckBox
    Friend WithEvents CellFormatPnl As System.Windows.Forms.Panel
    Friend WithEvents BackColorBtn As DalbeTra.Api.Gui.ColorButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ColorSep As System.Windows.Forms.Label
    Friend WithEvents ResetColorBtn As System.Windows.Forms.LinkLabel
    Friend WithEvents BackColorPnl As System.Windows.Forms.Panel
    Friend WithEvents UseToggleEditorCBx As System.Windows.Forms.CheckBox
    Friend WithEvents MainTC As DalbeTra.Api.Gui.TablessControl
    Friend WithEvents ColumnsTP As System.Windows.Forms.TabPage
    Friend WithEvents RowsTP As System.Windows.Forms.TabPage
    Friend WithEvents NameLE As DalbeTra.Api.Gui.LabelEditable
    Friend WithEvents LinePnl As System.Windows.Forms.Panel
    Friend WithEvents LineColor As System.Windows.Forms.Panel
    Friend WithEvents GroupsTP As System.Windows.Forms.TabPage
    Friend WithEvents TCController As DalbeTra.Api.Gui.TablessControlTree
    Friend WithEvents NoGroupingTylt As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents InheritanceWarningPnl As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents WarningLbl As System.Windows.Forms.Label
    Friend WithEvents OverrideStyleLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents ResetStyleLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents StyleSepPnl As System.Windows.Forms.Panel
    Friend WithEvents UseSwitchEditorCbx As System.Windows.Forms.CheckBox
    Friend WithEvents HeadersGroupingPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents GroupHeaderBtn As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ClearHeadersGroupingBtn As System.Windows.Forms.LinkLabel
    Friend WithEvents ShowDGC As DataGridViewIconCheckboxColumn
    Friend WithEvents FreezDGC As DataGridViewIconCheckboxColumn
    Friend WithEvents GroupValuesDGC As DataGridViewIconCheckboxColumn
    Friend WithEvents NameDGC As System.Windows.Forms.DataGridViewTextBoxColumn

#Region "CONSTANTS"
    ''' <summary>
    ''' Any comparison against this text depends on its exact characters, so editing the value
    ''' changes what every such comparison matches.
    ''' </summary>
    Private Const MULTI_COLUMN As String = "<Mutiple>"
#End Region


#Region "PROPERTIES"
    ''' <summary>
    ''' Holds Nothing until assigned, so any member reading it earlier gets Nothing.
    ''' </summary>
    Private _Layout As SensLayout

    ''' <summary>
    ''' Starts as Nothing. An unassigned selection (Nothing) and an empty one (a list with Count 0)
    ''' are separate states, and a read must handle both.
    ''' </summary>
    Private _selectedColumns As List(Of SensLayoutColumn)

#End Region


End Class
End Namespace
