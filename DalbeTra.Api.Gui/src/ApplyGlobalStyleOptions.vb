Namespace DalbeTra.Api.Gui
''' <summary>
''' Chooses which parts of the default panel style are applied. Every flag starts True, so callers
''' turn off only what they handle themselves. Style and visibility are separate flags, so fonts can
''' be applied while visibility is left alone, or the other way round.
''' </summary>
Public Class ApplyGlobalStyleOptions

    Public Sub New()
        ApplyPanelStyle = True
        ApplyTitleStyle = True
        ApplyTitleVisibility = True
        ApplySubTitleStyle = True
        ApplySubTitleVisibility = True
        ApplyInformationStyle = True
        ApplyInformationVisibility = True
    End Sub

    ''' <summary>
    ''' Apply Panel settings as the default borders, margin, padding, color... Ordinarily true.
    ''' </summary>
    Public Property ApplyPanelStyle As Boolean
    ''' <summary>
    ''' Apply Title Font and Color
    ''' </summary>
    Public Property ApplyTitleStyle As Boolean
    ''' <summary>
    ''' Shows or hide the title based on ItemTitleDefaultVisibility (default is true)
    ''' </summary>
    Public Property ApplyTitleVisibility As Boolean
    ''' <summary>
    ''' Apply Sub Title Font and Color
    ''' </summary>
    Public Property ApplySubTitleStyle As Boolean
    ''' <summary>
    ''' Shows or hide the subtitle based on ItemSubTitleDefaultVisibility (default is true)
    ''' </summary>
    Public Property ApplySubTitleVisibility As Boolean
    ''' <summary>
    ''' Apply information label Font and Color
    ''' </summary>
    Public Property ApplyInformationStyle As Boolean
    ''' <summary>
    ''' Shows or hide the information label based on TextDefaultVisibility (default is true)
    ''' </summary>
    Public Property ApplyInformationVisibility As Boolean
End Class
End Namespace
