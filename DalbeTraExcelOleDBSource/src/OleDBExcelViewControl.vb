' A user control that edits an OleDBExcelDataView through two-way bindings. The user picks a named
' worksheet or a custom select query, sets the header and mixed-type options, previews sample data
' in a dialog and opens a help page. The stored view is shared by the bindings and the preview
' dialog.
Imports System.Windows.Forms
Imports DalbeTra.Api
Imports System.Data.OleDb
Imports DalbeTra.Api.Gui

Public Class OleDBExcelViewControl

  Private _View As OleDBExcelDataView

  Public Sub New(ByVal View As OleDBExcelDataView)

    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    _View = View
    GuiUtils.Bind(WorksheetTb, "Text", _View, "WorksheetName", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
    ' Both radio buttons are set explicitly because only CustomQueryRBtn's Checked is bound to
    ' IsUserQuery.
    UseSheetRBtn.Checked = Not _View.IsUserQuery
    CustomQueryRBtn.Checked = _View.IsUserQuery
    GuiUtils.Bind(CustomQueryRBtn, "Checked", _View, "IsUserQuery", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
    GuiUtils.Bind(SelectQueryTB, "Enabled", _View, "IsUserQuery", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
    GuiUtils.Bind(SelectQueryTB, "Text", _View, "UserSelectQuery", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
    GuiUtils.Bind(HDRCbx, "Checked", _View, "HasHeaders", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
    GuiUtils.Bind(IMEXCbx, "Checked", _View, "MixedDataTypes", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

  End Sub

  Private Sub UseSheetRBtn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseSheetRBtn.CheckedChanged
    ' Events raised while _View is still Nothing are skipped; the worksheet box is enabled only
    ' when no custom query is chosen.
    If _View IsNot Nothing Then
      WorksheetTb.Enabled = Not _View.IsUserQuery
    End If
  End Sub

  Private Sub TestBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestBtn.Click
    Try
      Me.Cursor = Cursors.WaitCursor
      ' The wait cursor covers creating the dialog and is reset before ShowDialog; the catch also
      ' resets it when anything throws.
      Using Frm As SampleDataUF = New SampleDataUF(_View)
        Me.Cursor = Cursors.Default
        Frm.ShowDialog()
      End Using
    Catch Err As Exception
      Me.Cursor = Cursors.Default
      MessageBox.Show("Sample data could not be loaded: " & Err.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub OleDBQueryHelpLbl_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles OleDBQueryHelpLbl.LinkClicked
    HelpMap.HelpMe(Me, "WalkthroughJoindatafrommultiples.html")
  End Sub
End Class
