Imports System.Runtime.CompilerServices

Namespace DalbeTra.Api
Public Module ConfigureFromFileExtensions

    ''' <summary>
    ''' Whether the class of Source declares the extension (with or without its dot, any case) in
    ''' its <see cref="ConfigureFromFileAttribute"/>.
    ''' </summary>
    <Extension>
    Public Function SupportsConfigurationFromFile(Source As IConfigureFromFile, extension As String) As Boolean
        Return SupportsExtension(SupportedExtensions(Source.GetType), extension)
    End Function

    ''' <summary>The extensions declared by the attribute of the type; Nothing without attribute.</summary>
    Public Function SupportedExtensions(type As Type) As String()
        Dim atts As ConfigureFromFileAttribute() = type.GetCustomAttributes(GetType(ConfigureFromFileAttribute), False)
        If atts.IsNullOrEmpty Then Return Nothing
        Return atts(0).SupportedFileExtensions
    End Function

    Friend Function SupportsExtension(extensions As String(), extension As String) As Boolean
        If extensions.IsNullOrEmpty OrElse String.IsNullOrEmpty(extension) Then Return False
        Dim ext = "." & extension.TrimStart("."c)
        Return extensions.Any(Function(e) String.Equals("." & e.TrimStart("."c), ext, StringComparison.InvariantCultureIgnoreCase))
    End Function

End Module
End Namespace
