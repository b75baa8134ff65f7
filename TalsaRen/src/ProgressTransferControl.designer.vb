<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProgressTransferControl
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.DurationPhrasePnl = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CalendarwarningPnlContainer = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.WarningPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.WarningModeLbl2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CalendarLbl = New System.Windows.Forms.LinkLabel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.HelpLlbl = New System.Windows.Forms.LinkLabel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.ForecastDurationLbl = New System.Windows.Forms.LinkLabel()
        Me.RoundDurationLbl = New System.Windows.Forms.LinkLabel()
        Me.rmdurLbl = New System.Windows.Forms.Label()
        Me.DurationMappingLbl = New System.Windows.Forms.LinkLabel()
        Me.usingDurationLbl = New System.Windows.Forms.Label()
        Me.RefDurationLbl = New System.Windows.Forms.LinkLabel()
        Me.RefDurationTLLbl = New System.Windows.Forms.LinkLabel()
        Me.RefDurationDBLbl = New System.Windows.Forms.LinkLabel()
        Me.plannedDurationLbl = New System.Windows.Forms.Label()
        Me.RefEndDateLbl = New System.Windows.Forms.LinkLabel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.NoMatchWeightLbl = New System.Windows.Forms.LinkLabel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.sameWeightLbl1 = New System.Windows.Forms.Label()
        Me.SameWeightLbl = New System.Windows.Forms.LinkLabel()
        Me.diffWeightLbl1 = New System.Windows.Forms.Label()
        Me.PropertyWeightLbl = New System.Windows.Forms.LinkLabel()
        Me.diffWeightLbl2 = New System.Windows.Forms.Label()
        Me.ComponentWeightLbl = New System.Windows.Forms.LinkLabel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.isCalculatedPnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.isCalculatedLbl = New System.Windows.Forms.LinkLabel()
        Me.ProgressPropertyLbl = New System.Windows.Forms.LinkLabel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ProgressDivisorLbl = New System.Windows.Forms.LinkLabel()
        Me.isCompletePnl = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.isCompleteLbl = New System.Windows.Forms.LinkLabel()
        Me.CompletePropertyLbl = New System.Windows.Forms.LinkLabel()
        Me.HasReferenceValueLbl = New System.Windows.Forms.LinkLabel()
        Me.ReferenceValueLbl = New System.Windows.Forms.LinkLabel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ActualStartLbl = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ActualFinishLbl = New System.Windows.Forms.LinkLabel()
        Me.FlowLayoutPanel6 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ProgressAttachedObjectsLbl = New System.Windows.Forms.LinkLabel()
        Me.ConditionalPropertyLbl = New System.Windows.Forms.LinkLabel()
        Me.ProgressConditionComparerLbl = New System.Windows.Forms.LinkLabel()
        Me.ConditionalTimelinerFieldLbl = New System.Windows.Forms.LinkLabel()
        Me.RootsCB = New System.Windows.Forms.ComboBox()
        Me.TablessControl1 = New DalbeTra.Api.Gui.TablessControl()
        Me.ConfigTP = New System.Windows.Forms.TabPage()
        Me.LocationTP = New System.Windows.Forms.TabPage()
        Me.LocationML = New DalbeTra.Api.Gui.MenuLocationUC()
        Me.MainTCT = New DalbeTra.Api.Gui.TablessControlTree()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.DurationPhrasePnl.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.CalendarwarningPnlContainer.SuspendLayout()
        Me.WarningPnl.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.isCalculatedPnl.SuspendLayout()
        Me.isCompletePnl.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel6.SuspendLayout()
        Me.TablessControl1.SuspendLayout()
        Me.ConfigTP.SuspendLayout()
        Me.LocationTP.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label13, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.DurationPhrasePnl, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.RootsCB, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(437, 415)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(10, 8)
        Me.Label13.Margin = New System.Windows.Forms.Padding(10, 8, 3, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(108, 13)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "Using Timeliner Root:"
        '
        'DurationPhrasePnl
        '
        Me.DurationPhrasePnl.AutoScroll = True
        Me.DurationPhrasePnl.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.SetColumnSpan(Me.DurationPhrasePnl, 2)
        Me.DurationPhrasePnl.Controls.Add(Me.Panel1)
        Me.DurationPhrasePnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DurationPhrasePnl.Location = New System.Drawing.Point(0, 27)
        Me.DurationPhrasePnl.Margin = New System.Windows.Forms.Padding(0)
        Me.DurationPhrasePnl.Name = "DurationPhrasePnl"
        Me.DurationPhrasePnl.Size = New System.Drawing.Size(437, 388)
        Me.DurationPhrasePnl.TabIndex = 8
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CalendarwarningPnlContainer)
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel1.Controls.Add(Me.Panel8)
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel3)
        Me.Panel1.Controls.Add(Me.isCalculatedPnl)
        Me.Panel1.Controls.Add(Me.isCompletePnl)
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel2)
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel6)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel1.Size = New System.Drawing.Size(437, 388)
        Me.Panel1.TabIndex = 10
        '
        'CalendarwarningPnlContainer
        '
        Me.CalendarwarningPnlContainer.AutoSize = True
        Me.CalendarwarningPnlContainer.BackColor = System.Drawing.Color.AliceBlue
        Me.CalendarwarningPnlContainer.ColumnCount = 3
        Me.CalendarwarningPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.CalendarwarningPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CalendarwarningPnlContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CalendarwarningPnlContainer.Controls.Add(Me.Panel5, 0, 0)
        Me.CalendarwarningPnlContainer.Controls.Add(Me.WarningPnl, 2, 0)
        Me.CalendarwarningPnlContainer.Controls.Add(Me.PictureBox2, 1, 0)
        Me.CalendarwarningPnlContainer.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CalendarwarningPnlContainer.Location = New System.Drawing.Point(10, 319)
        Me.CalendarwarningPnlContainer.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.CalendarwarningPnlContainer.Name = "CalendarwarningPnlContainer"
        Me.CalendarwarningPnlContainer.RowCount = 1
        Me.CalendarwarningPnlContainer.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CalendarwarningPnlContainer.Size = New System.Drawing.Size(417, 59)
        Me.CalendarwarningPnlContainer.TabIndex = 24
        Me.CalendarwarningPnlContainer.Visible = False
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.BackColor = System.Drawing.Color.Teal
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(4, 59)
        Me.Panel5.TabIndex = 38
        '
        'WarningPnl
        '
        Me.WarningPnl.AutoSize = True
        Me.WarningPnl.Controls.Add(Me.WarningModeLbl2)
        Me.WarningPnl.Controls.Add(Me.Label3)
        Me.WarningPnl.Controls.Add(Me.Label4)
        Me.WarningPnl.Controls.Add(Me.Label5)
        Me.WarningPnl.Controls.Add(Me.CalendarLbl)
        Me.WarningPnl.Controls.Add(Me.Label16)
        Me.WarningPnl.Controls.Add(Me.HelpLlbl)
        Me.WarningPnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WarningPnl.Location = New System.Drawing.Point(23, 0)
        Me.WarningPnl.Margin = New System.Windows.Forms.Padding(0)
        Me.WarningPnl.Name = "WarningPnl"
        Me.WarningPnl.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.WarningPnl.Size = New System.Drawing.Size(394, 59)
        Me.WarningPnl.TabIndex = 9
        '
        'WarningModeLbl2
        '
        Me.WarningModeLbl2.AutoSize = True
        Me.WarningModeLbl2.Location = New System.Drawing.Point(0, 5)
        Me.WarningModeLbl2.Margin = New System.Windows.Forms.Padding(0)
        Me.WarningModeLbl2.Name = "WarningModeLbl2"
        Me.WarningModeLbl2.Size = New System.Drawing.Size(40, 13)
        Me.WarningModeLbl2.TabIndex = 2
        Me.WarningModeLbl2.Text = "[Mode]"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(40, 5)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(103, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "mode uses Calendar"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(143, 5)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "information to calculate duration,"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.WarningPnl.SetFlowBreak(Me.Label5, True)
        Me.Label5.Location = New System.Drawing.Point(0, 18)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(142, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "make sur it is properly Setup."
        '
        'CalendarLbl
        '
        Me.CalendarLbl.ActiveLinkColor = System.Drawing.Color.Teal
        Me.CalendarLbl.AutoSize = True
        Me.CalendarLbl.LinkColor = System.Drawing.Color.Teal
        Me.CalendarLbl.Location = New System.Drawing.Point(0, 36)
        Me.CalendarLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.CalendarLbl.Name = "CalendarLbl"
        Me.CalendarLbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.CalendarLbl.Size = New System.Drawing.Size(80, 18)
        Me.CalendarLbl.TabIndex = 1
        Me.CalendarLbl.TabStop = True
        Me.CalendarLbl.Text = "Setup Calendar"
        Me.CalendarLbl.VisitedLinkColor = System.Drawing.Color.Teal
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(80, 36)
        Me.Label16.Margin = New System.Windows.Forms.Padding(0)
        Me.Label16.Name = "Label16"
        Me.Label16.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label16.Size = New System.Drawing.Size(9, 18)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "|"
        '
        'HelpLlbl
        '
        Me.HelpLlbl.ActiveLinkColor = System.Drawing.Color.Teal
        Me.HelpLlbl.AutoSize = True
        Me.HelpLlbl.LinkColor = System.Drawing.Color.Teal
        Me.HelpLlbl.Location = New System.Drawing.Point(89, 36)
        Me.HelpLlbl.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpLlbl.Name = "HelpLlbl"
        Me.HelpLlbl.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.HelpLlbl.Size = New System.Drawing.Size(29, 18)
        Me.HelpLlbl.TabIndex = 7
        Me.HelpLlbl.TabStop = True
        Me.HelpLlbl.Text = "Help"
        Me.HelpLlbl.VisitedLinkColor = System.Drawing.Color.Teal
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.Information
        Me.PictureBox2.Location = New System.Drawing.Point(7, 3)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 31
        Me.PictureBox2.TabStop = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.ForecastDurationLbl)
        Me.FlowLayoutPanel1.Controls.Add(Me.RoundDurationLbl)
        Me.FlowLayoutPanel1.Controls.Add(Me.rmdurLbl)
        Me.FlowLayoutPanel1.Controls.Add(Me.DurationMappingLbl)
        Me.FlowLayoutPanel1.Controls.Add(Me.usingDurationLbl)
        Me.FlowLayoutPanel1.Controls.Add(Me.RefDurationLbl)
        Me.FlowLayoutPanel1.Controls.Add(Me.RefDurationTLLbl)
        Me.FlowLayoutPanel1.Controls.Add(Me.RefDurationDBLbl)
        Me.FlowLayoutPanel1.Controls.Add(Me.plannedDurationLbl)
        Me.FlowLayoutPanel1.Controls.Add(Me.RefEndDateLbl)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(10, 192)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(0, 2, 0, 3)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(417, 56)
        Me.FlowLayoutPanel1.TabIndex = 2
        '
        'ForecastDurationLbl
        '
        Me.ForecastDurationLbl.AutoSize = True
        Me.ForecastDurationLbl.LinkColor = System.Drawing.Color.Teal
        Me.ForecastDurationLbl.Location = New System.Drawing.Point(0, 2)
        Me.ForecastDurationLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.ForecastDurationLbl.Name = "ForecastDurationLbl"
        Me.ForecastDurationLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.ForecastDurationLbl.Size = New System.Drawing.Size(45, 17)
        Me.ForecastDurationLbl.TabIndex = 9
        Me.ForecastDurationLbl.TabStop = True
        Me.ForecastDurationLbl.Text = "forecast"
        '
        'RoundDurationLbl
        '
        Me.RoundDurationLbl.AutoSize = True
        Me.RoundDurationLbl.LinkColor = System.Drawing.Color.Teal
        Me.RoundDurationLbl.Location = New System.Drawing.Point(48, 2)
        Me.RoundDurationLbl.Name = "RoundDurationLbl"
        Me.RoundDurationLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.RoundDurationLbl.Size = New System.Drawing.Size(43, 17)
        Me.RoundDurationLbl.TabIndex = 15
        Me.RoundDurationLbl.TabStop = True
        Me.RoundDurationLbl.Text = "decimal"
        '
        'rmdurLbl
        '
        Me.rmdurLbl.AutoSize = True
        Me.rmdurLbl.Location = New System.Drawing.Point(94, 2)
        Me.rmdurLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.rmdurLbl.Name = "rmdurLbl"
        Me.rmdurLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.rmdurLbl.Size = New System.Drawing.Size(105, 17)
        Me.rmdurLbl.TabIndex = 0
        Me.rmdurLbl.Text = "remaining duration to"
        '
        'DurationMappingLbl
        '
        Me.DurationMappingLbl.AutoSize = True
        Me.DurationMappingLbl.Location = New System.Drawing.Point(199, 2)
        Me.DurationMappingLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.DurationMappingLbl.Name = "DurationMappingLbl"
        Me.DurationMappingLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.DurationMappingLbl.Size = New System.Drawing.Size(90, 17)
        Me.DurationMappingLbl.TabIndex = 7
        Me.DurationMappingLbl.TabStop = True
        Me.DurationMappingLbl.Text = "'<Timeliner Field>'"
        '
        'usingDurationLbl
        '
        Me.usingDurationLbl.AutoSize = True
        Me.usingDurationLbl.Location = New System.Drawing.Point(289, 2)
        Me.usingDurationLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.usingDurationLbl.Name = "usingDurationLbl"
        Me.usingDurationLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.usingDurationLbl.Size = New System.Drawing.Size(32, 17)
        Me.usingDurationLbl.TabIndex = 11
        Me.usingDurationLbl.Text = "using"
        '
        'RefDurationLbl
        '
        Me.RefDurationLbl.AutoSize = True
        Me.RefDurationLbl.LinkColor = System.Drawing.Color.Teal
        Me.RefDurationLbl.Location = New System.Drawing.Point(0, 19)
        Me.RefDurationLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.RefDurationLbl.Name = "RefDurationLbl"
        Me.RefDurationLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.RefDurationLbl.Size = New System.Drawing.Size(130, 17)
        Me.RefDurationLbl.TabIndex = 10
        Me.RefDurationLbl.TabStop = True
        Me.RefDurationLbl.Text = "Timeliner Internal Duration"
        '
        'RefDurationTLLbl
        '
        Me.RefDurationTLLbl.AutoSize = True
        Me.RefDurationTLLbl.Location = New System.Drawing.Point(130, 19)
        Me.RefDurationTLLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.RefDurationTLLbl.Name = "RefDurationTLLbl"
        Me.RefDurationTLLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.RefDurationTLLbl.Size = New System.Drawing.Size(90, 17)
        Me.RefDurationTLLbl.TabIndex = 12
        Me.RefDurationTLLbl.TabStop = True
        Me.RefDurationTLLbl.Text = "'<Timeliner Field>'"
        '
        'RefDurationDBLbl
        '
        Me.RefDurationDBLbl.AutoSize = True
        Me.RefDurationDBLbl.Location = New System.Drawing.Point(220, 19)
        Me.RefDurationDBLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.RefDurationDBLbl.Name = "RefDurationDBLbl"
        Me.RefDurationDBLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.RefDurationDBLbl.Size = New System.Drawing.Size(111, 17)
        Me.RefDurationDBLbl.TabIndex = 13
        Me.RefDurationDBLbl.TabStop = True
        Me.RefDurationDBLbl.Text = "'<Database Property>'"
        '
        'plannedDurationLbl
        '
        Me.plannedDurationLbl.AutoSize = True
        Me.plannedDurationLbl.Location = New System.Drawing.Point(0, 36)
        Me.plannedDurationLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.plannedDurationLbl.Name = "plannedDurationLbl"
        Me.plannedDurationLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.plannedDurationLbl.Size = New System.Drawing.Size(100, 17)
        Me.plannedDurationLbl.TabIndex = 14
        Me.plannedDurationLbl.Text = "as planned duration"
        '
        'RefEndDateLbl
        '
        Me.RefEndDateLbl.AutoSize = True
        Me.RefEndDateLbl.Location = New System.Drawing.Point(103, 36)
        Me.RefEndDateLbl.Name = "RefEndDateLbl"
        Me.RefEndDateLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.RefEndDateLbl.Size = New System.Drawing.Size(29, 17)
        Me.RefEndDateLbl.TabIndex = 16
        Me.RefEndDateLbl.TabStop = True
        Me.RefEndDateLbl.Text = "Now"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.NoMatchWeightLbl)
        Me.Panel8.Controls.Add(Me.Label10)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(10, 171)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Padding = New System.Windows.Forms.Padding(0, 2, 0, 3)
        Me.Panel8.Size = New System.Drawing.Size(417, 21)
        Me.Panel8.TabIndex = 0
        '
        'NoMatchWeightLbl
        '
        Me.NoMatchWeightLbl.AutoSize = True
        Me.NoMatchWeightLbl.Dock = System.Windows.Forms.DockStyle.Left
        Me.NoMatchWeightLbl.Location = New System.Drawing.Point(264, 2)
        Me.NoMatchWeightLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.NoMatchWeightLbl.Name = "NoMatchWeightLbl"
        Me.NoMatchWeightLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.NoMatchWeightLbl.Size = New System.Drawing.Size(13, 17)
        Me.NoMatchWeightLbl.TabIndex = 8
        Me.NoMatchWeightLbl.TabStop = True
        Me.NoMatchWeightLbl.Text = "1"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label10.Location = New System.Drawing.Point(0, 2)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.Name = "Label10"
        Me.Label10.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label10.Size = New System.Drawing.Size(264, 17)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Components with no database match have a weight of"
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.AutoSize = True
        Me.FlowLayoutPanel3.Controls.Add(Me.sameWeightLbl1)
        Me.FlowLayoutPanel3.Controls.Add(Me.SameWeightLbl)
        Me.FlowLayoutPanel3.Controls.Add(Me.diffWeightLbl1)
        Me.FlowLayoutPanel3.Controls.Add(Me.PropertyWeightLbl)
        Me.FlowLayoutPanel3.Controls.Add(Me.diffWeightLbl2)
        Me.FlowLayoutPanel3.Controls.Add(Me.ComponentWeightLbl)
        Me.FlowLayoutPanel3.Controls.Add(Me.Label12)
        Me.FlowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(10, 132)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Padding = New System.Windows.Forms.Padding(0, 2, 0, 3)
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(417, 39)
        Me.FlowLayoutPanel3.TabIndex = 4
        '
        'sameWeightLbl1
        '
        Me.sameWeightLbl1.AutoSize = True
        Me.sameWeightLbl1.Location = New System.Drawing.Point(0, 2)
        Me.sameWeightLbl1.Margin = New System.Windows.Forms.Padding(0)
        Me.sameWeightLbl1.Name = "sameWeightLbl1"
        Me.sameWeightLbl1.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.sameWeightLbl1.Size = New System.Drawing.Size(106, 17)
        Me.sameWeightLbl1.TabIndex = 0
        Me.sameWeightLbl1.Text = "All components have"
        '
        'SameWeightLbl
        '
        Me.SameWeightLbl.AutoSize = True
        Me.SameWeightLbl.LinkColor = System.Drawing.Color.Teal
        Me.SameWeightLbl.Location = New System.Drawing.Point(106, 2)
        Me.SameWeightLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.SameWeightLbl.Name = "SameWeightLbl"
        Me.SameWeightLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.SameWeightLbl.Size = New System.Drawing.Size(68, 17)
        Me.SameWeightLbl.TabIndex = 4
        Me.SameWeightLbl.TabStop = True
        Me.SameWeightLbl.Text = "a weight of 1"
        '
        'diffWeightLbl1
        '
        Me.diffWeightLbl1.AutoSize = True
        Me.diffWeightLbl1.Location = New System.Drawing.Point(174, 2)
        Me.diffWeightLbl1.Margin = New System.Windows.Forms.Padding(0)
        Me.diffWeightLbl1.Name = "diffWeightLbl1"
        Me.diffWeightLbl1.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.diffWeightLbl1.Size = New System.Drawing.Size(68, 17)
        Me.diffWeightLbl1.TabIndex = 0
        Me.diffWeightLbl1.Text = "Use Property"
        '
        'PropertyWeightLbl
        '
        Me.PropertyWeightLbl.AutoSize = True
        Me.PropertyWeightLbl.Location = New System.Drawing.Point(242, 2)
        Me.PropertyWeightLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.PropertyWeightLbl.Name = "PropertyWeightLbl"
        Me.PropertyWeightLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.PropertyWeightLbl.Size = New System.Drawing.Size(111, 17)
        Me.PropertyWeightLbl.TabIndex = 4
        Me.PropertyWeightLbl.TabStop = True
        Me.PropertyWeightLbl.Text = "'<Database Property>'"
        '
        'diffWeightLbl2
        '
        Me.diffWeightLbl2.AutoSize = True
        Me.diffWeightLbl2.Location = New System.Drawing.Point(353, 2)
        Me.diffWeightLbl2.Margin = New System.Windows.Forms.Padding(0)
        Me.diffWeightLbl2.Name = "diffWeightLbl2"
        Me.diffWeightLbl2.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.diffWeightLbl2.Size = New System.Drawing.Size(18, 17)
        Me.diffWeightLbl2.TabIndex = 0
        Me.diffWeightLbl2.Text = "as"
        '
        'ComponentWeightLbl
        '
        Me.ComponentWeightLbl.AutoSize = True
        Me.ComponentWeightLbl.LinkColor = System.Drawing.Color.Teal
        Me.ComponentWeightLbl.Location = New System.Drawing.Point(0, 19)
        Me.ComponentWeightLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.ComponentWeightLbl.Name = "ComponentWeightLbl"
        Me.ComponentWeightLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.ComponentWeightLbl.Size = New System.Drawing.Size(94, 17)
        Me.ComponentWeightLbl.TabIndex = 5
        Me.ComponentWeightLbl.TabStop = True
        Me.ComponentWeightLbl.Text = "component weight"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(94, 19)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = "Label12"
        Me.Label12.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label12.Size = New System.Drawing.Size(150, 17)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "in ""Task Progress"" calculation"
        '
        'isCalculatedPnl
        '
        Me.isCalculatedPnl.AutoSize = True
        Me.isCalculatedPnl.Controls.Add(Me.Label9)
        Me.isCalculatedPnl.Controls.Add(Me.isCalculatedLbl)
        Me.isCalculatedPnl.Controls.Add(Me.ProgressPropertyLbl)
        Me.isCalculatedPnl.Controls.Add(Me.Label11)
        Me.isCalculatedPnl.Controls.Add(Me.ProgressDivisorLbl)
        Me.isCalculatedPnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.isCalculatedPnl.Location = New System.Drawing.Point(10, 93)
        Me.isCalculatedPnl.Name = "isCalculatedPnl"
        Me.isCalculatedPnl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 3)
        Me.isCalculatedPnl.Size = New System.Drawing.Size(417, 39)
        Me.isCalculatedPnl.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(0, 2)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0)
        Me.Label9.Name = "Label9"
        Me.Label9.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label9.Size = New System.Drawing.Size(104, 17)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Component progress"
        '
        'isCalculatedLbl
        '
        Me.isCalculatedLbl.AutoSize = True
        Me.isCalculatedLbl.LinkColor = System.Drawing.Color.Teal
        Me.isCalculatedLbl.Location = New System.Drawing.Point(104, 2)
        Me.isCalculatedLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.isCalculatedLbl.Name = "isCalculatedLbl"
        Me.isCalculatedLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.isCalculatedLbl.Size = New System.Drawing.Size(80, 17)
        Me.isCalculatedLbl.TabIndex = 9
        Me.isCalculatedLbl.TabStop = True
        Me.isCalculatedLbl.Text = "is calculated by"
        '
        'ProgressPropertyLbl
        '
        Me.ProgressPropertyLbl.AutoSize = True
        Me.ProgressPropertyLbl.Location = New System.Drawing.Point(184, 2)
        Me.ProgressPropertyLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.ProgressPropertyLbl.Name = "ProgressPropertyLbl"
        Me.ProgressPropertyLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.ProgressPropertyLbl.Size = New System.Drawing.Size(111, 17)
        Me.ProgressPropertyLbl.TabIndex = 6
        Me.ProgressPropertyLbl.TabStop = True
        Me.ProgressPropertyLbl.Text = "'<Database Property>'"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(295, 2)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0)
        Me.Label11.Name = "Label11"
        Me.Label11.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label11.Size = New System.Drawing.Size(55, 17)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "divided by"
        '
        'ProgressDivisorLbl
        '
        Me.ProgressDivisorLbl.AutoSize = True
        Me.ProgressDivisorLbl.Location = New System.Drawing.Point(0, 19)
        Me.ProgressDivisorLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.ProgressDivisorLbl.Name = "ProgressDivisorLbl"
        Me.ProgressDivisorLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.ProgressDivisorLbl.Size = New System.Drawing.Size(103, 17)
        Me.ProgressDivisorLbl.TabIndex = 7
        Me.ProgressDivisorLbl.TabStop = True
        Me.ProgressDivisorLbl.Text = "'<Property or value>'"
        '
        'isCompletePnl
        '
        Me.isCompletePnl.AutoSize = True
        Me.isCompletePnl.Controls.Add(Me.Label6)
        Me.isCompletePnl.Controls.Add(Me.isCompleteLbl)
        Me.isCompletePnl.Controls.Add(Me.CompletePropertyLbl)
        Me.isCompletePnl.Controls.Add(Me.HasReferenceValueLbl)
        Me.isCompletePnl.Controls.Add(Me.ReferenceValueLbl)
        Me.isCompletePnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.isCompletePnl.Location = New System.Drawing.Point(10, 71)
        Me.isCompletePnl.Name = "isCompletePnl"
        Me.isCompletePnl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 3)
        Me.isCompletePnl.Size = New System.Drawing.Size(417, 22)
        Me.isCompletePnl.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(0, 2)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label6.Size = New System.Drawing.Size(70, 17)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "A component"
        '
        'isCompleteLbl
        '
        Me.isCompleteLbl.AutoSize = True
        Me.isCompleteLbl.LinkColor = System.Drawing.Color.Teal
        Me.isCompleteLbl.Location = New System.Drawing.Point(70, 2)
        Me.isCompleteLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.isCompleteLbl.Name = "isCompleteLbl"
        Me.isCompleteLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.isCompleteLbl.Size = New System.Drawing.Size(89, 17)
        Me.isCompleteLbl.TabIndex = 8
        Me.isCompleteLbl.TabStop = True
        Me.isCompleteLbl.Text = "is complete when"
        '
        'CompletePropertyLbl
        '
        Me.CompletePropertyLbl.AutoSize = True
        Me.CompletePropertyLbl.Location = New System.Drawing.Point(159, 2)
        Me.CompletePropertyLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.CompletePropertyLbl.Name = "CompletePropertyLbl"
        Me.CompletePropertyLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.CompletePropertyLbl.Size = New System.Drawing.Size(111, 17)
        Me.CompletePropertyLbl.TabIndex = 5
        Me.CompletePropertyLbl.TabStop = True
        Me.CompletePropertyLbl.Text = "'<Database Property>'"
        '
        'HasReferenceValueLbl
        '
        Me.HasReferenceValueLbl.AutoSize = True
        Me.HasReferenceValueLbl.LinkColor = System.Drawing.Color.Teal
        Me.HasReferenceValueLbl.Location = New System.Drawing.Point(270, 2)
        Me.HasReferenceValueLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.HasReferenceValueLbl.Name = "HasReferenceValueLbl"
        Me.HasReferenceValueLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.HasReferenceValueLbl.Size = New System.Drawing.Size(38, 17)
        Me.HasReferenceValueLbl.TabIndex = 6
        Me.HasReferenceValueLbl.TabStop = True
        Me.HasReferenceValueLbl.Text = "equals"
        '
        'ReferenceValueLbl
        '
        Me.ReferenceValueLbl.AutoSize = True
        Me.ReferenceValueLbl.Location = New System.Drawing.Point(308, 2)
        Me.ReferenceValueLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.ReferenceValueLbl.Name = "ReferenceValueLbl"
        Me.ReferenceValueLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.ReferenceValueLbl.Size = New System.Drawing.Size(49, 17)
        Me.ReferenceValueLbl.TabIndex = 7
        Me.ReferenceValueLbl.TabStop = True
        Me.ReferenceValueLbl.Text = "'<value>'"
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel2.Controls.Add(Me.ActualStartLbl)
        Me.FlowLayoutPanel2.Controls.Add(Me.Label2)
        Me.FlowLayoutPanel2.Controls.Add(Me.Label14)
        Me.FlowLayoutPanel2.Controls.Add(Me.ActualFinishLbl)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(10, 32)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Padding = New System.Windows.Forms.Padding(0, 2, 0, 3)
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(417, 39)
        Me.FlowLayoutPanel2.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(0, 2)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label1.Size = New System.Drawing.Size(229, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Calculate Task ""Actual Start"" date from earliest"
        '
        'ActualStartLbl
        '
        Me.ActualStartLbl.AutoSize = True
        Me.ActualStartLbl.Location = New System.Drawing.Point(229, 2)
        Me.ActualStartLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.ActualStartLbl.Name = "ActualStartLbl"
        Me.ActualStartLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.ActualStartLbl.Size = New System.Drawing.Size(111, 17)
        Me.ActualStartLbl.TabIndex = 3
        Me.ActualStartLbl.TabStop = True
        Me.ActualStartLbl.Text = "'<Database Property>'"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(0, 19)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label2.Size = New System.Drawing.Size(122, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "and ""Actual Finish"" date"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(122, 19)
        Me.Label14.Margin = New System.Windows.Forms.Padding(0)
        Me.Label14.Name = "Label14"
        Me.Label14.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label14.Size = New System.Drawing.Size(55, 17)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "from latest"
        '
        'ActualFinishLbl
        '
        Me.ActualFinishLbl.AutoSize = True
        Me.ActualFinishLbl.Location = New System.Drawing.Point(177, 19)
        Me.ActualFinishLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.ActualFinishLbl.Name = "ActualFinishLbl"
        Me.ActualFinishLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.ActualFinishLbl.Size = New System.Drawing.Size(111, 17)
        Me.ActualFinishLbl.TabIndex = 2
        Me.ActualFinishLbl.TabStop = True
        Me.ActualFinishLbl.Text = "'<Database Property>'"
        '
        'FlowLayoutPanel6
        '
        Me.FlowLayoutPanel6.AutoSize = True
        Me.FlowLayoutPanel6.Controls.Add(Me.Label18)
        Me.FlowLayoutPanel6.Controls.Add(Me.ProgressAttachedObjectsLbl)
        Me.FlowLayoutPanel6.Controls.Add(Me.ConditionalPropertyLbl)
        Me.FlowLayoutPanel6.Controls.Add(Me.ProgressConditionComparerLbl)
        Me.FlowLayoutPanel6.Controls.Add(Me.ConditionalTimelinerFieldLbl)
        Me.FlowLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel6.Location = New System.Drawing.Point(10, 10)
        Me.FlowLayoutPanel6.Name = "FlowLayoutPanel6"
        Me.FlowLayoutPanel6.Padding = New System.Windows.Forms.Padding(0, 2, 0, 3)
        Me.FlowLayoutPanel6.Size = New System.Drawing.Size(417, 22)
        Me.FlowLayoutPanel6.TabIndex = 7
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(0, 2)
        Me.Label18.Margin = New System.Windows.Forms.Padding(0)
        Me.Label18.Name = "Label18"
        Me.Label18.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Label18.Size = New System.Drawing.Size(34, 17)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Using"
        '
        'ProgressAttachedObjectsLbl
        '
        Me.ProgressAttachedObjectsLbl.AutoSize = True
        Me.ProgressAttachedObjectsLbl.LinkColor = System.Drawing.Color.Teal
        Me.ProgressAttachedObjectsLbl.Location = New System.Drawing.Point(34, 2)
        Me.ProgressAttachedObjectsLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.ProgressAttachedObjectsLbl.Name = "ProgressAttachedObjectsLbl"
        Me.ProgressAttachedObjectsLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.ProgressAttachedObjectsLbl.Size = New System.Drawing.Size(154, 17)
        Me.ProgressAttachedObjectsLbl.TabIndex = 10
        Me.ProgressAttachedObjectsLbl.TabStop = True
        Me.ProgressAttachedObjectsLbl.Text = "all matches of attached objects"
        '
        'ConditionalPropertyLbl
        '
        Me.ConditionalPropertyLbl.AutoSize = True
        Me.ConditionalPropertyLbl.Location = New System.Drawing.Point(188, 2)
        Me.ConditionalPropertyLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.ConditionalPropertyLbl.Name = "ConditionalPropertyLbl"
        Me.ConditionalPropertyLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.ConditionalPropertyLbl.Size = New System.Drawing.Size(111, 17)
        Me.ConditionalPropertyLbl.TabIndex = 17
        Me.ConditionalPropertyLbl.TabStop = True
        Me.ConditionalPropertyLbl.Text = "'<Database Property>'"
        '
        'ProgressConditionComparerLbl
        '
        Me.ProgressConditionComparerLbl.AutoSize = True
        Me.ProgressConditionComparerLbl.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.ProgressConditionComparerLbl.LinkColor = System.Drawing.SystemColors.ControlText
        Me.ProgressConditionComparerLbl.Location = New System.Drawing.Point(299, 2)
        Me.ProgressConditionComparerLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.ProgressConditionComparerLbl.Name = "ProgressConditionComparerLbl"
        Me.ProgressConditionComparerLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.ProgressConditionComparerLbl.Size = New System.Drawing.Size(13, 17)
        Me.ProgressConditionComparerLbl.TabIndex = 19
        Me.ProgressConditionComparerLbl.TabStop = True
        Me.ProgressConditionComparerLbl.Text = "="
        '
        'ConditionalTimelinerFieldLbl
        '
        Me.ConditionalTimelinerFieldLbl.AutoSize = True
        Me.ConditionalTimelinerFieldLbl.Location = New System.Drawing.Point(312, 2)
        Me.ConditionalTimelinerFieldLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.ConditionalTimelinerFieldLbl.Name = "ConditionalTimelinerFieldLbl"
        Me.ConditionalTimelinerFieldLbl.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.ConditionalTimelinerFieldLbl.Size = New System.Drawing.Size(90, 17)
        Me.ConditionalTimelinerFieldLbl.TabIndex = 18
        Me.ConditionalTimelinerFieldLbl.TabStop = True
        Me.ConditionalTimelinerFieldLbl.Text = "'<Timeliner Field>'"
        '
        'RootsCB
        '
        Me.RootsCB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RootsCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RootsCB.FormattingEnabled = True
        Me.RootsCB.Location = New System.Drawing.Point(127, 3)
        Me.RootsCB.Margin = New System.Windows.Forms.Padding(6, 3, 10, 3)
        Me.RootsCB.Name = "RootsCB"
        Me.RootsCB.Size = New System.Drawing.Size(300, 21)
        Me.RootsCB.TabIndex = 11
        '
        'TablessControl1
        '
        Me.TablessControl1.Controls.Add(Me.ConfigTP)
        Me.TablessControl1.Controls.Add(Me.LocationTP)
        Me.TablessControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TablessControl1.Location = New System.Drawing.Point(145, 0)
        Me.TablessControl1.Name = "TablessControl1"
        Me.TablessControl1.SelectedIndex = 0
        Me.TablessControl1.Size = New System.Drawing.Size(457, 435)
        Me.TablessControl1.TabIndex = 1
        '
        'ConfigTP
        '
        Me.ConfigTP.BackColor = System.Drawing.SystemColors.Window
        Me.ConfigTP.Controls.Add(Me.TableLayoutPanel1)
        Me.ConfigTP.Location = New System.Drawing.Point(0, 0)
        Me.ConfigTP.Name = "ConfigTP"
        Me.ConfigTP.Padding = New System.Windows.Forms.Padding(10)
        Me.ConfigTP.Size = New System.Drawing.Size(457, 435)
        Me.ConfigTP.TabIndex = 0
        Me.ConfigTP.Text = "Configuration"
        '
        'LocationTP
        '
        Me.LocationTP.BackColor = System.Drawing.SystemColors.Window
        Me.LocationTP.Controls.Add(Me.LocationML)
        Me.LocationTP.Location = New System.Drawing.Point(0, 0)
        Me.LocationTP.Name = "LocationTP"
        Me.LocationTP.Padding = New System.Windows.Forms.Padding(10)
        Me.LocationTP.Size = New System.Drawing.Size(457, 435)
        Me.LocationTP.TabIndex = 1
        Me.LocationTP.Text = "Menu Location"
        '
        'LocationML
        '
        Me.LocationML.AutoSize = True
        Me.LocationML.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.LocationML.Dock = System.Windows.Forms.DockStyle.Top
        Me.LocationML.Location = New System.Drawing.Point(10, 10)
        Me.LocationML.Name = "LocationML"
        Me.LocationML.Size = New System.Drawing.Size(437, 23)
        Me.LocationML.TabIndex = 7
        '
        'MainTCT
        '
        Me.MainTCT.BackColor = System.Drawing.SystemColors.Control
        Me.MainTCT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MainTCT.Dock = System.Windows.Forms.DockStyle.Left
        Me.MainTCT.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll
        Me.MainTCT.HighlightColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.MainTCT.HighlightSelection = True
        Me.MainTCT.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MainTCT.HotForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.MainTCT.ItemHeight = 30
        Me.MainTCT.LinkedTabControl = Me.TablessControl1
        Me.MainTCT.Location = New System.Drawing.Point(0, 0)
        Me.MainTCT.Name = "MainTCT"
        Me.MainTCT.RightClickedColor = System.Drawing.Color.AliceBlue
        Me.MainTCT.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MainTCT.Size = New System.Drawing.Size(145, 435)
        Me.MainTCT.TabIndex = 14
        Me.MainTCT.UseExplorerTheme = True
        '
        'ProgressTransferControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TablessControl1)
        Me.Controls.Add(Me.MainTCT)
        Me.Name = "ProgressTransferControl"
        Me.Size = New System.Drawing.Size(602, 435)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.DurationPhrasePnl.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.CalendarwarningPnlContainer.ResumeLayout(False)
        Me.CalendarwarningPnlContainer.PerformLayout()
        Me.WarningPnl.ResumeLayout(False)
        Me.WarningPnl.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.isCalculatedPnl.ResumeLayout(False)
        Me.isCalculatedPnl.PerformLayout()
        Me.isCompletePnl.ResumeLayout(False)
        Me.isCompletePnl.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel6.ResumeLayout(False)
        Me.FlowLayoutPanel6.PerformLayout()
        Me.TablessControl1.ResumeLayout(False)
        Me.ConfigTP.ResumeLayout(False)
        Me.LocationTP.ResumeLayout(False)
        Me.LocationTP.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents RootsCB As ComboBox
    Friend WithEvents Label13 As Label
    Friend WithEvents DurationPhrasePnl As Panel
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents ForecastDurationLbl As LinkLabel
    Friend WithEvents RoundDurationLbl As LinkLabel
    Friend WithEvents rmdurLbl As Label
    Friend WithEvents DurationMappingLbl As LinkLabel
    Friend WithEvents usingDurationLbl As Label
    Friend WithEvents RefDurationLbl As LinkLabel
    Friend WithEvents RefDurationTLLbl As LinkLabel
    Friend WithEvents RefDurationDBLbl As LinkLabel
    Friend WithEvents plannedDurationLbl As Label
    Friend WithEvents RefEndDateLbl As LinkLabel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents NoMatchWeightLbl As LinkLabel
    Friend WithEvents Label10 As Label
    Friend WithEvents FlowLayoutPanel3 As FlowLayoutPanel
    Friend WithEvents sameWeightLbl1 As Label
    Friend WithEvents SameWeightLbl As LinkLabel
    Friend WithEvents diffWeightLbl1 As Label
    Friend WithEvents PropertyWeightLbl As LinkLabel
    Friend WithEvents diffWeightLbl2 As Label
    Friend WithEvents ComponentWeightLbl As LinkLabel
    Friend WithEvents Label12 As Label
    Friend WithEvents isCalculatedPnl As FlowLayoutPanel
    Friend WithEvents Label9 As Label
    Friend WithEvents isCalculatedLbl As LinkLabel
    Friend WithEvents ProgressPropertyLbl As LinkLabel
    Friend WithEvents Label11 As Label
    Friend WithEvents ProgressDivisorLbl As LinkLabel
    Friend WithEvents isCompletePnl As FlowLayoutPanel
    Friend WithEvents Label6 As Label
    Friend WithEvents isCompleteLbl As LinkLabel
    Friend WithEvents CompletePropertyLbl As LinkLabel
    Friend WithEvents HasReferenceValueLbl As LinkLabel
    Friend WithEvents ReferenceValueLbl As LinkLabel
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents ActualStartLbl As LinkLabel
    Friend WithEvents Label2 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents ActualFinishLbl As LinkLabel
    Friend WithEvents FlowLayoutPanel6 As FlowLayoutPanel
    Friend WithEvents Label18 As Label
    Friend WithEvents ProgressAttachedObjectsLbl As LinkLabel
    Friend WithEvents ConditionalPropertyLbl As LinkLabel
    Friend WithEvents ProgressConditionComparerLbl As LinkLabel
    Friend WithEvents ConditionalTimelinerFieldLbl As LinkLabel
    Friend WithEvents WarningPnl As FlowLayoutPanel
    Friend WithEvents WarningModeLbl2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents CalendarLbl As LinkLabel
    Friend WithEvents Label16 As Label
    Friend WithEvents HelpLlbl As LinkLabel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents CalendarwarningPnlContainer As TableLayoutPanel
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Panel5 As Panel
    Friend WithEvents TablessControl1 As DalbeTra.Api.Gui.TablessControl
    Friend WithEvents ConfigTP As TabPage
    Friend WithEvents LocationTP As TabPage
    Friend WithEvents MainTCT As DalbeTra.Api.Gui.TablessControlTree
    Friend WithEvents LocationML As DalbeTra.Api.Gui.MenuLocationUC
End Class
