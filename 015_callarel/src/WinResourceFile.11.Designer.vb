Option Compare Text

Partial Friend Class WinResourceFile

#Region "Methods"

    Friend Shared ReadOnly Property Unavailable_CreditAuthorized_Msg() As String
        Get
            Return ResourceManager.GetString("Unavailable_CreditAuthorized_Msg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Unavailable_Customer_Msg() As String
        Get
            Return ResourceManager.GetString("Unavailable_Customer_Msg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Unavailable_Invoice_Address() As String
        Get
            Return ResourceManager.GetString("Unavailable_Invoice_Address", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Unavailable_Payment_ToSave() As String
        Get
            Return ResourceManager.GetString("Unavailable_Payment_ToSave", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Unavilable_Dealer_Msg() As String
        Get
            Return ResourceManager.GetString("Unavilable_Dealer_Msg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Unavilable_PhoneNumberMsg() As String
        Get
            Return ResourceManager.GetString("Unavilable_PhoneNumberMsg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property undo() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("undo", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property undo_24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("undo 24x24", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property undo1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("undo1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property undo3() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("undo3", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property unknown() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("unknown", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property up_blue() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("up_blue", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property up_green() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("up_green", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property update() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("update", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property upgradeEligibility() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("upgradeEligibility", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property upgradeEligibility1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("upgradeEligibility1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property URU_check() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("URU_check", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property URU_icon_0() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("URU-icon-0", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property URUProfIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("URUProfIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property userCategoryIco() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("userCategoryIco", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property UserGroupIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("UserGroupIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property userIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("userIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property users1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("users1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property users4() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("users4", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property validate1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("validate1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property view() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("view", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property VolumeMatrixIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("VolumeMatrixIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property wallet_closed_24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("wallet_closed 24x24", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property wcs_logo() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("wcs_logo", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property wcs_tp() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("wcs_tp", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property window_gear() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("window_gear", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property word_document() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("word_document", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property workflowIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("workflowIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property workplace() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("workplace", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property xls() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("xls", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

#End Region

#Region "Fields"

#End Region

End Class
