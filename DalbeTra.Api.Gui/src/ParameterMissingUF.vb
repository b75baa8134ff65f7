' A prompt built in code for one missing parameter value. The constructor is private, so the
' dialog is only reached through GetManualParameterValue. That function shows it modally and
' returns the typed text, or Nothing when it is not confirmed.
Namespace DalbeTra.Api.Gui
''' <summary>
''' Asks the user for the value of a parameter that its store cannot give.
''' </summary>
Public Class ParameterMissingUF
    Inherits Form

    Private ReadOnly _ValueTB As New TextBox With {.Dock = DockStyle.Top}
    Private ReadOnly _OKBtn As New Button With {.Text = "&OK", .DialogResult = DialogResult.OK}
    Private ReadOnly _CancelBtn As New Button With {.Text = "&Cancel", .DialogResult = DialogResult.Cancel}

    Private Sub New(storeName As String, parameterSystemName As String)
        Text = "Missing parameter value"
        Icon = My.Resources.Resources.DalbeTra
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(360, 110)
        Padding = New Padding(10)
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .AutoSize = True}
        ' With right-to-left flow, OK sits to the left of Cancel.
        buttons.Controls.AddRange(New Control() {_CancelBtn, _OKBtn})
        ' Later-added controls dock first, so the label takes the top edge and the box docks below
        ' it.
        Controls.Add(_ValueTB)
        Controls.Add(New Label With {.Dock = DockStyle.Top, .AutoSize = True, .Padding = New Padding(0, 0, 0, 6),
                                     .Text = String.Format("Enter the value of the parameter {0} of {1}:", parameterSystemName, storeName)})
        Controls.Add(buttons)
        ' Enter confirms and Escape cancels.
        AcceptButton = _OKBtn
        CancelButton = _CancelBtn
    End Sub

    ''' <summary>
    ''' The value the user typed; Nothing when the user cancels.
    ''' </summary>
    Public Shared Function GetManualParameterValue(rootStore As ParametersStore, parameterSystemName As String) As String
        ' A missing store shows an empty name in the prompt. The text is read inside the Using
        ' block, before the form is disposed.
        Using uf As New ParameterMissingUF(If(rootStore?.Name, ""), parameterSystemName)
            ' An OK with an empty box returns "", not Nothing, so callers can tell it apart from a
            ' cancel.
            If uf.ShowDialog() <> DialogResult.OK Then Return Nothing
            Return uf._ValueTB.Text
        End Using
    End Function

End Class
End Namespace
