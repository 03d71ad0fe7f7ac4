Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "11.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>The date of the last automatic update check; 1900-01-01 is automatic checks off.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1900-01-01")> _
        Public Property tVersionCheckDate() As Date
            Get
                Return CType(Me("tVersionCheckDate"), Date)
            End Get
            Set(ByVal value As Date)
                Me("tVersionCheckDate") = value
            End Set
        End Property

        ''' <summary>The folder of the data set opened at the start.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property DataConllPath() As String
            Get
                Return CType(Me("DataConllPath"), String)
            End Get
            Set(ByVal value As String)
                Me("DataConllPath") = value
            End Set
        End Property

        ''' <summary>The name of that data set.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property DataConllName() As String
            Get
                Return CType(Me("DataConllName"), String)
            End Get
            Set(ByVal value As String)
                Me("DataConllName") = value
            End Set
        End Property

        ''' <summary>The base address of the update site.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8765/")> _
        Public Property UpdateSiteUrl() As String
            Get
                Return CType(Me("UpdateSiteUrl"), String)
            End Get
            Set(ByVal value As String)
                Me("UpdateSiteUrl") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.StudentMana.My.MySettings
            Get
                Return Global.StudentMana.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
