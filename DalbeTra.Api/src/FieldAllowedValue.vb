' Represents one permitted value for a field: a string form checked against a data type, an
' optional display name, and a free-form Attributes dictionary. Instances come from constructors,
' from XML, or from GetNullValue, which creates a special marker for "no value". The string is
' validated by converting it to the data type's framework type and requiring that the result
' converts back to the same text. The typed Value is recomputed from the string on each read.
Namespace DalbeTra.Api

    Public Class FieldAllowedValue
        Inherits XmlSerializable

        Private _DisplayName As String
        Private _StringValue As String
        Private _DataType As DalbeTraDataType = DalbeTraDataType.Text
        Private _IsNullValue As Boolean = False

        Public Property DisplayName As String
            Get
                ' With no explicit display name, the string value doubles as the label, so an
                ' empty name is never shown.
                If String.IsNullOrEmpty(_DisplayName) Then Return StringValue
                Return _DisplayName
            End Get
            Set(ByVal Value As String)
                ' Instances created by GetNullValue ignore writes, which keeps the "(Null)" label
                ' and empty value fixed.
                If _IsNullValue Then Exit Property
                SetProperty(_DisplayName, Value, XML_FAV_DISPLAYNAME)
            End Set
        End Property

        Public ReadOnly Property Value As Object
            Get
                If _IsNullValue Then Return DBNull.Value
                ' The value is converted on each read rather than stored. The null marker yields
                ' DBNull.Value instead.
                Return CTypeDynamic(StringValue, FrameworkType)
            End Get
        End Property

        Public Property StringValue As String
            Get
                If _IsNullValue Then Return ""
                Return _StringValue
            End Get
            Set(ByVal Value As String)
                If _IsNullValue Then Exit Property
                SetStringValue(Value, False)
            End Set
        End Property

        Private Sub SetStringValue(ByVal value As String, unlocked As Boolean)
            Try
                Dim tvalue = CTypeDynamic(value, FrameworkType)
                ' A round-trip check: the input must convert to the framework type and convert
                ' back to the same text, ignoring case. If FrameworkType is Integer, "007" becomes
                ' 7, whose text "7" differs, so it is rejected. For Boolean, "true" becomes True
                ' and is accepted because the case is ignored.
                If (tvalue IsNot Nothing AndAlso Not tvalue.ToString().Equals(value, StringComparison.InvariantCultureIgnoreCase)) Then
                    Throw New InvalidCastException("the value cannot be converted without change.")
                End If

                ' Constructors pass unlocked=True and use SetUnlockedProperty; the public setter
                ' uses SetProperty. A change is also announced under the XML name, and under
                ' DisplayName when the label is derived from the value.
                If If(unlocked, SetUnlockedProperty(_StringValue, value, "StringValue"), SetProperty(_StringValue, value, "StringValue")) Then
                    OnPropertyChanged(XML_FAV_STRING_VALUE)
                    If String.IsNullOrEmpty(_DisplayName) Then OnPropertyChanged(XML_FAV_DISPLAYNAME)
                End If


            Catch ex As Exception
                ' Every failure, whether from the conversion or from the round-trip check,
                ' surfaces as InvalidCastException naming the value and DataType.
                Throw New InvalidCastException(String.Format("Value '{0}' is not valid for field of type '{1}', {2}", value.ToString(), Me.DataType.ToString(), ex.Message))
            End Try
        End Sub

        Public ReadOnly Property DataType As DalbeTraDataType
            Get
                Return _DataType
            End Get
        End Property

        Public ReadOnly Property FrameworkType As Type
            Get
                Return _DataType.FrameworkType()
            End Get
        End Property

        Public Shared Function GetNullValue() As FieldAllowedValue
            Dim fv As New FieldAllowedValue(DalbeTraDataType.Text)
            ' Fields are written directly, because the public setters refuse changes once the
            ' marker flag is set.
            fv._DisplayName = "(Null)"
            fv._IsNullValue = True

            Return fv
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            If obj Is Nothing Then Return False
            If Not (TypeOf (obj) Is FieldAllowedValue) Then Return False

            Dim other As FieldAllowedValue = CType(obj, FieldAllowedValue)
            ' DisplayName here is the effective label, including the fallback, and Value is the
            ' converted value. Attributes are compared only by count, not by content.
            Return (other.DisplayName = Me.DisplayName AndAlso other.DataType = Me.DataType AndAlso
                    Object.Equals(other.Value, Me.Value) AndAlso other.Attributes.Count = Me.Attributes.Count)
        End Function


        ' ***** Xml *****

        Public Sub New(Elt As Xml.XmlElement)
            LoadXmlElement(Elt)
        End Sub

        Public Sub New(type As DalbeTraDataType)
            _DataType = type
        End Sub

        Public Sub New(type As DalbeTraDataType, value As String, Optional displayName As String = Nothing)
            _DataType = type
            SetStringValue(value, True)
            If Not String.IsNullOrEmpty(displayName) Then _DisplayName = displayName
        End Sub

        Public Sub New(value As Object, Optional displayName As String = Nothing)
            ' The data type is derived from the runtime type of the object. The object's ToString
            ' text must then pass the round-trip check.
            _DataType = value.GetType().DalbeTraType()
            SetStringValue(value.ToString(), True)
            If Not String.IsNullOrEmpty(displayName) Then _DisplayName = displayName
        End Sub

        Private XML_FAV_ROOT As String = "FieldAllowedValue"
        Private Const XML_FAV_DISPLAYNAME = "DisplayName"
        Private Const XML_FAV_STRING_VALUE = "Value"
        Private Const XML_FAV_DATATYPE = "DataType"

        Public Overrides ReadOnly Property XML_ROOT As String
            Get
                Return XML_FAV_ROOT
            End Get
        End Property

        Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As System.Xml.XmlElement
            Dim Elt = xmlDoc.CreateElement(rootName)
            Elt.SetAttribute(XML_FAV_DATATYPE, DataType.ToString())
            ' The raw field is written, not the fallback label, so an unnamed value reloads as
            ' unnamed.
            Elt.SetAttribute(XML_FAV_DISPLAYNAME, _DisplayName)
            Elt.SetAttribute(XML_FAV_STRING_VALUE, Value?.ToString())

            Return Elt
        End Function

        Protected Overrides Sub LoadXmlElementData(Elt As System.Xml.XmlElement)
            ' The data type is read before the loop because the StringValue setter validates
            ' against FrameworkType. This makes the result independent of attribute order.
            _DataType = (Elt.GetAttribute(XML_FAV_DATATYPE)).DalbeTraDataTypeFromString()

            For Each a As Xml.XmlAttribute In Elt.Attributes
                Select Case a.Name
                    Case XML_FAV_DISPLAYNAME : DisplayName = a.Value
                    Case XML_FAV_STRING_VALUE : StringValue = a.Value
                End Select
            Next
        End Sub

        Public Overrides Function ToString() As String
            Return DataType.ToString() & ":" & DisplayName & " (" & StringValue & ")"
        End Function

        ''' <summary>
        ''' The Attributes dictionary is read by AllowedValuesLoader's context filter and counted by
        ''' Equals. No XML method here writes or reads it.
        ''' </summary>
        Public ReadOnly Attributes As New Dictionary(Of String, Object)

    End Class


End Namespace
