' Builds a picker dialog with one button per source creator and records which one the user clicks.
' The constructor fills the flow panel with buttons, each holding its creator in Tag, and puts the
' file's name into the label text. A click stores that creator and sets DialogResult to OK, which
' closes the form when it is shown modally. The caller then reads SelectedCreator.
Imports System.IO

Namespace DalbeTra.Api.Gui
Public Class SourceCreatorPickerUF
    Private _SelectedCreator As SensDataSourceCreator
    ReadOnly Property SelectedCreator() As SensDataSourceCreator
        Get
            Return Me._SelectedCreator
        End Get
    End Property
    Public Sub New(ByVal SourceCreators As IEnumerable(Of SensDataSourceCreator), ByVal FileName As String)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        Me.SourceFPnl.Controls.Clear()
        Const MARGIN As Integer = 5
        Const CONTENT_HEIGHT As Integer = 65
        Const CONTENT_WIDTH As Integer = 299
        Dim ContentSize As New Size(CONTENT_WIDTH, CONTENT_HEIGHT)
        Dim ContentMargin As New Padding(MARGIN)
        Dim n As Integer = 1
        Dim sotxtFont As New Font("Microsoft Sans Serif", 12, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        For Each sdsc As SensDataSourceCreator In SourceCreators
            Dim sb As New Button
            With sb
                .Dock = DockStyle.Top
                .Font = sotxtFont
                .Size = ContentSize
                .Margin = ContentMargin
                .TextImageRelation = TextImageRelation.ImageBeforeText
                .Location = New Point(0, 0)
                .ImageAlign = ContentAlignment.MiddleLeft
                .UseVisualStyleBackColor = True
                .Name = "Button" & n.ToString
                ' The icon is scaled to the button's display height minus 20, which leaves a
                ' margin around the image.
                .Image = sdsc.Icon.Fit(.DisplayRectangle.Height - 20, True)
                .Text = "   " & sdsc.DisplayName
                .TabIndex = n
                .Tag = sdsc
            End With
            AddHandler sb.Click, AddressOf Button_Click
            Me.SourceFPnl.Controls.Add(sb)
            n += 1
        Next

        ' Label1's designer text serves as a format string, and its placeholder receives only the
        ' file name without its directory.
        Me.Label1.Text = String.Format(Me.Label1.Text, Path.GetFileName(FileName))
    End Sub

    Private Sub Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim bt As Button = CType(sender, Button)
        ' Tag holds the creator attached in the constructor. If the dialog closes any other way,
        ' SelectedCreator stays Nothing.
        Me._SelectedCreator = bt.Tag
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
End Namespace
