Namespace DalbeTra.Api
    ''' <summary>
    ''' Fournit les différents paramètres indépendants de l'application, en parallèle de cette API.
    ''' Cette classe n'a pas vocation à être instanciée mais à être utilisée dans les contextes
    ''' requérant des informations sur le système 
    ''' </summary>
    ''' <remarks></remarks>
    Public Module VirtualiseStructure

        ''' <summary>
        ''' Separateur proposé pour définir le path d'une période
        ''' en dehors d'un sens donné
        ''' </summary>
        ''' <remarks></remarks>
        Public Const VIRTUAL_PATH_SEPARATOR As String = "\"

        Public Function VirtualSite(Struc As IVirtualizeStructure) As String
            ' VirtualPath "A\" and Name "B" give "A\B\"; the result always ends with the
            ' separator.
            Return Struc.VirtualPath & Struc.Name & VIRTUAL_PATH_SEPARATOR
        End Function
    End Module
End Namespace
