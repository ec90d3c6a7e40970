<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.10.0.0"), _
 Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
Friend NotInheritable Class SettingsStore
    Inherits Global.System.Configuration.ApplicationSettingsBase

    Private Shared defaultInstance As SettingsStore = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New SettingsStore()), SettingsStore)

    Public Shared ReadOnly Property [Default]() As SettingsStore
        Get
            Return defaultInstance
        End Get
    End Property

    <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.ConnectionString), _
     Global.System.Configuration.DefaultSettingValueAttribute("Server=localhost;Port=3306;Database=norrelix_resort;User ID=norrelix;Password=norrelix")> _
    Public ReadOnly Property norrelix_resortConnectionString() As String
        Get
            Return CType(Me("norrelix_resortConnectionString"), String)
        End Get
    End Property
End Class
