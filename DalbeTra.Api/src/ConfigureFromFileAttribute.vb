Namespace DalbeTra.Api
''' <summary>
''' Marks a class that implements <see cref="IConfigureFromFile"/> with the file extensions it can
''' be configured from (".xls", ".csv"...), so that a dropped or opened file finds its source.
''' </summary>
<AttributeUsage(AttributeTargets.Class, AllowMultiple:=False, Inherited:=False)>
Public Class ConfigureFromFileAttribute : Inherits Attribute

    Public Sub New(ParamArray Extensions As String())
        _SupportedFileExtensions = Extensions
    End Sub

    ''' <summary>The extensions, with their dot, of the files the class can be configured from.</summary>
    Public ReadOnly Property SupportedFileExtensions As String()
End Class
End Namespace
