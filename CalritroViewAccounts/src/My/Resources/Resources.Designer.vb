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
                    resourceMan = New Global.System.Resources.ResourceManager("Calritro.View.Accounts.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property document_into_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("document_into_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ss_sub_close() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ss_sub_close", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ss_sub_find() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ss_sub_find", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
