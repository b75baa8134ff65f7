Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
''' <summary>
''' The side panel of a board in edit mode: the board's appearance, and for the selected panel,
''' the editing sections of its element, its titles and its interactions.
''' </summary>
Public Class BoardEditingPanel
    Inherits Panel

    Private _Board As SensBoard
    Private _Panel As CanvasPanel

    ''' <summary>
    ''' The header styles by level: the first for the top sections, the next for their
    ''' sub-sections, and so on.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    Public ReadOnly Property SectionStyles As New List(Of EditingSectionStyle)

    Public Event ApplyGlobalElementStyle(sender As Object, e As ApplyGlobalElementStyleEventArgs)

    Public Sub BindBoard(board As SensBoard)
        _Board = board
        _Panel = Nothing
        RebuildSections()
    End Sub

    Public Sub BindPanel(panel As CanvasPanel)
        _Panel = panel
        RebuildSections()
    End Sub

    Private Sub RebuildSections()
        SuspendLayout()
        Try
            Controls.Clear(True)
            If _Board Is Nothing Then Return
            Dim sections As New List(Of BoardEditingSection)

            Dim element = _Panel?.Element
            If element IsNot Nothing Then
                Dim elementSection As New BoardEditingSection("Element")
                If element.IsElementConfigurable Then
                    For Each section In element.AsElementConfigurable.GetEditingSections()
                        elementSection.AddControl(section)
                    Next
                End If
                elementSection.AddSubSection("Title", ToggleMode.CheckBox).AddControl(New StyledTextEditor(element.TitleStyle) With {.EnableShowOption = False})
                elementSection.AddSubSection("Sub Title", ToggleMode.CheckBox).AddControl(New StyledTextEditor(element.SubTitleStyle) With {.EnableShowOption = False})
                elementSection.AddSubSection("Information", ToggleMode.CheckBox).AddControl(New StyledTextEditor(element.InformationStyle) With {.EnableShowOption = False})
                Dim interactions As New ElementInteractionsEditor()
                interactions.BindElement(element)
                elementSection.AddSubSection("Interactions", ToggleMode.Expander).AddControl(interactions)
                Dim applyLlbl As New LinkLabel With {.Text = "Apply this style to all the elements of the board", .AutoSize = True}
                AddHandler applyLlbl.LinkClicked, Sub(s, e) RaiseEvent ApplyGlobalElementStyle(Me, New ApplyGlobalElementStyleEventArgs(element))
                elementSection.AddControl(applyLlbl)
                sections.Add(elementSection)
            End If

            Dim appearance As New BoardAppearanceEditor()
            appearance.BindBoard(_Board)
            sections.Add(New BoardEditingSection("Board").AddControl(appearance))

            ' Docked at the top, the last section added comes first.
            For Each section In Enumerable.Reverse(sections)
                section.ApplyStyles(SectionStyles)
                Controls.Add(section)
            Next
        Finally
            ResumeLayout()
        End Try
    End Sub

End Class
End Namespace
