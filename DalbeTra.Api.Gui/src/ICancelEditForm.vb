' A form base class that ties the edit session of an ICancelEdit object to the form's lifetime.
' Assigning the object begins an edit when AutoEditOnObjectChanged is set, and replacing it
' cancels any open edit. On closing, an OK result commits the edit; otherwise the user is asked
' before pending changes are discarded.
Namespace Global.DalbeTra.Api.Gui
''' <summary>
''' Support the <seealso cref="ICancelEdit"/> pattern for forms.
''' </summary>
Public Class ICancelEditForm
    Inherits Form

    Private _EditableObject As ICancelEdit
    Protected Property EditableObject As ICancelEdit
        Get
            Return _EditableObject
        End Get
        Set(ByVal value As ICancelEdit)
            ' Reassigning the same object does nothing, so an edit in progress is neither
            ' cancelled nor restarted.
            If Not Object.Equals(value, _EditableObject) Then
                If IsEditingObject Then _EditableObject.CancelEditObject()
                _EditableObject = value
                If _EditableObject IsNot Nothing AndAlso AutoEditOnObjectChanged Then _EditableObject.BeginEditObject()
            End If
        End Set
    End Property

    Public Property AutoEditOnObjectChanged As Boolean = True

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            ' If no object is mid-edit, the form closes without prompting.
            If Not IsEditingObject Then Return
            If DialogResult = DialogResult.OK Then
                EditableObject.EndEditObject()
            Else
                ' If nothing is pending, the edit is left open and the form closes. Answering No
                ' or Cancel keeps the form open.
                If EditableObject.HasPendingObjectEdit Then
                    If MessageBox.Show("Discard changes to the configuration?", "DalbeTra", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning) = DialogResult.Yes Then
                        EditableObject.CancelEditObject()
                    Else
                        ' Cancel Closing...
                        e.Cancel = True
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("An error occured while attempting to recover the configuration, edits may be lost." & vbCrLf & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This runs even after an error, so the base closing logic and any Cancel flag still
            ' apply.
            MyBase.OnClosing(e)
        End Try
    End Sub

    Public ReadOnly Property IsEditingObject As Boolean
        Get
            Return EditableObject IsNot Nothing AndAlso EditableObject.IsEditingObject
        End Get
    End Property

End Class
End Namespace
