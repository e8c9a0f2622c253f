Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        'Mono's settings provider saves a value still at its default as empty, so a default name
        'would come back empty on the next start: every value is saved as set.
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each Value As Global.System.Configuration.SettingsPropertyValue In Me.PropertyValues
                Value.PropertyValue = Value.PropertyValue
            Next
        End Sub

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("100")> _
        Public Property Speed() As Integer
            Get
                Return CType(Me("Speed"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Speed") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property GameStarted() As Boolean
            Get
                Return CType(Me("GameStarted"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("GameStarted") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Registered() As Boolean
            Get
                Return CType(Me("Registered"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Registered") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property TotalScoreS() As Integer
            Get
                Return CType(Me("TotalScoreS"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("TotalScoreS") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property TotalScoreN() As Integer
            Get
                Return CType(Me("TotalScoreN"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("TotalScoreN") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property GamesWonS() As Integer
            Get
                Return CType(Me("GamesWonS"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("GamesWonS") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property GamesWonN() As Integer
            Get
                Return CType(Me("GamesWonN"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("GamesWonN") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("5000")> _
        Public Property TargetScore() As Integer
            Get
                Return CType(Me("TargetScore"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("TargetScore") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Player")> _
        Public Property Sname() As String
            Get
                Return CType(Me("Sname"), String)
            End Get
            Set(ByVal value As String)
                Me("Sname") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("North")> _
        Public Property NName() As String
            Get
                Return CType(Me("NName"), String)
            End Get
            Set(ByVal value As String)
                Me("NName") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.Classic_CanastaII.My.MySettings
            Get
                Return Global.Classic_CanastaII.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
