/*
 * Opens a project file, shows its sources, views, colour filters, data transfers and bookmarks as
 * a searchable tree, and offers the command lines tied to each item. BuildTree walks the project
 * and stores a ParsedCommand array in each item node's Tag, while folder nodes get none. Selecting
 * a node copies that array into _SelectedCommands. SetCommand then shows one entry at
 * _CommandIndex, and the Previous, Next and Add buttons read those same two fields. Each change to
 * the search text rebuilds the tree from _Project, and Add raises AddCommand with the command
 * currently shown.
 */
using DalbeTra.Api.Automation.Properties;
using DalbeTra.Api.Gui;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DalbeTra.Api.Automation
{
	/// <summary>
	/// Dialog that lists a project's sources, views, colour filters, transfers and bookmarks in a
	/// tree and lets the user page through and add the command lines attached to each node.
	/// </summary>
	public class ProjectBrowserUF : Form
	{
		private const string TREE_IMG_PROJECT = "Project";

		private const string TREE_IMG_DATASOURCE = "Source";

		private const string TREE_IMG_DATAVIEW = "View";

		private const string TREE_IMG_LAYOUT = "Layout";

		private const string TREE_IMG_BOOKMARK = "Bookmark";

		private const string TREE_IMG_TRANSFER = "Transfer";

		private const string TREE_IMG_COLORFILTER = "ColorFilter";

		private const string TREE_IMG_FOLDER = "Folder";

		private const string TREE_IMG_BOARD = "Board";

		private TreeViewStyled MainTvw;

		private TextBoxCue searchTB;

		private Panel panel1;

		private Label NameLbl;

		private Label DescriptionLbl;

		private TableLayoutPanel tableLayoutPanel1;

		private Button AddBtn;

		private CheckedButton InfoBtn;

		private TableLayoutPanel CommandPnl;

		private TableLayoutPanel NavigationBar;

		private HoverButton PreviousBtn;

		private LinkLabel CommandcounterLbl;

		private HoverButton NextBtn;

		private Label titleLbl;

		/// <summary>
		/// Set once in the constructor; BuildTree reads it again on every rebuild, so searching
		/// never reloads the file.
		/// </summary>
		private SensDispatcher _Project = null;

		/// <summary>
		/// The Tag array of the selected node, or null after a node without a Tag is selected;
		/// SetCommand, the navigation buttons and AddBtn_Click all index into it.
		/// </summary>
		private ParsedCommand[] _SelectedCommands = null;

		/// <summary>
		/// Position of the shown command in _SelectedCommands; only SetCommand changes it, and only
		/// after a range check.
		/// </summary>
		private int _CommandIndex = 0;

		private IContainer components = null;

		/// <summary>
		/// Handler signature for AddCommand; the event args carry the single command being added.
		/// </summary>
		public delegate void AddCommantEventHanlder(object sender, AddCommantEventArgs e);

		public ProjectBrowserUF(string filePath)
		{
			// Must run first, because InitializeImageList and BuildTree both use MainTvw, which is
			// created here.
			InitializeComponent();
			InitializeImageList();
			SensDataSourcesProvider.Provider.LoadSystemAndUserSourcesLibraries();
			BoardElementProvider.Provider.LoadSystemAndUserLibraries();	
			_Project = new SensDispatcher(null, filePath);
			BuildTree();
		}

		/// <summary>
		/// Rebuilds the whole tree from the project. A null or empty nodeFilter shows everything;
		/// otherwise it is matched case-insensitively as a substring of each item's path.
		/// </summary>
		private void BuildTree(string nodeFilter = null)
		{
			try
			{
				// Paired with EndUpdate in the finally block, so drawing resumes even when
				// building fails partway.
				MainTvw.BeginUpdate();
				MainTvw.Nodes.Clear();
				// Reused for every leaf item; it holds the view path plus the item name and is
				// only compared against the filter.
				var fullPath = "";
				// The project node is always added, so a search that matches nothing still leaves
				// the root.
				TreeNode projectNode = MainTvw.Nodes.Add(_Project.Name, _Project.Name, "Project", "Project");
				// The project node gets two commands: -p carries the serialized file path, and -P
				// carries a -name argument with the serialized directory as its value.
				SetNodeCommandsTag(projectNode, new ParsedCommand("-p") { Value = _Project.SerializedFilePath }, new ParsedCommand("-P", new ParsedCommandArg("-name", _Project.Name)) { Value = _Project.SerializedDirectory });
				foreach (SensDataSource dataSource in _Project.DataNode.DataSources)
				{
					// Built before it is known whether the node survives the filter; it is
					// attached to the project node only at the end of the loop.
					TreeNode sourceNode = new TreeNode(dataSource.Name)
					{
						ImageKey = "Source",
						SelectedImageKey = "Source"
					};
					foreach (SensDataView dataView in dataSource.DataViews)
					{
						TreeNode viewNode = new TreeNode(dataView.Name)
						{
							ImageKey = "View",
							SelectedImageKey = "View"
						};
						if (!dataView.ColorFilters.IsNullOrEmpty())
						{
							TreeNode filtersNode = new TreeNode("Color Filters")
							{
								ImageKey = "Folder",
								SelectedImageKey = "Folder"
							};
							foreach (ColorFilter filter in dataView.ColorFilters)
							{
								// The path starts with the view's path, so a search term found in
								// the view's path keeps every item under that view.
								fullPath = dataView.FullPath + "\\" + filter.Name;
								if (!string.IsNullOrEmpty(nodeFilter) && !fullPath.Contains(nodeFilter, StringComparison.InvariantCultureIgnoreCase))
								{
									continue;
								}
								TreeNode filterNode = filtersNode.Nodes.Add(filter.Name, filter.Name, "ColorFilter", "ColorFilter");
								SetNodeCommandsTag(filterNode, new ParsedCommand("-c") { Value = filter.ColorFilterId.ToString() }, new ParsedCommand("-C", FilterArgs(filter)) { Value = JsonValues(filter) }); 
							}
							// Folders left empty by the search are dropped rather than shown bare.
							if (filtersNode.Nodes.Count > 0)
							{
								viewNode.Nodes.Add(filtersNode);
							}
						}
						// Transfers are looked up through the project rather than read from the
						// view itself.
						DataTransfer[] viewTransfers = _Project.GetViewTransfers(dataView);
						if (!viewTransfers.IsNullOrEmpty())
						{
							TreeNode transfersNode = new TreeNode("Data Transfers")
							{
								ImageKey = "Folder",
								SelectedImageKey = "Folder"
							};
							foreach (DataTransfer transfer in viewTransfers)
							{
								fullPath = dataView.FullPath + "\\" + transfer.TransferName;
								if (!string.IsNullOrEmpty(nodeFilter) && !fullPath.Contains(nodeFilter, StringComparison.InvariantCultureIgnoreCase))
								{
									continue;
								}
								TreeNode transferNode = transfersNode.Nodes.Add(transfer.TransferName, transfer.TransferName, "Transfer", "Transfer");
								// A transfer node holds a single command, so selecting it hides
								// the navigation bar.
								SetNodeCommandsTag(transferNode, new ParsedCommand("-t", new ParsedCommandArg("-Other assignable Arg based on transfer type")) { Value = transfer.TransferId.ToString() });
							}
							if (transfersNode.Nodes.Count > 0)
							{
								viewNode.Nodes.Add(transfersNode);
							}
						}
						if (!dataView.Bookmarks.IsNullOrEmpty())
						{
							TreeNode bookmarksNode = new TreeNode("Bookmarks")
							{
								ImageKey = "Folder",
								SelectedImageKey = "Folder"
							};
							foreach (RowFilterBookmark bookmark in dataView.Bookmarks)
							{
								fullPath = dataView.FullPath + "\\" + bookmark.Name;
								if (!string.IsNullOrEmpty(nodeFilter) && !fullPath.Contains(nodeFilter, StringComparison.InvariantCultureIgnoreCase))
								{
									continue;
								}
								TreeNode bookmarkNode = bookmarksNode.Nodes.Add(bookmark.Name, bookmark.Name, "Bookmark", "Bookmark");
								SetNodeCommandsTag(bookmarkNode, new ParsedCommand("-b") { Value = bookmark.Name });
							}
							if (bookmarksNode.Nodes.Count > 0)
							{
								viewNode.Nodes.Add(bookmarksNode);
							}
						}
						// A view is kept if any child matched, if there is no filter, or if its
						// own path matches. A view can therefore appear without its folders when
						// only its name matched.
						if (viewNode.Nodes.Count > 0 || string.IsNullOrEmpty(nodeFilter) || dataView.FullPath.Contains(nodeFilter, StringComparison.InvariantCultureIgnoreCase))
						{
							// Views carry three commands (-a with the view id, -D naming the
							// source, -f resetting a custom filter), so selecting a view shows the
							// counter as "1/3".
							SetNodeCommandsTag(viewNode, new ParsedCommand("-a") { Value = dataView.ViewId.ToString() }, new ParsedCommand("-D", new ParsedCommandArg("-Name", dataSource.Name), new ParsedCommandArg("-Other assignable Arg based on view type")), new ParsedCommand("-f", new ParsedCommandArg("-name", "Custom Filter"), new ParsedCommandArg("-reset")));
							sourceNode.Nodes.Add(viewNode);
						}
					}
					// Same rule one level up: a source survives through a surviving view or its
					// own path.
					if (sourceNode.Nodes.Count > 0 || string.IsNullOrEmpty(nodeFilter) || dataSource.FullPath.Contains(nodeFilter, StringComparison.InvariantCultureIgnoreCase))
					{
						// The -S value is the runtime type name of the source object, not its
						// display name.
						SetNodeCommandsTag(sourceNode, new ParsedCommand("-s") { Value = dataSource.SourceId.ToString() }, new ParsedCommand("-S", new ParsedCommandArg("-Name", dataSource.Name), new ParsedCommandArg("-Other assignable Arg based on source type")) { Value = dataSource.GetType().FullName});
						projectNode.Nodes.Add(sourceNode);
					}
				}
				// Runs after every rebuild, so search results always appear fully expanded.
				MainTvw.ExpandAll();
			}
			catch (Exception ex)
			{
				// The tree keeps whatever nodes were added before the exception.
				MessageBox.Show("An error occured building the Project tree:\r\n" + ex.Message, "Project Reading Error", MessageBoxButtons.OK, MessageBoxIcon.Hand);
			}
			finally
			{
				MainTvw.EndUpdate();
			}
		}

		/// <summary>
		/// Each command node gets its own array; the same ParsedCommand objects are later passed to
		/// AddCommand subscribers.
		/// </summary>
		private void SetNodeCommandsTag(TreeNode node, params ParsedCommand[] commands)
		{
			// Tag holds the node's commands; AfterSelect casts it back to ParsedCommand[]. Folder
			// nodes get no Tag, so selecting one hides the command panel.
			node.Tag = commands.ToArray();
		}

		/// <summary>
		/// For example, a filter with two coloured values yields "[{...},{...}]", where each object
		/// has the keys v, c, s, k and a.
		/// </summary>
		private string JsonValues(ColorFilter f)
		{
			// Compact JSON array with one object per coloured value, built by JsonColorValue.
			return new JArray(f.ColoredValues.Select((ColorValue c) => JsonColorValue(c))).ToString(Formatting.None);
		}

		/// <summary>
		/// Keys: v holds StringValue, c the colour, s Show, k ShowInKey and a KeyAlias; this same
		/// shape serves both the list of coloured values and the -rest argument.
		/// </summary>
		private JObject JsonColorValue(ColorValue c)
		{
			// Colour is written as "A,R,G,B", e.g. opaque red gives "255,255,0,0".
			return new JObject(new JProperty("v", c.StringValue), new JProperty("c", $"{c.Color.A},{c.Color.R},{c.Color.G},{c.Color.B}"), new JProperty("s", c.Show), new JProperty("k", c.ShowInKey), new JProperty("a", c.KeyAlias));
		}

		/// <summary>
		/// Arguments are appended in a fixed order: name, target, rest, the optional gradient, then
		/// the trailing placeholder argument.
		/// </summary>
		private ParsedCommandArg[] FilterArgs(ColorFilter f)
		{
			List<ParsedCommandArg> filterArgs = new List<ParsedCommandArg>();
			filterArgs.Add(new ParsedCommandArg("-name", f.Name));
			filterArgs.Add(new ParsedCommandArg("-target", f.FilteredProperty));
			filterArgs.Add(new ParsedCommandArg("-rest", JsonColorValue(f.AppearanceOfTheRest).ToString(Formatting.None)));
			// With WithGradient false, no -gradient argument is emitted at all, rather than an
			// empty one.
			if (f.WithGradient)
			{
				// The gradient value is "", "nokey", "extend" or "nokey|extend", depending on the
				// two flags.
				string gradientValue = (f.PaintKeyValuesAsRange ? "nokey" : "");
				// With PaintKeyValuesAsRange false and ExtendGradientEnds true, gradientValue
				// starts as "", so no separator is added and the result is "extend".
				if (f.ExtendGradientEnds)
				{
					if (!string.IsNullOrEmpty(gradientValue))
					{
						gradientValue += "|";
					}
					gradientValue += (f.ExtendGradientEnds ? "extend" : "");
				}
				filterArgs.Add(new ParsedCommandArg("-gradient", gradientValue));
			}
			filterArgs.Add(new ParsedCommandArg("-Other assignable Arg for filters"));
			return filterArgs.ToArray();
		}

		private void InitializeImageList()
		{
			// Every node image is drawn at 21x21 pixels with alpha.
			ImageList imgs = new ImageList
			{
				ColorDepth = ColorDepth.Depth32Bit,
				ImageSize = new Size(21, 21)
			};
			// The keys added here must match the ImageKey strings used in BuildTree.
			MainTvw.ImageList = imgs;
			AddTreeImage("Project", Resources.Tree_Project);
			AddTreeImage("Source", Resources.Tree_Source);
			AddTreeImage("View", Resources.Tree_View);
			AddTreeImage("Layout", Resources.Tree_Layout);
			AddTreeImage("Bookmark", Resources.Tree_Bookmark);
			AddTreeImage("Transfer", Resources.Tree_Transfer);
			AddTreeImage("ColorFilter", Resources.Tree_ColorFilter);
			AddTreeImage("Folder", Resources.Tree_Folder);
			AddTreeImage("Board", Resources.Tree_Board);
		}

		private void AddTreeImage(string Key, Image Image)
		{
			// Adds only keys not already present, so each key has one image.
			if (!MainTvw.ImageList.Images.ContainsKey(Key))
			{
				MainTvw.ImageList.Images.Add(Key, Image);
			}
		}

		private void MainTvw_AfterSelect(object sender, TreeViewEventArgs e)
		{
			// Folder nodes reach this branch because SetNodeCommandsTag never runs for them.
			if (MainTvw.SelectedNode == null || MainTvw.SelectedNode.Tag == null)
			{
				CommandPnl.Visible = false;
				_SelectedCommands = null;
				NavigationBar.Visible = false;
				return;
			}
			// The cast holds for every tagged node, since SetNodeCommandsTag only ever stores a
			// ParsedCommand[].
			_SelectedCommands = (ParsedCommand[])MainTvw.SelectedNode.Tag;
			// Every new selection starts at the node's first command.
			SetCommand(0);
			CommandPnl.Visible = true;
			// The navigation bar only appears when the node has more than one command.
			NavigationBar.Visible = _SelectedCommands.HasMultiple();
		}

		private void SearchTB_TextChanged(object sender, EventArgs e)
		{
			// Each text change rebuilds and re-expands the whole tree.
			BuildTree(searchTB.Text);
		}

		private void InfoBtn_Click(object sender, EventArgs e)
		{
			// Driven by the InfoBtn check toggle; the description starts hidden in the designer.
			DescriptionLbl.Visible = !DescriptionLbl.Visible;
			// The title is shown only together with the description, and only when it has text.
			titleLbl.Visible = !string.IsNullOrEmpty(titleLbl.Text) && DescriptionLbl.Visible;
		}

		private void PreviousBtn_Click(object sender, EventArgs e)
		{
			// Returns early unless the selection holds several commands, which matches when the
			// navigation bar is visible.
			if (!_SelectedCommands.HasMultiple())
			{
				return;
			}
			// On the first command this passes -1, which SetCommand ignores.
			SetCommand(_CommandIndex - 1);
		}

		private void NextBtn_Click(object sender, EventArgs e)
		{
			if (!_SelectedCommands.HasMultiple())
			{
				return;
			}
			// On the last command this passes Count, which SetCommand ignores.
			SetCommand(_CommandIndex + 1);
		}

		private void SetCommand(int index)
		{
			// Out-of-range indices are ignored, so Previous on the first command and Next on the
			// last do nothing. There is no wrap-around.
			if (_SelectedCommands.IsNullOrEmpty() || index >= _SelectedCommands.Count() || index < 0)
			{
				return;
			}
			_CommandIndex = index;
			ParsedCommand command = _SelectedCommands[_CommandIndex];
			// The documentation lookup supplies display names and a description when the command
			// is known.
			Command docCommand = SystemCommands.GetCommand(command, false);
			// With no documentation for the command, the raw name is shown and the title is
			// cleared, which keeps titleLbl hidden.
			if (docCommand.IsEmpty)
			{
				NameLbl.Text = command.Name;
				titleLbl.Text = "";
				// In both branches the description shows the full command line from ToString, so
				// the text that Add would send is visible.
				DescriptionLbl.Text = command.ToString();
			}
			else
			{
				NameLbl.Text = docCommand.Names;
				titleLbl.Text = docCommand.Description;
				DescriptionLbl.Text = command.ToString();
			}
			// The counter is one-based: index 0 of 3 commands shows "1/3".
			CommandcounterLbl.Text = $"{_CommandIndex + 1}/{_SelectedCommands.Count()}";
		}

		public event AddCommantEventHanlder AddCommand;

		private void AddBtn_Click(object sender, EventArgs e)
		{
			// Subscribers receive the command currently shown, not the whole set for the node.
			AddCommand?.Invoke(this, new AddCommantEventArgs(_SelectedCommands[_CommandIndex]));
		}

		/// <summary>
		/// The designer's components container is disposed here only when disposing from code, not
		/// from the finalizer.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// Layout: the search box is docked at the top, CommandPnl is docked at the bottom with a
		/// 250-pixel height cap, and the tree fills the rest. The tree is added to Controls first
		/// so that docking gives it the leftover space. DescriptionLbl, titleLbl and NavigationBar
		/// start hidden. This method wires the search, selection and four button handlers.
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(DalbeTra.Api.Automation.ProjectBrowserUF));
			this.panel1 = new System.Windows.Forms.Panel();
			this.searchTB = new DalbeTra.Api.Gui.TextBoxCue();
			this.NameLbl = new System.Windows.Forms.Label();
			this.DescriptionLbl = new System.Windows.Forms.Label();
			this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
			this.titleLbl = new System.Windows.Forms.Label();
			this.AddBtn = new System.Windows.Forms.Button();
			this.InfoBtn = new DalbeTra.Api.Gui.CheckedButton();
			this.MainTvw = new DalbeTra.Api.Automation.TreeViewStyled();
			this.CommandPnl = new System.Windows.Forms.TableLayoutPanel();
			this.NavigationBar = new System.Windows.Forms.TableLayoutPanel();
			this.PreviousBtn = new DalbeTra.Api.Gui.HoverButton();
			this.CommandcounterLbl = new System.Windows.Forms.LinkLabel();
			this.NextBtn = new DalbeTra.Api.Gui.HoverButton();
			this.panel1.SuspendLayout();
			this.tableLayoutPanel1.SuspendLayout();
			this.CommandPnl.SuspendLayout();
			this.NavigationBar.SuspendLayout();
			this.SuspendLayout();
			// 
			// panel1
			// 
			this.panel1.AutoSize = true;
			this.panel1.Controls.Add(this.searchTB);
			this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel1.Location = new System.Drawing.Point(5, 5);
			this.panel1.Name = "panel1";
			this.panel1.Padding = new System.Windows.Forms.Padding(0, 5, 0, 10);
			this.panel1.Size = new System.Drawing.Size(534, 35);
			this.panel1.TabIndex = 2;
			// 
			// searchTB
			// 
			this.searchTB.Dock = System.Windows.Forms.DockStyle.Top;
			this.searchTB.Location = new System.Drawing.Point(0, 5);
			this.searchTB.Margin = new System.Windows.Forms.Padding(0, 3, 0, 3);
			this.searchTB.Name = "searchTB";
			this.searchTB.Size = new System.Drawing.Size(534, 20);
			this.searchTB.TabIndex = 1;
			this.searchTB.TextChanged += new System.EventHandler(this.SearchTB_TextChanged);
			// 
			// NameLbl
			// 
			this.NameLbl.AutoSize = true;
			this.NameLbl.Dock = System.Windows.Forms.DockStyle.Fill;
			this.NameLbl.Font = new System.Drawing.Font("Consolas", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.NameLbl.Location = new System.Drawing.Point(28, 10);
			this.NameLbl.Name = "NameLbl";
			this.NameLbl.Size = new System.Drawing.Size(423, 23);
			this.NameLbl.TabIndex = 0;
			this.NameLbl.Text = "--command";
			this.NameLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// DescriptionLbl
			// 
			this.DescriptionLbl.AutoSize = true;
			this.DescriptionLbl.Font = new System.Drawing.Font("Consolas", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.DescriptionLbl.Location = new System.Drawing.Point(45, 61);
			this.DescriptionLbl.Margin = new System.Windows.Forms.Padding(20, 5, 3, 5);
			this.DescriptionLbl.Name = "DescriptionLbl";
			this.DescriptionLbl.Size = new System.Drawing.Size(73, 13);
			this.DescriptionLbl.TabIndex = 1;
			this.DescriptionLbl.Text = "description";
			this.DescriptionLbl.Visible = false;
			// 
			// tableLayoutPanel1
			// 
			this.tableLayoutPanel1.AutoSize = true;
			this.tableLayoutPanel1.BackColor = System.Drawing.Color.AliceBlue;
			this.tableLayoutPanel1.ColumnCount = 3;
			this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
			this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
			this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
			this.tableLayoutPanel1.Controls.Add(this.titleLbl, 1, 1);
			this.tableLayoutPanel1.Controls.Add(this.DescriptionLbl, 1, 2);
			this.tableLayoutPanel1.Controls.Add(this.NameLbl, 1, 0);
			this.tableLayoutPanel1.Controls.Add(this.AddBtn, 2, 0);
			this.tableLayoutPanel1.Controls.Add(this.InfoBtn, 0, 0);
			this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 10);
			this.tableLayoutPanel1.Margin = new System.Windows.Forms.Padding(0);
			this.tableLayoutPanel1.Name = "tableLayoutPanel1";
			this.tableLayoutPanel1.Padding = new System.Windows.Forms.Padding(5, 10, 5, 5);
			this.tableLayoutPanel1.RowCount = 3;
			this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
			this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
			this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
			this.tableLayoutPanel1.Size = new System.Drawing.Size(534, 84);
			this.tableLayoutPanel1.TabIndex = 4;
			// 
			// titleLbl
			// 
			this.titleLbl.AutoSize = true;
			this.titleLbl.Font = new System.Drawing.Font("Consolas", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.titleLbl.Location = new System.Drawing.Point(45, 38);
			this.titleLbl.Margin = new System.Windows.Forms.Padding(20, 5, 3, 5);
			this.titleLbl.Name = "titleLbl";
			this.titleLbl.Size = new System.Drawing.Size(37, 13);
			this.titleLbl.TabIndex = 1;
			this.titleLbl.Text = "title";
			this.titleLbl.Visible = false;
			// 
			// AddBtn
			// 
			this.AddBtn.Location = new System.Drawing.Point(454, 10);
			this.AddBtn.Margin = new System.Windows.Forms.Padding(0);
			this.AddBtn.Name = "AddBtn";
			this.AddBtn.Size = new System.Drawing.Size(75, 23);
			this.AddBtn.TabIndex = 2;
			this.AddBtn.Text = "Add";
			this.AddBtn.UseVisualStyleBackColor = true;
			this.AddBtn.Click += new System.EventHandler(this.AddBtn_Click);
			// 
			// InfoBtn
			// 
			this.InfoBtn.Checked = false;
			this.InfoBtn.CheckedBackColor = System.Drawing.Color.Empty;
			this.InfoBtn.CheckedImage = global::DalbeTra.Api.Automation.Properties.Resources.Up;
			this.InfoBtn.CheckedOnClick = true;
			this.InfoBtn.Cursor = System.Windows.Forms.Cursors.Hand;
			this.InfoBtn.FlatAppearance.BorderColor = System.Drawing.Color.AliceBlue;
			this.InfoBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.AliceBlue;
			this.InfoBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AliceBlue;
			this.InfoBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.InfoBtn.Image = global::DalbeTra.Api.Automation.Properties.Resources.Down;
			this.InfoBtn.Location = new System.Drawing.Point(5, 10);
			this.InfoBtn.Margin = new System.Windows.Forms.Padding(0, 0, 3, 0);
			this.InfoBtn.Name = "InfoBtn";
			this.InfoBtn.Size = new System.Drawing.Size(17, 23);
			this.InfoBtn.StandardBackColor = System.Drawing.Color.Empty;
			this.InfoBtn.StandardImage = global::DalbeTra.Api.Automation.Properties.Resources.Down;
			this.InfoBtn.SyncFlatAppearanceBackColors = true;
			this.InfoBtn.TabIndex = 3;
			this.InfoBtn.UseVisualStyleBackColor = true;
			this.InfoBtn.Click += new System.EventHandler(this.InfoBtn_Click);
			// 
			// MainTvw
			// 
			this.MainTvw.Dock = System.Windows.Forms.DockStyle.Fill;
			this.MainTvw.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll;
			this.MainTvw.FullRowSelect = true;
			this.MainTvw.HideSelection = false;
			this.MainTvw.HighlightColor = System.Drawing.Color.Teal;
			this.MainTvw.HighlightSelection = true;
			this.MainTvw.HotBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(240)))), ((int)(((byte)(240)))), ((int)(((byte)(240)))));
			this.MainTvw.HotForeColor = System.Drawing.Color.Teal;
			this.MainTvw.ItemHeight = 30;
			this.MainTvw.Location = new System.Drawing.Point(5, 40);
			this.MainTvw.Name = "MainTvw";
			this.MainTvw.RightClickedColor = System.Drawing.SystemColors.Window;
			this.MainTvw.SelectionBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(250)))), ((int)(((byte)(250)))), ((int)(((byte)(250)))));
			this.MainTvw.ShowLines = false;
			this.MainTvw.Size = new System.Drawing.Size(534, 459);
			this.MainTvw.TabIndex = 0;
			this.MainTvw.UseExplorerTheme = true;
			this.MainTvw.AfterSelect += new System.Windows.Forms.TreeViewEventHandler(this.MainTvw_AfterSelect);
			// 
			// CommandPnl
			// 
			this.CommandPnl.AutoSize = true;
			this.CommandPnl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.CommandPnl.ColumnCount = 1;
			this.CommandPnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
			this.CommandPnl.Controls.Add(this.NavigationBar, 0, 2);
			this.CommandPnl.Controls.Add(this.tableLayoutPanel1, 0, 1);
			this.CommandPnl.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.CommandPnl.Location = new System.Drawing.Point(5, 499);
			this.CommandPnl.MaximumSize = new System.Drawing.Size(0, 250);
			this.CommandPnl.Name = "CommandPnl";
			this.CommandPnl.RowCount = 4;
			this.CommandPnl.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10F));
			this.CommandPnl.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
			this.CommandPnl.RowStyles.Add(new System.Windows.Forms.RowStyle());
			this.CommandPnl.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5F));
			this.CommandPnl.Size = new System.Drawing.Size(534, 128);
			this.CommandPnl.TabIndex = 6;
			// 
			// NavigationBar
			// 
			this.NavigationBar.AutoSize = true;
			this.NavigationBar.ColumnCount = 4;
			this.NavigationBar.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			this.NavigationBar.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			this.NavigationBar.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			this.NavigationBar.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
			this.NavigationBar.Controls.Add(this.PreviousBtn, 0, 0);
			this.NavigationBar.Controls.Add(this.CommandcounterLbl, 1, 0);
			this.NavigationBar.Controls.Add(this.NextBtn, 2, 0);
			this.NavigationBar.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.NavigationBar.Location = new System.Drawing.Point(0, 94);
			this.NavigationBar.Margin = new System.Windows.Forms.Padding(0);
			this.NavigationBar.Name = "NavigationBar";
			this.NavigationBar.RowCount = 1;
			this.NavigationBar.RowStyles.Add(new System.Windows.Forms.RowStyle());
			this.NavigationBar.Size = new System.Drawing.Size(534, 29);
			this.NavigationBar.TabIndex = 5;
			this.NavigationBar.Visible = false;
			// 
			// PreviousBtn
			// 
			this.PreviousBtn.BackgroundImage = global::DalbeTra.Api.Automation.Properties.Resources.Left;
			this.PreviousBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
			this.PreviousBtn.Cursor = System.Windows.Forms.Cursors.Hand;
			this.PreviousBtn.DisabledImage = null;
			this.PreviousBtn.FlatAppearance.BorderColor = System.Drawing.SystemColors.Window;
			this.PreviousBtn.FlatAppearance.BorderSize = 0;
			this.PreviousBtn.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Window;
			this.PreviousBtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Window;
			this.PreviousBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.PreviousBtn.HoverImage = global::DalbeTra.Api.Automation.Properties.Resources.Left_Hover;
			this.PreviousBtn.Location = new System.Drawing.Point(3, 3);
			this.PreviousBtn.Name = "PreviousBtn";
			this.PreviousBtn.Size = new System.Drawing.Size(23, 23);
			this.PreviousBtn.StandardImage = global::DalbeTra.Api.Automation.Properties.Resources.Left;
			this.PreviousBtn.SyncFlatAppearanceBackColors = true;
			this.PreviousBtn.TabIndex = 0;
			this.PreviousBtn.UseVisualStyleBackColor = true;
			this.PreviousBtn.Click += new System.EventHandler(this.PreviousBtn_Click);
			// 
			// CommandcounterLbl
			// 
			this.CommandcounterLbl.AutoSize = true;
			this.CommandcounterLbl.Dock = System.Windows.Forms.DockStyle.Fill;
			this.CommandcounterLbl.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline;
			this.CommandcounterLbl.LinkColor = System.Drawing.Color.Teal;
			this.CommandcounterLbl.Location = new System.Drawing.Point(32, 0);
			this.CommandcounterLbl.Name = "CommandcounterLbl";
			this.CommandcounterLbl.Size = new System.Drawing.Size(36, 29);
			this.CommandcounterLbl.TabIndex = 2;
			this.CommandcounterLbl.TabStop = true;
			this.CommandcounterLbl.Text = "1 / 42";
			this.CommandcounterLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			this.CommandcounterLbl.VisitedLinkColor = System.Drawing.Color.Teal;
			// 
			// NextBtn
			// 
			this.NextBtn.BackgroundImage = global::DalbeTra.Api.Automation.Properties.Resources.Right;
			this.NextBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
			this.NextBtn.Cursor = System.Windows.Forms.Cursors.Hand;
			this.NextBtn.DisabledImage = null;
			this.NextBtn.FlatAppearance.BorderColor = System.Drawing.SystemColors.Window;
			this.NextBtn.FlatAppearance.BorderSize = 0;
			this.NextBtn.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Window;
			this.NextBtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Window;
			this.NextBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.NextBtn.HoverImage = global::DalbeTra.Api.Automation.Properties.Resources.Right_Hover;
			this.NextBtn.Location = new System.Drawing.Point(74, 3);
			this.NextBtn.Name = "NextBtn";
			this.NextBtn.Size = new System.Drawing.Size(23, 23);
			this.NextBtn.StandardImage = global::DalbeTra.Api.Automation.Properties.Resources.Right;
			this.NextBtn.SyncFlatAppearanceBackColors = true;
			this.NextBtn.TabIndex = 3;
			this.NextBtn.UseVisualStyleBackColor = true;
			this.NextBtn.Click += new System.EventHandler(this.NextBtn_Click);
			// 
			// ProjectBrowserUF
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.BackColor = System.Drawing.SystemColors.Window;
			this.ClientSize = new System.Drawing.Size(544, 632);
			this.Controls.Add(this.MainTvw);
			this.Controls.Add(this.panel1);
			this.Controls.Add(this.CommandPnl);
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "ProjectBrowserUF";
			this.Padding = new System.Windows.Forms.Padding(5);
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "Project Browser";
			this.panel1.ResumeLayout(false);
			this.panel1.PerformLayout();
			this.tableLayoutPanel1.ResumeLayout(false);
			this.tableLayoutPanel1.PerformLayout();
			this.CommandPnl.ResumeLayout(false);
			this.CommandPnl.PerformLayout();
			this.NavigationBar.ResumeLayout(false);
			this.NavigationBar.PerformLayout();
			this.ResumeLayout(false);
			this.PerformLayout();
		}
	}
}
