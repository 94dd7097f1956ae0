Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' HideModuleName lets code write My.Settings; the property returns the shared Default instance
    ''' rather than creating one.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.BraleVio.My.MySettings
            Get
                Return Global.BraleVio.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
