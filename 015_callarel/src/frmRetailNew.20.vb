' Builds and emails a contract agreement for a saved sale order, and copies the form's current
' state into the sale order row before it is saved. EmailContractAgreement loads the order through
' Common.oWS and reads its customer ID. It then sets session credentials on that same object,
' fetches the customer data and passes it with the agreement attachments to cMail.Send.
' SetSaleOrderData writes into the first row of dtSaleOrder, drawing on combo boxes, total text
' boxes, session values and the rows of dtSaleOrderDetail.
Option Compare Text
Imports System.Data.SqlClient
Imports calritro.cardtransaction
Imports Salestar.Reports
Imports System.Drawing.Printing
Imports Calritro.View.Common
Imports Calritro.View.Common.ws
Imports Calritro.View.Presenter
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Salestar.PDFGenarator


Partial Public Class frmRetailNew
    Inherits frmBase

#Region "Local Variable"
#End Region

#Region "Declaration"
#End Region

#Region "Controls"
#End Region

#Region "Email Contract Agreement"

    ''' <summary>
    ''' Email Contract Agreement manually
    ''' </summary>
    ''' <param name="SaleOrderID"></param>
    Private Sub EmailContractAgreement(ByVal SaleOrderID As Integer)
        Dim ds As DataSet
        Dim iid As Integer
        Dim AttachmentFiles() As String = mCommon.ConnectionAgreementFiles()


        ds = Common.oWS.SaleOrderDataList(SaleOrderID, cSession.DealerCode)
        ' Rows(0) assumes the order query returns at least one row. A null CustomerID leaves iid
        ' at its default of 0, so no mail is sent.
        Dim bOK As Boolean = Not (System.DBNull.Value.Equals(ds.Tables("tblSaleOrder").Rows(0).Item("CustomerID")))
        If bOK Then
            iid = ds.Tables("tblSaleOrder").Rows(0).Item("CustomerID")
        End If
        If iid > 0 Then

            Dim oAuthentication As New Calritro.View.Common.ws.cSalestarAuthentication()
            oAuthentication.UserName = cSession.UserName
            oAuthentication.Password = cSession.Password
            ' The credentials are set on the shared Common.oWS object, so they must be in place
            ' before CustomerListAll is called.
            Common.oWS.cSalestarAuthenticationValue = oAuthentication

            Dim dts As DataSet = Common.oWS.CustomerListAll(iid, cSession.DealerCode)
            Dim ocMail As New Calritro.View.Common.cMail()
            ' The recipient is whatever is typed in txtEmail, and the attachment list from
            ' ConnectionAgreementFiles is passed through unchanged.
            ocMail.Send(cMail.enumMailType.ContractAgreement, dts, False, "", txtEmail.Text, AttachmentFiles, "", Nothing, "", True, False, "", False)
        End If
    End Sub

#End Region

#Region "Set Sale Order Object (for saving)"
    ''' <summary>
    ''' Fill the sale order row before it is saved
    ''' </summary>
    ''' <param name="bLayaway"></param>
    ''' <remarks></remarks>
    Private Sub SetSaleOrderData(Optional ByVal bLayaway As Boolean = False)
        Dim rowOfSaleOrder As DataRow
        Dim SaleOrderAmountDiscount As Double
        Try
            ' Nothing is written unless an order ID exists, and only the first row of dtSaleOrder
            ' is filled.
            If iSaleOrderID > 0 Then

                rowOfSaleOrder = dtSaleOrder.Rows(0)

                If drSaleCustomer Is Nothing Then
                    rowOfSaleOrder.Item("CustomerID") = DBNull.Value
                Else
                    rowOfSaleOrder.Item("CustomerID") = drSaleCustomer.Item("CustomerID")
                    ' Address IDs are written only when a customer is set. Clearing the customer
                    ' leaves any stored address IDs as they were.
                    rowOfSaleOrder.Item("InvoiceAddressID") = IIf(cmbInvoiceAddress.SelectedValue Is Nothing, DBNull.Value, cmbInvoiceAddress.SelectedValue)
                    rowOfSaleOrder.Item("DeliveryAddressID") = IIf(cmbDeliveryAddress.SelectedValue Is Nothing, DBNull.Value, cmbDeliveryAddress.SelectedValue)
                End If

                If mbVirtualSite Then
                    rowOfSaleOrder.Item("DeliveryMethodID") = cmbDeliveryMethod.SelectedValue
                    rowOfSaleOrder.Item("FulfillmentSupplierID") = GetTPointSuppierID()
                End If

                ' ShiftID is only ever raised, never lowered, and a null counts as 0. With ShiftID
                ' 3 and _SiteShiftID 5 it becomes 5; with ShiftID 7 it stays 7.
                If cSession.bSingleShiftForSite AndAlso CInt(IIf(IsDBNull(rowOfSaleOrder.Item("ShiftID")), 0, rowOfSaleOrder.Item("ShiftID"))) < _SiteShiftID Then
                    rowOfSaleOrder.Item("ShiftID") = _SiteShiftID
                End If

                rowOfSaleOrder.Item("ChannelID") = 1
                rowOfSaleOrder.Item("CurrencyID") = 1
                rowOfSaleOrder.Item("SaleDate") = SaleOrderDate

                ' The text box strings are stored as they are, and the DataColumn types decide how
                ' they convert.
                rowOfSaleOrder.Item("TotalDiscount") = txtMainDiscount.Text
                rowOfSaleOrder.Item("TotalTax") = txtMainVAT.Text
                rowOfSaleOrder.Item("TotalAmount") = txtMainTotal.Text

                ' A sale person ID of 0 means none was chosen, so the logged-in employee is
                ' recorded instead.
                If iSalePersonID = 0 Then
                    rowOfSaleOrder.Item("EmployeeID") = cSession.LogedInEmployeeID
                Else
                    rowOfSaleOrder.Item("EmployeeID") = iSalePersonID
                End If

                ' Layaway orders get status 1 and ordinary sales get status 7.
                If bLayaway Then
                    rowOfSaleOrder.Item("SaleOrderStatusID") = 1
                    rowOfSaleOrder.Item("bLayaway") = 1
                Else
                    rowOfSaleOrder.Item("SaleOrderStatusID") = 7
                    rowOfSaleOrder.Item("bLayaway") = 0
                End If

                rowOfSaleOrder.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                If cboCampaignCode.Items.Count > 0 Then
                    ' Only a positive selection is stored; anything else becomes DBNull.
                    rowOfSaleOrder.Item("CampaignCodeID") = IIf(cboCampaignCode.SelectedValue > 0, cboCampaignCode.SelectedValue, DBNull.Value)
                Else
                    rowOfSaleOrder.Item("CampaignCodeID") = DBNull.Value
                End If

                ' This runs after the virtual-site block, so it overwrites DeliveryMethodID there
                ' too, turning 0 into DBNull.
                rowOfSaleOrder.Item("DeliveryMethodID") = IIf(cmbDeliveryMethod.SelectedValue = 0, DBNull.Value, cmbDeliveryMethod.SelectedValue)

                ' bWithoutVat is set to True only when a customer ID is present and
                ' bMarkAsVatExempt is set. It is never reset to False here.
                If Not (iCustomerID = 0 OrElse Not bMarkAsVatExempt) Then
                    rowOfSaleOrder.Item("bWithoutVat") = True
                End If

                If Not iFullfilmentSiteID = 0 Then
                    rowOfSaleOrder.Item("FulfillmentSiteID") = iFullfilmentSiteID
                End If

                'Add the amount total discount
                If dtSaleOrderDetail.Rows.Count > 0 Then
                    SaleOrderAmountDiscount = 0
                    ' CurrentRows skips deleted detail rows, so removed lines do not count toward
                    ' the promotion total.
                    Dim rowsOrderDetail As DataRow() = dtSaleOrderDetail.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                    Dim r As Integer
                    For r = 0 To rowsOrderDetail.Length - 1
                        Dim rowOrderDetail As DataRow = rowsOrderDetail(r)
                        ' Each line adds its promotion discount times its quantity, with nulls
                        ' read as 0. For example, a discount of 2.5 with a quantity of 4 adds 10.
                        SaleOrderAmountDiscount += IIf(IsDBNull(rowOrderDetail.Item("PromotionDiscount")), 0, rowOrderDetail.Item("PromotionDiscount")) _
                                            * IIf(IsDBNull(rowOrderDetail.Item("Quantity")), 0, rowOrderDetail.Item("Quantity"))
                    Next
                    rowOfSaleOrder.Item("TotalPromotionDiscount") = SaleOrderAmountDiscount
                Else
                    rowOfSaleOrder.Item("TotalPromotionDiscount") = 0
                End If

            End If
        Catch ex As Exception
            ' Any failure goes back to the caller, and the row may already be partly filled.
            Throw ex
        End Try

    End Sub
#End Region

End Class
