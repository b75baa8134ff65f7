' Declares the DispatcherControl partial class as a Windows Forms user control, plus public enums
' for filter origin and row-group visibility.
Imports DalbeTra.Api.Gui.DispatcherControl
Imports System.Data.DataTableExtensions
Imports DalbeTra.Api.Gui.Extensions
Imports DalbeTra.Api.Gui.DalbeTraApiHelpers
Imports IxleRel.Api

Namespace DalbeTra.Api.Gui

    Partial Public Class DispatcherControl
        Inherits System.Windows.Forms.UserControl

    End Class

#Region "Public enums"

    Public Enum FilterSource
        None = 0
        Search = 1
        ColumnValues = 2
        ColumnCondition = 4
        Viewer = 5
    End Enum

    ''' <summary>
    ''' Members get implicit values 0, 1 and 2 in declaration order, so reordering them changes
    ''' their numbers.
    ''' </summary>
    Public Enum RowGroupVisibility
        Always
        Selected
        Never
    End Enum

#End Region

End Namespace
