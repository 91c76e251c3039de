' Rebuilds the sale connection wizard's state when an existing connection is opened for editing,
' and fills the credit-check status combo. EditConnection keeps the caller's order, insurance,
' proof and credit tables as form fields and locks the customer panel to the given customer. It
' then replays each component row of the connection through the ProductIDs, TrackableItemIDs or
' TrackableItemIDsLayway property setters or through AddTrackableDetail, with bIsLoadingConnection
' raised during the replay. After that it flags deal items and calls the display routines so the
' form shows the loaded data. BindCreditStatus pulls the status list from the web service for the
' session's dealer and puts a "not set" entry at the top.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase

    ''' <summary>
    ''' Raised by EditConnection for the whole replay loop and again around the three display calls
    ''' at its end, and lowered around DisplayTrackableNumbers and when the method finishes; as a
    ''' field of the partial class, other members can test it.
    ''' </summary>
    Dim bIsLoadingConnection As Boolean
    ''' <summary>
    ''' Proof table handed in by EditConnection; it is the caller's DataTable object itself, so rows
    ''' changed through this field change the caller's table.
    ''' </summary>
    Dim dtProof As DataTable
    ''' <summary>
    ''' Proof-customer table from EditConnection, sharing the caller's object in the same way as
    ''' dtProof.
    ''' </summary>
    Dim dtProofCustomer As DataTable


    ''' <summary>
    ''' Opens an existing connection for editing, with ConnectionID choosing which component rows
    ''' are replayed. The tables are stored as the same DataTable objects the caller holds. If
    ''' dtCreditChecktable is left out, dtCreditCheck becomes Nothing. bLayawaySale decides whether
    ''' trackable rows of a saved connection go through the layaway setter or through
    ''' AddTrackableDetail.
    ''' </summary>
    Public Sub EditConnection(ByVal dtConnectionTable As DataTable, ByVal dtConnectionComponentTable As DataTable, ByRef dtSaleOrderDetailTable As DataTable, ByRef dtSaleOrderItemTable As DataTable, ByRef dtInusranceTable As DataTable, ByRef dtProofTable As DataTable, ByRef dtProofConnectionTable As DataTable, ByRef dtProofCustomerTable As DataTable, ByVal drCustomer As DataRow, ByVal ConnectionID As Integer, Optional ByRef dtCreditChecktable As DataTable = Nothing, Optional ByVal bLayawaySale As Boolean = False)
        Dim oProduct As Product
        Try
            ' Set first; the If near the end tests this flag, so on this path the display routines
            ' run unless something in between clears it.
            bIsEditConnection = True
            Me.Text = mCommon.GetResourceString("frmSaleConnectionWizard_Text_Edit")

            ' The sign of this ID steers trackable rows below: a negative ID uses
            ' TrackableItemIDs, while zero or positive uses the layaway setter or
            ' AddTrackableDetail.
            iConnectionID = ConnectionID
            dtConnection = dtConnectionTable
            dtConnectionComponent = dtConnectionComponentTable
            dtSaleOrderDetail = dtSaleOrderDetailTable
            dtSaleOrderItem = dtSaleOrderItemTable
            dtInsurance = dtInusranceTable
            dtCreditCheck = dtCreditChecktable

            dtProof = dtProofTable
            dtProofConnection = dtProofConnectionTable
            dtProofCustomer = dtProofCustomerTable

            mbLayawaySale = bLayawaySale

            SaleCustomer = drCustomer
            ' When a customer is supplied, search and edit are disabled so the connection stays
            ' with that customer, and the panel is filled from the row and the proof-connection
            ' table; with Nothing the buttons keep their current state.
            If Not drCustomer Is Nothing Then
                UcCustomerPanel2.btnCustomerSearch.Enabled = False
            End If
            If Not drCustomer Is Nothing Then
                UcCustomerPanel2.btnCustomerEdit2.Enabled = False
            End If

            If Not drCustomer Is Nothing Then
                UcCustomerPanel2.SetCustomer(drCustomer, dtProofConnection)
            End If

            ' Raised before any setter is called and kept up until after the deal-item scan below.
            bIsLoadingConnection = True


            Dim drRows() As DataRow
            ' The filter is built from the ID, so for example -3 gives "ConnectionID=-3".
            drRows = dtConnectionComponent.Select("ConnectionID=" + CType(ConnectionID, String))

            For iRow As Integer = 0 To drRows.Length - 1

                Dim drConnectionComponent As DataRow = drRows(iRow)

                Dim drTrackableItem As DataRow = Nothing

                ' The web-service lookup runs only for a positive TrackableItemID, so a null, zero
                ' or negative ID leaves drTrackableItem as Nothing. Rows(0) needs the returned
                ' tblTrackableItem to have a row; if it has none, the exception goes to the Catch.
                If (Not drConnectionComponent.Item("TrackableItemID") Is DBNull.Value AndAlso drConnectionComponent.Item("TrackableItemID") > 0) Then

                    drTrackableItem = Common.oWS.DispatchedItemDetails(0, _
                                                                       0, 0, 0, 0, _
                                       drConnectionComponent.Item("TrackableItemID"), _
                                       False, cSession.DealerCode).Tables("tblTrackableItem").Rows(0)
                End If

                ' A null TrackableItemID marks a plain product row, which is replayed by assigning
                ' a one-element array holding its ProductID to the ProductIDs setter.
                If IsDBNull(drConnectionComponent.Item("TrackableItemID")) Then
                    ' Price rule used in every branch. A FOCAmountForSale column with a non-zero
                    ' value is added to Price. Otherwise, if UpgradePremiumForSale exists, it is
                    ' subtracted, with null read as 0. Otherwise Price is passed unchanged. For
                    ' example, Price 100 with FOC 20 gives 120, and Price 100 with FOC 0 and
                    ' premium 15 gives 85.
                    If dtConnectionComponent.Columns.Contains("FOCAmountForSale") Then
                        If Not Decimal.Parse(IIf(IsDBNull(drConnectionComponent.Item("FOCAmountForSale")), 0, drConnectionComponent.Item("FOCAmountForSale"))) = 0 Then
                            ' Product rows always pass 0 and False in the fourth and fifth
                            ' positions, followed by Cost and the three commission totals from the
                            ' row.
                            Me.ProductIDs(drConnectionComponent.Item("Commission"), _
                                Decimal.Parse(drConnectionComponent.Item("Price") + IIf(IsDBNull(drConnectionComponent.Item("FOCAmountForSale")), 0, drConnectionComponent.Item("FOCAmountForSale"))), _
                                drConnectionComponent.Item("CashBack"), 0, False, _
                                drConnectionComponent.Item("Cost"), _
                                drConnectionComponent.Item("TotalNonSaleStaffCommission"), _
                                drConnectionComponent.Item("TotalCommissionDueForGP"), _
                                drConnectionComponent.Item("TotalNonSaleStaffCommissionForGP"), _
                                oProduct) = New Integer() {drConnectionComponent.Item("ProductID")}
                        ElseIf dtConnectionComponent.Columns.Contains("UpgradePremiumForSale") Then
                            Me.ProductIDs(drConnectionComponent.Item("Commission"), _
                                Decimal.Parse(drConnectionComponent.Item("Price") - IIf(IsDBNull(drConnectionComponent.Item("UpgradePremiumForSale")), 0, drConnectionComponent.Item("UpgradePremiumForSale"))), _
                                drConnectionComponent.Item("CashBack"), 0, False, _
                                drConnectionComponent.Item("Cost"), _
                                drConnectionComponent.Item("TotalNonSaleStaffCommission"), _
                                drConnectionComponent.Item("TotalCommissionDueForGP"), _
                                drConnectionComponent.Item("TotalNonSaleStaffCommissionForGP"), _
                                oProduct) = New Integer() {drConnectionComponent.Item("ProductID")}
                        Else
                            Me.ProductIDs(drConnectionComponent.Item("Commission"), _
                                drConnectionComponent.Item("Price"), _
                                drConnectionComponent.Item("CashBack"), 0, False, _
                                drConnectionComponent.Item("Cost"), _
                                drConnectionComponent.Item("TotalNonSaleStaffCommission"), _
                                drConnectionComponent.Item("TotalCommissionDueForGP"), _
                                drConnectionComponent.Item("TotalNonSaleStaffCommissionForGP"), _
                                oProduct) = New Integer() {drConnectionComponent.Item("ProductID")}
                        End If
                    Else

                        ' Reached when the FOC column is missing, so only the upgrade premium can
                        ' change the price.
                        If dtConnectionComponent.Columns.Contains("UpgradePremiumForSale") Then
                            Me.ProductIDs(drConnectionComponent.Item("Commission"), _
                                Decimal.Parse(drConnectionComponent.Item("Price") - IIf(IsDBNull(drConnectionComponent.Item("UpgradePremiumForSale")), 0, drConnectionComponent.Item("UpgradePremiumForSale"))), _
                                drConnectionComponent.Item("CashBack"), 0, False, _
                                drConnectionComponent.Item("Cost"), _
                                drConnectionComponent.Item("TotalNonSaleStaffCommission"), _
                                drConnectionComponent.Item("TotalCommissionDueForGP"), _
                                drConnectionComponent.Item("TotalNonSaleStaffCommissionForGP"), _
                                oProduct) = New Integer() {drConnectionComponent.Item("ProductID")}
                        Else
                            Me.ProductIDs(drConnectionComponent.Item("Commission"), _
                                drConnectionComponent.Item("Price"), _
                                drConnectionComponent.Item("CashBack"), 0, False, _
                                drConnectionComponent.Item("Cost"), _
                                drConnectionComponent.Item("TotalNonSaleStaffCommission"), _
                                drConnectionComponent.Item("TotalCommissionDueForGP"), _
                                drConnectionComponent.Item("TotalNonSaleStaffCommissionForGP"), _
                                oProduct) = New Integer() {drConnectionComponent.Item("ProductID")}
                        End If
                    End If
                Else

                    ' Trackable rows of an unsaved (negative-ID) connection use TrackableItemIDs.
                    ' In the three positions where product rows pass commission totals they pass
                    ' Decimal.MinusOne, and they add ActualCost from the row.
                    If iConnectionID < 0 Then
                        If dtConnectionComponent.Columns.Contains("FOCAmountForSale") Then
                            If Not Decimal.Parse(IIf(IsDBNull(drConnectionComponent.Item("FOCAmountForSale")), 0, drConnectionComponent.Item("FOCAmountForSale"))) = 0 Then
                                Me.TrackableItemIDs(drConnectionComponent.Item("Commission"), _
                                    Decimal.Parse(drConnectionComponent.Item("Price") + IIf(IsDBNull(drConnectionComponent.Item("FOCAmountForSale")), 0, drConnectionComponent.Item("FOCAmountForSale"))), _
                                    drConnectionComponent.Item("CashBack"), False, _
                                    drConnectionComponent.Item("Cost"), _
                                    Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, _
                                    drConnectionComponent.Item("ActualCost"), _
                                    oProduct) = New Integer() {drConnectionComponent.Item("TrackableItemID")}

                            ElseIf dtConnectionComponent.Columns.Contains("UpgradePremiumForSale") Then
                                Me.TrackableItemIDs(drConnectionComponent.Item("Commission"), _
                                    Decimal.Parse(drConnectionComponent.Item("Price") - IIf(IsDBNull(drConnectionComponent.Item("UpgradePremiumForSale")), 0, drConnectionComponent.Item("UpgradePremiumForSale"))), _
                                    drConnectionComponent.Item("CashBack"), False, _
                                    drConnectionComponent.Item("Cost"), _
                                    Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, _
                                    drConnectionComponent.Item("ActualCost"), _
                                    oProduct) = New Integer() {drConnectionComponent.Item("TrackableItemID")}
                            Else
                                Me.TrackableItemIDs(drConnectionComponent.Item("Commission"), _
                                    drConnectionComponent.Item("Price"), _
                                    drConnectionComponent.Item("CashBack"), False, _
                                    drConnectionComponent.Item("Cost"), _
                                    Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, _
                                    drConnectionComponent.Item("ActualCost"), _
                                    oProduct) = New Integer() {drConnectionComponent.Item("TrackableItemID")}
                            End If

                        Else
                            ' With no FOC column, this is the same premium-or-plain-price choice
                            ' as in the product branch.
                            If dtConnectionComponent.Columns.Contains("UpgradePremiumForSale") Then
                                Me.TrackableItemIDs(drConnectionComponent.Item("Commission"), _
                                    Decimal.Parse(drConnectionComponent.Item("Price") - IIf(IsDBNull(drConnectionComponent.Item("UpgradePremiumForSale")), 0, drConnectionComponent.Item("UpgradePremiumForSale"))), _
                                    drConnectionComponent.Item("CashBack"), False, _
                                    drConnectionComponent.Item("Cost"), _
                                    Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, _
                                    drConnectionComponent.Item("ActualCost"), _
                                    oProduct) = New Integer() {drConnectionComponent.Item("TrackableItemID")}
                            Else
                                Me.TrackableItemIDs(drConnectionComponent.Item("Commission"), _
                                    drConnectionComponent.Item("Price"), _
                                    drConnectionComponent.Item("CashBack"), False, _
                                    drConnectionComponent.Item("Cost"), _
                                    Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, _
                                    drConnectionComponent.Item("ActualCost"), _
                                    oProduct) = New Integer() {drConnectionComponent.Item("TrackableItemID")}
                            End If
                        End If

                    ElseIf mbLayawaySale Then
                        ' Saved layaway connections replay through TrackableItemIDsLayway, using
                        ' the same argument order and price rule as the negative-ID path.
                        If dtConnectionComponent.Columns.Contains("FOCAmountForSale") Then
                            If Not Decimal.Parse(IIf(IsDBNull(drConnectionComponent.Item("FOCAmountForSale")), 0, drConnectionComponent.Item("FOCAmountForSale"))) = 0 Then
                                Me.TrackableItemIDsLayway(drConnectionComponent.Item("Commission"), _
                                    Decimal.Parse(drConnectionComponent.Item("Price") + IIf(IsDBNull(drConnectionComponent.Item("FOCAmountForSale")), 0, drConnectionComponent.Item("FOCAmountForSale"))), _
                                    drConnectionComponent.Item("CashBack"), False, _
                                    drConnectionComponent.Item("Cost"), _
                                    Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, _
                                    drConnectionComponent.Item("ActualCost"), _
                                    oProduct) = New Integer() {drConnectionComponent.Item("TrackableItemID")}

                            ElseIf dtConnectionComponent.Columns.Contains("UpgradePremiumForSale") Then
                                Me.TrackableItemIDsLayway(drConnectionComponent.Item("Commission"), _
                                    Decimal.Parse(drConnectionComponent.Item("Price") - IIf(IsDBNull(drConnectionComponent.Item("UpgradePremiumForSale")), 0, drConnectionComponent.Item("UpgradePremiumForSale"))), _
                                    drConnectionComponent.Item("CashBack"), False, _
                                    drConnectionComponent.Item("Cost"), _
                                    Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, _
                                    drConnectionComponent.Item("ActualCost"), _
                                    oProduct) = New Integer() {drConnectionComponent.Item("TrackableItemID")}
                            Else
                                Me.TrackableItemIDsLayway(drConnectionComponent.Item("Commission"), _
                                    drConnectionComponent.Item("Price"), _
                                    drConnectionComponent.Item("CashBack"), False, _
                                    drConnectionComponent.Item("Cost"), _
                                    Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, _
                                    drConnectionComponent.Item("ActualCost"), _
                                    oProduct) = New Integer() {drConnectionComponent.Item("TrackableItemID")}
                            End If

                        Else
                            If dtConnectionComponent.Columns.Contains("UpgradePremiumForSale") Then
                                Me.TrackableItemIDsLayway(drConnectionComponent.Item("Commission"), _
                                    Decimal.Parse(drConnectionComponent.Item("Price") - IIf(IsDBNull(drConnectionComponent.Item("UpgradePremiumForSale")), 0, drConnectionComponent.Item("UpgradePremiumForSale"))), _
                                    drConnectionComponent.Item("CashBack"), False, _
                                    drConnectionComponent.Item("Cost"), _
                                    Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, _
                                    drConnectionComponent.Item("ActualCost"), _
                                    oProduct) = New Integer() {drConnectionComponent.Item("TrackableItemID")}
                            Else
                                Me.TrackableItemIDsLayway(drConnectionComponent.Item("Commission"), _
                                    drConnectionComponent.Item("Price"), _
                                    drConnectionComponent.Item("CashBack"), False, _
                                    drConnectionComponent.Item("Cost"), _
                                    Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, _
                                    drConnectionComponent.Item("ActualCost"), _
                                    oProduct) = New Integer() {drConnectionComponent.Item("TrackableItemID")}
                            End If
                        End If

                    Else
                        ' A saved, non-layaway trackable row is added from the looked-up item row.
                        ' drTrackableItem is Nothing here when the stored ID is zero or negative.
                        AddTrackableDetail(drTrackableItem, drConnectionComponent.Item("ProductTypeID"), False)
                    End If
                End If
            Next

            Dim drDealRows() As DataRow
            ' Second pass over the same component rows. The first row whose DealItemID is 1 (null
            ' read as 0) sets mbDealItem and ends the scan; nothing in this loop sets it back to
            ' False.
            drDealRows = dtConnectionComponent.Select("ConnectionID=" + CType(ConnectionID, String))

            For iRow As Integer = 0 To drDealRows.Length - 1
                Dim drConnectionComponent As DataRow = drDealRows(iRow)

                If IIf(IsDBNull(drConnectionComponent.Item("DealItemID")), 0, drConnectionComponent.Item("DealItemID")) = 1 Then
                    mbDealItem = True
                    Exit For
                End If
            Next

            ' DisplayTrackableNumbers runs with the loading flag lowered, unlike the three display
            ' calls that follow it.
            bIsLoadingConnection = False
            DisplayTrackableNumbers()
            If (bIsEditConnection) Then
                bIsLoadingConnection = True
                DisplayConnectionData()
                DisplayConnectionComponentData()
                DisplayCreditCheckData()

                bIsLoadingConnection = False
            End If

            ' Copies the SaleOrderID member into iSaleOrderID only after the display calls have
            ' run.
            iSaleOrderID = SaleOrderID
        Catch ex As Exception
            ' Any failure, such as a missing column, a failed lookup or a bad conversion, is shown
            ' as a critical message box and the method returns, so none of the steps after the
            ' failing one run.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Fills cmbCreditStatus from the dealer's credit-check status list, with a placeholder entry
    ''' at index 0 that is selected by default.
    ''' </summary>
    Private Sub BindCreditStatus()

        Dim dsCreditStatusList As DataSet = Common.oWS.CreditCheckStatusList(cSession.DealerCode)
        Dim dtCreditStatusList As New DataTable
        Dim drCreditStatusList As DataRow

        ' Only the first table of the returned DataSet is used; it replaces the empty DataTable
        ' created above.
        dtCreditStatusList = dsCreditStatusList.Tables(0)

        ' The placeholder has ID 0 and the translated "<<Not Set>>" text. InsertAt puts it before
        ' the service rows, so index 0 and value 0 both mean no status is chosen. The column names
        ' must match those of the service table, or the assignments throw.
        drCreditStatusList = dtCreditStatusList.NewRow()
        drCreditStatusList.Item("CreditCheckStatusID") = 0
        drCreditStatusList.Item("CreditCheckStatus") = CType(mCommon.TranslateText("<<Not Set>>", ""), String)
        dtCreditStatusList.Rows.InsertAt(drCreditStatusList, 0)

        With cmbCreditStatus
            ' DisplayMember and ValueMember are set before DataSource, so both columns are already
            ' in place when the list is attached.
            .DisplayMember = "CreditCheckStatus"
            .ValueMember = "CreditCheckStatusID"
            .DataSource = dtCreditStatusList
            .SelectedIndex = 0
        End With
    End Sub

End Class
