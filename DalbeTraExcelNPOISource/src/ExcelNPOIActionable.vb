Imports DalbeTra.Api
Imports NPOI.SS.UserModel

''' <summary>
''' Create and delete actions on an NPOI sheet view. Each run may back up the file first, and it
''' saves the workbook unless a transaction is open.
''' </summary>
Public Class ExcelNPOIActionable : Inherits Actionable
  Private Sub New(parent As ExcelNPOIDataView, name As String, isDefault As Boolean)
    MyBase.New(parent, name, isDefault)
  End Sub

  ''' <summary> Gets a new Adding action for the parent View. </summary>
  Public Shared Function GetCreateAction(parent As ExcelNPOIDataView) As ExcelNPOIActionable
    Return CreateAction(parent, "New Record", ActionableType.Create, "Add a row to the sheet")
  End Function

  ''' <summary> Gets a new Deleting action for the parent View. </summary>
  Public Shared Function GetDeleteAction(parent As ExcelNPOIDataView) As ExcelNPOIActionable
    Return CreateAction(parent, "Delete Record", ActionableType.Delete, "Delete the selected row(s)")
  End Function

  ''' <summary> Gets the kind of action that is implemented by the current Actionable.</summary>
  Public Overrides Property ActionType As ActionableType
  ''' <summary> Gets a tooltip or a description for the current Actionable.</summary>
  Public Overrides Property Description As String

  ''' <summary>
  ''' Gets called when the current Actionable is executing. 
  ''' All arguments has been validated so that they does not contravene with Argument settings.
  ''' They may not be the requested type but can be safely converted. They may have been filled either by the UI or by default from current or targeted records.
  ''' </summary>
  Protected Overrides Sub OnExecuteAction()
    Dim view As ExcelNPOIDataView = DirectCast(MyBase.Parent, ExcelNPOIDataView)
    ' The backup is made before the sheet changes, so it holds the prior state.
    If view.ParentSource.NeedBackUp Then
      view.ParentSource.CreateBackupFile()
    End If
    If ActionType = ActionableType.Create Then
      ' do what needs to be done for creating an Excel Row
      RunCreateAction()
    ElseIf ActionType = ActionableType.Delete Then
      ' do what needs to be done for deleting an Excel Row
      RunDeleteAction()
    Else
      Throw New ArgumentException($"Action of type '{ActionType.ToString}' are not supported on NPOI Data Views.")
    End If

    ' Inside a transaction, the workbook is not saved here.
    If Not view.IsInTransaction Then view.ParentSource.SaveWorkbook()
  End Sub

  Private Sub RunCreateAction()
    Dim View As ExcelNPOIDataView = DirectCast(MyBase.Parent, ExcelNPOIDataView)
    ' Arguments find their column through DefaultValueSource, which GetColumnArgument sets to
    ' the sheet column name. Nothing and DBNull values leave the cell uncreated.
    Dim rw As NPOI.SS.UserModel.IRow = View.Sheet.AddRow()

    For Each arg As ActionArgument In Arguments
      If arg.Value IsNot Nothing AndAlso Not IsDBNull(arg.Value) Then
        ' If two mappings share a column name, the first one wins.
        Dim ecm As ExcelColumnMapping = View.ColumnsMappings.FirstOrDefault(Function(m) (m.SheetColumnName = arg.DefaultValueSource))
        If ecm IsNot Nothing Then
          Dim cl As ICell = rw.CreateCell(ecm.SheetColumnIndex)

          ' DataType decides how the value is written. Dates get the source's default date
          ' style.
          cl.SetCellValue(arg.Value, ecm.DataType, View.ParentSource.DefaultDateCellStyle)
        End If
      End If
    Next
  End Sub
  Private Sub RunDeleteAction()
    If _LoadedRow Is Nothing Then
      Throw New ArgumentException("The delete action was not initialized with a row from the current View.")
    End If
    ' The row must be in the view's base table so that its base id maps to a sheet row.
    If MyBase.Parent.BaseView.Table.Rows.IndexOf(_LoadedRow) < 0 Then
      Throw New ArgumentException("The row loaded for deletion does not belong to the current View.")
    End If

    Dim view As ExcelNPOIDataView = DirectCast(MyBase.Parent, ExcelNPOIDataView)
    ' The sheet row is the base row id plus the first data row. For example, id 2 with data
    ' starting at row 3 deletes sheet row 5.
    Dim idx As Integer = view.GetBaseRowId(_LoadedRow, Nothing) + view.FirstDataRowIndex
    view.Sheet.DeleteRow(idx)
  End Sub

  ''' <summary> Create Actionable of the defined type </summary>
  Private Shared Function CreateAction(parent As ExcelNPOIDataView, name As String, type As ActionableType, description As String) As ExcelNPOIActionable
    If type <> ActionableType.Create AndAlso type <> ActionableType.Modify AndAlso type <> ActionableType.Delete Then
      Throw New ArgumentException($"Action of type '{type.ToString()}' are not supported on NPOI Data Views.")
    End If

    Dim nAct As New ExcelNPOIActionable(parent, name, isDefault:=True)
    nAct.ActionType = type
    nAct.Description = description
    Dim alterMode As ActionArgumentEditMode
    ' Create arguments are not edited, while other action types require a value.
    If type = ActionableType.Create Then
      alterMode = ActionArgumentEditMode.None ' The Value is the index of the column without Source Field.
    Else
      alterMode = ActionArgumentEditMode.Required ' The Value Text corresponds to the field name provided by the View on Source row at execution
    End If
    For Each ecm As ExcelColumnMapping In parent.ColumnsMappings
      ' A column becomes an argument for Create when IncludeWhenAddingRow is set, and for Delete
      ' when IncludeWhenDeletingRow is set. Modify gets no arguments.
      If (Not ecm.IncludeWhenAddingRow OrElse type <> ActionableType.Create) AndAlso Not (ecm.IncludeWhenDeletingRow AndAlso type = ActionableType.Delete) Then
        Continue For
      End If
      nAct.Arguments.Add(GetColumnArgument(ecm, alterMode))
    Next

    Return nAct
  End Function

  ''' <summary> Create the ActionArgument corresponding to the mapping of the Excel Column. </summary>
  Private Shared Function GetColumnArgument(ecm As ExcelColumnMapping, editMode As ActionArgumentEditMode) As ActionArgument
    ' The name and the default source are both the sheet column name. RunCreateAction relies on
    ' this to find the column.
    Return New ActionArgument(ecm.SheetColumnName, ecm.DataType, editMode, ActionArgumentDefaultMode.Static, ecm.SheetColumnName, Nothing)
  End Function

#Region " XML (de)serialization "
  ' Default implementation : just the base elements
  ''' <summary> Gets the root name for serializaiton/deserialization of the current action. </summary>
  Public Overrides ReadOnly Property XML_ROOT As String
    Get
      Return XML_TAC_ROOT
    End Get
  End Property
  ''' <summary> XML TAC = "ExcelNPOIActionable"</summary>
  Public Const XML_TAC_ROOT As String = "ExcelNPOIActionable"
#End Region

End Class ' ExcelNPOIActionable
