''' <summary>
''' Computes a suggested reorder quantity from six periods of sales history. Each edit to a sold
''' quantity, weight, stock level or checkbox reruns CalculateWeight and then Calculate.
''' CalculateWeight turns weighted sales into weekly and daily averages and writes them to text
''' boxes. Calculate reads the daily average back from its text box, multiplies it by
''' reOrderReserve, subtracts available stock, applies the minimum, maximum and reorder-level rules,
''' and rounds up. Apply copies the weights and the two checkbox states to the owning form and then
''' closes it.
''' </summary>
Public Class frmReplenishFormulaTest
    ''' <summary>
    ''' Calculate multiplies the daily average by this value. Left at 0, the demand term vanishes
    ''' and the base quantity is just minus the available stock. Setting it does not trigger a
    ''' recalculation.
    ''' </summary>
    Public reOrderReserve As Integer


    Public Property getReOrderReserve() As Integer
        Get
            Return reOrderReserve
        End Get
        Set(ByVal value As Integer)
            reOrderReserve = value

        End Set
    End Property

    ''' <summary>
    ''' Rounds up to the next whole number. Math.Round rounds halves to even, so a positive leftover
    ''' means the value was rounded down, and 1 is added: 2.3 and 2.5 both give 3. For 2.7, Round
    ''' gives 3 and the leftover is negative, so the Double 2.7 is returned; the implicit conversion
    ''' to Integer then turns it into 3.
    ''' </summary>
    Private Function RoundSugestedQty(ByVal SugQty As Double) As Integer
        Dim Difference As Double
        Dim RoundedQty As Integer
        Difference = SugQty
        RoundedQty = Math.Round(SugQty, 0)
        If Difference - RoundedQty > 0 Then
            SugQty = RoundedQty + 1
        End If
        Return SugQty
    End Function

    Private Sub CalculateWeight()

        Try

            Dim Minlevel As Double
            Dim MaxLevel As Double
            Dim Reorderlevel As Double
            Dim AvailableQty As Double
            Dim WeightValue As Double
            AvailableQty = 0
            Minlevel = Val(txtMinLevel.Text)
            MaxLevel = Val(txtMaxLevel.Text)
            Reorderlevel = Val(txtReorderLevel.Text)

            AvailableQty = Val(txtQyInHand.Text) + Val(txtQtyInOrder.Text) - Val(txtQtyInBackOrder.Text)
            'Start Calculation for weighing without maximum level and minimum level
            txtWeight1.Text = Val(txtSoldQty1.Text) * Val(txtUsedWeight1.Text)
            txtWeight2.Text = Val(txtSoldQty2.Text) * Val(txtUsedWeight2.Text)
            txtWeight3.Text = Val(txtSoldQty3.Text) * Val(txtUsedWeight3.Text)
            txtWeight4.Text = Val(txtSoldQty4.Text) * Val(txtUsedWeight4.Text)
            txtWeight5.Text = Val(txtSoldQty5.Text) * Val(txtUsedWeight5.Text)
            txtWeight6.Text = Val(txtSoldQty6.Text) * Val(txtUsedWeight6.Text)
            txtTotal.Text = Val(txtWeight1.Text) + Val(txtWeight2.Text) + Val(txtWeight3.Text) + Val(txtWeight4.Text) + Val(txtWeight5.Text) + Val(txtWeight6.Text)

            ' Only the weights of periods whose sold quantity is above 0 are summed, so periods
            ' with no sales do not dilute the average.
            WeightValue = 0
            If Val(txtSoldQty1.Text) > 0 Then
                ' The weight text is read with Val, so empty or non-numeric text counts as 0, as it
                ' does in the weighted columns above.
                WeightValue = WeightValue + Val(txtUsedWeight1.Text)
            End If
            If Val(txtSoldQty2.Text) > 0 Then
                WeightValue = WeightValue + Val(txtUsedWeight2.Text)
            End If
            If Val(txtSoldQty3.Text) > 0 Then
                WeightValue = WeightValue + Val(txtUsedWeight3.Text)
            End If
            If Val(txtSoldQty4.Text) > 0 Then
                WeightValue = WeightValue + Val(txtUsedWeight4.Text)
            End If
            If Val(txtSoldQty5.Text) > 0 Then
                WeightValue = WeightValue + Val(txtUsedWeight5.Text)
            End If
            If Val(txtSoldQty6.Text) > 0 Then
                WeightValue = WeightValue + Val(txtUsedWeight6.Text)
            End If
            ' The weekly average is the weighted mean of the sold quantities. Example: sold 10, 20
            ' and 30 with weights 1, 2 and 3 give weighted values 10, 40 and 90. That is a total
            ' of 140 over a weight sum of 6, so the weekly average is 23.3 and the daily average
            ' is 4.7. If no period has sales, the weight sum is 0 and the Double division gives
            ' NaN or Infinity instead of throwing.
            txtweeklyAvg.Text = Math.Round(Val(txtTotal.Text) / Val(WeightValue), 1)
            ' The weekly figure is spread over 5 days. Calculate reads this text box back, so it
            ' has to be written before Calculate runs.
            txtDailyAvg.Text = Math.Round(Val(txtweeklyAvg.Text) / 5, 1)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Calculate()
        Try
            Dim Minlevel As Double
            Dim MaxLevel As Double
            Dim Reorderlevel As Double
            Dim AvailableQty As Double
            Dim UsedWeightedWeight As Double
            AvailableQty = 0
            Minlevel = Val(txtMinLevel.Text)
            MaxLevel = Val(txtMaxLevel.Text)
            Reorderlevel = Val(txtReorderLevel.Text)
            'Start Calculation for weighing without maximum level and minimum level
            AvailableQty = Val(txtQyInHand.Text) + Val(txtQtyInOrder.Text) - Val(txtQtyInBackOrder.Text)
            ' Base suggestion: demand over the reserve period minus stock that is on hand or
            ' already coming. The four checkbox branches below are mutually exclusive, so exactly
            ' one of them adjusts it.
            UsedWeightedWeight = ((Val(txtDailyAvg.Text) * reOrderReserve) - AvailableQty)
            ' With both limits checked, the quantity is first raised to reach the minimum. Any
            ' positive quantity is then raised to at least the reorder level. Finally it is capped
            ' so stock plus order stays within the maximum, and because the cap runs last it wins.
            ' Example: daily 4.7, reserve 10 and available 20 give 27. A minimum of 30 is already
            ' met, a reorder level of 40 lifts it to 40, and a maximum of 50 cuts it to 30.
            If chkUseMinimumQty.Checked = True And chklUseMaximumQty.Checked = True Then
                If UsedWeightedWeight + AvailableQty <= Minlevel Then
                    UsedWeightedWeight = Minlevel - AvailableQty
                End If
                If Not UsedWeightedWeight <= 0 Then
                    If UsedWeightedWeight < Reorderlevel Then
                        UsedWeightedWeight = Reorderlevel
                    End If
                End If
                If UsedWeightedWeight + AvailableQty > MaxLevel Then
                    UsedWeightedWeight = MaxLevel - AvailableQty
                End If
            End If
            Minlevel = Val(txtMinLevel.Text)
            ' Minimum only: the same two raises as above, without the cap.
            If chkUseMinimumQty.Checked = True And chklUseMaximumQty.Checked = False Then
                If UsedWeightedWeight + AvailableQty <= Minlevel Then
                    UsedWeightedWeight = Minlevel - AvailableQty
                End If
                If Not UsedWeightedWeight <= 0 Then
                    If UsedWeightedWeight < Reorderlevel Then
                        UsedWeightedWeight = Reorderlevel
                    End If
                End If
            End If

            MaxLevel = Val(txtMaxLevel.Text)
            ' Maximum only. Whenever the quantity ends at or above the reorder level, the final
            ' Else sets it to max minus available. Example: available 20, max 50, reorder 10 and
            ' base 5. The first test fails, the reorder branch sets 10, and 10 is not below 10, so
            ' the result is 30.
            If chklUseMaximumQty.Checked = True And chkUseMinimumQty.Checked = False Then
                If MaxLevel - AvailableQty <= UsedWeightedWeight Then
                    UsedWeightedWeight = MaxLevel - AvailableQty
                Else
                    If AvailableQty + Reorderlevel <= MaxLevel And Reorderlevel <> 0 Then
                        UsedWeightedWeight = Reorderlevel

                    End If

                End If
                If UsedWeightedWeight < Reorderlevel Then
                    If Reorderlevel + AvailableQty < MaxLevel Then
                        UsedWeightedWeight = Reorderlevel
                    End If
                Else
                    UsedWeightedWeight = MaxLevel - AvailableQty
                End If
            End If
            ' With no limits checked, any non-zero level still applies. The reorder level acts as
            ' a floor only when both levels are 0 or when a minimum is set. A set maximum caps
            ' stock plus order.
            If chklUseMaximumQty.Checked = False And chkUseMinimumQty.Checked = False Then
                If MaxLevel = 0 And Minlevel = 0 And UsedWeightedWeight < Reorderlevel Then
                    UsedWeightedWeight = Reorderlevel
                End If
                If Minlevel <> 0 Then
                    If AvailableQty < Minlevel Then
                        UsedWeightedWeight = Minlevel - AvailableQty
                    End If
                    If Reorderlevel <> 0 Then
                        If UsedWeightedWeight < Reorderlevel Then
                            UsedWeightedWeight = Reorderlevel
                        End If
                    End If
                End If
                If MaxLevel <> 0 Then

                    ' Below the maximum the quantity is kept; otherwise it is capped to max minus
                    ' available.
                    If UsedWeightedWeight + AvailableQty < MaxLevel Then
                        UsedWeightedWeight = UsedWeightedWeight
                    Else
                        UsedWeightedWeight = MaxLevel - AvailableQty
                    End If
                End If
            End If
            ' The result is rounded up, and any negative value is shown as 0, meaning no order is
            ' needed. An exception anywhere in this method, such as overflow in the Integer
            ' conversion, is swallowed and leaves the previous suggestion on screen.
            UsedWeightedWeight = RoundSugestedQty(UsedWeightedWeight)
            If UsedWeightedWeight < 0 Then
                txtSugReorderQty.Text = 0
            Else
                txtSugReorderQty.Text = UsedWeightedWeight
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' CalculateWeight must run before Calculate because Calculate reads the daily average from its
    ''' text box. The weight and average boxes that CalculateWeight writes are not in this list, so
    ''' those writes do not re-enter the handler.
    ''' </summary>
    Private Sub Weight_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoldQty1.TextChanged, txtSoldQty2.TextChanged, txtSoldQty3.TextChanged, txtSoldQty4.TextChanged, txtSoldQty5.TextChanged, txtSoldQty6.TextChanged, txtUsedWeight1.TextChanged, txtUsedWeight2.TextChanged, txtUsedWeight3.TextChanged, txtUsedWeight4.TextChanged, txtUsedWeight5.TextChanged, txtUsedWeight6.TextChanged
        CalculateWeight()
        Calculate()
    End Sub

    ''' <summary>
    ''' Stock levels and checkboxes do not affect the averages, but both methods still run in the
    ''' same order.
    ''' </summary>
    Private Sub Quentity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReorderLevel.TextChanged, txtQyInHand.TextChanged, txtQtyInOrder.TextChanged, txtQtyInBackOrder.TextChanged, txtMinLevel.TextChanged, txtMaxLevel.TextChanged, chklUseMaximumQty.CheckedChanged, chkUseMinimumQty.CheckedChanged
        CalculateWeight()
        Calculate()
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ' DirectCast throws if CalritroOwner is not a frmReplenishingFormula. Only the weights and
        ' the two checkbox states are copied back.
        DirectCast(CalritroOwner, callarel.frmReplenishingFormula).txtHistoricSale1.Text = txtUsedWeight1.Text
        DirectCast(CalritroOwner, callarel.frmReplenishingFormula).txtHistoricSale2.Text = txtUsedWeight2.Text
        DirectCast(CalritroOwner, callarel.frmReplenishingFormula).txtHistoricSale3.Text = txtUsedWeight3.Text
        DirectCast(CalritroOwner, callarel.frmReplenishingFormula).txtHistoricSale4.Text = txtUsedWeight4.Text
        DirectCast(CalritroOwner, callarel.frmReplenishingFormula).txtHistoricSale5.Text = txtUsedWeight5.Text
        DirectCast(CalritroOwner, callarel.frmReplenishingFormula).txtHistoricSale6.Text = txtUsedWeight6.Text
        DirectCast(CalritroOwner, callarel.frmReplenishingFormula).chkMaxStockLevel.Checked = chklUseMaximumQty.Checked
        DirectCast(CalritroOwner, callarel.frmReplenishingFormula).chkMinimumStockLevel.Checked = chkUseMinimumQty.Checked

        ' Close is reached only if every copy above succeeded, so a failed cast leaves the form
        ' open.
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closes without copying anything to the owner.
        Me.Close()
    End Sub
End Class
