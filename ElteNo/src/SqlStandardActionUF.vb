' A dialog that drafts an INSERT or DELETE statement for one table of a SqlDataSource. The
' constructor loads the object definitions, fills the command combo and the table list, then
' applies the action type passed in. Changing either the command or the selected table regenerates
' the query text through GetQuery. The filter box narrows the table list, and Refresh reloads the
' definitions from the source. Callers read CommandText, SelectedObject and SelectedActionType.
Imports DalbeTra.Api
Imports DalbeTra.Api.Extensions
Imports DalbeTra.Api.Gui
Imports System.Windows.Forms

Public Class SqlStandardActionUF
    Private Const INSERT_INTO As String = "INSERT INTO..."
    Private Const DELETE_FROM As String = "DELETE FROM..."

    Sub New(Source As SqlDataSource, Optional ActionType As ActionableType = ActionableType.Insert)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _Source = Source
        ' This must run before SetFilteredTableSource, which reads _AllObjects; it passes false,
        ' whereas RefreshBtn forces a reload with true.
        RefreshObjectsList(False)
        CommandCB.DataSource = {INSERT_INTO, DELETE_FROM}
        SelectedActionType = ActionType
        SetFilteredTableSource()
    End Sub
    Private _Source As SqlDataSource
    Private _AllObjects As New List(Of SqlObjectDefinition)
    Public ReadOnly Property CommandText As String
        Get
            Return QueryTB.Text
        End Get
    End Property
    Public ReadOnly Property SelectedObject As SqlObjectDefinition
        Get
            ' _AllObjects holds one entry per column, so several entries share a ParentFullName
            ' and the first match stands for the table; with no selection this yields Nothing.
            Return (From obj In _AllObjects Where obj.ParentFullName = TargetLbx.SelectedItem Select obj).FirstOrDefault()
        End Get
    End Property
    Public Property SelectedActionType As ActionableType
        Get
            ' Any item other than INSERT_INTO, including no selection, reads as Delete.
            If CommandCB.SelectedItem = INSERT_INTO Then
                Return ActionableType.Insert
            Else
                Return ActionableType.Delete
            End If
        End Get
        Set(value As ActionableType)
            If value = ActionableType.Insert Then CommandCB.SelectedItem = INSERT_INTO Else CommandCB.SelectedItem = DELETE_FROM
        End Set
    End Property
    ''' <summary>
    ''' Both controls share this handler, so changing either overwrites QueryTB and discards manual
    ''' edits; when no table is selected, GetQuery returns Nothing and the box is emptied.
    ''' </summary>
    Private Sub CommandCB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandCB.SelectedIndexChanged, TargetLbx.SelectedIndexChanged
        QueryTB.Text = GetQuery()
    End Sub
    Private Sub FindBtn_Click(sender As System.Object, e As System.EventArgs) Handles FindBtn.Click, CloseSearchPnlBtn.Click
        FilterPnl.Visible = Not FilterPnl.Visible
        If Not FilterPnl.Visible Then
            FilterTb.Clear()
        Else
            FilterTb.Focus()
        End If
    End Sub
    Private Sub FilterTb_TextChanged(sender As System.Object, e As System.EventArgs) Handles FilterTb.TextChanged
        SetFilteredTableSource()
    End Sub
    ''' <summary>
    ''' The panel stays open while filter text remains, so the list does not stay filtered behind a
    ''' hidden panel.
    ''' </summary>
    Private Sub FilterTb_LostFocus(sender As System.Object, e As System.EventArgs) Handles FilterTb.LostFocus
        If String.IsNullOrEmpty(FilterTb.Text) Then
            FilterPnl.Hide()
        End If
    End Sub
    Private Sub RefreshObjectsList(ByVal force As Boolean)
        _AllObjects = _Source.GetDatabaseObjectsDefinitions(force)
    End Sub
    Private Sub RefreshBtn_Click(sender As System.Object, e As System.EventArgs) Handles RefreshBtn.Click
        Try
            Cursor = Cursors.WaitCursor
            ' Errors from the forced reload are shown in a message box, and Finally restores the
            ' cursor either way.
            RefreshObjectsList(True)
            SetFilteredTableSource()
        Catch ex As Exception
            MessageBox.Show("An error occured while loading objects." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub SetFilteredTableSource()

        ' Distinct collapses the per-column entries to one name per table, and only Table parents
        ' are listed.
        Dim objs = (From obj In _AllObjects
                    Where obj.ParentType = SqlObjectDefinitionType.Table _
                    AndAlso obj.ParentFullName.Contains(FilterTb.Text, True, True)).Select(Function(obj) obj.ParentFullName).Distinct.ToList()
        TargetLbx.DataSource = objs
    End Sub
    Private Function GetQuery() As String

        Dim Def = SelectedObject
        If Def Is Nothing Then Return Nothing

        If SelectedActionType = ActionableType.Insert Then
            ' Identity columns are left out; if a table has only identity columns, this falls
            ' through to Return Nothing.
            Dim cols = GetColumns(Def, False)
            If cols.Count > 0 Then
                Dim params = GetParamNames(cols)
                Return "INSERT INTO " & Def.ParentFullNameSafe & vbCrLf & _
                    "([" & Join(cols, "], [") & "])" & vbCrLf & _
                    "VALUES (" & Join(params, ", ") & ")"
            End If
        Else
            Dim keyNames = Def.GetParentKeyNames

            Dim command = "DELETE FROM " & Def.ParentFullNameSafe & vbCrLf

            If keyNames Is Nothing OrElse keyNames.Count = 0 Then
                ' With no key names known, this emits a placeholder clause for the user to edit.
                command += "WHERE <key column name> = @Id"
            Else
                Dim where As String = Nothing

                For Each col In keyNames
                    ' where starts as Nothing, which VB compares equal to "", so no AND precedes
                    ' the first key.
                    If where <> "" Then where += " AND "
                    where += String.Format("[{0}]={1}", col, GetParamNames({col}).First)
                Next

                command += "WHERE " & where
            End If

            Return command
        End If

        Return Nothing

    End Function
    Private Function GetColumns(ByVal obj As SqlObjectDefinition, ByVal includeIdentity As Boolean) As String()

        ' This groups rows by ParentFullName, the same way SelectedObject does.
        Return (From sod In _AllObjects Where sod.ParentFullName = obj.ParentFullName AndAlso (includeIdentity OrElse Not sod.IsIdentity) Select sod.ColumnName).ToArray

    End Function
    Private Function GetParamNames(Columns As String()) As String()
        ' Each parameter is the column name in proper case with an @ prefix; for example, order_id
        ' becomes Order_Id before ToAlphanumeric("") is applied.
        Return (From cn In Columns Select "@" & StrConv(cn, VbStrConv.ProperCase).ToAlphanumeric("")).ToArray()
    End Function

    Private Sub Me_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        HelpMap.HelpMe(Me, "SQLConfigurationAssistant.html#AssistantfortheStandardStatements")
    End Sub
End Class
