' Acts as the form side of a presenter/view pair: the constructor builds the grid columns, creates
' a RepairOrderPresenter that is handed this form, and then builds a stack of collapsible group
' panes, each hosting one action control that starts disabled. The IRepairOrderView properties are
' how the presenter reads and writes the screen. Many of them just hold a backing field, some map
' straight onto controls (check boxes, labels, text boxes, pane check states), and several setters
' also redraw part of the screen (customer, items, sale order detail, saved order). The
' CurrentItemNo setter follows a fixed order: save the current item through the presenter, change
' the number, then ask the presenter to load the new item.
Imports Calritro.View.Common
Imports Calritro.View.Common.wsRepairOrderAPI
Imports Calritro.View.Presenter.Repair
Imports Calritro.View.RepairView

Partial Public Class frmRepairOrder
    Inherits Calritro.View.Common.frmBase
    Implements IRepairOrderView

#Region "Windows Form Designer generated code "
#End Region

#Region "Class Level Declearations"
    ''' <summary>
    ''' Shared, so every instance of this form reads and writes the same value through
    ''' DefaultSupplierID; setting it on one open form changes it for all of them.
    ''' </summary>
    Public Shared idefaultSupplierID As Integer
    ''' <summary>
    ''' Starts True; the CurrentItemNo setter clears it while it saves one item and loads another,
    ''' and sets it back once loading is done.
    ''' </summary>
    Dim bItemLoaded As Boolean = True
    Dim bUserUndoRefund As Boolean = False
    Public iLocationForIssueLoanItem As Integer = 0
    Public bAlloweditPrice As Boolean = True
    Public bAllowReplacemetWhenNotExpected As Boolean = True


    Dim noOfTokenCopies As Integer = 0
    Dim noOfInvoiceCopies As Integer = 0


    ''' <summary>
    ''' Each of these controls is placed inside its own group pane in the constructor; WithEvents
    ''' lets this form handle their events with Handles clauses.
    ''' </summary>
    Private WithEvents itemNotExpected As New ItemNotExpected
    Private WithEvents itemReceiveFromCustomer As New ItemReceiveFromCustomer
    Private WithEvents customerReplacement As New CustomerReplacement
    Private WithEvents itemReturnToCustomer As New ItemReturnToCustomer
    Private WithEvents customerRefund As New CustomerRefund
    Private WithEvents issueLoanItem As New IssueLoanItem



    Private bMarkAsVatExempt As Boolean = False

#End Region

#Region "Constructor"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        'By calling this method we can create the cloumns in AcceptNewLoan grid. To view new columns select the gridex control and double clcik. Then a pop up window is shown for view the newly created columns.
        CreateGridColumns()
        ' The presenter is given this form as its view; it is created after the grid columns exist
        ' but before the group panes below are assigned.
        presenter = New RepairOrderPresenter(Me)
        ' Left as Nothing so that every group pane is created without an icon.
        Dim image As Image = Nothing

        'This group pane is to contian data for Item not expected.
        itemNotExpectedGP = gpbDetails.CreateGroupPane(itemNotExpected, (mCommon.TranslateText("Item not expected", "")), image)

        'This group pane is to contian data for Receive item from customer form.
        itemReceiveFromCustomerGP = gpbDetails.CreateGroupPane(itemReceiveFromCustomer, (mCommon.TranslateText("Receive item from customer", "")), image)

        'This group pane is to contian data for Item replacement form Customer.
        customerReplacementGP = gpbDetails.CreateGroupPane(customerReplacement, (mCommon.TranslateText("Issue replacement to customer", "")), image)

        'This group pane is to contian data for Return item to customer.
        itemReturnToCustomerGP = gpbDetails.CreateGroupPane(itemReturnToCustomer, (mCommon.TranslateText("Return item to customer", "")), image)

        'This group pane is to contian data for Issue refund to customer.
        issueCustomerRefundGP = gpbDetails.CreateGroupPane(customerRefund, (mCommon.TranslateText("Issue refund to customer", "")), image)

        'This group pane is to contian data for Issue loan item to customer.
        issueLoanItemGP = gpbDetails.CreateGroupPane(issueLoanItem, (mCommon.TranslateText("Issue loan item to customer", "")), image)

        'Initialize all the Group panes.
        itemNotExpectedGP.Name = "itemNotExpectedGP"
        itemReceiveFromCustomerGP.Name = "itemReceiveFromCustomerGP"
        customerReplacementGP.Name = "customerReplacementGP"
        itemReturnToCustomerGP.Name = "itemReturnToCustomerGP"
        issueCustomerRefundGP.Name = "issueCustomerRefundGP"
        issueLoanItemGP.Name = "issueLoanItemGP"

        'All the above created group panes are visible on screen.
        gpbDetails.Add(itemNotExpectedGP)
        gpbDetails.Add(itemReceiveFromCustomerGP)
        gpbDetails.Add(customerReplacementGP)
        gpbDetails.Add(itemReturnToCustomerGP)
        gpbDetails.Add(issueCustomerRefundGP)
        gpbDetails.Add(issueLoanItemGP)

        'For each group pane inside there is a custom control exist. Each control has different functionality. All the above created contorls are initially disable.
        itemNotExpected.Enabled = False
        ' Only the "Item not expected" pane itself is disabled as well as its control; the other
        ' panes stay enabled and only the controls inside them are turned off.
        itemNotExpectedGP.Enabled = False
        itemReceiveFromCustomer.Enabled = False
        customerReplacement.Enabled = False
        itemReturnToCustomer.Enabled = False
        customerRefund.Enabled = False
        issueLoanItem.Enabled = False

        'All the group pane are collapsed.
        gpbDetails.CollapseAll()
    End Sub

#End Region

#Region "Interface implemetation"
    ''' <summary>
    ''' Reads and writes the Shared field, so the value is not tied to this form instance.
    ''' </summary>
    Public Property DefaultSupplierID As Integer Implements IRepairOrderView.DefaultSupplierID
        Set(ByVal value As Integer)
            idefaultSupplierID = value
        End Set
        Get
            Return idefaultSupplierID
        End Get
    End Property

    Public Property SelectedRepairOrderIDToLoad As Integer Implements IRepairOrderView.SelectedRepairOrderIDToLoad
        Get
            Return iSelectedRepairOrderIDToLoad
        End Get
        Set(ByVal value As Integer)
            iSelectedRepairOrderIDToLoad = value
        End Set
    End Property

    Public Property AddedCharges As DataRow() Implements IRepairOrderView.AddedCharges
        Get
            Return drAddedCharges
        End Get
        Set(ByVal value As DataRow())
            drAddedCharges = value
        End Set
    End Property

    ''' <summary>
    ''' The stored flag and the button's visibility are set together, so after setting False the
    ''' issue-new-loan-item button stays hidden until True is set again.
    ''' </summary>
    Public Property IsAllowToIssueNewLoanItem As Boolean Implements IRepairOrderView.IsAllowToIssueNewLoanItem
        Set(ByVal Value As Boolean)
            bAllowToIssueNewLoanItem = Value
            'Hide if not allowed
            issueLoanItem.btnIssueNewLoanItem.Visible = Value
        End Set
        Get
            Return bAllowToIssueNewLoanItem
        End Get
    End Property

    ''' <summary>
    ''' Only stores the flag; setting it changes nothing on screen.
    ''' </summary>
    Public Property IsNeededToPrintInvoiceWithoutCustomizable As Boolean Implements IRepairOrderView.IsNeededToPrintInvoiceWithoutCustomizable
        Set(ByVal Value As Boolean)
            bNeededToPrintInvoiceWithoutCustomizable = Value
        End Set
        Get
            Return bNeededToPrintInvoiceWithoutCustomizable
        End Get
    End Property

    Public Property IsNeededToPrintTokenWithoutCustomizable As Boolean Implements IRepairOrderView.IsNeededToPrintTokenWithoutCustomizable
        Set(ByVal Value As Boolean)
            bNeededToPrintTokenWithoutCustomizable = Value
        End Set
        Get
            Return bNeededToPrintTokenWithoutCustomizable
        End Get

    End Property

    ''' <summary>
    ''' Backed directly by the check box, so the value the presenter reads is whatever the user last
    ''' ticked, not a stored copy.
    ''' </summary>
    Public Property IsNeededToPrintToken As Boolean Implements IRepairOrderView.IsNeededToPrintToken
        Set(ByVal Value As Boolean)
            chkPrintToken.Checked = Value
        End Set
        Get
            Return chkPrintToken.Checked
        End Get
    End Property

    Public Property IsNeededToPrintInvoice As Boolean Implements IRepairOrderView.IsNeededToPrintInvoice
        Set(ByVal Value As Boolean)
            chkPrintInvoice.Checked = Value
        End Set
        Get
            Return chkPrintInvoice.Checked
        End Get
    End Property
    ''' <summary>
    ''' Setting the pre-modify snapshot also calls DisableAfterSave, so handing the form a saved
    ''' order changes which controls are enabled as well as storing it.
    ''' </summary>
    Public Property RepairOrderBeforeModify As RepairOrder Implements IRepairOrderView.RepairOrderBeforeModify
        Set(ByVal Value As RepairOrder)
            obRepairOrderBeforeModify = Value
            DisableAfterSave()
        End Set
        Get
            Return obRepairOrderBeforeModify
        End Get
    End Property


    Public Property Payment As DataTable Implements IRepairOrderView.Payment
        Get
            Return dtPayment
        End Get
        Set(ByVal value As DataTable)
            dtPayment = value
        End Set
    End Property
    Public Property PaymentCard As DataTable Implements IRepairOrderView.PaymentCard
        Get
            Return dtPaymentCard
        End Get
        Set(ByVal value As DataTable)
            dtPaymentCard = value
        End Set
    End Property

    Public Property PaymentVoucher As DataTable Implements IRepairOrderView.PaymentVoucher
        Get
            Return dtPaymentVoucher
        End Get
        Set(ByVal value As DataTable)
            dtPaymentVoucher = value
        End Set
    End Property
    ''' <summary>
    ''' The deposit, deposit-return and order payment objects are only stored here; the presenter
    ''' fills and reads them.
    ''' </summary>
    Public Property DipositPayment As Payment Implements IRepairOrderView.DipositPayment
        Set(ByVal Value As Payment)
            obDipositPayment = Value
        End Set
        Get
            Return obDipositPayment
        End Get
    End Property
    Public Property ReturnDipositPayment As Payment Implements IRepairOrderView.ReturnDipositPayment
        Set(ByVal Value As Payment)
            obReturnDipositPayment = Value
        End Set
        Get
            Return obReturnDipositPayment
        End Get
    End Property
    Public Property OrderPayment As Payment Implements IRepairOrderView.OrderPayment
        Set(ByVal Value As Payment)
            obOrderPayment = Value
        End Set
        Get
            Return obOrderPayment
        End Get
    End Property


    Public Property IsSaleOrderActionComplete As Boolean Implements IRepairOrderView.IsSaleOrderActionComplete
        Get
            Return bSaleOrderActionComplete
        End Get
        Set(ByVal Value As Boolean)
            bSaleOrderActionComplete = Value
        End Set
    End Property

    Public Property AddedTrackableItem As SaleSearchWithItemResult Implements IRepairOrderView.AddedTrackableItem
        Get
            Return obSaleSearchWithItemResult
        End Get
        Set(ByVal value As SaleSearchWithItemResult)
            obSaleSearchWithItemResult = value
        End Set
    End Property

    Public Property SelectedNewTrackableItemID As Integer Implements IRepairOrderView.SelectedNewTrackableItemID
        Get
            Return iSelectedNewTrackableItemID
        End Get
        Set(ByVal value As Integer)
            iSelectedNewTrackableItemID = value
        End Set
    End Property

    Public Property SelectedNewProductID As Integer Implements IRepairOrderView.SelectedNewProductID
        Get
            Return iSelectedNewProductID
        End Get
        Set(ByVal value As Integer)
            iSelectedNewProductID = value
        End Set
    End Property

    Public Property RepairOrder As RepairOrder Implements IRepairOrderView.RepairOrder
        Set(ByVal Value As RepairOrder)
            obRepairOrder = Value
        End Set
        Get
            Return obRepairOrder
        End Get
    End Property


    Public Property RepairOrderID As Integer Implements IRepairOrderView.RepairOrderID
        Get
            Return iRepairOrderID
        End Get
        Set(ByVal value As Integer)
            iRepairOrderID = value
        End Set
    End Property

    Public Property SelectedRepairOrderItemID As Integer Implements IRepairOrderView.SelectedRepairOrderItemID
        Get
            Return iSelectedRepairOrderItemID
        End Get
        Set(ByVal value As Integer)
            iSelectedRepairOrderItemID = value
        End Set
    End Property

    ''' <summary>
    ''' Order matters: OnSaveCurrentItemDetails runs while iCurrentItemNo still holds the old
    ''' number, and OnSelectedItemChange runs after the new one is stored. Moving from item 1 to
    ''' item 2 lets the presenter save item 1 before loading item 2; swapping the two calls would
    ''' give the presenter the new number during the save. There is no check for an unchanged value,
    ''' so setting the same number again still saves, reloads and calls DisableAfterSave.
    ''' </summary>
    Public Property CurrentItemNo As Integer Implements IRepairOrderView.CurrentItemNo
        Set(ByVal value As Integer)
            bItemLoaded = False
            presenter.OnSaveCurrentItemDetails()
            iCurrentItemNo = value
            presenter.OnSelectedItemChange()
            bItemLoaded = True
            DisableAfterSave()
        End Set
        Get
            Return iCurrentItemNo
        End Get
    End Property

    Public Property RepairOrderRef As String Implements IRepairOrderView.RepairOrderRef
        Get
            Return lblRepairOrderReference.Text
        End Get
        Set(ByVal value As String)
            lblRepairOrderReference.Text = value
        End Set
    End Property


    ''' <summary>
    ''' Backed by the check box, so reading it gives the box's current state and setting it ticks or
    ''' clears the box.
    ''' </summary>
    Public Property IsExcludeVAT As Boolean Implements IRepairOrderView.IsExcludeVAT
        Get
            Return chkExcludeVAT.Checked
        End Get
        Set(ByVal value As Boolean)
            chkExcludeVAT.Checked = value
        End Set
    End Property

    Public Property RepairOrderDate As Date Implements IRepairOrderView.RepairOrderDate
        Get
            Return dtpRepairOrderDate.Value
        End Get
        Set(value As Date)
            dtpRepairOrderDate.Value = value
        End Set
    End Property

    ''' <summary>
    ''' Any value above zero loads the customer and widens the scan prompt to barcodes and product
    ''' codes. Zero or a negative value hides the customer panel, clears drSaleCustomer directly
    ''' without calling SetCustomer, and narrows the prompt to IMEI, serial and mobile number.
    ''' </summary>
    Public Property CustomerID As Integer Implements IRepairOrderView.CustomerID
        Get
            Return iCustomerID
        End Get
        Set(ByVal value As Integer)
            iCustomerID = value
            If iCustomerID > 0 Then
                CustomerSelectByID()
                lblSacnItemDescription.Text = mCommon.TranslateText("Scan / Enter: IMEI / Serial / Mobile No / Barcode / Product Code", "")
            Else
                pnlCustomerDetails.Visible = False
                drSaleCustomer = Nothing
                lblSacnItemDescription.Text = mCommon.TranslateText("Scan / Enter: IMEI / Serial / Mobile No", "")
            End If
        End Set
    End Property


    Public Property CustomerCode As String Implements IRepairOrderView.CustomerCode
        Get
            Return sCustomerCode
        End Get
        Set(ByVal value As String)
            sCustomerCode = value
        End Set
    End Property

    Public Property CustomerName As String Implements IRepairOrderView.CustomerName
        Get
            Return lnklblCustomer.Text
        End Get
        Set(ByVal value As String)
            ' A link label treats a single ampersand as a mnemonic marker, so it is doubled here.
            ' The getter returns the doubled text: setting "A & B" then reading gives "A && B". A
            ' Nothing value fails in the Replace call.
            lnklblCustomer.Text = value.Replace("&", "&&")
        End Set
    End Property

    ''' <summary>
    ''' Storing the row also calls SetCustomer, so the customer details on screen are refreshed from
    ''' it.
    ''' </summary>
    Public Property SaleCustomer As DataRow Implements IRepairOrderView.SaleCustomer
        Set(ByVal Value As DataRow)
            drSaleCustomer = Value
            SetCustomer()
        End Set
        Get
            Return drSaleCustomer
        End Get
    End Property

    Public Property CustomerLastSaleOrderDate As String Implements IRepairOrderView.CustomerLastSaleOrderDate
        Get
            Return lblLastSaleDate.Text
        End Get
        Set(ByVal value As String)
            lblLastSaleDate.Text = value
        End Set
    End Property

    Public Property CustomerNoOfPreviousSales As Integer Implements IRepairOrderView.CustomerNoOfPreviousSales
        Get
            Return iCustomerNoOfPreviousSales
        End Get
        Set(ByVal value As Integer)
            iCustomerNoOfPreviousSales = value
            ' The count is stored and also shown after the translated caption, e.g. a value of 3
            ' shows "Previous Sales : 3".
            lnklblNoOfPreviousSales.Text = mCommon.TranslateText("Previous Sales :", "") & " " & value
        End Set
    End Property


    Public Property UserID As Integer Implements IRepairOrderView.UserID
        Get
            Return iUserID
        End Get
        Set(ByVal value As Integer)
            iUserID = value
        End Set
    End Property


    Public Property UserName As String Implements IRepairOrderView.UserName
        Get
            Return lblUser.Text
        End Get
        Set(ByVal value As String)
            lblUser.Text = value
        End Set
    End Property


    ''' <summary>
    ''' The getter trims but the setter stores the text as given, so setting " 123 " and reading
    ''' back gives "123".
    ''' </summary>
    Public Property ScanItemText As String Implements IRepairOrderView.ScanItemText
        Get
            Return txtScanItem.Text.Trim()
        End Get
        Set(ByVal value As String)
            txtScanItem.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Storing the row also calls SetSaleOrderDetails to show it.
    ''' </summary>
    Public Property currentItemSaleOderDetail As DataRow Implements IRepairOrderView.currentItemSaleOderDetail
        Set(ByVal Value As DataRow)
            drSaleOrderDetail = Value
            SetSaleOrderDetails()
        End Set
        Get
            Return drSaleOrderDetail
        End Get
    End Property

    ''' <summary>
    ''' BindROItems runs only when a list is assigned. Adding to or removing from the returned list
    ''' in place does not rebind; assign the list again to refresh the display.
    ''' </summary>
    Public Property ROItems As List(Of SaleSearchWithItemResult) Implements IRepairOrderView.ROItems
        Set(ByVal Value As List(Of SaleSearchWithItemResult))
            obROItems = Value
            BindROItems()
        End Set
        Get
            Return obROItems
        End Get
    End Property

    Public Property SupplierID As Integer Implements IRepairOrderView.SupplierID
        Get
            Return iSupplierID
        End Get
        Set(ByVal value As Integer)
            iSupplierID = value
        End Set
    End Property

    Public Property NoOfRepairsDone As Integer Implements IRepairOrderView.NoOfRepairsDone
        Get
            Return iNoOfRepairsDone
        End Get

        Set(ByVal value As Integer)
            iNoOfRepairsDone = value
            ' The count goes between two translated phrases, e.g. a value of 2 shows "Item
            ' repaired 2 times earlier".
            lnklblNoOfRepairedTimesEarlier.Text = mCommon.TranslateText("Item repaired", "") & " " & value & " " & mCommon.TranslateText("times earlier", "")
        End Set
    End Property


    Public Property DefectNotes As String Implements IRepairOrderView.DefectNotes
        Get
            Return txtDefectNotes.Text
        End Get
        Set(ByVal value As String)
            txtDefectNotes.Text = value
        End Set
    End Property

    Public Property OtherNotes As String Implements IRepairOrderView.OtherNotes
        Get
            Return txtOtherNotes.Text
        End Get
        Set(ByVal value As String)
            txtOtherNotes.Text = value
        End Set
    End Property
    ''' <summary>
    ''' The pane's own check state is the flag, so ticking the pane header and setting this property
    ''' mean the same thing.
    ''' </summary>
    Public Property IsItemNotExpectedFromCustomer As Boolean Implements IRepairOrderView.IsItemNotExpectedFromCustomer
        Get
            Return itemNotExpectedGP.Checked
        End Get
        Set(ByVal value As Boolean)
            itemNotExpectedGP.Checked = value
        End Set
    End Property

    Public Property ItemNotExpectedFromCustomerNotes As String Implements IRepairOrderView.ItemNotExpectedFromCustomerNotes
        Get
            Return itemNotExpected.txtNotes.Text
        End Get
        Set(ByVal value As String)
            itemNotExpected.txtNotes.Text = value
        End Set
    End Property

    Public Property IsItemReceivedFromCustomer As Boolean Implements IRepairOrderView.IsItemReceivedFromCustomer
        Get
            Return itemReceiveFromCustomerGP.Checked
        End Get
        Set(ByVal value As Boolean)
            itemReceiveFromCustomerGP.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Delegates to the location picker inside the receive-from-customer control, so the value is
    ''' whatever location the picker has selected.
    ''' </summary>
    Public Property CustomerItemReceivedLocationID As Integer Implements IRepairOrderView.CustomerItemReceivedLocationID
        Get
            Return itemReceiveFromCustomer.ucItemLocation.SelectedItemLocationID
        End Get
        Set(ByVal value As Integer)
            itemReceiveFromCustomer.ucItemLocation.SelectedItemLocationID = value
        End Set
    End Property

    ''' <summary>
    ''' Delegates to the same location picker as the location ID above, this time for the selected
    ''' container.
    ''' </summary>
    Public Property CustomerItemReceivedContainerID As Integer Implements IRepairOrderView.CustomerItemReceivedContainerID
        Get
            Return itemReceiveFromCustomer.ucItemLocation.SelectedItemContainerID
        End Get
        Set(ByVal value As Integer)
            itemReceiveFromCustomer.ucItemLocation.SelectedItemContainerID = value
        End Set

    End Property


#If False Then ' The getter of IsCustomerItemAllBoxItemReceived, built with its setter in frmRepairOrder.3.vb.
    Public ReadOnly Property IsCustomerItemAllBoxItemReceived As Boolean Implements IRepairOrderView.IsCustomerItemAllBoxItemReceived
        Get
            Return itemReceiveFromCustomer.chkAllBoxItemsReceived.Checked
        End Get
    End Property
#End If

#End Region

End Class
