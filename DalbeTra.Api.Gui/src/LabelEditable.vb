Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
''' <summary>
''' A label that turns into a text box when clicked, or with the edit button beside it, and back
''' when the text box loses the focus.
''' </summary>
Public Class LabelEditable
    Inherits UserControl
    Implements IMessageFilter

    ''' <summary>
    ''' These are the standard Windows message IDs for mouse move and mouse leave. PreFilterMessage
    ''' reacts only to these two.
    ''' </summary>
    Private Const WM_MOUSELEAVE As Integer = &H2A3
    Private Const WM_MOUSEMOVE As Integer = &H200

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label As Label
    Friend WithEvents EditTB As TextBox
    Private WithEvents EditBtn As HoverButton

    Public Sub New()
        InitializeComponent()
        ' The filter sees mouse messages for every window, so the edit button still hides when the
        ' pointer leaves quickly onto another control.
        Application.AddMessageFilter(Me)
    End Sub

    ''' <summary>
    ''' This runs for messages going through the application's message loop, not only this
    ''' control's. It always returns False, so messages are only observed and then still delivered.
    ''' </summary>
    Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        If m.Msg = WM_MOUSEMOVE OrElse m.Msg = WM_MOUSELEAVE Then SetEditButtonVisible()
        Return False
    End Function

    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            ' Otherwise the application keeps calling the disposed control on every mouse message.
            Application.RemoveMessageFilter(Me)
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Only SetEditMode changes this flag. Label_Click and EditBtn_Click are its callers here,
    ''' along with EditTB_LostFocus.
    ''' </summary>
    Private _IsEditMode As Boolean = False
    Public ReadOnly Property IsEditMode As Boolean
        Get
            Return _IsEditMode
        End Get
    End Property

    ''' <summary>
    ''' With the defaults, the text box width stays between 50 and 300 px. Either setter re-sizes
    ''' the text box at once.
    ''' </summary>
    Private _MaxAutoWidth As Integer = 300
    Public Property MaxAutoWidth As Integer
        Get
            Return _MaxAutoWidth
        End Get
        Set(value As Integer)
            _MaxAutoWidth = value
            AutoWidthEditTB()
        End Set
    End Property

    Private _MinAutoWidth As Integer = 50
    Public Property MinAutoWidth As Integer
        Get
            Return _MinAutoWidth
        End Get
        Set(value As Integer)
            _MinAutoWidth = value
            AutoWidthEditTB()
        End Set
    End Property

    ''' <summary>
    ''' Only the label's alignment is exposed here. The text box keeps its own alignment.
    ''' </summary>
    Public Property TextAlign As ContentAlignment
        Get
            Return Label.TextAlign
        End Get
        Set(value As ContentAlignment)
            Label.TextAlign = value
        End Set
    End Property

    Private Sub SetEditMode(editMode As Boolean)
        If _IsEditMode = editMode Then Return
        ' The flag changes first, so a LostFocus raised by hiding the text box stops at the guard.
        _IsEditMode = editMode
        Label.Visible = Not editMode
        EditTB.Visible = editMode
        ' Making the text box active gives it the focus, and also keeps the edit button visible
        ' through the first test in SetEditButtonVisible.
        If editMode Then ActiveControl = EditTB
        SetEditButtonVisible()
    End Sub

    Private Sub SetEditButtonVisible()
        ' MousePosition is in screen coordinates, so it is converted to client coordinates before
        ' testing the control's bounds.
        EditBtn.Visible = EditTB Is ActiveControl OrElse ClientRectangle.Contains(PointToClient(MousePosition))
    End Sub

    Private Sub EditTB_LostFocus(sender As Object, e As EventArgs) Handles EditTB.LostFocus
        ' Focus going to the edit button is left for its click to end editing.
        If EditBtn.Visible AndAlso EditBtn.ClientRectangle.Contains(EditBtn.PointToClient(MousePosition)) Then Return
        SetEditMode(False)
    End Sub

    Private Sub Label_Click(sender As Object, e As EventArgs) Handles Label.Click
        SetEditMode(True)
    End Sub

    Private Sub EditBtn_Click(sender As Object, e As EventArgs) Handles EditBtn.Click
        ' The button toggles the mode, so a click while editing ends editing. EditTB_LostFocus
        ' leaves that case to this handler.
        SetEditMode(Not _IsEditMode)
    End Sub

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), Browsable(True)>
    Public Overrides Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(value As String)
            ' Typing flows through EditTB_TextChanged back into this setter, which keeps the label
            ' in step with the text box.
            MyBase.Text = value
            Label.Text = value
            EditTB.Text = value
        End Set
    End Property

    Private Sub EditTB_TextChanged(sender As Object, e As EventArgs) Handles EditTB.TextChanged
        Text = EditTB.Text
        AutoWidthEditTB()
    End Sub

    ''' <summary>
    ''' For example, text measuring 400 px gives Min(300, 425) = 300. Text measuring 10 px gives 35,
    ''' which is then raised to 50.
    ''' </summary>
    Private Sub AutoWidthEditTB()
        ' Measured text width plus 25 px, clamped to the range; the minimum wins.
        EditTB.Width = Math.Max(Math.Min(MaxAutoWidth, TextRenderer.MeasureText(Text, Font).Width + 25), MinAutoWidth)
    End Sub

    Private Sub Ctrls_SizeChanged(sender As Object, e As EventArgs) Handles Label.SizeChanged, EditTB.SizeChanged, EditBtn.SizeChanged
        ' Label and text box are each centred against the edit button, because either one can be
        ' the control shown beside it.
        AlignCenter(Label, EditBtn)
        AlignCenter(EditTB, EditBtn)
    End Sub

    ''' <summary>
    ''' Pads the shorter control so both are centred, an odd gap putting the extra pixel below.
    ''' </summary>
    Private Sub AlignCenter(ctrl1 As Control, ctrl2 As Control)
        ' For example, heights 23 and 20 give diff 1.5, so the 20 px control gets a top margin of
        ' 1 and a bottom margin of 2. Equal heights give diff 0, so both margins are 0.
        Dim diff As Double = (ctrl1.Height - ctrl2.Height) / 2.0
        Dim c1 As Control = ctrl1, c2 As Control = ctrl2
        If diff <= 0 Then
            c1 = ctrl2
            c2 = ctrl1
            diff = -diff
        End If
        c2.Margin = New Padding(0, CInt(Math.Floor(diff)), 0, CInt(Math.Ceiling(diff)))
        ' The taller control loses any margin it had, including the label's 4/5 margin set in
        ' InitializeComponent.
        c1.Margin = New Padding(0)
    End Sub

    Private Sub InitializeComponent()
        TableLayoutPanel1 = New TableLayoutPanel()
        Label = New Label()
        EditTB = New TextBox()
        EditBtn = New HoverButton()
        TableLayoutPanel1.SuspendLayout()
        SuspendLayout()

        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(SizeType.Absolute, 20.0!))
        TableLayoutPanel1.Controls.Add(Label, 0, 0)
        TableLayoutPanel1.Controls.Add(EditTB, 0, 1)
        TableLayoutPanel1.Controls.Add(EditBtn, 1, 0)
        TableLayoutPanel1.Dock = DockStyle.Fill
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 2
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(SizeType.Percent, 100.0!))
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())

        Label.AutoSize = True
        Label.Cursor = Cursors.Hand
        Label.Dock = DockStyle.Top
        Label.Margin = New Padding(0, 4, 0, 5)
        Label.Name = "Label"
        Label.TextAlign = ContentAlignment.MiddleLeft

        EditTB.Dock = DockStyle.Fill
        EditTB.Margin = New Padding(0)
        EditTB.Name = "EditTB"
        EditTB.Visible = False

        EditBtn.BackgroundImage = My.Resources.Resources.Edit_Light
        EditBtn.BackgroundImageLayout = ImageLayout.Center
        EditBtn.Cursor = Cursors.Hand
        EditBtn.DisabledImage = My.Resources.Resources.Edit_Light
        EditBtn.FlatStyle = FlatStyle.Flat
        EditBtn.HoverImage = My.Resources.Resources.Edit
        EditBtn.Margin = New Padding(0)
        EditBtn.Name = "EditBtn"
        TableLayoutPanel1.SetRowSpan(EditBtn, 2)
        EditBtn.Size = New Size(20, 20)
        EditBtn.StandardImage = My.Resources.Resources.Edit_Light
        EditBtn.SyncFlatAppearanceBackColors = True
        EditBtn.UseVisualStyleBackColor = True

        AutoScaleMode = AutoScaleMode.Font
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        Controls.Add(TableLayoutPanel1)
        Name = "LabelEditable"
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

End Class
End Namespace
