Namespace DalbeTra.Api.Gui
''' <summary>
''' A ToolStripButton that can be data bound, which a ToolStripItem cannot by default.
''' </summary>
Public Class ToolStripButtonBindable
    Inherits ToolStripButton
    Implements IBindableComponent

    Private _DataBindings As ControlBindingsCollection

    Public ReadOnly Property DataBindings As ControlBindingsCollection Implements IBindableComponent.DataBindings
        Get
            If _DataBindings Is Nothing Then _DataBindings = New ControlBindingsCollection(Me)
            Return _DataBindings
        End Get
    End Property

    Private _BindingContext As BindingContext

    Public Property BindingContext As BindingContext Implements IBindableComponent.BindingContext
        Get
            If _BindingContext Is Nothing Then _BindingContext = New BindingContext()
            Return _BindingContext
        End Get
        Set
            _BindingContext = Value
        End Set
    End Property

    ''' <summary>
    ''' Binds a Boolean property of the button like GuiUtils.Bind; it reads True only while an
    ''' admin licence is valid.
    ''' </summary>
    Public Function BindAdmin(propertyName As String, dataSource As Object, dataMember As String,
                              sourceUpdateMode As DataSourceUpdateMode, controlUpdateMode As ControlUpdateMode) As Binding
        Dim b = GuiUtils.Bind(Me, propertyName, dataSource, dataMember, sourceUpdateMode, controlUpdateMode)
        AddHandler b.Format, Sub(s, e) e.Value = CBool(e.Value) AndAlso LicenceHolder.Holder.IsValidAdmin(False)
        Return b
    End Function

End Class
End Namespace
