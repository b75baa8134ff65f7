' Maps one source value onto one target, either a column of a SensDataView or an argument of an
' Actionable, and stores the pair as XML attributes. Each run calls one of the two Synchronize
' overloads with the file's header row. That call resolves the source to a header position or,
' when the name is a parameter name missing from the headers, to that parameter's current value.
' It then resolves the target, throwing InvalidDataImportMappingException when either side cannot
' be found. ReadSourceValue reads each data row through that resolved state, and Reset clears it
' between runs.
Imports System.Xml
Imports IxleRel.Api

Namespace DalbeTra.Api
    Public Class DataImportMapping
        Inherits XmlSerializable

#Region "Fields"

        ''' <summary>
        ''' Round-trips through the IsIdMapping XML attribute as "True" or "False" text.
        ''' </summary>
        Private _IsIdMapping As Boolean = False
        Private _SourceColumnName As String
        ''' <summary>
        ''' Index into a row's fields, set by Synchronize; -1 after Reset means the source is not a
        ''' file column.
        ''' </summary>
        Private _SourceValuePosition As Integer
        Private _ParameterValue As String
        ''' <summary>
        ''' Kept as a separate flag because the parameter's value may itself be Nothing, and
        ''' ReadSourceValue must still return that value instead of indexing the row.
        ''' </summary>
        Private _HasParameterValue As Boolean = False
        Private _TargetName As String
        ''' <summary>
        ''' A successful Synchronize sets exactly one of these two: the view overload fills
        ''' _ViewColumn and the action overload fills _Argument, while the other stays Nothing.
        ''' </summary>
        Private _ViewColumn As DataColumn
        Private _Argument As ActionArgument

#End Region

#Region "Constructors"

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(Elt As XmlElement)
            Me.New()
            LoadXmlElement(Elt)
        End Sub

#End Region

#Region "Properties"

#Region " Mapped data "


        Public Property IsIdMapping As Boolean
            Get
                Return (_IsIdMapping)
            End Get
            Set(value As Boolean)
                SetProperty(_IsIdMapping, value, XML_IM_ISIDMAPPING)
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the name of the source file column or the parameter value
        ''' </summary>
        ''' <remarks>The source name is stored in the file as it is.</remarks>
        Public Property SourceColumnName As String
            Get
                Return _SourceColumnName
            End Get
            Set(value As String)
                SetProperty(_SourceColumnName, value, XML_IM_SOURCE_COLUMN_NAME)
            End Set
        End Property

        Private Sub SetParameterValue(value As String)
            _ParameterValue = value
            _HasParameterValue = True
        End Sub

        Private Sub ResetParameterValue()
            _ParameterValue = Nothing
            _HasParameterValue = False
        End Sub

        Public ReadOnly Property ParameterValue As String
            Get
                Return _ParameterValue
            End Get
        End Property

        Public ReadOnly Property HasParameterValue As Boolean
            Get
                Return _HasParameterValue
            End Get
        End Property

        ''' <summary>
        ''' Precondition: a successful Synchronize for the current headers. A parameter value takes
        ''' priority, so every row gets the same constant. Otherwise the field at the resolved
        ''' position is returned, e.g. position 2 on {"A","B","C"} gives "C".
        ''' </summary>
        Public Function ReadSourceValue(fileRowFields As String()) As String
            If HasParameterValue Then
                Return ParameterValue
            Else
                Return fileRowFields(_SourceValuePosition)
            End If
        End Function

        ''' <summary>
        ''' False right after Reset, because the position is -1 and no parameter value is set; true
        ''' once Synchronize has resolved either kind of source.
        ''' </summary>
        Public Function IsValidSource() As Boolean
            Return _HasParameterValue OrElse Not (_SourceValuePosition < 0)
        End Function

        ''' <summary>
        ''' Gets or sets the column name in the SensView
        ''' </summary>
        Public Property TargetName As String
            Get
                Return _TargetName
            End Get
            Set(value As String)
                SetProperty(_TargetName, value, XML_IM_TARGET_COLUMN_NAME)
            End Set
        End Property

#End Region

#Region " Resulting data "


        Public ReadOnly Property ViewColumn As DataColumn
            Get
                Return _ViewColumn
            End Get
        End Property

        Public ReadOnly Property Argument As ActionArgument
            Get
                Return _Argument
            End Get
        End Property

#End Region

#End Region

#Region "Methods"

#Region " Data import "

        ''' <summary>
        ''' A header matching the source name wins even if that name is also a parameter name;
        ''' parameters are looked up only when the name is absent from the headers. Reset runs first
        ''' so no column, argument or parameter value from an earlier run survives, including when
        ''' this throws part-way.
        ''' </summary>
        Public Sub Synchronize(fileHeaders As String(), view As SensDataView)
            Reset()
            _SourceValuePosition = fileHeaders.IndexOf(_SourceColumnName)
            If _SourceValuePosition = -1 Then
                If SensParameter.IsParameterName(_SourceColumnName) Then
                    Dim param As SensParameter = view.ParametersStore.GetParameter(_SourceColumnName)
                    If param Is Nothing Then
                        Throw New InvalidDataImportMappingException(String.Format("Parameter '{0}' not found on the view'", _SourceColumnName), Me)
                    End If
                    SetParameterValue(param.Value)
                Else
                    Throw New InvalidDataImportMappingException(String.Format("Mapped Column '{0}' was not found in the file.", _SourceColumnName), Me)
                End If
            End If
            ' The target must be a column of the view; _Argument is cleared afterwards so only the
            ' view target is left resolved.
            _ViewColumn = view.Columns(_TargetName)
            If _ViewColumn Is Nothing Then
                Throw New InvalidDataImportMappingException(String.Format("Mapped Column '{0}' was not found in the View.", _TargetName), Me)
            End If
            _Argument = Nothing
        End Sub

#End Region

#Region " Data operation "

        ''' <summary>
        ''' Same source resolution as the view overload, but parameters come from the action's
        ''' Parent store and the target is an argument of the action, so _ViewColumn is cleared
        ''' instead.
        ''' </summary>
        Public Sub Synchronize(fileHeaders As String(), action As Actionable)
            Reset()
            _SourceValuePosition = fileHeaders.IndexOf(_SourceColumnName)
            If _SourceValuePosition = -1 Then
                If SensParameter.IsParameterName(_SourceColumnName) Then
                    Dim param As SensParameter = action.Parent.ParametersStore.GetParameter(_SourceColumnName)
                    If param Is Nothing Then
                        Throw New InvalidDataImportMappingException(String.Format("Parameter '{0}' not found on the view'", _SourceColumnName), Me)
                    End If
                    SetParameterValue(param.Value)
                Else
                    Throw New InvalidDataImportMappingException(String.Format("Mapped Column '{0}' was not found in the file.", _SourceColumnName), Me)
                End If
            End If
            _ViewColumn = Nothing
            _Argument = action.Argument(_TargetName)
            If _Argument Is Nothing Then
                Throw New InvalidDataImportMappingException(String.Format("Mapped Argument '{0}' was not found in action '{1}'.", _TargetName, action.Name), Me)
            End If
        End Sub

#End Region

        ''' <summary>
        ''' Returns the mapping to its unresolved state; both Synchronize overloads call this before
        ''' resolving anything.
        ''' </summary>
        Public Sub Reset()
            _SourceValuePosition = -1
            ResetParameterValue()
            _ViewColumn = Nothing
            _Argument = Nothing
        End Sub

        ''' <summary>
        ''' Gives source=target, e.g. "Qty=Quantity".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return String.Format("{0}={1}", _SourceColumnName, _TargetName)
        End Function

#End Region

#Region " XML serialization "

        Public Const XML_IM_ROOT As String = "ImportMapping"
        Public Const XML_IM_SOURCE_COLUMN_NAME As String = "SourceColumnName"
        Public Const XML_IM_TARGET_COLUMN_NAME As String = "TargetName"
        Public Const XML_IM_ISIDMAPPING As String = "IsIdMapping"

        Public Overrides ReadOnly Property XML_ROOT As String
            Get
                Return XML_IM_ROOT
            End Get
        End Property

        Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
            Dim elt As XmlElement = xmlDoc.CreateElement(rootName)
            ' The source name is written as held, so a name already in braces form such as
            ' "{#Rate}" does not start with "##" and is kept unchanged on reload.
            elt.SetAttribute(XML_IM_SOURCE_COLUMN_NAME, SourceColumnName)
            elt.SetAttribute(XML_IM_TARGET_COLUMN_NAME, TargetName)
            ' Boolean.ToString writes "True" or "False", which Boolean.Parse in LoadXmlElementData
            ' reads back.
            elt.SetAttribute(XML_IM_ISIDMAPPING, IsIdMapping.ToString())
            Return (elt)
        End Function

        Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
            ' Attributes with other names are skipped; values go through the property setters, the
            ' same path as an edit.
            For Each attr As XmlAttribute In Elt.Attributes
                Select Case attr.Name
                    Case XML_IM_SOURCE_COLUMN_NAME
                        ' If parameter name, insert pre-postfixes and parse as a {} column
                        If String.IsNullOrEmpty(attr.Value) OrElse Not attr.Value.StartsWith("##") Then
                            SourceColumnName = attr.Value
                        Else
                            ' Mid is 1-based, so only the first '#' is dropped: "##Rate" becomes
                            ' "{#Rate}". Empty or unprefixed names are kept verbatim.
                            SourceColumnName = String.Format("{{{0}}}", Mid(attr.Value, 2))
                        End If
                    Case XML_IM_TARGET_COLUMN_NAME
                        TargetName = attr.Value
                    Case XML_IM_ISIDMAPPING
                        ' Boolean.Parse accepts "True" or "False" in any letter case and throws
                        ' FormatException on any other text.
                        IsIdMapping = Boolean.Parse(attr.Value)
                End Select
            Next
        End Sub

#End Region

    End Class
End Namespace
