' A user control that edits one StyledText object. BindStyle clears the old data bindings, copies
' each property into its control and then binds the control to the object; a null object leaves
' the controls unbound and resets them to defaults. SetControlVisibility decides whether the style
' toolstrip and text box are visible, from the show checkbox and the two Enable properties. When
' the control sits two levels inside a BoardEditingSection, the section's toggle and
' StyledText.Visible are kept in step in both directions. Alignment has no binding: the buttons
' write it, and the PropertyChanged handler reads it back.
Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
''' <summary>
''' Simple text editor for a <see cref="StyledText"/>, for use in board editing sections.
''' </summary>
Public Class StyledTextEditor : Inherits UserControl
    ''' <summary>
    ''' Set to True in the constructor, so the text box is shown unless a caller turns it off.
    ''' </summary>
    Private _EnableTextOption As Boolean

    Sub New()
        _EnableTextOption = True


        InitializeComponent()
        StyleTS.ApplyDalbeTraStyle
    End Sub

    Sub New(Style As StyledText)
        ' Runs the parameterless constructor first, so the designer controls exist before
        ' BindStyle uses them.
        Me.New
        BindStyle(Style)
    End Sub

    ''' <summary>
    ''' Declared WithEvents so OnAlignmentChanged gets this object's PropertyChanged; assigning a
    ''' new object moves the subscription to it.
    ''' </summary>
    Private WithEvents _StyledText As StyledText

    Sub BindStyle(StyledText As StyledText)
        _StyledText = StyledText

        ' Unbind all controls
        ShowCbx.DataBindings.Clear
        FontSizeNud.NumericUpDownControl.DataBindings.Clear
        ForeColorBtn.DataBindings.Clear
        BackColorBtn.DataBindings.Clear
        BoldBtn.DataBindings.Clear
        ItalicBtn.DataBindings.Clear
        TextTB.DataBindings.Clear

        ' With no object, the controls stay unbound, so edits made now reach nothing.
        If _StyledText Is Nothing Then
            ResetState
            Return
        End If

        ' Each control gets the current value before it is bound, and this pattern repeats for
        ' every property below.
        ShowCbx.Checked = _StyledText.Visible
        GuiUtils.Bind(ShowCbx, "Checked", _StyledText, "Visible")
        ' Makes the section's toggle match the object; ParentSection_Toggled then writes back the
        ' same value.
        If _ParentSection IsNot Nothing Then _ParentSection.Toggled = _StyledText.Visible

        FontSizeNud.NumericUpDownControl.Value = _StyledText.Height
        GuiUtils.Bind(FontSizeNud.NumericUpDownControl, "Value", _StyledText, "Height")

        ForeColorBtn.Color = _StyledText.ForeColor
        GuiUtils.Bind(ForeColorBtn, "Color", _StyledText, "ForeColor")
        BackColorBtn.Color = _StyledText.BackColor
        GuiUtils.Bind(BackColorBtn, "Color", _StyledText, "BackColor")

        BoldBtn.Checked = _StyledText.Bold
        GuiUtils.Bind(BoldBtn, "Checked", _StyledText, "Bold")
        ItalicBtn.Checked = _StyledText.Italic
        GuiUtils.Bind(ItalicBtn, "Checked", _StyledText, "Italic")

        TextTB.Text = StyledText.Text
        GuiUtils.Bind(TextTB, "Text", _StyledText, "Text")

        ' Alignment is not bound, so the three buttons are set by hand from the object's value.
        GetAlignment()
    End Sub

    Private Sub ResetState
        ShowCbx.Checked = False
        FontSizeNud.NumericUpDownControl.Value = 14
        ForeColorBtn.Color = Color.Black
        BackColorBtn.Color = Color.White
        BoldBtn.Checked = False
        ItalicBtn.Checked = False
        TextTB.Text = ""
        AlignLeftBtn.Checked = True
        AlignCenterBtn.Checked = False
        AlignRightBtn.Checked = False
    End Sub

    ''' <summary>
    ''' Enables the control used to toggle the control visible when binded members in <see cref="BindStyle"/>'s <see cref="StyledText"/>'s <see cref="StyledText.Visible"/> property.
    ''' </summary>
    Public Property EnableShowOption As Boolean
        Get
            ' Control.Visible reads False whenever this control or any parent is hidden, not only
            ' when the option is off. SetControlVisibility relies on this getter.
            Return ShowCbx.Visible
        End Get
        Set(value As Boolean)
            ShowCbx.Visible = value
            SetControlVisibility()
        End Set
    End Property

    ''' <summary>
    ''' Enables the text editing control.
    ''' </summary>
    Public Property EnableTextOption As Boolean
        Get
            Return _EnableTextOption
        End Get
        Set(value As Boolean)
            _EnableTextOption = value
            SetControlVisibility()
        End Set
    End Property

    ''' <summary>
    ''' Also handles VisibleChanged, so switching the option or a parent's visibility triggers a new
    ''' calculation.
    ''' </summary>
    Private Sub ShowCbx_CheckedChanged(sender As Object, e As EventArgs) Handles ShowCbx.CheckedChanged, ShowCbx.VisibleChanged
        SetControlVisibility()
    End Sub

    Private Sub SetControlVisibility()
        ' Example: with the option on and the box unchecked, both the toolstrip and the text box
        ' are hidden. With the option off, both are shown, but the text box also needs
        ' EnableTextOption.
        StyleTS.Visible = Not EnableShowOption OrElse ShowCbx.Checked
        TextTB.Visible = (ShowCbx.Checked OrElse Not EnableShowOption) AndAlso EnableTextOption

        ' Ensures control are visible and of right size when parent visiblity toggles
        TextTB.BringToFront
    End Sub

    Private _ParentSection As BoardEditingSection
    
    ''' <summary>
    ''' Detaches from the previous section before checking the new parent, so a moved control never
    ''' follows two sections.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(e As EventArgs)
        MyBase.OnParentChanged(e)

        If _ParentSection IsNot Nothing Then
            RemoveHandler _ParentSection.IsToggledOnChanged, AddressOf ParentSection_Toggled
        End If

        ' The parent section must be the parent's container.
        If TypeOf Parent?.Parent Is BoardEditingSection Then
            _ParentSection = Parent.Parent
            ' The section's toggle starts from the bound object's visibility.
            If _StyledText IsNot Nothing Then _ParentSection.Toggled = _StyledText.Visible
            AddHandler _ParentSection.IsToggledOnChanged, AddressOf ParentSection_Toggled
            Return
        End If

        _ParentSection = Nothing
    End Sub

    Private Sub ParentSection_Toggled(sender As Object, e As EventArgs)
        ' A toggle event with no section or no object does nothing.
        If _ParentSection Is Nothing OrElse _StyledText Is Nothing Then Return

        _StyledText.Visible = _ParentSection.Toggled
    End Sub

    Protected Overrides Sub OnSizeChanged(e As EventArgs)
        MyBase.OnSizeChanged(e)
        SyncHeight
    End Sub

    Private Sub SizeChangedHandler(sender As Object, e As EventArgs) Handles TextTB.TextChanged
        SyncHeight
    End Sub

    ''' <summary>
    ''' Measures the wrapped text at the inner width and adds 6 px. Empty text is measured as a
    ''' space, so the box keeps one line of height instead of none.
    ''' </summary>
    Private Sub SyncHeight
        Dim Text = TextTB.Text
        If String.IsNullOrEmpty(Text) Then Text = " "
        TextTB.Height = TextRenderer.MeasureText(Text, Font, New Size((Width - Padding.Horizontal), Integer.MaxValue), TextFormatFlags.WordBreak).Height + 6

        ' Makes the control end at the text box's bottom; for example, Height 100 and Bottom 80
        ' give 80. Changing Height calls OnSizeChanged again, but the width stays the same, so the
        ' second pass gives the same size.
        Height += TextTB.Bottom - Height
    End Sub

    Private Sub OnAlignmentChanged(sender As Object, e As PropertyChangedEventArgs) Handles _StyledText.PropertyChanged
        If e.PropertyName = "Alignment" Then GetAlignment()
    End Sub

    Private Sub GetAlignment
        If _StyledText Is Nothing Then Return

        Select Case _StyledText.Alignment
            Case HorizontalAlignment.Left
                AlignLeftBtn.Checked = True
                AlignCenterBtn.Checked = False
                AlignRightBtn.Checked = False
            Case HorizontalAlignment.Center
                AlignLeftBtn.Checked = False
                AlignCenterBtn.Checked = True
                AlignRightBtn.Checked = False
            Case HorizontalAlignment.Right
                AlignLeftBtn.Checked = False
                AlignCenterBtn.Checked = False
                AlignRightBtn.Checked = True
            ' An enum value outside the three named ones leaves all the buttons unchecked.
            Case Else
                AlignLeftBtn.Checked = False
                AlignCenterBtn.Checked = False
                AlignRightBtn.Checked = False
        End Select
    End Sub

    Private Sub AlignLeftBtn_Click(sender As Object, e As EventArgs) Handles AlignLeftBtn.Click
        SetAlignment(HorizontalAlignment.Left)
    End Sub

    Private Sub AlignCenterBtn_Click(sender As Object, e As EventArgs) Handles AlignCenterBtn.Click
        SetAlignment(HorizontalAlignment.Center)
    End Sub

    Private Sub AlignRightBtn_Click(sender As Object, e As EventArgs) Handles AlignRightBtn.Click
        SetAlignment(HorizontalAlignment.Right)
    End Sub

    ''' <summary>
    ''' The buttons are not set here; they change through OnAlignmentChanged when StyledText raises
    ''' PropertyChanged for Alignment.
    ''' </summary>
    Private Sub SetAlignment(Alignment As HorizontalAlignment)
        If _StyledText Is Nothing Then Return

        _StyledText.Alignment = Alignment
    End Sub

    Protected Overrides Sub OnBackColorChanged(e As EventArgs)
        MyBase.OnBackColorChanged(e)

        ' Keeps the toolstrip's background the same as the control's.
        StyleTS.BackColor = BackColor
    End Sub
End Class
End Namespace
