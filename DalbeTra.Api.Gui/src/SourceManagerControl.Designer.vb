Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SourceManagerControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                RemoveHandler LicenceHolder.Holder.LicenceStateChanged, AddressOf LicenceStateChanged
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SourcesManagerCM = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RefreshSourceBtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseSourceMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshViewBtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseViewMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.SourceManagerRefreshSep = New System.Windows.Forms.ToolStripSeparator()
        Me.AddNodeMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditNodeMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveNodeMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveNodeAsMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteNodeMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.SourceManagerNodeSep = New System.Windows.Forms.ToolStripSeparator()
        Me.AddSourceMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditSourceMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveSourceAsMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteSourceMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.BoardManagerSourceSep = New System.Windows.Forms.ToolStripSeparator()
        Me.AddBoardMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditBoardMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteBoardMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.SourceManagerSourceSep = New System.Windows.Forms.ToolStripSeparator()
        Me.AddViewMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditViewMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.BookmarksMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveViewAsMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddToBoardViewMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteViewMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.SourceManagerViewSep = New System.Windows.Forms.ToolStripSeparator()
        Me.AddLayoutMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditLayoutMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveLayoutAsMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddToBoardLayoutMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteLayoutMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.StructureSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ToggleHideShowNodeMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewFolderMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteFolderMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.TreeMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.FocusMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.FocusActiveMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExpandAllMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowViewsMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowSourcesMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CollapseAllMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.MatchWarningPnlContainer = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.DismissXmlErrorBtn = New DalbeTra.Api.Gui.HoverButton()
        Me.MatchWarningPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.IdMatchWarningMessageLlbl = New System.Windows.Forms.Label()
        Me.XmlErrorRetryLlbl = New System.Windows.Forms.LinkLabel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.XmlErrorHelpLbl = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.XmlErrorDetailsLbl = New System.Windows.Forms.LinkLabel()
        Me.XmlWarningPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.EmptyBoardHelpPnlContainer = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.AddBoardLlbl = New System.Windows.Forms.LinkLabel()
        Me.HelpWithBoardsLlbl = New System.Windows.Forms.LinkLabel()
        Me.CloseEmptyBoardHelpBtn = New DalbeTra.Api.Gui.HoverButton()
        Me.ProjectLoadingLbl = New System.Windows.Forms.Label()
        Me.SourcesManagerCM.SuspendLayout()
        Me.MatchWarningPnlContainer.SuspendLayout()
        Me.MatchWarningPnl.SuspendLayout()
        Me.XmlWarningPnl.SuspendLayout()
        Me.EmptyBoardHelpPnlContainer.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'SourcesManagerCM
        '
        Me.SourcesManagerCM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RefreshSourceBtn, Me.CloseSourceMI, Me.RefreshViewBtn, Me.CloseViewMI, Me.SourceManagerRefreshSep, Me.AddNodeMI, Me.EditNodeMI, Me.SaveNodeMI, Me.SaveNodeAsMI, Me.DeleteNodeMI, Me.SourceManagerNodeSep, Me.AddSourceMI, Me.EditSourceMI, Me.SaveSourceAsMI, Me.DeleteSourceMI, Me.BoardManagerSourceSep, Me.AddBoardMI, Me.EditBoardMI, Me.DeleteBoardMI, Me.SourceManagerSourceSep, Me.AddViewMI, Me.EditViewMI, Me.BookmarksMI, Me.SaveViewAsMI, Me.AddToBoardViewMI, Me.DeleteViewMI, Me.SourceManagerViewSep, Me.AddLayoutMI, Me.EditLayoutMI, Me.SaveLayoutAsMI, Me.AddToBoardLayoutMI, Me.DeleteLayoutMI, Me.StructureSeparator, Me.ToggleHideShowNodeMI, Me.NewFolderMI, Me.DeleteFolderMI, Me.TreeMI})
        Me.SourcesManagerCM.Name = "SourcesManagerCM"
        Me.SourcesManagerCM.Size = New System.Drawing.Size(172, 722)
        '
        'RefreshSourceBtn
        '
        Me.RefreshSourceBtn.Image = Global.My.Resources.Resources.Refresh
        Me.RefreshSourceBtn.Name = "RefreshSourceBtn"
        Me.RefreshSourceBtn.Size = New System.Drawing.Size(171, 22)
        Me.RefreshSourceBtn.Text = "Refresh Source"
        '
        'CloseSourceMI
        '
        Me.CloseSourceMI.Image = Global.My.Resources.Resources.Disconnect
        Me.CloseSourceMI.Name = "CloseSourceMI"
        Me.CloseSourceMI.Size = New System.Drawing.Size(171, 22)
        Me.CloseSourceMI.Text = "Disconnect"
        Me.CloseSourceMI.ToolTipText = "Close the connection to the Source and" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "all its Views"
        '
        'RefreshViewBtn
        '
        Me.RefreshViewBtn.Name = "RefreshViewBtn"
        Me.RefreshViewBtn.Size = New System.Drawing.Size(171, 22)
        Me.RefreshViewBtn.Text = "Refresh"
        '
        'CloseViewMI
        '
        Me.CloseViewMI.Image = Global.My.Resources.Resources.Disconnect
        Me.CloseViewMI.Name = "CloseViewMI"
        Me.CloseViewMI.Size = New System.Drawing.Size(171, 22)
        Me.CloseViewMI.Text = "Disconnect"
        Me.CloseViewMI.ToolTipText = "Close the connection to the View"
        '
        'SourceManagerRefreshSep
        '
        Me.SourceManagerRefreshSep.Name = "SourceManagerRefreshSep"
        Me.SourceManagerRefreshSep.Size = New System.Drawing.Size(168, 6)
        '
        'AddNodeMI
        '
        Me.AddNodeMI.Image = Global.My.Resources.Resources.Project_New
        Me.AddNodeMI.Name = "AddNodeMI"
        Me.AddNodeMI.Size = New System.Drawing.Size(171, 22)
        Me.AddNodeMI.Text = "New Project"
        Me.AddNodeMI.ToolTipText = "Add a new Project to the tree"
        '
        'EditNodeMI
        '
        Me.EditNodeMI.Name = "EditNodeMI"
        Me.EditNodeMI.Size = New System.Drawing.Size(171, 22)
        Me.EditNodeMI.Text = "Configure"
        Me.EditNodeMI.ToolTipText = "Configure the Project"
        '
        'SaveNodeMI
        '
        Me.SaveNodeMI.Name = "SaveNodeMI"
        Me.SaveNodeMI.Size = New System.Drawing.Size(171, 22)
        Me.SaveNodeMI.Text = "Save"
        Me.SaveNodeMI.ToolTipText = "Save the Project"
        '
        'SaveNodeAsMI
        '
        Me.SaveNodeAsMI.Name = "SaveNodeAsMI"
        Me.SaveNodeAsMI.Size = New System.Drawing.Size(171, 22)
        Me.SaveNodeAsMI.Text = "Save As..."
        Me.SaveNodeAsMI.ToolTipText = "Save the Project as a new file"
        '
        'DeleteNodeMI
        '
        Me.DeleteNodeMI.Image = Global.My.Resources.Resources.Project_Close
        Me.DeleteNodeMI.Name = "DeleteNodeMI"
        Me.DeleteNodeMI.Size = New System.Drawing.Size(171, 22)
        Me.DeleteNodeMI.Text = "Close Project"
        Me.DeleteNodeMI.ToolTipText = "Remove the Project from the list" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Does not delete the file on disk)"
        '
        'SourceManagerNodeSep
        '
        Me.SourceManagerNodeSep.Name = "SourceManagerNodeSep"
        Me.SourceManagerNodeSep.Size = New System.Drawing.Size(168, 6)
        '
        'AddSourceMI
        '
        Me.AddSourceMI.Image = Global.My.Resources.Resources.Source_New
        Me.AddSourceMI.Name = "AddSourceMI"
        Me.AddSourceMI.Size = New System.Drawing.Size(171, 22)
        Me.AddSourceMI.Text = "New Source"
        Me.AddSourceMI.ToolTipText = "Add a new Source to the Node"
        '
        'EditSourceMI
        '
        Me.EditSourceMI.Name = "EditSourceMI"
        Me.EditSourceMI.Size = New System.Drawing.Size(171, 22)
        Me.EditSourceMI.Text = "Configure"
        Me.EditSourceMI.ToolTipText = "Configure the Source"
        '
        'SaveSourceAsMI
        '
        Me.SaveSourceAsMI.Name = "SaveSourceAsMI"
        Me.SaveSourceAsMI.Size = New System.Drawing.Size(171, 22)
        Me.SaveSourceAsMI.Text = "Save As..."
        Me.SaveSourceAsMI.ToolTipText = "Save the Source as a reusable xml file"
        '
        'DeleteSourceMI
        '
        Me.DeleteSourceMI.Image = Global.My.Resources.Resources.Delete_Hot
        Me.DeleteSourceMI.Name = "DeleteSourceMI"
        Me.DeleteSourceMI.Size = New System.Drawing.Size(171, 22)
        Me.DeleteSourceMI.Text = "Delete"
        Me.DeleteSourceMI.ToolTipText = "Delete the Source from the Project"
        '
        'BoardManagerSourceSep
        '
        Me.BoardManagerSourceSep.Name = "BoardManagerSourceSep"
        Me.BoardManagerSourceSep.Size = New System.Drawing.Size(168, 6)
        '
        'AddBoardMI
        '
        Me.AddBoardMI.Image = Global.My.Resources.Resources.Board_New
        Me.AddBoardMI.Name = "AddBoardMI"
        Me.AddBoardMI.Size = New System.Drawing.Size(171, 22)
        Me.AddBoardMI.Text = "New Board"
        '
        'EditBoardMI
        '
        Me.EditBoardMI.Name = "EditBoardMI"
        Me.EditBoardMI.Size = New System.Drawing.Size(171, 22)
        Me.EditBoardMI.Text = "Configure"
        '
        'DeleteBoardMI
        '
        Me.DeleteBoardMI.Image = Global.My.Resources.Resources.Delete_Hot
        Me.DeleteBoardMI.Name = "DeleteBoardMI"
        Me.DeleteBoardMI.Size = New System.Drawing.Size(171, 22)
        Me.DeleteBoardMI.Text = "Delete"
        '
        'SourceManagerSourceSep
        '
        Me.SourceManagerSourceSep.Name = "SourceManagerSourceSep"
        Me.SourceManagerSourceSep.Size = New System.Drawing.Size(168, 6)
        '
        'AddViewMI
        '
        Me.AddViewMI.Image = Global.My.Resources.Resources.View_New
        Me.AddViewMI.Name = "AddViewMI"
        Me.AddViewMI.Size = New System.Drawing.Size(171, 22)
        Me.AddViewMI.Text = "New View"
        Me.AddViewMI.ToolTipText = "Add a new View to the Source"
        '
        'EditViewMI
        '
        Me.EditViewMI.Name = "EditViewMI"
        Me.EditViewMI.Size = New System.Drawing.Size(171, 22)
        Me.EditViewMI.Text = "Configure"
        Me.EditViewMI.ToolTipText = "Configure the View"
        '
        'BookmarksMI
        '
        Me.BookmarksMI.Image = Global.My.Resources.Resources.Bookmark
        Me.BookmarksMI.Name = "BookmarksMI"
        Me.BookmarksMI.Size = New System.Drawing.Size(171, 22)
        Me.BookmarksMI.Text = "Bookmarks..."
        '
        'SaveViewAsMI
        '
        Me.SaveViewAsMI.Name = "SaveViewAsMI"
        Me.SaveViewAsMI.Size = New System.Drawing.Size(171, 22)
        Me.SaveViewAsMI.Text = "Save As..."
        Me.SaveViewAsMI.ToolTipText = "Save the View as a reusable xml file"
        '
        'AddToBoardViewMI
        '
        Me.AddToBoardViewMI.Image = Global.My.Resources.Resources.AddToBoard
        Me.AddToBoardViewMI.Name = "AddToBoardViewMI"
        Me.AddToBoardViewMI.Size = New System.Drawing.Size(171, 22)
        Me.AddToBoardViewMI.Text = "Add to New Board"
        '
        'DeleteViewMI
        '
        Me.DeleteViewMI.Image = Global.My.Resources.Resources.Delete_Hot
        Me.DeleteViewMI.Name = "DeleteViewMI"
        Me.DeleteViewMI.Size = New System.Drawing.Size(171, 22)
        Me.DeleteViewMI.Text = "Delete"
        Me.DeleteViewMI.ToolTipText = "Delete the View from the Source"
        '
        'SourceManagerViewSep
        '
        Me.SourceManagerViewSep.Name = "SourceManagerViewSep"
        Me.SourceManagerViewSep.Size = New System.Drawing.Size(168, 6)
        '
        'AddLayoutMI
        '
        Me.AddLayoutMI.Image = Global.My.Resources.Resources.Layout_New
        Me.AddLayoutMI.Name = "AddLayoutMI"
        Me.AddLayoutMI.Size = New System.Drawing.Size(171, 22)
        Me.AddLayoutMI.Text = "New Layout"
        Me.AddLayoutMI.ToolTipText = "Add a new Layout to the View"
        '
        'EditLayoutMI
        '
        Me.EditLayoutMI.Name = "EditLayoutMI"
        Me.EditLayoutMI.Size = New System.Drawing.Size(171, 22)
        Me.EditLayoutMI.Text = "Configure"
        Me.EditLayoutMI.ToolTipText = "Configure the Layout"
        '
        'SaveLayoutAsMI
        '
        Me.SaveLayoutAsMI.Name = "SaveLayoutAsMI"
        Me.SaveLayoutAsMI.Size = New System.Drawing.Size(171, 22)
        Me.SaveLayoutAsMI.Text = "Save As..."
        Me.SaveLayoutAsMI.ToolTipText = "Save the Layout as a reusable xml file"
        '
        'AddToBoardLayoutMI
        '
        Me.AddToBoardLayoutMI.Image = Global.My.Resources.Resources.AddToBoard
        Me.AddToBoardLayoutMI.Name = "AddToBoardLayoutMI"
        Me.AddToBoardLayoutMI.Size = New System.Drawing.Size(171, 22)
        Me.AddToBoardLayoutMI.Text = "Add to New Board"
        '
        'DeleteLayoutMI
        '
        Me.DeleteLayoutMI.Image = Global.My.Resources.Resources.Delete_Hot
        Me.DeleteLayoutMI.Name = "DeleteLayoutMI"
        Me.DeleteLayoutMI.Size = New System.Drawing.Size(171, 22)
        Me.DeleteLayoutMI.Text = "Delete"
        Me.DeleteLayoutMI.ToolTipText = "Delete the Layout from the View"
        '
        'StructureSeparator
        '
        Me.StructureSeparator.Name = "StructureSeparator"
        Me.StructureSeparator.Size = New System.Drawing.Size(168, 6)
        '
        'ToggleHideShowNodeMI
        '
        Me.ToggleHideShowNodeMI.Name = "ToggleHideShowNodeMI"
        Me.ToggleHideShowNodeMI.Size = New System.Drawing.Size(171, 22)
        Me.ToggleHideShowNodeMI.Text = "Hide / Show"
        Me.ToggleHideShowNodeMI.ToolTipText = "Hide the node when not in Admin mode"
        '
        'NewFolderMI
        '
        Me.NewFolderMI.Image = Global.My.Resources.Resources.Folder_New
        Me.NewFolderMI.Name = "NewFolderMI"
        Me.NewFolderMI.Size = New System.Drawing.Size(171, 22)
        Me.NewFolderMI.Text = "New Folder"
        '
        'DeleteFolderMI
        '
        Me.DeleteFolderMI.Image = Global.My.Resources.Resources.Delete_Hot
        Me.DeleteFolderMI.Name = "DeleteFolderMI"
        Me.DeleteFolderMI.Size = New System.Drawing.Size(171, 22)
        Me.DeleteFolderMI.Text = "Delete"
        '
        'TreeMI
        '
        Me.TreeMI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FocusMI, Me.FocusActiveMI, Me.ToolStripSeparator1, Me.ExpandAllMI, Me.ShowViewsMI, Me.ShowSourcesMI, Me.ToolStripSeparator2, Me.CollapseAllMI})
        Me.TreeMI.Image = Global.My.Resources.Resources.SourceManagerTree
        Me.TreeMI.Name = "TreeMI"
        Me.TreeMI.Size = New System.Drawing.Size(171, 22)
        Me.TreeMI.Text = "Tree"
        '
        'FocusMI
        '
        Me.FocusMI.Name = "FocusMI"
        Me.FocusMI.ShortcutKeyDisplayString = "Alt + F"
        Me.FocusMI.Size = New System.Drawing.Size(202, 22)
        Me.FocusMI.Text = "Focus"
        Me.FocusMI.ToolTipText = "Collapse all nodes except the clicked branch"
        '
        'FocusActiveMI
        '
        Me.FocusActiveMI.Name = "FocusActiveMI"
        Me.FocusActiveMI.ShortcutKeyDisplayString = "Alt + A"
        Me.FocusActiveMI.Size = New System.Drawing.Size(202, 22)
        Me.FocusActiveMI.Text = "Focus on Active"
        Me.FocusActiveMI.ToolTipText = "Collapse all nodes except the active branch"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(199, 6)
        '
        'ExpandAllMI
        '
        Me.ExpandAllMI.Name = "ExpandAllMI"
        Me.ExpandAllMI.ShortcutKeyDisplayString = "Alt + E"
        Me.ExpandAllMI.Size = New System.Drawing.Size(202, 22)
        Me.ExpandAllMI.Text = "Expand"
        '
        'ShowViewsMI
        '
        Me.ShowViewsMI.Name = "ShowViewsMI"
        Me.ShowViewsMI.ShortcutKeyDisplayString = "Alt + V"
        Me.ShowViewsMI.Size = New System.Drawing.Size(202, 22)
        Me.ShowViewsMI.Text = "Show Views"
        '
        'ShowSourcesMI
        '
        Me.ShowSourcesMI.Name = "ShowSourcesMI"
        Me.ShowSourcesMI.ShortcutKeyDisplayString = "Alt + S"
        Me.ShowSourcesMI.Size = New System.Drawing.Size(202, 22)
        Me.ShowSourcesMI.Text = "Show Sources"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(199, 6)
        '
        'CollapseAllMI
        '
        Me.CollapseAllMI.Name = "CollapseAllMI"
        Me.CollapseAllMI.ShortcutKeyDisplayString = "Alt + C"
        Me.CollapseAllMI.Size = New System.Drawing.Size(202, 22)
        Me.CollapseAllMI.Text = "Collapse"
        '
        'MatchWarningPnlContainer
        '
        Me.MatchWarningPnlContainer.AutoSize = True
        Me.MatchWarningPnlContainer.BackColor = System.Drawing.Color.PapayaWhip
        Me.MatchWarningPnlContainer.ColumnCount = 3
        Me.MatchWarningPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.MatchWarningPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MatchWarningPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MatchWarningPnlContainer.Controls.Add(Me.Panel5, 0, 0)
        Me.MatchWarningPnlContainer.Controls.Add(Me.DismissXmlErrorBtn, 1, 0)
        Me.MatchWarningPnlContainer.Controls.Add(Me.MatchWarningPnl, 2, 0)
        Me.MatchWarningPnlContainer.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MatchWarningPnlContainer.Location = New System.Drawing.Point(0, 0)
        Me.MatchWarningPnlContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.MatchWarningPnlContainer.Name = "MatchWarningPnlContainer"
        Me.MatchWarningPnlContainer.RowCount = 1
        Me.MatchWarningPnlContainer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MatchWarningPnlContainer.Size = New System.Drawing.Size(169, 67)
        Me.MatchWarningPnlContainer.TabIndex = 13
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.BackColor = System.Drawing.Color.Orange
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(4, 67)
        Me.Panel5.TabIndex = 35
        '
        'DismissXmlErrorBtn
        '
        Me.DismissXmlErrorBtn.BackColor = System.Drawing.Color.PapayaWhip
        Me.DismissXmlErrorBtn.BackgroundImage = Global.My.Resources.Resources.Close_Error
        Me.DismissXmlErrorBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.DismissXmlErrorBtn.DisabledImage = Nothing
        Me.DismissXmlErrorBtn.FlatAppearance.BorderColor = System.Drawing.Color.PapayaWhip
        Me.DismissXmlErrorBtn.FlatAppearance.BorderSize = 0
        Me.DismissXmlErrorBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PapayaWhip
        Me.DismissXmlErrorBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.PapayaWhip
        Me.DismissXmlErrorBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DismissXmlErrorBtn.ForeColor = System.Drawing.Color.Teal
        Me.DismissXmlErrorBtn.HoverImage = Global.My.Resources.Resources.Close_Error_Hover
        Me.DismissXmlErrorBtn.Location = New System.Drawing.Point(7, 3)
        Me.DismissXmlErrorBtn.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.DismissXmlErrorBtn.Name = "DismissXmlErrorBtn"
        Me.DismissXmlErrorBtn.Size = New System.Drawing.Size(16, 16)
        Me.DismissXmlErrorBtn.StandardImage = Global.My.Resources.Resources.Close_Error
        Me.DismissXmlErrorBtn.SyncFlatAppearanceBackColors = True
        Me.DismissXmlErrorBtn.TabIndex = 17
        Me.DismissXmlErrorBtn.UseVisualStyleBackColor = False
        '
        'MatchWarningPnl
        '
        Me.MatchWarningPnl.AutoSize = True
        Me.MatchWarningPnl.Controls.Add(Me.IdMatchWarningMessageLlbl)
        Me.MatchWarningPnl.Controls.Add(Me.XmlErrorRetryLlbl)
        Me.MatchWarningPnl.Controls.Add(Me.Label6)
        Me.MatchWarningPnl.Controls.Add(Me.XmlErrorHelpLbl)
        Me.MatchWarningPnl.Controls.Add(Me.Label5)
        Me.MatchWarningPnl.Controls.Add(Me.XmlErrorDetailsLbl)
        Me.MatchWarningPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.MatchWarningPnl.Location = New System.Drawing.Point(23, 0)
        Me.MatchWarningPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.MatchWarningPnl.Name = "MatchWarningPnl"
        Me.MatchWarningPnl.Padding = New System.Windows.Forms.Padding(5)
        Me.MatchWarningPnl.Size = New System.Drawing.Size(146, 67)
        Me.MatchWarningPnl.TabIndex = 10
        '
        'IdMatchWarningMessageLlbl
        '
        Me.IdMatchWarningMessageLlbl.AutoSize = True
        Me.MatchWarningPnl.SetFlowBreak(Me.IdMatchWarningMessageLlbl, True)
        Me.IdMatchWarningMessageLlbl.Location = New System.Drawing.Point(5, 5)
        Me.IdMatchWarningMessageLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.IdMatchWarningMessageLlbl.Name = "IdMatchWarningMessageLlbl"
        Me.IdMatchWarningMessageLlbl.Size = New System.Drawing.Size(126, 39)
        Me.IdMatchWarningMessageLlbl.TabIndex = 2
        Me.IdMatchWarningMessageLlbl.Text = "Error(s) occured while trying to load or save xml configurations."
        '
        'XmlErrorRetryLlbl
        '
        Me.XmlErrorRetryLlbl.AutoSize = True
        Me.XmlErrorRetryLlbl.LinkColor = System.Drawing.Color.Red
        Me.XmlErrorRetryLlbl.Location = New System.Drawing.Point(5, 44)
        Me.XmlErrorRetryLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.XmlErrorRetryLlbl.Name = "XmlErrorRetryLlbl"
        Me.XmlErrorRetryLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.XmlErrorRetryLlbl.Size = New System.Drawing.Size(32, 18)
        Me.XmlErrorRetryLlbl.TabIndex = 8
        Me.XmlErrorRetryLlbl.TabStop = True
        Me.XmlErrorRetryLlbl.Text = "Retry"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(37, 44)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label6.Size = New System.Drawing.Size(9, 18)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "|"
        '
        'XmlErrorHelpLbl
        '
        Me.XmlErrorHelpLbl.AutoSize = True
        Me.XmlErrorHelpLbl.LinkColor = System.Drawing.Color.Red
        Me.XmlErrorHelpLbl.Location = New System.Drawing.Point(46, 44)
        Me.XmlErrorHelpLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.XmlErrorHelpLbl.Name = "XmlErrorHelpLbl"
        Me.XmlErrorHelpLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.XmlErrorHelpLbl.Size = New System.Drawing.Size(29, 18)
        Me.XmlErrorHelpLbl.TabIndex = 7
        Me.XmlErrorHelpLbl.TabStop = True
        Me.XmlErrorHelpLbl.Text = "Help"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(75, 44)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label5.Size = New System.Drawing.Size(9, 18)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "|"
        '
        'XmlErrorDetailsLbl
        '
        Me.XmlErrorDetailsLbl.AutoSize = True
        Me.XmlErrorDetailsLbl.LinkColor = System.Drawing.Color.Red
        Me.XmlErrorDetailsLbl.Location = New System.Drawing.Point(84, 44)
        Me.XmlErrorDetailsLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.XmlErrorDetailsLbl.Name = "XmlErrorDetailsLbl"
        Me.XmlErrorDetailsLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.XmlErrorDetailsLbl.Size = New System.Drawing.Size(39, 18)
        Me.XmlErrorDetailsLbl.TabIndex = 1
        Me.XmlErrorDetailsLbl.TabStop = True
        Me.XmlErrorDetailsLbl.Text = "Details"
        '
        'XmlWarningPnl
        '
        Me.XmlWarningPnl.AutoSize = True
        Me.XmlWarningPnl.Controls.Add(Me.MatchWarningPnlContainer)
        Me.XmlWarningPnl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.XmlWarningPnl.Location = New System.Drawing.Point(0, 223)
        Me.XmlWarningPnl.Name = "XmlWarningPnl"
        Me.XmlWarningPnl.Size = New System.Drawing.Size(169, 67)
        Me.XmlWarningPnl.TabIndex = 12
        Me.XmlWarningPnl.Visible = False
        '
        'EmptyBoardHelpPnlContainer
        '
        Me.EmptyBoardHelpPnlContainer.AutoSize = True
        Me.EmptyBoardHelpPnlContainer.BackColor = System.Drawing.Color.AliceBlue
        Me.EmptyBoardHelpPnlContainer.ColumnCount = 3
        Me.EmptyBoardHelpPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.EmptyBoardHelpPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.EmptyBoardHelpPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.EmptyBoardHelpPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.EmptyBoardHelpPnlContainer.Controls.Add(Me.Panel1, 0, 0)
        Me.EmptyBoardHelpPnlContainer.Controls.Add(Me.FlowLayoutPanel3, 2, 0)
        Me.EmptyBoardHelpPnlContainer.Controls.Add(Me.CloseEmptyBoardHelpBtn, 1, 0)
        Me.EmptyBoardHelpPnlContainer.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.EmptyBoardHelpPnlContainer.Location = New System.Drawing.Point(0, 148)
        Me.EmptyBoardHelpPnlContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyBoardHelpPnlContainer.Name = "EmptyBoardHelpPnlContainer"
        Me.EmptyBoardHelpPnlContainer.RowCount = 1
        Me.EmptyBoardHelpPnlContainer.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.EmptyBoardHelpPnlContainer.Size = New System.Drawing.Size(169, 75)
        Me.EmptyBoardHelpPnlContainer.TabIndex = 13
        Me.EmptyBoardHelpPnlContainer.Visible = False
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.Teal
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(4, 75)
        Me.Panel1.TabIndex = 34
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.AutoSize = True
        Me.FlowLayoutPanel3.Controls.Add(Me.AddBoardLlbl)
        Me.FlowLayoutPanel3.Controls.Add(Me.HelpWithBoardsLlbl)
        Me.FlowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(23, 0)
        Me.FlowLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(146, 75)
        Me.FlowLayoutPanel3.TabIndex = 15
        '
        'AddBoardLlbl
        '
        Me.AddBoardLlbl.AutoSize = True
        Me.FlowLayoutPanel3.SetFlowBreak(Me.AddBoardLlbl, True)
        Me.AddBoardLlbl.LinkArea = New System.Windows.Forms.LinkArea(39, 13)
        Me.AddBoardLlbl.LinkColor = System.Drawing.Color.Teal
        Me.AddBoardLlbl.Location = New System.Drawing.Point(0, 5)
        Me.AddBoardLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.AddBoardLlbl.Name = "AddBoardLlbl"
        Me.AddBoardLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.AddBoardLlbl.Size = New System.Drawing.Size(140, 47)
        Me.AddBoardLlbl.TabIndex = 17
        Me.AddBoardLlbl.TabStop = True
        Me.AddBoardLlbl.Text = "Create multi-views interactive Apps by adding Boards to your project."
        Me.AddBoardLlbl.UseCompatibleTextRendering = True
        Me.AddBoardLlbl.VisitedLinkColor = System.Drawing.Color.Teal
        '
        'HelpWithBoardsLlbl
        '
        Me.HelpWithBoardsLlbl.AutoSize = True
        Me.HelpWithBoardsLlbl.LinkColor = System.Drawing.Color.Teal
        Me.HelpWithBoardsLlbl.Location = New System.Drawing.Point(0, 52)
        Me.HelpWithBoardsLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpWithBoardsLlbl.Name = "HelpWithBoardsLlbl"
        Me.HelpWithBoardsLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.HelpWithBoardsLlbl.Size = New System.Drawing.Size(86, 18)
        Me.HelpWithBoardsLlbl.TabIndex = 12
        Me.HelpWithBoardsLlbl.TabStop = True
        Me.HelpWithBoardsLlbl.Text = "What's a Board?"
        '
        'CloseEmptyBoardHelpBtn
        '
        Me.CloseEmptyBoardHelpBtn.BackColor = System.Drawing.Color.AliceBlue
        Me.CloseEmptyBoardHelpBtn.BackgroundImage = Global.My.Resources.Resources.Close_Information
        Me.CloseEmptyBoardHelpBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CloseEmptyBoardHelpBtn.DisabledImage = Nothing
        Me.CloseEmptyBoardHelpBtn.FlatAppearance.BorderColor = System.Drawing.Color.AliceBlue
        Me.CloseEmptyBoardHelpBtn.FlatAppearance.BorderSize = 0
        Me.CloseEmptyBoardHelpBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.AliceBlue
        Me.CloseEmptyBoardHelpBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AliceBlue
        Me.CloseEmptyBoardHelpBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CloseEmptyBoardHelpBtn.ForeColor = System.Drawing.Color.Teal
        Me.CloseEmptyBoardHelpBtn.HoverImage = Global.My.Resources.Resources.Close_Information_hover
        Me.CloseEmptyBoardHelpBtn.Location = New System.Drawing.Point(7, 3)
        Me.CloseEmptyBoardHelpBtn.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.CloseEmptyBoardHelpBtn.Name = "CloseEmptyBoardHelpBtn"
        Me.CloseEmptyBoardHelpBtn.Size = New System.Drawing.Size(16, 16)
        Me.CloseEmptyBoardHelpBtn.StandardImage = Global.My.Resources.Resources.Close_Information
        Me.CloseEmptyBoardHelpBtn.SyncFlatAppearanceBackColors = True
        Me.CloseEmptyBoardHelpBtn.TabIndex = 16
        Me.CloseEmptyBoardHelpBtn.UseVisualStyleBackColor = False
        '
        'ProjectLoadingLbl
        '
        Me.ProjectLoadingLbl.AutoSize = True
        Me.ProjectLoadingLbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.ProjectLoadingLbl.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ProjectLoadingLbl.Location = New System.Drawing.Point(0, 0)
        Me.ProjectLoadingLbl.Name = "ProjectLoadingLbl"
        Me.ProjectLoadingLbl.Padding = New System.Windows.Forms.Padding(5)
        Me.ProjectLoadingLbl.Size = New System.Drawing.Size(105, 23)
        Me.ProjectLoadingLbl.TabIndex = 14
        Me.ProjectLoadingLbl.Text = "Loading Projects..."
        '
        'SourceManagerControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Controls.Add(Me.ProjectLoadingLbl)
        Me.Controls.Add(Me.EmptyBoardHelpPnlContainer)
        Me.Controls.Add(Me.XmlWarningPnl)
        Me.Name = "SourceManagerControl"
        Me.Size = New System.Drawing.Size(169, 290)
        Me.SourcesManagerCM.ResumeLayout(False)
        Me.MatchWarningPnlContainer.ResumeLayout(False)
        Me.MatchWarningPnlContainer.PerformLayout()
        Me.MatchWarningPnl.ResumeLayout(False)
        Me.MatchWarningPnl.PerformLayout()
        Me.XmlWarningPnl.ResumeLayout(False)
        Me.XmlWarningPnl.PerformLayout()
        Me.EmptyBoardHelpPnlContainer.ResumeLayout(False)
        Me.EmptyBoardHelpPnlContainer.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SourcesManagerCM As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RefreshSourceBtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshViewBtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SourceManagerRefreshSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddNodeMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditNodeMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveNodeAsMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteNodeMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SourceManagerNodeSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddSourceMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditSourceMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveSourceAsMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseSourceMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteSourceMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SourceManagerSourceSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddViewMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditViewMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveViewAsMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseViewMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteViewMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SourceManagerViewSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddLayoutMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditLayoutMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveLayoutAsMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteLayoutMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewFolderMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteFolderMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StructureSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TreeMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FocusMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExpandAllMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CollapseAllMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveNodeMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FocusActiveMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BoardManagerSourceSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddBoardMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditBoardMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteBoardMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowViewsMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowSourcesMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MatchWarningPnlContainer As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DismissXmlErrorBtn As Api.Gui.HoverButton
    Friend WithEvents MatchWarningPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents IdMatchWarningMessageLlbl As System.Windows.Forms.Label
    Friend WithEvents XmlErrorRetryLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents XmlErrorHelpLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents XmlErrorDetailsLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents XmlWarningPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents EmptyBoardHelpPnlContainer As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents HelpWithBoardsLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents CloseEmptyBoardHelpBtn As Api.Gui.HoverButton
    Friend WithEvents AddBoardLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents ToggleHideShowNodeMI As ToolStripMenuItem
    Friend WithEvents BookmarksMI As ToolStripMenuItem
    Friend WithEvents AddToBoardViewMI As ToolStripMenuItem
    Friend WithEvents AddToBoardLayoutMI As ToolStripMenuItem
    Friend WithEvents ProjectLoadingLbl As Label
End Class
End Namespace
