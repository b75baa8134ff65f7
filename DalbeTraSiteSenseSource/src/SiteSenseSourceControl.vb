' Lets the user edit a SiteSenseDataSource's connection settings. BindSource copies the URL,
' authentication mode and login into the controls and binds them back to the source. The password
' and key boxes start with a placeholder instead of the stored secret. SetPassword and the
' radio-button handler write to Password only text the user actually typed, and the handler also
' shows the fields of the chosen mode.
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui

Public Class SiteSenseSourceControl

    Sub New(Source As SiteSenseDataSource)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        BindSource(Source)
    End Sub

#Region "Bind data"
    Dim _Source As SiteSenseDataSource
    ''' <summary>
    ''' Placeholder shown in the secret boxes; text equal to it is never written to Password.
    ''' </summary>
    Const NOT_YOUR_BUSINESS As String = "YouAreNoGettingItFromHere!"

    Private Sub BindSource(Source As SiteSenseDataSource)
        _Source = Source

        SiteSenseUrlCB.SelectedItem = _Source.Url
        GuiUtils.Bind(SiteSenseUrlCB, "SelectedItem", _Source, "Url", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        ByKeyRBtn.Checked = _Source.AuthenticateByKey
        ' Only ByKeyRBtn is bound, so the login/password button just starts as its opposite.
        LoginPasswordRBtn.Checked = Not _Source.AuthenticateByKey
        GuiUtils.Bind(ByKeyRBtn, "Checked", _Source, "AuthenticateByKey", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        LoginTB.Text = _Source.Login
        GuiUtils.Bind(LoginTB, "Text", _Source, "Login", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        PasswordTB.Text = NOT_YOUR_BUSINESS
        AddHandler PasswordTB.TextChanged, AddressOf SetPassword

        KeyTB.Text = NOT_YOUR_BUSINESS
        ' Both boxes share SetPassword, so Password takes whichever enabled box changed last.
        AddHandler KeyTB.TextChanged, AddressOf SetPassword
    End Sub

    Private Sub SetPassword(sender As Object, e As EventArgs)
        Dim tb As TextBox = DirectCast(sender, TextBox)
        If tb.Text <> NOT_YOUR_BUSINESS AndAlso tb.Enabled Then
            _Source.Password = tb.Text
        End If
    End Sub

    Private Sub ByKeyRBtn_CheckedChanged(sender As Object, e As EventArgs) Handles ByKeyRBtn.CheckedChanged, LoginPasswordRBtn.CheckedChanged
        ' _Source is Nothing until BindSource runs, so syncing is skipped if the event fires
        ' earlier.
        If Not _Source Is Nothing Then
            If ByKeyRBtn.Checked Then
                ' Switching mode copies the newly chosen box into Password; if it is empty or
                ' still the placeholder, Password keeps its previous value.
                If KeyTB.Text <> String.Empty AndAlso KeyTB.Text <> NOT_YOUR_BUSINESS Then
                    _Source.Password = KeyTB.Text
                End If
            Else
                If PasswordTB.Text <> String.Empty AndAlso PasswordTB.Text <> NOT_YOUR_BUSINESS Then
                    _Source.Password = PasswordTB.Text
                End If
            End If
        End If

        KeyTB.Visible = ByKeyRBtn.Checked
        LoginTB.Visible = LoginPasswordRBtn.Checked
        LoginLbl.Visible = LoginPasswordRBtn.Checked
        PasswordTB.Visible = LoginPasswordRBtn.Checked
        PasswordLbl.Visible = LoginPasswordRBtn.Checked
    End Sub

#End Region

    Private Sub SiteSenseSourceControl_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        HelpMap.HelpMe(Me, "SiteSenseWebAPI.html")
    End Sub

End Class
