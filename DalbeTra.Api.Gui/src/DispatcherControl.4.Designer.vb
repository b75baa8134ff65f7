Namespace DalbeTra.Api.Gui
Partial Class DispatcherControl
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents GridPnl As System.Windows.Forms.Panel
    Friend WithEvents NewVersionPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents UpdateStatusLbl As System.Windows.Forms.Label
    Friend WithEvents UpdateInstallNowLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents UpdateInstallLaterLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents UpdateAutoInstallSetupLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents UpdateSeparatorLbl As System.Windows.Forms.Label
    Friend WithEvents WhatsNewLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents NewVersionTlyt As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents NewVersionCloseBtn As System.Windows.Forms.Button
    Friend WithEvents UpdatePB As System.Windows.Forms.PictureBox
    Friend WithEvents UpdateDetailsLbl As System.Windows.Forms.Label
    Friend WithEvents UpdateDownloadBgLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents UpdateRetryDownloadLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents UpdateRetryCheckLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents UpdateIgnoreLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents UpdateCancelLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents FlowBreakerLbl As System.Windows.Forms.Label
    Friend WithEvents NewProjectMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecentProjectsMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveActiveProjectMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteRecentFileCM As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RemoveFileMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveAllMissingFilesMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PivotMi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LicenceWarningPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents LicneceExpiryWarningLbl As System.Windows.Forms.Label
    Friend WithEvents CheckLicenceLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents OrderLicenceLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CloseLicenceWarningLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopyValueQuickMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpBtn As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents HelpMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LicenceBtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckUpdateBtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InspectItemsMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainFB As Global.DalbeTra.Api.Gui.FilterBanner

    Public Sub New(Controller As DalbeTraController)
        InitializeComponent()
        Dim renderer As New System.Windows.Forms.ToolStripProfessionalRenderer(New CheckedColorTable())
        MainTS.Renderer = renderer
        BottomTS.Renderer = renderer
        AddHandler LicenceHolder.Singleton.LicenceStateChanged, AddressOf LicenceStateChanged
        AddHandler LicenceHolder.Singleton.LicenceExpiringWarning, AddressOf LicenceExpiringWarning
        EnableLicensedControls()
        AddHandler CopyOptionsMI.DropDown.Closing, AddressOf CopyValueMI_DropDownItemClosing
        AddHandler RecentProjectsMI.DropDown.Closing, AddressOf RecentProjectsMI_DropDownItemClosing
        AddHandler ImportExportMI.DropDown.Closing, AddressOf RecentProjectsMI_DropDownItemClosing
        SetController(Controller)
    End Sub

    Private Sub DispatcherControl_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Try
            UpdateLicenseStatus()
            UpdateMainStatus()
            UpdateStatusData()
            UpdateStatusFilter()
            UpdateStatusGrid()
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show(String.Format("Error loading {0} Controler.", "DalbeTra") & vbCrLf & ex.Message, "DalbeTra Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub EnableLicensedControls()
        Dim isViewer As Boolean = LicenceHolder.Singleton.IsValidViewer(False)
        SourceManagerTS.Enabled = isViewer
        SourceManagerTvw.Enabled = isViewer
        MainTS.Enabled = isViewer
        MainDGV.Enabled = isViewer
        BottomTS.Enabled = isViewer
        Dim isAdmin As Boolean = LicenceHolder.Singleton.IsValidAdmin(False)
        AddDataSourceBtn.Enabled = isAdmin
        SaveAllNodesMI.Enabled = isAdmin
        IdMatchRulesLbl.Enabled = isAdmin
    End Sub

    Private Sub LicenceStateChanged(sender As Object, e As LicenceStateChangedEventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(Sub() LicenceStateChanged(sender, e))
        Else
            Try
                EnableLicensedControls()
                UpdateLicenseStatus()
                UpdateMainStatus()
            Catch ex As System.Exception
                System.Windows.Forms.MessageBox.Show(Me, "A change in the licence status triggered an error on the application." & vbCrLf & ex.Message, "DalbeTra Error - Licensing", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand)
            End Try
        End If
    End Sub
End Class
End Namespace
