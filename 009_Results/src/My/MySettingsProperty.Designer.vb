Namespace My
    <HideModuleName(), _
     DebuggerNonUserCode()> _
    Friend Module MySettingsProperty

        <System.ComponentModel.Design.HelpKeyword("My.Settings")> _
        Friend ReadOnly Property Settings() As MySettings
            Get
                Return MySettings.Default
            End Get
        End Property
    End Module
End Namespace
