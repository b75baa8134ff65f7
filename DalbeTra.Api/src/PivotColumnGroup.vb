' Describes one pivot column grouping: the source column to pivot on, an explicit list of values,
' two behaviour flags and a display format. It turns raw cell values into header text and
' round-trips through XML. The scalar settings are written as attributes of the root element, and
' the value list is written as child elements of a Values element. Property setters route through
' SetProperty together with the matching XML name constant. This applies during loading as well,
' because LoadXmlElementData assigns through the properties.
Imports System.Xml

Namespace DalbeTra.Api

    Public Class PivotColumnGroup
        Inherits XmlSerializable

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            ' Writes the backing field directly, so unlike the ColumnName setter this does not go
            ' through SetProperty.
            _ColumnName = name
        End Sub

        Public Sub New(elt As XmlElement)
            ' Builds the group from a saved element. Any attribute the element lacks keeps its
            ' field default: AllowOtherValues False, AddMissingValues True.
            LoadXmlElement(elt)
        End Sub

        'ColumnName prop ------------------------------------
        Private _ColumnName As String
        Public Property ColumnName As String
            Get
                Return _ColumnName
            End Get
            Set(value As String)
                Me.SetProperty(_ColumnName, value, XML_PVCG_COLUMN_NAME)
            End Set
        End Property

        'Values prop ------------------------------------
        Public ReadOnly Property Values As New List(Of String)

        'AllowOtherValues prop ------------------------------------
        Private _AllowOtherValues As Boolean = False
        Public Property AllowOtherValues As Boolean
            Get
                Return _AllowOtherValues
            End Get
            Set(value As Boolean)
                Me.SetProperty(_AllowOtherValues, value, XML_PVCG_ALLOW_OTHER_VALUES)
            End Set
        End Property

        'AddMissingValues prop ------------------------------------
        Private _AddMissingValues As Boolean = True
        Public Property AddMissingValues As Boolean
            Get
                Return _AddMissingValues
            End Get
            Set(value As Boolean)
                Me.SetProperty(_AddMissingValues, value, XML_PVCG_ADD_MISSING_VALUES)
            End Set
        End Property

        'Format prop ------------------------------------
        Private _Format As String
        Public Property Format As String
            Get
                Return _Format
            End Get
            Set(value As String)
                Me.SetProperty(_Format, value, XML_PVCG_FORMAT)
            End Set
        End Property

        ''' <summary>
        ''' Nothing shows as "(Blank)". A blank Format returns plain ToString. Otherwise DBNull shows
        ''' as "(Null)". Only Double, Decimal, Integer and DateTime use Format; any other type falls
        ''' back to ToString.
        ''' </summary>
        Public Function GetFormattedValue(value As Object) As String

            If value Is Nothing Then
                Return "(Blank)"

            ElseIf String.IsNullOrEmpty(Format) Then
                Return value.ToString

            ElseIf IsDBNull(value) Then
                Return "(Null)"

            Else
                Dim ofType As Type = value.GetType()

                ' Double and Integer are widened to Decimal before formatting. For example,
                ' 3.14159 with Format "0.00" gives "3.14", and Integer 5 gives "5.00". A Double
                ' outside Decimal's range, such as NaN or 1E+30, makes CDec throw
                ' OverflowException. Formatting uses the current culture.
                If ofType = GetType(Double) Or ofType = GetType([Decimal]) Or ofType = GetType(Integer) Then
                    Return CDec(value).ToString(Format)

                ElseIf ofType = GetType(DateTime) Then
                    ' Example: a DateTime with Format "yyyy-MM-dd" produces just the date part in
                    ' that pattern.
                    Return CDate(value).ToString(Format)

                End If

                Return value.ToString
            End If

        End Function

#Region "xml serialization"

        Public Const XML_PVCG_ROOT As String = "PivotColumnGroup"
        Public Const XML_PVCG_COLUMN_NAME As String = "ColumnName"
        Public Const XML_PVCG_FORMAT As String = "Format"
        Public Const XML_PVCG_VALUES As String = "Values"
        Public Const XML_PVCG_VALUE As String = "Value"
        Public Const XML_PVCG_ALLOW_OTHER_VALUES As String = "AllowOtherValues"
        Public Const XML_PVCG_ADD_MISSING_VALUES As String = "AddMissingValues"

        Public Overrides ReadOnly Property XML_ROOT As String
            Get
                Return XML_PVCG_ROOT
            End Get
        End Property

        Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
            Dim rootElt As XmlElement = xmlDoc.CreateElement(rootName)

            rootElt.SetAttribute(XML_PVCG_COLUMN_NAME, ColumnName)
            rootElt.SetAttribute(XML_PVCG_FORMAT, Format)
            ' Boolean.ToString writes "True" or "False", which Boolean.Parse reads back on load.
            rootElt.SetAttribute(XML_PVCG_ALLOW_OTHER_VALUES, AllowOtherValues.ToString)
            rootElt.SetAttribute(XML_PVCG_ADD_MISSING_VALUES, AddMissingValues.ToString)

            ' The Values element is written only when the list has entries, and loading copes with
            ' it being absent.
            If Not Values.IsNullOrEmpty Then
                Dim valuesElt As XmlElement = xmlDoc.CreateElement(XML_PVCG_VALUES)
                For Each val As String In Values
                    valuesElt.AppendChild(xmlDoc.CreateElement(XML_PVCG_VALUE, val))
                Next
                rootElt.AppendChild(valuesElt)
            End If

            Return rootElt
        End Function

        Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
            ' Attributes are matched by exact name. Unknown ones are ignored, and repeated names
            ' let the last one win.
            For Each attr As XmlAttribute In Elt.Attributes
                Select Case attr.Name

                    Case XML_PVCG_COLUMN_NAME
                        ColumnName = attr.Value

                    Case XML_PVCG_ALLOW_OTHER_VALUES
                        ' Boolean.Parse throws FormatException for anything other than true or
                        ' false, ignoring case and surrounding whitespace.
                        AllowOtherValues = Boolean.Parse(attr.Value)

                    Case XML_PVCG_ADD_MISSING_VALUES
                        AddMissingValues = Boolean.Parse(attr.Value)

                    Case XML_PVCG_FORMAT
                        Format = attr.Value

                End Select
            Next

            ' The list is cleared before loading, so values held earlier do not survive a reload.
            ' If several Values elements are present, their entries are appended in document
            ' order.
            Values.Clear()
            For Each inner As XmlElement In Elt.ChildNodes
                Select Case inner.Name

                    Case XML_PVCG_VALUES
                        For Each valNode As XmlNode In inner.ChildNodes
                            ' Each child's InnerText is taken as one value, whatever the child's
                            ' name.
                            Values.Add(valNode.InnerText)
                        Next

                End Select

            Next

        End Sub

#End Region

        Public Overrides Function ToString() As String
            ' In Visual Basic, comparing with "" is also true for Nothing, so an unset Format
            ' shows just the column name. Otherwise the result looks like "Amount {N2}" for
            ' ColumnName "Amount" and Format "N2".
            If Format = "" Then
                Return ColumnName
            Else
                Return ColumnName & " {" & Format & "}"
            End If
        End Function

    End Class
End Namespace
