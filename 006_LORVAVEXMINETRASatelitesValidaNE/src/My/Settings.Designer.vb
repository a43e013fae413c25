Namespace My
    ''' <summary>
    ''' Ajustes de la importación: dónde escucha el Servidor Cero al que se informa el avance (este equipo).
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("127.0.0.1")>
        Public ReadOnly Property ServerZeroHostName() As String
            Get
                Return CType(Me("ServerZeroHostName"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("8785")>
        Public ReadOnly Property ServerZeroPort() As Integer
            Get
                Return CType(Me("ServerZeroPort"), Integer)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.LORVAVEX.MINETRA.Satelites.ValidaNET.My.MySettings
            Get
                Return Global.LORVAVEX.MINETRA.Satelites.ValidaNET.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
