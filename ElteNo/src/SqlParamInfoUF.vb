' A dialog that edits a form field's text above and below it, the display mode of each, and its
' tooltip. The constructor fills both mode combo boxes with the ArgumentTextMode values, then
' binds the field. Binding opens an edit on the field and two-way binds each control with
' property-changed updates, so changes reach the field as they are typed. On closing, OK commits
' the edit; any other close asks before discarding pending changes.
Imports DalbeTra.Api

Public Class SqlParamInfoUF
#Region "Private members"
    Private _Field As FormFieldBase
#End Region

#Region "Public methods"
    Sub New(Field As FormFieldBase)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        AboveModeCB.DataSource = [Enum].GetValues(GetType(ArgumentTextMode))
        BelowModeCB.DataSource = [Enum].GetValues(GetType(ArgumentTextMode))
        BindActionable(Field)
    End Sub
#End Region

#Region "Private methods"
    Private Sub BindActionable(Actionable As FormFieldBase)

        ' Ends the edit on a previously bound field before switching, so only the current field is
        ' left in edit mode.
        If _Field IsNot Nothing Then
            _Field.EndEditObject()
        End If

        _Field = Actionable

        ' On place l'objet en mode d'édition
        _Field.BeginEditObject()

        AboveTB.Text = _Field.TextAboveField
        GuiUtils.Bind(AboveTB, "Text", _Field, "TextAboveField", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        ' Setting the selection can raise SelectedIndexChanged, which colours the text box for the
        ' initial mode.
        AboveModeCB.SelectedItem = _Field.TextAboveFieldMode
        GuiUtils.Bind(AboveModeCB, "SelectedItem", _Field, "TextAboveFieldMode", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        BelowTB.Text = _Field.TextBelowField
        GuiUtils.Bind(BelowTB, "Text", _Field, "TextBelowField", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        BelowModeCB.SelectedItem = _Field.TextBelowFieldMode
        GuiUtils.Bind(BelowModeCB, "SelectedItem", _Field, "TextBelowFieldMode", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        TooltipTB.Text = _Field.ToolTip
        GuiUtils.Bind(TooltipTB, "Text", _Field, "ToolTip", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
    End Sub

    Private Sub AboveModeCB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AboveModeCB.SelectedIndexChanged
        ' The text colour follows the selected mode's ModeColor.
        AboveTB.ForeColor = CType(AboveModeCB.SelectedItem, ArgumentTextMode).ModeColor
    End Sub

    Private Sub BelowModeCB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles BelowModeCB.SelectedIndexChanged
        BelowTB.ForeColor = CType(BelowModeCB.SelectedItem, ArgumentTextMode).ModeColor
    End Sub

    Private Sub Form_Closing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' OK commits the changes the bindings have already pushed into the field.
            If DialogResult = Windows.Forms.DialogResult.OK Then
                _Field.EndEditObject()
            Else
                ' Cancel or the close box with pending edits asks the user: Yes rolls the edit
                ' back, while No or Cancel keeps the dialog open.
                If _Field.HasPendingObjectEdit() Then
                    If MessageBox.Show("Discard changes to the configuration?", "DalbeTra", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        _Field.CancelEditObject()
                    Else
                        e.Cancel = True
                    End If
                End If
            End If

        Catch ex As Exception
            ' Failures from the edit calls are only reported, and closing then goes ahead.
            MessageBox.Show("An error occured while attempting to recover the configuration, edits may be lost." & vbNewLine & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region
End Class
