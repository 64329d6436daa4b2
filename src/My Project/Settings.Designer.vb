Namespace My

    ''' <summary>
    ''' The user-scoped settings that Form1 restores at start and saves on close, kept in user.config.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("")>
        Public Property SrcFilename() As String
            Get
                Return CType(Me("SrcFilename"), String)
            End Get
            Set(value As String)
                Me("SrcFilename") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("")>
        Public Property DesFilename() As String
            Get
                Return CType(Me("DesFilename"), String)
            End Get
            Set(value As String)
                Me("DesFilename") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As MySettings = New MySettings()
    End Module
End Namespace
