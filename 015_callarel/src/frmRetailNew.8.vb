' Shows an existing or layaway sale on the retail form from the first row of dtSaleOrder. It sets
' the completion flag, fulfillment site, reference, title, salesperson and date, and the supplier
' response status for virtual sites. It then fetches the customer through the web service and
' hands the result to SetCustomer, zeroes the totals, and runs the summary, footer, product,
' address and layaway reset routines. After that it locks the print options and picks the
' fulfillment site and campaign. Campaign selection and LoadNotes still run when dtSaleOrder is
' empty, and Option Compare Text makes string tests such as the status check ignore case.
Option Compare Text
Imports System.Drawing.Printing
Imports Calritro.View.Common
Imports Calritro.View.Common.CalritroSession
Imports System.Windows.Forms.CheckState
Imports Calritro.Reports.Forms
Imports Calritro.View.DraroVio.Common
Imports System.Web.Mail
Imports Word = Microsoft.Office.Interop.Word
Imports Calritro.View.Common.ws
Imports Calritro.View.Utility
Imports calritro.cardtransaction
Partial Public Class frmRetailNew
    Inherits callarel.frmBase

#If False Then ' repeat of a member built from its fuller copy in another piece
    ''' <summary>
    ''' Inside #If False, so these declarations are not compiled and add no members to the class.
    ''' </summary>
    Public Property FulfillmentSiteID() As Integer


    Public Property SaleOrderDate() As Date
#End If

    Private Sub DisplaySale()
        Try
            Dim drSale As DataRow
            If dtSaleOrder.Rows.Count > 0 Then
                drSale = dtSaleOrder.Rows(0)

                ' AndAlso stops a null status from reaching the comparison, so a null status
                ' counts as not completed, and only IDs 3 and 7 set the flag.
                If (Not IsDBNull(drSale("SaleOrderStatusID"))) AndAlso (drSale("SaleOrderStatusID") = 3 Or drSale("SaleOrderStatusID") = 7) Then
                    bIsCompletedSale = True
                Else
                    bIsCompletedSale = False
                End If

                ' A null site becomes 0, which the site checks further down treat as no separate
                ' fulfillment site.
                iFullfilmentSiteID = IIf(IsDBNull(drSale("FulfillmentSiteID")), 0, drSale("FulfillmentSiteID"))

                txtSORef.Text = drSale("SaleOrderRef")

                SetFormTitle(drSale("SaleOrderStatusName").ToString)
                txtCustomerRef.Text = String.Empty
                txtInvoiceAddress.Text = ""
                txtDeliveryAddress.Text = ""
                ' This block and the next cannot both run: display mode fills date and
                ' salesperson, and layaway outside display mode also keeps the salesperson's
                ' EmployeeID.
                If mbDisplaySaleOrder Then
                    SaleOrderDate = drSale("SaleDate")
                    ' Appending "" turns a DBNull salesperson into an empty string instead of
                    ' failing the assignment.
                    lblSalesPerson.Text = drSale("SalePerson") & ""
                End If
                If mbDisplaySaleOrder = False And mbLayawaySaleOrder = True Then
                    SaleOrderDate = drSale("SaleDate")
                    lblSalesPerson.Text = drSale("SalePerson") & ""
                    iSalePersonID = drSale("EmployeeID")
                End If

                If mbVirtualSite Then
                    mSupResComments = drSale("SupplierRespondComments") & ""
                    ' A null response status becomes 0, which shows "Not sent"; codes outside the
                    ' listed ones leave the label text unchanged.
                    mbsupplierrespondstatus = IIf(IsDBNull(drSale("SupplierRespondStatusID")), 0, drSale("SupplierRespondStatusID"))

                    Dim status = IIf(IsDBNull(drSale("SupplierRespondStatusID")), 0, drSale("SupplierRespondStatusID"))
                    If status = 0 Then
                        lblSupplierRepondStatus.Text = "Not sent"
                    ElseIf status = 1 Then
                        lblSupplierRepondStatus.Text = "Confirmed and allocated"
                    ElseIf status = 2 Then
                        lblSupplierRepondStatus.Text = "Confirmed and backorder"
                    ElseIf status = 3 Then
                        lblSupplierRepondStatus.Text = "Confirmed and credit stop"
                    ElseIf status = 4 Then
                        lblSupplierRepondStatus.Text = "Confirmed and credit stop and backorder"
                    ElseIf status = 5 Then
                        lblSupplierRepondStatus.Text = "Rejected"
                    ElseIf status = 6 Then
                        lblSupplierRepondStatus.Text = "Not responed"
                    ElseIf status = 10 Then
                        lblSupplierRepondStatus.Text = "Despatched from supplier"
                    End If

                    ' A null delivery method selects value 0 in the combo.
                    If Not IsDBNull(drSale("DeliveryMethodID")) Then
                        cmbDeliveryMethod.SelectedValue = drSale("DeliveryMethodID")
                    Else
                        cmbDeliveryMethod.SelectedValue = 0
                    End If
                End If

                If Not IsDBNull(drSale("CustomerID")) Then
                    ' Session credentials are set on the shared web service object before the
                    ' customer lookup, because the call carries them.
                    Dim WSAuth As New ws.cCalritroAuthentication
                    Dim dtCustomerSearch As DataTable
                    WSAuth.UserName = cSession.UserName
                    WSAuth.Password = cSession.Password
                    Common.oWS.cCalritroAuthenticationValue = WSAuth
                    dtCustomerSearch = Common.oWS.CustomerListForSaleWithAddressList(drSale("CustomerID"), False, cSession.DealerCode).Tables("tblCustomerSearch")
                    ' Only the first matching row is used; with no match SetCustomer is not
                    ' called, so the address boxes cleared above stay empty.
                    If (Not dtCustomerSearch Is Nothing) AndAlso (dtCustomerSearch.Rows.Count > 0) Then
                        drSaleCustomer = dtCustomerSearch.Rows(0)
                        SetCustomer()
                    End If
                End If
                If mbDisplaySaleOrder Then
                    txtEmail.Text = IIf(IsDBNull(drSale("CustomerEmailAddress")), "", drSale("CustomerEmailAddress"))
                End If

                ' Totals are zeroed before the reset routines run, so nothing from a previous sale
                ' stays on screen.
                txtMainTotal.Text = 0.0
                strSubTotal = "0.0"
                txtMainDiscount.Text = 0.0
                txtMainVAT.Text = 0.0
                lblGP.Text = "0"

                ResetSummaryInformation()
                ResetFotter()
                ResetEditProductAll()

                ' ResetAddress runs only when there is no customer, so addresses filled by
                ' SetCustomer are kept.
                If IsDBNull(drSale("CustomerID")) Then
                    ResetAddress()
                End If
                ResetLayaway()
                dAccountBalance = 0

                If mbDisplaySaleOrder = True And strSOStatus <> "Cancelled" Then
                End If
                ' An existing order is read-only for printing, so each print checkbox is disabled.
                If mbDisplaySaleOrder Then
                    chkPrintCashBackVoucher.Enabled = False
                    chkPrintInsuranceApplication.Enabled = False
                    chkPrintInvoice.Enabled = False
                    chkPrintReceipt.Enabled = False
                    chkPrintConnection.Enabled = False
                    chkPrintEmailInvoice.Enabled = False

                    pnlETopupVoucher.Visible = False
                    chkETopupVoucher.Checked = False

                    ' Voucher lines are those with ProductTypeID 20; when vouchers are allowed and
                    ' this is not a return, voucher printing is forced on and the user cannot
                    ' untick it.
                    Dim rowVoucher As DataRow() = dtSaleOrderDetail.Select("ProductTypeID=20")


                    If (IsVoucherMeAllowed AndAlso rowVoucher.Length > 0 AndAlso bSaleReturn = False) Then
                        chkboxVoucherPrint.Enabled = False
                        chkboxVoucherPrint.Visible = True
                        chkboxVoucherPrint.Checked = True
                        PnlVoucherPrint.Visible = True
                    End If
                End If
                ' A site other than the logged-in one is selected and its data loaded; the same
                ' site is only selected; 0 does neither.
                If iFullfilmentSiteID <> 0 And iFullfilmentSiteID <> cSession.LogedInSiteID Then
                    cboFulfillmentSite.SelectedValue = iFullfilmentSiteID
                    GetSiteDataForFulfillmentSite()
                End If
                If iFullfilmentSiteID > 0 And iFullfilmentSiteID = cSession.LogedInSiteID Then
                    cboFulfillmentSite.SelectedValue = iFullfilmentSiteID
                End If


                If bAllowRetailKitFundSystemSetting AndAlso bAllowToAddKitFundkDiscount Then
                    ' The redemption discount is rounded to 2 places away from zero and formatted,
                    ' so a null becomes "0.00" and 10 becomes "10.00"; the same text is assigned
                    ' to the numeric field.
                    txtKitfundAmount.Text = Microsoft.VisualBasic.Format(Math.Round(IIf(IsDBNull(drSale("TotalCashBackRedemptionDiscount")), 0, drSale("TotalCashBackRedemptionDiscount")), 2, MidpointRounding.AwayFromZero), "#0.00")
                    dDecKitFundDiscountAmount = Microsoft.VisualBasic.Format(Math.Round(IIf(IsDBNull(drSale("TotalCashBackRedemptionDiscount")), 0, drSale("TotalCashBackRedemptionDiscount")), 2, MidpointRounding.AwayFromZero), "#0.00")
                End If
            End If

            ' This part runs even when dtSaleOrder had no rows, which is why drSale is checked for
            ' Nothing below.
            If cboCampaignCode.Visible Then
                Dim drsCampaignList As DataRow()
                ' A preset campaign ID is selected only if it exists in ds.Tables(0).
                If iCampaignID > 0 Then
                    drsCampaignList = ds.Tables(0).Select("CampaignCodeID =" & iCampaignID)
                    If Not drsCampaignList Is Nothing AndAlso drsCampaignList.Length > 0 Then
                        cboCampaignCode.SelectedValue = iCampaignID
                    End If
                Else
                    ' Without a preset ID, the combo is rebound to the active campaigns and its
                    ' first item is selected as a default.
                    If Not cboCampaignCode.DataSource Is Nothing AndAlso TypeOf cboCampaignCode.DataSource Is DataTable Then
                        If (Not dtActiveCampaigns Is Nothing AndAlso dtActiveCampaigns.Rows.Count > 0) Then
                            cboCampaignCode.DataSource = dtActiveCampaigns
                            If cboCampaignCode.Items.Count > 0 Then
                                cboCampaignCode.SelectedIndex = 0
                            End If
                        End If
                    End If
                    ' AndAlso keeps the IIf from reading a column when no sale row was loaded.
                    If Not drSale Is Nothing AndAlso IIf(IsDBNull(drSale("CampaignCodeID")), 0, drSale("CampaignCodeID")) > 0 Then
                        If Not cboCampaignCode.DataSource Is Nothing AndAlso TypeOf cboCampaignCode.DataSource Is DataTable Then
                            Dim drsActiveCampaignList As DataRow() = DirectCast(cboCampaignCode.DataSource, DataTable).Select("CampaignCodeID =" & drSale("CampaignCodeID"), Nothing, DataViewRowState.CurrentRows)
                            If drsActiveCampaignList.Length <= 0 Then
                                'the sale's campaign is no longer active, so add it from the full campaign list
                                If (Not dtAllCampaigns Is Nothing AndAlso dtAllCampaigns.Rows.Count > 0) Then
                                    ' The sale's campaign is copied from the full list into the
                                    ' combo's table so that it can still be selected; ItemArray
                                    ' copying needs both tables to have the same column layout.
                                    Dim drAllCampaign As DataRow() = dtAllCampaigns.Select("CampaignCodeID =" & drSale("CampaignCodeID"), Nothing, DataViewRowState.CurrentRows)
                                    If drAllCampaign.Length > 0 Then
                                        Dim drNew As DataRow
                                        drNew = DirectCast(cboCampaignCode.DataSource, DataTable).NewRow
                                        drNew.ItemArray = drAllCampaign(0).ItemArray
                                        DirectCast(cboCampaignCode.DataSource, DataTable).Rows.Add(drNew)
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' A null campaign selects value 0, replacing the default chosen above.
                    If Not drSale Is Nothing Then cboCampaignCode.SelectedValue = IIf(IsDBNull(drSale("CampaignCodeID")), 0, drSale("CampaignCodeID"))
                End If
            End If

            ' Notes load after everything else in the sale has been set.
            LoadNotes()

        Catch ex As Exception
            ' Any failure goes to the caller, and LoadNotes is skipped.
            Throw ex
        End Try
    End Sub

End Class
