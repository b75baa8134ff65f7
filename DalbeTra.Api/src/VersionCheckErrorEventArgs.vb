Namespace DalbeTra.Api
''' <summary>
''' raised when a check for update has encountered an exception
''' </summary>
Public Class VersionCheckErrorEventArgs
	Inherits VersionCheckEventArgs

	''' <summary>
	''' This holds the exception that stopped the update check.
	''' </summary>
	Public ReadOnly exception As Exception

	Public Sub New(ex As Exception)
		MyBase.New()
		exception = ex
	End Sub
End Class
End Namespace
