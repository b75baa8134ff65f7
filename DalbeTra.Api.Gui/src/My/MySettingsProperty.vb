Namespace My
    <Global.Microsoft.VisualBasic.HideModuleName(), _
     Global.System.Diagnostics.DebuggerNonUserCode()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeyword("My.Settings")> _
        Friend ReadOnly Property Settings() As MySettings
            Get
                ' Every caller gets the one shared MySettings.Default, so all see the same values.
                Return MySettings.Default
            End Get
        End Property
    End Module
End Namespace
