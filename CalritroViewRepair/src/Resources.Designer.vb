#Region "Options"

Option Strict On
Option Explicit On
Option Infer Off

#End Region

#Region "Imports"

Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Globalization
Imports Calritro
Imports Calritro.Data
Imports Calritro.Classes
Imports Calritro.Data.Model
Imports Calritro.Data.Logic
Imports Calritro.Classes.STARIconCollection
Imports Calritro.View.Common
Imports Calritro.Classes.STARGlobalization

#End Region

Namespace My.Resources

''' <summary>
'''   Represents a strongly typed resource class, which contains localized string and so on. 
'''   Designer extension of Repair.
''' </summary>
''' <remarks></remarks>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
 Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
Public Module Resources
#Region "Fields"

    Private resourceMan As Global.System.Resources.ResourceManager

    Private resourceCulture As Global.System.Globalization.CultureInfo
#End Region

#Region "Properties"

    ''' <summary>
    '''   Returns the cached ResourceManager instance used by this class.
    ''' </summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Calritro.View.Repair.Resources", GetType(Resources).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property

    ''' <summary>
    '''   Overrides the current thread's CurrentUICulture property for all
    '''   resource lookups using this strongly typed resource class.
    ''' </summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            resourceCulture = value
        End Set
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property _05_act_accounts() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("_05_act_accounts", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property _24_campaign_finish() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("_24_campaign_finish", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property _24_return_to_campaign() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("_24_return_to_campaign", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property add_24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("add_24x24", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property arrow_left_blue() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("arrow_left_blue", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property arrow_right_blue() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("arrow_right_blue", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property assign_to() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("assign_to", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property btn_customer() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_customer", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property btn_redeem_voucher() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_redeem_voucher", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
    '''</summary>
    Public ReadOnly Property businessman_find() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("businessman_find", resourceCulture)
            Return CType(obj, System.Drawing.Icon)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property businessman_find24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("businessman_find24x24", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property chart() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("chart", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property check24x241() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("check24x241", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property delete() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("delete", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property delete_Rounrd_24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("delete_Rounrd_24x24", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property disk_blue24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("disk_blue24x24", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property navigate_plus_24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("navigate_plus_24x24", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property ss_inner_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_inner_bg", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property ss_item_search() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_item_search", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property ss_sub_close() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_close", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property ss_sub_complete() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_complete", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property ss_sub_cost() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_cost", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property ss_sub_fast_down_arrow() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_fast_down_arrow", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property ss_sub_fast_up_arrow() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_fast_up_arrow", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property ss_sub_new() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_new", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property ss_sub_open() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_open", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property ss_sub_receive_payment() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_receive_payment", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property ss_sub_sale_order() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_sale_order", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Public ReadOnly Property ss_sub_sales_person() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_sales_person", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

#End Region
End Module

End Namespace
