Imports DalbeTra.Api

Namespace Global.DalbeTra.Api.Gui
    ''' <summary>
    ''' How an action shows to the users of the view: its description, where it is offered (toolbar, grid menu, grid
    ''' rows) and the column group it belongs to. The action configuration form holds it on its Behaviour page.
    ''' </summary>
    Public Class ActionDisplayConfigurationUC
        Inherits UserControl

        ''' <summary>
        ''' Grows to fill its table cell; the fixed 60 height gives about three lines before the
        ''' vertical scroll bar is needed.
        ''' </summary>
        Private ReadOnly DescriptionTB As New TextBox With {.Multiline = True, .Height = 60, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Vertical}
        Private ReadOnly ColumnGroupTB As New TextBox With {.Dock = DockStyle.Fill}
        ''' <summary>
        ''' One check box per location flag. The constructor connects each box to SetLocation with
        ''' its key, and BindAction checks each box from the action's Locations flags.
        ''' </summary>
        Private ReadOnly LocationCBxs As New Dictionary(Of ActionLocations, CheckBox) From {
            {ActionLocations.Toolbar, New CheckBox With {.Text = "Toolbar button", .AutoSize = True}},
            {ActionLocations.GridMenu, New CheckBox With {.Text = "Grid menu", .AutoSize = True}},
            {ActionLocations.GridRow, New CheckBox With {.Text = "Grid rows", .AutoSize = True}}}
        ''' <summary>
        ''' The action being edited. It is Nothing while BindAction fills the controls, so
        ''' SetLocation ignores the CheckedChanged events that this filling raises.
        ''' </summary>
        Private _Action As Actionable

        Public Sub New()
            Dim layout As New TableLayoutPanel With {.ColumnCount = 2, .Dock = DockStyle.Top, .AutoSize = True}
            layout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            layout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(SizeType.Percent, 100.0!))
            Dim locations As New FlowLayoutPanel With {.AutoSize = True, .Dock = DockStyle.Fill}
            locations.Controls.AddRange(LocationCBxs.Values.ToArray())
            layout.Controls.Add(New Label With {.Text = "Description", .AutoSize = True}, 0, 0)
            layout.Controls.Add(DescriptionTB, 1, 0)
            layout.Controls.Add(New Label With {.Text = "Show in", .AutoSize = True}, 0, 1)
            layout.Controls.Add(locations, 1, 1)
            layout.Controls.Add(New Label With {.Text = "Column group", .AutoSize = True}, 0, 2)
            layout.Controls.Add(ColumnGroupTB, 1, 2)
            Controls.Add(layout)
            For Each kv In LocationCBxs
                ' Copied into a local on each pass, so every handler keeps its own location flag.
                Dim location = kv.Key
                AddHandler kv.Value.CheckedChanged, Sub(sender, e) SetLocation(location, DirectCast(sender, CheckBox).Checked)
            Next
        End Sub

        Public Sub BindAction(Action As Actionable)
            ' Cleared first because the Checked assignments below raise CheckedChanged. Without
            ' this, the new action's flags would be written into the previously bound action.
            _Action = Nothing
            ' Old bindings are removed so that the text boxes stop writing into the previous
            ' action.
            DescriptionTB.DataBindings.Clear()
            ColumnGroupTB.DataBindings.Clear()
            DescriptionTB.Text = Action.Description
            GuiUtils.Bind(DescriptionTB, "Text", Action, "Description", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
            ColumnGroupTB.Text = Action.ColumnGroup
            GuiUtils.Bind(ColumnGroupTB, "Text", Action, "ColumnGroup", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
            For Each kv In LocationCBxs
                ' A box is checked when its flag is set in the combined value. For example,
                ' Toolbar Or GridRow checks the Toolbar and Grid rows boxes and leaves Grid menu
                ' clear.
                kv.Value.Checked = Action.Locations.HasFlag(kv.Key)
            Next
            ' Set last, so only changes the user makes from now on reach the action.
            _Action = Action
        End Sub

        Private Sub SetLocation(Location As ActionLocations, Shown As Boolean)
            If _Action Is Nothing Then Return
            ' Or adds the flag and And Not removes it, leaving the other flags as they were. For
            ' example, Toolbar Or GridRow with GridRow unchecked gives Toolbar.
            _Action.Locations = If(Shown, _Action.Locations Or Location, _Action.Locations And Not Location)
        End Sub
    End Class
End Namespace
