Partial Public Module mCommon

    ''' <summary>
    ''' tblTrackableItem.ItemStatusID: 1 in stock, 2 reserved, 6 return pool, 8 disregarded,
    ''' 10 reserved for loan, 13 not yet despatched, 16 repair pool, as the screens that filter and
    ''' set it number them.
    ''' </summary>
    Public Enum ItemStatus
        InStock = 1
        Reserved = 2
        Sold = 3
        Returned = 4
        ReturnedStock = 5
        ReturnPool = 6
        LostStock = 7
        Disregarded = 8
        ReservedLoan = 10
        ReadyForPrint = 11
        Available = 12
        OnManifest = 13
        DealerReturnStock = 14
        ArrivedatLocationafterReturn = 15
        RepairPool = 16
    End Enum

    ''' <summary>The payment method a shift's discrepancy reason or added payment item is for
    ''' (frmShiftDiscrepancyReason, frmShiftAddPaymentItem): tblShiftDetail.PaymentMethodID.</summary>
    Public Enum ReasonType
        eTypeCash = 1
        eTypeCheque = 2
        eTypeDebitCard = 3
        eTypeCreditCard = 4
    End Enum

    ''' <summary>Shift discrepancy kinds passed where a payment method is expected: vouchers are
    ''' payment method 7.</summary>
    Public Enum LanguageID
        VoucherDiscrepancy = 7
    End Enum

    ''' <summary>The invoice and credit note layouts (system settings 48 and 81): rptInvoice (1),
    ''' its alternate formats (2, 5), the pre-printed stationery (3), format 4 and the site's own
    ''' logos (6).</summary>
    Public Enum Templates
        Template1 = 1
        Template2 = 2
        Template3 = 3
        Template4 = 4
        Template5 = 5
        Template6 = 6
    End Enum

    ''' <summary>tblInvoice.InvoiceTypeID: a sale invoice or a credit note.</summary>
    Public Enum enumTransactionType
        saleInvoice = 1
        creditNoteInvoice = 2
    End Enum

    ''' <summary>
    ''' Codes the retail sale screen (frmRetailNew) and the invoice screen name under callarel's
    ''' mCommon. Function IDs and supplier IDs marked INVENTED are stated nowhere in the code: they
    ''' need the real server's numbers. Permission 2 is the edit level the screens pass by number.
    ''' </summary>
    Public Enum ePaymentSupplier
        GEMALTO = 101 'INVENTED (tblExternalSupplier.ExternalSupplierID)
        FASTOBOX = 102 'INVENTED
    End Enum

    Public Enum UserRightType
        Allow = 2
        Edit = 2
        Add_Edit = 2
        Override = 2
    End Enum

    Public Enum eUserRightsType
        Normal = UserRightType.Edit
    End Enum

    Public Enum ePosRights
        CancelSaleOrder = 1176 'INVENTED
    End Enum

    Public Enum enumFunctionTask
        perSaleOrdersCancel = ePosRights.CancelSaleOrder
        perViewPlaceSaleCommission = 1177 'INVENTED
    End Enum

    Public Enum EnmAdministrationFunctions
        ChangeCashBackPriceDiscountVAT = 1171 'INVENTED
        LayAwayCancel = 1172 'INVENTED
        ChangeSaleOrderDate = 1178 'INVENTED
    End Enum

    ''' <summary>The items TrackableItemList reloads into the cache after a sale is cancelled: those in stock.</summary>
    Public Enum eProductTrackableNonTrackableStatus
        TrackableOnly = ItemStatus.InStock
    End Enum

    ''' <summary>What UpdateInventory does to a trackable item: taking it out of the cart puts it back in stock.</summary>
    Public Enum eUpDateInventoryActions
        RemoveFromCart = ItemStatus.InStock
    End Enum

    ''' <summary>Features of the system an employee is let use (EmployeeAccessPermited): seeing a card's
    ''' number in clear at the payment screen (INVENTED number).</summary>
    Public Enum en_SystemFeatures
        ViewDecryptedCardNumber = 1185
    End Enum

End Module
