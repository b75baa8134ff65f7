Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.9.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Actions"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ACTION_CONFIRM_COMPLETED() As Boolean
            Get
                Return CType(Me("ACTION_CONFIRM_COMPLETED"),Boolean)
            End Get
            Set
                Me("ACTION_CONFIRM_COMPLETED") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Actions"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ACTION_CONFIRM_DELETE_ONLY() As Boolean
            Get
                Return CType(Me("ACTION_CONFIRM_DELETE_ONLY"),Boolean)
            End Get
            Set
                Me("ACTION_CONFIRM_DELETE_ONLY") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Appearances"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property AUTO_COLOUR_FILTER_CONFIGURATION() As Boolean
            Get
                Return CType(Me("AUTO_COLOUR_FILTER_CONFIGURATION"),Boolean)
            End Get
            Set
                Me("AUTO_COLOUR_FILTER_CONFIGURATION") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Appearances"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property AUTO_COLOUR_FILTER_EDIT() As Boolean
            Get
                Return CType(Me("AUTO_COLOUR_FILTER_EDIT"),Boolean)
            End Get
            Set
                Me("AUTO_COLOUR_FILTER_EDIT") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Appearances"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property AUTO_COLOUR_FILTER_NOTIFICATION() As Boolean
            Get
                Return CType(Me("AUTO_COLOUR_FILTER_NOTIFICATION"),Boolean)
            End Get
            Set
                Me("AUTO_COLOUR_FILTER_NOTIFICATION") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Appearances"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property AUTO_COLOUR_FILTER_TIMER() As Boolean
            Get
                Return CType(Me("AUTO_COLOUR_FILTER_TIMER"),Boolean)
            End Get
            Set
                Me("AUTO_COLOUR_FILTER_TIMER") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Appearances"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property AUTO_COLOUR_FILTER_USER() As Boolean
            Get
                Return CType(Me("AUTO_COLOUR_FILTER_USER"),Boolean)
            End Get
            Set
                Me("AUTO_COLOUR_FILTER_USER") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Appearances"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property AUTO_CREATE_LAYOUT() As Boolean
            Get
                Return CType(Me("AUTO_CREATE_LAYOUT"),Boolean)
            End Get
            Set
                Me("AUTO_CREATE_LAYOUT") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Refresh"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AUTO_REFRESH() As Boolean
            Get
                Return CType(Me("AUTO_REFRESH"),Boolean)
            End Get
            Set
                Me("AUTO_REFRESH") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Refresh"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("60")>  _
        Public Property AUTO_REFRESH_TIMER() As Double
            Get
                Return CType(Me("AUTO_REFRESH_TIMER"),Double)
            End Get
            Set
                Me("AUTO_REFRESH_TIMER") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("ProjectFiles"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("None")>  _
        Public Property AUTO_SAVE_MODE() As Global.DalbeTra.Api.Gui.AutoSaveMode
            Get
                Return CType(Me("AUTO_SAVE_MODE"),Global.DalbeTra.Api.Gui.AutoSaveMode)
            End Get
            Set
                Me("AUTO_SAVE_MODE") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Appearances"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property AUTO_SHOW_KEY() As Boolean
            Get
                Return CType(Me("AUTO_SHOW_KEY"),Boolean)
            End Get
            Set
                Me("AUTO_SHOW_KEY") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Update"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property AUTO_UPDATE_CHECK() As Boolean
            Get
                Return CType(Me("AUTO_UPDATE_CHECK"),Boolean)
            End Get
            Set
                Me("AUTO_UPDATE_CHECK") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Update"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AUTO_UPDATE_DOWNLOAD() As Boolean
            Get
                Return CType(Me("AUTO_UPDATE_DOWNLOAD"),Boolean)
            End Get
            Set
                Me("AUTO_UPDATE_DOWNLOAD") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property AUTO_UPDATE_IGNORE_VERSION() As String
            Get
                Return CType(Me("AUTO_UPDATE_IGNORE_VERSION"),String)
            End Get
            Set
                Me("AUTO_UPDATE_IGNORE_VERSION") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Update"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AUTO_UPDATE_INSTALL() As Boolean
            Get
                Return CType(Me("AUTO_UPDATE_INSTALL"),Boolean)
            End Get
            Set
                Me("AUTO_UPDATE_INSTALL") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Refresh"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property BOARD_LOAD_ON_ACTIVATE() As Boolean
            Get
                Return CType(Me("BOARD_LOAD_ON_ACTIVATE"),Boolean)
            End Get
            Set
                Me("BOARD_LOAD_ON_ACTIVATE") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Interactions"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CTRL_DC_COMPACT_DISPLAY() As Boolean
            Get
                Return CType(Me("CTRL_DC_COMPACT_DISPLAY"),Boolean)
            End Get
            Set
                Me("CTRL_DC_COMPACT_DISPLAY") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CX_DISPATCHER_FILES() As String
            Get
                Return CType(Me("CX_DISPATCHER_FILES"),String)
            End Get
            Set
                Me("CX_DISPATCHER_FILES") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Hyperlinks"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property EDIT_HYPERLINKS_CTRL() As Boolean
            Get
                Return CType(Me("EDIT_HYPERLINKS_CTRL"),Boolean)
            End Get
            Set
                Me("EDIT_HYPERLINKS_CTRL") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Edit"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property EDIT_PIVOT_WARNING() As Boolean
            Get
                Return CType(Me("EDIT_PIVOT_WARNING"),Boolean)
            End Get
            Set
                Me("EDIT_PIVOT_WARNING") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Appearances"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("LightGray")>  _
        Public Property FADE_OUT_COLOR() As Global.System.Drawing.Color
            Get
                Return CType(Me("FADE_OUT_COLOR"),Global.System.Drawing.Color)
            End Get
            Set
                Me("FADE_OUT_COLOR") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Filters"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property FILTERS_SHOW_BANNER() As Boolean
            Get
                Return CType(Me("FILTERS_SHOW_BANNER"),Boolean)
            End Get
            Set
                Me("FILTERS_SHOW_BANNER") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("MatchAndTriggers"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ID_CHECK_ANCESTORS() As Boolean
            Get
                Return CType(Me("ID_CHECK_ANCESTORS"),Boolean)
            End Get
            Set
                Me("ID_CHECK_ANCESTORS") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("MatchAndTriggers"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ID_CHECK_DESCENDANTS() As Boolean
            Get
                Return CType(Me("ID_CHECK_DESCENDANTS"),Boolean)
            End Get
            Set
                Me("ID_CHECK_DESCENDANTS") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LIC_EMAIL() As String
            Get
                Return CType(Me("LIC_EMAIL"),String)
            End Get
            Set
                Me("LIC_EMAIL") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Edit"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property MULTI_EDIT_CONFIRMATION() As Boolean
            Get
                Return CType(Me("MULTI_EDIT_CONFIRMATION"),Boolean)
            End Get
            Set
                Me("MULTI_EDIT_CONFIRMATION") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Edit"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property MULTI_EDIT_CONFIRMATION_2() As Boolean
            Get
                Return CType(Me("MULTI_EDIT_CONFIRMATION_2"),Boolean)
            End Get
            Set
                Me("MULTI_EDIT_CONFIRMATION_2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Edit"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("10")>  _
        Public Property MULTI_EDIT_CONFIRMATION_NUM() As Integer
            Get
                Return CType(Me("MULTI_EDIT_CONFIRMATION_NUM"),Integer)
            End Get
            Set
                Me("MULTI_EDIT_CONFIRMATION_NUM") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Edit"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100")>  _
        Public Property MULTI_EDIT_CONFIRMATION_NUM_2() As Integer
            Get
                Return CType(Me("MULTI_EDIT_CONFIRMATION_NUM_2"),Integer)
            End Get
            Set
                Me("MULTI_EDIT_CONFIRMATION_NUM_2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PARAMS_SHOW_ALL_STORES() As Boolean
            Get
                Return CType(Me("PARAMS_SHOW_ALL_STORES"),Boolean)
            End Get
            Set
                Me("PARAMS_SHOW_ALL_STORES") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("ProjectFiles"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PROJECT_ALWAYS_OVERRIDE() As Boolean
            Get
                Return CType(Me("PROJECT_ALWAYS_OVERRIDE"),Boolean)
            End Get
            Set
                Me("PROJECT_ALWAYS_OVERRIDE") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RECENT_FILES() As String
            Get
                Return CType(Me("RECENT_FILES"),String)
            End Get
            Set
                Me("RECENT_FILES") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("ProjectFiles"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("10")>  _
        Public Property RECENT_FILES_COUNT() As Integer
            Get
                Return CType(Me("RECENT_FILES_COUNT"),Integer)
            End Get
            Set
                Me("RECENT_FILES_COUNT") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Appearances"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property RESET_APPEARANCE_ON_ISOLATE() As Boolean
            Get
                Return CType(Me("RESET_APPEARANCE_ON_ISOLATE"),Boolean)
            End Get
            Set
                Me("RESET_APPEARANCE_ON_ISOLATE") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("ProjectFiles"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property RESTORE_LAST_OPEN() As Boolean
            Get
                Return CType(Me("RESTORE_LAST_OPEN"),Boolean)
            End Get
            Set
                Me("RESTORE_LAST_OPEN") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Filters"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property SEARCH_DYNAMIC() As Boolean
            Get
                Return CType(Me("SEARCH_DYNAMIC"),Boolean)
            End Get
            Set
                Me("SEARCH_DYNAMIC") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Sharing"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property SHARING_CLOSE_AFTER_ACTION() As Boolean
            Get
                Return CType(Me("SHARING_CLOSE_AFTER_ACTION"),Boolean)
            End Get
            Set
                Me("SHARING_CLOSE_AFTER_ACTION") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Sharing"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property SHARING_DELETE_TMP_FILES() As Boolean
            Get
                Return CType(Me("SHARING_DELETE_TMP_FILES"),Boolean)
            End Get
            Set
                Me("SHARING_DELETE_TMP_FILES") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Sharing"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property SHARING_OPEN_ACTION_DIALOGUE() As Boolean
            Get
                Return CType(Me("SHARING_OPEN_ACTION_DIALOGUE"),Boolean)
            End Get
            Set
                Me("SHARING_OPEN_ACTION_DIALOGUE") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Interactions"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property SHOW_TIPS() As Boolean
            Get
                Return CType(Me("SHOW_TIPS"),Boolean)
            End Get
            Set
                Me("SHOW_TIPS") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Interactions"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TREE_SINGLE_CLICK_ACTIVATE() As Boolean
            Get
                Return CType(Me("TREE_SINGLE_CLICK_ACTIVATE"),Boolean)
            End Get
            Set
                Me("TREE_SINGLE_CLICK_ACTIVATE") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("MatchAndTriggers"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0.5")>  _
        Public Property TRIG_AUTO_FIT_RATIO() As Double
            Get
                Return CType(Me("TRIG_AUTO_FIT_RATIO"),Double)
            End Get
            Set
                Me("TRIG_AUTO_FIT_RATIO") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("MatchAndTriggers"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property TRIG_DISPLAY_EMPTY_WARNING() As Boolean
            Get
                Return CType(Me("TRIG_DISPLAY_EMPTY_WARNING"),Boolean)
            End Get
            Set
                Me("TRIG_DISPLAY_EMPTY_WARNING") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("MatchAndTriggers"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TRIG_FILTER_GRID() As Boolean
            Get
                Return CType(Me("TRIG_FILTER_GRID"),Boolean)
            End Get
            Set
                Me("TRIG_FILTER_GRID") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("MatchAndTriggers"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TRIG_ISOLATE_SELECTION() As Boolean
            Get
                Return CType(Me("TRIG_ISOLATE_SELECTION"),Boolean)
            End Get
            Set
                Me("TRIG_ISOLATE_SELECTION") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("MatchAndTriggers"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TRIG_REFRAME_3D() As Boolean
            Get
                Return CType(Me("TRIG_REFRAME_3D"),Boolean)
            End Get
            Set
                Me("TRIG_REFRAME_3D") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("MatchAndTriggers"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("FrontRightTop")>  _
        Public Property TRIG_REFRAME_MODE() As Global.DalbeTra.Api.ReframeMode
            Get
                Return CType(Me("TRIG_REFRAME_MODE"),Global.DalbeTra.Api.ReframeMode)
            End Get
            Set
                Me("TRIG_REFRAME_MODE") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("MatchAndTriggers"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property TRIG_SELECT_3D() As Boolean
            Get
                Return CType(Me("TRIG_SELECT_3D"),Boolean)
            End Get
            Set
                Me("TRIG_SELECT_3D") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("MatchAndTriggers"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property TRIG_SELECT_GRID() As Boolean
            Get
                Return CType(Me("TRIG_SELECT_GRID"),Boolean)
            End Get
            Set
                Me("TRIG_SELECT_GRID") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.CategoryAttribute("Edit"),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property WARN_ON_CANCELLED() As Boolean
            Get
                Return CType(Me("WARN_ON_CANCELLED"),Boolean)
            End Get
            Set
                Me("WARN_ON_CANCELLED") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property _SETTINGS_UPGRADED() As Boolean
            Get
                Return CType(Me("_SETTINGS_UPGRADED"),Boolean)
            End Get
            Set
                Me("_SETTINGS_UPGRADED") = value
            End Set
        End Property
    End Class
End Namespace
