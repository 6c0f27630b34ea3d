Namespace My

    ''' <summary>
    ''' The application settings the table adapters read their first connection string from. The
    ''' forms set each adapter's connection string from DataAccess2 before it fills, so both
    ''' default to empty; App.config may name them under connectionStrings.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.ConnectionString),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public ReadOnly Property TestGolfConnectionString() As String
            Get
                Return CType(Me("TestGolfConnectionString"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.ConnectionString),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public ReadOnly Property MRCPIConnectionString1() As String
            Get
                Return CType(Me("MRCPIConnectionString1"), String)
            End Get
        End Property
    End Class
End Namespace
