' Builds a selectable option from a radio button spanning two rows on the left, with a title label
' above a description label on the right. Title, Description and Checked pass straight through to
' the child controls. Hovering the panel or any child sets a highlight background. Clicks on any
' child go through the panel's OnClick, which checks the radio button and then raises Click.
Imports System.ComponentModel, System.ComponentModel.Design, System.Drawing.Design

Namespace DalbeTra.Api.Gui

	Public Class MultiLabelButton
		Inherits TableLayoutPanel

		Private WithEvents _Button As RadioButton
		Private WithEvents _Title As Label
		Private WithEvents _Description As Label

		Sub New()
			Me.AutoSize = True

			_Button = New RadioButton() With {.Text = "", .Dock = DockStyle.Left, .AutoSize = True}
			Me.Controls.Add(_Button)
			Me.SetCellPosition(_Button, New TableLayoutPanelCellPosition(0, 0))
			' Spanning both rows keeps the button beside the title and the description together.
			Me.SetRowSpan(_Button, 2)

			_Title = New Label() With {.Text = "Title", .Font = New Drawing.Font(Me.Font.FontFamily, 12), _
									   .ForeColor = Color.Teal, .AutoSize = True, .TextAlign = ContentAlignment.MiddleLeft}
			Me.Controls.Add(_Title)
			Me.SetCellPosition(_Title, New TableLayoutPanelCellPosition(1, 0))

			_Description = New Label() With {.Text = "Description", .ForeColor = SystemColors.ControlDarkDark, .AutoSize = True, _
											 .TextAlign = ContentAlignment.MiddleLeft}
			Me.Controls.Add(_Description)
			Me.SetCellPosition(_Description, New TableLayoutPanelCellPosition(1, 1))

		End Sub


		Property Title() As String
			Get
				Return _Title.Text
			End Get
			Set(ByVal Val As String)
				_Title.Text = Val
			End Set
		End Property

		''' <summary>
		''' Lets the designer's property grid edit the description as multiline text.
		''' </summary>
		<Editor(GetType(MultilineStringEditor), GetType(UITypeEditor))> _
		Property Description() As String
			Get
				Return _Description.Text
			End Get
			Set(ByVal Val As String)
				_Description.Text = Val
			End Set
		End Property

		Private Sub mybase_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseEnter, _Button.MouseEnter, _Title.MouseEnter, _Description.MouseEnter
			SetFocusState()
		End Sub
		Sub SetFocusState()
			Me.BackColor = SystemColors.InactiveBorder
		End Sub


		Private Sub mybase_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseLeave, _Button.MouseLeave, _Title.MouseLeave, _Description.MouseLeave
			ResetFocusState()
		End Sub
		Sub ResetFocusState()
			' MousePosition is in screen coordinates, so it is converted first. Moving from the
			' panel onto a child label raises the panel's MouseLeave while the pointer is still
			' inside, and this check keeps the highlight.
			If Not Me.ClientRectangle.Contains(Me.PointToClient(MousePosition)) Then
				' Nothing is Color.Empty, which restores the inherited background.
				Me.BackColor = Nothing
			End If
		End Sub


		Property [Checked]() As Boolean
			Get
				Return _Button.Checked
			End Get
			Set(ByVal Value As Boolean)
				_Button.Checked = Value
			End Set
		End Property

		Private Sub Clicks(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Button.Click, _Title.Click, _Description.Click
			OnClick(e)
		End Sub
		Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
			' Checking before the base call means Click handlers already see Checked as True.
			_Button.Checked = True
			MyBase.OnClick(e)
		End Sub


	End Class

End Namespace
