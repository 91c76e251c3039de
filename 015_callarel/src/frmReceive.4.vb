Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports Calritro.Classes
Imports callarel.DAO
Imports Calritro.ValueObjects

Partial Public Class frmReceive
    Inherits frmBase

    '****Tables used in dataset****
    'tblERTReceive
    'tblProductList
    'tblInventory
    'tblGRNDetail
    'tblReceivingProducts
    'tblInventoryAudit


#Region "RejectNonTrackableItem "

    ''' <summary>
    ''' Posts a non-trackable reject as tblInventory delta rows: +qty to the return pool at the
    ''' default return location, and -qty stock at the GRN line's store location.
    ''' </summary>
    Private Function UpdateInventoryForNonTrackableReject(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iRejectedQTY As Integer, Optional ByVal bIsOverReceived As Boolean = False)
        Dim drInventoryResults(), drGoodInventoryResults() As DataRow, sSearchString As String
        Dim drInventory As DataRow, iReceiveLocationID As Integer, drNewInventory As DataRow
        Try
            sSearchString = "ProductID = " & iProductID & "And LocationID =" & iLocationID

            drGoodInventoryResults = mdsReceivableProduct.Tables("tblInventory").Select(sSearchString)
            ' Inventory changes are appended as new delta rows, and existing tblInventory rows are
            ' never edited here. Rejecting 3 adds a row with QtyReturnPool 3.
            drInventory = mdsReceivableProduct.Tables("tblInventory").NewRow

            With drInventory
                .Item("SiteID") = LogedInSiteID
                .Item("LocationID") = iDefaultReturnLocationID
                .Item("ProductID") = iProductID 'The Product ID of selected non-trackable product
                .Item("Date") = Now
                .Item("QtyReturnPool") = iRejectedQTY '  Item has been rejected, so the product is no longer at this location
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
            End With
            mdsReceivableProduct.Tables("tblInventory").Rows.Add(drInventory)

            'Decreace the QTY in stock of the location item recevieved to. ****************
            drInventoryResults = mdsReceivableProduct.Tables("tblGRNDetail").Select("ProductID = " & iProductID)
            ' Without a GRN line for the product, the return-pool row above stays but no stock is
            ' deducted.
            If drInventoryResults.Length = 0 Then
                Exit Function
            End If

            ' Stock is taken back from the location the GRN line was received into, not from
            ' iLocationID. With several GRN lines for the product, the first match is used.
            iReceiveLocationID = drInventoryResults(0).Item("StoreLocationID")
            drNewInventory = mdsReceivableProduct.Tables("tblInventory").NewRow
            With drNewInventory
                .Item("SiteID") = LogedInSiteID
                .Item("LocationID") = iReceiveLocationID
                .Item("ProductID") = iProductID 'The Product ID of selected non-trackable product
                .Item("Date") = Now
                ' On an over-receive reject the stock row carries no QtyInStock, so only the
                ' return pool changes. That reject runs before the receive itself is posted to
                ' inventory.
                If bIsOverReceived = False Then
                    ' Both IIf branches give the same value, so a reject of 3 always posts
                    ' QtyInStock -3.
                    .Item("QtyInStock") = IIf(bIsTrackable, iRejectedQTY * -1, iRejectedQTY * -1) 'Decreace the QTY in stock of the location item recevieved to.
                End If
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
            End With
            mdsReceivableProduct.Tables("tblInventory").Rows.Add(drNewInventory)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reverses a reject: -qty from the return pool at the default return location and +qty stock
    ''' at the GRN line's store location, or the location selected in cmbLocation without a GRN line.
    ''' </summary>
    Private Function UpdateInventoryForNonUndoTrackableReject(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iRejectedQTY As Integer)
        Dim drInventoryResults() As DataRow, sSearchString As String
        Dim drOldInventory, drNewInventory As DataRow
        Dim drGRNResults() As DataRow, iReceiveLocationID As Integer
        Try
            'Update the inventory by adding 1 to the selected location and deducting 1 from the receive location.********************
            sSearchString = "ProductID = " & iProductID & "And LocationID =" & iLocationID
            drInventoryResults = mdsReceivableProduct.Tables("tblInventory").Select(sSearchString)

            drOldInventory = mdsReceivableProduct.Tables("tblInventory").NewRow
            With drOldInventory
                .Item("SiteID") = LogedInSiteID
                .Item("LocationID") = iDefaultReturnLocationID '    The item has been returned back to the default return location.
                .Item("ProductID") = iProductID 'The Product ID of selected non-trackable product
                .Item("Date") = Now
                .Item("QtyReturnPool") = IIf(bIsTrackable, iRejectedQTY * -1, iRejectedQTY * -1) '  Item has been rejected, so the product is no longer at this location
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
            End With
            mdsReceivableProduct.Tables("tblInventory").Rows.Add(drOldInventory)

            drGRNResults = mdsReceivableProduct.Tables("tblGRNDetail").Select("ProductID = " & iProductID)
            iReceiveLocationID = cmbLocation.SelectedValue
            If drGRNResults.Length <> 0 Then
                iReceiveLocationID = drGRNResults(0).Item("StoreLocationID")
            End If
            drNewInventory = mdsReceivableProduct.Tables("tblInventory").NewRow
            With drNewInventory
                .Item("SiteID") = LogedInSiteID
                ' Stock goes back to the GRN line's StoreLocationID that the reject deducted from.
                .Item("LocationID") = iReceiveLocationID
                .Item("ProductID") = iProductID 'The Product ID of selected non-trackable product
                .Item("Date") = Now
                .Item("QtyInStock") = IIf(bIsTrackable, iRejectedQTY, iRejectedQTY) 'Decreace the QTY in stock of the location item recevieved to.
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
            End With
            mdsReceivableProduct.Tables("tblInventory").Rows.Add(drNewInventory)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Disregarding only lowers QtyOnOrder, and no location or date is set. A non-trackable
    ''' disregard of 4 posts -4; a trackable one always posts -1 whatever the quantity.
    ''' </summary>
    Private Function UpdateInventoryForNonTrackableDisregarded(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iDisregardedQTY As Integer)
        Dim drInventory As DataRow
        Try
            drInventory = mdsReceivableProduct.Tables("tblInventory").NewRow
            With drInventory
                .Item("SiteID") = LogedInSiteID
                .Item("ProductID") = iProductID 'The Product ID of selected non-trackable product
                .Item("QtyOnOrder") = IIf(bIsTrackable, -1, iDisregardedQTY * -1)
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
                mdsReceivableProduct.Tables("tblInventory").Rows.Add(drInventory)
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Mirror of the disregard: +qty on order for non-trackable, or +1 for trackable.
    ''' </summary>
    Private Function UpdateInventoryForNonTrackableUndoDisregarded(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iUndoDisregardedQTY As Integer)
        Dim drInventory As DataRow
        Try
            drInventory = mdsReceivableProduct.Tables("tblInventory").NewRow
            With drInventory
                .Item("SiteID") = LogedInSiteID
                .Item("ProductID") = iProductID 'The Product ID of selected non-trackable product
                .Item("QtyOnOrder") = IIf(bIsTrackable, 1, iUndoDisregardedQTY)
                .Item("CreatedEmployeeID") = LogedInEmployeeID
                .Item("UpdatedEmployeeID") = LogedInEmployeeID
                mdsReceivableProduct.Tables("tblInventory").Rows.Add(drInventory)
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

    ''=====================================================================
    ''Create Date: 02 Feb 2008
    ''
    ''Purpose:	    Select the products from the datagrid based on selected row index
    ''               
    ''               
    ''Returns:      
    ''=====================================================================
    Private Function SelectProduct()
        Dim cmProduct As CurrencyManager, drvProducts As DataRowView
        Try
            'Allow to change only if the selected index is diffrent. 
            'This is to make sure changes are # not saved automatically when a new row is selected. *********
            If dgProduct.CurrentRowIndex <> -1 Then
                ' Fields are reloaded only when the row index differs from iSelectedItem. Clicking
                ' the current row again keeps whatever was typed in the quantity boxes.
                If iSelectedItem <> dgProduct.CurrentRowIndex Then
                    iSelectedItem = dgProduct.CurrentRowIndex

                    'Get the binding context object to directly access the values in the current row *************
                    cmProduct = BindingContext(dgProduct.DataSource)

                    'Set the current data row view item to the selected row in the datagrid *******
                    drvProducts = cmProduct.Current
                    'Display the quantity fields based on the trackable flag
                    If drvProducts.Row.Item("bTrackable") Then
                        pnlTrackable.BringToFront()
                        pnlTrackableAdvance.SendToBack()
                        pnlTrackableAdvance.Visible = False
                        ShowRelevantFields(drvProducts("ProductClassID")) 'Display the relevant panel/.
                        SetTrackableItemQuentities()
                    Else
                        'If the selected item is non-trackable then allow to view the item quantities
                        pnlNonTrackable.BringToFront()
                        SetItemQuantities()
                    End If
                End If

            End If
        Catch ex As Exception
            Throw ex

        End Try
    End Function

    ''=====================================================================
    ''Create Date: 31 Jan 2008
    ''
    ''Purpose:	   Insert new records to the tblInventoryAudit table based on the action that has taken place
    ''               
    ''               
    ''Returns:      
    ''=====================================================================
    Private Function UpdateInventoryAudit(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal iQTY As Integer, ByVal sAction As String)
        Dim drInventoryAudit As DataRow
        Try
            drInventoryAudit = mdsReceivableProduct.Tables("tblInventoryAudit").NewRow
            With drInventoryAudit
                .Item("ObjectTypeID") = 8
                .Item("EventDate") = DateTime.Now
                .Item("OriginalSiteID") = LogedInSiteID
                ' Only "Received" sets the locations. Any other action leaves OriginalLocationID
                ' and DestinationLocationID unset.
                Select Case sAction
                    Case "Received"
                        .Item("OriginalLocationID") = DBNull.Value
                        .Item("DestinationLocationID") = iLocationID 'Inventory location 
                        .Item("OldStatusID") = 5
                        .Item("NewStatusID") = 5
                End Select
                .Item("EmployeeID") = LogedInEmployeeID
                .Item("ProductID") = iProductID 'tblInventory.ProductID
                .Item("Quantity") = iQTY 'tblInventory.QtyInStock
                .Item("Value") = 0
                ' These overwrite the statuses set in the Select Case, so every action is audited
                ' with status 5 on both sides. Quantity is stored as passed and Value is always 0.
                .Item("OldStatusID") = 5 'Pass the status sationary OUTOFSTOCK
                .Item("NewStatusID") = 5
                .Item("CreatedEmployeeID") = LogedInEmployeeID
            End With
            mdsReceivableProduct.Tables("tblInventoryAudit").Rows.Add(drInventoryAudit)

        Catch ex As Exception
            Throw ex

        End Try
    End Function

    ''=====================================================================
    ''Create Date: 03 Feb 2008
    ''
    ''Purpose:	    Calculate The Total and QTY OutStanding
    ''               
    ''               
    ''Returns:      
    ''=====================================================================
    Private Function CalculateOutstanding(ByVal drReceivableProduct As DataRow)
        Try
            ' Outstanding = ordered - (received + disregarded), and rejected quantities do not
            ' reopen it. Order 10, received 6, disregarded 2 gives 2.
            drReceivableProduct.Item("QTYOutstanding") = drReceivableProduct.Item("OrderQuantity") - (drReceivableProduct.Item("QTYReceived") + drReceivableProduct.Item("QTYDisregarded"))
            ' Only received >= ordered is clamped to 0. Received 7 plus disregarded 5 against an
            ' order of 10 still gives -2.
            If drReceivableProduct.Item("QTYReceived") >= drReceivableProduct.Item("OrderQuantity") Then
                drReceivableProduct.Item("QTYOutstanding") = 0
            End If
            ' Total uses the received quantity with no deduction for rejects, e.g. 6 x 2.50 =
            ' 15.00.
            drReceivableProduct.Item("Total") = drReceivableProduct.Item("QTYReceived") * drReceivableProduct.Item("ProductPrice") 'Calculate the Total
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''=====================================================================
    ''Created Date: 
    ''
    ''Purpose:	   Set the Item Price and location combo box to editable mode
    ''               if it is already not selected.
    ''                Non-trackable item price and location
    ''
    ''Returns:    
    ''=====================================================================

    Private Function Editprice()
        ' Once the product has a GRN line with a price, price and location are locked and shown
        ' from that line. With no line, or a line without a price, both stay editable. The line is
        ' looked up by ProductID, so the first of several lines wins.
        Dim cmProduct As CurrencyManager
        cmProduct = BindingContext(dgProduct.DataSource)
        Dim drProduct() As DataRow
        Dim drvProducts As DataRowView = cmProduct.Current
        drProduct = mdsReceivableProduct.Tables("tblGRNDetail").Select("ProductID = " & drvProducts("ProductID"))

        If drProduct.Length <> 0 Then
            If drvProducts("bTrackable") Then
                txtTrackableReceivedProductPrice.Enabled = False
                cmbTrackableLocation.Enabled = False

                If Not drProduct(0).Item("StoreLocationID") Is DBNull.Value Then
                    Dim slID As Integer = CInt(drProduct(0).Item("StoreLocationID"))
                    cmbTrackableLocation.SelectedValue = slID
                End If

                If Not drProduct(0).Item("ProductPrice") Is DBNull.Value Then
                    ' The price is shown formatted to two decimal places.
                    txtTrackableReceivedProductPrice.Text = Format(drProduct(0).Item("ProductPrice"), "#####0.#0")
                Else
                    txtTrackableReceivedProductPrice.Enabled = True
                    cmbTrackableLocation.Enabled = True
                End If
            Else
                txtNonTrackableReceivedProductPrice.Enabled = False
                cmbLocation.Enabled = False

                If Not drProduct(0).Item("StoreLocationID") Is DBNull.Value Then
                    Dim sLocationID As Integer = CInt(drProduct(0).Item("StoreLocationID"))
                    cmbLocation.SelectedValue = sLocationID
                End If

                If Not drProduct(0).Item("ProductPrice") Is DBNull.Value Then
                    txtNonTrackableReceivedProductPrice.Text = Format(drProduct(0).Item("ProductPrice"), "#####0.#0")
                Else
                    txtNonTrackableReceivedProductPrice.Enabled = True
                    cmbLocation.Enabled = True
                End If
            End If
        Else
            If drvProducts("bTrackable") Then
                txtTrackableReceivedProductPrice.Enabled = True
                cmbTrackableLocation.Enabled = True
            Else
                txtNonTrackableReceivedProductPrice.Enabled = True
                cmbLocation.Enabled = True
            End If

        End If
    End Function
    ''=====================================================================
    ''Create Date: 02 Feb 2008
    ''
    ''Purpose:	   Set the values for the quantity fields which are displayed for non-trackable items
    ''               
    ''               
    ''Returns:      
    ''=====================================================================
    Private Function SetItemQuantities()
        Try
            'Get the binding context object to directly access the values in the current row *************
            Dim cmProduct As CurrencyManager = BindingContext(dgProduct.DataSource)
            Dim drProduct As DataRow

            'Set the current data row view item to the selected row in the datagrid *******
            Dim drvProducts As DataRowView = cmProduct.Current
            ' Assumes the current grid product is in tblProductList. If it is not, indexing the
            ' empty result throws.
            drProduct = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvProducts("ProductID"))(0)
            txtNonTrackableReceivedQTY.Text = drProduct.Item("QTYOutstanding")

            txtNonTrackableReceivedProductPrice.Text = Format(drProduct.Item("ProductPrice"), "#####0.#0")
            ' The reject box is prefilled with what can still be rejected, e.g. received 8 and
            ' rejected 3 gives 5. The receive and disregard boxes get the outstanding quantity.
            txtNonTrackableRejectQTY.Text = drProduct.Item("QTYReceived") - drProduct.Item("QTYRejected")
            txtNonTrackableDisregard.Text = drProduct.Item("QTYOutstanding")
            txtNonTrackableUndoReceive.Text = drProduct.Item("QTYReceived")
            txtNonTrackableUndoReject.Text = drProduct.Item("QTYRejected")
            txtNonTrackableUndoDisregard.Text = drProduct.Item("QTYDisregarded")
            txtProductCodeReceiveNonTrackable.Text = drProduct.Item("ProductName")

        Catch ex As Exception
            Throw ex

        End Try
    End Function


    ''=====================================================================
    ''Create Date: 02 Feb 2008
    ''
    ''Purpose:	   Receive one or more non-trackable item(s) based on the value entered in the quantity field
    ''               
    ''               
    ''Returns:      
    ''Last Modified Date: 02 Oct 2009
    ''=====================================================================
    Private Function ReceiveNonTrackableItem(ByVal iReceivedQTY As Integer)
        Dim cmProduct As CurrencyManager, drvProducts As DataRowView, drProduct As DataRow
        Dim drOldProduct() As DataRow, drNewProduct, drReceivedProduct As DataRow
        Dim iOutstandingQTY As Integer, iPODetailID As Integer, bIsOverReceived As Boolean
        Dim iGoodReceivedQTY, iBadReceivedQTY As Integer
        'Check wheather there are any qty remaining to receive ******
        Try
            'Get the binding context object to directly access the values in the current row *************
            cmProduct = BindingContext(dgProduct.DataSource)

            'Set the current data row view item to the selected row in the datagrid *******
            drvProducts = cmProduct.Current
            drProduct = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvProducts("ProductID"))(0)
            iPODetailID = drProduct("PurchaseOrderDetailID")
            drOldProduct = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPODetailID)

            ' With nothing outstanding, the whole
            ' entry is posted as an over-receive reject and nothing is received.
            iOutstandingQTY = drProduct.Item("QTYOutstanding")
            If iOutstandingQTY = 0 Then
                RejectNonTrackableItem(iReceivedQTY, True)
                Exit Function
            ElseIf iOutstandingQTY - iReceivedQTY < 0 Then
                iBadReceivedQTY = iReceivedQTY - iOutstandingQTY
                ' iGoodReceivedQTY stays 0 unless there is a surplus, and then holds the surplus
                ' (3 in the example above). That is the value UpdateInventory is given.
                iGoodReceivedQTY = iBadReceivedQTY
                bIsOverReceived = True
                RejectNonTrackableItem(iBadReceivedQTY, True) 'Reject the extra qty
            End If

            drOldProduct = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPODetailID)
            If drOldProduct.Length = 0 Then
                drNewProduct = mdsReceivableProduct.Tables("tblGRNDetail").NewRow
                With drNewProduct
                    .Item("GRNID") = iGRNID
                    .Item("PurchaseOrderDetailID") = iPODetailID
                    .Item("ProductID") = drProduct.Item("ProductID")
                    .Item("SupplierID") = drProduct.Item("SupplierID")
                    ' StoreLocationID is set only when the GRN line is created, so later receives
                    ' keep the first location.
                    .Item("StoreLocationID") = cmbLocation.SelectedValue
                    .Item("QtyReceived") = iReceivedQTY
                    .Item("bTrackable") = drProduct.Item("bTrackable")
                    .Item("Note") = ""
                    ' CDec throws on empty or non-numeric price text. On the surplus path, the
                    ' reject has already been posted to the dataset by then.
                    .Item("ProductPrice") = CDec(txtNonTrackableReceivedProductPrice.Text)
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    mdsReceivableProduct.Tables("tblGRNDetail").Rows.Add(drNewProduct)
                End With

            Else
                drReceivedProduct = drOldProduct(0)
                With drReceivedProduct
                    .Item("GRNID") = iGRNID
                    .Item("PurchaseOrderDetailID") = iPODetailID
                    .Item("ProductID") = drProduct.Item("ProductID")
                    .Item("SupplierID") = drProduct.Item("SupplierID")
                    ' A GRN line created by a surplus reject has no QtyReceived yet, hence the
                    ' DBNull check.
                    .Item("QtyReceived") = IIf(.Item("QtyReceived") Is DBNull.Value, 0, .Item("QtyReceived")) + iReceivedQTY 'That + is important for it to work.
                    .Item("Note") = ""
                    .Item("ProductPrice") = CDec(txtNonTrackableReceivedProductPrice.Text)
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                End With
                GoTo InsertValues
            End If

InsertValues:
            'Update the values in the tblProductList table ******************
            drProduct.Item("QTYReceived") = drProduct.Item("QTYReceived") + iReceivedQTY
            drProduct.Item("ProductPrice") = CDec(txtNonTrackableReceivedProductPrice.Text)

            'Update the inventory table according to the actions performed
            UpdateInventory(drProduct.Item("ProductID"), cmbLocation.SelectedValue, False, iReceivedQTY, iGoodReceivedQTY, bIsOverReceived)
            'Insert the values to the tblInventoryAudit table
            UpdateInventoryAudit(drProduct.Item("ProductID"), cmbLocation.SelectedValue, iReceivedQTY, "Received")
            'Calcualte the TOTAL and the QTY outstanding
            CalculateOutstanding(drProduct)


            ' Shown only on an exact match. An over-receive leaves QTYReceived above the order and
            ' shows nothing.
            If drProduct("QTYReceived") = drProduct("OrderQuantity") Then
                MessageBox.Show(drProduct("ProductName") & " fully received.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' Locks the price and location now that the GRN line has a price. The boxes are then
            ' refilled from the updated totals.
            Editprice()
            'Reset the text box after each sale
            txtNonTrackableReceivedQTY.Text = ""

            SetItemQuantities()

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''=====================================================================
    ''Create Date: 02 Feb 2008
    ''
    ''Purpose:	   Reject one or more non-trackable item(s) based on the value entered in the quantity field
    ''               
    ''               
    ''Returns:      
    ''=====================================================================
    Private Function RejectNonTrackableItem(ByVal iRejectedQTY As Integer, Optional ByVal bIsOverReceived As Boolean = False)
        Dim cmProduct As CurrencyManager, drvProducts As DataRowView, drProduct As DataRow
        Dim drOldProduct() As DataRow, drNewProduct, drRejectedProduct As DataRow
        Dim iOldQTYReceived, iOldQTYRejected, iPODetailID As Integer
        Try
            'Get the binding context object to directly access the values in the current row *************
            cmProduct = BindingContext(dgProduct.DataSource)

            'Set the current data row view item to the selected row in the datagrid *******
            drvProducts = cmProduct.Current
            drProduct = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvProducts("ProductID"))(0)

            iPODetailID = drProduct("PurchaseOrderDetailID")

            'Add logic for quantity over received error when a good product is damaged.
            'Check if the qty rejected is less than or equal to the qty received.(if the condition is satisfied the value entered is valied) 
            drOldProduct = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPODetailID)
            ' Surplus rejects from ReceiveNonTrackableItem skip these quantity checks, since the
            ' surplus has not been counted as received yet.
            If bIsOverReceived = False Then
                ' Against the grid totals, the new reject plus earlier rejects may not exceed
                ' received. For example, received 5 and rejected 2 allows at most 3 more.
                If drProduct("QTYReceived") < (iRejectedQTY + drProduct("QTYRejected")) Then     'generate error if the value entered is invalied
                    MessageBox.Show("Please enter a valid quantity.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtNonTrackableRejectQTY.Text = 0
                    Exit Function
                End If
            End If
            If drOldProduct.Length <> 0 Then
                If drOldProduct(0).Item("QTYReceived") Is DBNull.Value = False Then
                    iOldQTYReceived = drOldProduct(0).Item("QTYReceived")
                End If
                If drOldProduct(0).Item("QTYRejected") Is DBNull.Value = False Then
                    iOldQTYRejected = drOldProduct(0).Item("QTYRejected")
                End If
                If bIsOverReceived = False Then
                    ' The same limit is checked against this GRN line's own received and rejected
                    ' quantities.
                    If iOldQTYReceived < (iRejectedQTY + iOldQTYRejected) Then
                        MessageBox.Show("You cannot reject more than the quantity received by this GRN.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtNonTrackableRejectQTY.Text = 0
                        Exit Function
                    End If
                End If
            End If

            drOldProduct = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPODetailID)
            If drOldProduct.Length = 0 Then
                ' Only the surplus path may reject without a GRN line. It creates one carrying
                ' just QtyRejected and the location, with no QtyReceived or price.
                If bIsOverReceived = False Then
                    MessageBox.Show("You cannot reject items, which are not received in this GRN.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Function
                End If
                drNewProduct = mdsReceivableProduct.Tables("tblGRNDetail").NewRow
                With drNewProduct
                    .Item("GRNID") = iGRNID
                    .Item("PurchaseOrderDetailID") = iPODetailID
                    .Item("ProductID") = drProduct.Item("ProductID")
                    .Item("SupplierID") = drProduct.Item("SupplierID")
                    .Item("StoreLocationID") = cmbLocation.SelectedValue
                    .Item("QtyRejected") = iRejectedQTY
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    .Item("CreatedEmployeeID") = LogedInEmployeeID
                    mdsReceivableProduct.Tables("tblGRNDetail").Rows.Add(drNewProduct)
                End With
                'Else update the existing record. This can hapen if the grn is open.
            Else
                drRejectedProduct = drOldProduct(0)
                Dim currQtyReceived As Integer
                If drRejectedProduct.Item("QtyReceived") Is DBNull.Value Then
                    currQtyReceived = 0
                Else
                    currQtyReceived = CInt(drRejectedProduct.Item("QtyReceived"))
                End If

                If bIsOverReceived = False Then
                    If currQtyReceived < iRejectedQTY Then
                        MessageBox.Show("Cannot reject more than received quantity.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Function
                    End If
                End If
                With drRejectedProduct
                    .Item("GRNID") = iGRNID
                    .Item("PurchaseOrderDetailID") = iPODetailID
                    .Item("ProductID") = drProduct.Item("ProductID")
                    .Item("SupplierID") = drProduct.Item("SupplierID")
                    If .Item("QtyRejected") Is DBNull.Value Then
                        .Item("QtyRejected") = iRejectedQTY
                    Else
                        .Item("QtyRejected") = .Item("QtyRejected") + iRejectedQTY
                    End If
                    .Item("RejectionReasonID") = 0
                    .Item("Note") = ""
                    .Item("UpdatedEmployeeID") = LogedInEmployeeID
                    .Item("CreatedEmployeeID") = LogedInEmployeeID
                End With
            End If

            drProduct.Item("QTYRejected") = drProduct.Item("QTYRejected") + iRejectedQTY
            ' The received quantity is passed as 0. The location passed is not where stock is
            ' deducted; UpdateInventoryForNonTrackableReject takes it from the GRN line's
            ' StoreLocationID.
            UpdateInventoryForNonTrackableReject(drProduct.Item("ProductID"), cmbLocation.SelectedValue, False, 0, iRejectedQTY, bIsOverReceived)
            'Calcualte the TOTAL and the QTY outstanding
            CalculateOutstanding(drProduct)

        Catch ex As Exception
            Throw ex

        End Try
    End Function

End Class
