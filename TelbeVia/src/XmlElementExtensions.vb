Imports System.Runtime.CompilerServices

''' <summary>
''' Reading of the Asite API's value objects, whose fields are child elements holding text.
''' </summary>
Module XmlElementExtensions
    ''' <summary>
    ''' The text of the first child element named Name, followed by Suffix; Nothing when there is no such child.
    ''' </summary>
    <Extension()>
    Public Function GetFirstElementText(elt As Xml.XmlElement, Name As String, Optional Suffix As String = "") As String
        Dim child As Xml.XmlElement = elt.Item(Name)
        If child Is Nothing Then Return Nothing
        Return child.InnerText & Suffix
    End Function
End Module
