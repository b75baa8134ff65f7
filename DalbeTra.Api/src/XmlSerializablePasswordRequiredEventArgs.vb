Imports System.Windows.Forms

Namespace DalbeTra.Api

    ''' <summary>
    ''' Arguments for the password required event of an xml serializable element
    ''' </summary>
    Public Class XmlSerializablePasswordRequiredEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Gets the reason why the password is required
        ''' </summary>
        Public ReadOnly Property Reason As PasswordRequiredReason
            Get
                Return _Reason
            End Get
        End Property
        Private _Reason As PasswordRequiredReason

        ''' <summary>
        ''' The element that accesses must be locked / unlocked
        ''' </summary>
        Private _Element As XmlSerializable

        ''' <summary>
        ''' Gets the handled flag of the password treatment
        ''' </summary>
        Public ReadOnly Property Handled As Boolean
            Get
                Return _Handled
            End Get
        End Property
        ''' <summary>
        ''' Becomes True only when the element call returns without throwing. A later failed attempt
        ''' sets it back to False.
        ''' </summary>
        Private _Handled As Boolean = False

        ''' <summary>
        ''' Gets the error message of the password treatment
        ''' </summary>
        Public ReadOnly Property Message As String
            Get
                Return _Message
            End Get
        End Property
        ''' <summary>
        ''' Holds the text of the last failure. A later success does not clear it.
        ''' </summary>
        Private _Message As String

        ''' <summary>
        ''' Creates a new instance of the <see cref="XmlSerializablePasswordRequiredEventArgs"/> class.
        ''' </summary>
        Public Sub New(Element As XmlSerializable, reason As PasswordRequiredReason)
            ' The element is not checked here. If it is Nothing, the failure shows up in
            ' ApplyPassword and is reported through Handled and Message like any other error.
            _Element = Element
            _Reason = reason
        End Sub

        ''' <summary>
        ''' Apply password &amp; try to enable editing
        ''' </summary>
        ''' <param name="password"></param>
        Public Sub ApplyPassword(password As String)
            ' There is no Case Else, so any other reason does nothing: Handled stays as it was and
            ' nothing is thrown.
            Select Case Me.Reason
                Case PasswordRequiredReason.Locking
                    Me.Lock(password)
                Case PasswordRequiredReason.Unlocking
                    Me.Unlock(password)
                Case PasswordRequiredReason.Enabling
                    Me.Enable(password)
            End Select
        End Sub

        ''' <summary>
        ''' Enable editing of the current element.
        ''' </summary>
        ''' <param name="password"></param>
        Private Sub Enable(password As String)
            Try
                Me._Element.EnableEditing(password)
                Me._Handled = True
            Catch ex As Exception
                Me._Handled = False
                Me._Message = ex.Message
                ' Handled and Message are set before the rethrow, so a caller that catches the
                ' exception can still read the failure text from this instance.
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Apply lock on the element
        ''' </summary>
        ''' <param name="password"></param>
        Private Sub Lock(password As String)
            Try
                Me._Element.LockEditing(password)
                Me._Handled = True
            Catch ex As Exception
                Me._Handled = False
                Me._Message = ex.Message
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Remove lock from the element
        ''' </summary>
        ''' <param name="password"></param>
        Private Sub Unlock(password As String)
            Try
                Me._Element.UnlockEditing(password)
                Me._Handled = True
            Catch ex As Exception
                Me._Handled = False
                Me._Message = ex.Message
                Throw
            End Try
        End Sub

    End Class

End Namespace
