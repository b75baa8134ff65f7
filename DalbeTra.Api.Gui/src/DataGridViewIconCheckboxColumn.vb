' A checkbox column that keeps a checked and an unchecked bitmap and builds its cells from a
' DataGridViewIconCheckboxCell template.
Imports System.Drawing
Imports System.Windows.Forms

Namespace DalbeTra.Api.Gui
    Public Class DataGridViewIconCheckboxColumn
        Inherits DataGridViewCheckBoxColumn

        Public Sub New()
            Me.CellTemplate = New DataGridViewIconCheckboxCell
        End Sub

        Public Property CheckedIcon As Bitmap
        Public Property UncheckedIcon As Bitmap

        ''' <summary>
        ''' The base Clone does not copy properties added by a subclass, so the icons are copied
        ''' here; both columns then share the same Bitmap objects.
        ''' </summary>
        Public Overrides Function Clone() As Object
            Dim obj As DataGridViewIconCheckboxColumn = MyBase.Clone
            obj.CheckedIcon = Me.CheckedIcon
            obj.UncheckedIcon = Me.UncheckedIcon
            Return obj
        End Function


    End Class
End Namespace
