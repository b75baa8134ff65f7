' Carries the exception from a failed download to the event handlers through its read-only field.
Namespace DalbeTra.Api
''' <summary>
''' On download error
''' </summary>
Public Class DownloadErrorEventArgs
	Inherits DownloadEventArgs

	Public ReadOnly exception As Exception
	Public Sub New(ex As Exception)
		MyBase.New()
		exception = ex
	End Sub

End Class
End Namespace
