' Carries one data-change notification: when it happened, what kind of change and refresh it calls
' for, plus an optional message and an optional payload of any type. Every value is set once in
' the constructor and exposed through read-only properties, so the object cannot change after it
' is raised.
Namespace DalbeTra.Api

    Public Class DataChangedEventArgs
        Inherits EventArgs

        Public Sub New(ChangeTime As Date, Type As DataChangeType, RefreshType As DataChangeRefreshType, Optional message As String = Nothing, Optional innerArgs As Object = Nothing)
            _TimeChanged = ChangeTime
            _ChangeType = Type
            _ChangeRefreshType = RefreshType
            ' A null, empty or whitespace-only message is not stored, so Message stays Nothing
            ' rather than holding blank text.
            If Not String.IsNullOrWhiteSpace(message) Then _Message = message
            ' Callers must cast InnerArgs to the payload type they expect, because it is stored as
            ' Object.
            If Not innerArgs Is Nothing Then _InnerArgs = innerArgs
        End Sub

        Private _TimeChanged As Date
        Public ReadOnly Property TimeChanged As Date
            Get
                Return _TimeChanged
            End Get
        End Property

        Private _ChangeType As DataChangeType
        Public ReadOnly Property ChangeType As DataChangeType
            Get
                Return _ChangeType
            End Get
        End Property

        Private _ChangeRefreshType As DataChangeRefreshType
        Public ReadOnly Property ChangeRefreshType As DataChangeRefreshType
            Get
                Return _ChangeRefreshType
            End Get
        End Property

        Private _Message As String
        Public ReadOnly Property Message As String
            Get
                Return _Message
            End Get
        End Property

        Private _InnerArgs As Object
        Public ReadOnly Property InnerArgs As Object
            Get
                Return _InnerArgs
            End Get
        End Property

    End Class
End Namespace
