' Buys Payzone eTopups for a sale order on a background worker, shows progress while it runs, and
' closes itself when the worker ends. Load reads the e-payment service address and login, builds
' the eTopup table schema and starts bkwETopup. Its DoWork runs SendEtopup, which walks dtChanges
' and calls GetEtopupsSingle once per unit of quantity on each eTopup line routed to Payzone. Each
' unit is first saved as a ReadyForPrint row to get an ETopupID, then requested from the service;
' on success the card details are written back onto that row as Available and saved again.
' iCurrentCount, iTotalEtopups and lstETopupSuccess are shared between the worker and the progress
' handler, and receipts are collected for the caller when the voucher flag passed in is set.
Option Compare Text

Imports System.IO.Ports
Imports Calritro.View.Common
Imports System.Threading

Public Class frmETopupProgress
    ''' <summary>
    ''' Order lines supplied by the caller; rows must carry ProductTypeID, SaleOrderDetailID,
    ''' Quantity, ProductID, SellingPrice, TotalTax and SaleOrderID for the loops below.
    ''' </summary>
    Dim dtChanges As DataTable
    Dim bEtopupVoucherChecked As Boolean
    Dim strCompanyName As String
    Dim strCompanyAddress As String
    Dim strSoleOrderRef As String
    Dim iSaleOrderID As Integer
    ''' <summary>
    ''' One-row staging table whose columns Load defines; GetEtopupsSingle clears and refills it for
    ''' every unit before merging it into dsSave.
    ''' </summary>
    Dim dt As New DataTable
    Dim dsSave As New DataSet
    ''' <summary>
    ''' Kept after Load because GetEtopupsSingle later reads SystemIdentifier from the same first
    ''' row of tblEBusinessProcess.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' Set by CountETopups at the start of SendEtopup and used as the denominator for the progress
    ''' percentage and the "x of y" texts.
    ''' </summary>
    Dim iTotalEtopups As Integer
    ''' <summary>
    ''' Reset from lstETopupSuccess.Count at each order line and raised by one in GetEtopupsSingle
    ''' each time it returns True, so it tracks units finished in the current run.
    ''' </summary>
    Dim iCurrentCount As Integer
    Dim strWsEpaymentURL As String
    Dim strWsUserName As String
    Dim strWsPassword As String
    ''' <summary>
    ''' Created on the first real request and then reused for the life of the form, together with
    ''' auth, so the URL and login are set only once.
    ''' </summary>
    Dim serEPaymentService As wsEPayment.EPaymentService
    Dim auth As wsEPayment.Authentication
    ''' <summary>
    ''' Holds the SaleOrderDetailID of every unit attempted, successful or not; SendEtopup skips
    ''' lines already in it, and its Count seeds iCurrentCount.
    ''' </summary>
    Dim lstETopupSuccess As New List(Of Integer)
    ''' <summary>
    ''' Receives the Receipt text of each successful unit only when bEtopupVoucherChecked is set;
    ''' otherwise it stays empty.
    ''' </summary>
    Dim lstETopupSuccessReceiptList As New List(Of String)
    Dim oPort As SerialPort

    ''' <summary>
    ''' Read by the caller after the form closes to get the receipts collected during the run.
    ''' </summary>
    Public Property ETopupSuccessReceiptList() As System.Collections.Generic.List(Of String)
        Get
            Return lstETopupSuccessReceiptList
        End Get
        Set(ByVal Value As System.Collections.Generic.List(Of String))
            lstETopupSuccessReceiptList = Value
        End Set
    End Property

    Public Sub New(ByRef dtChangesIN As DataTable, _
                   ByVal bEtopupVoucherCheckedIN As Boolean, _
                   ByVal sCompanyNameIN As String, _
                   ByVal sCompanyAddressIN As String, _
                   ByVal sSoleOrderRefIN As String, _
                   ByVal iSaleOrderIDIN As Integer)

        InitializeComponent()
        ' The table is kept as a reference, not copied, so the caller's rows are the ones read
        ' during the run.
        Me.dtChanges = dtChangesIN
        Me.bEtopupVoucherChecked = bEtopupVoucherCheckedIN
        Me.strCompanyName = sCompanyNameIN
        Me.strCompanyAddress = sCompanyAddressIN
        Me.strSoleOrderRef = sSoleOrderRefIN
        Me.iSaleOrderID = iSaleOrderIDIN
    End Sub

    Private Sub frmETopupProgress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblETopupCount.Text = "Re-freshing"
        lblProgress.Text = ""

        ' Only the first row of tblEBusinessProcess is used; an empty result would throw here
        ' before the worker starts.
        ds = Common.oWS.EBusinessProcessList(10, cSession.DealerCode)
        strWsEpaymentURL = ds.Tables("tblEBusinessProcess").Rows(0).Item("AddressToSend").ToString
        strWsUserName = ds.Tables("tblEBusinessProcess").Rows(0).Item("LoginID").ToString
        strWsPassword = ds.Tables("tblEBusinessProcess").Rows(0).Item("Password").ToString

        ' The guard keeps the columns from being added twice if Load runs again on the same
        ' instance; the order of these columns must match the positional values in dt.Rows.Add in
        ' GetEtopupsSingle.
        If Not dt.Columns.Contains("ETopupID") Then
            dt.Columns.Add("ETopupID", GetType(Int32))
            dt.Columns.Add("SiteID", GetType(Int32))
            dt.Columns.Add("ProductID", GetType(Int32))
            dt.Columns.Add("ItemStatusID", GetType(Int32))
            dt.Columns.Add("LocationID", GetType(Int32))
            dt.Columns.Add("SupplierID", GetType(Int32))
            dt.Columns.Add("Amount", GetType(Decimal))
            dt.Columns.Add("CurrencyID", GetType(Int32))
            dt.Columns.Add("PinCode", GetType(String))
            dt.Columns.Add("PinSerial", GetType(String))
            dt.Columns.Add("ExpiryDate", GetType(Date))
            dt.Columns.Add("Receipt", GetType(String))
            dt.Columns.Add("ExtTransactionID", GetType(String))
            dt.Columns.Add("SaleOrderID", GetType(Int32))
            dt.Columns.Add("EmployeeID", GetType(Int32))
        End If

        ' Clearing first means every eTopup line is eligible again and iCurrentCount restarts from
        ' zero.
        lstETopupSuccess.Clear()
        bkwETopup.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Runs on the worker thread; any exception from a unit stops the whole loop in the Catch
    ''' below, so the remaining units are not attempted. The Boolean result is never set and DoWork
    ''' ignores it.
    ''' </summary>
    Private Function SendEtopup() As Boolean

        System.Windows.Forms.Cursor.Current = cSession.BusyMousePointer
        Try
            Dim iETopupClass As Integer
            Dim iETopupSystem As Integer
            Dim iAmount As Integer
            Dim iCount As Integer
            Dim bSuccess As Boolean

            iTotalEtopups = Me.CountETopups
            iCurrentCount = 0

            bSuccess = True

            ' Worked trace with two Payzone lines of quantity 2 and 2 (total 4): the first line
            ' reports 0% and 25% before its units and 50% after; the second line restarts
            ' iCurrentCount from the list count 2.
            For Each dr As DataRow In dtChanges.Rows

                iCurrentCount = lstETopupSuccess.Count
                ' A line is processed only if it is an eTopup, its detail ID has not been
                ' attempted yet, and its quantity is above zero; a null quantity counts as 0.
                If dr("ProductTypeID") = ProductType.eTopup And Not lstETopupSuccess.Contains(dr("SaleOrderDetailID")) And IIf(IsDBNull(dr("Quantity")), 0, dr("Quantity")) > 0 Then

                    'Get ProductClass
                    iETopupClass = IIf(IsDBNull(cSession.dsCache.Tables("tblProduct").Select("ProductID=" & dr("ProductID"))(0).Item("ProductClassID")), 0, cSession.dsCache.Tables("tblProduct").Select("ProductID=" & dr("ProductID"))(0).Item("ProductClassID"))
                    'Get EBusinessProcessID
                    iETopupSystem = IIf(IsDBNull(cSession.dsCache.Tables("tblProductClass").Select("ProductClassID=" & iETopupClass)(0).Item("EBusinessProcessID")), 0, cSession.dsCache.Tables("tblProductClass").Select("ProductClassID=" & iETopupClass)(0).Item("EBusinessProcessID"))

                    If iETopupSystem = eBusinessProcess.Payzone Then

                        ' Call the function to save the etopup 

                        iAmount = dr("Quantity")
                        For iCount = 1 To iAmount
                            ' The percentage is taken before each unit, so the bar shows work
                            ' already done rather than the unit about to be sent.
                            bkwETopup.ReportProgress((iCurrentCount / iTotalEtopups) * 100)
                            ' Once a unit fails, bSuccess stays False, because with bAllFalse True
                            ' GetEtopupsSingle always returns False; later units then only get
                            ' their ReadyForPrint row saved and no request is sent.
                            If bSuccess = False Then
                                bSuccess = GetEtopupsSingle(dr, True)
                            Else
                                bSuccess = GetEtopupsSingle(dr, False)
                            End If

                            ' Added even when the unit failed, so a failed line is not retried
                            ' later in the same run.
                            lstETopupSuccess.Add(dr("SaleOrderDetailID"))

                            ' Short pause between consecutive requests to the service.
                            System.Threading.Thread.Sleep(100)
                        Next

                        bkwETopup.ReportProgress((iCurrentCount / iTotalEtopups) * 100)

                        ' The completion message appears only when every counted unit returned
                        ' True, which can happen only after the last Payzone line.
                        If iCurrentCount = iTotalEtopups Then
                            MessageBox.Show("eTopup " & iCurrentCount & " of " & iTotalEtopups & System.Environment.NewLine & "Successfully completed!", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                    End If

                End If

            Next


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Function

    ''' <summary>
    ''' Sums the quantities of eTopup lines routed to Payzone, e.g. lines of quantity 2 and 3 give
    ''' 5; unlike SendEtopup it does not skip lines already in lstETopupSuccess.
    ''' </summary>
    Private Function CountETopups() As Integer

        Dim iCount As Integer
        Dim iETopupClass As Integer
        Dim iETopupSystem As Integer

        For Each dr As DataRow In dtChanges.Rows
            If dr("ProductTypeID") = ProductType.eTopup Then
                'Get ProductClass
                iETopupClass = IIf(IsDBNull(cSession.dsCache.Tables("tblProduct").Select("ProductID=" & dr("ProductID"))(0).Item("ProductClassID")), 0, cSession.dsCache.Tables("tblProduct").Select("ProductID=" & dr("ProductID"))(0).Item("ProductClassID"))
                'Get EBusinessProcessID
                iETopupSystem = IIf(IsDBNull(cSession.dsCache.Tables("tblProductClass").Select("ProductClassID=" & iETopupClass)(0).Item("EBusinessProcessID")), 0, cSession.dsCache.Tables("tblProductClass").Select("ProductClassID=" & iETopupClass)(0).Item("EBusinessProcessID"))

                If iETopupSystem = eBusinessProcess.Payzone Then

                    ' A null quantity counts as 0, and a zero or negative quantity leaves the loop
                    ' below with nothing to add.
                    Dim iAmount As Integer = IIf(IsDBNull(dr("Quantity")), 0, dr("Quantity"))
                    For iCountLoop As Integer = 1 To iAmount
                        iCount = iCount + 1
                    Next

                End If

            End If
        Next


        Return iCount

    End Function

    ''' <summary>
    ''' Handles one unit of drChange. The ReadyForPrint row is always saved first; with bAllFalse
    ''' True the method then returns False without sending anything. Otherwise it returns True after
    ''' a successful save or when the user picks Ignore after a failure, and False on validation
    ''' failure, on a confirmed Abort, or on an error response with no message.
    ''' </summary>
    Private Function GetEtopupsSingle(ByVal drChange As DataRow, ByVal bAllFalse As Boolean) As Boolean
        Dim dsSaved As DataSet
        Dim dsSupplier As DataSet
        Dim iProductSupplierID As Integer
        Dim strWsSupplierProdictCode As String
        Dim strWsSystemIdentifier As String
        Dim Request As wsEPayment.EPaymentRequest
        Dim ResponseTemp As wsEPayment.BusinessObjectOutOfEPaymentResponse
        Dim dtSupplierSite As DataSet

        Try
            'Clear table containing ETopup lines
            dt.Rows.Clear()
            ' Tables are dropped so the Merge below leaves dsSave with just this unit's row.
            dsSave.Tables.Clear()

            dsSupplier = Common.oWS.ProductSupplierList(drChange.Item("ProductID"), cSession.DealerCode)

            If dsSupplier.Tables("tblProductSupplier").Select("bActive=1").Length > 0 Then
                ' Takes the first active supplier; if there is none, iProductSupplierID stays 0
                ' and that value goes into the saved row.
                iProductSupplierID = IIf(IsDBNull(dsSupplier.Tables("tblProductSupplier").Select("bActive=1")(0).Item("ProductSupplierID")), 0, dsSupplier.Tables("tblProductSupplier").Select("bActive=1")(0).Item("ProductSupplierID"))
            End If

            dt.Rows.Add( _
                       0, _
                      cSession.LogedInSiteID, _
                      drChange.Item("ProductID"), _
                      ItemStatus.ReadyForPrint, _
                      DBNull.Value, _
                       iProductSupplierID, _
                      Convert.ToInt32(drChange.Item("SellingPrice") + IIf(IsDBNull(drChange.Item("TotalTax")), 0, drChange.Item("TotalTax"))), _
                      cSession.CurrencyID, _
                      DBNull.Value, _
                      DBNull.Value, _
                      DBNull.Value, _
                      DBNull.Value, _
                      DBNull.Value, _
                      iSaleOrderID, _
                      cSession.LogedInEmployeeID)

            dsSave.Merge(dt)

            ' The returned Table1 row carries the ETopupID assigned by the save; it is used for
            ' the transaction ID and later updated with the card details.
            dsSaved = Common.oWS.EPaymentIntegrationSave(dsSave, cSession.DealerCode)

            If Not bAllFalse Then
                ' Exactly one active supplier row is needed to get a single supplier product code;
                ' zero or several stop this unit.
                If dsSupplier.Tables("tblProductSupplier").Select("bActive=1").Length = 0 Then
                    MessageBox.Show("Network code not defined. Cannot proceed with request!", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                ElseIf dsSupplier.Tables("tblProductSupplier").Select("bActive=1").Length > 1 Then
                    MessageBox.Show("Multiple network codes found. Cannot proceed with request!", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                Else
                    strWsSupplierProdictCode = dsSupplier.Tables("tblProductSupplier").Select("bActive=1")(0).Item("SupplierProductCode")
                    strWsSystemIdentifier = ds.Tables("tblEBusinessProcess").Rows(0).Item("SystemIdentifier").ToString
                End If

                Request = New wsEPayment.EPaymentRequest
                ' The transaction ID is the order's SaleOrderID text followed directly by the new
                ' ETopupID, e.g. 12 and 345 give "12345".
                Request.TransactionID = drChange.Item("SaleOrderID").ToString & dsSaved.Tables("Table1").Rows(0).Item("ETopupID").ToString
                Request.RequestID = 1
                Request.RequestType = ""
                Request.ProductID = strWsSupplierProdictCode

                ' cSession.dsSupplierSite is a session-wide cache of POS codes per site and
                ' product; it is created empty on first use so the lookup below always has a table
                ' to query.
                If cSession.dsSupplierSite Is Nothing Then
                    cSession.dsSupplierSite = New DataSet
                    Dim dtSupplierSite2 As New DataTable("tblSupplierSite")
                    dtSupplierSite2.Columns.Add("SiteID", System.Type.GetType("System.Int32"))
                    dtSupplierSite2.Columns.Add("ProductID", System.Type.GetType("System.Int32"))
                    dtSupplierSite2.Columns.Add("SupplierSiteCode", System.Type.GetType("System.String"))
                    dtSupplierSite2.Columns.Add("EBusinessProcessID", System.Type.GetType("System.Int32"))
                    cSession.dsSupplierSite.Merge(dtSupplierSite2)
                End If

                If Not cSession.dsSupplierSite Is Nothing Then
                    ' A cached code for this product at the logged-in site is used directly;
                    ' otherwise the service is asked and its answer is added to the cache for the
                    ' next unit.
                    Dim drSupplierSite As DataRow() = cSession.dsSupplierSite.Tables("tblSupplierSite").Select("ProductID = " & drChange.Item("ProductID") & "and SiteID=" & cSession.LogedInSiteID)
                    If drSupplierSite.Length > 0 Then
                        Request.PosID = IIf(IsDBNull(drSupplierSite(0).Item("SupplierSiteCode")), "", drSupplierSite(0).Item("SupplierSiteCode"))
                    Else
                        dtSupplierSite = Common.oWS.GetSupplierSiteCode(drChange.Item("ProductID"), 0, cSession.LogedInSiteID, cSession.DealerCode)
                        ' When the service returns no usable row, PosID is left unset and the
                        ' request is sent without it.
                        If dtSupplierSite Is Nothing OrElse Not dtSupplierSite.Tables.Contains("tblSupplierSite") OrElse dtSupplierSite.Tables("tblSupplierSite").Rows.Count <= 0 Then
                            'do nothing as connection with webservice failed
                        Else
                            cSession.dsSupplierSite.Tables("tblSupplierSite").Rows.Add(cSession.LogedInSiteID, drChange.Item("ProductID"), IIf(IsDBNull(dtSupplierSite.Tables("tblSupplierSite").Rows(0).Item("SupplierSiteCode")), "", dtSupplierSite.Tables("tblSupplierSite").Rows(0).Item("SupplierSiteCode")), DBNull.Value)
                            Request.PosID = IIf(IsDBNull(dtSupplierSite.Tables("tblSupplierSite").Rows(0).Item("SupplierSiteCode")), "", dtSupplierSite.Tables("tblSupplierSite").Rows(0).Item("SupplierSiteCode"))
                        End If
                    End If
                End If
                'set ETopup Amount
                Request.Amount = Convert.ToInt32(drChange.Item("SellingPrice") + IIf(IsDBNull(drChange.Item("TotalTax")), 0, drChange.Item("TotalTax")))


                If cSession.ISOCurrencyCode = "" Then
                    MessageBox.Show("ISO currency code not defined. Cannot proceed with request!", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                Else
                    Request.currency = cSession.ISOCurrencyCode
                End If

                ' If assigning the identifier text throws, the channel falls back to 0 and the
                ' request still goes out.
                Try
                    Request.EPayChannelID = strWsSystemIdentifier
                Catch ex As Exception
                    Request.EPayChannelID = 0
                End Try

                If serEPaymentService Is Nothing Then
                    serEPaymentService = New wsEPayment.EPaymentService
                    serEPaymentService.Url = strWsEpaymentURL
                End If

                If auth Is Nothing Then
                    auth = New wsEPayment.Authentication
                    auth.UserName = strWsUserName
                    auth.Password = strWsPassword
                    auth.DealerCode = cSession.DealerCode
                End If


                ResponseTemp = New wsEPayment.BusinessObjectOutOfEPaymentResponse


' Retry jumps back here and resends the same Request, with the same transaction ID.
TryAgain:

                ResponseTemp = serEPaymentService.GetPrePaidCard(Request, auth)

                ' A response with no object list is treated as a transport or service failure and
                ' its Status is shown.
                If ResponseTemp.BusinessObjectList Is Nothing Then

                    MessageBox.Show(ResponseTemp.Status, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' The result is stored in the form's DialogResult. Choosing Ignore matches
                    ' neither branch below, so the method goes on to count the unit and return
                    ' True.
                    Me.DialogResult = MessageBox.Show("eTopup request " & iCurrentCount + 1 & " of " & iTotalEtopups & " failed." & System.Environment.NewLine & "Please try again!", "calritro connect", MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)

                    If Me.DialogResult = System.Windows.Forms.DialogResult.Retry Then
                        GoTo TryAgain
                    ElseIf Me.DialogResult = System.Windows.Forms.DialogResult.Abort Then
                        If MessageBox.Show("Are you sure you want to abort pending topup request(s)?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                            Return False
                        Else
                            ' Declining the abort confirmation sends the request again rather than
                            ' showing the prompt again.
                            GoTo TryAgain
                        End If
                    End If

                Else

                    ' An error message from Payzone is shown and the user chooses Retry, Abort or
                    ' Ignore, as in the branch above.
                    If IIf(IsDBNull(ResponseTemp.BusinessObjectList(0).ErrorMessage), "", ResponseTemp.BusinessObjectList(0).ErrorMessage) <> "" Then

                        MessageBox.Show("Response From Payzone:" & System.Environment.NewLine & ResponseTemp.BusinessObjectList(0).ErrorMessage.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
TryAgain1:
                        Me.DialogResult = MessageBox.Show("eTopup request " & iCurrentCount + 1 & " of " & iTotalEtopups & " failed." & System.Environment.NewLine & "Please try again!", "calritro connect", MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)

                        If Me.DialogResult = System.Windows.Forms.DialogResult.Retry Then
                            GoTo TryAgain
                        ElseIf Me.DialogResult = System.Windows.Forms.DialogResult.Abort Then
                            If MessageBox.Show("Are you sure you want to abort pending topup request(s)?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                Return False
                            Else
                                ' Here declining the confirmation only shows the
                                ' Retry/Abort/Ignore prompt again, without resending.
                                GoTo TryAgain1
                            End If
                        End If
                    ElseIf ResponseTemp.IsError = False And ResponseTemp.BusinessObjectList(0).ErrorMessage = "" Then
                        Dim dsEtopupSave As DataSet

                        ' The row returned by the first save is completed with the purchased card
                        ' details and moved from ReadyForPrint to Available before being saved
                        ' again.
                        dsSaved.Tables("Table1").Rows(0).Item("ProductID") = drChange.Item("ProductID")
                        dsSaved.Tables("Table1").Rows(0).Item("ItemStatusID") = ItemStatus.Available
                        dsSaved.Tables("Table1").Rows(0).Item("SupplierID") = iProductSupplierID
                        dsSaved.Tables("Table1").Rows(0).Item("Amount") = Convert.ToInt32(drChange.Item("SellingPrice") + IIf(IsDBNull(drChange.Item("TotalTax")), 0, drChange.Item("TotalTax")))
                        dsSaved.Tables("Table1").Rows(0).Item("CurrencyID") = cSession.CurrencyID
                        dsSaved.Tables("Table1").Rows(0).Item("PinCode") = ResponseTemp.BusinessObjectList(0).PrePayCardDetails.PinCode
                        dsSaved.Tables("Table1").Rows(0).Item("PinSerial") = ResponseTemp.BusinessObjectList(0).PrePayCardDetails.PinSerial
                        ' Date.Parse throws if the service's expiry text is not a readable date;
                        ' the exception is rethrown and ends the run in SendEtopup.
                        dsSaved.Tables("Table1").Rows(0).Item("ExpiryDate") = Date.Parse(ResponseTemp.BusinessObjectList(0).PrePayCardDetails.ExpiryDate)
                        dsSaved.Tables("Table1").Rows(0).Item("Receipt") = ResponseTemp.BusinessObjectList(0).PrePayCardDetails.Receipt
                        dsSaved.Tables("Table1").Rows(0).Item("ExtTransactionID") = ResponseTemp.BusinessObjectList(0).ExternalTransactionID
                        dsSaved.Tables("Table1").Rows(0).Item("SaleOrderID") = iSaleOrderID

                        'Save ETopup to database

                        dsEtopupSave = Common.oWS.EPaymentIntegrationSave(dsSaved, cSession.DealerCode)

                        If bEtopupVoucherChecked Then
                            lstETopupSuccessReceiptList.Add(ResponseTemp.BusinessObjectList(0).PrePayCardDetails.Receipt)
                        End If

                    Else

                        Return False

                    End If

                End If

                ' The shared counter moves here, so the progress label and the completion check in
                ' SendEtopup see the unit as done.
                iCurrentCount = iCurrentCount + 1

                Return True

            Else

                Return False

            End If

        Catch ex As Exception
            ' Rethrown so the caller's handler shows the message and stops processing further
            ' units.
            Throw ex
        End Try

    End Function


    Private Sub bkwETopup_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bkwETopup.DoWork
        ' The result is ignored; errors are handled inside SendEtopup.
        SendEtopup()
    End Sub

    Private Sub bkwETopup_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bkwETopup.RunWorkerCompleted
        ' Closing here is allowed because IsBusy is already False when this event runs.
        Me.Close()
    End Sub

    Private Sub bkwETopup_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bkwETopup.ProgressChanged
        pbETopups.Value = e.ProgressPercentage
        ' While units remain, the label shows the next unit's number, e.g. 2 done of 5 shows
        ' "eTopup 3 of 5"; after the last one it shows "eTopup 5 of 5".
        If iCurrentCount <> iTotalEtopups Then
            lblETopupCount.Text = mCommon.TranslateText("eTopup", "") & " " & iCurrentCount + 1 & " " & mCommon.TranslateText("of", "") & " " & iTotalEtopups
        Else
            lblETopupCount.Text = mCommon.TranslateText("eTopup", "") & " " & iCurrentCount & " " & mCommon.TranslateText("of", "") & " " & iTotalEtopups
        End If
        lblProgress.Text = mCommon.TranslateText("Request in progress", "")
    End Sub

    Private Sub frmETopupProgress_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Cancels any close, including one triggered by setting DialogResult during a request,
        ' until the worker has finished.
        If bkwETopup.IsBusy Then
            e.Cancel = True
        End If
    End Sub
End Class
