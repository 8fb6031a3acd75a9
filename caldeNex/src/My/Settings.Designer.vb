Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.8.1.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.vendor.example/ba/")>  _
        Public ReadOnly Property OSNOVNIURI() As String
            Get
                Return CType(Me("OSNOVNIURI"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://vendor-mirror.example/downloads/")>  _
        Public ReadOnly Property URISLIKICE_DEFAULT() As String
            Get
                Return CType(Me("URISLIKICE_DEFAULT"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://download.vendor.example/downloads/")>  _
        Public ReadOnly Property URISLIKICE_NAMECHEAP() As String
            Get
                Return CType(Me("URISLIKICE_NAMECHEAP"),String)
            End Get
        End Property
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://download.vendor.example/HOTFIX/")>  _
        Public ReadOnly Property HOTFIXURI() As String
            Get
                Return CType(Me("HOTFIXURI"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://chat.vendor.example")>  _
        Public ReadOnly Property CHATURI() As String
            Get
                Return CType(Me("CHATURI"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.portal.example/ba/XMLs/NewsFeed.xml")>  _
        Public ReadOnly Property PutDoXML() As String
            Get
                Return CType(Me("PutDoXML"),String)
            End Get
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.caldeNex.My.MySettings
            Get
                Return Global.caldeNex.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
