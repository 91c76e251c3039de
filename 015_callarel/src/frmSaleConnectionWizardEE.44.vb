' Keeps the wizard's services grid, the tariff option checklist and the deposit and one-off cost
' labels in step as bolt-ons are ticked. A tick is committed at once so the value-changed handler
' runs. That handler checks the ticked monthly charges plus the tariff's minimum deposit against
' the customer's maximum MRC. It then either reverses the tick, or mirrors the selection into
' chkTariffOptions and recalculates the totals. CalculateDeposit repeats the same check, sync and
' totals without a triggering row, and under Option Compare Text tests such as the column name,
' "Y" and "F" ignore case.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Common.wsNetworkIntegration
Imports Calritro.View.Common.cSession
Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase


#Region " Controls event handlers "

    ''' <summary>
    ''' Committing as soon as the cell turns dirty makes a checkbox toggle raise CellValueChanged
    ''' straight away instead of waiting for the cell to lose focus.
    ''' </summary>
    Private Sub dgvServices_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvServices.CurrentCellDirtyStateChanged
        Try
            If dgvServices.IsCurrentCellDirty Then
                dgvServices.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK)
        End Try
    End Sub
    ''' <summary>
    ''' Only the Selected column is handled, and negative row indexes leave after Update. Any error,
    ''' such as SingleOrDefault meeting several matching price plans, is shown in a message box
    ''' rather than raised.
    ''' </summary>
    Private Sub dgvServices_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvServices.CellValueChanged
        Try
            If dgvServices.Columns(e.ColumnIndex).Name = "Selected" Then
                dgvServices.Update()
                If e.RowIndex < 0 Then Exit Sub
                Dim nTariffDeposit As Decimal = 0
                ' The tariff deposit is looked up only when the combo holds an Int32 ProductID,
                ' and it stays 0 otherwise. It comes from the minimumDeposit of the price plan
                ' whose portningProductID equals the product's IntegProductID, if that value
                ' parses as a decimal.
                If Not cmbTariffSearch.SelectedValue Is Nothing AndAlso cmbTariffSearch.SelectedValue.GetType().ToString = "System.Int32" Then
                    Dim dr() As DataRow = dsCache.Tables("tblProduct").Select("ProductID= '" & cmbTariffSearch.SelectedValue & "'")
                    If dr.Length > 0 Then
                        If Not pubResultTariff Is Nothing Then
                            Dim ln = From p As PricePlan In pubResultTariff Where p.portningProductID = Convert.ToInt32(dr(0)("IntegProductID")) Select p.minimumDeposit

                            Dim tmp As Object
                            tmp = ln.SingleOrDefault
                            If Not tmp Is Nothing AndAlso (Decimal.TryParse(tmp, -99)) Then
                                nTariffDeposit = Decimal.Parse(tmp)
                            End If

                        End If
                    End If
                End If

                Dim nDeposit As Decimal = 0
                ' Sum of MRC over ticked services, grossed up by VAT: ticked MRCs 10 and 5 with
                ' GenaricVatRate 20 give 15 * 120 / 100 = 18.
                nDeposit = dtService.AsEnumerable.Where(Function(x) x.Field(Of Boolean)("Selected") = True).Select(Function(x) x.Field(Of Decimal)("MRC")).Sum
                nDeposit = nDeposit * ((100 + GenaricVatRate) / 100)


                Dim bIsBooster As Boolean
                ' After the immediate commit the current row is the one just toggled, and rows
                ' flagged IsFreeBooster are never blocked by the limit.
                bIsBooster = dgvServices.CurrentRow.Cells("IsFreeBooster").Value

                ' The limit applies only when the max MRC text, with the currency symbol removed,
                ' parses as a decimal. For example, 18 plus a tariff deposit of 10 against a max
                ' of 25 exceeds it.
                If Decimal.TryParse(txtMaxMRC.Text.Replace(cSession.CurrencySymbol, ""), -99) Then
                    If (nDeposit + nTariffDeposit) > Decimal.Parse(txtMaxMRC.Text.Replace(cSession.CurrencySymbol, "")) Then
                        If Not bIsBooster Then


                            ' When editing, the owner's flag is copied only if it is "Y";
                            ' otherwise the form's own ApplyMRCThreshold stands.
                            If bIsEditConnection Then
                                If DirectCast(CalritroOwner, callarel.frmRetailNew).cApplyMRCThreshold = "Y" Then
                                    ApplyMRCThreshold = DirectCast(CalritroOwner, callarel.frmRetailNew).cApplyMRCThreshold
                                End If
                            End If
                            If (ApplyMRCThreshold = "Y" And Decimal.Parse(txtMaxMRC.Text.Replace(cSession.CurrencySymbol, "")) > 0) Then
                                MessageBox.Show("You cannot proceed with this selection as the customer’s maximum MRC has exceeded. Please select bolt-ons with a lower MRC to continue with this connection.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' Reverses the tick in the table by its Code, accepts the change
                                ' and recolours the grid, so the checklist and totals stay as they
                                ' were.
                                dtService.Select("Code = '" & dgvServices.Rows(e.RowIndex).Cells("Code").Value & "'")(0)("Selected") = False
                                dtService.AcceptChanges()
                                ColourServicesGrid()
                                Exit Sub
                            End If
                        End If
                    End If
                End If

                ' Type F rows with zero deposit, rate and one-off cost, other than INTPRM and
                ' ROAM, are not mirrored, so toggling one leaves the checklist alone.
                If Not (dgvServices.Rows(e.RowIndex).Cells("Type").Value = "F" AndAlso dgvServices.Rows(e.RowIndex).Cells("DepositAmount").Value = 0 AndAlso dgvServices.Rows(e.RowIndex).Cells("Rate").Value = 0 AndAlso dgvServices.Rows(e.RowIndex).Cells("onOffCost").Value = 0 AndAlso dgvServices.Rows(e.RowIndex).Cells("Code").Value <> "INTPRM" AndAlso dgvServices.Rows(e.RowIndex).Cells("Code").Value <> "ROAM") Then
                    For Each dr As DataRow In dtService.Rows
                        If Not (dr("Type") = "F" AndAlso dr("DepositAmount") = 0 AndAlso dr("Rate") = 0 AndAlso dr("onOffCost") = 0 AndAlso dr("Code") <> "INTPRM" AndAlso dr("Code") <> "ROAM") Then
                            ' Each mirrored service maps to a product by supplier code under the
                            ' EE process. The checklist item with that ProductID is then set to
                            ' match Selected. iOption tracks the position because SetItemChecked
                            ' takes an index.
                            Dim drPProductDBList() As DataRow = dsCache.Tables("tblProduct").Select("IntegSupplierProductCode = '" & dr("Code") & "'" & " And EbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)
                            If drPProductDBList.Length > 0 Then
                                Dim iTariffOptionsID As Integer = CInt(drPProductDBList(0)("ProductID"))
                                Dim iOption As Integer = -1
                                For Each item In chkTariffOptions.Items
                                    iOption = iOption + 1
                                    If item.ID = iTariffOptionsID Then
                                        chkTariffOptions.SetItemChecked(iOption, dr("Selected"))
                                        Exit For
                                    End If
                                Next

                            End If
                        End If
                    Next
                End If

                Dim DepositBoosters As Decimal
                DepositBoosters = dtService.AsEnumerable.Where(Function(x) x.Field(Of Boolean)("Selected") = True).Select(Function(x) x.Field(Of Decimal)("DepositAmount")).Sum
                ' Adds the form's decTariffDeposit, not the price plan deposit found above, to the
                ' ticked DepositAmount values, rounded to two places.
                lblDeposit.Text = Math.Round(((decTariffDeposit + DepositBoosters)), 2).ToString

                Dim OnOffCostBoosters As Decimal
                OnOffCostBoosters = dtService.AsEnumerable.Where(Function(x) x.Field(Of Boolean)("Selected") = True).Select(Function(x) x.Field(Of Decimal)("OnOffCost")).Sum

                ' VAT applies to the tariff and booster one-off costs but not to EuFee:
                ' decOnOffCost 10, boosters 5, VAT 20 and EuFee 2 give 12 + 2 + 6 = 20.00.
                lblOnOffCost.Text = Math.Round(((decOnOffCost * ((100 + GenaricVatRate) / 100)) + EuFee + (OnOffCostBoosters * ((100 + GenaricVatRate) / 100))), 2).ToString("#0.00")

                CalCulateMRC()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK)
        End Try
    End Sub


#End Region

#Region "Helpers"

    ''' <summary>
    ''' Unlike the grid handler, it has no Try block, so errors reach the caller, and it does not
    ''' call CalCulateMRC.
    ''' </summary>
    Private Sub CalculateDeposit()
        dgvServices.Update()
        Dim nDeposit As Decimal = 0
        Dim nTariffDeposit As Decimal = 0
        If Not cmbTariffSearch.SelectedValue Is Nothing AndAlso cmbTariffSearch.SelectedValue.GetType().ToString = "System.Int32" Then
            Dim dr() As DataRow = dsCache.Tables("tblProduct").Select("ProductID= '" & cmbTariffSearch.SelectedValue & "'")
            If dr.Length > 0 Then
                If Not pubResultTariff Is Nothing Then
                    Dim ln = From p As PricePlan In pubResultTariff Where p.portningProductID = Convert.ToInt32(dr(0)("IntegProductID")) Select p.minimumDeposit

                    Dim tmp As Object
                    tmp = ln.SingleOrDefault
                    If Not tmp Is Nothing AndAlso (Decimal.TryParse(tmp, -99)) Then
                        nTariffDeposit = Decimal.Parse(tmp)
                    End If

                End If
            End If
        End If
        ' The MRC sum is compared without VAT here, and bIsBooster is always False.
        nDeposit = dtService.AsEnumerable.Where(Function(x) x.Field(Of Boolean)("Selected") = True).Select(Function(x) x.Field(Of Decimal)("MRC")).Sum

        Dim bIsBooster As Boolean
        bIsBooster = False

        If Decimal.TryParse(txtMaxMRC.Text.Replace(cSession.CurrencySymbol, ""), -99) Then
            If (nDeposit + nTariffDeposit) > Decimal.Parse(txtMaxMRC.Text.Replace(cSession.CurrencySymbol, "")) Then
                If Not bIsBooster Then

                    If bIsEditConnection Then
                        If DirectCast(CalritroOwner, callarel.frmRetailNew).cApplyMRCThreshold = "Y" Then
                            ApplyMRCThreshold = DirectCast(CalritroOwner, callarel.frmRetailNew).cApplyMRCThreshold
                        End If
                    End If
                    ' On excess nothing is unticked; the method returns before the checklist and
                    ' labels are updated.
                    If (ApplyMRCThreshold = "Y" And Decimal.Parse(txtMaxMRC.Text.Replace(cSession.CurrencySymbol, "")) > 0) Then
                        MessageBox.Show("You cannot proceed as the total value of the connection is greater than Max MRC . Please select another tariff to proceed.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        dtService.AcceptChanges()
                        ColourServicesGrid()
                        Exit Sub
                    End If
                End If
            End If
        End If


        For Each dr As DataRow In dtService.Rows
            If Not (dr("Type") = "F" AndAlso dr("DepositAmount") = 0 AndAlso dr("Rate") = 0 AndAlso dr("onOffCost") = 0 AndAlso dr("Code") <> "INTPRM" AndAlso dr("Code") <> "ROAM") Then
                Dim drPProductDBList() As DataRow = dsCache.Tables("tblProduct").Select("IntegSupplierProductCode = '" & dr("Code") & "'" & " And EbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)
                If drPProductDBList.Length > 0 Then
                    Dim iTariffOptionsID As Integer = CInt(drPProductDBList(0)("ProductID"))
                    Dim iOption As Integer = -1
                    For Each item In chkTariffOptions.Items
                        iOption = iOption + 1
                        If item.ID = iTariffOptionsID Then
                            chkTariffOptions.SetItemChecked(iOption, dr("Selected"))
                            Exit For
                        End If
                    Next

                End If
            End If
        Next

        Dim DepositBoosters As Decimal
        DepositBoosters = dtService.AsEnumerable.Where(Function(x) x.Field(Of Boolean)("Selected") = True).Select(Function(x) x.Field(Of Decimal)("DepositAmount")).Sum
        lblDeposit.Text = Math.Round(((decTariffDeposit + DepositBoosters)), 2).ToString

        Dim OnOffCostBoosters As Decimal
        OnOffCostBoosters = dtService.AsEnumerable.Where(Function(x) x.Field(Of Boolean)("Selected") = True).Select(Function(x) x.Field(Of Decimal)("OnOffCost")).Sum

        lblOnOffCost.Text = Math.Round(((decOnOffCost * ((100 + GenaricVatRate) / 100)) + EuFee + (OnOffCostBoosters * ((100 + GenaricVatRate) / 100))), 2).ToString("#0.00")



    End Sub

#End Region
End Class
