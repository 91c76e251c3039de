' Authorises the sale orders or returns the user has ticked in the manager grid, but only those
' the logged-in employee holds the matching approval right for. Selected rows are grouped by order
' ID, and each order is sorted by its channel and rejection reason. The right for each channel and
' reason pair is looked up once and reused for every later order of that kind. Permitted IDs are
' collected into an array, the user confirms, and an optional supplier-rule pass runs before one
' web-service call authorises the batch. On success, "order ready" emails are queued, the list
' that matches the current view is reloaded, and the select-all box is cleared.
Option Compare Text

Imports Calritro.View.Common.Common
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common
Imports calritro.cardtransaction
Imports Spire.Pdf
Imports Calritro.View.Common.wsExternalUtilityServiceAPI
Imports Calritro.View.Common.wsLogInternetServiceAPI
Imports Calritro.View.Common.wsVoucherAPI

Partial Public Class frmManager
    Inherits ReportPageBase

#Region "Auth B2B"

#Region "Events"

    ''' <summary>
    ''' Six controls share this handler: two buttons and four menu items. It never reads sender;
    ''' which list is being worked on is taken from lviCurrentItem.Tag. That tag decides both the
    ''' process ID sent to the service and which list is reloaded afterwards.
    ''' </summary>
    Private Sub btnSale_Authorized_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSale_Authorized.Click, tsmiSale_AuthorisePending_Authorise.Click, tsmiReturn_AuthorisePending_Authorise.Click, btnSale_Rejected_Authorized.Click, tsmiRejectedSaleOrders_Authorise.Click, tsmiRejectedSaleReturns_Authorise.Click
        ' Every way out of this block, including each Exit Try and any exception, passes through
        ' Finally. Finally restores the default cursor, so the wait cursor set before the service
        ' call cannot be left on screen.
        Try
            ' The data source is read as a DataView, but the selection below is taken from its
            ' underlying DataTable. DataTable.Select ignores the view's RowFilter, so a row that
            ' is ticked but hidden by the view's filter is still processed.
            Dim dv As DataView = dgvDetails.DataSource
            ' A row counts as selected only when its bSelect column equals 1. If no row passes
            ' that filter, the handler shows the "Select orders" prompt at the bottom and does
            ' nothing else.
            If dv.Table IsNot Nothing AndAlso dv.Table.Select("bSelect=1").Length > 0 Then
                ' Holds the ID of the order handled most recently, so repeated rows of the same
                ' order are handled once. It starts at 0, so a row whose SaleOrderID is 0 matches
                ' this start value and is never examined.
                Dim SaleOrderID As Integer = 0

                ' Collects a comma-led list of references for orders the user may not authorise.
                ' Only its length is tested later, to choose which confirmation message is shown.
                ' The references themselves are never shown.
                Dim DeniedPermissionSaleRef As String = ""
                ' The next 24 variables cache answers: one per channel for each of the four
                ' rejection reasons. Each starts as InitialState, meaning not yet asked. These
                ' four belong to the Distribution channel (ChannelID 4), and each is filled the
                ' first time an order of that channel and reason appears.
                Dim SaleOrderUnapprovedAuthStatus As UserRightStatus = UserRightStatus.InitialState
                Dim SaleReturnUnapprovedAuthStatus As UserRightStatus = UserRightStatus.InitialState
                Dim RejectedSaleOrderAuthStatus As UserRightStatus = UserRightStatus.InitialState
                Dim RejectedSaleReturnAuthStatus As UserRightStatus = UserRightStatus.InitialState

                ' The four cached answers for the Call Centre channel (ChannelID 2), indexed by
                ' rejection reason 1 to 4 in the order they are declared.
                Dim CCSaleOrderUnapprovedAuthStatus As UserRightStatus = UserRightStatus.InitialState
                Dim CCSaleReturnUnapprovedAuthStatus As UserRightStatus = UserRightStatus.InitialState
                Dim CCRejectedSaleOrderAuthStatus As UserRightStatus = UserRightStatus.InitialState
                Dim CCRejectedSaleReturnAuthStatus As UserRightStatus = UserRightStatus.InitialState

                ' The four cached answers for the B2B channel (ChannelID 3). They are kept apart
                ' from the other channels because each channel has its own members in the four
                ' right enums.
                Dim B2BSaleOrderUnapprovedAuthStatus As UserRightStatus = UserRightStatus.InitialState
                Dim B2BSaleReturnUnapprovedAuthStatus As UserRightStatus = UserRightStatus.InitialState
                Dim B2BRejectedSaleOrderAuthStatus As UserRightStatus = UserRightStatus.InitialState
                Dim B2BRejectedSaleReturnAuthStatus As UserRightStatus = UserRightStatus.InitialState

                ' These variables are named "Manual", but only the Fulfillment branch (ChannelID
                ' 5) reads and writes them. Match them by the branch that uses them, not by their
                ' prefix.
                Dim ManualSaleOrderUnapprovedAuthStatus As UserRightStatus = UserRightStatus.InitialState
                Dim ManualSaleReturnUnapprovedAuthStatus As UserRightStatus = UserRightStatus.InitialState
                Dim ManualRejectedSaleOrderAuthStatus As UserRightStatus = UserRightStatus.InitialState
                Dim ManualRejectedSaleReturnAuthStatus As UserRightStatus = UserRightStatus.InitialState

                ' The four cached answers for the External CC branch (ChannelID 7).
                Dim ExternalCCSaleOrderUnapprovedAuthStatus As UserRightStatus = UserRightStatus.InitialState
                Dim ExternalCCSaleReturnUnapprovedAuthStatus As UserRightStatus = UserRightStatus.InitialState
                Dim ExternalCCRejectedSaleOrderAuthStatus As UserRightStatus = UserRightStatus.InitialState
                Dim ExternalCCRejectedSaleReturnAuthStatus As UserRightStatus = UserRightStatus.InitialState

                ' The four cached answers for the Internet branch (ChannelID 6). This is the last
                ' of the six channels that have a branch below.
                Dim IntSaleOrderUnapprovedAuthStatus As UserRightStatus = UserRightStatus.InitialState
                Dim IntSaleReturnUnapprovedAuthStatus As UserRightStatus = UserRightStatus.InitialState
                Dim IntRejectedSaleOrderAuthStatus As UserRightStatus = UserRightStatus.InitialState
                Dim IntRejectedSaleReturnAuthStatus As UserRightStatus = UserRightStatus.InitialState

                Dim oDsEmpFunctionRight As New DataSet
                ' Passed as the second argument of every CheckUserRight call below, always
                ' together with False as the third. Only the Boolean that CheckUserRight returns
                ' decides whether an order is permitted.
                Dim bIsAllowedAccess As Boolean = False

                oDsEmpFunctionRight = cSession.EmployeeFunction
                ' Starts as Nothing and grows by one slot for each permitted order. If it is still
                ' Nothing after the loop, no order was permitted, and the handler ends with the
                ' "no permission" message.
                Dim aryPermittedSaleOrders() As Integer
                ' Sorting the selected rows by SaleOrderID puts all rows of one order next to each
                ' other, which the change test below relies on. Example: selected rows with IDs
                ' 15, 12, 12 arrive as 12, 12, 15. Order 12 is handled once and then 15, so the
                ' array is filled in ascending ID order.
                For Each dr As DataRow In dv.Table.Select("bSelect=1", "SaleOrderID")
                    ' Runs the permission logic only when the ID differs from the previous row's.
                    ' With the sorted input, each order is therefore judged once, however many of
                    ' its rows are ticked. The comparison and assignment convert the cell value to
                    ' Integer implicitly.
                    If SaleOrderID <> dr("SaleOrderID") Then
                        SaleOrderID = dr("SaleOrderID")
                        ' The channel picks one of six branches (2, 3, 4, 5, 6 or 7). An order
                        ' with any other ChannelID matches no Case: it is neither permitted nor
                        ' added to the denied list, so it is silently left out. A null ChannelID
                        ' fails the Integer conversion and lands in the Catch.
                        Dim oChannel As Integer = dr("ChannelID")
                        Dim bIsAllowAccess As Boolean = False
                        ' A null ReasonID becomes 0. Like any value outside 1 to 4, it matches no
                        ' reason Case, so such an order is quietly skipped rather than denied.
                        Dim iRejectedReason As Integer = IIf(IsDBNull(dr("ReasonID")), 0, dr("ReasonID"))
                        ' Each channel branch follows the same pattern. It sets four right values
                        ' for its channel, dispatches on the reason, asks or reuses the cached
                        ' answer, then appends the ID or records the reference.
                        Select Case oChannel
                            ' Distribution. The four locals name the Distribution member of each
                            ' right enum: one enum for the general sale-order approval, one for
                            ' the CV2/AVS rejection, one for the duplicate check and one for the
                            ' identity (fraud) check.
                            Case 4  'Distribution
                                Dim eSaleAuthFunctionCheck As ApproveSaleOrder = ApproveSaleOrder.Distribution
                                Dim RejectCV2AVSFunctionCheck As RejectedCv2_AVS_Check_Approval = RejectedCv2_AVS_Check_Approval.Distribution
                                Dim eDuplicatedFunctionCheck As Duplicate_Checking_Approval = Duplicate_Checking_Approval.Distribution
                                Dim eFraudFunctionCheck As Rejected_Identity_Check_Approval = Rejected_Identity_Check_Approval.Distribution

                                ' Reason 1 is checked against the ApproveSaleOrder right, 2
                                ' against the CV2/AVS right, 3 against the identity-check right
                                ' and 4 against the duplicate-check right. Each reason has its own
                                ' cache variable.
                                Select Case iRejectedReason
                                    ' Reason 1 for Distribution uses the cached answer in
                                    ' SaleOrderUnapprovedAuthStatus.
                                    Case 1
                                        ' A three-state cache. CheckUserRight is called only while
                                        ' the state is InitialState. After that the stored
                                        ' Permitted or NotPermitted is reused. Example: ten
                                        ' selected Distribution orders with reason 1 trigger one
                                        ' rights lookup, and the other nine reuse its answer.
                                        Select Case SaleOrderUnapprovedAuthStatus
                                            Case UserRightStatus.InitialState
                                                ' The returned Boolean is turned into Permitted or
                                                ' NotPermitted, so this channel and reason pair is
                                                ' never asked again during this click.
                                                If (mCommon.CheckUserRight(eSaleAuthFunctionCheck, bIsAllowedAccess, False)) Then
                                                    SaleOrderUnapprovedAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    SaleOrderUnapprovedAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            ' These two empty Cases are deliberate. Once a state
                                            ' is settled, nothing happens and the earlier answer
                                            ' stands.
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        ' The order is either appended to the permitted array or
                                        ' its reference is added to the denied list. Exactly one
                                        ' of the two happens for each order that reaches a reason
                                        ' Case.
                                        If SaleOrderUnapprovedAuthStatus = UserRightStatus.Permitted Then
                                            ' Appending grows the array one slot at a time. ReDim
                                            ' Preserve copies the existing values into the new
                                            ' array.
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ' First append: ReDim to upper bound 0 gives a
                                                ' one-element array, so the write below goes to
                                                ' index 0.
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ' Later appends: with three IDs the upper bound is
                                                ' 2, and ReDim to 3 gives length 4. Length minus 1
                                                ' then points at the new last slot, index 3.
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            ' Each denied order adds a comma and its reference.
                                            ' Example: after denying orders with references R1 and
                                            ' R2, the string is ",R1,R2". Any non-empty value is
                                            ' enough to trigger the partial-permission prompt.
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                    ' Reason 2 for Distribution is checked against
                                    ' RejectedCv2_AVS_Check_Approval.Distribution, and the answer
                                    ' is cached in SaleReturnUnapprovedAuthStatus.
                                    Case 2
                                        Select Case SaleReturnUnapprovedAuthStatus
                                            Case UserRightStatus.InitialState
                                                ' Same lookup as reason 1, but with the CV2/AVS
                                                ' right. Holding one right does not grant the other,
                                                ' so a user can be permitted for reason 1 and denied
                                                ' for reason 2 within the same channel.
                                                If (mCommon.CheckUserRight(RejectCV2AVSFunctionCheck, bIsAllowedAccess, False)) Then
                                                    SaleReturnUnapprovedAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    SaleReturnUnapprovedAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        ' The permitted path appends the ID in exactly the way
                                        ' described for reason 1.
                                        If SaleReturnUnapprovedAuthStatus = UserRightStatus.Permitted Then
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                    ' Reason 3 checks
                                    ' Rejected_Identity_Check_Approval.Distribution, and the
                                    ' answer is stored in RejectedSaleOrderAuthStatus.
                                    Case 3 'Fraud
                                        Select Case RejectedSaleOrderAuthStatus
                                            Case UserRightStatus.InitialState
                                                If (mCommon.CheckUserRight(eFraudFunctionCheck, bIsAllowedAccess, False)) Then
                                                    RejectedSaleOrderAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    RejectedSaleOrderAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        ' If the identity-check right is missing, only the reason
                                        ' 3 orders of this channel are denied. Orders with other
                                        ' reasons are still judged by their own cached answers.
                                        If RejectedSaleOrderAuthStatus = UserRightStatus.Permitted Then
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                    ' Reason 4 checks Duplicate_Checking_Approval.Distribution,
                                    ' and the answer is stored in RejectedSaleReturnAuthStatus.
                                    Case 4 'Duplicate
                                        Select Case RejectedSaleReturnAuthStatus
                                            Case UserRightStatus.InitialState
                                                If (mCommon.CheckUserRight(eDuplicatedFunctionCheck, bIsAllowedAccess, False)) Then
                                                    RejectedSaleReturnAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    RejectedSaleReturnAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        ' Duplicate-reason orders go through the same append or
                                        ' deny step as the other reasons.
                                        If RejectedSaleReturnAuthStatus = UserRightStatus.Permitted Then
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                End Select

                            ' Call Centre (ChannelID 2). The branch has the same structure as
                            ' Distribution, but uses the CallCentre members of the four right
                            ' enums and the CC-prefixed cache variables.
                            Case 2  'Call Center
                                Dim eSaleAuthFunctionCheck As ApproveSaleOrder = ApproveSaleOrder.CallCentre
                                Dim RejectCV2AVSFunctionCheck As RejectedCv2_AVS_Check_Approval = RejectedCv2_AVS_Check_Approval.CallCentre
                                Dim eDuplicatedFunctionCheck As Duplicate_Checking_Approval = Duplicate_Checking_Approval.CallCentre
                                Dim eFraudFunctionCheck As Rejected_Identity_Check_Approval = Rejected_Identity_Check_Approval.CallCentre
                                ' The reasons map to rights in the same way: 1 to
                                ' ApproveSaleOrder, 2 to CV2/AVS, 3 to identity check, 4 to
                                ' duplicate check.
                                Select Case iRejectedReason
                                    Case 1
                                        ' The cache for Call Centre reason 1 is separate from the
                                        ' one for Distribution reason 1. A selection that mixes
                                        ' both channels therefore triggers two lookups for the
                                        ' same reason.
                                        Select Case CCSaleOrderUnapprovedAuthStatus
                                            Case UserRightStatus.InitialState
                                                If (mCommon.CheckUserRight(eSaleAuthFunctionCheck, bIsAllowedAccess, False)) Then
                                                    CCSaleOrderUnapprovedAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    CCSaleOrderUnapprovedAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        If CCSaleOrderUnapprovedAuthStatus = UserRightStatus.Permitted Then
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                    Case 2
                                        ' Call Centre reason 2 caches its answer in
                                        ' CCSaleReturnUnapprovedAuthStatus.
                                        Select Case CCSaleReturnUnapprovedAuthStatus
                                            Case UserRightStatus.InitialState
                                                If (mCommon.CheckUserRight(RejectCV2AVSFunctionCheck, bIsAllowedAccess, False)) Then
                                                    CCSaleReturnUnapprovedAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    CCSaleReturnUnapprovedAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        If CCSaleReturnUnapprovedAuthStatus = UserRightStatus.Permitted Then
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                    Case 3 'Fraud
                                        ' Call Centre reason 3 (identity check) caches its answer
                                        ' in CCRejectedSaleOrderAuthStatus.
                                        Select Case CCRejectedSaleOrderAuthStatus
                                            Case UserRightStatus.InitialState
                                                If (mCommon.CheckUserRight(eFraudFunctionCheck, bIsAllowedAccess, False)) Then
                                                    CCRejectedSaleOrderAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    CCRejectedSaleOrderAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        If CCRejectedSaleOrderAuthStatus = UserRightStatus.Permitted Then
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                    Case 4 'Duplicate
                                        ' Call Centre reason 4 (duplicate) caches its answer in
                                        ' CCRejectedSaleReturnAuthStatus.
                                        Select Case CCRejectedSaleReturnAuthStatus
                                            Case UserRightStatus.InitialState
                                                If (mCommon.CheckUserRight(eDuplicatedFunctionCheck, bIsAllowedAccess, False)) Then
                                                    CCRejectedSaleReturnAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    CCRejectedSaleReturnAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        If CCRejectedSaleReturnAuthStatus = UserRightStatus.Permitted Then
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            ' The denied-reference string is shared by every
                                            ' channel, so Call Centre denials add to the same list
                                            ' as denials from the other branches.
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                End Select
                            ' B2B (ChannelID 3). This branch uses the B2B members of the four
                            ' right enums and the B2B-prefixed cache variables.
                            Case 3  'B2B
                                Dim eSaleAuthFunctionCheck As ApproveSaleOrder = ApproveSaleOrder.B2B
                                Dim RejectCV2AVSFunctionCheck As RejectedCv2_AVS_Check_Approval = RejectedCv2_AVS_Check_Approval.B2B
                                Dim eDuplicatedFunctionCheck As Duplicate_Checking_Approval = Duplicate_Checking_Approval.B2B
                                Dim eFraudFunctionCheck As Rejected_Identity_Check_Approval = Rejected_Identity_Check_Approval.B2B
                                Select Case iRejectedReason
                                    Case 1
                                        ' Worked case: five selected B2B orders with reason 1 and
                                        ' a user without the right. The first order calls
                                        ' CheckUserRight and stores NotPermitted. All five
                                        ' references are appended to the denied list, and none is
                                        ' added to the array.
                                        Select Case B2BSaleOrderUnapprovedAuthStatus
                                            Case UserRightStatus.InitialState
                                                If (mCommon.CheckUserRight(eSaleAuthFunctionCheck, bIsAllowedAccess, False)) Then
                                                    B2BSaleOrderUnapprovedAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    B2BSaleOrderUnapprovedAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        If B2BSaleOrderUnapprovedAuthStatus = UserRightStatus.Permitted Then
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                    Case 2
                                        ' B2B reason 2 is checked against
                                        ' RejectedCv2_AVS_Check_Approval.B2B.
                                        Select Case B2BSaleReturnUnapprovedAuthStatus
                                            Case UserRightStatus.InitialState
                                                If (mCommon.CheckUserRight(RejectCV2AVSFunctionCheck, bIsAllowedAccess, False)) Then
                                                    B2BSaleReturnUnapprovedAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    B2BSaleReturnUnapprovedAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        If B2BSaleReturnUnapprovedAuthStatus = UserRightStatus.Permitted Then
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                    Case 3 'Fraud
                                        ' B2B reason 3 is checked against
                                        ' Rejected_Identity_Check_Approval.B2B.
                                        Select Case B2BRejectedSaleOrderAuthStatus
                                            Case UserRightStatus.InitialState
                                                If (mCommon.CheckUserRight(eFraudFunctionCheck, bIsAllowedAccess, False)) Then
                                                    B2BRejectedSaleOrderAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    B2BRejectedSaleOrderAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        If B2BRejectedSaleOrderAuthStatus = UserRightStatus.Permitted Then
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                    Case 4 'Duplicate
                                        ' B2B reason 4 is checked against
                                        ' Duplicate_Checking_Approval.B2B.
                                        Select Case B2BRejectedSaleReturnAuthStatus
                                            Case UserRightStatus.InitialState
                                                If (mCommon.CheckUserRight(eDuplicatedFunctionCheck, bIsAllowedAccess, False)) Then
                                                    B2BRejectedSaleReturnAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    B2BRejectedSaleReturnAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        If B2BRejectedSaleReturnAuthStatus = UserRightStatus.Permitted Then
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                End Select
                            ' Fulfillment (ChannelID 5). This branch uses the Fulfillment members
                            ' of the right enums and the four variables declared with the Manual
                            ' prefix.
                            Case 5  'Fulfillment
                                Dim eSaleAuthFunctionCheck As ApproveSaleOrder = ApproveSaleOrder.Fulfillment
                                Dim RejectCV2AVSFunctionCheck As RejectedCv2_AVS_Check_Approval = RejectedCv2_AVS_Check_Approval.Fulfillment
                                Dim eDuplicatedFunctionCheck As Duplicate_Checking_Approval = Duplicate_Checking_Approval.Fulfillment
                                Dim eFraudFunctionCheck As Rejected_Identity_Check_Approval = Rejected_Identity_Check_Approval.Fulfillment
                                Select Case iRejectedReason
                                    Case 1
                                        ' Fulfillment reason 1 keeps its answer in
                                        ' ManualSaleOrderUnapprovedAuthStatus.
                                        Select Case ManualSaleOrderUnapprovedAuthStatus
                                            Case UserRightStatus.InitialState
                                                If (mCommon.CheckUserRight(eSaleAuthFunctionCheck, bIsAllowedAccess, False)) Then
                                                    ManualSaleOrderUnapprovedAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    ManualSaleOrderUnapprovedAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        If ManualSaleOrderUnapprovedAuthStatus = UserRightStatus.Permitted Then
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                    Case 2
                                        ' Fulfillment reason 2 (CV2/AVS right) keeps its answer in
                                        ' ManualSaleReturnUnapprovedAuthStatus.
                                        Select Case ManualSaleReturnUnapprovedAuthStatus
                                            Case UserRightStatus.InitialState
                                                If (mCommon.CheckUserRight(RejectCV2AVSFunctionCheck, bIsAllowedAccess, False)) Then
                                                    ManualSaleReturnUnapprovedAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    ManualSaleReturnUnapprovedAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        If ManualSaleReturnUnapprovedAuthStatus = UserRightStatus.Permitted Then
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                    Case 3 'Fraud
                                        ' Fulfillment reason 3 (identity right) keeps its answer
                                        ' in ManualRejectedSaleOrderAuthStatus.
                                        Select Case ManualRejectedSaleOrderAuthStatus
                                            Case UserRightStatus.InitialState
                                                If (mCommon.CheckUserRight(eFraudFunctionCheck, bIsAllowedAccess, False)) Then
                                                    ManualRejectedSaleOrderAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    ManualRejectedSaleOrderAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        If ManualRejectedSaleOrderAuthStatus = UserRightStatus.Permitted Then
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                    Case 4 'Duplicate
                                        ' Fulfillment reason 4 (duplicate right) keeps its answer
                                        ' in ManualRejectedSaleReturnAuthStatus.
                                        Select Case ManualRejectedSaleReturnAuthStatus
                                            Case UserRightStatus.InitialState
                                                If (mCommon.CheckUserRight(eDuplicatedFunctionCheck, bIsAllowedAccess, False)) Then
                                                    ManualRejectedSaleReturnAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    ManualRejectedSaleReturnAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        If ManualRejectedSaleReturnAuthStatus = UserRightStatus.Permitted Then
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                End Select
                            ' External CC (ChannelID 7). This branch checks the ExternalCallCentre
                            ' member of each right enum and uses the ExternalCC-prefixed cache
                            ' variables.
                            Case 7 'External CC
                                Dim eSaleAuthFunctionCheck As ApproveSaleOrder = ApproveSaleOrder.ExternalCallCentre
                                Dim RejectCV2AVSFunctionCheck As RejectedCv2_AVS_Check_Approval = RejectedCv2_AVS_Check_Approval.ExternalCallCentre
                                Dim eDuplicatedFunctionCheck As Duplicate_Checking_Approval = Duplicate_Checking_Approval.ExternalCallCentre
                                Dim eFraudFunctionCheck As Rejected_Identity_Check_Approval = Rejected_Identity_Check_Approval.ExternalCallCentre
                                Select Case iRejectedReason
                                    Case 1
                                        ' External CC reason 1 is checked against
                                        ' ApproveSaleOrder.ExternalCallCentre.
                                        Select Case ExternalCCSaleOrderUnapprovedAuthStatus
                                            Case UserRightStatus.InitialState
                                                If (mCommon.CheckUserRight(eSaleAuthFunctionCheck, bIsAllowedAccess, False)) Then
                                                    ExternalCCSaleOrderUnapprovedAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    ExternalCCSaleOrderUnapprovedAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        If ExternalCCSaleOrderUnapprovedAuthStatus = UserRightStatus.Permitted Then
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                    Case 2
                                        ' External CC reason 2 is checked against
                                        ' RejectedCv2_AVS_Check_Approval.ExternalCallCentre.
                                        Select Case ExternalCCSaleReturnUnapprovedAuthStatus
                                            Case UserRightStatus.InitialState
                                                If (mCommon.CheckUserRight(RejectCV2AVSFunctionCheck, bIsAllowedAccess, False)) Then
                                                    ExternalCCSaleReturnUnapprovedAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    ExternalCCSaleReturnUnapprovedAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        If ExternalCCSaleReturnUnapprovedAuthStatus = UserRightStatus.Permitted Then
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                    Case 3 'Fraud
                                        ' External CC reason 3 is checked against
                                        ' Rejected_Identity_Check_Approval.ExternalCallCentre.
                                        Select Case ExternalCCRejectedSaleOrderAuthStatus
                                            Case UserRightStatus.InitialState
                                                If (mCommon.CheckUserRight(eFraudFunctionCheck, bIsAllowedAccess, False)) Then
                                                    ExternalCCRejectedSaleOrderAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    ExternalCCRejectedSaleOrderAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        If ExternalCCRejectedSaleOrderAuthStatus = UserRightStatus.Permitted Then
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                    Case 4 'Duplicate
                                        ' External CC reason 4 is checked against
                                        ' Duplicate_Checking_Approval.ExternalCallCentre.
                                        Select Case ExternalCCRejectedSaleReturnAuthStatus
                                            Case UserRightStatus.InitialState
                                                If (mCommon.CheckUserRight(eDuplicatedFunctionCheck, bIsAllowedAccess, False)) Then
                                                    ExternalCCRejectedSaleReturnAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    ExternalCCRejectedSaleReturnAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        If ExternalCCRejectedSaleReturnAuthStatus = UserRightStatus.Permitted Then
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                End Select
                            ' Internet (ChannelID 6). This branch uses the Internet members of the
                            ' enums and the Int-prefixed cache variables. Its Case appears after
                            ' ChannelID 7, but the order of Cases does not matter because each
                            ' value matches only one Case.
                            Case 6  'Internet
                                Dim eSaleAuthFunctionCheck As ApproveSaleOrder = ApproveSaleOrder.Internet
                                Dim RejectCV2AVSFunctionCheck As RejectedCv2_AVS_Check_Approval = RejectedCv2_AVS_Check_Approval.Internet
                                Dim eDuplicatedFunctionCheck As Duplicate_Checking_Approval = Duplicate_Checking_Approval.Internet
                                Dim eFraudFunctionCheck As Rejected_Identity_Check_Approval = Rejected_Identity_Check_Approval.Internet
                                Select Case iRejectedReason
                                    Case 1
                                        ' Internet reason 1 stores its answer in
                                        ' IntSaleOrderUnapprovedAuthStatus.
                                        Select Case IntSaleOrderUnapprovedAuthStatus
                                            Case UserRightStatus.InitialState
                                                If (mCommon.CheckUserRight(eSaleAuthFunctionCheck, bIsAllowedAccess, False)) Then
                                                    IntSaleOrderUnapprovedAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    IntSaleOrderUnapprovedAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        If IntSaleOrderUnapprovedAuthStatus = UserRightStatus.Permitted Then
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                    Case 2
                                        ' Internet reason 2 stores its answer in
                                        ' IntSaleReturnUnapprovedAuthStatus.
                                        Select Case IntSaleReturnUnapprovedAuthStatus
                                            Case UserRightStatus.InitialState
                                                If (mCommon.CheckUserRight(RejectCV2AVSFunctionCheck, bIsAllowedAccess, False)) Then
                                                    IntSaleReturnUnapprovedAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    IntSaleReturnUnapprovedAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        If IntSaleReturnUnapprovedAuthStatus = UserRightStatus.Permitted Then
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                    Case 3 'Fraud
                                        ' Internet reason 3 stores its answer in
                                        ' IntRejectedSaleOrderAuthStatus.
                                        Select Case IntRejectedSaleOrderAuthStatus
                                            Case UserRightStatus.InitialState
                                                If (mCommon.CheckUserRight(eFraudFunctionCheck, bIsAllowedAccess, False)) Then
                                                    IntRejectedSaleOrderAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    IntRejectedSaleOrderAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        If IntRejectedSaleOrderAuthStatus = UserRightStatus.Permitted Then
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                    Case 4 'Duplicate
                                        ' Internet reason 4 stores its answer in
                                        ' IntRejectedSaleReturnAuthStatus.
                                        Select Case IntRejectedSaleReturnAuthStatus
                                            Case UserRightStatus.InitialState
                                                If (mCommon.CheckUserRight(eDuplicatedFunctionCheck, bIsAllowedAccess, False)) Then
                                                    IntRejectedSaleReturnAuthStatus = UserRightStatus.Permitted
                                                Else
                                                    IntRejectedSaleReturnAuthStatus = UserRightStatus.NotPermitted
                                                End If
                                            Case UserRightStatus.Permitted
                                            Case UserRightStatus.NotPermitted
                                        End Select
                                        If IntRejectedSaleReturnAuthStatus = UserRightStatus.Permitted Then
                                            If aryPermittedSaleOrders Is Nothing Then
                                                ReDim Preserve aryPermittedSaleOrders(0) ' Resized to 1
                                            Else
                                                ReDim Preserve aryPermittedSaleOrders(aryPermittedSaleOrders.GetUpperBound(0) + 1) ' Resized to Length + 1
                                            End If
                                            aryPermittedSaleOrders(aryPermittedSaleOrders.Length - 1) = SaleOrderID
                                        Else
                                            DeniedPermissionSaleRef &= "," & dr("SaleOrderRef")
                                        End If
                                End Select
                        End Select

                    End If
                Next
                ' Work continues only if at least one order was permitted. If the array is still
                ' Nothing, whether because every order was denied or every order fell outside the
                ' listed channels and reasons, the else branch at the end reports no permission.
                If aryPermittedSaleOrders IsNot Nothing AndAlso aryPermittedSaleOrders.Length > 0 Then
                    Dim bConfirmStatus As Boolean
                    ' A non-empty denied list means the user is offered a partial run. Answering
                    ' No cancels the whole action. Answering Yes authorises only the orders in the
                    ' array.
                    If DeniedPermissionSaleRef.Length > 0 Then
                        ' bConfirmStatus is True when the user clicked No, so it is a cancel flag
                        ' rather than a consent flag.
                        bConfirmStatus = (MessageBox.Show("You don't have permission to authorise some orders." & vbCrLf & "Do you want to continue authorise with only the other orders?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No)
                        If bConfirmStatus Then Exit Try
                    Else
                        ' When nothing was denied, a plain "are you sure" question is asked
                        ' instead. It has the same cancel meaning: No leaves the handler through
                        ' Finally.
                        bConfirmStatus = (MessageBox.Show("Are you sure you want to authorise the selected order(s)?", "calritro connect", Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question, Windows.Forms.MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No)
                        If bConfirmStatus Then Exit Try
                    End If
                    ' The wait cursor stays on until the Finally block, which runs on success, on
                    ' a service failure and on any exception.
                    Me.Cursor = Cursors.WaitCursor

                    ' Defaults to False, so the supplier-rule pass below is skipped when the
                    ' session's settings have no row with this ID.
                    Dim bSaleAllowFullfiled As Boolean = False
                    ' The same filter runs twice: once to test that the row exists and once to
                    ' read it. The setting's Value is converted to Boolean implicitly, so a value
                    ' that cannot be converted sends control to the Catch.
                    If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=94").Length > 0 Then
                        bSaleAllowFullfiled = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=94")(0)("Value")
                    End If

                    ' When the setting is on, each permitted order is run through
                    ' ValidateFullfillmentSupplierRule before the authorise call. Each call gets
                    ' True flags and two fresh empty DataTables.
                    If bSaleAllowFullfiled Then
                        For Each SOID As Integer In aryPermittedSaleOrders
                            Dim bIsFullfill As Boolean = ValidateFullfillmentSupplierRule(True, SOID, New DataTable, New DataTable, True)
                        Next
                    End If

                    ' The process ID sent to the service depends on the current view. The
                    ' approve-sales-order and rejected-sales-order views send 1. The
                    ' rejected-sales-return view and every other view send 2.
                    Dim ProcessID As Integer = 0
                    If CInt(lviCurrentItem.Tag) = CompanyDepartmentFunction.ApproveSalesOrder Then
                        ProcessID = 1
                    ElseIf CInt(lviCurrentItem.Tag) = CompanyDepartmentFunction.RejectedSalesOrder Then
                        ProcessID = 1
                    ElseIf CInt(lviCurrentItem.Tag) = CompanyDepartmentFunction.RejectedSalesReturn Then
                        ProcessID = 2
                    Else
                        ProcessID = 2
                    End If
                    ' One service call authorises the whole permitted array, together with the
                    ' session's employee, site, workstation, country and dealer code. The service
                    ' returns a Boolean that picks the success or failure message below.
                    If Common.oWS.SaleOrderAuthorise(aryPermittedSaleOrders, cSession.LogedInEmployeeID, cSession.LogedInSiteID, cSession.LogedInWorkstationID, cSession.CountryID, ProcessID, cSession.DealerCode) Then
                        ' The success message is shown before emails are queued and lists are
                        ' refreshed, so the user sees it even if a later step fails and ends in
                        ' the Catch.
                        MsgBox("Successfully updated.", MsgBoxStyle.Information, "calritro connect")

                        Dim bFound As Boolean = False
                        ' Emails are queued only if a SaleOrderReady template exists for language
                        ' "en", with the other two arguments passed as 0.
                        bFound = IsEmailTemplateExists(EmailType.SaleOrderReady, 0, "en", 0)
                        If bFound AndAlso aryPermittedSaleOrders.Length > 0 Then

                            ' Builds one pending email per authorised order. Each carries the
                            ' order ID as OwnerID, status Start, application None, language "en"
                            ' and no criteria.
                            Dim oEmail As New List(Of PendingEmail)
                            For Each sID As Integer In aryPermittedSaleOrders
                                oEmail.Add(New PendingEmail With {.EmailTypeID = EmailType.SaleOrderReady, .OwnerID = sID, .ProccessingStatusID = ProccessingStatus.Start, .ApplicationID = Applications.None, .LangCode = "en", .Criteria = Nothing})
                            Next

                            ' All pending emails are inserted in one batch call, using the auth
                            ' value held in mCommon for the external utility service.
                            Dim oResult As BusinessObjectOutOfPendingEmail = oWsExternalUtilityAPI.EmailPendingListInsert(oEmail.ToArray(), Calritro.View.Common.mCommon.Auth_wsExternalUtilityServiceAPI)
                            ' An error result only shows a translated warning. The orders are
                            ' already authorised, and the code goes on to refresh the list.
                            If oResult.IsError Then
                                MsgBox(Calritro.View.Common.mCommon.TranslateText("Emailing process generated an error", ""), MsgBoxStyle.Exclamation, "calritro connect")
                            End If

                        End If
                        ' Reloads the list that matches the current view: unapproved sale orders,
                        ' the rejected list (shared by rejected orders and rejected returns), or
                        ' unapproved returns for any other view.
                        If CInt(lviCurrentItem.Tag) = CompanyDepartmentFunction.ApproveSalesOrder Then
                            ListSaleOrders(SaleOrderStatus.UnapprovedOrder, 1)
                        ElseIf CInt(lviCurrentItem.Tag) = CompanyDepartmentFunction.RejectedSalesOrder Then
                            ListRejectedOrders()
                        ElseIf CInt(lviCurrentItem.Tag) = CompanyDepartmentFunction.RejectedSalesReturn Then
                            ListRejectedOrders()
                        Else
                            ListReturnSaleOrders(SaleOrderStatus.UnapprovedOrder, 1)
                        End If
                        ' Passes the same view tag to DisplayOnlyEffectedState with True, after
                        ' the list has been reloaded.
                        DisplayOnlyEffectedState(lviCurrentItem.Tag, True)
                        ' Clears select-all so the rows that were just authorised do not stay
                        ' marked as selected after the refresh.
                        chkSelectAll.Checked = False
                    Else
                        ' On a False result from the service, neither the list nor the selection
                        ' is changed, so the user can retry with the same ticked rows.
                        MsgBox("Authorise process was not completed successfully.", MsgBoxStyle.Information, "calritro connect")
                    End If
                Else
                    ' Reached when rows were ticked but none was permitted. This covers orders
                    ' denied by rights and orders whose channel or reason matched no Case.
                    MsgBox("You don't have permission to authorise selected orders.", MsgBoxStyle.Information, "calritro connect")
                    Exit Try
                End If

            Else
                ' Reached when no row has bSelect set to 1.
                MsgBox("Select orders to authorise.", MsgBoxStyle.Information, "calritro connect")
                Exit Try
            End If
        Catch ex As Exception
            ' Any exception, for example a failed cell conversion or a failing service call, is
            ' shown to the user as its message text and is not rethrown.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            ' Runs on every path. It undoes the wait cursor, and on the early Exit Try paths it
            ' simply resets a cursor that was never changed.
            Me.Cursor = Cursors.Default
        End Try
    End Sub


#End Region
#End Region

End Class
