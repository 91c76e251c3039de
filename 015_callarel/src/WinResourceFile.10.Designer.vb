Option Compare Text

Partial Friend Class WinResourceFile

    Friend Shared ReadOnly Property ss_sub_select_product() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_select_product", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_select_products() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_select_products", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_send() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_send", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_send_email() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_send_email", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_sim_card() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_sim_card", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_sim_card_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_sim_card_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_special_rights_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_special_rights_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_Stock_Level() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_Stock_Level", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_stock_pending() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_stock_pending", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_sup_invo_pen_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_sup_invo_pen_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_supplier_credit_pend() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_supplier_credit_pend", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_supplier_despatch_() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_supplier_despatch_", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_supplier_invoice_pending() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_supplier_invoice_pending", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_tariff_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_tariff_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_to() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_to", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_tools() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_tools", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_un_match() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_un_match", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_unallocate_stock() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_unallocate_stock", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_undo_connect() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_undo_connect", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_undo_despatch() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_undo_despatch", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_undo_disregard() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_undo_disregard", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_undo_receive() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_undo_receive", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_undo_reject() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_undo_reject", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_undo_Return() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_undo_Return", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_up_arrow() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_up_arrow", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_user_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_user_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_view_customer() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_view_customer", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_view_fullsize() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_view_fullsize", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_view_GP() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_view_GP", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_view_note() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_view_note", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_view_print_account() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_view_print_account", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_volume_calculate() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_volume_calculate", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_warehouse_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_warehouse_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_text_comma() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_text_comma", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_top_bar_clockin() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-top-bar-clockin", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_top_bar_clockout() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-top-bar-clockout", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_top_bar_data_refresh() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-top-bar-data-refresh", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_top_bar_late() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_top_bar_late", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_top_bar_shift_close() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-top-bar-shift-close", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_top_bar_shift_open() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-top-bar-shift-open", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_top_bar_signout() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-top-bar-signout", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_tpoint() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_tpoint", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ssw_login_03() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ssw_login_03", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property st_tab_end_a() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("st_tab_end_a", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property st_tab_start_ab() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("st_tab_start_ab", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property stock_age() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("stock_age", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property stock_disc1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("stock_disc1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property stock_disc2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("stock_disc2", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property stock_disc3() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("stock_disc3", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property stock_pending() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("stock pending", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property stock_take_request() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("stock_take_request", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property stockForecastIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("stockForecastIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property stockInventoryIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("stockInventoryIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property stockMovmentIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("stockMovmentIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property stockRecieveIconPng() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("stockRecieveIconPng", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property stockTakeIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("stockTakeIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property stockTakeRequest() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("stockTakeRequest", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property stockTransferIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("stockTransferIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Success_wav() As System.IO.UnmanagedMemoryStream
        Get
            Return ResourceManager.GetStream("Success_wav", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property suplierDispatchIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("suplierDispatchIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property SupplierIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("SupplierIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property SupplierReturnsIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("SupplierReturnsIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Suspected_Duplicates() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Suspected_Duplicates", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property suspend24X24png() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("suspend24X24png", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property SuspendedReason() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("SuspendedReason", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property SyncronizationIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("SyncronizationIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property System_ConcurrencyException() As String
        Get
            Return ResourceManager.GetString("System_ConcurrencyException", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property System_ConcurrencyExceptionMsg() As String
        Get
            Return ResourceManager.GetString("System_ConcurrencyExceptionMsg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property System_DuplicateKeyException() As String
        Get
            Return ResourceManager.GetString("System_DuplicateKeyException", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property System_DuplicateKeyExceptionMsg() As String
        Get
            Return ResourceManager.GetString("System_DuplicateKeyExceptionMsg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property System_ReferenceException() As String
        Get
            Return ResourceManager.GetString("System_ReferenceException", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property System_ReferenceExceptionMsg() As String
        Get
            Return ResourceManager.GetString("System_ReferenceExceptionMsg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property tab_act_01() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("tab_act_01", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property tab_dis_02() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("tab_dis_02", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property tab_retail_4() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("tab_retail_4", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property tab_retail_5() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("tab_retail_5", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property tab_title_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("tab_title_bg", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property tab_title_bullet() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("tab_title_bullet", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property tabActive() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("tabActive", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property tabInactive() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("tabInactive", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property tabInactiveWhite() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("tabInactiveWhite", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property table() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("table", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property targetIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("targetIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property tarrifIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("tarrifIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property task_32x32() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("task_32x32", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property taskIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("taskIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property TemplateIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("TemplateIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property TemplateIcon1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("TemplateIcon1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property test_main_page_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("test_main-page-bg", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property test_main_page_bg1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("test_main-page-bg1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property test_sub_page_background() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("test_sub-page-background", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property test_sub_page_background1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("test_sub-page-background1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property tex_b_c_01() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("tex_b_c_01", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property tex_b_c_02_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("tex_b_c_02_bg", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property tex_b_c_03() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("tex_b_c_03", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property tex_b_c_03_3mid() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("tex_b_c_03_3mid", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property tex_b_c_03_4mid() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("tex_b_c_03_4mid", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property tex_b_c_04() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("tex_b_c_04", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property tex_b_c_05_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("tex_b_c_05_bg", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property tex_b_c_06() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("tex_b_c_06", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property texbox_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("texbox_bg", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property text_view() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("text_view", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property tillDrawerIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("tillDrawerIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property TopPerformanceIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("TopPerformanceIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property TPointIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("TPointIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property TPointIcon1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("TPointIcon1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property trans_mob_32() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("trans_mob_32", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property trans_no_32() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("trans_no_32", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property unallocated1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("unallocated1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property unallocated11() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("unallocated11", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Unavailable_Common_Msg() As String
        Get
            Return ResourceManager.GetString("Unavailable_Common_Msg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Unavailable_Credit_Msg() As String
        Get
            Return ResourceManager.GetString("Unavailable_Credit_Msg", resourceCulture)
        End Get
    End Property

End Class
