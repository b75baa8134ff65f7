' Dialog that collects authentication for a data source and then initializes it, reporting the
' outcome through the shared event args. The constructor keeps the args, rejects a source with no
' authentication mode, binds the name label to the source and hands the source to the
' authentication control. The OK handler then decides whether the dialog closes or stays open.
Namespace DalbeTra.Api.Gui
Public Class AuthenticationUF

#Region "Definitions"

    Const NOT_YOUR_BUSINESS As String = "Thought We'd Tell You That Easily?"

#End Region

#Region "Fields"

    ''' <summary>
    ''' The connexion arguments
    ''' </summary>
    ''' <remarks></remarks>
    Private _AuthenticationArgs As SourceAuthenticationEventArgs

#End Region

#Region "Constructor"

    Public Sub New(ByVal args As SourceAuthenticationEventArgs)

        InitializeComponent()
        _AuthenticationArgs = args

        ' Throws only when both are missing; a source with a current mode or at least one enabled
        ' mode passes.
        If _AuthenticationArgs.Source.AuthenticationMode Is Nothing AndAlso _AuthenticationArgs.Source.EnabledAuthenticationModes.Count = 0 Then
            Throw New Exception("The Source has no Authentication Mode enabled.")
        End If

        Me.SourceLbl.Text = args.Source.Name
        GuiUtils.Bind(Me.SourceLbl, "Text", args.Source, "Name", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        Me.AuthCtrl.BindSource(args.Source)

    End Sub

#End Region

#Region "Buttons Methods"

    Private Sub OKBtn_Click(sender As Object, e As EventArgs) Handles OKBtn.Click

        Try

            ' On Retry, DialogResult is left unchanged so the dialog stays open; only Cancel
            ' closes it, without touching Authenticated.
            If _AuthenticationArgs.Source.AuthenticationRequired Then

                If System.Windows.Forms.MessageBox.Show("No usable Authentication.", "DalbeTra", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Cancel Then
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                End If

                Exit Sub

            End If

            _AuthenticationArgs.Source.Initialize()

            _AuthenticationArgs.Authenticated = True

            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception

            _AuthenticationArgs.Authenticated = False
            System.Windows.Forms.MessageBox.Show("The source cannot be initialized, it can be due to invalid login or password." & vbCrLf & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' None keeps the dialog open so the user can correct credentials and press OK again.
            Me.DialogResult = Windows.Forms.DialogResult.None

        End Try

    End Sub

#End Region

#Region "Context Help manager"

    Private Sub AuthenticationUF_HelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        Dim strTopic As String = "AuthenticationandSecurity.html"

        HelpMap.HelpMe(Me, strTopic)

    End Sub

#End Region

End Class
End Namespace
