' Hosts a SearchBoxCue control as a tool strip item offered on every designer surface, sizes it by
' the hosted control's preferred size, and makes the item itself a data-binding target.
Imports System.Windows.Forms.Design

Namespace DalbeTra.Api.Gui
<ToolStripItemDesignerAvailability(ToolStripItemDesignerAvailability.All)>
Public Class ToolStripSearchBoxCue
    Inherits ToolStripHoverControlHost
    Implements IBindableComponent

    Public Sub New()
        MyBase.New(New SearchBoxCue)
    End Sub

    Public Overrides Function GetPreferredSize(constrainingSize As Size) As Size
        Return Control.GetPreferredSize(constrainingSize)
    End Function

#Region "Implementation of IBindableComponent"

    Private _DataBindings As ControlBindingsCollection

    Public ReadOnly Property DataBindings As ControlBindingsCollection Implements System.Windows.Forms.IBindableComponent.DataBindings
        Get
            ' Created on first read and bound to this item, so bindings attach to the host rather
            ' than the hosted control.
            If _DataBindings Is Nothing Then _DataBindings = New ControlBindingsCollection(Me)
            Return _DataBindings
        End Get
    End Property

    Private _BindingContext As BindingContext

    Public Property BindingContext As BindingContext Implements IBindableComponent.BindingContext
        Get
            ' Without an assigned context a private one is made on first read; assigning a context
            ' replaces it.
            If _BindingContext Is Nothing Then _BindingContext = New BindingContext()
            Return _BindingContext
        End Get
        Set
            _BindingContext = Value
        End Set
    End Property

#End Region

End Class
End Namespace
