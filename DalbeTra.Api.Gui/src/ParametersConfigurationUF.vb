Namespace DalbeTra.Api.Gui
Public Class ParametersConfigurationUF
    Private _Store As ParametersStore

    Public Sub New(store As ParametersStore)
        ' Appel nécessaire au concepteur.
        InitializeComponent()

        Style.ApplyDalbeTraGridStyle(ParametersDG)
        ' Only the designer columns (Name, Expression, Value) are shown. This must be set before
        ' BindStore assigns the first DataSource.
        ParametersDG.AutoGenerateColumns = False
        ExpressionTipPnl.Visible = My.Settings.SHOW_TIPS

        BindStore(store)
    End Sub


    ''' <summary>
    ''' Selecting the returned node raises AfterSelect, which fills the grid. The store and all its
    ''' parents stay in edit mode until the form closes.
    ''' </summary>
    Private Sub BindStore(store As ParametersStore)
        _Store = store

        ' Transform this store and parent stores into Edit mode
        BeginEditStoreHierarchy(_Store)

        ' Add the current store in the TreeView
        StoresTvw.SelectedNode = AddStoreNode(store)
    End Sub

    Private Sub StoresTvw_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles StoresTvw.AfterSelect
        ' Bind values between selected item and DataGridView
        If StoresTvw.SelectedNode?.Tag Is Nothing Then
            ParametersDG.DataSource = Nothing
        Else
            ' Only the store's own LocalParameters are listed, not those it inherits from parent
            ' stores.
            ParametersDG.DataSource = CType(StoresTvw.SelectedNode.Tag, ParametersStore).LocalParameters
        End If
    End Sub

    ''' <summary>
    ''' Parents are added first, so the root store is a top-level node and each child sits under its
    ''' parent. Returns the node for the given store, which is the deepest one.
    ''' </summary>
    Private Function AddStoreNode(store As ParametersStore) As TreeNode
        ' If store has a parent, use recursion to first complete TreeView with parent nodes
        Dim NewNode As New TreeNode(store.Name)
        NewNode.Tag = store
        Dim currentNode As TreeNode = NewNode
        If store.ParentStore IsNot Nothing Then
            Dim parentNode = AddStoreNode(store.ParentStore)
            parentNode.Nodes.Add(currentNode)
        Else
            ' Root parameters store is directly added to the TreeView root
            StoresTvw.Nodes.Add(currentNode)
        End If

        Return currentNode
    End Function

    Public ReadOnly Property SelectedParameter() As SensParameter
        Get
            If ParametersDG.CurrentCell IsNot Nothing Then
                Return CType(ParametersDG.Rows(ParametersDG.CurrentCell.RowIndex).DataBoundItem, SensParameter)
            End If

            Return Nothing
        End Get
    End Property

    Private Sub BeginEditStoreHierarchy(store As ParametersStore)

        store.BeginEditObject()

        ' Recurse on parents to set to Edit Mode
        If store.ParentStore IsNot Nothing Then BeginEditStoreHierarchy(store.ParentStore)
    End Sub


    Private Sub EndEditStoreHierarchy(store As ParametersStore)
        store.EndEditObject()

        ' Recurse on parents to save edit to file
        If store.ParentStore IsNot Nothing Then EndEditStoreHierarchy(store.ParentStore)
    End Sub

    Private Sub CancelEditStoreHierarchy(store As ParametersStore)
        store.CancelEditObject()

        ' Recurse on parents to cancel edit
        If store.ParentStore IsNot Nothing Then CancelEditStoreHierarchy(store.ParentStore)
    End Sub

    Private Function HasPendingStoreHierarchyEdits(store As ParametersStore) As Boolean

        If store.HasPendingObjectEdit() Then Return True

        ' Recurse on parents to check for pending edits
        If store.ParentStore IsNot Nothing Then Return HasPendingStoreHierarchyEdits(store.ParentStore)

        Return False
    End Function

    Private Sub Form_Closing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Any close other than OK, including the title-bar close, takes the discard path.
            If DialogResult = Windows.Forms.DialogResult.OK Then
                EndEditStoreHierarchy(_Store)
            Else
                If HasPendingStoreHierarchyEdits(_Store) Then
                    ' Only Yes discards. No and Cancel both keep the form open with edits pending.
                    If MessageBox.Show("Discard changes to the configuration?", "DalbeTra", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                        CancelEditStoreHierarchy(_Store)
                    Else
                        e.Cancel = True
                    End If
                End If
            End If
        Catch ex As Exception
            ' The error is reported but not rethrown, so the form still closes.
            MessageBox.Show("An error occured while attempting to recover the configuration, edits may be lost." & vbNewLine & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
End Namespace
