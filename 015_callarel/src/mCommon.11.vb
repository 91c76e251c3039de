' Keeps client-side helpers that sit between the desktop forms and remote services. It queues
' report emails through the external utility service and filters reference data into combo boxes.
' It also opens web application pages in the default browser through autologin URLs that carry an
' encrypted authentication key. It keeps the session cache `cSession.dsCache` supplied with
' product, inventory and trackable-item tables. The cache routines depend on one another:
' `UpdateProductCacheFulfillmentSite` calls `SaleProductDataList` only for products the cache
' lacks, and both inventory refresh overloads fall back to `SaleInitialDataList` when the cache
' holds no inventory rows.
Option Compare Text

Imports System.Diagnostics
Imports Calritro.View.Common
Imports Calritro.View.UserControls
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Imaging
Imports System.Web
Imports System.Security.Cryptography
Imports System.Net.Mail

Imports System.Data.SqlClient
Imports System.ServiceProcess
Imports System.Management
Imports Microsoft.Win32


Partial Public Module mCommon


    ''' <summary>
    ''' Builds a criteria string of comma-separated key|value pairs chosen by email type, wraps it
    ''' in a PendingEmail record and inserts it through the external utility service. It returns
    ''' True when the service reports no error. Example: type 7, site 4, pIsPDF 1, pIsHtml 0 and
    ''' printer P1 give "siteID|4,isPDF|1,isHtml|0,ReportPrinter|P1". For any type other than 6, 7,
    ''' 8 or 9 the criteria stays Nothing and the record is still sent.
    ''' </summary>
    Public Function SaveEmailPendingQueue(ByVal pOwnerID As Integer, ByVal pEmailType As Integer, Optional ByVal pFromDate As String = "", Optional ByVal pToDate As String = "", Optional ByVal pCutOffDate As String = "", Optional ByVal pReportTemplateID As Integer = 0, _
                                          Optional ByVal pIsDealer As Integer = 0, Optional ByVal pIsOnlyUnAllocated As Integer = 0, Optional ByVal pIsOnlyPurchaseLedger As Integer = 0, Optional ByVal pIsOnlySalesLedger As Integer = 0, Optional ByVal pIsPDF As Integer = 0, Optional ByVal pIsHtml As Integer = 0, _
                                          Optional ByVal pIsPrintInCustomerCurrency As Integer = 0, Optional ByVal pSaleLedgBal As Decimal = 0, Optional ByVal pPurchLedgBal As Decimal = 0, Optional ByVal pOutstandBal As Decimal = 0, Optional ByVal pCloseBal As Decimal = 0, Optional ByVal pCalCloseBal As Integer = 0, _
                                          Optional ByVal pIsDetail As Integer = 0, Optional ByVal pIsSummary As Integer = 0, Optional ByVal pIsFreeText As Integer = 0, Optional ByVal pIsShowMsg As Boolean = True) As Boolean

        Try
            'Declare Variables...
            Dim oResult As wsExternalUtilityServiceAPI.BusinessObjectOutOfPendingEmail
            Dim sCriteria As String = Nothing

            'Monthly Stock report and Daily stock receipt report
            If pEmailType = 7 OrElse pEmailType = 9 Then
                ' The inner parentheses only group string concatenation, so the text is the same
                ' as a flat join; types 7 and 9 share this one format.
                sCriteria = "siteID|" & (cSession.LogedInSiteID.ToString & _
                            ",isPDF|" & (pIsPDF.ToString & ",isHtml|" & pIsHtml.ToString & _
                            ",ReportPrinter|" & cSession.ReportPrinter))
            ElseIf pEmailType = 8 Then
                ' The cutOffDate pair is left out entirely when pCutOffDate is Nothing or empty.
                ' The from and to dates are sent as given, so an empty one produces "fromDate|,"
                ' in the text. Decimal balances come from ToString, so they follow the current
                ' culture's number format.
                sCriteria = "siteID|" & cSession.LogedInSiteID.ToString & ",fromDate|" & pFromDate & _
                            ",toDate|" & pToDate & IIf(String.IsNullOrEmpty(pCutOffDate), String.Empty, ",cutOffDate|" + pCutOffDate) & _
                            ",CuzReportTemlID|" & pReportTemplateID.ToString & ",isDealer|" & pIsDealer.ToString & _
                            ",isPDF|" & pIsPDF.ToString & ",isHtml|" & pIsHtml.ToString & _
                            ",Unallocated|" & pIsOnlyUnAllocated.ToString & _
                            ",Purchase|" & pIsOnlyPurchaseLedger.ToString & ",Sale|" & pIsOnlySalesLedger.ToString & _
                            ",CusCurrency|" & pIsPrintInCustomerCurrency.ToString & _
                            ",ReportPrinter|" & cSession.ReportPrinter & ",SalesBalance|" & pSaleLedgBal.ToString & ",PurchBalance|" & pPurchLedgBal.ToString & _
                            ",OutstndBalance|" & pOutstandBal.ToString & ",ClosingBalance|" & pCloseBal.ToString & _
                            ",CalClosingBalance|" & pCalCloseBal.ToString

            ElseIf pEmailType = 6 Then
                ' Keys are sent exactly as spelled here, so any change must match what the service
                ' side parses.
                sCriteria = "siteID|" & (cSession.LogedInSiteID.ToString & _
                                        ",isDetail|" & (pIsDetail.ToString & ",isSummary|" & pIsSummary.ToString & _
                                        ",freeTex|" & pIsFreeText.ToString))
            End If

            Dim oWsUtility As wsExternalUtilityServiceAPI.ExternalUtilityService = Calritro.View.Common.Common.oWsExternalUtilityAPI
            Dim oPendingEmail = New wsExternalUtilityServiceAPI.PendingEmail
            oPendingEmail.EmailTypeID = pEmailType
            oPendingEmail.OwnerID = pOwnerID
            ' Every queued record starts with status 1, application 0 and language "en", whatever
            ' the email type.
            oPendingEmail.ProccessingStatusID = 1
            oPendingEmail.ApplicationID = 0
            oPendingEmail.LangCode = "en"
            oPendingEmail.Criteria = sCriteria

            ' The service call is authenticated with the module's shared credential object for the
            ' external utility API.
            oResult = oWsUtility.EmailPendingInsert(oPendingEmail, Calritro.View.Common.mCommon.Auth_wsExternalUtilityServiceAPI)

            ' Service-side failures come back as IsError rather than as exceptions. Only these
            ' failures produce the optional message box and a False result.
            If oResult.IsError Then
                If pIsShowMsg Then MsgBox(oResult.ErrorMessage, MsgBoxStyle.Critical, mCommon.sApplicationName)
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            ' Transport or other runtime exceptions are not turned into False here; they propagate
            ' to the caller.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Get Receference Data List binding
    ''' </summary>
    ''' <param name="pDataList"></param>
    ''' <param name="pDataType"></param>
    ''' <param name="pNotSetElmName"></param>
    ''' <param name="cmb"></param>
    ''' <param name="bAddZeroElem"></param>
    ''' <returns></returns>
    Public Function GetReferenceDataList(ByVal pDataList As List(Of wsUtilityAPI.ReferenceData), ByVal pDataType As Integer, ByVal pNotSetElmName As String, Optional ByRef cmb As ComboBox = Nothing, Optional ByVal bAddZeroElem As Boolean = True) As List(Of wsUtilityAPI.ReferenceData)
        ' Filters pDataList to one DataType, optionally puts a placeholder first, and binds the
        ' result to the combo when one is given. Example: items of types 1, 2 and 2 with pDataType
        ' 2 give two items plus the placeholder, three in all, with the placeholder at index 0.
        Try
            ' The result stays Nothing when pDataList is Nothing and bAddZeroElem is False, and
            ' that Nothing is what gets returned.
            Dim _DataList As List(Of wsUtilityAPI.ReferenceData) = Nothing
            If pDataList IsNot Nothing Then
                ' AsOrdered keeps pDataList's order in the parallel query.
                _DataList = (From d In pDataList.AsParallel.AsOrdered
                             Where d.DataType = pDataType).ToList
            End If
            ' The placeholder has ID 0 and a translated pNotSetElmName, so a selected value of 0
            ' means nothing was chosen. A missing input list still yields a one-item list here.
            If bAddZeroElem Then
                If _DataList Is Nothing Then _DataList = New List(Of wsUtilityAPI.ReferenceData)
                _DataList.Insert(0, New wsUtilityAPI.ReferenceData With {.ID = 0, .Name = Calritro.View.Common.mCommon.TranslateText(pNotSetElmName, ""), .DataType = pDataType})
            End If
            ' The combo shows Name and yields ID as its value. SelectedIndex 0 selects the
            ' placeholder when one was added, otherwise the first filtered item.
            If cmb IsNot Nothing Then
                cmb.DataSource = _DataList
                cmb.ValueMember = "ID"
                cmb.DisplayMember = "Name"
                cmb.SelectedIndex = 0
            End If
            ' The returned list is the same instance assigned as the combo's DataSource.
            Return _DataList
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#Region "Open B2B"

    ''' <summary>
    ''' Open B2B from web application 
    ''' </summary>
    ''' <param name="CustomerID"></param>
    ''' <param name="Form"></param>
    ''' <remarks></remarks>
    Public Sub OpenB2BCustomerFromWebApplication(ByVal CustomerID As Integer, ByVal Form As Object)
        Dim oRows As DataRow()
        Dim sActive As String
        Dim oRetApp As wsUtilityAPI.Application
        Dim oAppList As List(Of wsUtilityAPI.Application)

        Dim sWebAppUrl As String
        Dim sKey As String
        Dim sUrl As String

        Dim bIsValid As Boolean
        Dim ofrmCustomerB2B As frmCustomerB2B
        Try
            ' Chooses between the web application and the local dialog. With no ChannelID 3 row,
            ' the local form opens. With a row whose bActive is true, the browser opens. With a
            ' row whose bActive is false, the local form opens.
            oRows = cSession.ChannelList.Tables("tblChannel").Select("ChannelID = 3")
            If oRows.Length > 0 Then
                ' bActive is read into a string and converted with CBool, so the stored value must
                ' be convertible, such as True/False or a number.
                sActive = oRows(0)("bActive")
                If CBool(sActive) Then

                    oAppList = Calritro.View.Common.mCommon.GetApplicationList()

                    ' When no application with ID 9 is in the list, nothing opens at all; there is
                    ' no fallback to the local form in this branch.
                    oRetApp = oAppList.Find(Function(x) x.ApplicationID = 9)
                    If oRetApp IsNot Nothing Then

                        sWebAppUrl = oRetApp.BaseUrl
                        ' The encrypted key goes straight into the query string, so the web
                        ' application authenticates the user from the URL alone.
                        sKey = Calritro.View.Common.mCommon.GetEncryptedAuthentication()

                        ' BaseUrl is joined to "Home/Autologin" with no separator added, so it
                        ' must already end with one. CustomerID 0 gives "CustomerID=0".
                        If CustomerID = 0 Then
                            sUrl = sWebAppUrl & "Home/Autologin?us=1&appIds=5&auth=" & sKey & "&fromurl=&CustomerID=0"
                        Else
                            sUrl = sWebAppUrl & "Home/Autologin?us=1&appIds=5&auth=" & sKey & "&fromurl=&CustomerID=" & CustomerID.ToString
                        End If
                        ' Process.Start with a URL hands it to the shell, which opens the default
                        ' browser; the call returns without waiting.
                        Process.Start(sUrl)
                    End If
                Else
                    bIsValid = True
                    ' bIsValid is set to True before the form is built and checked after. The
                    ' dialog is shown only if it is still True at that point; otherwise the form
                    ' reference is dropped without being shown.
                    ofrmCustomerB2B = New frmCustomerB2B(CustomerID, bIsValid)
                    If bIsValid Then
                        ofrmCustomerB2B.CustomerID = CustomerID
                        ofrmCustomerB2B.CustomerMandetoryValidationLevel = tCustomerFieldValidationLevel
                        ofrmCustomerB2B.CalritroOwner = Form
                        ofrmCustomerB2B.StartPosition = FormStartPosition.CenterParent
                        ' ShowDialog blocks until the dialog closes. A modal form is not disposed
                        ' on close, so Dispose releases it here.
                        ofrmCustomerB2B.ShowDialog()
                        ofrmCustomerB2B.Dispose()
                    Else
                        ofrmCustomerB2B = Nothing
                    End If
                End If
            Else
                ' With no ChannelID 3 row in the channel table, the same local dialog path runs as
                ' for an inactive channel.
                bIsValid = True
                ofrmCustomerB2B = New frmCustomerB2B(CustomerID, bIsValid)
                If bIsValid Then
                    ofrmCustomerB2B.CustomerID = CustomerID
                    ofrmCustomerB2B.CustomerMandetoryValidationLevel = tCustomerFieldValidationLevel
                    ofrmCustomerB2B.CalritroOwner = Form
                    ofrmCustomerB2B.StartPosition = FormStartPosition.CenterParent
                    ofrmCustomerB2B.ShowDialog()
                    ofrmCustomerB2B.Dispose()
                Else
                    ofrmCustomerB2B = Nothing
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region "Open B2B Lead"

    ''' <summary>
    ''' Open B2B Lead from web application 
    ''' </summary>
    ''' <param name="LeadID"></param>
    ''' <remarks></remarks>
    Public Sub OpenB2BLeadFromWebApplication(ByVal LeadID As Integer)
        Dim oRetApp As wsUtilityAPI.Application
        Dim oAppList As List(Of wsUtilityAPI.Application)

        Dim sWebAppUrl As String
        Dim sKey As String
        Dim sUrl As String
        Try
            ' Looks up the application by the Service member of EnumCRMApplication rather than by
            ' a literal ID; if it is absent, the method does nothing.
            oAppList = Calritro.View.Common.mCommon.GetApplicationList()

            oRetApp = oAppList.Find(Function(x) x.ApplicationID = CRMAPIServiceRef.EnumCRMApplication.Service)
            If oRetApp IsNot Nothing Then

                sWebAppUrl = oRetApp.BaseUrl
                sKey = Calritro.View.Common.mCommon.GetEncryptedAuthentication()

                ' LeadID 0 produces "LeadID=0", so the web side receives 0 rather than an absent
                ' parameter.
                If LeadID = 0 Then
                    sUrl = sWebAppUrl & "Home/Autologin?us=1&appIds=5&auth=" & sKey & "&fromurl=&LeadID=0"
                Else
                    sUrl = sWebAppUrl & "Home/Autologin?us=1&appIds=5&auth=" & sKey & "&fromurl=&LeadID=" & LeadID.ToString
                End If
                Process.Start(sUrl)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region


#Region "Open B2B product"

    ''' <summary>
    ''' Open B2B Product from web application 
    ''' </summary>
    ''' <param name="ProductID"></param>
    ''' <param name="ProductTypeID"></param>
    ''' <remarks></remarks>
    Public Sub OpenProductFromWebApplication(ByVal ProductID As Integer, Optional ByVal ProductTypeID As Integer = -1)
        Dim oRetApp As wsUtilityAPI.Application
        Dim oAppList As List(Of wsUtilityAPI.Application)

        Dim sWebAppUrl As String
        Dim sKey As String
        Dim sUrl As String
        Try
            oAppList = Calritro.View.Common.mCommon.GetApplicationList()

            ' The same Service application as the lead page is used here.
            oRetApp = oAppList.Find(Function(x) x.ApplicationID = CRMAPIServiceRef.EnumCRMApplication.Service)
            If oRetApp IsNot Nothing Then

                sWebAppUrl = oRetApp.BaseUrl
                sKey = Calritro.View.Common.mCommon.GetEncryptedAuthentication()

                ' Unlike the other pages, this URL carries no appIds parameter. ProductTypeID is
                ' appended only for a nonzero product, and the default -1 is sent as "-1" when the
                ' caller omits it.
                If ProductID = 0 Then
                    sUrl = sWebAppUrl & "Home/Autologin?us=1&auth=" & sKey & "&fromurl=&ProductID=0"
                Else
                    sUrl = sWebAppUrl & "Home/Autologin?us=1&auth=" & sKey & "&fromurl=&ProductID=" & ProductID.ToString & _
                           "&ProductTypeID=" & ProductTypeID.ToString
                End If
                Process.Start(sUrl)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region


#Region "Open B2B Sale Order"

    ''' <summary>
    ''' Open B2B Sale Order from web application 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub OpenB2BNewSaleOrderFromWebApplication()
        Try
            Dim oRetApp As wsUtilityAPI.Application
            Dim oAppList As List(Of wsUtilityAPI.Application)

            Dim sWebAppUrl As String
            Dim sKey As String
            Dim sUrl As String

            oAppList = Calritro.View.Common.mCommon.GetApplicationList()

            oRetApp = oAppList.Find(Function(x) x.ApplicationID = CRMAPIServiceRef.EnumCRMApplication.Service)
            If oRetApp IsNot Nothing Then

                sWebAppUrl = oRetApp.BaseUrl
                sKey = Calritro.View.Common.mCommon.GetEncryptedAuthentication()

                ' SaleOrderID is always 0, so the web page opens on a new order rather than an
                ' existing one.
                sUrl = sWebAppUrl & "Home/Autologin?us=1&appIds=5&auth=" & sKey & "&fromurl=&SaleOrderID=0"
                Process.Start(sUrl)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region


#Region "Add Corporate Customer"


    ''' <summary>
    ''' Opens the Service web application on a customer page with CustomerID 0, through the same
    ''' autologin URL as the B2B customer path. Nothing happens if the application is not listed.
    ''' </summary>
    Public Sub OpenCRMAddCorporateCustomerWebApplication()
        Try
            Dim oRetApp As wsUtilityAPI.Application
            Dim oAppList As New List(Of wsUtilityAPI.Application)

            Dim sWebAppUrl As String
            Dim sKey As String
            Dim sUrl As String

            oAppList = Calritro.View.Common.mCommon.GetApplicationList()

            oRetApp = oAppList.Find(Function(x) x.ApplicationID = CRMAPIServiceRef.EnumCRMApplication.Service)
            If oRetApp IsNot Nothing Then

                sWebAppUrl = oRetApp.BaseUrl
                sKey = Calritro.View.Common.mCommon.GetEncryptedAuthentication()

                sUrl = sWebAppUrl & "Home/Autologin?us=1&appIds=5&auth=" & sKey & "&fromurl=&CustomerID=0"
                Process.Start(sUrl)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region


#Region "open Person Information Page in B2B"


    ''' <summary>
    ''' Opens the Service web application on a customer page for iCustomerID, with the remaining IDs
    ''' fixed at 0 and PrspTyp fixed at 1.
    ''' </summary>
    Public Sub OpenSendPersonalCustomerInformation(ByVal iCustomerID As Integer, ByVal sPerInfoType As String)
        Try
            Dim oRetApp As wsUtilityAPI.Application
            Dim oAppList As New List(Of wsUtilityAPI.Application)

            Dim sWebAppUrl As String
            Dim sKey As String
            Dim sUrl As String

            oAppList = Calritro.View.Common.mCommon.GetApplicationList()

            oRetApp = oAppList.Find(Function(x) x.ApplicationID = CRMAPIServiceRef.EnumCRMApplication.Service)
            If oRetApp IsNot Nothing Then

                sWebAppUrl = oRetApp.BaseUrl
                sKey = Calritro.View.Common.mCommon.GetEncryptedAuthentication()

                ' sPerInfoType is appended as given, with no URL encoding, so it must already be
                ' valid inside a query string. iCustomerID is converted implicitly by the &
                ' operator.
                sUrl = sWebAppUrl & "Home/Autologin?us=1&appIds=5&auth=" & sKey & _
                       "&fromurl=&ActionID=0&CustomerID=" & iCustomerID & "&ProposalTemplateID=0" & _
                       "&CustomerDealID=0&SavedWebSesssionID=0&PrspTyp=1&LdID=0&PerInfoType=" & sPerInfoType
                Process.Start(sUrl)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Ensures each listed product is in the cache's tblProduct by loading only the missing ones
    ''' through SaleProductDataList. A Nothing or empty array returns True without touching the
    ''' cache. The first failed load returns False, and products loaded before it stay merged. Any
    ''' exception, including a missing dsCache or tblProduct, also returns False.
    ''' </summary>
    Public Function UpdateProductCacheFulfillmentSite(ByVal ProductID() As Integer, ByVal iFullFillmentSiteID As Integer) As Boolean

        Dim oRows As DataRow()

        Dim iProductID As Integer
        Try

            If Not ProductID Is Nothing AndAlso ProductID.Length > 0 Then

                For Each iProductID In ProductID
                    ' Only current rows are searched, so a product whose cached row is marked
                    ' deleted counts as missing and is loaded again.
                    oRows = cSession.dsCache.Tables("tblProduct").Select("ProductID =" & iProductID, Nothing, DataViewRowState.CurrentRows)
                    If Not (oRows IsNot Nothing AndAlso oRows.Length > 0) Then
                        If Not SaleProductDataList(iProductID, iFullFillmentSiteID) Then
                            Return False
                        End If
                    End If
                Next
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Single-product form of the check above, with the same cache lookup, load-on-miss and
    ''' False-on-any-exception behaviour.
    ''' </summary>
    Public Function UpdateProductCacheFulfillmentSite(ByVal ProductID As Integer, ByVal iFullFillmentSiteID As Integer) As Boolean
        Try

            Dim oRows As DataRow()

            oRows = cSession.dsCache.Tables("tblProduct").Select("ProductID =" & ProductID, Nothing, DataViewRowState.CurrentRows)
            If Not (oRows IsNot Nothing AndAlso oRows.Length > 0) Then
                If Not SaleProductDataList(ProductID, iFullFillmentSiteID) Then
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

#Region "Sale ProductData"
    ''' <summary>
    ''' Fetches one product's sale data from the web service as compressed bytes, decompresses it
    ''' into a DataSet, and either makes it the session cache or merges it in. Returns False on any
    ''' exception, with no message.
    ''' </summary>
    Public Function SaleProductDataList(ByVal ProductID As Integer, ByVal iFullFillmentSiteID As Integer) As Boolean

        Dim cr As Integer

        Try

            ' A fulfillment site of 0 means the logged-in site. For example, 0 queries the
            ' session's site, while 12 queries site 12. Country and dealer code always come from
            ' the session.
            Dim tmpbytedsSaleData = Calritro.View.Common.Common.oWS.SaleProductDataByteList(ProductID, cSession.LogedInCountryID, IIf(iFullFillmentSiteID <> 0, iFullFillmentSiteID, cSession.LogedInSiteID), cSession.DealerCode)

            ' With no cache yet, the decompressed DataSet becomes the cache itself. Otherwise
            ' Merge adds its tables and rows, matching rows by primary key where the tables define
            ' one.
            If cSession.dsCache Is Nothing Then
                cSession.dsCache = DecompressDataSet(tmpbytedsSaleData, cr)
            Else
                cSession.dsCache.Merge(DecompressDataSet(tmpbytedsSaleData, cr))
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

  
#End Region

    ''' <summary>
    ''' GetLatesInventory for all Site
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetLatestInventoryAndTrackableItelListAll()
        Dim iCompressedLength As Integer
        Dim dLastInventoryDate As DateTime = Nothing
        Dim dLastTrackableItemDate As DateTime = Nothing
        Dim dsNewDateRowsInv As DataSet = New DataSet
        Dim dsLatestData As DataSet
        Dim dsCacheData As DataSet
        Dim dsNewDateRowsTrackableItem As DataSet = New DataSet
        Dim oViewCache As DataView
        Dim sppro As String = ""

        Try

            ' The check on cached inventory is made against a copy, so the live cache is not
            ' touched until a merge below.
            dsCacheData = If(cSession.dsCache IsNot Nothing, cSession.dsCache.Copy, Nothing)
            If dsCacheData IsNot Nothing AndAlso _
                dsCacheData.Tables("tblInventory") IsNot Nothing AndAlso _
                dsCacheData.Tables("tblInventory").Rows.Count > 0 Then

                dsNewDateRowsInv.Tables.Add(dsCacheData.Tables("tblInventory").Copy())
                dLastInventoryDate = Convert.ToDateTime(dsNewDateRowsInv.Tables("tblInventory").Compute("MAX(CreatedDate)", "").ToString)
                ' The fetch passes a fixed early date string as its lower bound, so it asks for
                ' the logged-in site's inventory and trackable items as a whole.
                dsLatestData = DecompressDataSet(Calritro.View.Common.Common.oWS.GetLatestInventoryAndTrackableItems(cSession.LogedInSiteID, "01 Jan 1800", cSession.DealerCode), iCompressedLength)

                If dsLatestData IsNot Nothing AndAlso dsLatestData.Tables("tblInventory") IsNot Nothing AndAlso dsLatestData.Tables("tblInventory").Rows.Count > 0 Then ' update cache using dsLatestData 
                    ' Fresh inventory rows are merged into the live session cache, not into the
                    ' copy.
                    cSession.dsCache.Merge(dsLatestData.Tables("tblInventory").Copy())
                End If

                If dsLatestData IsNot Nothing AndAlso dsLatestData.Tables("tblProduct") IsNot Nothing AndAlso dsLatestData.Tables("tblProduct").Rows.Count > 0 Then  ' update cache using dsLatestData 

                    ' Builds a comma-separated ProductID list from the products in the fetched
                    ' data, for example "12,15,40", for use in the filter below.
                    For Each dat_Row As DataRow In dsLatestData.Tables("tblProduct").Rows

                        If dat_Row("ProductID") IsNot Nothing Then
                            If sppro = "" Then
                                sppro = dat_Row("ProductID").ToString.Trim
                            Else
                                sppro = sppro & "," & dat_Row("ProductID").ToString.Trim
                            End If
                        End If
                    Next

                End If

                ' Before new trackable items are merged, cached ones for refreshed products are
                ' dropped. Example: the cache holds items for products 12 and 30 and the list is
                ' "12,15". Only product 30's items are kept, and the merge below then adds the
                ' service's items for 12 and 15.
                If Not sppro = "" Then

                    ' Clone copies only the table schema, giving an empty table to collect the
                    ' rows that are kept.
                    dsNewDateRowsTrackableItem.Tables.Add(cSession.dsCache.Tables("tblTrackableItem").Clone)

                    ' DataTable.Select returns an empty array, not Nothing, when no row matches.
                    ' The replacement below therefore runs even when every cached item is dropped.
                    Dim oDataRow = cSession.dsCache.Tables("tblTrackableItem").Select(String.Format("ProductID Not in ({0})", sppro))
                    If oDataRow IsNot Nothing Then
                        For Each dr As DataRow In oDataRow
                            dsNewDateRowsTrackableItem.Tables(0).ImportRow(dr)
                        Next
                        dsCacheData = cSession.dsCache.Copy
                        ' Constraints are cleared on the copy so the table can be removed from its
                        ' DataSet and replaced by the filtered one.
                        dsCacheData.Tables("tblTrackableItem").Constraints.Clear()
                        dsCacheData.Tables.Remove("tblTrackableItem")

                        dsCacheData.Tables.Add(dsNewDateRowsTrackableItem.Tables(0).Copy())

                        ' cSession.dsCache now points to a new DataSet object. Code still holding
                        ' the previous reference keeps seeing the old data.
                        cSession.dsCache = dsCacheData.Copy

                    End If


                End If


                ' Runs after the pruning, so items for refreshed products come only from the
                ' service data.
                If dsLatestData IsNot Nothing AndAlso dsLatestData.Tables("tblTrackableItem") IsNot Nothing AndAlso dsLatestData.Tables("tblTrackableItem").Rows.Count > 0 Then                    ' update cache using dsLatestData 
                    cSession.dsCache.Merge(dsLatestData.Tables("tblTrackableItem").Copy())
                  
                End If

       
            Else
                ' When there is no cache or no cached inventory row, a full initial load is done
                ' instead of an incremental refresh.
                SaleInitialDataList()
            End If


        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' for all Site
    ''' </summary>
    ''' <param name="iFullFillmentSiteID"></param>
    ''' <remarks></remarks>
    Public Sub GetLatestInventoryAndTrackableItelListAll(ByVal iFullFillmentSiteID As Integer)
        Dim iCompressedLength As Integer
        Dim dLastInventoryDate As DateTime = Nothing
        Dim dLastTrackableItemDate As DateTime = Nothing
        Dim dsNewDateRowsInv As DataSet = New DataSet
        Dim dsLatestData As DataSet
        Dim dsCacheData As DataSet
        Dim dsNewDateRowsTrackableItem As DataSet = New DataSet
        Dim oViewCache As DataView
        Dim sppro As String = ""
        Try
            ' As in the parameterless overload, except that data is fetched for two sites and
            ' combined before it reaches the cache.
            dsCacheData = If(cSession.dsCache IsNot Nothing, cSession.dsCache.Copy, Nothing)
            If dsCacheData IsNot Nothing AndAlso _
                dsCacheData.Tables("tblInventory") IsNot Nothing AndAlso _
                dsCacheData.Tables("tblInventory").Rows.Count > 0 Then
                dsNewDateRowsInv.Tables.Add(dsCacheData.Tables("tblInventory").Copy())
                dLastInventoryDate = Convert.ToDateTime(dsNewDateRowsInv.Tables("tblInventory").Compute("MAX(CreatedDate)", "").ToString)
                ' The first fetch uses the fulfillment site, or the logged-in site when
                ' iFullFillmentSiteID is 0. The second always uses the logged-in site. When both
                ' are the same site, it is fetched twice, and Merge matches rows by primary key
                ' where one is defined.
                dsLatestData = DecompressDataSet(Calritro.View.Common.Common.oWS.GetLatestInventoryAndTrackableItems(IIf(iFullFillmentSiteID <> 0, iFullFillmentSiteID, cSession.LogedInSiteID), "01 Jan 1800", cSession.DealerCode), iCompressedLength)
                Dim dsLatestData1 As DataSet = DecompressDataSet(Calritro.View.Common.Common.oWS.GetLatestInventoryAndTrackableItems(cSession.LogedInSiteID, "01 Jan 1800", cSession.DealerCode), iCompressedLength)
                ' The two service results are combined first, so the checks and merges below see
                ' both sites' rows as one DataSet.
                dsLatestData.Merge(dsLatestData1)
                If dsLatestData IsNot Nothing AndAlso dsLatestData.Tables("tblInventory") IsNot Nothing AndAlso dsLatestData.Tables("tblInventory").Rows.Count > 0 Then ' update cache using dsLatestData 
                    cSession.dsCache.Merge(dsLatestData.Tables("tblInventory").Copy())
                End If
                If dsLatestData IsNot Nothing AndAlso dsLatestData.Tables("tblProduct") IsNot Nothing AndAlso dsLatestData.Tables("tblProduct").Rows.Count > 0 Then  ' update cache using dsLatestData 

                    For Each dat_Row As DataRow In dsLatestData.Tables("tblProduct").Rows

                        If dat_Row("ProductID") IsNot Nothing Then
                            If sppro = "" Then
                                sppro = dat_Row("ProductID").ToString.Trim
                            Else
                                sppro = sppro & "," & dat_Row("ProductID").ToString.Trim
                            End If
                        End If
                    Next

                End If

                ' Same pruning as the other overload, but the product list covers the products of
                ' both fetched sites.
                If Not sppro = "" Then

                    dsNewDateRowsTrackableItem.Tables.Add(cSession.dsCache.Tables("tblTrackableItem").Clone)

                    Dim oDataRow = cSession.dsCache.Tables("tblTrackableItem").Select(String.Format("ProductID Not in ({0})", sppro))
                    If oDataRow IsNot Nothing Then
                        For Each dr As DataRow In oDataRow
                            dsNewDateRowsTrackableItem.Tables(0).ImportRow(dr)
                        Next
                        dsCacheData = cSession.dsCache.Copy
                        dsCacheData.Tables("tblTrackableItem").Constraints.Clear()
                        dsCacheData.Tables.Remove("tblTrackableItem")

                        dsCacheData.Tables.Add(dsNewDateRowsTrackableItem.Tables(0).Copy())

                        ' The session cache is replaced by a new DataSet object here, exactly as
                        ' in the parameterless overload.
                        cSession.dsCache = dsCacheData.Copy

                    End If


                End If
                If dsLatestData IsNot Nothing AndAlso dsLatestData.Tables("tblTrackableItem") IsNot Nothing AndAlso dsLatestData.Tables("tblTrackableItem").Rows.Count > 0 Then ' update cache using dsLatestData 

                    ' The combined trackable items from both sites are merged after the stale rows
                    ' for those products were removed.
                    cSession.dsCache.Merge(dsLatestData.Tables("tblTrackableItem").Copy())
                   
                End If
            Else
                ' No cache or no cached inventory rows means a full initial load, whichever site
                ' was requested.
                SaleInitialDataList()
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
  
#End Region

End Module
