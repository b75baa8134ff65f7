Imports DalbeTra.Api

''' <summary>
''' The Download action of an Asite view: saves the document of the row it runs on into the view's download
''' directory.
''' </summary>
Public Class AsiteActionable
    Inherits Actionable

    Public Const XML_AA_ROOT As String = "AsiteActionable"

    Public Sub New()
    End Sub

    Public Sub New(Parent As AsiteDataView, Name As String, isDefault As Boolean, type As ActionableType, description As String, locations As ActionLocations)
        MyBase.New(Parent, Name, isDefault, type, description, locations)
    End Sub

    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_AA_ROOT
        End Get
    End Property

    Protected Overrides Sub OnExecuteAction()
        CType(Parent, AsiteDataView).DownloadDocument(_LoadedRow)
    End Sub
End Class
