Namespace My

    ''' <summary>
    ''' The program's settings. All are user-scoped, so My.Settings.Save writes them to the user's
    ''' user.config; the defaults are the DefaultSettingValue attributes below.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' Failed pings in a row before the connection is redialled.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("5")> _
        Public Property Fail_counter() As Integer
            Get
                Return CType(Me("Fail_counter"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Fail_counter") = value
            End Set
        End Property

        ''' <summary>
        ''' Milliseconds between pings, less 200.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1000")> _
        Public Property Repeat_Ping() As Integer
            Get
                Return CType(Me("Repeat_Ping"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Repeat_Ping") = value
            End Set
        End Property

        ''' <summary>
        ''' The host that the link watch pings.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("127.0.0.1")> _
        Public Property Ping_IP() As String
            Get
                Return CType(Me("Ping_IP"), String)
            End Get
            Set(ByVal value As String)
                Me("Ping_IP") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property RegKey() As String
            Get
                Return CType(Me("RegKey"), String)
            End Get
            Set(ByVal value As String)
                Me("RegKey") = value
            End Set
        End Property
    End Class

    Partial Friend Class MyApplication

        ' SaveMySettingsOnExit is set in MyApplication.Designer.vb.
        Private Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shutdown
            If Me.SaveMySettingsOnExit Then My.Settings.Save()
        End Sub
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.UMTS_Connector.My.MySettings
            Get
                Return Global.UMTS_Connector.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
