' Declares the fields of a Windows Forms user control that is hidden from the designer toolbox.
' These include child panels, labels, buttons, context menus and menu items exposed WithEvents,
' plus private state for a bound configuration dispatcher, a view control, a pin separator and an
' update check. The class is Partial, so every field here belongs to the one combined class and
' can be used by its other declarations. The update-check region pairs Boolean flags with fixed
' button captions, three of which carry a {0} slot for a version text.
Imports System.Windows
Imports System.Windows.Forms
Imports System.Windows.Forms.Integration
Imports DalbeTra.Api
Imports System.ComponentModel
Imports Microsoft.Win32
Imports IxleRel.Api

Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(False)> _
Partial Public Class DalbeTraControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Typed as the IContainer interface; like every reference field here, it holds Nothing until
    ''' it is assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind to these controls through Handles clauses, and assigning a new
    ''' instance to one of these fields moves those handlers to the new object. Friend makes the
    ''' fields reachable from anywhere in the assembly.
    ''' </summary>
    Friend WithEvents MainBEP As DalbeTra.Api.Gui.BoardEditingPanel
    Friend WithEvents LicencePickerCM As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents LicViewerMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LicContributorMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LicDeveloperMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ManageLicenceMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents AddElementBtn As System.Windows.Forms.Button
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents CompatibilityWarningPnlContainer As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents CompatibilityWarningPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CloseCompatibilityBtn As DalbeTra.Api.Gui.HoverButton
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents EmptyBoardHelpPnlContainer As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents HelpWithBoardsLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents CloseEmptyBoardHelpBtn As DalbeTra.Api.Gui.HoverButton
    Friend WithEvents SaveAsMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewerTriggersSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Trig_Grid_SelectCbx As DalbeTra.Api.Gui.ToolStripButtonBindable
    Friend WithEvents IgnoreThisVersionLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents UpdateSeparatorLbl2 As System.Windows.Forms.Label
    Friend WithEvents ShadowPnl As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ConfigCB As DalbeTra.Api.Gui.ToolstripReactiveCombobox
    Friend WithEvents AppBrandPB As System.Windows.Forms.PictureBox
    Friend WithEvents ShareBtn As DalbeTra.Api.Gui.HoverButton
    Friend WithEvents ReframeCM As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ReframeSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReframeSettingsCM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TreeShadowPnl As System.Windows.Forms.Panel
    Friend WithEvents AppBrandPnl As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents IndexCM As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MatchConfigureMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MatchResetMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IndexStatsMI As System.Windows.Forms.ToolStripMenuItem

#Region "Properties"
    ''' <summary>
    ''' Both fields start as Nothing, so code that reads them before they are assigned must check
    ''' for Nothing.
    ''' </summary>
    Private _BoundConfigurationsDispatcher As SensDispatcher
    Private _ViewControl As DalbeTraDataControl

#End Region

#Region "Setup"
    Private _PinSeparator As ToolStripSeparator

#End Region

#Region "Version Check"
    ''' <summary>
    ''' A Boolean field starts False, so no file removal counts as in progress until code sets it.
    ''' </summary>
    Private _IsRemovingFile As Boolean
    ''' <summary>
    ''' Captions without a placeholder are shown as they stand; passing one through String.Format
    ''' with extra arguments leaves it unchanged.
    ''' </summary>
    Private Const BTN_TXT_UPTODATE As String = "You are up to date"
    Private Const BTN_TXT_CHECK_VERSION As String = "Check for Update"
    Private Const BTN_TXT_CHECKING_VERSION As String = "Checking for Updates..."
    ''' <summary>
    ''' Filled with String.Format; for example, a version text of 2.1 yields "Version 2.1 Is Now
    ''' Available!". The downloading and ready captions below take the same single argument.
    ''' </summary>
    Private Const BTN_TXT_NEWVERSION As String = "Version {0} Is Now Available!"
    Private Const BTN_TXT_CHECK_FAILED As String = "Oops, Update Check Failed."
    Private Const BTN_TXT_DOWNLOADING As String = "Downloading Version {0}, the Latest And Bestest..."
    Private Const BTN_TXT_UPDATE_READY As String = "Version {0} Is Ready for Install!"
    Private Const BTN_TXT_DOWNLOAD_FAILED As String = "Oops, Download Failed."

    ''' <summary>
    ''' Both flags start False, so no install counts as pending and no version check counts as
    ''' manual until code sets them.
    ''' </summary>
    Private _PendingInstall As Boolean
    Private _IsManualVersionCheck As Boolean
#End Region
End Class
End Namespace
