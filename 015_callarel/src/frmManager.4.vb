' Loads and binds the lookup lists behind the manager form's filter controls, reads the pick-list
' setting, holds note and dealer values, and marks credit-note rows in the details grid.
' LoadLookups takes lookup data from the outFormLoadObeject byte arrays when they are present, or
' else from the web service and mCommon, and adds an "<< All >>" row with ID 0 to most lists.
' FulfillmentDespatchPending and loadInvoiceType then bind combos so that this ID 0 row is
' selected. FulfillmentDespatchPending needs LoadLookups to have run first. Option Compare Text
' makes string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmManager
    Inherits ReportPageBase

#Region "Constants:"

#End Region

#Region "Variables:"

    ''' <summary>
    ''' Shared, so one value is seen by every frmManager instance rather than one per form.
    ''' </summary>
    Public Shared blPendingImportRefresh As Boolean = False

#End Region

#Region "Methods:"

    Private Sub CheckPickListRequired()
        Try
            ' Setting 30 decides mbPickListRequire. A Length of zero converts to False, so any
            ' matching row takes the first branch and no row defaults to True.
            If CSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso _
                CSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=30").Length Then
                'CASE 20715 - 2007.06.15 - Value is not expected to be null, but it is handled.
                mbPickListRequire = IIf(IsDBNull(CSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=30")(0)("Value")), True, CSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=30")(0)("Value"))
            Else : mbPickListRequire = True
            End If
        Catch ex As Exception
            ' A failure shows a message, and mbPickListRequire keeps whatever value it already
            ' had.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


#End Region

#Region "Properties:"

    Public Property InternalNote() As String
        Get
            Return msInternalNote
        End Get
        Set(ByVal value As String)
            msInternalNote = value
        End Set
    End Property

    Public Property RejectedNote() As String
        Get
            Return msRejectedNote
        End Get
        Set(ByVal value As String)
            msRejectedNote = value
        End Set
    End Property

    ''' <summary>
    ''' The row must carry non-null CustomerID and OrganisationName values, because CInt and CStr
    ''' throw on DBNull and the property would then be left half set.
    ''' </summary>
    Public WriteOnly Property DistributionInvoicePendingDealer() As DataRow
        Set(ByVal value As DataRow)
            drDealer = value
            DistributionInvoiceDealerID = CInt(drDealer("CustomerID"))
            lblDealerDIstributionInvoice.Text = CStr(drDealer("OrganisationName"))
        End Set
    End Property
#End Region

    Private Sub LoadLookups()
        Dim dr As DataRow
        Dim ds As DataSet

        Dim lngLen As Long, bytCompressed() As Byte
        Dim intStartPos As Integer
        Dim bytCourier() As Byte
        Dim intCourierStartPos As Integer
        Dim bytSupplier() As Byte
        Dim intSupplierStartPos As Integer
        Dim bytEmployee() As Byte
        Dim intEmployeeStartPos As Integer
        ' Slot 1 holds the compressed main lookup DataSet, which supplies the site, status, proof,
        ' network and delivery-status tables used below. Without it, the same data is fetched for
        ' the session's dealer code.
        If Not outFormLoadObeject Is Nothing AndAlso outFormLoadObeject.Length > 1 Then
            bytCompressed = CType(outFormLoadObeject(1), Byte())
            ds = mCommon.DecompressDataSet(bytCompressed, intStartPos)
        Else
            ds = mCommon.DecompressDataSet(Common.oWS.ManagerLookUpList(CSession.DealerCode), lngLen)
        End If

        'Channel
        m_dsChannel.Merge(CSession.ChannelList.Tables("tblChannel"))

        ' The copy is taken before the "<< All >>" row is added, so m_dsChannel1 holds only the
        ' real channels while m_dsChannel also gets the ID 0 entry.
        m_dsChannel1 = m_dsChannel.Copy

        dr = m_dsChannel.Tables(0).NewRow
        ' Rows.Add appends this row, so it follows the loaded channels in table order, unlike the
        ' InsertAt(0) lists further down.
        dr("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>")
        dr("ChannelID") = 0
        dr("bActive") = 1
        m_dsChannel.Tables(0).Rows.Add(dr)

        'Sites
        m_dsSite.Merge(ds.Tables("tblSite"))
        dr = m_dsSite.Tables(0).NewRow
        dr("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>")
        dr("SiteID") = 0
        m_dsSite.Tables(0).Rows.Add(dr)

        'GrnStatus
        m_dsGrnStatus.Merge(ds.Tables("tblGrnStatus"))
        dr = m_dsGrnStatus.Tables(0).NewRow
        dr("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>")
        dr("GRNStatusID") = 0
        m_dsGrnStatus.Tables(0).Rows.Add(dr)

        'SrnStatus
        m_dsSrnStatus.Merge(ds.Tables("tblDespatchStatus"))
        dr = m_dsSrnStatus.Tables(0).NewRow
        dr("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>")
        dr("DespatchStatusID") = 0
        m_dsSrnStatus.Tables(0).Rows.Add(dr)

        'sale order status
        m_dsDespatchStatus.Merge(ds.Tables("tblSalesOrderStatus"))
        dr = m_dsDespatchStatus.Tables(0).NewRow
        dr("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>")
        dr("SaleOrderStatusID") = 0
        m_dsDespatchStatus.Tables(0).Rows.Add(dr)

        'delivery methods
        If Not outFormLoadObeject Is Nothing AndAlso outFormLoadObeject.Length > 1 Then
            bytCourier = CType(outFormLoadObeject(2), Byte())
            m_dsCourier.Merge(mCommon.DecompressDataSet(bytCourier, intCourierStartPos))
        Else
            m_dsCourier.Merge(mCommon.LoadLookUpList(mCommon.LookupList.DeliveryMothodList))
        End If

        dr = m_dsCourier.Tables(0).NewRow
        dr("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>")
        dr("deliverymethodID") = 0
        m_dsCourier.Tables(0).Rows.Add(dr)

        'Supplier
        If Not outFormLoadObeject Is Nothing AndAlso outFormLoadObeject.Length > 1 Then
            bytSupplier = CType(outFormLoadObeject(4), Byte())
            m_dsSupplier.Merge(mCommon.DecompressDataSet(bytSupplier, intSupplierStartPos))
        Else
            m_dsSupplier.Merge(mCommon.LoadLookUpList(mCommon.LookupList.SupplierList))
        End If
        dr = m_dsSupplier.Tables(0).NewRow
        dr("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>")
        dr("bIsActive") = True
        dr("SupplierID") = 0
        m_dsSupplier.Tables(0).Rows.Add(dr)

        'FulfillmentDespatchPending
        m_dsFulfillmentDespatchPending.Merge(ds.Tables("tblFulfillmentSupplierOrderStatus"))
        dr = m_dsFulfillmentDespatchPending.Tables("tblFulfillmentSupplierOrderStatus").NewRow
        dr("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>")
        dr("FulfillmentSupplierOrderStatusID") = 0
        ' InsertAt(0) puts "<< All >>" first, so selecting index 0 in FulfillmentDespatchPending
        ' picks it. AcceptChanges marks the added row as unchanged.
        m_dsFulfillmentDespatchPending.Tables("tblFulfillmentSupplierOrderStatus").Rows.InsertAt(dr, 0)
        m_dsFulfillmentDespatchPending.AcceptChanges()


        'POStatus
        m_dsPOStatus.Merge(ds.Tables("PurchaseOrderStatus"))
        ' Both rows go in at index 0, so the later one ends up first. The final order is "<< All
        ' >>" (0), then "Incomplete" (100), then the loaded statuses.
        dr = m_dsPOStatus.Tables("PurchaseOrderStatus").NewRow
        dr("OrderStatusTypeID") = 100
        dr("OrderStatusType") = "Incomplete"
        m_dsPOStatus.Tables("PurchaseOrderStatus").Rows.InsertAt(dr, 0)
        dr = m_dsPOStatus.Tables("PurchaseOrderStatus").NewRow
        dr("OrderStatusTypeID") = 0
        dr("OrderStatusType") = Calritro.View.Common.mCommon.TranslateText("<< All >>")
        m_dsPOStatus.Tables("PurchaseOrderStatus").Rows.InsertAt(dr, 0)
        m_dsPOStatus.AcceptChanges()

        'Employee
        If Not outFormLoadObeject Is Nothing AndAlso outFormLoadObeject.Length > 1 Then
            bytEmployee = CType(outFormLoadObeject(3), Byte())
            m_dsEmploee.Merge(mCommon.DecompressDataSet(bytEmployee, intEmployeeStartPos))
        Else
            m_dsEmploee.Merge(mCommon.LoadLookUpList(mCommon.LookupList.EmployeeList))
        End If
        dr = m_dsEmploee.Tables("tblEmployee").NewRow
        dr("EmployeeID") = 0
        dr("UserName") = Calritro.View.Common.mCommon.TranslateText("<< All >>")
        m_dsEmploee.Tables("tblEmployee").Rows.InsertAt(dr, 0)


        'ProofReviewStatus
        m_dsProofReview.Merge(ds.Tables("tblProofReviewStatus"))
        dr = m_dsProofReview.Tables(0).NewRow
        dr("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>")
        dr("ProofReviewStatusID") = 0
        m_dsProofReview.Tables(0).Rows.Add(dr)

        'ProofQuality
        m_dsProofQuality.Merge(ds.Tables("tblProofQuality"))
        dr = m_dsProofQuality.Tables(0).NewRow
        dr("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>")
        dr("ProofQualityID") = 0
        m_dsProofQuality.Tables(0).Rows.Add(dr)

        'Load networks
        If ds.Tables("tblNetwork") Is Nothing Then ds.Merge(Common.oWS.NetworkSelect(0, CSession.DealerCode).Tables("tblNetwork"))
        m_dsNetworks.Merge(ds.Tables("tblNetwork"))

        dr = m_dsNetworks.Tables("tblNetwork").NewRow
        dr("NetworkID") = 0
        dr("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>")
        m_dsNetworks.Tables("tblNetwork").Rows.InsertAt(dr, 0)

        'load custome delivery status
        If ds.Tables("tblCustomerDeliveryStatus") Is Nothing Then ds.Merge(Common.oWS.CustomerDeliveryStatusList(0, CSession.DealerCode).Tables("tblCustomerDeliveryStatus"))
        ' The check still matters after the fetch, because the merge may add nothing.
        ' mdtCustomerDeliveryStatus points to the table inside ds, not a copy. Its ID 0 row is
        ' blank rather than "<< All >>".
        If ds.Tables("tblCustomerDeliveryStatus") IsNot Nothing Then
            mdtCustomerDeliveryStatus = ds.Tables("tblCustomerDeliveryStatus")
            Dim drCustomerDeliveryStatus As DataRow
            drCustomerDeliveryStatus = mdtCustomerDeliveryStatus.NewRow
            drCustomerDeliveryStatus("CustomerDeliveryStatusID") = 0
            drCustomerDeliveryStatus("Name") = " "
            drCustomerDeliveryStatus("Description") = " "
            mdtCustomerDeliveryStatus.Rows.InsertAt(drCustomerDeliveryStatus, 0)
        End If

    End Sub

    ''' <summary>
    ''' Binds cmbFulfillment to a fresh DataSet holding a merged copy of the fulfillment status
    ''' table, so the combo does not share that table with m_dsFulfillmentDespatchPending. Index 0
    ''' is the "&lt;&lt; All &gt;&gt;" row that LoadLookups inserted first.
    ''' </summary>
    Private Sub FulfillmentDespatchPending()
        Dim dsFulfillmentDespatchPending As DataSet
        Try
            If Not m_dsFulfillmentDespatchPending.Tables("tblFulfillmentSupplierOrderStatus") Is Nothing Then
                dsFulfillmentDespatchPending = New DataSet
                dsFulfillmentDespatchPending.Merge(m_dsFulfillmentDespatchPending.Tables("tblFulfillmentSupplierOrderStatus"))
            End If
            Dim drNewRow As DataRow
            drNewRow = dsFulfillmentDespatchPending.Tables(0).NewRow
            With cmbFulfillment
                .DisplayMember = "Name"
                .ValueMember = "FulfillmentSupplierOrderStatusID"
                .DataSource = dsFulfillmentDespatchPending.Tables(0)
                .SelectedIndex = 0
            End With
            dsFulfillmentDespatchPending = Nothing
            drNewRow = Nothing
        Catch ex As Exception
            ' Any error while binding shows a message, and the combo keeps its earlier binding.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
    Private Sub changeFontColorPendingCreditNote()
        ' InvoiceTypeID 2 is the "Credit Note" value in loadInvoiceType. Every cell of such a row
        ' is turned red, column by column.
        For Each dgvRows As DataGridViewRow In dgvDetails.Rows
            If dgvRows.Cells("InvoiceTypeID").Value = 2 Then
                For Each items As DataGridViewColumn In dgvDetails.Columns
                    dgvRows.Cells(items.Name).Style.ForeColor = Color.Red
                Next
            End If
        Next
        ' chkSelectAll is only ever shown here, never hidden, so it stays visible after the grid
        ' later empties.
        If dgvDetails.Rows.Count > 0 Then
            chkSelectAll.Visible = True
        End If
    End Sub
    Private Sub loadInvoiceType()
        Try
            With cmbinvoiceType
                ' Builds the three fixed invoice types: 0 for "<< All >>", 1 for Invoice and 2 for
                ' Credit Note. Each row is added to the table first and then filled in.
                Dim dt As New DataTable("tblInvoiceType")
                dt.Columns.Clear()
                dt.Columns.Add("InvoiceTypeID", Type.GetType("System.Int32"))
                dt.Columns.Add("Name", Type.GetType("System.String"))
                Dim drow As DataRow
                drow = dt.NewRow
                dt.Rows.Add(drow)
                drow("InvoiceTypeID") = 0
                drow("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>")
                drow = dt.NewRow
                dt.Rows.Add(drow)
                drow("InvoiceTypeID") = 1
                drow("Name") = "Invoice"
                drow = dt.NewRow
                dt.Rows.Add(drow)
                drow("InvoiceTypeID") = 2
                drow("Name") = "Credit Note"
                .DisplayMember = "Name"
                .ValueMember = "InvoiceTypeID"
                ' Binding to DefaultView and setting SelectedValue to 0 selects "<< All >>". Any
                ' exception is ignored, leaving the combo as it was.
                .DataSource = dt.DefaultView
                .SelectedValue = 0
            End With
        Catch ex As Exception
        End Try

    End Sub

End Class
