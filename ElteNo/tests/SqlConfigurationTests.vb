Imports System.Windows.Forms
Imports DalbeTra.Api
Imports Microsoft.Data.SqlClient
Imports Xunit

''' <summary>
''' The SQL Server source's configuration controls, built in a window under Xvfb. No SQL Server can run here, so
''' nothing connects. Without a licence the configuration cannot be changed, so the source and its view are loaded
''' from project XML.
''' </summary>
Public Class SqlConfigurationTests

    Private Shared Function LoadView() As SqlDataView
        Dim doc As New Xml.XmlDocument()
        doc.LoadXml("<SensDataSource Name=""Sales"" ServerAddress=""127.0.0.1"" Database=""Sales"" CommandTimeOut=""120"" Encrypt=""False""><DataViews>" &
                    "<SensDataView Name=""Orders"" SelectQuery=""SELECT * FROM [dbo].[Orders]"">" &
                    "<UpdatableColumnsInfo><UpdatableColumnInfo ColumnName=""Qty"" Table=""[dbo].[Orders]"" IDColumn=""Id"" /></UpdatableColumnsInfo>" &
                    "</SensDataView></DataViews></SensDataSource>")
        Dim source As New SqlDataSource()
        source.LoadXmlElement(doc.DocumentElement)
        ' Loading does not connect. The view is the only one in the XML.
        Return CType(source.DataViews(0), SqlDataView)
    End Function

    Private Shared Function Find(Of T As Control)(parent As Control, name As String) As T
        ' Searches the whole control tree. Single fails the test when the name is missing or found
        ' twice.
        Return CType(parent.Controls.Find(name, True).Single(), T)
    End Function

    <Fact>
    Public Sub TheSourceControlShowsTheServerAndDatabase()
        Dim source = LoadView().ParentSource
        ' The control is hosted in a shown form, as in the application, before its fields are
        ' read.
        Using form As New Form(), control = CType(source.GetConfigurationControl(), SqlDataSourceControl)
            form.Controls.Add(control)
            form.Show()
            Assert.Equal("127.0.0.1", Find(Of ComboBox)(control, "ServerCB").SelectedItem)
            Assert.Equal("Sales", Find(Of ComboBox)(control, "DatabaseCB").Text)
            ' Compared as a Decimal, the type of NumericUpDown.Value, against the 120 given in the
            ' XML.
            Assert.Equal(120D, Find(Of NumericUpDown)(control, "TimeoutNUD").Value)
            Assert.False(Find(Of CheckBox)(control, "EncryptCBx").Checked)
        End Using
    End Sub

    <Fact>
    Public Sub TheViewControlShowsTheQueryAndEditableColumns()
        Dim view = LoadView()
        Using form As New Form(), control = CType(view.GetConfigurationControl(), SqlViewControl)
            form.Controls.Add(control)
            form.Show()
            Assert.Equal("SELECT * FROM [dbo].[Orders]", Find(Of TextBox)(control, "SelectQueryTB").Text)
            ' The first grid row shows the Table of the one editable column in the XML.
            Assert.Equal("[dbo].[Orders]", Find(Of DataGridView)(control, "ColumnsDG").Rows(0).Cells("TableDGC").Value)
        End Using
    End Sub

    <Fact>
    Public Sub TestingTheConnectionAsksForTheLoginFirst()
        Dim source = LoadView().ParentSource
        ' Switches to the login-and-password mode so that TryConnection calls the authenticator
        ' before connecting.
        source.AuthenticationMode = source.SupportedAuthenticationModes()(1)
        source.Login = "sales"
        ' Left unanswered, as when the login window is closed, so no SqlConnection is made (Mono can't make one).
        Dim asked As SensDataSource = Nothing
        Dim answer As SourceAuthenticator.SourceAuthenticationRequiredEventHandler = Sub(s, e) asked = e.Source
        AddHandler SourceAuthenticator.Authenticator.SourceAuthenticationRequired, answer
        Try
            ' With the event left unanswered, TryConnection throws, and its message must begin
            ' with Authentication failed.
            Assert.StartsWith("Authentication failed", Record.Exception(Sub() source.TryConnection()).Message)
        Finally
            ' Removed in Finally because the authenticator is shared, so later tests do not see
            ' this handler.
            RemoveHandler SourceAuthenticator.Authenticator.SourceAuthenticationRequired, answer
        End Try
        ' The event must name this source, which shows the login was asked for it.
        Assert.Same(source, asked)
    End Sub

    <Fact>
    Public Sub EditParametersCarryTheirSqlType()
        ' Byte() maps to VarBinary through ToDbType. The assertion checks that a DBNull value does
        ' not change the parameter's type.
        Dim param = New SqlParameter("@p1", GetType(Byte()).ToDbType()) With {.Value = DBNull.Value}
        Assert.Equal(SqlDbType.VarBinary, param.SqlDbType)
    End Sub
End Class
