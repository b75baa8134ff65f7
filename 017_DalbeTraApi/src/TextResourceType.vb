Namespace DalbeTra.Api

    ''' <summary>
    ''' Text is zero, so an unset resource type reads as Text.
    ''' </summary>
    Public Enum TextResourceType
        Text
        File
        Url
    End Enum

End Namespace
