' Option Compare Text makes string comparisons in this file case-insensitive. The code loads an
' existing connection into the sale connection wizard for editing, and fills the credit status
' drop-down. EditConnection keeps the supplied tables in form fields and locks the customer
' controls when a customer row is given. It then replays each component row of the connection
' through ProductIDs, TrackableItemIDs or AddTrackableDetail, derives the connection type, and
' redisplays tariff, connection, component and credit check data. bIsLoadingConnection is held
' True around the replay and around the redisplay. BindCreditStatus binds the service's status
' list with a leading "Not Set" entry.
Option Compare Text
Option Strict Off
Imports System.Data.SqlClient
Imports Salestar.Reports
Imports System.Web
Imports System.Web.Mail
Imports Calritro.View.UserControls
Imports Calritro.View.Repair


Partial Public Class frmSaleConnectionWizardEE
    Inherits callarel.frmBase

#Region "local variables"

#End Region

#Region "IPreviousSales Members"

#End Region

#Region "Edit Mode"

    ''' <summary>
    ''' The tables are stored in form fields as given, so later edits made through those fields act
    ''' on the caller's tables. dtCreditChecktable may be omitted, in which case dtCreditCheck
    ''' becomes Nothing.
    ''' </summary>
    Sub EditConnection(ByVal dtConnectionTable As DataTable, ByVal dtConnectionComponentTable As DataTable, ByRef dtSaleOrderDetailTable As DataTable, _
                                              ByRef dtSaleOrderItemTable As DataTable, ByRef dtInusranceTable As DataTable, ByRef dtProofTable As DataTable, _
                                              ByRef dtProofConnectionTable As DataTable, ByRef dtProofCustomerTable As DataTable, ByVal drCustomer As DataRow, _
                                              ByVal ConnectionID As Integer, Optional ByRef dtCreditChecktable As DataTable = Nothing)

        ' Any exception is shown in a critical message box and is not rethrown. Fields assigned
        ' before the failing step keep their new values.
        Try
            bIsEditConnection = True
            Me.Text = mCommon.GetResourceString("frmSaleConnectionWizard_Text_Edit")
            ' iConnectionID decides the trackable branch below: a negative ID sends trackable rows
            ' to TrackableItemIDs, and any other ID sends them to AddTrackableDetail.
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

            SaleCustomer = drCustomer

            ' Each customer control is switched off only when a customer row is supplied; none is
            ' switched back on when drCustomer is Nothing.
            If (Not (drCustomer Is Nothing)) Then
                UcCustomerPanel2.btnCustomerSearch.Enabled = False
            End If
            If (Not (drCustomer Is Nothing)) Then
                UcCustomerSearch1.btnOK.Enabled = False
            End If

            If (Not (drCustomer Is Nothing)) Then
                UcCustomerPanel2.btnCustomerEdit2.Enabled = False
            End If
            If (Not (drCustomer Is Nothing)) Then
                UcCustomerSearch1.btnAdd.Enabled = False
            End If


            ' The panel receives the proof-connection table together with the customer row.
            If (Not (drCustomer Is Nothing)) Then UcCustomerPanel2.SetCustomer(drCustomer, dtProofConnection)
            ' Stays True until every component row has been replayed and the deal-item scan is
            ' done.
            bIsLoadingConnection = True

            DisplayTrackableNumbers()

            Dim dr As DataRow
            Dim drTrackableItem As DataRow

            Dim j As Integer = 0
            ' The filter is built by appending the integer ID. If no rows match, the loop body
            ' never runs.
            Dim drs = dtConnectionComponent.Select("ConnectionID=" & ConnectionID)

            While j < drs.Length
                dr = drs(j)
                drTrackableItem = Nothing
                ' AndAlso makes sure the DBNull test happens before the numeric comparison. The
                ' item details come from the first row of tblTrackableItem in the service result.
                ' A TrackableItemID of zero or less leaves drTrackableItem as Nothing.
                If (Not IsDBNull(dr.Item("TrackableItemID"))) AndAlso dr.Item("TrackableItemID") > 0 Then
                    drTrackableItem = Calritro.View.Common.Common.oWS.DispatchedItemDetails(0, 0, 0, 0, 0, CInt(dr.Item("TrackableItemID")), False, Calritro.View.Common.cSession.DealerCode).Tables("tblTrackableItem").Rows(0)
                End If

                ' Rows without a trackable item are replayed as products. Their price depends on
                ' which columns exist. With a non-zero FOCAmountForSale the FOC is added: Price
                ' 50, FOC 10 gives 60. Otherwise an UpgradePremiumForSale column, if present, is
                ' subtracted: Price 50, FOC 0, premium 15 gives 35. Otherwise the raw Price is
                ' used. A DBNull FOC or premium counts as 0.
                If IsDBNull(dr.Item("TrackableItemID")) Then
                    If dtConnectionComponent.Columns.Contains("FOCAmountForSale") Then
                        If Decimal.Parse(IIf(IsDBNull(dr.Item("FOCAmountForSale")), 0, dr.Item("FOCAmountForSale"))) <> 0 Then
                            ' ProductIDs is a parameterised property, and it is assigned a
                            ' one-element array holding this row's ProductID. The fourth and fifth
                            ' arguments are fixed at 0 and False.
                            Me.ProductIDs(CDec(dr.Item("Commission")), Decimal.Parse(dr.Item("Price") + IIf(IsDBNull(dr.Item("FOCAmountForSale")), 0, dr.Item("FOCAmountForSale"))), CDec(dr.Item("CashBack")), 0, False, CDec(dr.Item("Cost")), CDec(dr.Item("TotalNonSaleStaffCommission")), CDec(dr.Item("TotalCommissionDueForGP")), CDec(dr.Item("TotalNonSaleStaffCommissionForGP"))) = New Integer() {dr.Item("ProductID")}
                        Else
                            If dtConnectionComponent.Columns.Contains("UpgradePremiumForSale") Then
                                Me.ProductIDs(CDec(dr.Item("Commission")), Decimal.Parse(dr.Item("Price") - IIf(IsDBNull(dr.Item("UpgradePremiumForSale")), 0, dr.Item("UpgradePremiumForSale"))), CDec(dr.Item("CashBack")), 0, False, CDec(dr.Item("Cost")), CDec(dr.Item("TotalNonSaleStaffCommission")), CDec(dr.Item("TotalCommissionDueForGP")), CDec(dr.Item("TotalNonSaleStaffCommissionForGP"))) = New Integer() {dr.Item("ProductID")}
                            Else
                                Me.ProductIDs(CDec(dr.Item("Commission")), CDec(dr.Item("Price")), CDec(dr.Item("CashBack")), 0, False, CDec(dr.Item("Cost")), CDec(dr.Item("TotalNonSaleStaffCommission")), CDec(dr.Item("TotalCommissionDueForGP")), CDec(dr.Item("TotalNonSaleStaffCommissionForGP"))) = New Integer() {dr.Item("ProductID")}
                            End If
                        End If

                    Else
                        ' When the FOC column is absent, only the upgrade premium can change the
                        ' price.
                        If dtConnectionComponent.Columns.Contains("UpgradePremiumForSale") Then
                            Me.ProductIDs(CDec(dr.Item("Commission")), Decimal.Parse(dr.Item("Price") - IIf(IsDBNull(dr.Item("UpgradePremiumForSale")), 0, dr.Item("UpgradePremiumForSale"))), _
                                                                CDec(dr.Item("CashBack")), 0, False, CDec(dr.Item("Cost")), _
                                                                CDec(dr.Item("TotalNonSaleStaffCommission")), CDec(dr.Item("TotalCommissionDueForGP")), _
                                                                CDec(dr.Item("TotalNonSaleStaffCommissionForGP"))) = New Integer() {dr.Item("ProductID")}
                        Else
                            Me.ProductIDs(CDec(dr.Item("Commission")), CDec(dr.Item("Price")), _
                                                                CDec(dr.Item("CashBack")), 0, False, CDec(dr.Item("Cost")), _
                                                                CDec(dr.Item("TotalNonSaleStaffCommission")), CDec(dr.Item("TotalCommissionDueForGP")), _
                                                                CDec(dr.Item("TotalNonSaleStaffCommissionForGP"))) = New Integer() {dr.Item("ProductID")}
                        End If
                    End If
                Else
                    ' Rows with a trackable item follow the same FOC/premium price rule as
                    ' products. In this branch the three commission-type values are passed as
                    ' Decimal.MinusOne and ActualCost comes last.
                    If iConnectionID < 0 Then
                        If dtConnectionComponent.Columns.Contains("FOCAmountForSale") Then
                            If Decimal.Parse(IIf(IsDBNull(dr.Item("FOCAmountForSale")), 0, dr.Item("FOCAmountForSale"))) <> 0 Then
                                Me.TrackableItemIDs(CDec(dr.Item("Commission")), Decimal.Parse(dr.Item("Price") + IIf(IsDBNull(dr.Item("FOCAmountForSale")), 0, dr.Item("FOCAmountForSale"))), _
                                                                CDec(dr.Item("CashBack")), False, CDec(dr.Item("Cost")), _
                                                                Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, CDec(dr.Item("ActualCost"))) = New Integer() {dr.Item("TrackableItemID")}
                            Else
                                If dtConnectionComponent.Columns.Contains("UpgradePremiumForSale") Then
                                    Me.TrackableItemIDs(CDec(dr.Item("Commission")), Decimal.Parse(dr.Item("Price") - IIf(IsDBNull(dr.Item("UpgradePremiumForSale")), 0, dr.Item("UpgradePremiumForSale"))), _
                                                                    CDec(dr.Item("CashBack")), False, CDec(dr.Item("Cost")), _
                                                                    Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, CDec(dr.Item("ActualCost"))) = New Integer() {dr.Item("TrackableItemID")}
                                Else
                                    Me.TrackableItemIDs(CDec(dr.Item("Commission")), CDec(dr.Item("Price")), _
                                                         CDec(dr.Item("CashBack")), False, CDec(dr.Item("Cost")), _
                                                         Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, CDec(dr.Item("ActualCost"))) = New Integer() {dr.Item("TrackableItemID")}
                                End If
                            End If
                        Else
                            If dtConnectionComponent.Columns.Contains("UpgradePremiumForSale") Then
                                Me.TrackableItemIDs(CDec(dr.Item("Commission")), Decimal.Parse(dr.Item("Price") - IIf(IsDBNull(dr.Item("UpgradePremiumForSale")), 0, dr.Item("UpgradePremiumForSale"))), _
                                                                    CDec(dr.Item("CashBack")), False, CDec(dr.Item("Cost")), _
                                                                    Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, CDec(dr.Item("ActualCost"))) = New Integer() {dr.Item("TrackableItemID")}
                            Else
                                Me.TrackableItemIDs(CDec(dr.Item("Commission")), CDec(dr.Item("Price")), _
                                                     CDec(dr.Item("CashBack")), False, CDec(dr.Item("Cost")), _
                                                     Decimal.MinusOne, Decimal.MinusOne, Decimal.MinusOne, CDec(dr.Item("ActualCost"))) = New Integer() {dr.Item("TrackableItemID")}
                            End If
                        End If
                    Else
                        ' This receives the row fetched from the service above, which can be
                        ' Nothing when the ID is zero or less.
                        Me.AddTrackableDetail(drTrackableItem, CInt(dr.Item("ProductTypeID")), False)
                    End If
                End If
                ' Manual index over drs; the loop stops once every selected row has been handled.
                j += 1
            End While


            Dim dr1 As DataRow
            ' Same filter as the replay loop. The scan sets mbDealItem at the first row whose
            ' DealItemID is 1, treating DBNull as 0. mbDealItem is never reset here, so a True
            ' from an earlier load stays True.
            Dim drs1 = dtConnectionComponent.Select("ConnectionID=" & ConnectionID)

            For Each dr1 In drs1
                If IIf(IsDBNull(dr1("DealItemID")), 0, dr1("DealItemID")) = 1 Then
                    mbDealItem = True
                    Exit For
                End If
            Next
            bIsLoadingConnection = False
            ' ConnectionTypeID and bPrePay together pick the type. 1/False gives NEW_, 2/False
            ' gives UPGRADE, 3/False gives MIGRATE and 1/True gives PREPAY. Any other pair, for
            ' example 3/True, gives ALL and marks the connection as new. With no matching row,
            ' tConnectionType keeps its earlier value.
            If dtConnection IsNot Nothing AndAlso dtConnection.Select("ConnectionID = " & iConnectionID).Length > 0 Then
                Dim m As Integer = CInt(dtConnection.Select("ConnectionID = " & iConnectionID)(0)("ConnectionTypeID"))
                Dim m1 As Boolean = CBool(dtConnection.Select("ConnectionID = " & iConnectionID)(0)("bPrePay"))
                If m = 1 And m1 = False Then
                    tConnectionType = mCommon.ConnectionTypes.NEW_
                ElseIf m = 2 And m1 = False Then
                    tConnectionType = mCommon.ConnectionTypes.UPGRADE
                ElseIf m = 3 And m1 = False Then
                    tConnectionType = mCommon.ConnectionTypes.MIGRATE
                ElseIf m = 1 And m1 = True Then
                    tConnectionType = mCommon.ConnectionTypes.PREPAY
                Else
                    tConnectionType = mCommon.ConnectionTypes.ALL
                    bIsNewConnection = True
                End If
            End If

            ' bIsEditConnection was set True at the start, so this block runs on every successful
            ' pass. Tariff types are populated before the connection data is displayed.
            If bIsEditConnection Then
                bIsLoadingConnection = True
                PopulateTariffTypes()
                DisplayConnectionData()
                DisplayConnectionComponentData()
                DisplayCreditCheckData()
                bIsLoadingConnection = False
            End If
            ' Copied only after all the display steps have run.
            iSaleOrderID = SaleOrderID

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

#Region "Load Data"

    ''' <summary>
    ''' The first table from the credit check status service is bound to cmbCreditStatus after a
    ''' placeholder row is inserted.
    ''' </summary>
    Private Sub BindCreditStatus()
        Dim creditStatusDS As DataSet = Calritro.View.Common.Common.oWS.CreditCheckStatusList(Calritro.View.Common.cSession.DealerCode)
        Dim dtCrdStatus As New DataTable
        Dim newRow As DataRow

        dtCrdStatus = creditStatusDS.Tables(0)
        ' The placeholder is added to the service's own table. It uses ID 0 and the translated
        ' "<<Not Set>>" text.
        newRow = dtCrdStatus.NewRow
        newRow("CreditCheckStatusID") = 0
        newRow("CreditCheckStatus") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
        ' Putting the placeholder at index 0 lets SelectedIndex 0 show "Not Set" as the default.
        dtCrdStatus.Rows.InsertAt(newRow, 0)

        ' DisplayMember and ValueMember are set before DataSource, so the combo picks up these
        ' columns when the list is attached.
        With Me.cmbCreditStatus
            .DisplayMember = "CreditCheckStatus"
            .ValueMember = "CreditCheckStatusID"
            .DataSource = dtCrdStatus
            .SelectedIndex = 0
        End With
    End Sub

#End Region

End Class
