' Holds the application's settings as one shared object: defaultInstance is created once and
' wrapped by ApplicationSettingsBase.Synchronized for thread-safe access, and GetInstance hands
' that same wrapped instance to every caller.
Namespace ApplicationHost
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.10.0.0")>
    Friend NotInheritable Class Settings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As Settings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New Settings()), Settings)

        Public Shared ReadOnly Property GetInstance() As Settings
            Get
                Return defaultInstance
            End Get
        End Property
    End Class
End Namespace
