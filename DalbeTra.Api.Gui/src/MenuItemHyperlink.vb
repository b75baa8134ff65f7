' A menu item that keeps a link in the read-only Link property and shows displayValue as its text,
' or the link itself when displayValue is null or empty.
Imports System.Windows.Forms

Namespace DalbeTra.Api.Gui
Public Class MenuItemHyperlink

    Inherits MenuItem

    Sub New(link As String, Optional displayValue As String = Nothing)
        _Link = link

        If String.IsNullOrEmpty(displayValue) Then
            Text = link
        Else
            Text = displayValue
        End If
    End Sub

    Public ReadOnly Property Link As String

End Class
End Namespace
