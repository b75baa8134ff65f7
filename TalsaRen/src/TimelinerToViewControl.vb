' Sets up the editor for a transfer from Navisworks Timeliner task fields into columns of an
' editable data view. The constructor rejects views that cannot be edited or have no editable
' columns. It then fills two dropdown sources, the sorted editable column names and a fixed list
' of Timeliner field names, and shows the transfer's mapping list in the grid. Finally it binds
' the menu location and the choice of top-level Timeliner task to the transfer object, so edits go
' straight into that object.
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui
Imports Autodesk.Navisworks.Api.Timeliner
Imports Autodesk.Navisworks.Api

Public Class TimelinerToViewControl
    Sub New(ByVal node As SensDataNode, ByVal view As SensDataView, ByVal transfer As DataTransferTimelinerToView)
        ' This call is required by the designer.
        InitializeComponent()
        DalbeTra.Api.Style.ApplyDalbeTraStyle(Me.TCController, True)

        Dim vw = TryCast(view, SensEditDataView)
        ' Only a SensEditDataView offers CanEditColumn, so any other view is refused before
        ' anything is bound.
        If vw Is Nothing Then Throw New ArgumentException("This source is not editable, a transfer cannot be setup.")

        ' A column is offered only if CanEditColumn allows it with Nothing as the second argument,
        ' and names are sorted so the dropdown order stays stable.
        Dim dtview = view.Columns().Where(Function(dt) vw.CanEditColumn(dt.ColumnName, Nothing)).OrderBy(Function(dt) dt.ColumnName).Select(Function(dt) dt.ColumnName).ToList()
        If dtview.Count = 0 Then Throw New ArgumentException("You do not have pemission to edit the view, a transfer cannot be setup.")
        Me.DatasourcePropertyDGC.DataSource = dtview

        Dim TTallFields As String() = {"PlannedStartDate", "PlannedEndDate", "PlannedDuration", "ActualStartDate", "ActualEndDate", "ActualDuration", _
        "ProgressPercent", "TaskStatus", "SimulationTaskTypeName", "User1", "User2", "User3", "User4", "User5", "User6", "User7", "User8", "User9", "User10", _
        "EquipmentCost", "LaborCost", "MaterialCost", "SubcontractorCost", "TotalCost", "DisplayID", "DisplayName", "Guid", "SynchronizationId"}
        Me.TimelinerFieldDGC.DataSource = TTallFields

        DalbeTra.Api.Style.ApplyDalbeTraStyle(Me.TransferDG)
        ' With auto-generation off, the grid shows only its designer columns, whose dropdowns use
        ' the two lists filled above.
        Me.TransferDG.AutoGenerateColumns = False
        Me.TransferDG.DataSource = transfer.PropertiesToTransfer

        Me.LocationML.BindLocation(transfer.MenuLocation)

        Dim DocTl = DirectCast(Autodesk.Navisworks.Api.Application.ActiveDocument.Timeliner, Autodesk.Navisworks.Api.Timeliner.DocumentTimeliner)
        ' Only direct children of the Timeliner task root are listed, by display name.
        Dim TTSNames() As String = DocTl.TasksRoot.Children.Select(Function(t) DirectCast(t, TimelinerTask)).Select(Function(t) t.DisplayName).ToArray
        RootsCB.DataSource = TTSNames
        If TTSNames.Length > 0 Then
            ' Index 0 gives a default; the next line then selects the stored source name, which
            ' replaces the default only when that name is in the list.
            RootsCB.SelectedIndex = 0
            RootsCB.SelectedItem = transfer.TimelinerSourceName
            ' The binding is made after the initial selection, and both update modes are
            ' OnPropertyChanged, so either side follows changes from the other.
            GuiUtils.Bind(RootsCB, "SelectedItem", transfer, "TimelinerSourceName", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        Else
            ' With no tasks the combo is disabled and left unbound, so TimelinerSourceName keeps
            ' its value.
            RootsCB.Enabled = False
        End If

    End Sub

    Private Sub PropertiesToViewControl_ParentChanged(sender As System.Object, e As System.EventArgs) Handles Me.ParentChanged
        ' ParentChanged also fires when the control is removed, leaving Parent as Nothing.
        If Parent Is Nothing Then Exit Sub
        Dim myTabContainer As Control = Me.Parent
        myTabContainer.Padding = New System.Windows.Forms.Padding(0, 0, 5, 5)
        myTabContainer.BackColor = SystemColors.Control
    End Sub


    Private Sub Control_HelpRequested(sender As System.Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        HelpMap.HelpMe(Me, "FromTimeliner.html")
    End Sub

End Class
