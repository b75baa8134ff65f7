Namespace DalbeTra.Api

    ''' <summary>
    ''' Edition locking exception
    ''' </summary>
    Public Class XmlSerializableEditingLockException
        Inherits Exception

        ''' <summary>
        ''' creates a new instance of the <see cref="XmlSerializableEditingLockException"/> without message. 
        ''' </summary>
        Public Sub New()
            ' With no message, Message falls back to the default text from Exception.
            MyBase.New()
        End Sub

        ''' <summary>
        ''' creates a new instance of the <see cref="XmlSerializableEditingLockException"/> with a message. 
        ''' </summary>
        Public Sub New(message As String)
            ' When a lock call fails, this message is what the password event args copy into their
            ' Message.
            MyBase.New(message)
        End Sub

    End Class

End Namespace
