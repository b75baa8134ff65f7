''' <summary>
''' Holds the help page file name for the Asite source configuration topic.
''' </summary>
Module HelpMap
    Public Const HLP_CONFIG_SOURCE_ASITE As String = "AsiteWebAPI.html"
End Module
