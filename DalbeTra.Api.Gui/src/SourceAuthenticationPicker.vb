' Edits which authentication modes of a SensDataSource are enabled, showing each enabled mode as a
' child Sticker control. The context menu lists the supported modes, and clicking an item adds a
' sticker for it. Adding or removing Sticker controls writes the change through to the source's
' EnabledAuthenticationModes, but only while a source is bound.
Imports System.Windows.Forms

Namespace DalbeTra.Api.Gui
Partial Public Class SourceAuthenticationPicker
    Private _Source As SensDataSource

    Sub New()
        Me.ContextMenu = New ContextMenu()
        Me.BorderStyle = BorderStyle.FixedSingle
    End Sub


    Public Sub BindSource(ByVal Source As SensDataSource)
        ' Clearing the source first stops the stickers that SetValues removes and re-adds from
        ' being written back as mode changes. Assigning it last makes later edits write through.
        _Source = Nothing
        SetAllowedValues(Source.SupportedAuthenticationModes().Select(Function(m) m.Name))
        SetValues(Source.EnabledAuthenticationModes.Select(Function(m) m.Name))
        _Source = Source
    End Sub
    Public Sub SetAllowedValues(ByVal Values As IEnumerable(Of String))
        ContextMenu.MenuItems.Clear()
        ' An empty menu makes IsAllowedValue accept any label.
        If Not Values.IsNullOrEmpty Then
            Values.ToList.ForEach(Sub(v) AddAllowedValue(v))
        End If
    End Sub
    Private Sub AddAllowedValue(ByVal Value As String)
        Dim mi As New MenuItem(Value)
        ' The handler captures mi, so the item's text is read when the click happens.
        AddHandler mi.Click, Sub(sender As Object, e As EventArgs) Me.AddValue(mi.Text)
        ContextMenu.MenuItems.Add(mi)
    End Sub
    Public Function IsAllowedValue(ByVal Value As String)
        Dim values = ContextMenu.MenuItems.OfType(Of MenuItem)().Select(Function(m) m.Text)
        If values.IsNullOrEmpty Then
            Return True
        Else
            ' Matching ignores case, so "basic" is allowed when the menu holds "Basic".
            Return values.Contains(Value, StringComparer.InvariantCultureIgnoreCase)
        End If
    End Function

    Public Sub SetValues(ByVal Values As IEnumerable(Of String))
        ' The list is copied before Clear so the detached controls can still be disposed. Clear
        ' raises OnControlRemoved for each one, which removes its mode when a source is bound.
        Dim oldControls = Controls.OfType(Of Control)().ToList()
        Controls.Clear()
        oldControls.ForEach(Sub(c) c.Dispose())
        Values.ToList.ForEach(Sub(v) AddValue(v))
    End Sub
    Public Sub AddValue(ByVal Value As String)
        ' The check runs before the sticker is created, so a rejected value leaves the controls
        ' unchanged.
        If Not IsAllowedValue(Value) Then Throw New ArgumentException(String.Format("Value {0} is not allowed.", Value))
        Dim sticker As New Sticker With {.Label = Value}
        Me.Controls.Add(sticker)
    End Sub
    Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
        MyBase.OnControlAdded(e)
        If Not _Source Is Nothing AndAlso TypeOf e.Control Is Sticker Then
            Dim sticker = DirectCast(e.Control, Sticker)
            ' Each added sticker enables the supported mode whose name matches its label, ignoring case.
            _Source.EnabledAuthenticationModes.Add(_Source.SupportedAuthenticationModes.First(Function(m) String.Equals(m.Name, sticker.Label, StringComparison.InvariantCultureIgnoreCase)))
        End If
    End Sub
    Protected Overrides Sub OnControlRemoved(e As ControlEventArgs)
        MyBase.OnControlRemoved(e)
        If Not _Source Is Nothing AndAlso TypeOf e.Control Is Sticker Then
            Dim sticker = DirectCast(e.Control, Sticker)
            ' Removing a sticker disables the enabled mode with the same name, ignoring case.
            _Source.EnabledAuthenticationModes.Remove(_Source.EnabledAuthenticationModes.First(Function(m) String.Equals(m.Name, sticker.Label, StringComparison.InvariantCultureIgnoreCase)))
        End If
    End Sub
    Public Function GetValues() As IEnumerable(Of String)
        ' The query runs lazily and reflects the stickers present when it is enumerated.
        Return Me.Controls.OfType(Of Sticker).Select(Function(s) s.Label)
    End Function
    Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        If e.Button = MouseButtons.Left Then
            ' The menu opens at the cursor, converted to this control's client coordinates.
            ContextMenu.Show(Me, PointToClient(Control.MousePosition))
        End If
    End Sub
End Class
End Namespace
