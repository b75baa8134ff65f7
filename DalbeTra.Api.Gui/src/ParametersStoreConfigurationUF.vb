' A Windows Forms dialog that shows a parameters store hierarchy as a tree, lets the user pick a
' store, edit its local parameters in a grid and manage its configurations, and can also serve as
' a picker that returns a parameter path. Building the hierarchy starts an edit on the given store
' and its ancestors, fills the tree and selects the store's node. That selection raises
' AfterSelect, which rebinds the grid and configuration controls to the selected store and sets
' _BoundStore. On closing, OK commits the edits up the ancestor chain; any other result prompts
' before pending edits are discarded.
Namespace DalbeTra.Api.Gui
Public Class ParametersStoreConfigurationUF

    ''' <summary>
    ''' The store currently shown in the grid and combo. It is declared WithEvents, so assigning it
    ''' in BindStore moves the ConfigurationChangeError subscription to the new store; when it is
    ''' Nothing, the configuration section is hidden.
    ''' </summary>
    Private WithEvents _BoundStore As ParametersStore
    ''' <summary>
    ''' The store the dialog was opened on. It anchors the begin, end and cancel edit walks and is
    ''' the base from which SelectedParameterPath is computed.
    ''' </summary>
    Private _InitialStore As ParametersStore


    ''' <summary>
    ''' The CheckedChanged handler is attached only after the first BindStoreHierarchy call, so the
    ''' checkbox state set by the designer does not trigger a second rebuild.
    ''' </summary>
    Public Sub New(ByVal store As ParametersStore, Optional ByVal asPicker As Boolean = False)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        DalbeTra.Api.Style.ApplyDalbeTraStyle(ParametersDG)
        DalbeTra.Api.Style.ApplyDalbeTraStyle(StoresTvw, False)

        IsSystemDGC.DefaultCellStyle.Padding = New Padding(0)
        ParametersDG.AutoGenerateColumns = False

        ExpressionTipPnl.Visible = My.Settings.SHOW_TIPS

        BindStoreHierarchy(store, AllStoresCBx.Checked)

        AddHandler AllStoresCBx.CheckedChanged, AddressOf AllStoresCBx_CheckedChanged

        ' In picker mode, OK is enabled or disabled by ParametersDG_SelectionChanged, depending on
        ' whether a parameter row is current.
        If asPicker Then
            ' if the form is only a store path picker:
            ParametersDG.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            OKBtn.Text = "Pick Selected"
            AddHandler ParametersDG.SelectionChanged, AddressOf ParametersDG_SelectionChanged
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the tree from the original store rather than the selected one, so toggling the
    ''' checkbox re-centres the view on _InitialStore.
    ''' </summary>
    Private Sub AllStoresCBx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        BindStoreHierarchy(_InitialStore, AllStoresCBx.Checked)

    End Sub
    ''' <param name="showAll">Whether to show all the child and parent stores or only the ones this store is related to.</param>
    Private Sub BindStoreHierarchy(ByVal store As ParametersStore, ByVal showAll As Boolean)

        ' Overwrites _InitialStore, so this store becomes the root for edit commits and path
        ' computation.
        _InitialStore = store
        ' Signals .net that each store in the hierarchy is now being edited.
        BeginEditStoreHierarchy(_InitialStore)

        BuildStoreTree(store, showAll)

        ' The tree always contains this store's node: BuildStoreBranch follows every store in the
        ' genealogy whatever showAll is, so the cast target is never missing.
        Dim storeNode As TreeNode = CType(GetStoreNode(store), TreeNode)

        ' Collapsing first and then calling EnsureVisible expands only the chain from the root
        ' down to the store. Because the nodes were just recreated, setting SelectedNode always
        ' raises AfterSelect and so BindStore.
        StoresTvw.CollapseAll()
        storeNode.EnsureVisible()
        StoresTvw.SelectedNode = storeNode
        UpdateConfigurationStatus()

    End Sub

    Private Function GetSelectedStore() As ParametersStore

        ' The null-conditional operator covers both "no node selected" and "node without a store
        ' tag", returning Nothing in either case.
        If StoresTvw.SelectedNode?.Tag Is Nothing Then Return Nothing
        Return DirectCast(StoresTvw.SelectedNode.Tag, ParametersStore)

    End Function

    Private Sub StoresTvw_AfterSelect(sender As System.Object, e As System.Windows.Forms.TreeViewEventArgs) Handles StoresTvw.AfterSelect

        BindStore()

    End Sub

    Private Sub BindStore()

        Dim store As ParametersStore = GetSelectedStore()

        ' Existing bindings and items are cleared first so that the previously selected store is
        ' no longer written to by the combo or checkbox.
        ParametersDG.DataSource = Nothing

        ConfigurationsCB.DataBindings.Clear()
        ConfigurationsCB.Items.Clear()
        ShowConfigurationsCbX.DataBindings.Clear()

        If store IsNot Nothing Then

            ' default pseudo config indicator
            ConfigurationsCB.Items.Add(New ParametersStoreConfiguration() With {.Name = "<Default>"})
            ' Index 0 of the combo is always the "<Default>" pseudo entry, followed by the store's
            ' own configurations in their list order.
            ConfigurationsCB.Items.AddRange(store.Configurations.ToArray())
            ConfigurationsCB.DisplayMember = "Name"

            ConfigurationsCB.SelectedItem = store.ActiveConfiguration

            ' Two-way binding: choosing an item writes ActiveConfiguration immediately, and
            ' changes to the property update the combo.
            GuiUtils.Bind(ConfigurationsCB, "SelectedItem", store, "ActiveConfiguration", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

            GuiUtils.Bind(ShowConfigurationsCbX, "Checked", store, "ShowConfigurationSelector", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

            ParametersDG.DataSource = store.LocalParameters

        End If

        ' Assigned after binding, so UpdateConfigurationStatus and the error handler see the new
        ' store. When no node is selected, this becomes Nothing and the configuration section is
        ' hidden.
        _BoundStore = store

        UpdateConfigurationStatus()

    End Sub

    ''' <summary>
    ''' Sets Handled so that only one message box is shown per error, even if other handlers on the
    ''' same event also check the flag.
    ''' </summary>
    Private Sub StoreConfigurationError(sender As Object, e As ConfigurationChangeErrorEventArgs) Handles _BoundStore.ConfigurationChangeError

        If e.Handled Then
            Exit Sub
        End If

        e.Handled = True

        MessageBox.Show( _
                    String.Format("Configuration changed error: {0}{1}", vbCrLf, e.Exception.Message), "DalbeTra Exception", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Collects the store and then each ancestor up to the root. For C with parent B and
    ''' grandparent A, the genealogy is [C, B, A], the loop ends with ancestor = A, and the tree is
    ''' built from A.
    ''' </summary>
    Private Sub BuildStoreTree(ByVal store As ParametersStore, ByVal showAll As Boolean)

        StoresTvw.Nodes.Clear()
        ' We find what store path from the top store to the current.
        Dim genaology As New List(Of ParametersStore) From {store}
        Dim ancestor As ParametersStore = store
        Do Until ancestor.ParentStore Is Nothing
            ancestor = ancestor.ParentStore
            genaology.Add(ancestor)
        Loop

        BuildStoreBranch(ancestor, StoresTvw.Nodes, genaology, showAll)

    End Sub

    ''' <summary>
    ''' Nodes outside the genealogy are drawn greyed. With showAll False, only genealogy children
    ''' are followed, so the tree is the single chain A &gt; B &gt; C and C's own children are
    ''' omitted; with showAll True, the whole tree under the root is built.
    ''' </summary>
    Private Sub BuildStoreBranch(ByVal store As ParametersStore, ByVal nodes As TreeNodeCollection, ByVal genealogy As IEnumerable(Of ParametersStore), ByVal showAll As Boolean)

        Dim asnode As TreeNode = New TreeNode(store.Name)
        asnode.Tag = store

        ' is it in the path of the selected store ?
        If Not genealogy.Contains(store) Then
            asnode.ForeColor = SystemColors.ControlDark
        End If

        nodes.Add(asnode)

        For Each ChildStore As ParametersStore In store.GetChildrenStore

            ' If we want to view the whole hierarchy
            ' And the child store is in the path relating the selected store 
            ' to the dominant store then we recurse down the chain.
            If showAll OrElse genealogy.Contains(ChildStore) Then
                BuildStoreBranch(ChildStore, asnode.Nodes, genealogy, showAll)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Depth-first search that returns the first node whose Tag equals the store, or Nothing if
    ''' none matches.
    ''' </summary>
    Private Function GetStoreNode(ByVal store As ParametersStore, Optional ByVal nodes As TreeNodeCollection = Nothing) As Object

        If nodes Is Nothing Then nodes = StoresTvw.Nodes

        For Each node As TreeNode In nodes
            If node.Tag IsNot Nothing AndAlso Object.Equals(node.Tag, store) Then
                Return node
            Else
                Dim childNode As TreeNode = CType(GetStoreNode(store, node.Nodes), TreeNode)
                If childNode IsNot Nothing Then
                    Return childNode
                End If
            End If
        Next
        Return Nothing

    End Function

    Private Sub ParametersDG_SelectionChanged(sender As Object, e As EventArgs)

        OKBtn.Enabled = SelectedParameter IsNot Nothing

    End Sub

    ''' <summary>
    ''' Read from the current cell's row. A row with no bound item yields Nothing, because
    ''' DirectCast of Nothing is Nothing.
    ''' </summary>
    Public ReadOnly Property SelectedParameter As SensParameter

        Get
            If ParametersDG.CurrentCell IsNot Nothing Then
                Return DirectCast(ParametersDG.Rows(ParametersDG.CurrentCell.RowIndex).DataBoundItem, SensParameter)
            End If
            Return Nothing

        End Get

    End Property

    ''' <summary>
    ''' Combines the path from _InitialStore to the selected store with the parameter name, so the
    ''' result is relative to the store the dialog was opened on.
    ''' </summary>
    Public ReadOnly Property SelectedParameterPath As String
        Get

            Dim paramter As SensParameter = SelectedParameter
            If paramter Is Nothing Then
                Return Nothing
            End If
            ' We find the path from the base store to the current store 
            ' as far as the selection is concerned.
            Return CStr(_InitialStore.PathTo(GetSelectedStore(), paramter.Name))

        End Get
    End Property

    ''' <summary>
    ''' Visits every new row. With RowIndex 3 and RowCount 2, rows 3 and 4 are updated. System
    ''' parameters become read-only and greyed, and all others are reset to normal text colour.
    ''' </summary>
    Private Sub ParametersDG_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles ParametersDG.RowsAdded
        ' Setting Read Only property for System Parameters
        For i As Integer = e.RowIndex To e.RowIndex + (e.RowCount - 1)

            With ParametersDG.Rows(i)
                ' the is system parameter property will be set after the row is added.
                .ReadOnly = (.DataBoundItem IsNot Nothing AndAlso CType(.DataBoundItem, SensParameter).IsSystemParameter)

                If .ReadOnly Then
                    .DefaultCellStyle.ForeColor = SystemColors.ControlDarkDark
                    .DefaultCellStyle.SelectionForeColor = SystemColors.ControlDarkDark
                Else
                    .DefaultCellStyle.ForeColor = SystemColors.ControlText
                    .DefaultCellStyle.SelectionForeColor = SystemColors.ControlText
                End If
            End With

        Next

    End Sub
    ''' <summary>
    ''' Relies on the ReadOnly flag set in RowsAdded to recognise system parameters.
    ''' </summary>
    Private Sub ParametersDG_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles ParametersDG.UserDeletingRow
        If e.Row.ReadOnly Then
            e.Cancel = True
            MessageBox.Show("System parameters cannot be deleted", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub EditConfigurationsLbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles EditConfigurationsLbl.LinkClicked

        Try

            If _BoundStore Is Nothing Then Exit Sub
            ' The edit dialog is given at least one configuration, so "Create" opens on a new
            ' empty entry.
            If _BoundStore.Configurations.Count = 0 Then
                ' creation mode (hence the default at edit == create new empty)
                _BoundStore.Configurations.Add(New ParametersStoreConfiguration())
            End If

            Using UF As New ParametersConfigConfigurationUF(_BoundStore)

                UF.ShowDialog()

            End Using

        Catch ex As Exception

            MessageBox.Show("Configuration changes error." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            ' Runs whether the dialog succeeded or threw, so the combo and panels always reflect
            ' the store's current configurations.
            BindStore()

        End Try

    End Sub

    Private Sub ImportConfigLlbl_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles ImportConfigLlbl.LinkClicked

        Try

            If LoadConfigurationsWithPrompt(_BoundStore) Then
                BindStore()
            End If

        Catch ex As Exception
            MessageBox.Show("An error occured during import." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Shared so it can be called without this form. It returns False when there is no store, when
    ''' the store does not allow configurations, when the chosen project has no configurations, or
    ''' when the user cancels the keep/override prompt.
    ''' </summary>
    Public Shared Function LoadConfigurationsWithPrompt(_BoundStore As ParametersStore) As Boolean

        If _BoundStore Is Nothing OrElse Not _BoundStore.AllowsConfigurations Then Return False

        Dim sfile As String = GuiUtils.GetUserFile("Select the Reference Project", "Project Files|*.bsxp|All Files|*.*", True)


        If Not String.IsNullOrEmpty(sfile) Then
            ' Loads the chosen project file to read the configurations of its root parameters
            ' store.
            Dim dispatcher = New SensDispatcher(Nothing, sfile)

            Dim configs As System.ComponentModel.BindingList(Of ParametersStoreConfiguration) = dispatcher.ParametersStore.Configurations

            If configs.IsNullOrEmpty Then
                MessageBox.Show("The selected Project doesn't seem to have any Configuration to import. Try another one.", _
                                "No Configuration Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            ' The user is asked only when configurations already exist. Yes appends the imported
            ' ones, No clears the existing ones before appending, and Cancel aborts.
            If Not _BoundStore.Configurations.IsNullOrEmpty() Then

                Select Case MessageBox.Show("Do you want to keep the existing Configurations?" & Constants.mnl(2) & "Choosing 'Yes' will append imported Configurations, 'No' will override existing.", "Keep Existing Configurations?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                    Case DialogResult.Cancel
                        Return False
                    Case DialogResult.No
                        _BoundStore.Configurations.Clear()
                End Select

            End If

            ' Transfer the configuration to the Active Session.
            configs.ToList().ForEach(Sub(c) _BoundStore.Configurations.Add(c))

        End If

        Return True

    End Function

    ''' <summary>
    ''' Section visibility follows the bound store. It is hidden without a store or when
    ''' configurations are not allowed. With configurations, the combo, the selector checkbox and an
    ''' "Edit" link are shown; with none, the status label, a "Create" link and, if tips are
    ''' enabled, the tip panel are shown.
    ''' </summary>
    Private Sub UpdateConfigurationStatus()

        If _BoundStore IsNot Nothing AndAlso _BoundStore.AllowsConfigurations Then
            ConfigurationSectionPnl.Visible = True
            ConfigsTipPnl.Visible = My.Settings.SHOW_TIPS AndAlso _BoundStore.Configurations.Count = 0
            If _BoundStore.Configurations.Count > 0 Then
                ParametersStatusLbl.Visible = False
                ConfigurationsCB.Visible = True
                EditConfigurationsLbl.Text = "Edit"
                ShowConfigurationsCbX.Visible = True
            Else
                ParametersStatusLbl.Visible = True
                ConfigurationsCB.Visible = False
                EditConfigurationsLbl.Text = "Create"
                ShowConfigurationsCbX.Visible = False
            End If
        Else
            ConfigurationSectionPnl.Visible = False
        End If

    End Sub


    Private Sub ParametersDG_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles ParametersDG.CellPainting
        ' A negative row index is the column header row, which has no bound parameter.
        If e.RowIndex < 0 Then Exit Sub

        If e.ColumnIndex = ValueDGC.Index Then

            ' if a value is overriden by a configuration expression, let the user know:

            Dim parameter As SensParameter = DirectCast(ParametersDG.Rows(e.RowIndex).DataBoundItem, SensParameter)

            If parameter IsNot Nothing AndAlso Not String.IsNullOrEmpty(parameter.ConfigurationExpression) Then
                e.CellStyle.ForeColor = Color.DarkOrange
                e.CellStyle.SelectionForeColor = Color.DarkOrange
            End If

        ElseIf e.ColumnIndex = NullableDGC.Index Then

            ' prevent system parameters from being set to nullable.
            Dim parameter As SensParameter = DirectCast(ParametersDG.Rows(e.RowIndex).DataBoundItem, SensParameter)

            ' For system parameters, the Nullable cell is painted by hand as a disabled, checked
            ' box, and Handled suppresses the default painting, so the editable checkbox is never
            ' drawn.
            If parameter IsNot Nothing AndAlso parameter.IsSystemParameter Then

                e.PaintBackground(e.ClipBounds, True)

                Dim cell As DataGridViewCheckBoxCell = CType(ParametersDG.Item(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell)
                Dim rectangle As Rectangle = ParametersDG.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
                Dim checkBoxSize As Size = CheckBoxRenderer.GetGlyphSize(e.Graphics, System.Windows.Forms.VisualStyles.CheckBoxState.CheckedDisabled)

                ' Centres the glyph in the cell and shifts it one pixel right. For X 100, width 20
                ' and glyph width 13: 100 + 3.5 + 1 = 104.5, which CInt rounds to even, giving
                ' 104.
                Dim formattedLocation As Point = New Point( _
                    CInt((rectangle.X + (rectangle.Width - checkBoxSize.Width) / 2) + 1), _
                    CInt((rectangle.Y + (rectangle.Height - checkBoxSize.Height) / 2)))

                CheckBoxRenderer.DrawCheckBox(e.Graphics, formattedLocation, System.Windows.Forms.VisualStyles.CheckBoxState.CheckedDisabled)

                e.Handled = True

            End If

        End If

    End Sub

    Private Sub ParametersDG_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles ParametersDG.CellFormatting

        If e.RowIndex < 0 Then Exit Sub

        If e.ColumnIndex = ValueDGC.Index Then

            ' if a value is overriden by a configuration expression, let the user know:

            Dim parameter As SensParameter = DirectCast(ParametersDG.Rows(e.RowIndex).DataBoundItem, SensParameter)

            If parameter IsNot Nothing AndAlso Not String.IsNullOrEmpty(parameter.ConfigurationExpression) Then
                ParametersDG.Rows(e.RowIndex).Cells.Item(e.ColumnIndex).ToolTipText = "This value is overriden by the active configuration expression:" & vbCrLf & parameter.ConfigurationExpression
            Else
                ' Clearing the tooltip stops text from a previous expression from lingering after
                ' the expression is removed.
                ParametersDG.Rows(e.RowIndex).Cells.Item(e.ColumnIndex).ToolTipText = ""
            End If

        End If

    End Sub

    ''' <summary>
    ''' Begins edits on the store, then its parent, up to the root. Children are not included.
    ''' </summary>
    Private Sub BeginEditStoreHierarchy(ByVal store As ParametersStore)

        store.BeginEditObject()

        If store.ParentStore IsNot Nothing Then
            BeginEditStoreHierarchy(store.ParentStore)
        End If

    End Sub
    ''' <summary>
    ''' Commits edits in the same order, from the store up to the root.
    ''' </summary>
    Private Sub EndEditStoreHierarchy(ByVal store As ParametersStore)

        store.EndEditObject()
        If store.ParentStore IsNot Nothing Then
            EndEditStoreHierarchy(store.ParentStore)
        End If

    End Sub

    ''' <summary>
    ''' Cancels edits from the store up to the root, discarding their pending changes.
    ''' </summary>
    Private Sub CancelEditStoreHierarchy(ByVal store As ParametersStore)

        store.CancelEditObject()
        If store.ParentStore IsNot Nothing Then
            CancelEditStoreHierarchy(store.ParentStore)
        End If

    End Sub

    ''' <summary>
    ''' True if the store or any of its ancestors has a pending edit; checking stops at the first
    ''' match.
    ''' </summary>
    Private Function HasPendingStoreHierarchyEdits(ByVal store As ParametersStore) As Boolean


        If store.HasPendingObjectEdit Then
            Return True
        ElseIf store.ParentStore IsNot Nothing Then
            Return HasPendingStoreHierarchyEdits(store.ParentStore)
        Else
            Return False
        End If

    End Function

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try

            ' Only OK commits. Any other close with pending edits asks first: Yes cancels the
            ' edits, while No or Cancel keeps the form open through e.Cancel.
            If Me.DialogResult = System.Windows.Forms.DialogResult.OK Then
                EndEditStoreHierarchy(_InitialStore)
            Else
                If HasPendingStoreHierarchyEdits(_InitialStore) Then
                    If MessageBox.Show("Discard changes to the configuration?", _
                                    "DalbeTra", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.Yes Then

                        CancelEditStoreHierarchy(_InitialStore)
                    Else
                        e.Cancel = True
                    End If
                End If

            End If

        Catch ex As Exception
            ' After an exception, the close still proceeds, because e.Cancel is not set in this
            ' path.
            MessageBox.Show("An error occured while attempting to recover the configuration, edits may be lost." & vbCrLf & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
End Namespace
