Imports System.ComponentModel
Imports DalbeTra.Api

''' <summary>
''' The values an editable column accepts: a list typed in here, or the rows of a query (first column the value,
''' second its display name, further ones attributes), whether null and other values are allowed, and how often the
''' query is read again. The column's settings are edited in place.
''' </summary>
Public Class AllowedValuesUF
    Inherits Form

    ''' <summary>
    ''' The column settings are edited in place: every control writes straight into them. Closing
    ''' the form keeps whatever was typed.
    ''' </summary>
    Private ReadOnly _Info As UpdatableColumnInfo
    ''' <summary>
    ''' The type given to each value added to the list.
    ''' </summary>
    Private ReadOnly _ValuesType As DalbeTraDataType
    Private ReadOnly UseQueryCBx As New CheckBox With {.Text = "Values returned by a query (value, display name, attributes...)", .AutoSize = True}
    Private ReadOnly QueryTB As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .Height = 80, .Font = New Font("Consolas", 8.25!)}
    Private ReadOnly FrequencyCB As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Private ReadOnly ValuesDG As New DataGridView With {.Dock = DockStyle.Fill, .Height = 150, .AutoGenerateColumns = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    Private ReadOnly AllowNullCBx As New CheckBox With {.Text = "Allow null", .AutoSize = True}
    Private ReadOnly AllowOtherCBx As New CheckBox With {.Text = "Allow other values", .AutoSize = True}

    Public Sub New(View As SqlDataView, Info As UpdatableColumnInfo)
        _Info = Info
        ' It is the base column's type when the view has a base column of that name, and Text
        ' otherwise.
        _ValuesType = If(View.HasBaseColumn(Info.ColumnName), View.BaseColumns(Info.ColumnName).DataType.DalbeTraType(), DalbeTraDataType.Text)
        Text = "Allowed Values of " & Info.ColumnName
        Icon = My.Resources.DalbeTra
        Size = New Size(520, 460)
        StartPosition = FormStartPosition.CenterParent

        Dim layout As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .Padding = New Padding(10)}
        layout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        layout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(SizeType.Percent, 100.0!))
        layout.Controls.Add(UseQueryCBx, 0, 0)
        ' The query check box, the query text and the values grid span both columns. The labels,
        ' the frequency list and the two Allow boxes each take one cell.
        layout.SetColumnSpan(UseQueryCBx, 2)
        layout.Controls.Add(QueryTB, 0, 1)
        layout.SetColumnSpan(QueryTB, 2)
        layout.Controls.Add(New Label With {.Text = "Read the query", .AutoSize = True}, 0, 2)
        layout.Controls.Add(FrequencyCB, 1, 2)
        layout.Controls.Add(ValuesDG, 0, 3)
        layout.SetColumnSpan(ValuesDG, 2)
        layout.Controls.Add(AllowNullCBx, 0, 4)
        layout.Controls.Add(AllowOtherCBx, 1, 4)
        Dim okBtn As New Button With {.Text = "&OK", .DialogResult = DialogResult.OK, .Anchor = AnchorStyles.Right}
        layout.Controls.Add(okBtn, 1, 5)
        Controls.Add(layout)
        AcceptButton = okBtn

        ValuesDG.Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = "Value", .DataPropertyName = NameOf(FieldAllowedValue.StringValue)})
        ValuesDG.Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = "Display Name", .DataPropertyName = NameOf(FieldAllowedValue.DisplayName)})
        ' The grid edits the column's own ExplicitValues list directly, so rows added or deleted
        ' here change the column at once.
        ValuesDG.DataSource = Info.ExplicitValues
        ' New rows are created through NewValue so that they carry the column's type. The handler
        ' is removed in OnFormClosed so the list keeps no reference to the closed form.
        AddHandler Info.ExplicitValues.AddingNew, AddressOf NewValue

        QueryTB.Text = Info.SystemValuesQuery
        GuiUtils.Bind(QueryTB, "Text", Info, "SystemValuesQuery", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        ' Every member of the enum is listed as a boxed value, so SelectedItem compares equal to
        ' the column's current frequency.
        FrequencyCB.Items.AddRange([Enum].GetValues(GetType(AllowedValuesReloadFrequency)).Cast(Of Object)().ToArray())
        FrequencyCB.SelectedItem = Info.ValuesReloadFrequency
        GuiUtils.Bind(FrequencyCB, "SelectedItem", Info, "ValuesReloadFrequency", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        AllowNullCBx.Checked = Info.AllowNull
        GuiUtils.Bind(AllowNullCBx, "Checked", Info, "AllowNull", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        AllowOtherCBx.Checked = Info.AllowOtherValues
        GuiUtils.Bind(AllowOtherCBx, "Checked", Info, "AllowOtherValues", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        UseQueryCBx.Checked = Info.UseSystemValues
        GuiUtils.Bind(UseQueryCBx, "Checked", Info, "UseSystemValues", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        ' Enabling follows the check box on each change. The call below sets the first state from
        ' the loaded setting.
        AddHandler UseQueryCBx.CheckedChanged, Sub() ShowValuesSource()
        ShowValuesSource()
    End Sub

    ''' <summary>Only the source in use, the query or the list, can be edited.</summary>
    Private Sub ShowValuesSource()
        ' With the query in use, the query and its frequency can be edited and the grid is locked;
        ' otherwise it is the reverse. Allow null and Allow other values stay enabled in both
        ' cases.
        QueryTB.Enabled = UseQueryCBx.Checked
        FrequencyCB.Enabled = UseQueryCBx.Checked
        ValuesDG.Enabled = Not UseQueryCBx.Checked
    End Sub

    ''' <summary>A value typed in a new row of the list has the type of the column.</summary>
    Private Sub NewValue(sender As Object, e As AddingNewEventArgs)
        ' Replaces the object the binding list would otherwise create, so the new value gets the
        ' type found in the constructor.
        e.NewObject = New FieldAllowedValue(_ValuesType)
    End Sub

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        RemoveHandler _Info.ExplicitValues.AddingNew, AddressOf NewValue
        MyBase.OnFormClosed(e)
    End Sub
End Class
