' A dialog for adding, editing and deleting a node's relations inside one edit session on that
' node. The constructor binds the list box to the node's relation collection and starts the
' session. The button handlers change that collection directly. Closing the form either commits
' the session or, after the user confirms, rolls it back. The list of views is fetched once and
' handed to every relation editor the form opens.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace DalbeTra.Api.Gui
	Public Class RelationsManagerUF
		Inherits DalbeTraLicensedForm

        Sub New(Node As SensDataNode)
            InitializeComponent()
            RendererExtensions.ApplyDalbeTraStyle(CommandsTS)
            _Node = Node
            ' Fetched once here and reused by every editor dialog, so the views are not re-read
            ' per edit.
            _Views = _Node.GetViews(True)

            RelationsLbx.DataSource = _Node.Relations
            RelationsLbx.DisplayMember = "Description"
            XRefRelationsPnlContainer.Visible = _Node.HasXRefRelations()
            ' The edit session starts after binding. Form_Closing later ends or cancels it,
            ' depending on how the form closes.
            _Node.BeginEditObject()
        End Sub

#Region "ListBox"

        Private Sub NewBtn_Click(sender As System.Object, e As System.EventArgs) Handles NewBtn.Click
            Try
                ' The new relation joins the node's collection only if the editor returns OK. On
                ' cancel it is simply dropped.
                Dim R As New SensViewRelation(_Node)
                Using Frm As New RelationEditorUF(R, _Views)
                    If Frm.ShowDialog = DialogResult.OK Then
                        _Node.Relations.Add(R)
                    End If
                End Using
            Catch ex As Exception
                MessageBox.Show("The relation cannot be added." + vbCrLf + ex.Message, "Relation Not Added", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        Private Sub EditRelation(sender As Object, e As System.EventArgs) Handles EditBtn.Click, RelationsLbx.DoubleClick
            Try
                Dim V As SensViewRelation = RelationsLbx.SelectedItem
                If V Is Nothing Then Return

                ' The selected relation is passed to the editor as is. The dialog's result is
                ' ignored, so whatever the editor changes stays until the session is cancelled.
                Using Frm As New RelationEditorUF(V, _Views)
                    Frm.ShowDialog()
                End Using
            Catch ex As Exception
                MessageBox.Show("The relation cannot be edited." + vbCrLf + ex.Message, "Relation Not Edited", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        Private Sub DeleteBtn_Click(sender As System.Object, e As System.EventArgs) Handles DeleteBtn.Click
            Try
                ' Selected items are copied into a list first, because removing from the bound
                ' collection changes the list box's selected indices.
                Dim O As List(Of Object) = (From i As Integer In RelationsLbx.SelectedIndices Select RelationsLbx.Items(i)).ToList
                If O.Count = 0 Then Return

                Dim R As DialogResult = MessageBox.Show("Delete the selected relation(s)?", "Confirm Deletion", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                ' Only Yes deletes. No and Cancel both leave the collection untouched.
                If R = DialogResult.Yes Then
                    O.ForEach(Function(a) _Node.Relations.Remove(a))
                End If
            Catch ex As Exception
                MessageBox.Show("The relation cannot be edited." + vbCrLf + ex.Message, "Relation Not Edited", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        Private Sub RelationsLbx_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RelationsLbx.SelectedIndexChanged
            DeleteBtn.Enabled = RelationsLbx.SelectedIndices.Count > 0
            ' For example, two selected rows enable Delete but disable Edit.
            EditBtn.Enabled = RelationsLbx.SelectedIndices.Count = 1
        End Sub

#End Region

#Region "Editing"

        Private Sub Form_Closing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
            Try
                If DialogResult = DialogResult.OK Then
                    _Node.EndEditObject()
                ElseIf _Node.HasPendingObjectEdit Then
                    ' Answering No or Cancel keeps the form open with the session still pending.
                    If MessageBox.Show("Discard changes to the configuration?", "DalbeTra", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        _Node.CancelEditObject()
                    Else
                        e.Cancel = True
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show("An error occured while attempting to recover the configuration, edits may be lost." + vbCrLf + ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

#End Region

        'Fields
        Private _Views As List(Of SensDataView)
        Private _Node As SensDataNode

    End Class
End Namespace
