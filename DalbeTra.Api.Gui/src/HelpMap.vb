' Builds online help addresses and opens them from the user interface. One versioned root address
' is joined to page names, and sometimes to section anchors, that are declared below as constants.
' HelpMe shows a wait cursor on the calling control and opens either the default manual page or
' the page for a topic through Help.ShowHelp. It then restores the cursor. Topic constants hold
' only the page part, so callers pass them to HelpMe, which adds the root through TopicUrl.
Namespace DalbeTra.Api.Gui
Public Module HelpMap

#Region "General"

    ''' <summary>
    ''' The parent's cursor is read before the Try, so parent must not be Nothing. Failures inside
    ''' ShowHelp are caught and reported to the user rather than raised to the caller.
    ''' </summary>
    Public Sub HelpMe(parent As Control, Optional topic As String = "")
        ' Saved so the Finally block can put back whatever cursor the control had, even if it was
        ' not the default.
        Dim oldCursor As Cursor = parent.Cursor
        Try
            parent.Cursor = Cursors.WaitCursor
            ' Both Nothing and an empty string count as no topic and open the manual's start page.
            If String.IsNullOrEmpty(topic) Then
                Help.ShowHelp(parent, HLP_DEFAULT)
            Else
                ' For example, HLP_TRIGGERS becomes the versioned root followed by
                ' "Triggers.html".
                Help.ShowHelp(parent, TopicUrl(topic))
            End If
        Catch ex As Exception
            ' Any exception from building or opening the address ends here, and its message is
            ' shown in a warning box.
            MessageBox.Show("No help will come to you: " & ex.Message, "You are on your own", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' Runs after both success and failure, so the wait cursor never stays on the control.
            parent.Cursor = oldCursor
        End Try
    End Sub

#End Region

#Region "Resources"

    ' all versions
    Public Const HLP_SERVER As String = "https://help.example/Help/"
    ''' <summary>
    ''' Every address built here derives from this value, so changing the version segment moves all
    ''' help pages together.
    ''' </summary>
    Public Const HLP_ROOT_VERSION As String = HLP_SERVER & "3.5/"
    Public Const HLP_EXT As String = ".html"

    ''' <summary>
    ''' Already a full address with root and extension, so HelpMe passes it straight to ShowHelp and
    ''' it must not go through TopicUrl.
    ''' </summary>
    Public Const HLP_DEFAULT As String = HLP_ROOT_VERSION & "DalbeTra User Manual" & HLP_EXT
    ''' <summary>
    ''' Only prefixes the versioned root and does not add HLP_EXT, so the topic must already carry
    ''' its extension and any anchor. For example, HLP_CONFIG_SOURCE yields the root plus
    ''' "ConnecttoData.html#ConfiguringtheSource".
    ''' </summary>
    Public Function TopicUrl(Topic As String)
        Return (HLP_ROOT_VERSION & Topic)
    End Function

#End Region

#Region "Mapping"

    ''' <summary>
    ''' Topic constants are page names relative to the versioned root, including the extension,
    ''' ready for HelpMe.
    ''' </summary>
    Public Const HLP_IDMATCH As String = "Couplingthe3DwiththeData.html"
    Public Const HLP_TRIGGERS As String = "Triggers.html"

    Public Const HLP_GRID_CONTEXT_MENUS As String = "GridContextMenus.html"
    Public Const HLP_SEARCH_AND_FILTER As String = "SearchandFilter.html"

    Public Const HLP_CALENDAR As String = "SettinguptheCalendar.html"

    Public Const HLP_LICENSE As String = "Licensing.html"
    Public Const HLP_OPTIONS As String = "Options.html"

#Region "Configuration"

    Public Const HLP_CONFIG_TREE As String = "SourcesManagerTree.html"
    Public Const HLP_CONFIG_PROJECT As String = "CreateaProject.html"
    Public Const HLP_CONFIG_SOURCE_PROVIDER As String = "ConnecttoData.html"
    ''' <summary>
    ''' Anchor constants append a section to their page constant, so renaming the page updates every
    ''' section that points into it.
    ''' </summary>
    Public Const HLP_CONFIG_SOURCE As String = HLP_CONFIG_SOURCE_PROVIDER & "#ConfiguringtheSource"
    Public Const HLP_AUTHENTICATION As String = "AuthenticationandSecurity.html"

#Region "Views"

    Public Const HLP_CONFIG_VIEW As String = "Views.html"
    Public Const HLP_CALCULATED_COLUMN As String = HLP_CONFIG_VIEW & "#ConfiguringCalculatedColumns"

    Public Const HLP_CONFIG_PIVOT As String = "DataPivot.html"
    Public Const HLP_CONFIG_PIVOT_AGGREGATION As String = HLP_CONFIG_PIVOT & "#ConfiguringaPivot"

    Public Const HLP_CONFIG_LAYOUT As String = "Layouts.html"
    ''' <summary>
    ''' Holds the same page as HLP_CONFIG_FORMATTING, so both names open the same help page.
    ''' </summary>
    Public Const HLP_CONFIG_LAYOUT_FORMAT As String = "Formatting.html"
    Public Const HLP_CONFIG_LAYOUT_AUTOSIZE As String = HLP_CONFIG_LAYOUT & "#AutoSize"

    Public Const HLP_CONFIG_FORMATTING As String = "Formatting.html"

    Public Const HLP_CONFIG_BOARD As String = "MashupinBoards.html"
    Public Const HLP_CONFIG_BOARD_ELT_HTML As String = "HtmlTextElement.html"

#End Region

#Region "Sources"

    'p6 ws
    Public Const HLP_CONFIG_SOURCE_P6WS As String = "PrimaveraP6WebServices.html"
    Public Const HLP_CONFIG_SOURCE_P6WS_PROJECTFILTER As String = "ProjectFilters.html"
    Public Const HLP_CONFIG_VIEW_P6WS As String = HLP_CONFIG_SOURCE_P6WS & "#ConfiguringtheP6Views"

    'sql server
    Public Const HLP_CONFIG_SOURCE_MSSQL As String = "MicrosoftSQLServer.html"
    Public Const HLP_CONFIG_VIEW_MSSQL As String = HLP_CONFIG_SOURCE_MSSQL & "#ConfiguringTheSQLViews"
    ''' <summary>
    ''' Each of these points to a different section of the one SQL Server page.
    ''' </summary>
    Public Const HLP_CONFIG_VIEW_MSSQL_ACTION As String = HLP_CONFIG_SOURCE_MSSQL & "#CreateDeleteAndOtherAdvancedOperations"
    Public Const HLP_CONFIG_VIEW_MSSQL_NOTIFICATIONS As String = HLP_CONFIG_SOURCE_MSSQL & "#ActivateNotifications"
    'sql servers manager
    Public Const HLP_CONFIG_VIEW_MSSQL_OBJ_BROWSER As String = "SQLConfigurationAssistant.html"
    ''' <summary>
    ''' The three assistant sections share the page held in HLP_CONFIG_VIEW_MSSQL_OBJ_BROWSER, and
    ''' each adds its own anchor.
    ''' </summary>
    Public Const HLP_CONFIG_VIEW_MSSQL_OB_QUERY As String = HLP_CONFIG_VIEW_MSSQL_OBJ_BROWSER & "#AssistantfortheReadQuery"
    Public Const HLP_CONFIG_VIEW_MSSQL_OB_EDIT As String = HLP_CONFIG_VIEW_MSSQL_OBJ_BROWSER & "#AssistantfortheWritingPermissions"
    Public Const HLP_CONFIG_VIEW_MSSQL_OB_ACTIONS As String = HLP_CONFIG_VIEW_MSSQL_OBJ_BROWSER & "#AssistantfortheStandardStatements"

    'npoi xl
    Public Const HLP_CONFIG_SOURCE_XLNPOI As String = "NPOIConnection.html"
    Public Const HLP_CONFIG_VIEW_XLNPOI As String = HLP_CONFIG_SOURCE_XLNPOI & "#ConfiguringtheExcelNPOIViews"
    Public Const HLP_CONFIG_SOURCE_XLOLEDB As String = "OleDBConnection.html"

    'others
    Public Const HLP_CONFIG_SOURCE_MYSQL As String = "MySQL.html"
    Public Const HLP_CONFIG_SOURCE_OLEDB As String = "OleDB.html"
    Public Const HLP_CONFIG_SOURCE_POSGRE As String = "PosgreSQL.html"
    Public Const HLP_CONFIG_SOURCE_BIMWATCHER As String = "BIMWatcher.html"
    Public Const HLP_CONFIG_SOURCE_SHAREPOINTLIST As String = "SharePointList.html"
    Public Const HLP_CONFIG_SOURCE_SITESENSE As String = "SiteSenseWebAPI.html"
    Public Const HLP_CONFIG_SOURCE_RALLEREX_INVENTORY_MON As String = "RALLEREXInventoryMonitor.html"
    Public Const HLP_CONFIG_SOURCE_TEXT_FILES As String = "TextFiles.html"

#End Region

#End Region

#Region "Editing"

    Public Const HLP_EDIT_PROPERTIES As String = "DataEditing.html"
    Public Const HLP_EDIT_PROPERTIES_SEQUENCE As String = "EditingaSequence.html"

#End Region

#Region "ColourFilters"

    Public Const HLP_COLOUR_FILTER As String = "AddColourFilters.html"
    ''' <summary>
    ''' Opens the colour filter page at the section on applying a filter that already exists.
    ''' </summary>
    Public Const HLP_COLOUR_FILTER_QUICK_ACCESS As String = HLP_COLOUR_FILTER & "#HowToApplyAnExistingFilter"
    Public Const HLP_COLOUR_FILTER_KEY As String = "UsingandCustomisingtheKey.html"

    Public Const HLP_COLOUR_FILTER_SIMPLE As String = "CreatingaSimpleColourFilter.html"
    Public Const HLP_COLOUR_FILTER_GRADIENT As String = "CreatingaGradientorHeatMap.html"
    Public Const HLP_COLOUR_FILTER_MULTIMATCH As String = "ResolvingMultipleMatches.html"

#End Region

#Region "DataTransfer"

    Public Const HLP_SHARING_APPS As String = "SharingApps.html"

    Public Const HLP_ACTIONS As String = "Actions.html"

    Public Const HLP_TRANSFERS As String = "AddDataTransfers.html"
    Public Const HLP_TRANSFERS_CSV_IMPORT As String = "CsvDataImport.html"

    Public Const HLP_TRANSFERS_NW_TIMELINER As String = "DataTransfersinNavisworks.html"
    Public Const HLP_TRANSFERS_NW_TOTIMELINER_PROGRESS As String = "TimelinerProgressReport.html"
    Public Const HLP_TRANSFERS_NW_TOTIMELINER_QUANTITIES As String = "ToTimeliner.html"

    Public Const HLP_TRANSFERS_NW_TOPROPERTIES As String = "ToProperties.html"
    Public Const HLP_TRANSFERS_NW_FROMTIMELINER As String = "FromTimeliner.html"
    Public Const HLP_TRANSFERS_NW_FROMPROPERTIES As String = "FromProperties.html"

    Public Const HLP_TRANSFERS_NW_TOHYPERLINKS As String = "ToHyperlinks.html"

#End Region

#Region "CommandLine"

    Public Const HLP_CLI_GENERAL As String = "AutomatingTasks.html"
    Public Const HLP_CLI_GETTING_STARTED As String = "GettingstartedwithCommandLine.html"
    ''' <summary>
    ''' These three anchors split the getting-started page into its viewer, command and output
    ''' sections.
    ''' </summary>
    Public Const HLP_CLI_VIEWERS As String = HLP_CLI_GETTING_STARTED & "#ViewerSelection"
    Public Const HLP_CLI_COMMANDS As String = HLP_CLI_GETTING_STARTED & "#BuildingCommands"
    Public Const HLP_CLI_OUTPUT As String = HLP_CLI_GETTING_STARTED & "#RunnignTheOutput"

#End Region

#Region "Walkthrough"

    ''' <summary>
    ''' Walkthrough pages are plain page names with no anchors and go through TopicUrl like any
    ''' other topic.
    ''' </summary>
    Public Const HLP_CONFIG_SOURCE_OLEDB_WALKTHROUGH As String = "WalkthroughJoindatafrommultiples.html"
    Public Const HLP_101_WALKTHROUGH As String = "WalkthroughDalbeTra101.html"

#End Region

#Region "Server side"

    ''' <summary>
    ''' Like every other topic, this resolves under the same versioned root.
    ''' </summary>
    Public Const HLP_LICENCES_SERVER As String = "LicencesServer.html"

#End Region

#End Region

End Module
End Namespace
