Option Compare Text
Option Strict On
Option Explicit On


Partial Friend Class WinResourceFile

    Friend Shared ReadOnly Property ss_sub_despatch_pending() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_despatch_pending", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_despatch_select() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_despatch_select", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_disconnect() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_disconnect", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_disconnect_not_clawback_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_disconnect_not_clawback_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_disconnected_clawback_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_disconnected_clawback_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_disregard() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_disregard", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_distribution_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_distribution_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_documents() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_documents", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_down_arrow() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_down_arrow", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_edit() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_edit", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_edit_connection() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_edit_connection", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_exchange() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_exchange", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_export_dispatch_button() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_export_dispatch_button", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_external_callcentre_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_external_callcentre_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_fast_backward() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_fast_backward", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_fast_down_arrow() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_fast_down_arrow", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_fast_forward() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_fast_forward", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_fast_up_arrow() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_fast_up_arrow", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_find() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_find", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_find_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_find_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_finish_send() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_finish_send", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_forbidden() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_forbidden", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_formula_test() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_formula_test", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_forward() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_forward", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_fulfilment_sales_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_fulfilment_sales_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_generate_po() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_generate_po", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_grn_add() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_grn_add", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_handset() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_handset", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_handset_matrix() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_handset_matrix", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_history() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_history", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_import_dispatch() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_import_dispatch", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_incomplete() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_incomplete", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_internet_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_internet_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_invoice_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_invoice_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_invoice_pending() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_invoice_pending", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_loging_rights_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_loging_rights_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_make_payment() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_make_payment", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_Mangement() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_Mangement", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_match() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_match", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_minus() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_minus", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_minus_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_minus_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_miscellaneous_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_miscellaneous_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_new() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_new", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_new_add_customer() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_new_add_customer", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_new_row_add() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_new_row_add", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_next() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_next", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_notes() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_notes", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_ok() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_ok", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_open() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_open", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_open_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_open_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_override() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_override", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_override_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_override_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_pac_number_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_pac_number_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_pac_number_pend() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_pac_number_pend", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_pay_all() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_pay_all", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_pay_due() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_pay_due", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_pay_manualy() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_pay_manualy", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_pending_payment() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_pending_payment", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_petty_cash_add() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_petty_cash_add", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_petty_cash_minus() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_petty_cash_minus", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_phone_number() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_phone_number", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_pick_list_pending() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_pick_list_pending", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_plus_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_plus_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_po_autho_pending_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_po_autho_pending_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_po_sup_del_pend_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_po_sup_del_pend_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_post_BACS_payments() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_post_BACS_payments", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_preview() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_preview", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_preview_connection() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_preview_connection", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_preview_payments() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_preview_payments", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_previous() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_previous", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_price_change() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_price_change", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_print() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_print", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_product_price() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_product_price", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_proof_review_pending() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_proof_review_pending", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_proofs_pending() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_proofs_pending", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_receive_all() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_receive_all", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_receive_payment() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_receive_payment", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_receive_payments() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_receive_payments", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_receive_product() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_receive_product", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_received_dealer() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_received_dealer", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_reconciliation_unrecognise_payment1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_reconciliation_unrecognise_payment1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_reject() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_reject", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_rejectfile() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_rejectfile", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_remove_product() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_remove_product", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_replenishing_formula() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_replenishing_formula", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_report_rights_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_report_rights_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_reserve_po() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_reserve_po", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_reset() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_reset", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_retail_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_retail_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_reverse() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_reverse", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_reverse_commission_statement() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_reverse_commission_statement", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_reverse_reserve_po() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_reverse_reserve_po", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_run_contra_batch() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_run_contra_batch", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_sale_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_sale_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_sale_order() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_sale_order", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_sale_po_pending() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_sale_po_pending", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_sales_person() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_sales_person", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_save() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_save", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_save_add() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_save_add", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_save_folder() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_save_folder", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_screen_rights_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_screen_rights_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_search_customer_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_search_customer_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_search_dealer_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_search_dealer_16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_sub_select_customer() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_sub_select_customer", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
End Class
