Option Compare Text

''' <summary>
''' Members of callarel's mCommon that the connections area's forms use.
''' </summary>
Partial Public Module mCommon

    ''' <summary>
    ''' tblProduct.ProductTypeID as the connection screens number it: 1 handsets, 2 connection
    ''' plans (main tariffs), 3 tariffs (tariff and equipment changes), 4 tariff options,
    ''' 5 SIM cards, 6 services (supplementary), 11 insurance. The premium rental and additional
    ''' commission products have no number in the code; they get their own past the others.
    ''' </summary>
    Public Enum ProductType
        Handset = 1
        Connection = 2
        Tariff = 3
        Tariff_Equipment_Changes = 3
        Tariffoptions = 4
        SimCard = 5
        Supplementary = 6
        Insurance = 11
        PremiumRental = 101
        AdditionalCommission = 102
    End Enum

    ''' <summary>The product types of a connection's components, as the deal screens name them.</summary>
    Public Enum ComponentType
        Handset = ProductType.Handset
        Connection = ProductType.Connection
        Tariff = ProductType.Tariff
    End Enum

    ''' <summary>The same product types under the names the history screens use.</summary>
    Public Enum eProductType
        Handset = ProductType.Handset
        Tariff = ProductType.Connection
        Bolt_On = ProductType.Tariffoptions
    End Enum

    ''' <summary>tblTrackableItem.ItemStatusID as ItemStatus numbers it.</summary>
    Public Enum eItemStatus
        Not_Despatched = ItemStatus.OnManifest
    End Enum

    ''' <summary>Customer types (CustomerTypeID) whose records open elsewhere than frmCustomer.</summary>
    Public Enum enumCutomerType
        B2B = CustomerType.Corporate
        Trader = CustomerType.Dealer
    End Enum

    ''' <summary>Connection types (ConnectionTypeID), numbered as ConnectionTypes.</summary>
    Public Enum EnumConnectionType
        NewConnection = ConnectionTypes.NEW_
        PrePay = ConnectionTypes.PREPAY
        Upgrade = ConnectionTypes.UPGRADE
        Renewal = ConnectionTypes.MIGRATE
    End Enum

    ''' <summary>System settings (SystemSettingID) the connection screens read.</summary>
    Public Enum enumSystemSettings
        ''' <summary>124: 1 cost, 2 actual price.</summary>
        UseActualcost_5_26 = 124
    End Enum

    ''' <summary>
    ''' The days left on a customer's connection of this number and network (the server works
    ''' them out); the connection screens call it through callarel's mCommon.
    ''' </summary>
    Public Function GetConnectionRemainingDays(ByVal CustomerID As Integer, ByVal PhoneNumber As String, ByVal NetworkID As Integer, ByVal ConnectionDate As Date, ByVal ConnectionID As Integer) As Integer
        Return Calritro.View.Common.mCommon.GetConnectionRemainingDays(CustomerID, PhoneNumber, NetworkID, ConnectionDate, ConnectionID)
    End Function

    ''' <summary>
    ''' Additional setting types of an e-business process (GetEbusinessProcessAdditionalSettings'
    ''' third argument; the wizards pass 1 for EU fee items, 2 dealer settings, 4 change of
    ''' customer name by number). ProceedInfo: INVENTED value, needs the real server's number.
    ''' </summary>
    Public Enum EBusinessAdditionalSetting
        ProceedInfo = 5
    End Enum

End Module
