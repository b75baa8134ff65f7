Namespace Global.DalbeTra.Api.Gui
Partial Class ICancelEditForm

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ICancelEditForm))
        Me.SuspendLayout()
        '
        'ICancelEditForm
        '
        Me.ClientSize = New System.Drawing.Size(284, 261)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ICancelEditForm"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
