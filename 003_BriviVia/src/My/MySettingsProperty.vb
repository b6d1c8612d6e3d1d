Namespace My
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module MySettingsProperty
        ''' <summary>
        ''' Reached as My.Settings, because HideModuleName keeps the module's name out of that path;
        ''' the getter hands out MySettings.Default.
        ''' </summary>
        Friend ReadOnly Property Settings() As Global.BriviVia.My.MySettings
            Get
                Return Global.BriviVia.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
