Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.2.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://p6server.example:8001/p6ws/services/ActivityService")>  _
        Public ReadOnly Property PrimaveraP6Source_Primavera_WS_Activity_ActivityService() As String
            Get
                Return CType(Me("PrimaveraP6Source_Primavera_WS_Activity_ActivityService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://p6server.example:8001/p6ws/services/ActivityCodeAssignmentService")>  _
        Public ReadOnly Property PrimaveraP6Source_Primavera_WS_ActivityCodeAssignment_ActivityCodeAssignmentService() As String
            Get
                Return CType(Me("PrimaveraP6Source_Primavera_WS_ActivityCodeAssignment_ActivityCodeAssignmentService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://p6server.example:8001/p6ws/services/ActivityCodeTypeService")>  _
        Public ReadOnly Property PrimaveraP6Source_Primavera_WS_ActivityCodeType_ActivityCodeTypeService() As String
            Get
                Return CType(Me("PrimaveraP6Source_Primavera_WS_ActivityCodeType_ActivityCodeTypeService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://p6server.example:8001/p6ws/services/AuthenticationService")>  _
        Public ReadOnly Property PrimaveraP6Source_Primavera_WS_AuthenticationService_AuthenticationService() As String
            Get
                Return CType(Me("PrimaveraP6Source_Primavera_WS_AuthenticationService_AuthenticationService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://p6server.example:8001/p6ws/services/EPSService")>  _
        Public ReadOnly Property PrimaveraP6Source_Primavera_WS_EPS_EPSService() As String
            Get
                Return CType(Me("PrimaveraP6Source_Primavera_WS_EPS_EPSService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://p6server.example:8001/p6ws/services//ProjectService")>  _
        Public ReadOnly Property PrimaveraP6Source_Primavera_WS_Project_ProjectService() As String
            Get
                Return CType(Me("PrimaveraP6Source_Primavera_WS_Project_ProjectService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://p6server.example:8001/p6ws/services/UDFTypeService")>  _
        Public ReadOnly Property PrimaveraP6Source_Primavera_WS_UDFType_UDFTypeService() As String
            Get
                Return CType(Me("PrimaveraP6Source_Primavera_WS_UDFType_UDFTypeService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://p6server.example:8001/p6ws/services/UDFValueService")>  _
        Public ReadOnly Property PrimaveraP6Source_Primavera_WS_UDFValue_UDFValueService() As String
            Get
                Return CType(Me("PrimaveraP6Source_Primavera_WS_UDFValue_UDFValueService"),String)
            End Get
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.TorvoTo.My.MySettings
            Get
                Return Global.TorvoTo.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
