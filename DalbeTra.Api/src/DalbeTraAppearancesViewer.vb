' Abstract viewer layer that adds appearance control (hiding, colorizing, color filtering) on top
' of matching and selection. Subclasses do the actual hide, colorize and filter work. This class
' keeps CanChangeSelectionAppearance in step with both the selection and CanChangeAppearances. It
' raises ColorFilterApplied after a filter is applied, and hides unselected items again after a
' match selection while isolating is on. The extension module tests for this viewer type and casts
' to it.
Namespace DalbeTra.Api
Public MustInherit Class DalbeTraAppearancesViewer
    Inherits DalbeTraMatchViewer

    Private _CanChangeAppearances As Boolean
    Private _CanChangeSelectionAppearance As Boolean

    Public MustOverride Sub HideUnselected(ResetAppearanceOfVisible As Boolean)
    Public MustOverride Sub UnhideAll()
    Public MustOverride Sub ColorizeUnselected(Color As Color)
    Public MustOverride Sub UncolorizeAll()
    Protected MustOverride Sub ApplyFilter(Filter As ColorFilter, SelectedOnly As Boolean)

    Public ReadOnly Property CanChangeAppearances As Boolean
        Get
            Return _CanChangeAppearances
        End Get
    End Property
    ''' <summary>
    ''' When SetUnlockedProperty reports a change, CanChangeSelectionAppearance is recomputed so it
    ''' does not lag behind.
    ''' </summary>
    Protected Sub SetCanChangeAppearances(value As Boolean)
        If Me.SetUnlockedProperty(_CanChangeAppearances, value, "CanChangeAppearances") Then _
            SetCanChangeSelectionAppearance()
    End Sub

    Public ReadOnly Property CanChangeSelectionAppearance As Boolean
        Get
            Return _CanChangeSelectionAppearance
        End Get
    End Property
    Private Sub SetCanChangeSelectionAppearance()
        ' True only while there is a selection and appearances may change; with
        ' CanChangeAppearances True and SelectionCount 0 it stays False.
        Me.SetUnlockedProperty(_CanChangeSelectionAppearance, Me.HasSelection AndAlso CanChangeAppearances, "CanChangeSelectionAppearance")
    End Sub

    Protected Overrides Sub OnSelectionChanged(e As ViewerSelectionChangedEventArgs)
        MyBase.OnSelectionChanged(e)
        SetCanChangeSelectionAppearance()
    End Sub


    Public Sub ApplyColorFilter(Filter As ColorFilter, SelectedOnly As Boolean)
        ApplyFilter(Filter, SelectedOnly)
        ' Raised after ApplyFilter returns, so handlers see the filter already in effect.
        OnColorFilterApplied(New ColorFilterAppliedEventArgs(Filter, SelectedOnly))
    End Sub

    Public Event ColorFilterApplied(sender As Object, e As ColorFilterAppliedEventArgs)
    Protected Sub OnColorFilterApplied(e As ColorFilterAppliedEventArgs)
        RaiseEvent ColorFilterApplied(Me, e)
    End Sub

    Public Property IsIsolatingActive As Boolean = False


    Protected Overrides Sub OnMatchSelected()
        MyBase.OnMatchSelected()
        ' Passing False keeps the current appearance of the items that stay visible.
        If IsIsolatingActive AndAlso Me.SelectionCount > 0 Then HideUnselected(False)
    End Sub

End Class

Public Module AppearancesViewerExtensions

    <System.Runtime.CompilerServices.Extension>
    Public Function IsAppearancesViewer(viewer As DalbeTraViewer) As Boolean
        Return viewer IsNot Nothing AndAlso TypeOf viewer Is DalbeTraAppearancesViewer
    End Function

    <System.Runtime.CompilerServices.Extension>
    Public Function AsAppearancesViewer(viewer As DalbeTraViewer) As DalbeTraAppearancesViewer
        ' DirectCast throws for a viewer of another type, so check with IsAppearancesViewer first.
        Return DirectCast(viewer, DalbeTraAppearancesViewer)
    End Function

End Module

End Namespace
