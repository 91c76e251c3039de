' Shows and edits one supplier's own code and ID for a product. It either updates the existing
' supplier-product link or, when allowed, creates a new one. The parameterised constructor fetches
' the link data from the web service and fills the labels and text boxes through LoadData. Saving
' runs from btnSave_Click to save to SaveProductSupplerChangers, which sends only changed rows
' back; save then writes the new code into the owner form when it is one of the listed types.
' mSaveFailed is shared by these three methods, so a service failure is reported once and keeps
' the dialog open.
Option Compare Text

Imports Calritro.View.Common

Public Class frmSupplierProductDetails
    ''' <summary>
    ''' Dataset returned by the service in the constructor; save edits its tblProductSupplier rows
    ''' in place, so its change tracking decides what SaveProductSupplerChangers sends.
    ''' </summary>
    Private mdsProductSupplierUpdate As DataSet
    Private mSupplierid As Integer
    Private mProductID As Integer
    ''' <summary>
    ''' When True, a missing supplier-product link is created on save instead of rejected; LoadData
    ''' and save both branch on it.
    ''' </summary>
    Private mAllowAddProductSupplier As Boolean = False
    ''' <summary>
    ''' Name of an extra grid cell that save writes the code into on purchase order owners; with the
    ''' default "SupplierProductCode", the same cell is written twice.
    ''' </summary>
    Private strEditColumnName As String
    ''' <summary>
    ''' Set only when the service save throws; btnSave_Click resets it before each attempt and reads
    ''' it to decide whether to close, and save's handler reads it to avoid a second message.
    ''' </summary>
    Private mSaveFailed As Boolean = False

    ''' <summary>
    ''' Leaves the dataset and IDs unset; the form is only filled by the other overload.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
    Public Sub New(ByVal SupplierID As Integer, ByVal ProductID As Integer, _
        ByVal AllowAddProductSupplier As Boolean, Optional ByVal strEditingColumnName As String = "SupplierProductCode")
        InitializeComponent()
        ' This query must run before LoadData, which reads the dataset; the dealer code comes from
        ' the session.
        mdsProductSupplierUpdate = Common.oWS.SuppliersProductList(SupplierID, ProductID, cSession.DealerCode)
        mAllowAddProductSupplier = AllowAddProductSupplier
        mSupplierid = SupplierID
        mProductID = ProductID
        strEditColumnName = strEditingColumnName
        LoadData()
    End Sub
    Private Sub LoadData()
        Dim drProduct As DataRow()
        Dim drProductSupplier As DataRow()
        Dim dsNewSupplier As DataSet
        Try
            ' The product name comes from the session cache, not the service, and a product
            ' missing there ends the load.
            drProduct = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & mProductID)
            If drProduct.Length > 0 Then
                lblProductName.Text = drProduct(0)("Name")
                ' Names over 30 characters are cut to 28 characters plus "...", so a 40-character
                ' name shows as 31 characters, and the full name goes into the tooltip.
                If lblProductName.Text.Length > 30 Then
                    lblProductName.Text = Mid(lblProductName.Text, 1, 28) & "..."
                    ToolTip.SetToolTip(lblProductName, drProduct(0)("Name"))
                End If
            Else
                mCommon.MsgBox("Invalid product or product not active", MsgBoxStyle.Information, "salestar connect")
                ' Exit Sub stops the supplier fields from being filled after closing.
                Me.Close()
                Exit Sub
            End If
            ' Only the first row is shown, and save writes back to that same first row.
            If mdsProductSupplierUpdate.Tables("tblProductSupplier").Rows.Count > 0 Then
                drProductSupplier = mdsProductSupplierUpdate.Tables("tblProductSupplier").Select
                If drProductSupplier.Length > 0 Then
                    lblSupplierName.Text = drProductSupplier(0)("SupplierName")
                    ' Appending "" turns a DBNull code or ID into an empty string, so the
                    ' assignment doesn't fail.
                    txtSupplierProductcode.Text = (drProductSupplier(0)("SupplierProductCode") & "")
                    txtSupplierProductID.Text = (drProductSupplier(0)("SupplierProductID") & "")
                End If
            Else
                If mAllowAddProductSupplier = True Then
                    ' No link exists yet, so the supplier name comes from the supplier list and
                    ' the inputs start blank for a new entry.
                    dsNewSupplier = Common.oWS.SupplierList(mSupplierid, cSession.DealerCode)
                    If dsNewSupplier.Tables(0).Rows.Count > 0 Then
                        lblSupplierName.Text = dsNewSupplier.Tables(0).Rows(0)("Name")
                        txtSupplierProductcode.Text = ""
                        txtSupplierProductID.Text = ""
                    Else
                        mCommon.MsgBox("Invalid supplier", MsgBoxStyle.Information, "salestar connect")
                    End If
                Else
                    ' Without permission to add, a missing link closes the dialog.
                    mCommon.MsgBox("Invalid product for this supplier", MsgBoxStyle.Information, "salestar connect")
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub SaveProductSupplerChangers()
        Try
            Dim dsChanges As DataSet
            ' GetChanges returns only added or modified rows, or Nothing when there are none, so
            ' an unchanged dataset makes no service call.
            dsChanges = mdsProductSupplierUpdate.GetChanges
            If dsChanges Is Nothing = False Then
                Common.oWS.SaveProductSupplier(dsChanges, cSession.DealerCode)
            End If
        Catch ex As Exception
            ' The error is reported and rethrown, so save() skips its success message and the
            ' owner update.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            mSaveFailed = True
            Throw
        End Try
    End Sub

    Private Sub save()
        Dim drNew As DataRow
        Dim drProductSupplier As DataRow()

        Try
            ' There are three cases: rows exist and Select returns current ones; rows exist but
            ' Select returns none; or the table is empty. The last two add a new row only when
            ' adding is allowed.
            If mdsProductSupplierUpdate.Tables("tblProductSupplier").Rows.Count > 0 Then
                drProductSupplier = mdsProductSupplierUpdate.Tables("tblProductSupplier").Select
                If drProductSupplier.Length > 0 Then
                    ' Edits the first row, the one LoadData displayed, and records the logged-in
                    ' employee as the updater.
                    drProductSupplier(0)("SupplierProductCode") = txtSupplierProductcode.Text.Trim
                    drProductSupplier(0)("SupplierProductID") = txtSupplierProductID.Text.Trim
                    drProductSupplier(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    SaveProductSupplerChangers()
                    mCommon.MsgBox("Saved successfully.", MsgBoxStyle.Information, "salestar connect")
                Else
                    If mAllowAddProductSupplier = True Then
                        ' The row is added to the table before its values are set, so it is
                        ' tracked as Added and GetChanges includes it.
                        drNew = mdsProductSupplierUpdate.Tables("tblProductSupplier").NewRow
                        mdsProductSupplierUpdate.Tables("tblProductSupplier").Rows.Add(drNew)
                        drNew("ProductID") = mProductID
                        drNew("CountryID") = cSession.LogedInCountryID
                        drNew("SupplierID") = mSupplierid
                        drNew("bActive") = 1
                        drNew("bDefaultSupplier") = 0
                        drNew("SupplierProductCode") = txtSupplierProductcode.Text.Trim
                        drNew("SupplierProductID") = txtSupplierProductID.Text.Trim
                        drNew("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        SaveProductSupplerChangers()
                        mCommon.MsgBox("Saved successfully.", MsgBoxStyle.Information, "salestar connect")
                    Else
                        mCommon.MsgBox("Invalid product for this supplier", MsgBoxStyle.Information, "salestar connect")
                    End If
                End If
            Else
                If mAllowAddProductSupplier = True Then
                    drNew = mdsProductSupplierUpdate.Tables("tblProductSupplier").NewRow
                    mdsProductSupplierUpdate.Tables("tblProductSupplier").Rows.Add(drNew)
                    drNew("ProductID") = mProductID
                    drNew("CountryID") = cSession.LogedInCountryID
                    drNew("SupplierID") = mSupplierid
                    drNew("bActive") = 1
                    drNew("bDefaultSupplier") = 0
                    drNew("SupplierProductCode") = txtSupplierProductcode.Text.Trim
                    drNew("SupplierProductID") = txtSupplierProductID.Text.Trim
                    drNew("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    SaveProductSupplerChangers()
                    mCommon.MsgBox("Saved successfully.", MsgBoxStyle.Information, "salestar connect")
                Else
                    mCommon.MsgBox("Invalid product for this supplier", MsgBoxStyle.Information, "salestar connect")
                End If
            End If

            ' Runs after whichever branch above finished without an exception; owners of these
            ' types receive the trimmed code through their NewSupplierProductCode property.
            If TypeOf SalestarOwner Is frmProductSearchForChannels Then
                DirectCast(SalestarOwner, frmProductSearchForChannels).NewSupplierProductCode = txtSupplierProductcode.Text.Trim
            ElseIf TypeOf SalestarOwner Is frmSaleFulfillment Then
                DirectCast(SalestarOwner, frmSaleFulfillment).NewSupplierProductCode = txtSupplierProductcode.Text.Trim
            ElseIf TypeOf SalestarOwner Is frmCallCentreFullfillmentConnectionWizard Then
                DirectCast(SalestarOwner, frmCallCentreFullfillmentConnectionWizard).NewSupplierProductCode = txtSupplierProductcode.Text.Trim
            ElseIf TypeOf SalestarOwner Is frmSaleFulFillmentDealsandMatrix Then
                DirectCast(SalestarOwner, frmSaleFulFillmentDealsandMatrix).NewSupplierProductCode = txtSupplierProductcode.Text.Trim
            ElseIf TypeOf SalestarOwner Is frmStockTransferDetail Then
                DirectCast(SalestarOwner, frmStockTransferDetail).NewSupplierProductCode = txtSupplierProductcode.Text.Trim
            ElseIf TypeOf SalestarOwner Is frmSaleDistribution Then
                DirectCast(SalestarOwner, frmSaleDistribution).NewSupplierProductCode = txtSupplierProductcode.Text.Trim
            End If


            ' Purchase order owners are updated directly in the current grid row: first
            ' SupplierProductCode, then IntegratedSupplierProductCode only when that column
            ' exists, then the cell named by strEditColumnName.
            If TypeOf SalestarOwner Is frmPurchaseOrderDetails Then
                ' The owner's grid needs a current cell, because its row is the one being edited.
                DirectCast(SalestarOwner, frmPurchaseOrderDetails).dgvDetails.CurrentCell.OwningRow.Cells("SupplierProductCode").Value = txtSupplierProductcode.Text.Trim

                If DirectCast(SalestarOwner, frmPurchaseOrderDetails).dgvDetails.Columns.Contains("IntegratedSupplierProductCode") Then
                    DirectCast(SalestarOwner, frmPurchaseOrderDetails).dgvDetails.CurrentCell.OwningRow.Cells("IntegratedSupplierProductCode").Value = txtSupplierProductcode.Text.Trim
                End If

                DirectCast(SalestarOwner, frmPurchaseOrderDetails).dgvDetails.CurrentCell.OwningRow.Cells(strEditColumnName).Value = txtSupplierProductcode.Text.Trim
            End If

            If TypeOf SalestarOwner Is frmPurchaseOrder Then
                DirectCast(SalestarOwner, frmPurchaseOrder).dgvDetails.CurrentCell.OwningRow.Cells("SupplierProductCode").Value = txtSupplierProductcode.Text.Trim

                If DirectCast(SalestarOwner, frmPurchaseOrder).dgvDetails.Columns.Contains("IntegratedSupplierProductCode") Then
                    DirectCast(SalestarOwner, frmPurchaseOrder).dgvDetails.CurrentCell.OwningRow.Cells("IntegratedSupplierProductCode").Value = txtSupplierProductcode.Text.Trim
                End If

                DirectCast(SalestarOwner, frmPurchaseOrder).dgvDetails.CurrentCell.OwningRow.Cells(strEditColumnName).Value = txtSupplierProductcode.Text.Trim
            End If

            If TypeOf SalestarOwner Is frmStockTransfer Then
                ' Stock transfer owners are updated through the CurrentRow of their grid rather
                ' than a property.
                DirectCast(SalestarOwner, frmStockTransfer).dgSTDetail.CurrentRow.Cells("SupplierProductCode").Value = txtSupplierProductcode.Text.Trim
            End If

            If TypeOf SalestarOwner Is frmDespatchDetail Then
                DirectCast(SalestarOwner, frmDespatchDetail).NewSupplierProductCode = txtSupplierProductcode.Text.Trim
            End If

            If TypeOf SalestarOwner Is frmDespatch Then
                DirectCast(SalestarOwner, frmDespatch).NewSupplierProductCode = txtSupplierProductcode.Text.Trim
            End If

            If TypeOf SalestarOwner Is frmSale Then
                DirectCast(SalestarOwner, frmSale).NewSupplierProductCode = txtSupplierProductcode.Text.Trim
            End If

            If TypeOf SalestarOwner Is frmRetailNew Then
                DirectCast(SalestarOwner, frmRetailNew).NewSupplierProductCode = txtSupplierProductcode.Text.Trim
            End If


        Catch ex As Exception
            ' A service failure was already shown by SaveProductSupplerChangers, so only other
            ' errors are reported here; those leave mSaveFailed False, so btnSave_Click still
            ' closes the dialog.
            If mSaveFailed = False Then mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Nothing is sent to the service, since the dataset is only edited inside save.
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' A blank or whitespace-only code is rejected before any row is touched; the supplier
            ' product ID may be left empty.
            If txtSupplierProductcode.Text.Trim.Equals("") Then
                mCommon.MsgBox("Please enter supplier product code", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            ' Reset so that a failure from an earlier click does not keep the dialog open.
            mSaveFailed = False
            save()
            ' save() handles its own errors. The dialog stays open when the service save fails.
            If mSaveFailed = False Then Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
End Class
