' Hosts one board element's content control inside ControlPanel, framed by BackgroundPnl, with
' title labels and colours bound to the element's styles. An element passed to the constructor is
' held as pending and bound only when the Load event fires; BindElement tears down old bindings
' before creating new ones. The layout suspension level and the crossfilter suspension flag are
' mirrored onto the content control whenever it implements the matching interface. In edit mode
' the panel draws a frame with eight handles and HitTest maps points to handle zones; otherwise an
' application-wide message filter shows the overlay buttons while the pointer hovers.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices

Namespace DalbeTra.Api.Gui
Public Class CanvasPanel
    Implements INotifyPropertyChanged
    Implements ICrossFilteringControl
    Implements IDelayControlLayout
    Implements IMessageFilter

#Region "Mouse events detection"
    ''' <summary>
    ''' Win32 mouse-move message code; only this message may clear the hover flag.
    ''' </summary>
    Const WM_MOUSEMOVE = &H200
    ''' <summary>
    ''' Hover flag: set whenever any message arrives while the pointer is inside the client area,
    ''' and cleared only by a mouse-move message that arrives while the pointer is outside.
    ''' </summary>
    Private __MOUSE_IN As Boolean = False

    ''' <summary>
    ''' Called for every message of the application's loop once the constructor registers the
    ''' filter. It reads the screen pointer position rather than the message's own coordinates, so
    ''' messages sent to any window, child controls included, update the hover state. It always
    ''' returns False, so no message is ever swallowed.
    ''' </summary>
    Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        ' Return true to filter all these messages to the Application.Run()
        If EditMode Then Return False

        ' Disabled or invisible controls don't need to handle mouse events
        If Not Me.Visible OrElse Not Me.Enabled Then Return False
        ' A hidden or unfocusable parent form means no hover buttons need updating.
        If Me.ParentForm Is Nothing OrElse Not Me.ParentForm.Visible OrElse Not Me.ParentForm.CanFocus Then Return False

        ' Get the pointer's current screen position
        Dim pos = Control.MousePosition

        ' PointToClient converts screen coordinates; ClientRectangle includes the padding band
        ' around BackgroundPnl.
        If Me.ClientRectangle.Contains(Me.PointToClient(pos)) Then
            __MOUSE_IN = True
        Else
            ' Pointer has left the control
            If __MOUSE_IN AndAlso m.Msg = WM_MOUSEMOVE Then __MOUSE_IN = False
        End If

        ' The ElementCan* checks test _Element, not the pending binding, so the buttons stay
        ' hidden until BindElement has run.
        If Me.Element IsNot Nothing Then
            MaximizeBtn.Visible = __MOUSE_IN AndAlso ElementCanMaximize()
            ShowDataBtn.Visible = __MOUSE_IN AndAlso ElementCanShowData()
            HelpBtn.Visible = __MOUSE_IN AndAlso ElementCanShowHelp()
        End If

        Return False
    End Function

#End Region

#Region "INotifyPropertyChanged"

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Returns a boxed Boolean; callers use it in If, which converts it back. Equal values,
    ''' compared with Object.Equals, leave storage untouched and raise no event. CallerMemberName
    ''' fills in the calling property's name.
    ''' </summary>
    Protected Function SetProperty(Of T)(ByRef storage As T, ByVal value As T, <CallerMemberName> Optional PropertyName As String = Nothing) As Object
        If Object.Equals(storage, value) Then
            Return False
        End If
        storage = value
        Me.OnPropertyChanged(PropertyName)
        Return True
    End Function

    Protected Overridable Sub OnPropertyChanged(<CallerMemberName> Optional ByVal PropertyName As String = Nothing)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(PropertyName))
    End Sub

#End Region

    ''' <summary>
    ''' Binding is deferred to the Load handler; until then Element reports the pending element.
    ''' </summary>
    Public Sub New(ParentCanvas As Canvas, Element As BoardElement)
        InitializeComponent()
        _Canvas = ParentCanvas
        System.Windows.Forms.Application.AddMessageFilter(Me)
        _PendingElementBinding = Element
    End Sub

    Private _Canvas As Canvas

    Private _PendingElementBinding As BoardElement
    Private _Element As BoardElement

    Public ReadOnly Property Element As BoardElement
        Get
            Return If(_Element Is Nothing, _PendingElementBinding, _Element)
        End Get
    End Property

    Private _EditMode As Boolean = False

    ''' <summary>
    ''' Entering edit mode disables the content so it cannot take input, and enlarges the outer
    ''' padding to make room for the handles.
    ''' </summary>
    Public Property EditMode As Boolean
        Get
            Return _EditMode
        End Get
        Set(value As Boolean)
            If Me.SetProperty(_EditMode, value) Then
                Me.ControlPanel.Enabled = Not Me.EditMode

                Me.SetPadding()
            End If
        End Set
    End Property

    ''' <summary>
    ''' HandlesMargin serves as the edit-mode padding, the handle diameter and the width of the
    ''' hit-test band.
    ''' </summary>
    Private _HandlesMargin As Integer = 8
    Private _BorderWidth As Integer = 1
    Private _BorderColor As Color = SystemColors.ControlDark

    Public Property HandlesMargin As Integer
        Get
            Return _HandlesMargin
        End Get
        Set(value As Integer)
            If Me.SetProperty(_HandlesMargin, value) Then Me.SetPadding()
        End Set
    End Property

    Public Property BorderWidth As Integer
        Get
            Return _BorderWidth
        End Get
        Set(value As Integer)
            If Me.SetProperty(_BorderWidth, value) Then Me.SetPadding()
        End Set
    End Property

    Public Property BorderColor As Color
        Get
            Return _BorderColor
        End Get
        Set(value As Color)
            If Me.SetProperty(_BorderColor, value) Then Me.BackgroundPnl.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The outer padding is HandlesMargin on each side in edit mode, otherwise zero. The inner
    ''' padding is BorderWidth added side by side to UserPadding: BorderWidth 2 with UserPadding 4
    ''' gives 6 on each side.
    ''' </summary>
    Private Sub SetPadding()
        If Me.EditMode Then
            Me.Padding = New Padding(_HandlesMargin)
        Else
            Me.Padding = New Padding
        End If

        If Me.BorderWidth > 0 Then
            Me.BackgroundPnl.Padding = New Padding(BorderWidth) + _UserPadding
        Else
            Me.BackgroundPnl.Padding = _UserPadding
        End If

        ' Passing True also repaints child controls, so BackgroundPnl redraws its border.
        Me.Invalidate(True)
    End Sub

    Private _UserPadding As Padding = New Padding(0)

    Public Property UserPadding() As Padding
        Get
            Return Me._UserPadding
        End Get
        Set(value As Padding)
            If Me.SetProperty(_UserPadding, value) Then SetPadding()
        End Set
    End Property

    ''' <summary>
    ''' Clears every existing binding first, so the previous element's changes stop reaching this
    ''' panel; passing Nothing therefore just empties the panel. For each bound value, the current
    ''' value is copied first, then bound with both update modes set to OnPropertyChanged.
    ''' </summary>
    Public Sub BindElement(Elt As BoardElement)
        _Element = Nothing
        _PendingElementBinding = Nothing

        Me.BackgroundPnl.DataBindings.Clear()
        Me.DataBindings.Clear()

        ' Binding a Nothing style detaches each label from its old style.
        Me.TitleElbl.BindStyle(Nothing, True)
        Me.SubTitleElbl.BindStyle(Nothing, True)
        Me.InformationELbl.BindStyle(Nothing, True)
        Me.TitlePnl.DataBindings.Clear()
        ' Content controls are removed from ControlPanel here but not disposed.
        Me.SafeRemoveControl()

        ' Actual binding
        _Element = Elt
        If _Element Is Nothing Then Return

        Me.TitleElbl.BindStyle(_Element.TitleStyle, True)
        Me.TitlePnl.BackColor = _Element.TitleStyle.BackColor
        GuiUtils.Bind(Me.TitlePnl, "BackColor", _Element.TitleStyle, "BackColor", Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Windows.Forms.ControlUpdateMode.OnPropertyChanged)
        Me.TitlePnl.ForeColor = _Element.TitleStyle.ForeColor
        GuiUtils.Bind(Me.TitlePnl, "ForeColor", _Element.TitleStyle, "ForeColor", Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Windows.Forms.ControlUpdateMode.OnPropertyChanged)
        Me.SubTitleElbl.BindStyle(_Element.SubTitleStyle, True)
        Me.InformationELbl.BindStyle(_Element.InformationStyle, True)

        ' Assigning before binding shows the current value at once and runs the setter's
        ' SetPadding.
        Me.BorderWidth = _Element.BorderWidth
        GuiUtils.Bind(Me, "BorderWidth", _Element, "BorderWidth", Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Windows.Forms.ControlUpdateMode.OnPropertyChanged)
        ' Called explicitly because the setter skips SetPadding when the width is unchanged.
        SetPadding()

        Me.BorderColor = _Element.BorderColor
        GuiUtils.Bind(Me, "BorderColor", _Element, "BorderColor", Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Windows.Forms.ControlUpdateMode.OnPropertyChanged)

        Me.BackgroundPnl.BackColor = _Element.BackColor
        GuiUtils.Bind(Me.BackgroundPnl, "BackColor", _Element, "BackColor", Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Windows.Forms.ControlUpdateMode.OnPropertyChanged)

        Me.UserPadding = _Element.Margins
        GuiUtils.Bind(Me, "UserPadding", _Element, "Margins", Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Windows.Forms.ControlUpdateMode.OnPropertyChanged)

        SafeSetControl(Elt.GetCanvasControl())
    End Sub

    ''' <summary>
    ''' Raises the suspension level around the clear and drops the references to the content's
    ''' interfaces. Finally restores the level without applying layout even if Clear throws.
    ''' </summary>
    Private Sub SafeRemoveControl()
        Try
            Me.SuspendControlLayout()

            Me._DelayedLayoutControl = Nothing
            Me._CrossFilterControl = Nothing

            Me.ControlPanel.Controls.Clear()
        Finally
            Me.ResumeControlLayout(False)
        End Try
    End Sub

    ''' <summary>
    ''' Brings a nested IDelayControlLayout to this panel's suspension level before it is added.
    ''' Example: panel at level 2 and control at 0 gives lsl 2, so two suspends; panel at 1 and
    ''' control at 3 gives lsl -2, so the loop from -1 to -2 makes two resumes.
    ''' </summary>
    Private Sub SafeSetControl(c As Control)
        ' Set up a new content control
        c.Dock = DockStyle.Fill

        ' Control layout suspension synchronization
        Dim CtrlIsDelayedLayoutControl As Boolean = TypeOf c Is IDelayControlLayout
        If CtrlIsDelayedLayoutControl Then
            Me._DelayedLayoutControl = DirectCast(c, IDelayControlLayout)
            Dim lsl As Integer = Me.LayoutSuspensionLevel - Me._DelayedLayoutControl.LayoutSuspensionLevel

            If lsl < 0 Then
                For i As Integer = -1 To lsl Step -1
                    Me._DelayedLayoutControl.ResumeControlLayout(False)
                Next
            ElseIf lsl > 0 Then
                For i As Integer = 1 To lsl
                    Me._DelayedLayoutControl.SuspendControlLayout()
                Next
            End If
        Else
            Me._DelayedLayoutControl = Nothing
        End If

        ' Sync crossfilter event suspension
        Dim CtrlIsCrossFilterControl As Boolean = TypeOf c Is ICrossFilteringControl
        If CtrlIsCrossFilterControl Then
            Me._CrossFilterControl = DirectCast(c, ICrossFilteringControl)
            ' The new control inherits the panel's current crossfilter suspension state.
            Me.SyncFilterEventSuspension()
        Else
            Me._CrossFilterControl = Nothing
        End If

        ' Add new content
        Me.SuspendControlLayout()
        Me.ControlPanel.Controls.Add(c)
        Me.ResumeControlLayout(True)
    End Sub

    Public Sub ReleaseElement()
        Me.BindElement(Nothing)
    End Sub

    Private _CrossFilterEventsSuspended As Boolean = False

    Public Property CrossfilterEventsSuspended As Boolean Implements ICrossFilteringControl.CrossfilterEventsSuspended
        Get
            Return _CrossFilterEventsSuspended
        End Get
        Set(value As Boolean)
            ' The event reports the name passed here, not the one CallerMemberName would supply.
            If Me.SetProperty(_CrossFilterEventsSuspended, value, "CrossFilterEventsSuspended") Then
                Me.SyncFilterEventSuspension()
            End If
        End Set
    End Property

    Private Sub SyncFilterEventSuspension()
        If _CrossFilterControl IsNot Nothing Then _CrossFilterControl.CrossfilterEventsSuspended = Me.CrossfilterEventsSuspended
    End Sub

    ''' <summary>
    ''' Does nothing when the content does not implement ICrossFilteringControl.
    ''' </summary>
    Public Sub ApplyRowFilterAppearances() Implements ICrossFilteringControl.ApplyRowFilterAppearances
        If _CrossFilterControl IsNot Nothing Then _CrossFilterControl.ApplyRowFilterAppearances()
    End Sub

#Region "Control Layout Suspension"

    ''' <summary>
    ''' Count of outstanding SuspendControlLayout calls.
    ''' </summary>
    Private _LayoutSuspensionLevel As Integer = 0
    Private _DelayedLayoutControl As IDelayControlLayout
    Private _CrossFilterControl As ICrossFilteringControl

    Public ReadOnly Property LayoutSuspensionLevel As Integer Implements IDelayControlLayout.LayoutSuspensionLevel
        Get
            Return _LayoutSuspensionLevel
        End Get
    End Property

    Public Sub SuspendControlLayout() Implements IDelayControlLayout.SuspendControlLayout
        Me._LayoutSuspensionLevel += 1
        If Me._DelayedLayoutControl IsNot Nothing Then Me._DelayedLayoutControl.SuspendControlLayout()
    End Sub

    Public Sub ResumeControlLayout(Apply As Boolean) Implements IDelayControlLayout.ResumeControlLayout
        ' Clamped at zero so extra resumes cannot go negative; the call is still forwarded to the
        ' content control.
        Me._LayoutSuspensionLevel = Math.Max(0, Me._LayoutSuspensionLevel - 1)
        If Me._DelayedLayoutControl IsNot Nothing Then Me._DelayedLayoutControl.ResumeControlLayout(Apply)
    End Sub

#End Region

    ''' <summary>
    ''' The frame and handles are drawn from ClientRectangle, so a resize needs a full repaint.
    ''' </summary>
    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        If Me.EditMode Then Me.Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)

        If Me.EditMode Then
            Dim BorderColor = _Canvas.GetPanelBorderColor(Me)
            Dim CanvasRect As Rectangle = Me.ClientRectangle
            ' Shrinks by half the margin on each side: a margin of 8 places the frame 4 pixels in,
            ' in the middle of the padding band.
            CanvasRect.Inflate(CInt(-0.5 * _HandlesMargin), CInt(-0.5 * _HandlesMargin))

            Using FramePen As New Pen(BorderColor, 2.0!)
                e.Graphics.DrawRectangle(FramePen, CanvasRect)
            End Using
            Me.PaintHandles(e.Graphics, CanvasRect, BorderColor)
        End If
    End Sub

    ''' <summary>
    ''' Draws eight circles of diameter HandlesMargin, at the corners and edge midpoints, each
    ''' centred on the frame. Example: r.Left 4 and d 8 give x = 4 - 4 = 0, so the handle fills the
    ''' band from 0 to 8.
    ''' </summary>
    Private Sub PaintHandles(g As Graphics, r As Rectangle, c As Color)
        Dim fillpen As New SolidBrush(c)
        Dim d As Integer = _HandlesMargin

        g.FillEllipse(fillpen, New Rectangle(CInt(r.Left - d / 2.0), CInt(r.Top - d / 2.0), d, d))
        g.FillEllipse(fillpen, New Rectangle(CInt(r.Right - d / 2.0), CInt(r.Top - d / 2.0), d, d))
        g.FillEllipse(fillpen, New Rectangle(CInt(r.Left - d / 2.0), CInt(r.Bottom - d / 2.0), d, d))
        g.FillEllipse(fillpen, New Rectangle(CInt(r.Right - d / 2.0), CInt(r.Bottom - d / 2.0), d, d))

        g.FillEllipse(fillpen, New Rectangle(CInt(r.Left + r.Width / 2.0 - d / 2.0), CInt(r.Top - d / 2.0), d, d))
        g.FillEllipse(fillpen, New Rectangle(CInt(r.Left + r.Width / 2.0 - d / 2.0), CInt(r.Bottom - d / 2.0), d, d))
        g.FillEllipse(fillpen, New Rectangle(CInt(r.Left - d / 2.0), CInt(r.Top + r.Height / 2.0 - d / 2.0), d, d))
        g.FillEllipse(fillpen, New Rectangle(CInt(r.Right - d / 2.0), CInt(r.Top + r.Height / 2.0 - d / 2.0), d, d))
        fillpen.Dispose()
    End Sub

    Private Sub OnBackGroundPnl_Paint(sender As Object, e As PaintEventArgs) Handles BackgroundPnl.Paint
        If Me.BorderWidth > 0 Then
            ' A pen's stroke is centred on the path, so the rectangle is trimmed by the floor of
            ' half the width at top-left and the ceiling at bottom-right. Width 3 trims 1 and 2,
            ' which keeps the odd-width stroke inside the panel.
            Dim BorderRect = Me.BackgroundPnl.ClientRectangle.TrimBottomRight(CInt(Math.Ceiling(Me.BorderWidth / 2.0))).TrimTopLeft(CInt(Math.Floor(Me.BorderWidth / 2.0)))
            Using BorderPen As New Pen(Me.BorderColor, Me.BorderWidth)
                e.Graphics.DrawRectangle(BorderPen, BorderRect)
            End Using
        End If
    End Sub

    Private Sub OnBackGroundPnl_Resize(sender As Object, e As EventArgs) Handles BackgroundPnl.Resize
        ' This is necessary in order to refresh the BackgroundPnl when the padding of the panel changes
        BackgroundPnl.Invalidate()
    End Sub

    ''' <summary>
    ''' Maximize is called first; the icon then follows the canvas's resulting state. Failures are
    ''' shown to the user instead of propagating.
    ''' </summary>
    Private Sub MaximizeBtn_Click(sender As Object, e As EventArgs) Handles MaximizeBtn.Click
        Try
            _Canvas.Maximize(Me)

            If _Canvas.IsMaximised(Me) Then
                Me.MaximizeBtn.Mask = My.Resources.Minimize
            Else
                Me.MaximizeBtn.Mask = My.Resources.Maximize
            End If
        Catch ex As Exception
            MessageBox.Show("This panel cannot be maximized: " & ex.Message(), "Oops...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ShowDataBtn_Click(sender As Object, e As EventArgs) Handles ShowDataBtn.Click
        Try
            ToggleDataViewMode()
        Catch ex As Exception
            MessageBox.Show("The data cannot be shown: " & ex.Message(), "Oops...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private _IsDataViewMode As Boolean = False

    ''' <summary>
    ''' Swaps the content between the element's own control and a table over the element's view.
    ''' Only BoardDataElement instances with a view qualify. The old control is disposed only when
    ''' it is the data-view control; the element's own control is removed but left undisposed.
    ''' </summary>
    Private Sub ToggleDataViewMode()
        If Not TypeOf Element Is BoardDataElement Then Return

        Dim View As SensDataView = CType(Element, BoardDataElement).View
        If View Is Nothing Then Return

        Dim OldCtrl As Control = If(_IsDataViewMode AndAlso Me.ControlPanel.Controls.Count > 0, Me.ControlPanel.Controls(0), Nothing)
        SafeRemoveControl()
        If OldCtrl IsNot Nothing Then OldCtrl.Dispose()

        Dim NewCtrl As Control
        If _IsDataViewMode Then
            NewCtrl = Me.Element.GetCanvasControl()
            _IsDataViewMode = False
            Me.ShowDataBtn.Mask = My.Resources.Table
        Else
            ' A missing parent dispatcher passes Nothing as the viewer.
            NewCtrl = New DalbeTraDataControl(View, View.ParentDispatcher()?.Viewer)
            _IsDataViewMode = True
            Me.ShowDataBtn.Mask = My.Resources._Return
        End If

        SafeSetControl(NewCtrl)
    End Sub

    Private Function ElementCanMaximize() As Boolean
        ' Hidden when the canvas treats this panel as its full-page panel.
        Return _Element IsNot Nothing AndAlso _Element.AllowMaximize AndAlso Not _Canvas.IsFullPagePanel(Me)
    End Function

    Private Function ElementCanShowData() As Boolean
        Return _Element IsNot Nothing AndAlso _Element.AllowDataMode AndAlso _Element.IsDataElement()
    End Function

    Private Function ElementCanShowHelp() As Boolean
        ' The help button appears only when the element has non-empty help text.
        Return _Element IsNot Nothing AndAlso _Element.AllowHelp AndAlso Not (String.IsNullOrEmpty(_Element.GetHelp()?.Text))
    End Function

    Private Sub HelpBtn_Click(sender As Object, e As EventArgs) Handles HelpBtn.Click
        Try
            ' Clicks are ignored while editing.
            If Me.EditMode Then Return

            Dim TextRes As TextResource = _Element?.GetHelp()
            If TextRes Is Nothing Then Return

            ' Any missing link in the owner chain passes Nothing as the owner.
            HelpUF.ShowHelp(_Element?.Board?.Parent?.Parent, TextRes)

        Catch ex As Exception
            MessageBox.Show("The help failed to load: " & ex.Message(), "Oops...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Performs the binding deferred by the constructor, exactly once.
    ''' </summary>
    Private Sub CanvasPanel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If _PendingElementBinding IsNot Nothing Then
            Me.BindElement(_PendingElementBinding)
            _PendingElementBinding = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Takes a screen point. Anything inside the client area but outside the band of width
    ''' HandlesMargin is Content; the band is split into corners and sides. Example: margin 8 on a
    ''' 100x50 panel maps (3,20) to Left and (95,47) to BottomRight.
    ''' </summary>
    Public Function HitTest(pt As Point) As CanvasPanelHitTestResults
        pt = Me.PointToClient(pt)

        If Not Me.ClientRectangle.Contains(pt) Then Return CanvasPanelHitTestResults.Out

        Dim cr As Rectangle = Me.ClientRectangle
        cr.Inflate(-_HandlesMargin, -_HandlesMargin)
        If cr.Contains(pt) Then Return CanvasPanelHitTestResults.Content

        ' Handle the rest when over the handles
        If pt.X < _HandlesMargin Then
            If pt.Y < _HandlesMargin Then
                Return CanvasPanelHitTestResults.TopLeft
            ElseIf pt.Y >= Me.ClientRectangle.Height - _HandlesMargin Then
                Return CanvasPanelHitTestResults.BottomLeft
            Else
                Return CanvasPanelHitTestResults.Left
            End If
        ElseIf pt.X >= Me.ClientRectangle.Width - _HandlesMargin Then
            If pt.Y < _HandlesMargin Then
                Return CanvasPanelHitTestResults.TopRight
            ElseIf pt.Y >= Me.ClientRectangle.Height - _HandlesMargin Then
                Return CanvasPanelHitTestResults.BottomRight
            Else
                Return CanvasPanelHitTestResults.Right
            End If
        ElseIf pt.Y < _HandlesMargin Then
            Return CanvasPanelHitTestResults.Top
        Else
            ' Reaching here means X lies in the middle and Y is not in the top band, and since the
            ' point is not Content, Y must lie in the bottom band.
            Return CanvasPanelHitTestResults.Bottom
        End If
    End Function
End Class
End Namespace
