Imports DalbeTra.Api

''' <summary>
''' Delimited text files (csv, tab separated...). The source holds no connection of its own: each
''' view names its file and how the file is read.
''' </summary>
<SensDataSource("Text File", EmbeddedIcon:="TextFile_Icon.png",
                ToolTip:="Delimited text files such as comma or tab separated values.",
                Categories:={DataSourceCategory.Files, DataSourceCategory.Local})>
Public Class TextDataSource
    Inherits SensDataSource

    Public Overrides Function NewView() As SensDataView
        Return New TextDataView(Me)
    End Function

End Class
