Namespace My
    ''' <summary>The program's settings (overridable in HotelSystem.exe.config).</summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' This is the one shared instance, wrapped by ApplicationSettingsBase.Synchronized. Both
        ''' Default and My.Settings return it.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' The setting is application-scoped, so it is read-only at run time. The attribute's value
        ''' applies only when the config file gives none. Program.Main opens the hotel database with
        ''' it.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Server=127.0.0.1,14330;Database=hotel;User ID=sa;Password=x;Encrypt=false")>
        Public ReadOnly Property HotelConnection() As String
            Get
                ' The indexer looks the setting up by name, so the string must match the property
                ' name exactly.
                Return CType(Me("HotelConnection"), String)
            End Get
        End Property

        ''' <summary>
        ''' Program.Main hands this to the main window as ErpConnectionString.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Server=127.0.0.1,14330;Database=melremex;User ID=sa;Password=x;Encrypt=false")>
        Public ReadOnly Property ErpConnection() As String
            Get
                Return CType(Me("ErpConnection"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("admin")>
        Public ReadOnly Property CurrentUser() As String
            Get
                ' Program.Main loads this user by name at startup.
                Return CType(Me("CurrentUser"), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The attribute lets code write My.Settings without naming the module.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As MySettings
            Get
                Return MySettings.Default
            End Get
        End Property
    End Module
End Namespace
