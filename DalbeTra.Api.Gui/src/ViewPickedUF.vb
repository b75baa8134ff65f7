Namespace DalbeTra.Api.Gui
Public Class ViewPickedUF
    Public Sub New(ByVal Views As SensDataView())
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ValueCB.DataSource = Views
        ValueCB.DisplayMember = "Name"
    End Sub

    Public ReadOnly Property SelectedView() As SensDataView
        Get
            ' Nothing if Views was empty or Nothing, since no item can be selected.
            Return CType(ValueCB.SelectedItem, SensDataView)
        End Get
    End Property

End Class
End Namespace
