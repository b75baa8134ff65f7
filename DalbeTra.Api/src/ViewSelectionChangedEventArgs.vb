' Reports a changed view selection as the selected rows plus a count. The count is supplied
' separately rather than derived from Selection.
Imports System.ComponentModel

Namespace DalbeTra.Api

    Public Class ViewSelectionChangedEventArgs
        Inherits EventArgs

        Public Sub New(selection As IEnumerable(Of DataRow), count As Integer)
            _Selection = selection
            _SelectionCount = count
        End Sub

        Public ReadOnly Property SelectionCount As Integer

        Public ReadOnly Property Selection As IEnumerable(Of DataRow)

    End Class
End Namespace
