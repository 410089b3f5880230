Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' My.Settings: the part of the settings file that MySettings.Designer.vb lacks.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.MITATIX.My.MySettings
            Get
                Return Global.MITATIX.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
