' Dialog for editing a SQL command text: the constructor fills the text box and keeps the view,
' the link opens a fuller editor over that view, and callers read the result through SQL.
Imports System.Windows.Forms

Public Class CustomQueryUF

    Public Sub New(View As SqlDataView, Text As String)
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CommandTb.Text = Text
        _View = View
    End Sub
    Private _View As SqlDataView


    Private Sub BrowseStandardCommandsLlbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles BrowseStandardCommandsLlbl.LinkClicked
        Try
            ' The editor starts from the current text; its result replaces the box only on OK, and
            ' any exception shows a message and leaves the text as it was.
            Using UF = New SqlTextEditorUF(_View, CommandTb.Text)
                If UF.ShowDialog() = DialogResult.OK Then
                    CommandTb.Text = UF.SQL
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Query cannot be edited." & vbNewLine & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Overloads ReadOnly Property SQL As String
        Get
            Return CommandTb.Text
        End Get
    End Property
End Class
