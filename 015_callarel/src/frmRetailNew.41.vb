' Lowers the quantity of sale order lines on the retail form and recomputes line and sale totals,
' binds the invoice and delivery address combo boxes, shows a per-line edit total, and accepts
' price edits. OnDecreaseQty reads the current row of dvSOD through the form's CurrencyManager and
' finds the matching rows in dtSaleOrderDetail and dtProduct. It then removes the line or changes
' it in place, and finishes with CalculateTotal, CalculateGP and InitializeAverageCost.
' ApplyPriceChanges leaves iQty and bPriceChanged set for the code that runs after it. Option
' Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.BL
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports Calritro.PDFGenarator
Imports Calritro.DAL.ConnectionFactory
Imports Bartender
Imports CrystalDecisions.Shared
Imports System.Web
Imports Spire.Pdf
Imports System.Threading.Thread
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.Components

Partial Public Class frmRetailNew
    Inherits frmBase

#Region " Member "

    'Flag to decide if we allow phone card products on this screen
#End Region

    Private Sub OnDecreaseQty(ByVal newQty As Integer)
        Try
            ' With an empty view there is no current row to read, so nothing is changed.
            If dvSOD.Count = 0 Then
                Return
            End If

            Dim objCurr As CurrencyManager = DirectCast(Me.BindingContext.Item(dvSOD), CurrencyManager)
            Dim intProductId As Integer = CInt(DirectCast(objCurr.Current, DataRowView)("ProductID"))
            Dim intSODId As Integer = CInt(DirectCast(objCurr.Current, DataRowView)("SaleOrderDetailID"))
            Dim bIsBuyback As Boolean

            If IsDBNull(DirectCast(objCurr.Current, DataRowView)("bBuyback")) Then
                bIsBuyback = False
            Else
                bIsBuyback = CBool(DirectCast(objCurr.Current, DataRowView)("bBuyback"))
            End If

            Dim iSaleOrderDetailID As Integer = CInt(DirectCast(objCurr.Current, DataRowView)("SaleOrderDetailID"))
            Dim dr() As DataRow = Me.dtSaleOrderDetail.Select("SaleOrderDetailID=" & iSaleOrderDetailID)
            Dim drProduct() As DataRow = Me.dtProduct.Select("ProductID=" & intProductId)
            ' The product is expected to exist in dtProduct, because the first match is read
            ' without a length check.
            Dim iProducttypeId As Integer = CInt(drProduct(0)("ProductTypeID"))
            If dr.Length > 0 Then
                ' On buyback lines the decrease is added to Quantity, and on other lines it is
                ' subtracted. Quantity 3 with newQty 3, or buyback Quantity -1 with newQty 1,
                ' gives 0, so the line is removed and nothing else runs.
                If IIf(CBool(IIf(IsDBNull(dr(0)("bBuyback")), False, dr(0)("bBuyback"))), dr(0)("Quantity") + newQty, dr(0)("Quantity") - newQty) = 0 Then
                    RemoveSaleOrderDetail(False)
                    Exit Sub
                End If
                ' A VoucherMe product of type 20 first has its empty trackable items removed. It
                ' then always subtracts the decrease and returns early, skipping the trackable
                ' prompt and the kit fund reallocation.
                If IsVoucherMeAllowed AndAlso iProducttypeId = 20 Then
                    RemoveEmptySaleOrderTrackableItemVoucherMe(intSODId)
                    Dim i As Integer = CInt(DirectCast(objCurr.Current, DataRowView)("saleorderdetailid"))
                    Dim dtr = dtSaleOrderDetail.Select("ProductID=" & intProductId & " and bBuyback  = " & bIsBuyback & " and saleorderdetailid=" & i)
                    'Added an extra condition bBuyback in the select stmt 
                    'so that the bBuyback = 0 record is selected for the later edits, example: For making the dr(0)("Quantity") to 4 instead of 1
                    dtr(0)("Quantity") -= newQty
                    ' Each price part is rounded to cents before tax is added and the sum is
                    ' multiplied by Quantity. For example, (10.01 - 1.00 - 0 + 2.00) * 2 = 22.02.
                    dtr(0)("Total") = (Math.Round(dtr(0)("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(dtr(0)("DiscountAmount"), 2, MidpointRounding.AwayFromZero) - Math.Round(dtr(0)("RestockingFee"), 2, MidpointRounding.AwayFromZero) + dtr(0)("TotalTax")) * dtr(0)("Quantity")
                    txtEditTotal.Text = Format(dtr(0)("Total"), "#0.00")
                    CalculateTotal()
                    CalculateGP()
                    InitializeAverageCost()
                    Me.dgvProducts.Refresh()
                    Exit Sub
                End If
                'check if the product is trackable and prompt to replace it if needed
                If CBool(dr(0)("IsTrackable")) Then
                    Dim originalProduct As String = dr(0)("ProductCode") & " - " & dr(0)("ProductName")
                    Dim classId As Integer = CInt(Me.dtProduct.Select("ProductID=" & intProductId)(0)("ProductClassID"))
                    If IsVoucherMeAllowed AndAlso iProducttypeId = 20 Then

                    ElseIf Not RemoveTrackableItemScreen(intProductId, classId, originalProduct, Me.dtSaleOrderItem, CBool(dr(0)("bBuyback"))) Then
                        Exit Sub
                    End If
                End If

                ' Only rows still attached to the table are edited, so a row removed during the
                ' trackable screen is left alone.
                If (Not (dr(0) Is Nothing) AndAlso Not (dr(0).RowState = DataRowState.Deleted OrElse dr(0).RowState = DataRowState.Detached)) Then

                    If CBool(IIf(IsDBNull(dr(0)("bBuyback")), False, dr(0)("bBuyback"))) Then
                        dr(0)("Quantity") += newQty
                    Else
                        dr(0)("Quantity") -= newQty
                    End If

                    dr(0)("Total") = (Math.Round(dr(0)("SellingPrice"), 2, MidpointRounding.AwayFromZero) - Math.Round(dr(0)("DiscountAmount"), 2, MidpointRounding.AwayFromZero) - Math.Round(dr(0)("RestockingFee"), 2, MidpointRounding.AwayFromZero) + dr(0)("TotalTax")) * dr(0)("Quantity")
                    txtEditTotal.Text = Format(dr(0)("Total"), "#0.00")
                End If

                ' Any kit fund discount is spread over the lines again after the quantity change
                ' and before the sale totals are recomputed.
                If Not dDecKitFundDiscountAmount = 0 Then
                    AllocateLineDiscountFromTotalKitFund(dDecKitFundDiscountAmount, False)
                End If

                CalculateTotal()
                CalculateGP()
                InitializeAverageCost()
                Me.dgvProducts.Refresh()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' DataSource is set before the member names. A nonzero InvoiceAddressID on drSaleCustomer
    ''' shows FullAddress, and a null or zero value shows LineAddress. drSaleCustomer must already
    ''' be loaded.
    ''' </summary>
    Private Sub SetInvoiceAddressList(ByVal dtblInvoice As DataTable)
        Try
            With cmbInvoiceAddress
                .DataSource = dtblInvoice
                If Not IsDBNull(drSaleCustomer("InvoiceAddressID")) Then
                    If drSaleCustomer("InvoiceAddressID") <> 0 Then
                        .DisplayMember = "FullAddress"
                    Else
                        .DisplayMember = "LineAddress"
                    End If
                Else
                    .DisplayMember = "LineAddress"
                End If

                .ValueMember = "AddressID"
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same rule as the invoice list, keyed on DeliveryAddressID.
    ''' </summary>
    Private Sub SetDeliveryAddressList(ByVal dtblDelivery As DataTable)
        Try
            With cmbDeliveryAddress
                .DataSource = dtblDelivery
                If Not IsDBNull(drSaleCustomer("DeliveryAddressID")) Then
                    If drSaleCustomer("DeliveryAddressID") <> 0 Then
                        .DisplayMember = "FullAddress"
                    Else
                        .DisplayMember = "LineAddress"
                    End If
                Else
                    .DisplayMember = "LineAddress"
                End If

                .ValueMember = "AddressID"
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The unit amount is rounded to cents first, then multiplied by iQty and mdExchangeRate and
    ''' rounded again. For example, (12.50 - 1.00 - 0.50 - 0) * 3 * 1 = 33.00. The VAT-inclusive
    ''' fields are used when chkVat is checked.
    ''' </summary>
    Private Sub CalculateEditTotal()
        If chkVat.Checked Then
            txtEditTotal.Text = Format(Math.Round(Math.Round(dPriceWithVAT - dDiscountWithVAT - dLineKitfundDiscountWithVAT - dRestockingFee, 2, MidpointRounding.AwayFromZero) * iQty * mdExchangeRate, 2, MidpointRounding.AwayFromZero), "#0.00")
        Else
            txtEditTotal.Text = Format(Math.Round(Math.Round(dPrice - dDiscount - dLineKitfundDiscount - dRestockingFee, 2, MidpointRounding.AwayFromZero) * iQty * mdExchangeRate, 2, MidpointRounding.AwayFromZero), "#0.00")
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the edits are accepted. In special mode it returns False unless the price
    ''' differs from mdIniPrice and the user answers Yes. Any conversion error is shown in a message
    ''' box and returns False.
    ''' </summary>
    Private Function ApplyPriceChanges() As Boolean
        Try
            If bSpecialMode Then
                If Convert.ToDouble(mdIniPrice) <> txtEditPrice.Text Then
                    If MessageBox.Show("Do you want to update the sale price?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        Return False
                    End If
                Else
                    Return False
                End If
            End If

            ' TryParse sets iQty to 0 when the text is not an integer, and no error is raised.
            Int32.TryParse(txtEditQty.Text.Trim, iQty)
            ' The price text is converted to Double for the comparison, so "10.0" against 10
            ' counts as unchanged and UpdatePriceSetup is not called.
            If Convert.ToDouble(mdIniPrice) <> txtEditPrice.Text Then
                bPriceChanged = True
                UpdatePriceSetup()
            Else
                bPriceChanged = False
            End If

            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

End Class
