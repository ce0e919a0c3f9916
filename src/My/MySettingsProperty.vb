' Makes the application's default settings object available as My.Settings, so other code reads
' settings through this property instead of creating its own Settings instance.
Namespace My
    <Global.Microsoft.VisualBasic.HideModuleName(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.GalviVan.Settings
            Get
                Return Global.GalviVan.Settings.Default
            End Get
        End Property
    End Module
End Namespace
