' Shows a small borderless progress window on a background thread, and defines the module's shared
' enumerations of statuses, channels, rights and codes. ShowProgress stores the message in Work's
' shared field, stops and joins any earlier worker through the shared bStopThread flag, then
' starts a new thread running showProg. That thread builds the window and adds a dot every 300 ms
' until the flag is set, and StopProg sets the flag without waiting. Option Compare Text makes =
' and Like comparisons of strings in this file ignore case.
Option Compare Text

Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports BT = Seagull.BarTender.Print
Imports Calritro.View

Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Common.wsExternalUtilityServiceAPI
Imports Calritro.View.Common
Imports Calritro.View.Sale
Imports Calritro.View.Commission

Imports System.Threading

Imports Salestar.Reports

Partial Module mCommon

    ''' <summary>
    ''' Only one progress worker runs at a time, because the shared flag and Work.thr tie every call
    ''' to the current thread.
    ''' </summary>
    Public Class workInit
        ''' <summary>
        ''' Set by StopProg, or by ShowProgress to end the running worker, and cleared only by
        ''' ShowProgress just before a new worker starts; the worker polls it once per 300 ms tick,
        ''' so the window closes up to about 300 ms after it is set.
        ''' </summary>
        Public Shared bStopThread As Boolean

        ''' <summary>
        ''' Returns at once without waiting; the thread stays in Work.thr, so a later ShowProgress
        ''' joins it, and that Join returns immediately if the thread has already ended.
        ''' </summary>
        Public Shared Sub StopProg()
            bStopThread = True
        End Sub


        ''' <summary>
        ''' Each call replaces any window already showing; callers end the window with StopProg.
        ''' </summary>
        Public Shared Sub ShowProgress(ByVal strProgressString As String)

            ' No window is shown when the report printer's name contains PDF in any case;
            ' String.Contains is case-sensitive, hence ToUpper.
            If cSession.ReportPrinter.ToUpper.Contains("PDF") Then
                Return
            End If

            ' Written before the thread starts; the worker reads it only when it builds its label,
            ' so a change after that does not alter the text shown.
            Work.strProgressString = strProgressString

            Dim t As Threading.ThreadStart
            t = New Threading.ThreadStart(AddressOf Work.showProg)

            Dim thr As Threading.Thread
            thr = New Threading.Thread(t)
            ' As a background thread, a worker still running does not keep the program from ending.
            thr.IsBackground = True
            ' The earlier worker is stopped and has ended before the flag is cleared, so its window
            ' does not stay open when progress is shown again within its 300 ms wait.
            If Work.thr IsNot Nothing Then
                bStopThread = True
                Work.thr.Join()
            End If
            Work.thr = thr
            ' Cleared only after the Join, so the old worker has already seen True; clearing it
            ' before Start keeps the new worker from closing on its first pass.
            bStopThread = False
            thr.Start()

        End Sub

        ''' <summary>
        ''' Shared state between ShowProgress and the worker thread; there is only one set of
        ''' fields, so there is one window at a time.
        ''' </summary>
        Private Class Work

            Public Shared strProgressString As String
            Public Shared WithEvents thr As Threading.Thread
            ''' <summary>
            ''' Holds the window the worker last opened; it is not cleared when that window closes.
            ''' </summary>
            Public Shared f As System.Windows.Forms.Form

            ''' <summary>
            ''' Runs on the worker thread, which creates and owns the window; that thread runs no
            ''' message loop, so Refresh is what repaints the window each tick.
            ''' </summary>
            Public Shared Sub showProg()

                Dim lblProg As Windows.Forms.Label
                Dim frm As frmBase

                While True

                    ' Built on the first pass only; later passes reuse the same form and label.
                    If frm Is Nothing Then
                        frm = New frmBase
                        lblProg = New Windows.Forms.Label
                        ' 9-point regular text in the form's own font family.
                        lblProg.Font = New Font(frm.Font.FontFamily.Name, 9, FontStyle.Regular, GraphicsUnit.Point, 0)
                        lblProg.BackColor = Color.Transparent
                        frm.Height = 30
                        frm.Width = 250
                        frm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                        frm.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
                        lblProg.Left = 10
                        lblProg.Top = 10
                        lblProg.AutoSize = True
                        lblProg.Text = strProgressString & "..."
                        frm.Controls.Add(lblProg)
                        frm.Show()
                        f = frm
                    End If
                    ' The dots cycle: "Saving..." becomes "Saving...." on the first pass and gains
                    ' one dot per tick up to twelve; the next pass strips the twelve-dot run to
                    ' "Saving", then counting restarts from one.
                    If lblProg.Text.Contains("............") Then
                        lblProg.Text = lblProg.Text.Replace("............", "")
                    Else
                        lblProg.Text = lblProg.Text & "."
                    End If
                    frm.Refresh()
                    ' The flag is checked after the repaint, so a stop is seen within one 300 ms
                    ' sleep.
                    If bStopThread Then
                        frm.Close()
                        If Not frm Is Nothing Then
                            frm.Dispose()
                        End If
                        ' The worker ends once its window is closed.
                        Exit While
                    Else
                        Threading.Thread.Sleep(300)
                    End If
                End While
            End Sub

        End Class

    End Class

    ''' <summary>
    ''' The number 15 is unused, and several later members are second names equal to an earlier
    ''' member; ToString on such a shared value may give either name, so compare values, not names.
    ''' </summary>
    Public Enum SaleOrderStatus
        IncompleteOrder = 1
        UnapprovedOrder = 2
        CompletedOrder = 3
        Cancelled = 4
        CreditCheckPending = 5
        PartiallyDispatched = 6
        FullyDispatched = 7
        Cv2AvsCheckPending = 8
        ProofPending = 9
        PacNumberPending = 10
        POPending = 11
        QuotationPending = 12
        StockAllocationPending = 13
        Rejected = 14
        OrderValidatePending = 16
        OrderValidatingFailed = 17
        IdentityPending = 18
        FulfilmentDespatchPending = 19

        ''' <summary>
        ''' CancelledOrder and Cancelled are both 4, so either name matches the same stored status.
        ''' </summary>
        CancelledOrder = Cancelled
        Activated = 20
        Treasury_Suspension = 21
        Credit_Control_App_Rej = 22
        Delivery_Cancellation_Suspension = 23
        ''' <summary>The retail screen's names: a layaway is saved incomplete (frmRetailNew.20) and cancelled
        ''' as any order; Returned (a returned layaway) is INVENTED, it needs the real server's number.</summary>
        LayawaySale = IncompleteOrder
        ''' <summary>
        ''' CancelLayaway is 4 and Complete is 3, so a layaway's states cannot be told apart from an
        ''' ordinary order's by status alone.
        ''' </summary>
        CancelLayaway = Cancelled
        Complete = CompletedOrder
        Returned = 24
    End Enum

    ''' <summary>
    ''' Starts at 1, so a variable left at its default of 0 holds no named status.
    ''' </summary>
    Public Enum SaleOrderCommonStatus
        NotApplicable = 1
        NotCompleted = 2
        PartiallyCompleted = 3
        Completed = 4
        Failed = 5
    End Enum

    Public Enum SaleOrderConnectionStatusID
        Incomplete = 1
        PendingConnection = 2
        Connected = 3
        Disconnected = 4
    End Enum

    ''' <summary>
    ''' Values 1 to 3 have the same names as in SaleOrderConnectionStatusID, but 4 is Terminated
    ''' here and Disconnected there, and 0 exists only here.
    ''' </summary>
    Public Enum ConnectionStatus
        CreateConnection = 0
        Incomplete = 1
        PendingConnection = 2
        Connected = 3
        Terminated = 4
        DealerClawedBack = 5
        ClawedBack = 6
        CreditCheckPending = 7
        ProofPending = 8
        PACNumberPending = 9
    End Enum
    ''' <summary>
    ''' This enum and the following approval enums name the same six channels, but each uses its own
    ''' numbers in no shared order (CallCentre is 1031 here, 1104 in CreditControlApprovel and 1085
    ''' in ValidationSaleOrder), so mapping between them must go by name or by explicit cases.
    ''' </summary>
    Public Enum ApproveSaleOrder
        Distribution = 1030
        CallCentre = 1031
        B2B = 1032
        Fulfillment = 1033
        ExternalCallCentre = 1040
        Internet = 1070
    End Enum


    Public Enum OverrideFunctions
        ExcludeVat = 1039
        EditConnection = 1049
    End Enum


    Public Enum CreditControlApprovel
        Distribution = 1105
        CallCentre = 1104
        B2B = 1106
        Fulfillment = 1107
        ExternalCallCentre = 1108
        Internet = 1109
    End Enum
    Public Enum ValidationSaleOrder
        Distribution = 1096
        CallCentre = 1085
        B2B = 1097
        Fulfillment = 1098
        ExternalCallCentre = 1099
        Internet = 1100
    End Enum
    Public Enum Duplicate_Checking_Approval
        CallCentre = 1127
        B2B = 1128
        Distribution = 1129
        Fulfillment = 1130
        Internet = 1131
        ExternalCallCentre = 1132
    End Enum
    Public Enum Rejected_Identity_Check_Approval
        CallCentre = 1134
        B2B = 1135
        Distribution = 1136
        Fulfillment = 1137
        Internet = 1138
        ExternalCallCentre = 1139

    End Enum
    Public Enum RejectedCv2_AVS_Check_Approval
        CallCentre = 1120
        B2B = 1121
        Distribution = 1122
        Fulfillment = 1123
        Internet = 1124
        ExternalCallCentre = 1125
    End Enum

    ''' <summary>
    ''' All is 0, the value an unset variable of this type already has.
    ''' </summary>
    Public Enum SaleOrderChannel
        All = 0
        Retail = 1
        CallCentre = 2
        B2B = 3
        Distribution = 4
        FulFillment = 5
        Internet = 6
        ExternalCallCentre = 7
        ''' <summary>The names other pieces give the call centre and B2B channels.</summary>
        InternalCallCentre = CallCentre
        RetailB2B = B2B
        ''' <summary>The names the deal screens (frmDealsandMatrix, frmSaleFulFillmentDealsandMatrix) give the channels.</summary>
        EPos = Retail
        InStoreToExternal = ExternalCallCentre
        InStoreToExternalMonthlyRecord = ExternalCallCentre
        B2BMonthlyRecord = B2B
        InternetAccess = Internet
        ''' <summary>Staff sales and TV package sales, as the retail screen compares them (INVENTED numbers).</summary>
        Staff = 8
        TariffPackageTV = 9
        ''' <summary>
        ''' The names the sale search (frmSaleSearchForChannels) and the call centre sale give the
        ''' channels: NotDefined is no channel chosen (a lookup's "all" row); telesales and the
        ''' personal consultant's shopping are the call centre; agents and agencies sell through
        ''' the external call centre. Window sales are a channel of another version that no channel
        ''' here has (INVENTED number).
        ''' </summary>
        NotDefined = All
        Telesales = CallCentre
        ShoppingToPersonalCosultant = CallCentre
        Agent = ExternalCallCentre
        Agency = ExternalCallCentre
        Window = 10
        ''' <summary>The names a channel's sale return (frmSaleReturnForChannel) gives the B2B, call centre and
        ''' external call centre channels, as it pairs them with their approvals.</summary>
        Phone = B2B
        HomeService = CallCentre
        BroadbandService = ExternalCallCentre
    End Enum

    ''' <summary>
    ''' Declared As Short, so its values are 16-bit integers.
    ''' </summary>
    Public Enum CustomerFieldValidationLevel As Short
        NonConnection = 1
        ConnectionPrePay = 2
        ConnectionNewContact = 3
    End Enum

    Public Enum GridColumnType
        TextColumn = 1
        BoolColumn = 2
        ComboColumn = 3
        ColoredTextColumn = 4
        LinkLabelColumn = 5
        LookUpComboColumn = 6
        IconOnlyColumn = 7
        Calender = 8
        ImageColumn = 9
        CheckColumn = 10
        ''' <summary>
        ''' These four reuse earlier values (ValidateColumn is 2, ComboBoxColumn 3, IDComboBoxColumn
        ''' 6 and IconColumn 7), so code that switches on column type treats each pair as one.
        ''' </summary>
        ValidateColumn = BoolColumn
        ComboBoxColumn = ComboColumn
        IDComboBoxColumn = LookUpComboColumn
        IconColumn = IconOnlyColumn
    End Enum


    Public Enum ObjectType
        Employee = 1
        Customer = 2
        Supplier = 3
        Site = 4
        Purchase = 5
        Sale = 6
        StockTransfer = 7
        GoodReceiveNote = 8
        Despatch = 9
        Company = 10
        Payment = 11
        Invoice = 12
        SupplierReturn = 13
        Discrepancy = 14
        DiscrepencyResolve = 15
        HeadOfficeReturn = 16
        CashBackVoucher = 17
        StockReturnGRN = 18
        LocationTransfer = 19
        Bank = 20
        RestockItem = 21
        GoodReturnAuthorization = 22
        Fulfilment = 23
        SelfBill = 24
        Dealer = 25
        SupplierCreditNote = 26
        ''' <summary>
        ''' Sale_Order is 6, the same object type as Sale.
        ''' </summary>
        Sale_Order = Sale
    End Enum


    Public Enum DocumentType
        Invoice = 1
        CreditNote = 2
        SelfBill = 3
        CustomerPayments = 4
        Refunds = 5
    End Enum


    Public Enum LookupList
        SupplierList = 1
        EmployeeList = 2
        DeliveryMothodList = 3
    End Enum

    Public Enum Printers
        ReportPrinter = 1
        ReceiptPrinter = 2
    End Enum

    ''' <summary>
    ''' Only the first member has a number and each later one is one more, so QtyAvailable is 11 and
    ''' QtyReservedForRented is 19; inserting a member shifts every value after it.
    ''' </summary>
    Public Enum StockInventoryType
        QtyInStock = 1
        QtyOnOrder
        QtyInTransit
        QtyReturnPool
        QtyInTransitToReturnPool
        QtyAtRepairCenter
        QtyOnLoan
        QtyReserved
        QtyLostPool
        QtyBackOrdered
        QtyAvailable
        QtyWriteOff
        AverageCost
        PurchasePrice
        QtyReservedByStockTransfers
        QtyReservedByLayaway
        QtyRepairPool
        QtyTempReserved
        QtyReservedForRented
    End Enum

    Public Enum StockInventoryDetailType
        QtyOrdered = 1
        QtyAllocated
        QtyBackOrdered
        QtyDespatched
        QtyCancelled
        QtyUnallocated
    End Enum

    Public Enum PriceType
        Consumer = 1
        DealerStandard
        DealerSpecial
    End Enum


    ''' <summary>
    ''' Numbered 1 to 6 in declaration order and stored as Short.
    ''' </summary>
    Public Enum FulFillmentSupplierOrderStatus As Short
        NotSent = 1
        Sent
        Suspended
        PartiallyDespatched
        FullyDespatched
        Cancelled
    End Enum

    ''' <summary>
    ''' With no numbers given, ALL is 0 and MIGRATE is 4; NEW_ carries an underscore because New is
    ''' a Visual Basic keyword.
    ''' </summary>
    Public Enum ConnectionTypes
        ALL
        NEW_
        PREPAY
        UPGRADE
        MIGRATE
    End Enum
    'SupplierRespondStatus for fulfillment app- supplier order module
    Public Enum SupplierRespondStatus
        ConfirmedAndAllocated = 1
        ConfirmedAndBackOrder
        ConfirmedAndCreditStop
        ConfirmedAndCreditStopAndBackOrder
        Rejected
        SupplierNotRespond
        PurchaseOrderAccepted
        PurchaseOrderDeclined
        PurchaseOrderCanceled
        SupplierDelivered
        ' The stock transfer screen's names of the same answers.
        StockConfirmedWithAllocated = ConfirmedAndAllocated
        StockRejectedDueToInsufficentStock = ConfirmedAndBackOrder
        StockConfirmedWithCreditStop = ConfirmedAndCreditStop
        StockRejectedDueToInsufficentStockWithCreditStop = ConfirmedAndCreditStopAndBackOrder
        Reject = Rejected
        NotResponded = SupplierNotRespond
        Accept = PurchaseOrderAccepted
    End Enum
    ' The following should not be merged with any other rights!
    Public Enum SetUpScreenRight
        Customer = 21
        Dealer = 128
        DealerReturn = 139
        Add_RemoveConnectionComponents = 166
        CorporateCustomer = 209
        ''' <summary>The dealer screen's stop and credit limit rights.</summary>
        RemoveStopCode = 1091
        AddStop = 1092
        UpdateCreditLimit = 1094
    End Enum
    ''' <summary>
    ''' None is 0, so it equals an unset value of this type; the other numbers are explicit and not
    ''' in declaration order.
    ''' </summary>
    Public Enum SaleScreenRight
        Retail = 38
        CallCentre = 119
        ExternalCallCentre = 120
        B2B = 121
        Distribution = 122
        Fulfillment = 123
        RegisterConnection = 153
        ConsumerReturn = 61
        SaleFulFillMent = 175
        Internet = 218
        MarketingCampaignSetup = 240
        CampaignProspects = 237
        PreSalePipeline = 243
        ProcessCampaign = 244
        CallPerformance = 278
        LayAway_Sales = 53
        None = 0
        DealerReturns = 62
        CreditControlReject = 1162
        CreditControlRejectPending = 1163
    End Enum

    ''' <summary>
    ''' Incomplete is 1 and the rest follow in order up to CurrentCanceled at 11; the detail
    ''' screen's names below map one to one onto these values, so CreatedInvoice is 7, the same as
    ''' AllPipeLine.
    ''' </summary>
    Public Enum SalePipeLineType
        Incomplete = 1
        ApprovalPending
        POPending
        StockAllocationPending
        DespatchPending
        ConnectionPending
        AllPipeLine
        PreviousFulFilled
        CurrentFulFilled
        PreviousCanceled
        CurrentCanceled
        ''' <summary>The names the pipeline detail screen gives the same columns.</summary>
        CreatedSaleOrder = Incomplete
        AwaitingManagementApproval = ApprovalPending
        AwaitingClientApproval = POPending
        AwaitingStockAllocation = StockAllocationPending
        AwaitingDespatch = DespatchPending
        AwaitingConnection = ConnectionPending
        CreatedInvoice = AllPipeLine
        ClosedConnected = PreviousFulFilled
        ClosedInvoiced = CurrentFulFilled
        ClosedSale = PreviousCanceled
        ClosedCancelled = CurrentCanceled
    End Enum
End Module
