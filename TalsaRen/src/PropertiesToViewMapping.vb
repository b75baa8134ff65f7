' Holds one mapping from a source property to a target name plus a MissingMappingAction value, and
' stores it as an XML element. The element carries TargetName and MissingResolution as attributes
' and the source property as a SourceProperty child. The setters pass each value to SetProperty
' together with its XML name. Loading reads the child elements first and then the attributes. An
' extension module picks the mappings for one target name, ignoring case.
Imports System.Xml
Imports DalbeTra.Api


Public Class PropertiesToViewMapping
    Inherits XmlSerializable
#Region "members"
    ''' <summary>
    ''' Created up front so that loading can fill the existing wrapper in place, and so that
    ''' ToString and serialization have an instance to use.
    ''' </summary>
    Private _SourceProperty As New PropertyWrapper
    Private _TargetName As String
    Private _MissingResolution As MissingMappingAction
#End Region
#Region "constants"
    Public Const XML_TPVM_ROOT As String = "PropertiesToViewMapping"
    Public Const XML_TPVM_SOURCE_PROPERTY As String = "SourceProperty"
    Public Const XML_TPVM_TARGET_NAME As String = "TargetName"
    Public Const XML_TPVM_MISSING_RESOLUTION As String = "MissingResolution"
#End Region
#Region "new"
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Builds the mapping from a serialized element through the base loader.
    ''' </summary>
    Public Sub New(ByVal elt As XmlElement)
        MyBase.New()
        MyBase.LoadXmlElement(elt)
    End Sub
#End Region
#Region "properties"
    Public Property SourceProperty As PropertyWrapper
        Get
            Return _SourceProperty
        End Get
        Set(ByVal value As PropertyWrapper)
            SetProperty(_SourceProperty, value, XML_TPVM_SOURCE_PROPERTY)
        End Set
    End Property

    Public Property TargetName As String
        Get
            Return _TargetName
        End Get
        Set(ByVal value As String)
            SetProperty(_TargetName, value, XML_TPVM_TARGET_NAME)
        End Set
    End Property

    Public Property MissingResolution As MissingMappingAction
        Get
            Return _MissingResolution
        End Get
        Set(ByVal value As MissingMappingAction)
            SetProperty(_MissingResolution, value, XML_TPVM_MISSING_RESOLUTION)
        End Set
    End Property
#End Region
#Region "methods"
    Public Overrides Function ToString() As String
        ' For example, source "Name" and target "Grid" give "Name->Grid".
        Return String.Format("{0}->{1}", SourceProperty.ToString(), TargetName)
    End Function
#End Region
#Region "xml utils"
    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_TPVM_ROOT
        End Get
    End Property

    Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, ByVal rootName As String) As XmlElement
        Dim elt As XmlElement = xmlDoc.CreateElement(rootName)
        elt.SetAttribute(XML_TPVM_TARGET_NAME, TargetName)
        ' The enum is written by its name, and LoadXmlElementData converts it back with
        ' EnumFromString, so the two must stay in step.
        elt.SetAttribute(XML_TPVM_MISSING_RESOLUTION, MissingResolution.ToString)

        elt.AppendChild(SourceProperty.ToXmlNamedElement(xmlDoc, XML_TPVM_SOURCE_PROPERTY))

        Return elt
    End Function

    Protected Overrides Sub LoadXmlElementData(ByVal Elt As XmlElement)

        '' Read Sub Elements
        For Each child As XmlElement In Elt.ChildNodes
            Select Case child.Name
                Case XML_TPVM_SOURCE_PROPERTY
                    ' Loads into the current wrapper rather than going through the setter; other
                    ' child names are ignored.
                    Me.SourceProperty.LoadXmlElement(child)

            End Select
        Next

        '' Read Attributes
        For Each att As XmlAttribute In Elt.Attributes
            Select Case att.Name
                Case XML_TPVM_TARGET_NAME
                    ' Attributes are assigned through the property setters, so they pass through
                    ' SetProperty, and unknown attributes are skipped.
                    TargetName = att.Value
                Case XML_TPVM_MISSING_RESOLUTION
                    MissingResolution = ConvertUtils.EnumFromString(Of MissingMappingAction)(att.Value)
            End Select
        Next
    End Sub
#End Region
End Class

Public Module PropertiesToViewMappingExtension
    <Runtime.CompilerServices.Extension> _
    Public Function OfTarget(ByVal mappings As IEnumerable(Of PropertiesToViewMapping), ByVal targetName As String) As List(Of PropertiesToViewMapping)
        ' Returns a new list, which is empty when nothing matches; "grid" matches "GRID" under the
        ' invariant culture.
        Return mappings.Where(Function(m) String.Equals(m.TargetName, targetName, StringComparison.InvariantCultureIgnoreCase)).ToList
    End Function
End Module
