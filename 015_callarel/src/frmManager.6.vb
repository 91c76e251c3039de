' Prepares the filter area of the manager screen for the work-list state being opened. DrowFilter
' first moves the next auto-refresh time forward by the configured interval. It then sorts and
' filters the default views of the form's shared lookup DataSets (channels, sites, statuses,
' couriers, suppliers, employees, proof review and quality, networks) and builds a small
' network-status table. A Select Case on State shows the matching panels, binds their combos to
' those views, clears text boxes and sets default date ranges, with further branches chosen by
' iTag or by the Tag of lviCurrentItem. After the Select, the channel combos are reset to value 0,
' except the pick-list channel combo in the despatch state; Option Compare Text makes every State
' comparison ignore letter case.
Option Compare Text
Imports Calritro.View.UserControls
Imports Calritro.View.Common
Imports System.Windows.Forms.ListViewItem
Imports Calritro.View.Repair
Imports Calritro.View.Sale
Imports System.Data.SqlClient
Imports Calritro.View.Utility
Imports Calritro.View.Customer
Imports Calritro.View.Supplier
Imports Calritro.View.Stock
Imports Calritro.Reports
Imports Calritro.View.Commission
Imports Calritro.View.StaffCommission
Imports Calritro.Presenter.Services
Imports System.Net
Imports System.Net.Mail
Imports Calritro.View
Partial Public Class frmManager
    Inherits callarel.ReportPageBase


    ''' <summary>
    ''' Sets up the filter controls for State. iTag picks sub-layouts inside several states and
    ''' defaults to 0, which matches none of the tag values tested below, so those states fall to
    ''' their Else or default layout. Other branches read lviCurrentItem.Tag instead of iTag, and
    ''' the two are tested separately.
    ''' </summary>
    Private Sub DrowFilter(ByVal State As String, Optional ByVal iTag As Integer = 0)

        ' The next refresh time is now plus RefreshInterval read as hh:mm. Mid takes characters
        ' 1-2 as hours and everything from character 4 as minutes, and Val reads only the leading
        ' digits. For example "01:30" gives Val("01") = 1 hour and Val("30") = 30 minutes, so a
        ' call at 10:00 sets 11:30. A part with no leading digits reads as 0 and adds nothing.
        LastRefreshTime = System.DateTime.Now
        LastRefreshTime = LastRefreshTime.AddHours(Val(Mid(RefreshInterval, 1, 2)))
        LastRefreshTime = LastRefreshTime.AddMinutes(Val(Mid(RefreshInterval, 4, 5)))

        ' The new DataSets created here are replaced below by the form's member DataSets. Because
        ' DataSet is a reference type, every filter and sort set on their DefaultView changes the
        ' same view object that the members, and any other code holding those objects, also see.
        Dim dsDefaultChannel As New DataSet
        Dim dsDefaultChannel1 As New DataSet


        Dim dsSite As New DataSet
        Dim dsGrnStatus As New DataSet
        Dim dsSrnStatus As New DataSet
        Dim dsDespatchStatus As New DataSet
        Dim dsCourier As New DataSet, dsSupplier As New DataSet
        Dim ds As DataSet, dsPoStatus As New DataSet
        Dim dsEmp As New DataSet
        Dim dv As DataView
        Dim dsProofReview As New DataSet
        ' The send-to-credit-control button starts hidden on every call. Only the
        ' authorisation-pending path further down (list item tag 7 with the credit-control setting
        ' on) shows it again.
        btnSendToCrControl.Visible = False
        dsDefaultChannel = m_dsChannel
        dsDefaultChannel1 = m_dsChannel1

        Dim dr As DataRow
        ' Only active channels are listed, ordered by ChannelID. Every channel combo bound in the
        ' Select below uses this view.
        dv = dsDefaultChannel.Tables(0).DefaultView
        dv.RowFilter = "bactive = 1"
        dv.Sort = "ChannelID"

        ' The second channel set gets the same active-only filter and ChannelID order.
        dv = dsDefaultChannel1.Tables(0).DefaultView
        dv.RowFilter = "bActive = 1"
        dv.Sort = "ChannelID"

        ' Sites are sorted by SiteID here, but the sort is replaced by Name before the Select
        ' binds any site combo.
        dsSite = m_dsSite
        dv = dsSite.Tables(0).DefaultView
        dv.Sort = "SiteID"

        ' Each status view is sorted on an ID column: the SRN set on DespatchStatusID and the
        ' despatch set on SaleOrderStatusID. DataView.Sort throws if the named column is not in
        ' the set's first table, so each name must match that table.
        dsGrnStatus = m_dsGrnStatus
        dv = dsGrnStatus.Tables(0).DefaultView
        dv.Sort = "GRNStatusID"

        dsSrnStatus = m_dsSrnStatus
        dv = dsSrnStatus.Tables(0).DefaultView
        dv.Sort = "DespatchStatusID"

        dsDespatchStatus = m_dsDespatchStatus
        dv = dsDespatchStatus.Tables(0).DefaultView
        dv.Sort = "SaleOrderStatusID"


        dsCourier = m_dsCourier
        dv = dsCourier.Tables(0).DefaultView
        dv.Sort = "deliverymethodID"

        dsSupplier = m_dsSupplier
        dv = dsSupplier.Tables(0).DefaultView
        ' Concatenating True gives the filter text "bIsActive=True", so the supplier combos bound
        ' below list only active suppliers, ordered by Name.
        dv.RowFilter = "bIsActive=" & True
        dv.Sort = "Name"

        ds = New DataSet

        ' This is the shared PO status set. The supplier-delivery state deletes rows from its
        ' PurchaseOrderStatus table, and those deletions stay in the shared table for later calls
        ' and for the other PO states that bind the same table.
        dsPoStatus = m_dsPOStatus

        ' dv now points at the employee view; its sort is set only in the states that bind an
        ' employee combo.
        dsEmp = m_dsEmploee
        dv = dsEmp.Tables(0).DefaultView

        dsProofReview = m_dsProofReview


        ' Declared As Object, so Columns, NewRow and Rows are bound late, at run time. The table
        ' holds the statuses offered in cboNetwirkStatus: a blank row with StatusID -1 first, then
        ' 3 and 6. Both columns are strings, so the IDs are stored as "-1", "3" and "6".
        Dim dsstatus As Object
        dsstatus = New DataTable
        Dim dStatusID As DataColumn
        dStatusID = New DataColumn("StatusID")
        dStatusID.DataType = Type.GetType("System.String")
        dsstatus.Columns.Add(dStatusID)

        Dim dStatusName As DataColumn
        dStatusName = New DataColumn("NetworkStatusName")
        dStatusName.DataType = Type.GetType("System.String")
        dsstatus.Columns.Add(dStatusName)

        ' The blank -1 row comes first so the combo opens with an empty choice rather than a real
        ' status.
        Dim drstatus As DataRow
        drstatus = dsstatus.NewRow
        drstatus("StatusID") = -1
        drstatus("NetworkStatusName") = ""
        dsstatus.Rows.Add(drstatus)

        drstatus = dsstatus.NewRow
        drstatus("StatusID") = 3
        drstatus("NetworkStatusName") = "Declined"
        dsstatus.Rows.Add(drstatus)

        drstatus = dsstatus.NewRow

        drstatus("StatusID") = 6
        drstatus("NetworkStatusName") = "Pending"
        dsstatus.Rows.Add(drstatus)

        ' This three-row list stays bound unless the ListConnections branch for list item tag 13
        ' replaces it with a four-row one.
        cboNetwirkStatus.DisplayMember = "NetworkStatusName"
        cboNetwirkStatus.ValueMember = "StatusID"
        cboNetwirkStatus.DataSource = dsstatus


        ' The proof review and proof quality views are sorted by their IDs; only the proofs-review
        ' state binds them.
        dv = dsProofReview.Tables(0).DefaultView
        dv.Sort = "ProofReviewStatusID"


        Dim dsProofQuality As DataSet
        dsProofQuality = m_dsProofQuality

        dv = dsProofQuality.Tables(0).DefaultView
        dv.Sort = "ProofQualityID"

        Dim dsNetwork As DataSet
        dsNetwork = m_dsNetworks

        ' dv is left pointing at the tblNetwork view. Nothing reassigns dv before the Select,
        ' where the ListDealerConnections branch binds cmbNetworks to it, so any new dv assignment
        ' between here and there would change what that combo lists.
        dv = dsNetwork.Tables("tblNetwork").DefaultView

        ' Sorting the site view by Name replaces the SiteID sort above, so every site combo lists
        ' sites alphabetically.
        dsSite.Tables(0).DefaultView.Sort = "Name"

        HidePanal()
        ' lblRef gets its default caption on each call because only the document-print state
        ' changes it.
        lblRef.Text = "Reference:"

        ' Select Case runs only the first case that matches State, and with Option Compare Text
        ' the match ignores letter case.
        Select Case State
            Case "DefectItemReceivePending"
                pnlDefectItemReceivePending.Visible = True
                chkSelectAll.Visible = True

            Case "DefectItemInspectionPending"
                pnlRepairItemInspectionPending.Visible = True
                chkSelectAll.Visible = True

            Case "DefectItemRepairInprogress"
                pnlRepairInProgress.Visible = True
                chkSelectAll.Visible = True

            Case "Loanphonereturnpending"
                pnlLoanPhoneReturnPending.Visible = True
                chkSelectAll.Visible = True

            Case "DefectItemCheckout"
                pnlDefectItemCheckout.Visible = True
                chkSelectAll.Visible = True

            ' The employee view is sorted by UserName before binding. The sort is set on the
            ' shared view, so it also stays in place for any other combo bound to that view.
            Case "LayAwaySales"
                pnlSaleOrderLayaway.Visible = True
                With cmbEmployee
                    dsEmp.Tables(0).DefaultView.Sort = "UserName"
                    .DisplayMember = "UserName"
                    .ValueMember = "EmployeeID"

                    .DataSource = dsEmp.Tables(0).DefaultView
                End With


                With cmbSite
                    .DisplayMember = "Name"
                    .ValueMember = "SiteID"
                    .DataSource = dsSite.Tables(0).DefaultView
                End With

            Case "DealerApprovalProcess"
                pnlDealerApprovalSearch.Visible = True
                chkSelectAll.Visible = True
            Case "ListConnections"
                ' ListConnections binds the channel and site combos and clears the four search
                ' boxes before the panel is shown.
                btnSaleOrder.Location = New System.Drawing.Point(1, 4)

                Me.cboChannel.DisplayMember = "Name"
                Me.cboChannel.ValueMember = "ChannelID"
                Me.cboChannel.DataSource = dsDefaultChannel.Tables(0).DefaultView

                Me.cboSite.DisplayMember = "Name"
                Me.cboSite.ValueMember = "SiteID"
                Me.cboSite.DataSource = dsSite.Tables(0).DefaultView
                Me.txtSalesOrderRef.Text = ""
                Me.txtCustomer.Text = ""
                Me.txtPhone.Text = ""
                Me.txtContactref.Text = ""
                Me.pnlListConnections.Visible = True
                If CInt(lviCurrentItem.Tag) = 13 Or CInt(lviCurrentItem.Tag) = 6 Then  'pending activation(contract back) or pending despatch
                    Me.chkSelectAll.Visible = True

                    ' List item tag 13 replaces the status table with a fresh one that also offers
                    ' StatusID 2, "Conditionally Accepted", and rebinds the combo to it. Tag 6
                    ' keeps the three-row table bound earlier.
                    If CInt(lviCurrentItem.Tag) = 13 Then
                        dsstatus = New DataTable
                        dStatusID = New DataColumn("StatusID")
                        dStatusID.DataType = Type.GetType("System.String")
                        dsstatus.Columns.Add(dStatusID)

                        dStatusName = New DataColumn("NetworkStatusName")
                        dStatusName.DataType = Type.GetType("System.String")
                        dsstatus.Columns.Add(dStatusName)

                        drstatus = dsstatus.NewRow
                        drstatus("StatusID") = -1
                        drstatus("NetworkStatusName") = ""
                        dsstatus.Rows.Add(drstatus)

                        drstatus = dsstatus.NewRow
                        drstatus("StatusID") = 3
                        drstatus("NetworkStatusName") = "Declined"
                        dsstatus.Rows.Add(drstatus)

                        drstatus = dsstatus.NewRow

                        drstatus("StatusID") = 6
                        drstatus("NetworkStatusName") = "Pending"
                        dsstatus.Rows.Add(drstatus)

                        drstatus = dsstatus.NewRow
                        drstatus("StatusID") = 2
                        drstatus("NetworkStatusName") = "Conditionally Accepted"
                        dsstatus.Rows.Add(drstatus)
                        cboNetwirkStatus.DisplayMember = "NetworkStatusName"
                        cboNetwirkStatus.ValueMember = "StatusID"
                        cboNetwirkStatus.DataSource = dsstatus
                    End If

                    Me.lblStatus.Visible = True
                    Me.cboNetwirkStatus.Visible = True
                    ' The select-all box was shown for both tags just above; tag 6 hides it again,
                    ' so in this branch only tag 13 allows bulk selection. The status label and
                    ' combo stay visible for both.
                    If CInt(lviCurrentItem.Tag) = 6 Then
                        Me.chkSelectAll.Visible = False
                    End If


                Else
                    ' Any other list item tag hides bulk selection and the status filter.
                    Me.chkSelectAll.Visible = False
                    Me.lblStatus.Visible = False
                    Me.cboNetwirkStatus.Visible = False

                End If
                ' The allocate panel is shown only when the allocate-stock setting is on; this
                ' method does not hide it in the Else case.
                If mbAllocateStock = True Then
                    Me.pnlAllocate.Visible = True
                End If
                ' ListConnections hides the tariff search and shows the connection reference.
                ' ListEquipmentPending uses the same panel with these visibilities reversed.
                Me.lblTariff.Visible = False
                Me.txtTariffSearch.Visible = False
                Me.lblconnectionRef.Visible = True
                Me.txtContactref.Visible = True

            ' Both states share the sale-order panel. The date range, its labels and the product
            ' code start hidden, and only ListSingleInvoiceSaleOrders also shows the
            ' raise-invoices panel.
            Case "ListSingleInvoiceSaleOrders", "ListFullfilmentDespatchPending"
                Me.cbo2Channel.DisplayMember = "Name"
                Me.cbo2Channel.ValueMember = "ChannelID"
                Me.cbo2Channel.DataSource = dsDefaultChannel.Tables(0).DefaultView

                Me.cbo2Site.DisplayMember = "Name"
                Me.cbo2Site.ValueMember = "SiteID"
                Me.cbo2Site.DataSource = dsSite.Tables(0).DefaultView
                Me.txt2SaleOrderRef.Text = ""
                Me.txt2Customer.Text = ""
                Me.dtpSaleOrderFrom.Visible = False
                Me.dtpSaleOrderTo.Visible = False
                Me.Label52.Visible = False
                Me.Label53.Visible = False
                Me.Label58.Visible = False
                Me.txtProCode.Visible = False
                Me.pnlListSaleOrders.Visible = True
                Me.chkSelectAll.Visible = True
                btnSaleOrder.Location = New System.Drawing.Point(1, 5)
                btnSaleOrderFulfilment.Location = New System.Drawing.Point(3, 4)
                If Not State = "ListFullfilmentDespatchPending" Then
                    Me.pnlRequirementPendingRaiseInvoices.Visible = True
                End If
                lblFullfilment.Visible = False
                cmbFulfillment.Visible = False
                Me.lblDealerCategory2.Visible = False
                Me.cmbDealerCategory2.Visible = False
                ' Tag 40 swaps the site filter for the fulfilment filter. The site label and combo
                ' are hidden and the fulfilment label and combo take their positions. The product
                ' code and date range appear, and the raise-invoices button is hidden. The From
                ' date starts 30 days back: called on 31 March, it is 1 March.
                If iTag = 40 Then
                    lblFullfilment.Visible = True
                    cmbFulfillment.Visible = True
                    Me.Label9.Visible = False
                    Me.cbo2Site.Visible = False
                    lblFullfilment.Location = Me.Label9.Location
                    cmbFulfillment.Location = cbo2Site.Location
                    Me.Label58.Visible = True
                    Me.txtProCode.Visible = True
                    btnRequirementPending_RaiseInvoices.Visible = False
                    dtpSaleOrderFrom.Value = Date.Now.AddDays(-30)
                    Me.dtpSaleOrderFrom.Visible = True
                    Me.dtpSaleOrderTo.Visible = True
                    Me.Label52.Visible = True
                    Me.Label53.Visible = True
                Else
                    lblFullfilment.Visible = False
                    cmbFulfillment.Visible = False
                    btnRequirementPending_RaiseInvoices.Visible = True
                    pnlRequirementPendingRaiseInvoices.Width = 220
                    btnRequirementPending_RaiseInvoices.Location = New System.Drawing.Point(4, 5)
                    btnRaisePrintInvoices.Location = New System.Drawing.Point(104, 5)
                    btnRaisePrintInvoices.Visible = True
                    Me.Label9.Visible = True

                End If

            ' Three sale-order lists share this panel. The channel and site combos are bound and
            ' the reference and customer boxes are cleared before tag-specific layout.
            Case "ListSaleOrders", "ListReturnSaleOrders", "ListRejectedOrders"
                Me.cbo2Channel.DisplayMember = "Name"
                Me.cbo2Channel.ValueMember = "ChannelID"
                Me.cbo2Channel.DataSource = dsDefaultChannel.Tables(0).DefaultView

                Me.cbo2Site.DisplayMember = "Name"
                Me.cbo2Site.ValueMember = "SiteID"
                Me.cbo2Site.DataSource = dsSite.Tables(0).DefaultView
                Me.txt2SaleOrderRef.Text = ""
                Me.txt2Customer.Text = ""
                ' Tag 9 hides the date range but shows the product code and the site label, and
                ' moves the sale-order and back-order allocate buttons.
                If iTag = 9 Then
                    btnSaleOrder.Location = New System.Drawing.Point(1, 4)
                    btnSiteAllocateBackOrder.Location = New System.Drawing.Point(193, 4)
                    Me.dtpSaleOrderFrom.Visible = False
                    Me.dtpSaleOrderTo.Visible = False
                    Me.Label52.Visible = False
                    Me.Label53.Visible = False

                    Me.Label58.Visible = True
                    Me.txtProCode.Visible = True
                    Me.lblFullfilment.Visible = False
                    cmbFulfillment.Visible = False

                    Me.Label9.Visible = True
                    ' Distributors get the dealer-category filter below the other fields; others
                    ' have it hidden.
                    If bDistributor Then
                        Me.lblDealerCategory2.Visible = True
                        Me.cmbDealerCategory2.Visible = True
                        Me.lblDealerCategory2.Location = New System.Drawing.Point(10, 74)
                        Me.cmbDealerCategory2.Location = New System.Drawing.Point(109, 69)
                        ' The shared category set is copied before the "<< All >>" row is
                        ' inserted. The extra row, with CustomerCategoryID 0, therefore goes only
                        ' into this combo's list and does not pile up in dsDealerCategory on each
                        ' call. It is inserted at index 0 so All is listed first. If
                        ' dsDealerCategory is Nothing, the combo is shown but keeps whatever it
                        ' was bound to before.
                        If Not dsDealerCategory Is Nothing Then
                            Dim dsCategory As DataSet
                            dsCategory = dsDealerCategory.Copy()
                            Dim drCategory As DataRow
                            drCategory = dsCategory.Tables("tblCustomerCategory").NewRow
                            drCategory.Item("CustomerCategoryID") = 0
                            drCategory.Item("Name") = mCommon.TranslateText("<< All >>", "")
                            dsCategory.Tables("tblCustomerCategory").Rows.InsertAt(drCategory, 0)

                            With Me.cmbDealerCategory2
                                .DisplayMember = "Name"
                                .ValueMember = "CustomerCategoryID"
                                .DataSource = dsCategory.Tables("tblCustomerCategory").DefaultView
                            End With
                        End If
                    Else
                        Me.lblDealerCategory2.Visible = False
                        Me.cmbDealerCategory2.Visible = False
                    End If
                Else

                    ' Other tags hide the date range and the product code and also clear the
                    ' product code, so an old code does not carry into the search.
                    btnSendToCrControl.Location = New System.Drawing.Point(292, 5)
                    btncancelAtho.Location = New System.Drawing.Point(195, 5)
                    Me.dtpSaleOrderFrom.Visible = False
                    Me.dtpSaleOrderTo.Visible = False
                    Me.Label52.Visible = False
                    Me.Label53.Visible = False
                    Me.Label58.Visible = False
                    Me.txtProCode.Visible = False
                    Me.txtProCode.Text = ""

                    Me.lblDealerCategory2.Visible = False
                    Me.cmbDealerCategory2.Visible = False

                End If
                ' These tags allow bulk selection and move the sale-order button to (0, 5).
                If iTag = 7 OrElse iTag = 24 OrElse iTag = 27 OrElse iTag = 28 OrElse iTag = 34 OrElse iTag = 35 Then
                    chkSelectAll.Visible = True
                    btnSaleOrder.Location = New System.Drawing.Point(0, 5)
                End If

                If iTag = 34 Then
                    ' Tag 34 is also in the list above, so its button is first placed at (0, 5)
                    ' and then moved here to (1, 3).
                    btnSaleOrder.Location = New System.Drawing.Point(1, 3)
                End If
                Me.pnlListSaleOrders.Visible = True
                btnOrderValidateFail.Visible = False
                Select Case iTag
                    ' The order-validate panel, 195 pixels wide, is shown only for tags 34 and 35.
                    ' Its fail button is hidden just above for every tag.
                    Case 34, 35 'Payment and Email
                        pnlOrderValidate.Visible = True
                        pnlOrderValidate.Width = 195
                    Case Else
                        pnlOrderValidate.Visible = False

                End Select
                ' The identity-check panel is shown only for tag 37 and is hidden for every other
                ' tag of these three states.
                If iTag = 37 Then
                    Me.pnlIdentityCheck.Visible = True
                Else
                    Me.pnlIdentityCheck.Visible = False
                End If
                ' This test reads lviCurrentItem.Tag, not iTag. For these items the allocate panel
                ' follows the allocate-stock setting, and the credit-control setting decides
                ' whether the send-to-credit-control button can appear at all.
                If CInt(lviCurrentItem.Tag) = 2 Or CInt(lviCurrentItem.Tag) = 3 Or CInt(lviCurrentItem.Tag) = 37 Or CInt(lviCurrentItem.Tag) = 34 Or CInt(lviCurrentItem.Tag) = 7 Then
                    'pending authorization(sales return approve due to price diff)
                    If mbAllocateStock = True Then
                        Me.pnlAllocate.Visible = True
                    End If
                    If mbSystemSettingCreditControl = True Then
                        If CInt(lviCurrentItem.Tag) = 7 Then ' show Send to CC button only when authorisation pending item is selected
                            Me.btnSendToCrControl.Visible = True
                        End If
                    Else
                        ' With credit control off, the authorisation panel is narrowed by the
                        ' button's width plus a 10-pixel gap. For example, a 90-pixel button gives
                        ' a width of 400 - 90 - 10 = 300.
                        Me.btnSendToCrControl.Visible = False
                        'Setting the Panel Width to adjust the position of Ohter Button
                        Me.pnlSale_AuthorisationPending.Width = 400 - btnSendToCrControl.Width - 10
                    End If

                End If

            ' The despatch-pending list reuses the pick-list panel. It shows the status filter and
            ' the barcode box at the top and moves the reference, channel and customer fields down
            ' to make room.
            Case "ListPendingDespatch"
                Me.lbl3Status.Visible = True
                Me.Cbo3Status.Visible = True

                btnSaleOrder.Location = New System.Drawing.Point(1, 2)

                btnSiteAllocateDespatch.Location = New System.Drawing.Point(464, 2)


                lblProductBarCode.Visible = True
                Me.txtProductBarCode.Visible = True
                lblProductBarCode.Location = New System.Drawing.Point(8, 2)
                txtProductBarCode.Location = New System.Drawing.Point(132, 2)

                Label11.Location = New System.Drawing.Point(8, 34)
                txt3SaleOrderRef.Location = New System.Drawing.Point(132, 27)


                Label13.Location = New System.Drawing.Point(8, 57)
                cbo3Channel.Location = New System.Drawing.Point(132, 52)

                Label14.Location = New System.Drawing.Point(328, 4)
                txt3Customer.Location = New System.Drawing.Point(424, 2)

                ' The barcode box receives focus so typing goes straight into it.
                Me.txtProductBarCode.Focus()
                ' For distributors the dealer-category row sits at y 81 and pushes the
                ' display-records row to y 106. Without it, display-records takes y 81.
                If bDistributor Then
                    lblDealerCategory.Visible = True
                    cmbDealerCategory.Visible = True
                    Me.lblDealerCategory.Location = New System.Drawing.Point(8, 81)
                    Me.cmbDealerCategory.Location = New System.Drawing.Point(132, 77)

                    Me.lblDisplayRecords.Location = New System.Drawing.Point(8, 106)
                    Me.txtDisplayRecords.Location = New System.Drawing.Point(132, 102)

                    If Not dsDealerCategory Is Nothing Then
                        Dim dsCategory As DataSet
                        dsCategory = dsDealerCategory.Copy()
                        Dim drCategory As DataRow
                        drCategory = dsCategory.Tables("tblCustomerCategory").NewRow
                        drCategory.Item("CustomerCategoryID") = 0
                        drCategory.Item("Name") = mCommon.TranslateText("<< All >>", "")
                        dsCategory.Tables("tblCustomerCategory").Rows.InsertAt(drCategory, 0)

                        With Me.cmbDealerCategory
                            .DisplayMember = "Name"
                            .ValueMember = "CustomerCategoryID"
                            .DataSource = dsCategory.Tables("tblCustomerCategory").DefaultView
                        End With
                    End If
                Else
                    Me.lblDisplayRecords.Location = New System.Drawing.Point(8, 81)

                    Me.txtDisplayRecords.Location = New System.Drawing.Point(132, 77)
                    lblDealerCategory.Visible = False
                    cmbDealerCategory.Visible = False

                End If

                Me.dtpPickupfrom.Visible = False
                Me.dtpPickupTo.Visible = False
                Me.Label54.Visible = False
                Me.Label55.Visible = False

                Me.lblDisplayRecords.Visible = True
                Me.txtDisplayRecords.Visible = True
                Me.grpSearchGroup.Visible = True
                Me.rbnAll.Visible = True
                Me.rbnOnlyAccessory.Visible = True
                Me.rbnOther.Visible = True

                ' The channel and status combos and the search boxes are reset only on the first
                ' call; bRefreshStatus is then set True. Later calls keep what the user picked.
                ' The final channel reset after the Select also skips cbo3Channel for this state.
                If bRefreshStatus = False Then
                    With Me.cbo3Channel
                        .DisplayMember = "Name"
                        .ValueMember = "ChannelID"
                        .DataSource = dsDefaultChannel.Tables(0).DefaultView
                    End With
                    Me.Cbo3Status.Items.Clear()

                    ' The first status entry is the translated All text, and SelectedIndex 0
                    ' selects it.
                    Me.Cbo3Status.Items.Add(mCommon.TranslateText("<< All >>", ""))
                    Me.Cbo3Status.Items.Add("Partially Despatched")
                    Me.Cbo3Status.Items.Add("Completed")

                    Me.Cbo3Status.SelectedIndex = 0

                    Me.txt3SaleOrderRef.Text = ""
                    Me.txt3Customer.Text = ""
                    Me.txtProductBarCode.Text = ""
                    bRefreshStatus = True
                End If

                Me.pnlListPendingPickLists.Visible = True

            Case "ListPendingPickLists", "ListPendingDespatch"

                If State = "ListPendingPickLists" Then
                    Me.lbl3Status.Visible = False
                    Me.Cbo3Status.Visible = False

                    Me.chkSelectAll.Visible = True
                    btnSaleOrder.Location = New System.Drawing.Point(1, 6)

                Else


                    Me.lbl3Status.Visible = True
                    Me.Cbo3Status.Visible = True

                    btnSaleOrder.Location = New System.Drawing.Point(1, 2)

                    btnSiteAllocateDespatch.Location = New System.Drawing.Point(464, 2)
                End If
                Me.lblProductBarCode.Visible = False
                Me.txtProductBarCode.Visible = False
                ' Tag 11 shows the barcode box first and the reference and channel fields below
                ' it, and puts focus on the barcode box.
                If iTag = 11 Then
                    Me.lblProductBarCode.Visible = True
                    Me.txtProductBarCode.Visible = True

                    Me.lblProductBarCode.Location = New System.Drawing.Point(8, 13)
                    Me.txtProductBarCode.Location = New System.Drawing.Point(106, 11)

                    Label11.Location = New System.Drawing.Point(8, 44)
                    txt3SaleOrderRef.Location = New System.Drawing.Point(106, 38)


                    Label13.Location = New System.Drawing.Point(8, 69)
                    cbo3Channel.Location = New System.Drawing.Point(106, 66)
                    txtProductBarCode.Focus()
                End If
                ' Tag 10 has no barcode row, so the reference and channel fields move to the top
                ' and the customer field sits beside them. The dealer-category row follows the
                ' same copy-and-insert-All pattern for distributors.
                If iTag = 10 Then
                    Label11.Location = New System.Drawing.Point(8, 13)
                    txt3SaleOrderRef.Location = New System.Drawing.Point(106, 11)
                    Label13.Location = New System.Drawing.Point(8, 44)
                    cbo3Channel.Location = New System.Drawing.Point(106, 38)

                    Label14.Location = New System.Drawing.Point(328, 13)
                    txt3Customer.Location = New System.Drawing.Point(424, 11)
                    If bDistributor Then
                        Me.lblDealerCategory.Visible = True
                        Me.cmbDealerCategory.Visible = True
                        Me.lblDealerCategory.Location = New System.Drawing.Point(328, 44)
                        Me.cmbDealerCategory.Location = New System.Drawing.Point(424, 38)

                        If Not dsDealerCategory Is Nothing Then
                            Dim dsCategory As DataSet
                            dsCategory = dsDealerCategory.Copy()
                            Dim drCategory As DataRow
                            drCategory = dsCategory.Tables("tblCustomerCategory").NewRow
                            drCategory.Item("CustomerCategoryID") = 0
                            drCategory.Item("Name") = mCommon.TranslateText("<< All >>", "")
                            dsCategory.Tables("tblCustomerCategory").Rows.InsertAt(drCategory, 0)

                            With Me.cmbDealerCategory
                                .DisplayMember = "Name"
                                .ValueMember = "CustomerCategoryID"
                                .DataSource = dsCategory.Tables("tblCustomerCategory").DefaultView
                            End With
                        End If
                    Else
                        Me.lblDealerCategory.Visible = False
                        Me.cmbDealerCategory.Visible = False
                    End If
                End If
                ' Both tags hide the pickup date range. Only tag 11 shows the display-records
                ' count and the accessory/other radio group; tag 10 and every other tag hide them.
                If iTag = 11 Or iTag = 10 Then

                    Me.dtpPickupfrom.Visible = False
                    Me.dtpPickupTo.Visible = False
                    Me.Label54.Visible = False
                    Me.Label55.Visible = False
                    If iTag = 11 Then
                        Me.lblDisplayRecords.Visible = True
                        Me.txtDisplayRecords.Visible = True
                        Me.grpSearchGroup.Visible = True
                        Me.rbnAll.Visible = True
                        Me.rbnOnlyAccessory.Visible = True
                        Me.rbnOther.Visible = True
                    Else
                        Me.lblDisplayRecords.Visible = False
                        Me.txtDisplayRecords.Visible = False
                        Me.grpSearchGroup.Visible = False
                        Me.rbnAll.Visible = False
                        Me.rbnOnlyAccessory.Visible = False
                        Me.rbnOther.Visible = False
                    End If


                Else
                    Me.dtpPickupfrom.Visible = False
                    Me.dtpPickupTo.Visible = False
                    Me.Label54.Visible = False
                    Me.Label55.Visible = False

                    Me.lblDisplayRecords.Visible = False
                    Me.txtDisplayRecords.Visible = False
                    Me.grpSearchGroup.Visible = False
                    Me.rbnAll.Visible = False
                    Me.rbnOnlyAccessory.Visible = False
                    Me.rbnOther.Visible = False

                End If

                ' Unlike the despatch-state branch, this block rebinds the channel combo, resets
                ' the status to All and clears the reference and customer boxes on every call.
                With Me.cbo3Channel
                    .DisplayMember = "Name"
                    .ValueMember = "ChannelID"
                    .DataSource = dsDefaultChannel.Tables(0).DefaultView
                End With
                Me.Cbo3Status.Items.Clear()

                Me.Cbo3Status.Items.Add(mCommon.TranslateText("<< All >>", ""))
                Me.Cbo3Status.Items.Add("Partially Despatched")
                Me.Cbo3Status.Items.Add("Completed")

                Me.Cbo3Status.SelectedIndex = 0


                Me.txt3SaleOrderRef.Text = ""
                Me.txt3Customer.Text = ""

                Me.pnlListPendingPickLists.Visible = True
            Case "ListPendingFulfilmentInvoice"
                btnAccounts_FulfilmentInvPending_Raise.Location = New System.Drawing.Point(5, 5)
                txtFulfilmentRef.Text = ""
                Me.pnlListPendingFulfilmentInvoice.Visible = True
            ' The GRN status combo and the active-supplier combo are bound, and the three
            ' reference boxes are cleared.
            Case "ListPendingSupplierInvoicePayment"

                With Me.cbo5Status
                    .DisplayMember = "Name"
                    .ValueMember = "GrnStatusID"
                    .DataSource = dsGrnStatus.Tables(0).DefaultView
                End With

                Me.txt5GrnRef.Text = ""
                Me.txt5PurchaseRef.Text = ""
                Me.txtDeliveryRef.Text = ""
                Me.cboSupplier.DisplayMember = "Name"
                Me.cboSupplier.ValueMember = "SupplierID"
                Me.cboSupplier.DataSource = dsSupplier.Tables(0).DefaultView
                Me.pnlListPendingSupplierInvoicePayment.Visible = True
                ' The drop-down is sized for about 20 items. For example, an ItemHeight of 13
                ' gives (13 + 0.2) * 20 = 264, which is converted to the Integer the property
                ' takes.
                cboSupplier.DropDownHeight = (cboSupplier.ItemHeight + 0.2) * 20
            Case "ListPendingSupplierCreditNote"
                ' The status list is cleared before the items are added, so repeated calls do not
                ' duplicate them. Index 0 selects the translated All entry.
                CboStatus.Items.Clear()

                Me.CboStatus.Items.Add(mCommon.TranslateText("<< All >>", ""))
                Me.CboStatus.Items.Add("Partially Credited")
                Me.CboStatus.Items.Add("Completed")
                Me.CboStatus.SelectedIndex = 0

                Me.cmb14Supplier.DisplayMember = "Name"
                Me.cmb14Supplier.ValueMember = "SupplierID"
                Me.cmb14Supplier.DataSource = dsSupplier.Tables(0).DefaultView

                Me.txtSupplierReturnRef.Text = ""
                Me.txtDispatchRef.Text = ""


                Me.pnlListPendingSupplierCreditNote.Visible = True
                cmb14Supplier.DropDownHeight = (cmb14Supplier.ItemHeight + 0.2) * 20
            ' The delivery view of the despatch panel shows a tracking-number box in place of the
            ' channel filter and hides the dealer category.
            Case "ListPendingDespatchDelivery"

                Me.pnlDespatchCollectionPending.Visible = True
                Me.cbocourier.DisplayMember = "Name"
                Me.cbocourier.ValueMember = "deliverymethodID"
                Me.cbocourier.DataSource = dsCourier.Tables(0).DefaultView

                Me.lblchanel.Visible = False
                Me.lbltrackno.Visible = True

                Me.cboChannel8.Visible = False
                Me.txtTreckingNo.Visible = True

                ' Both combos are set to value 0, and the reference and tracking boxes are
                ' cleared.
                cbocourier.SelectedValue = 0
                cboChannel8.SelectedValue = 0
                Me.txtRef8.Text = ""

                Me.txtTreckingNo.Text = ""
                Me.lblDealerCategory3.Visible = False
                Me.cmbDealerCategory3.Visible = False

            Case "ListPendingDespatchCollection", "ListPendingDocumentPrint"
                ' Document print and collection share the despatch panel. Document print relabels
                ' the reference and hides the collect buttons, bulk selection and dealer category.
                ' Collection shows them, with the dealer category only for distributors.
                If State = "ListPendingDocumentPrint" Then

                    Me.lblRef.Text = "Sale/Despatch Ref.:"
                    Me.pnlDocumentPrint.Visible = True
                    Me.BtnCollectSelected.Visible = False
                    Me.chkSelectAll.Visible = False
                    Me.btnCollectWithoutEmail.Visible = False
                    Me.lblDealerCategory3.Visible = False
                    Me.cmbDealerCategory3.Visible = False
                Else
                    Me.BtnCollectSelected.Visible = True
                    Me.pnlDocumentPrint.Visible = False
                    Me.chkSelectAll.Visible = True
                    Me.btnCollectWithoutEmail.Visible = True
                    If bDistributor Then
                        Me.lblDealerCategory3.Visible = True
                        Me.cmbDealerCategory3.Visible = True
                        If Not dsDealerCategory Is Nothing Then
                            Dim dsCategory As DataSet
                            dsCategory = dsDealerCategory.Copy()
                            Dim drCategory As DataRow
                            drCategory = dsCategory.Tables("tblCustomerCategory").NewRow
                            drCategory.Item("CustomerCategoryID") = 0
                            drCategory.Item("Name") = mCommon.TranslateText("<< All >>", "")
                            dsCategory.Tables("tblCustomerCategory").Rows.InsertAt(drCategory, 0)

                            With Me.cmbDealerCategory3
                                .DisplayMember = "Name"
                                .ValueMember = "CustomerCategoryID"
                                .DataSource = dsCategory.Tables("tblCustomerCategory").DefaultView
                            End With
                        End If
                    Else
                        Me.lblDealerCategory3.Visible = False
                        Me.cmbDealerCategory3.Visible = False
                    End If


                End If
                ' Whichever path was taken, the courier and channel combos are then bound and the
                ' channel filter replaces the tracking box.
                Me.pnlDespatchCollectionPending.Visible = True
                Me.cbocourier.DisplayMember = "Name"
                Me.cbocourier.ValueMember = "deliverymethodID"
                Me.cbocourier.DataSource = dsCourier.Tables(0).DefaultView

                Me.cboChannel8.DisplayMember = "Name"
                Me.cboChannel8.ValueMember = "ChannelID"
                Me.cboChannel8.DataSource = dsDefaultChannel.Tables(0).DefaultView

                Me.lblchanel.Visible = True
                Me.lbltrackno.Visible = False

                Me.cboChannel8.Visible = True
                Me.txtTreckingNo.Visible = False

                cbocourier.SelectedValue = 0
                cboChannel8.SelectedValue = 0
                Me.txtRef8.Text = ""

                Me.txtTreckingNo.Text = ""
            ' Both invoice lists start one month back. The print list ends yesterday and the
            ' pending list ends today, so called on 10 May the print list covers 10 April to 9
            ' May.
            Case "ListPendingInvoice", "ListPrintPenddingInvoices"
                txtinvoicereference.Text = ""
                Me.pnlInvoicePendding.Visible = True
                Me.txt20Customer.Text = ""

                Me.txt20SORef.Text = ""

                dtp20From.Value = Date.Today.AddMonths(-1)
                If State = "ListPrintPenddingInvoices" Then
                    dtp20To.Value = Date.Today.AddDays(-1)
                Else
                    dtp20To.Value = Date.Today

                End If
                loadInvoiceType()
            Case "ListIncompleteReturns"

                ' Incomplete returns clear the reference and customer, bind the channel combo and
                ' default to the last month.
                txtSaleOrderReference.Text = ""
                Me.pnlIncompleteReturn.Visible = True
                Me.txt21Customer.Text = ""

                With Me.cmb21Channel
                    .DisplayMember = "Name"
                    .ValueMember = "ChannelID"
                    .DataSource = dsDefaultChannel.Tables(0).DefaultView
                End With
                dtp21From.Value = Date.Today.AddMonths(-1)
                dtp21To.Value = Date.Today

            Case "ListRejectedPO"
                ' Rejected POs reuse the PO authorisation panel and also show their own
                ' rejected-PO panel. The status combo is bound to the PurchaseOrderStatus table,
                ' and index 0 selects its first remaining row.
                Me.pnlPOAuthorisationPending.Visible = True
                Me.txt18PORef.Text = ""
                With Me.cmb18Status
                    .DisplayMember = "OrderStatusType"
                    .ValueMember = "OrderStatusTypeID"
                    .DataSource = dsPoStatus.Tables("PurchaseOrderStatus")
                    .SelectedIndex = 0
                End With

                With Me.cmb18Supplier
                    .DisplayMember = "Name"
                    .ValueMember = "SupplierID"
                    .DataSource = dsSupplier.Tables(0).DefaultView
                End With
                dtp18From.Value = Date.Today.AddMonths(-1)
                dtp18To.Value = Date.Today
                Me.pnlWarehouse_RejectedPO.Visible = True
                chkSelectAll.Visible = True

                cmb18Supplier.DropDownHeight = (cmb18Supplier.ItemHeight + 0.2) * 20

            Case "ListDistributionInvoicePending"

                ' DistributionInvoiceDealerID is reset to 0 and the dealer label cleared, so no
                ' dealer from an earlier visit stays selected. The range runs from one month back
                ' to yesterday, and the dispatch-date option starts unchecked.
                Me.pnlDistributionInvoicePending.Visible = True
                txtDispatchRef.Text = ""
                txtSaleRef.Text = ""

                lblDealerDIstributionInvoice.Text = ""
                DistributionInvoiceDealerID = 0
                dtp33From.Value = Date.Today.AddMonths(-1)
                dtp33To.Value = Date.Today.AddDays(-1)
                pnlDistributionInvoicePendingBottom.Visible = True
                pnlSaleOrder.Visible = True
                chkSelectAll.Visible = True
                Me.chkByDispatchDate.Visible = True
                Me.chkByDispatchDate.Checked = False
                btnSaleOrder.Location = New System.Drawing.Point(1, 4)
                If bDistributor Then

                    lblDealerCategory4.Visible = True
                    cmbDealerCategory4.Visible = True
                    If Not dsDealerCategory Is Nothing Then
                        Dim dsCategory As DataSet
                        dsCategory = dsDealerCategory.Copy()
                        Dim drCategory As DataRow
                        drCategory = dsCategory.Tables("tblCustomerCategory").NewRow
                        drCategory.Item("CustomerCategoryID") = 0
                        drCategory.Item("Name") = mCommon.TranslateText("<< All >>", "")
                        dsCategory.Tables("tblCustomerCategory").Rows.InsertAt(drCategory, 0)

                        With Me.cmbDealerCategory4
                            .DisplayMember = "Name"
                            .ValueMember = "CustomerCategoryID"
                            .DataSource = dsCategory.Tables("tblCustomerCategory").DefaultView
                        End With
                    End If
                Else
                    ' Without the category row, the customer/dealer label, the dealer name and the
                    ' search button move up into its place.
                    lblCustOrDealer.Location = New System.Drawing.Point(22, 72)
                    lblDealerDIstributionInvoice.Location = New System.Drawing.Point(123, 71)
                    btnDealerSearch.Location = New System.Drawing.Point(308, 67)


                    lblDealerCategory4.Visible = False
                    cmbDealerCategory4.Visible = False

                End If

            Case "ListPendingPOApproval"

                ' PO approval binds the same status and supplier combos as the rejected-PO state,
                ' over the last month, with bulk selection on.
                txt18PORef.Text = ""
                With Me.cmb18Status
                    .DisplayMember = "OrderStatusType"
                    .ValueMember = "OrderStatusTypeID"
                    .DataSource = dsPoStatus.Tables("PurchaseOrderStatus")
                    .SelectedIndex = 0
                End With

                With Me.cmb18Supplier
                    .DisplayMember = "Name"
                    .ValueMember = "SupplierID"
                    .DataSource = dsSupplier.Tables(0).DefaultView
                End With
                dtp18From.Value = Date.Today.AddMonths(-1)
                dtp18To.Value = Date.Today
                Me.pnlPOAuthorisationPending.Visible = True
                chkSelectAll.Visible = True
                cmb18Supplier.DropDownHeight = (cmb18Supplier.ItemHeight + 0.2) * 20

            Case "ListPendingPOSupplierDelivery", "ListDespatchPendingReservedPO"
                txt19PORef.Text = ""


                ' Statuses 12, 1, 14, 6 and 5 are removed from the shared PO status table before
                ' it is bound. Rows already deleted are skipped because reading a field of a
                ' deleted DataRow throws. The deletions stay in the shared table, so later calls
                ' and other PO states no longer list those statuses.
                For Each dr In dsPoStatus.Tables("PurchaseOrderStatus").Rows
                    If Not dr.RowState = DataRowState.Deleted Then
                        If dr("OrderStatusTypeID") = 12 Or dr("OrderStatusTypeID") = 1 Or dr("OrderStatusTypeID") = 14 Or dr("OrderStatusTypeID") = 6 Or dr("OrderStatusTypeID") = 5 Then
                            dr.Delete()
                        End If
                    End If
                Next

                With Me.cmb19Status
                    .DisplayMember = "OrderStatusType"
                    .ValueMember = "OrderStatusTypeID"
                    .DataSource = dsPoStatus.Tables("PurchaseOrderStatus")
                    .SelectedIndex = 0
                End With

                With Me.cmb19Supplier
                    .DisplayMember = "Name"
                    .ValueMember = "SupplierID"
                    .DataSource = dsSupplier.Tables(0).DefaultView
                End With
                dtp19From.Value = Date.Today.AddMonths(-1)
                dtp19To.Value = Date.Today
                Me.pnlSupplierDeliveryPending.Visible = True
                ' Bulk selection is offered only when the current list item tag is 23.
                If CInt(lviCurrentItem.Tag) = 23 Then
                    chkSelectAll.Visible = True
                Else
                    chkSelectAll.Visible = False
                End If
                cmb19Supplier.DropDownHeight = (cmb19Supplier.ItemHeight + 0.2) * 20

                ' Only the supplier-delivery state shows a delivery date range, defaulting to the
                ' last month. The reserved-PO despatch state hides it and its labels.
                If State = "ListPendingPOSupplierDelivery" Then
                    Me.dtpDeliveryDateFrom.Value = Date.Today.AddMonths(-1)
                    Me.dtpDeliveryDateTo.Value = Date.Today
                    dtpDeliveryDateFrom.Visible = True
                    dtpDeliveryDateTo.Visible = True
                    Label77.Visible = True
                    Label76.Visible = True
                Else
                    dtpDeliveryDateFrom.Visible = False
                    dtpDeliveryDateTo.Visible = False
                    Label77.Visible = False
                    Label76.Visible = False
                End If


            Case "ListProofsReviewPending"
                ' Proof review binds site, sales person, channel, status and quality combos. The
                ' status starts at value 3 and the quality at 0. The simple panel and the advanced
                ' link are shown with the advanced panel hidden, and the sale date range covers
                ' the last 30 days.
                btnProofsReview.Location = New System.Drawing.Point(4, 3)
                With Me.cmbProofReviewSite
                    .DisplayMember = "Name"
                    .ValueMember = "SiteID"
                    .DataSource = dsSite.Tables(0).DefaultView
                End With

                With Me.cmbProofReviewSalePerson
                    dsEmp.Tables(0).DefaultView.Sort = "UserName"
                    .DisplayMember = "UserName"
                    .ValueMember = "EmployeeID"
                    .DataSource = dsEmp.Tables(0).DefaultView
                End With

                With Me.cmbProofReviewSaleChannel
                    .DisplayMember = "Name"
                    .ValueMember = "ChannelID"
                    .DataSource = dsDefaultChannel.Tables(0).DefaultView
                End With


                With Me.cmbProoReviewStatus
                    .DisplayMember = "Name"
                    .ValueMember = "ProofReviewStatusID"
                    .DataSource = dsProofReview.Tables(0).DefaultView
                    .SelectedValue = 3
                End With

                With Me.cmbProofReviewQuality
                    .DisplayMember = "Name"
                    .ValueMember = "ProofQualityID"
                    .DataSource = dsProofQuality.Tables(0).DefaultView
                    .SelectedValue = 0
                End With

                Me.pnlProofReviewOpen.Visible = True
                Me.lnkProofReviewAdvance.Visible = True
                Me.pnlProofReviewPending.Visible = True
                Me.pnlProofReviewPendingAdvance.Visible = False
                Me.dtpProofReviewSaleFrom.Value = Now.AddDays(-30)
                Me.dtpProofReviewSaleTo.Value = Now
                chkSelectAll.Visible = True

            Case "Confirmationpendingrejectedreturneditems"
                ' Rejected returned items reuse the sale-order panel with the reject-confirm
                ' panel. The date range and dealer category are hidden and the undo button is
                ' placed first.
                btnRejectundo.Location = New System.Drawing.Point(4, 3)

                Me.cbo2Channel.DisplayMember = "Name"
                Me.cbo2Channel.ValueMember = "ChannelID"
                Me.cbo2Channel.DataSource = dsDefaultChannel.Tables(0).DefaultView

                Me.cbo2Site.DisplayMember = "Name"
                Me.cbo2Site.ValueMember = "SiteID"
                Me.cbo2Site.DataSource = dsSite.Tables(0).DefaultView
                Me.txt2SaleOrderRef.Text = ""
                Me.txt2Customer.Text = ""
                Me.dtpSaleOrderFrom.Visible = False
                Me.dtpSaleOrderTo.Visible = False
                Me.Label52.Visible = False
                Me.Label53.Visible = False
                Me.pnlListSaleOrders.Visible = True
                Me.pnlReturnRejectConform.Visible = True
                Me.lblDealerCategory2.Visible = False
                Me.cmbDealerCategory2.Visible = False

            Case "ListDealerConnections"

                Me.pnlDealerConnections.Visible = True
                With Me.cmbNetworks
                    .DisplayMember = "Name"
                    .ValueMember = "NetworkID"
                    ' dv still holds the tblNetwork view set before the Select, so the network
                    ' combo lists networks; index 0 selects the first one.
                    .DataSource = dv
                    .SelectedIndex = 0
                End With

                Me.pnlDealerConnections_bottom.Visible = True
                chkSelectAll.Visible = True
                ' Both dates are preset to the last seven days but left unchecked.
                dtp29From.Value = Now.AddDays(-7)
                dtp29From.Checked = False
                dtp29To.Value = Now
                dtp29To.Checked = False

            Case "ListCustomerReceivePending"
                ' Customer receive pending reuses the despatch panel with its own receive panel
                ' and copy-to-clipboard panel. The channel filter is shown and the tracking box
                ' and dealer category are hidden.
                btnCopyToClipBoard.Location = New System.Drawing.Point(1, 4)
                btnUpdateReceivedDate.Location = New System.Drawing.Point(98, 4)
                Me.pnlDespatchCollectionPending.Visible = True
                Me.PnlWarehouseCustomerReceivePending.Visible = True
                Me.pnlCopyToClipBoard.Visible = True

                Me.cbocourier.DisplayMember = "Name"
                Me.cbocourier.ValueMember = "deliverymethodID"
                Me.cbocourier.DataSource = dsCourier.Tables(0).DefaultView

                Me.cboChannel8.DisplayMember = "Name"
                Me.cboChannel8.ValueMember = "ChannelID"
                Me.cboChannel8.DataSource = dsDefaultChannel.Tables(0).DefaultView

                Me.lblchanel.Visible = True
                Me.lbltrackno.Visible = False

                Me.cboChannel8.Visible = True
                Me.txtTreckingNo.Visible = False

                cbocourier.SelectedValue = 0
                cboChannel8.SelectedValue = 0
                Me.txtRef8.Text = ""

                Me.txtTreckingNo.Text = ""
                Me.lblDealerCategory3.Visible = False
                Me.cmbDealerCategory3.Visible = False
            Case "ListPendingCreditControl"
                With Me.cmbCCPChannel
                    .DisplayMember = "Name"
                    .ValueMember = "ChannelID"
                    .DataSource = dsDefaultChannel.Tables(0).DefaultView

                End With
                Me.pnlCreditControlPending.Visible = True
                Me.pnlCreditControlPending_bottom.Visible = True
                chkSelectAll.Visible = True
                'mbAllocateStock for allocate
                If CInt(lviCurrentItem.Tag) = 32 Then
                    If mbAllocateStock = True Then
                        Me.pnlAllocate.Visible = True
                    End If
                End If
            Case "CallsWithOutAudioClips"
                pnlCallView.Visible = True
                ' Calls without audio clips default to the month up to now.
                dtCallDateFrom.Value = DateAdd(DateInterval.Month, -1, Date.Now)
                dtCallDateTo.Value = Date.Now
                pnlCallsWithOutAudioClips.Visible = True
            Case "ListInvoiceCreditNotePrintPending"
                ' The invoice/credit-note print list clears its three text filters and defaults to
                ' the last month up to today.
                txtICPPInvoiceReference.Text = ""
                pnlInvoiceCreditNotePrintPending.Visible = True
                txtICPPCustomerDealer.Text = ""
                txtICPPOrderReferene.Text = ""

                dtpICPPDateFrom.Value = Date.Today.AddMonths(-1)
                dtpICPPDateTo.Value = Date.Today
            Case "ListDealerReturnReceivePending"
                ' Dealer return receive pending clears its reference, RA number and trackable
                ' number boxes before showing its panel.
                txtReferenceDRR.Text = ""
                txtRANumberDRR.Text = ""
                txtTrackableNumberDRR.Text = ""

                pnlDealerRetrunRecivePending.Visible = True
            Case "ListIncompleteDealerReturn"
                ' The three dealer-return states share one panel and the same cleared fields and
                ' month-long range. Each passes its own number to ListDealerReturn: 1 for
                ' incomplete, 2 for authorisation pending, 3 for rejected. Only the first two show
                ' bulk selection.
                txtDRDealer.Text = ""
                txtDRProduct.Text = ""
                txtDRTrackableNumber.Text = ""
                txtDRRANumber.Text = ""

                dtpDRDateFrom.Value = Date.Today.AddMonths(-1)
                dtpDRDateTo.Value = Date.Today
                chkSelectAll.Visible = True
                ListDealerReturn(1)
                pnlDealerReturn.Visible = True
            Case "ListDealerReturnAuthorizationPending"
                txtDRDealer.Text = ""
                txtDRProduct.Text = ""
                txtDRTrackableNumber.Text = ""
                txtDRRANumber.Text = ""

                dtpDRDateFrom.Value = Date.Today.AddMonths(-1)
                dtpDRDateTo.Value = Date.Today
                chkSelectAll.Visible = True
                ListDealerReturn(2)
                pnlDealerReturn.Visible = True
            Case "ListRejectedDealerReturns"
                txtDRDealer.Text = ""
                txtDRProduct.Text = ""
                txtDRTrackableNumber.Text = ""
                txtDRRANumber.Text = ""

                dtpDRDateFrom.Value = Date.Today.AddMonths(-1)
                dtpDRDateTo.Value = Date.Today
                ListDealerReturn(3)
                pnlDealerReturn.Visible = True
            Case "ListSuspendedConnections"
                btnSaleOrder.Location = New System.Drawing.Point(1, 4)
                ' bSuspendedConnection is set True before ListSuspendedConnections is called, so
                ' the list is loaded with the flag already set. The channel combo starts at index
                ' 0.
                txtSuspendConnectionCustomer.Text = ""
                txtSuspendConnectionPhoneNo.Text = ""
                txtSuspendConnectionRef.Text = ""
                txtSuspendConnectionSORef.Text = ""
                With cmbSuspendConnectionChannel
                    .DisplayMember = "Name"
                    .ValueMember = "ChannelID"
                    .DataSource = dsDefaultChannel.Tables(0).DefaultView
                    .SelectedIndex = 0
                End With
                chkSelectAll.Visible = True
                bSuspendedConnection = True
                ListSuspendedConnections()
                pnlSuspendedConnecions.Visible = True
            Case "ListEquipmentPending"
                btnSaleOrder.Location = New System.Drawing.Point(1, 4)

                Me.cboChannel.DisplayMember = "Name"
                Me.cboChannel.ValueMember = "ChannelID"
                Me.cboChannel.DataSource = dsDefaultChannel.Tables(0).DefaultView

                Me.cboSite.DisplayMember = "Name"
                Me.cboSite.ValueMember = "SiteID"
                Me.cboSite.DataSource = dsSite.Tables(0).DefaultView
                ' The list opens on all sites, as on its first opening (under Mono the combo, bound to
                ' the sites' view that each state sorts again, loses its pick and filters by its text).
                Me.cboSite.SelectedIndex = 0
                Me.txtSalesOrderRef.Text = ""
                Me.txtCustomer.Text = ""
                Me.txtPhone.Text = ""
                Me.txtContactref.Text = ""
                Me.pnlListConnections.Visible = True
                ' Only tag 46 allows bulk selection. This state then shows the tariff and status
                ' filters, hides the channel filter and the connection reference, and keeps the
                ' site filter.
                If CInt(lviCurrentItem.Tag) = 46 Then 'Manage Equipment Listing
                    Me.chkSelectAll.Visible = True
                Else
                    Me.chkSelectAll.Visible = False
                End If
                If mbAllocateStock = True Then
                    Me.pnlAllocate.Visible = True
                End If

                Me.lblTariff.Visible = True
                Me.txtTariffSearch.Visible = True
                Me.lblStatus.Visible = True
                Me.cboNetwirkStatus.Visible = True
                Me.Label5.Visible = False
                Me.cboChannel.Visible = False
                Me.Label4.Visible = True
                Me.cboSite.Visible = True
                Me.lblconnectionRef.Visible = False
                Me.txtContactref.Visible = False
                Dim dsTariff As New DataSet
                Dim drs() As DataRow
                ' The tariff list takes the cached products of type 2 or 3. Merge copies those
                ' rows into a new set, so adding the blank row does not touch the cache. The blank
                ' row has ProductID -1 and is selected, like the blank -1 status. If no products
                ' match, the tariff combo keeps its earlier source.
                drs = cSession.dsCache.Tables("tblProduct").Select("ProductTypeID in(2,3)")
                If Not drs Is Nothing AndAlso drs.Length > 0 Then
                    dsTariff.Merge(drs)
                    Dim newdr = dsTariff.Tables(0).NewRow
                    newdr("Name") = ""
                    newdr("ProductID") = -1
                    dsTariff.Tables(0).Rows.Add(newdr)

                    txtTariffSearch.DataSource = dsTariff.Tables(0).DefaultView
                    txtTariffSearch.DisplayMember = "Name"
                    txtTariffSearch.ValueMember = "ProductID"
                    txtTariffSearch.SelectedValue = -1
                End If

            Case Else
                ' An unknown State hides the top filter panel and disables both show and hide
                ' buttons, so no filter can be opened.
                pnlInnerTop.Visible = False
                btnHideFilter.Enabled = False
                btnShowFilter.Enabled = False
        End Select


        ' After any state, the channel combos are reset to value 0. cbo3Channel is skipped for
        ' ListPendingDespatch so that the channel its first call set up, or the user later picked,
        ' survives a refresh.
        cboChannel.SelectedValue = 0
        cbo2Channel.SelectedValue = 0

        If State <> "ListPendingDespatch" Then
            cbo3Channel.SelectedValue = 0
        End If

    End Sub

End Class
