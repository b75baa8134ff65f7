Namespace DalbeTra.Api.Gui
''' <summary>
''' A titled part of the board editing panel, holding editing controls and sub-sections. With
''' ToggleMode.Expander its header folds it; with ToggleMode.CheckBox its header is a check box,
''' and the controls are enabled only while it is ticked. Toggled is that state.
''' </summary>
Public Class BoardEditingSection
    Inherits TableLayoutPanel

    Private ReadOnly _Mode As ToggleMode
    Private ReadOnly _Header As Control
    Private ReadOnly _Content As New TableLayoutPanel With {.AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .Dock = DockStyle.Fill, .ColumnCount = 1, .Margin = New Padding(0)}
    Private _Toggled As Boolean = True

    Public Sub New(title As String, Optional mode As ToggleMode = ToggleMode.None)
        _Mode = mode
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        Dock = DockStyle.Top
        ColumnCount = 1
        ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(SizeType.Percent, 100))
        _Content.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(SizeType.Percent, 100))
        If mode = ToggleMode.CheckBox Then
            Dim cbx As New CheckBox With {.Text = title, .AutoSize = True, .Checked = True}
            AddHandler cbx.CheckedChanged, Sub(s, e) Toggled = cbx.Checked
            _Header = cbx
        Else
            Dim lbl As New Label With {.Text = title, .AutoSize = True}
            If mode = ToggleMode.Expander Then
                lbl.Cursor = Cursors.Hand
                AddHandler lbl.Click, Sub(s, e) Toggled = Not Toggled
            End If
            _Header = lbl
        End If
        _Header.Margin = New Padding(0, 6, 0, 3)
        Controls.Add(_Header, 0, 0)
        Controls.Add(_Content, 0, 1)
    End Sub

    Public ReadOnly Property Title As String
        Get
            Return _Header.Text
        End Get
    End Property

    Public Event IsToggledOnChanged(sender As Object, e As EventArgs)

    Public Property Toggled As Boolean
        Get
            Return _Toggled
        End Get
        Set(value As Boolean)
            If _Toggled = value Then Return
            _Toggled = value
            If _Mode = ToggleMode.CheckBox Then
                CType(_Header, CheckBox).Checked = value
                For Each c As Control In _Content.Controls
                    If Not TypeOf c Is BoardEditingSection Then c.Enabled = value
                Next
            ElseIf _Mode = ToggleMode.Expander Then
                _Content.Visible = value
            End If
            RaiseEvent IsToggledOnChanged(Me, EventArgs.Empty)
        End Set
    End Property

    Public Function AddSubSection(title As String, Optional mode As ToggleMode = ToggleMode.None) As BoardEditingSection
        Dim section As New BoardEditingSection(title, mode)
        AddControl(section)
        Return section
    End Function

    Public Function AddControl(control As Control) As BoardEditingSection
        control.Dock = DockStyle.Fill
        _Content.Controls.Add(control, 0, _Content.Controls.Count)
        Return Me
    End Function

    ''' <summary>
    ''' Gives the headers of this section and of its sub-sections the styles of their levels, the
    ''' first style to this section.
    ''' </summary>
    Public Sub ApplyStyles(styles As IList(Of EditingSectionStyle), Optional level As Integer = 0)
        If level >= styles.Count Then Return
        Dim style = styles(level)
        If style.HeaderFont IsNot Nothing Then _Header.Font = style.HeaderFont
        If Not style.HeaderForeColor.IsEmpty Then _Header.ForeColor = style.HeaderForeColor
        _Content.Padding = New Padding(style.SectionsIndent, 0, 0, 0)
        For Each section In _Content.Controls.OfType(Of BoardEditingSection)()
            section.ApplyStyles(styles, level + 1)
        Next
    End Sub

End Class
End Namespace
