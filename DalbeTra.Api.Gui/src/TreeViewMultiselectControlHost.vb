' Wraps a TreeViewMultiselect in a ToolStripControlHost so a tree with check boxes can sit in a
' tool strip or menu. The constructor hands the base class a new tree, and the TreeView property
' casts it back.
Namespace DalbeTra.Api.Gui
<System.Windows.Forms.Design.ToolStripItemDesignerAvailability(System.Windows.Forms.Design.ToolStripItemDesignerAvailability.All)>
Public Class TreeViewMultiselectControlHost
    Inherits ToolStripControlHost

#Region "Constructors"

    Public Sub New()
        MyBase.New(CreateControlInstance())
    End Sub

    Public Shared Function CreateControlInstance() As TreeViewMultiselect
        Dim ctl As New TreeViewMultiselect()
        ctl.CheckBoxes = True
        Return ctl
    End Function

#End Region

#Region "Props"

    Public ReadOnly Property TreeView As TreeViewMultiselect
        Get
            Return DirectCast(Me.Control, TreeViewMultiselect)
        End Get
    End Property

#End Region


End Class
End Namespace
