Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>The licence text read by frmAbout and saved by frmLicense; a Trial licence by default.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("<License><Type>Trial</Type><Quantity>1</Quantity><Customer><Name>Evaluation</Name><Email /></Customer></License>")>
        Public Property Lic() As String
            Get
                Return CType(Me("Lic"), String)
            End Get
            Set(value As String)
                Me("Lic") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.ZipBackUp.My.MySettings
            Get
                Return Global.ZipBackUp.My.MySettings.Default
            End Get
        End Property
    End Module

End Namespace
