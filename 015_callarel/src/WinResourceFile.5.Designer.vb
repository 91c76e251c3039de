Option Compare Text

Partial Friend Class WinResourceFile

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property Greeting2009_4() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Greeting2009_4", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property Gretting2009() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Gretting2009", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property Gretting2009_2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Gretting2009_2", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property GRNIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("GRNIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property GRNIcon1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("GRNIcon1", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property hand_money() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("hand_money", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property hand_offer() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("hand_offer", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property help() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("help", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property help2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("help2", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property history() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("history", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property history1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("history1", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property home() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("home", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property home1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("home1", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property icon_cancel() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("icon_cancel", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property icon_eleg24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("icon_eleg24", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property icon_log() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("icon_log", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property icon_seteq() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("icon_seteq", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property icon_seteq_24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("icon_seteq_24", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property icon_seteq_241() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("icon_seteq_241", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property Ignore() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Ignore", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property Import_leads_32x32() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Import-leads-32x32", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property import_product() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("import-product", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property ImportExportIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ImportExportIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property IncompleteOrderWarning_msg() As String
        Get
            Return ResourceManager.GetString("IncompleteOrderWarning_msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property index_delete() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("index_delete", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property index_new() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("index_new", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property index_preferences() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("index_preferences", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property InternalTransferIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("InternalTransferIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property InternalTransferIcon1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("InternalTransferIcon1", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property InvalidInput_Msg() As String
        Get
            Return ResourceManager.GetString("InvalidInput_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property InvalidItem_Msg() As String
        Get
            Return ResourceManager.GetString("InvalidItem_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property InventoryUpdateFailed_Msg() As String
        Get
            Return ResourceManager.GetString("InventoryUpdateFailed_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property itemTrackIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("itemTrackIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property key_01_green() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("key_01_green", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property key_02_red() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("key_02_red", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property key_2_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("key_2_bg", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property key_2_btn_maxiize() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("key_2_btn_maxiize", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property key_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("key_bg", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property key_btn_minimize() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("key_btn_minimize", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property key1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("key1", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property key11() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("key11", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property key32() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("key32", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property kitFundIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("kitFundIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property l_bg_c1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("l_bg_c1", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property l_bg_c2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("l_bg_c2", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property layaway() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("layaway", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property layaway1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("layaway1", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property lblPostCode() As String
        Get
            Return ResourceManager.GetString("lblPostCode", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property lead_source() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("lead_source", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property LeadsIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("LeadsIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property LeadSource() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("LeadSource", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property Loader() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Loader", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property loading_animation() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("loading_animation", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property loading_pm() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("loading_pm", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property lock() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("lock", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property lock_ok() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("lock_ok", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property lock_open_idle() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("lock_open_idle", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property lock1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("lock1", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property loding_circle() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("loding_circle", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property log_line_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("log_line_bg", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property login_title() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("login_title", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property logo() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("logo", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property loyalty() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("loyalty", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property Loyalty23() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Loyalty23", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property Loyalty25() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Loyalty25", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property m_bullet() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("m_bullet", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property mail_forward() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("mail_forward", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property mail_merge_template() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("mail_merge_template", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property mail_write() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("mail_write", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property MailMergeIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("MailMergeIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property main_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("main-bg", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property main_button_active() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("main-button-active", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property main_title_bg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("main-title-bg", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property make_call__24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("make_call__24x24", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property make_call_32x32() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("make_call_32x32", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property MakecallIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("MakecallIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property ManageDataExpIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ManageDataExpIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property marketing_campain() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("marketing_campain", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property marketingCamIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("marketingCamIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property media_play_green_16X16_() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("media_play_green_16X16_", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property media_play_green_24X24_() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("media_play_green_24X24_", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property message_new_new() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("message-new-new", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property MinimumMargin_Msg() As String
        Get
            Return ResourceManager.GetString("MinimumMargin_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property minus() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("minus", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property mobileHistoryIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("mobileHistoryIcon", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property moneybag_euro() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("moneybag_euro", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property n_bullet_w() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("n_bullet_w", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property n_title_o() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("n_title_o", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property nav_down_green() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("nav_down_green", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property nav_down_red() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("nav_down_red", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property nav_left_red() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("nav_left_red", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property nav_right_green() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("nav_right_green", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property navigate_minus() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("navigate_minus", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property navigate_minus_24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("navigate_minus 24x24", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property navigate_plus() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("navigate_plus", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property navigate_plus_24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("navigate_plus 24x24", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property navigate_plus1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("navigate_plus1", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property navigate_plus11() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("navigate_plus11", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property new_note() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("new_note", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property new_product() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("new-product", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property no_proof() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("no_proof", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property node() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("node", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property noImage() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("noImage", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property NoPictureAvailable() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NoPictureAvailable", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property Not_Exist_Msg() As String
        Get
            Return ResourceManager.GetString("Not_Exist_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property not_sent_24X24_1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("not_sent_24X24_1", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property note() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("note", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property note_add() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("note_add", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property note_edit() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("note_edit", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property note_edit24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("note_edit24x24", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property note_new() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("note_new", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property note_pinned() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("note_pinned", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property note_view() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("note_view", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property note24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("note24x24", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property notebook() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("notebook", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property NotSuppliedBy_Msg() As String
        Get
            Return ResourceManager.GetString("NotSuppliedBy_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string.
    '''</summary>
    Friend Shared ReadOnly Property NotValidItem_Msg() As String
        Get
            Return ResourceManager.GetString("NotValidItem_Msg", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized resource of type System.Drawing.Bitmap.
    '''</summary>
    Friend Shared ReadOnly Property NumberPorting() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NumberPorting", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
End Class
