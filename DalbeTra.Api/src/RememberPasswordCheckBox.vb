' Check box bound two ways to the SOURCE_CREDENTIALS_SAVE setting, starting from its current
' value; each instance registers a handler that writes the settings to disk when the process
' exits.
Imports System.Windows.Forms.CheckBox
Namespace DalbeTra.Api
Public Class RememberPasswordCheckBox
    Inherits CheckBox

    Public Sub New()

        ' On récupère la valeur actuelle
        Checked = My.MySettings.Default.SOURCE_CREDENTIALS_SAVE
        GuiUtils.Bind(Me, "Checked", My.MySettings.Default, "SOURCE_CREDENTIALS_SAVE", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        AddHandler System.AppDomain.CurrentDomain.ProcessExit, AddressOf ProcessExit

    End Sub

    Private Shared Sub ProcessExit(ByVal sender As Object, ByVal e As System.EventArgs)
        My.Settings.Save()
    End Sub

End Class
End Namespace
