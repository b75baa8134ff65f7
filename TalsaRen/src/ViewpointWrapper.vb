Imports Autodesk.Navisworks.Api
Imports DalbeTra.Api

''' <summary>
''' A saved viewpoint as the viewpoint match sees it: its name and path (ItemAttribute).
''' </summary>
Public Class ViewpointWrapper
    Public Sub New(viewpoint As SavedViewpoint)
        Me.Viewpoint = viewpoint
    End Sub

    Public ReadOnly Property Viewpoint As SavedViewpoint

    Public Function GetAttribute(attribute As ItemAttribute) As String
        Return Viewpoint.GetAttribute(attribute)
    End Function
End Class
