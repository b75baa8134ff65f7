Option Explicit On
Imports Newtonsoft.Json
Imports System.ComponentModel
Imports System.Xml
Imports Newtonsoft
Imports System.Reflection
Imports System.Linq.Expressions
Imports DalbeTra.Api

Namespace DalbeTra.Api

Public Class SensDataViewEventArgs
    Inherits EventArgs
    Public ReadOnly View As SensDataView
    Public Sub New(view As SensDataView)
        Me.View = view
    End Sub
End Class

Public Class SensDataViewErrorEventArgs
    Inherits SensDataViewEventArgs
    Public ReadOnly Exception As Exception
    Public Sub New(view As SensDataView, exception As Exception)
        MyBase.New(view)
        Me.Exception = exception
    End Sub
End Class

Public Class SensDataViewRefreshEventArgs
    Inherits SensDataViewEventArgs
    Public ReadOnly Reason As RefreshReason
    Public Sub New(view As SensDataView, reason As RefreshReason)
        MyBase.New(view)
        Me.Reason = reason
    End Sub
End Class

Public Class SensDataViewEditEventArgs
    Inherits SensDataViewEventArgs

    Public Sub New(view As SensDataView)
        MyBase.New(view)
    End Sub
End Class
''' <summary>
''' Base for views whose cells can be edited. Subclasses supply how edits are stored, which columns
''' may be edited, the allowed values and the ids of base rows; this class adds the checks, event
''' order and XML persistence around them.
''' </summary>
Public MustInherit Class SensEditDataView
    Inherits SensDataView
#Region "Private Fields"
    Private ReadOnly _DataImports As New BindingList(Of CsvDataImport)
    Private ReadOnly _ImportTypes As TypeDefinition() = New TypeDefinition() {New TypeDefinition(GetType(CsvDataImport), CsvDataImport.TypeDisplayName)}

    Private ReadOnly _EditingPatterns As New List(Of SequenceEditor)
    Private ReadOnly _CachedForms As New List(Of SensForm)

#End Region

#Region "Constructors"
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(Parent As SensDataSource)
        MyBase.New(Parent)
    End Sub

    Public Sub New(Parent As SensDataSource, ViewName As String)
        MyBase.New(Parent, ViewName)

    End Sub
#End Region

#Region "Properties"

    ''' <summary>
    ''' Gets the Collection of <see cref="CsvDataImport"/> objects that define the various cdata import options for this specific view.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DataImports As BindingList(Of CsvDataImport)
        Get
            Return _DataImports
        End Get

    End Property
    ''' <summary>
    ''' Gets the Types of data that can be imported into the view.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable ReadOnly Property ImportTypes As TypeDefinition()
        Get
            Return _ImportTypes
        End Get
    End Property
    ''' <summary>
    ''' Gets the Editing pattern defined for the column specified by <paramref name="baseColumnName"/>.
    ''' </summary>
    ''' <param name="baseColumnName">The name of the Base Column containing the editing pattern.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetEditingPattern(baseColumnName As String) As SequenceEditor

        ' The pattern is created and kept on first request, so even an unused pattern is saved
        ' with the view.
        Dim seq As SequenceEditor = _EditingPatterns.Where(Function(p) p.TargetProperty = baseColumnName).Select(Function(p) p).FirstOrDefault()
        If seq Is Nothing Then
            seq = New SequenceEditor(Me, baseColumnName)
            _EditingPatterns.Add(seq)
        End If
        Return seq
    End Function

    Public Function GetCachedEditingForm(baseColumnName As String) As SensForm

        ' Each base column has one cached form instance. Callers share it, and it is cleaned each
        ' time it is handed out again.
        Dim form = _CachedForms.FirstOrDefault(Function(x) x.MainFieldName = baseColumnName)

        If form Is Nothing Then
            form = New SensForm(Me, baseColumnName)
            _CachedForms.Add(form)
        Else
            form.Clean()
        End If

        Return form

    End Function

    ''' <summary>
    ''' Sets the  value in <paramref name="columnName"/>
    ''' of a set of rows <paramref name="baseRows"/>  to <paramref name="Value"/>.
    ''' </summary>
    ''' <param name="baseRows"></param>
    ''' <param name="columnName">The name of a base Column or of a pivoted column of the view.</param>
    ''' <param name="Value">The new value to be assigned to the rows</param>
    ''' <remarks>
    ''' Any filter action and Context Filters will be ignored when editing
    ''' </remarks>
    Public Sub EditRows(baseRows() As DataRow, columnName As String, Value As Object, Optional UserName As String = Nothing, Optional ModificationDate As DateTime = Nothing)
        Dim baseColumn = GetBaseColumnName(columnName)
        'Evaluate the function in the client app since we already have the value.
        Dim Form As New SensForm(Me, baseColumn)
        Form.Fields(0).Value = Value
        EditRows(baseRows, Form, UserName, ModificationDate)
    End Sub
    ''' <summary>
    ''' Sets the values in the cells of the  column corresponding to each of the <see cref="FormField"/> of <paramref name="Form"/>
    ''' of a set of rows <paramref name="baseRows"/>  to those defined in <paramref name="Form"/>.
    ''' </summary>
    ''' <param name="baseRows"></param>
    ''' <param name="Form">The Form containing the list of <see cref="FormField"/> to edit in the rows.</param>
    ''' <remarks>
    ''' Any filter action and Context Filters will be ignored when editing
    ''' </remarks>
    Public Sub EditRows(baseRows() As DataRow, Form As SensForm, Optional UserName As String = Nothing, Optional ModificationDate As DateTime = Nothing)
        ' The licence is checked and the form validated before ViewEditing is raised, so handlers
        ' never see an edit that is refused up front.
        LicenceHolder.Holder.IsValidAuthor(True, True)
        ValidateForm(Form)
        If String.IsNullOrEmpty(UserName) Then UserName = Parent.GetSafeUserName
        ' An omitted date arrives as DateTime.MinValue, so passing MinValue explicitly is also
        ' replaced by Now.
        If ModificationDate = Nothing Then ModificationDate = Now
        OnViewEditing(New SensDataViewEditEventArgs(Me))
        EditRowsData(baseRows, Form, UserName, ModificationDate)
        ' ViewEdited is not raised when EditRowsData throws.
        OnViewEdited(New SensDataViewEditEventArgs(Me))
    End Sub

    Protected MustOverride Sub EditRowsData(baseRows() As DataRow, Form As SensForm, UserName As String, ModificationDate As DateTime)
#End Region

#Region "Events"

    Public Event ViewEditing(sender As Object, e As SensDataViewEditEventArgs)
    Protected Overridable Sub OnViewEditing(e As SensDataViewEditEventArgs)
        RaiseEvent ViewEditing(Me, e)
    End Sub

    Public Event ViewEdited(sender As Object, e As SensDataViewEditEventArgs)
    Protected Overridable Sub OnViewEdited(e As SensDataViewEditEventArgs)
        RaiseEvent ViewEdited(Me, e)
    End Sub


#End Region

#Region "AllowedValues"

    Public Function IsAllowedValue(ColumnName As String, Context As EditingContext, Value As Object) As Object
        ' Only DBNull goes to AllowNull, and this check comes before AllowOtherValues. A null
        ' value with AllowOtherValues true is still refused when AllowNull is false. A value of
        ' Nothing takes the non-null path.
        If IsDBNull(Value) Then
            Return AllowNull(ColumnName)
        ElseIf AllowOtherValues(ColumnName) Then
            Return True
        Else
            Dim av = GetAllowedValues(ColumnName, Context)
            ' An empty or missing list of allowed values places no restriction.
            If av.IsNullOrEmpty Then
                Return True
            End If
            ' Object.Equals compares type as well as value: a boxed Integer 1 does not equal a
            ' boxed Long 1.
            Return av.Any(Function(v) Equals(v.Value, Value))
        End If
    End Function

    Public MustOverride Function GetAllowedValues(ColumnName As String, Context As EditingContext) As List(Of FieldAllowedValue)

    Public MustOverride Function HasValueRestrictions(ColumnName As String) As Boolean
    Public MustOverride Function AllowNull(ColumnName As String) As Boolean
    Public MustOverride Function AllowOtherValues(COlumnName As String) As Boolean

    Public Sub ValidateForm(f As SensForm)
        For Each field In f.Fields
            ' A field whose input could not be assigned is refused before its value is checked.
            If field.HasFailedAssignment Then Throw New ArgumentException($"Field '{field.Name}' has an unresolved input error.")
            If Not IsAllowedValue(field.Name, f.GetContextFilter(), field.Value) Then
                Throw New ArgumentException($"Value '{ConvertUtils.ToStringNullBlank(field.Value, False)}' not allowed for field '{field.Name}'")
            End If
        Next
    End Sub
#End Region

#Region "EditRows"

    Public Function CanEditColumn(Optional columnName As String = Nothing, Optional ByRef message As String = Nothing) As Boolean
        Dim validationMessage As String = Nothing

        Dim caneditcol As Boolean
        ' Calculated columns are rejected before the subclass is asked. A name not found in
        ' Columns is not rejected here and falls through to the base check.
        If Not String.IsNullOrEmpty(columnName) AndAlso Not String.IsNullOrEmpty(Me.Columns(columnName)?.Expression) Then
            caneditcol = False
            message = "Calculated columns cannot be edited."
        ElseIf columnName = Nothing OrElse Not IsPivoted Then
            caneditcol = CanEditColumnBase(columnName, validationMessage)
            If Not caneditcol Then message = $"'{columnName}' column cannot be edited."
        Else
            ' A pivoted column is checked through the base column it was built from.
            Dim baseColumn = Pivot.GetBaseColumnByPivotedName(columnName).ColumnName
            caneditcol = CanEditColumnBase(baseColumn, validationMessage)
            If Not caneditcol Then
                If baseColumn <> columnName Then
                    ' Line breaks in the pivoted name are shown as '>' so the name fits on one
                    ' line of the message.
                    message = $"Pivoted column '{Replace(columnName, vbCrLf, ">")} ({baseColumn})' cannot be edited."
                Else
                    message = $"Pivoted column '{baseColumn}' cannot be edited."
                End If
            End If

        End If
        ' Any reason given by the subclass is added on a new line after the generic message.
        If Not String.IsNullOrEmpty(validationMessage) Then
            If Not String.IsNullOrEmpty(message) Then message = message & vbCrLf
            message = message & validationMessage
        End If

        Return caneditcol
    End Function

    Protected MustOverride Function CanEditColumnBase(baseColumnName As String, ByRef message As String) As Boolean

    Public Function CanEditColumnOfRows(columnName As String, rows As IEnumerable(Of DataRow), allowCreation As Boolean, Optional ByRef message As String = Nothing) As Boolean
        Dim canedit = CanEditColumn(columnName, message)
        If Not canedit Then Return False


        'Verify objectsid exist in case of a join second table
        Dim hasCreator = allowCreation AndAlso GetDefaultAction(ActionableType.Create) IsNot Nothing
        Dim validRows = 0
        Dim tryRows = 0
        For Each r In rows

            Dim objectids = GetRowIds(r, columnName)
            Dim nbids = objectids.Count
            tryRows += 1
            ' A row mapping to no base row can only be edited by creating one.
            If nbids = 0 Then


                If Not hasCreator Then
                    'A creation option is offered but not allowed
                    message = "There are no items associated to the clicked cell, and no default Action to create it." & mnl(2) & "If your data is pivoted you might need to create a new item first."
                    Return False
                Else
                    'Some rows can be edited but this one not. 
                    validRows += 1
                End If
            End If

            Dim nout = objectids.Where(Function(i) i.IsNullOrDBNUll).Count
            If nout > 0 Then
                'If we have only one member we can create it
                If Not hasCreator OrElse nout <> nbids Then
                    message = $"Some of the rows have missing information to allow the editing of column '{columnName}', and no default Action to create it." & mnl(2) & "If your data is pivoted or the result of a join, you might need to create a new object first."
                    Return False
                Else
                    'We were able to create the related item we assume we will be able to edit all the rows.
                    validRows += 1
                End If
            End If
            ' Rows that need a new item must not be mixed with rows that already have one. Rows
            ' that need creation are counted in validRows, so with rows A (has an id) and B (needs
            ' creation), the second pass sees tryRows 2 > validRows 1 and fails. An empty set of
            ' rows returns True.
            If validRows > 0 AndAlso tryRows > validRows Then
                message = $"Some of the rows can be edited but some have missing information to allow the editing of column '{columnName}'." & mnl(2) & "Try editing the rows in smaller groups or one at a time."
                Return False
            End If
        Next
        Return True
    End Function

    Public Function GetRowIds(row As DataRow, ColumnName As String) As Object()
        Dim baseRows = GetBaseRows({row}, ColumnName)
        Dim baseColumnName = GetBaseColumnName(ColumnName)
        Return baseRows.Select(Function(r) GetBaseRowId(r, baseColumnName)).ToArray
    End Function
    Public MustOverride Function GetBaseRowId(baseRow As DataRow, baseColumnName As String) As Object

#End Region


#Region "Serialisation"

    ''' <summary>
    ''' Imports, editing patterns and forms are written as three child sections after the base
    ''' view's content.
    ''' </summary>
    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim elt = MyBase.GetXmlNamedElement(xmlDoc, rootName)

        Dim eltDataImports = xmlDoc.CreateElement(XML_EVW_DATAIMPORTS)
        For Each di In DataImports
            eltDataImports.AppendChild(di.ToXmlDefaultElement(xmlDoc))
        Next
        elt.AppendChild(eltDataImports)


        Dim eltEditingPatterns = xmlDoc.CreateElement(XML_EVW_EDITING_PATTERNS)
        For Each seq In _EditingPatterns
            eltEditingPatterns.AppendChild(seq.ToXmlDefaultElement(xmlDoc))
        Next
        elt.AppendChild(eltEditingPatterns)

        Dim eltForms = xmlDoc.CreateElement(XML_EVW_FORMS)
        For Each form In _CachedForms
            eltForms.AppendChild(form.ToXmlDefaultElement(xmlDoc))
        Next
        elt.AppendChild(eltForms)

        Return elt
    End Function
    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        MyBase.LoadXmlElementData(Elt)
        DataImports.Clear()
        _EditingPatterns.Clear()
        ' Children with other names are skipped here and left to the base class.
        For Each dataNode As XmlNode In Elt.ChildNodes
            Select Case dataNode.Name
                Case XML_EVW_DATAIMPORTS
                    ' Every child of these sections must be an element; a comment or text node
                    ' fails the cast.
                    For Each elt0 As XmlElement In dataNode.ChildNodes
                        DataImports.Add(New CsvDataImport(elt0))
                    Next
                Case XML_EVW_EDITING_PATTERNS
                    For Each elt0 As XmlElement In dataNode.ChildNodes
                        _EditingPatterns.Add(New SequenceEditor(Me, elt0))
                    Next
                Case XML_EVW_FORMS
                    For Each elt0 As XmlNode In dataNode.ChildNodes
                        _CachedForms.Add(New SensForm(Me, CType(elt0, XmlElement)))
                    Next
            End Select
        Next
    End Sub

    Private Const XML_EVW_DATAIMPORTS = "DataImports"
    Private Const XML_EVW_EDITING_PATTERNS = "EditingPatterns"
    Private Const XML_EVW_FORMS = "Forms"

#End Region

End Class

Public Module EditViewExtensions

    <Runtime.CompilerServices.Extension>
    Public Function IsEditView(view As SensDataView) As Boolean
        Return view IsNot Nothing AndAlso TypeOf view Is SensEditDataView
    End Function
    <Runtime.CompilerServices.Extension>
    Public Function AsEditView(view As SensDataView) As SensEditDataView
        ' Returns Nothing for a null view or a view that cannot be edited.
        If Not view.IsEditView Then Return Nothing
        Return CType(view, SensEditDataView)
    End Function
    <Runtime.CompilerServices.Extension>
    Public Function GetEditableColumns(view As SensDataView) As String()
        ' Views that cannot be edited report no editable columns.
        If Not TypeOf view Is SensEditDataView Then Return New String() {}
        Dim evw As SensEditDataView = CType(view, SensEditDataView)
        Return view.Columns.Where(Function(dc) evw.CanEditColumn(dc.ColumnName)).Select(Function(dc) dc.ColumnName).ToArray
    End Function
    <Runtime.CompilerServices.Extension>
    Public Function GetEditableBaseColumns(view As SensDataView) As String()
        If Not TypeOf view Is SensEditDataView Then Return New String() {}
        Dim evw As SensEditDataView = CType(view, SensEditDataView)
        Return view.BaseColumns.Where(Function(dc) evw.CanEditColumn(dc.ColumnName)).Select(Function(dc) dc.ColumnName).ToArray
    End Function
End Module
End Namespace
