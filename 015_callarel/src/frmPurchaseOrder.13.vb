' Works out purchase order totals and tax, adds searched products to the order, and checks that an
' order may change status. CalculatePOTotalByVATRule sums the selected rows of the
' PurchaseOrderDetail table in dsMain and the grid's current row. Where the session's amount
' threshold is reached, it also swaps the tax fields on rows whose product type has a VAT rule,
' then writes POTotal and POTax. FindProduct calls the web service and merges a single match into
' dsMain, then rebuilds the grid. The check functions read dsMain and the PurchaseOrderStatus
' lookup, and show a message box when they fail.
Option Compare Text
Imports System.Data.SqlClient
Imports System.XML
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports System.ComponentModel
Imports Calritro.View.Common


Partial Public Class frmPurchaseOrder
    Inherits ReportPageBase

    '########## parameters #############


    Private Sub CalculatePOTotalByVATRule()
        ' POTotal and POTax are assigned only after every step succeeds, so any exception leaves
        ' both at their previous values and only shows the message.
        Try

            Dim dblGrandTotal As Decimal = 0
            Dim dblPoTax As Decimal = 0
            Dim dblLineSubTotal As Decimal = 0
            Dim dblLineVATAmount As Decimal = 0
            Dim strFilter As String = ""
            ' The current row's product is left out of the filter because its grid cells may hold
            ' an edit not yet committed to the DataRow; that row is added separately from the cell
            ' values below.
            If IsNothing(dgvDetails.CurrentCell) Then
                strFilter = "bActionSelect = 1"
            ElseIf (dgvDetails.CurrentCell.OwningRow.Cells("ProductID").Value & "") = "" Then
                ' With an empty ProductID on the current row, every selected row that has a
                ' product is taken from the table.
                strFilter = "bActionSelect = 1 AND ProductID IS NOT NULL"
            Else
                strFilter = "bActionSelect = 1 AND ProductID <> " + dgvDetails.CurrentCell.OwningRow.Cells("ProductID").Value.ToString()
            End If

            Dim drSelected As DataRow() = dsMain.Tables("PurchaseOrderDetail").Select(strFilter)
            Dim dblItemSubTotal As Decimal = 0

            lblReversCharge.Visible = False

            ' The first pass only builds the subtotal of rule-bound product types, which decides
            ' whether the reverse charge applies to every qualifying row. For example, with a
            ' threshold of 5000, qualifying lines of 3000 and 2500 give 5500, so both switch.
            For Each rowItem In drSelected
                If cSession.VATRuleProductType.Tables(0).Select("ProductTypeID =" & rowItem("ProductTypeID") & "").Length > 0 Then
                    dblItemSubTotal = dblItemSubTotal + (CDec(IIf(IsDBNull(rowItem("ChosenOrderQty")), 0, rowItem("ChosenOrderQty"))) * CDec(IIf(IsDBNull(rowItem("ProductPrice")), 0, rowItem("ProductPrice"))))
                End If
            Next

            ' The current row's amount joins the subtotal on its selection flag alone; no product
            ' type check is made here.
            If Not IsNothing(dgvDetails.CurrentCell) Then
                If CBool(dgvDetails.CurrentCell.OwningRow.Cells("bActionSelect").Value) Then
                    dblItemSubTotal = dblItemSubTotal + (CDec(IIf(IsDBNull(dgvDetails.CurrentCell.OwningRow.Cells("ChosenOrderQty").Value), 0, dgvDetails.CurrentCell.OwningRow.Cells("ChosenOrderQty").Value)) * CDec(IIf(IsDBNull(dgvDetails.CurrentCell.OwningRow.Cells("ProductPrice").Value), 0, dgvDetails.CurrentCell.OwningRow.Cells("ProductPrice").Value)))
                End If
            End If

            For Each rowItem In drSelected

                dblLineSubTotal = (CDec(IIf(IsDBNull(rowItem("ChosenOrderQty")), 0, rowItem("ChosenOrderQty"))) * CDec(IIf(IsDBNull(rowItem("ProductPrice")), 0, rowItem("ProductPrice"))))
                dblGrandTotal = dblGrandTotal + dblLineSubTotal

                ' On the switch, the row's own rate and tax group are first saved into
                ' ProductVATRate and ProductTaxGroupID, then replaced by the session's values. The
                ' bAppliedReverseVATRule flag stops a second run from overwriting the saved
                ' originals with the session rate.
                If dblItemSubTotal >= cSession.AmountThreshold AndAlso cSession.VATRuleProductType.Tables(0).Select("ProductTypeID =" & rowItem("ProductTypeID") & "").Length > 0 Then
                    If IIf(IsDBNull(rowItem("bAppliedReverseVATRule")), False, rowItem("bAppliedReverseVATRule")) = False Then
                        rowItem("ProductVATRate") = rowItem("TaxRate")
                        rowItem("ProductTaxGroupID") = rowItem("TaxGroupID")
                        rowItem("TaxRate") = cSession.TaxRate
                        rowItem("TaxGroupID") = cSession.TaxGroupID
                        rowItem("TaxCode") = cSession.TaxCode
                        rowItem("bAppliedReverseVATRule") = True

                    End If
                    lblReversCharge.Visible = True
                Else
                    ' When the subtotal falls below the threshold again, for example from 5500 to
                    ' 4800, the saved rate and group are restored and the flag is cleared. TaxCode
                    ' is not restored.
                    If IIf(IsDBNull(rowItem("bAppliedReverseVATRule")), False, rowItem("bAppliedReverseVATRule")) = True Then
                        rowItem("bAppliedReverseVATRule") = False
                        rowItem("TaxRate") = rowItem("ProductVATRate")
                        rowItem("TaxGroupID") = rowItem("ProductTaxGroupID")

                    End If
                End If

                ' Line tax uses the rate as it stands after any switch, for example 200 × 20 / 100
                ' = 40. A null rate counts as 0.
                dblPoTax = dblPoTax + (dblLineSubTotal * CDec(IIf(IsDBNull(rowItem("TaxRate")), 0, rowItem("TaxRate")))) / 100

            Next

            If Not IsNothing(dgvDetails.CurrentCell) Then
                If CBool(dgvDetails.CurrentCell.OwningRow.Cells("bActionSelect").Value) Then

                    dblLineSubTotal = (CDec(IIf(IsDBNull(dgvDetails.CurrentCell.OwningRow.Cells("ChosenOrderQty").Value), 0, dgvDetails.CurrentCell.OwningRow.Cells("ChosenOrderQty").Value)) * CDec(IIf(IsDBNull(dgvDetails.CurrentCell.OwningRow.Cells("ProductPrice").Value), 0, dgvDetails.CurrentCell.OwningRow.Cells("ProductPrice").Value)))
                    dblGrandTotal = dblGrandTotal + dblLineSubTotal


                    ' The current row is located in the table by ProductID so that the same switch
                    ' can be applied to its DataRow; only the first match is used.
                    Dim currentSelectedRow As DataRow() = dsMain.Tables("PurchaseOrderDetail").Select("ProductID=" & dgvDetails.CurrentCell.OwningRow.Cells("ProductID").Value & "")

                    If dblItemSubTotal >= cSession.AmountThreshold AndAlso cSession.VATRuleProductType.Tables(0).Select("ProductTypeID =" & currentSelectedRow(0)("ProductTypeID") & "").Length > 0 Then
                        If IIf(IsDBNull(currentSelectedRow(0)("bAppliedReverseVATRule")), False, currentSelectedRow(0)("bAppliedReverseVATRule")) = False Then
                            currentSelectedRow(0)("ProductVATRate") = currentSelectedRow(0)("TaxRate")
                            currentSelectedRow(0)("ProductTaxGroupID") = currentSelectedRow(0)("TaxGroupID")
                            currentSelectedRow(0)("TaxRate") = cSession.TaxRate
                            currentSelectedRow(0)("TaxGroupID") = cSession.TaxGroupID
                            currentSelectedRow(0)("TaxCode") = cSession.TaxCode
                            currentSelectedRow(0)("bAppliedReverseVATRule") = True
                        End If
                        lblReversCharge.Visible = True
                    Else
                        If IIf(IsDBNull(currentSelectedRow(0)("bAppliedReverseVATRule")), False, currentSelectedRow(0)("bAppliedReverseVATRule")) = True Then
                            currentSelectedRow(0)("bAppliedReverseVATRule") = False
                            currentSelectedRow(0)("TaxRate") = currentSelectedRow(0)("ProductVATRate")
                            currentSelectedRow(0)("TaxGroupID") = currentSelectedRow(0)("ProductTaxGroupID")
                        End If
                    End If

                    ' The current row's tax takes the rate from the grid cell's TaxRate value.
                    dblPoTax = dblPoTax + (dblLineSubTotal * CDec(IIf(IsDBNull(dgvDetails.CurrentCell.OwningRow.Cells("TaxRate").Value), 0, dgvDetails.CurrentCell.OwningRow.Cells("TaxRate").Value))) / 100
                End If
            End If

            ' Delivery cost counts only when the text is numeric. Its VAT is added only for a
            ' positive delivery rate, for example 10 × 20 / 100 = 2.
            If IsNumeric(txtDeliveryCost.Text) Then
                dblGrandTotal = dblGrandTotal + CDec(txtDeliveryCost.Text)
                If decDeliveryVATRate > 0 Then
                    dblPoTax = dblPoTax + (CDec(txtDeliveryCost.Text) * decDeliveryVATRate) / 100
                End If
            End If

            POTotal = dblGrandTotal
            POTax = dblPoTax

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes decTotal as quantity × price for each selected row, treating a null quantity or
    ''' price as 0. For example, 3 × 4.50 gives 13.50.
    ''' </summary>
    Protected Sub CalculatePoLineTotal()
        Try
            Dim drRow As DataRow
            ' The CellValueChanged handler is detached so that writing decTotal does not re-enter
            ' it. The Finally block reattaches it even after an error.
            RemoveHandler dgvDetails.CellValueChanged, AddressOf Me.dgvDetails_CellValueChanged

            ' If the table has no bActionSelect column, no totals are computed.
            If dsMain.Tables("PurchaseOrderDetail").Columns.Contains("bActionSelect") Then
                Dim drSelectedRow As DataRow() = dsMain.Tables("PurchaseOrderDetail").Select("bActionSelect=True")
                For Each drRow In drSelectedRow
                    drRow("decTotal") = (CDec(IIf(IsDBNull(drRow("ChosenOrderQty")), 0, drRow("ChosenOrderQty"))) * CDec(IIf(IsDBNull(drRow("ProductPrice")), 0, drRow("ProductPrice"))))
                Next
                dgvDetails.Refresh()
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        Finally
            AddHandler dgvDetails.CellValueChanged, AddressOf Me.dgvDetails_CellValueChanged
        End Try
    End Sub

    ''' <summary>
    ''' Only a search returning exactly one product goes on; no match and several matches both end
    ''' in the same "not found" message.
    ''' </summary>
    Protected Sub FindProduct(ByVal PurchaseOrderID As Integer, ByVal IssuingSite As Integer, ByVal InvoiceSiteID As Integer, _
    ByVal ReceivingSiteID As Integer, ByVal SupplierID As Integer, ByVal Name As String, ByVal ProductCode As String, _
    ByVal BarCode As String, ByVal ProductCategoryID As Integer, ByVal strChannels As String, _
    ByVal ProductDepartmentID As Integer, ByVal SupplierProductCode As String, ByVal SearchType As Integer)


        Dim ProductSearchDS As DataSet

        Try
            Cursor.Current = Cursors.WaitCursor

            ProductSearchDS = Common.oWS.PurchaseOrderDetailProductSearch(PurchaseOrderID, IssuingSite, InvoiceSiteID, ReceivingSiteID, _
            SupplierID, Name, ProductCode, BarCode, ProductCategoryID, _
            strChannels, ProductDepartmentID, SupplierProductCode, SearchType, cSession.DealerCode)


            If ProductSearchDS.Tables("PurchaseOrderDetail").Rows.Count = 1 Then


                Dim currentSelectedRow As DataRow() = dsMain.Tables("PurchaseOrderDetail").Select("ProductID = " & ProductSearchDS.Tables("PurchaseOrderDetail").Rows(0)("ProductID").ToString())


                ' A product already in the order is not added twice. An unselected existing row is
                ' simply reselected and the grid recoloured.
                If currentSelectedRow.Length > 0 Then
                    If CBool(currentSelectedRow(0)("bActionSelect")) Then
                        Cursor.Current = Cursors.Default
                        MsgBox("Product already selected.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    Else
                        currentSelectedRow(0)("bActionSelect") = 1
                        GridColor()
                    End If

                Else
                    ' For a supplier flagged as PO-integrated, a product without a supplier code
                    ' is not added. The user may enter the code in a dialog, after which the same
                    ' search runs again recursively. Declining adds nothing.
                    If CBool(CType(cmbSupplier.SelectedItem, DataRowView).Row.Item("IsPOIntegratedSupplier")) AndAlso (IsDBNull(ProductSearchDS.Tables("PurchaseOrderDetail").Rows(0)("SupplierProductCode")) OrElse ProductSearchDS.Tables("PurchaseOrderDetail").Rows(0)("SupplierProductCode") = "") Then
                        If MsgBox("Supplier product code not found.Do you want enter now?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "salestar connect") = DialogResult.Yes Then
                            Dim frm As New frmSupplierProductDetails(CInt(cmbSupplier.SelectedValue), CInt(ProductSearchDS.Tables("PurchaseOrderDetail").Rows(0)("ProductID")), False, "SupplierProductCode")
                            frm.SalestarOwner = Me
                            frm.StartPosition = FormStartPosition.CenterParent
                            frm.ShowDialog()
                            frm.Dispose()
                            FindProduct(PurchaseOrderID, IssuingSite, InvoiceSiteID, ReceivingSiteID, SupplierID, Name, ProductCode, BarCode, ProductCategoryID, strChannels, ProductDepartmentID, SupplierProductCode, SearchType)
                        End If
                    Else
                        ProductSearchDS.Tables("PurchaseOrderDetail").Rows(0)("bActionSelect") = 1
                        ' Merging with preserveChanges set to True keeps dsMain's current values
                        ' where a merged row matches an existing one.
                        dsMain.Merge(ProductSearchDS, True)
                        Cursor.Current = Cursors.Default
                        ' The grid is unbound before GridInitialize and rebound afterwards, so the
                        ' merged table is shown through a fresh layout before GridDraw.
                        dgvDetails.DataSource = Nothing
                        GridInitialize()
                        dgvDetails.DataSource = dsMain.Tables("PurchaseOrderDetail").DefaultView
                        GridDraw()
                    End If
                End If


            Else
                Cursor.Current = Cursors.Default
                MsgBox("Product not found.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If


        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            ' The Finally block restores the default cursor on every exit path, including the
            ' early Exit Sub returns.
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Returns True only when at least one row is selected with a quantity above zero. A missing
    ''' detail table gives False with no message.
    ''' </summary>
    Private Function CheckItemsSelected() As Boolean
        Try
            Dim ret As Boolean = False

            If Not dsMain.Tables("PurchaseOrderDetail") Is Nothing Then
                If dsMain.Tables("PurchaseOrderDetail").Select("bActionSelect = 1 AND ChosenOrderQty > 0").Length > 0 Then
                    ret = True
                Else
                    MsgBox("Products should be selected before achieving this status.", MsgBoxStyle.Information, "salestar connect")
                End If
            End If

            Return ret

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function


    Private Function MandatoryStatusesFulfilled() As Boolean
        Try

            ' Mandatory statuses are checked in OrderStatusTypeID order, so the message names the
            ' first one found missing.
            For Each rowStatusType As DataRow In dsLookups.Tables("PurchaseOrderStatus").Select("MandatoryBeforeFinalised=" & True, "OrderStatusTypeID ASC")
                Dim IsMandatoryStatusFulfilled As Boolean = False
                ' A status counts as reached when the event audit holds any row whose
                ' OrderStatusID equals that status's PurchaseOrderStatusID.
                For Each rowStatusAudit As DataRow In dsMain.Tables("tblEventAudit").Select("OrderStatusID=" & rowStatusType.Item("PurchaseOrderStatusID"))
                    IsMandatoryStatusFulfilled = True
                Next
                If Not IsMandatoryStatusFulfilled Then
                    MsgBox(String.Format("Order should have achieved {0} status before finalising.", CStr(rowStatusType.Item("Description"))), MsgBoxStyle.Information, "salestar connect")
                    Return False
                End If
            Next

            Return True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the lookup marks the given OrderStatusTypeID as mandatory before
    ''' finalising. A value of zero or below returns True without a lookup.
    ''' </summary>
    Private Function IsMandatoryStatus(ByVal POStatusType As Integer) As Boolean
        Try
            If POStatusType > 0 Then
                Dim drSet As DataRow() = dsLookups.Tables("PurchaseOrderStatus").Select("MandatoryBeforeFinalised=1 AND OrderStatusTypeID=" & POStatusType.ToString())
                If drSet.Length > 0 Then
                    Return True
                Else
                    Return False
                End If
            Else

                Return True
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the event audit holds a row whose OrderStatusID equals the given value. A
    ''' value of zero or below returns True without checking.
    ''' </summary>
    Private Function IsStatuseFulfilled(ByVal POStatusType As Integer) As Boolean
        Try
            If POStatusType > 0 Then
                Dim drSet As DataRow() = dsMain.Tables("tblEventAudit").Select("OrderStatusID=" & POStatusType.ToString())
                If drSet.Length > 0 Then
                    Return True
                Else
                    Return False
                End If
            Else

                Return True
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

End Class
'end of namespace callarel
