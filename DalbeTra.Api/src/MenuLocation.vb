Namespace DalbeTra.Api
''' <summary>
''' Where a transfer is listed in the viewer's transfers menu: the sub-menu path, levels separated
''' by "\" (empty: the transfers menu itself). MenuLocationUC edits it.
''' </summary>
Public Class MenuLocation
    Public Property Path As String = ""
End Class
End Namespace
