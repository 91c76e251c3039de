' Handles the user actions of a customer history screen: searching by date, switching the summary
' tab into one of several detail grids, opening the sale, repair order, connection, receipt or
' campaign behind a clicked row, starting a new sale, editing the customer, and printing. Each
' detail link sets iDetailType, rebuilds the grid columns, loads that kind of detail and binds it
' to dgvSummaryDetail. The cell-click and binding-complete handlers later branch on the same
' iDetailType, so the value and the bound table must stay in step. The customer record is fetched
' once through GetCustomer and cached in mdsCustomer for the sale and customer screens. Option
' Compare Text makes the string comparisons here, such as form names and the Layaway order type,
' ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports callarel.mCommon.cDatacontracts
Imports Calritro.View.Common.wsRepairOrderAPI
Imports Calritro.View.Common
Imports System.Linq
Imports calritro.cardtransaction

Partial Public Class frmCustomerHistory
    Inherits frmBase

#Region "Properties"


#Region "Private"

#End Region

#End Region

#Region "Functions/Methods"

#Region "Private/Friend and Events"
    ''' <summary>
    ''' Reports whether a form with the given Name is already open. It searches the forms owned by
    ''' this form, by its SalestarOwner, and by up to two further SalestarOwner levels, and returns
    ''' on the first match. Any exception thrown during the walk is swallowed and reported as False,
    ''' so a failure reads as "not loaded".
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean
        Try
            For Each f As Form In OwnedForms
                If FormName = f.Name Then
                    Return True
                End If
            Next

            For Each f As Form In SalestarOwner.OwnedForms
                If FormName = f.Name Then
                    Return True
                End If
            Next
            If DirectCast(SalestarOwner, frmBase).SalestarOwner IsNot Nothing Then
                For Each f As Form In DirectCast(SalestarOwner, frmBase).SalestarOwner.OwnedForms
                    If FormName = f.Name Then
                        Return True

                    End If
                Next
            End If
            If DirectCast(DirectCast(SalestarOwner, frmBase).SalestarOwner, frmBase).SalestarOwner IsNot Nothing Then
                For Each f As Form In DirectCast(DirectCast(SalestarOwner, frmBase).SalestarOwner, frmBase).SalestarOwner.OwnedForms
                    If FormName = f.Name Then
                        Return True
                    End If
                Next
            End If


            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True only when the site has at least one active location available for sale and at least one
    ''' active default location. The two Select calls are separate, so these need not be the same
    ''' row. A missing tblLocation table or a failed service call gives False.
    ''' </summary>
    Private Function IsDefaultLocationExist() As Boolean
        Try
            Dim dsLocation As DataSet = Calritro.View.Common.Common.oWS.SiteLocationList(cSession.LogedInSiteID, cSession.DealerCode)
            If dsLocation.Tables("tblLocation") IsNot Nothing Then
                ' This first filter only gates the second. Its matching rows are replaced by the
                ' result of the default-location filter.
                Dim Row() As DataRow = dsLocation.Tables("tblLocation").Select("IsActive=1 and isAvailableForSale=1")
                If Row.Length > 0 Then
                    Row = dsLocation.Tables("tblLocation").Select("IsActive=1 and isdefault=1")
                    If Row.Length > 0 Then
                        Return True
                    End If
                End If
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads the customer dataset from the service on first use and returns the cached mdsCustomer
    ''' afterwards, so repeated calls from the sale and customer handlers make one service call.
    ''' </summary>
    Private Function GetCustomer() As DataSet
        If mdsCustomer Is Nothing Then
            mdsCustomer = Calritro.View.Common.Common.oWS.CustomerList(miCustomerID, cSession.DealerCode)
        End If
        Return mdsCustomer
    End Function
    ''' <summary>
    ''' Runs after every rebinding of the grid, but SetGridImage is applied only while activities
    ''' are the shown detail type.
    ''' </summary>
    Private Sub dgvSummaryDetail_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvSummaryDetail.DataBindingComplete
        Try
            If iDetailType = DetailType.Activites Then
                SetGridImage()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Switches between the relative "last N days" filter and the explicit from/to dates, so only
    ''' one set of inputs is editable at a time.
    ''' </summary>
    Private Sub rbLast_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbLast.CheckedChanged
        cboLastDays.Enabled = rbLast.Checked
        dtpDateFrom.Enabled = Not (rbLast.Checked)
        dtpDateTo.Enabled = Not (rbLast.Checked)
    End Sub
    ''' <summary>
    ''' Hides the detail panel and restores the translated "Summary" caption that the detail links
    ''' replaced.
    ''' </summary>
    Private Sub lnklblClose_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklblClose.LinkClicked
        pnlSummaryDetail.Visible = False
        tcMain.TabPages(0).Text = Calritro.View.Common.mCommon.TranslateText("Summary", "")
    End Sub
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            If rbDateRange.Checked Then
                ' Only the Date parts are compared, and only a start date after the end date is
                ' rejected. A range from 5 March to 5 March is therefore accepted.
                If dtpDateFrom.Value.Date > dtpDateTo.Value.Date Then
                    MessageBox.Show("Please provide valid date range to search.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If
            End If

            ' Refreshes the summary and every detail set, then hides the detail panel so a detail
            ' grid loaded under the old filter is not left showing.
            LoadCustomerSummary(False)
            LoadAllDetails()
            pnlSummaryDetail.Visible = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lnklblActivities_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnklblActivities.LinkClicked
        Try
            ' iDetailType is set before anything else because the binding-complete and cell-click
            ' handlers read it to decide how the grid behaves.
            iDetailType = DetailType.Activites
            tcMain.TabPages(0).Text = Calritro.View.Common.mCommon.TranslateText("Activity Detail", "")
            CreateActivityDetailGridColumns()

            LoadActivityDetails()
            ' When no communication history was loaded, the grid's data source is left as it was
            ' rather than cleared.
            If mdsCommHistory IsNot Nothing Then
                dgvSummaryDetail.DataSource = mdsCommHistory.Tables("tblCustomerCommunicationHistory")
                SetGridImage()
            End If

            pnlSummaryDetail.Visible = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub lnklblCampaigns_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnklblCampaigns.LinkClicked
        Try
            iDetailType = DetailType.Campaigns
            tcMain.TabPages(0).Text = Calritro.View.Common.mCommon.TranslateText("Campaign Detail", "")
            CreateCampaignDetailGridColumns()

            LoadCampaignDetails()
            dgvSummaryDetail.DataSource = dtCampaign
            pnlSummaryDetail.Visible = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnklblConnections_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnklblConnections.LinkClicked
        Try
            iDetailType = DetailType.Connections
            tcMain.TabPages(0).Text = Calritro.View.Common.mCommon.TranslateText("Connection Detail", "")
            CreateConnectionDetailGridColumns()
            LoadConnectionDetails()

            dgvSummaryDetail.DataSource = dtConnections
            pnlSummaryDetail.Visible = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnklblInvoices_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnklblInvoices.LinkClicked
        Try
            iDetailType = DetailType.Invoices
            tcMain.TabPages(0).Text = Calritro.View.Common.mCommon.TranslateText("Accounts Detail", "")
            CreateInvoiceDetailGridColumns()
            LoadInvoiceDetails()

            dgvSummaryDetail.DataSource = dtInvoiceDetails
            pnlSummaryDetail.Visible = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lnllblSales_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnllblSales.LinkClicked
        Try
            iDetailType = DetailType.Orders
            tcMain.TabPages(0).Text = Calritro.View.Common.mCommon.TranslateText("Sale Detail", "")
            CreateSaleDetailGridColumns()
            LoadSaleDetails()
            dgvSummaryDetail.DataSource = dtSale
            pnlSummaryDetail.Visible = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvSummaryDetail_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSummaryDetail.CellContentClick
        Try
            ' Clicks on header cells arrive with a negative row or column index and are ignored.
            If e.ColumnIndex < 0 OrElse e.RowIndex < 0 Then Exit Sub
            If iDetailType = DetailType.Orders Then
                ' Under Option Compare Text this matches "layaway" in any case. Such rows are
                ' refused here and sent to the retail sale screen instead.
                If dgvSummaryDetail.Rows(e.RowIndex).Cells("OrderType").Value = "Layaway" Then
                    MessageBox.Show("Use the retail sale screen to process layaway sales.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim iTypeID As Integer = CType(dgvSummaryDetail.Rows(e.RowIndex).Cells("TypeID").Value, Integer)
                Dim iSaleOrderID As Integer = CType(dgvSummaryDetail.Rows(e.RowIndex).Cells("SaleOrderID").Value, Integer)

                ' TypeID 1 opens a sale order on its channel. Every other TypeID is treated as a
                ' repair order whose ID sits in the SaleOrderID column.
                If iTypeID = 1 Then
                    Dim iChannelID As Integer = CType(dgvSummaryDetail.Rows(e.RowIndex).Cells("ChannelID").Value, Integer)
                    OpenSaleOrder(iSaleOrderID, iChannelID)
                Else
                    Dim frm As New frmRepairOrder()
                    frm.SalestarOwner = Me
                    ' The repair order form receives a one-item list holding only the ObjectID and
                    ' is told which ID to load from it.
                    Dim lst As New List(Of wsRepairOrderAPI.RepairOrder)
                    lst.Add(New wsRepairOrderAPI.RepairOrder() With {.ObjectID = iSaleOrderID})
                    frm.SelectedRepairOrderIDToLoad = CInt(lst(0).ObjectID)
                    frm.repairOrderBindingSource.DataSource = lst
                    frm.Show()
                End If
            ElseIf iDetailType = DetailType.Connections Then
                Dim ConnectionID As Integer = CType(dgvSummaryDetail.Rows(e.RowIndex).Cells("ConnectionID").Value, Integer)

                Dim frmConnectionView As New frmConnectionView
                frmConnectionView.SalestarOwner = Me
                frmConnectionView.ConnectionIDs = New Integer() {ConnectionID}
                frmConnectionView.Show()
            ElseIf iDetailType = DetailType.Invoices Then
                Dim ReceiptID As Integer = CType(dgvSummaryDetail.Rows(e.RowIndex).Cells("ID").Value, Integer)
                Dim PaymentTypeID As Integer = CType(dgvSummaryDetail.Rows(e.RowIndex).Cells("PaymentTypeID").Value, Integer)
                ' Takes the full receipt row from dtInvoiceDetails by ID. If no row matches,
                ' indexing (0) throws and the error is shown by the Catch.
                Dim row As DataRow = dtInvoiceDetails.Select("ID=" & ReceiptID)(0)
                ShowHistory(ReceiptID, PaymentTypeID, row)
            ElseIf iDetailType = DetailType.Activites Then
                ' Activity rows react only to clicks in the image column.
                If dgvSummaryDetail.Columns(e.ColumnIndex).Name = "img" Then
                    ViewListen()
                End If
            ElseIf iDetailType = DetailType.Campaigns Then
                ' Campaigns open modally in display mode and are disposed once closed, unlike the
                ' other detail forms, which are shown modelessly.
                Dim frmMarketingCampaign As New frmMarketingCampaign
                frmMarketingCampaign.CampaignID = dgvSummaryDetail.Rows(e.RowIndex).Cells("CampaignID").Value
                frmMarketingCampaign.SetMode = frmMarketingCampaign.Mode.Display
                frmMarketingCampaign.SalestarOwner = Me
                frmMarketingCampaign.StartPosition = FormStartPosition.CenterParent
                frmMarketingCampaign.ShowDialog()
                frmMarketingCampaign.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub dgvDetail_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetail.CellContentClick
        Try
            ' Header clicks have negative indexes and fall through without action.
            If e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0 Then
                ' The combined grid uses TypeID codes 0 repair order, 1 sale, 2 connection, 3
                ' receipt and 5 campaign. Any other value does nothing. ID carries each type's
                ' key, and OtherID carries the channel for sales and the payment type for
                ' receipts.
                Dim TypeID As Integer = CType(dgvDetail.Rows(e.RowIndex).Cells("TypeID").Value, Integer)
                If TypeID = 1 Then
                    Dim saleOrderID As Integer = CType(dgvDetail.Rows(e.RowIndex).Cells("ID").Value, Integer)
                    Dim channelID As Integer = CType(dgvDetail.Rows(e.RowIndex).Cells("OtherID").Value, Integer)
                    OpenSaleOrder(saleOrderID, channelID)
                ElseIf TypeID = 0 Then
                    Dim RepairOrderID As Integer = CType(dgvDetail.Rows(e.RowIndex).Cells("ID").Value, Integer)
                    Dim frm As New frmRepairOrder()
                    frm.SalestarOwner = Me
                    Dim lst As New List(Of wsRepairOrderAPI.RepairOrder)
                    lst.Add(New wsRepairOrderAPI.RepairOrder() With {.ObjectID = RepairOrderID})
                    frm.SelectedRepairOrderIDToLoad = CInt(lst(0).ObjectID)
                    frm.repairOrderBindingSource.DataSource = lst
                    frm.Show()
                ElseIf TypeID = 2 Then
                    Dim ConnectionID As Integer = CType(dgvDetail.Rows(e.RowIndex).Cells("ID").Value, Integer)
                    Dim frmConnectionView As New frmConnectionView
                    frmConnectionView.SalestarOwner = Me
                    frmConnectionView.ConnectionIDs = New Integer() {ConnectionID}
                    frmConnectionView.Show()
                ElseIf TypeID = 3 Then
                    Dim ReceiptID As Integer = CType(dgvDetail.Rows(e.RowIndex).Cells("ID").Value, Integer)
                    Dim PaymentTypeID As Integer = CType(dgvDetail.Rows(e.RowIndex).Cells("OtherID").Value, Integer)

                    ' Builds a one-row table with the tblCustomerAccountDetail columns so that
                    ' ShowHistory receives a row of the same shape as one from dtInvoiceDetails.
                    ' The amounts are set to zero and Details to an empty string.
                    Dim row As DataTable = New DataTable("tblCustomerAccountDetail")
                    row.Columns.Add("ID", GetType(Long))
                    row.Columns.Add("Date", GetType(Date))
                    row.Columns.Add("Reference", GetType(String))
                    row.Columns.Add("PaymentType", GetType(String))
                    row.Columns.Add("PaymentTypeID", GetType(Integer))
                    row.Columns.Add("CreditAmount", GetType(Decimal))
                    row.Columns.Add("DebitAmount", GetType(Decimal))
                    row.Columns.Add("OutstandingAmount", GetType(Decimal))
                    row.Columns.Add("Details", GetType(String))
                    ' PaymentType is the trimmed text before the first colon of Description, so
                    ' "Cash : Receipt 12" gives "Cash". A Description without a colon is used
                    ' whole.
                    row.Rows.Add(ReceiptID, dgvDetail.Rows(e.RowIndex).Cells("Date").Value, _
                                 dgvDetail.Rows(e.RowIndex).Cells("Reference").Value, dgvDetail.Rows(e.RowIndex).Cells("Description").Value.ToString.Split(":"c)(0).Trim, _
                                PaymentTypeID, 0, 0, 0, "")
                    ShowHistory(ReceiptID, PaymentTypeID, row.Rows(0))

                ElseIf TypeID = 5 Then
                    Dim frmMarketingCampaign As New frmMarketingCampaign
                    frmMarketingCampaign.CampaignID = dgvDetail.Rows(e.RowIndex).Cells("ID").Value
                    frmMarketingCampaign.SetMode = frmMarketingCampaign.Mode.Display
                    frmMarketingCampaign.SalestarOwner = Me
                    frmMarketingCampaign.StartPosition = FormStartPosition.CenterParent
                    frmMarketingCampaign.ShowDialog()
                    frmMarketingCampaign.Dispose()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub tsmiOpenSale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiOpenSale.Click
        Try
            ' Opens the sale search for this customer across all channels as a modeless window.
            Dim frm As New frmSaleSearchForChannels(miCustomerID, mCommon.SaleOrderChannel.All)
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub tsmiNewSale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiNewSale.Click
        Try
            ' A new sale cannot be started while a background refresh of sales data is running.
            If cSession.bRefreshDataAfterSaleInProgress Then
                mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, gsTitle)
                Exit Sub
            End If


            ' Or evaluates every FormLoaded call, and any open sale-type form stops the new sale
            ' silently, with no message.
            If FormLoaded("frmSale") Or FormLoaded("frmSaleDistribution") Or FormLoaded("frmSaleExternalCallCentre") Or FormLoaded("frmSaleCallCentre") Or FormLoaded("frmSaleB2B") Or FormLoaded("frmDealsandMatrix") Or FormLoaded("frmSaleBase") Or FormLoaded("frmFulfilmentSales") Or FormLoaded("frmRetailNew") Then
                Exit Sub
            End If

            Dim screenRight As mCommon.SaleScreenRight
            ' Customer type 2 is checked against the B2B screen right, and every other type
            ' against the call centre right.
            If miCustomerTypeID = 2 Then
                screenRight = mCommon.SaleScreenRight.B2B
            Else
                screenRight = mCommon.SaleScreenRight.CallCentre
            End If

            If mCommon.EmployeeAccessPermited(screenRight, True) = False Then Exit Sub


            ' Without an active default location and an active location available for sale, the
            ' sale is refused with the localized validation message.
            If IsDefaultLocationExist() = False Then
                mCommon.MsgBox(mCommon.GetResourceString("frmSale_DefaultLocationValidate"), MsgBoxStyle.Exclamation, gsTitle)
                Exit Sub
            End If

            ' Starts as a plain frmSaleBase. It is replaced by a call centre sale only when the
            ' site has no channel 1, and is used as it is when channel 1 exists but retail access
            ' is denied.
            Dim frmSale As New frmSaleBase

            ' B2B customers get their new sale in the web application once the permission and
            ' location checks pass, so no sale form is opened here.
            If miCustomerTypeID = 2 Then
                mCommon.OpenB2BNewSaleOrderFromWebApplication()
                Exit Sub
            End If


            Dim dtSiteChannel As DataTable = mCommon.SiteChannels(cSession.LogedInSiteID)
            ' When channel 1 is available and the employee has the retail right, the old or new
            ' retail screen is opened and the method returns before the generic form below is
            ' reached.
            If dtSiteChannel.Select("ChannelID=1").Length > 0 Then
                If EmployeeAccessPermited(mCommon.SaleScreenRight.Retail) Then

                    Dim bUseOldSalesScreen As Boolean = False
                    bUseOldSalesScreen = mCommon.UseOldRetailScreen()

                    If bUseOldSalesScreen Then
                        Dim frmSale2 = New frmSale()
                        frmSale2.SalestarOwner = Me
                        frmSale2.StartPosition = FormStartPosition.CenterScreen
                        frmSale2.Show()
                        ' The old retail screen receives its customer after Show, while the new
                        ' one below receives it before Show.
                        frmSale2.SaleCustomer = GetCustomer.Tables("tblCustomer").Select(" CustomerID=" & miCustomerID, String.Empty, DataViewRowState.CurrentRows)(0)

                    Else
                        Dim frmSale2 = New frmRetailNew()
                        frmSale2.SalestarOwner = Me
                        frmSale2.StartPosition = FormStartPosition.CenterScreen
                        frmSale2.SaleCustomer = GetCustomer().Tables("tblCustomer").Select(" CustomerID=" & miCustomerID, String.Empty, DataViewRowState.CurrentRows)(0)
                        frmSale2.Show()
                    End If
                    Exit Sub
                End If
            Else
                frmSale = New frmSaleCallCentre()
            End If
            ' Passes the customer ID and the customer's current row through the form's indexed
            ' property before it is shown. Indexing (0) throws if the cached dataset has no row
            ' for miCustomerID.
            frmSale(miCustomerID, GetCustomer().Tables("tblCustomer").Select(" CustomerID=" & miCustomerID, String.Empty, DataViewRowState.CurrentRows)(0)) = True
            frmSale.SalestarOwner = Me
            frmSale.StartPosition = FormStartPosition.CenterScreen
            frmSale.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, gsTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    Public Sub lnklblCustomer_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklblCustomer.LinkClicked
        Try
            Dim bCustomerUpdated As Boolean = True
            ' B2B customers are edited in the web application, and the summary is not reloaded for
            ' them.
            If miCustomerTypeID = 2 Then
                mCommon.OpenB2BCustomerFromWebApplication(miCustomerID, Me)
                Exit Sub
            End If
            Dim frmCustomer As New frmCustomer
            frmCustomer.CustomerID = Me.CustomerID
            ' The customer row comes from the cached dataset. If the row is missing, indexing (0)
            ' throws and the Catch shows the error.
            frmCustomer.CustomerDataRow = GetCustomer().Tables("tblCustomer").Select(" CustomerID=" & miCustomerID, Nothing, DataViewRowState.CurrentRows)(0)
            frmCustomer.SalestarOwner = Me
            frmCustomer.StartPosition = FormStartPosition.CenterParent
            frmCustomer.ShowDialog()
            frmCustomer.Dispose()
            ' After the modal edit closes, the summary and all details are reloaded so any changes
            ' appear on this screen.
            LoadCustomerSummary(True)
            LoadAllDetails()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub rbPrintSummary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPrintSummary.CheckedChanged
        ' The detail selection matters only when printing details, so it is disabled while the
        ' summary option is checked.
        cmbPrintDetail.Enabled = Not (rbPrintSummary.Checked)
    End Sub
    Private Sub btnprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnprint.Click
        If rbPrintSummary.Checked Then
            PrintSummary()
        Else
            ' Index 0 prints all details, 1 sales, 2 connections, 3 invoices and 4 activities. Any
            ' other index, including -1 when nothing is selected, prints campaigns.
            If cmbPrintDetail.SelectedIndex = 0 Then
                PrintDetailAll()
            ElseIf cmbPrintDetail.SelectedIndex = 1 Then
                PrintDetailSales()
            ElseIf cmbPrintDetail.SelectedIndex = 2 Then
                PrintDetailConnections()
            ElseIf cmbPrintDetail.SelectedIndex = 3 Then
                PrintDetailInvoice()
            ElseIf cmbPrintDetail.SelectedIndex = 4 Then
                PrintDetailActivites()
            Else
                PrintDetailCampaign()
            End If

        End If

    End Sub

#End Region

#End Region


End Class
