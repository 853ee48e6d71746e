' The local (user-scoped) settings of the program, read and written through My.Settings.
Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Whether the roster grids show the additional player info (Ctrl+I).
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property ShowAdditionalPlayerInfo() As Boolean
            Get
                Return CType(Me("ShowAdditionalPlayerInfo"), Boolean)
            End Get
            Set(value As Boolean)
                Me("ShowAdditionalPlayerInfo") = value
            End Set
        End Property

    End Class

End Namespace
