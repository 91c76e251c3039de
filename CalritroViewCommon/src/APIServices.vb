Option Compare Text

''' <summary>
''' The API services that Common.SetAPIServiceURL points at the server; the callers name some of
''' them in more than one way.
''' </summary>
Public Enum APIServices
    Utility = 1
    UtilityAPI = Utility
    Utility_API = Utility
    wsUtilityAPI = Utility
    NewEmail = 2
    PriceBook = 3
    wsPriceBookAPI = PriceBook
    StockAPI = 4
    StockService = StockAPI
    wsStock = StockAPI
    wsStockAPI = StockAPI
    Customer = 5
    CustomerService = Customer
    RepairOrder = 6
    ''' <summary>The post code look-ups go to the utility services.</summary>
    GetPostcodeInfo = Utility
    GetPostcodeInternationalInfo = Utility
    ''' <summary>The retail screens' API calls (frmB2BConnecting's export templates) go to the utility services.</summary>
    Retail = Utility
    ''' <summary>The retail sale screen's (frmRetailNew) names: the inventory service is the stock
    ''' service; its search, pay-by-link and network configuration calls go to the utility services.</summary>
    Inventory = StockAPI
    SearchText = Utility
    PayByLink = Utility
    Networkconfig = Utility
End Enum
