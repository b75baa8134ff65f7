' A user control that edits a GenericTransferToTimeliner. It binds three link labels to the
' transfer's condition property, condition Timeliner field and no-match weight, and feeds choice
' lists to the rules grid's columns. It also lists top-level Timeliner task names as the preferred
' root. Clicking a link label opens a picker and writes the choice into the label text, which the
' OnPropertyChanged binding carries back to the transfer. The attached-objects label cycles three
' match modes, and attachedObjectsSwitch then shows or hides the condition labels and the no-match
' panel.
#Region "Usings"
Imports System.Drawing
Imports Autodesk.Navisworks.Api
Imports Autodesk.Navisworks.Api.Timeliner
Imports DalbeTra.Api
Imports DalbeTra.Api.Automation
Imports DalbeTra.Api.Gui


#End Region 'Usings

Public Class GenericTransferControl


#Region "Fields"

    ''' <summary>
    ''' The transfer being edited; every handler reads or writes its settings.
    ''' </summary>
    Private WithEvents _Transfer As GenericTransferToTimeliner
    ''' <summary>
    ''' Column names of the view given to the constructor; they are the choices for the
    ''' view-property grid column and the condition-property picker.
    ''' </summary>
    Private _AvailableProperties As String()

#End Region 'Fields

#Region "Constructors"

    Public Sub New(view As SensDataView, transfer As GenericTransferToTimeliner)
        InitializeComponent()
        DalbeTra.Api.Style.ApplyDalbeTraStyle(MainTCT, False)
        _Transfer = transfer
        _AvailableProperties = view.ColumnsNames
        ' The label gets its text before binding so it starts with the transfer's current value.
        ConditionalPropertyLbl.Text = _Transfer.ConditionalPropertyName
        GuiUtils.Bind(ConditionalPropertyLbl, "Text", _Transfer, "ConditionalPropertyName", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        ConditionalTimelinerFieldLbl.Text = _Transfer.ConditionalFieldName
        GuiUtils.Bind(ConditionalTimelinerFieldLbl, "Text", _Transfer, "ConditionalFieldName", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        NoMatchWeightQuantityLbl.Text = _Transfer.NoMatchWeight
        GuiUtils.Bind(NoMatchWeightQuantityLbl, "Text", _Transfer, "NoMatchWeight", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        ViewPropertyDGC.DataSource = _AvailableProperties
        TimelinerFieldDGC.DataSource = Utilities.TimelinerFields
        TransformationDGC.DataSource = [Enum].GetValues(GetType(AggregateFunction))
        DalbeTra.Api.Style.ApplyDalbeTraStyle(TransferRulesDG)
        ' Turned off before the data source is set, so only the designer's columns appear.
        TransferRulesDG.AutoGenerateColumns = False
        TransferRulesDG.DataSource = transfer.Rules
        ' Needs an active document; only direct children of the task root are offered, by display
        ' name.
        RootsCB.DataSource = (CType(Application.ActiveDocument.Timeliner, DocumentTimeliner)).TasksRoot.Children.Select(Function(t) CType(t, TimelinerTask)).Select(Function(t) t.DisplayName).ToArray()
        RootsCB.SelectedItem = _Transfer.PreferredRoot
        ' The handler is attached after the first selection, so the setup at 43 does not raise it.
        AddHandler RootsCB.SelectedIndexChanged, AddressOf RootsCB_SelectedIndexChanged
        ' Aligns PreferredRoot with what the combo box actually holds, which differs if the stored
        ' name is not among the tasks.
        _Transfer.PreferredRoot = RootsCB.SelectedItem
        LocationML.BindLocation(_Transfer.MenuLocation)
        ' Also sets the attached-objects text and the initial visibility.
        RunSwitches()
    End Sub

#End Region 'Constructors

#Region "Methods"

    Private Sub RunSwitches()
        RootsCB.SelectedItem = _Transfer.PreferredRoot
        _Transfer.PreferredRoot = RootsCB.SelectedItem
        attachedObjectsSwitch(_Transfer.AdditionalMatchCondition, _Transfer.DirectTransfer)
    End Sub

    ''' <summary>
    ''' The empty handler stops the grid from showing its default error dialog, for example when a
    ''' cell value is not in its column's list.
    ''' </summary>
    Private Sub TransferRulesDG_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles TransferRulesDG.DataError
        ' suppress error
    End Sub

    Private Sub SourceToTimelinerUF_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        HelpMap.HelpMe(Me, "ToTimeliner.html")
        ' Marking it handled keeps the help request from reaching parent controls.
        hlpevent.Handled = True
    End Sub
    Private Sub RootsCB_SelectedIndexChanged(sender As Object, e As EventArgs)
        _Transfer.PreferredRoot = RootsCB.SelectedItem
    End Sub

    Private Sub DatabaseLbls_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ConditionalPropertyLbl.LinkClicked
        ' The chosen text goes into the label, and the binding passes it on to
        ' ConditionalPropertyName.
        Using pickerUF = New RestrictedValuesPickerUF("Select a View Property", False, _AvailableProperties, CType(sender, LinkLabel).Text, Nothing)
            If pickerUF.ShowDialog() = DialogResult.OK Then
                CType(sender, LinkLabel).Text = pickerUF.ValueCB.Text
            End If
        End Using
    End Sub

    Private Sub TimelinerLbls_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ConditionalTimelinerFieldLbl.LinkClicked
        Using pickerUF = New RestrictedValuesPickerUF("Select a Timeliner field", False, Utilities.TimelinerFields, CType(sender, Control).Text, Nothing)
            If pickerUF.ShowDialog() = DialogResult.OK Then
                CType(sender, Control).Text = pickerUF.ValueCB.Text
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The choices always include 0, 1, 100 and 1.61803. If the current text parses as a Double,
    ''' such as "2.5", it becomes a fifth choice. Text such as "abc" leaves four.
    ''' </summary>
    Private Sub NumberLbls_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles NoMatchWeightQuantityLbl.LinkClicked
        Dim value = CType(sender, LinkLabel).Text
        Dim values = New String() {0, 1, 100, 1.61803}
        Dim d As Double
        If Double.TryParse(value, d) Then
            ' An upper bound of 4 gives five slots and keeps the first four values.
            ReDim Preserve values(4)
            values(4) = value
        End If
        Using pickerUF = New RestrictedValuesPickerUF("Select or enter a number", True, values, value, GetType(Double))
            If pickerUF.ShowDialog() = DialogResult.OK Then
                CType(sender, LinkLabel).Text = pickerUF.ValueCB.Text
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Cycles three modes. No condition becomes condition only. Condition only becomes condition
    ''' with direct transfer. Condition with direct transfer goes back to neither.
    ''' </summary>
    Private Sub AttachedObjectsLbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles AttachedObjectsLbl.LinkClicked
        Select Case True
            Case Not _Transfer.AdditionalMatchCondition
                _Transfer.AdditionalMatchCondition = True
                _Transfer.DirectTransfer = False
            Case _Transfer.AdditionalMatchCondition AndAlso Not _Transfer.DirectTransfer
                _Transfer.DirectTransfer = True
                _Transfer.DirectTransfer = True
            Case Else
                _Transfer.AdditionalMatchCondition = False
                _Transfer.DirectTransfer = False
        End Select
        attachedObjectsSwitch(_Transfer.AdditionalMatchCondition, _Transfer.DirectTransfer)
    End Sub

    ''' <summary>
    ''' The label text comes from the transfer's flags, while visibility follows the arguments. Both
    ''' callers pass those same flags.
    ''' </summary>
    Private Sub attachedObjectsSwitch(withCondition As Boolean, direct As Boolean)
        Select Case True
            Case Not _Transfer.AdditionalMatchCondition
                AttachedObjectsLbl.Text = "all matches of objects attached to the Task"
            Case _Transfer.AdditionalMatchCondition AndAlso Not _Transfer.DirectTransfer
                AttachedObjectsLbl.Text = "only matches of objects attached to the Task with"
            Case Else
                AttachedObjectsLbl.Text = "direct view to Timeliner transfer where"
        End Select
        ConditionalPropertyLbl.Visible = withCondition
        ConditionComparerLbl.Visible = withCondition
        ConditionalTimelinerFieldLbl.Visible = withCondition
        NoMatchPnl.Visible = Not direct
    End Sub

    ''' <summary>
    ''' Runs when the control is placed in a container and sets that container's right and bottom
    ''' padding to 5. Removal, when Parent is Nothing, changes nothing.
    ''' </summary>
    Private Sub PropertiesToViewControl_ParentChanged(sender As Object, e As EventArgs) Handles MyBase.ParentChanged
        If Parent Is Nothing Then Exit Sub
        Parent.Padding = New Padding(0, 0, 5, 5)
        Parent.BackColor = SystemColors.Control
    End Sub

#End Region 'Methods

End Class
