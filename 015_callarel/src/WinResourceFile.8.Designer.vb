Option Compare Text
Option Strict On
Option Explicit On

Partial Friend Class WinResourceFile

    Friend Shared ReadOnly Property ss_main_all_clock_out() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_all_clock_out", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main-bg", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_button_active() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main-button-active", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_button_click() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main-button-click", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_button_over() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main-button-over", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_corporate_customer() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_corporate_customer", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_customer_category() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_customer_category", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_customer_service() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_customer_service", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_customer_source() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_customer_source", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_dealer_category() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_dealer_category", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_dealer_source() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_dealer_source", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_employee_clock_in() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_employee_clock_in", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_employee_clock_out() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_employee_clock_out", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_employee_no_activity() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_employee_no_activity", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_global_purchase_order() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_global_purchase_order", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_invoice_report() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_invoice_report", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_key_expand() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_key_expand", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_key_expand_small() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_key_expand_small", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_key_indicator_expand() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_key_indicator_expand", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_loging_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_loging_bg", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_management() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_management", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_product() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_product", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_recent() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_recent", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_refresh() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_refresh", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_refresh_small() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_refresh_small", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_sales() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_sales", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_setup() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_setup", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_site_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_site_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_site_no_activity() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_site_no_activity", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_site_shift_close() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_site_shift_close", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_site_shift_open() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_site_shift_open", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_someone_clock_in() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_someone_clock_in", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_splash() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_splash", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_splash_new() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_splash_new", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_target() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_target", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_user_category() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_user_category", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_warehouse() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_warehouse", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_web() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_web", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_retail_text() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_retail_text", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_retail_text_inactive() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_retail_text_inactive", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_salestar_text() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_salestar_text", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub__handset_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub__handset_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_acceptfile() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_acceptfile", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_accounts_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_accounts_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_acquire() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_acquire", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_add() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_add", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_add_credit_card() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_add_credit_card", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_add_debit_card() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_add_debit_card", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_add_free_text() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_add_free_text", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_add_handset() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_add_handset", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_add_handset_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_add_handset_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_add_tariff() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_add_tariff", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_add_user_time() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_add_user_time", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_advance() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_advance", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_allocate_stock() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_allocate_stock", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_apply() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_apply", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_apply_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_apply_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_authorisation_pend() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_authorisation_pend", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_b2b_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_b2b_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_backward() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_backward", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_browse() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_browse", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_browse_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_browse_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_calculate_update() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_calculate_update", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_call_centre_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_call_centre_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_cancel() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_cancel", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_cancel_main() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_cancel_main", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_change_element() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_change_element", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_change_mapping() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_change_mapping", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_change_payment_term() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_change_payment_term", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_check_pending() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_check_pending", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_clear_po_quantities() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_clear_po_quantities", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_close() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_close", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_collect() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_collect", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_complete() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_complete", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_complete_connection() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_complete_connection", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_configuration() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_configuration", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_configuration_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_configuration_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_connect() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_connect", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_connected_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_connected_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_connection() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_connection", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_connection_clawback() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_connection_clawback", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_connection_disconnect() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_connection_disconnect", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_connection_pending() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_connection_pending", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_connection_wizard() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_connection_wizard", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_continue_RO() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_continue_RO", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_copy() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_copy", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_cost() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_cost", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_credit_note() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_credit_note", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_credit_note_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_credit_note_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_customer_audio() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_customer_audio", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_customer_receive_pending() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_customer_receive_pending", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_customer_search() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_customer_search", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_customer_service_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_customer_service_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_cv2_avs_check() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_cv2_avs_check", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_cv2_Avs_pending() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_cv2_Avs_pending", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_date_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_date_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_dealer_active() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_dealer_active", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_dealer_onstop() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_dealer_onstop", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_delete() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_delete", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_delete_connection() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_delete_connection", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_delete1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_delete1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_delivery_method() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_delivery_method", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_despatch() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_despatch", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_despatch_collection_() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_despatch_collection_", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_despatch_delivery_pending() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_despatch_delivery_pending", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
End Class
