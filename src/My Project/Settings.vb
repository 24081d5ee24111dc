Imports System.Configuration

Namespace My
    ' The user's choices on the settings tab, saved between runs.
    Partial Friend NotInheritable Class MySettings
        Inherits ApplicationSettingsBase

        ''' <summary>
        ''' Built once per process; Synchronized makes reads and writes through the string indexer
        ''' take a lock, so the form and the tests share one locked store.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(Synchronized(New MySettings()), MySettings)

        ''' <summary>
        ''' My.Settings in MySettingsProperty and the tests' timer_act.My.Settings both return this
        ''' one instance.
        ''' </summary>
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' User-scoped with a default of False, so a user with nothing stored starts with the
        ''' option off; the indexer key must equal the property name.
        ''' </summary>
        <UserScopedSetting(), DefaultSettingValue("False")> _
        Public Property 最前面表示() As Boolean
            Get
                ' The indexer returns Object, and CType unboxes it to Boolean.
                Return CType(Me("最前面表示"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' This changes only the value in memory; ApplicationSettingsBase writes it to the
                ' user's file when Save is called.
                Me("最前面表示") = value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("False")> _
        Public Property 半透明表示() As Boolean
            Get
                Return CType(Me("半透明表示"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("半透明表示") = value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("False")> _
        Public Property 常駐化() As Boolean
            Get
                Return CType(Me("常駐化"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("常駐化") = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' HideModuleName lets callers write My.Settings without the module name.
    ''' </summary>
    <HideModuleName()> _
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As MySettings
            Get
                Return MySettings.Default
            End Get
        End Property
    End Module
End Namespace
