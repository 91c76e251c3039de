Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The part's own resources (My.Resources), read from Resources.resx; a missing entry
    ''' comes back as Nothing.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Calritro.View.UserControls.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property down_blue() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("down_blue", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ss_inner_bg() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ss_inner_bg", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ss_sub_find() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ss_sub_find", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ss_sub_find_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ss_sub_find_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ss_sub_new() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ss_sub_new", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property up_blue() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("up_blue", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
