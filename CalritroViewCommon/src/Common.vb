Option Compare Text

Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Shared members of the client: the web service instances every screen calls, and the helpers
''' that go with them.
''' </summary>
Partial Public Module Common

    ''' <summary>
    ''' The wsMain proxy; callarel's InitializeOWS creates it with the server path at sign-in.
    ''' </summary>
    Public oWS As ws.wsMain

    ''' <summary>
    ''' The API services; SetAPIServiceURL creates each with its address on the server.
    ''' </summary>
    Public oWsUtilityAPI As wsUtilityAPI.UtilityService
    Public oWsExternalUtilityAPI As wsExternalUtilityServiceAPI.ExternalUtilityService
    Public oWsPriceBookServiceAPI As wsPriceBookAPI.PriceBookService
    Public oWsStockAPI As wsStockAPI.StockService
    Public oWsCustomerAPI As wsCustomerAPI.CustomerService
    Public oWsRepairOrderAPI As wsRepairOrderAPI.RepairOrderService

    ''' <summary>
    ''' The business services; SetBusinessServiceURL creates them with their addresses.
    ''' </summary>
    Public oWsCommission As wsCommission.CommissionService
    Public oWsReports As wsReports.ReportsService
    Public oWsReference As wsReference.ReferenceService
    Public oWsSaleServiceAPI As wsSaleServiceAPI.SaleService
    Public oWsCustomer As wsCustomer.CustomerService

    ''' <summary>
    ''' The address of an API service: the folder of the server path (the wsMain address) with
    ''' the service's name, e.g. http://server/calritroservices/wsUtilityAPI.asmx.
    ''' </summary>
    Public Function APIServiceURL(ByVal sServiceName As String) As String
        Dim sServerPath As String = If(cSession.ServerPath, "")
        Return sServerPath.Substring(0, sServerPath.LastIndexOf("/"c) + 1) & sServiceName & ".asmx"
    End Function

    ''' <summary>
    ''' The reference data (ID, Name, DataType) of the given types, from the utility service.
    ''' </summary>
    Public Function ReferenceDataSelectFromAPI(ByVal ParamArray pReferenceTypes As Integer()) As List(Of wsUtilityAPI.ReferenceData)
        If oWsUtilityAPI Is Nothing Then SetAPIServiceURL(APIServices.Utility)
        Dim oAuthentication As New wsUtilityAPI.Authentication With {.UserName = cSession.UserName, .Password = cSession.Password, .DealerCode = cSession.DealerCode}
        Dim oResult As wsUtilityAPI.BusinessObjectOutOfReferenceData = oWsUtilityAPI.ReferenceDataSelect(pReferenceTypes, oAuthentication)
        If oResult.IsError Then Throw New ApplicationException(oResult.ErrorMessage)
        Return New List(Of wsUtilityAPI.ReferenceData)(If(oResult.BusinessObjectList, New wsUtilityAPI.ReferenceData() {}))
    End Function

    ''' <summary>
    ''' Points the business services (commission, reports, reference data, sale, customer) at
    ''' the server path of the session, for the channel the caller works in.
    ''' </summary>
    Public Sub SetBusinessServiceURL(ByVal iChannelID As Integer)
        oWsCommission = New wsCommission.CommissionService With {.Url = APIServiceURL("wsCommission")}
        oWsReports = New wsReports.ReportsService With {.Url = APIServiceURL("wsReports")}
        oWsReference = New wsReference.ReferenceService With {.Url = APIServiceURL("wsReference")}
        oWsSaleServiceAPI = New wsSaleServiceAPI.SaleService With {.Url = APIServiceURL("wsSaleServiceAPI")}
        oWsCustomer = New wsCustomer.CustomerService With {.Url = APIServiceURL("wsCustomer")}
    End Sub

    ''' <summary>
    ''' Points the API service at the server path of the session.
    ''' </summary>
    Public Sub SetAPIServiceURL(ByVal eService As APIServices)
        Select Case eService
            Case APIServices.Utility
                oWsUtilityAPI = New wsUtilityAPI.UtilityService With {.Url = APIServiceURL("wsUtilityAPI")}
                oWsExternalUtilityAPI = New wsExternalUtilityServiceAPI.ExternalUtilityService With {.Url = APIServiceURL("wsExternalUtilityServiceAPI")}
            Case APIServices.NewEmail
                oWsExternalUtilityAPI = New wsExternalUtilityServiceAPI.ExternalUtilityService With {.Url = APIServiceURL("wsExternalUtilityServiceAPI")}
            Case APIServices.PriceBook
                oWsPriceBookServiceAPI = New wsPriceBookAPI.PriceBookService With {.Url = APIServiceURL("wsPriceBookAPI")}
            Case APIServices.StockAPI
                oWsStockAPI = New wsStockAPI.StockService With {.Url = APIServiceURL("wsStockAPI")}
            Case APIServices.Customer
                oWsCustomerAPI = New wsCustomerAPI.CustomerService With {.Url = APIServiceURL("wsCustomerAPI")}
            Case APIServices.RepairOrder
                oWsRepairOrderAPI = New wsRepairOrderAPI.RepairOrderService With {.Url = APIServiceURL("wsRepairOrderAPI")}
        End Select
    End Sub

    ''' <summary>
    ''' True for Nothing, DBNull and empty or blank text.
    ''' </summary>
    Public Function IsNullOrEmpty(ByVal value As Object) As Boolean
        Return value Is Nothing OrElse IsDBNull(value) OrElse value.ToString().Trim() = ""
    End Function

    ''' <summary>
    ''' The one-way form in which passwords are sent and stored: Base64 of the SHA-256 hash of the
    ''' text's UTF-8 bytes.
    ''' </summary>
    Public Function EncodePassword(ByVal sPassword As String) As String
        Using oHash As SHA256 = SHA256.Create()
            Return Convert.ToBase64String(oHash.ComputeHash(Encoding.UTF8.GetBytes(If(sPassword, ""))))
        End Using
    End Function

End Module
