Option Strict On
Option Explicit On

Partial Class WinResourceFile

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_refreshdata_a() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_refreshdata_a", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_report() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_report", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_resolv() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_resolv", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_resolv1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_resolv1", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_return_stock() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_return_stock", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_sale_reprint() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_sale_reprint", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_sell() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_sell", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_setup() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_setup", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_shift_card() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_shift_card", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_shift_cheque() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_shift_cheque", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_shift_count() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_shift_count", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_shift_petty() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_shift_petty", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_shiftopen_a() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_shiftopen_a", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_signout_a() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_signout_a", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_statement() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_statement", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_stock_cancel() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_stock_cancel", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_stock_close() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_stock_close", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_stock_dispatch() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_stock_dispatch", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_stock_finalise() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_stock_finalise", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_stock_order() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_stock_order", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_stock_select() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_stock_select", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_stock_take() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_stock_take", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_supplier() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_supplier", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property btn_workstation_reg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("btn_workstation_reg", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property bu_advance() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bu_advance", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property bu_advance1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bu_advance1", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property bu_in() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bu_in", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property businessman_delete() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("businessman_delete", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property businessman_find() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("businessman_find", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property businessman_find24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("businessman_find24x24", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property button_glass() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("button_glass", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property button_glass1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("button_glass1", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property button_glass2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("button_glass2", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property button_main_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("button_main_bg", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property call_in_16x16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("call_in_16x16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property call_out_16x16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("call_out_16x16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property call_result() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("call_result", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property CallCentreIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CallCentreIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property callPerformance() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("callPerformance", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property CallResultsIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CallResultsIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property campaign_group() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("campaign_group", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property campaign_prospect() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("campaign_prospect", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property campaignGroupIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("campaignGroupIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property campaignProspectIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("campaignProspectIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property campain_category() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("campain_category", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property CancelItemFromConnection_Msg() As String
        Get
            Return ResourceManager.GetString("CancelItemFromConnection_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property cancelOrdersIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("cancelOrdersIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property cancelPO() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("cancelPO", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property cash_back() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("cash_back", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property cash_back1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("cash_back1", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property cashBackExport() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("cashBackExport", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property CatalogIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CatalogIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property ChangeNetPasswordIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ChangeNetPasswordIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property ChangePasswordIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ChangePasswordIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property chart() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("chart", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property check_out2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("check-out2", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property check2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("check2", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property check21() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("check21", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property check22() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("check22", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property check24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("check24x24", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property clear_product() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("clear-product", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property clipboard() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("clipboard", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property clipboard1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("clipboard1", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property clock_in() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("clock_in", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property clock_out() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("clock_out", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property comisionClaim() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("comisionClaim", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property comm_rpt() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("comm_rpt", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property CommisionReport() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CommisionReport", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property company_workflow_setup() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("company_workflow_setup", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property companyIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("companyIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property CompleteOrder_msg() As String
        Get
            Return ResourceManager.GetString("CompleteOrder_msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property compWorkFlowIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("compWorkFlowIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property ConcurrencyErr_Msg() As String
        Get
            Return ResourceManager.GetString("ConcurrencyErr_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property configureIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("configureIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property Confirm_Approval_msg() As String
        Get
            Return ResourceManager.GetString("Confirm_Approval_msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property ConnectedItem_Msg() As String
        Get
            Return ResourceManager.GetString("ConnectedItem_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property ConnectingVerifing_msg() As String
        Get
            Return ResourceManager.GetString("ConnectingVerifing_msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property ConnectionDateValidate_Msg() As String
        Get
            Return ResourceManager.GetString("ConnectionDateValidate_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property ConnectionExportIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ConnectionExportIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property connectionViewIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("connectionViewIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property ConnectRejecting_Msg() As String
        Get
            Return ResourceManager.GetString("ConnectRejecting_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property connSale() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("connSale", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property connSale1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("connSale1", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property ConsumerReturnIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ConsumerReturnIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property ConsumerReturnIcon1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ConsumerReturnIcon1", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property ContactCategoryIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ContactCategoryIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property ContraIconPng() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ContraIconPng", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property CorpCustomerIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CorpCustomerIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property creadit_check() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("creadit_check", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property creditCheck() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("creditCheck", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property creditNoteIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("creditNoteIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property currencyRates() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("currencyRates", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property Current_activity() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Current_activity", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property cusAccountIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("cusAccountIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property CustomerCategoryIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CustomerCategoryIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property customerSource() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("customerSource", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property customizTemplateIcn() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("customizTemplateIcn", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property customizTemplateIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("customizTemplateIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property customizTemplateIcon1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("customizTemplateIcon1", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property Cv2AvsValidation_msg() As String
        Get
            Return ResourceManager.GetString("Cv2AvsValidation_msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property d_board_button_active() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("d_board_button_active", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property d_board_button_inactive() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("d_board_button_inactive", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property d_board_new_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("d_board_new_bg", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property d_board_new_header() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("d_board_new_header", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property DailyScheduleIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DailyScheduleIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property data_add() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("data_add", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property data_edit() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("data_edit", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property data_edit234x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("data_edit234x24", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property data_edit234x241() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("data_edit234x241", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property data_gear() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("data_gear", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property data_information() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("data_information", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property data_into() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("data_into", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property data_next() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("data_next", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property data_ok() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("data_ok", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property data_scroll() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("data_scroll", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property data_view() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("data_view", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
End Class
