Public Class WorkspacesUF

    ''' <summary>Le constructeur.</summary>
    ''' <param name="session">La session pour laquelle sélectionner un workspace</param>
    Public Sub New(session As AsiteSession)
        InitializeComponent()

        WorkspacesLBx.DataSource = session.Workspaces
        ' Shows the Name property instead of ToString's "Name (Id)" text.
        WorkspacesLBx.DisplayMember = "Name"
    End Sub

    ''' <summary>La méthode publique qui lit dans l'interface utilisateur.</summary>
    ''' <returns>Le workspace sélectionné par l'utilisateur</returns>
    Public ReadOnly Property SelectedWorkspace As AsiteWorkspace
        Get
            ' Gives Nothing when the list is empty or nothing is selected.
            Return CType(Me.WorkspacesLBx.SelectedItem, AsiteWorkspace)
        End Get
    End Property
End Class
