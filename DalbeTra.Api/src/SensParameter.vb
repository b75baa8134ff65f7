Imports System.Text.RegularExpressions
Imports System.Xml

Namespace DalbeTra.Api
''' <summary>
''' A named parameter of a <see cref="ParametersStore"/>. Texts refer to it by its system name
''' "{#Name}". Its value is its expression, or, for a formula expression ("=..."), the result that a
''' handler of EvaluatingExpression gives, kept until ClearCache.
''' </summary>
Public Class SensParameter
    Inherits XmlSerializable

    Public Const SYSTEM_NAME_PREFIX As String = "{#"
    Public Const SYSTEM_NAME_SUFFIX As String = "}"
    Public Const FORMULA_PREFIX As String = "="

    ''' <summary>
    ''' Group 1 captures the bare name between "{#" and "}", and braces are not allowed inside it;
    ''' in "{#Width} mm" it captures "Width".
    ''' </summary>
    Private Shared ReadOnly SYSTEM_NAME_RGX As New Regex("\{#([^{}]+)\}", RegexOptions.Compiled)

#Region "Constructors"
    Public Sub New()
    End Sub
    Public Sub New(name As String)
        _Name = name
    End Sub
    Public Sub New(name As String, expression As String, isSystem As Boolean)
        _Name = name
        _DefaultExpression = expression
        _IsSystemParameter = isSystem
    End Sub
    Public Sub New(Elt As XmlElement)
        LoadXmlElement(Elt)
    End Sub
#End Region

#Region "Properties"
    Private _Name As String
    Public Property Name As String
        Get
            Return _Name
        End Get
        Set(value As String)
            ' SystemName is derived from Name, so it is announced as changed too, but only when
            ' SetProperty reports that Name actually changed.
            If SetProperty(_Name, value, XML_SP_NAME) Then OnPropertyChanged(NameOf(SystemName))
        End Set
    End Property

    Public ReadOnly Property SystemName As String
        Get
            Return AsSystemName(Name)
        End Get
    End Property

    Private _Store As ParametersStore
    ''' <summary>The store that holds this parameter.</summary>
    Public Property Store As ParametersStore
        Get
            Return _Store
        End Get
        Friend Set(value As ParametersStore)
            _Store = value
        End Set
    End Property

    Private _IsSystemParameter As Boolean
    ''' <summary>System parameters are set by the program (SetParameter) and are not saved.</summary>
    Public ReadOnly Property IsSystemParameter As Boolean
        Get
            Return _IsSystemParameter
        End Get
    End Property

    Private _Nullable As Boolean
    ''' <summary>When False, a blank value counts as missing when the parameter is substituted.</summary>
    Public Property Nullable As Boolean
        Get
            Return _Nullable
        End Get
        Set(value As Boolean)
            SetProperty(_Nullable, value, XML_SP_NULLABLE)
        End Set
    End Property

    Private _DefaultExpression As String
    Public Property DefaultExpression As String
        Get
            Return _DefaultExpression
        End Get
        Set(value As String)
            If SetProperty(_DefaultExpression, value, XML_SP_EXPRESSION) Then OnExpressionChanged()
        End Set
    End Property

    Private _ConfigurationExpression As String
    ''' <summary>The expression of the active configuration of the store, which overrides DefaultExpression.</summary>
    Public Property ConfigurationExpression As String
        Get
            Return _ConfigurationExpression
        End Get
        Set(value As String)
            ' This goes through SetUnlockedProperty with its property name instead of an xml
            ' attribute name. GetXmlNamedElement never writes it, so the configuration value is
            ' not saved with the parameter.
            If SetUnlockedProperty(_ConfigurationExpression, value, NameOf(ConfigurationExpression)) Then OnExpressionChanged()
        End Set
    End Property

    Public ReadOnly Property Expression As String
        Get
            ' Nothing and an empty string both fall back to the default, so a configuration cannot
            ' override a default with an empty value: default "10" and configuration "" give "10".
            Return If(String.IsNullOrEmpty(ConfigurationExpression), DefaultExpression, ConfigurationExpression)
        End Get
    End Property

    Public ReadOnly Property IsFormulaExpression As Boolean
        Get
            ' A system parameter is never a formula, so a system value of "=5" is returned as the
            ' text "=5" and is not evaluated.
            Return Not IsSystemParameter AndAlso Expression IsNot Nothing AndAlso Expression.StartsWith(FORMULA_PREFIX)
        End Get
    End Property

    Private _IsCached As Boolean
    Private _CachedValue As String
    Public Property Value As String
        Get
            If Not IsFormulaExpression Then Return Expression
            If Not _IsCached Then
                ' If no handler is attached, or none sets Evaluated, the result is Nothing and
                ' nothing is cached, so the next read raises the event again.
                Dim e As New EvaluatingParameterExpressionEventArgs(Name, Expression)
                RaiseEvent EvaluatingExpression(Me, e)
                _CachedValue = If(e.Evaluated, e.Result, Nothing)
                ' Only a successful evaluation is kept; it stays until ClearCache or an expression
                ' change resets it.
                _IsCached = e.Evaluated
            End If
            Return _CachedValue
        End Get
        Set(value As String)
            ' Writing Value sets DefaultExpression, so it stays hidden behind any non-empty
            ' ConfigurationExpression. Assigning text that starts with "=" turns the parameter
            ' into a formula.
            DefaultExpression = value
        End Set
    End Property

    ''' <summary>Drops the result of a formula expression, so the next read evaluates it again.</summary>
    Public Sub ClearCache()
        ' Returns early so that no change notification is raised when there was no cached result
        ' to drop.
        If Not _IsCached Then Return
        _IsCached = False
        _CachedValue = Nothing
        OnPropertyChanged(NameOf(Value))
    End Sub

    ''' <summary>Sets the value of a system parameter, whatever the configuration lock.</summary>
    Friend Sub SetSystemValue(value As String, isSystem As Boolean)
        ' The flag is set before the value so that IsFormulaExpression, and the notifications
        ' raised by OnExpressionChanged, already see the new kind.
        _IsSystemParameter = isSystem
        If SetUnlockedProperty(_DefaultExpression, value, NameOf(DefaultExpression)) Then OnExpressionChanged()
    End Sub

    Private Sub OnExpressionChanged()
        ' Any change to the expression invalidates the cached formula result, so the next read of
        ' Value evaluates it again.
        _IsCached = False
        _CachedValue = Nothing
        OnPropertyChanged(NameOf(Expression))
        OnPropertyChanged(NameOf(Value))
    End Sub

    Public Event EvaluatingExpression(sender As Object, e As EvaluatingParameterExpressionEventArgs)
#End Region

#Region "Names and texts"
    ''' <summary>"{#Name}" for Name. A name already in that form is returned as is.</summary>
    Public Shared Function AsSystemName(name As String) As String
        ' "Width" gives "{#Width}", and "{#Width}" is returned unchanged.
        If IsParameterName(name) Then Return name
        Return SYSTEM_NAME_PREFIX & name & SYSTEM_NAME_SUFFIX
    End Function

    ''' <summary>The name inside "{#...}", or the text itself when it is not a system name.</summary>
    Public Shared Function FromSystemName(systemName As String) As String
        If Not IsParameterName(systemName) Then Return systemName
        ' For "{#Width}" (length 8) this is Substring(2, 8 - 2 - 1 = 5), which gives "Width".
        Return systemName.Substring(SYSTEM_NAME_PREFIX.Length, systemName.Length - SYSTEM_NAME_PREFIX.Length - SYSTEM_NAME_SUFFIX.Length)
    End Function

    Public Shared Function IsParameterName(name As String) As Boolean
        ' The length test rejects "{#}", whose length of 3 is not above 2 + 1. Unlike the regex,
        ' this test does not reject braces inside the name.
        Return Not String.IsNullOrWhiteSpace(name) AndAlso name.StartsWith(SYSTEM_NAME_PREFIX) AndAlso name.EndsWith(SYSTEM_NAME_SUFFIX) AndAlso name.Length > SYSTEM_NAME_PREFIX.Length + SYSTEM_NAME_SUFFIX.Length
    End Function

    Public Shared Function IsLikelyParameterisedText(text As String) As Boolean
        Return Not String.IsNullOrEmpty(text) AndAlso SYSTEM_NAME_RGX.IsMatch(text)
    End Function

    Public Shared Function UsesParameter(text As String, systemName As String) As Boolean
        ' The name may be given bare or wrapped, and the search ignores case, so a text holding
        ' "{#width}" uses "Width".
        Return Not String.IsNullOrEmpty(text) AndAlso Not String.IsNullOrEmpty(systemName) AndAlso text.IndexOf(AsSystemName(systemName), StringComparison.InvariantCultureIgnoreCase) >= 0
    End Function

    ''' <summary>Replaces each "{#Name}" of text by what resolve returns for Name.</summary>
    Public Shared Function ReplaceParameters(text As String, resolve As Func(Of String, String)) As String
        If String.IsNullOrEmpty(text) Then Return text
        ' resolve gets the bare name: for "{#W} x {#H}" it is called with "W" and then "H", and
        ' whatever it returns replaces each whole match.
        Return SYSTEM_NAME_RGX.Replace(text, Function(m) resolve(m.Groups(1).Value))
    End Function

    ''' <summary>The text of a formula expression, without its "=".</summary>
    Public Shared Function ExpressionText(expression As String) As String
        ' "=A+1" gives "A+1"; any other text, including Nothing, is returned unchanged.
        If expression IsNot Nothing AndAlso expression.StartsWith(FORMULA_PREFIX) Then Return expression.Substring(FORMULA_PREFIX.Length)
        Return expression
    End Function
#End Region

    Public Overrides Function ToString() As String
        Return String.Format("{0}={1}", SystemName, Expression)
    End Function

#Region "Xml"
    Public Const XML_SP_ROOT As String = "SensParameter"
    Public Const XML_SP_NAME As String = "Name"
    Public Const XML_SP_EXPRESSION As String = "Expression"
    Public Const XML_SP_NULLABLE As String = "Nullable"

    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_SP_ROOT
        End Get
    End Property

    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim elt As XmlElement = xmlDoc.CreateElement(rootName)
        elt.SetAttribute(XML_SP_NAME, Name)
        ' Only DefaultExpression is written; ConfigurationExpression and IsSystemParameter are not
        ' written to the element.
        elt.SetAttribute(XML_SP_EXPRESSION, DefaultExpression)
        elt.SetAttribute(XML_SP_NULLABLE, Nullable.ToString)
        Return elt
    End Function

    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        ' Unknown attributes are ignored. Values are assigned through the property setters, so
        ' change notifications fire and the formula cache is reset.
        For Each attr As XmlAttribute In Elt.Attributes
            Select Case attr.Name
                Case XML_SP_NAME : Name = attr.Value
                Case XML_SP_EXPRESSION : DefaultExpression = attr.Value
                ' Nullable.ToString writes "True" or "False", which Boolean.Parse reads back; any
                ' other text throws a FormatException.
                Case XML_SP_NULLABLE : Nullable = Boolean.Parse(attr.Value)
            End Select
        Next
    End Sub
#End Region

End Class
End Namespace
