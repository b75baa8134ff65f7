' Sets up the control at run time. The constructor styles the toolstrips and fills the reframe
' context menu with one item per reframe mode. It then wires the authentication, licence and
' menu-closing handlers and finally hands the controller to SetController. Licence events are
' moved onto the UI thread before EnableLicensedControls turns the viewer-gated and admin-gated
' controls on or off and the status displays are refreshed. Errors during Load and during licence
' changes are shown in a message box instead of propagating.
Imports DalbeTra.Api.Sources
Imports DalbeTra.Api.Extensibility
Imports IxleRel.Api

Namespace DalbeTra.Api.Gui
Partial Public Class DalbeTraControl
    Inherits System.Windows.Forms.UserControl

    Dim _hideBrandingFlag As Boolean = False
    Dim _hideBrandingCount As Integer = 0
    Private _SearchDebouncer As New Debouncer(AddressOf __SetSearchValue, 250)

    ''' <summary>
    ''' Instanciate a control for the given DalbeTraController object
    ''' </summary>
    ''' <param name="Controller">A controller object</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal Controller As DalbeTraController)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me.MainTS.ApplyDalbeTraStyle()
        Me.MainSS.ApplyDalbeTraStyle()
        Me.SourceManagerTS.ApplyDalbeTraStyle()

        'Add header to the reframe CM
        Me.ReframeCM.Items.Insert(0, New ToolStripLabel("Reframe Mode") With {.Font = New Font(Me.Font, FontStyle.Bold)})


        ' Each ReframeMode value becomes a menu item inserted before ReframeSeparator, so the
        ' items keep enum order below the bold header at index 0. All of them share
        ' TriggerModeItem_Click.
        For Each mode As Object In [Enum].GetValues(GetType(ReframeMode))
            Dim modeItem As New ToolStripMenuItem(mode.ToString, Nothing, AddressOf TriggerModeItem_Click)
            Me.ReframeCM.Items.InsertBefore(modeItem, Me.ReframeSeparator)

            'is this mode the default mode for the trigger?
            modeItem.Checked = (mode = My.Settings.TRIG_REFRAME_MODE)

        Next
        ' End Reframe
        Me.CanvasPnl.SplitterWidth = 10

        'set authenticator event handler
        AddHandler SourceAuthenticator.Authenticator.SourceAuthenticationRequired, AddressOf SourceAuthenticationRequired

        'Set licence handler
        AddHandler LicenceHolder.Holder.LicenceStateChanged, AddressOf LicenceStateChanged
        AddHandler LicenceHolder.Holder.LicenceExpiringWarning, AddressOf LicenceExpiringWarning
        ' Runs once here so the controls match the current licence before any LicenceStateChanged
        ' event arrives.
        EnableLicensedControls()

        ''Set recent project menu closing handler
        AddHandler RecentProjectsMI.DropDown.Closing, AddressOf RecentProjectsMI_DropDownItemClosing
        ' The Home dropdown reuses the recent-projects closing handler, so both menus get the same
        ' closing behaviour.
        AddHandler HomeMI.DropDown.Closing, AddressOf RecentProjectsMI_DropDownItemClosing
        ' The recent files list's own items, which SyncRecentFilesList adds back on each rebuild.
        _PinSeparator = New ToolStripSeparator()
        ClearMissingMI = New ToolStripMenuItem("Clear missing")
        ClearAllMI = New ToolStripMenuItem("Clear all")

        'Detach Message Controls
        Me.DetachMessageControls()

        ''Set the controller
        Me.SetController(Controller)


    End Sub


    Private Sub DalbeTraControl_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Each refresh can throw; any exception is caught and shown in a message box rather than
        ' escaping the Load event.
        Try
            Me.UpdateLicenseStatus()
            Me.UpdateMainStatus()
            Me.SetDispatcherState()
        Catch ex As Exception
            MessageBox.Show(String.Format("Error loading {0} Controler.", "DalbeTra") & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The viewer check and the admin check are made separately, so each group of controls follows
    ''' only its own licence level.
    ''' </summary>
    Private Sub EnableLicensedControls()
        Dim isViewer = LicenceHolder.Holder.IsValidViewer(False, True)
        Me.SourceManagerTS.Enabled = isViewer
        Me.SourceManagerTvw.Enabled = isViewer
        Me.MainTS.Enabled = isViewer

        Dim IsAdmin = LicenceHolder.Holder.IsValidAdmin(False, True)
        Me.AddDataSourceBtn.Enabled = IsAdmin
        Me.SaveAllNodesMI.Enabled = IsAdmin
        Me.IdMatchRulesLbl.Enabled = IsAdmin
    End Sub

    Private Sub LicenceStateChanged(ByVal sender As Object, ByVal e As LicenceStateChangedEventArgs)
        ' The licence holder may raise this event off the UI thread. Invoke reruns the method
        ' synchronously on the UI thread, and Exit Sub stops the original call from touching the
        ' controls.
        If Me.InvokeRequired Then
            Me.Invoke(Sub() Me.LicenceStateChanged(sender, e))
            Exit Sub
        End If

        ' Controls are enabled first, then the controller states are rebound, then the status
        ' displays are updated, so the displays reflect the new enabled state.
        Try
            Me.EnableLicensedControls()
            Me.BindControllerGeneralStates()

            Me.UpdateLicenseStatus()
            Me.UpdateMainStatus()
        Catch ex As Exception
            MessageBox.Show(Me, "A change in the licence status triggered an error on the application." & vbCrLf & ex.Message, "DalbeTra Exception - Licensing", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LicenceExpiringWarning(sender As Object, e As LicenceExpiringEventArgs)
        ' This uses the same UI-thread marshalling as LicenceStateChanged, because a message box
        ' must be shown from the UI thread.
        If Me.InvokeRequired Then
            Me.Invoke(Sub() LicenceExpiringWarning(sender, e))
            Exit Sub
        End If

        Dim msg = "Your licence is no longer available, " &
                    "if DalbeTra cannot restore the licence it will be disabled in {0} minutes (roughly)." & Constants.mnl(2) &
                    "It is recommended that you save your hard work to avoid losing anything."

        ' TotalMinutes is a Double, so the {0} placeholder can show a fraction; for example, 90
        ' seconds left appears as 1.5 minutes.
        MessageBox.Show(String.Format(msg, e.timeLeft.TotalMinutes), "Oops, No more Licence...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

End Class
End Namespace
