Namespace DalbeTra.Api

    ''' <summary>
    ''' Text is zero, so an unset resource type reads as Text. WebResource (HTML text shown as a page)
    ''' and Document (a file path) are the names the board elements use.
    ''' </summary>
    Public Enum TextResourceType
        Text
        File
        Url
        WebResource = Text
        Document = File
    End Enum

End Namespace
