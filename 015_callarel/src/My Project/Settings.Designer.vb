Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The program's settings (My.Settings): the look of the forms' controls, the service
    ''' addresses of the web references, and the brand kept from the last sign-in.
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
        Public ReadOnly Property BaseBackgroundImageLayout() As Global.System.Windows.Forms.ImageLayout
            Get
                Return CType(Me("BaseBackgroundImageLayout"), Global.System.Windows.Forms.ImageLayout)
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

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Transparent")> _
        Public ReadOnly Property PanelBackColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("PanelBackColor"), Global.System.Drawing.Color)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Silver")> _
        Public ReadOnly Property SeparatorBackColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("SeparatorBackColor"), Global.System.Drawing.Color)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Transparent")> _
        Public ReadOnly Property LabelBackColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("LabelBackColor"), Global.System.Drawing.Color)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("WhiteSmoke")> _
        Public ReadOnly Property TextBoxBackColorReadOnly() As Global.System.Drawing.Color
            Get
                Return CType(Me("TextBoxBackColorReadOnly"), Global.System.Drawing.Color)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Transparent")> _
        Public ReadOnly Property CheckBoxBackColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("CheckBoxBackColor"), Global.System.Drawing.Color)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Transparent")> _
        Public ReadOnly Property RadioButtonBackColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("RadioButtonBackColor"), Global.System.Drawing.Color)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Green")> _
        Public ReadOnly Property LabelCompleteForeColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("LabelCompleteForeColor"), Global.System.Drawing.Color)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Tahoma, 8.25pt, style=Bold")> _
        Public ReadOnly Property LabelCompleteFont() As Global.System.Drawing.Font
            Get
                Return CType(Me("LabelCompleteFont"), Global.System.Drawing.Font)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Navy")> _
        Public ReadOnly Property LabelTotalForeColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("LabelTotalForeColor"), Global.System.Drawing.Color)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Tahoma, 8.25pt, style=Bold")> _
        Public ReadOnly Property LabelTotalFont() As Global.System.Drawing.Font
            Get
                Return CType(Me("LabelTotalFont"), Global.System.Drawing.Font)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/salestarservices/wsPayment.asmx")> _
        Public ReadOnly Property callarel_wsPay_wsPayment() As String
            Get
                Return CType(Me("callarel_wsPay_wsPayment"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/salestarservices/wsIntegration.asmx")> _
        Public ReadOnly Property callarel_wsi_wsIntegration() As String
            Get
                Return CType(Me("callarel_wsi_wsIntegration"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/salestarservices/wsSynchronize.asmx")> _
        Public ReadOnly Property callarel_wsS_wsSynchronize() As String
            Get
                Return CType(Me("callarel_wsS_wsSynchronize"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/salestarservices/VoucherMe.asmx")> _
        Public ReadOnly Property callarel_VoucherMeService_VoucherMe() As String
            Get
                Return CType(Me("callarel_VoucherMeService_VoucherMe"), String)
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Repository() As String
            Get
                Return CType(Me("Repository"), String)
            End Get
            Set(ByVal value As String)
                Me("Repository") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property BrandID() As Integer
            Get
                Return CType(Me("BrandID"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("BrandID") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property BrandName() As String
            Get
                Return CType(Me("BrandName"), String)
            End Get
            Set(ByVal value As String)
                Me("BrandName") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.callarel.My.MySettings
            Get
                Return Global.callarel.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
