Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The part's settings (My.Settings): the look of the buttons of its dialogs, as the program
    ''' sets it.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Stretch")> _
        Public ReadOnly Property ButtonBackgroundImageLayout() As Global.System.Windows.Forms.ImageLayout
            Get
                Return CType(Me("ButtonBackgroundImageLayout"), Global.System.Windows.Forms.ImageLayout)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Flat")> _
        Public ReadOnly Property ButtonFlatStyle() As Global.System.Windows.Forms.FlatStyle
            Get
                Return CType(Me("ButtonFlatStyle"), Global.System.Windows.Forms.FlatStyle)
            End Get
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.Calritro.View.UserControls.My.MySettings
            Get
                Return Global.Calritro.View.UserControls.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
