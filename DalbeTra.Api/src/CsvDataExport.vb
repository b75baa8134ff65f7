Imports System.IO
Imports System.Xml

Namespace DalbeTra.Api

    ''' <summary>
    ''' Exports the rows of a view, all or the filtered ones as <see cref="FileDataExport.HonorRowFilters"/>
    ''' says, to a delimited text file: a line of the column names, then a line a row, each value in its
    ''' column's format.
    ''' </summary>
    Public Class CsvDataExport
        Inherits FileDataExport

        Public Shared ReadOnly Property TypeDisplayName As String = "CSV Data Export"

        Public Overrides ReadOnly Property DefaultExtension As String = ".csv"
        Public Overrides ReadOnly Property FileFilter As String = "CSV Files|*.csv|All Files|*.*"

        ''' <summary>
        ''' The default delimiter is the one named "Comma". The delimiter is saved by name in the
        ''' XML and looked up by that name again on load.
        ''' </summary>
        Private _Delimiter As FieldsDelimiter = FieldsDelimiter.DelimiterByName("Comma")
        Public Property Delimiter As FieldsDelimiter
            Get
                Return _Delimiter
            End Get
            Set(value As FieldsDelimiter)
                SetProperty(_Delimiter, value)
            End Set
        End Property

        Public Overrides ReadOnly Property DefaultName As String
            Get
                Return "CSV Export"
            End Get
        End Property

        Public Overrides Function GetConfigurationControl(node As SensDataNode, viewer As DalbeTraViewer, View As SensDataView) As UserControl
            Return New FileDataExportControl(Me, View)
        End Function

        Protected Overrides Sub OnExecute(node As SensDataNode, viewer As DalbeTraViewer, SourceView As SensDataView, TargetView As SensEditDataView)
            If SourceView Is Nothing Then LogFatalError(New ArgumentException(String.Format("{0} '{1}' requires a source view.", TypeDisplayName, TransferName)))
            Dim columns As List(Of FileExportColumnFormat) = GetExportFilters(SourceView)
            Dim path As String = GetExportSafeTarget()
            Log(String.Format("Writing file '{0}'", path))
            ' The rows are collected into an array before the file is opened, so the count logged
            ' at the end equals the number of data lines written. HonorRowFilters chooses between
            ' the filtered rows and all rows.
            Dim rows As DataRow() = If(HonorRowFilters, SourceView.FilteredRecords(), SourceView.AllRecords()).ToArray()
            ' Passing False for append overwrites any existing file at the path. The encoding
            ' comes from GetExportEncoding.
            Using writer As New StreamWriter(path, False, GetExportEncoding())
                ' The header line is built the same way as the data lines: joined with the
                ' delimiter character and qualified with double quotes. This keeps the header
                ' fields in line with the value fields.
                writer.WriteLine(columns.Select(Function(c) c.ColumnName).JoinQualify(Delimiter.Char, """"c))
                For Each row In rows
                    ' Each value is read from the row by column name, so the order of the columns
                    ' list sets the field order.
                    writer.WriteLine(columns.Select(Function(c) FormatValue(row(c.ColumnName), c.Format)).JoinQualify(Delimiter.Char, """"c))
                Next
            End Using
            Log(String.Format("{0} row(s) exported", rows.Length))
        End Sub

        ''' <summary>
        ''' The value in the column's format when it has one and the value takes formats; else its text.
        ''' </summary>
        Private Shared Function FormatValue(value As Object, format As String) As String
            ' A Nothing format provider means the current culture is used. For example, 3.14159
            ' with the format "0.00" gives "3.14" where the culture's decimal separator is a dot,
            ' and "3,14" where it is a comma.
            If Not String.IsNullOrEmpty(format) AndAlso TypeOf value Is IFormattable Then Return DirectCast(value, IFormattable).ToString(format, Nothing)
            ' Convert.ToString gives an empty string for both Nothing and DBNull, so null cells
            ' become empty fields here rather than "(Null)".
            Return Convert.ToString(value)
        End Function

#Region " Xml "

        Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
            Dim elt As XmlElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)
            elt.SetAttribute(NameOf(Delimiter), Delimiter.Name)
            Return elt
        End Function

        Protected Overrides Sub LoadXmlElementData(elt As XmlElement)
            MyBase.LoadXmlElementData(elt)
            ' When the attribute is absent, the current delimiter is kept.
            If elt.HasAttribute(NameOf(Delimiter)) Then Delimiter = FieldsDelimiter.DelimiterByName(elt.GetAttribute(NameOf(Delimiter)))
        End Sub

#End Region

    End Class

End Namespace
