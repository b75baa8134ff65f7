' Presents the result of a configurable SQL Server select query as an editable data view, writes
' field edits back through generated UPDATE batches, optionally subscribes to SqlDependency change
' notifications and saves its settings to XML. Loading runs through RefreshData, which first
' brings the notification subscription in line with ListenToNotifications and then fills the table
' from the parameter-resolved query. Edits are turned by EditRowsData into one parameterized
' command, run by ExecuteTransactionCommand either inside the shared _GlobalTransaction opened by
' OnBeginTransaction or inside a transaction of its own. A server notification tears the
' subscription down, maps the notification kind to a change type, raises DataChanged and may
' subscribe again. A parameter change refreshes the view, but is held back while the parameter
' store is applying a configuration and replayed once it is applied.
Imports System.ComponentModel
Imports System.Data
Imports Microsoft.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui
Imports System.Xml


Public Class SqlDataView
    Inherits SensEditDataView
    Implements IUserConfigurable, IActionables, INotifyDataChanges

    ''' <summary>
    ''' Never reassigned in this class, so IsConfigured reports True unless a derived type changes
    ''' it.
    ''' </summary>
    Private _IsConfigured As Boolean = True

    ''' <summary>
    ''' Shared transaction between OnBeginTransaction and OnCommitTransaction or
    ''' OnRollbackTransaction; while IsInTransaction holds, both edits and loads attach their
    ''' commands to it.
    ''' </summary>
    Private _GlobalTransaction As SqlTransaction
    ''' <summary>
    ''' Raw query text, kept with its parameter references unresolved; it is resolved on each load
    ''' and each notification subscription.
    ''' </summary>
    Private _SelectQuery As String
    ''' <summary>
    ''' Set when a used parameter changes while the store applies a configuration;
    ''' OnStoreConfigurationApplied turns it into one refresh and RefreshData clears it.
    ''' </summary>
    Private _HasDelayedParameterRefresh As Boolean = False
    ''' <summary>
    ''' Snapshot of DataLoaded taken when a configuration apply starts, so a view that was showing
    ''' data can be reloaded afterwards.
    ''' </summary>
    Private _WasLoadedBeforeConfigurationChange As Boolean

#Region " Constructors "
    Sub New()
        MyBase.New()
    End Sub

    Sub New(ByVal Parent As SqlDataSource)
        MyBase.New(Parent)
    End Sub

    Sub New(ByVal Parent As SqlDataSource, Name As String)
        MyBase.New(Parent, Name)
    End Sub

    ''' <summary>
    ''' By the time LoadXmlElement runs, the field initializers have already run after MyBase.New,
    ''' so the collections cleared and filled while loading exist.
    ''' </summary>
    Sub New(ByVal Parent As SqlDataSource, Elt As XmlElement)
        MyBase.New(Parent)
        LoadXmlElement(Elt)
    End Sub
#End Region

#Region " Configuration "
    ''' <summary>
    ''' Returns a new editor bound to this view on each call; nothing is cached.
    ''' </summary>
    Public Function GetConfigurationControl() As UserControl Implements IUserConfigurable.GetConfigurationControl
        Return New SqlViewControl(Me)
    End Function

    Public ReadOnly Property IsConfigured As Boolean Implements IUserConfigurable.IsConfigured
        Get
            Return _IsConfigured
        End Get
    End Property

    ''' <summary>
    ''' Parent is converted to SqlDataSource on return, which the SQL-specific members below rely on
    ''' for connection, timeout and dependency service.
    ''' </summary>
    Public Overloads ReadOnly Property ParentSource As SqlDataSource
        Get
            Return Parent
        End Get
    End Property

    Overloads Sub SetParent(ByVal source As SqlDataSource)
        MyBase.SetParent(source)
    End Sub


    ''' <summary>
    ''' Builds a one-line summary: at most the first 50 query characters with "..." when cut, CRLF
    ''' and tabs turned into spaces and runs of spaces collapsed. For example "SELECT  a," CRLF TAB
    ''' "b FROM T" becomes "SELECT a, b FROM T". A lone LF is not replaced.
    ''' </summary>
    Public Overrides ReadOnly Property Info As String
        Get
            Dim snippet As String
            If String.IsNullOrEmpty(SelectQuery) Then
                snippet = "<No Query>"
            Else
                snippet = Mid(SelectQuery, 1, 50)
                If Len(snippet) < Len(SelectQuery) Then snippet &= "..."
                'Remove multiple spaces and linebreaks
                snippet = Replace(Replace(snippet, vbCrLf, " "), vbTab, " ")
                snippet = Regex.Replace(snippet, " {2,}", " ")
            End If


            ' Without any updatable column configuration the view is described as read-only;
            ' otherwise the configured editable column names are listed.
            If ColumnsInfo.Count = 0 Then Return "Query: " & snippet & "; Read-Only"

            Return "Query: " & snippet & "; Edit: " & ColumnsInfo.Select(Function(ci) ci.ColumnName).ToDescriptionString(4, False)
        End Get
    End Property
#End Region

#Region " Data retrieving "
    ''' <summary>
    ''' Resolves the subscription state before loading, so switching ListenToNotifications takes
    ''' effect on the next refresh rather than when the property is set. After the fill, Changes
    ''' goes back to NoChange, and both delayed-refresh flags are cleared so
    ''' OnStoreConfigurationApplied does not reload a second time.
    ''' </summary>
    Protected Overrides Sub RefreshData(table As DataTable)

        If ListenToNotifications Then
            If _Dependency Is Nothing Then ActivateDependencies()
        Else
            If _Dependency IsNot Nothing Then DeactivateDependencies()
        End If

        FillTableTransaction(table, GetResolvedSelectQuery())
        SetChanges(DataChangeType.NoChange)
        _HasDelayedParameterRefresh = False
        _WasLoadedBeforeConfigurationChange = False
    End Sub

#End Region

#Region " Data editing "

    ''' <summary>
    ''' A column is editable only when a column info entry exists whose ColumnName matches exactly;
    ''' the message explains which of the two checks failed.
    ''' </summary>
    Protected Overrides Function CanEditColumnBase(baseColumnName As String, ByRef message As String) As Boolean
        If ColumnsInfo.Count = 0 Then
            message = "There are no editable columns configured."
            Return False
        End If

        Dim columnInfo = GetUpdatableInfo(baseColumnName)
        If columnInfo Is Nothing Then
            message = String.Format("'{0}' column is not configured to be editable.", baseColumnName)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Builds the row key from the ID columns of the column's update info, resolved through
    ''' ResolveParams. A single ID of 42 gives "42"; IDs 5 and "A" give "5|A". Any DBNull ID returns
    ''' DBNull, and a column with no update info returns Nothing. A missing table name, an empty
    ''' resolved ID name or an ID column absent from the view throws.
    ''' </summary>
    Public Overrides Function GetBaseRowId(baseRow As DataRow, baseColumnName As String) As Object
        Dim columnInfo = GetUpdatableInfo(baseColumnName)
        If columnInfo IsNot Nothing Then 'Editable column


            If String.IsNullOrEmpty(columnInfo.TableName) Then Throw New ArgumentException(String.Format("No target table name specified for editable column '{0}'.", baseColumnName))

            Dim pk = "" 'In case of multiple id columns values, will be joined by '|' char
            For Each IDColumnName In columnInfo.GetIDColumnsNames
                Dim resolvedColumnName = ResolveParams(IDColumnName, Nothing)
                If String.IsNullOrEmpty(resolvedColumnName) Then Throw New ArgumentException(String.Format("Id Column(s) name(s) contain empty value(s) for editable column '{0}'.", baseColumnName))

                If Not HasBaseColumn(resolvedColumnName) Then Throw New ArgumentException(String.Format("Id Column '{0}' of editable column '{1}' is not in the current view.", resolvedColumnName, baseColumnName))

                Dim ci = baseRow(resolvedColumnName)
                If IsDBNull(ci) Then Return DBNull.Value
                If pk <> "" Then pk &= "|"
                'Conerting to string is necessary for single value case since row identifier must be an hashable class instance.
                pk &= $"{baseRow(resolvedColumnName)}"
            Next
            Return pk
        End If
        Return Nothing
    End Function

    Protected Overrides Sub EditRowsData(baseRows() As DataRow, form As SensForm, UserName As String, ModificationDate As DateTime)

        Dim cmd As New SqlCommand() With {.CommandTimeout = ParentSource.CommandTimeOut}
        Dim sql As String = Nothing
        Dim vn = 1
        For Each f As FormField In form.Fields

            Dim colInfo = GetUpdatableInfo(f.Name)

            If colInfo Is Nothing Then Throw New ArgumentException("No update information in the View configuration for column: " & f.Name)
            If Not colInfo.IsValidColumnInfo Then Throw New ArgumentException("Update information incomplete in the View configuration for column: " & f.Name)

            Dim PN = $"@p{vn}"
            vn += 1


            ' A custom query is repeated once per row with its parameters renamed per field and
            ' row. With vn at 2 and two rows, @Id becomes @Id_2x0 and @Id_2x1, so the repeated
            ' statements never share a parameter.
            If colInfo.HasCustomQuery Then
                For rIndex = 0 To baseRows.Length - 1
                    Dim customSql = ResolveParams(colInfo.CustomUpdateQuery, Nothing)
                    For Each param In InferSqlParametersNames(customSql, False)
                        Dim newParamName = $"{param}_{vn}x{rIndex}"
                        ' The (?!\w) lookahead keeps the rename from touching longer names that
                        ' share the prefix, for example @Id inside @IdParent.
                        customSql = Regex.Replace(customSql, Regex.Escape(param) & "(?!\w)", newParamName)

                        Dim fieldName = param.Replace("@", "")

                        ' Each value comes from the form field named like the parameter without
                        ' "@", and otherwise from the same-named column of the current row, using
                        ' that column's type. If neither exists the edit throws.
                        Dim targetField As FormField = form.Field(fieldName) 'Try to take value from target field
                        Dim paramValue As Object, paramType As Type
                        If targetField IsNot Nothing Then
                            paramValue = targetField.Value
                            paramType = targetField.DataType
                        Else
                            If Not HasBaseColumn(fieldName) Then Throw New ArgumentException(String.Format("Custom update query of field '{0}' requires form or row field ", f.SafeName) & String.Format("'{0}' which wasn't found.", fieldName))
                            paramValue = baseRows(rIndex)(fieldName)
                            paramType = BaseColumns(fieldName).DataType
                        End If

                        ' A Nothing value is sent as DBNull so the parameter still carries a
                        ' value.
                        Dim targetValue = IIf(paramValue Is Nothing, DBNull.Value, paramValue)
                        Dim targetParam = New SqlParameter(newParamName, paramType.ToDbType()) With {.Value = targetValue}

                        cmd.Parameters.Add(targetParam)
                    Next
                    sql &= customSql & vbCrLf
                Next
            Else
                Dim IDs = colInfo.GetIDColumnsNames()
                ' With one ID column the rows are matched through a literal IN list, for example
                ' IDs 1 and 2 give WHERE [Id] IN ('1','2'); every value is compared as quoted
                ' text.
                If IDs.Count = 1 Then
                    Dim baseIDColName = ResolveParams(IDs(0), Nothing)
                    Dim IDValues = (From r As DataRow In baseRows Select r(baseIDColName).ToString.ToSafeSQLValue).ToArray
                    Dim wherePart = Join(IDValues, "','")
                    sql &= $"UPDATE {ResolveParams(colInfo.TableName, Nothing)} SET [{ResolveParams(colInfo.TargetColumnName, Nothing)}]={PN} " & $"WHERE [{baseIDColName}] IN ('{wherePart}')" & vbCrLf
                Else
                    ' With several ID columns each row gets its own AND group, and the groups are
                    ' joined with OR. For vn 2, two rows and IDs A and B this gives [A]=@pk2x1 AND
                    ' [B]=@pk2x2 OR [A]=@pk2x3 AND [B]=@pk2x4. Since AND binds tighter than OR in
                    ' T-SQL, each group matches one row.
                    sql &= $"UPDATE {ResolveParams(colInfo.TableName, Nothing)} SET [{ResolveParams(colInfo.TargetColumnName, Nothing)}]={PN} " & "WHERE"
                    Dim wherePart As String = Nothing
                    Dim ivn = 1
                    For Each bRow In baseRows
                        Dim wherePart2 As String = Nothing

                        For Each IDColName In IDs
                            Dim baseIDColName = ResolveParams(IDColName, Nothing)
                            Dim PN2 = $"@pk{vn}x{ivn}"
                            ivn += 1
                            ' wherePart2 starts as Nothing, which VB compares equal to "", so no "
                            ' AND " is put before the first column.
                            If wherePart2 <> "" Then wherePart2 &= " AND "
                            wherePart2 &= $"[{baseIDColName}]={PN2}"
                            cmd.Parameters.AddWithValue(PN2, bRow(baseIDColName))
                        Next

                        ' The first row adds no " OR"; each later row adds one before its group.
                        If wherePart <> "" Then wherePart &= " OR"

                        wherePart &= vbCrLf & wherePart2
                    Next
                    sql &= wherePart & vbCrLf
                End If
                Dim targetValue = IIf(f.Value Is Nothing, DBNull.Value, f.Value)
                Dim targetParam = New SqlParameter(PN, f.DataType.ToDbType()) With {.Value = targetValue}

                cmd.Parameters.Add(targetParam)
            End If
        Next

        ' A form with no fields leaves sql empty, and nothing is sent.
        If String.IsNullOrWhiteSpace(sql) Then
            Return
        End If

        cmd.CommandText = sql


        ' ForceTransaction makes all generated statements commit or roll back together when no
        ' shared transaction is already active.
        ExecuteTransactionCommand(cmd, True)

    End Sub

    ''' <summary>
    ''' A transaction still open from an earlier begin is committed first, so only one shared
    ''' transaction exists at a time. The connection stays open until commit or rollback.
    ''' </summary>
    Protected Overrides Sub OnBeginTransaction()
        If _GlobalTransaction IsNot Nothing Then OnCommitTransaction()

        ParentSource.Connection.OpenVerbose

        _GlobalTransaction = ParentSource.Connection.BeginTransaction()

    End Sub

    ''' <summary>
    ''' The connection is closed and the field cleared even if Commit throws, so
    ''' IsInTransaction-style state does not keep pointing at a dead transaction.
    ''' </summary>
    Protected Overrides Sub OnCommitTransaction()
        Try
            _GlobalTransaction?.Commit()
        Finally
            ParentSource.Connection.Close()
            _GlobalTransaction = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The field is cleared even when Rollback throws; in that case the Close call inside the Try
    ''' is skipped.
    ''' </summary>
    Protected Overrides Sub OnRollbackTransaction()
        Try
            _GlobalTransaction?.Rollback()
            ParentSource.Connection.Close()
        Finally
            _GlobalTransaction = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Runs a non-query command and always disposes it. Inside a shared transaction it only
    ''' attaches that transaction, because the connection was opened by OnBeginTransaction.
    ''' Otherwise it opens the connection if needed, wraps the command in its own transaction when
    ''' ForceTransaction is set, rolls back and rethrows on failure, and closes the connection only
    ''' if it was closed on entry.
    ''' </summary>
    Friend Sub ExecuteTransactionCommand(Command As SqlCommand, ForceTransaction As Boolean)

        Command.Connection = ParentSource.Connection

        If IsInTransaction Then
            Try
                Command.Transaction = _GlobalTransaction
                Command.ExecuteNonQuery()
            Finally
                Command?.Dispose()
            End Try
            Return
        End If

        Dim transaction As SqlTransaction = Nothing
        Dim wasOpen = (ParentSource.Connection.State = ConnectionState.Open)
        Try
            ParentSource.Connection.OpenVerbose

            If ForceTransaction Then
                transaction = ParentSource.Connection.BeginTransaction()
                Command.Transaction = transaction
            End If

            Command.ExecuteNonQuery()

            If ForceTransaction Then transaction.Commit()

        Catch
            transaction?.Rollback()
            Throw
        Finally
            Command?.Dispose()
            transaction?.Dispose()

            If Not wasOpen AndAlso ParentSource.Connection IsNot Nothing Then
                ParentSource.Connection.Close()
            End If
        End Try
    End Sub

#End Region


#Region " Data loading "

    ''' <summary>
    ''' The parent source is initialized on first use; a failure is rethrown with its message
    ''' prefixed.
    ''' </summary>
    Friend Sub FillTableTransaction(table As DataTable, selectQuery As String)
        Try
            If Not ParentSource.IsInitialized Then ParentSource.Initialize()
        Catch ex As Exception
            Throw New Exception("The Data Source must be initialized to load data, but the initilization failed: " & ex.Message)
        End Try


        Using dataAdapter = New SqlDataAdapter(selectQuery, ParentSource.Connection)

            dataAdapter.SelectCommand.CommandTimeout = ParentSource.CommandTimeOut

            ' SqlClient requires a command on a connection with a pending local transaction to
            ' carry that transaction, so loads made during a shared transaction must join it.
            If IsInTransaction Then dataAdapter.SelectCommand.Transaction = _GlobalTransaction

            ' Fill opens a closed connection itself and returns it to the state it found it in.
            dataAdapter.Fill(table)
        End Using
    End Sub
#End Region

#Region "Select Query"
    Public Const XML_SQLVW_SELECT_QUERY As String = "SelectQuery"

    ''' <summary>
    ''' Name / Value pairs for escaping text parameters (to avoid SQL injection) 
    ''' </summary>
    Public Shared ReadOnly Property TextParameterEscape As IEnumerable(Of KeyValuePair(Of String, String))
        Get
            Return {
                New KeyValuePair(Of String, String)("'", "''")
            }
        End Get
    End Property

    Public Property SelectQuery As String
        Get
            Return _SelectQuery
        End Get
        Set(value As String)
            ' Info is announced only when SetProperty reports a change, because the summary text
            ' is built from this query.
            If SetProperty(_SelectQuery, value, XML_SQLVW_SELECT_QUERY) Then OnPropertyChanged(NameOf(Info))
        End Set
    End Property

    ''' <summary>
    ''' Resolution errors surface with an "Invalid query:" prefix, which RefreshData and
    ''' ActivateDependencies pass on to their callers.
    ''' </summary>
    Private Function GetResolvedSelectQuery() As String
        Try
            Return ResolveParams(SelectQuery, TextParameterEscape)
        Catch ex As Exception
            Throw New Exception("Invalid query: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Matches an @ followed by one or more word characters; it does not care whether the name sits
    ''' in a string literal or a comment.
    ''' </summary>
    Private Shared ReadOnly SQL_PARAM_RGX As New Regex("@\w+", RegexOptions.Compiled)
    Private Shared ReadOnly SQL_PARAM_DECLARED_RGX As New Regex("(?<=DECLARE.*)@\w*", RegexOptions.Compiled Or RegexOptions.IgnoreCase)

    ''' <summary>
    ''' Parses a SQL query and returns its parameters names
    ''' </summary>
    ''' <param name="tsql">An SQL query</param>
    ''' <param name="includeDeclared">Whether parameters within DECLARE statement must be returned or not</param>
    Public Shared Function InferSqlParametersNames(tsql As String, includeDeclared As Boolean) As String()
        ' Names are compared without case, and the result keeps the first spelling and the order
        ' in which names first appear. "SELECT @Id, @id, @Name" gives @Id and @Name. With
        ' includeDeclared False, "DECLARE @x INT" on one line and "SELECT @x, @y" on the next
        ' gives only @y.
        Dim declaredNames As New List(Of String)

        If Not includeDeclared Then
            For Each m As Match In SQL_PARAM_DECLARED_RGX.Matches(tsql)
                If Not declaredNames.Contains(m.Value, StringComparer.InvariantCultureIgnoreCase) Then declaredNames.Add(m.Value)
            Next
        End If

        Dim parameterNames As New List(Of String)
        For Each m As Match In SQL_PARAM_RGX.Matches(tsql)
            If (includeDeclared OrElse Not declaredNames.Contains(m.Value, StringComparer.InvariantCultureIgnoreCase)) _
                AndAlso Not parameterNames.Contains(m.Value, StringComparer.InvariantCultureIgnoreCase) Then parameterNames.Add(m.Value)
        Next
        Return parameterNames.ToArray()
    End Function

    ''' <summary>
    ''' Refreshes only when data is loaded, the view is not being edited and the select query uses
    ''' the changed parameter. While the store is applying a configuration the refresh is only
    ''' flagged, so several parameter changes lead to one reload. Any refresh error is rethrown
    ''' naming the parameter.
    ''' </summary>
    Protected Overrides Sub OnParameterValueChanged(sender As Object, e As ParameterValueChangedEventArgs)
        MyBase.OnParameterValueChanged(sender, e)

        Try
            If Not DataLoaded OrElse Me.IsEditingObject() Then Return 'No need to refresh data if data not loaded or if we are currently editing the view

            If Not SensParameter.UsesParameter(SelectQuery, e.ParameterSystemName) Then Return 'Parameter not used by current view

            If ParametersStore().IsApplyingConfiguration Then 'Loading or configuring
                _HasDelayedParameterRefresh = True
            Else
                Refresh(RefreshReason.ParameterChanged)
            End If
        Catch ex As Exception
            Throw New Exception($"A refreshed triggered by parameter '{e.ParameterSystemName}' raised an error: " & ex.Message)
        End Try
    End Sub

    Protected Overrides Sub OnStoreApplyingConfiguration(sender As Object, e As EventArgs)
        MyBase.OnStoreApplyingConfiguration(sender, e)
        ' Records whether data was showing before the apply starts.
        _WasLoadedBeforeConfigurationChange = DataLoaded
    End Sub

    ''' <summary>
    ''' Reloads after an apply either when a parameter change was deferred, or when data was loaded
    ''' before the apply and is no longer loaded afterwards, even if no used parameter changed.
    ''' </summary>
    Protected Overrides Sub OnStoreConfigurationApplied(sender As Object, e As EventArgs)
        MyBase.OnStoreConfigurationApplied(sender, e)

        'Refresh if there was a delayed refresh or if the view was loaded before the change of configuration
        If _HasDelayedParameterRefresh OrElse (_WasLoadedBeforeConfigurationChange AndAlso Not DataLoaded) Then Refresh(RefreshReason.ParameterChanged)
    End Sub
#End Region

#Region " Updatable columns info "
    Public Const XML_SQLVW_COLUMNS_INFO = "UpdatableColumnsInfo"

    ''' <summary>
    ''' Each entry describes one editable column: target table, target column, ID columns or a
    ''' custom update query, and value rules.
    ''' </summary>
    Public ReadOnly Property ColumnsInfo As New RangeBindingList(Of UpdatableColumnInfo)

    ''' <summary>
    ''' The match is case-sensitive, and with duplicate column names the first entry wins.
    ''' </summary>
    Private Function GetUpdatableInfo(ByVal Name As String) As UpdatableColumnInfo
        If ColumnsInfo Is Nothing OrElse ColumnsInfo.Count <= 0 Then Return Nothing
        Return ColumnsInfo.FirstOrDefault(Function(uci) String.Equals(uci.ColumnName, Name, StringComparison.InvariantCulture))
    End Function

    ''' <summary>
    ''' Columns without update info have no value restrictions, have no allowed-value list
    ''' (Nothing), and allow both null and other values.
    ''' </summary>
    Public Overrides Function HasValueRestrictions(ColumnName As String) As Boolean
        Dim uci = GetUpdatableInfo(ColumnName)
        Return uci IsNot Nothing AndAlso uci.HasValueRestrictions
    End Function

    Public Overrides Function GetAllowedValues(ColumnName As String, Context As EditingContext) As List(Of FieldAllowedValue)
        Dim uci = GetUpdatableInfo(ColumnName)
        If uci Is Nothing Then Return Nothing
        Return uci.GetAllowedValues(Me, Context)
    End Function

    Public Overrides Function AllowNull(ColumnName As String) As Boolean
        Dim uci = GetUpdatableInfo(ColumnName)
        If uci Is Nothing Then Return True
        Return uci.AllowNull
    End Function

    Public Overrides Function AllowOtherValues(COlumnName As String) As Boolean
        Dim uci = GetUpdatableInfo(COlumnName)
        If uci Is Nothing Then Return True
        Return uci.AllowOtherValues
    End Function


#End Region

#Region "SqlNotifications"


    ''' <summary>
    ''' Used instead of the select query for notifications when UseCustomNotificationsQueries is
    ''' set; these texts are run as written, without parameter resolution.
    ''' </summary>
    Public Property CustomNotificationsQueries As New BindingList(Of StringValue)

    Private _UseCustomNotificationsQueries As Boolean = False

    Public Property UseCustomNotificationsQueries As Boolean
        Get
            Return _UseCustomNotificationsQueries
        End Get
        Set(value As Boolean)
            SetProperty(_UseCustomNotificationsQueries, value, XML_SQLVW_USE_CUSTOM_QUERIES)
        End Set
    End Property

    Private _ListenToNotifications As Boolean = False

    ''' <summary>
    ''' Read by RefreshData and OnDataChanged; changing it does not subscribe or unsubscribe by
    ''' itself.
    ''' </summary>
    Public Property ListenToNotifications As Boolean
        Get
            Return _ListenToNotifications
        End Get
        Set(value As Boolean)
            SetProperty(_ListenToNotifications, value, XML_SQLVW_LISTEN_TO_NOTIFICATIONS)
        End Set
    End Property

    ''' <summary>
    ''' Last change type reported by a notification; RefreshData resets it to NoChange, which makes
    ''' HasDataChanges False.
    ''' </summary>
    Private _Changes As DataChangeType

    Public ReadOnly Property Changes As DataChangeType Implements INotifyDataChanges.Changes
        Get
            Return _Changes
        End Get
    End Property

    Private Sub SetChanges(value As DataChangeType)
        ' HasDataChanges is derived from Changes, so it is announced only when Changes actually
        ' changes.
        If SetUnlockedProperty(_Changes, value, NameOf(Changes)) Then
            OnPropertyChanged(NameOf(HasDataChanges))
        End If
    End Sub


    Public ReadOnly Property HasDataChanges As Boolean Implements INotifyDataChanges.HasDataChanges
        Get
            Return Changes <> DataChangeType.NoChange
        End Get
    End Property


    ''' <summary>
    ''' One subscription at a time: the dependency, the commands registered with it, and a lock
    ''' shared by activation and deactivation.
    ''' </summary>
    Private _Dependency As SqlDependency
    Private _DependenciesCommands As List(Of SqlCommand)
    Private ReadOnly _DependencyLock As New Object

    ''' <summary>
    ''' Registers SqlDependency subscriptions by running either the resolved select query or each
    ''' custom query on a fresh connection; registration happens when a command associated with the
    ''' dependency executes. Monitor locks are re-entrant, so the nested DeactivateDependencies call
    ''' does not deadlock. If any command fails, the partial subscription is removed and the error
    ''' is rethrown as ArgumentException.
    ''' </summary>
    Private Sub ActivateDependencies()
        SyncLock _DependencyLock
            ParentSource.StartDependencyService()

            'Because OnDataChanged calls ActivateDependencies, deactivate dependencies before activating them will prevent double activation 
            If _Dependency IsNot Nothing Then DeactivateDependencies()

            _Dependency = New SqlDependency
            Using connection = ParentSource.GetSqlConnection("")
                connection.OpenVerbose

                _DependenciesCommands = New List(Of SqlCommand)

                If Not UseCustomNotificationsQueries Then
                    Dim cmdd = New SqlCommand(GetResolvedSelectQuery(), connection)
                    _DependenciesCommands.Add(cmdd)
                    _Dependency.AddCommandDependency(cmdd)
                Else
                    For Each query In CustomNotificationsQueries
                        Dim cmdd = New SqlCommand(query.Value, connection)
                        _DependenciesCommands.Add(cmdd)
                        _Dependency.AddCommandDependency(cmdd)
                    Next
                End If


                ' Attached before the commands run, so the handler is in place as soon as the
                ' subscriptions exist.
                AddHandler _Dependency.OnChange, AddressOf Dependency_OnChange

                Try
                    For Each cmdd In _DependenciesCommands
                        cmdd.ExecuteNonQuery()
                    Next
                Catch ex As Exception
                    DeactivateDependencies()
                    Throw New ArgumentException(String.Format("One of the notification queries could not be executed, {0}", ex.Message))
                Finally
                    connection.Close()
                End Try

            End Using
        End SyncLock

    End Sub

    ''' <summary>
    ''' Does nothing when no dependency is active, so it may be called repeatedly. Each command's
    ''' Notification is cleared before disposal.
    ''' </summary>
    Private Sub DeactivateDependencies()
        SyncLock _DependencyLock
            If _Dependency IsNot Nothing Then
                RemoveHandler _Dependency.OnChange, AddressOf Dependency_OnChange
                _Dependency = Nothing
                For Each cmd In _DependenciesCommands
                    cmd.Notification = Nothing
                    cmd.Dispose()
                Next
                _DependenciesCommands = Nothing
            End If
        End SyncLock
    End Sub

    Public Event DataChanged(sender As Object, e As DataChangedEventArgs) Implements INotifyDataChanges.DataChanged

    ''' <summary>
    ''' A SqlDependency fires only once, so the used subscription is removed first and OnDataChanged
    ''' decides whether to subscribe again. Insert, Update and Delete map to row-level changes; the
    ''' listed server and error infos map to DataChanged and carry the info as InnerArgs. Any other
    ''' value, for example Restart, maps to Unknown.
    ''' </summary>
    Private Sub Dependency_OnChange(sender As Object, e As Microsoft.Data.SqlClient.SqlNotificationEventArgs)
        DeactivateDependencies()
        Select Case e.Info
            Case Microsoft.Data.SqlClient.SqlNotificationInfo.Delete
                OnDataChanged(DataChangeType.RowDeleted, SqlDependencyMessage(e.Info))
            Case Microsoft.Data.SqlClient.SqlNotificationInfo.Insert
                OnDataChanged(DataChangeType.RowAdded, SqlDependencyMessage(e.Info))
            Case Microsoft.Data.SqlClient.SqlNotificationInfo.Update
                OnDataChanged(DataChangeType.RowUpdated, SqlDependencyMessage(e.Info))
            Case Microsoft.Data.SqlClient.SqlNotificationInfo.AlreadyChanged,
                Microsoft.Data.SqlClient.SqlNotificationInfo.Unknown,
                Microsoft.Data.SqlClient.SqlNotificationInfo.Truncate,
                Microsoft.Data.SqlClient.SqlNotificationInfo.Drop,
                Microsoft.Data.SqlClient.SqlNotificationInfo.Alter,
                Microsoft.Data.SqlClient.SqlNotificationInfo.Error,
                Microsoft.Data.SqlClient.SqlNotificationInfo.Query,
                Microsoft.Data.SqlClient.SqlNotificationInfo.Invalid,
                Microsoft.Data.SqlClient.SqlNotificationInfo.Options,
                Microsoft.Data.SqlClient.SqlNotificationInfo.Isolation,
                Microsoft.Data.SqlClient.SqlNotificationInfo.Expired,
                Microsoft.Data.SqlClient.SqlNotificationInfo.Resource,
                Microsoft.Data.SqlClient.SqlNotificationInfo.PreviousFire,
                Microsoft.Data.SqlClient.SqlNotificationInfo.TemplateLimit,
                Microsoft.Data.SqlClient.SqlNotificationInfo.Merge
                OnDataChanged(DataChangeType.DataChanged, SqlDependencyMessage(e.Info), e.Info)
            Case Else
                OnDataChanged(DataChangeType.Unknown, SqlDependencyMessage(e.Info), e.Info)
        End Select

    End Sub

    ''' <summary>
    ''' Every event is stamped with local time and asks for a partial data load. A new subscription
    ''' is made only for types other than DataChanged, only while ListenToNotifications is set, and
    ''' only when no subscription exists. The error, expiry and invalid-query infos therefore leave
    ''' the view unsubscribed until the next RefreshData.
    ''' </summary>
    Private Sub OnDataChanged(ChangeType As DataChangeType, Optional Message As String = Nothing, Optional InnerArgs As Object = Nothing)
        SetChanges(ChangeType)
        RaiseEvent DataChanged(Me, New DataChangedEventArgs(Now, ChangeType, DataChangeRefreshType.PartialDataLoad, Message, InnerArgs))

        If ChangeType <> DataChangeType.DataChanged AndAlso ListenToNotifications AndAlso _Dependency Is Nothing Then ActivateDependencies()
    End Sub

    ''' <summary>
    ''' Turns a notification info into user text; values not listed here, and any future ones, get a
    ''' generic message.
    ''' </summary>
    Private Function SqlDependencyMessage(Info As SqlNotificationInfo) As String
        Select Case Info
            Case SqlNotificationInfo.Delete
                Return "Object(s) have been deleted."
            Case SqlNotificationInfo.Insert
                Return "Object(s) have been inserted."
            Case SqlNotificationInfo.Update
                Return "Object(s) have been updated."
            Case SqlNotificationInfo.AlreadyChanged, SqlNotificationInfo.PreviousFire
                Return "The notification already fired."
            Case SqlNotificationInfo.Error, SqlNotificationInfo.Merge
                Return "An internal error occured on the notification server."
            Case SqlNotificationInfo.Expired
                Return "The notification expired."
            Case SqlNotificationInfo.Options
                Return "The Server does not allow notifications."
            Case SqlNotificationInfo.TemplateLimit
                Return "Maximum notification allowed limit exceeded."
            Case SqlNotificationInfo.Query, SqlNotificationInfo.Invalid
                Return $"The notification query contains an invalid or not supported statement, e.g. SELECT *, Table without schema prefix, aggregate or View reference.{Constants.mnl(2)}See {HelpMap.TopicUrl("MicrosoftSQLServer.html#ActivateNotifications")} for more information."
            Case SqlNotificationInfo.Isolation
                Return "The notification statement was executed under an isolation mode that was not valid."
            Case SqlNotificationInfo.Resource
                Return "Notification cannot be sent, the server is under resource pressure."
            Case SqlNotificationInfo.Restart
                Return "The notification server has been restarted."
            Case SqlNotificationInfo.Truncate, SqlNotificationInfo.Drop, SqlNotificationInfo.Alter
                Return "Objects required for the notification have been modified on the server."
            Case Else
                Return "Unknown notification received."
        End Select
    End Function

    ''' <summary>
    ''' Closing the view drops the subscription, so no further notifications are handled for it.
    ''' </summary>
    Protected Overrides Sub OnViewClosed(e As SensDataViewEventArgs)
        MyBase.OnViewClosed(e)
        DeactivateDependencies()
    End Sub
#End Region

#Region "Actionables"
    ''' <summary>
    ''' GetXmlNamedElement treats every entry as SqlActionable and LoadXmlElementData creates only
    ''' SqlActionable entries, so entries are expected to be of that type.
    ''' </summary>
    Public ReadOnly Property Actionables As New BindingList(Of Actionable) Implements IActionables.Actionables
#End Region


#Region " XML handling "
    Public Const XML_SQLVW_ACTIONABLES = "Actionables"
    Public Const XML_SQLVW_LISTEN_TO_NOTIFICATIONS As String = "ListenToNotifications"
    Public Const XML_SQLVW_USE_CUSTOM_QUERIES As String = "UseCustomNotificationsQueries"
    Public Const XML_SQLVW_CUSTOM_QUERIES As String = "CustomNotificationsQueries"
    Public Const XML_SQLVW_NOTIFICATION_QUERY As String = "NotificationQuery"

    ''' <summary>
    ''' Adds the query, the two notification flags as "True"/"False" attributes, and child sections
    ''' for column infos, actionables and custom notification queries to the base element.
    ''' LoadXmlElementData reads back the same names.
    ''' </summary>
    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim rootNode = MyBase.GetXmlNamedElement(xmlDoc, rootName)

        rootNode.SetAttribute(XML_SQLVW_SELECT_QUERY, SelectQuery)

        Dim columnsNode = xmlDoc.CreateElement(XML_SQLVW_COLUMNS_INFO)
        For Each ci In ColumnsInfo
            columnsNode.AppendChild(ci.ToXmlDefaultElement(xmlDoc))
        Next
        rootNode.AppendChild(columnsNode)

        Dim actionablesNode = xmlDoc.CreateElement(XML_SQLVW_ACTIONABLES)
        For Each a As SqlActionable In Actionables
            actionablesNode.AppendChild(a.ToXmlDefaultElement(xmlDoc))
        Next
        rootNode.AppendChild(actionablesNode)

        rootNode.SetAttribute(XML_SQLVW_LISTEN_TO_NOTIFICATIONS, ListenToNotifications.ToString)
        rootNode.SetAttribute(XML_SQLVW_USE_CUSTOM_QUERIES, UseCustomNotificationsQueries.ToString)

        Dim customNotificationsNode = xmlDoc.CreateElement(XML_SQLVW_CUSTOM_QUERIES)
        For Each scn In CustomNotificationsQueries
            customNotificationsNode.AppendChild(xmlDoc.CreateElement(XML_SQLVW_NOTIFICATION_QUERY, scn.Value))
        Next
        rootNode.AppendChild(customNotificationsNode)

        Return rootNode
    End Function

    ''' <summary>
    ''' The three collections are cleared first so loading replaces rather than appends, and the
    ''' base data is loaded before the SQL-specific parts. Unknown child or attribute names are
    ''' ignored. Missing attributes leave the current values unchanged.
    ''' </summary>
    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)

        Actionables.Clear()
        ColumnsInfo.Clear()
        CustomNotificationsQueries.Clear()

        MyBase.LoadXmlElementData(Elt)

        For Each n As XmlNode In Elt.ChildNodes
            Select Case n.Name
                Case XML_SQLVW_COLUMNS_INFO
                    ' Every child of these sections is cast to XmlElement, so the sections are
                    ' expected to contain elements only; entries with other names are skipped.
                    For Each c As XmlElement In n.ChildNodes
                        If c.Name = "UpdatableColumnInfo" Then ColumnsInfo.Add(New UpdatableColumnInfo(c))
                    Next
                Case XML_SQLVW_ACTIONABLES
                    For Each c As XmlElement In n.ChildNodes
                        If c.Name = "SqlActionable" Then Actionables.Add(New SqlActionable(Me, c))
                    Next
                Case XML_SQLVW_CUSTOM_QUERIES
                    For Each c As XmlElement In n.ChildNodes
                        If c.Name = XML_SQLVW_NOTIFICATION_QUERY Then CustomNotificationsQueries.Add(New StringValue(c.InnerText))
                    Next
            End Select
        Next

        For Each xa As XmlAttribute In Elt.Attributes
            Select Case xa.Name
                Case XML_SQLVW_SELECT_QUERY
                    ' Set through the property, so Info is announced as well.
                    SelectQuery = xa.Value
                Case XML_SQLVW_LISTEN_TO_NOTIFICATIONS
                    ' Boolean.Parse accepts True or False in any letter case and throws
                    ' FormatException otherwise, which matches what GetXmlNamedElement writes.
                    ListenToNotifications = Boolean.Parse(xa.Value)
                Case XML_SQLVW_USE_CUSTOM_QUERIES
                    UseCustomNotificationsQueries = Boolean.Parse(xa.Value)
            End Select
        Next

    End Sub
#End Region

#Region " Disposal "
    ''' <summary>
    ''' Disposes the notification commands from the end of the list backwards, removing each one,
    ''' and detaches the change handler before releasing the dependency; the base class is disposed
    ''' last.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        'Dispose child objects
        If disposing AndAlso _DependenciesCommands IsNot Nothing Then
            For i = _DependenciesCommands.Count - 1 To 0 Step -1
                _DependenciesCommands(i).Dispose()
                _DependenciesCommands.RemoveAt(i)
            Next
        End If
        If disposing AndAlso _Dependency IsNot Nothing Then
            RemoveHandler _Dependency.OnChange, AddressOf Dependency_OnChange
            _Dependency = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

End Class
