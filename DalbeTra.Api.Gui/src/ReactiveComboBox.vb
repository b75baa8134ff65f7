#Region "Imports directives"
Imports System.Windows.Forms
Imports System.Reflection
#End Region
Namespace DalbeTra.Api.Gui
''' -----------------------------------------------------------------------------
''' Project	 : ReactiveComboxbox
''' Class	 : ReactiveComboBox
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Control based on <see cref="System.Windows.Forms.ComboBox">ComboBox</see> control with the
''' ability to set the value of the datasource based property value immediatly 
''' when the selected item changes.
''' </summary>
''' -----------------------------------------------------------------------------
Public Class ReactiveComboBox
    Inherits ComboBox

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Fires the <see cref="ListControl.SelectedIndexChanged" />  event and performs
    ''' changes synchronously to underlying datasource.
    ''' </summary>
    ''' <param name="e">An <see cref="System.EventArgs">EventArgs</see> that contains
    ''' the event data.</param>
    ''' -----------------------------------------------------------------------------
    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As System.EventArgs)
        If Me.DataBindings IsNot Nothing AndAlso Me.DataBindings.Count > 0 Then
            For Each b As Binding In Me.DataBindings
                ' Only bindings on SelectedItem are pushed here; bindings on other properties keep
                ' their normal update timing.
                If b.PropertyName.Equals("SelectedItem") Then
                    Dim ds As Object = b.DataSource
                    Dim pName As String = b.BindingMemberInfo.BindingField
                    Dim p As PropertyInfo = ds.GetType().GetProperty(pName)
                    ' Write only when the source value differs from the selection, so reselecting
                    ' the current value causes no redundant write.
                    If p Is Nothing OrElse p.GetValue(ds, Nothing) <> Me.SelectedItem Then
                        b.WriteValue()
                        ' Only the first differing SelectedItem binding is written.
                        Exit For
                    End If
                End If
            Next
        End If
        ' The base call comes after the write, so SelectedIndexChanged handlers already see the
        ' updated data source.
        MyBase.OnSelectedIndexChanged(e)
    End Sub

End Class
End Namespace
