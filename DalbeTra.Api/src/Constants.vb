' Holds application-wide text constants: the product name for titles and folders, the project and
' component file extensions with matching file-dialog filters, provider and tooltip text, and a
' newline helper.
Imports System.Windows.Forms

Namespace DalbeTra.Api
Public Module Constants
    Public Const nl As String = ControlChars.NewLine

    ''' <summary>
    ''' Appends nl cnt times, so the default gives two line breaks and a cnt of zero or less gives
    ''' an empty string.
    ''' </summary>
    Public Function mnl(Optional ByVal cnt As Integer = 2) As String
        Dim s As String = ""
        For i As Integer = 1 To cnt
            s = s & Constants.nl
        Next
        Return s
    End Function

    Public Const APP_NAME As String = "DalbeTra"
    Public Const APP_FOLDER_NAME As String = "DalbeTra"
    Public Const MSG_TITLE As String = "DalbeTra"
    Public Const MSG_TITLE_ERROR As String = "DalbeTra Exception"

    Public Const EXT_PROJECT As String = ".bsxp"
    Public Const EXT_COMPONENT As String = ".bsxc"

    ''' <summary>
    ''' Each filter is description|pattern pairs separated by bars, the pattern matching EXT_PROJECT
    ''' or EXT_COMPONENT above.
    ''' </summary>
    Public Const FILE_FILTER_PROJECT As String = "Project Files|*.bsxp|All Files|*.*"
    Public Const FILE_FILTER_COMPONENT As String = "Component Files|*.bsxc|All Files|*.*"

    'EPB-GUI
    Public Const DALBETRA_INFO_PROVIDER As String = "Sample Data Works"
    Public Const DALBETRA_INFO_PROVIDER_SHORT As String = "SDWK"

    Public Const UI_TOOL_TIP As String = "Read-Write Connections to Remote Data Sources"
    Public Const UI_TOOL_TIP_EXTENDED As String = "Provides bidirectional connectivity to centralized databases including SQL Servers and P6 web Services. " & _
                                        "Use the interface to bind the 3D to the data, and get selection interactions, filtering, color coding, " & _
                                        "heat mapping and transfer data between the data source and the viewer."
End Module
End Namespace
