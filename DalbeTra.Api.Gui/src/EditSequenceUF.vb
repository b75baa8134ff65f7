' Lets the user edit a SequenceEditor. The constructor loads the enum lists into the combo boxes
' and then calls BindSequence, which copies each setting into its control. Text and numeric
' settings use two-way bindings, and combo choices are written back by SelectedIndexChanged
' handlers. Grid buttons reorder or remove Items and then call RefreshSequenceValues(0).
' BeginEditObject runs only when the admin check passes. Closing with DialogResult OK ends the
' edit; otherwise pending edits must be confirmed as discarded, or the close is cancelled.
Imports DalbeTra.Api

Namespace DalbeTra.Api.Gui
Public Class EditSequenceUF
    Sub New(Seq As SequenceEditor)
        LicenceHolder.Holder.IsValidAuthor(True, True)
        InitializeComponent()
        DalbeTra.Api.Style.ApplyDalbeTraStyle(SequenceDG)

        ' Add any initialization after the InitializeComponent() call.
        NumberingCb.DataSource = [Enum].GetValues(GetType(NumberingScheme))
        PositionCb.DataSource = [Enum].GetValues(GetType(SequenceValuePosition))
        SummaryMethodCb.DataSource = [Enum].GetValues(GetType(SequenceSummaryMethod))
        MainTS.ApplyDalbeTraStyle()
        ' Must follow the DataSource assignments above, or the SelectedItem assignments in
        ' BindSequence would find nothing to select.
        BindSequence(Seq)
    End Sub

    Private Sub BindSequence(Seq As SequenceEditor)
        _Sequence = Seq
        ' Form_Closing tests HasPendingObjectEdit, so when this check fails no discard prompt can
        ' follow.
        If LicenceHolder.Holder.IsValidAdmin(False, True) Then
            _Sequence.BeginEditObject()
        End If
        ' The item grid starts hidden; EditSequenceBtn toggles it.
        MainSC.Panel2Collapsed = True
        ' Each control's old bindings are cleared and its value is set before binding. With
        ' OnPropertyChanged, every keystroke or spin updates the sequence at once.
        ValueTb.DataBindings.Clear()
        ValueTb.Text = _Sequence.BaseValue
        GuiUtils.Bind(ValueTb, "Text", _Sequence, "BaseValue", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        PropertyHeaderLbl.Text = _Sequence.TargetProperty
        NumberingCb.DataBindings.Clear()
        NumberingCb.SelectedItem = _Sequence.Scheme
        ' The handler is attached after the initial selection, so loading the current scheme does
        ' not write it back.
        AddHandler NumberingCb.SelectedIndexChanged, AddressOf NumberingCb_SelectedIndexChanged
        DigitsNud.DataBindings.Clear()
        DigitsNud.Value = _Sequence.Digits
        GuiUtils.Bind(DigitsNud, "Value", _Sequence, "Digits", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        ' Digits apply only to the Numeric scheme; the Numbering handler keeps this in step.
        DigitsNud.Enabled = NumberingCb.SelectedItem = NumberingScheme.Numeric
        StartNud.DataBindings.Clear()
        StartNud.Value = _Sequence.StartIndex
        GuiUtils.Bind(StartNud, "Value", _Sequence, "StartIndex", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        PositionCb.DataBindings.Clear()
        PositionCb.SelectedItem = _Sequence.Position
        AddHandler PositionCb.SelectedIndexChanged, AddressOf PositionCb_SelectedIndexChanged
        SeparatorTb.DataBindings.Clear()
        SeparatorTb.Text = _Sequence.Separator
        GuiUtils.Bind(SeparatorTb, "Text", _Sequence, "Separator", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        RefPropertyCb.DataBindings.Clear()
        ' "<None>" is listed first as the no-property choice. The same string is stored in
        ' ReferenceProperty and tested below to hide the column.
        RefPropertyCb.Items.Add("<None>")
        RefPropertyCb.Items.AddRange(Seq.View.ColumnsNames)
        RefPropertyCb.SelectedItem = _Sequence.ReferenceProperty
        AddHandler RefPropertyCb.SelectedIndexChanged, AddressOf RefPropertyCb_SelectedIndexChanged
        RefValueDGC.Visible = _Sequence.ReferenceProperty <> "<None>"
        RefValueDGC.HeaderText = _Sequence.ReferenceProperty

        SummaryMethodCb.DataBindings.Clear()
        SummaryMethodCb.SelectedItem = _Sequence.SummaryMethod
        AddHandler SummaryMethodCb.SelectedIndexChanged, AddressOf SummaryMethodCb_SelectedIndexChanged
        SummaryPropertyCb.DataBindings.Clear()
        SummaryPropertyCb.Items.Add("<None>")
        SummaryPropertyCb.Items.AddRange(Seq.View.ColumnsNames)
        SummaryPropertyCb.SelectedItem = _Sequence.SummaryProperty
        AddHandler SummaryPropertyCb.SelectedIndexChanged, AddressOf SummaryPropertyCb_SelectedIndexChanged
        SummaryDGC.Visible = _Sequence.SummaryProperty <> "<None>"
        SummaryDGC.HeaderText = _Sequence.SummaryProperty
        ' Sets the summary header and column from the selected summary property, replacing the
        ' header assigned just above.
        SetControlStates()
        SummaryValueTb.DataBindings.Clear()
        ' The summary is display-only (DataSourceUpdateMode.Never) and uses the invariant "0.##"
        ' format: 3.456 shows as "3.46" and 2 as "2", whatever the user's locale.
        Dim s = "0.##"
        Dim p = System.Globalization.CultureInfo.InvariantCulture
        SummaryValueTb.Text = _Sequence.SummaryValue.ToString(s, p)
        SummaryValueTb.DataBindings.Add("Text", _Sequence, "SummaryValue", True, DataSourceUpdateMode.Never, "", s, p)

        ' The grid is detached before AutoGenerateColumns is turned off, so binding to Items uses
        ' the grid's own columns only.
        SequenceDG.DataSource = Nothing
        SequenceDG.AutoGenerateColumns = False
        SequenceDG.DataSource = Sequence.Items
        ' Shown only when the warning setting is on and the view is pivoted.
        PivotEditWarningPnlContainer.Visible = My.Settings.EDIT_PIVOT_WARNING AndAlso Seq.View.IsPivoted
    End Sub

    Private Sub NumberingCb_SelectedIndexChanged(sender As Object, e As EventArgs)
        _Sequence.Scheme = NumberingCb.SelectedItem
        DigitsNud.Enabled = NumberingCb.SelectedItem = NumberingScheme.Numeric
    End Sub
    Private Sub PositionCb_SelectedIndexChanged(sender As Object, e As EventArgs)
        _Sequence.Position = PositionCb.SelectedItem
    End Sub
    Private Sub SummaryPropertyCb_SelectedIndexChanged(sender As Object, e As EventArgs)
        _Sequence.SummaryProperty = SummaryPropertyCb.SelectedItem
        Me.SetControlStates()
    End Sub
    Private Sub SummaryMethodCb_SelectedIndexChanged(sender As Object, e As EventArgs)
        _Sequence.SummaryMethod = SummaryMethodCb.SelectedItem
        Me.SetControlStates()
    End Sub
    ''' <summary>
    ''' With "&lt;None&gt;", the summary column is hidden, the method is locked and the header reads
    ''' "Items Count". Otherwise the header is the method's enum name, then " of ", then the
    ''' property name.
    ''' </summary>
    Private Sub SetControlStates()
        Dim value As String = SummaryPropertyCb.SelectedItem
        SummaryDGC.HeaderText = value
        If value = "<None>" Then
            SummaryDGC.Visible = False
            Me.SummaryMethodCb.Enabled = False
            SummaryMethodHeaderLbl.Text = "Items Count"
        Else
            SummaryMethodCb.Enabled = True
            SummaryMethodHeaderLbl.Text = SummaryMethodCb.SelectedItem.ToString & " of " & value
            SummaryDGC.Visible = True
        End If
    End Sub
    Private Sub RefPropertyCb_SelectedIndexChanged(sender As Object, e As EventArgs)
        If RefPropertyCb.SelectedItem = "<None>" Then
            RefValueDGC.Visible = False
            RefValueDGC.HeaderText = "<None>"
        Else
            RefValueDGC.HeaderText = DirectCast(RefPropertyCb.SelectedItem, String)
            RefValueDGC.Visible = True
        End If
        ' The sentinel "<None>" is stored as well, which is what BindSequence later compares
        ' against.
        _Sequence.ReferenceProperty = DirectCast(RefPropertyCb.SelectedItem, String)
    End Sub

    ''' <summary>
    ''' Set once by BindSequence; every handler reads and writes through it.
    ''' </summary>
    Private _Sequence As SequenceEditor
    Public ReadOnly Property Sequence As SequenceEditor
        Get
            Return _Sequence
        End Get
    End Property

    Private Sub SequenceDG_SelectionChanged(sender As System.Object, e As System.EventArgs) Handles SequenceDG.SelectionChanged
        Try
            ' Top and Bottom mirror Up and Down, since rows that can move one step can also move
            ' to the end. Errors are reported rather than thrown from the event.
            UpBtn.Enabled = CBool(SequenceDG.CanMoveSelectedRows(-1))
            TopBtn.Enabled = UpBtn.Enabled
            DownBtn.Enabled = CBool(SequenceDG.CanMoveSelectedRows(1))
            BottomBtn.Enabled = DownBtn.Enabled
            RemoveBtn.Enabled = SequenceDG.SelectedRows.Count > 0
        Catch ex As Exception
            MessageBox.Show("Command enabling error." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DownBtn_Click(sender As System.Object, e As System.EventArgs) Handles DownBtn.Click
        Try
            SequenceDG.MoveSelectedRows(1)
            ' Each reorder or removal calls RefreshSequenceValues(0) afterwards, so the generated
            ' values follow the new row order.
            Sequence.RefreshSequenceValues(0)
        Catch ex As Exception
            MessageBox.Show("Error moving rows." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BottomBtn_Click(sender As System.Object, e As System.EventArgs) Handles BottomBtn.Click
        Try
            SequenceDG.MoveSelectedRowsToBottom()
            Sequence.RefreshSequenceValues(0)
        Catch ex As Exception
            MessageBox.Show("Error moving rows." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub UpBtn_Click(sender As System.Object, e As System.EventArgs) Handles UpBtn.Click
        Try
            SequenceDG.MoveSelectedRows(-1)
            Sequence.RefreshSequenceValues(0)
        Catch ex As Exception
            MessageBox.Show("Error moving rows." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Top_Click(sender As System.Object, e As System.EventArgs) Handles TopBtn.Click
        Try
            SequenceDG.MoveSelectedRowsToTop()
            Sequence.RefreshSequenceValues(0)
        Catch ex As Exception
            MessageBox.Show("Error moving rows." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub RemoveBtn_Click(sender As System.Object, e As System.EventArgs) Handles RemoveBtn.Click
        Try
            ' Walks backwards because RemoveAt shifts later indexes. With rows 1 and 3 of 5
            ' selected, 3 goes first and then 1. Going forwards, the old row 4 would slide to
            ' index 3 after the first removal. Row i is assumed to be Items(i).
            Dim index As Integer = SequenceDG.Rows.Count - 1
            For i = index To 0 Step -1
                If SequenceDG.Rows(i).Selected Then
                    _Sequence.Items.RemoveAt(i)
                End If
            Next
            Sequence.RefreshSequenceValues(0)
        Catch ex As Exception
            MessageBox.Show("Error deleting rows." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selects every grid row whose bound item is in items (Contains uses equality). Items absent
    ''' from the grid are ignored, and selecting rows raises SelectionChanged, which updates the
    ''' buttons.
    ''' </summary>
    Public Sub SelectItems(items As Generic.List(Of SequenceItem))
        SequenceDG.ClearSelection()
        For Each row As DataGridViewRow In SequenceDG.Rows
            If items.Contains(DirectCast(row.DataBoundItem, SequenceItem)) Then
                row.Selected = True
            End If
        Next
    End Sub


    Private Sub OKBtn_Click(sender As System.Object, e As System.EventArgs) Handles OKBtn.Click
        Try
            ' If Commit throws, Close is skipped and the form stays open with the error shown.
            Sequence.Commit()
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("The sequence cannot be updated." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CancelBtn_Click(sender As System.Object, e As System.EventArgs) Handles CancelBtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only Yes in the prompt discards the edit; No and Cancel both keep the form open. An
    ''' exception is reported, but it leaves e.Cancel as it was.
    ''' </summary>
    Private Sub Form_Closing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Me.DialogResult = Windows.Forms.DialogResult.OK Then
                _Sequence.EndEditObject()
            Else
                If _Sequence.HasPendingObjectEdit Then
                    If MessageBox.Show("Discard changes to the configuration?", "DalbeTra", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        _Sequence.CancelEditObject()
                    Else
                        e.Cancel = True
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("An error occured while attempting to recover the configuration, edits may be lost." & vbCrLf & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Me_HelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        HelpMap.HelpMe(Me, "EditingaSequence.html")
    End Sub

    Private Sub EditSequenceBtn_Click(sender As System.Object, e As System.EventArgs) Handles EditSequenceBtn.Click
        ' The grid panel is visible exactly while the button is checked.
        MainSC.Panel2Collapsed = Not EditSequenceBtn.Checked
    End Sub

    Private Sub PivotWarningOKBtn_LinkClicked(sender As Object, e As EventArgs) Handles ClosePanelBtn.Click
        ' Hides the warning for this form only; the setting is untouched, so it shows again next
        ' time.
        PivotEditWarningPnlContainer.Hide()
    End Sub

    Private Sub PivotWarningTerminateBtn_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles PivotWarningTerminateBtn.LinkClicked
        PivotEditWarningPnlContainer.Hide()
        ' Clearing the setting keeps BindSequence from showing the warning on later forms.
        My.Settings.EDIT_PIVOT_WARNING = False
    End Sub
End Class
End Namespace
