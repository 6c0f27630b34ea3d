''' <summary>
''' Exposes the project's default settings instance as a read-only Settings property.
''' </summary>
<Global.Microsoft.VisualBasic.HideModuleName(), Global.System.Diagnostics.DebuggerNonUserCode()>
Friend Module MySettingsProperty

    <Global.System.ComponentModel.Design.HelpKeyword("My.Settings")>
    Friend ReadOnly Property Settings() As Global.MiriLor.My.MySettings
        Get
            Return Global.MiriLor.My.MySettings.Default
        End Get
    End Property

End Module
