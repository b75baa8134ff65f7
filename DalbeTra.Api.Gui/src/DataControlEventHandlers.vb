Namespace DalbeTra.Api.Gui
''' <summary>
''' Event handlers of DalbeTraDataControl.
''' </summary>
Public Delegate Sub CompactLayoutChangedEventHandler(sender As Object, e As EventArgs)
''' <summary>
''' Unlike the other two delegates, handlers of this one receive a SensLayoutAppliedEventArgs
''' instead of plain EventArgs.
''' </summary>
Public Delegate Sub LayoutAppliedEventHandler(sender As Object, e As SensLayoutAppliedEventArgs)
Public Delegate Sub StatusBarStyleChangedEventHandler(sender As Object, e As EventArgs)
End Namespace
