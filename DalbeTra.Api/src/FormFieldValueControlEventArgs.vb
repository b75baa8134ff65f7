' Defines an InvalidCastException subtype for form field value errors, and cancelable event
' arguments that carry an error message.
Namespace DalbeTra.Api

    Public Class FormFieldValueException
        Inherits InvalidCastException

        Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

    End Class

    Public Class FormFieldValueErrorEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        ''' <summary>
        ''' Assigned once in the constructor, so handlers can read it and only set Cancel.
        ''' </summary>
        Public Readonly Message As String

        Sub New(ByVal message As String)
            MyBase.New()
            Me.Message = message
        End Sub

    End Class

End Namespace
