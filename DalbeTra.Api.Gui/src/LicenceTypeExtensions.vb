Imports System.Runtime.CompilerServices

Namespace DalbeTra.Api.Gui
Public Module LicenceTypeExtensions

    ''' <summary>
    ''' The name of the licence type as the licence screen shows it.
    ''' </summary>
    <Extension()>
    Public Function DisplayName(type As IxleRel.Api.LicenceType) As String
        Select Case type
            Case IxleRel.Api.LicenceType.None : Return "No licence"
            Case Else : Return type.ToString()
        End Select
    End Function

End Module
End Namespace
