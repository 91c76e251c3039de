Option Compare Text

''' <summary>
''' The contract wizard of the call-centre, external call-centre and internet sale channels (their
''' sale screens, the deal picker frmDealsandMatrix and the manager's order list open it): the
''' program's connection wizard (frmSaleConnectionWizardEE) opened on the sale order's own tables,
''' so the connection, its components, proofs, insurance and credit check land in the order's
''' data set. Products a deal or the product search hands over go to the wizard's product lists;
''' on OK the connection's components and the deal's other items become lines of the sale screen
''' that opened it (frmSaleBase.SelectedProducts).
''' </summary>
Public Class frmCallCentreConnectionWizard
    Inherits frmSaleConnectionWizardEE

    Private mdrNonConnectableItems As DataRow()
    Private mbSeachCompleted As Boolean
    Private mbSaleStockAutoAllocation As Boolean
    Private mdtOrderTables As DataTable()
    Private miOrderSiteID As Integer
    Private mbReadOnly As Boolean

    ''' <summary>The deal the products come from (their order lines carry it).</summary>
    Public Property DealID As Integer
    ''' <summary>The network of the handset the product search chose.</summary>
    Public Property HandsetNetworkID As Integer

    ''' <summary>
    ''' A connection of the order (iConnectionID 0 for a new one). bReadOnly opens it for viewing
    ''' only; the component, sale person and fulfilment site arguments are the sale screen's.
    ''' </summary>
    Public Sub New(ByVal eConnectionStatus As mCommon.ConnectionStatus, ByVal iStockSiteID As Integer, ByVal bConnectionProofMandatory As Boolean, _
                   ByRef dtSaleOrder As DataTable, ByRef dtSaleOrderDetail As DataTable, ByRef dtSaleOrderItem As DataTable, _
                   ByRef dtConnection As DataTable, ByRef dtConnectionComponent As DataTable, _
                   ByRef dtConnectionComponentCommission As DataTable, ByRef dtConnectionComponentCashBack As DataTable, _
                   ByRef dtInsurance As DataTable, ByRef dtProof As DataTable, ByRef dtProofConnection As DataTable, ByRef dtProofCustomer As DataTable, _
                   ByVal dsCustomer As DataSet, ByRef dtCreditCheck As DataTable, ByRef dtSaleOrderDetailsTemp As DataTable, _
                   ByVal iConnectionComponentID As Integer, ByVal iConnectionID As Integer, ByVal bSaleBaseFormOpen As Boolean, ByVal bReadOnly As Boolean, _
                   ByVal iSalePersonID As Integer, ByVal iFulfilmentSiteID As Integer, ByVal bNewConnection As Boolean)
        MyBase.New(dtConnection, dtConnectionComponent, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, _
                   FirstInteger(dtSaleOrder, "SaleOrderID"), FirstInteger(If(dsCustomer Is Nothing OrElse dsCustomer.Tables.Count = 0, Nothing, dsCustomer.Tables(0)), "CustomerID"), _
                   False, dtCreditCheck)
        CustomerMainData = dsCustomer
        If iConnectionID <> 0 Then
            Dim drCustomer As DataRow = Nothing
            If dsCustomer IsNot Nothing AndAlso dsCustomer.Tables.Count > 0 AndAlso dsCustomer.Tables(0).Rows.Count > 0 Then drCustomer = dsCustomer.Tables(0).Rows(0)
            EditConnection(dtConnection, dtConnectionComponent, dtSaleOrderDetail, dtSaleOrderItem, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, drCustomer, iConnectionID, dtCreditCheck)
        End If
        btnOK.Enabled = Not bReadOnly
        mbReadOnly = bReadOnly
    End Sub

    ''' <summary>
    ''' The wizard's load opens a saved connection (a positive ID) for viewing only; one of an order
    ''' that can still be changed keeps its OK. A deal's tariff, handed before the load filled the
    ''' tariff list, is shown selected there, as the services and deposit read it from the list.
    ''' </summary>
    Private Sub frmCallCentreConnectionWizard_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        btnOK.Enabled = Not mbReadOnly
        If cmbTariffSearch.Tag IsNot Nothing Then cmbTariffSearch.SelectedValue = CType(cmbTariffSearch.Tag, Product).pProductID
    End Sub

    ''' <summary>
    ''' The manager's order list: the order's tables with its inventory audit, VAT and channel;
    ''' bReadOnly for an order that can no longer be changed. No sale screen saves the order here:
    ''' the wizard's OK saves it (SaveOrder).
    ''' </summary>
    Public Sub New(ByVal eConnectionStatus As mCommon.ConnectionStatus, ByVal iStockSiteID As Integer, _
                   ByRef dtSaleOrder As DataTable, ByRef dtSaleOrderDetail As DataTable, ByRef dtSaleOrderItem As DataTable, _
                   ByRef dtConnection As DataTable, ByRef dtConnectionComponent As DataTable, _
                   ByRef dtConnectionComponentCommission As DataTable, ByRef dtConnectionCommission As DataTable, _
                   ByRef dtInsurance As DataTable, ByRef dtProof As DataTable, ByRef dtProofConnection As DataTable, ByRef dtProofCustomer As DataTable, _
                   ByVal dsCustomer As DataSet, ByRef dtCreditCheck As DataTable, ByRef dtSaleOrderMem As DataTable, _
                   ByRef dtInventoryAudit As DataTable, ByRef dtInventoryAuditDetail As DataTable, _
                   ByVal iConnectionID As Integer, ByVal bReadOnly As Boolean, ByVal decVatRate As Decimal, ByVal decVatPercentage As Decimal, _
                   ByVal iSaleOrderChannelID As Integer, ByVal bVatExempted As Boolean, ByVal iFulfilmentSiteID As Integer)
        Me.New(eConnectionStatus, iStockSiteID, False, dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, _
               dtConnectionComponentCommission, dtConnectionCommission, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, _
               dsCustomer, dtCreditCheck, dtSaleOrderMem, 0, iConnectionID, False, bReadOnly, 0, iFulfilmentSiteID, False)
        mdtOrderTables = New DataTable() {dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, dtCreditCheck}
        miOrderSiteID = FirstInteger(dtSaleOrder, "SiteID")
    End Sub

    Private Shared Function FirstInteger(ByVal dt As DataTable, ByVal sColumn As String) As Integer
        If dt Is Nothing OrElse dt.Rows.Count = 0 OrElse Not dt.Columns.Contains(sColumn) OrElse IsDBNull(dt.Rows(0)(sColumn)) Then Return 0
        Return CInt(dt.Rows(0)(sColumn))
    End Function

    ''' <summary>
    ''' Products of a deal or of the product search (commission, price, cash back, service provider,
    ''' product type, cost, deal item, and the commission figures for the gross profit): handed to
    ''' the wizard's product lists as its own ProductIDs takes them.
    ''' </summary>
    Public Overloads WriteOnly Property ProductIDs(ByVal dCommission As Decimal, ByVal dPrice As Decimal, ByVal dCashBack As Decimal, _
                                                   ByVal iSPID As Integer, ByVal iProductTypeID As Integer, ByVal dCost As Decimal, _
                                                   ByVal iDealItemID As Integer, ByVal NonSaleStaffCommission As Decimal, ByVal dCommissionForGP As Decimal, _
                                                   ByVal dNonsaleStaffCommissionForGP As Decimal, ByVal dActualCost As Decimal, ByVal dDealerPrice As Decimal) As Integer()
        Set(ByVal value As Integer())
            MyBase.ProductIDs(dCommission, dPrice, dCashBack, iSPID, iDealItemID > 0, dCost, NonSaleStaffCommission, dCommissionForGP, dNonsaleStaffCommissionForGP) = value
            mbSeachCompleted = value IsNot Nothing AndAlso value.Length > 0 AndAlso IsProductTaken(value(0))
        End Set
    End Property

    ''' <summary>False when the last product handed over was not taken (no supplier, not in the matrix ...).</summary>
    Public ReadOnly Property SeachCompleted As Boolean
        Get
            Return mbSeachCompleted
        End Get
    End Property

    Private Function IsProductTaken(ByVal iProductID As Integer) As Boolean
        For Each oTag As Object In New Object() {cmbTariffSearch.Tag, cmbPhoneSearch.Tag, txtSelectedSIM.Tag}
            If oTag IsNot Nothing AndAlso TypeOf oTag Is Product AndAlso CType(oTag, Product).pProductID = iProductID Then Return True
        Next
        For Each oList As CheckedListBox In New CheckedListBox() {chkServices, chkTariffOptions}
            For Each oItem As Object In oList.CheckedItems
                If TypeOf oItem Is cListItems AndAlso CType(oItem, cListItems).ID = iProductID Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>The sale's customer; the flag is the sale screens' and changes nothing here.</summary>
    Public Overloads WriteOnly Property SaleCustomer(ByVal bSetCustomer As Boolean) As DataRow
        Set(ByVal value As DataRow)
            MyBase.SaleCustomer = value
        End Set
    End Property

    ''' <summary>The deal's items that are not part of the connection; they become order lines on OK.</summary>
    Public WriteOnly Property NonConnectanleItems As DataRow()
        Set(ByVal value As DataRow())
            mdrNonConnectableItems = value
        End Set
    End Property

    ''' <summary>Whether the sale's stock is allocated automatically at the given site.</summary>
    Default Public WriteOnly Property Item(ByVal iSiteID As Integer) As Boolean
        Set(ByVal value As Boolean)
            mbSaleStockAutoAllocation = value
        End Set
    End Property

    ''' <summary>A credit check of the customer already succeeded (the manager's credit check query).</summary>
    Public WriteOnly Property bCreditCheckQueryOperationSucess As Boolean
        Set(ByVal value As Boolean)
            IsCreditCheckSuccess = value
        End Set
    End Property

    ''' <summary>
    ''' The deal pickers show the wizard without waiting for it (Show): the OK that the wizard
    ''' answers then closes it, as it does a dialog.
    ''' </summary>
    Private Sub btnOK_ClickChannel(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If Me.DialogResult = DialogResult.OK AndAlso mdtOrderTables IsNot Nothing Then SaveOrder()
        If Me.DialogResult = DialogResult.OK AndAlso Not Me.Modal Then Me.Close()
    End Sub

    ''' <summary>
    ''' Under Mono a form's close validates every control of the form, where .NET validates only
    ''' the active one: the phone number box, which cancels its validation off the Deal / Package
    ''' page, kept the finished wizard open. A wizard answered OK closes.
    ''' </summary>
    Private Sub frmCallCentreConnectionWizard_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = DialogResult.OK Then e.Cancel = False
    End Sub

    ''' <summary>
    ''' The order's changes as the wizard left them (the connection, its components, proofs,
    ''' insurance and credit check) saved through SaleOrderSave, less the wizard's working columns
    ''' (as the retail screen sends them); a failed save keeps the wizard open.
    ''' </summary>
    Private Sub SaveOrder()
        Try
            Dim dsChanges As New DataSet
            For Each dt As DataTable In mdtOrderTables
                If dt IsNot Nothing AndAlso dt.GetChanges() IsNot Nothing Then dsChanges.Merge(dt.GetChanges())
            Next
            RemoveWorkingColumns(dsChanges)
            If dsChanges.Tables.Count = 0 Then Exit Sub
            Common.oWS.SaleOrderSave(dsChanges, miOrderSiteID, False, cSession.DealerCode)
        Catch ex As Exception
            Me.DialogResult = DialogResult.None
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' After OK the sale screen that opened the wizard gets the connection's components, and the
    ''' deal's items outside the connection, as order lines.
    ''' </summary>
    Private Sub frmCallCentreConnectionWizard_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If Me.DialogResult <> DialogResult.OK OrElse Not TypeOf CalritroOwner Is frmSaleBase Then Exit Sub
        Dim oSale As frmSaleBase = CType(CalritroOwner, frmSaleBase)
        Dim dtCacheProduct As DataTable = cSession.dsCache.Tables("tblProduct")
        If ConnectionComponentTable IsNot Nothing Then
            For Each drComponent As DataRow In ConnectionComponentTable.Select("ConnectionID=" & CurrentConnectionID)
                Dim iDealItemID As Integer = If(ConnectionComponentTable.Columns.Contains("DealItemID") AndAlso Not IsDBNull(drComponent("DealItemID")), CInt(drComponent("DealItemID")), 0)
                oSale.SelectedProducts(1, If(iDealItemID > 0, DealID, 0), iDealItemID) = dtCacheProduct.Select("ProductID=" & CInt(drComponent("ProductID")))
            Next
        End If
        If mdrNonConnectableItems IsNot Nothing Then
            For Each drItem As DataRow In mdrNonConnectableItems
                Dim iQuantity As Integer = If(drItem.Table.Columns.Contains("Quantity") AndAlso Not IsDBNull(drItem("Quantity")), CInt(drItem("Quantity")), 1)
                oSale.SelectedProducts(iQuantity, DealID, CInt(drItem("DealItemID"))) = dtCacheProduct.Select("ProductID=" & CInt(drItem("ProductID")))
            Next
        End If
        oSale.setScreenForProducts()
    End Sub

End Class
