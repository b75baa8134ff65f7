' Dialog that edits one relation between two data views: its direction, the two cascade-refresh
' flags, and a view plus column for each side. BindRelation opens an object edit on the relation
' and binds the controls so changes reach it at once. BindRef and BindRefColumn keep each side's
' column list in step with its chosen view. On closing, OK commits the edit; any other result asks
' before discarding it.
Imports DalbeTra.Api.Local
Namespace DalbeTra.Api.Gui
Public Class RelationEditorUF

    Dim _Relation As SensViewRelation
    Dim _Views As New List(Of SensDataView)

    Public Sub New(ByVal Relation As SensViewRelation, ByVal Views As List(Of SensDataView))
        ' This call is required by the designer.
        InitializeComponent()
        ' Key is what reaches Direction through the binding; Value is only the displayed text.
        DirectionCB.DataSource = RelationDirectionSymbols()
        DirectionCB.ValueMember = "Key"
        DirectionCB.DisplayMember = "Value"
        _Relation = Relation
        _Views = Views
        BindRelation(_Relation, _Views)
    End Sub

    Private Sub BindRelation(ByVal Relation As SensViewRelation, ByVal Views As List(Of SensDataView))
        _Relation = Relation
        _Relation.BeginEditObject()
        DirectionCB.SelectedValue = Relation.Direction
        ' Setting the value first shows the current direction; OnPropertyChanged then writes each
        ' pick straight into the relation, which stays undoable through the open edit.
        GuiUtils.Bind(DirectionCB, "SelectedValue", _Relation, "Direction", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        CascadeView1RefreshCBx.Checked = Relation.CascadeView1Refresh
        GuiUtils.Bind(CascadeView1RefreshCBx, "Checked", _Relation, "CascadeView1Refresh", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        CascadeView2RefreshCBx.Checked = Relation.CascadeView2Refresh
        GuiUtils.Bind(CascadeView2RefreshCBx, "Checked", _Relation, "CascadeView2Refresh", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        BindRef(_Relation.ViewReference1, View1CB, Column1CB)
        BindRef(_Relation.ViewReference2, View2CB, Column2CB)
    End Sub


    Private Sub BindRef(ByVal Ref As RelationReference, ByVal ViewBox As ComboBox, ByVal ColumnBox As ComboBox)
        ViewBox.DataSource = New BindingSource(_Views, Nothing)
        ViewBox.SelectedItem = Ref.View
        ' Writing back keeps the reference equal to what the box really shows, for example when
        ' the stored view is not in the list.
        Ref.View = ViewBox.SelectedItem
        BindRefColumn(Ref, ViewBox, ColumnBox)
        ' The handler is added after the first load so setting DataSource does not trigger it; the
        ' lambda keeps each side tied to its own boxes.
        AddHandler ViewBox.SelectedIndexChanged, Sub() BindRefColumn(Ref, ViewBox, ColumnBox)
    End Sub

    Private Sub BindRefColumn(ByVal Ref As RelationReference, ByVal ViewBox As ComboBox, ByVal ColumnBox As ComboBox)
        Ref.View = ViewBox.SelectedItem
        If Ref.View Is Nothing Then
            Exit Sub
        End If
        ' An unloaded view may have no column names yet, so it is refreshed first.
        If Not Ref.View.DataLoaded Then
            Ref.View.Refresh(RefreshReason.DialogEdited)
        End If
        ' Detaching stops the automatic first-item selection on the new DataSource from
        ' overwriting the stored ColumnName before the next lines restore it; it also prevents
        ' duplicate handlers across calls.
        RemoveHandler ColumnBox.SelectedIndexChanged, AddressOf ColumnsCBs_SelectedIndexChanged
        ColumnBox.DataSource = Ref.View.ColumnsNames
        AddHandler ColumnBox.SelectedIndexChanged, AddressOf ColumnsCBs_SelectedIndexChanged
        ColumnBox.SelectedItem = Ref.ColumnName
        Ref.ColumnName = ColumnBox.SelectedItem
    End Sub

    Private Sub ColumnsCBs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Any sender other than Column1CB is treated as side two.
        If sender Is Column1CB Then
            _Relation.ViewReference1.ColumnName = Column1CB.SelectedItem
        Else
            _Relation.ViewReference2.ColumnName = Column2CB.SelectedItem
        End If
    End Sub


    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Me.DialogResult = System.Windows.Forms.DialogResult.OK Then
                _Relation.EndEditObject()
            Else
                ' Yes discards; No or Cancel keeps the dialog open.
                If _Relation.HasPendingObjectEdit Then
                    If MessageBox.Show("Discard changes to the configuration?", "DalbeTra", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                        _Relation.CancelEditObject()
                    Else
                        e.Cancel = True
                    End If
                End If
            End If
        Catch ex As Exception
            ' After an error, the form closes unless closing was already cancelled.
            MessageBox.Show("An error occured while attempting to recover the configuration, edits may be lost." & vbCrLf & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
End Namespace
