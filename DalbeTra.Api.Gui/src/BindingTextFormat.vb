' Displays a bound value through a composite format string: formatting is switched on, and each
' value is wrapped with String.Format before the base class raises its Format event.
Imports System.Windows.Forms

Namespace DalbeTra.Api.Gui
Public Class BindingTextFormat
    Inherits Binding

    Private _Format As String


    Public Sub New(ByVal propertyName As String, ByVal dataSource As Object, ByVal dataMember As String, ByVal dataSourceUpdateMode As DataSourceUpdateMode, ByVal nullValue As Object, ByVal format As String)
        MyBase.New(propertyName, dataSource, dataMember, True, dataSourceUpdateMode, nullValue)
        _Format = format
    End Sub

    Protected Overrides Sub OnFormat(cevent As ConvertEventArgs)
        ' With a format of "{0:N2}" and a value of 3.5, the displayed text becomes "3.50".
        cevent.Value = String.Format(_Format, cevent.Value)
        MyBase.OnFormat(cevent)
    End Sub
End Class
End Namespace
