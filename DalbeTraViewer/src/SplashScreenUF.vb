Imports System.Drawing
Imports System.Windows.Forms

Imports DalbeTra.Api.Gui

Public NotInheritable Class SplashScreenUF


    Private IconMargin As Integer = 10
    Private IconSize As Integer = 10
    Private _IsDrag As Boolean = False
    Private _Start As Point


    Private Sub SplashScreenUF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The labels are removed from the control collection but kept as objects, so PaintString
        ' can still read their Location, Font and ForeColor.
        Me.Controls.Remove(CopyrightLbl)
        Me.Controls.Remove(VersionLbl)
    End Sub

    ' Paint custom texts  : copyright and version
    ' Paint custom icon : close
    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaintBackground(e)
        PaintString(e.Graphics, CopyrightLbl, My.Application.Info.Copyright)
        PaintString(e.Graphics, VersionLbl, My.Application.Info.Version.ToString)
    End Sub

    Private Function CloseButtonRectangle() As Rectangle
        ' With both values at 10 on a form 300 wide, the square spans x 280–290 and y 10–20.
        CloseButtonRectangle = New Rectangle(Me.Width - IconMargin - IconSize, IconMargin, IconSize, IconSize)
    End Function

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        Dim theCloseRect = CloseButtonRectangle()
        'Cross icon
        Dim theIconPen = If(DesktopBounds.Contains(Control.MousePosition), If(theCloseRect.Contains(Me.PointToClient(Control.MousePosition)), New Pen(Color.Teal, 2), Pens.Teal), Pens.LightGray)
        ' The pen is light gray with the cursor outside the form, teal inside it, and a new
        ' 2-pixel teal pen over the cross.
        e.Graphics.DrawLine(theIconPen, theCloseRect.Location, theCloseRect.BottomRight)
        e.Graphics.DrawLine(theIconPen, theCloseRect.BottomLeft, theCloseRect.TopRight)
        ' Only the newly created pen is disposed, because the shared Pens instances must stay
        ' usable.
        If theIconPen IsNot Pens.Teal AndAlso theIconPen IsNot Pens.LightGray Then theIconPen.Dispose()

    End Sub

    ' Paint custom texts on the background
    Private Sub PaintString(ByVal graphics As System.Drawing.Graphics, ByVal refLabel As Label, Optional ByVal LabelText As String = "")
        ' A missing or empty text falls back to the label's own text.
        If String.IsNullOrEmpty(LabelText) Then LabelText = refLabel.Text
        Using theBrush As New SolidBrush(refLabel.ForeColor)
            graphics.DrawString(LabelText, refLabel.Font, theBrush, refLabel.Location)
        End Using
    End Sub

    ' Mouse handling to close or move the form
    Private Sub SplashScreenUF_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If CloseButtonRectangle.Contains(Me.PointToClient(Control.MousePosition)) Then
            Me.Close()
        Else
            _IsDrag = True
            _Start = Me.PointToClient(Control.MousePosition)
        End If
    End Sub

    Private Sub SplashScreenUF_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        _IsDrag = False
    End Sub

    Private Sub SplashScreenUF_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If _IsDrag = True Then
            ' A grab at client (50,20) with the cursor now at client (55,18) shifts the form by
            ' (5,-2), keeping the grab point under the cursor.
            Me.Location += Me.PointToClient(Control.MousePosition) - _Start
        Else
            Me.Invalidate()
        End If
    End Sub
End Class
