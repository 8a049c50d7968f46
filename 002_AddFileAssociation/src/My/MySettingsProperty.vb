Namespace My

    ' Gives My.Settings, which the auto-save code in MySettings.Designer.vb uses.
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.AddFileAssociation.My.MySettings
            Get
                Return Global.AddFileAssociation.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
