' Hosts a NumericUpDown inside a tool strip so it can sit among other strip items, and exposes its
' value, range, step and decimal places as designer-visible properties. The host hooks the inner
' control's ValueChanged when the base class subscribes control events, unhooks it on unsubscribe,
' and re-raises it as its own event. Every property reads or writes straight through to the
' wrapped control, so the host keeps no copy of these values.
Imports System.ComponentModel
Imports System.Windows.Forms.Design

Namespace DalbeTra.Api.Gui
''' <summary>
''' https://msdn.microsoft.com/en-us/library/aa983336(v=vs.71).aspx
''' </summary>
<ToolStripItemDesignerAvailability(ToolStripItemDesignerAvailability.ToolStrip)>
Public Class ToolStripNumericUpDown
    Inherits ToolStripControlHost

    Public Sub New()
        ' The base constructor stores this control as Control, which is why the DirectCasts to
        ' NumericUpDown below hold.
        MyBase.New(New NumericUpDown())

    End Sub

    ''' <summary>
    ''' Paired with the unsubscribe override so each attach of the control carries one ValueChanged
    ''' handler.
    ''' </summary>
    Protected Overrides Sub OnSubscribeControlEvents(control As Control)
        MyBase.OnSubscribeControlEvents(control)

        ' Add the event.
        AddHandler DirectCast(control, NumericUpDown).ValueChanged, AddressOf OnValueChanged
    End Sub

    Protected Overrides Sub OnUnsubscribeControlEvents(control As Control)
        MyBase.OnUnsubscribeControlEvents(control)

        ' Remove the event.
        RemoveHandler DirectCast(control, NumericUpDown).ValueChanged, AddressOf OnValueChanged
    End Sub

    Public Event ValueChanged As EventHandler

    Public ReadOnly Property NumericUpDownControl() As NumericUpDown
        Get
            Return DirectCast(Control, NumericUpDown)
        End Get
    End Property

    ''' <summary>
    ''' Replaces the sender with the host, so listeners see the strip item rather than the inner
    ''' control.
    ''' </summary>
    Public Sub OnValueChanged(sender As Object, e As EventArgs)
        ' Raise the ValueChanged event.
        RaiseEvent ValueChanged(Me, e)
    End Sub

    <Category("Up And Down Control"), DefaultValue(0)>
    Public Property Value() As Decimal
        Get
            Return Me.NumericUpDownControl.Value
        End Get
        Set(value As Decimal)
            ' NumericUpDown rejects values outside Minimum to Maximum, so set the range before the
            ' value.
            Me.NumericUpDownControl.Value = value
        End Set
    End Property

    <Category("Up And Down Control"), DefaultValue(0)>
    Public Property Minimum() As Decimal
        Get
            Return Me.NumericUpDownControl.Minimum
        End Get
        Set(value As Decimal)
            Me.NumericUpDownControl.Minimum = value
        End Set
    End Property

    <Category("Up And Down Control"), DefaultValue(100)>
    Public Property Maximum() As Decimal
        Get
            Return Me.NumericUpDownControl.Maximum
        End Get
        Set(value As Decimal)
            Me.NumericUpDownControl.Maximum = value
        End Set
    End Property

    <Category("Up And Down Control"), DefaultValue(1)>
    Public Property Increment() As Integer
        Get
            ' CInt rounds a fractional increment set on the inner control, for example 1.5 reads
            ' back as 2.
            Return CInt(Me.NumericUpDownControl.Increment)
        End Get
        Set(value As Integer)
            Me.NumericUpDownControl.Increment = value
        End Set
    End Property

    <Category("Up And Down Control"), DefaultValue(0)>
    Public Property DecimalPlaces() As Integer
        Get
            Return Me.NumericUpDownControl.DecimalPlaces
        End Get
        Set(value As Integer)
            Me.NumericUpDownControl.DecimalPlaces = value
        End Set
    End Property

End Class
End Namespace
