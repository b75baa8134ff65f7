' Extension methods that give a SavedItem's display name or a backslash-separated path built from
' its ancestors' display names. GetAttribute chooses between the two and throws ArgumentException
' for any other attribute.
Imports Autodesk.Navisworks.Api

Public Module SavedItemExtension

    <Runtime.CompilerServices.Extension()>
    Public Function Path(sitm As SavedItem) As String
        Dim parentPath As String = ""
        If sitm.Parent IsNot Nothing Then
            ' Only SavedItem parents join the path, so recursion stops at a parent of any other
            ' type or at no parent.
            If TypeOf (sitm.Parent) Is SavedItem Then
                parentPath = Path(sitm.Parent)
            End If
        End If
        ' For example, item B under SavedItem A yields "A\B", while a top-level item yields only
        ' its own name.
        Return parentPath & If(parentPath = "", "", "\") & sitm.DisplayName
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function GetAttribute(sitm As SavedItem, part As DalbeTra.Api.ItemAttribute) As String
        Select Case part
            Case DalbeTra.Api.ItemAttribute.Name
                Return sitm.DisplayName
            Case DalbeTra.Api.ItemAttribute.Path
                Return Path(sitm)
            Case Else
                Throw New ArgumentException($"Type {part.ToString()} is not supported in this version of {"DalbeTra"}")
        End Select
    End Function
End Module
