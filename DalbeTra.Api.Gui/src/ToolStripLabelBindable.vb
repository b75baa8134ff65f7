Namespace DalbeTra.Api.Gui
''' <summary>
''' A ToolStripLabel that can be data bound, which a ToolStripItem cannot by default.
''' </summary>
Public Class ToolStripLabelBindable
    Inherits ToolStripLabel
    Implements IBindableComponent

    ''' <summary>
    ''' This is created lazily by DataBindings and stays Nothing while no binding is added.
    ''' </summary>
    Private _DataBindings As ControlBindingsCollection

    Public ReadOnly Property DataBindings As ControlBindingsCollection Implements IBindableComponent.DataBindings
        Get
            ' The collection targets this label, so bound values are written to its properties.
            If _DataBindings Is Nothing Then _DataBindings = New ControlBindingsCollection(Me)
            Return _DataBindings
        End Get
    End Property

    ''' <summary>
    ''' This context supplies the currency managers for the label's bindings.
    ''' </summary>
    Private _BindingContext As BindingContext

    Public Property BindingContext As BindingContext Implements IBindableComponent.BindingContext
        Get
            ' Without an assigned context, a private new one is made on first read, so the
            ' bindings do not share the form's currency managers.
            If _BindingContext Is Nothing Then _BindingContext = New BindingContext()
            Return _BindingContext
        End Get
        Set
            ' Assigning the form's context makes the label follow the same positions as the form's
            ' controls.
            _BindingContext = Value
        End Set
    End Property

End Class
End Namespace
