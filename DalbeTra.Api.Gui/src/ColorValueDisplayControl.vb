' Edits one ColorValue through two-way bindings on its Color, Show, ShowInKey and KeyAlias
' properties. AllowAlias hides or shows the alias textbox and its label together.
Namespace DalbeTra.Api.Gui
Public Class ColorValueDisplayControl

    Private _Value As ColorValue
    ''' <summary>
    ''' This starts as True, and the setter only acts when the value changes, so the alias controls'
    ''' initial visibility must agree with it.
    ''' </summary>
    Private _AllowAlias As Boolean = True

    ''' <summary>
    ''' Both update modes are OnPropertyChanged, so edits such as each keystroke in KeyAliasTB write
    ''' straight to the value, and value changes show in the controls at once.
    ''' </summary>
    Public Sub BindValue(ByVal value As ColorValue)
        _Value = value
        GuiUtils.Bind(ColorControl, "ARGBColor", _Value, "Color", Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Windows.Forms.ControlUpdateMode.OnPropertyChanged)
        GuiUtils.Bind(ShowCBx, "Checked", _Value, "Show", Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Windows.Forms.ControlUpdateMode.OnPropertyChanged)
        GuiUtils.Bind(ShowInKeyCbx, "Checked", _Value, "ShowInKey", Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Windows.Forms.ControlUpdateMode.OnPropertyChanged)
        GuiUtils.Bind(KeyAliasTB, "Text", _Value, "KeyAlias", Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Windows.Forms.ControlUpdateMode.OnPropertyChanged)
    End Sub

    Public Property AllowAlias As Boolean
        Get
            Return _AllowAlias
        End Get
        Set(value As Boolean)
            If Equals(_AllowAlias, value) Then
                Exit Property
            End If
            _AllowAlias = value
            KeyAliasTB.Visible = _AllowAlias
            AliasLbl.Visible = _AllowAlias
        End Set
    End Property

End Class
End Namespace
