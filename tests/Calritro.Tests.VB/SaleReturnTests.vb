' Runs the till's return screens end to end against a local CalritroServices.Server. StartServer
' writes a dataset to a temp XML file, starts the server on a free port and redirects Console into
' a StringWriter, so tests can search the server's call log. SignedIn, TillSession and SaleSchema
' fill the static cSession the way sign-in and the main window would. Drive runs a timer on the UI
' message loop that answers message boxes and hands each newly shown form of a type to the test's
' steps; this is how steps reach modal screens while the calling code is blocked inside
' ShowDialog. Each test calls StartServer, Drive, SignedIn and TillSession before opening a form,
' and in Finally disposes its timers and calls TillSignedOut.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' The till's sale return (frmSaleReturn, as the retail till's Sale Return link opens it) against
''' the server stand-in, signed in as frmLogin leaves the session (behind the licence check).
''' </summary>
Public Class SaleReturnTests

    ''' <summary>
    ''' Differs from the same-named helper of the sale dialog tests: texts come before booleans
    ''' here. Rows.Add values therefore go integers, decimals, texts, booleans. An empty integer
    ''' list adds no integer column, as the price table of the exchange test shows.
    ''' </summary>
    Private Shared Function Table(ByVal ds As DataSet, ByVal sName As String, ByVal sIntegers As String, Optional ByVal sDecimals As String = "", Optional ByVal sTexts As String = "", Optional ByVal sBooleans As String = "") As DataTable
        Dim tbl As DataTable = ds.Tables.Add(sName)
        For Each oKind In {New With {.Names = sIntegers, .Type = GetType(Integer)}, New With {.Names = sDecimals, .Type = GetType(Decimal)}, New With {.Names = sTexts, .Type = GetType(String)}, New With {.Names = sBooleans, .Type = GetType(Boolean)}}
            For Each sColumn As String In oKind.Names.Split(","c).Where(Function(c) c <> "")
                tbl.Columns.Add(sColumn, oKind.Type)
            Next
        Next
        Return tbl
    End Function

    ''' <summary>
    ''' Looks first for a non-public field named with a leading underscore, then for a property of
    ''' that name, public or not. If neither exists, GetProperty returns Nothing and GetValue throws
    ''' a NullReferenceException.
    ''' </summary>
    Private Shared Function Member(Of T)(ByVal oForm As Form, ByVal sName As String) As T
        Dim oField As FieldInfo = oForm.GetType().GetField("_" & sName, BindingFlags.Instance Or BindingFlags.NonPublic)
        If oField IsNot Nothing Then Return CType(oField.GetValue(oForm), T)
        Return CType(oForm.GetType().GetProperty(sName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(oForm), T)
    End Function

    ''' <summary>The session as frmLogin leaves it after sign-in (frmLogin.4): user 1 at site 1.</summary>
    Private Shared Sub SignedIn(ByVal iPort As Integer)
        ' The same dealer code the tests later pass to oWS.PaymentList, SaleOrderDetailList and
        ' SaleOrderDataList.
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        ' The password is held encoded, through Common.EncodePassword.
        cSession.Password = Common.EncodePassword("admin")
        cSession.UserFullName = "Ann Smith"
        cSession.LogedInEmployeeID = 1
        ' callarel.mCommon keeps its own employee ID besides cSession's, so both are set.
        ' SignedOut puts this one back to 0.
        callarel.mCommon.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.LogedInWorkstationReference = "TILL1"
        cSession.CurrencySymbol = "£"
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        ' The proxy for every SOAP call, pointed at the local server's port.
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
    End Sub

    ''' <summary>
    ''' Resets only what SignedIn points at the server; TillSignedOut clears the session's datasets.
    ''' </summary>
    Private Shared Sub SignedOut()
        callarel.mCommon.LogedInEmployeeID = 0
        cSession.ServerPath = Nothing
        Common.oWS = Nothing
    End Sub

    ''' <summary>Starts the stand-in on a free port with the tables of dsServer; its call log goes to oLog.</summary>
    Private Shared Function StartServer(ByVal dsServer As DataSet, ByVal oLog As StringWriter, ByRef sDataFile As String, ByRef iPort As Integer) As CalritroServices.Server
        ' Both ByRef outputs return to the caller: the file so TillSignedOut can delete it, the
        ' port so SignedIn can build the URL.
        sDataFile = Path.GetTempFileName()
        ' The schema, including each table's Methods extended property, is written into the file
        ' with the rows.
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        ' The proxies (callarel's wsi among them) beside this test assembly; the stand-in's own
        ' assembly may have been loaded from another test project's folder.
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(SaleReturnTests).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        ' Port 0 lets the operating system choose a free port; the listener is stopped so the
        ' server can bind to it.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        iPort = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        ' The server's call log goes to Console, so standard output is pointed at oLog before the
        ' server starts. TextWriter.Synchronized wraps it so every write and read is made under
        ' one lock. TillSignedOut restores standard output.
        Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        Return oServer
    End Function

    ''' <summary>
    ''' While a modal screen runs: answers each message box with OK (keeping its text) and hands each
    ''' newly shown form of type T, once, to the user's steps.
    ''' </summary>
    Private Shared Function Drive(Of T As Form)(ByVal lstMessages As List(Of String), ByVal oSteps As Action(Of T), Optional ByVal oAnswer As DialogResult = DialogResult.OK) As Timer
        ' HashSet.Add returns False for a form already seen, so each form instance gets the steps
        ' only once.
        Dim oDone As New HashSet(Of Form)
        ' Starts the 60-second limit after which leftover modal screens are closed.
        Dim oClock As Stopwatch = Stopwatch.StartNew()
        ' A Windows Forms timer ticks on the UI thread's message loop, including the loop a modal
        ' dialog runs. That is what lets the steps act while the test's own call is blocked in
        ' ShowDialog. The caller must dispose it.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    ' A snapshot list, because closing forms changes
                                    ' Application.OpenForms during the loop.
                                    For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        ' Message boxes are picked out by type name, whatever T
                                        ' is, so every Drive timer answers them. The text comes
                                        ' from a private msgbox_text field when the type has one,
                                        ' else from the caption.
                                        If oForm.GetType().Name.Contains("MessageBox") Then
                                            Dim fText As FieldInfo = oForm.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                            lstMessages.Add(If(fText Is Nothing, oForm.Text, CStr(fText.GetValue(oForm))))
                                            ' DialogResult is set before Close, so the code that
                                            ' showed the box gets oAnswer (OK unless the caller
                                            ' passes another).
                                            oForm.DialogResult = oAnswer
                                            oForm.Close()
                                        ElseIf TypeOf oForm Is T AndAlso oForm.Visible AndAlso oDone.Add(oForm) Then
                                            ' Posted, so that a box the steps open is answered by the next ticks.
                                            Dim oScreen As T = CType(oForm, T)
                                            oForm.BeginInvoke(New MethodInvoker(Sub() oSteps(oScreen)))
                                        ElseIf oClock.Elapsed.TotalSeconds > 60 AndAlso oForm.Modal Then
                                            ' A screen the steps did not finish: closed, so the test fails instead of waiting.
                                            lstMessages.Add("closed after 60 s: " & oForm.Name)
                                            oForm.Close()
                                        End If
                                    Next
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function

    ''' <summary>The till's session after sign-in and the main window's loaders (frmMain.12): site, settings, lists and the product cache.</summary>
    Private Shared Sub TillSession()
        ' Clears what earlier tests left in the session before anything is filled.
        cSession.ClearStaticVariables()
        cSession.CampaignList = New DataSet
        Table(cSession.CampaignList, "tblCampaignCode", "CampaignCodeID,CampaignStatusID", , "Name")
        cSession.SystemSettings = New DataSet
        ' Column order is SystemSettingID then Value; each setting below is stored as text.
        Dim tblSetting As DataTable = Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
        ' No VoucherMe process (1082); no copies printed by default of receipts, invoices, cash back vouchers, insurance applications and connections (5-9).
        For Each iSetting As Integer In {1082, 5, 6, 7, 8, 9}
            ' Each setting is stored as the text "0".
            tblSetting.Rows.Add(iSetting, "0")
        Next
        cSession.EBusinessProcessList = New DataSet
        Table(cSession.EBusinessProcessList, "tblEbusinessProcess", "EbusinessProcessID,NetworkID", , "Password,AddressToSend")
        cSession.LoggedInSite = New DataSet
        ' Site 1 with payment integration and virtual warehouse off. Integers, then the name, then
        ' the three booleans.
        Table(cSession.LoggedInSite, "tblSite", "SiteID", , "Name", "UsePaymentIntegration,bIsPaymentIntegration,bVirtualWareHouse").Rows.Add(1, "Head Office", False, False, False)
        cSession.SiteList = New DataSet
        Table(cSession.SiteList, "tblSite", "SiteID", , "Name", "bVirtualWareHouse").Rows.Add(1, "Head Office", False)
        cSession.LocationList = New DataSet
        ' Location 2 of site 1: active, default and available for sale.
        Table(cSession.LocationList, "tblLocation", "LocationID,SiteID", , "Name", "IsActive,IsDefault,isAvailableForSale").Rows.Add(2, 1, "Shop Floor", True, True, True)
        cSession.dsSiteChannels = New DataSet
        ' Site 1 sells on channel 1 with a minimum margin of 0.
        Table(cSession.dsSiteChannels, "tblSiteChannel", "SiteID,ChannelID", "MinimumMargin", , "bActive").Rows.Add(1, 1, 0D, True)
        cSession.ChannelList = New DataSet
        Table(cSession.ChannelList, "tblChannel", "ChannelID", , "Name", "bOrderValidationRequire").Rows.Add(1, "Retail", False)
        cSession.EmployeeData = New DataSet
        Table(cSession.EmployeeData, "tblEmployee", "EmployeeID", , "Fullname").Rows.Add(1, "Ann Smith")
        cSession.EmployeeFunction = New DataSet
        ' Columns: EmployeeID, FunctionID, AccessLevel, then bIsOverride.
        Dim tblFunction As DataTable = Table(cSession.EmployeeFunction, "tblEmployeeFunction", "EmployeeID,FunctionID,AccessLevel", , , "bIsOverride")
        ' The till's rights of the signed-in employee: GP, sale date, cash back, proofs, layaway and its cancelling.
        For Each iFunction As Integer In {79, 80, 1009, 1012, 1046, 1055, 1172}
            ' Each right goes to employee 1, the signed-in user, at access level 2, not as an
            ' override.
            tblFunction.Rows.Add(1, iFunction, 2, False)
        Next
        cSession.PaymentMethod = New DataSet
        ' Cash is method 1; no payment terms.
        Table(cSession.PaymentMethod, "tblPaymentMethod", "PaymentMethodID", , "Name").Rows.Add(1, "Cash")
        Table(cSession.PaymentMethod, "tblPaymentTerms", "PaymentTermID", , "Name")
        cSession.ProductCategoryList = New DataSet
        Table(cSession.ProductCategoryList, "tblProductCategory", "ProductCategoryID", , "Name").Rows.Add(3, "Accessories")
        cSession.BlankData = New DataSet
        ' EventDate is added separately because the helper has no Date kind.
        Table(cSession.BlankData, "tblInventoryAudit", "InventoryAuditID,OriginalSiteID,OriginalLocationID,ProductID,Quantity,ObjectTypeID,ObjectID,OldStatusID,NewStatusID,EmployeeID,CreatedEmployeeID").Columns.Add("EventDate", GetType(Date))
        Table(cSession.BlankData, "tblInventoryAuditDetail", "InventoryAuditDetailID,InventoryAuditID,TrackableItemID")
        cSession.SiteIntegrationSuppliers = New DataSet
        Table(cSession.SiteIntegrationSuppliers, "tblSiteIntegrationSupplierDetails", "IntegrationTypeID,ExternalSupplierID")
        cSession.dsCache = New DataSet
        ' Product 102 in class 4 and category 3 (the category row above), with 5 in stock. It
        ' sells at 10 with a tax rate of 20, so one case comes to 12, the amount the return tests
        ' refund. All four flags are False.
        Table(cSession.dsCache, "tblProduct", "ProductID,ProductTypeID,ProductClassID,ProductCategoryID,ProductDepartmentID,ConnectabilityTypeID,QtyInStock", "SellingPrice,RetailPrice,CostPrice,DealerPrice,MonthlyCharge,TaxRate", "ProductCode,Name,SupplierProductCode,Prefix", "bTrackable,bIntangible,bHasPaymentTerm,IsCustomerMandatory").Rows.Add(102, 6, 4, 3, 1, 1, 5, 10D, 10D, 4D, 6D, 0D, 20D, "CASE1", "Nokia 100 Case", "NC-1", "", False, False, False, False)
        Table(cSession.dsCache, "tblProductBarcode", "ProductID", , "Barcode")
        Table(cSession.dsCache, "tblTrackableItem", "TrackableItemID,ProductID,ItemStatusID", , "Format1")
        Table(cSession.dsCache, "tblProductClassTracking", "ProductClassID,TrackableFormatID,TrackableFormatTypeID")
        ' Five cases in stock at the site, all on the shop floor.
        Dim tblInventory As DataTable = Table(cSession.dsCache, "tblInventory", "InventoryID,ProductID,SiteID,LocationID,QtyInStock,QtyReserved,QtyReturnPool,CreatedEmployeeID,UpdatedEmployeeID", , , "IsDefault,isAvailableForSale")
        ' Two rows of 5 for product 102 at site 1: one with no location, one at location 2.
        tblInventory.Rows.Add(1, 102, 1, DBNull.Value, 5, 0, 0, 1, 1, True, True)
        tblInventory.Rows.Add(2, 102, 1, 2, 5, 0, 0, 1, 1, True, True)
        Table(cSession.dsCache, "tblProductClass", "ProductClassID", , "Name")
        Table(cSession.dsCache, "tblPromotionItems", "PromotionID,ProductID", "PromotionPrice")
        Table(cSession.dsCache, "tblConnectionDefinitionComponentProductClass", "ProductClassID,ConnectionDefinitionComponentID")
        Table(cSession.dsCache, "tblConnectionDefinitionComponent", "ConnectionDefinitionComponentID,ConnectionDefinitionID")
        Table(cSession.dsCache, "tblConnectionDefinition", "ConnectionDefinitionID,NetworkID,ServiceProviderID")
        ' The blank sale the till copies for each new order.
        cSession.dsSaleEmptyCache = SaleSchema()
    End Sub

    ''' <summary>The blank sale the session caches (cSession.dsSaleEmptyCache): the order, its lines, invoice and payments.</summary>
    Private Shared Function SaleSchema() As DataSet
        Dim dsSale As New DataSet
        ' The integers, decimals, texts and booleans of the order header; SaleDate is added after
        ' because the helper has no Date kind.
        Table(dsSale, "tblSaleOrder", "SaleOrderID,CustomerID,EmployeeID,CreatedEmployeeID,UpdatedEmployeeID,FulfillmentSupplierID,SiteID,FulfillmentSiteID,FulfillmentSiteIDNew,SaleOrderStatusID,ChannelID,SaleOrderTypeID,ShiftID,CampaignCodeID,DeliveryMethodID,SupplierRespondStatusID,CurrencyID,DeliveryAddressID,InvoiceAddressID", "Total,TotalAmount,TotalDiscount,TotalPromotionDiscount,TotalTax,TotalCashBackRedemptionDiscount,TotalInvoicedCashBackRedemptionDiscount,KitFundBalance,UtilizedKitFundDiscountFromPreviousKitFund", "SaleOrderRef,Note,InternalNote,ShortNote,WarrantyNotes,InvoiceAddress,SaleOrderStatusName,SalePerson,CustomerEmailAddress,SupplierRespondComments", "bLayaway,bWithoutVat,bAllocateKitFundDiscountFromPreBalance").Columns.Add("SaleDate", GetType(Date))
        Table(dsSale, "tblSaleOrderDetail", "SaleOrderDetailID,SaleOrderID,ProductID,Quantity,CanceledQty,ProductTypeID,PromotionID,ReturnReasonID,ExistingSaleOrderDetailID,CreatedEmployeeID", "SellingPrice,DiscountAmount,PromotionDiscount,TotalTax,TaxRate,Total,RestockingFee,UnitCashBackRedemptionDiscount,CostPrice,ActualCost,DealerPrice,MRC", "ProductCode,ProductName,SupplierProductCode,ReturnComment", "bIsConnectable,IsTrackable,bIsIntangible,bIsReturn,bBuyback,bHasPaymentTerm")
        Table(dsSale, "tblSaleOrderItem", "SaleOrderItemID,SaleOrderDetailID,TrackableItemID,ItemStatusID,CreatedEmployeeID", "SellingPrice,Discount,Tax,CostPrice,ActualCost")
        Table(dsSale, "tblSaleOrderVoucherItem", "SaleOrderVoucherItemID,SaleOrderDetailID", , , "bPosted")
        Table(dsSale, "tblSaleOrderTemplate", "SaleOrderTemplateID,SaleOrderID,CustomizableReportTemplateID")
        Table(dsSale, "tblInvoice", "InvoiceID,SaleOrderID,CustomerID,SiteID,CurrencyID,CreatedEmployeeID,InvoiceStatusID,InvoiceTypeID", "InvoiceAmount,InvoiceDiscount,InvoiceTax,InvoiceTotal,PaidAmount,TotalPromotionDiscount", "ContactPerson,DeliveryAddress,InvoiceAddress").Columns.Add("InvoiceDate", GetType(Date))
        Table(dsSale, "tblInvoiceDetail", "InvoiceDetailID,InvoiceID,ProductID,Quantity,PromotionID,DespatchDetailID,SaleOrderDetailID", "ActualCost,AverageCost,Discount,Price,PromotionDiscount,RestockingFee,Tax,Total", "ProductCode,ProductDescription")
        Table(dsSale, "tblPayment", "PaymentID,PaymentMethodID,SaleOrderID,SiteID,WorkstationID,ShiftID,EmployeeID,CustomerID,PaymentTypeID,PaymentLedgerTypeID,CurrencyID,CreatedEmployeeID", "Amount,TotalAmountAllocated,ExchangeRate", "PaymentMethod,Reference,Comment,CurrencySymbol,ExternalReference", "IsRefund").Columns.Add("PaymentDate", GetType(Date))
        Table(dsSale, "tblPaymentCard", "PaymentCardID,PaymentID,CardTypeID", , "CardNumber", "bCardManualAuthentication")
        Table(dsSale, "tblPaymentVoucher", "PaymentVoucherID,PaymentID", "Amount")
        Table(dsSale, "tblConnection", "ConnectionID,SaleOrderID,EmployeeID", "FOCAmount,FOCAmountBeforeDeductMargin")
        Table(dsSale, "tblConnectionComponent", "ConnectionComponentID,ConnectionID,ProductID,SaleOrderDetailID,ReturnOrderDetailID,CreatedEmployeeID,UpdatedEmployeeID", "Price")
        Table(dsSale, "tblCreditCheck", "CreditCheckID,SaleOrderID", , "NetworkSaleID,msisdn,ErrorMsg")
        ' Substring(3) drops the "tbl" prefix, so "tblInsurance" gets the ID column "InsuranceID",
        ' followed by SaleOrderID and SaleOrderDetailID.
        For Each sName As String In {"tblInsurance", "tblProof", "tblProofConnection", "tblProofCustomer", "tblSaleOrderLayaway", "tblSaleOrderLayawayItems"}
            Table(dsSale, sName, sName.Substring(3) & "ID,SaleOrderID,SaleOrderDetailID")
        Next
        ' New rows carry negative IDs until the server gives them theirs.
        For Each tbl As DataTable In dsSale.Tables
            ' The first column of every table is its ID. Seed and step of -1 number new rows -1,
            ' -2, -3 and so on, so they cannot clash with positive IDs.
            With tbl.Columns(0)
                .AutoIncrement = True
                .AutoIncrementSeed = -1
                .AutoIncrementStep = -1
            End With
            ' The ID is each table's primary key, so rows can be found with Rows.Find.
            tbl.PrimaryKey = {tbl.Columns(0)}
        Next
        Return dsSale
    End Function

    Private Shared Sub TillSignedOut(ByVal oServer As CalritroServices.Server, ByVal sDataFile As String)
        ' The server stops before standard output is restored, so nothing it logs afterwards
        ' reaches oLog.
        oServer.Stop()
        ' A fresh auto-flushing writer over standard output replaces the redirection set in
        ' StartServer.
        Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
        File.Delete(sDataFile)
        ' Runs SignedOut first, then clears the session datasets TillSession filled.
        SignedOut()
        cSession.ClearStaticVariables()
        cSession.SystemSettings = Nothing
        cSession.EBusinessProcessList = Nothing
        cSession.LoggedInSite = Nothing
        cSession.SiteList = Nothing
        cSession.LocationList = Nothing
        cSession.dsSiteChannels = Nothing
        cSession.ChannelList = Nothing
        cSession.EmployeeData = Nothing
        cSession.EmployeeFunction = Nothing
        cSession.PaymentMethod = Nothing
        cSession.BlankData = Nothing
        cSession.SiteIntegrationSuppliers = Nothing
    End Sub


    ''' <summary>The server's side of the return: sale SO40 (one case sold two days ago, refundable within 30 days) and the return's lookups.</summary>
    Private Shared Function ReturnServer() As DataSet
        ' Each table the server reads from the file is listed below with the rows the return
        ' needs.
        Dim dsServer As New DataSet("Server")
        ' One row giving the shift ID 12.
        Table(dsServer, "tblShift", "ShiftLastestIDSelect").Rows.Add(12)
        ' The Methods extended property tags a table with the names of the service calls it is
        ' meant for; it reaches the server through the schema written to the file.
        Table(dsServer, "tblLoyaltyPromotions", "PromotionID", , "Name").ExtendedProperties("Methods") = "LoadPromotions"
        ' The server reports 4 of product 102 available.
        Table(dsServer, "tblProductAvailability", "ProductID,QtyInStock").Rows.Add(102, 4)
        Table(dsServer, "tblProductAvailability1", "TrackableItemID,ProductID,ItemStatusID")
        Dim tblFound As DataTable = Table(dsServer, "tblInvoiceSearch", "SaleOrderID,SaleOrderDetailID,ProductID,ProductTypeID,ItemType,ConnectionID,ConnectionComponentID,NonConnectedTrackableItemID,Quantity,ReturnableQTY,ReturnTypeID,ConnectabilityTypeID", "SellingPrice,DiscountAmount,TotalTax,RestockingFeeRate", "ProductCode,ProductName,customerReturnPolicy,InvoiceReference,SaleEmployee,PhoneNumber,TrackableDetails", "bIntangible,bIsConnectable")
        tblFound.Columns.Add("SaleDate", GetType(Date))
        tblFound.ExtendedProperties("Methods") = "RetailSaleReturnSearchByInvoiceRef"
        tblFound.Rows.Add(40, 401, 102, 6, 0, DBNull.Value, DBNull.Value, DBNull.Value, 1, 1, 1, 1, 10D, 0D, 2D, 0D, "CASE1", "Nokia 100 Case", "Refund", "SO40", "Bob Jones", "", "", False, False, Today.AddDays(-2))
        ' Cloned from the client's blank sale, so the server's sale tables have the same columns,
        ' negative auto-increment IDs and keys as the till's.
        Dim dsSale As DataSet = SaleSchema()
        For Each sName As String In {"tblSaleOrder", "tblSaleOrderDetail", "tblSaleOrderItem", "tblConnection", "tblConnectionComponent"}
            dsServer.Tables.Add(dsSale.Tables(sName).Clone())
            dsServer.Tables(sName).ExtendedProperties("Methods") = "SaleReturnLoadWithLookUps,SaleReturnListExistingSaleOrder"
        Next
        ' Columns the server's sale tables carry beyond the blank sale.
        dsServer.Tables("tblSaleOrder").Columns.Add("bMarkAsVatExempt", GetType(Boolean))
        dsServer.Tables("tblConnection").Columns.Add("ConnectionStatusID", GetType(Integer))
        dsServer.Tables("tblSaleOrderDetail").Columns.Add("SupplierAuthorisationRef", GetType(String))
        dsServer.Tables("tblSaleOrderDetail").Columns.Add("SupplierReturnReasonID", GetType(Integer))
        dsServer.Tables("tblSaleOrderDetail").Columns.Add("UpdatedEmployeeID", GetType(Integer))
        dsServer.Tables("tblSaleOrderDetail").Columns.Add("StaffCommission", GetType(Decimal))
        dsServer.Tables("tblSaleOrder").Columns.Add("OutStandingAmount", GetType(Decimal))
        ' Rows.Add(40) fills only the first column, SaleOrderID; the rest are set by name. The 12
        ' total is 10 plus 2 tax.
        With dsServer.Tables("tblSaleOrder").Rows.Add(40)
            .Item("SaleOrderRef") = "SO40"
            .Item("TotalAmount") = 12D
            .Item("OutStandingAmount") = 0D
        End With
        With dsServer.Tables("tblSaleOrderDetail").Rows.Add(401, 40, 102, 1)
            .Item("ProductTypeID") = 6
            .Item("SellingPrice") = 10D
            .Item("DiscountAmount") = 0D
            .Item("CostPrice") = 4D
            .Item("DealerPrice") = 6D
            .Item("StaffCommission") = 0D
            .Item("TaxRate") = 20D
            .Item("TotalTax") = 2D
            .Item("Total") = 12D
            .Item("ProductCode") = "CASE1"
            .Item("ProductName") = "Nokia 100 Case"
            .Item("bIsConnectable") = False
            .Item("IsTrackable") = False
            .Item("bIsIntangible") = False
        End With
        ' Return reason 1, with no comment required.
        Table(dsServer, "tblReturnReason", "ReturnReasonID", , "ReturnReason", "CommentsMandatory").Rows.Add(1, "Faulty", False)
        Table(dsServer, "tblSupplierReturnReason", "SupplierReturnReasonID", , "Name").Rows.Add(1, "Faulty")
        ' Policy 1 refunds within a 30-day period, so a sale made two days earlier qualifies.
        Table(dsServer, "CustomerReturnPolicy", "CustomerReturnPolicyID,RefundReturnPeriod", "AuthorizationSellingPrice", "Name", "bRefund,bRefundReturnPeriod").Rows.Add(1, 30, 0D, "Refund", True, True)
        For Each sName As String In {"tblReturnReason", "tblSupplierReturnReason", "CustomerReturnPolicy"}
            dsServer.Tables(sName).ExtendedProperties("Methods") = "SaleReturnLoadWithLookUps"
        Next
        ' The site's locations: returns go back to the shop floor.
        Table(dsServer, "tblLocation", "LocationID,SiteID", , "Name", "IsActive,isDefault,isDefaultSaleReturn,isAvailableForSale").Rows.Add(2, 1, "Shop Floor", True, True, True, True)
        ' Empty inventory and trackable item tables for the return to write into.
        Table(dsServer, "tblInventory", "InventoryID,ProductID,SiteID,LocationID,QtyInStock")
        Table(dsServer, "tblTrackableItem", "TrackableItemID,ProductID,ItemStatusID", , "Format1")
        ' Tagged for the exchange trackable item list call.
        Table(dsServer, "tblExchangeTrackableFormatList", "ProductID").ExtendedProperties("Methods") = "SaleExchangeTrackableItemList"
        ' The refund's payment and what the server answers the saved return with.
        For Each sName As String In {"tblPayment", "tblPaymentCard"}
            dsServer.Tables.Add(dsSale.Tables(sName).Clone())
        Next
        ' Tagged for the save call. Its one row, 0, 0 and False, answers every saved sale.
        Dim tblAnswer As DataTable = Table(dsServer, "RetailSaleMinimumData", "SaleOrderID,InvoiceID", , , "bBuyBackIncluded")
        tblAnswer.ExtendedProperties("Methods") = "SaleOrderRetailSaveAndReturnMinimum"
        ' The single answer row.
        tblAnswer.Rows.Add(0, 0, False)
        Return dsServer
    End Function

    ''' <summary>
    ''' A case sold on SO40 returned at the till (Alt+R on frmRetailNew opens frmSaleReturn): the
    ''' sale is found by its invoice reference and its line listed; the case ticked, Return and the
    ''' return options' Return pressed, it is listed for return; Complete hands it to the till as a
    ''' return line of quantity -1. The till's Complete, the 12.00 refunded in cash, saves the return sale.
    ''' </summary>
    <Fact>
    Public Sub SaleReturn_FindsTheSaleAndHandsTheReturnedCaseToTheTill()
        ' The server's call log ends up here; the asserts search it for the calls made.
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        ' The server holds the sale SO40 that the return searches for.
        Dim oServer As CalritroServices.Server = StartServer(ReturnServer(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' Runs when frmSaleReturnOptions opens. It records the quantity it shows and presses
        ' Return. An exception is recorded rather than lost in the timer, so the exact
        ' message-list assertion shows it.
        Dim oOptions As Timer = Drive(Of callarel.frmSaleReturnOptions)(lstMessages, Sub(frm)
                                                                                        Try
                                                                                            lstMessages.Add("options qty " & Member(Of Control)(frm, "itxtQty").Text)
                                                                                            Member(Of Button)(frm, "btnReturn").PerformClick()
                                                                                        Catch ex As Exception
                                                                                            lstMessages.Add(ex.ToString)
                                                                                        End Try
                                                                                    End Sub)
        ' The whole return screen is worked from inside its own modal loop. The steps search SO40,
        ' record who sold it and what is listed, tick the line, send it for return, record the
        ' return list and press Complete.
        Dim oTimer As Timer = Drive(Of callarel.frmSaleReturn)(lstMessages, Sub(frm)
                                                                               Try
                                                                                   Member(Of TextBox)(frm, "txtInvoiceRef").Text = "SO40"
                                                                                   Member(Of Button)(frm, "btnInvoiceSearch").PerformClick()
                                                                                   Dim dg As DataGrid = Member(Of DataGrid)(frm, "dgSearchresult")
                                                                                   Dim dvFound As DataView = CType(dg.DataSource, DataView)
                                                                                   lstMessages.Add("sold by " & Member(Of TextBox)(frm, "txtSalePerson").Text)
                                                                                   lstMessages.Add("listed " & String.Join(",", dvFound.Cast(Of DataRowView).Select(Function(r) r("ProductCode").ToString)))
                                                                                   ' Makes the first row current before its cell is
                                                                                   ' clicked.
                                                                                   dg.CurrentRowIndex = 0
                                                                                   ' The case's Select cell clicked.
                                                                                   Dim rCell As Drawing.Rectangle = dg.GetCellBounds(0, 0)
                                                                                   ' Control's protected OnMouseUp is invoked by
                                                                                   ' reflection with a left-button point 5 pixels
                                                                                   ' inside cell (0, 0), the way a click there arrives.
                                                                                   GetType(Control).GetMethod("OnMouseUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dg, {New MouseEventArgs(MouseButtons.Left, 1, rCell.X + 5, rCell.Y + 5, 0)})
                                                                                   ' Records whether the click ticked the row's Select
                                                                                   ' value.
                                                                                   lstMessages.Add("ticked " & dvFound(0)("Select").ToString)
                                                                                   ' Leaving the grid for the Return button ends its edit.
                                                                                   frm.BindingContext(dvFound).EndCurrentEdit()
                                                                                   Member(Of Button)(frm, "btnReturn").PerformClick()
                                                                                   Dim dgReturn As DataGrid = Member(Of DataGrid)(frm, "dgReturn")
                                                                                   Dim dvReturn As DataView = CType(dgReturn.DataSource, DataView)
                                                                                   ' Records each line sent for return as product and
                                                                                   ' quantity.
                                                                                   lstMessages.Add("to return " & String.Join(",", dvReturn.Cast(Of DataRowView).Select(Function(r) r("ProductID").ToString & " x" & r("Quantity").ToString)))
                                                                                   Member(Of Button)(frm, "btnComplete").PerformClick()
                                                                               Catch ex As Exception
                                                                                   lstMessages.Add(ex.ToString)
                                                                               End Try
                                                                               ' Closes the screen if the steps left it open, so
                                                                               ' its ShowDialog returns and the test's call goes
                                                                               ' on.
                                                                               If frm.Visible Then frm.Close()
                                                                           End Sub)
        ' Created only once the till is open. The Finally disposes it only if it was set.
        Dim oPayment As Timer = Nothing
        Try
            SignedIn(iPort)
            Common.SetBusinessServiceURL(1)
            TillSession()
            ' The site uses the new retail screen (setting 1006 off), the one this till is.
            cSession.SystemSettings.Tables("tblSystemSetting").Rows.Add(1006, "False")
            ' A column added to a table that already has rows gives those rows its DefaultValue,
            ' so site 1 reads False.
            cSession.LoggedInSite.Tables("tblSite").Columns.Add("bUseOldRetailScreen", GetType(Boolean)).DefaultValue = False
            ' The till's blank order lines get the StaffCommission column the server's lines have.
            cSession.dsSaleEmptyCache.Tables("tblSaleOrderDetail").Columns.Add("StaffCommission", GetType(Decimal))
            ' The cache as the server fills it: keyed, with the case's product class (not intangible).
            cSession.dsCache.Tables("tblProduct").PrimaryKey = {cSession.dsCache.Tables("tblProduct").Columns("ProductID")}
            With cSession.dsCache.Tables("tblProductClass")
                .Columns.Add("ProductTypeID", GetType(Integer))
                .Columns.Add("BusinessTypeID", GetType(Integer))
                .Columns.Add("bIntangible", GetType(Boolean))
                .PrimaryKey = {.Columns("ProductClassID")}
                ' The values are ProductClassID 4 and Name (columns made by TillSession), then the
                ' added ProductTypeID 6, BusinessTypeID 1 and bIntangible False. Product 102 is in
                ' class 4.
                .Rows.Add(4, "Cases", 6, 1, False)
            End With
            Using frm As New callarel.frmRetailNew()
                frm.StartPosition = FormStartPosition.CenterScreen
                ' Shown modelessly, so the test keeps running while the till is open.
                frm.Show()
                Application.DoEvents()
                ' The private KeyDown handler is invoked with Alt+R, as the key press would. The
                ' return screen it opens is modal, so this call blocks while the Drive timers do
                ' the work. When it returns, the case has already been handed to the till.
                GetType(callarel.frmRetailNew).GetMethod("frmRetailNew_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {frm, New KeyEventArgs(Keys.R Or Keys.Alt)})
                Application.DoEvents()

                ' The exact sequence also proves no message box appeared, since Drive records
                ' every box's text.
                Assert.Equal({"sold by Bob Jones", "listed CASE1", "ticked True", "options qty 1", "to return 102 x1"}, lstMessages.ToArray())
                ' The server's log shows the search was made with the invoice reference typed.
                Assert.Contains("RetailSaleReturnSearchByInvoiceRef sInvoiceRef=SO40", oLog.ToString())
                ' Reads the till's order lines through its private dvSOD view.
                Dim dvLines As DataView = CType(GetType(callarel.frmRetailNew).GetField("dvSOD", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), DataView)
                Dim drLine As DataRowView = dvLines.Cast(Of DataRowView).Single()
                Assert.Equal(102, CInt(drLine("ProductID")))
                Assert.Equal(-1, CInt(drLine("Quantity")))
                Assert.Equal(401, CInt(drLine("ExistingSaleOrderDetailID")))
                ' One case of 10 plus 2 tax, shown negative as a refund: -12.00.
                Assert.Equal("-12.00", Member(Of Control)(frm, "txtMainTotal").Text)

                ' Complete pressed, the 12.00 refunded in cash: the return sale is saved.
                oPayment = Drive(Of callarel.frmCustomerPayment)(lstMessages, Sub(frmPay)
                                                                                  Member(Of RadioButton)(frmPay, "btnCash").PerformClick()
                                                                                  Member(Of callarel.CurrencyTextBox)(frmPay, "txtCashAmount").Text = "12.00"
                                                                                  Member(Of Button)(frmPay, "btnOK").PerformClick()
                                                                                  Member(Of Button)(frmPay, "btnSave").PerformClick()
                                                                              End Sub)
                ' Blocks while the payment screen's steps run on the timer.
                Member(Of Button)(frm, "btnComplete").PerformClick()
                Application.DoEvents()
                ' Unchanged from before: no message box came up during payment or save.
                Assert.Equal({"sold by Bob Jones", "listed CASE1", "ticked True", "options qty 1", "to return 102 x1"}, lstMessages.ToArray())
                ' One payment and no card rows reached the payment call.
                Assert.Contains("ReceiveMakePayments dsPayments=DataSet[tblPayment(1),tblPaymentCard(0)]", oLog.ToString())
                Assert.Contains("SaleOrderRetailSaveAndReturnMinimum", oLog.ToString())
                ' The 12.00 reaches the server as a refund.
                Dim drRefund As DataRow = Common.oWS.PaymentList(0, "D1").Tables("tblPayment").Select("IsRefund = True").Last()
                ' The refund is 12 with a PaymentTypeID of 2.
                Assert.Equal({12D, 2D}, {CDec(drRefund("Amount")), CDec(drRefund("PaymentTypeID"))})
                ' Exactly one line with a negative quantity is held by the server after the save.
                Dim drReturned As DataRow = Common.oWS.SaleOrderDetailList(0, "D1").Tables("tblSaleOrderDetail").Select("Quantity < 0").Single()
                Assert.Equal(102, CInt(drReturned("ProductID")))
                Assert.Equal(-1, CInt(drReturned("Quantity")))
                frm.Close()
            End Using
        Finally
            ' Timers are disposed before the server stops, so no tick runs against a torn-down
            ' session.
            oOptions.Dispose()
            oTimer.Dispose()
            If oPayment IsNot Nothing Then oPayment.Dispose()
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>The case sent for return, then ticked and sent again: the return list keeps it once, at quantity 1.</summary>
    <Fact>
    Public Sub SaleReturn_ACaseSentForReturnTwiceIsListedOnce()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ReturnServer(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' Only presses Return on each options screen; nothing is recorded from it.
        Dim oOptions As Timer = Drive(Of callarel.frmSaleReturnOptions)(lstMessages, Sub(frm) Member(Of Button)(frm, "btnReturn").PerformClick())
        Dim oTimer As Timer = Drive(Of callarel.frmSaleReturn)(lstMessages, Sub(frm)
                                                                               Try
                                                                                   Member(Of TextBox)(frm, "txtInvoiceRef").Text = "SO40"
                                                                                   Member(Of Button)(frm, "btnInvoiceSearch").PerformClick()
                                                                                   Dim dg As DataGrid = Member(Of DataGrid)(frm, "dgSearchresult")
                                                                                   Dim dvFound As DataView = CType(dg.DataSource, DataView)
                                                                                   ' The same row is ticked and sent twice. The row is
                                                                                   ' ticked by setting its Select value, then committed
                                                                                   ' through the binding context before Return reads
                                                                                   ' it. The second Return raises the message box that
                                                                                   ' Drive records first.
                                                                                   For i As Integer = 1 To 2
                                                                                       dvFound(0)("Select") = True
                                                                                       frm.BindingContext(dvFound).EndCurrentEdit()
                                                                                       Member(Of Button)(frm, "btnReturn").PerformClick()
                                                                                   Next
                                                                                   Dim dvReturn As DataView = CType(Member(Of DataGrid)(frm, "dgReturn").DataSource, DataView)
                                                                                   lstMessages.Add("to return " & String.Join(",", dvReturn.Cast(Of DataRowView).Select(Function(r) r("ProductID").ToString & " x" & r("Quantity").ToString)))
                                                                               Catch ex As Exception
                                                                                   lstMessages.Add(ex.ToString)
                                                                               End Try
                                                                               ' Closed unconditionally so the till's key handler
                                                                               ' returns.
                                                                               frm.Close()
                                                                           End Sub)
        Try
            SignedIn(iPort)
            Common.SetBusinessServiceURL(1)
            TillSession()
            cSession.SystemSettings.Tables("tblSystemSetting").Rows.Add(1006, "False")
            cSession.LoggedInSite.Tables("tblSite").Columns.Add("bUseOldRetailScreen", GetType(Boolean)).DefaultValue = False
            cSession.dsSaleEmptyCache.Tables("tblSaleOrderDetail").Columns.Add("StaffCommission", GetType(Decimal))
            cSession.dsCache.Tables("tblProduct").PrimaryKey = {cSession.dsCache.Tables("tblProduct").Columns("ProductID")}
            With cSession.dsCache.Tables("tblProductClass")
                .Columns.Add("ProductTypeID", GetType(Integer))
                .Columns.Add("BusinessTypeID", GetType(Integer))
                .Columns.Add("bIntangible", GetType(Boolean))
                .PrimaryKey = {.Columns("ProductClassID")}
                .Rows.Add(4, "Cases", 6, 1, False)
            End With
            Using frm As New callarel.frmRetailNew()
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                GetType(callarel.frmRetailNew).GetMethod("frmRetailNew_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {frm, New KeyEventArgs(Keys.R Or Keys.Alt)})
                Application.DoEvents()
                ' The box's text first, then a return list holding the case once at quantity 1.
                Assert.Equal({"Selected item has already added to the return list.", "to return 102 x1"}, lstMessages.ToArray())
                frm.Close()
            End Using
        Finally
            oOptions.Dispose()
            oTimer.Dispose()
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>The stand-in's own data (data.xml) and the sale SO40 the consumer return finds: one case sold two days ago, refundable within 30 days.</summary>
    Private Shared Function ConsumerReturnServer() As DataSet
        ' Starts from data.xml beside the test assembly, the server's own dataset, so the tables
        ' and columns are the server's.
        Dim dsServer As DataSet = CalritroServices.Server.ReadData(Path.Combine(Path.GetDirectoryName(New Uri(GetType(SaleReturnTests).Assembly.CodeBase).LocalPath), "data.xml"))
        ' Cleared so the search finds only the sale added here.
        dsServer.Tables("tblInvoiceSearch").Rows.Clear()
        ' Rows.Add() with no values adds a blank row; each column is then set by name.
        With dsServer.Tables("tblInvoiceSearch").Rows.Add()
            .Item("InvoiceID") = 55
            .Item("SaleOrderID") = 40
            .Item("CustomerID") = 7
            .Item("ChannelID") = 1
            .Item("CustomerName") = "Ann Smith"
            .Item("ChannelName") = "Retail"
            .Item("SaleEmployee") = "Bob Jones"
            ' Dates are relative to today, so the sale always falls two days into its 30-day
            ' refund period.
            .Item("InvoiceDate") = Today.AddDays(-2)
            .Item("SaleDate") = Today.AddDays(-2)
            .Item("InvoiceReference") = "SO40"
            .Item("SaleOrderDetailID") = 401
            .Item("ProductID") = 102
            .Item("ProductTypeID") = 6
            .Item("Quantity") = 1
            .Item("ReturnTypeID") = 1
            .Item("RefundReturnPeriod") = 30
            .Item("SellingPrice") = 10D
            .Item("DiscountAmount") = 0D
            .Item("TotalTax") = 2D
            .Item("RestockingFeeRate") = 0D
            .Item("ProductCode") = "CASE1"
            .Item("ProductName") = "Nokia 100 Case"
            .Item("customerReturnPolicy") = "Refund"
            .Item("bSelect") = False
            .Item("bIntangible") = False
            .Item("bIsConnectable") = False
            .Item("bRefund") = True
            .Item("bRefundReturnPeriod") = True
            .Item("ExchangeReturnPeriod") = 0
            .Item("UpgradeOptionReturnPeriod") = 0
            .Item("AverageCost") = 4D
            .Item("DealerPrice") = 6D
            .Item("StaffCommission") = 0D
            .Item("ProductCategory") = "Accessories"
            .Item("PhoneNumber") = ""
            .Item("TrackableItemDetails") = ""
            .Item("bHasPaymentTerm") = False
            .Item("bExchange") = False
            .Item("bUpgradeOption") = False
            .Item("bExchangeReturnPeriod") = False
            .Item("bUpgradeOptionReturnPeriod") = False
        End With
        dsServer.Tables("tblReturnedItems").Rows.Add(401, 1, 0)
        ' Order 40 with a total of 12, 2 of it tax.
        With dsServer.Tables("tblSaleOrder").Rows.Add(40)
            .Item("SaleOrderRef") = "SO40"
            .Item("CustomerID") = 7
            .Item("ChannelID") = 1
            .Item("SiteID") = 1
            .Item("SaleOrderStatusID") = 3
            .Item("TotalAmount") = 12D
            .Item("TotalTax") = 2D
            .Item("SaleDate") = Today.AddDays(-2)
        End With
        With dsServer.Tables("tblSaleOrderDetail").Rows.Add(401, 40, 102)
            .Item("Quantity") = 1
            .Item("SellingPrice") = 10D
            .Item("Total") = 12D
            .Item("ProductTypeID") = 6
            .Item("TotalTax") = 2D
            .Item("TaxRate") = 20D
            .Item("DiscountAmount") = 0D
            .Item("CostPrice") = 4D
            .Item("ProductCode") = "CASE1"
            .Item("ProductName") = "Nokia 100 Case"
            .Item("bIsConnectable") = False
            .Item("IsTrackable") = False
            .Item("bIntangible") = False
        End With
        Return dsServer
    End Function

    ''' <summary>
    ''' A consumer return (frmConsumerReturn, as the main window's Consumer Return button opens it):
    ''' the sale SO40 is found by its invoice reference, its case returned for a refund (the return
    ''' options' Return) and the return saved to the server.
    ''' </summary>
    <Fact>
    Public Sub ConsumerReturn_FindsTheSaleReturnsItsCaseAndSavesTheReturn()
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(ConsumerReturnServer(), oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' Picks reason 1, the ReturnReasonID the saved line is checked for, then presses Return.
        ' The form is closed if still open so the return screen's call returns.
        Dim oOptions As Timer = Drive(Of callarel.frmConsumerReturnOptions)(lstMessages, Sub(frm)
                                                                                            Try
                                                                                                lstMessages.Add("options")
                                                                                                Member(Of ComboBox)(frm, "cmbReturnReason").SelectedValue = 1
                                                                                                Member(Of Button)(frm, "btnReturn").PerformClick()
                                                                                            Catch ex As Exception
                                                                                                lstMessages.Add(ex.ToString)
                                                                                            End Try
                                                                                            If frm.Visible Then frm.Close()
                                                                                        End Sub)
        Try
            SignedIn(iPort)
            TillSession()
            ' Two channel columns the consumer return reads, added empty.
            cSession.ChannelList.Tables("tblChannel").Columns.Add("bRaiseInvoiceOnConnectedDate", GetType(Boolean))
            cSession.ChannelList.Tables("tblChannel").Columns.Add("TaxRuleID", GetType(Integer))
            cSession.CompanyData = New DataSet
            ' Company 1, not trading with large stock.
            Table(cSession.CompanyData, "tblCompany", "CompanyID", , "TradingName", "bWithLargeStock").Rows.Add(1, "Calritro Phones", False)
            Using frm As New callarel.frmConsumerReturn
                ' As the main window's Consumer Return button opens it.
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                ' A new return is started before the search.
                Member(Of Button)(frm, "btnNew").PerformClick()
                Member(Of TextBox)(frm, "txtSearchInvoiceRef").Text = "SO40"
                Member(Of Button)(frm, "btnSearch1").PerformClick()
                Dim dgvPrimary As DataGridView = Member(Of DataGridView)(frm, "dgvPrimary")
                lstMessages.Add("listed " & String.Join(",", dgvPrimary.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("ProductCode").Value.ToString)))
                ' Opens the options modally; the timer's steps run before this call returns.
                Member(Of Button)(frm, "btnReturn").PerformClick()
                Dim dgvSecondary As DataGridView = Member(Of DataGridView)(frm, "dgvSecondary")
                lstMessages.Add("returned " & String.Join(",", dgvSecondary.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("ProductCode").Value.ToString)))
                ' The save confirmation box is answered and recorded by the same timer, since
                ' Drive answers any message box.
                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()

                Assert.Equal({"listed CASE1", "options", "returned CASE1", "Successfuly Saved"}, lstMessages.ToArray())
                ' Reads the sales the server now holds, to find the saved return line.
                Dim dsHeld As DataSet = Common.oWS.SaleOrderDataList(0, "D1")
                Dim drReturned As DataRow = dsHeld.Tables("tblSaleOrderDetail").Select("Quantity < 0").Single()
                Assert.Equal(102, CInt(drReturned("ProductID")))
                Assert.Equal(-1, CInt(drReturned("Quantity")))
                Assert.Equal(401, CInt(drReturned("ExistingSaleOrderDetailID")))
                Assert.Equal(1, CInt(drReturned("ReturnReasonID")))
                ' On a return order of its own, not on the sale it returns.
                Assert.NotEqual(40, CInt(drReturned("SaleOrderID")))
                frm.Close()
            End Using
        Finally
            oOptions.Dispose()
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' The consumer return's header lists every invoice of the sale found: SO40's case invoiced
    ''' on invoice 110 and its second case on invoice 10.
    ''' </summary>
    <Fact>
    Public Sub ConsumerReturn_ListsEveryInvoiceOfTheSale()
        Dim dsData As DataSet = ConsumerReturnServer()
        With dsData.Tables("tblInvoiceSearch")
            .Rows(0).Item("InvoiceReference") = "110"
            With .Rows.Add(.Rows(0).ItemArray)
                .Item("InvoiceID") = 56
                .Item("SaleOrderDetailID") = 402
                .Item("InvoiceReference") = "10"
            End With
        End With
        dsData.Tables("tblReturnedItems").Rows.Add(402, 1, 0)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsData, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' Closes any options screen at once; with no return pressed, none is expected.
        Dim oBoxes As Timer = Drive(Of callarel.frmConsumerReturnOptions)(lstMessages, Sub(frm) frm.Close())
        Try
            SignedIn(iPort)
            TillSession()
            cSession.ChannelList.Tables("tblChannel").Columns.Add("bRaiseInvoiceOnConnectedDate", GetType(Boolean))
            cSession.ChannelList.Tables("tblChannel").Columns.Add("TaxRuleID", GetType(Integer))
            cSession.CompanyData = New DataSet
            Table(cSession.CompanyData, "tblCompany", "CompanyID", , "TradingName", "bWithLargeStock").Rows.Add(1, "Calritro Phones", False)
            Using frm As New callarel.frmConsumerReturn
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Member(Of Button)(frm, "btnNew").PerformClick()
                Member(Of TextBox)(frm, "txtSearchInvoiceRef").Text = "110"
                Member(Of Button)(frm, "btnSearch1").PerformClick()
                Application.DoEvents()

                ' No box and no options screen came up during the search.
                Assert.Empty(lstMessages)
                ' Both invoices of the sale are listed, first row first.
                Assert.Equal("110,10", Member(Of Label)(frm, "lblInvoiceRef").Text)
                frm.Close()
            End Using
        Finally
            oBoxes.Dispose()
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' The return options of a sale exchangeable at any time but not within its return period show
    ''' the sale's exchange terms as they are: exchange yes, within the period no.
    ''' </summary>
    <Fact>
    Public Sub ConsumerReturn_TheOptionsShowTheSalesTermsWithinTheReturnPeriod()
        Dim dsServer As DataSet = ConsumerReturnServer()
        ' bExchange is set while bExchangeReturnPeriod stays False from ConsumerReturnServer.
        dsServer.Tables("tblInvoiceSearch").Rows(0)("bExchange") = True
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oOptions As Timer = Drive(Of callarel.frmConsumerReturnOptions)(lstMessages, Sub(frm)
                                                                                            ' Records the two labels the options screen shows
                                                                                            ' for the exchange terms.
                                                                                            lstMessages.Add("exchange " & Member(Of Label)(frm, "lblRefOptionExchange").Text & ", within the period " & Member(Of Label)(frm, "lblRefLimitedExchange").Text)
                                                                                            If frm.Visible Then frm.Close()
                                                                                        End Sub)
        Try
            SignedIn(iPort)
            TillSession()
            cSession.ChannelList.Tables("tblChannel").Columns.Add("bRaiseInvoiceOnConnectedDate", GetType(Boolean))
            cSession.ChannelList.Tables("tblChannel").Columns.Add("TaxRuleID", GetType(Integer))
            cSession.CompanyData = New DataSet
            Table(cSession.CompanyData, "tblCompany", "CompanyID", , "TradingName", "bWithLargeStock").Rows.Add(1, "Calritro Phones", False)
            Using frm As New callarel.frmConsumerReturn
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Member(Of Button)(frm, "btnNew").PerformClick()
                Member(Of TextBox)(frm, "txtSearchInvoiceRef").Text = "SO40"
                Member(Of Button)(frm, "btnSearch1").PerformClick()
                ' Return opens the options, which the timer reads and closes.
                Member(Of Button)(frm, "btnReturn").PerformClick()
                Application.DoEvents()

                ' The labels show the sale's two flags as they are: True as Yes and False as No.
                Assert.Equal({"exchange Yes, within the period No"}, lstMessages.ToArray())
                frm.Close()
            End Using
        Finally
            oOptions.Dispose()
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' A consumer return that exchanges a connection's handset alone (frmConsumerReturnOptions.10):
    ''' the new handset is priced with the connection's tariff, and its cash back (25.00 with the
    ''' tariff) replaces the returned handset's 5.00 on the component that holds a cash back voucher.
    ''' </summary>
    <Fact>
    Public Sub ConsumerReturn_AHandsetExchangeTakesTheNewHandsetsCashBack()
        ' Only the price table is needed; its single row is what the server answers with for the
        ' exchanged handset.
        Dim dsServer As New DataSet("Server")
        ' No integer columns, five decimals: tariff price 150, country commission 20, category
        ' commission 0, cash back 25, cost 90.
        Table(dsServer, "tblHandsetTariffPriceCommissionCashBack", "", "HandsetTariffPrice,HandsetCountryCommission,HandsetCategoryCommission,HandsetCashBack,HandsetCostPrice").Rows.Add(150D, 20D, 0D, 25D, 90D)
        Dim oLog As New StringWriter, sDataFile As String = Nothing, iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' Steps that do nothing: the timer is there to answer and record any message box, so an
        ' unexpected one makes Assert.Empty fail.
        Dim oTimer As Timer = Drive(Of Form)(lstMessages, Sub(f)
                                                          End Sub)
        Try
            SignedIn(iPort)
            Dim dsSale As New DataSet
            ' Products 100 and 101 of type 1 with retail prices 100 and 120, and product 301 of
            ' type 2 with a price of 0.
            Dim dtProduct As DataTable = Table(dsSale, "tblProduct", "ProductID,ProductTypeID", "RetailPrice")
            dtProduct.Rows.Add(100, 1, 100D) : dtProduct.Rows.Add(101, 1, 120D) : dtProduct.Rows.Add(301, 2, 0D)
            Dim dtOriginal As DataTable = Table(dsSale, "tblConnectionComponent", "ConnectionComponentID,ConnectionID,ProductID,CommissionProviderID")
            ' Connection 12 as sold: component 1 with product 100 and component 2 with product
            ' 301, both under commission provider 3.
            dtOriginal.Rows.Add(1, 12, 100, 3) : dtOriginal.Rows.Add(2, 12, 301, 3)
            Dim dtReturn As DataTable = Table(dsSale, "tblReturnConnectionComponent", "ConnectionComponentID,ConnectionID,ProductID,CommissionProviderID,SaleOrderDetailID", "Price,Commission,CashBack,Cost", "CashBackVoucherRefference")
            ' The returned component 3 on connection 12 now holds product 101 with its old values:
            ' price 100, commission 10, cash back 5, cost 60, voucher reference CBV-12.
            dtReturn.Rows.Add(3, 12, 101, 3, DBNull.Value, 100D, 10D, 5D, 60D, "CBV-12")
            ' A shared method, called directly with new product 101, connection 12, the return and
            ' original components, an empty table, the products and Nothing.
            callarel.frmConsumerReturnOptions.CalculateExchangePriceCommissionCashBack(101, 12, dtReturn, dtOriginal, New DataTable, dtProduct, Nothing)

            Assert.Empty(lstMessages)
            ' All four values now come from the server's row: price 150, commission 20 (country 20
            ' plus category 0), cash back 25 in place of 5, and cost 90.
            Assert.Equal({150D, 20D, 25D, 90D}, {"Price", "Commission", "CashBack", "Cost"}.Select(Function(c) CDec(dtReturn.Rows(0)(c))).ToArray())
        Finally
            ' The server and session are cleared even though no form was opened.
            oTimer.Dispose()
            TillSignedOut(oServer, sDataFile)
        End Try
    End Sub

End Class
