' Edits the settings of a TextDataView (source file, headers, delimiter, text qualifying, type
' detection and date format) through WinForms controls. The constructor hands the view to
' BindView, which binds each control to the matching view property so that edits flow both ways as
' soon as either side changes. The browse button and the date-format box act on that same view,
' and the help request opens the text-file help page.
Imports System.Windows.Forms
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui

Public Class TextViewControl
    Private _View As TextDataView

    Public Sub New(view As TextDataView)

        InitializeComponent()

        BindView(view)

    End Sub

    Private Sub BindView(view As TextDataView)
        _View = view

        ' Existing bindings are cleared first so each control ends up with exactly one binding to
        ' the view. The value is copied in before the binding is made.
        SourcePathTB.DataBindings.Clear()
        SourcePathTB.Text = _View.SourceFilePath
        GuiUtils.Bind(SourcePathTB, "Text", _View, "SourceFilePath", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        HasHeadersCbx.DataBindings.Clear()
        HasHeadersCbx.Checked = _View.HasHeaders
        GuiUtils.Bind(HasHeadersCbx, "Checked", _View, "HasHeaders", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        DelimiterTB.DataBindings.Clear()
        DelimiterTB.Text = _View.Delimiter
        GuiUtils.Bind(DelimiterTB, "Text", _View, "Delimiter", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        TextQualifiedCbx.DataBindings.Clear()
        TextQualifiedCbx.Checked = _View.TextQualified
        GuiUtils.Bind(TextQualifiedCbx, "Checked", _View, "TextQualified", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        AutoDetectTypeCbx.DataBindings.Clear()
        AutoDetectTypeCbx.Checked = _View.AutoDetectTypes
        GuiUtils.Bind(AutoDetectTypeCbx, "Checked", _View, "AutoDetectTypes", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        DateFormatCB.Items.AddRange(DateUtils.DateTextFormats)
        ' A stored custom format that is not among the standard choices is added to the list so it
        ' can still be shown and picked.
        If Not String.IsNullOrEmpty(_View.DateFormat) AndAlso Not DateFormatCB.Items.Contains(_View.DateFormat) Then DateFormatCB.Items.Add(_View.DateFormat)
        DateFormatCB.Text = _View.DateFormat
        GuiUtils.Bind(DateFormatCB, "Text", _View, "DateFormat", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

    End Sub

    Private Sub BrowseBtn_Click(sender As Object, e As EventArgs) Handles BrowseBtn.Click
        Using fd = New OpenFileDialog()
            ' The dialog opens on the current path. On OK the new path is written to the view, and
            ' the binding carries it back to SourcePathTB.
            fd.FileName = _View.SourceFilePath
            If fd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                _View.SourceFilePath = fd.FileName
            End If
        End Using
    End Sub

    Private Sub DateFormatCB_TextChanged(sender As Object, e As EventArgs) Handles DateFormatCB.TextChanged
        ' Shows the current time in the typed format as a live preview. A string that is not a
        ' valid format, such as the single letter "q", makes ToString throw, and the catch shows a
        ' message instead.
        Try
            SampleLbl.Text = Now.ToString(DateFormatCB.Text)
        Catch ex As Exception
            SampleLbl.Text = "Come on! That's not a date..."
        End Try
    End Sub

    Private Sub TextViewControl_HelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        HelpMap.HelpMe(Me, "TextFiles.html")
    End Sub
End Class
