Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' What the manager window's pieces read and none of them holds: its message titles, the names
''' of its grid's tick columns, and the codes (channels, statuses, rights, types) its lists and
''' actions compare with. Where callarel already holds a code under another name, the value is
''' that one (channels: mCommon.SaleOrderChannel; proof
''' and credit check states: frmConnectionDetails' rules; permission 2: execute).
''' </summary>
Partial Public Class frmManager

    Private Const msgTitle As String = mCommon.sApplicationName
    Private Const gsFORM_CAPTION As String = mCommon.sApplicationName
    Private Const msgSuccessUpdate As String = "Successfully updated."

    ''' <summary>The tick column of the reserved purchase order list, and its filter's comparison.</summary>
    Private Const bColumnName As String = "bSelect"
    Private Const compEqu As String = "="
    Private Const bAllocatedSaleOrders As String = "bAllocatedSaleOrders"

    Private Class enumcalritro
        ''' <summary>Sale channels (tblChannel.ChannelID).</summary>
        Public Enum lEnumcalritro
            RetailID = mCommon.SaleOrderChannel.Retail
            CallCenterID = mCommon.SaleOrderChannel.CallCentre
            B2BID = mCommon.SaleOrderChannel.B2B
            Distributor = mCommon.SaleOrderChannel.Distribution
            InternetID = mCommon.SaleOrderChannel.Internet
            ExternalCallCenterID = mCommon.SaleOrderChannel.ExternalCallCentre
            CSPortalID = 8
        End Enum
    End Class

    Private Enum enumRetailChannels
        InternetSale = mCommon.SaleOrderChannel.Internet
    End Enum

    ''' <summary>Sale channels of the order validation lists.</summary>
    Private Enum saleschannel
        Telesales = mCommon.SaleOrderChannel.CallCentre
        Website = mCommon.SaleOrderChannel.Internet
        Telesales1 = 8
        Telesales2 = 9
        Telesales3 = 10
        Telesales4 = 11
    End Enum

    ''' <summary>The rights (function IDs) that let a user validate the orders of a channel.</summary>
    Private Enum UserRightsChoices
        WebsiteOrdersValidation = 1201
        TelesalesOrdersValidation = 1202
        Telesales1OrdersValidation = 1203
        Telesales2OrdersValidation = 1204
        Telesales3OrdersValidation = 1205
        Telesales4OrdersValidation = 1206
    End Enum

    Private Class CmbBoxItem
        ''' <summary>Tax rules (tblTaxRule.TaxRuleID): prices exclusive or inclusive of VAT.</summary>
        Public Enum eVATRuleItem
            EXCLUSIVEVAT = 1
            INCLUSIVEVAT = 2
        End Enum
    End Class

    ''' <summary>A connection's proof state (ProofCompletedID), as frmConnectionDetails reads it.</summary>
    Private Enum ProofCompleted
        NotApplicable = 1
        NotCompleted = 2
        PartiallyCompleted = 3
        Completed = 4
    End Enum

    ''' <summary>A connection's credit check state (CreditCheckCompletedID).</summary>
    Private Enum CreditCheckCompleted
        NotApplicable = 1
        NotCompleted = 2
        PartiallyCompleted = 3
        Completed = 4
    End Enum

    Private Enum eFunctionPermission
        PermitAction = 2
    End Enum

    ''' <summary>Rights (function IDs) the manager window checks by name.</summary>
    Private Enum eFunction
        CompleteConnectionRefOverride = 1172
    End Enum

    Private Enum AccessRightsObjectID
        Supplier_Credit_Notes = 1171
    End Enum

    Private Enum AccessRightID
        Export = 2
    End Enum

    ''' <summary>Sale order line states of the pick list and despatch lists.</summary>
    Private Enum enumSaleStatus
        Despatch_Initiated = 24
        PickListPending = 25
    End Enum

    Private Enum enumFilters
        DespatchPending = CompanyDepartmentFunction.Warehouse_DespatchPending
    End Enum

    ''' <summary>Networks of the network integration service (its pNetworkID).</summary>
    Private Enum NetworkTypeFullName
        Telkomsel = 1
    End Enum

    Private Enum cNetworkIntegrationContractStatus
        Register = 1
    End Enum

    Private Enum NetIntegrationTransActionType
        Register = 1
        StatusUpdate = 2
    End Enum

    Private Class LookupDataAccess
        ''' <summary>Purchase order states (PurchaseOrderStatusID).</summary>
        Public Enum Statuses
            Approved = 2
            Cancelled = 4
        End Enum

        ''' <summary>Purchase order progress (OrderStatusTypeID).</summary>
        Public Enum PurchaseOrderStatuses
            Approved = 2
            Cancelled = 4
        End Enum
    End Class

    Private Enum POStatus
        Cancelled = LookupDataAccess.Statuses.Cancelled
    End Enum

    Private Enum OrderStatusType
        Cancelled = LookupDataAccess.PurchaseOrderStatuses.Cancelled
    End Enum

    ''' <summary>Goods received notes (GRNTypeID): from a supplier, or from a despatch.</summary>
    Private Enum GRNTypes
        GRNType_Supplier = 1
        GRNType_Despatch = 2
    End Enum

    Private Class DynamicEntity
        ''' <summary>Sale order states of the dealer (web) orders.</summary>
        Public Enum SOStatus
            COMMITTED = 3
            INVOICE_SENT = 7
        End Enum
    End Class

    ''' <summary>Products' e-business processes (EBusinessProcessID).</summary>
    Private Enum eBusinessProcess
        Bolton = 12
    End Enum

    Private Enum cChannel
        Retail = mCommon.SaleOrderChannel.Retail
    End Enum

    ''' <summary>Pending e-mails' state (ProccessingStatusID; 1 = pending) and application.</summary>
    Private Enum ProccessingStatus
        Start = 1
    End Enum

    Private Enum Applications
        None = 0
    End Enum

    Private Function GetInvoicePrint(ByVal intInvoiceID As Integer) As DataSet
        Return Common.oWS.InvoicePrinting(intInvoiceID, cSession.DealerCode)
    End Function
End Class
