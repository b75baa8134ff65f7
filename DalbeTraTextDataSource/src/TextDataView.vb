' Loads a delimited text file into a DataTable, infers a type for each column, and writes edits
' back to the file. RefreshData calls RefreshFromFile, which reads the file twice with
' TextFieldParser. The first pass builds the columns, samples the leading rows to pick types, and
' checks the rest of the lines against those types. The second pass fills the rows. EditRowsData,
' AddRow and DeleteRow either save at once through SaveDataFile or, inside a transaction, set
' _HasUnsavedEdit and write to a temp file created by OnBeginTransaction. Commit rewrites the
' source file, rollback deletes the temp file, and the action list is rebuilt after every refresh.
Imports System.ComponentModel
Imports DalbeTra.Api.External

Imports DalbeTra.Api
Imports DalbeTra.Api.Gui
Imports System.IO
Imports System.Reflection
Imports DalbeTra.Api.Extensions
Imports System.Globalization
Imports System.Xml
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.FileIO

''' <summary>
''' The view expects a TextDataSource parent and shares two pieces of transaction state between its
''' methods: _TransactionTempPath, which is set only between begin and commit or rollback, and
''' _HasUnsavedEdit, which marks edits not yet flushed to that temp file.
''' </summary>
Public Class TextDataView
    Inherits SensEditDataView
    Implements IUserConfigurable, IActionables
#Region "TextDataView Declarations"


#Region "Properties"

    Public Property SourceFilePath() As String
        Get
            Return _SourceFilePath
        End Get
        Set(ByVal value As String)
            ' SourceAbsoluteFilePath is derived from this value, so when SetProperty returns True
            ' its listeners are notified as well.
            If SetProperty(_SourceFilePath, value, XML_TXTVW_FILE_PATH) Then
                OnPropertyChanged("SourceAbsoluteFilePath")
            End If
        End Set
    End Property
    Private _SourceFilePath As String
    Private _SourceAbsoluteFilePath As String
    ''' <summary>
    ''' Holds the relative path that _SourceAbsoluteFilePath was last resolved from. It is set only
    ''' once a dispatcher has resolved the path, so without a dispatcher the raw path is returned
    ''' and resolution is tried again on the next read.
    ''' </summary>
    Private _CachedSourceFilePath As String
    Public ReadOnly Property SourceAbsoluteFilePath() As String
        Get
            ' Recomputes only when the stored relative path differs from the one last resolved, so
            ' repeated reads do not call ResolveRelativePath again.
            If Not Equals(_CachedSourceFilePath, _SourceFilePath) Then
                If ParentDispatcher() Is Nothing Then
                    _SourceAbsoluteFilePath = _SourceFilePath
                Else
                    _SourceAbsoluteFilePath = ParentDispatcher.ResolveRelativePath(_SourceFilePath, Nothing)
                    _CachedSourceFilePath = _SourceFilePath
                End If
            End If
            Return _SourceAbsoluteFilePath
        End Get
    End Property


    Private _Delimiter As String = ","
    Public Property Delimiter() As String
        Get
            Return _Delimiter
        End Get
        Set(ByVal value As String)
            SetProperty(_Delimiter, value, XML_TXTVW_DELIMITER)
        End Set
    End Property
    Private _HasHeaders As Boolean = True
    Public Property HasHeaders() As Boolean
        Get
            Return _HasHeaders
        End Get
        Set(ByVal value As Boolean)
            SetProperty(_HasHeaders, value, XML_TXTVW_HAS_HEADERS)
        End Set
    End Property

    Private _TextQualified As Boolean = False
    Public Property TextQualified() As Boolean
        Get
            Return _TextQualified
        End Get
        Set(ByVal value As Boolean)
            SetProperty(_TextQualified, value, XML_TXTVW_TEXT_QUALIFIED)
        End Set
    End Property

    Private _AutoDetectTypes As Boolean = True
    Public Property AutoDetectTypes() As Boolean
        Get
            Return _AutoDetectTypes
        End Get
        Set(ByVal value As Boolean)
            SetProperty(_AutoDetectTypes, value, "AutoDetectTypes")
        End Set
    End Property

    ''' <summary>
    ''' Used as a fallback exact format, after the culture-based parse, both when detecting Date
    ''' columns and when loading their values. It means a two-digit year, month and day separated by
    ''' slashes.
    ''' </summary>
    Private _DateFormat As String = "yy/MM/dd"
    Public Property DateFormat() As String
        Get
            Return _DateFormat
        End Get
        Set(ByVal value As String)
            SetProperty(_DateFormat, value, "DateFormat")
        End Set
    End Property

    ''' <summary>
    ''' Number of lines used to choose column types. It is not exposed as a property, so it stays at
    ''' 10.
    ''' </summary>
    Private _RowsToScan As Integer = 10

    Public ReadOnly Property ParentSource() As TextDataSource
        Get
            ' CType throws InvalidCastException if the base parent is not a TextDataSource.
            Return CType(MyBase.Parent, TextDataSource)
        End Get
    End Property

#End Region

#Region "Code relatif à la viewDefinition"

    Public Const XML_TXTVW_FILE_PATH As String = "SourceFilePath"
    Public Const XML_TXTVW_DELIMITER As String = "Delimiter"
    Public Const XML_TXTVW_HAS_HEADERS As String = "HasHeaders"
    Public Const XML_TXTVW_TEXT_QUALIFIED As String = "TextQualified"

    Public Sub New()
    End Sub

    Public Sub New(ByVal Parent As TextDataSource) 'Quand un Parent est spécifié (gestion manuelle)
        MyBase.New(Parent)
    End Sub

    Public Sub New(Parent As TextDataSource, Name As String) 'Quand un Parent est spécifié (gestion manuelle)
        MyBase.New(Parent, Name)
    End Sub

    Public Sub New(ByVal Parent As TextDataSource, ByVal Elt As XmlElement) 'Charger à partir d'un fichier XML
        MyBase.New(Parent)
        ' Runs after the base constructor has attached the parent, so LoadXmlElementData can apply
        ' the stored attributes through the property setters.
        Me.LoadXmlElement(Elt)
    End Sub


#End Region

#Region "Implémentation Interface des View de type Text"


    ''' <summary>
    ''' Set the parent text source for this view
    ''' </summary>
    ''' <param name="source">source attached to this view</param>
    Public Shadows Sub SetParent(source As TextDataSource)
        ' Shadows the base method so that only a TextDataSource can be attached through this type.
        MyBase.SetParent(source)
    End Sub

    ''' <summary>
    ''' Resume of the source information
    ''' </summary>
    ''' <value></value>
    ''' <returns>Returns the filepath</returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property Info As String
        Get
            Return SourceFilePath
        End Get
    End Property

    Protected Overrides Sub OnViewRefreshing(ByVal e As SensDataViewRefreshEventArgs)
        MyBase.OnViewRefreshing(e)
        ' Inside a transaction, pending edits are first written to the temp file, because
        ' RefreshData reloads from that file and would otherwise drop them.
        If IsInTransaction AndAlso _HasUnsavedEdit Then
            SaveDataFile()
            '_HasUnsavedEdit reset in SaveFile
        End If
    End Sub


    ''' <summary>
    ''' Overload the refresh method
    ''' </summary>
    ''' <param name="table"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub RefreshData(ByVal table As DataTable)
        ' Inside a transaction the view reads its temp copy, and the file parameters keep
        ' describing the real source. They are only published outside a transaction.
        If IsInTransaction Then
            RefreshFromFile(table, _TransactionTempPath)
        Else
            RefreshFromFile(table, SourceAbsoluteFilePath)

            'Provide information about the file used 
            ParametersStore.SetParameter(XML_TXTVW_FILE_PATH, SourceAbsoluteFilePath)
            ParametersStore.SetParameter("SourceFileDirectory", Path.GetDirectoryName(SourceAbsoluteFilePath))
            ParametersStore.SetParameter("SourceFileName", Path.GetFileName(SourceAbsoluteFilePath))
            ' RefreshFromFile has already thrown if the file is missing, so LastWriteTime here
            ' comes from an existing file. CStr formats it with the current culture.
            ParametersStore.SetParameter("SourceFileWriteDate", CStr(New FileInfo(SourceAbsoluteFilePath).LastWriteTime))
        End If
    End Sub

    Private Sub RefreshFromFile(table As DataTable, filepath As String)

        ' Throwing here leaves the table's columns and rows as they were before the refresh.
        If Not File.Exists(filepath) Then
            Throw New FileNotFoundException("The file cannot be found", filepath)
        End If

        If IsInTransaction Then
            ' SaveDataFile returns without writing when the base table has no pending changes, so
            ' this only writes when there is something to keep.
            SaveDataFile() 'Make sure there is no loss data
        End If


        Dim tempTable As New DataTable
        Dim lineNumber As Integer
        Dim remainingFields As New List(Of String())

        'We parse the first lines to get column and type
        Using parser = New TextFieldParser(filepath)
            parser.TextFieldType = FieldType.Delimited
            parser.SetDelimiters(Me.Delimiter)
            parser.HasFieldsEnclosedInQuotes = Me.TextQualified

            lineNumber = 0
            ' A file with no lines at all is rejected before any column exists.
            If parser.EndOfData Then
                Throw New ArgumentException("The file is empty")
            End If

            If HasHeaders Then
                For Each field In parser.ReadFields
                    tempTable.Columns.AddUnique(field)
                Next
            Else
                ' Without headers, columns are named from the field count of the first line. For
                ' example, three fields give Column1, Column2 and Column3, and that line is kept
                ' as the first sampled data row.
                Dim headerFields = parser.ReadFields()
                lineNumber += 1
                Dim countFields = headerFields.Count()
                For columnCount = 1 To countFields
                    tempTable.Columns.Add("Column" & columnCount)
                Next
                tempTable.Rows.Add(headerFields)
            End If

            ' Only the first _RowsToScan lines (10) pick the types; later lines can only force String. With headers that is ten
            ' data rows; without headers the first line counts as one of them.
            While Not parser.EndOfData AndAlso lineNumber < _RowsToScan
                Dim fields = parser.ReadFields
                ' Only extra fields are rejected. A line with fewer fields fills the leading
                ' columns and leaves the others empty. Lines after the sample are not checked
                ' here.
                If fields.Count > tempTable.Columns.Count Then
                    Throw New ArgumentException(String.Format("There are more fields in the file at row {0} than columns in the table.", lineNumber) & mnl(2) & _
                                                String.Format("If some fields contains the field delimiter ({0}) make sure they are enclosed ", Me.Delimiter) & _
                                                String.Format("in quotes and activate the option {0}", XML_TXTVW_TEXT_QUALIFIED))
                End If
                tempTable.Rows.Add(fields)
                lineNumber += 1
            End While

            ' The remaining lines are kept so the detected types can be checked against every row.
            While Not parser.EndOfData
                ' The rest of the file is held in memory as raw field arrays until type detection
                ' is done.
                remainingFields.Add(parser.ReadFields())
            End While

        End Using

        ' Columns are rebuilt from scratch on each refresh, so a changed header line or a newly
        ' detected type takes effect on reload.
        table.Columns.Clear()
        For Each col As DataColumn In tempTable.Columns

            'Une fois ou toutes les lignes vérifiés, on met à jour notre table
            Dim bestType As Type = Nothing 'type the most adapted when we explore the first fiew rows

            ' For each column, bestType starts as Nothing and each non-empty sample value may only
            ' keep or widen it, trying Date, Integer, Double and Boolean in that order. For
            ' example, "1" then "2.5" gives Integer then Double, while "1" then "yes" fails every
            ' allowed test and ends as String, which stops the scan for that column.
            If Me.AutoDetectTypes Then 'We parse the temp table to find best types
                For Each row As DataRow In tempTable.Rows
                    If IsDBNull(row(col.ColumnName)) Then
                        Continue For 'Nothing to change from type here
                    End If

                    Dim value As String = row(col.ColumnName)
                    If String.IsNullOrEmpty(value) Then
                        Continue For
                    End If

                    'Tests the different type (base on ado types) for the first row
                    If bestType Is Nothing OrElse bestType Is GetType(Date) Then
                        If IsDate(value) OrElse Date.TryParseExact(value, Me.DateFormat, Nothing, DateTimeStyles.None, Nothing) Then
                            bestType = GetType(Date)
                            Continue For
                        End If
                    End If
                    If bestType Is Nothing OrElse bestType Is GetType(Integer) Then
                        If Integer.TryParse(value, Nothing) Then
                            bestType = GetType(Integer)
                            Continue For
                        End If
                    End If
                    ' An Integer column may widen to Double, but a Double column never narrows
                    ' back. For example, "2.5" then "1" stays Double because the Integer test is
                    ' skipped once bestType is Double.
                    If bestType Is Nothing OrElse bestType Is GetType(Integer) OrElse bestType Is GetType(Double) Then
                        If Double.TryParse(value, Nothing) Then
                            bestType = GetType(Double)
                            Continue For
                        End If
                    End If
                    If bestType Is Nothing OrElse bestType Is GetType(Boolean) Then
                        If Boolean.TryParse(value, Nothing) Then
                            bestType = GetType(Boolean)
                            Continue For
                        End If
                    End If
                    bestType = GetType(String)
                    Exit For
                Next
            End If

            ' A column whose sampled values are all empty or DBNull ends up as String.
            If bestType Is Nothing Then
                bestType = GetType(String)
            End If
            ' Lines beyond the sample are checked with FitsColumnType, which uses table.Locale,
            ' whereas the sample used the current culture. A single non-empty value that does not
            ' convert turns the column into String. For example, ten integer rows followed by
            ' "1.5" give String, not Double, because Convert.ChangeType to Integer fails. Lines
            ' too short to reach this column are skipped.
            If bestType IsNot GetType(String) AndAlso remainingFields.Any(Function(f) col.Ordinal < f.Length AndAlso Not String.IsNullOrEmpty(f(col.Ordinal)) AndAlso Not FitsColumnType(f(col.Ordinal), bestType, table.Locale)) Then
                bestType = GetType(String)
            End If
            table.Columns.Add(col.ColumnName, bestType)

        Next


        ' Second pass over the whole file. Without headers, the first line is read again here as a
        ' data row.
        Using parser = New TextFieldParser(filepath)
            parser.TextFieldType = FieldType.Delimited
            parser.SetDelimiters(Me.Delimiter)
            parser.HasFieldsEnclosedInQuotes = Me.TextQualified

            If HasHeaders Then parser.ReadFields() 'Read current line for nothing

            While Not parser.EndOfData

                Dim currentFields As String() = parser.ReadFields()
                Dim row As DataRow = table.NewRow
                For i = 0 To currentFields.Count - 1
                    ' Empty fields are not assigned, so they stay DBNull, which AllowNull accepts
                    ' for every column.
                    If String.IsNullOrEmpty(currentFields(i)) Then
                        'Do nothing
                    Else
                        Dim destType As Type = table.Columns(i).DataType

                        'Specialized code for Date with a default format that can 
                        If destType Is GetType(Date) Then
                            Dim d As DateTime
                            ' Dates are parsed explicitly so that the DateFormat fallback applies.
                            ' A value that matches neither parse is left DBNull rather than
                            ' raising an error.
                            If Date.TryParse(currentFields(i), d) OrElse DateTime.TryParseExact(currentFields(i), Me.DateFormat, Nothing, DateTimeStyles.None, d) Then
                                row(i) = d
                            End If
                        Else
                            ' Non-date values are assigned as strings, and the DataTable converts
                            ' them to the column's type on assignment.
                            row(i) = currentFields(i)
                        End If

                    End If

                Next
                table.Rows.Add(row)
            End While
            ' Marks the loaded rows as unchanged, so SaveDataFile's GetChanges check only reacts
            ' to edits made after this load.
            table.AcceptChanges()
        End Using

    End Sub

    Public Overrides ReadOnly Property RelativePathRoot As String
        Get
            ' Returns Nothing when no file is set. Otherwise it returns the folder of the resolved
            ' file, for resolving other paths relative to it.
            If String.IsNullOrEmpty(SourceAbsoluteFilePath) Then
                Return Nothing
            Else
                Return Path.GetDirectoryName(SourceAbsoluteFilePath)
            End If
        End Get
    End Property

#End Region

#Region "Interface Configurable"

    Public Function GetConfigurationControl() As UserControl Implements IUserConfigurable.GetConfigurationControl
        ' Each call builds a new configuration control bound to this view.
        Return New TextViewControl(Me)
    End Function

    Public ReadOnly Property IsConfigured() As Boolean Implements IUserConfigurable.IsConfigured
        Get
            ' Always reports configured, even when no file path has been set yet.
            Return True
        End Get
    End Property
#End Region

#Region "Edition"

    Protected Overrides Sub EditRowsData(baseRows() As DataRow, Form As SensForm, UserName As String, ModificationDate As Date)
        ' Each modified form field is copied into every selected row, and unmodified fields leave
        ' the rows untouched.
        For Each Field As FormField In Form.Fields
            If Field.IsModified Then
                For Each Row As DataRow In baseRows
                    Row(Field.Name) = Field.Value
                Next
            End If
        Next

        If IsInTransaction Then
            ' During a transaction the write is deferred and done by OnViewRefreshing,
            ' RefreshFromFile or commit.
            _HasUnsavedEdit = True
            'Rien à faire, sauvegarde des données dans OnCommitTRansaction
        Else
            SaveDataFile()
        End If

    End Sub


    ''' <summary>
    ''' Chooses the temp file during a transaction and the source file otherwise. It clears
    ''' _HasUnsavedEdit even when nothing was written because the table had no changes.
    ''' </summary>
    Public Sub SaveDataFile()
        If IsInTransaction Then
            SaveDataFile(_TransactionTempPath, False)
        Else
            SaveDataFile(SourceAbsoluteFilePath, False)
        End If


        _HasUnsavedEdit = False

    End Sub

    Private Const QUOTE As String = """"
    Private Const DOUBLE_QUOTE As String = QUOTE & QUOTE
    ''' <summary>
    ''' Characters that force quoting whatever the delimiter is. EscapeString also checks the
    ''' delimiter itself.
    ''' </summary>
    Private Shared CHAR_TO_QUOTE As Char() = New Char() {","c, ";"c, QUOTE, ControlChars.Lf}
    Private _TransactionTempPath As String


    Private Sub SaveDataFile(Filepath As String, ForceBackup As Boolean)

        ' Without ForceBackup, nothing is written when the table is missing or has no pending
        ' changes. Begin and commit pass True so the full file is written in any case.
        If Not ForceBackup AndAlso (BaseTable Is Nothing OrElse BaseTable.GetChanges Is Nothing) Then Return

        ' Accepting changes first removes rows marked Deleted, so the loop below does not read
        ' values from deleted rows. It also clears the changes this method checks on its next
        ' call.
        BaseTable.AcceptChanges()
        ' Calculated columns are left out, so the file holds only stored data and reloads with the
        ' same columns.
        Dim columns As List(Of DataColumn) = BaseColumns.Where(Function(c) Not Me.IsCalculatedColumn(c.ColumnName)).ToList()

        ' FileMode.Create replaces any existing file, so every save rewrites the whole table, not
        ' just the changed rows.
        Using wstream As New FileStream(Filepath, FileMode.Create)
            Using output As New StreamWriter(wstream)

                If HasHeaders Then
                    Dim headers As String() = (From c As DataColumn In columns Select EscapeString(c.ColumnName)).ToArray
                    output.WriteLine(String.Join(Delimiter, headers))
                End If

                For Each row As DataRow In BaseTable.AsEnumerable
                    ' ToString writes DBNull as an empty field. Dates and numbers are written in
                    ' their current-culture text form, not in DateFormat.
                    Dim fields As String() = (From column In columns Select EscapeString(row(column).ToString())).ToArray
                    output.WriteLine(String.Join(Delimiter, fields))
                Next
            End Using
        End Using


    End Sub

    ''' <summary>
    ''' When TextQualified is set, quotes are doubled, then the value is wrapped if it holds a comma,
    ''' semicolon, quote, line feed or the delimiter. Example: a"b,c becomes "a""b,c".
    ''' </summary>
    Private Function EscapeString(value As String) As String
        If Not TextQualified Then Return value
        If value.Contains(QUOTE) Then
            value = value.Replace(QUOTE, DOUBLE_QUOTE)
        End If
        ' Also checking Delimiter covers delimiters outside the fixed set, such as a tab.
        If (value.IndexOfAny(CHAR_TO_QUOTE) > -1) OrElse value.Contains(Delimiter) Then
            value = (QUOTE & value) + QUOTE
        End If
        Return value
    End Function

    ''' <summary>
    ''' Dates are checked with the same two parses the second pass uses. Other types are checked
    ''' with Convert.ChangeType, where only format, overflow and cast failures count as no fit. For
    ''' example, "3000000000" for Integer overflows and returns False. Any other exception
    ''' propagates.
    ''' </summary>
    Private Function FitsColumnType(value As String, destType As Type, provider As IFormatProvider) As Boolean
        If destType Is GetType(Date) Then
            Return Date.TryParse(value, Nothing) OrElse Date.TryParseExact(value, Me.DateFormat, Nothing, DateTimeStyles.None, Nothing)
        End If
        Try
            Convert.ChangeType(value, destType, provider)
            Return True
        Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException OrElse TypeOf ex Is InvalidCastException
            Return False
        End Try
    End Function

    Public Overrides Function GetAllowedValues(ColumnName As String, Context As EditingContext) As List(Of FieldAllowedValue)
        ' Nothing means a free list: no value list is offered and, as the next overrides show, any
        ' value or null is accepted in any column.
        Return Nothing 'Liste libre
    End Function

    Public Overrides Function HasValueRestrictions(ColumnName As String) As Boolean
        Return False
    End Function

    Public Overrides Function AllowNull(ColumnName As String) As Boolean
        Return True
    End Function

    Public Overrides Function AllowOtherValues(ColumnName As String) As Boolean
        Return True
    End Function

    Protected Overrides Function CanEditColumnBase(baseColumnName As String, ByRef message As String) As Boolean
        Return True
    End Function

    Public Overrides Function GetBaseRowId(baseRow As DataRow, baseColumnName As String) As Object
        ' The row id is the row's position in BaseTable.Rows, so it shifts when earlier rows are
        ' added or deleted.
        Return BaseTable.Rows.IndexOf(baseRow)
    End Function

    Protected Overrides Sub OnBeginTransaction()
        ' Each transaction gets its own file under %TEMP%\DalbeTra\<assembly name>. CreateDirectory
        ' does nothing if the folder already exists.
        Dim tempDir = Path.Combine(Path.GetTempPath, "DalbeTra", [Assembly].GetExecutingAssembly.GetName.Name)
        Directory.CreateDirectory(tempDir)
        _TransactionTempPath = String.Format("{0}\tran_{1}~tmp", tempDir, Guid.NewGuid)

        ' ForceBackup copies the whole current table into the new temp file, even without pending
        ' changes, so refreshes inside the transaction have a file to read.
        SaveDataFile(_TransactionTempPath, True)

    End Sub

    Protected Overrides Sub OnCommitTransaction()
        ' Commit rewrites the source file from the in-memory table whether or not anything
        ' changed, then drops the temp file.
        SaveDataFile(SourceAbsoluteFilePath, True)
        ClearTransactionFile()
    End Sub

    Protected Overrides Sub OnRollbackTransaction()
        ' Rollback only removes the temp file. The table is reloaded afterwards in
        ' OnRolledbackTransaction.
        ClearTransactionFile()
    End Sub

    Protected Overrides Sub OnRolledbackTransaction()
        MyBase.Refresh(RefreshReason.TransactionRollback)
    End Sub

    Private Sub ClearTransactionFile()
        ' File.Exists returns False for Nothing, so calling this when no transaction file exists
        ' does nothing.
        If File.Exists(_TransactionTempPath) Then
            File.Delete(_TransactionTempPath)
        End If
        _TransactionTempPath = Nothing
    End Sub


#End Region

#Region "Actions"


    Protected Overrides Sub OnViewRefreshed(ByVal e As SensDataViewRefreshEventArgs)
        MyBase.OnViewRefreshed(e)
        ' Actions are rebuilt after every refresh so they refer to the current view state.
        InitializeActions()
    End Sub

    Private Sub InitializeActions()
        ' Clearing first keeps repeated refreshes from adding the create and delete actions twice.
        Actionables.Clear()
        Actionables.Add(TextActionable.GetCreateAction(Me))
        Actionables.Add(TextActionable.GetDeleteAction(Me))
    End Sub

    Public Sub AddRow(Values() As Object)
        ' Values are matched to columns by position, so their order must follow the column order
        ' of the loaded table.
        MyBase.BaseView.Table.Rows.Add(Values)
        If IsInTransaction Then
            _HasUnsavedEdit = True
        Else
            SaveDataFile()
        End If
    End Sub

    Public Sub DeleteRow(Row As DataRow)
        ' The row is only marked Deleted here. The AcceptChanges call in SaveDataFile removes it
        ' before the file is written.
        Row.Delete()
        If IsInTransaction Then
            _HasUnsavedEdit = True
            '_HasUnsavedEdit reset in SaveFile
        Else
            SaveDataFile()
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Set by edits made inside a transaction and cleared by the parameterless SaveDataFile.
    ''' </summary>
    Private _HasUnsavedEdit As Boolean = False


#Region "Configuration Persistance"

    Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, ByVal rootName As String) As XmlElement
        Dim element As XmlElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)
        With element
            .SetAttribute(XML_TXTVW_FILE_PATH, SourceFilePath)
            .SetAttribute(XML_TXTVW_DELIMITER, Delimiter)
            ' Booleans are stored as "True" or "False", which Boolean.Parse reads back in
            ' LoadXmlElementData.
            .SetAttribute(XML_TXTVW_HAS_HEADERS, HasHeaders.ToString)
            .SetAttribute(XML_TXTVW_TEXT_QUALIFIED, TextQualified.ToString)
        End With
        Return element
    End Function

    'Chargement des parametres propres au type de vue en cours
    Protected Overrides Sub LoadXmlElementData(ByVal Elt As XmlElement)
        ' The base class reads its own attributes first. Attributes not listed below are ignored
        ' here, and a non-boolean value for either flag makes Boolean.Parse throw FormatException.
        MyBase.LoadXmlElementData(Elt)

        For Each AttribData As XmlAttribute In Elt.Attributes
            With AttribData
                Select Case .Name
                    Case XML_TXTVW_FILE_PATH
                        ' Values are applied through the property setters, so they pass through
                        ' SetProperty, and setting the path also notifies SourceAbsoluteFilePath
                        ' listeners.
                        SourceFilePath = .Value
                    Case XML_TXTVW_DELIMITER
                        Delimiter = .Value
                    Case XML_TXTVW_HAS_HEADERS
                        HasHeaders = Boolean.Parse(.Value)
                    Case XML_TXTVW_TEXT_QUALIFIED
                        TextQualified = Boolean.Parse(.Value)
                End Select
            End With
        Next

    End Sub

#End Region

    Public ReadOnly Property Actionables() As BindingList(Of Actionable) Implements IActionables.Actionables
        Get
            Return _Actionables
        End Get
    End Property
    ''' <summary>
    ''' A BindingList, so UI bound to Actionables sees the clear and add calls made in
    ''' InitializeActions.
    ''' </summary>
    Private ReadOnly _Actionables As New BindingList(Of Actionable)


#End Region
End Class
