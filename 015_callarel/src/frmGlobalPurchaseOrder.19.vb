' Part of the global purchase order form: it maps header kinds to grid column positions, fills the
' delivery and invoice address lists from the chosen site, and switches panels and radio buttons
' between ordering for sites and ordering for sale orders. SendGeneratedPOForSite is the main
' path. It validates input, confirms rows with zero quantity, calls GeneratePO, then prints each
' supplier's sent orders or offers to show them, depending on the supplier's send method. It then
' shows a summary of every generated order and locks the form. Option Compare Text makes every
' string comparison below case-insensitive, including the grid column names and control names.
Option Compare Text

Imports Calritro.View.Common
Imports System.Data
Imports System.Data.SqlClient
Imports System.Environment
Imports Calritro.View.UserControls
Imports Calritro.View.Presenter
Imports calritro.cardtransaction
Imports Calritro.Reports
Partial Public Class frmGlobalPurchaseOrder : Inherits ReportPageBase


    ''' <summary>
    ''' Maps a header kind to the position of the grid column with the matching name, or -1 when no
    ''' column has that name. A kind not listed leaves colName empty, which matches only a column
    ''' with an empty name.
    ''' </summary>
    Private Function getHeaderIndex(ByVal h As HeaderType) As Integer
        Dim colName = ""
        getHeaderIndex = 0
        If h = HeaderType.ProductID Then colName = "ProductID"
        If h = HeaderType.SiteID Then colName = "SiteID"

        If h = HeaderType.PurchaseQty Then colName = "PurchaseQty"
        If h = HeaderType.SupplierCost Then colName = "SupplierCost"

        If h = HeaderType.ASNStoreCode Then colName = "ASNStoreCode"
        If h = HeaderType.ASNFileKey Then colName = "ASNFileKey"
        If h = HeaderType.ASNProductCode Then colName = "ASNProductCode"
        If h = HeaderType.ASNOrderNumber Then colName = "ASNOrderNumber"

        ' The function's own return variable is the loop counter, so Exit Function returns the
        ' position being checked. For example, if "SiteID" is the third column, the loop stops at
        ' 2 and 2 is returned.
        For getHeaderIndex = 0 To dgvDetails.ColumnCount - 1
            If dgvDetails.Columns(getHeaderIndex).Name = colName Then
                Exit Function
            End If
        Next
        Return -1
    End Function


#Region "Site Selection For Purchase"

    Private Sub cboSpecifiedSite_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSpecifiedSite.SelectedValueChanged
        Try

            ' Clone copies the address table's columns and primary key but no rows. Both address
            ' lists are bound to this table, so they share at most the one address of the selected
            ' site.
            Dim dtShowAddress As DataTable = dsLookups.Tables("tblAddress").Clone
            Dim dr As DataRow
            Dim drNew As DataRow

            If dsLookups IsNot Nothing AndAlso dsLookups.Tables("tblSite") IsNot Nothing AndAlso dsLookups.Tables("tblSite").Rows.Count > 0 Then
                ' The filter is built by joining text, so the selected value must be a numeric
                ' site ID, giving for example "SiteID =7".
                Dim drsite As DataRow() = dsLookups.Tables("tblSite").Select("SiteID =" & cboSpecifiedSite.SelectedValue)
                If drsite.Length > 0 Then
                    Dim drAddress As DataRow() = dsLookups.Tables("tblAddress").Select("AddressID =" & drsite(0)("AddressID"))
                    If drAddress.Length > 0 Then
                        If dtShowAddress IsNot Nothing Then
                            dtShowAddress.Rows.Clear()
                            drNew = dtShowAddress.NewRow
                            ' Null ID and address fields become 0 or empty text, so the bound
                            ' lists always have a value and display text to show.
                            drNew.Item("AddressID") = IIf(IsDBNull(drAddress(0).Item("AddressID")), 0, drAddress(0).Item("AddressID"))
                            drNew.Item("FullAddress") = IIf(IsDBNull(drAddress(0).Item("FullAddress")), "", drAddress(0).Item("FullAddress"))
                            drNew.Item("ShortAddress") = IIf(IsDBNull(drAddress(0).Item("ShortAddress")), "", drAddress(0).Item("ShortAddress"))
                            ' CountryID comes from the form's iCountryID rather than from the
                            ' address row.
                            drNew.Item("CountryID") = iCountryID
                            dtShowAddress.Rows.Add(drNew)
                        End If
                    End If
                End If
            End If

            With cmbAddressDelivery
                ' DataSource is cleared before Items.Clear, because a WinForms ComboBox does not
                ' allow its Items to be changed while it is data-bound.
                .DataSource = Nothing
                .Items.Clear()
                .DataSource = dtShowAddress
                .ValueMember = "AddressID"
                .DisplayMember = "ShortAddress"
            End With

            With cmbAddressInvoice
                .DataSource = Nothing
                .Items.Clear()
                .DataSource = dtShowAddress
                .ValueMember = "AddressID"
                .DisplayMember = "ShortAddress"
            End With

            ' The site list and the delivery list are enabled again here, whether or not an
            ' address was found.
            cboSpecifiedSite.Enabled = True
            cmbAddressDelivery.Enabled = True

            ' Find uses the primary key copied by Clone. With one row, the selected value is that
            ' row's AddressID. With no row, nothing is found and the text box is cleared.
            drNew = dtShowAddress.Rows.Find(cmbAddressDelivery.SelectedValue)
            If drNew IsNot Nothing Then
                ' A postcode is appended after a comma only when the row holds one, for example "1
                ' Mill Lane" becomes "1 Mill Lane,AB1 2CD". drNew sets no PostCode, so that column
                ' keeps whatever default the cloned schema gives it.
                txtAddressDelivery.Text = (drNew.Item("FullAddress").ToString()) + IIf(IsDBNull(drNew.Item("PostCode")), "", "," & drNew.Item("PostCode").ToString())
            Else
                txtAddressDelivery.Text = ""
            End If

            ' The invoice address is looked up the same way, from the invoice list's own selection
            ' on the shared table.
            dr = dtShowAddress.Rows.Find(cmbAddressInvoice.SelectedValue)
            If dr IsNot Nothing Then
                txtAddressInvoice.Text = (dr.Item("FullAddress").ToString()) + IIf(IsDBNull(dr.Item("PostCode")), "", "," & dr.Item("PostCode").ToString())
            Else
                txtAddressInvoice.Text = ""
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resets the form through the Cancel handler, then shows the controls for the current mode.
    ''' Site mode shows the site list, the back-order menu item and the specified-site option. Sale
    ''' order mode shows the single-order panel and the customer-address option.
    ''' </summary>
    Private Sub OnCreatePOForChanged()
        Try
            Call btnCancel_Click(New System.Object, New System.EventArgs)

            pnlPurchasingForSiteList.Visible = IsCreateForSite
            pnlGenerateSinglePO.Visible = Not (IsCreateForSite)
            rbDelivCustomerAddress.Visible = Not (IsCreateForSite)
            ' In sale order mode rbSpecifiedSite is hidden, so the customer-address option is
            ' moved up to take its place.
            rbDelivCustomerAddress.Top = rbSpecifiedSite.Top
            ' Changing Checked raises rbDelivCustomerAddress_CheckedChanged when the value
            ' differs, which refreshes the panels and the delivery address.
            rbDelivCustomerAddress.Checked = Not (IsCreateForSite)

            ''if sale order is selected for generation of single purchase order, set the text for site selection tool tip here
            If Not (IsCreateForSite) Then
                txtSelectedSites.Text = String.Empty
                ToolTip1.SetToolTip(btnSiteSelect, "Search SaleOrder(s)")
            Else
                ToolTip1.SetToolTip(btnSiteSelect, "Search Site(s)")
            End If

            ' Sale orders are picked through btnSiteSelect, so it is usable only in sale order
            ' mode; the tooltip set above matches that.
            btnSiteSelect.Enabled = Not (IsCreateForSite)

            tsmiBackOrderedAuto.Visible = IsCreateForSite
            rbSpecifiedSite.Visible = IsCreateForSite

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The specified-site panel is shown only when the customer's address is not chosen as the
    ''' delivery address.
    ''' </summary>
    Private Sub rbDelivCustomerAddress_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbDelivCustomerAddress.CheckedChanged
        Try
            If rbDelivCustomerAddress.Checked Then
                pnlSpecifiedSite.Visible = False
            Else
                pnlSpecifiedSite.Visible = True
            End If
            SetDeliveryAddressOnSelectCustomerAddress()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' When the customer's address is chosen, shows or hides the delivery address based on how many
    ''' selected sale orders have a positive ID. With two or more there is no single address to
    ''' show, so the label and text box are hidden. With exactly one, that order's DeliveryAddress
    ''' is copied in.
    ''' </summary>
    Private Sub SetDeliveryAddressOnSelectCustomerAddress()
        Try
            Dim SOCount As Integer
            ' Without the customer-address option the site address from
            ' cboSpecifiedSite_SelectedValueChanged applies, so the fields stay visible and
            ' unchanged.
            If rbDelivCustomerAddress.Checked = False Then
                lblDeliveryAddress.Visible = True
                txtAddressDelivery.Visible = True
                Exit Sub
            End If

            If dtSelectedSaleOrders IsNot Nothing AndAlso dtSelectedSaleOrders.Rows.Count > 0 Then
                Dim drforSOList As DataRow() = dtSelectedSaleOrders.Select("SaleOrderID > 0")
                If drforSOList IsNot Nothing AndAlso drforSOList.Length > 0 Then
                    SOCount = drforSOList.Length
                End If
            End If
            ' SOCount stays 0 when there are no selected orders, so the fields are shown in that
            ' case too.
            If SOCount > 1 Then
                lblDeliveryAddress.Visible = False
                txtAddressDelivery.Visible = False
            Else
                lblDeliveryAddress.Visible = True
                txtAddressDelivery.Visible = True
            End If


            If SOCount = 1 Then
                ' The address is taken from the table's first row, with a null DeliveryAddress
                ' shown as empty text.
                Dim drSO As DataRow = dtSelectedSaleOrders.Rows(0)
                Dim sAddress As String = IIf(IsDBNull(drSO("DeliveryAddress")), String.Empty, drSO("DeliveryAddress").ToString)
                txtAddressDelivery.Text = sAddress
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' A single combined order delivers to the purchasing sites, so the customer-address option is
    ''' hidden and rbPurchasedSites is forced on. When unchecked, the customer address becomes the
    ''' default again in sale order mode.
    ''' </summary>
    Private Sub chkGenerateSinglePO_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGenerateSinglePO.CheckedChanged
        Try
            If chkGenerateSinglePO.Checked Then
                rbDelivCustomerAddress.Visible = False
                rbPurchasedSites.Checked = True
            Else
                rbDelivCustomerAddress.Visible = True
                If rbForSaleOrders.Checked Then
                    rbDelivCustomerAddress.Checked = True
                End If
                rbPurchasedSites.Checked = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Purchase Order Page Functionality"

    ''' <summary>
    ''' Generates purchase orders from the displayed product rows and reports the results. Nothing
    ''' happens when there are no rows or when ValidateInputs fails.
    ''' </summary>
    Private Sub SendGeneratedPOForSite()
        Try
            ' Status 3 is set before generating. Only orders returned with status 3 are printed or
            ' offered for viewing below.
            iPoStatusID = 3
            Me.Cursor = Cursors.WaitCursor

            If dtDispalyProductDetails IsNot Nothing AndAlso dtDispalyProductDetails.Rows.Count > 0 Then
                Dim dsSiteID As New DataSet()

                If ValidateInputs() = False Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                Dim bIsAtLeastOneRowZero As Boolean = False

                ' Stops at the first row whose PurchaseQty is not above zero. One such row is
                ' enough to ask the user before going on.
                For Each dr As DataRow In dtDispalyProductDetails.Rows
                    If Not (dr.Item("PurchaseQty") > 0) Then
                        bIsAtLeastOneRowZero = True
                        Exit For
                    End If
                Next dr

                Dim bProceed As Boolean = False
                If bIsAtLeastOneRowZero Then
                    ' DefaultButton2 makes No the default answer, so pressing Enter cancels
                    ' generation when some quantities are zero.
                    If mCommon.MsgBox("Some product(s) are having zero quantities. Do you want to continue?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "calritro connect") = Windows.Forms.DialogResult.Yes Then bProceed = True
                End If

                If Not bIsAtLeastOneRowZero OrElse bProceed Then
                    dsSiteID = GeneratePO()
                    ' An empty result ends the method here; the Finally block still restores the
                    ' cursor.
                    If dsSiteID Is Nothing OrElse dsSiteID.Tables.Count = 0 Then
                        Exit Sub
                    End If

                    Dim message As String = "Purchase order generation completed." & vbNewLine
                    If dsSiteID IsNot Nothing AndAlso dsSiteID.Tables("PurchaseOrder") IsNot Nothing AndAlso dsSiteID.Tables("tblSupplier") IsNot Nothing Then
                        If dsSiteID.Tables("PurchaseOrder").Select("PurchaseOrderStatusID = 3").Length > 0 Then

                            Dim bShowAllPOs As Boolean = False
                            Dim bDialogDisplayed As Boolean = False
                            ' Goes through each supplier's send method. Methods 3 and 9 print
                            ' every status-3 order for that supplier straight away, with the last
                            ' PrintPO argument set to True. Every other method, including a
                            ' non-numeric one, asks "view the purchase orders?" and then shows the
                            ' orders with that argument set to False.
                            For Each dr As DataRow In dsSiteID.Tables("tblSupplier").Rows

                                If IsNumeric(dr.Item("PurchaseOrderSendMethod")) Then

                                    Select Case dr.Item("PurchaseOrderSendMethod")
                                        Case 3, 9
                                            Dim drSelectedPOs() As DataRow = dsSiteID.Tables("PurchaseOrder").Select("SupplierID =" & dr.Item("SupplierID") & "And PurchaseOrderStatusID = 3")
                                            For Each dr1 As DataRow In drSelectedPOs
                                                PrintPO(True, CInt(dr1("PurchaseOrderID")), dr("SupplierID"), True)
                                            Next
                                        Case 4, 5, 8
                                            ' bDialogDisplayed and bShowAllPOs are shared across
                                            ' all suppliers, so the question is asked at most
                                            ' once. For example, with suppliers using methods 4
                                            ' and then 6, the first asks and the second reuses
                                            ' that answer.
                                            If Not bShowAllPOs AndAlso Not bDialogDisplayed Then
                                                If mCommon.MsgBox("Do you want to view the purchase orders ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "calritro connect") = Windows.Forms.DialogResult.No Then bShowAllPOs = False Else bShowAllPOs = True
                                                bDialogDisplayed = True
                                            End If

                                            If bShowAllPOs Then
                                                Dim drSelectedPOs() As DataRow = dsSiteID.Tables("PurchaseOrder").Select("SupplierID =" & dr.Item("SupplierID") & "And PurchaseOrderStatusID = 3")
                                                For Each dr1 As DataRow In drSelectedPOs
                                                    PrintPO(True, CInt(dr1("PurchaseOrderID")), dr("SupplierID"), False)
                                                Next
                                            End If

                                        Case 6
                                            If Not bShowAllPOs AndAlso Not bDialogDisplayed Then
                                                If mCommon.MsgBox("Do you want to view the purchase orders ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "calritro connect") = Windows.Forms.DialogResult.No Then bShowAllPOs = False Else bShowAllPOs = True
                                                bDialogDisplayed = True
                                            End If

                                            If bShowAllPOs Then
                                                Dim drSelectedPOs() As DataRow = dsSiteID.Tables("PurchaseOrder").Select("SupplierID =" & dr.Item("SupplierID") & "And PurchaseOrderStatusID = 3")
                                                For Each dr1 As DataRow In drSelectedPOs
                                                    PrintPO(True, CInt(dr1("PurchaseOrderID")), dr("SupplierID"), False)
                                                Next
                                            End If
                                        Case Else
                                            If Not bShowAllPOs AndAlso Not bDialogDisplayed Then
                                                If mCommon.MsgBox("Do you want to view the purchase orders ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "calritro connect") = Windows.Forms.DialogResult.No Then bShowAllPOs = False Else bShowAllPOs = True
                                                bDialogDisplayed = True
                                            End If

                                            If bShowAllPOs Then
                                                Dim drSelectedPOs() As DataRow = dsSiteID.Tables("PurchaseOrder").Select("SupplierID =" & dr.Item("SupplierID") & "And PurchaseOrderStatusID = 3")
                                                For Each dr1 As DataRow In drSelectedPOs
                                                    PrintPO(True, CInt(dr1("PurchaseOrderID")), dr("SupplierID"), False)
                                                Next
                                            End If
                                    End Select
                                Else
                                    If Not bShowAllPOs AndAlso Not bDialogDisplayed Then
                                        If mCommon.MsgBox("Do you want to view the purchase orders ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "calritro connect") = Windows.Forms.DialogResult.No Then bShowAllPOs = False Else bShowAllPOs = True
                                        bDialogDisplayed = True
                                    End If

                                    If bShowAllPOs Then
                                        Dim drSelectedPOs() As DataRow = dsSiteID.Tables("PurchaseOrder").Select("SupplierID =" & dr.Item("SupplierID") & "And PurchaseOrderStatusID = 3")
                                        For Each dr1 As DataRow In drSelectedPOs
                                            PrintPO(True, CInt(dr1("PurchaseOrderID")), dr("SupplierID"), False)

                                        Next
                                    End If
                                End If

                            Next
                        End If

                        dsSiteID.Tables("PurchaseOrder").DefaultView.Sort = "SupplierID ASC"

                        ' Builds one summary line per generated order that has a matching supplier
                        ' row; orders with no supplier row are left out.
                        If dsSiteID IsNot Nothing AndAlso dsSiteID.Tables("PurchaseOrder") IsNot Nothing AndAlso dsSiteID.Tables("PurchaseOrder").Rows.Count > 0 Then
                            For Each dr As DataRow In dsSiteID.Tables("PurchaseOrder").Rows
                                Dim drSupplier() As DataRow = dsSiteID.Tables("tblSupplier").Select("SupplierID =" & dr.Item("SupplierID"))

                                If drSupplier.Length > 0 Then

                                    ' The amount is TotalAmount plus TotalTaxAmount, rounded to 2
                                    ' decimals. For example, 120.456 + 24.09 = 144.546 is shown as
                                    ' 144.55. A null SiteID is passed to GetSiteName as 0.
                                    message = message & "Generated: " & dr.Item("Reference") & " for Site: " & GetSiteName(IIf(IsDBNull(dr.Item("SiteID")), 0, CInt(dr.Item("SiteID")))) & ", Supplier: " & drSupplier(0).Item("Name") & ", Amount: " & Calritro.View.Common.cSession.CurrencySymbol & " " & (Decimal.Round((CDec(IIf(IsDBNull(dr.Item("TotalAmount")), 0, CDec(dr.Item("TotalAmount")) + CDec(IIf(IsDBNull(dr.Item("TotalTaxAmount")), 0, dr.Item("TotalTaxAmount")))))), 2)).ToString & " " & vbNewLine

                                End If
                            Next
                            Me.Cursor = Cursors.Default
                            ' The summary dialog is modal, and it is disposed once the user closes
                            ' it.
                            Dim frm As New frmWebSaleMessage
                            frm.sText = message
                            frm.sLable = ""
                            frm.CalritroOwner = Me
                            frm.StartPosition = FormStartPosition.CenterScreen
                            frm.ShowDialog()
                            frm.Dispose()
                        End If
                    End If

                    ' Once orders are generated, all heading, control and detail inputs are
                    ' disabled, and so is every bottom button except Close and Cancel. Cancel is
                    ' the way back to an editable form, as OnCreatePOForChanged uses it to reset.
                    For Each c As Control In pnlHeading.Controls
                        c.Enabled = False
                    Next
                    For Each c As Control In pnlControls.Controls
                        c.Enabled = False
                    Next
                    For Each c As Control In pnlDetails.Controls
                        c.Enabled = False
                    Next
                    For Each c As Control In pnlBottom.Controls
                        If c.Name <> "btnClose" AndAlso c.Name <> "btnCancel" Then
                            c.Enabled = False
                        End If
                    Next
                    ' Records that this form has already generated orders.
                    bGeneratedGPO = True
                End If
            End If
        Catch ex As Exception
            ' The full exception text, with its stack trace, is shown rather than only the
            ' message.
            mCommon.MsgBox(ex.ToString, MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' Restores the normal cursor on every exit path, including the early exits and errors.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

End Class
