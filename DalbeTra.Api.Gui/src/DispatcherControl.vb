' Declares the private state of a Windows Forms user control: a sequence editor with its editing
' form, a fixed default grid row height, row-filter builders keyed by Guid with one active
' builder, header-filter and menu bookkeeping, search and selection flags, and the status texts
' and flags for checking and downloading updates. It holds no logic of its own, only fields and
' constants.
Imports DalbeTra.Api.Data
Imports DalbeTra.Api.Gui.Formatting
Imports DalbeTra.Api
Imports System.Drawing.Printing
Imports DalbeTra.Api.Data.Rules
Imports DalbeTra.Api.Tools.Export
Imports DalbeTra.Api.Tools.Logging

Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(False)> _
Partial Public Class DispatcherControl
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Editing Sequence Temporary SWE"
    Private _EditingSequence As SequenceEditor
    Private _SequenceEditingForm As EditSequenceUF
#End Region

#Region "Grid Look"
    Private Const GRID_ROWS_DEFAULT_HEIGHT As Integer = 30

#End Region

#Region "Grid Data"


    Private _HyperlinkColumnsIndexes As List(Of Integer)
#Region "Row Filters"
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to this builder's events, and assigning another builder
    ''' to the field moves those handlers to it.
    ''' </summary>
    Dim WithEvents _ActiveRowFilterBuilder As RowFilterBuilder
    ''' <summary>
    ''' A dictionary keyed by Guid holds at most one builder for each key.
    ''' </summary>
    Private RowFilterBuilders As Dictionary(Of Guid, RowFilterBuilder)
    Private _HeaderFilteringColumn As String


    Private _ColumnValues() As String
    Private _HeaderMenuClickedItem As ToolStripItem
#End Region
#End Region

    Private _QuickSearchVisible As Boolean
    Private _AutoSearch As Boolean
    Private _IsSyncingSelections As Boolean
    Private _IsViewFiltering As Boolean

#Region "Menu Items"
    Private _CancelRecentMenuClosing As Boolean
    Private _ClickedRecentFile As String
#End Region


#Region "Updates"
    Private Const BTN_TXT_UPTODATE As String = "You are up to date"
    Private Const BTN_TXT_CHECKING_VERSION As String = "Checking for Updates..."
    ''' <summary>
    ''' The {0} slot here and in the other version texts is a composite-format placeholder, so these
    ''' texts need a value supplied when formatted.
    ''' </summary>
    Private Const BTN_TXT_NEWVERSION As String = "Version {0} Is Now Available!"
    Private Const BTN_TXT_CHECK_FAILED As String = "Oops, Update Check Failed."
    Private Const BTN_TXT_DOWNLOADING As String = "Downloading Version {0}, the Latest And Bestest..."
    Private Const BTN_TXT_UPDATE_READY As String = "Version {0} Is Ready for Install!"
    Private Const BTN_TXT_DOWNLOAD_FAILED As String = "Oops, Download Failed."

    Private _PendingInstall As Boolean
    Private _IsManualVersionCheck As Boolean
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to the version object's events.
    ''' </summary>
    Private WithEvents _VersionInfo As VersionInfo

#End Region

Private _CancelCopyMenuClosing As Boolean

End Class
End Namespace
