' Loads a saved fulfilment order into this form and lets the user step through its sale orders.
' FillOldOrder copies the order row into mFulFilOrders, sets the header controls and button states
' from the completion flag, looks up the dealer, and merges the order's sale orders into mds. It
' then rebuilds mdtInvoiceDtl and mdtInvoiceHD, pricing each line by the channel's tax rule, and
' shows the order total and gross profit. GetNextSaleOrderID depends on mds and the header grid
' that this load fills. IsOrderCompeted reports the mIscompleted flag set during the load.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.ws

Partial Public Class frmFulfilmentSales
    Inherits callarel.frmBase

    Protected Friend WithEvents dtpImportDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnDealer As System.Windows.Forms.Button
    Friend WithEvents btnFile As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents btnComplet As System.Windows.Forms.Button
    Friend WithEvents btnPayment As System.Windows.Forms.Button
    Friend WithEvents cmbInvoiceAddress As System.Windows.Forms.ComboBox
    Friend WithEvents txtInvoiceAddress As System.Windows.Forms.TextBox
    Friend WithEvents dgvHeader As System.Windows.Forms.DataGridView
    Friend WithEvents btnEditItem As System.Windows.Forms.Button
    Friend WithEvents txtHdTotal As callarel.CurrencyTextBox
    Friend WithEvents lblFlag As System.Windows.Forms.Label
    Friend WithEvents txtFilePath As System.Windows.Forms.TextBox
    Friend WithEvents lblGP As System.Windows.Forms.Label
    Friend WithEvents tstSalePerson As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblCustomerSaleOrderRef As System.Windows.Forms.TextBox
    Friend WithEvents btnSaleOrder As System.Windows.Forms.Button

    Protected Friend mdrSaleDealer As DataRow
#Region " Properties "
    Private mdtInvoiceDtl As New DataTable, mdtInvoiceHD As New DataTable
    Private IsDataBind As Boolean
    Private iSalePersonID As Integer
    Private mdsProductDetails As DataSet
    Private miPriceType As Integer
    ''' <summary>
    ''' Moves the header grid's current cell by Index rows (negative moves up) and returns the
    ''' SaleOrderID whose SaleOrderRef matches the grid row, using the first match in tblsaleOrder.
    ''' With no rows it exits at once and returns 0. Any exception, such as no selected row, shows a
    ''' message box and also returns 0. Example with 5 rows and the current row at 2: Index -1 moves
    ''' to row 1 and returns row 1's ID.
    ''' </summary>
    Public ReadOnly Property GetNextSaleOrderID(ByVal Index As Integer) As Integer
        Get
            Try
                ' Exit Property leaves the result at its Integer default of 0.
                If dgvHeader.RowCount = 0 Then Exit Property

                Dim dgvrHeader As DataGridViewRow
                Dim strSaleOrderRef As String = ""
                Dim iCurrentRow, iCurrentColumn As Integer
                dgvrHeader = dgvHeader.SelectedRows(0)
                strSaleOrderRef = dgvrHeader.Cells("SalesOrderReferance").Value
                Dim drtemp() As DataRow
                Dim CurrentSaleOrderID As Integer
                If (Not mds Is Nothing) And (mds.Tables.Count > 0) Then
                    drtemp = mds.Tables("tblsaleOrder").Select("SaleOrderRef= '" & strSaleOrderRef & "'")
                    If drtemp.Length > 0 Then
                        CurrentSaleOrderID = drtemp(0)("SaleOrderID")
                    End If
                End If

                ' The current column is kept so the move changes only the row.
                iCurrentRow = dgvHeader.CurrentCell.RowIndex
                iCurrentColumn = dgvHeader.CurrentCell.ColumnIndex
                If iCurrentRow + Index < 0 Then
                    Dim iPreviousRowIndex As Integer
                    ' The previous branch moves the current cell to row 0, because the
                    ' unassigned index is 0; the next branch keeps the current row. Both return
                    ' the ID of the row selected before the move.
                    dgvHeader.CurrentCell = dgvHeader.Rows(iPreviousRowIndex).Cells(iCurrentColumn)
                    Return CurrentSaleOrderID
                ElseIf iCurrentRow + Index > dgvHeader.RowCount - 1 Then
                    Dim iNextRowIndex As Integer = iCurrentRow
                    dgvHeader.CurrentCell = dgvHeader.Rows(iNextRowIndex).Cells(iCurrentColumn)
                    Return CurrentSaleOrderID
                Else
                    dgvHeader.CurrentCell = dgvHeader.Rows((iCurrentRow + Index)).Cells(iCurrentColumn)
                    ' The reference is read again from the row selected after the move, so the ID
                    ' belongs to the new row.
                    dgvrHeader = dgvHeader.SelectedRows(0)
                    strSaleOrderRef = dgvrHeader.Cells("SalesOrderReferance").Value
                    If (Not mds Is Nothing) And (mds.Tables.Count > 0) Then
                        drtemp = mds.Tables("tblsaleOrder").Select("SaleOrderRef= '" & strSaleOrderRef & "'")
                        If drtemp.Length > 0 Then
                            CurrentSaleOrderID = drtemp(0)("SaleOrderID")
                            Return CurrentSaleOrderID
                        End If
                    End If
                End If


            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            End Try
        End Get

    End Property
    ''' <summary>
    ''' Given a row with CustomerID, fetches that customer through the web service with the session
    ''' credentials and makes the first returned row the SaleDealer. A CustomerID of zero or less,
    ''' or an empty result, leaves SaleDealer as it was.
    ''' </summary>
    Public WriteOnly Property PaymentsCustomer() As DataRow
        Set(ByVal dr As DataRow)
            Dim CustomerID As Integer = dr("CustomerID")
            If CustomerID > 0 Then
                Dim oAuth As New cCalritroAuthentication
                oAuth.UserName = cSession.UserName : oAuth.Password = cSession.Password
                oWS.cCalritroAuthenticationValue = oAuth
                Dim ds As DataSet = oWS.CustomerList(CustomerID, cSession.DealerCode)
                If Not ds.Tables(0) Is Nothing Then
                    If ds.Tables(0).Rows.Count > 0 Then
                        SaleDealer = ds.Tables(0).Rows(0)
                    End If
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Holds the payment rows exactly as assigned through Payments; nothing in this class changes
    ''' them.
    ''' </summary>
    Protected Friend drPayments() As DataRow
    Public Property Payments() As DataRow()
        Get
            Return drPayments
        End Get
        Set(ByVal value As DataRow())
            drPayments = value
        End Set
    End Property
    Public ReadOnly Property IsOrderCompeted() As Boolean
        Get
            Return mIscompleted
        End Get
    End Property
#End Region
    ''' <summary>
    ''' Receives the sale order and detail tables merged in by FillOldOrder, and is read by
    ''' GetNextSaleOrderID.
    ''' </summary>
    Private mds As DataSet
    ''' <summary>
    ''' FillOldOrder imports the order row here and reads only row 0, so the table must be empty
    ''' before the load.
    ''' </summary>
    Private mFulFilOrders As DataTable
    Private IsEdit As Boolean
    Dim Athorizid As String
    Dim AthorizedDate
    Private miFulFilmentId As Integer
    ''' <summary>
    ''' When set, FillOldOrder skips SelectDetails after binding.
    ''' </summary>
    Private mExtanalCall As Boolean
    Private mIscompleted As Boolean
    ''' <summary>
    ''' When false, FillOldOrder disables the import date picker; when true, it leaves the picker's
    ''' state unchanged.
    ''' </summary>
    Private bEditSaleDate As Boolean
    ''' <summary>
    ''' Taken from the channel row; 1 and 2 choose how VAT and line totals are worked out.
    ''' </summary>
    Private TaxRuleID As Integer


    ''' <summary>
    ''' Returns True only after the employee lookup succeeds inside the sale order loop. An early
    ''' Exit Function in the detail loop, or a load with no sale order rows, therefore returns
    ''' False. SOAP failures return False after a message. Other errors reach the outer Catch, which
    ''' shows the message and returns False.
    ''' </summary>
    Private Function FillOldOrder(ByVal dr As DataRow) As Boolean
        Try

            '-------------------Fill Order Header
            Me.mFulFilOrders.ImportRow(dr)
            Dim DealerID As Integer = CInt(mFulFilOrders.Rows(0)("DealerID"))
            Me.lblCustomerSaleOrderRef.Text = CStr(Me.mFulFilOrders.Rows(0).Item("OrderReference"))
            Me.dtpImportDate.Value = CDate(Me.mFulFilOrders.Rows(0).Item("ImportDate"))
            Me.Athorizid = CStr(Me.mFulFilOrders.Rows(0).Item("AuthorizedBy") & "")
            Me.AthorizedDate = Me.mFulFilOrders.Rows(0).Item("AuthorizedDate")
            Me.txtFilePath.Text = CStr(Me.mFulFilOrders.Rows(0).Item("FileName"))

            Me.miFulFilmentId = CInt(Me.mFulFilOrders.Rows(0).Item("FulfilmentOrderID"))
            ' A FulFilmentOrderCompletedID of 1 marks a completed order; the lines below disable
            ' the editing buttons for it.
            Me.lblFlag.Text = IIf(Me.mFulFilOrders.Rows(0).Item("FulFilmentOrderCompletedID") = 1, "Completed Order", "Incomplete Order")
            Me.mIscompleted = IIf(Me.mFulFilOrders.Rows(0).Item("FulFilmentOrderCompletedID") = 1, True, False)
            Me.lblFlag.Visible = True

            Me.btnComplet.Enabled = IIf(Me.mFulFilOrders.Rows(0).Item("FulFilmentOrderCompletedID") = 1, False, True)
            Me.btnPayment.Enabled = IIf(Me.mFulFilOrders.Rows(0).Item("FulFilmentOrderCompletedID") = 1, False, True)
            Me.btnEditItem.Enabled = IIf(Me.mFulFilOrders.Rows(0).Item("FulFilmentOrderCompletedID") = 1, False, True)
            Me.btnSave.Enabled = IIf(Me.mFulFilOrders.Rows(0).Item("FulFilmentOrderCompletedID") = 1, False, True)
            Me.btnSaleOrder.Enabled = True

            If Not Me.bEditSaleDate Then
                Me.dtpImportDate.Enabled = Me.bEditSaleDate
            End If

            ' Same dealer lookup as PaymentsCustomer. The header rows later read DealerReference
            ' from mdrSaleDealer.
            If DealerID > 0 Then
                Dim oAuth As New cCalritroAuthentication
                oAuth.UserName = cSession.UserName : oAuth.Password = cSession.Password
                oWS.cCalritroAuthenticationValue = oAuth
                Dim ds As DataSet = oWS.CustomerList(DealerID, cSession.DealerCode)
                If Not ds.Tables(0) Is Nothing Then
                    If ds.Tables(0).Rows.Count > 0 Then
                        SaleDealer = ds.Tables(0).Rows(0)
                    End If
                End If
            End If


            '-------------------Fill Order Detail
            Me.CreateGridColumnStyle(True)
            Me.IsEdit = True
            '----Fil Header
            Dim dsHeader As DataSet = oWS.FulFilmentSaleOrderList(cSession.DealerCode, dr.Item("FulfilmentOrderID"))
            mds.Merge(dsHeader)
            ' One fixed channel drives both the product search and the tax rule lookup below.
            Dim ChannelID As Integer = 5
            Dim Bytes() As Byte
            Dim TotalRows As Integer

            Bytes = oWS.ProductSearchChannelByte("", "", "", 0, "", _
                                                 1, 0, 0, "", "", 0, "", cSession.LogedInCountryID, _
                                                 cSession.LogedInSiteID, 0, 0, 0, ChannelID, 0, -1, _
                                                 0, 0, 0, 0, miPriceType, 0, False, 0, -1, "", 0, False, CDate(Nothing), CDate(Nothing), 0, cSession.DealerCode)

            Me.mdsProductDetails = DecompressDataSet(Bytes, TotalRows)

            Dim dtProductCahce As New DataTable
            ' Lines are priced from the shared session product cache. The New table is replaced
            ' here and never used.
            dtProductCahce = cSession.dsCache.Tables("tblProduct")
            Dim dtrProduct() As DataRow = cSession.ChannelList.Tables("tblChannel").Select("ChannelID = " & ChannelID)
            If dtrProduct.Length > 0 Then
                ' A null TaxRuleID becomes 2. If the channel is missing, the field keeps its
                ' earlier value. Any value other than 1 or 2 leaves Vat and Total unset on every
                ' line.
                TaxRuleID = IIf(IsDBNull(dtrProduct(0)("TaxRuleID")), 2, dtrProduct(0)("TaxRuleID"))
            End If

            Dim UnitTotalCost, TotalDiscount, totalprice As Decimal
            For Each drMDitem As DataRow In mds.Tables("tblSaleOrderDetail").Rows
                If Me.mdsProductDetails Is Nothing Then Exit Function
                Dim drProduct() As DataRow = dtProductCahce.Select("ProductID = '" & drMDitem("ProductID") & "'")
                ' On a cache miss, the cache is refreshed and the same table is searched again. If
                ' the product is still absent, the function exits and the remaining lines are not
                ' built.
                If drProduct Is Nothing OrElse drProduct.Length = 0 Then
                    UpdateProductCache(drMDitem("ProductID"))
                    drProduct = dtProductCahce.Select("ProductID = '" & drMDitem("ProductID") & "'")
                End If
                If drProduct.Length = 0 Then Exit Function
                Dim drh As DataRow = drProduct(0)
                Dim drInvoiceDtl As DataRow = Me.mdtInvoiceDtl.NewRow()
                With drInvoiceDtl
                    ' Each line takes its customer and sale order reference from the first
                    ' tblSaleOrder row with the same SaleOrderID.
                    .Item("CustomerID") = mds.Tables("tblSaleOrder").Select("SaleOrderID =" & drMDitem("SaleOrderID"))(0)("CustomerID")
                    .Item("ProductID") = drMDitem("ProductID")
                    .Item("ProductCode") = drMDitem("ProductCode")
                    .Item("ProductName") = drMDitem("ProductName")
                    .Item("OrderQty") = drMDitem("Quantity")
                    ' Lines with product type 15 get a null available quantity instead of stock
                    ' figures.
                    If 15 = drh.Item("ProductTypeID") Then
                        .Item("AvalibaleQty") = System.DBNull.Value
                    Else
                        ' For a completed order, the order quantity is added to the stock figure.
                        ' Example: 3 ordered and 7 in stock shows 10 available.
                        If Me.mIscompleted Then
                            .Item("AvalibaleQty") = Val(CStr(drMDitem("Quantity") & "")) + Val(CStr(drh.Item("QtyInStock") & ""))
                        Else
                            .Item("AvalibaleQty") = drh.Item("QtyInStock")
                        End If
                    End If

                    .Item("Price") = drMDitem("SellingPrice")
                    .Item("Discount") = drMDitem("DiscountAmount")
                    'calculate as TaxRule
                    If Not Me.mIscompleted Then
                        If Me.TaxRuleID = 1 Then
                            .Item("Vat") = CalculateTax(Val(CStr(drMDitem("SellingPrice") & "")) - Val(CStr(drMDitem("DiscountAmount") & "")), Val(CStr(drh("TotalTax") & "")))
                        ElseIf Me.TaxRuleID = 2 Then
                            .Item("Vat") = GetUnitVAT(Val(CStr(drMDitem("SellingPrice") & "")) - Val(CStr(drMDitem("DiscountAmount") & "")), Val(CStr(drh("TotalTax") & "")), 0D, 0D)
                        End If
                    Else
                        .Item("Vat") = Val(CStr(drMDitem("TotalTax") & ""))
                    End If

                    .Item("VatRate") = drh("TotalTax")

                    ' Rule 1 example: price 10, discount 2, VAT 1.6 and quantity 3 give (10 - 2 +
                    ' 1.6) * 3 = 28.8.
                    If Me.TaxRuleID = 1 Then
                        .Item("Total") = (drInvoiceDtl("Price") - drInvoiceDtl("Discount") + drInvoiceDtl("Vat")) * drInvoiceDtl("OrderQty")
                    ElseIf Me.TaxRuleID = 2 Then
                        ' Rule 2 first rounds price and discount to two places, away from zero, so
                        ' 10.005 becomes 10.01; VAT is added unrounded.
                        .Item("Total") = (Math.Round(drInvoiceDtl("Price"), 2, MidpointRounding.AwayFromZero) - Math.Round(drInvoiceDtl("Discount"), 2, MidpointRounding.AwayFromZero) + drInvoiceDtl("Vat")) * drInvoiceDtl("OrderQty")
                    End If

                    .Item("Cost") = drMDitem("CostPrice")
                    .Item("IsTrackable") = drMDitem("IsTrackable")
                    .Item("bIsIntangible") = drh("bIntangible")
                    .Item("bIntangible") = drh("bIntangible")

                    .Item("SalesOrderReferance") = mds.Tables("tblSaleOrder").Select("SaleOrderID =" & drMDitem("SaleOrderID"))(0)("SaleOrderRef")
                    ' These sums are the unit values times quantity across all lines, used only
                    ' for the gross profit label.
                    UnitTotalCost += drMDitem("CostPrice") * drInvoiceDtl("OrderQty")
                    totalprice += drMDitem("SellingPrice") * drInvoiceDtl("OrderQty")
                    ' TotalDiscount adds up discount times quantity, and is subtracted in the gross
                    ' profit.
                    TotalDiscount += drMDitem("DiscountAmount") * drInvoiceDtl("OrderQty")
                End With
                Me.mdtInvoiceDtl.Rows.Add(drInvoiceDtl)
            Next

            '---fill Header
            For Each drdata As DataRow In mds.Tables("tblSaleOrder").Rows
                ' One header row is added for each merged sale order.
                Dim drInvoiceHD As DataRow = Me.mdtInvoiceHD.NewRow()
                With drInvoiceHD
                    .Item("CustomerID") = drdata.Item("CustomerID")
                    .Item("SalesOrderReferance") = drdata.Item("SaleOrderRef")
                    .Item("DealerReference") = mdrSaleDealer("CustomerReference")
                    .Item("CustmerName") = drdata.Item("CustomerName")
                    .Item("PostCode") = ""
                    .Item("CustOrderRef") = drdata.Item("CustomerSaleOrderRef")
                    .Item("DeliveryAddress") = drdata.Item("DeliveryAddress")
                    .Item("Total") = drdata("TotalAmount")
                    .Item("OrderStatus") = drdata.Item("OrderStatus")
                    .Item("InvoiceNote") = drdata.Item("Note")
                    .Item("InternalNote") = drdata.Item("InternalNote")
                    .Item("DeliveryNote") = drdata.Item("DeliveryInstruction")

                    .Item("DeliveryMethodID") = drdata.Item("DeliveryMethodID")

                    ' The employee list is fetched again for every sale order. Only the two known
                    ' SOAP messages are shown, but any SOAP failure returns False. Other errors
                    ' are rethrown to the outer handler.
                    Dim dsEmp As DataSet
                    Dim oAuth As New cCalritroAuthentication
                    Try
                        oAuth.UserName = cSession.UserName : oAuth.Password = cSession.Password
                        oWS.cCalritroAuthenticationValue = oAuth
                        dsEmp = oWS.EmployeeList(cSession.DealerCode)
                        FillOldOrder = True
                    Catch ex1 As System.Web.Services.Protocols.SoapException
                        If ex1.Message.Contains("Authentication failed") Then
                            MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ElseIf ex1.Message.Contains("Please supply credentials") Then
                            MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        Return False
                    Catch ex As Exception
                        Throw ex

                    End Try

                    Dim drUsers() As DataRow
                    ' When several sale orders match an employee, the last one's username and ID
                    ' stay on the form.
                    drUsers = dsEmp.Tables(0).Select("Employeeid=" & drdata.Item("EmployeeID"))
                    If drUsers.Length > 0 Then
                        Me.tstSalePerson.Text = drUsers(0)("Username")
                        Me.iSalePersonID = Val(drdata("EmployeeID") & "")
                    End If

                End With
                Me.mdtInvoiceHD.Rows.Add(drInvoiceHD)
                ' A null or zero InvoiceAddressID leaves the combo unchanged. The address text box
                ' is always overwritten, so the last sale order's address is the one shown.
                If Not IIf(IsDBNull(drdata.Item("InvoiceAddressID")), 0, drdata.Item("InvoiceAddressID")) = 0 Then
                    Me.cmbInvoiceAddress.SelectedValue = drdata.Item("InvoiceAddressID")
                End If
                Me.txtInvoiceAddress.Text = CStr(drdata.Item("InvoiceAddress") & "")

            Next

            ' The flag is raised before SelectDetails runs, once both invoice tables are complete.
            Me.IsDataBind = True
            If Not Me.mExtanalCall Then
                Me.SelectDetails()
            End If
            ' The "#.00" format shows a zero total as ".00".
            Me.txtHdTotal.Text = Format(Me.CalculateOrderTotel(), "#.00")
            'calculate total Grossprot
            Me.lblGP.Text = mCommon.sGPText & cSession.CurrencySymbol & Format(totalprice + 0 - (UnitTotalCost + 0 + TotalDiscount), "#.00")
            ' A loaded order cannot be replaced or reopened from here. The file path is shown
            ' read-only, and the dealer button is enabled only while the order is open.
            Me.btnNew.Enabled = False
            Me.lblFile.Visible = True
            Me.txtFilePath.Visible = True
            Me.btnFile.Visible = True
            Me.btnOpen.Enabled = False
            If Me.mIscompleted Then
                Me.btnDealer.Enabled = False
            Else
                Me.btnDealer.Enabled = True
            End If

            Me.btnFile.Enabled = False
        Catch ex1 As Exception
            MessageBox.Show(ex1.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            FillOldOrder = False
        End Try
    End Function
    ''' <summary>
    ''' Fetches the retail price, commission and cash back for a product and provider, and returns
    ''' them through the ByRef arguments. Returns True only when a row is found. An empty table or
    ''' any exception returns False and leaves the outputs as they were.
    ''' </summary>
    Private Function GetProductPriceCommissionCashBack(ByVal ProductID As Integer, ByVal CommissionProviderID As Integer, Optional ByRef dPrice As Decimal = Nothing, Optional ByRef dCommission As Decimal = Nothing, Optional ByRef dCashBack As Decimal = Nothing) As Boolean

        Try
            Dim ds As DataSet = oWS.ProductPriceCommissionCashBackList(cSession.CountryID, ProductID, CommissionProviderID, cSession.LogedInSiteID, 0, cSession.DealerCode)
            Dim dt As DataTable = ds.Tables("tblProductPriceCommissionCashBack")


            If dt.Rows.Count > 0 Then

                Dim drR As DataRow = dt.Rows(0)

                dPrice = drR("RetailPrice")
                ' Commission prefers CountryCommission, falls back to CategoryCommission, and is 0
                ' when both are null.
                dCommission = IIf(IsDBNull(drR("CountryCommission")), IIf(IsDBNull(drR("CategoryCommission")), 0, drR("CategoryCommission")), drR("CountryCommission"))
                dCashBack = IIf(IsDBNull(drR("CashBack")), 0, drR("CashBack"))
                Return True
            End If

        Catch Ex As Exception
            Return False
        End Try

    End Function
End Class
