Namespace DalbeTra.Api.Gui
''' <summary>
''' Asks for the credentials of a source: its authentication mode, then the login and the
''' password that the mode needs, under the names the mode gives them.
''' </summary>
Public Class SourceAuthenticationControl
    Inherits UserControl

    Private ReadOnly _Layout As New TableLayoutPanel With {.AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .Dock = DockStyle.Top, .ColumnCount = 2}
    Private WithEvents _ModeCB As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Dock = DockStyle.Fill}
    Private ReadOnly _ModeLbl As New Label With {.Text = "Authentication", .AutoSize = True, .Anchor = AnchorStyles.Left}
    Private ReadOnly _LoginLbl As New Label With {.AutoSize = True, .Anchor = AnchorStyles.Left}
    Private WithEvents _LoginTB As New TextBox With {.Dock = DockStyle.Fill}
    Private ReadOnly _PasswordLbl As New Label With {.AutoSize = True, .Anchor = AnchorStyles.Left}
    Private WithEvents _PasswordTB As New TextBox With {.Dock = DockStyle.Fill, .UseSystemPasswordChar = True}
    ''' <summary>
    ''' The source that edits are written back to. It stays Nothing while BindSource refills the
    ''' fields, so the change handlers below write nothing during binding.
    ''' </summary>
    Private _Source As SensDataSource

    Public Sub New()
        AutoSize = True
        ' The fields fill the width: the control keeps the width of the forms' designs.
        MinimumSize = New Size(320, 0)
        _Layout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        ' The first column sizes to its label and the second takes all remaining width, so each
        ' field fills its row.
        _Layout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(SizeType.Percent, 100))
        _Layout.Controls.Add(_ModeLbl, 0, 0)
        _Layout.Controls.Add(_ModeCB, 1, 0)
        _Layout.Controls.Add(_LoginLbl, 0, 1)
        _Layout.Controls.Add(_LoginTB, 1, 1)
        _Layout.Controls.Add(_PasswordLbl, 0, 2)
        _Layout.Controls.Add(_PasswordTB, 1, 2)
        Controls.Add(_Layout)
    End Sub

    Public Sub BindSource(source As SensDataSource)
        ' Unbinding first matters: setting DataSource, the login text and the empty password can
        ' all raise change events, and with a source attached they would overwrite its mode, login
        ' and password.
        _Source = Nothing
        ' Enabled modes win when there are any. Otherwise all supported modes are offered. With no
        ' source the list is empty.
        Dim modes As AuthenticationMode() = If(source Is Nothing, New AuthenticationMode() {},
            If(source.EnabledAuthenticationModes.Count > 0, source.EnabledAuthenticationModes.ToArray(), source.SupportedAuthenticationModes()))
        _ModeCB.DataSource = modes
        _ModeCB.DisplayMember = NameOf(AuthenticationMode.Name)
        ' The picker shows only when there are two or more modes. A single mode is used without
        ' asking.
        _ModeLbl.Visible = modes.Length > 1
        _ModeCB.Visible = modes.Length > 1
        If source IsNot Nothing Then
            ' The source's own mode is kept, else the first offered one. An empty list gives
            ' Nothing, which hides both fields.
            _ModeCB.SelectedItem = If(source.AuthenticationMode, modes.FirstOrDefault())
            _LoginTB.Text = source.Login
        End If
        ' The stored password is never shown, so the box always starts empty.
        _PasswordTB.Text = ""
        _Source = source
        ShowModeFields()
    End Sub

    Private Sub ShowModeFields()
        Dim mode = TryCast(_ModeCB.SelectedItem, AuthenticationMode)
        ' Each field appears only when the chosen mode requires it, under the mode's own name for
        ' it or the default label.
        Dim loginShown = mode IsNot Nothing AndAlso mode.Type.LoginRequired
        Dim passwordShown = mode IsNot Nothing AndAlso mode.Type.PasswordRequired
        _LoginLbl.Text = If(mode?.LoginName, "Login")
        _PasswordLbl.Text = If(mode?.PasswordName, "Password")
        _LoginLbl.Visible = loginShown
        _LoginTB.Visible = loginShown
        _PasswordLbl.Visible = passwordShown
        _PasswordTB.Visible = passwordShown
    End Sub

    Private Sub ModeCB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _ModeCB.SelectedIndexChanged
        If _Source IsNot Nothing Then _Source.AuthenticationMode = TryCast(_ModeCB.SelectedItem, AuthenticationMode)
        ShowModeFields()
    End Sub

    Private Sub LoginTB_TextChanged(sender As Object, e As EventArgs) Handles _LoginTB.TextChanged
        ' Edits go straight into the bound source on each keystroke, with no separate apply step.
        If _Source IsNot Nothing Then _Source.Login = _LoginTB.Text
    End Sub

    Private Sub PasswordTB_TextChanged(sender As Object, e As EventArgs) Handles _PasswordTB.TextChanged
        If _Source IsNot Nothing Then _Source.Password = _PasswordTB.Text
    End Sub

End Class
End Namespace
