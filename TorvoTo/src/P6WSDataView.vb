' Builds a DataTable of one project's activities from the parent source's activity, UDF value and
' activity code assignment web services, with FieldsFilter deciding which columns are requested.
' RefreshData first fills the table with activity fields by reflection in FillTable. When the
' filter asks for them, it then keys the table on ObjectId and merges UDF values and activity
' codes into the matching activity rows, clearing the key at the end. The project identity and the
' field list are written to and read from XML, and GetConfigurationControl returns a project
' picker bound to this view. Because both merges look rows up by ObjectId, ObjectId must be among
' the activity fields whenever UDF or code fields are selected.
Imports System.ComponentModel
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui
Imports System.Xml
Imports TorvoTo.Primavera.WS
Imports System.Data
Imports System.Windows.Forms

Public Class P6WSDataView
    Inherits SensDataView
    Implements IUserConfigurable

#Region "Constructors"
    ''' <summary>
    ''' Unlike the other constructors, this one passes no parent to the base and leaves FieldsFilter
    ''' empty.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Starts with the five default activity fields from ResetFieldsFilter.
    ''' </summary>
    Public Sub New(Parent As P6WSDataSource)
        MyBase.New(Parent)
        ResetFieldsFilter()
    End Sub

    Public Sub New(Parent As P6WSDataSource, Name As String)
        MyBase.New(Parent, Name)
        ResetFieldsFilter()
    End Sub

    ''' <summary>
    ''' The field list comes from Elt rather than from ResetFieldsFilter.
    ''' </summary>
    Public Sub New(Parent As P6WSDataSource, Elt As XmlElement)
        MyBase.New(Parent)
        LoadXmlElement(Elt)
    End Sub

#End Region

#Region "Properties"
    ''' <summary>
    ''' Casts to the concrete parent type, so a Parent of any other source type raises
    ''' InvalidCastException here.
    ''' </summary>
    Public Shadows ReadOnly Property ParentSource As P6WSDataSource
        Get
            Return CType(Me.Parent, P6WSDataSource)
        End Get
    End Property

    Public Sub SetParent(source As P6WSDataSource)
        MyBase.SetParent(source)
    End Sub

    Public Overrides ReadOnly Property Info As String
        Get
            Return $"Project: {Me.ProjectName}, Id: {Me.ProjectId}, Internal Id: {Me.ProjectInternalId}"
        End Get
    End Property

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Each FieldsFilter entry is routed by its ReferenceService. Activity entries are parsed by
    ''' WebServiceName into ActivityFieldType, and the same array later tells FillTable which
    ''' columns to create. UDFValue and ActivityCodeAssignment entries each trigger a second request
    ''' that adds columns. Those passes set PrimaryKey to ObjectId, and the key is cleared at the
    ''' end so the returned table carries none.
    ''' </summary>
    Protected Overrides Sub RefreshData(table As DataTable)
        'Retrieving activity fields
        Dim arrayField As Activity.ActivityFieldType() = (From pf As PrimaveraField In Me.FieldsFilter Where pf.ReferenceService = PrimaveraFieldService.Activity Select ConvertUtils.EnumFromString(Of Activity.ActivityFieldType)(pf.WebServiceName)).ToArray

        'WS request
        Dim activityRequest As Activity.ReadActivities
        ' Only activities of the selected project are read; while ProjectInternalId is still -1
        ' the filter is "ProjectObjectId = -1".
        activityRequest = New Activity.ReadActivities With {.Field = arrayField,
                                                            .Filter = "ProjectObjectId = " & Me.ProjectInternalId}
        Dim responseActivities As Activity.Activity() = Me.ParentSource.ActivityService.ReadActivities(activityRequest)

        'Fill the table
        Me.FillTable(table, responseActivities, arrayField)

        ' Whole entries are passed because AddUDFValues needs each one's DataType, ValueFieldType
        ' and ValueFieldName, not only its name.
        Dim udfs As PrimaveraField() = (From pf As PrimaveraField In Me.FieldsFilter Where pf.ReferenceService = PrimaveraFieldService.UDFValue Select pf).ToArray
        If udfs.Count > 0 Then AddUDFValues(table, udfs)

        ' Only names are kept, since activity code columns are added as plain string columns.
        Dim ActivityCodeNames As String() = (From pf As PrimaveraField In Me.FieldsFilter Where pf.ReferenceService = PrimaveraFieldService.ActivityCodeAssignment Select pf.WebServiceName).ToArray
        If ActivityCodeNames.Count > 0 Then AddActivityCodes(table, ActivityCodeNames)

        'Reset the table
        table.PrimaryKey = Nothing
    End Sub

    ''' <summary>
    ''' Reads the values of every requested UDF title for the project in one call, adds one typed
    ''' column per UDF, and writes each value into the activity row whose ObjectId equals the
    ''' value's ForeignObjectId. The three identifying fields are always requested, and each
    ''' ValueFieldType is added once through Distinct, so several UDFs sharing a value field request
    ''' it only once.
    ''' </summary>
    Private Sub AddUDFValues(table As DataTable, UDFs As PrimaveraField())

        Dim arrayField As List(Of UDFValue.UDFValueFieldType) = New List(Of UDFValue.UDFValueFieldType) From {UDFValue.UDFValueFieldType.ForeignObjectId,
                                                                                                              UDFValue.UDFValueFieldType.UDFTypeTitle,
                                                                                                              UDFValue.UDFValueFieldType.UDFTypeDataType}
        arrayField.AddRange(From pf In UDFs Select pf.ValueFieldType Distinct)

        'WS Request
        Dim UDFRequest As UDFValue.ReadUDFValues
        ' Titles are joined into an IN list with single quotes doubled, so Cost's becomes
        ' 'Cost''s'. Ordering by ForeignObjectId groups each activity's values so the row lookup
        ' below runs once per activity.
        UDFRequest = New UDFValue.ReadUDFValues With {.Field = arrayField.ToArray,
                                                      .Filter = $"ProjectObjectId ={Me.ProjectInternalId} AND UDFTypeTitle IN('" & String.Join("','", (From udf In UDFs Select Replace(udf.WebServiceName, "'", "''")).ToArray) & "')",
                                                      .OrderBy = "ForeignObjectId"}
        Dim udfResponse As UDFValue.UDFValue() = Me.ParentSource.UDFValueService.ReadUDFValues(UDFRequest)

        'Add udf columns
        For Each udf As PrimaveraField In UDFs
            ' Columns are named after the UDF titles, which the SetField call below relies on. A
            ' title that is already a column name makes Add throw DuplicateNameException.
            table.Columns.Add(udf.WebServiceName, udf.DataType)
        Next

        ' Rows.Find needs a primary key, so ObjectId must already be an activity column.
        table.PrimaryKey = {table.Columns.Item("ObjectId")}

        'Add values to the right row of the table
        Dim currentId As Integer = -1
        Dim row As DataRow = Nothing
        Dim t As Type = GetType(UDFValue.UDFValue)
        For Each currentValue As UDFValue.UDFValue In udfResponse
            ' Find repeats only when the id changes; for example, values for activities 7, 7, 9
            ' cause two lookups.
            If currentId <> currentValue.ForeignObjectId Then
                currentId = currentValue.ForeignObjectId
                row = table.Rows.Find(currentId)
            End If
            Dim val As Object
            ' Values whose activity has no row in the table are skipped.
            If row Is Nothing Then Continue For
            ' ValueFieldName names the UDFValue property that holds this UDF's value, and the next
            ' line reads it by reflection. If two UDFs share a title, the first one's field name
            ' wins.
            Dim fieldName As String = (From udf As PrimaveraField In UDFs Where udf.WebServiceName = currentValue.UDFTypeTitle Select udf.ValueFieldName).FirstOrDefault

            val = t.InvokeMember(fieldName, System.Reflection.BindingFlags.GetProperty, Nothing, currentValue, Nothing)
            ' A Nothing value leaves the cell as DBNull.
            If val IsNot Nothing Then row.SetField(Of Object)(currentValue.UDFTypeTitle, val)
        Next

    End Sub

    ''' <summary>
    ''' Reads code assignments for the named code types, which may belong to this project or have a
    ''' null ProjectObjectId, and excludes empty values. They land in a temporary table through
    ''' FillTable. Each assignment row (activity id, type name, value) is then transposed into the
    ''' activity row, with the type name as the column.
    ''' </summary>
    Private Sub AddActivityCodes(table As DataTable, ActivityCodesTypeNames As String())
        Dim arrayField As ActivityCodeAssignment.ActivityCodeAssignmentFieldType() = {ActivityCodeAssignment.ActivityCodeAssignmentFieldType.ActivityObjectId,
                                                                                   ActivityCodeAssignment.ActivityCodeAssignmentFieldType.ActivityCodeValue,
                                                                                   ActivityCodeAssignment.ActivityCodeAssignmentFieldType.ActivityCodeTypeName}

        Dim actCodeRequest As ActivityCodeAssignment.ReadActivityCodeAssignments
        actCodeRequest = New ActivityCodeAssignment.ReadActivityCodeAssignments() With {.Field = arrayField,
                                                                                        .Filter = $"(ProjectObjectId ={Me.ProjectInternalId} OR ProjectObjectId IS NULL) AND ActivityCodeValue IS NOT NULL AND ActivityCodeTypeName IN('" & String.Join("','", (From n In ActivityCodesTypeNames Select Replace(n, "'", "''")).ToArray) & "')",
                                                                                        .OrderBy = "ActivityObjectId"}

        Dim ActCodeResponse As ActivityCodeAssignment.ActivityCodeAssignment() = Me.ParentSource.ActivityCodeAssignmentService.ReadActivityCodeAssignments(actCodeRequest)

        'Fill a support table with activity codes
        Dim supportTable As DataTable = New DataTable()
        FillTable(supportTable, ActCodeResponse, arrayField)

        'Add activity code columns
        For Each actCode As String In ActivityCodesTypeNames
            ' Each column name matches the ActivityCodeTypeName values, so TransposeJoinTables can
            ' address a column by that value.
            table.Columns.Add(actCode)
        Next

        ' The key is set here too because this method can run without AddUDFValues having run
        ' first.
        table.PrimaryKey = {table.Columns.Item("ObjectId")}

        'Add values to the right row of the table
        TransposeJoinTables(table, supportTable, "ActivityObjectId", "ActivityCodeTypeName", "ActivityCodeValue")
    End Sub

#End Region

#Region "IUserConfigurable Interface"

    ''' <summary>
    ''' Returns a new control, bound to this view, on each call.
    ''' </summary>
    Public Function GetConfigurationControl() As UserControl Implements IUserConfigurable.GetConfigurationControl
        Return New P6WSProjectConfigurationControl(Me)
    End Function

    Public ReadOnly Property IsConfigured As Boolean Implements IUserConfigurable.IsConfigured
        Get
            Return _IsConfigured
        End Get
    End Property

#End Region

#Region "Properties"
    Private _IsConfigured As Boolean = True
    ''' <summary>
    ''' The value -1 stands for no project chosen; RefreshData puts it into its filter unchanged.
    ''' </summary>
    Private _ProjectInternalId As Integer = -1
    Private _ProjectId As String = -1
    Private _ProjectName As String

    Public Const XML_P6ADP_PROJECT = "ProjectName"
    Public Const XML_P6ADP_PROJECT_ID = "ProjectId"
    Public Const XML_P6ADP_PROJECT_INT_ID = "ProjectInternalId"
    Public Const XML_P6ADP_FIELDS_FILTER = "FieldsFilter"

    Public Property ProjectInternalId As Integer
        Get
            Return Me._ProjectInternalId
        End Get
        Set(value As Integer)
            ' Each setter passes the matching XML attribute constant to SetProperty.
            SetProperty(Me._ProjectInternalId, value, XML_P6ADP_PROJECT_INT_ID)
        End Set
    End Property

    Public Property ProjectId As String
        Get
            Return Me._ProjectId
        End Get
        Set(value As String)
            SetProperty(Me._ProjectId, value, XML_P6ADP_PROJECT_ID)
        End Set
    End Property

    Public Property ProjectName As String
        Get
            Return Me._ProjectName
        End Get
        Set(value As String)
            SetProperty(Me._ProjectName, value, XML_P6ADP_PROJECT)
        End Set
    End Property

    ''' <summary>
    ''' Holds the requested fields in order; each entry's ReferenceService decides which service
    ''' fetches it. BindingList lets bound controls see additions and removals.
    ''' </summary>
    Public Property FieldsFilter As BindingList(Of PrimaveraField) = New BindingList(Of PrimaveraField)
#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Clears the rows and adds a column for each requested property of the array's element type,
    ''' mapping Nullable(Of T) to T because DataColumn does not accept nullable types. It then
    ''' copies every object's property values into a new row by reflection. Existing columns are
    ''' kept, and names with no matching property are skipped.
    ''' </summary>
    Private Sub FillTable(table As DataTable, ObjectsArray As Object(), PropertyNames As IEnumerable)
        table.Clear()
        ' The element type comes from the array's runtime type, for example Activity() gives
        ' Activity.
        Dim t As Type = ObjectsArray.GetType().GetElementType()

        'complete table with new columns
        For Each PropertyName As Object In PropertyNames
            Dim prop As Reflection.PropertyInfo = t.GetProperty(PropertyName.ToString())
            If prop IsNot Nothing AndAlso Not table.Columns.Contains(prop.Name) Then
                table.Columns.Add(prop.Name, CType(NonNullableType(prop.PropertyType), Type))

            End If
        Next

        ' Expression columns are computed by the DataTable, so they are left out. Every other
        ' column is read from each object, so each must name a property of the element type.
        Dim colNames As IEnumerable(Of String) = (From dc As DataColumn In table.Columns Where String.IsNullOrEmpty(dc.Expression)).Select(Function(dc) dc.ColumnName)

        For Each o As Object In ObjectsArray
            Dim row As DataRow = table.NewRow()
            For Each s As String In colNames
                ' SetField stores a Nothing value as DBNull.
                row.SetField(Of Object)(s, t.InvokeMember(s, System.Reflection.BindingFlags.GetProperty, Nothing, o, Nothing))
            Next
            table.Rows.Add(row)
        Next
    End Sub

    ''' <summary>
    ''' Turns key/name/value rows into cells. For each row of tableToJoin, it finds the supportTable
    ''' row whose primary key equals the ForeignKeyColumnName value and writes the ValueColumnName
    ''' value into the column named by PropertyColumnName. For example, a row (12, Phase, Design)
    ''' sets column Phase of the row with key 12 to Design. supportTable needs a primary key, and
    ''' every such name must already be one of its columns.
    ''' </summary>
    Public Sub TransposeJoinTables(supportTable As DataTable, tableToJoin As DataTable, ForeignKeyColumnName As String, PropertyColumnName As String, ValueColumnName As String)
        Dim currentId As Integer = -1
        Dim row As DataRow = Nothing
        For Each dr As DataRow In tableToJoin.Rows
            ' Find runs only when the key changes, which saves lookups for input sorted by that
            ' key; unsorted input still lands correctly, only with more lookups.
            If currentId <> dr.Item(ForeignKeyColumnName) Then
                row = supportTable.Rows.Find(dr.Item(ForeignKeyColumnName))
                currentId = CType(dr.Item(ForeignKeyColumnName), Integer)
            End If
            If row IsNot Nothing Then row.Item(dr.Item(PropertyColumnName)) = dr.Item(ValueColumnName)
        Next
    End Sub

    ''' <summary>
    ''' Returns T for Nullable(Of T) and any other type unchanged; for example, Nullable(Of Date)
    ''' gives Date.
    ''' </summary>
    Private Function NonNullableType(t As Type)
        Dim u As Type = Nullable.GetUnderlyingType(t)
        If u Is Nothing Then
            Return t
        Else
            Return u
        End If
    End Function

    ''' <summary>
    ''' These defaults include ObjectId, which the UDF and code merges use as their key.
    ''' </summary>
    Public Sub ResetFieldsFilter()
        Me.FieldsFilter.Clear()
        Me.FieldsFilter.Add(New PrimaveraField(PrimaveraFieldService.Activity, "Id") With {.PrimaveraName = "Activity ID", .Category = "General"})
        Me.FieldsFilter.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ObjectId") With {.Category = "General"})
        Me.FieldsFilter.Add(New PrimaveraField(PrimaveraFieldService.Activity, "Name") With {.PrimaveraName = "Activity Name", .Category = "General"})
        Me.FieldsFilter.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PlannedStartDate") With {.PrimaveraName = "Planned Start", .Category = "Dates"})
        Me.FieldsFilter.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PlannedFinishDate") With {.PrimaveraName = "Planned Finish", .Category = "Dates"})
    End Sub

#End Region

#Region "XML"
    ''' <summary>
    ''' Adds the project name and both ids as attributes, plus a FieldsFilter child holding one
    ''' element per field in list order.
    ''' </summary>
    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As Xml.XmlElement
        Dim e As XmlElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)
        e.SetAttribute(XML_P6ADP_PROJECT, Me.ProjectName)
        e.SetAttribute(XML_P6ADP_PROJECT_ID, Me.ProjectId)
        e.SetAttribute(XML_P6ADP_PROJECT_INT_ID, Me.ProjectInternalId)

        Dim xFields As XmlElement = xmlDoc.CreateElement(XML_P6ADP_FIELDS_FILTER)

        For Each primaveraField As PrimaveraField In Me.FieldsFilter
            xFields.AppendChild(primaveraField.ToXmlDefaultElement(xmlDoc))
        Next

        e.AppendChild(xFields)

        Return e
    End Function

    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        ' The list is cleared first so that loading replaces entries instead of appending. An
        ' empty or unreadable FieldsFilter element falls back to the defaults, but XML with no
        ' FieldsFilter element leaves the list empty.
        FieldsFilter.Clear()
        MyBase.LoadXmlElementData(Elt)

        'Load filters
        For Each n As XmlNode In Elt.ChildNodes
            Select Case n.Name
                Case XML_P6ADP_FIELDS_FILTER
                    Try
                        For Each xf As XmlElement In n.ChildNodes
                            ' Other child elements are ignored.
                            If xf.Name = "PrimaveraField" Then
                                Me.FieldsFilter.Add(New PrimaveraField(xf))
                            End If
                        Next

                        If FieldsFilter.Count = 0 Then
                            ResetFieldsFilter()
                        End If

                    Catch ex As Exception
                        ResetFieldsFilter()
                    End Try
            End Select
        Next

        ' Load attributes from 4.3 version
        For Each att As XmlAttribute In Elt.Attributes
            Select Case att.Name
                Case XML_P6ADP_PROJECT
                    Me.ProjectName = att.Value
                Case XML_P6ADP_PROJECT_ID
                    Me.ProjectId = att.Value
                Case XML_P6ADP_PROJECT_INT_ID
                    ' A non-numeric value makes CInt throw, and nothing here catches it.
                    Me.ProjectInternalId = CInt(att.Value)
            End Select
        Next
    End Sub
#End Region

End Class
