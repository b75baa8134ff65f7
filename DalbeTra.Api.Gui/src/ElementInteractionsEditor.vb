' Edits three permission flags of one BoardElement through check boxes and opens a help text
' editor for it. BindElement must be called first: it stores the element, drops old bindings,
' seeds each box from the element and binds it through GuiUtils.Bind so both sides follow property
' changes; with Nothing it only unchecks the boxes. The help box also shows or hides the custom
' help link, which edits the stored element's help.
Imports System.Windows.Forms

Namespace DalbeTra.Api.Gui
Public Class ElementInteractionsEditor
        Private _Element As BoardElement

#Region "Help support"
        Private Sub HelpCBx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpCBx.CheckedChanged
            CustomHelpLlbl.Visible = HelpCBx.Checked
        End Sub

#End Region

#Region "BindElement"

        Public Sub BindElement(ByVal Element As BoardElement)

            _Element = Element

            ' Clearing first keeps a rebind from adding a second binding on the same Checked
            ' property.
            MaximizeCBx.DataBindings.Clear()
            DataModeCBx.DataBindings.Clear()
            HelpCBx.DataBindings.Clear()

            If (_Element IsNot Nothing) Then

                MaximizeCBx.Checked = _Element.AllowMaximize
                GuiUtils.Bind(MaximizeCBx, "Checked", _Element, "AllowMaximize", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

                DataModeCBx.Checked = _Element.AllowDataMode
                GuiUtils.Bind(DataModeCBx, "Checked", _Element, "AllowDataMode", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

                HelpCBx.Checked = _Element.AllowHelp
                GuiUtils.Bind(HelpCBx, "Checked", _Element, "AllowHelp", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

            Else
                ' Unchecking HelpCBx also hides the help link through HelpCBx_CheckedChanged when
                ' it was checked.
                MaximizeCBx.Checked = False
                DataModeCBx.Checked = False
                HelpCBx.Checked = False
            End If

        End Sub

#End Region

#Region "CustomHelpLlbl"
        Private Sub CustomHelpLlbl_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CustomHelpLlbl.LinkClicked
            Try
                ' Any exception here, including one raised when no element is bound, goes to the
                ' Catch and is shown as a message box.
                Using Form As New HtmlTextEditorUF(_Element.ElementHelp, _Element.AsDataElement?.View, Nothing)
                    Form.ShowDialog()
                End Using
            Catch ex As Exception
                MessageBox.Show("Help configuration error: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End Sub
#End Region

    End Class


End Namespace
