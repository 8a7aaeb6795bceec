Namespace JaldeDor

    ''' <summary>
    ''' The user settings shared by the common helpers: the chosen monospace font and its size.
    ''' </summary>
    Friend NotInheritable Class CommonSettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' Synchronized wraps the one shared instance so that reads and writes from several threads
        ''' are serialised, and Default hands out only that wrapper.
        ''' </summary>
        Private Shared defaultInstance As CommonSettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New CommonSettings()), CommonSettings)

        Friend Shared ReadOnly Property [Default]() As CommonSettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' User scoped, so each user keeps a separate value, and until one is saved the default
        ''' string "0" is converted to the Integer returned.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property MonospaceFont() As Integer
            Get
                Return CType(Me("MonospaceFont"), Integer)
            End Get
            Set(ByVal value As Integer)
                ' Assigning changes only the value held in memory; it is stored for the user when
                ' Save is called on the settings.
                Me("MonospaceFont") = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to 10, and the indexer key must match the property name exactly or the lookup
        ''' throws.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property MonospaceFontSizePt() As Integer
            Get
                Return CType(Me("MonospaceFontSizePt"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("MonospaceFontSizePt") = value
            End Set
        End Property
    End Class
End Namespace
