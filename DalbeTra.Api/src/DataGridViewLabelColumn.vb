' Provides a column whose cells all show one shared caption: the constructor installs
' DataGridViewLabelCell as the template, and each cell reads LabelValue from this column when it
' paints.
Imports System.Windows.Forms

Namespace DalbeTra.Api


Public Class DataGridViewLabelColumn
    Inherits DataGridViewColumn

    Public Sub New()
        CellTemplate = New DataGridViewLabelCell()
    End Sub

    Private _LabelValue As String = "label"

    Public Property LabelValue As String
        Get
            Return _LabelValue
        End Get
        Set(value As String)
            _LabelValue = value
        End Set
    End Property

    Public Overrides Function Clone() As Object
        Dim o As DataGridViewLabelColumn = CType(MyBase.Clone(), DataGridViewLabelColumn)
        ' Custom properties must be copied by hand; without this line a cloned column would show
        ' the default "label".
        o.LabelValue = LabelValue
        Return o
    End Function
End Class

End Namespace
