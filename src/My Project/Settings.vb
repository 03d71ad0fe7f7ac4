Namespace My
    ''' <summary>
    ''' The settings' save. Mono writes a setting that still holds its default as an empty value,
    ''' which reads back as "" or 0001-01-01 at the next start; a value set again is written itself.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Public Overrides Sub Save()
            For Each oValue As Global.System.Configuration.SettingsPropertyValue In PropertyValues
                oValue.PropertyValue = oValue.PropertyValue
            Next
            MyBase.Save()
        End Sub
    End Class
End Namespace
