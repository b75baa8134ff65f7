' Event data carrying a row filter string and the change-source flags. Both are fixed when the
' object is built and then exposed read-only.
Namespace DalbeTra.Api

    Public Class RowFilterChangedEventArgs

        Inherits System.EventArgs

        Private _RowFilter As String
        Private _ChangeSource As RowFilterChangeSource

        ''' <summary>
        ''' Stores both arguments as given without checking them, so the filter may be Nothing.
        ''' </summary>
        Public Sub New(filter As String, source As RowFilterChangeSource)
            _RowFilter = filter
            _ChangeSource = source
        End Sub

        Public ReadOnly Property RowFilter As String
            Get
                Return _RowFilter
            End Get
        End Property

        Public ReadOnly Property ChangeSource As RowFilterChangeSource
            Get
                Return _ChangeSource
            End Get
        End Property

    End Class


End Namespace
