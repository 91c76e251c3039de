' Generates purchase orders from the product grid, either per site or per sale order, and shows a
' summary of what was created. After a successful run it locks the form, and the Cancel button
' unlocks it, clears it and reloads its lookups. Several pieces of form state are shared across
' these steps: dtDispalyProductDetails holds the rows being ordered, bGeneratedGPO records that a
' generation ran, and the four panels hold the controls that get locked and unlocked. Option
' Compare Text makes the string comparisons here, such as the control-name checks,
' case-insensitive.
Option Compare Text

#Region " Imports "

Imports Microsoft.VisualBasic.CallType
Imports Salestar.Shared.Stock
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports Salestar.Shared.Stock.StockConstants
Imports Calritro.View.Common
Imports Salestar.Report
Imports Salestar.Reports
Imports Calritro.View.Stock
Imports Salestar.Transformers
Imports Salestar.Presenters.Stock
Imports callarel.POSetup

#End Region

Partial Public Class frmGlobalPurchaseOrder
    Inherits ReportPageBase

#Region "Global Members"
#End Region

#Region "Functions"


    ''' <summary>
    ''' Runs only when the product table has at least one row; otherwise nothing happens. The steps
    ''' are validate, check quantities, call GeneratePO, summarise the result, then lock the form.
    ''' </summary>
    Private Sub OnGeneratePOForSite()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The shared status field is set to 1 on every attempt, even when validation or the
            ' zero-quantity prompt then stops the run.
            iPoStatusID = 1

            If dtDispalyProductDetails IsNot Nothing AndAlso dtDispalyProductDetails.Rows.Count > 0 Then
                Dim dsChanges As New DataSet

                If Not ValidateInputs() Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                Dim bFoundZeroQty As Boolean = False
                For Each row As DataRow In dtDispalyProductDetails.Rows
                    ' Stops at the first row whose quantity is not above zero. For example,
                    ' quantities 5, 0, 3 set the flag at the second row, and a negative quantity
                    ' also counts.
                    If Not row("PurchaseQty") > 0 Then
                        bFoundZeroQty = True
                        Exit For
                    End If
                Next

                Dim bIgnoreZeroRows As Boolean = False

                If bFoundZeroQty Then
                    ' DefaultButton2 makes No the default answer. MsgBoxResult.Yes and
                    ' DialogResult.Yes share the value 6, so this comparison matches a Yes answer.
                    If MsgBox("Some product(s) are having zero quantities. Do you want to continue?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "salestar connect") = DialogResult.Yes Then
                        bIgnoreZeroRows = True
                    End If
                End If

                ' Answering No abandons the run before anything is generated. Answering Yes does
                ' not filter the zero rows here; the table is passed on as it is.
                If bFoundZeroQty AndAlso Not bIgnoreZeroRows Then
                    Exit Sub
                End If

                ' An empty or missing result ends the method without a message and without locking
                ' the form.
                dsChanges = GeneratePO()
                If dsChanges Is Nothing OrElse dsChanges.Tables.Count = 0 Then
                    Exit Sub
                End If


                Dim sTextToShow As String
                sTextToShow = "Purchase order generation completed." & vbCrLf
                If dsChanges IsNot Nothing AndAlso dsChanges.Tables("PurchaseOrder") IsNot Nothing AndAlso dsChanges.Tables("tblSupplier") IsNot Nothing Then
                    dsChanges.Tables("PurchaseOrder").DefaultView.Sort = "SupplierID ASC"

                    If dsChanges IsNot Nothing AndAlso dsChanges.Tables("PurchaseOrder") IsNot Nothing AndAlso dsChanges.Tables("PurchaseOrder").Rows.Count > 0 Then

                        For Each Row As DataRow In dsChanges.Tables("PurchaseOrder").Rows
                            ' The filter is built by concatenating the supplier id. A purchase
                            ' order whose supplier is missing from tblSupplier is left out of the
                            ' summary.
                            Dim Rows() As DataRow = dsChanges.Tables("tblSupplier").Select("SupplierID =" & Row("SupplierID"))
                            If Rows.Length > 0 Then
                                ' Amount is TotalAmount plus TotalTaxAmount, with a null tax
                                ' treated as 0, rounded to two decimals. For example, 100.456 +
                                ' 20.09 = 120.546, which shows as 120.55. A null TotalAmount makes
                                ' the whole amount 0 even when tax is present. A null SiteID is
                                ' passed to GetSiteName as 0.
                                sTextToShow = sTextToShow & "Generated: " & Row("Reference") & " for Site: " & GetSiteName(CInt(If(IsDBNull(Row("SiteID")), 0, CInt(Row("SiteID"))))) & ", Supplier: " & Rows(0)("Name") & ", Amount: " & cSession.CurrencySymbol & " " & Decimal.Round(CDec(If(IsDBNull(Row("TotalAmount")), 0, CDec(Row("TotalAmount")) + CDec(IIf(IsDBNull(Row("TotalTaxAmount")), 0, Row("TotalTaxAmount"))))), 2).ToString & " " & vbCrLf
                            End If
                        Next
                        ' The summary dialog appears only when at least one purchase order row
                        ' came back. Locking below happens either way.
                        Me.Cursor = Cursors.Default

                        Dim frm As New frmWebSaleMessage
                        frm.sText = sTextToShow
                        frm.SalestarOwner = Me
                        frm.StartPosition = FormStartPosition.CenterScreen
                        frm.ShowDialog()
                        frm.Dispose()

                    End If
                End If
                'Disable Controls

                For Each ctrl As Control In pnlHeading.Controls
                    ctrl.Enabled = False
                Next

                ' Only the direct children of each panel are disabled. Controls nested inside
                ' containers follow their container's Enabled state.
                For Each ctrl As Control In pnlControls.Controls
                    ctrl.Enabled = False
                Next

                For Each ctrl As Control In pnlDetails.Controls
                    ctrl.Enabled = False
                Next

                For Each ctrl As Control In pnlBottom.Controls
                    ' Close and Cancel stay enabled so the user can leave or reset through
                    ' btnCancel_Click. Thanks to Option Compare Text, this name match ignores
                    ' case.
                    If ctrl.Name = "btnClose" OrElse ctrl.Name = "btnCancel" Then
                    Else
                        ctrl.Enabled = False
                    End If
                Next

                ' This flag is what makes btnCancel_Click re-enable the panels.
                bGeneratedGPO = True

            End If
        Catch ex As Exception
            ' Exceptions are passed on to the caller rather than shown here.
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as OnGeneratePOForSite except that it calls GeneratePOForSO. A change to the
    ''' shared steps has to be made in both methods.
    ''' </summary>
    Private Sub OnGeneratePOForSO()
        Try

            Me.Cursor = Cursors.WaitCursor
            iPoStatusID = 1

            If dtDispalyProductDetails IsNot Nothing AndAlso dtDispalyProductDetails.Rows.Count > 0 Then
                Dim dsChanges As New DataSet

                ' The colon puts both statements under the single-line If, so the cursor is reset
                ' and the method exits only when validation fails.
                If Not ValidateInputs() Then Me.Cursor = Cursors.Default : Exit Sub

                Dim bFoundZeroQty As Boolean = False
                For Each row As DataRow In dtDispalyProductDetails.Rows
                    If Not row("PurchaseQty") > 0 Then
                        bFoundZeroQty = True
                        Exit For
                    End If
                Next

                Dim bIgnoreZeroRows As Boolean = False

                If bFoundZeroQty Then
                    If MsgBox("Some product(s) are having zero quantities. Do you want to continue?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "salestar connect") = DialogResult.Yes Then
                        bIgnoreZeroRows = True
                    End If
                End If

                If bFoundZeroQty AndAlso Not bIgnoreZeroRows Then
                    Exit Sub
                End If

                ' The sale-order generator must return the same PurchaseOrder and tblSupplier
                ' tables that the summary below reads.
                dsChanges = GeneratePOForSO()
                If dsChanges Is Nothing OrElse dsChanges.Tables.Count = 0 Then
                    Exit Sub
                End If


                Dim sTextToShow As String
                sTextToShow = "Purchase order generation completed." & vbCrLf
                If dsChanges IsNot Nothing AndAlso dsChanges.Tables("PurchaseOrder") IsNot Nothing AndAlso dsChanges.Tables("tblSupplier") IsNot Nothing Then
                    dsChanges.Tables("PurchaseOrder").DefaultView.Sort = "SupplierID ASC"

                    If dsChanges IsNot Nothing AndAlso dsChanges.Tables("PurchaseOrder") IsNot Nothing AndAlso dsChanges.Tables("PurchaseOrder").Rows.Count > 0 Then

                        For Each Row As DataRow In dsChanges.Tables("PurchaseOrder").Rows
                            Dim Rows() As DataRow = dsChanges.Tables("tblSupplier").Select("SupplierID =" & Row("SupplierID"))
                            If Rows.Length > 0 Then
                                sTextToShow = sTextToShow & "Generated: " & Row("Reference") & " for Site: " & GetSiteName(CInt(If(IsDBNull(Row("SiteID")), 0, CInt(Row("SiteID"))))) & ", Supplier: " & Rows(0)("Name") & ", Amount: " & cSession.CurrencySymbol & " " & Decimal.Round(CDec(If(IsDBNull(Row("TotalAmount")), 0, CDec(Row("TotalAmount")) + CDec(IIf(IsDBNull(Row("TotalTaxAmount")), 0, Row("TotalTaxAmount"))))), 2).ToString & " " & vbCrLf
                            End If
                        Next
                        Me.Cursor = Cursors.Default

                        Dim frm As New frmWebSaleMessage
                        frm.sText = sTextToShow
                        frm.SalestarOwner = Me
                        frm.StartPosition = FormStartPosition.CenterScreen
                        frm.ShowDialog()
                        frm.Dispose()
                    End If
                End If

                'Disable Controls
                For Each ctrl As Control In pnlHeading.Controls
                    ctrl.Enabled = False
                Next

                For Each ctrl As Control In pnlControls.Controls
                    ctrl.Enabled = False
                Next

                For Each ctrl As Control In pnlDetails.Controls
                    ctrl.Enabled = False
                Next

                For Each ctrl As Control In pnlBottom.Controls
                    If ctrl.Name = "btnClose" OrElse ctrl.Name = "btnCancel" Then
                    Else
                        ctrl.Enabled = False
                    End If
                Next

                ' Marks the form as generated so Cancel knows to unlock it.
                bGeneratedGPO = True

            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Resets the form to a fresh entry state. Panels are re-enabled only after a generation, and
    ''' the data and selections are cleared and the lookups reloaded on every click.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Try

            If bGeneratedGPO Then
                'Enable Controls
                For Each ctrl As Control In pnlHeading.Controls
                    ' The two address text boxes are kept disabled while every other heading
                    ' control is re-enabled.
                    If ctrl.Name = txtAddressDelivery.Name OrElse ctrl.Name = txtAddressInvoice.Name Then
                        ctrl.Enabled = False
                        Continue For
                    End If
                    ctrl.Enabled = True
                Next

                For Each ctrl As Control In pnlControls.Controls
                    ctrl.Enabled = True
                Next

                For Each ctrl As Control In pnlDetails.Controls
                    ctrl.Enabled = True
                Next

                For Each ctrl As Control In pnlBottom.Controls
                    ' Every bottom-panel control is re-enabled, including those that stayed
                    ' enabled during the lock.
                    ctrl.Enabled = True
                Next
            End If

            'Clear Datasets
            If dsMain IsNot Nothing AndAlso dsMain.Tables.Count > 0 Then
                For Each dtItem As DataTable In dsMain.Tables
                    ' DataTable.Clear removes the rows but keeps the columns, so these tables can
                    ' be refilled without being rebuilt.
                    dtItem.Clear()
                Next
            End If

            If dtDispalyProductDetails IsNot Nothing Then
                dtDispalyProductDetails.Rows.Clear()
            End If

            If dgvDetails IsNot Nothing AndAlso dgvDetails.Rows.Count > 0 Then
                dgvDetails.Rows.Clear()
            End If

            If dtSelectedSites IsNot Nothing Then
                dtSelectedSites.Rows.Clear()
            End If

            If dtSelectedProducts IsNot Nothing Then
                dtSelectedProducts.Rows.Clear()
            End If

            If dsLookups IsNot Nothing Then
                ' The lookup dataset is dropped before PopulateLookups runs below.
                dsLookups = Nothing
            End If
            ' The default delivery option depends on the current mode: customer address when sale
            ' orders are selected, purchased sites otherwise.
            If rbForSaleOrders.Checked Then
                rbDelivCustomerAddress.Checked = True
            Else
                rbPurchasedSites.Checked = True
            End If
            ' DataSource must be cleared first, because a ComboBox does not allow its Items
            ' collection to be modified while a DataSource is bound.
            cmbIssuingSite.DataSource = Nothing
            cmbAddressDelivery.DataSource = Nothing
            cmbAddressInvoice.DataSource = Nothing
            cboSpecifiedSite.DataSource = Nothing

            cmbIssuingSite.Items.Clear()
            cmbAddressDelivery.Items.Clear()
            cmbAddressInvoice.Items.Clear()
            cboSpecifiedSite.Items.Clear()

            txtAddressDelivery.Text = ""
            txtAddressInvoice.Text = ""

            txtContactPerson.Text = ""
            txtNote.Text = ""
            txtScanItem.Text = ""
            txtSelectedSites.Text = ""
            strSelectedCategoryIDs = ""

            chkProposedProducts.Checked = False
            chkPurchasedProducts.Checked = False

            dtpOrderDate.Value = System.DateTime.Now
            dtpDeliveryDueDate.Value = System.DateTime.Now

            ' Totals reset to the session currency symbol followed by 0.00.
            lblTotalAmount.Text = cSession.CurrencySymbol & "0.00"
            lblTotalTax.Text = cSession.CurrencySymbol & "0.00"
            lblTotalGrand.Text = cSession.CurrencySymbol & "0.00"

            ' If the lookups fail to load, the method stops here. bGeneratedGPO, bASNFileImport
            ' and the selected sale orders are then left as they were.
            If Not PopulateLookups(True) Then Exit Sub

            SetDeliveryAddressToDefault()
            bGeneratedGPO = False
            bASNFileImport = False

            If dtSelectedSaleOrders IsNot Nothing Then dtSelectedSaleOrders = Nothing

        Catch ex As Exception
            ' The full exception text, including the stack trace, is shown instead of only the
            ' message.
            MsgBox(ex.ToString, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Sending is routed by IsCreateForSite to the site or the sale-order variant. The Finally
    ''' block restores the default cursor whether or not the send succeeds.
    ''' </summary>
    Private Sub btnSendGeneratePO_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSendGeneratePO.Click
        Try

            If IsCreateForSite Then
                SendGeneratedPOForSite()
            Else

                SendGeneratedPOForSO()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region

End Class
