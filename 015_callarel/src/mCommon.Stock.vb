''' <summary>
''' The codes the stock and purchasing screens pass to the server and compare with what it sends
''' back, written from their callers (tblGRN.ObjectTypeID 8 as frmGRN books it, etc.).
''' </summary>
Partial Public Module mCommon

    ''' <summary>The permission a right is checked for (frmUserRightsValidate.VerifyUserRight).</summary>
    Public Enum PermissionTypes
        Read = 1
        ReadWriteExecute = 2
    End Enum

    ''' <summary>Object types GetNextReference numbers (tblGRN is 8).</summary>
    Public Enum BOObjectTypes
        GoodsReceivedNoteHead = 8
    End Enum

    Public Enum TReference
        eGoodsReceived = 8
    End Enum

    Public Enum cDefaultTransactionType
        ecSupplierReturn = 15
    End Enum

    ''' <summary>The kinds of supplier SearchSupplier lists.</summary>
    Public Enum TSupplierType
        eSupplier = 1
        eCourier = 2
    End Enum

    ''' <summary>tblSupplierReturnDetail item statuses an item may be returned from.</summary>
    Public Enum SupplierReturnItemStatus
        Available = 1
        InUse = 2
        NotAvailable = 3
    End Enum

    ''' <summary>The module and level AccessPermited checks.</summary>
    Public Enum PermissionModule
        Product = 1
    End Enum

    Public Enum PermissionLevel
        Read = 1
        Admin = 2
    End Enum

    ''' <summary>Purchase order statuses (tblPurchaseOrder.OrderStatusTypeID / StatusID).</summary>
    Public Enum OrderStatusType
        enmNotAllocated = 1
        enmPartAllocated = 2
        enmFullyReceived = 3
        Cancelled = 4
    End Enum

    ''' <summary>tblGRN.GRNTypeID.</summary>
    Public Enum gGRNGoodsTypeID
        Purchase = 1
        StockTransfer = 2
        FurtherStockReceiving = 3
        ServicePartReceiving = 4
    End Enum

    Public Enum enumGRNType
        Purchase = 1
        StockTransfer = 2
        FurtherStockReceiving = 3
        ServicePartReceiving = 4
    End Enum

    ''' <summary>Object types the concurrency checks take (tblGRN is 8).</summary>
    Public Enum enumObjectType
        GRN = 8
        WorkFlow = 30
    End Enum

    Public Enum EventSource
        ProductTransfered = 20
    End Enum

    Public Enum DespatchFilter
        DespatchID = 1
    End Enum

End Module

''' <summary>
''' Function IDs of user rights (CheckUserRight / VerifyUserRight). A partial class of constants:
''' each area adds the rights its screens check in a file of its own.
''' </summary>
Partial Public Class UserRights
    Public Const GenerateLabelsAfterReceive As Integer = 1066
    Public Const POwithoutVAT As Integer = 10030
End Class

Partial Public Class Rights
    Public Const ItemSearch As Integer = 1036
End Class

Partial Public Module mCommon

    ''' <summary>Despatch notes: the object type GetNextReference numbers and the concurrency checks take (9).</summary>
    Public Enum eTransactionTypes
        SupplierDespatch = 9
    End Enum

    Public Enum ConcurrencyObjectType
        tblDespatch = 9
    End Enum

    ''' <summary>Who saves a despatch (DespatchSaveByte).</summary>
    Public Enum UserType
        Retail = 1
    End Enum

    ''' <summary>The stock pool a despatched or returned quantity moves (as tblTrackableItem.ItemStatusID).</summary>
    Public Enum EnumStockStatus
        Available = 1
        ReturnPool = 6
    End Enum

End Module

''' <summary>
''' Codes the product and receiving screens name that no file states. INVENTED numbers: they need
''' the real server's. The function IDs are those the main window's buttons carry for the same
''' screens (frmMain.InitializeComponent: product 2094, department 2095, category 2096, product
''' price 2098, manufacturer 2102).
''' </summary>
Partial Public Module mCommon

    ''' <summary>Employee functions (VerifyUserRight's FunctionID) of the product search.</summary>
    Public Enum FunctionTypes
        Product_Setup_Maintenance = 2094
        Tools_ProductDealerPrice = 2098
    End Enum

    Public Enum FunctionsTypes
        Product_Setup_Department = 2095
        Product_Setup_Category = 2096
        Product_Setup_Manufacturer = 2102
    End Enum

    ''' <summary>The permission asked of VerifyUserRight (as EnumAccessRights).</summary>
    Public Enum UserPrivileges
        View = 1
    End Enum

    ''' <summary>tblSystemSetting.SystemSettingID (INVENTED number).</summary>
    Public Enum SystemSettingsTypes
        NumberOfProductRecordsToBeDisplayed = 401
    End Enum

    ''' <summary>tblProduct.ProductTypeID as ProductType numbers it; RepairStock (stock kept for repairs) is INVENTED.</summary>
    Public Enum ProductTypes
        Handset = ProductType.Handset
        SIM = ProductType.SimCard
        RepairStock = 9
    End Enum

End Module

''' <summary>User rights of receiving from a file (INVENTED function IDs: they need the real server's).</summary>
Partial Public Class RightType
    Public Enum ItemsOfWebSales
        ReceiveItem = 1301
        GRNReceiveSecondGeneration = 1302
    End Enum
    Public Enum SuppliersASN
        POEnableTrackableNumberInvalid = 1303
    End Enum
End Class

Partial Public Module mCommon

    ''' <summary>The company's web applications (wsUtilityAPI.Application.ID): the sales application is 4, as its channel settings are selected (ApplicationID = 4).</summary>
    Public Enum APPID
        SALES = 4
    End Enum

    ''' <summary>
    ''' The settings of each application in each channel (table tblChannelApplications:
    ''' ApplicationID, ChannelID and the application's flags) from wsMain.ChannelApplicationList.
    ''' </summary>
    Public Function GetChannelApplicationList() As DataSet
        Return Common.oWS.ChannelApplicationList(cSession.DealerCode)
    End Function

    ''' <summary>True when the signed-in employee holds the function (cSession.EmployeeFunction).</summary>
    Public Function CheckUserRights(ByVal iFunctionID As Integer) As Boolean
        If cSession.EmployeeFunction Is Nothing OrElse Not cSession.EmployeeFunction.Tables.Contains("tblEmployeeFunction") Then Return False
        Return cSession.EmployeeFunction.Tables("tblEmployeeFunction").Select("FunctionID = " & iFunctionID).Length > 0
    End Function

End Module
