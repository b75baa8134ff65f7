' Lets the user edit a FileDataExport's settings and its column mappings for a SensDataView. The
' constructor binds each option control to an export property through GuiUtils.Bind, so edits
' reach the export as they happen and export changes reach the controls. The browse button and the
' grid act on the export only through these bindings and data sources.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports Newtonsoft.Json

Namespace DalbeTra.Api
Public Class FileDataExportControl
    Private WithEvents _Export As FileDataExport
    Private _View As SensDataView

    Sub New(ByVal Export As FileDataExport, ByVal View As SensDataView)

        ' This call is required by the designer.
        InitializeComponent()
        Style.ApplyDalbeTraStyle(Me.TCController, False)

        ' Add any initialization after the InitializeComponent() call.

        _Export = Export
        _View = View

        ' Filled before the SelectedItem binding, so the export's encoding name has a list item to
        ' match.
        EncodingCB.DataSource = ConvertUtils.EncodingNames()

        Me.FilePathTB.Text = _Export.TargetFilePath
        ' OnPropertyChanged in both directions keeps the text box and TargetFilePath in step on
        ' every change.
        GuiUtils.Bind(Me.FilePathTB, "Text", _Export, "TargetFilePath", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, System.Windows.Forms.ControlUpdateMode.OnPropertyChanged)
        Me.AlwaysPromptCBx.Checked = _Export.AlwaysPromptForTarget
        GuiUtils.Bind(Me.AlwaysPromptCBx, "Checked", _Export, "AlwaysPromptForTarget", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, System.Windows.Forms.ControlUpdateMode.OnPropertyChanged)
        GuiUtils.Bind(Me.EncodingCB, "SelectedItem", _Export, "EncodingName", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, System.Windows.Forms.ControlUpdateMode.OnPropertyChanged)
        GuiUtils.Bind(Me.IncludeBOMCbx, "Checked", _export, "IncludeBOM", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, System.Windows.Forms.ControlUpdateMode.OnPropertyChanged)
        ' Never stops writes back to the export; the checkbox only shows or hides as SupportBOM
        ' changes.
        GuiUtils.Bind(Me.IncludeBOMCbx, "Visible", _export, "SupportBOM", System.Windows.Forms.DataSourceUpdateMode.Never, System.Windows.Forms.ControlUpdateMode.OnPropertyChanged)
        GuiUtils.Bind(Me.HonorFIltersCBx, "Checked", _export, "HonorRowFilters", System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, System.Windows.Forms.ControlUpdateMode.OnPropertyChanged)

        ' The mapping grid's column combo offers only the view's column names.
        Me.ViewColumnDGC.DataSource = _View.ColumnsNames()

        Style.ApplyDalbeTraStyle(UpdateMappingsDG)
        ' Turned off so the grid shows only its designer columns, not every ColumnsFilter
        ' property.
        UpdateMappingsDG.AutoGenerateColumns = False
        UpdateMappingsDG.DataSource = Export.ColumnsFilter


    End Sub

    Private Sub PropertiesToViewControl_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
        If Me.Parent IsNot Nothing Then
            Me.Parent.Padding = New Padding(0, 0, 5, 5)
            Me.Parent.BackColor = SystemColors.Control
        End If
    End Sub


    Private Sub BrowseBtn_Click(sender As Object, e As EventArgs) Handles BrowseBtn.Click
        Dim SelectDialog As New SaveFileDialog()

        SelectDialog.Filter = _Export.FileFilter
        SelectDialog.AddExtension = True
        SelectDialog.DefaultExt = _Export.DefaultExtension
        ' Off so that a new file name can be chosen.
        SelectDialog.CheckFileExists = False

        If SelectDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Setting the text box, not the export, lets the binding write the path to
            ' TargetFilePath.
            Me.FilePathTB.Text = SelectDialog.FileName
        End If

    End Sub


    Private Sub IDMatchPreviewBtn_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles IDMatchPreviewBtn.LinkClicked
        Try

            Dim HTML As String = "https://docs.example/Help/3.5/Formatting.html"
            System.Windows.Forms.Help.ShowHelp(Me.Parent, HTML)

        Catch ex As Exception
            ' Any failure to open help appears as a warning instead of escaping the click handler.
            MessageBox.Show("No help will come to you: " + ex.Message, "You are on your own", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
End Class
End Namespace
