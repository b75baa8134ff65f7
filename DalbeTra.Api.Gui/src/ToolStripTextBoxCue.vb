Imports System.ComponentModel
Imports System.Windows.Forms.Design

Namespace DalbeTra.Api.Gui
''' <summary>
''' Hosts a TextBoxCue in a tool strip, can be data bound, and with FitContent its width follows
''' the text between MinFitWidth and MaxFitWidth.
''' </summary>
<ToolStripItemDesignerAvailability(ToolStripItemDesignerAvailability.All)>
Public Class ToolStripTextBoxCue
    Inherits ToolStripHoverControlHost
    Implements IBindableComponent

    Public Sub New()
        ' The base host passes hover to the TextBoxCue when it reacts to hovering. On Mono it also
        ' passes TextChanged on.
        MyBase.New(New TextBoxCue With {.BorderStyle = BorderStyle.FixedSingle})
        ' The handler is on the hosted box, so the item resizes on every edit while FitContent is
        ' True.
        AddHandler Control.TextChanged, AddressOf FitToContent
    End Sub


    <Category("Layout"), DefaultValue(False)> Public Property FitContent As Boolean
    ''' <summary>
    ''' A zero minimum adds no lower limit.
    ''' </summary>
    <Category("Layout"), DefaultValue(0)> Public Property MinFitWidth As Integer
    ''' <summary>
    ''' A zero maximum means no upper limit, as FitToContent only caps when the value is above 0.
    ''' </summary>
    <Category("Layout"), DefaultValue(0)> Public Property MaxFitWidth As Integer

    Private Sub FitToContent(sender As Object, e As EventArgs)
        If FitContent Then
            ' Text is the hosted box's text. For example, text 80 px wide with Padding.Horizontal
            ' 4 gives 80 + 4 + 10 = 94.
            Dim fit = TextRenderer.MeasureText(Text, Control.Font).Width + Padding.Horizontal + 10
            ' With MaxFitWidth 60, the 94 from above becomes 60.
            If MaxFitWidth > 0 Then fit = Math.Min(fit, MaxFitWidth)
            ' The minimum is applied last, so it wins over the maximum: MinFitWidth 100 with
            ' MaxFitWidth 60 gives 100.
            Width = Math.Max(fit, MinFitWidth)
        End If
    End Sub

#Region "Implementation of IBindableComponent"

    Private _DataBindings As ControlBindingsCollection

    Public ReadOnly Property DataBindings As ControlBindingsCollection Implements IBindableComponent.DataBindings
        Get
            ' This is created on first read, and the bindings target this host item, not the inner
            ' text box.
            If _DataBindings Is Nothing Then _DataBindings = New ControlBindingsCollection(Me)
            Return _DataBindings
        End Get
    End Property

    Private _BindingContext As BindingContext

    Public Property BindingContext As BindingContext Implements IBindableComponent.BindingContext
        Get
            ' With none assigned, a new separate context is made on first read, so the bindings
            ' get their own currency managers.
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
