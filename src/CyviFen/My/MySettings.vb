Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Mono's settings provider saves every user setting that was not assigned since load as
        ''' an empty value, so after the TestMode setter saves, IntegratorId and the Demo_*
        ''' settings would read back empty. Each user setting is assigned to itself first.
        ''' </summary>
        Public Overrides Sub Save()
            For Each oProperty As System.Configuration.SettingsProperty In Me.Properties
                If oProperty.Attributes.ContainsKey(GetType(System.Configuration.UserScopedSettingAttribute)) Then
                    Me(oProperty.Name) = Me(oProperty.Name)
                End If
            Next
            MyBase.Save()
        End Sub

    End Class

End Namespace
