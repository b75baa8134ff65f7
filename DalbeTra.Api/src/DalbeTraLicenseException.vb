Namespace DalbeTra.Api

    ''' <summary>
    ''' Thrown when the licence held does not allow an operation, or a licence cannot be loaded.
    ''' </summary>
    Public Class DalbeTraLicenseException
        Inherits Exception

        Public Sub New()
            MyBase.New("No valid licence.")
        End Sub

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(message As String, innerException As Exception)
            MyBase.New(message, innerException)
        End Sub

    End Class

    ''' <summary>
    ''' Raised by the licence holder when its mode or licence changes.
    ''' </summary>
    Public Class LicenceStateChangedEventArgs
        Inherits EventArgs

        Public Sub New(oldMode As LicenceMode, newMode As LicenceMode)
            Me.OldMode = oldMode
            Me.NewMode = newMode
        End Sub

        Public ReadOnly Property OldMode As LicenceMode
        Public ReadOnly Property NewMode As LicenceMode

    End Class

    ''' <summary>
    ''' Raised when a check for a newer version ends.
    ''' </summary>
    Public Class VersionCheckEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' Raised when a download of a newer version starts or ends.
    ''' </summary>
    Public Class DownloadEventArgs
        Inherits EventArgs
    End Class

End Namespace
