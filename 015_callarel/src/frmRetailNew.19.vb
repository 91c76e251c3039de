' Completes a retail sale. It collects the pending changes from the form's tables and the session
' cache into dsChanges, handles card payments and network activation requests, saves the sale and
' invoice through the web service, resets the form, and then prints or emails the documents the
' user ticked. The save only happens when the invoice dataset ds has changes: UpdateInvoice runs
' first and its dsInvoiceChanges is sent alongside dsChanges. Connections listed by
' HasTPointRequest pass through frmRequestProgress before the save, and its results flag which
' connections succeeded. Option Compare Text makes the = and <> string comparisons here
' case-insensitive, including the column-name and credit-class checks.
Option Compare Text

Imports Calritro.Reports
Imports Calritro.View.Common.ws
Imports Calritro.View.Common.Common
Imports cardtransaction
Imports Calritro.View.Common.wsCommissionService
Imports Calritro.View.Common
Imports Calritro.View.Common.wsExternalUtilityServiceAPI
Imports Calritro.View.Utility
Imports System.Math
Imports Calritro.Report.Model


Partial Public Class frmRetailNew
    Inherits frmBase

    ''' <summary>
    ''' Runs in stages that share form fields: gather changes, check card payments, activate
    ''' connections, save, read back IDs, reset the form, then output. The output stage uses local
    ''' copies of the sale order, invoice and original sale order IDs, because the reset sets
    ''' iSaleOrderID to -1 and iOriginalSaleOrderIDForReturnSale to 0. Any exception restores the
    ''' cursor and is rethrown. Several paths leave early with Exit Sub: a failed card release, a
    ''' declined loyalty group change, an activation error, or a cancelled sale. Each of these skips
    ''' the save or the later steps, but the Finally still runs.
    ''' </summary>
    Private Sub UpdateSaleAll()
        ' Set only when ds has changes. This flag alone gates every print and email step after the
        ' save, so nothing is output when the invoice was not changed.
        Dim bInvoiceUpdated As Boolean
        Try
            ' L_dsInvoice and L_dsPayment start empty and are set to Nothing after the save when
            ' the matching print option is off or no invoice came back. The invoice print step
            ' tests for Nothing to choose between the returned data and GetInvoicePrint.
            Dim L_dsInvoice As New DataSet
            Dim L_dsPayment As New DataSet
            Dim L_intSaleOrderID As Integer
            Dim L_intOriginalSaleOrderID As Integer
            Dim L_intInvoiceID As Integer
            Dim L_dsReceipt As DataSet
            Dim bPrintInvoiceReceiptMinimum As Boolean
            Dim bPrintReceipt As Boolean
            Dim bBuyBackIncludedInMinimumSaleData As Boolean

            ' The busy pointer is put back in both the Catch and the Finally, so every exit path,
            ' including the early Exit Sub calls, restores the normal cursor.
            Me.Cursor = cSession.BusyMousePointer
            ' DataSet.Clear removes rows from every table but keeps the tables and their columns.
            ' Later code depends on this: it merges NewCustomerData instead of adding it, and the
            ' Finally drops the ConnectedConnections column so it does not carry over to the next
            ' sale.
            dsChanges.Clear()

            ' E-topup lines in the table behind dvSOD are handled before SetSaleOrderData and
            ' before any change table is read.
            If HasETopups(dvSOD.Table) Then
                GetEtopups(dvSOD.Table)
            End If

            ' Called before any GetChanges below, so whatever it writes into the sale order tables
            ' is included in dsChanges.
            Call SetSaleOrderData(False)
            ' Set to True once any template row has a CustomizableReportTemplateID above zero. For
            ' example, rows holding DBNull, 0 and 7 give True because of the 7. The flag gates
            ' both the welcome letter email and the welcome letter print at the end.
            Dim noTemplateSalesOrderUpdated As Boolean = False

            If WelcomeLetterEnabled Then
                For Each drSaleOrderTemplate As DataRow In dtSaleOrderTemplate.Rows
                    ' Every template row is stamped with the current iSaleOrderID whatever its
                    ' template ID, so the whole table goes to the save tied to this sale.
                    drSaleOrderTemplate.Item("SaleOrderID") = iSaleOrderID
                    ' The DBNull test must come first: comparing DBNull.Value with > 0 under late
                    ' binding throws instead of giving False.
                    If Not drSaleOrderTemplate.Item("CustomizableReportTemplateID") Is DBNull.Value Then
                        If drSaleOrderTemplate.Item("CustomizableReportTemplateID") > 0 Then
                            noTemplateSalesOrderUpdated = True
                        End If
                    End If
                Next
                ' AcceptChanges marks the stamped rows Unchanged, and then the whole table, not
                ' just its changes, is merged into dsChanges.
                dtSaleOrderTemplate.AcceptChanges()
                dsChanges.Merge(dtSaleOrderTemplate)
            End If

            ' Only connection rows added during this sale get an EmployeeID: the chosen sale
            ' person, or the logged-in employee when iSalePersonID is 0. Existing connections keep
            ' their value. This runs before dtConnection.GetChanges, so the stamped IDs are sent.
            For Each drSaleOrderConnectCust As DataRow In dtConnection.Select(Nothing, Nothing, DataViewRowState.Added)
                drSaleOrderConnectCust.Item("EmployeeID") = IIf(iSalePersonID = 0, cSession.LogedInEmployeeID, iSalePersonID)
            Next

            ' GetChanges returns Nothing when no row is added, deleted or modified, hence the
            ' test. Passing Nothing to Merge would throw.
            If Not dtSaleOrderDetail.GetChanges(DataRowState.Added Or DataRowState.Deleted Or DataRowState.Modified) Is Nothing Then
                dsChanges.Merge(dtSaleOrderDetail.GetChanges(DataRowState.Added Or DataRowState.Deleted Or DataRowState.Modified))
            End If

            ' Unlike the detail table, GetChanges() is called with no filter here, so every
            ' changed row state is included.
            If Not dtSaleOrder.GetChanges() Is Nothing Then
                dsChanges.Merge(dtSaleOrder.GetChanges)
            End If

            ' The voucher item table is merged whole whenever it exists, changed or not.
            If Not dtSaleOrderVoucherItem Is Nothing Then
                dsChanges.Merge(dtSaleOrderVoucherItem)
            End If

            ' Each current row of dtSaleOrderDetail is copied onto its match in dsChanges by
            ' SaleOrderDetailID, every column except the key and LastUpdated. For example, if row
            ' 42 is in dsChanges, its Price and Quantity are overwritten with the in-memory values
            ' while its LastUpdated stays as merged. Deleted rows are not in CurrentRows, so their
            ' merged copies are left alone.
            If dsChanges.Tables("tblSaleOrderDetail").Rows.Count > 0 Then
                For Each dr As DataRow In dtSaleOrderDetail.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                    ' The filter is built from the raw ID, so a negative ID on a new row such as
                    ' -3 gives "SaleOrderDetailID=-3", which still parses. A row whose ID is not
                    ' in dsChanges gives an empty array and is skipped.
                    Dim drSOD() As DataRow = dsChanges.Tables("tblSaleOrderDetail").Select("SaleOrderDetailID=" & dr("SaleOrderDetailID"))
                    If drSOD.Count > 0 Then
                        For Each dcSOD As DataColumn In dtSaleOrderDetail.Columns
                            ' Under Option Compare Text this name test is case-insensitive, so a
                            ' column named "lastupdated" is also skipped.
                            If dcSOD.ColumnName <> "SaleOrderDetailID" AndAlso dcSOD.ColumnName <> "LastUpdated" Then
                                drSOD(0).Item(dcSOD.ColumnName) = dr.Item(dcSOD.ColumnName)
                            End If
                        Next
                    End If
                Next
            End If

            ' Runs before the stock discrepancy cache tables are read, so any discrepancy rows it
            ' creates there are collected below. Consumer returns skip it.
            If Not bFromConsumerReturn Then
                CreateDiscrepancyDetail()
            End If

            ' Runs before the changes of dtSaleOrderItem and dtSaleOrderLayawayItems are read, so
            ' anything it adds to those tables is included.
            FillLayawayItemsTable()
            If Not dtSaleOrderItem.GetChanges(DataRowState.Added Or DataRowState.Deleted Or DataRowState.Modified) Is Nothing Then
                dsChanges.Merge(dtSaleOrderItem.GetChanges(DataRowState.Added Or DataRowState.Deleted Or DataRowState.Modified))
            End If

            If Not dtConnection.GetChanges() Is Nothing Then
                dsChanges.Merge(dtConnection.GetChanges())
            End If

            If Not dtConnectionComponent.GetChanges() Is Nothing Then
                dsChanges.Merge(dtConnectionComponent.GetChanges())
            End If

            If Not dtInsurance.GetChanges() Is Nothing Then
                dsChanges.Merge(dtInsurance.GetChanges())
            End If

            If Not dtProofConnection.GetChanges() Is Nothing Then
                dsChanges.Merge(dtProofConnection.GetChanges())
            End If

            If Not dtCreditCheck.GetChanges() Is Nothing Then
                dsChanges.Merge(dtCreditCheck.GetChanges())
            End If

            ' This table can be Nothing, unlike the other connection and inventory tables, which
            ' are assumed to exist.
            If Not dtExchangeTrackableItem Is Nothing Then
                If Not dtExchangeTrackableItem.GetChanges() Is Nothing Then
                    dsChanges.Merge(dtExchangeTrackableItem.GetChanges())
                End If
            End If

            If Not dtInventoryClone.GetChanges() Is Nothing Then
                dsChanges.Merge(dtInventoryClone.GetChanges())
            End If
            If Not dtInventoryAudit.GetChanges() Is Nothing Then
                dsChanges.Merge(dtInventoryAudit.GetChanges())
            End If
            If Not dtInventoryAuditDetail.GetChanges() Is Nothing Then
                dsChanges.Merge(dtInventoryAuditDetail.GetChanges())
            End If
            ' The whole discrepancy block depends on tblStockDiscrepancy being in the cache. The
            ' three related discrepancy tables are then read without their own Nothing test.
            If Not cSession.dsCache.Tables("tblStockDiscrepancy") Is Nothing Then
                For Each dr As DataRow In cSession.dsCache.Tables("tblStockDiscrepancy").Rows
                    ' Every discrepancy row is stamped with the current sale order before
                    ' GetChanges, so changed rows go to the save carrying this sale's ID.
                    dr("SaleOrderID") = iSaleOrderID
                Next
                If Not cSession.dsCache.Tables("tblStockDiscrepancy").GetChanges() Is Nothing Then
                    dsChanges.Merge(cSession.dsCache.Tables("tblStockDiscrepancy").GetChanges())
                End If
                If Not cSession.dsCache.Tables("tblStockDiscrepancyDetails").GetChanges() Is Nothing Then
                    dsChanges.Merge(cSession.dsCache.Tables("tblStockDiscrepancyDetails").GetChanges())
                End If
                If Not cSession.dsCache.Tables("tblTrackableItemDiscrepancy").GetChanges() Is Nothing Then
                    dsChanges.Merge(cSession.dsCache.Tables("tblTrackableItemDiscrepancy").GetChanges())
                End If
                If Not cSession.dsCache.Tables("tblTrackableNumberDiscrepancy").GetChanges() Is Nothing Then
                    dsChanges.Merge(cSession.dsCache.Tables("tblTrackableNumberDiscrepancy").GetChanges())
                End If
            End If

            ' When tblTrackableItemBuyBack is cached, tblTrackableNumberBuyBack is assumed to be
            ' cached with it.
            If Not cSession.dsCache.Tables("tblTrackableItemBuyBack") Is Nothing Then
                If Not cSession.dsCache.Tables("tblTrackableItemBuyBack").GetChanges() Is Nothing Then
                    dsChanges.Merge(cSession.dsCache.Tables("tblTrackableItemBuyBack").GetChanges())
                End If
                If Not cSession.dsCache.Tables("tblTrackableNumberBuyBack").GetChanges() Is Nothing Then
                    dsChanges.Merge(cSession.dsCache.Tables("tblTrackableNumberBuyBack").GetChanges())
                End If
            End If

            ' The GetChanges test only decides whether to merge; the merge itself sends the whole
            ' layaway table, unchanged rows included.
            If Not dtSaleOrderLayawayItems.GetChanges() Is Nothing Then
                dsChanges.Merge(dtSaleOrderLayawayItems)
            End If

            'There is an updation in dsInvoice data inatead of dsChanges because when merging to dsChanges
            'the first entry of each column in Tblpayment in Invoice changes is reset to last one.So, the LastItem
            'in dsChanges will be the first in dsInvoice only as datatable has one item only
            L_intSaleOrderID = iSaleOrderID
            ' These locals keep the IDs for the print and email steps after the reset.
            ' L_intInvoiceID is later overwritten with the invoice ID the service returns.
            L_intInvoiceID = iInvoiceID

            ' Card checks, activation and the save all run only when ds has changes. Without
            ' changes, dsChanges is built but never sent, and bInvoiceUpdated stays False. The
            ' non-repair form reset below still runs.
            If Not ds.GetChanges() Is Nothing Then
                bInvoiceUpdated = True
                ' Must run before the payment loop, which reads tblPayment and tblPaymentCard from
                ' dsInvoiceChanges.
                Call UpdateInvoice()

                ' Complete stays disabled from here on. Within this method, only the
                ' activation-error path re-enables it.
                btnComplete.Enabled = False
                For Each drInvoicePayment As DataRow In dsInvoiceChanges.Tables("tblPayment").Rows
                    ' For payment method 4, a payment that already has an
                    ' ExternalSupplierInternalReference counts as saved. Otherwise its first card
                    ' row is looked up by PaymentID. Only when bCardManualAuthentication is stored
                    ' and False must ReleasePayment succeed; a DBNull or True value counts as
                    ' saved without a release call.
                    If drInvoicePayment.Item("PaymentMethodID") = 4 Then
                        If Not IsDBNull(drInvoicePayment.Item("ExternalSupplierInternalReference")) Then
                            bSaleSaved = True
                        Else
                            Dim L_IntPaymentID As Integer = drInvoicePayment.Item("PaymentID")
                            ' The filter gives, for example, "PaymentID=55". The code then reads
                            ' element 0, so each method-4 payment without an external reference
                            ' needs at least one card row.
                            Dim L_drPaymentCard() As DataRow = dsInvoiceChanges.Tables("tblPaymentCard").Select("PaymentID=" + L_IntPaymentID.ToString)

                            If Not IsDBNull(L_drPaymentCard(0).Item("bCardManualAuthentication")) AndAlso _
                                L_drPaymentCard(0).Item("bCardManualAuthentication") = False Then
                                ' If ReleasePayment fails, the user sees the message and the
                                ' method leaves before any web service save. The Finally restores
                                ' the cursor.
                                If ReleasePayment(drInvoicePayment, L_drPaymentCard(0)) Then
                                    bSaleSaved = True
                                Else
                                    bSaleSaved = False
                                    mCommon.MsgBox("There was an error in credit card transaction. Cannot complete this sale.", MsgBoxStyle.Information, "calritro connect")
                                    Exit Sub
                                End If
                            Else
                                bSaleSaved = True
                            End If
                        End If
                    End If
                Next

                Dim bByPassUpdate As Boolean = False

                If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing Then
                    ' Setting 118 must exist and its value must convert to True for bByPassUpdate
                    ' to be passed as True to either save call; otherwise False is passed.
                    If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118").Length > 0 _
                           AndAlso CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=118")(0).Item("value")) Then
                        bByPassUpdate = True
                    End If
                End If

                If dsChanges.Tables.Contains("tblSaleOrderDetail") Then
                    ' Activation is considered only when detail and connection component changes
                    ' were both merged and no detail change row has a negative Quantity. A sale
                    ' containing even one line of -1 skips the whole activation block.
                    If Not dsChanges.Tables("tblConnectionComponent") Is Nothing AndAlso dsChanges.Tables("tblSaleOrderDetail").Select("Quantity < 0").Length = 0 Then
                        ' The keys are connection IDs held as strings: later they are appended to
                        ' "ConnectionID=" to find tblConnection rows. The values are compared with
                        ' the process IDs below.
                        Dim hasTpoint As Dictionary(Of String, Integer) = HasTPointRequest(dsChanges)
                        If Not hasTpoint Is Nothing Then
                            If hasTpoint.Count > 0 Then
                                Dim bIsEEREquest As Boolean = False
                                Dim bIsTMRequest As Boolean = False
                                Dim bIsMVNORequest As Boolean = False

                                Dim iTotalDeposit As Integer = 0
                                ' Sums Deposit over the connection rows in dsChanges. CInt rounds
                                ' to even, so 12.5 becomes 12 and 13.5 becomes 14. When no row has
                                ' a Deposit, Compute returns DBNull and the total stays 0.
                                Dim objDepositSum As Object = dsChanges.Tables("tblConnection").Compute("sum(Deposit)", "")
                                If Not IsDBNull(objDepositSum) Then iTotalDeposit = CInt(objDepositSum)

                                ' The first entry whose value matches sets exactly one flag and
                                ' ends the loop. Value 13 is checked before the EE and MVNO
                                ' constants. For values 5 then 13, the 5 is skipped and the 13
                                ' sets bIsEEREquest. Values matching none of the three never set a
                                ' flag.
                                For Each item As KeyValuePair(Of String, Integer) In hasTpoint

                                    If item.Value = 13 Then
                                        bIsEEREquest = True
                                        Exit For
                                    ElseIf item.Value = EE_EBUSINESS_PROCESS_ID Then
                                        bIsTMRequest = True
                                        Exit For
                                    ElseIf item.Value = MVNO_EBUSINESS_PROCESS_ID Then
                                        bIsMVNORequest = True
                                        Exit For
                                    End If
                                Next

                                ' For any of the three request kinds, each cached tariff dataset
                                ' adds the DepositAmount of every tblTariff and tblTariffOption
                                ' row to the connection deposits summed above. For example,
                                ' connection deposits of 20, one tariff of 15 and one option of 5
                                ' give 40.
                                If bIsEEREquest Or bIsTMRequest Or bIsMVNORequest Then
                                    'Get Deposit
                                    If lstDictionaryTarrifServiceCon IsNot Nothing AndAlso lstDictionaryTarrifServiceCon.Count > 0 Then
                                        For Each itemTariff As KeyValuePair(Of Integer, DataSet) In lstDictionaryTarrifServiceCon
                                            Dim dstariff As New DataSet
                                            dstariff = itemTariff.Value
                                            If Not dstariff Is Nothing Then
                                                If Not dstariff.Tables("tblTariff") Is Nothing Then
                                                    If dstariff.Tables("tblTariff").Rows.Count > 0 Then
                                                        For i As Integer = 0 To dstariff.Tables("tblTariff").Rows.Count - 1
                                                            ' Adding an Object to an Integer is done late bound,
                                                            ' and the result is converted back to Integer on
                                                            ' each step. A fractional DepositAmount is therefore
                                                            ' rounded one addition at a time, not once at the
                                                            ' end.
                                                            iTotalDeposit = iTotalDeposit + dstariff.Tables("tblTariff").Rows(i).Item("DepositAmount")
                                                        Next
                                                    End If
                                                End If
                                                If Not dstariff.Tables("tblTariffOption") Is Nothing Then
                                                    If dstariff.Tables("tblTariffOption").Rows.Count > 0 Then
                                                        For i As Integer = 0 To dstariff.Tables("tblTariffOption").Rows.Count - 1
                                                            iTotalDeposit = iTotalDeposit + dstariff.Tables("tblTariffOption").Rows(i).Item("DepositAmount")
                                                        Next
                                                    End If
                                                End If
                                                If Not dstariff.Tables("tblFetchOffer") Is Nothing Then
                                                    If dstariff.Tables("tblFetchOffer").Rows.Count > 0 Then
                                                        For i As Integer = 0 To dstariff.Tables("tblFetchOffer").Rows.Count - 1
                                                        Next
                                                    End If
                                                End If
                                                If Not dstariff.Tables("tblGetPrice") Is Nothing Then
                                                    If dstariff.Tables("tblGetPrice").Rows.Count > 0 Then
                                                        For i As Integer = 0 To dstariff.Tables("tblGetPrice").Rows.Count - 1
                                                        Next
                                                    End If

                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                                ' The deposit prompt appears only for the 13 or EE kinds, never
                                ' for MVNO, when strCreditClass is "2" or "3" and the total is
                                ' above zero. The result is shown as a whole number, so a total of
                                ' 40 displays as "Deposit(£) : 40".
                                If (bIsEEREquest Or bIsTMRequest) And (strCreditClass = "2" Or strCreditClass = "3") And iTotalDeposit > 0 Then
                                    Dim strdeposit As String = ""
                                    strdeposit = strdeposit + vbCrLf + "You will be charged the following directly by the network, in order to activate your connection(s)"
                                    strdeposit = strdeposit + vbCrLf
                                    strdeposit = strdeposit + vbCrLf + "Deposit(£) : " + iTotalDeposit.ToString
                                    strdeposit = strdeposit + vbCrLf + vbCrLf + "Please provide your card details at the prompt."
                                    If MessageBox.Show(strdeposit, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information) = Windows.Forms.DialogResult.OK Then
                                        ' A new card form is shown each time round. The loop ends
                                        ' when the form returns a dsCreditCard, which is kept in
                                        ' the form field, or when the user cancels. Cancelling
                                        ' sets bIsCancelSaleOrder, which skips activation and
                                        ' later sends the sale to CancelSaleOrder. Choosing OK on
                                        ' the reminder shows the card form again.
                                        Do
                                            Dim frmCreditCardDetails As New frmCreditCard
                                            frmCreditCardDetails.StartPosition = FormStartPosition.CenterParent
                                            frmCreditCardDetails.ShowDialog()
                                            If frmCreditCardDetails.dsCreditCard Is Nothing Then
                                                If MessageBox.Show("Credit card details have not been submitted." + vbCrLf + "Click 'OK' to submit card details or click 'Cancel' to cancel sale order.", "calritro connect", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then
                                                    frmCreditCardDetails.Dispose()
                                                    bIsCancelSaleOrder = True
                                                    Exit Do
                                                Else
                                                    bIsCancelSaleOrder = False
                                                    frmCreditCardDetails.Dispose()
                                                End If

                                            Else
                                                dsCreditCard = frmCreditCardDetails.dsCreditCard
                                                frmCreditCardDetails.Dispose()
                                                Exit Do
                                            End If
                                        Loop

                                    End If
                                End If
                                ' When a card dataset is present, the computed total is written
                                ' into its first row as TotalDeposit, and the table is merged so
                                ' the progress dialog receives the card details inside dsChanges.
                                If Not bIsCancelSaleOrder Then
                                    If Not dsCreditCard Is Nothing Then
                                        dsCreditCard.Tables("CreditCard").Rows(0)("TotalDeposit") = iTotalDeposit
                                        dsChanges.Merge(dsCreditCard.Tables("CreditCard"))
                                    End If

                                    ' The dialog receives the whole dsChanges, the request
                                    ' dictionary, the sale customer, the sale order ID and the
                                    ' credit check details. Only the first advance payment item's
                                    ' ProductID is passed, and only when that list has items.
                                    Dim frmRequestProgressDialog As New frmRequestProgress(dsChanges, hasTpoint)
                                    frmRequestProgressDialog.CustomerDatarow = drSaleCustomer
                                    frmRequestProgressDialog.SaleOrderID = iSaleOrderID
                                    frmRequestProgressDialog.mCreditCheckDetails = mCreditCheckDetails


                                    If AdvancePaymentItems IsNot Nothing AndAlso AdvancePaymentItems.Count > 0 Then
                                        frmRequestProgressDialog.mAdvancepaymentItemID = AdvancePaymentItems(0).ProductID
                                    End If
                                    frmRequestProgressDialog.MVNO_EBUSINESS_PROCESS_ID = MVNO_EBUSINESS_PROCESS_ID
                                    frmRequestProgressDialog.MVNO_NETWORK_ID = MVNO_NETWORK_ID
                                    frmRequestProgressDialog.ShowDialog()

                                    ' Only a 13-kind request that ended in an activation error
                                    ' without the user cancelling stops here. Complete is
                                    ' re-enabled and nothing is saved, so the user can try again.
                                    ' EE and MVNO requests carry on to the save even when their
                                    ' activation failed.
                                    If bIsTMRequest And Not frmRequestProgressDialog.IsCancelSaleOrder And frmRequestProgressDialog.HasErrorInActivation Then
                                        btnComplete.Enabled = True
                                        frmRequestProgressDialog.Dispose()
                                        Exit Sub
                                    End If

                                    ' The success list and the dialog's cancel flag are read
                                    ' before Dispose. The cancel flag replaces the form field, and
                                    ' that value decides between saving and CancelSaleOrder below.
                                    Dim lstSuccessfulConnection As List(Of String) = frmRequestProgressDialog.SuccessfulConnection
                                    bIsCancelSaleOrder = frmRequestProgressDialog.IsCancelSaleOrder
                                    frmRequestProgressDialog.Dispose()
                                    ' The column is added to the tblConnection copy in dsChanges,
                                    ' not to dtConnection. The Finally removes it again because
                                    ' dsChanges.Clear does not drop columns.
                                    If Not dsChanges.Tables("tblConnection").Columns.Contains("ConnectedConnections") Then
                                        dsChanges.Tables("tblConnection").Columns.Add("ConnectedConnections")
                                    End If
                                    ' Every requested connection is first marked not connected and
                                    ' not successful; the success list then flips the successful
                                    ' ones back. A requested connection missing from that list is
                                    ' saved as failed. The Select(...)(0) assumes each key has a
                                    ' matching tblConnection row.
                                    For Each item As KeyValuePair(Of String, Integer) In hasTpoint ' iterating connectionid
                                        Dim drConnection As DataRow = dsChanges.Tables("tblConnection").Select("ConnectionID=" + item.Key)(0)
                                        drConnection("ConnectedConnections") = 0
                                        drConnection("bNetworkIntegConnectionSuccess") = False
                                    Next

                                    If Not lstSuccessfulConnection Is Nothing Then
                                        If lstSuccessfulConnection.Count > 0 Then

                                            For Each connectionItem As String In lstSuccessfulConnection

                                                ' Each success item is split on "|" into connection
                                                ' ID, phone number and alternative reference. For
                                                ' "1007|P|R", row 1007 is marked connected, and gets
                                                ' PhoneNumber P and AlternativeReference R only
                                                ' where those fields are empty. For "1007" alone,
                                                ' only the connected flag and deposit change.
                                                Dim iConnectionID As Integer = Convert.ToInt32(connectionItem.Split("|")(0))
                                                Dim drConnection As DataRow = dsChanges.Tables("tblConnection").Select("ConnectionID=" & iConnectionID)(0) 'then update the connectionid 
                                                drConnection("ConnectedConnections") = 1
                                                If Common.IsNullOrEmpty(drConnection("PhoneNumber")) Then
                                                    If connectionItem.Split("|").Length > 1 Then
                                                        drConnection("PhoneNumber") = connectionItem.Split("|")(1)
                                                    End If
                                                End If
                                                ' Every successful connection receives the whole
                                                ' iTotalDeposit, not a share. With a total of 40 and
                                                ' two successful connections, both rows hold 40.
                                                drConnection("Deposit") = iTotalDeposit
                                                If Common.IsNullOrEmpty(drConnection("AlternativeReference")) Then
                                                    If connectionItem.Split("|").Length > 2 Then
                                                        drConnection("AlternativeReference") = connectionItem.Split("|")(2)
                                                    End If
                                                End If

                                                'Child Service data populate
                                                Dim tariffEbusinessProcessID As Integer = 0
                                                If dsChanges.Tables("tblConnection").Columns.Contains("TariffEbusinessProcessID") Then
                                                    ' Read only when the column exists. DBNull becomes
                                                    ' 0, which passes the tariff process test below.
                                                    tariffEbusinessProcessID = IIf(IsDBNull(drConnection("TariffEbusinessProcessID")), 0, drConnection("TariffEbusinessProcessID"))

                                                End If
                                                ' For ConnectionTypeID 2 whose tariff process is
                                                ' neither 13 nor the EE constant, the connection is
                                                ' marked bEquipmentPending when any of its
                                                ' components maps to a dtProduct row with
                                                ' ProductTypeID 1. With components for products 300
                                                ' (type 1) and 301 (type 3), the flag is set because
                                                ' of 300.
                                                If drConnection("ConnectionTypeID") = 2 AndAlso (tariffEbusinessProcessID <> 13 AndAlso tariffEbusinessProcessID <> EE_EBUSINESS_PROCESS_ID) Then
                                                    If Not dsChanges.Tables("tblConnectionComponent") Is Nothing Then
                                                        If dsChanges.Tables("tblConnectionComponent").Rows.Count > 0 Then
                                                            Dim drConnectionComponent As DataRow()
                                                            drConnectionComponent = dsChanges.Tables("tblConnectionComponent").Select("ConnectionID=" & iConnectionID)

                                                            For Each drConnected As DataRow In drConnectionComponent
                                                                Dim drProduct() As DataRow = dtProduct.Select("ProductID=" & drConnected("ProductID") & " And ProductTypeID = 1")
                                                                If drProduct IsNot Nothing AndAlso drProduct.Length > 0 Then
                                                                    drConnection("bEquipmentPending") = True
                                                                End If
                                                            Next
                                                        End If
                                                    End If
                                                End If
                                                drConnection("bNetworkIntegConnectionSuccess") = True

                                            Next
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' A cancellation from the card prompt or the progress dialog goes to the Else
                    ' branch: the flag is reset, CancelSaleOrder runs, and the method leaves
                    ' without saving.
                    If Not bIsCancelSaleOrder Then

                        ' The four Resulted* columns are removed from the tblConnection copy, so
                        ' the dataset sent to the service does not contain them. Each removal is
                        ' guarded because the columns may not be present.
                        If dsChanges.Tables.Contains("tblConnection") Then
                            If dsChanges.Tables("tblConnection").Columns.Contains("ResultedTariffs") Then
                                dsChanges.Tables("tblConnection").Columns.Remove("ResultedTariffs")
                            End If
                            If dsChanges.Tables("tblConnection").Columns.Contains("ResultedServices") Then
                                dsChanges.Tables("tblConnection").Columns.Remove("ResultedServices")
                            End If
                            If dsChanges.Tables("tblConnection").Columns.Contains("ResultedTariffsList") Then
                                dsChanges.Tables("tblConnection").Columns.Remove("ResultedTariffsList")
                            End If
                            If dsChanges.Tables("tblConnection").Columns.Contains("ResultedServicesTable") Then
                                dsChanges.Tables("tblConnection").Columns.Remove("ResultedServicesTable")
                            End If
                        End If


                        ' The warranty and short note boxes are copied onto every sale order row
                        ' in dsChanges, but only when dsChanges holds those columns.
                        For Each rowData As Object In dsChanges.Tables("tblSaleOrder").Rows()
                            If dsChanges.Tables("tblSaleOrder").Columns.Contains("WarrantyNotes") Then
                                rowData("WarrantyNotes") = txtWarrantyNote.Text
                            End If
                            If dsChanges.Tables("tblSaleOrder").Columns.Contains("ShortNote") Then
                                rowData("ShortNote") = txtShortNote.Text
                            End If
                        Next

                        ' A repair order owner saves through the byte-returning call and
                        ' decompresses the reply into dsReturn. Every other owner saves through
                        ' the Minimum call, which also takes the two print flags. Both calls share
                        ' the same eleven leading arguments. In the repair path the two print
                        ' flags stay False.
                        If TypeOf CalritroOwner Is Calritro.View.Repair.frmRepairOrder Then
                            Dim bCC As Byte()
                            bCC = oWS.SaleOrderRetailSaveAndReturnByte(mCommon.CompressDataset(dsChanges), mCommon.CompressDataset(dsInvoiceChanges), bIsLayawaySale, bSaleReturn, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.LogedInWorkstationID, bSettleCreditNoteWithOutstandingCredit, iOriginalSaleOrderIDForReturnSale, bByPassUpdate, cSession.DealerCode)

                            dsReturn = mCommon.DecompressDataSet(bCC, Nothing)
                        Else
                            ' These flags are passed to the Minimum save. After the save they also
                            ' decide whether the returned invoice and payment tables are kept for
                            ' printing.
                            bPrintInvoiceReceiptMinimum = IIf(chkPrintReceipt.Checked OrElse chkPrintInvoice.Checked, True, False)
                            bPrintReceipt = chkPrintReceipt.Checked
                            ' Builds a single-row NewCustomerData table from the name, email and
                            ' marketing boxes plus the logged-in user and site, and sends it with
                            ' every non-repair save.
                            Dim dtNewCustomerData As New DataTable("NewCustomerData")
                            dtNewCustomerData.Columns.Add("CustomerName", Type.GetType("System.String"))
                            dtNewCustomerData.Columns.Add("EmailAddress", Type.GetType("System.String"))
                            dtNewCustomerData.Columns.Add("UserID", Type.GetType("System.Int32"))
                            dtNewCustomerData.Columns.Add("SiteID", Type.GetType("System.Int32"))
                            dtNewCustomerData.Columns.Add("MarketingAllowed", Type.GetType("System.Boolean"))

                            Dim drNewCustomerData As DataRow = dtNewCustomerData.NewRow
                            drNewCustomerData("CustomerName") = txtCustomerName.Text
                            drNewCustomerData("EmailAddress") = txtEmail.Text
                            drNewCustomerData("UserID") = cSession.LogedInEmployeeID
                            drNewCustomerData("SiteID") = cSession.LogedInSiteID
                            drNewCustomerData("MarketingAllowed") = chkMarketingAllowed.Checked
                            dtNewCustomerData.Rows.Add(drNewCustomerData)

                            ' After the first sale, the table survives dsChanges.Clear with no
                            ' rows, so it is merged into. Adding a second table with the same name
                            ' would throw a DuplicateNameException.
                            If dsChanges.Tables.Contains("NewCustomerData") Then
                                dsChanges.Merge(dtNewCustomerData)
                            Else
                                dsChanges.Tables.Add(dtNewCustomerData)
                            End If

                            'Loyalty card
                            If ValidateLoyaltyDetails() Then
                                ' Builds a quoted, comma-separated list of the cached loyalty
                                ' group ProductIDs, skipping null or empty ones. For IDs 11, null
                                ' and 12, the loop builds "'11','12',", and the trailing comma is
                                ' trimmed below to give "'11','12'".
                                Dim strLoyaltyProductID As String
                                If cSession.dsCache.Tables.Contains("tblLoyaltyGroup") Then
                                    For Each drLoyaltyGroup As DataRow In cSession.dsCache.Tables("tblLoyaltyGroup").Rows
                                        If IsDBNull(drLoyaltyGroup("ProductID")) Or drLoyaltyGroup("ProductID").ToString = "" Then
                                            Continue For
                                        Else
                                            strLoyaltyProductID = strLoyaltyProductID & "'" & drLoyaltyGroup("ProductID").ToString & "',"
                                        End If
                                    Next
                                End If

                                If strLoyaltyProductID IsNot Nothing AndAlso strLoyaltyProductID.Length > 0 Then
                                    strLoyaltyProductID = strLoyaltyProductID.Remove(strLoyaltyProductID.Length - 1)
                                End If
                                If strLoyaltyProductID IsNot Nothing AndAlso strLoyaltyProductID.Length > 0 Then
                                    Dim drLoyaltyProduct As DataRow()
                                    ' Only current sale item rows whose ProductID is in that list
                                    ' are found. The first of them alone decides which loyalty
                                    ' group is looked up.
                                    drLoyaltyProduct = dtSaleOrderItem.Select("ProductID in (" & strLoyaltyProductID & ")", Nothing, DataViewRowState.CurrentRows)

                                    If drLoyaltyProduct.Length > 0 Then
                                        Dim drLoyaltyGroupObject() As DataRow
                                        drLoyaltyGroupObject = cSession.dsCache.Tables("tblLoyaltyGroup").Select("ProductID=" & drLoyaltyProduct(0)("ProductID"))
                                        If drLoyaltyGroupObject.Length > 0 Then
                                            ' A customer with no loyalty group gets the card
                                            ' details filled directly, and so does a customer
                                            ' already in the card's group (compared trimmed and
                                            ' upper-cased). A customer in a different group is
                                            ' asked to confirm. No leaves the method before the
                                            ' save; Yes fills the details only when
                                            ' HasLoyaltyDiscountEditRights is True.
                                            If IIf(IsDBNull(drSaleCustomer("LoyaltyGroup")), "", drSaleCustomer("LoyaltyGroup")) <> "" Then
                                                If IIf(IsDBNull(drSaleCustomer("LoyaltyGroup")), 0, drSaleCustomer("LoyaltyGroup")).ToString.Trim.ToUpper <> IIf(IsDBNull(drLoyaltyGroupObject(0)("LoyaltyGroup")), 0, drLoyaltyGroupObject(0)("LoyaltyGroup")).ToString.Trim.ToUpper Then
                                                    Dim strMsg As String
                                                    strMsg = "This customer is already in Loyalty group ‘" & drSaleCustomer("LoyaltyGroup") & "’. If you issue this card, this customer’s loyalty group will change to ‘" & drLoyaltyGroupObject(0)("LoyaltyGroup") & "’. Do you want to continue?"
                                                    If mCommon.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "calritro connect") = Windows.Forms.DialogResult.No Then
                                                        Exit Sub
                                                    Else
                                                        If HasLoyaltyDiscountEditRights() Then
                                                            PopulateLoyaltyCardDetails(drLoyaltyProduct, drLoyaltyGroupObject)
                                                        End If
                                                    End If
                                                Else
                                                    PopulateLoyaltyCardDetails(drLoyaltyProduct, drLoyaltyGroupObject)
                                                End If
                                            Else
                                                PopulateLoyaltyCardDetails(drLoyaltyProduct, drLoyaltyGroupObject)
                                            End If

                                        End If
                                    End If
                                End If
                            End If
                            ' The Minimum save returns dsReturn directly. The sale order and
                            ' invoice IDs are read from its RetailSaleMinimumData table below.
                            dsReturn = oWS.SaleOrderRetailSaveAndReturnMinimum(mCommon.CompressDataset(dsChanges), mCommon.CompressDataset(dsInvoiceChanges), bIsLayawaySale, bSaleReturn, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.LogedInWorkstationID, bSettleCreditNoteWithOutstandingCredit, iOriginalSaleOrderIDForReturnSale, bByPassUpdate, cSession.DealerCode, bPrintInvoiceReceiptMinimum, bPrintReceipt)

                        End If
                        'get the sale order id of the sale note for voucher printing
                        tsoidforvoucherprint = CInt(dsReturn.Tables("RetailSaleMinimumData").Rows(0).Item("SaleOrderID"))

                        'added for Retail Kit Fund
                        If bAllowRetailKitFundSystemSetting AndAlso bAllowToAddKitFundkDiscount Then
                            ' Runs after the save, when both the kit fund system setting and the
                            ' kit fund discount flag are on.
                            CreateCashbackInvoice(False, Nothing)
                        End If

                    Else
                        ' Cancelled sales end here, after the card release and UpdateInvoice but
                        ' before any web service save or printing.
                        bIsCancelSaleOrder = False
                        CancelSaleOrder()
                        Exit Sub
                    End If

                    ' For the Minimum path, the invoice ID and buy-back flag come from the first
                    ' RetailSaleMinimumData row, or fall back to 0 and False when that table is
                    ' missing.
                    If Not TypeOf CalritroOwner Is Calritro.View.Repair.frmRepairOrder Then
                        If Not dsReturn.Tables("RetailSaleMinimumData") Is Nothing Then
                            iInvoiceID = dsReturn.Tables("RetailSaleMinimumData").Rows(0).Item("InvoiceID")
                            bBuyBackIncludedInMinimumSaleData = dsReturn.Tables("RetailSaleMinimumData").Rows(0).Item("bBuyBackIncluded")
                        Else
                            iInvoiceID = 0
                            bBuyBackIncludedInMinimumSaleData = False
                        End If

                        ' The returned invoice is kept only when an invoice or receipt print was
                        ' asked for, the table came back, and the invoice ID is above zero. For
                        ' example, with print ticked but InvoiceID 0, L_dsInvoice becomes Nothing
                        ' and invoice printing falls back to GetInvoicePrint or PrintInvoiceDirect
                        ' with Nothing.
                        If bPrintInvoiceReceiptMinimum AndAlso Not dsReturn.Tables("tblInvoice") Is Nothing _
                            AndAlso iInvoiceID > 0 Then

                            L_dsInvoice.Merge(dsReturn.Tables("tblInvoice"))

                        Else
                            L_dsInvoice = Nothing
                        End If
                        ' The payment table is kept only for a receipt print with a returned
                        ' tblPayment and a positive invoice ID. Otherwise it is set to Nothing.
                        If bPrintReceipt AndAlso Not dsReturn.Tables("tblPayment") Is Nothing _
                            AndAlso iInvoiceID > 0 Then
                            L_dsPayment.Merge(dsReturn.Tables("tblPayment"))
                        Else
                            L_dsPayment = Nothing
                        End If
                    Else
                        ' In the repair path, the invoice ID comes from the first returned
                        ' tblInvoice row. Buy-back is flagged when any returned detail row has
                        ' bBuyBack = 1. Both local print datasets are set to Nothing, so printing
                        ' always uses GetInvoicePrint.
                        If Not dsReturn.Tables("tblInvoice") Is Nothing Then
                            dtInvoice = dsReturn.Tables("tblInvoice")
                            iInvoiceID = dtInvoice.Rows(0).Item("InvoiceID")
                        End If
                        If Not dsReturn.Tables("tblSaleOrderDetail") Is Nothing Then
                            Dim dr() As DataRow = dsReturn.Tables("tblSaleOrderDetail").Select("bBuyBack = 1")
                            If dr.Length > 0 Then
                                bBuyBackIncludedInMinimumSaleData = True
                            Else
                                bBuyBackIncludedInMinimumSaleData = False
                            End If
                        End If

                        L_dsInvoice = Nothing
                        L_dsPayment = Nothing
                    End If

                    ' From here on, the output steps use the invoice ID the save produced, not the
                    ' one held before the save.
                    L_intInvoiceID = iInvoiceID

                    ' The inventory and trackable item lists are refreshed when the session asks
                    ' for a refresh after every sale or when the sale included a buy-back. The
                    ' form's dtTrackableItem and dtInventory are then pointed at the refreshed
                    ' cache tables.
                    If cSession.bRefreshDataAfterSale OrElse bBuyBackIncludedInMinimumSaleData Then
                        mCommon.GetLatestInventoryAndTrackableItelList()

                        dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
                        dtInventory = cSession.dsCache.Tables("tblInventory")
                    End If

                End If
            End If

            'print the e-topup while in wsr
            If Not lstETopupSuccessReceiptList Is Nothing Then
                ' Each voucher prints inside its own Try, so a failure only skips that voucher and
                ' is not reported. The list is cleared and the panel hidden afterwards, so the
                ' same vouchers are not printed again on the next sale.
                If lstETopupSuccessReceiptList.Count > 0 Then

                    For Each voucherdata As String In lstETopupSuccessReceiptList
                        Try
                            If Not cSession.bIsDirectPrinting Then
                                PrintETopupVoucher(voucherdata, txtSORef.Text)
                            Else
                                Dim iNoofETopup As Integer
                                ' For direct printing, the voucher count comes from the text box:
                                ' "3" prints each voucher three times, while "abc", "0" or a blank
                                ' prints once. OrElse keeps Int32.Parse from seeing non-numeric
                                ' text. Text such as "2.5" passes IsNumeric, fails Int32.Parse,
                                ' and the inner Catch skips that voucher.
                                If Not IsNumeric(txtNoOfETopupVoucher.Text) OrElse Int32.Parse(txtNoOfETopupVoucher.Text) <= 0 Then
                                    iNoofETopup = 1
                                Else
                                    iNoofETopup = Int32.Parse(txtNoOfETopupVoucher.Text)
                                End If
                                For index As Integer = 1 To iNoofETopup
                                    PrintEtopupVoucherPort(voucherdata, txtSORef.Text)
                                Next
                            End If

                        Catch ex As Exception

                        End Try
                    Next
                End If
                lstETopupSuccessReceiptList = Nothing
                pnlETopupVoucher.Visible = False
                chkETopupVoucher.Checked = False
            End If

            ' Copied before the reset below zeroes iOriginalSaleOrderIDForReturnSale. The
            ' connection application print and email for returns need this ID.
            L_intOriginalSaleOrderID = iOriginalSaleOrderIDForReturnSale

            If TypeOf CalritroOwner Is Calritro.View.Repair.frmRepairOrder Then
                ' The despatch reference, tracking number and date come from the first returned
                ' tblDespatch row. Date.Parse reads the date text in the current culture.
                If Not dsReturn Is Nothing AndAlso dsReturn.Tables.Count > 0 AndAlso dsReturn.Tables.Contains("tblDespatch") AndAlso dsReturn.Tables("tblDespatch").Rows.Count > 0 Then
                    txtDespatchRef.Text = dsReturn.Tables("tblDespatch").Rows(0).Item("Reference").ToString
                    txtTrackingNo.Text = dsReturn.Tables("tblDespatch").Rows(0).Item("CourierTrackingNumber").ToString
                    dtpDespatchDate.Value = Date.Parse(dsReturn.Tables("tblDespatch").Rows(0).Item("DespatchDate").ToString)
                End If
                If chkPrintLabel.Checked = True Then
                    IfNeededPrintLables(dsReturn)
                End If
            Else
                ' Non-repair owners get the form cleared for the next sale: IDs back to -1 or 0,
                ' credit note and settlement flags off, price buttons disabled, customer reset,
                ' and sale lists reloaded. This happens whether or not a save took place.
                bIsLayawaySale = False ' Only used in IsQuantityChanged to exclude from checking while updatung nayway sale
                iSaleOrderID = -1
                mdecAmountPaid = Nothing
                iSalePersonID = 0
                btnApplyPrice.Enabled = False
                btnApplyCB.Enabled = False
                btnApplyAvgCost.Enabled = False
                bCreditNote = False
                iOriginalSaleOrderIDForReturnSale = 0
                dOriginalSaleOrderInvoiceBalance = 0
                bSettleCreditNoteWithOutstandingCredit = False
                ' The fulfilment site data is cleared only when a fulfilment site was chosen, and
                ' before iFullfilmentSiteID is zeroed. The selector then returns to the logged-in
                ' site.
                If iFullfilmentSiteID > 0 Then
                    ClearSiteDataForFulfillmentSite()
                End If
                iFullfilmentSiteID = 0
                cboFulfillmentSite.SelectedValue = cSession.LogedInSiteID
                mbDisplaySaleOrder = False
                mbLayawaySaleOrder = False
                ResetCustomerData()
                ListSale(-1)
                ListSaleOrderNew()
                dvgVoucherMePanel.Visible = False
                nvbndVoucher.Visible = False
                chkboxVoucherPrint.Visible = False

            End If

            If bInvoiceUpdated = True Then
                ' Set before any output step, because the receipt print and the receipt and
                ' invoice email OwnerIDs read g_InvoiceID.
                mInvoicePrinting.g_InvoiceID = L_intInvoiceID

                If chkPrintReceipt.Checked Then

                    ' The receipt count falls back from the text box to the value of system
                    ' setting 5, then to 1. A blank box with setting "2" gives "2"; a blank
                    ' setting gives "1". The result is written back into the box, so the later
                    ' email and welcome letter steps start from it.
                    txtNoOfReceipt.Text = IIf(txtNoOfReceipt.Text.Trim() = "", cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=5")(0).Item("Value").ToString, txtNoOfReceipt.Text)

                    txtNoOfReceipt.Text = IIf(txtNoOfReceipt.Text.Trim() = "", 1, txtNoOfReceipt.Text)

                    If TypeOf CalritroOwner Is Calritro.View.Repair.frmRepairOrder OrElse L_dsInvoice Is Nothing Then
                        mInvoicePrinting.PrintReceipt(True, CInt(txtNoOfReceipt.Text), Nothing, Nothing)
                    Else
                        mInvoicePrinting.PrintReceipt(True, CInt(txtNoOfReceipt.Text), Nothing, Nothing)
                    End If
                End If
                ' Uses the sale order ID read from RetailSaleMinimumData after the save, then
                ' unticks the box so the next sale does not reprint automatically.
                If chkboxVoucherPrint.Checked = True Then
                    VoucherPrint(tsoidforvoucherprint)
                    chkboxVoucherPrint.Checked = False
                End If

                If chkEmailReciept.Checked = True Then
                    txtNoOfReceipt.Text = IIf(txtNoOfReceipt.Text.Trim() = "", cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=5")(0).Item("Value").ToString, txtNoOfReceipt.Text)

                    txtNoOfReceipt.Text = IIf(txtNoOfReceipt.Text.Trim() = "", 1, txtNoOfReceipt.Text)

                    ' When email template 17 exists for application 9 and "en", the receipt is
                    ' queued as a pending email owned by the invoice, with a criteria string such
                    ' as "siteID|12,EmailAddress|x@y". Otherwise the receipt is exported to disk
                    ' and sent through EmailReciept with the saved sale order ID.
                    If mCommon.IsEmailTemplateExists(17, 9, "en", 0) Then
                        Dim strReceiptCriteria As String = "siteID" & "|" & mCommon.LogedInSiteID & "," & "EmailAddress" & "|" & txtEmail.Text
                        Dim objPendingEmail As New wsExternalUtilityServiceAPI.PendingEmail
                        objPendingEmail.EmailTypeID = 17
                        objPendingEmail.OwnerID = mInvoicePrinting.g_InvoiceID
                        objPendingEmail.ProccessingStatusID = 1
                        objPendingEmail.ApplicationID = 9
                        objPendingEmail.LangCode = "en"
                        objPendingEmail.Criteria = strReceiptCriteria
                        Dim objResponse As wsExternalUtilityServiceAPI.BusinessObjectOutOfPendingEmail
                        objResponse = Calritro.View.Common.Common.oWsExternalUtilityAPI.EmailPendingInsert(objPendingEmail, Calritro.View.Common.mCommon.Auth_wsExternalUtilityServiceAPI)

                        ' A failed insert only shows the service's error message; the remaining
                        ' output steps still run.
                        If objResponse.IsError Then
                            mCommon.MsgBox(objResponse.ErrorMessage, MsgBoxStyle.Critical, "calritro connect")
                        End If

                    Else
                        mInvoicePrinting.ExportReceiptToDisk(True, CInt(txtNoOfReceipt.Text), L_dsReceipt, Nothing, True)
                        EmailReciept(L_intSaleOrderID, L_dsReceipt)
                    End If


                End If

                ' The welcome letter email needs welcome letters enabled, the box visible and
                ' ticked, and at least one template row with a positive template ID.
                If WelcomeLetterEnabled AndAlso chkEmailWelcomeLetter.Visible AndAlso chkEmailWelcomeLetter.Checked AndAlso noTemplateSalesOrderUpdated Then
                    txtNoOfReceipt.Text = IIf(txtNoOfReceipt.Text.Trim() = "", cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=5")(0).Item("Value").ToString, txtNoOfReceipt.Text)

                    txtNoOfReceipt.Text = IIf(txtNoOfReceipt.Text.Trim() = "", 1, txtNoOfReceipt.Text)

                    If mCommon.IsEmailTemplateExists(18, 9, "en", 0) Then

                        Dim strWelcomeLetterCriteria As String = "siteID" & "|" & mCommon.LogedInSiteID & "," & "EmailAddress" & "|"
                        ' The external utility client is set up through SetAPIServiceURL when it
                        ' is Nothing, before the pending email is inserted. The email is owned by
                        ' the saved sale order ID.
                        If oWsExternalUtilityAPI Is Nothing Then
                            SetAPIServiceURL(APIServices.NewEmail)
                        End If
                        Dim objPendingEmail As New wsExternalUtilityServiceAPI.PendingEmail
                        objPendingEmail.EmailTypeID = 18
                        objPendingEmail.OwnerID = L_intSaleOrderID
                        objPendingEmail.ProccessingStatusID = 1
                        objPendingEmail.ApplicationID = 9
                        objPendingEmail.LangCode = "en"
                        objPendingEmail.Criteria = strWelcomeLetterCriteria
                        Dim objResponse As wsExternalUtilityServiceAPI.BusinessObjectOutOfPendingEmail
                        objResponse = Calritro.View.Common.Common.oWsExternalUtilityAPI.EmailPendingInsert(objPendingEmail, Calritro.View.Common.mCommon.Auth_wsExternalUtilityServiceAPI)
                        If objResponse.IsError Then
                            mCommon.MsgBox(objResponse.ErrorMessage, MsgBoxStyle.Critical, "calritro connect")
                        End If

                    End If

                End If

                ' The letter count is 1 for a blank or non-numeric box; otherwise it is the parsed
                ' number, so "2" prints two letters. The plain And evaluates both visibility and
                ' ticked state, which gives the same result here.
                If WelcomeLetterEnabled AndAlso chkPrintWelcomeLetter.Visible And chkPrintWelcomeLetter.Checked AndAlso noTemplateSalesOrderUpdated Then
                    Dim L_iNoOfLetters As Integer
                    If txtNoOfLetters.Text = "" Then
                        L_iNoOfLetters = 1
                    Else
                        If IsNumeric(txtNoOfLetters.Text) Then
                            L_iNoOfLetters = Integer.Parse(txtNoOfLetters.Text)
                        Else
                            L_iNoOfLetters = 1
                        End If
                    End If
                    mCommon.PrintWelcomeLetter(L_intSaleOrderID, L_iNoOfLetters)
                End If

                If chkPrintInvoice.Checked Then

                    If Not cSession.dsSiteChannels Is Nothing Then
                        ' The invoice template comes from the first site channel row with
                        ' ChannelID 1 and report type 1. With no such row, PrintInvoiceDirect is
                        ' used. A row whose template ID is 0 prints nothing.
                        Dim dr() As DataRow = cSession.dsSiteChannels.Tables("tblCustomizableReportSiteChannel").Select("ChannelID = 1 and CustomizableReportTypeID = " & 1)
                        If dr.Length > 0 Then
                            Dim iInvoiceTemplateID As Integer
                            Dim iInvoiceReportTypeID As Integer
                            iInvoiceTemplateID = Integer.Parse((IIf(IsDBNull(dr(0).Item("CustomizableReportTemplateID")), 0, dr(0).Item("CustomizableReportTemplateID"))))
                            iInvoiceReportTypeID = Integer.Parse(IIf(IsDBNull(dr(0).Item("CustomizableReportTypeID")), 0, dr(0).Item("CustomizableReportTypeID")))
                            If iInvoiceTemplateID <> 0 Then

                                Dim dsPrintInvoice As DataSet
                                Dim dtInvoicePrint As DataTable
                                Dim dtDetail As DataTable
                                ' The returned invoice is used when available. Repair owners, or a
                                ' save that returned no invoice, fetch it through GetInvoicePrint.
                                If TypeOf CalritroOwner Is Calritro.View.Repair.frmRepairOrder OrElse L_dsInvoice Is Nothing Then
                                    dsPrintInvoice = GetInvoicePrint()
                                Else
                                    dsPrintInvoice = L_dsInvoice
                                End If

                                Dim strCurrencySymbol As String = ""
                                Dim iNoOfInvoice As Integer = 1
                                Dim invoiceCurrencyID As Integer
                                ' A blank copies box falls back to the value of system setting 6.
                                ' The text is converted implicitly to the Integer count.
                                iNoOfInvoice = IIf(txtNoOfInvoice.Text.Trim() = "", cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0).Item("Value").ToString, txtNoOfInvoice.Text)
                                If dsPrintInvoice IsNot Nothing AndAlso dsPrintInvoice.Tables.Count > 0 Then
                                    If dsPrintInvoice.Tables(0).Rows.Count > 0 Then
                                        invoiceCurrencyID = dsPrintInvoice.Tables(0).Rows(0)("CurrencyID")
                                        strCurrencySymbol = dsPrintInvoice.Tables(0).Rows(0)("CurrenySymBol")

                                        ' When the invoice currency differs from the session
                                        ' currency, each amount column is multiplied in place by
                                        ' that row's ExchangeRate. For example, a ProductPrice of
                                        ' 100 at rate 1.2 becomes 120. This changes the dataset
                                        ' that was passed in.
                                        If Not invoiceCurrencyID.Equals(cSession.CurrencyID) Then  'Convert Amount To Invoice Currency
                                            For Each drInvoice As DataRow In dsPrintInvoice.Tables(0).Rows
                                                drInvoice("ProductPrice") = drInvoice("ProductPrice") * drInvoice("ExchangeRate")
                                                drInvoice("LineDiscount") = drInvoice("LineDiscount") * drInvoice("ExchangeRate")
                                                drInvoice("LineTax") = drInvoice("LineTax") * drInvoice("ExchangeRate")
                                                drInvoice("LineAmount") = drInvoice("LineAmount") * drInvoice("ExchangeRate")
                                                drInvoice("PaidAmount") = drInvoice("PaidAmount") * drInvoice("ExchangeRate")
                                                drInvoice("LineRestockingFee") = drInvoice("LineRestockingFee") * drInvoice("ExchangeRate")
                                                drInvoice("CreditLimit") = drInvoice("CreditLimit") * drInvoice("ExchangeRate")
                                            Next
                                        End If
                                    End If
                                End If

                                ' The invoice's own symbol is printed when the currencies differ;
                                ' otherwise the session symbol is used.
                                Dim strPrintedCurrencySymbol As String = ""
                                If Not invoiceCurrencyID.Equals(cSession.CurrencyID) Then   'Base Currency Symbol
                                    strPrintedCurrencySymbol = strCurrencySymbol
                                Else
                                    strPrintedCurrencySymbol = cSession.CurrencySymbol
                                End If
                                Dim dsReportPrint As DataSet = New DataSet
                                ' Both variables point at the same first table. The first merge is
                                ' renamed to tblMain, and the second merge adds another
                                ' tblInvoice, so the report gets tblMain and tblInvoice with the
                                ' same rows. The rename assumes that table is named tblInvoice.
                                dtInvoicePrint = dsPrintInvoice.Tables(0)
                                dtDetail = dsPrintInvoice.Tables(0)

                                dsReportPrint.Merge(dtInvoicePrint)
                                dsReportPrint.Tables("tblInvoice").TableName = "tblMain"
                                dsReportPrint.Merge(dtDetail)

                                Common.PrintCustomizableReport(dsReportPrint, iInvoiceTemplateID, iInvoiceReportTypeID, 1, iNoOfInvoice, False, "", strPrintedCurrencySymbol, False, "", False)

                            End If
                        Else
                            PrintInvoiceDirect(L_dsInvoice)
                        End If
                    Else
                        PrintInvoiceDirect(L_dsInvoice)
                    End If
                End If

                ' The insurance application and the cashback voucher both use the saved sale order
                ' ID, and the cashback voucher prints one copy.
                If chkPrintInsuranceApplication.Checked Then
                    PrintInsuranceApplication(L_intSaleOrderID)
                End If

                If chkPrintCashBackVoucher.Checked Then
                    mCommon.PrintCashBackVoucher(L_intSaleOrderID, True, Nothing, False, 1)
                End If

                If chkPrintConnection.Checked Then
                    ' Returns print the connection application against the original sale order
                    ' with -1 as the count. Sales use the new sale order with the count text from
                    ' txtNoOfConnection.
                    If bSaleReturn Then
                        mCommon.PrintConnectionApplication(L_intOriginalSaleOrderID, 0, True, False, 1, 0, -1)
                    Else
                        mCommon.PrintConnectionApplication(L_intSaleOrderID, 0, True, False, 1, 0, txtNoOfConnection.Text)
                    End If
                End If
                If chkEmailContractAgreement.Checked Then
                    ' The same split applies to emailing: returns send the connection application
                    ' and contract agreement for the original sale order, and sales send them for
                    ' the new one.
                    If bSaleReturn Then
                        mCommon.EmailConnectionApplication(L_intOriginalSaleOrderID, 0, True, False, 1, 0, -1)
                        EmailContractAgreement(L_intOriginalSaleOrderID)
                    Else
                        mCommon.EmailConnectionApplication(L_intSaleOrderID, 0, True, False, 1, 0, txtNoOfConnection.Text)
                        EmailContractAgreement(L_intSaleOrderID)
                    End If
                End If

                If chkPrintEmailInvoice.Checked Then
                    If Not cSession.dsSiteChannels Is Nothing Then
                        ' Uses the same site channel lookup as printing. With no matching row, or
                        ' no site channels loaded, the invoice goes through EmailInvoice.
                        Dim dr() As DataRow = cSession.dsSiteChannels.Tables("tblCustomizableReportSiteChannel").Select("ChannelID = 1 and CustomizableReportTypeID = " & 1)
                        If dr.Length > 0 Then
                            Dim iInvoiceTemplateID As Integer
                            Dim iInvoiceReportTypeID As Integer
                            iInvoiceTemplateID = Integer.Parse((IIf(IsDBNull(dr(0).Item("CustomizableReportTemplateID")), 0, dr(0).Item("CustomizableReportTemplateID"))))
                            iInvoiceReportTypeID = Integer.Parse(IIf(IsDBNull(dr(0).Item("CustomizableReportTypeID")), 0, dr(0).Item("CustomizableReportTypeID")))
                            If iInvoiceTemplateID <> 0 Then

                                Dim dsPrintInvoice As DataSet
                                Dim dtInvoicePrint As DataTable
                                Dim dtDetail As DataTable
                                ' Always fetched through GetInvoicePrint, whatever the save
                                ' returned. InvoiceTypeID 2 is sent through EmailInvoice instead
                                ' of the customizable report.
                                dsPrintInvoice = GetInvoicePrint()
                                Dim invoiceTypeID As Integer = 0
                                If Not dsPrintInvoice Is Nothing AndAlso dsPrintInvoice.Tables(0).Rows.Count > 0 Then
                                    invoiceTypeID = dsPrintInvoice.Tables(0).Rows(0).Item("InvoiceTypeID")
                                End If


                                If invoiceTypeID = 2 Then
                                    EmailInvoice(L_intSaleOrderID)
                                Else
                                    Dim strCurrencySymbol As String = ""
                                    Dim invoiceCurrencyID As Integer
                                    If Not dsPrintInvoice Is Nothing AndAlso dsPrintInvoice.Tables.Count > 0 Then
                                        If dsPrintInvoice.Tables(0).Rows.Count > 0 Then
                                            invoiceCurrencyID = dsPrintInvoice.Tables(0).Rows(0)("CurrencyID")
                                            strCurrencySymbol = dsPrintInvoice.Tables(0).Rows(0)("CurrenySymBol")

                                            If Not invoiceCurrencyID.Equals(cSession.CurrencyID) Then  'Convert Amount To Invoice Currency
                                                For Each drInvoice As DataRow In dsPrintInvoice.Tables(0).Rows
                                                    drInvoice("ProductPrice") = drInvoice("ProductPrice") * drInvoice("ExchangeRate")
                                                    drInvoice("LineDiscount") = drInvoice("LineDiscount") * drInvoice("ExchangeRate")
                                                    drInvoice("LineTax") = drInvoice("LineTax") * drInvoice("ExchangeRate")
                                                    drInvoice("LineAmount") = drInvoice("LineAmount") * drInvoice("ExchangeRate")
                                                    drInvoice("PaidAmount") = drInvoice("PaidAmount") * drInvoice("ExchangeRate")
                                                    drInvoice("LineRestockingFee") = drInvoice("LineRestockingFee") * drInvoice("ExchangeRate")
                                                    drInvoice("CreditLimit") = drInvoice("CreditLimit") * drInvoice("ExchangeRate")
                                                Next
                                            End If
                                        End If
                                    End If

                                    Dim strPrintedCurrencySymbol As String = ""
                                    If Not invoiceCurrencyID.Equals(cSession.CurrencyID) Then   'Base Currency Symbol
                                        strPrintedCurrencySymbol = strCurrencySymbol
                                    Else
                                        strPrintedCurrencySymbol = cSession.CurrencySymbol
                                    End If
                                    Dim dsReportPrint As DataSet = New DataSet
                                    dtInvoicePrint = dsPrintInvoice.Tables(0)
                                    dtDetail = dsPrintInvoice.Tables(0)
                                    dsReportPrint.Merge(dtInvoicePrint)
                                    dsReportPrint.Tables("tblInvoice").TableName = "tblMain"
                                    dsReportPrint.Merge(dtDetail)

                                    Dim strPDFLongReportPath As String = ""

                                    ' The report is produced with its email flag on and
                                    ' strPDFLongReportPath passed in. The path is acted on only
                                    ' when it is non-empty after the call.
                                    Common.PrintCustomizableReport(dsReportPrint, iInvoiceTemplateID, iInvoiceReportTypeID, 1, 1, True, strPDFLongReportPath, strPrintedCurrencySymbol, False, "", False)


                                    If strPDFLongReportPath <> "" Then

                                        'Send reprinted invoice to previous customer
                                        If iPreviousSaleCustomerID > 0 Then

                                            ' The web service client is given the session user
                                            ' name and password before the previous customer's
                                            ' details are fetched, and the reply is used by the
                                            ' cMail branch.
                                            Dim CalritroAuth As New cCalritroAuthentication
                                            CalritroAuth.UserName = cSession.UserName
                                            CalritroAuth.Password = cSession.Password
                                            oWS.cCalritroAuthenticationValue = CalritroAuth
                                            Dim dsCustomerDetail As DataSet = oWS.CustomerListAll(iPreviousSaleCustomerID, cSession.DealerCode)

                                            ' When template 7 exists, a pending email owned by the
                                            ' invoice is queued with "isPDF|1" added to its
                                            ' criteria. Otherwise the customer details are merged
                                            ' with a copy of the invoice data, sent through cMail
                                            ' with the PDF attached, and the PDF file is then
                                            ' deleted.
                                            If mCommon.IsEmailTemplateExists(7, 9, "en", 0) Then
                                                Dim strReceiptCriteria As String = "siteID" & "|" & mCommon.LogedInSiteID & "," & "EmailAddress" & "|" & txtEmail.Text & "," & "isPDF" & "|1"
                                                Dim objPendingEmail As New wsExternalUtilityServiceAPI.PendingEmail
                                                objPendingEmail.EmailTypeID = 7
                                                objPendingEmail.OwnerID = mInvoicePrinting.g_InvoiceID
                                                objPendingEmail.ProccessingStatusID = 1
                                                objPendingEmail.ApplicationID = 9
                                                objPendingEmail.LangCode = "en"
                                                objPendingEmail.Criteria = strReceiptCriteria
                                                Dim objResponse As wsExternalUtilityServiceAPI.BusinessObjectOutOfPendingEmail
                                                objResponse = Calritro.View.Common.Common.oWsExternalUtilityAPI.EmailPendingInsert(objPendingEmail, Calritro.View.Common.mCommon.Auth_wsExternalUtilityServiceAPI)

                                                If objResponse.IsError Then
                                                    mCommon.MsgBox(objResponse.ErrorMessage, MsgBoxStyle.Critical, "calritro connect")
                                                End If
                                            Else
                                                If iPreviousSaleCustomerID > 0 Then

                                                    dsCustomerDetail.Merge(dsPrintInvoice.Copy)

                                                    'Sending Email to Customer
                                                    Dim mMail = New Calritro.View.Common.cMail
                                                    mMail.Send(cMail.enumMailType.StockReleaseNote, dsCustomerDetail, False, strPDFLongReportPath, "", Nothing, "", Nothing, "", False, False, "", False)
                                                    System.IO.File.Delete(strPDFLongReportPath)
                                                End If
                                            End If


                                        End If

                                    End If

                                End If
                            End If
                        Else
                            EmailInvoice(L_intSaleOrderID)
                        End If
                    Else
                        EmailInvoice(L_intSaleOrderID)
                    End If
                End If


            End If
            ' Reached only when the method runs to the end. Each early Exit Sub skips it.
            ClearEmailSettings()

        Catch ex As Exception
            ' The cursor is restored before rethrowing, and the Finally restores it again.
            Me.Cursor = cSession.NormalMousePointer
            Throw ex
        Finally
            ' dsChanges keeps its columns across sales, so the activation-only
            ' ConnectedConnections column is dropped here on every exit, including exceptions and
            ' early returns.
            If dsChanges.Tables.Contains("tblConnection") Then
                If dsChanges.Tables("tblConnection").Columns.Contains("ConnectedConnections") Then
                    dsChanges.Tables("tblConnection").Columns.Remove("ConnectedConnections")
                End If
            End If
            Me.Cursor = cSession.NormalMousePointer
        End Try

    End Sub

End Class
