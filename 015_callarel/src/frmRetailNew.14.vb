' Recomputes the current sale's gross profit from the order detail rows and the connection
' component rows, and sets the enabled state of the previous and next toolbar buttons. CalculateGP
' first zeroes the shared totals, then adds up price, cost, discount, commission and cash back,
' and writes the profit and minimum profit to the labels. SetNavigationButton reads iConnectionIDs
' and miCurrentElement to decide which way the user can move.
Option Compare Text
Imports Calritro.View.Common
Imports Salestar.Reports
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports Calritro.View.UserControls
Imports System.Math
Imports Calritro.View.StaffCommission
Imports Calritro.View.Commission
Imports Calritro.View.Presenter
Imports Salestar.PDFGenarator
Imports Calritro.View.Repair
Imports Calritro.View.Utility
Partial Public Class frmRetailNew
    Inherits frmBase

#Region "Field Declarations"

    'Var to store GP value
    'Variable for MinimumMargin
#End Region

#Region "Private Function & Subs"

    ''' <summary>
    ''' Totals are class fields, so they are zeroed first; without this each call would add onto the
    ''' last result. Profit is price plus commission minus cost, cash back and discount.
    ''' </summary>
    Private Sub CalculateGP()
        dTotalPrice = 0
        dTotalCost = 0
        dTotalCommission = 0
        dTotalCashBack = 0
        dTotalDiscount = 0
        dGrossProfit = 0
        dHandsetSubsidyCommissionForGP = 0
        dKitfundDiscount = 0
        Dim bHandsetSubsidyCommissionForGP As Boolean = True
        ' Permission 1058 picks the commission column used below: TotalCommissionDueForGP when
        ' granted, TotalNonSaleStaffCommissionForGP when not.
        bHandsetSubsidyCommissionForGP = EmployeeAccessPermited(1058, False)
        Try
            Dim drSaleDetailHandset As DataRow
            ' Only non-connectable rows count here, and product type 20 is skipped; connectable
            ' items are priced through their connection components instead. Example: selling price
            ' 200, restocking fee 15 and quantity 2 add 370.
            For Each drSaleDetailHandset In dtSaleOrderDetail.Select("bIsConnectable=0 And ProductTypeID <> 20")
                dTotalPrice += (drSaleDetailHandset("SellingPrice") - IIf(IsDBNull(drSaleDetailHandset("RestockingFee")), 0, drSaleDetailHandset("RestockingFee"))) * drSaleDetailHandset("Quantity")

                ' System setting 124 with value "2" takes cost from ActualCost, with DBNull as 0;
                ' any other value, or no such setting, takes CostPrice. UseDealerPriceasCost
                ' overrides both with DealerPrice. IIf evaluates both branches, so every column
                ' named must exist.
                If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124").Length > 0 Then
                    If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124")(0).Item("Value") = "2" Then
                        dTotalCost += IIf(cSession.UseDealerPriceasCost, drSaleDetailHandset("DealerPrice"), IIf(IsDBNull(drSaleDetailHandset("ActualCost")), 0, drSaleDetailHandset("ActualCost"))) * drSaleDetailHandset("Quantity")
                    Else
                        dTotalCost += IIf(cSession.UseDealerPriceasCost, drSaleDetailHandset("DealerPrice"), drSaleDetailHandset("CostPrice")) * drSaleDetailHandset("Quantity")
                    End If
                Else
                    dTotalCost += IIf(cSession.UseDealerPriceasCost, drSaleDetailHandset("DealerPrice"), drSaleDetailHandset("CostPrice")) * drSaleDetailHandset("Quantity")
                End If
            Next
            Dim drItemDiscount As DataRow
            ' Unlike the price loop, discount covers connectable rows too, as a per-unit amount
            ' times quantity.
            For Each drItemDiscount In dtSaleOrderDetail.Select("ProductTypeID <> 20")
                dTotalDiscount += drItemDiscount("DiscountAmount") * drItemDiscount("Quantity")
            Next

            Dim drKFDiscount As DataRow
            For Each drKFDiscount In dtSaleOrderDetail.Select("ProductTypeID <> 20")
                ' A DBNull kit fund discount counts as 0; the sum is folded into the total
                ' discount below.
                dKitfundDiscount += IIf(IsDBNull(drKFDiscount("UnitCashBackRedemptionDiscount")), 0, drKFDiscount("UnitCashBackRedemptionDiscount")) * drKFDiscount("Quantity")
            Next

            dTotalDiscount = dTotalDiscount + dKitfundDiscount
            Dim drSaleDetailPlan As DataRow
            Dim drRemovedPlan() As DataRow
            Dim drConnectableItems As DataRow
            Dim blProcessThePlan As Boolean = False
            ' Only components tied to a sale order detail row are counted.
            For Each drSaleDetailPlan In dtConnectionComponent.Select(Nothing)
                If Not IsDBNull(drSaleDetailPlan("SaleOrderDetailID")) Then
                    blProcessThePlan = False
                    ' Each detail row that still matches adds the component's price, cost,
                    ' commission and cash back, each scaled by the component's quantity. The flag
                    ' records that a match was found.
                    For Each drConnectableItems In dtSaleOrderDetail.Select("SaleOrderDetailID=" & drSaleDetailPlan("SaleOrderDetailID"))
                        blProcessThePlan = True
                        dTotalPrice += IIf(IsDBNull(drSaleDetailPlan("Price")), 0, drSaleDetailPlan("Price")) * drSaleDetailPlan("Quantity")

                        If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124").Length > 0 Then
                            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124")(0).Item("Value") = "2" Then
                                dTotalCost += IIf(cSession.UseDealerPriceasCost, IIf(IsDBNull(drSaleDetailPlan("DealerPrice")), 0, drSaleDetailPlan("DealerPrice")), IIf(IsDBNull(drSaleDetailPlan("ActualCost")), 0, drSaleDetailPlan("ActualCost"))) * drSaleDetailPlan("Quantity")
                            Else
                                dTotalCost += IIf(cSession.UseDealerPriceasCost, IIf(IsDBNull(drSaleDetailPlan("DealerPrice")), 0, drSaleDetailPlan("DealerPrice")), IIf(IsDBNull(drSaleDetailPlan("Cost")), 0, drSaleDetailPlan("Cost"))) * drSaleDetailPlan("Quantity")
                            End If
                        Else
                            dTotalCost += IIf(cSession.UseDealerPriceasCost, IIf(IsDBNull(drSaleDetailPlan("DealerPrice")), 0, drSaleDetailPlan("DealerPrice")), IIf(IsDBNull(drSaleDetailPlan("Cost")), 0, drSaleDetailPlan("Cost"))) * drSaleDetailPlan("Quantity")
                        End If

                        ' HandsetSubsidyCommissionForGP is added on top only when the table has
                        ' that column; every null amount counts as 0.
                        If bHandsetSubsidyCommissionForGP = True Then
                            If dtConnectionComponent.Columns.Contains("HandsetSubsidyCommissionForGP") Then
                                dTotalCommission += (IIf(IsDBNull(drSaleDetailPlan("TotalCommissionDueForGP")), 0, drSaleDetailPlan("TotalCommissionDueForGP")) + IIf(IsDBNull(drSaleDetailPlan("HandsetSubsidyCommissionForGP")), 0, drSaleDetailPlan("HandsetSubsidyCommissionForGP"))) * drSaleDetailPlan("Quantity")
                            Else
                                dTotalCommission += IIf(IsDBNull(drSaleDetailPlan("TotalCommissionDueForGP")), 0, drSaleDetailPlan("TotalCommissionDueForGP")) * drSaleDetailPlan("Quantity")
                            End If

                        Else
                            If dtConnectionComponent.Columns.Contains("HandsetSubsidyCommissionForGP") Then
                                dTotalCommission += (IIf(IsDBNull(drSaleDetailPlan("TotalNonSaleStaffCommissionForGP")), 0, drSaleDetailPlan("TotalNonSaleStaffCommissionForGP")) + IIf(IsDBNull(drSaleDetailPlan("HandsetSubsidyCommissionForGP")), 0, drSaleDetailPlan("HandsetSubsidyCommissionForGP"))) * drSaleDetailPlan("Quantity")

                            Else
                                dTotalCommission += IIf(IsDBNull(drSaleDetailPlan("TotalNonSaleStaffCommissionForGP")), 0, drSaleDetailPlan("TotalNonSaleStaffCommissionForGP")) * drSaleDetailPlan("Quantity")

                            End If
                        End If

                        dTotalCashBack += IIf(IsDBNull(drSaleDetailPlan("CashBack")), 0, drSaleDetailPlan("CashBack")) * drSaleDetailPlan("Quantity")

                    Next
                    ' With no matching detail row, the component counts only if a
                    ' negative-quantity row points back to it through ExistingSaleOrderDetailID.
                    ' In that case each amount is reversed once, times -1, and the component's
                    ' Quantity is ignored.
                    If blProcessThePlan = False Then
                        drRemovedPlan = dtSaleOrderDetail.Select("ExistingSaleOrderDetailID=" & drSaleDetailPlan("SaleOrderDetailID") & "And Quantity<0")
                        If drRemovedPlan.Length > 0 Then
                            ' Example: a component price of 50 lowers the total price by 50.
                            dTotalPrice += IIf(IsDBNull(drSaleDetailPlan("Price")), 0, drSaleDetailPlan("Price")) * -1


                            If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124").Length > 0 Then
                                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124")(0).Item("Value") = "2" Then
                                    dTotalCost += IIf(cSession.UseDealerPriceasCost, IIf(IsDBNull(drSaleDetailPlan("DealerPrice")), 0, drSaleDetailPlan("DealerPrice")), IIf(IsDBNull(drSaleDetailPlan("ActualCost")), 0, drSaleDetailPlan("ActualCost"))) * -1
                                Else
                                    dTotalCost += IIf(cSession.UseDealerPriceasCost, IIf(IsDBNull(drSaleDetailPlan("DealerPrice")), 0, drSaleDetailPlan("DealerPrice")), IIf(IsDBNull(drSaleDetailPlan("Cost")), 0, drSaleDetailPlan("Cost"))) * -1
                                End If
                            Else
                                dTotalCost += IIf(cSession.UseDealerPriceasCost, IIf(IsDBNull(drSaleDetailPlan("DealerPrice")), 0, drSaleDetailPlan("DealerPrice")), IIf(IsDBNull(drSaleDetailPlan("Cost")), 0, drSaleDetailPlan("Cost"))) * -1
                            End If

                            If bHandsetSubsidyCommissionForGP = True Then
                                If dtConnectionComponent.Columns.Contains("HandsetSubsidyCommissionForGP") Then
                                    dTotalCommission += (IIf(IsDBNull(drSaleDetailPlan("TotalCommissionDueForGP")), 0, drSaleDetailPlan("TotalCommissionDueForGP")) + IIf(IsDBNull(drSaleDetailPlan("HandsetSubsidyCommissionForGP")), 0, drSaleDetailPlan("HandsetSubsidyCommissionForGP"))) * -1
                                Else
                                    dTotalCommission += IIf(IsDBNull(drSaleDetailPlan("TotalCommissionDueForGP")), 0, drSaleDetailPlan("TotalCommissionDueForGP")) * -1
                                End If


                            Else
                                If dtConnectionComponent.Columns.Contains("HandsetSubsidyCommissionForGP") Then
                                    dTotalCommission += (IIf(IsDBNull(drSaleDetailPlan("TotalNonSaleStaffCommissionForGP")), 0, drSaleDetailPlan("TotalNonSaleStaffCommissionForGP")) + IIf(IsDBNull(drSaleDetailPlan("HandsetSubsidyCommissionForGP")), 0, drSaleDetailPlan("HandsetSubsidyCommissionForGP"))) * -1
                                Else
                                    dTotalCommission += IIf(IsDBNull(drSaleDetailPlan("TotalNonSaleStaffCommissionForGP")), 0, drSaleDetailPlan("TotalNonSaleStaffCommissionForGP")) * -1
                                End If

                            End If


                            dTotalCashBack += IIf(IsDBNull(drSaleDetailPlan("CashBack")), 0, drSaleDetailPlan("CashBack")) * -1
                        End If
                    End If
                End If
            Next

            'sales return does not affect gp
            If bSaleReturn = True Then
                ' For a sales return the discount is dropped before profit is worked out, while
                ' the other totals still count.
                dTotalDiscount = Decimal.Zero
            End If
            ' Example: price 500 plus commission 100, minus cost 350, cash back 20 and discount
            ' 30, gives 200.
            dGrossProfit = dTotalPrice + dTotalCommission - (dTotalCost + dTotalCashBack + dTotalDiscount)
            ' Math.Round with no mode rounds halves to even, so 200.5 shows as 200.
            strGP = Round(dGrossProfit, 0).ToString

            ' The minimum margin percentage is reloaded only in this mode; otherwise the previous
            ' mdMinimumMargin value stays. It comes from the active row for channel 1, and is 0 if
            ' no such row exists or its value is null.
            If mbDisplaySaleOrder = True Then
                Dim rList As DataRow()
                rList = cSession.dsSiteChannels.Tables(0).Select("bActive=1 and  ChannelID = 1")
                If (rList.Length <> 0) Then
                    mdMinimumMargin = IIf(IsDBNull(rList(0)("MinimumMargin")), 0, rList(0)("MinimumMargin"))
                Else
                    mdMinimumMargin = 0
                End If


            End If
            ' Minimum profit is the margin percentage of price plus commission. Example: (500 +
            ' 100) × 20 / 100 = 120.
            dMargin = Round((((dTotalPrice + dTotalCommission) * mdMinimumMargin) / 100), 0)
            strMinGP = dMargin.ToString


            lblGP.Text = String.Format("{0} (Min: {1})", strGP, strMinGP)

            ' Cash back is shown rounded to two decimals.
            lblTotCashBack.Text = Format(Round(dTotalCashBack, 2), "#0.00")
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Buttons change only when there is more than one entry and more than one positive ID. If the
    ''' array exists but fails that test, both buttons keep their current state.
    ''' </summary>
    Private Sub SetNavigationButton()
        Try
            If Not iConnectionIDs Is Nothing Then
                Dim iNoOfNonBlankNumber As Integer = 0

                ' IDs of zero or below count as blank slots and are not counted.
                For Each iConnectionID As Integer In iConnectionIDs
                    If iConnectionID > 0 Then
                        iNoOfNonBlankNumber = iNoOfNonBlankNumber + 1
                    End If
                Next

                If iConnectionIDs.Length > 1 AndAlso iNoOfNonBlankNumber > 1 Then
                    ' With exactly two entries both buttons are disabled.
                    If iConnectionIDs.Length = 2 Then
                        tsbtnNext.Enabled = False
                        tsbtnPrevious.Enabled = False
                    ElseIf miCurrentElement = 0 Then
                        tsbtnNext.Enabled = True
                        tsbtnPrevious.Enabled = False
                    ElseIf miCurrentElement = iConnectionIDs.Length - 2 Then
                        tsbtnNext.Enabled = False
                        tsbtnPrevious.Enabled = True
                    Else
                        tsbtnNext.Enabled = True
                        tsbtnPrevious.Enabled = True
                    End If
                End If
            Else
                ' With no ID array at all, both buttons are disabled.
                tsbtnNext.Enabled = False
                tsbtnPrevious.Enabled = False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

End Class
