' Implementers supply a sequence of BoardEditingSection items through GetEditingSections.
Imports DalbeTra.Api.Structure

Namespace DalbeTra.Api.Gui
Public Interface IElementConfigurable
    Function GetEditingSections() As IEnumerable(Of BoardEditingSection)
End Interface
End Namespace
