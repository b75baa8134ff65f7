Imports System.Xml
Imports System.ComponentModel

Namespace DalbeTra.Api

    ''' <summary>
    ''' Object representing a parameters store configuration
    ''' </summary>
    Public Class ParametersStoreConfiguration
        Inherits XmlSerializable

#Region "Xml properties mapping"

        ''' <summary>
        ''' Gets a value indicating the xml root name for this class
        ''' </summary>
        Public Const XML_PSC_ROOT As String = "ParametersStoreConfiguration"

        ' attributes
        Private Const XML_PSC_NAME As String = "Name"

        ' nodes
        Private Const XML_PSC_PARAMETERS_VALUES As String = "ParametersValues"

#End Region

        ''' <summary>
        ''' Gets or sets the name of the configuration
        ''' </summary>
        Public Property Name As String
            Get
                Return Me._Name
            End Get
            Set(value As String)
                Me.SetProperty(Me._Name, value, XML_PSC_NAME)
            End Set
        End Property
        ''' <summary>
        ''' When a loaded element has no Name attribute, the name is not reset. It stays at this
        ''' default, or at the name from an earlier load.
        ''' </summary>
        Private _Name As String = "New Configuration"

        ''' <summary>
        ''' Gets the parameters values
        ''' </summary>
        Public ReadOnly Property ParametersValues As New BindingList(Of ParameterConfigurationValue)

        ''' <summary>
        ''' Gets the overriden expression for a given parameter
        ''' </summary>
        ''' <param name="ParameterName">Name of the parameter to get value for</param>
        ''' <returns>the expression to apply</returns>
        Public Function GetParameterValue(ParameterName As String) As String
            ' When several entries share a parameter name, the first one wins. Nothing is returned
            ' both when the name is absent and when its expression is Nothing.
            Dim val As ParameterConfigurationValue = Me.ParametersValues.FirstOrDefault(Function(p) p.ParameterName = ParameterName)
            If val Is Nothing Then Return Nothing
            Return val.Expression
        End Function

        ''' <summary>
        ''' Creates a new empty instance of the <see cref="ParametersStoreConfiguration"/> class
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Creates a new instance of the <see cref="ParametersStoreConfiguration"/> class from an xml element
        ''' </summary>
        Public Sub New(Elt As XmlElement)
            Me.LoadXmlElement(Elt)
        End Sub

        ''' <summary>
        ''' Gets the root name of the xml object
        ''' </summary>
        Public Overrides ReadOnly Property XML_ROOT As String
            Get
                Return XML_PSC_ROOT
            End Get
        End Property

        ''' <summary>
        ''' Save current setting profile to an xml setting profile element
        ''' </summary>
        ''' <returns>An xml node representing current instance</returns>
        ''' <remarks></remarks>
        Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement

            ' create root element
            Dim elt As XmlElement = xmlDoc.CreateElement(rootName)
            elt.SetAttribute(XML_PSC_NAME, Me.Name)


            ' The ParametersValues node is always written, even when empty, so a reload yields an
            ' empty list rather than none.
            Dim ePV As XmlElement = xmlDoc.CreateElement(XML_PSC_PARAMETERS_VALUES)
            For Each pv As ParameterConfigurationValue In Me.ParametersValues
                ePV.AppendChild(pv.ToXmlDefaultElement(xmlDoc))
            Next

            elt.AppendChild(ePV)

            Return elt

        End Function

        ''' <summary>
        ''' Load data from an xml node
        ''' </summary>
        ''' <param name="Elt">the xml node to load the datas from</param>
        ''' <remarks></remarks>
        Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)

            ' Clearing first makes loading replace the list instead of appending to it.
            Me.ParametersValues.Clear()

            For Each iElt As XmlNode In Elt.ChildNodes
                Select Case iElt.Name

                    Case XML_PSC_PARAMETERS_VALUES

                        For Each eVal As XmlNode In iElt.ChildNodes
                            ' Only children named ParameterConfigurationValue are loaded. Text and
                            ' comment nodes have other names, so the cast only meets elements.
                            If eVal.Name = "ParameterConfigurationValue" Then
                                Me.ParametersValues.Add(New ParameterConfigurationValue(CType(eVal, XmlElement)))
                            End If
                        Next

                End Select
            Next

            ' Attributes are read after the child nodes. Child nodes and attributes with other
            ' names are ignored.
            For Each aAttr As XmlAttribute In Elt.Attributes
                Select Case aAttr.Name

                    Case XML_PSC_NAME
                        Me.Name = aAttr.Value

                End Select
            Next

        End Sub

        Public Overrides Function ToString() As String
            ' For example, "Walls: 3 override(s)".
            Return String.Format("{0}: {1} override(s)", Me.Name, Me.ParametersValues.Count)
        End Function

    End Class

End Namespace
