Imports DalbeTra.Api
Imports DalbeTra.Api.Gui

''' <summary>
''' Settings panel of a view-to-hyperlinks transfer: the columns giving each link's name and URL,
''' the link kind, whether existing links are cleared first, and where markers are attached. Every
''' control writes straight into the transfer.
''' </summary>
Public Class ViewToHyperlinksControl
    Inherits UserControl

    ''' <summary>
    ''' The transfer these controls write into; the panel keeps no copy of the settings, so the
    ''' transfer holds the only values.
    ''' </summary>
    Private ReadOnly _Transfer As DataTransferViewToHyperlinks
    ''' <summary>
    ''' DropDownList lets the user only pick a listed item, so the bound values are always picked
    ''' from the view's columns or the enum, never typed.
    ''' </summary>
    Friend NameColumnCB As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Dock = DockStyle.Fill}
    Friend UrlColumnCB As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Dock = DockStyle.Fill}
    Friend AttachmentCB As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Dock = DockStyle.Fill}
    Friend AsHyperlinksCBx As New CheckBox With {.Text = "As hyperlinks (else as labels)", .AutoSize = True}
    Friend ClearExistingCBx As New CheckBox With {.Text = "Clear existing links first", .AutoSize = True}
    Friend LocationML As New MenuLocationUC With {.Dock = DockStyle.Top, .AutoSize = True}

    Public Sub New(transfer As DataTransferViewToHyperlinks, view As SensDataView)
        _Transfer = transfer
        ' Two columns: the captions sized to their text, the controls filling the remaining width.
        Dim layout As New TableLayoutPanel With {.ColumnCount = 2, .Dock = DockStyle.Top, .AutoSize = True, .Padding = New Padding(10)}
        layout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(SizeType.AutoSize))
        layout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(SizeType.Percent, 100))
        ' Each row holds a caption and its combo box in one Object array, read back below with
        ' CStr and CType.
        For Each row In {({"Link name column:", NameColumnCB}), ({"Link URL column:", UrlColumnCB}), ({"Attachment point:", AttachmentCB})}
            layout.Controls.Add(New Label With {.Text = CStr(row(0)), .AutoSize = True, .Anchor = AnchorStyles.Left})
            layout.Controls.Add(CType(row(1), Control))
        Next
        layout.Controls.Add(AsHyperlinksCBx)
        ' The check boxes span both columns so their text is not squeezed into the caption column.
        layout.SetColumnSpan(AsHyperlinksCBx, 2)
        layout.Controls.Add(ClearExistingCBx)
        layout.SetColumnSpan(ClearExistingCBx, 2)
        Controls.AddRange(New Control() {LocationML, layout})

        ' Sorted once so both column lists show the names alphabetically.
        Dim cols = view.ColumnsNames()
        Array.Sort(cols)
        NameColumnCB.DataSource = cols
        ' A separate array, because two combo boxes bound to the same list share one currency
        ' manager, and picking in one would move the other.
        UrlColumnCB.DataSource = cols.ToArray
        AttachmentCB.DataSource = [Enum].GetValues(GetType(LinkAttachment))
        ' The saved choices are shown from the transfer before the bindings are made.
        NameColumnCB.SelectedItem = _Transfer.NameColumn
        UrlColumnCB.SelectedItem = _Transfer.UrlColumn
        AttachmentCB.SelectedItem = _Transfer.Attachment
        GuiUtils.Bind(NameColumnCB, "SelectedItem", _Transfer, "NameColumn")
        GuiUtils.Bind(UrlColumnCB, "SelectedItem", _Transfer, "UrlColumn")
        GuiUtils.Bind(AttachmentCB, "SelectedItem", _Transfer, "Attachment")
        GuiUtils.Bind(AsHyperlinksCBx, "Checked", _Transfer, "AsHyperlinks")
        GuiUtils.Bind(ClearExistingCBx, "Checked", _Transfer, "ClearExistingLinks")
        ' The menu location is bound through the control's own method rather than GuiUtils.Bind.
        LocationML.BindLocation(_Transfer.MenuLocation)
    End Sub

End Class
