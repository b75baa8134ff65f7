' Holds shared date and time format patterns, from culture-dependent standard ones to fixed custom
' layouts.
Namespace DalbeTra.Api.Gui
Public Class DateUtils

    ''' <summary>
    ''' Public and not ReadOnly, so any caller can replace or edit entries.
    ''' </summary>
    Public Shared DateTextFormats As String() = {"d", "g", "yyyy/MM/dd", "yy/MM/dd", "yy-MMM-dd", "d/MM/yy", "yyyy/MM/dd HH:mm:ss", "yy/MM/dd h:mm:ss", 
                                                 "yyyy/MM/dd HH:mm:ss.fff", "yyyy/MM/dd hh:mm:ss tt", "dd/MM/yy HH:mm:ss"}

End Class
End Namespace
