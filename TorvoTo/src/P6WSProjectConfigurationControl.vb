' Lets the user pick a project from a web-service data source and choose, in order, which activity
' fields a P6WSDataView will read. The constructor binds the project name and ids to the view.
' LoadFieldTree then rebuilds _AvailableFields from a fixed list of activity fields, plus
' user-defined field types and activity code types read through the view's ParentSource services,
' and shows each field not already in the view's FieldsFilter in a tree grouped by category.
' Double-clicks move fields between the tree and the FieldsFilter list box, the Up and Down
' buttons reorder FieldsFilter in place, and choosing another project rebuilds the tree. ObjectId
' is pulled into the selection and kept there while any user-defined or activity code field is
' selected, and a warning panel stays visible for as long as such a field is selected.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui
Imports TorvoTo.Primavera.WS


''' <summary>
''' FieldsFilter on the view is the one store of the selection. The tree is built as
''' _AvailableFields minus FieldsFilter, and the list box shows FieldsFilter directly. Each handler
''' that moves a field changes FieldsFilter and the tree in the same step, so the two stay
''' complementary.
''' </summary>
Public Class P6WSProjectConfigurationControl
    ''' <summary>
    ''' Full catalogue of fields offered for the current project, selected or not. Each
    ''' LoadFieldTree call replaces it with a new list: activity fields first, then user-defined
    ''' fields, then activity codes.
    ''' </summary>
    Private _AvailableFields As List(Of PrimaveraField)
    ''' <summary>
    ''' The view being configured. Its properties receive the project name and ids, and its
    ''' FieldsFilter holds the ordered selection that this control edits directly. Its ParentSource
    ''' supplies the services and the project picker used to read the catalogue.
    ''' </summary>
    Private _ProjectView As P6WSDataView

    ''' <summary>
    ''' The view is needed before anything else runs, because the bindings, the list box data source
    ''' and the first tree build all read it. The tree build calls the web services, so an
    ''' unreachable source makes the two Try loaders show their information messages during
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal view As P6WSDataView)
        ' This call is required by the designer.
        InitializeComponent()

        _ProjectView = view

        ' Each Text is set from the view first and then bound to the same property, with updates
        ' in both directions on property change as the arguments request. A later assignment to
        ' the view in ProjectBrowserBtn_Click therefore shows up in the box and labels with no
        ' extra code.
        Me.ProjectTb.Text = _ProjectView.ProjectName
        Me.ProjectTb.Bind("Text", _ProjectView, "ProjectName", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        Me.ProjectIdLbl.Text = _ProjectView.ProjectId
        Me.ProjectIdLbl.Bind("Text", _ProjectView, "ProjectId", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        Me.ProjectInternalIdLbl.Text = _ProjectView.ProjectInternalId
        Me.ProjectInternalIdLbl.Bind("Text", _ProjectView, "ProjectInternalId", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        ' The list box shows FieldsFilter itself rather than a copy. That is why the handlers
        ' below can use a list box index directly as an index into FieldsFilter.
        Me.SelectedFieldsListbox.DataSource = _ProjectView.FieldsFilter
        ' No field starts selected, so Up and Down have nothing to move until the user clicks an
        ' entry.
        Me.SelectedFieldsListbox.ClearSelected()
        ' Builds the tree once at construction. The argument tells whether the view already names
        ' a project, that is, whether ProjectId is non-empty.
        Me.LoadFieldTree(_ProjectView.ProjectId <> "")

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Opens the project picker from the Browse button and also from a double-click on the project
    ''' box. A Return inside the Try still runs the Finally, so the wait cursor is reset on every
    ''' path, including a cancelled dialog.
    ''' </summary>
    Private Sub ProjectBrowserBtn_Click(sender As Object, e As EventArgs) Handles BrowseBtn.Click, ProjectTb.DoubleClick
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim selectedProject As Project.Project = Nothing
            ' The Using block disposes the picker as soon as the choice has been read from it. The
            ' chosen project is carried in the Tag of the tree node selected in the picker.
            Using browser As New P6WSDataSourceProjectPickerUF(_ProjectView.ParentSource)
                If browser.ShowDialog = DialogResult.OK Then
                    selectedProject = browser.ProjectsTv.SelectedNode.Tag
                End If
            End Using

            ' Choosing nothing, or the project that is already set, ends the handler here without
            ' touching the view, so the field tree and the current selection stay as they are.
            If selectedProject Is Nothing OrElse selectedProject.Id = _ProjectView.ProjectId Then
                Return
            End If

            ' All three values are written to the view, and the bindings from the constructor
            ' update the box and labels. FieldsFilter is not cleared, so fields chosen for the
            ' previous project stay selected.
            _ProjectView.ProjectName = selectedProject.Name
            _ProjectView.ProjectId = selectedProject.Id
            _ProjectView.ProjectInternalId = selectedProject.ObjectId

            ' The tree must be rebuilt after ProjectInternalId changes, because
            ' TryLoadActivityCodesList filters the activity code types by that id.
            LoadFieldTree(True)
        Catch ex As Exception
            MessageBox.Show("Project cannot be loaded." & vbCrLf & ex.ExtendedMessage, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the catalogue and tree from the services on demand. Failures not handled inside the
    ''' two Try loaders reach the message box here.
    ''' </summary>
    Private Sub RefreshFieldsBtn_Click(sender As Object, e As EventArgs) Handles RefreshFieldsBtn.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            LoadFieldTree(True)
        Catch ex As Exception
            MessageBox.Show("Fields cannot be loaded." & vbCrLf & ex.ExtendedMessage, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the whole catalogue and tree. The activity list must load first, because
    ''' LoadActivityFieldsList replaces _AvailableFields with a new list and the two Try loaders
    ''' only append to it. If either service call fails, its message is shown and the tree is built
    ''' without those fields. Exceptions from the tree building itself propagate to the caller.
    ''' </summary>
    Private Sub LoadFieldTree(ByVal withProjectfields As Boolean)
        LoadActivityFieldsList()

        TryLoadUDFValuesFieldsList()

        TryLoadActivityCodesList()

        Try
            ' BeginUpdate holds repainting while many nodes are cleared and added. The matching
            ' EndUpdate sits in the Finally, so the tree repaints even if building throws.
            AvailableFieldsTree.BeginUpdate()
            AvailableFieldsTree.Nodes.Clear()

            ' Yields each category name once, in sorted order, so the top-level nodes come out as
            ' Activity Codes, Costs, Dates and so on through User Defined. The ThenBy only affects
            ' this sort. The fields under each category are added in the order they sit in
            ' _AvailableFields.
            For Each category As String In _AvailableFields.OrderBy(Function(pf) pf.Category).ThenBy(Function(pf) pf.WebServiceName).Select(Function(pf) pf.Category).Distinct
                ' Add category
                Dim categoryTNode As TreeNode = New TreeNode() With {.Name = category, .Text = category}
                ' A category node is added even when every field in it is already selected, so it
                ' can stay in the tree with no children. ReturnFieldToTree later finds it there by
                ' name.
                AvailableFieldsTree.Nodes.Add(categoryTNode)

                ' Each category scans the whole catalogue in catalogue order. Activity categories
                ' follow the order written in LoadActivityFieldsList, user-defined fields are
                ' ordered by Title, and activity codes by Name.
                For Each field As PrimaveraField In _AvailableFields.Select(Function(ff) ff).Where(Function(ff) ff.Category = category)
                    If Not _ProjectView.FieldsFilter.Contains(field) Then ' Add field if not already selected
                        categoryTNode.Nodes.Add(New TreeNode() With {.Name = field.WebServiceName, .Text = field.WebServiceName, .ToolTipText = field.PrimaveraName, .Tag = field})
                    End If
                Next
            Next

            ' Then remove selected fields from tree
            For Each selectedField In _ProjectView.FieldsFilter
                ' Find with searchAllChildren True matches Name at every level, category nodes
                ' included. Only field nodes of the selected field's own service are removed.
                ' This pass goes by name and service, whereas the Contains check above goes by
                ' PrimaveraField equality.
                Dim t = AvailableFieldsTree.Nodes.Find(selectedField.WebServiceName, True)
                If t IsNot Nothing Then
                    ' Find returns a new array, so removing nodes from the tree inside this loop
                    ' does not disturb the iteration.
                    For Each tn As TreeNode In t
                        ' Category nodes carry no Tag and are never removed here. The service test
                        ' keeps, for example, the activity field Status in the tree when the
                        ' selected field is a user-defined field titled Status. Both nodes are
                        ' named Status but differ in ReferenceService.
                        If TypeOf tn.Tag Is PrimaveraField AndAlso CType(tn.Tag, PrimaveraField).ReferenceService = selectedField.ReferenceService Then
                            tn.Remove()
                        End If
                    Next
                End If
            Next

            ' Load selection into listbox
            SelectedFieldsListbox.DataSource = _ProjectView.FieldsFilter
            ' The list box shows each field by its web-service name, the same text the tree nodes
            ' use, so a field reads the same on both sides.
            SelectedFieldsListbox.DisplayMember = "WebServiceName"

            ' Sets the warning panel for the selection just loaded, since a rebuild after a
            ' project change keeps the earlier selection.
            WarnForSlowFields()

        Finally
            AvailableFieldsTree.EndUpdate()
        End Try

    End Sub

    ''' <summary>
    ''' Fills a new _AvailableFields with the fixed set of activity fields. Each entry pairs the
    ''' Activity service and the web-service name with a tree category and a display name, which the
    ''' tree shows as the node tooltip. Entries with an empty display name get an empty tooltip.
    ''' Because the list is new on every call, fields appended by the two Try loaders on an earlier
    ''' rebuild are dropped here and read again.
    ''' </summary>
    Private Sub LoadActivityFieldsList()
        _AvailableFields = New List(Of PrimaveraField)

        ' Entries are grouped by category and, within most groups, listed by web-service name.
        ' LoadFieldTree keeps this order for the children of each category node.
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ActualExpenseCost") With {.Category = "Costs", .PrimaveraName = "Actual Expense Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ActualLaborCost") With {.Category = "Costs", .PrimaveraName = "Actual Labor Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ActualMaterialCost") With {.Category = "Costs", .PrimaveraName = "Actual Material Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ActualNonLaborCost") With {.Category = "Costs", .PrimaveraName = "Actual Nonlabor Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ActualThisPeriodLaborCost") With {.Category = "Costs", .PrimaveraName = "Actual This Period Labor Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ActualThisPeriodMaterialCost") With {.Category = "Costs", .PrimaveraName = "Actual This Period Material Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ActualThisPeriodNonLaborCost") With {.Category = "Costs", .PrimaveraName = "Actual This Period Nonlabor Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ActualTotalCost") With {.Category = "Costs", .PrimaveraName = "Actual Total Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "AtCompletionExpenseCost") With {.Category = "Costs", .PrimaveraName = "At Completion Expense Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "AtCompletionLaborCost") With {.Category = "Costs", .PrimaveraName = "At Completion Labor Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "AtCompletionMaterialCost") With {.Category = "Costs", .PrimaveraName = "At Completion Material Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "AtCompletionNonLaborCost") With {.Category = "Costs", .PrimaveraName = "At Completion Nonlabor Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "AtCompletionTotalCost") With {.Category = "Costs", .PrimaveraName = "At Completion Total Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "Baseline1PlannedExpenseCost") With {.Category = "Costs", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "Baseline1PlannedLaborCost") With {.Category = "Costs", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "Baseline1PlannedMaterialCost") With {.Category = "Costs", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "Baseline1PlannedNonLaborCost") With {.Category = "Costs", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "Baseline1PlannedTotalCost") With {.Category = "Costs", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "BaselinePlannedExpenseCost") With {.Category = "Costs", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "BaselinePlannedLaborCost") With {.Category = "Costs", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "BaselinePlannedMaterialCost") With {.Category = "Costs", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "BaselinePlannedNonLaborCost") With {.Category = "Costs", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "BaselinePlannedTotalCost") With {.Category = "Costs", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ExpenseCost1Variance") With {.Category = "Costs", .PrimaveraName = "Variance - BL1 Expense Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ExpenseCostVariance") With {.Category = "Costs", .PrimaveraName = "Variance - BL Project Expense Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "LaborCost1Variance") With {.Category = "Costs", .PrimaveraName = "Variance - BL1 Labor Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "LaborCostVariance") With {.Category = "Costs", .PrimaveraName = "Variance - BL Project Labor Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "MaterialCost1Variance") With {.Category = "Costs", .PrimaveraName = "Variance - BL1 Material Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "MaterialCostVariance") With {.Category = "Costs", .PrimaveraName = "Variance - BL Project Material Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "NonLaborCost1Variance") With {.Category = "Costs", .PrimaveraName = "Variance - BL1 Nonlabor Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "NonLaborCostVariance") With {.Category = "Costs", .PrimaveraName = "Variance - BL Project Nonlabor Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PlannedExpenseCost") With {.Category = "Costs", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PlannedLaborCost") With {.Category = "Costs", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PlannedMaterialCost") With {.Category = "Costs", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PlannedNonLaborCost") With {.Category = "Costs", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PlannedTotalCost") With {.Category = "Costs", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "RemainingExpenseCost") With {.Category = "Costs", .PrimaveraName = "Remaining Expense Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "RemainingLaborCost") With {.Category = "Costs", .PrimaveraName = "Remaining Labor Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "RemainingMaterialCost") With {.Category = "Costs", .PrimaveraName = "Remaining Material Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "RemainingNonLaborCost") With {.Category = "Costs", .PrimaveraName = "Remaining Nonlabor Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "RemainingTotalCost") With {.Category = "Costs", .PrimaveraName = "Remaining Total Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "TotalCost1Variance") With {.Category = "Costs", .PrimaveraName = "Variance - BL1 Total Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "TotalCostVariance") With {.Category = "Costs", .PrimaveraName = "Variance - BL Project Total Cost"})
        ' Category strings are matched exactly. LoadFieldTree groups by them and ReturnFieldToTree
        ' finds the parent node by them, so a differently spelled category here would produce a
        ' second top-level node.
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ActualFinishDate") With {.Category = "Dates", .PrimaveraName = "Actual Finish"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ActualStartDate") With {.Category = "Dates", .PrimaveraName = "Actual Start"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "Baseline1FinishDate") With {.Category = "Dates", .PrimaveraName = "BL1 Finish"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "Baseline1StartDate") With {.Category = "Dates", .PrimaveraName = "BL1 Start"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "BaselineFinishDate") With {.Category = "Dates", .PrimaveraName = "BL Project Finish"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "BaselineStartDate") With {.Category = "Dates", .PrimaveraName = "BL Project Start"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "DataDate") With {.Category = "Dates", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "EarlyFinishDate") With {.Category = "Dates", .PrimaveraName = "Early Finish"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "EarlyStartDate") With {.Category = "Dates", .PrimaveraName = "Early Start"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ExpectedFinishDate") With {.Category = "Dates", .PrimaveraName = "Expected Finish"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ExternalEarlyStartDate") With {.Category = "Dates", .PrimaveraName = "External Early Start"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ExternalLateFinishDate") With {.Category = "Dates", .PrimaveraName = "External Late Finish"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "FinishDate") With {.Category = "Dates", .PrimaveraName = "Finish"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "LateFinishDate") With {.Category = "Dates", .PrimaveraName = "Late Finish"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "LateStartDate") With {.Category = "Dates", .PrimaveraName = "Late Start"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PlannedFinishDate") With {.Category = "Dates", .PrimaveraName = "Planned Finish"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PlannedStartDate") With {.Category = "Dates", .PrimaveraName = "Planned Start"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PrimaryConstraintDate") With {.Category = "Dates", .PrimaveraName = "Primary Constraint Date"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "RemainingEarlyFinishDate") With {.Category = "Dates", .PrimaveraName = "Remaining Early Finish"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "RemainingEarlyStartDate") With {.Category = "Dates", .PrimaveraName = "Remaining Early Start"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "RemainingLateFinishDate") With {.Category = "Dates", .PrimaveraName = "Remaining Late Finish"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "RemainingLateStartDate") With {.Category = "Dates", .PrimaveraName = "Remaining Late Start"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ResumeDate") With {.Category = "Dates", .PrimaveraName = "Resume Date"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ReviewFinishDate") With {.Category = "Dates", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "SecondaryConstraintDate") With {.Category = "Dates", .PrimaveraName = "Secondary Constraint Date"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "StartDate") With {.Category = "Dates", .PrimaveraName = "Start"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "SuspendDate") With {.Category = "Dates", .PrimaveraName = "Suspend Date"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ActualDuration") With {.Category = "Durations", .PrimaveraName = "Actual Duration"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "AtCompletionDuration") With {.Category = "Durations", .PrimaveraName = "At Completion Duration"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "Baseline1Duration") With {.Category = "Durations", .PrimaveraName = "BL1 Duration"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "Baseline1PlannedDuration") With {.Category = "Durations", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "BaselineDuration") With {.Category = "Durations", .PrimaveraName = "BL Project Duration"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "BaselinePlannedDuration") With {.Category = "Durations", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "Duration1Variance") With {.Category = "Durations", .PrimaveraName = "Variance - BL1 Duration"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "DurationVariance") With {.Category = "Durations", .PrimaveraName = "Variance - BL Project Duration"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "FinishDate1Variance") With {.Category = "Durations", .PrimaveraName = "Variance - BL1 Finish Date"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "FinishDateVariance") With {.Category = "Durations", .PrimaveraName = "Variance - BL Project Finish Date"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "FreeFloat") With {.Category = "Durations", .PrimaveraName = "Free Float"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PlannedDuration") With {.Category = "Durations", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "RemainingDuration") With {.Category = "Durations", .PrimaveraName = "Remaining Duration"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "RemainingFloat") With {.Category = "Durations", .PrimaveraName = "Remaining Float"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "StartDate1Variance") With {.Category = "Durations", .PrimaveraName = "Variance - BL1 Start Date"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "StartDateVariance") With {.Category = "Durations", .PrimaveraName = "Variance - BL Project Start Date"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "TotalFloat") With {.Category = "Durations", .PrimaveraName = "Total Float"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "AccountingVariance") With {.Category = "Earned Value", .PrimaveraName = "Accounting Variance"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "AccountingVarianceLaborUnits") With {.Category = "Earned Value", .PrimaveraName = "Accounting Variance - Labor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "AtCompletionLaborUnitsVariance") With {.Category = "Earned Value", .PrimaveraName = "Variance At Completion - Labor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "AtCompletionVariance") With {.Category = "Earned Value", .PrimaveraName = "Variance At Completion"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "BudgetAtCompletion") With {.Category = "Earned Value", .PrimaveraName = "Budget At Completion"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "CostPerformanceIndex") With {.Category = "Earned Value", .PrimaveraName = "Cost Performance Index"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "CostPerformanceIndexLaborUnits") With {.Category = "Earned Value", .PrimaveraName = "Cost Performance Index - Labor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "CostVariance") With {.Category = "Earned Value", .PrimaveraName = "Cost Variance"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "CostVarianceIndex") With {.Category = "Earned Value", .PrimaveraName = "Cost Variance Index"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "CostVarianceIndexLaborUnits") With {.Category = "Earned Value", .PrimaveraName = "Cost Variance Index - Labor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "CostVarianceLaborUnits") With {.Category = "Earned Value", .PrimaveraName = "Cost Variance - Labor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "EarnedValueCost") With {.Category = "Earned Value", .PrimaveraName = "Earned Value Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "EarnedValueLaborUnits") With {.Category = "Earned Value", .PrimaveraName = "Earned Value Labor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "EstimateAtCompletionCost") With {.Category = "Earned Value", .PrimaveraName = "Estimate At Completion Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "EstimateAtCompletionLaborUnits") With {.Category = "Earned Value", .PrimaveraName = "Estimate At Completion - Labor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "EstimateToComplete") With {.Category = "Earned Value", .PrimaveraName = "Estimate To Complete"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "EstimateToCompleteLaborUnits") With {.Category = "Earned Value", .PrimaveraName = "Estimate To Complete Labor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PlannedValueCost") With {.Category = "Earned Value", .PrimaveraName = "Planned Value Cost"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PlannedValueLaborUnits") With {.Category = "Earned Value", .PrimaveraName = "Planned Value Labor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "SchedulePerformanceIndex") With {.Category = "Earned Value", .PrimaveraName = "Schedule Performance Index"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "SchedulePerformanceIndexLaborUnits") With {.Category = "Earned Value", .PrimaveraName = "Schedule Performance Index - Labor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ScheduleVariance") With {.Category = "Earned Value", .PrimaveraName = "Schedule Variance"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ScheduleVarianceIndex") With {.Category = "Earned Value", .PrimaveraName = "Schedule Variance Index"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ScheduleVarianceIndexLaborUnits") With {.Category = "Earned Value", .PrimaveraName = "Schedule Variance Index - Labor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ScheduleVarianceLaborUnits") With {.Category = "Earned Value", .PrimaveraName = "Schedule Variance - Labor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ToCompletePerformanceIndex") With {.Category = "Earned Value", .PrimaveraName = "To Complete Performance Index"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "Feedback") With {.Category = "Feedback", .PrimaveraName = "Feedback from Resources"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "IsNewFeedback") With {.Category = "Feedback", .PrimaveraName = "New Feedback"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "NotesToResources") With {.Category = "Feedback", .PrimaveraName = "Notes to Resources"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "AutoComputeActuals") With {.Category = "General", .PrimaveraName = "Auto Compute Actuals"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "CalendarName") With {.Category = "General", .PrimaveraName = "Calendar"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "CalendarObjectId") With {.Category = "General", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "CreateDate") With {.Category = "General", .PrimaveraName = "Added Date"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "CreateUser") With {.Category = "General", .PrimaveraName = "Added By"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "DurationType") With {.Category = "General", .PrimaveraName = "Duration Type"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "GUID") With {.Category = "General", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "HasFutureBucketData") With {.Category = "General", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "Id") With {.Category = "General", .PrimaveraName = "Activity ID"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "IsBaseline") With {.Category = "General", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "IsCritical") With {.Category = "General", .PrimaveraName = "Critical"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "IsLongestPath") With {.Category = "General", .PrimaveraName = "Longest Path"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "IsTemplate") With {.Category = "General", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "LastUpdateDate") With {.Category = "General", .PrimaveraName = "Last Modified Date"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "LastUpdateUser") With {.Category = "General", .PrimaveraName = "Last Modified By"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "LevelingPriority") With {.Category = "General", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "Name") With {.Category = "General", .PrimaveraName = "Activity Name"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PrimaryConstraintType") With {.Category = "General", .PrimaveraName = "Primary Constraint"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PrimaryResourceId") With {.Category = "General", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PrimaryResourceName") With {.Category = "General", .PrimaveraName = "Primary Resource"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PrimaryResourceObjectId") With {.Category = "General", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ProjectId") With {.Category = "General", .PrimaveraName = "Project ID"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ProjectName") With {.Category = "General", .PrimaveraName = "Project Name"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ProjectObjectId") With {.Category = "General", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ReviewStatus") With {.Category = "General", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "SecondaryConstraintType") With {.Category = "General", .PrimaveraName = "Secondary Constraint"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "Status") With {.Category = "General", .PrimaveraName = "Activity Status"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "Type") With {.Category = "General", .PrimaveraName = "Activity Type"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "WBSCode") With {.Category = "General", .PrimaveraName = "WBS"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "WBSName") With {.Category = "General", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "WBSObjectId") With {.Category = "General", .PrimaveraName = ""})
        ' Both double-click handlers rely on this entry. Selecting a user-defined or activity code
        ' field looks up the ObjectId node in the tree by this name, and the list box refuses to
        ' remove ObjectId while such a field is selected.
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ObjectId") With {.Category = "General", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "FloatPath") With {.Category = "Multiple Float Paths", .PrimaveraName = "Float Path"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "FloatPathOrder") With {.Category = "Multiple Float Paths", .PrimaveraName = "Float Path Order"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "CostPercentComplete") With {.Category = "Percent Completes", .PrimaveraName = "Cost % Complete"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "CostPercentOfPlanned") With {.Category = "Percent Completes", .PrimaveraName = "Cost % of Budget"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "DurationPercentComplete") With {.Category = "Percent Completes", .PrimaveraName = "Duration % Complete"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "DurationPercentOfPlanned") With {.Category = "Percent Completes", .PrimaveraName = "Duration % of Original"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ExpenseCostPercentComplete") With {.Category = "Percent Completes", .PrimaveraName = "Expense Cost % Complete"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "LaborCostPercentComplete") With {.Category = "Percent Completes", .PrimaveraName = "Labor Cost % Complete"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "LaborUnitsPercentComplete") With {.Category = "Percent Completes", .PrimaveraName = "Labor Units % Complete"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "MaterialCostPercentComplete") With {.Category = "Percent Completes", .PrimaveraName = "Material Cost % Complete"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "NonLaborCostPercentComplete") With {.Category = "Percent Completes", .PrimaveraName = "Nonlabor Cost % Complete"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "NonLaborUnitsPercentComplete") With {.Category = "Percent Completes", .PrimaveraName = "Nonlabor Units % Complete"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PercentComplete") With {.Category = "Percent Completes", .PrimaveraName = "Activity % Complete"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PercentCompleteType") With {.Category = "Percent Completes", .PrimaveraName = "Percent Complete Type"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PerformancePercentComplete") With {.Category = "Percent Completes", .PrimaveraName = "Performance % Complete"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PhysicalPercentComplete") With {.Category = "Percent Completes", .PrimaveraName = "Physical % Complete"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "SchedulePercentComplete") With {.Category = "Percent Completes", .PrimaveraName = "Schedule % Complete"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "UnitsPercentComplete") With {.Category = "Percent Completes", .PrimaveraName = "Units % Complete"})
        ' Units is the last group of fixed entries. LoadFieldTree then appends user-defined fields
        ' and activity codes after it.
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ActualLaborUnits") With {.Category = "Units", .PrimaveraName = "Actual Labor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ActualNonLaborUnits") With {.Category = "Units", .PrimaveraName = "Actual Nonlabor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ActualThisPeriodLaborUnits") With {.Category = "Units", .PrimaveraName = "Actual This Period Labor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ActualThisPeriodNonLaborUnits") With {.Category = "Units", .PrimaveraName = "Actual This Period Nonlabor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "ActualTotalUnits") With {.Category = "Units", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "AtCompletionLaborUnits") With {.Category = "Units", .PrimaveraName = "At Completion Labor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "AtCompletionNonLaborUnits") With {.Category = "Units", .PrimaveraName = "At Completion Nonlabor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "AtCompletionTotalUnits") With {.Category = "Units", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "Baseline1PlannedLaborUnits") With {.Category = "Units", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "Baseline1PlannedNonLaborUnits") With {.Category = "Units", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "BaselinePlannedLaborUnits") With {.Category = "Units", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "BaselinePlannedNonLaborUnits") With {.Category = "Units", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "LaborUnits1Variance") With {.Category = "Units", .PrimaveraName = "Variance - BL1 Labor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "LaborUnitsVariance") With {.Category = "Units", .PrimaveraName = "Variance - BL Project Labor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "NonLaborUnits1Variance") With {.Category = "Units", .PrimaveraName = "Variance - BL1 Nonlabor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "NonLaborUnitsVariance") With {.Category = "Units", .PrimaveraName = "Variance - BL Project Nonlabor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PlannedLaborUnits") With {.Category = "Units", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PlannedNonLaborUnits") With {.Category = "Units", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "PlannedTotalUnits") With {.Category = "Units", .PrimaveraName = ""})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "RemainingLaborUnits") With {.Category = "Units", .PrimaveraName = "Remaining Labor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "RemainingNonLaborUnits") With {.Category = "Units", .PrimaveraName = "Remaining Nonlabor Units"})
        _AvailableFields.Add(New PrimaveraField(PrimaveraFieldService.Activity, "RemainingTotalUnits") With {.Category = "Units", .PrimaveraName = ""})
    End Sub

    ''' <summary>
    ''' Appends one field per user-defined field type. Any failure, whether in the request or in
    ''' handling the results, is caught and reported as information. The activity fields stay in
    ''' place, so the tree still builds, just without the User Defined category.
    ''' </summary>
    Private Sub TryLoadUDFValuesFieldsList()
        Try
            ' Only Title and DataType are requested, and only types whose subject area is
            ' Activity. The Title becomes both the web-service name and the display name of the
            ' field, and DataType is passed as the third constructor argument.
            Dim udftr As New UDFType.ReadUDFTypes() With {.Field = {UDFType.UDFTypeFieldType.Title, UDFType.UDFTypeFieldType.DataType}, .Filter = "SubjectArea = 'Activity'"}

            Dim udfts As UDFType.UDFType() = _ProjectView.ParentSource.UDFTypeService.ReadUDFTypes(udftr)
            ' Sorting by Title before appending gives the User Defined children alphabetical order
            ' in the tree, because LoadFieldTree keeps catalogue order.
            _AvailableFields.AddRange(udfts.OrderBy(Function(c) c.Title).Select(Function(c) New PrimaveraField(PrimaveraFieldService.UDFValue, c.Title, c.DataType) With {.PrimaveraName = c.Title, .Category = "User Defined"}))
        Catch ex As Exception
            MessageBox.Show("User Defined fields cannot be loaded, you won't be able to modify them." & vbCrLf & ex.ExtendedMessage, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Appends one field per activity code type, named after the code type. On failure it reports
    ''' information and the tree is built without the Activity Codes category.
    ''' </summary>
    Private Sub TryLoadActivityCodesList()
        Try
            ' Matches code types that have no project, plus those belonging to the chosen project
            ' by its internal object id. The result therefore changes with the project, which is
            ' why the project picker rebuilds the tree.
            Dim acgf As New ActivityCodeType.ReadActivityCodeTypes() With {.Field = {ActivityCodeType.ActivityCodeTypeFieldType.Name}, .Filter = "ProjectObjectId IS NULL OR ProjectObjectId = " & _ProjectView.ProjectInternalId}
            Dim acgs As ActivityCodeType.ActivityCodeType() = _ProjectView.ParentSource.ActivityCodeTypeService.ReadActivityCodeTypes(acgf)
            ' Code types are sorted by Name, so the Activity Codes children appear in alphabetical
            ' order.
            _AvailableFields.AddRange(acgs.OrderBy(Function(c) c.Name).Select(Function(c) New PrimaveraField(PrimaveraFieldService.ActivityCodeAssignment, c.Name) With {.PrimaveraName = c.Name, .Category = "Activity Codes"}))
        Catch ex As Exception
            MessageBox.Show("Activity Codes cannot be loaded, you won't be able to modify them." & vbCrLf & ex.ExtendedMessage, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Moves a field from the tree into the selection. Category nodes have no Tag and are ignored
    ''' by the first check.
    ''' </summary>
    Private Sub AvailableFieldsTree_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles AvailableFieldsTree.NodeMouseDoubleClick
        Try
            If e.Node.Tag Is Nothing OrElse Not TypeOf e.Node.Tag Is PrimaveraField Then
                Return
            End If

            Dim mainField As PrimaveraField = DirectCast(e.Node.Tag, PrimaveraField)

            ' Adding user defined and activity code fields requires the ObjectId field
            If mainField.ReferenceService <> PrimaveraFieldService.Activity AndAlso Not _ProjectView.FieldsFilter.Any(Function(f As PrimaveraField) f.WebServiceName = "ObjectId") Then
                ' ObjectId is not in FieldsFilter when this branch runs, and unselected fields are
                ' kept in the tree, so the lookup reaches the node built by LoadFieldTree or
                ' ReturnFieldToTree.
                Dim oidNode = GetFieldNode("ObjectId")
                _ProjectView.FieldsFilter.Add(DirectCast(oidNode.Tag, PrimaveraField))
                ' The node is removed so ObjectId is not offered twice, keeping the tree and
                ' FieldsFilter complementary.
                oidNode.Remove()
            End If

            ' The field is added before its node is removed, and WarnForSlowFields runs in
            ' between, so the panel already reflects the new selection.
            _ProjectView.FieldsFilter.Add(DirectCast(e.Node.Tag, PrimaveraField))
            WarnForSlowFields()
            e.Node.Remove()

        Catch ex As Exception
            MessageBox.Show("The field cannot be added." & vbCrLf & ex.ExtendedMessage, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the field under the mouse from the selection back to the tree, unless it is ObjectId
    ''' and still required.
    ''' </summary>
    Private Sub SelectedFieldsListbox_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles SelectedFieldsListbox.MouseDoubleClick
        Try
            ' IndexFromPoint gives -1 when the double-click lands below the last entry, which ends
            ' the handler. Otherwise the index is used on FieldsFilter directly, since the list
            ' box is bound to it.
            Dim index As Integer = SelectedFieldsListbox.IndexFromPoint(e.Location)
            If index <= -1 Then
                Return
            End If

            Dim selectdedField As PrimaveraField = _ProjectView.FieldsFilter(index)
            ' ObjectId is mandatory while any selected field has a service other than Activity,
            ' mirroring the automatic add in the tree handler. Example: with ObjectId, Name and a
            ' user-defined field selected, removing ObjectId is refused. Once the user-defined
            ' field is removed, ObjectId can go too.
            Dim isMandatory As Boolean = selectdedField.WebServiceName = "ObjectId" AndAlso _ProjectView.FieldsFilter.Any(Function(f) f.ReferenceService <> PrimaveraFieldService.Activity)

            If isMandatory Then
                MessageBox.Show(String.Format("The '{0}' field is mandatory when using User Fields or Activity Codes.", "ObjectId"), "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' The field leaves FieldsFilter first, then the warning is updated, then
            ' ReturnFieldToTree puts a node back under its category.
            _ProjectView.FieldsFilter.Remove(selectdedField)
            WarnForSlowFields()
            ReturnFieldToTree(selectdedField)

        Catch ex As Exception
            MessageBox.Show("The field cannot be removed." & vbCrLf & ex.ExtendedMessage, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Walks only two levels, categories and their direct children. It returns the first field node
    ''' whose web-service name matches, or Nothing if that field is not in the tree, for instance
    ''' because it is selected. The match ignores the field's service.
    ''' </summary>
    Private Function GetFieldNode(FieldWebServiceName As String) As TreeNode
        ' Loop through categories
        For Each category As TreeNode In AvailableFieldsTree.Nodes
            For Each node As TreeNode In category.Nodes
                If node.Tag IsNot Nothing AndAlso TypeOf node.Tag Is PrimaveraField AndAlso DirectCast(node.Tag, PrimaveraField).WebServiceName = FieldWebServiceName Then
                    Return node
                End If
            Next
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Puts a field that left the selection back under its category, found among top-level nodes
    ''' only by exact name. If none exists, for example when a user-defined field stayed selected
    ''' after that category failed to load, a new category node is added at the end of the tree
    ''' rather than at its sorted place.
    ''' </summary>
    Private Sub ReturnFieldToTree(field As PrimaveraField)
        ' Ensure category node exists
        Dim categoryTNode As TreeNode = AvailableFieldsTree.Nodes.Find(field.Category, False).FirstOrDefault
        If categoryTNode Is Nothing Then
            categoryTNode = New TreeNode() With {.Name = field.Category, .Text = field.Category}
            AvailableFieldsTree.Nodes.Add(categoryTNode)
        End If

        ' Insert node at the right place
        Dim insertIndex As Integer = categoryTNode.Nodes.Count
        For Each childTNode As TreeNode In categoryTNode.Nodes
            If childTNode.Name > field.WebServiceName Then
                insertIndex = childTNode.Index
                Exit For
            End If
        Next

        Dim node As New TreeNode() With {.Name = field.WebServiceName, .Text = field.WebServiceName, .ToolTipText = field.PrimaveraName, .Tag = field}

        categoryTNode.Nodes.Insert(insertIndex, node)
        ' EnsureVisible expands the category and scrolls the tree so the returned field can be
        ' seen.
        node.EnsureVisible()
    End Sub

    ''' <summary>
    ''' Shows the warning panel exactly when at least one selected field has a ReferenceService
    ''' other than Activity, that is, a user-defined field or an activity code. It runs after every
    ''' add, remove and rebuild in this control.
    ''' </summary>
    Private Sub WarnForSlowFields()
        WarningPnl.Visible = _ProjectView.FieldsFilter.Any(Function(f) f.ReferenceService <> PrimaveraFieldService.Activity)
    End Sub

    ''' <summary>
    ''' Moves the single selected field one place down in FieldsFilter. Nothing happens with no
    ''' selection, or when the field is already last.
    ''' </summary>
    Private Sub DownBtn_Click(sender As Object, e As EventArgs) Handles DownBtn.Click
        Try
            Dim field As PrimaveraField = DirectCast(SelectedFieldsListbox.SelectedItem, PrimaveraField)
            If field Is Nothing Then
                Return
            End If

            Dim currentIndex = SelectedFieldsListbox.SelectedIndex
            If currentIndex >= _ProjectView.FieldsFilter.Count - 1 Then
                Return
            End If

            ' Example: with A, B, C and B selected at index 1, removing B leaves A, C, and
            ' inserting at index 2 gives A, C, B.
            _ProjectView.FieldsFilter.Remove(field)
            _ProjectView.FieldsFilter.Insert(currentIndex + 1, field)

            ' Selecting the moved field again keeps it highlighted for a further press. This fires
            ' SelectedIndexChanged, which updates the buttons for the new position.
            SelectedFieldsListbox.SelectedItem = field
        Catch ex As Exception
            MessageBox.Show("Fields cannot be reordered." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of DownBtn_Click, where index 0 cannot move up. Example: with A, B, C and B at index
    ''' 1, removing B leaves A, C, and inserting at index 0 gives B, A, C.
    ''' </summary>
    Private Sub UpBtn_Click(sender As Object, e As EventArgs) Handles UpBtn.Click
        Try
            Dim field As PrimaveraField = DirectCast(SelectedFieldsListbox.SelectedItem, PrimaveraField)
            If field Is Nothing Then
                Return
            End If

            Dim currentIndex = SelectedFieldsListbox.SelectedIndex
            If currentIndex <= 0 Then
                Return
            End If

            _ProjectView.FieldsFilter.Remove(field)
            _ProjectView.FieldsFilter.Insert(currentIndex - 1, field)

            SelectedFieldsListbox.SelectedItem = field
        Catch ex As Exception
            MessageBox.Show("Fields cannot be reordered." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Up and Down are enabled only for a single selected entry that has a neighbour in the
    ''' direction of the move. Example: with three fields and the last selected, index 2 is not
    ''' below 2, so Down is disabled while Up stays enabled. With nothing selected, the selected
    ''' count is 0, so both are disabled.
    ''' </summary>
    Private Sub SelectedFieldsListbox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SelectedFieldsListbox.SelectedIndexChanged
        DownBtn.Enabled = SelectedFieldsListbox.SelectedItems.Count = 1 AndAlso SelectedFieldsListbox.SelectedIndex < _ProjectView.FieldsFilter.Count - 1
        UpBtn.Enabled = SelectedFieldsListbox.SelectedItems.Count = 1 AndAlso SelectedFieldsListbox.SelectedIndex > 0
    End Sub

    ''' <summary>
    ''' Pressing F1 on the control opens the help topic for configuring views, passing the control
    ''' and the page anchor to HelpMap.HelpMe.
    ''' </summary>
    Private Sub P6WSProjectConfigurationControl_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        HelpMap.HelpMe(Me, "PrimaveraP6WebServices.html#ConfiguringtheP6Views")
    End Sub
End Class
