Namespace DalbeTra.Api
''' <summary>
''' A connection whose change of state <see cref="ConnectionStateChangedEventArgs"/> reports.
''' </summary>
Public Class SensConnection
End Class
End Namespace
