' Checkbox tied to the BOARD_CASCADE_REFRESH setting: it starts from the stored value, stays bound
' to it both ways, and settings are saved at process exit.
Namespace DalbeTra.Api

Public Class CascadeRefreshCheckBox
	Inherits CheckBox

	Public Sub New()
		Checked = My.MySettings.Default.BOARD_CASCADE_REFRESH
		GuiUtils.Bind(Me, "Checked", My.MySettings.Default, "BOARD_CASCADE_REFRESH", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
		AddHandler AppDomain.CurrentDomain.ProcessExit, AddressOf ProcessExit
	End Sub

	Private Shared Sub ProcessExit(sender As Object, e As EventArgs)
		My.Settings.Save()
	End Sub

End Class

End Namespace
