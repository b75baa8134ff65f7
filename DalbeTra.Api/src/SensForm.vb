' Models an editing form over a SensEditDataView: an ordered list of fields, each tied to a view
' base column, plus a name, id and preferred size that are saved to XML. LoadRowValues fills the
' fields from data rows and records the remaining user columns of the first row as a loading
' context. GetContextFilter merges that context, the view's parameters and the current field
' values into one EditingContext. GetAllowedValues passes that merged context to the view. Changes
' to the field list or to field values are raised as ContextChanged.
Imports System.Xml

Namespace DalbeTra.Api
    Public Class SensForm
        Inherits XmlSerializable
        Implements IValuesEditingContext

#Region "Attributes"

        Private _View As SensEditDataView
        ''' <summary>
        ''' A fresh id for a new form, replaced when the XML carries an Id attribute.
        ''' </summary>
        Private _Id As Guid = Guid.NewGuid
        Private _Name As String
        Private _MainFieldName As String
        ''' <summary>
        ''' Created before any constructor body runs, so SetView and AddField can already use it;
        ''' its ListChanged events drive ContextChanged.
        ''' </summary>
        Private WithEvents _Fields As New FormFieldsList(Me)
        Private _PreferredSize As Size = Size.Empty
        ''' <summary>
        ''' Nothing until LoadRowValues runs; it then holds the user column values that no field
        ''' covers.
        ''' </summary>
        Private _LoadingContext As EditingContext

#End Region

#Region "Constructor"

        Public Sub New(ByVal view As SensEditDataView)
            SetView(view)
            _Name = "Edit Records"
        End Sub

        ''' <summary>
        ''' SetView must come first because AddField throws on a form without a view. Name and
        ''' MainFieldName are set directly rather than through the setters.
        ''' </summary>
        Public Sub New(ByVal view As SensEditDataView, ByVal mainFieldName As String)
            SetView(view)
            Me.AddField(mainFieldName)
            _MainFieldName = mainFieldName
            _Name = mainFieldName & " Form"
        End Sub

        Public Sub New(ByVal view As SensEditDataView, ByVal Elt As XmlElement)
            SetView(view)
            LoadXmlElement(Elt)
        End Sub

#End Region

#Region "Context"

        Public ReadOnly Property View As SensEditDataView
            Get
                Return _View
            End Get
        End Property

        ''' <summary>
        ''' The view is also assigned as EditingLockContext, so both always refer to the same
        ''' object.
        ''' </summary>
        Private Sub SetView(vw As SensEditDataView)
            'Set view
            _View = vw

            'Set locker
            Me.EditingLockContext = vw

        End Sub

#End Region

#Region "Properties"

        Public ReadOnly Property Id As Guid
            Get
                Return _Id
            End Get
        End Property

        Public Property Name As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)
                SetProperty(_Name, value, XML_FRM_NAME)
            End Set
        End Property

        Public Property MainFieldName As String
            Get
                Return _MainFieldName
            End Get
            Set(ByVal value As String)
                SetProperty(_MainFieldName, value, XML_FRM_MAIN_FIELD_NAME)
            End Set
        End Property

        Public ReadOnly Property Fields As FormFieldsList
            Get
                Return _Fields
            End Get
        End Property

        Public Property PreferredSize As Size
            Get
                Return _PreferredSize
            End Get
            Set(ByVal value As Size)
                SetUnlockedProperty(_PreferredSize, value, XML_FRM_PREFERRED_SIZE)
            End Set
        End Property

        ''' <summary>
        ''' Matches case-insensitively and culture-invariantly, returning the first field with that
        ''' name, or Nothing if none matches.
        ''' </summary>
        Public Function Field(ByVal Name As String) As FormField
            Return (From f As FormField In _Fields _
                    Where String.Equals(f.Name, Name, StringComparison.InvariantCultureIgnoreCase) _
                    ).FirstOrDefault
        End Function

        ''' <summary>
        ''' Only the first row feeds the loading context, while every field receives the whole row
        ''' sequence. Example: with user columns Region and Status and a field only for Status,
        ''' Region and its first-row value go into the context. The context is rebuilt on each call.
        ''' </summary>
        Public Sub LoadRowValues(ByVal rows As IEnumerable(Of DataRow), ByVal raiseAssignementErrors As Boolean)

            Dim row As DataRow = rows(0)

            'Get loading filter
            _LoadingContext = New EditingContext
            Dim UserColumns As DataColumn() = TableUtils.UserColumns(row.Table)
            For Each UserColumn In UserColumns
                If Not (From f As FormField In Fields _
                                    Where String.Equals(f.Name, UserColumn.ColumnName, StringComparison.InvariantCultureIgnoreCase) _
                                    ).Any Then
                    _LoadingContext.Add(UserColumn.ColumnName, row(UserColumn))
                End If
            Next

            'Load row
            For Each ff As FormField In Me.Fields
                Try
                    ' When errors should not surface, each field gets a handler that marks
                    ' failures handled. The Finally removes it even if loading throws, so handlers
                    ' never pile up across calls.
                    If Not raiseAssignementErrors Then AddHandler ff.AssignmentFailed, AddressOf SuppressAssignmentError
                    ff.LoadRowValue(rows)
                Finally
                    If Not raiseAssignementErrors Then RemoveHandler ff.AssignmentFailed, AddressOf SuppressAssignmentError
                End Try
            Next

        End Sub

        Private Sub SuppressAssignmentError(ByVal sender As Object, ByVal e As AssignementFailedEventArgs)
            e.Handled = True
        End Sub

        Public Function HasFailedAssignement() As Boolean
            Return Me.Fields.Any(Function(f) f.HasFailedAssignment)
        End Function

        ''' <summary>
        ''' The new field takes its name from the argument and its data type from the view's base
        ''' column of that name.
        ''' </summary>
        Public Function AddField(ByVal targetBaseColumnName As String) As FormField
            'Check
            If Me.View Is Nothing Then
                Throw New ArgumentException("Field cannot be added to orphan form, assign the form to a view first.")
            End If

            Dim c As DataColumn = Me.View.BaseColumns(targetBaseColumnName)
            Dim f As New FormField(targetBaseColumnName, c.DataType)
            Fields.Add(f)
            Return f
        End Function

        Public Function AddField(ByVal targetBaseColumnName As String, ByVal Value As Object) As FormField
            Dim ff As FormField = AddField(targetBaseColumnName)
            ' Value is assigned after the field joins the list, so ItemAdded is raised before the
            ' value is set.
            ff.Value = Value
            Return ff
        End Function

        Public Sub Clean()
            ' Walks backwards so that removing an item does not shift the indexes still to visit.
            ' Fields whose column is gone are dropped. Fields whose type no longer matches are
            ' replaced by a new field with the column's name and type, which discards their
            ' previous value.
            For i As Integer = Me.Fields.Count - 1 To 0 Step -1
                Dim f As FormField = Me.Fields(i)
                If Not Me.View.HasBaseColumn(f.Name) Then
                    Me.Fields.Remove(f)
                Else
                    Dim col As DataColumn = Me.View.BaseColumns(f.Name)
                    If f.DataType <> col.DataType Then
                        Dim ffNew As New FormField(col.ColumnName, col.DataType)
                        Me.Fields(i) = ffNew
                    End If
                End If
            Next
        End Sub

        Public Function GetFieldsNames() As String()
            Return (From f As FormField In Me.Fields Select f.Name).ToArray
        End Function

#End Region

#Region "Filtering"

        ''' <summary>
        ''' Later sources override earlier ones: loading context, then view parameters, then field
        ''' values. Example: context Region=North and Status=Open, parameter Status=Closed and field
        ''' Region=South give Region=South and Status=Closed.
        ''' </summary>
        Public Function GetContextFilter() As EditingContext Implements IValuesEditingContext.GetContextFilter
            Dim f As New EditingContext

            'Add load filter
            If _LoadingContext IsNot Nothing Then
                _LoadingContext.ToList.ForEach(Sub(ff) f.Add(ff.Key, ff.Value))
            End If

            'Add view parameters
            For Each p As SensParameter In View.ParametersStore.GetParameters()
                If f.ContainsKey(p.Name) Then
                    f(p.Name) = p.Value
                Else
                    f.Add(p.Name, p.Value)
                End If
            Next

            'Add fields
            For Each ff As FormField In Me.Fields
                If f.ContainsKey(ff.Name) Then
                    f(ff.Name) = ff.Value
                Else
                    f.Add(ff.Name, ff.Value)
                End If
            Next

            Return f

        End Function

        Public Function HasValueRestrictions(ByVal FieldName As String) As Boolean Implements IValuesEditingContext.HasValueRestrictions
            Return View?.HasValueRestrictions(FieldName)
        End Function

        Public Function GetAllowedValues(ByVal FieldName As String) As List(Of FieldAllowedValue) Implements IValuesEditingContext.GetAllowedValues
            ' Allowed values therefore depend on the loaded row, the view parameters and the other
            ' fields' current values.
            Return View?.GetAllowedValues(FieldName, Me.GetContextFilter)
        End Function

        Public Event ContextChanged As IValuesEditingContext.ContextChangedEventHandler Implements IValuesEditingContext.ContextChanged
        Protected Overridable Sub OnContextChanged(ByVal e As EditingContextChangedEventArgs)
            RaiseEvent ContextChanged(Me, e)
        End Sub

#End Region

#Region "Events"

        ''' <summary>
        ''' A change to a field's Value, or a newly added field, reports that field's name. A
        ''' deletion reports Nothing. Changes to other field properties raise nothing.
        ''' </summary>
        Private Sub Fields_ValueChanged(ByVal sender As Object, ByVal e As ComponentModel.ListChangedEventArgs) Handles _Fields.ListChanged
            If e.ListChangedType = ComponentModel.ListChangedType.ItemChanged Then
                If e.PropertyDescriptor IsNot Nothing AndAlso e.PropertyDescriptor.Name = "Value" Then
                    OnContextChanged(New EditingContextChangedEventArgs(Fields(e.NewIndex).Name))
                End If
            ElseIf e.ListChangedType = ComponentModel.ListChangedType.ItemAdded Then
                OnContextChanged(New EditingContextChangedEventArgs(Fields(e.NewIndex).Name))
            ElseIf e.ListChangedType = ComponentModel.ListChangedType.ItemDeleted OrElse e.ListChangedType = ComponentModel.ListChangedType.ItemAdded Then
                'Primary key changed, reset updated fields because data is no more set to same row
                OnContextChanged(New EditingContextChangedEventArgs(Nothing))
            End If
        End Sub

#End Region

#Region "Gadgets"

        Public Overrides Function ToString() As String
            Return String.Format("{0} of {1}; {2} fields", Me.Name, Me.MainFieldName, Me.Fields.Count)
        End Function

#End Region

#Region "Serialization"

        Public NotOverridable Overrides ReadOnly Property XML_ROOT As String
            Get
                Return XML_FRM_ROOT
            End Get
        End Property

        Public Const XML_FRM_ROOT As String = "SensForm"
        Public Const XML_FRM_ID As String = "Id"
        Public Const XML_FRM_NAME As String = "Name"
        Public Const XML_FRM_MAIN_FIELD_NAME As String = "MainFieldName"
        Public Const XML_FRM_FIELDS As String = "Fields"
        Public Const XML_FRM_PREFERRED_SIZE As String = "PreferredSize"

        ''' <summary>
        ''' Writes Name, MainFieldName and Id as attributes, then a Fields element holding each
        ''' field's default element in list order, then a PreferredSize element.
        ''' </summary>
        Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, ByVal rootName As String) As Xml.XmlElement

            Dim frmElt As XmlElement = xmlDoc.CreateElement(rootName)

            'Attributes
            frmElt.SetAttribute(XML_FRM_NAME, Name)
            frmElt.SetAttribute(XML_FRM_MAIN_FIELD_NAME, MainFieldName)
            frmElt.SetAttribute(XML_FRM_ID, Id.ToString())

            'Fields
            Dim ffsRoot As XmlElement = xmlDoc.CreateElement(XML_FRM_FIELDS)
            For Each f As FormField In Me.Fields
                ffsRoot.AppendChild(f.ToXmlDefaultElement(xmlDoc))
            Next
            frmElt.AppendChild(ffsRoot)

            'Preferred Size
            frmElt.AppendChild(xmlDoc.CreateSizeElement(XML_FRM_PREFERRED_SIZE, PreferredSize))

            'Return
            Return frmElt

        End Function


        ''' <summary>
        ''' Clears the fields first so that loading replaces them instead of appending. Attributes
        ''' that are absent keep the current name, main field and id.
        ''' </summary>
        Protected Overrides Sub LoadXmlElementData(ByVal Elt As System.Xml.XmlElement)

            'Elements
            Fields.Clear()
            For Each chNode As XmlNode In Elt.ChildNodes
                Select Case chNode.Name
                    Case XML_FRM_FIELDS
                        For Each f As XmlNode In chNode.ChildNodes
                            Fields.Add(New FormField(CType(f, XmlElement)))
                        Next
                    Case XML_FRM_PREFERRED_SIZE
                        Me.PreferredSize = XmlDocumentEx.SizeFromNode(chNode)
                End Select
            Next

            'Attributes
            For Each att As XmlAttribute In Elt.Attributes
                Select Case att.Name
                    Case XML_FRM_NAME
                        Me.Name = att.Value
                    Case XML_FRM_ID
                        ' Guid.Parse throws a FormatException for text that is not a GUID.
                        Me._Id = Guid.Parse(att.Value)
                    Case XML_FRM_MAIN_FIELD_NAME
                        Me.MainFieldName = att.Value
                End Select
            Next


        End Sub

#End Region

    End Class 'SensForm

End Namespace 'DalbeTra.Api
