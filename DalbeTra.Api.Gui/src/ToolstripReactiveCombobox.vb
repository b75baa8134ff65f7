Imports System.Windows.Forms.Design

Namespace DalbeTra.Api.Gui
''' <summary>
''' Hosts a ReactiveComboBox in a tool strip, so that a binding on its SelectedItem is written as
''' soon as the selection changes.
''' </summary>
<ToolStripItemDesignerAvailability(ToolStripItemDesignerAvailability.All)>
Public Class ToolstripReactiveCombobox
    Inherits ToolStripControlHost

    Public Sub New()
        MyBase.New(New ReactiveComboBox)
    End Sub

    Public ReadOnly Property ComboBox As ReactiveComboBox
        Get
            Return CType(Control, ReactiveComboBox)
        End Get
    End Property

    Public Property DropDownStyle As ComboBoxStyle
        Get
            Return ComboBox.DropDownStyle
        End Get
        Set(value As ComboBoxStyle)
            ComboBox.DropDownStyle = value
        End Set
    End Property

    Public Property DropDownWidth As Integer
        Get
            Return ComboBox.DropDownWidth
        End Get
        Set(value As Integer)
            ComboBox.DropDownWidth = value
        End Set
    End Property

    Public Property FlatStyle As FlatStyle
        Get
            Return ComboBox.FlatStyle
        End Get
        Set(value As FlatStyle)
            ComboBox.FlatStyle = value
        End Set
    End Property

End Class
End Namespace
