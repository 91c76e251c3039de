Option Compare Text

''' <summary>
''' The rest of the retail sale screen (frmRetailNew): the codes its pieces name under the names of
''' other versions of the program, each mapped onto the number the pieces or the program already
''' state, and the few members the pieces call that no piece holds.
''' Numbers marked INVENTED are stated nowhere in the code: they need the real server's numbers.
''' </summary>
Partial Public Class frmRetailNew

    ''' <summary>
    ''' tblCustomerMandatoryField.CustomerMandatoryFieldID, as ValidateMandetoryField checks them:
    ''' the customer panel's field numbers (eCustomerFieldID); the fields the panel does not number
    ''' come after them (INVENTED).
    ''' </summary>
    Private Enum eSaleOrderRequiredInfo
        FirstName = Calritro.View.UserControls.eCustomerFieldID.firstname
        LastName = Calritro.View.UserControls.eCustomerFieldID.lastname
        HomePhone = Calritro.View.UserControls.eCustomerFieldID.Phone
        Email = Calritro.View.UserControls.eCustomerFieldID.Email
        Sex = Calritro.View.UserControls.eCustomerFieldID.Sex
        Birthday = Calritro.View.UserControls.eCustomerFieldID.birthdate
        TimeWithEmployer = Calritro.View.UserControls.eCustomerFieldID.Years_Emp
        ResedentialStatus = Calritro.View.UserControls.eCustomerFieldID.ResidentialStatus
        MaritalStatus = Calritro.View.UserControls.eCustomerFieldID.MaritalStatus
        EmploymentType = Calritro.View.UserControls.eCustomerFieldID.EmploymentType
        EmploymentStatus = Calritro.View.UserControls.eCustomerFieldID.EmploymentStatus
        CustomerSource = Calritro.View.UserControls.eCustomerFieldID.Source
        PostCode = Calritro.View.UserControls.eCustomerFieldID.PostCode
        AddressLine1 = Calritro.View.UserControls.eCustomerFieldID.AddressLine1
        AddressLine2 = Calritro.View.UserControls.eCustomerFieldID.AddressLine2
        AddresLine3 = Calritro.View.UserControls.eCustomerFieldID.AddressLine3
        AdressLine4 = Calritro.View.UserControls.eCustomerFieldID.AddressLine4
        City = Calritro.View.UserControls.eCustomerFieldID.City
        State = Calritro.View.UserControls.eCustomerFieldID.State
        Country = Calritro.View.UserControls.eCustomerFieldID.CountryID
        NetworkReference = Calritro.View.UserControls.eCustomerFieldID.NetworkReference
        Mobile = 26
        CustomerCategory = 27
        AccountManager = 28
        AddressLine5 = 29
    End Enum

    ''' <summary>
    ''' The inventory audit codes of a sale (InventoryAuditAdd): the object type of a sale order (6,
    ''' as the despatch screens write it) and the item states a sold, returned or laid-away item
    ''' moves between (ItemStatus: in stock, sold, reserved; the return pool is 6 as well).
    ''' </summary>
    Private Class InventoryConfig
        Public Enum TransactionType
            NLGoodsSaleOrder = 6
        End Enum
        Public Enum StockMovementType
            OutGoing = ItemStatus.InStock
            InCommingStock = ItemStatus.Sold
            Accepted = ItemStatus.Reserved
        End Enum
    End Class

    ''' <summary>tblSaleOrder.SaleOrderStatusID of a despatched order.</summary>
    Private Enum EnumSaleOrderStatus
        Despatched = SaleOrderStatus.PartiallyDispatched
        FullyDespatched = SaleOrderStatus.FullyDispatched
    End Enum

    ''' <summary>tblTrackableItem.ItemStatusID under the name TrackableItemList is called with.</summary>
    Private Enum TrackableStatus
        InStock = ItemStatus.InStock
    End Enum

    ''' <summary>
    ''' tblProduct.ProductTypeID: 20 is the VoucherMe (gift) voucher as the pieces test it, 5 the SIM
    ''' card, 1 the handset; a repair fault is the repair screen's repair charge product (8).
    ''' </summary>
    Private Enum EnumProductType
        Handset = ProductType.Handset
        SIM = ProductType.SimCard
        RepairFault = Calritro.View.Repair.Enums.ProductType.RepairCharge
        Voucher = 20
        GiftVoucher = Voucher
        VoucherMe = Voucher
    End Enum

    Private Enum eProductTypes
        VoucherMe = EnumProductType.VoucherMe
    End Enum

    Private Enum ProductTypes
        Handset = EnumProductType.Handset
        SIM = EnumProductType.SIM
    End Enum

    Private Enum ENUM_CATEGORIES
        CATEGORY_VOUCHEME = EnumProductType.VoucherMe
    End Enum

    ''' <summary>tblProductClassTracking.TrackableFormatTypeID of a serial number (INVENTED).</summary>
    Private Enum ePrepayTrackableType
        SerialNo = 2
    End Enum

    ''' <summary>The product type a scanned product is checked as a prepay connection for (IsPrepayConnection's
    ''' second argument): the prepay SIM.</summary>
    Private Enum ePrepayProductSubClassID
        Connection = ProductTypes.SIM
    End Enum

    ''' <summary>The trackable columns GetTrackableColmunName looks up (TrackableFormatTypeID; INVENTED).</summary>
    Private Enum ProductTrackable
        IMEI = 1
        SerialNumber = ePrepayTrackableType.SerialNo
    End Enum

    ''' <summary>
    ''' The e-business process of the connections the generic connection wizard (frmSaleConectionWizardNEW)
    ''' makes: 13, as ShowConnectionWizardScreen selects them.
    ''' </summary>
    Private Enum EbusinessProcess
        MobileConnection = 13
    End Enum

    Private Enum EbusinessProcessTypes
        KoreanMobileTariff = EbusinessProcess.MobileConnection
    End Enum

    Private Const MNP_EBUSINESS_PROCESS_ID As Integer = EbusinessProcess.MobileConnection

    ''' <summary>System settings (SystemSettingID) the pieces read by name (INVENTED numbers).</summary>
    Private Enum eSystemSetting
        PickupNewStockItemAfterDays = 1160
    End Enum

    Private Enum EnumSystemSetting
        AllowSyncCreditNoteWithOutstandingCredit = 1161
    End Enum

    ''' <summary>The activity the EU fee web service is told of (EUFees.ActivityMode).</summary>
    Private Class PaymentMode
        Public Const Payment As String = "Payment"
    End Class

    ''' <summary>tblSaleOrder.QuickLinkTypeID of a quick link (INVENTED).</summary>
    Private Enum QuickLinkType
        Connection = 1
        ProductSearch = 2
    End Enum

    ''' <summary>The parameters of a quick link (QuicklinkParameterID; INVENTED).</summary>
    Private Enum QuickLinkParameterType
        Service_Provider_ID = 1
        Service_Sub_Type_ID = 2
        Connection_Wizard_ID = 3
        Network_Sales_ChannelID = 4
        ProductCategory_ID = 5
        ProductDepartment_ID = 6
    End Enum

    ''' <summary>
    ''' User rights (function IDs and permission levels, as frmUserRightsValidate.VerifyUserRight
    ''' takes them) that the pieces name in other versions' words. Function 1050 is the credit note
    ''' settlement the pieces check by number; the other function IDs are INVENTED. Permission 2 is
    ''' the edit level the pieces pass by number.
    ''' </summary>
    Private Enum RightsEnum
        AddEditPrice = 1162
        EditDiscount = 1163
        CashBack = 1164
        EditCost = 1165
        ChangeSaleEmployee = 1166
    End Enum

    Private Enum RightLevel
        AddOrEdit = 2
    End Enum

    Private Enum EnumActions
        SettleCreditNoteWithOutstandingCredit = RightLevel.AddOrEdit
    End Enum

    Private Enum ModuleIDs
        ChangeCashBackPaymentTerms = 1167
    End Enum

    Private Enum eScreen
        IgnoreStockAgeErrorMessage = 1168
    End Enum

    Private Enum int32_UserTypeTaskRights
        Create = RightLevel.AddOrEdit
    End Enum

    Private Enum UserRight
        CanOverrideStockQuantity = 1169
    End Enum

    Private Enum enumUserRightType
        CompanyParameters = RightLevel.AddOrEdit
    End Enum

    Private Enum UsersRights
        FullRight = RightLevel.AddOrEdit
    End Enum

    Private Class General
        Public Enum UserRights
            MaintainSaleUpdateMRCForBroadBandPackage = 1173
        End Enum
    End Class

    Private Class enumObjects
        Public Const Cost As Integer = 1174
        Public Const ProductPriceEditing As Integer = RightsEnum.AddEditPrice
        Public Const VoucherProductPriceEditing As Integer = 1175
    End Class

    ''' <summary>
    ''' The sale order at this position of the searched sale orders (the Previous/Next buttons):
    ''' setting it shows that sale order.
    ''' </summary>
    Private WriteOnly Property iDocumentID() As Integer
        Set(ByVal value As Integer)
            iSaleOrderID = value
            Me.ListSale(iSaleOrderID)
        End Set
    End Property

    ''' <summary>
    ''' The sale order the screen shows when it opens (frmCreditResults sets it before Show): it is
    ''' loaded for display, as SaleOrderID(True) loads it.
    ''' </summary>
    Public WriteOnly Property LoadSale() As Integer
        Set(ByVal value As Integer)
            Me.SaleOrderID(True) = value
        End Set
    End Property

    ''' <summary>
    ''' Members the connection wizards set on the sale screen under its older name (frmSale), each
    ''' the member of this screen that the same wizards set when it is a frmRetailNew: the sale
    ''' date's picker, the connection's products, and the print boxes the connection asks for (a
    ''' network-registered sale prints the connection, PrintConnection).
    ''' </summary>
    Friend ReadOnly Property dtpDateTime() As DateTimePicker
        Get
            Return dtpSaleOrderDate
        End Get
    End Property

    Public WriteOnly Property ProductIDs(Optional ByVal iConnectionID As Integer = Nothing, Optional ByVal bDeal As Boolean = False) As Integer()
        Set(ByVal value As Integer())
            Me.SelectedProductIDs(iConnectionID, bDeal) = value
        End Set
    End Property

    Public WriteOnly Property HasNetworkSale() As Boolean
        Set(ByVal value As Boolean)
            Me.PrintConnection = value
        End Set
    End Property

    Public WriteOnly Property SetInvoiceCheckBox() As Boolean
        Set(ByVal value As Boolean)
            Me.PrintInvoice = value
        End Set
    End Property

    Public WriteOnly Property SetInsuranceCheckBox() As Boolean
        Set(ByVal value As Boolean)
            Me.PrintInsuranceApplicationCheck = value
        End Set
    End Property

    Public WriteOnly Property SetCashBackCheckBox() As Boolean
        Set(ByVal value As Boolean)
            Me.PrintCashback = value
        End Set
    End Property

    ''' <summary>
    ''' Retrieves a saved sale into the screen: a layaway is opened for editing as a layaway
    ''' (LayawaySaleOrderID), on the fulfilment site given (0: the one it was saved with).
    ''' </summary>
    Private Sub RetrieveSale(ByVal iFulfilmentSiteID As Integer, ByVal iSaleOrderIDToRetrieve As Integer, ByVal iCustomerIDOfSale As Integer, ByVal iSalePersonIDOfSale As Integer, ByVal bLayaway As Boolean)
        If iFulfilmentSiteID <> 0 Then xLayawayFulfillmentSiteId = iFulfilmentSiteID
        Me.LayawaySaleOrderID(False, bLayaway) = iSaleOrderIDToRetrieve
    End Sub

    ''' <summary>
    ''' After the connection wizard: the handset line at this row of the sale takes the price the
    ''' wizard gave the handset as a connection component (GetSellingPrice), when it gave one.
    ''' </summary>
    Private Sub SalesPriceApplyForHandset(ByVal iRowIndex As Integer, ByVal dtProducts As DataTable, ByVal dvSaleOrderDetail As DataView)
        If iRowIndex < 0 OrElse iRowIndex >= dvSaleOrderDetail.Count Then Exit Sub
        Dim drvLine As DataRowView = dvSaleOrderDetail(iRowIndex)
        If IsDBNull(drvLine("ProductID")) Then Exit Sub
        Dim drProduct() As DataRow = dtProducts.Select("ProductID=" & CInt(drvLine("ProductID")))
        If drProduct.Length = 0 OrElse IsDBNull(drProduct(0)("ProductTypeID")) OrElse CInt(drProduct(0)("ProductTypeID")) <> ProductType.Handset Then Exit Sub
        Dim dPrice As Decimal = GetSellingPrice(CInt(drvLine("ProductID")))
        If dPrice > 0 AndAlso (IsDBNull(drvLine("SellingPrice")) OrElse CDec(drvLine("SellingPrice")) <> dPrice) Then
            drvLine("SellingPrice") = dPrice
        End If
    End Sub

End Class

''' <summary>
''' The prepay flags of the connection definition tables, as frmRetailNew.IsPrepayConnection reads
''' them off each row: the product type a product class is a prepay handset or SIM of (0 when it is
''' none), and whether a connection definition component is a prepay one.
''' </summary>
Friend Module RetailNewPrepayRows

    <System.Runtime.CompilerServices.Extension()> _
    Friend Function IsPrepayHandset(ByVal dr As DataRow) As Integer
        Return If(Flag(dr, "IsPrepayHandset"), ProductType.Handset, 0)
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Friend Function IsPrepaySIM(ByVal dr As DataRow) As Integer
        Return If(Flag(dr, "IsPrepaySIM"), ProductType.SimCard, 0)
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Friend Function IsPrepayConnectionDefinitionComponent(ByVal dr As DataRow) As Boolean
        Return Flag(dr, "IsPrePay")
    End Function

    Private Function Flag(ByVal dr As DataRow, ByVal sColumn As String) As Boolean
        Return dr.Table.Columns.Contains(sColumn) AndAlso Not IsDBNull(dr(sColumn)) AndAlso CBool(dr(sColumn))
    End Function

End Module
