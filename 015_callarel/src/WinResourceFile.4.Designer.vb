Option Strict On
Option Explicit On


Partial Friend Class WinResourceFile

    Friend Shared ReadOnly Property frmDespatchNAdvanceDisregard_DisregardSuccess_Msg() As String
        Get
            Return ResourceManager.GetString("frmDespatchNAdvanceDisregard_DisregardSuccess_Msg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmDespatchNAdvanceDisregard_QtyExceeded_Msg() As String
        Get
            Return ResourceManager.GetString("frmDespatchNAdvanceDisregard_QtyExceeded_Msg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmDespatchNAdvanceDisregard_UndoDisregardSuccess_Msg() As String
        Get
            Return ResourceManager.GetString("frmDespatchNAdvanceDisregard_UndoDisregardSuccess_Msg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmDespatchNAdvanceDisregard_UndoQtyExceeded_Msg() As String
        Get
            Return ResourceManager.GetString("frmDespatchNAdvanceDisregard_UndoQtyExceeded_Msg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmDespatchNSimple_AlreadyAdded_Msg() As String
        Get
            Return ResourceManager.GetString("frmDespatchNSimple_AlreadyAdded_Msg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmDespatchNSimple_DespatchSuccess_Msg() As String
        Get
            Return ResourceManager.GetString("frmDespatchNSimple_DespatchSuccess_Msg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmDespatchNSimple_FullForItem_Msg() As String
        Get
            Return ResourceManager.GetString("frmDespatchNSimple_FullForItem_Msg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmDespatchNSimple_IntangibleConnectedAccess_Msg() As String
        Get
            Return ResourceManager.GetString("frmDespatchNSimple_IntangibleConnectedAccess_Msg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmDespatchNSimple_InventoryNotAdequate_Msg() As String
        Get
            Return ResourceManager.GetString("frmDespatchNSimple_InventoryNotAdequate_Msg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmDespatchNSimple_ManyItems_Msg() As String
        Get
            Return ResourceManager.GetString("frmDespatchNSimple_ManyItems_Msg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmDespatchNSimple_ManyItemsQuestion_Msg() As String
        Get
            Return ResourceManager.GetString("frmDespatchNSimple_ManyItemsQuestion_Msg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmDespatchNSimple_NoItems_Msg() As String
        Get
            Return ResourceManager.GetString("frmDespatchNSimple_NoItems_Msg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmDespatchNSimple_NotInDespatch_Msg() As String
        Get
            Return ResourceManager.GetString("frmDespatchNSimple_NotInDespatch_Msg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmDespatchNSimple_QtyExceeded_Msg() As String
        Get
            Return ResourceManager.GetString("frmDespatchNSimple_QtyExceeded_Msg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmDespatchNSimple_SupplierRestriction_Msg() As String
        Get
            Return ResourceManager.GetString("frmDespatchNSimple_SupplierRestriction_Msg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmDespatchSearch_text() As String
        Get
            Return ResourceManager.GetString("frmDespatchSearch_text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmGP_Text() As String
        Get
            Return ResourceManager.GetString("frmGP_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmGRNSearch_text() As String
        Get
            Return ResourceManager.GetString("frmGRNSearch_text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmHandset_Text() As String
        Get
            Return ResourceManager.GetString("frmHandset_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmIncreasingQuantity_Text() As String
        Get
            Return ResourceManager.GetString("frmIncreasingQuantity_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmInsurance_AccountName() As String
        Get
            Return ResourceManager.GetString("frmInsurance_AccountName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmInsurance_AddressLine1() As String
        Get
            Return ResourceManager.GetString("frmInsurance_AddressLine1", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmInsurance_FirstName() As String
        Get
            Return ResourceManager.GetString("frmInsurance_FirstName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmInsurance_LastName() As String
        Get
            Return ResourceManager.GetString("frmInsurance_LastName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmInsurance_Make() As String
        Get
            Return ResourceManager.GetString("frmInsurance_Make", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmInsurance_Make_Length() As String
        Get
            Return ResourceManager.GetString("frmInsurance_Make_Length", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmInsurance_Model() As String
        Get
            Return ResourceManager.GetString("frmInsurance_Model", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmInsurance_Model_Length() As String
        Get
            Return ResourceManager.GetString("frmInsurance_Model_Length", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmInsurance_PostCode() As String
        Get
            Return ResourceManager.GetString("frmInsurance_PostCode", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmInsurance_Text() As String
        Get
            Return ResourceManager.GetString("frmInsurance_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmLogin_Text() As String
        Get
            Return ResourceManager.GetString("frmLogin_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmMessageComposer_Text() As String
        Get
            Return ResourceManager.GetString("frmMessageComposer_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmMessageReader_Text() As String
        Get
            Return ResourceManager.GetString("frmMessageReader_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmMessageRecipient_Text() As String
        Get
            Return ResourceManager.GetString("frmMessageRecipient_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmMessageSearch_Text() As String
        Get
            Return ResourceManager.GetString("frmMessageSearch_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmNetworkSelection_Text() As String
        Get
            Return ResourceManager.GetString("frmNetworkSelection_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmNumberPorting_Text() As String
        Get
            Return ResourceManager.GetString("frmNumberPorting_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmOutstandingDeliveries_text() As String
        Get
            Return ResourceManager.GetString("frmOutstandingDeliveries_text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmPayments_Text() As String
        Get
            Return ResourceManager.GetString("frmPayments_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmPickList_Printers_Not_Setup() As String
        Get
            Return ResourceManager.GetString("frmPickList_Printers_Not_Setup", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmPOSearch_text() As String
        Get
            Return ResourceManager.GetString("frmPOSearch_text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmProductSearch_ConnectablityValidate() As String
        Get
            Return ResourceManager.GetString("frmProductSearch_ConnectablityValidate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmProductSearch_ProductSelectValidate() As String
        Get
            Return ResourceManager.GetString("frmProductSearch_ProductSelectValidate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmProductSearch_SearchHandset() As String
        Get
            Return ResourceManager.GetString("frmProductSearch_SearchHandset", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmProductSearch_SearchTariff() As String
        Get
            Return ResourceManager.GetString("frmProductSearch_SearchTariff", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmProductSearch_Text() As String
        Get
            Return ResourceManager.GetString("frmProductSearch_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmProductTrackableSearch_ItemAlreadyExist() As String
        Get
            Return ResourceManager.GetString("frmProductTrackableSearch_ItemAlreadyExist", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmProductTrackableSearch_ItemFindFail() As String
        Get
            Return ResourceManager.GetString("frmProductTrackableSearch_ItemFindFail", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmProductTrackableSearch_ItemNotEntered() As String
        Get
            Return ResourceManager.GetString("frmProductTrackableSearch_ItemNotEntered", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmProductTrackableSearch_NotSupplyBySupplier() As String
        Get
            Return ResourceManager.GetString("frmProductTrackableSearch_NotSupplyBySupplier", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmProductTrackableSearch_SupplierNoProducts() As String
        Get
            Return ResourceManager.GetString("frmProductTrackableSearch_SupplierNoProducts", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmProductTrackableSearch_Text() As String
        Get
            Return ResourceManager.GetString("frmProductTrackableSearch_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmReplenishingFormula_Caption_Text() As String
        Get
            Return ResourceManager.GetString("frmReplenishingFormula_Caption_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRestockItem_Text() As String
        Get
            Return ResourceManager.GetString("frmRestockItem_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmRetail_trackable_ItemNotFound() As String
        Get
            Return ResourceManager.GetString("frmRetail_trackable_ItemNotFound", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_AccountManagerValidate() As String
        Get
            Return ResourceManager.GetString("frmSale_AccountManagerValidate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_BackOrderMsg() As String
        Get
            Return ResourceManager.GetString("frmSale_BackOrderMsg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_btnAddConnection_ToolTip() As String
        Get
            Return ResourceManager.GetString("frmSale_btnAddConnection_ToolTip", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_CancelConfirm() As String
        Get
            Return ResourceManager.GetString("frmSale_CancelConfirm", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_CloseConfirm() As String
        Get
            Return ResourceManager.GetString("frmSale_CloseConfirm", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_CloseConfirm_With_Layaway() As String
        Get
            Return ResourceManager.GetString("frmSale_CloseConfirm_With_Layaway", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_ConfirmConnectionDelete() As String
        Get
            Return ResourceManager.GetString("frmSale_ConfirmConnectionDelete", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_DefaultLocationValidate() As String
        Get
            Return ResourceManager.GetString("frmSale_DefaultLocationValidate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_FutureDateValidation() As String
        Get
            Return ResourceManager.GetString("frmSale_FutureDateValidation", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_ItemConnect_Confirm() As String
        Get
            Return ResourceManager.GetString("frmSale_ItemConnect_Confirm", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_ItemNotFound() As String
        Get
            Return ResourceManager.GetString("frmSale_ItemNotFound", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_Layaway_Confirm() As String
        Get
            Return ResourceManager.GetString("frmSale_Layaway_Confirm", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_Layaway_NoRecords() As String
        Get
            Return ResourceManager.GetString("frmSale_Layaway_NoRecords", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_Layaway_Validate() As String
        Get
            Return ResourceManager.GetString("frmSale_Layaway_Validate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_PartialDeliveryMsg() As String
        Get
            Return ResourceManager.GetString("frmSale_PartialDeliveryMsg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_PaymentValidate() As String
        Get
            Return ResourceManager.GetString("frmSale_PaymentValidate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_PaymentValidate_Credit() As String
        Get
            Return ResourceManager.GetString("frmSale_PaymentValidate_Credit", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_PaymentValidate_Debit() As String
        Get
            Return ResourceManager.GetString("frmSale_PaymentValidate_Debit", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_Pipeline_Text() As String
        Get
            Return ResourceManager.GetString("frmSale_Pipeline_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_Printers_Not_Setup() As String
        Get
            Return ResourceManager.GetString("frmSale_Printers_Not_Setup", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_ProductSoldAtOtherWorkstation() As String
        Get
            Return ResourceManager.GetString("frmSale_ProductSoldAtOtherWorkstation", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_QtyInStockValidate() As String
        Get
            Return ResourceManager.GetString("frmSale_QtyInStockValidate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_SaleDateChange() As String
        Get
            Return ResourceManager.GetString("frmSale_SaleDateChange", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_SaleDateValidate() As String
        Get
            Return ResourceManager.GetString("frmSale_SaleDateValidate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_Text() As String
        Get
            Return ResourceManager.GetString("frmSale_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_Text_B2B() As String
        Get
            Return ResourceManager.GetString("frmSale_Text_B2B", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_Text_CallCentre() As String
        Get
            Return ResourceManager.GetString("frmSale_Text_CallCentre", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_Text_Distribution() As String
        Get
            Return ResourceManager.GetString("frmSale_Text_Distribution", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_Text_ExternalCallCentre() As String
        Get
            Return ResourceManager.GetString("frmSale_Text_ExternalCallCentre", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_Text_Internet() As String
        Get
            Return ResourceManager.GetString("frmSale_Text_Internet", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_Text_Return() As String
        Get
            Return ResourceManager.GetString("frmSale_Text_Return", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSale_TrackableSoldAtOtherWorkstation() As String
        Get
            Return ResourceManager.GetString("frmSale_TrackableSoldAtOtherWorkstation", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleBase_CancelOrderQtymsg() As String
        Get
            Return ResourceManager.GetString("frmSaleBase_CancelOrderQtymsg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleBase_CancelRemainderMsg() As String
        Get
            Return ResourceManager.GetString("frmSaleBase_CancelRemainderMsg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleBase_Cv2AvsCheckIncompleted_Msg() As String
        Get
            Return ResourceManager.GetString("frmSaleBase_Cv2AvsCheckIncompleted_Msg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleBase_DecreaseProductQtyMsg() As String
        Get
            Return ResourceManager.GetString("frmSaleBase_DecreaseProductQtyMsg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleBase_NoProducts_Msg() As String
        Get
            Return ResourceManager.GetString("frmSaleBase_NoProducts_Msg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleBase_OverLimitMsg() As String
        Get
            Return ResourceManager.GetString("frmSaleBase_OverLimitMsg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleBase_UnavailableProductValidateMsg() As String
        Get
            Return ResourceManager.GetString("frmSaleBase_UnavailableProductValidateMsg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnections_Text_Delete() As String
        Get
            Return ResourceManager.GetString("frmSaleConnections_Text_Delete", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnections_Text_Edit() As String
        Get
            Return ResourceManager.GetString("frmSaleConnections_Text_Edit", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnections_Text_RemoveItem() As String
        Get
            Return ResourceManager.GetString("frmSaleConnections_Text_RemoveItem", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnections_UpgradeRef_B2B_msg() As String
        Get
            Return ResourceManager.GetString("frmSaleConnections_UpgradeRef_B2B_msg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_AgreementRefOverride() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_AgreementRefOverride", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_AltAgreementRefOverride() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_AltAgreementRefOverride", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_CombinationNotInMatrix() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_CombinationNotInMatrix", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_ConnectionDefinitionValidate() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_ConnectionDefinitionValidate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_CustomerValidate() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_CustomerValidate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_DocumentCountOverride() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_DocumentCountOverride", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_DocumentCountValidate() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_DocumentCountValidate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_Handset_NoSupplier() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_Handset_NoSupplier", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_HandsetIMEIValidate() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_HandsetIMEIValidate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_HandsetValidate() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_HandsetValidate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_InsuranceValidate() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_InsuranceValidate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_Multiplicity00Validate() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_Multiplicity00Validate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_Multiplicity01Validate() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_Multiplicity01Validate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_Multiplicity11Validate() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_Multiplicity11Validate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_Multiplicity1nValidate() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_Multiplicity1nValidate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_PhoneNoMismatch() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_PhoneNoMismatch", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_PhoneNoValidate() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_PhoneNoValidate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_Product_NotAValidSupplier() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_Product_NotAValidSupplier", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_ServiceValidate() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_ServiceValidate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_SimCardValidate() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_SimCardValidate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_SupplierNotAdhereConnection() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_SupplierNotAdhereConnection", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_SupplierSelected_NotSupply() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_SupplierSelected_NotSupply", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_Tariff_NoSupplier() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_Tariff_NoSupplier", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_Tariff_NotAValidSupplier() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_Tariff_NotAValidSupplier", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_TariffOptionValidate() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_TariffOptionValidate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_TariffValidate() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_TariffValidate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_Text_Edit() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_Text_Edit", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_Text_Migrate() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_Text_Migrate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_Text_New() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_Text_New", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_Text_Prepay() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_Text_Prepay", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_Text_Standard() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_Text_Standard", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_Text_Upgrade() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_Text_Upgrade", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleConnectionWizard_TrackableItem_NotFound() As String
        Get
            Return ResourceManager.GetString("frmSaleConnectionWizard_TrackableItem_NotFound", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleDiscount_Text() As String
        Get
            Return ResourceManager.GetString("frmSaleDiscount_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleEmployee_Text() As String
        Get
            Return ResourceManager.GetString("frmSaleEmployee_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleHandsetTariffServiceProviders_Text() As String
        Get
            Return ResourceManager.GetString("frmSaleHandsetTariffServiceProviders_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleHandsetTariffServiceProviders_Text_Supplier() As String
        Get
            Return ResourceManager.GetString("frmSaleHandsetTariffServiceProviders_Text_Supplier", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleItemEdit_Text() As String
        Get
            Return ResourceManager.GetString("frmSaleItemEdit_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleLayaway_Text() As String
        Get
            Return ResourceManager.GetString("frmSaleLayaway_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleNote_Text() As String
        Get
            Return ResourceManager.GetString("frmSaleNote_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSalePipeLineDetail_Text() As String
        Get
            Return ResourceManager.GetString("frmSalePipeLineDetail_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleReturn_DefaultLocationValidation() As String
        Get
            Return ResourceManager.GetString("frmSaleReturn_DefaultLocationValidation", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleReturnExchange_txt() As String
        Get
            Return ResourceManager.GetString("frmSaleReturnExchange_txt", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleReturnForChannel_Text() As String
        Get
            Return ResourceManager.GetString("frmSaleReturnForChannel_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleSearch_Text() As String
        Get
            Return ResourceManager.GetString("frmSaleSearch_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSaleTariffHandsetMatrix_Text() As String
        Get
            Return ResourceManager.GetString("frmSaleTariffHandsetMatrix_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FrmSelectConnection_Text_Deal_Delete() As String
        Get
            Return ResourceManager.GetString("FrmSelectConnection_Text_Deal_Delete", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FrmSelectConnection_Text_Deal_Edit() As String
        Get
            Return ResourceManager.GetString("FrmSelectConnection_Text_Deal_Edit", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FrmSelectConnection_Text_Upgrade_Connection() As String
        Get
            Return ResourceManager.GetString("FrmSelectConnection_Text_Upgrade_Connection", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmSupplierSearch_text() As String
        Get
            Return ResourceManager.GetString("frmSupplierSearch_text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmTarget_Text() As String
        Get
            Return ResourceManager.GetString("frmTarget_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmTariff_Text() As String
        Get
            Return ResourceManager.GetString("frmTariff_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmTrackableItemAdd_LocationValidate() As String
        Get
            Return ResourceManager.GetString("frmTrackableItemAdd_LocationValidate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmTrackableItemAdd_SupplierValidate() As String
        Get
            Return ResourceManager.GetString("frmTrackableItemAdd_SupplierValidate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmTrackableItemAdd_Text() As String
        Get
            Return ResourceManager.GetString("frmTrackableItemAdd_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmTrackableItemAdd_TrackableItemAddConfirm() As String
        Get
            Return ResourceManager.GetString("frmTrackableItemAdd_TrackableItemAddConfirm", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmTrackableItemAdd_TrackableItemValidate() As String
        Get
            Return ResourceManager.GetString("frmTrackableItemAdd_TrackableItemValidate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmTrackableItemAdd_ValidateDataType() As String
        Get
            Return ResourceManager.GetString("frmTrackableItemAdd_ValidateDataType", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmTrackableItemAdd_ValidateMaxLength() As String
        Get
            Return ResourceManager.GetString("frmTrackableItemAdd_ValidateMaxLength", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmTrackableItemAdd_ValidateMinLength() As String
        Get
            Return ResourceManager.GetString("frmTrackableItemAdd_ValidateMinLength", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmTrackableItemAdd_ValidateTrackableNumber() As String
        Get
            Return ResourceManager.GetString("frmTrackableItemAdd_ValidateTrackableNumber", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmUserRightsValidate_Text() As String
        Get
            Return ResourceManager.GetString("frmUserRightsValidate_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmUserRightsValidate_VerifyPasswordFail() As String
        Get
            Return ResourceManager.GetString("frmUserRightsValidate_VerifyPasswordFail", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmUserRightsValidate_VerifyPrivilagesFail() As String
        Get
            Return ResourceManager.GetString("frmUserRightsValidate_VerifyPrivilagesFail", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property frmViewNote_Text() As String
        Get
            Return ResourceManager.GetString("frmViewNote_Text", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property From_To_DateValidationMsg() As String
        Get
            Return ResourceManager.GetString("From_To_DateValidationMsg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property fulfilmentIcon() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("fulfilmentIcon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property funnel_add() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("funnel_add", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property funnel_delete() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("funnel_delete", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property funnel_preferences() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("funnel_preferences", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property gear_ok() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("gear_ok", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Generate() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Generate", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Generate_and_run_now() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Generate_and_run_now", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property generate_discrepancies() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("generate_discrepancies", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Greeting2009_3() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Greeting2009_3", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

End Class
