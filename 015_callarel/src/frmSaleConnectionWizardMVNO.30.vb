' Option Compare Text makes string comparisons in this file case-insensitive. The code loads an
' existing connection into the MVNO sale wizard for editing and fills the credit check status
' list. EditConnection keeps the caller's tables on the form and shows the customer. It then walks
' the connection's component rows, adding each one as a product by ProductID, as an item by
' TrackableItemID, or through AddTrackableDetail. After that it flags deal items and calls the
' Display methods to fill the rest of the wizard, holding bIsLoadingConnection True across those
' steps and resetting it even when an error is rethrown. BindCreditStatus binds cmbCreditStatus to
' the dealer's status list, with a leading Not Set entry of ID 0.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.UserControls
Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

#Region "Variables & properties"


#End Region

#Region "Edit Connection"

    ''' <summary>
    ''' Only component rows whose ConnectionID matches the ConnectionID argument are loaded. The
    ''' DataTable arguments are reference objects, so the form's fields share them with the caller,
    ''' and later changes the wizard makes to those tables are visible through the caller's
    ''' variables too.
    ''' </summary>
    Public Sub EditConnection(ByVal dtConnectionTable As DataTable,
                    ByVal dtConnectionComponentTable As DataTable,
                    ByRef dtSaleOrderDetailTable As DataTable,
                    ByRef dtSaleOrderItemTable As DataTable,
                    ByRef dtInusranceTable As DataTable,
                    ByRef dtProofTable As DataTable,
                    ByRef dtProofConnectionTable As DataTable,
                    ByRef dtProofCustomerTable As DataTable,
                    ByVal drCustomer As DataRow,
                    ByVal ConnectionID As Integer,
                    Optional ByRef dtCreditChecktable As DataTable = Nothing)

        ' eProduct is never assigned in this method and is passed in its default state to every
        ' ProductIDs call below.
        Dim eProduct As Product

        Try
            ' This flag is set first because it later decides whether the Display calls run.
            Me.bIsEditConnection = True
            Me.Text = mCommon.GetResourceString("frmSaleConnectionWizard_Text_Edit")
            Me.iConnectionID = ConnectionID

            Me.dtConnection = dtConnectionTable
            Me.dtConnectionComponent = dtConnectionComponentTable
            Me.dtSaleOrderDetail = dtSaleOrderDetailTable
            Me.dtSaleOrderItem = dtSaleOrderItemTable
            Me.dtInsurance = dtInusranceTable
            ' dtCreditChecktable is optional, so dtCreditCheck is Nothing when the caller leaves
            ' it out.
            Me.dtCreditCheck = dtCreditChecktable
            'Keep original proof information
            Me.dtProof = dtProofTable
            Me.dtProofConnection = dtProofConnectionTable
            Me.dtProofCustomer = dtProofCustomerTable

            SaleCustomer = drCustomer
            ' SaleCustomer is set even when drCustomer is Nothing, but the panel is only locked
            ' and filled when a row is given.
            If Not drCustomer Is Nothing Then
                UcCustomerPanel2.btnCustomerSearch.Enabled = False
                UcCustomerPanel2.btnCustomerEdit2.Enabled = False
                ' SetCustomer is given dtProofConnection, which is only assigned above, so this
                ' call must stay after the proof assignments.
                UcCustomerPanel2.SetCustomer(drCustomer, dtProofConnection)
            End If

            'Add product list to view
            Me.bIsLoadingConnection = True

            Dim drComponent As DataRow
            ' The filter is built by concatenation, so a negative ID such as -3 gives
            ' "ConnectionID=-3", which still matches rows for a connection not yet saved.
            For Each drComponent In dtConnectionComponent.Select("ConnectionID=" & ConnectionID)
                Dim drTrackAdd As DataRow = Nothing
                ' AndAlso keeps the > 0 test away from DBNull values. With an ID of 0 or below,
                ' drTrackAdd stays Nothing.
                If Not drComponent.Item("TrackableItemID") Is DBNull.Value AndAlso _
                    drComponent.Item("TrackableItemID") > 0 Then
                    ' Rows(0) throws when the service returns no row for the item, which ends the
                    ' load in the Catch block.
                    drTrackAdd = oWS.DispatchedItemDetails(0, 0, 0, 0, 0, drComponent.Item("TrackableItemID"), False, cSession.DealerCode).Tables("tblTrackableItem").Rows(0)
                End If
                ' There are three cases. Without a trackable item, the product is added by
                ' ProductID. With one and a negative iConnectionID, it is added by
                ' TrackableItemID. Otherwise the dispatched row goes to AddTrackableDetail, which
                ' gets Nothing when TrackableItemID was 0 or below.
                If IsDBNull(drComponent.Item("TrackableItemID")) Then
                    ' The price rule is this. A non-zero FOCAmountForSale is added to Price.
                    ' Otherwise UpgradePremiumForSale, if that column exists, is subtracted, with
                    ' DBNull counted as 0. For Price 50 and FOC 10, the price passed is 60. For
                    ' Price 50, FOC 0 and premium 15, it is 35.
                    If dtConnectionComponent.Columns.Contains("FOCAmountForSale") Then
                        ' A zero or DBNull FOC amount falls through to the premium test, not
                        ' straight to the plain price.
                        If Not Decimal.Parse(IIf(IsDBNull(drComponent("FOCAmountForSale")), 0, drComponent("FOCAmountForSale"))) = 0 Then
                            Me.ProductIDs(drComponent("Commission"), _
                                          Decimal.Parse(drComponent("Price") + IIf(IsDBNull(drComponent("FOCAmountForSale")), 0, drComponent("FOCAmountForSale"))), _
                                          drComponent("CashBack"), 0, _
                                          False, _
                                          drComponent("Cost"), _
                                          drComponent("TotalNonSaleStaffCommission"), _
                                          drComponent("TotalCommissionDueForGP"), _
                                          drComponent("TotalNonSaleStaffCommissionForGP"), eProduct) = New Integer() {drComponent("ProductID")}
                        ElseIf dtConnectionComponent.Columns.Contains("UpgradePremiumForSale") Then
                            Me.ProductIDs(drComponent("Commission"), _
                                          Decimal.Parse(drComponent("Price") - IIf(IsDBNull(drComponent("UpgradePremiumForSale")), 0, drComponent("UpgradePremiumForSale"))), _
                                          drComponent("CashBack"), 0, _
                                          False, _
                                          drComponent("Cost"), _
                                          drComponent("TotalNonSaleStaffCommission"), _
                                          drComponent("TotalCommissionDueForGP"), _
                                          drComponent("TotalNonSaleStaffCommissionForGP"), eProduct) = New Integer() {drComponent("ProductID")}
                        Else
                            Me.ProductIDs(drComponent("Commission"), _
                                  drComponent("Price"), _
                                  drComponent("CashBack"), 0, _
                                  False, _
                                  drComponent("Cost"), _
                                  drComponent("TotalNonSaleStaffCommission"), _
                                  drComponent("TotalCommissionDueForGP"), _
                                  drComponent("TotalNonSaleStaffCommissionForGP"), eProduct) = New Integer() {drComponent("ProductID")}
                        End If
                    ElseIf dtConnectionComponent.Columns.Contains("UpgradePremiumForSale") Then
                        ' Even without the FOC column, the premium is still subtracted when its
                        ' column exists.
                        Me.ProductIDs(drComponent("Commission"), _
                                      Decimal.Parse(drComponent("Price") - IIf(IsDBNull(drComponent("UpgradePremiumForSale")), 0, drComponent("UpgradePremiumForSale"))), _
                                      drComponent("CashBack"), 0, _
                                      False, _
                                      drComponent("Cost"), _
                                      drComponent("TotalNonSaleStaffCommission"), _
                                      drComponent("TotalCommissionDueForGP"), _
                                      drComponent("TotalNonSaleStaffCommissionForGP"), eProduct) = New Integer() {drComponent("ProductID")}
                    Else
                        ' With neither column present, Price is passed unchanged.
                        Me.ProductIDs(drComponent("Commission"), _
                                                                drComponent("Price"), _
                                                                drComponent("CashBack"), 0, _
                                                                False, _
                                                                drComponent("Cost"), _
                                                                drComponent("TotalNonSaleStaffCommission"), _
                                                                drComponent("TotalCommissionDueForGP"), _
                                                                drComponent("TotalNonSaleStaffCommissionForGP"), eProduct) = New Integer() {drComponent("ProductID")}
                    End If
                ElseIf iConnectionID < 0 Then
                    ' The same price rule applies here. This argument list has no 0 after
                    ' CashBack, puts -1 in three places and ActualCost from the row, and the ID
                    ' comes from TrackableItemID rather than ProductID.
                    If dtConnectionComponent.Columns.Contains("FOCAmountForSale") Then
                        If Not Decimal.Parse(IIf(IsDBNull(drComponent("FOCAmountForSale")), 0, drComponent("FOCAmountForSale"))) = 0 Then
                            Me.ProductIDs(drComponent("Commission"), _
                                          Decimal.Parse(drComponent("Price") + IIf(IsDBNull(drComponent("FOCAmountForSale")), 0, drComponent("FOCAmountForSale"))), _
                                          drComponent("CashBack"), _
                                          False, _
                                          drComponent("Cost"), _
                                          -1, _
                                          -1, _
                                          -1, _
                                          drComponent("ActualCost"), eProduct) = New Integer() {drComponent("TrackableItemID")}
                        ElseIf dtConnectionComponent.Columns.Contains("UpgradePremiumForSale") Then
                            Me.ProductIDs(drComponent("Commission"), _
                                          Decimal.Parse(drComponent("Price") - IIf(IsDBNull(drComponent("UpgradePremiumForSale")), 0, drComponent("UpgradePremiumForSale"))), _
                                          drComponent("CashBack"), _
                                          False, _
                                          drComponent("Cost"), _
                                          -1, _
                                          -1, _
                                          -1, _
                                          drComponent("ActualCost"), eProduct) = New Integer() {drComponent("TrackableItemID")}
                        Else
                            Me.ProductIDs(drComponent("Commission"), _
                                          drComponent("Price"), _
                                          drComponent("CashBack"), _
                                          False, _
                                          drComponent("Cost"), _
                                          -1, _
                                          -1, _
                                          -1, _
                                          drComponent("ActualCost"), eProduct) = New Integer() {drComponent("TrackableItemID")}
                        End If
                    ElseIf dtConnectionComponent.Columns.Contains("UpgradePremiumForSale") Then
                        Me.ProductIDs(drComponent("Commission"), _
                                      Decimal.Parse(drComponent("Price") - IIf(IsDBNull(drComponent("UpgradePremiumForSale")), 0, drComponent("UpgradePremiumForSale"))), _
                                      drComponent("CashBack"), _
                                      False, _
                                      drComponent("Cost"), _
                                      -1, _
                                      -1, _
                                      -1, _
                                      drComponent("ActualCost"), eProduct) = New Integer() {drComponent("TrackableItemID")}
                    Else
                        Me.ProductIDs(drComponent("Commission"), _
                                                                drComponent("Price"), _
                                                                drComponent("CashBack"), _
                                                                False, _
                                                                drComponent("Cost"), _
                                                                -1, _
                                                                -1, _
                                                                -1, _
                                                                drComponent("ActualCost"), eProduct) = New Integer() {drComponent("TrackableItemID")}
                    End If
                Else
                    'For Add a Sale of Outright Item
                    AddTrackableDetail(drTrackAdd, _
                                       drComponent("ProductTypeID"), _
                                       False) 'Always False for MVNO
                End If
            Next

            ' This second pass sets mbDealItem when any row of the connection has DealItemID 1,
            ' with DBNull counted as 0. It never sets the flag to False, so a value already True
            ' stays True.
            For Each drComponent In dtConnectionComponent.Select("ConnectionID=" & ConnectionID)
                If IIf(IsDBNull(drComponent("DealItemID")), 0, drComponent("DealItemID")) = 1 Then
                    Me.mbDealItem = True
                    Exit For
                End If
            Next

            ' The flag is cleared before DisplayTrackableNumbers and raised again only around the
            ' three Display calls.
            Me.bIsLoadingConnection = False
            DisplayTrackableNumbers()

            ' bIsEditConnection was set True at the start of this method, so this block runs
            ' unless one of the calls in between changes it.
            If bIsEditConnection Then
                Me.bIsLoadingConnection = True
                DisplayConnectionData()
                DisplayConnectionComponentData()
                DisplayCreditCheckData()
                Me.bIsLoadingConnection = False
            End If

            ' This is reached only after all loading has succeeded. On any error, iSaleOrderID
            ' keeps its earlier value.
            Me.iSaleOrderID = SaleOrderID
        Catch ex As Exception
            ' Any failure, including a missing trackable row, stops the load part way through.
            ' bIsLoadingConnection is reset and the error is passed on to the caller, which shows
            ' it and does not open the wizard.
            Me.bIsLoadingConnection = False
            ' A bare Throw rethrows the same exception with its original stack trace.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The list shown always starts with a Not Set entry, so no status is picked until the user
    ''' chooses one.
    ''' </summary>
    Private Sub BindCreditStatus()
        ' Only the first table of the returned DataSet is used below.
        Dim tempCreditStatus As DataSet = oWS.CreditCheckStatusList(cSession.DealerCode)
        Dim dtCreditStatus As New DataTable
        Dim drCreditStatus As DataRow

        dtCreditStatus = tempCreditStatus.Tables(0)
        ' The new row needs the CreditCheckStatusID and CreditCheckStatus columns to exist in the
        ' service's table. Setting an item on a missing column throws.
        drCreditStatus = dtCreditStatus.NewRow
        drCreditStatus.Item("CreditCheckStatusID") = 0
        drCreditStatus.Item("CreditCheckStatus") = mCommon.TranslateText("<<Not Set>>", "")
        ' The row is inserted into the service's own table at index 0, so a value of 0 in the
        ' combo means no status is set.
        dtCreditStatus.Rows.InsertAt(drCreditStatus, 0)

        ' SelectedIndex 0 selects the inserted Not Set row, whatever order the service returned
        ' the other statuses in.
        With cmbCreditStatus
            .DisplayMember = "CreditCheckStatus"
            .ValueMember = "CreditCheckStatusID"
            .DataSource = dtCreditStatus
            .SelectedIndex = 0
        End With
    End Sub

#End Region


End Class
