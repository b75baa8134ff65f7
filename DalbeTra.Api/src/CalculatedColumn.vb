Imports System.Data
Imports System.Xml

Namespace DalbeTra.Api
Public Class CalculatedColumn
    Inherits XmlSerializable

    Public Sub New()
    End Sub
    Public Sub New(ByVal Name As String, ByVal Expression As String, ByVal Type As DalbeTraDataType)
        _Name = Name
        _Expression = Expression
        _Type = Type
        ' Fields are set directly so the Type and FrameworkType setters do not trigger each other.
        _FrameworkType = DalbeTraDataTypeExtensions.FrameworkType(Type)
    End Sub
    Public Sub New(ByVal Elt As XmlElement)
        LoadXmlElement(Elt)
    End Sub
    Public Const XML_CC_ROOT As String = "CalculatedColumn"
    Public Const XML_CC_EXPRESSION As String = "Expression"
    Public Const XML_CC_TYPE As String = "Type"
    Public Const XML_CC_NAME As String = "Name"

    Private _Name As String
    Public Property Name As String
        Get
            Return _Name
        End Get
        Set(value As String)
            SetProperty(_Name, value, XML_CC_NAME)
        End Set
    End Property
    Private _Expression As String = ""
    Public Property Expression() As String
        Get
            Return _Expression
        End Get
        Set(ByVal value As String)
            SetProperty(_Expression, value, XML_CC_EXPRESSION)
        End Set
    End Property
    ''' <summary>
    ''' Applies the Evaluator for Parameters replacement
    ''' </summary>
    ''' <param name="Parameters">If Nothing is provided, only constant expressions will work</param>
    ''' <returns></returns>
    Private Function PreProcessedExpression(ByVal Parameters As ParametersStore) As String
        ' A new evaluator on every call, so the result always reflects the given Parameters.
        Return New ExpressionEvaluator(Expression, Parameters).ResultExpression
    End Function

    Private _Type As DalbeTraDataType = DalbeTraDataType.Text
    Public Property Type() As DalbeTraDataType
        Get
            Return _Type
        End Get
        Set(ByVal value As DalbeTraDataType)
            If SetProperty(_Type, value, XML_CC_TYPE) Then
                ' The Type and FrameworkType setters update each other. The cycle stops once
                ' SetProperty reports no change.
                FrameworkType = DalbeTraDataTypeExtensions.FrameworkType(_Type)
            End If
        End Set
    End Property
    Private _FrameworkType As System.Type = GetType(String)
    ''' <summary>Will alter the Type too</summary>
    Public Property FrameworkType As System.Type
        Get
            Return _FrameworkType
        End Get
        Set(value As System.Type)
            If SetProperty(_FrameworkType, value, NameOf(FrameworkType)) Then
                Type = DalbeTraType(_FrameworkType)
            End If
        End Set
    End Property

    Private _ExceptionMessage As String
    ''' <summary>If CatchException is true while calling AddToTable, the ExceptionMessage is non-empty if the expression was invalid.</summary>
    Public ReadOnly Property ExceptionMessage As String
        Get
            Return _ExceptionMessage
        End Get
    End Property
    Public ReadOnly Property HasException As Boolean
        Get
            ' An empty message counts as no exception, the same as Nothing.
            Return Not String.IsNullOrEmpty(_ExceptionMessage)
        End Get
    End Property

    ''' <summary>
    ''' Adds a column named 'Name', of type 'FrameworkType', and valued by evaluating 'Expression'
    ''' </summary>
    ''' <param name="Table">The table in which ot add the column</param>
    ''' <param name="Parameters">In case of valid expression, the parameters have to be replaced by their value for the evaluation.</param>
    ''' <param name="CatchException">If true, the exceptions will be cathced, and saved in the ExceptionMessage property instead.</param>
    ''' <remarks></remarks>
    Public Sub AddToTable(ByVal Table As DataTable, ByVal Parameters As ParametersStore, ByVal CatchException As Boolean)
        Try
            ' DataColumnCollection.Add throws on a duplicate column name or an invalid expression.
            ' In that case the message is not cleared.
            Table.Columns.Add(Name, FrameworkType, PreProcessedExpression(Parameters))
            ' A successful add clears any message left by an earlier failure.
            If SetUnlockedProperty(_ExceptionMessage, "", NameOf(ExceptionMessage)) Then
                OnPropertyChanged(NameOf(HasException))
            End If
        Catch ex As Exception
            If CatchException Then
                ' HasException is notified only when the message actually changed.
                If SetUnlockedProperty(_ExceptionMessage, ex.Message, NameOf(ExceptionMessage)) Then
                    OnPropertyChanged(NameOf(HasException))
                End If
            Else
                ' The message keeps its previous value when the exception is rethrown.
                Throw
            End If
        End Try
    End Sub
    ''' <summary>Name = Expression</summary>
    ''' <returns></returns>
    Public Overrides Function ToString() As String
        Return String.Format("{0} = {1}", Name, Expression)
    End Function
#Region "(De)serialisation"
    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_CC_ROOT
        End Get
    End Property
    Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        ' Only Name, Type and Expression are written. FrameworkType is derived from Type again
        ' when loading.
        Dim cc As XmlElement = xmlDoc.CreateElement(rootName)
        cc.SetAttribute(XML_CC_NAME, Name)
        cc.SetAttribute(XML_CC_TYPE, Type.ToString())
        cc.SetAttribute(XML_CC_EXPRESSION, Expression)
        Return cc
    End Function
    Protected Overrides Sub LoadXmlElementData(ByVal elt As XmlElement)
        For Each attr As XmlAttribute In elt.Attributes
            Select Case attr.Name
                Case XML_CC_NAME
                    Name = attr.Value
                Case XML_CC_EXPRESSION
                    Expression = attr.Value
                Case XML_CC_TYPE
                    ' Going through the Type setter also refreshes FrameworkType. When this
                    ' attribute is missing, the Text and String defaults stay.
                    Type = DalbeTraDataTypeFromString(attr.Value)
            End Select
        Next
    End Sub
#End Region
End Class
End Namespace
