Imports System.Globalization
Imports System.Threading
Imports DalbeTra.Api
Imports Xunit

Public Class RowFilterBuilderTests

    <Fact>
    Public Sub SearchFindsNumbersAndDatesTypedInTheLocalCulture()
        Dim culture = Thread.CurrentThread.CurrentCulture
        Try
            ' Under en-GB, 1,500 reads as fifteen hundred and 05/03/2024 as 5 March, which matches
            ' only the first row, not the 3 May one.
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-GB")
            Dim t As New DataTable
            t.Columns.Add("Count", GetType(Integer))
            t.Columns.Add("Day", GetType(Date))
            t.Rows.Add(1500, New Date(2024, 3, 5))
            t.Rows.Add(15, New Date(2024, 5, 3))
            Dim builder As New RowFilterBuilder(Nothing)

            ' SearchRowFilter is an expression for DataTable.Select; 1,500 finds 1500 and not 15.
            builder.SetSearchRowFilter({t.Columns("Count")}, "1,500")
            Assert.Equal({1500}, t.Select(builder.SearchRowFilter).Select(Function(r) CInt(r("Count"))))
            builder.SetSearchRowFilter({t.Columns("Day")}, "05/03/2024")
            Assert.Equal({1500}, t.Select(builder.SearchRowFilter).Select(Function(r) CInt(r("Count"))))
        Finally
            ' The culture is put back even when an assert fails, so later tests keep their own
            ' culture.
            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

End Class
