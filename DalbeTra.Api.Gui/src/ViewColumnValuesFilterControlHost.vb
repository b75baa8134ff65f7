Imports System.Windows.Forms.Design

Namespace DalbeTra.Api.Gui
''' <summary>
''' Hosts a ViewColumnValuesFilterControl in a menu; validating the selection closes the menu as
''' an item click would.
''' </summary>
<ToolStripItemDesignerAvailability(ToolStripItemDesignerAvailability.All)>
Public Class ViewColumnValuesFilterControlHost
    Inherits ToolStripControlHost

    Public Sub New()
        MyBase.New(New ViewColumnValuesFilterControl(True))
        AddHandler FilterControl.SelectionValidated, AddressOf FilterControl_SelectionValidated
    End Sub

    Public ReadOnly Property FilterControl As ViewColumnValuesFilterControl
        Get
            Return CType(Control, ViewColumnValuesFilterControl)
        End Get
    End Property

    ''' <summary>
    ''' Keeps the host at its set size instead of measuring the hosted control.
    ''' </summary>
    Public Overrides Function GetPreferredSize(constrainingSize As Size) As Size
        Return Size
    End Function

    Public Property SearchValue As String
        Get
            Return FilterControl.SearchCB.Text
        End Get
        Set(value As String)
            FilterControl.SearchCB.Text = value
        End Set
    End Property

    ''' <summary>
    ''' When set, a character typed while the menu is open starts a search of the values.
    ''' </summary>
    Public Property SearchOnKeyDown As Boolean

    Protected Overrides Function ProcessCmdKey(ByRef m As Message, keyData As Keys) As Boolean
        If SearchOnKeyDown AndAlso Not FilterControl.SearchCB.Focused Then
            Dim typed As String = (keyData And Keys.KeyCode).ToCasedChar(Control.ModifierKeys)
            If Not String.IsNullOrEmpty(typed) Then
                FilterControl.SearchValues(typed)
                Return True
            End If
        End If
        Return MyBase.ProcessCmdKey(m, keyData)
    End Function

    Private Sub FilterControl_SelectionValidated(sender As Object, e As EventArgs)
        If TypeOf Parent Is ToolStripDropDown Then CType(Parent, ToolStripDropDown).Close(ToolStripDropDownCloseReason.ItemClicked)
    End Sub

End Class
End Namespace
