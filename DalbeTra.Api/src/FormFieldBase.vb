' Defines the shared state and behaviour of a form field: its data type, labels, help texts,
' section, current value and the baseline value loaded from a data row. Every assignment to Value
' runs ValidateValue, which converts the value to DataType and checks it against the allowed-value
' rules that subclasses supply through the MustOverride members. Failures are recorded in the
' FailedAssignment members and raised through AssignmentFailed, and are rethrown unless a handler
' marks them handled. Configuration properties round-trip through XML attributes named by the
' XML_FRB constants.
Imports System.Xml

Namespace DalbeTra.Api

    Public MustInherit Class FormFieldBase
        Inherits XmlSerializable

#Region "Constants & members"

        ' Xml nodes
        Public Const XML_FRB_NAME As String = "Name"
        Public Const XML_FRB_DISPLAY_NAME As String = "DisplayName"
        Public Const XML_FRB_TYPE As String = "Datatype"
        Public Const XML_FRB_TEXT_ABOVE As String = "TextAboveField"
        Public Const XML_FRB_TEXT_ABOVE_MODE As String = "TextAboveFieldMode"
        Public Const XML_FRB_TEXT_BELOW As String = "TextBelowField"
        Public Const XML_FRB_TEXT_BELOW_MODE As String = "TextBelowFieldMode"
        Public Const XML_FRB_TOOLTIP As String = "ToolTip"
        Public Const XML_FRB_SECTION_NAME As String = "SectionName"

        ''' <summary>
        ''' String is the default type and is the one type ValidateValue never converts to.
        ''' </summary>
        Private _Datatype As System.Type = GetType(String)
        '! must be a regular text value in sqlite select statement(eg. 'Type') or else evaluated as a field name
        Private _SectionName As String

        Private _TextAboveField As String
        Private _TextAboveFieldMode As ArgumentTextMode = ArgumentTextMode.InnocuousGray
        Private _TextBelowField As String
        Private _TextBelowFieldMode As ArgumentTextMode = ArgumentTextMode.InnocuousGray
        Private _ToolTip As String

        Private _Name As String
        Private _DisplayName As String
        Private _Value As Object
        ''' <summary>
        ''' The baseline that IsModified compares against. LoadRowValue sets it, and only after a
        ''' value was assigned without failure.
        ''' </summary>
        Private _BaseValue As Object
        ''' <summary>
        ''' These two fields hold the rejected value and its error until ClearFailedAssignment runs.
        ''' Unlike _Value, they are never compared for change.
        ''' </summary>
        Private _FailedAssignmentValue As Object
        Private _FailedAssignmentError As Exception
#End Region

        '***************************************************************************

#Region "Type, Name & Value"

        Public ReadOnly Property DataType As Type
            Get
                Return _Datatype
            End Get
        End Property
        ''' <summary>
        ''' XML loading and the constructors write _Datatype directly, so this is the only path that
        ''' routes a type change through SetProperty.
        ''' </summary>
        Protected Sub SetDataType(t As Type)
            SetProperty(_Datatype, t)
        End Sub
        Public Property SectionName As String
            Get
                Return _SectionName
            End Get
            Set(value As String)
                SetProperty(_SectionName, value, XML_FRB_SECTION_NAME)
            End Set
        End Property
        Public Property TextAboveField As String
            Get
                Return _TextAboveField
            End Get
            Set(value As String)
                SetProperty(_TextAboveField, value, XML_FRB_TEXT_ABOVE)
            End Set
        End Property
        Public Property TextAboveFieldMode As ArgumentTextMode
            Get
                Return _TextAboveFieldMode
            End Get
            Set(value As ArgumentTextMode)
                SetProperty(_TextAboveFieldMode, value, XML_FRB_TEXT_ABOVE_MODE)
            End Set
        End Property
        Public Property TextBelowField As String
            Get
                Return _TextBelowField
            End Get
            Set(value As String)
                SetProperty(_TextBelowField, value, XML_FRB_TEXT_BELOW)
            End Set
        End Property
        Public Property TextBelowFieldMode As ArgumentTextMode
            Get
                Return _TextBelowFieldMode
            End Get
            Set(value As ArgumentTextMode)
                SetProperty(_TextBelowFieldMode, value, XML_FRB_TEXT_BELOW_MODE)
            End Set
        End Property
        Public Property ToolTip As String
            Get
                Return _ToolTip
            End Get
            Set(value As String)
                SetProperty(_ToolTip, value, XML_FRB_TOOLTIP)
            End Set
        End Property
        Public Property Name As String
            Get
                Return _Name
            End Get
            Set(value As String)
                ' SafeName falls back to Name only while DisplayName is blank, so a Name change is
                ' announced for SafeName only in that case and only when SetProperty returns True.
                If SetProperty(_Name, value, XML_FRB_NAME) Then
                    If String.IsNullOrWhiteSpace(DisplayName) Then
                        OnPropertyChanged("SafeName")
                    End If
                End If
            End Set
        End Property
        Public Property DisplayName As String
            Get
                Return _DisplayName
            End Get
            Set(value As String)
                ' SafeName is announced on any DisplayName change, even one between two blank
                ' values that leaves SafeName equal to Name.
                If SetProperty(_DisplayName, value, XML_FRB_DISPLAY_NAME) Then
                    OnPropertyChanged("SafeName")
                End If
            End Set
        End Property
        ''' <summary>
        ''' With Name "Qty" and DisplayName " ", this returns "Qty". With DisplayName "Quantity", it
        ''' returns "Quantity".
        ''' </summary>
        Public ReadOnly Property SafeName As String
            Get
                If String.IsNullOrWhiteSpace(DisplayName) Then
                    Return Name
                Else
                    Return DisplayName
                End If
            End Get
        End Property
        Public Property Value As Object
            Get
                Return _Value
            End Get
            Set(value As Object)
                ' Re-assigning an equal value is skipped, unless a previous assignment failed.
                ' That exception lets callers retry the same value to clear the failure state.
                If Not Object.Equals(_Value, value) OrElse HasFailedAssignment Then ' Avoid unnecessary change notifications
                    Try
                        ' The value is stored before validation, so an invalid value stays in
                        ' Value (and IsModified reflects it) even when the assignment fails.
                        _Value = value
                        ValidateValue(value)
                        ClearFailedAssignment()
                    Catch ex As Exception
                        ' OnAssignementFailed records the failure and rethrows unless a handler
                        ' sets Handled. An unhandled error therefore leaves this setter after the
                        ' Finally block runs.
                        OnAssignementFailed(New AssignementFailedEventArgs(value, ex))
                    Finally
                        ' These notifications run whether validation passed, failed and was
                        ' handled, or failed and was rethrown.
                        OnPropertyChanged(NameOf(Value))
                        OnPropertyChanged(NameOf(IsModified))
                    End Try
                End If
            End Set
        End Property
        Public ReadOnly Property BaseValue As Object
            Get
                Return _BaseValue
            End Get
        End Property
        ''' <summary>
        ''' Only the first row is read. The field's Name must match a column of that row's table.
        ''' </summary>
        Public Sub LoadRowValue(rows As IEnumerable(Of DataRow))
            Dim row As DataRow = rows(0)

            If row.Table.Columns.IndexOf(_Name) < 0 Then
                Throw New ArgumentException($"Values cannot be loaded into the field: source column {_Name} not found in the View")
            End If
            ' This goes through the Value setter, so the loaded value is validated and can raise
            ' AssignmentFailed.
            Value = row(_Name)

            ' A handled failure leaves the previous baseline in place. An unhandled failure throws
            ' before this line.
            If Not HasFailedAssignment Then
                _BaseValue = Value
            End If
        End Sub
        Public ReadOnly Property IsModified As Boolean
            Get
                ' This uses Object.Equals, so a baseline of Integer 5 and a current value of Long
                ' 5 count as modified.
                Return Not Object.Equals(_BaseValue, _Value)
            End Get
        End Property
        ''' <summary>
        ''' Gets which (class + member of this class libraries) the allowed values of this field have beend defined in (either <seealso cref="Choices"/> of <seealso cref="Constraint"/>)
        ''' </summary>
        ''' <returns>Null for value constrained fields, otherwise the name of the values list field.</returns>
        ''' <remarks>SInce <seealso cref="Constraint"/> provides a SourceName member on top of the values, use this accessor in bindings to the allowed values source 
        ''' (or to <seealso cref="IsAllowedValue(Object)"/>  if constraint is null.</remarks>
        Public Overridable Function GetValuesSourceName() As String
            ' The base implementation reports the field's own Name. Subclasses may override it to
            ' name a different source.
            Return Name
        End Function
        Public Function IsAllowedValue(value As Object) As Boolean
            ' Only DBNull is routed to AllowNull. A Nothing value falls through to
            ' AllowOtherValues and the allowed-values list.
            If IsDBNull(value) Then
                Return AllowNull()
            ElseIf AllowOtherValues() Then
                Return True
            End If
            ' When IsNullOrEmpty holds for the list, every value passes. Otherwise the value must
            ' equal one entry's Value by Object.Equals.
            Dim vals As List(Of FieldAllowedValue) = GetAllowedValues()
            Return vals.IsNullOrEmpty OrElse vals.Any(Function(v) Object.Equals(v.Value, value))
        End Function
        Public Sub ValidateValue(value As Object)
            ' The conversion replaces only the local parameter, so the allowed-value check sees
            ' the converted value while the field keeps what was assigned.
            If Not Me._Datatype Is GetType(String) AndAlso value IsNot Nothing AndAlso Not IsDBNull(value) Then
                Try
                    ' With DataType Integer, "42" becomes 42 before the list comparison. A value
                    ' such as "abc" fails here and is rethrown as InvalidCastException with the
                    ' original error as InnerException.
                    value = CTypeDynamic(value, Me._Datatype)
                Catch ex As Exception
                    Throw New InvalidCastException($"Value '{value}' is not valid for to type '{Me._Datatype.Name}'.", ex)
                End Try
            End If
            If Not Me.IsAllowedValue(value) Then
                Dim msg As String
                ' The message depends on the case. Null or DBNull gives the empty-field message.
                ' Text that ToStringNullBlank renders as "(Blank)" gives the blank message.
                ' Anything else gets the generic not-allowed message.
                Dim txt As String = ConvertUtils.ToStringNullBlank(value, False)
                If IsNullOrDBNull(value) Then
                    msg = $"Field cannot be empty (null)."
                ElseIf txt = "(Blank)" Then
                    msg = $"Field cannot be blank."
                Else
                    msg = $"Value '{value}' is not allowed, it may not be of the correct data type."
                End If
                Throw New ValueNotAllowedException(msg)
            End If
        End Sub
        ''' <summary>
        ''' This re-checks the current Value without assigning it, for example after the allowed
        ''' values change. It raises no Value or IsModified notification.
        ''' </summary>
        Public Sub Validate()
            Try
                ValidateValue(Value)
                ClearFailedAssignment()
            Catch ex As Exception
                OnAssignementFailed(New AssignementFailedEventArgs(Value, ex))
            End Try
        End Sub
        Public ReadOnly Property FailedAssignmentValue As Object
            Get
                Return _FailedAssignmentValue
            End Get
        End Property
        Public ReadOnly Property FailedAssignmentError As Exception
            Get
                Return _FailedAssignmentError
            End Get
        End Property
        Public Event AssignmentFailed(sender As Object, e As AssignementFailedEventArgs)
        ''' <summary>
        ''' The failure details are stored before the event is raised, so handlers can read
        ''' FailedAssignmentValue and FailedAssignmentError. The rethrow happens only when no
        ''' handler set Handled to True.
        ''' </summary>
        Private Sub OnAssignementFailed(e As AssignementFailedEventArgs)
            _FailedAssignmentValue = e.Value
            _FailedAssignmentError = e.Exception
            SetUnlockedProperty(_HasFailedAssignement, True, NameOf(HasFailedAssignment))
            RaiseEvent AssignmentFailed(Me, e)
            If Not e.Handled Then Throw e.Exception
        End Sub
        ''' <summary>
        ''' This is called after each successful validation, so a valid assignment erases any
        ''' earlier failure.
        ''' </summary>
        Public Sub ClearFailedAssignment()
            _FailedAssignmentValue = Nothing
            _FailedAssignmentError = Nothing
            SetUnlockedProperty(_HasFailedAssignement, False, NameOf(HasFailedAssignment))
        End Sub
        Private _HasFailedAssignement As Boolean = False
        Public ReadOnly Property HasFailedAssignment As Boolean
            Get
                Return _HasFailedAssignement
            End Get
        End Property
        Public Overrides Function ToString() As String
            ' For example, Name "Qty", Value 5 and a baseline of 3 give "Qty=5 (Modified)".
            Return Name & "=" & Convert.ToString(Value) & IIf(IsModified, " (Modified)", " (Original)")
        End Function

#End Region

        '***************************************************************************

#Region "Values Constraint"

        Public MustOverride ReadOnly Property ValuesEditingContext As IValuesEditingContext

        ''' <summary>
        ''' Returns the list of allowed values if the field, or Nothing if the field is not restricted to allowed values.
        ''' </summary>
        ''' <returns>Null for value unconstrained fields, otherwise the list of allowed values for the field.</returns>
        Public MustOverride Function GetAllowedValues() As List(Of FieldAllowedValue)
        Public MustOverride Overloads Function HasValueRestrictions() As Boolean
        ''' <summary>
        ''' ValidateValue consults AllowNull only for DBNull values. If AllowOtherValues returns
        ''' True, the allowed-values list is never read.
        ''' </summary>
        Public MustOverride Function AllowNull() As Boolean
        Public MustOverride Function AllowOtherValues() As Boolean
#End Region
        '*****************************************************************************************

#Region "XML Serialization"

        ''' <summary>
        ''' All constructors write the backing fields directly, so no property-change notifications
        ''' are raised during construction.
        ''' </summary>
        Public Sub New()

        End Sub
        Public Sub New(ByVal name As String)
            _Name = name
        End Sub
        Public Sub New(ByVal name As String, type As Type)
            _Name = name
            _Datatype = type
        End Sub
        Public Sub New(ByVal name As String, displayName As String, type As Type)
            _Name = name
            _DisplayName = displayName
            _Datatype = type
        End Sub
        ''' <summary>
        ''' Every configuration property is written as an attribute, but Value and BaseValue are
        ''' not, so serialization keeps the field definition and not its data.
        ''' </summary>
        Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As Xml.XmlElement
            Dim ret As Xml.XmlElement = xmlDoc.CreateElement(rootName)

            ret.SetAttribute(XML_FRB_NAME, Name)
            ret.SetAttribute(XML_FRB_DISPLAY_NAME, DisplayName)
            ' Only the namespace-qualified name is stored, and LoadXmlElementData resolves it back
            ' with Type.GetType.
            ret.SetAttribute(XML_FRB_TYPE, DataType.FullName)
            ret.SetAttribute(XML_FRB_TEXT_ABOVE, TextAboveField)
            ret.SetAttribute(XML_FRB_TEXT_ABOVE_MODE, TextAboveFieldMode.ToString)
            ret.SetAttribute(XML_FRB_TEXT_BELOW, TextBelowField)
            ret.SetAttribute(XML_FRB_TEXT_BELOW_MODE, TextBelowFieldMode.ToString)
            ret.SetAttribute(XML_FRB_TOOLTIP, ToolTip)
            ret.SetAttribute(XML_FRB_SECTION_NAME, SectionName)
            Return ret
        End Function
        ''' <summary>
        ''' Attributes are applied in document order, and unrecognised attribute names are ignored.
        ''' Most go through the public setters and therefore raise change notifications.
        ''' </summary>
        Protected Overrides Sub LoadXmlElementData(ByVal Elt As Xml.XmlElement)
            For Each attr As XmlAttribute In Elt.Attributes
                Select Case attr.Name
                    Case XML_FRB_NAME
                        Name = attr.Value
                    Case XML_FRB_DISPLAY_NAME
                        DisplayName = attr.Value
                    Case XML_FRB_TYPE
                        ' Type.GetType with ignoreCase True matches the name case-insensitively.
                        ' Because throwOnError is True, a name it cannot resolve raises an
                        ' exception and stops the load.
                        _Datatype = System.Type.GetType(attr.Value, True, True)
                    Case XML_FRB_TEXT_ABOVE
                        TextAboveField = attr.Value
                    Case XML_FRB_TEXT_ABOVE_MODE
                        ' The mode is parsed from the text that TextAboveFieldMode.ToString wrote
                        ' in GetXmlNamedElement.
                        TextAboveFieldMode = ConvertUtils.EnumFromString(Of ArgumentTextMode)(attr.Value)
                    Case XML_FRB_TEXT_BELOW
                        TextBelowField = attr.Value
                    Case XML_FRB_TEXT_BELOW_MODE
                        TextBelowFieldMode = ConvertUtils.EnumFromString(Of ArgumentTextMode)(attr.Value)
                    Case XML_FRB_TOOLTIP
                        ToolTip = attr.Value
                    Case XML_FRB_SECTION_NAME
                        SectionName = attr.Value
                End Select
            Next
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' Thrown by ValidateValue when a value fails the allowed-value rules. Because it derives from
    ''' ArgumentException, ArgumentException handlers also catch it.
    ''' </summary>
    Public Class ValueNotAllowedException
        Inherits ArgumentException
        Public Sub New()
        End Sub
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class AssignementFailedEventArgs
        Inherits EventArgs

        Public Sub New(value As Object, exception As System.Exception)
            Me.Value = value
            Me.Exception = exception
        End Sub

        Public ReadOnly Value As Object
        Public ReadOnly Exception As System.Exception
        ''' <summary>
        ''' A handler sets this to True to stop OnAssignementFailed from rethrowing Exception.
        ''' </summary>
        Public Property Handled As Boolean

    End Class

End Namespace
