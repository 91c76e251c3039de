Option Compare Text

Option Strict On
Option Explicit On


Partial Friend Class WinResourceFile

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property data_warning() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("data_warning", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property DataExportIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DataExportIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property DeaerReturnReceiveReject() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DeaerReturnReceiveReject", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property Deal_Channel_Error_Msg() As String
        Get
            Return ResourceManager.GetString("Deal_Channel_Error_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property Deal_Msg() As String
        Get
            Return ResourceManager.GetString("Deal_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property DealerIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DealerIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property DealerPaymentIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DealerPaymentIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property DealerPriceBookCategoryIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DealerPriceBookCategoryIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property DealerReturnIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DealerReturnIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property DealerReturnIcon1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DealerReturnIcon1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property DealerReturnReceiveUndoReject() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DealerReturnReceiveUndoReject", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property DealerSellingIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DealerSellingIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property DealerSourceIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DealerSourceIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property DealerSourceNew() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DealerSourceNew", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property DealIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DealIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property deals_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("deals_bg", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property deals_bg_with_free() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("deals_bg_with_free", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property deals_selected_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("deals_selected_bg", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property delete() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("delete", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property Delete_ConnectionSet_Confirm_Msg() As String
        Get
            Return ResourceManager.GetString("Delete_ConnectionSet_Confirm_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property Delete_Deal_Confirm_Msg() As String
        Get
            Return ResourceManager.GetString("Delete_Deal_Confirm_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property delete_Rounrd_24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("delete Rounrd 24x24", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property delete2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("delete2", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property delete24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("delete24x24", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property DeleteConfirmation_Msg() As String
        Get
            Return ResourceManager.GetString("DeleteConfirmation_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property deliveryStatusIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("deliveryStatusIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property DescrepencrRecord() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DescrepencrRecord", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property DescrepResolveIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DescrepResolveIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property Different_Common_Msg() As String
        Get
            Return ResourceManager.GetString("Different_Common_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property Discrepancy() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Discrepancy", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property discrepancy_reset() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("discrepancy_reset", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property discrepancy_start() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("discrepancy_start", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property disk_blue1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("disk_blue1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property disk_blue24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("disk_blue24x24", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property distributionIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("distributionIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property doc() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("doc", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property document_certificate() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("document_certificate", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property document_certificate1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("document_certificate1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property document_check() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("document_check", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property document_dirty() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("document_dirty", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property document_error() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("document_error", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property document_gear() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("document_gear", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property document_gear1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("document_gear1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property document_gear11() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("document_gear11", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property document_into() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("document_into", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property document_into_24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("document_into_24x24", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property document_lock() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("document_lock", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property document_out() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("document_out", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property document_out_24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("document_out_24x24", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property document_stop() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("document_stop", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property document_stop1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("document_stop1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property document_warning() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("document_warning", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property documentSearchIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("documentSearchIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property door() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("door", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property down_blue() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("down_blue", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property down_green() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("down_green", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property downloadInternetIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("downloadInternetIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property DReturnRecieveIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DReturnRecieveIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property DReturnRecieveIcon1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DReturnRecieveIcon1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property duplicateLeedsIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("duplicateLeedsIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property edit() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("edit", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property edit1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("edit1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property element_view() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("element_view", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property email() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("email", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.IO.UnmanagedMemoryStream similar to System.IO.MemoryStream.
    '''</summary>
    Friend Shared ReadOnly Property Error_wav() As System.IO.UnmanagedMemoryStream
        Get
            Return ResourceManager.GetStream("Error_wav", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property Excess() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Excess", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property exChangeRates() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("exChangeRates", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property existing_products() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("existing-products", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property ExistingOrderInternetRef_Msg() As String
        Get
            Return ResourceManager.GetString("ExistingOrderInternetRef_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property ExistingOrderRef_Msg() As String
        Get
            Return ResourceManager.GetString("ExistingOrderRef_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property exit_24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("exit 24x24", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property exit1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("exit1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property export_data() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("export_data", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property export_manage() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("export_manage", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property externalCallCentreIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("externalCallCentreIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property fileFormatIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("fileFormatIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property fileFormatNIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("fileFormatNIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property filter() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("filter", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property find() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("find", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property find_24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("find 24x24", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property find_selection() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("find_selection", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property find1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("find1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property find2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("find2", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property Finish() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Finish", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property folder_cubes() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("folder_cubes", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property folder_into() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("folder_into", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property folder_out() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("folder_out", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property folder_out_24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("folder_out 24x24", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property folder_out1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("folder_out1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property folder_out3() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("folder_out3", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property folder_view() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("folder_view", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property folder_view_24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("folder_view 24x24", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property fonesure() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("fonesure", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property form_blue() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("form_blue", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property form_red() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("form_red", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property formulaIconBlack() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("formulaIconBlack", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property FreeTextInv_CustomerNotSelected() As String
        Get
            Return ResourceManager.GetString("FreeTextInv_CustomerNotSelected", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property FreeTextInv_InvalidNumeric() As String
        Get
            Return ResourceManager.GetString("FreeTextInv_InvalidNumeric", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property FreeTextInv_RowCannotDelete() As String
        Get
            Return ResourceManager.GetString("FreeTextInv_RowCannotDelete", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property FreeTextInv_SaveSuccess() As String
        Get
            Return ResourceManager.GetString("FreeTextInv_SaveSuccess", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property FreeTextInvoice_SelectValidInvoice() As String
        Get
            Return ResourceManager.GetString("FreeTextInvoice_SelectValidInvoice", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmAddRemoveConnectionComponent_Text() As String
        Get
            Return ResourceManager.GetString("frmAddRemoveConnectionComponent_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmB2BConnecting_Text() As String
        Get
            Return ResourceManager.GetString("frmB2BConnecting_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmB2BFinancialDetailEdit_Text() As String
        Get
            Return ResourceManager.GetString("frmB2BFinancialDetailEdit_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmCashBackPaymentTerm_PaymentTermValidate() As String
        Get
            Return ResourceManager.GetString("frmCashBackPaymentTerm_PaymentTermValidate", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmCashBackPaymentTerm_Text() As String
        Get
            Return ResourceManager.GetString("frmCashBackPaymentTerm_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmClockInTimeReason_Text() As String
        Get
            Return ResourceManager.GetString("frmClockInTimeReason_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmConnectionDocumentation_Text() As String
        Get
            Return ResourceManager.GetString("frmConnectionDocumentation_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmConnectionProductSearch_Text() As String
        Get
            Return ResourceManager.GetString("frmConnectionProductSearch_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmConnectionSearch_Text() As String
        Get
            Return ResourceManager.GetString("frmConnectionSearch_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmConnectionWizard_GP_Change() As String
        Get
            Return ResourceManager.GetString("frmConnectionWizard_GP_Change", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmCourierSearch_text() As String
        Get
            Return ResourceManager.GetString("frmCourierSearch_text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmCustomer_ConfirmDocumentationDelete() As String
        Get
            Return ResourceManager.GetString("frmCustomer_ConfirmDocumentationDelete", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmCustomer_DocumentationDeleteConstraint() As String
        Get
            Return ResourceManager.GetString("frmCustomer_DocumentationDeleteConstraint", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmCustomer_RequiresSave() As String
        Get
            Return ResourceManager.GetString("frmCustomer_RequiresSave", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmCustomerOutstandingAmountDetails_Text() As String
        Get
            Return ResourceManager.GetString("frmCustomerOutstandingAmountDetails_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmCustomerSearch_Text() As String
        Get
            Return ResourceManager.GetString("frmCustomerSearch_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmCv2Avs_Text() As String
        Get
            Return ResourceManager.GetString("frmCv2Avs_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmDeal_Text() As String
        Get
            Return ResourceManager.GetString("frmDeal_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmDealerConnectionDetails_Text() As String
        Get
            Return ResourceManager.GetString("frmDealerConnectionDetails_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmDealerConnectionRegistrationManually_Text() As String
        Get
            Return ResourceManager.GetString("frmDealerConnectionRegistrationManually_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmDealerConnectionReturn_Text() As String
        Get
            Return ResourceManager.GetString("frmDealerConnectionReturn_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmDealerReturn_Text() As String
        Get
            Return ResourceManager.GetString("frmDealerReturn_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmDealerReturnReceive_Text() As String
        Get
            Return ResourceManager.GetString("frmDealerReturnReceive_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmDealsandMatrix_Text() As String
        Get
            Return ResourceManager.GetString("frmDealsandMatrix_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmDecreasingQuantity_Text() As String
        Get
            Return ResourceManager.GetString("frmDecreasingQuantity_Text", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmDespatchNAdvance_NoItemSelected_Msg() As String
        Get
            Return ResourceManager.GetString("frmDespatchNAdvance_NoItemSelected_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmDespatchNAdvance_UndoDespatchSuccess_Msg() As String
        Get
            Return ResourceManager.GetString("frmDespatchNAdvance_UndoDespatchSuccess_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property frmDespatchNAdvance_UndoQtyExceeded_Msg() As String
        Get
            Return ResourceManager.GetString("frmDespatchNAdvance_UndoQtyExceeded_Msg", resourceCulture)
        End Get
    End Property

End Class
