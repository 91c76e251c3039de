Partial Friend Class WinResourceFile

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property Obsolete2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Obsolete2", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property office_building() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("office-building", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property OrderCannotComplete_Msg() As String
        Get
            Return ResourceManager.GetString("OrderCannotComplete_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property out() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("out", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property Outbound_with_campaign() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Outbound_with_campaign", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property PacNumberExpaired_msg() As String
        Get
            Return ResourceManager.GetString("PacNumberExpaired_msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property PacNumberNotAvailable_msg() As String
        Get
            Return ResourceManager.GetString("PacNumberNotAvailable_msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property Payment_Delete_Msg() As String
        Get
            Return ResourceManager.GetString("Payment_Delete_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property payment_in() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("payment_in", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property payment_terms() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("payment_terms", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property PaymentTermsIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("PaymentTermsIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property pdf() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("pdf", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property pending_call() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("pending call", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property pending_call1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("pending call1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property pending_call2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("pending call2", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property pending_call3() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("pending call3", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property personalCustomerIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("personalCustomerIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property pettyCashIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("pettyCashIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property peymentRecieveIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("peymentRecieveIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property peymentRecieveIcon1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("peymentRecieveIcon1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property Phone_History_new_1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Phone-History-new-1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property plus() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("plus", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property pre_sales_pipeline() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("pre_sales_pipeline", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property preSalePipelineIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("preSalePipelineIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property prg_tpointllogo() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("prg_tpointllogo", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property PriceBookCategoryIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("PriceBookCategoryIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property PriceBookCategoryIcon1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("PriceBookCategoryIcon1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property PriceBookSetup() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("PriceBookSetup", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property priceProtection() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("priceProtection", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property printer_ok() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("printer_ok", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property printer_view() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("printer_view", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property printer2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("printer2", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property printer21() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("printer21", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property printerIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("printerIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property processes_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("processes_bg", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property Product_Delete_Confirmation() As String
        Get
            Return ResourceManager.GetString("Product_Delete_Confirmation", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property Product_Matrix3() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Product-Matrix3", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property product_synchronizing() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("product-synchronizing", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property ProductDepartmentIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ProductDepartmentIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property ProductDownLoad() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ProductDownLoad", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property productIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("productIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property productPrice() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("productPrice", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property ProductTypeIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ProductTypeIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property profileSetupIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("profileSetupIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property progress_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("progress_bg", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property progress_bg_greay() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("progress_bg_greay", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property progress_tpoin_logo() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("progress_tpoin_logo", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property promotions() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("promotions", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property PromptMainTariff_Msg() As String
        Get
            Return ResourceManager.GetString("PromptMainTariff_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property PromptPayment_msg() As String
        Get
            Return ResourceManager.GetString("PromptPayment_msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property proofCategoryIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("proofCategoryIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property prosMainPlanIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("prosMainPlanIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property prospect_Filter() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("prospect_Filter", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property prospect_maintenance_plan() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("prospect_maintenance_plan", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property prospectFilterIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("prospectFilterIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property purchaseIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("purchaseIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property purchaseorderIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("purchaseorderIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property query_status_24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("query_status_24", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property query_status_241() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("query_status_241", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property quickLink() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("quickLink", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property quickLink2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("quickLink2", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property quickLink2_16x16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("quickLink2_16x16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property QuickLinkIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("QuickLinkIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property Quotation_Msg() As String
        Get
            Return ResourceManager.GetString("Quotation_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property receive_call_24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("receive_call_24x24", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property receive_call_32x32() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("receive_call_32x32", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property received_pament_batch() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("received_pament_batch", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property RecieveCallIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("RecieveCallIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property reconciliationIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("reconciliationIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property redeemCashBack() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("redeemCashBack", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property refresh() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("refresh", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property refresh1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("refresh1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property refresh2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("refresh2", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property refreshIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("refreshIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property refreshIcon24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("refreshIcon24", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property refreshIcon32() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("refreshIcon32", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property refreshIconBlack() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("refreshIconBlack", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property refreshIconBlack2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("refreshIconBlack2", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property refreshMouseOver() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("refreshMouseOver", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property refreshMouseOver_24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("refreshMouseOver 24", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property Register_Connection_Return() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Register-Connection-Return", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property RegisterConnection() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("RegisterConnection", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property RegisterConnectionIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("RegisterConnectionIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property remind_later() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("remind_later", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property remotecontrol() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("remotecontrol", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property repairIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("repairIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property report1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("report1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property report2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("report2", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property reportWebIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("reportWebIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property RestrictionIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("RestrictionIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property retail() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("retail", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property retail_group_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("retail_group_bg", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property retail_group_bg1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("retail_group_bg1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property retaildeal() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("retaildeal", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property return_32_A() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("return_32_A", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property Review_Changes() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Review_Changes", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property review_complete() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("review_complete", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property row() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("row", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property sale() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("sale", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property sale1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("sale1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property saleDispatch() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("saleDispatch", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property saleico3() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("saleico3", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property saleico4() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("saleico4", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property saleico5() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("saleico5", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property salePipelineIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("salePipelineIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property saleReprintIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("saleReprintIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property saleSearchIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("saleSearchIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property saleSearchIcon1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("saleSearchIcon1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property save() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("save", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property save_as() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("save_as", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property SaveChanges_msg() As String
        Get
            Return ResourceManager.GetString("SaveChanges_msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property scanner() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("scanner", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property schedule() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("schedule", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property screen_configuration() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("screen_configuration", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property search() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("search", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property security_agent1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("security_agent1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
End Class
