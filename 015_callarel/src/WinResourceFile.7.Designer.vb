Option Strict On
Option Explicit On


Partial Friend Class WinResourceFile

    Friend Shared ReadOnly Property selfBill() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("selfBill", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property selleBillIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("selleBillIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property sellingPriceSetupIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("sellingPriceSetupIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property sellingPriceSetupIcon1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("sellingPriceSetupIcon1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property shift_open() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("shift_open", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property shift_open1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("shift_open1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property shoppingbasket_delete() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("shoppingbasket_delete", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Shortage() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Shortage", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property siteDispatchIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("siteDispatchIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property siteIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("siteIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_account_code_setup() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_account_code_setup", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_b2b_text() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_b2b_text", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_b2b_text_inactive() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_b2b_text_inactive", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_call_centre_text() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_call_centre_text", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_call_centre_text_inactive() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_call_centre_text_inactive", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property SS_contra() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("SS_contra", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_distribution_text() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_distribution_text", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_distribution_text_inactive() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_distribution_text_inactive", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_iconDealer_connection() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-iconDealer_connection", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_iconDealer_connection_un() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-iconDealer_connection_un", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_inner_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_inner_bg", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_inner_button_active() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_inner-button-active", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_inner_button_click() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_inner_button_click", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_inner_button_over() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_inner_button_over", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_loading() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_loading", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_login_advanced() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_login_advanced", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_login_area_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_login_area_bg", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_login_cancel() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_login_cancel", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_login_ok() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_login_ok", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_login_salestar_logo() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_login_salestar_logo", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_logo() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_logo", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_logo_click_and_go_small() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_logo_click_and_go_small", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_logo_clickgo_1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_logo_clickgo_1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_logo_ent_1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_logo_ent_1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_logo_enterprise_small() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_logo_enterprise_small", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_logo_evolution_small() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_logo_evolution_small", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_logo_large() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_logo_large", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Accelerator() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Accelerator", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Auto_Comi_Reconci() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_m_icon_Auto_Comi_Reconci", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_B2B() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-B2B", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Banking() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Banking", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Bill_Settles() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Bill-Settles", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Call_Centre() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Call-Centre", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Cash_Back_Export_button() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_m_icon_Cash_Back_Export_button", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Comi_disput_re() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Comi-disput-re", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_comi_dispute() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-comi-dispute", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Comi_Reconciliati() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Comi-Reconciliati", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Comi_statment() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Comi-statment", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_comm_upfront() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_m_icon_comm_upfront", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Connection_Export() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_m_icon_Connection_Export", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_ConnectionView16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_m_icon_ConnectionView16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_ConnectionView24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_m_icon_ConnectionView24", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Consumer_Return() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Consumer-Return", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Customer() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Customer", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Customer_Account() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Customer-Account", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Deal() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Deal", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Dealer() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Dealer", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Dealer_Payments() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Dealer-Payments", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Dealer_receive() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Dealer-receive", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Dealer_Return() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Dealer-Return", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Debtor_Report() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Debtor-Report", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Department() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_m_icon_Department", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Despatch() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Despatch", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Discrepancy_rec() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Discrepancy-rec", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Discrepancy_resol() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Discrepancy-resol", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Distribution() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Distribution", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_External_Call_cen() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-External-Call-cen", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_External_Call_cen_Tpoint() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-External-Call-cen_Tpoint", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Fulfilment_Sales() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Fulfilment-Sales", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Insurance_Review() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Insurance-Review", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Internal_Transfer() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Internal-Transfer", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Manufacture() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_m_icon_Manufacture", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_network() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_m_icon_network", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Petty_Cash() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Petty-Cash", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Printers() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Printers", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Product_Category() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Product-Category", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Product_Price() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Product-Price", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_protection() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-protection", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Purchase() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Purchase", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Receive_GRN_() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Receive(GRN)", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Receive_Stock() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Receive-Stock", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Redeem_Cash() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Redeem-Cash", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_reg_connection() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-reg-connection", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Retail() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Retail", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Retail_full_Tpoint() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Retail-full_Tpoint", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Return_Stock() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Return-Stock", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Sale_Reprint() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Sale-Reprint", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Schedule() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_m_icon_Schedule", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Self_Bill() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Self-Bill", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Site_Despatch() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Site-Despatch", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Stock_Enquiry() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Stock-Enquiry", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Stock_Forecast() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Stock-Forecast", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Stock_Take() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Stock-Take", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Stock_Transfer() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Stock-Transfer", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Supplier_Return() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Supplier-Return", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Text_Invoice() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Text-Invoice", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_User_Group() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-User-Group", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_m_icon_Volum_Bonus() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss-m-icon-Volum-Bonus", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_accounts() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_accounts", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_activity_active_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_activity_active_bg", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_activity_over_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_activity_over_bg", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ss_main_admin_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ss_main_admin_bg", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
End Class
