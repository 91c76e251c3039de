' Fills the price setup form for a handset and tariff as of a chosen date and works out a gross
' profit figure. On load it sets every effective date to that date, then, for the handset-tariff
' path, fetches price, cash back, commission and average cost datasets from the web service object
' into form-level DataSets and binds them into header labels. CalculateGP then reads those labels
' back as text, so it must run after the binding steps. Each routine with a body catches its own
' exceptions and shows the message, so one failed fetch does not stop the rest of the load.
Imports Calritro.View.Common

Partial Class frmPriceSetup
    Inherits frmBase

    Private Sub lblTariffCommissionEle4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTariffCommissionEle4.Click

    End Sub

    Private Sub frmPriceSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = mCommon.TranslateText("price setup", "")

            ' The caption joins handset name, tariff name and the translated "As of" date in
            ' dd/MMM/yyyy form, with the month shown as an abbreviated name.
            Label3.Text = sHandsetName & " / " & sTariffName & " (" & mCommon.TranslateText("As of", "") & " " & Format(dDate, "dd/MMM/yyyy") & ")"
            ' Each section's effective date starts at the viewing date, so every section opens on
            ' the same day.
            dHandSetEffectiveDate = dDate
            dTariffEffectiveDate = dDate
            dEffectiveDate = dDate

            dSellingPriceEffectiveDate = dDate
            dCashBackEffectiveDate = dDate
            dCommissionEffectiveDate = dDate

            dPurchaseCostEffectiveDate = dDate
            dProductEffectiveDate = dDate
            ' The flag picks between the combined handset-tariff load and LoadData.
            If bFromHandsetTarrif = True Then
                LoadHandsetTariffData()
            Else
                LoadData()
            End If


            ' The preselected option decides which check boxes start ticked: 1 or 2 ticks price, 3
            ' ticks handset and tariff, 4 ticks cash back, and any other value leaves them as they
            ' are.
            Select Case iSelectedOptionID
                Case 1, 2 'handset
                    chkPrice.Checked = True
                Case 3  'handset and tariff
                    chkHandset.Checked = True
                    chkTariff.Checked = True
                Case 4  'cash back
                    chkCashBack.Checked = True
                Case Else
            End Select
            ' Runs last, after the data and check boxes are set.
            ChangeScreenSize()
        Catch ex As Exception
            MessageBox.Show((ex.Message), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show((ex.Message), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function LoadHandsetTariffData()
        Try
            mdsHandSetTariffPrice = New DataSet
            ' A new DataSet is built on each call, so results from an earlier load are dropped
            ' before the merge.
            mdsHandSetTariffPrice.Merge(oWS.HandSetTariffPriceCountryList(iHandsetID, iTariffID, dDate, bFuture, 0, 1, cSession.DealerCode))

            ' The cash back and commission for the handset-tariff pair are loaded first; the pair
            ' commission routine also binds its own data.
            LoadHandSetTariffCashBackData()
            LoadHandSetTariffCommissionData()

            ' The handset ID is passed as the product for the product commission and average cost
            ' lookups.
            LoadCommissionData(iHandsetID)
            LoadProductAverageCost(iHandsetID)
            LoadProductCashBack()
            ' Only the first cash back row's Price is used; with no rows the box shows "0.00". A
            ' price of 12.5 shows as "12.50".
            If mdsProductCashBack.Tables(0).Rows.Count <> 0 Then
                txtCashBackHandset.Text = Format(mdsProductCashBack.Tables(0).Rows(0)("Price"), "####0.00")
            Else
                txtCashBackHandset.Text = "0.00"
            End If

            ' Depends on mdsHandSetTariffCommission, which the pair commission load above has just
            ' filled.
            SetReleventPanels()
            BindHandsetTariffData()
            BindProductCommissionData()

            BindAvgCost()

            ' Product and pair commission are added and the same total goes into both header
            ' labels. For example, 10 + 5.5 shows as the currency symbol followed by "15.50".
            Dim iTotalCommissionHandsetTariff As Decimal = (iProductCommission + iHandSetTariffCommission)
            lblCommissionHeaderSandSet.Text = cSession.CurrencySymbol & Format(iTotalCommissionHandsetTariff, "#####0.#0")
            lblCommissionHeaderTariff.Text = cSession.CurrencySymbol & Format(iTotalCommissionHandsetTariff, "#####0.#0")
            Dim iProductCategoryCommissionTotal As Integer = 0

            ' Called last because it reads the header labels filled by the binding steps above.
            CalculateGP()
        Catch ex As Exception
            MessageBox.Show((ex.Message), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Function CalculateGP()
        Try
            Dim dAvgCost As Decimal
            Dim dCashBack As Decimal
            Dim dSellingPrice As Decimal
            Dim dCommissionPrice As Decimal
            Dim dGP As Decimal
            ' Remove(0, 1) drops the first character, the currency symbol, and the rest is
            ' converted to Decimal.
            dSellingPrice = lblPriceHeader.Text.Remove(0, 1)

            ' On the handset-tariff path both commission labels hold the same total, but the
            ' tariff label is the one read.
            If bFromHandsetTarrif = True Then
                If lblCommissionHeaderTariff.Text.Length <> 0 Then
                    dCommissionPrice = lblCommissionHeaderTariff.Text.Remove(0, 1)
                End If
            Else
                If lblCommissionHeaderSandSet.Text.Length <> 0 Then
                    dCommissionPrice = lblCommissionHeaderSandSet.Text.Remove(0, 1)
                End If
            End If

            ' An empty label leaves the value at zero, so that term drops out of the sum.
            If lblCashBackHeader.Text.Length <> 0 Then
                dCashBack = lblCashBackHeader.Text.Remove(0, 1)
            End If
            If lblavgCostHeader.Text.Length <> 0 Then
                dAvgCost = lblavgCostHeader.Text.Remove(0, 1)
            End If
            ' Example: price 100, commission 20, cash back 30 and average cost 60 give (100 + 20)
            ' - (30 + 60) = 30.
            dGP = (dSellingPrice + dCommissionPrice) - (dCashBack + dAvgCost)
            lblGPHeader.Text = cSession.CurrencySymbol & Format(dGP, "###0.#0")
            ' Only a positive profit turns green; zero or a loss takes the cash back label's
            ' colour.
            If dGP > 0 Then
                lblGPHeader.ForeColor = Color.Green
            Else
                lblGPHeader.ForeColor = lblCashBackHeader.ForeColor
            End If
        Catch ex As Exception
            MessageBox.Show((ex.Message), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Function LoadHandSetTariffCashBackData()
        Try
            mdsHandSetTariffCashBack = New DataSet
            mdsHandSetTariffCashBack.Merge(oWS.HandSetTariffCashBackList(iHandsetID, iTariffID, dDate, bFuture, 0, cSession.DealerCode))
        Catch ex As Exception
            MessageBox.Show((ex.Message), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function LoadHandSetTariffCommissionData()
        Try
            mdsHandSetTariffCommission = New DataSet
            ' Four lists are merged into one DataSet. Later code reads them back by table name,
            ' for example tblProductCategoryCommission and tblHandsetTariffCommissionCountry in
            ' SetReleventPanels.
            mdsHandSetTariffCommission.Merge(oWS.ProductSupplierList(iTariffID, cSession.DealerCode))
            mdsHandSetTariffCommission.Merge(oWS.ProductCategoryCommissionListByProduct(cSession.LogedInCountryID, iSupplierID, 0, dDate, iTariffID, bFuture, cSession.DealerCode))
            ' Unlike the other calls, this one is given the future flag as 1 or 0 rather than as a
            ' Boolean.
            mdsHandSetTariffCommission.Merge(oWS.HandsetTariffCommissionList(iHandsetID, iTariffID, iSupplierID, dDate, IIf(bFuture = True, 1, 0), 0, cSession.DealerCode))
            mdsHandSetTariffCommission.Merge(oWS.ListProductCommissionCountry(iTariffID, cSession.LogedInCountryID, 0, iSupplierID, dDate, bFuture, cSession.DealerCode))
            BindHandSetTariffCommissionData()
        Catch ex As Exception
            MessageBox.Show((ex.Message), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Loads the same supplier, category commission and country commission lists as the pair
    ''' commission load, but for one product and without the handset-tariff list.
    ''' </summary>
    Private Function LoadCommissionData(ByVal iSelectedProductID As Integer)
        Try
            mdsProductCommission = New DataSet
            mdsProductCommission.Merge(oWS.ProductSupplierList(iSelectedProductID, cSession.DealerCode))
            mdsProductCommission.Merge(oWS.ProductCategoryCommissionListByProduct(cSession.LogedInCountryID, iSupplierID, 0, dDate, iSelectedProductID, bFuture, cSession.DealerCode))
            mdsProductCommission.Merge(oWS.ListProductCommissionCountry(iSelectedProductID, cSession.LogedInCountryID, 0, iSupplierID, dDate, bFuture, cSession.DealerCode))
        Catch ex As Exception
            MessageBox.Show((ex.Message), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function LoadProductAverageCost(ByVal iSelectedProduct As Integer)
        Try
            mdsProductAverageCost = New DataSet
            mdsProductAverageCost.Merge(oWS.ProductCountryAverageCostList(iSelectedProduct, cSession.LogedInCountryID, cSession.DealerCode))
        Catch ex As Exception
            MessageBox.Show((ex.Message), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Function LoadProductCashBack()
        Try
            mdsProductCashBack = New DataSet
            ' Keyed on the form's iProductID rather than on a passed-in ID.
            mdsProductCashBack.Merge(oWS.ProductCashBackSetUpList(iProductID, dDate, bFuture, 0, cSession.DealerCode))
        Catch ex As Exception
            MessageBox.Show((ex.Message), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function SetReleventPanels()
        Try
            Dim dtProductCategoryCommission As DataTable = mdsHandSetTariffCommission.Tables("tblProductCategoryCommission")
            Dim dtHandsetTariffCommissionCountry As DataTable = mdsHandSetTariffCommission.Tables("tblHandsetTariffCommissionCountry")
            ' The tariff panel is shown when either category or country commission rows exist.
            If dtProductCategoryCommission.Rows.Count <> 0 Or dtHandsetTariffCommissionCountry.Rows.Count <> 0 Then
                pnlTariff.Visible = True
            Else
                pnlTariff.Visible = False
            End If
            Label30.Enabled = True
            txtCashBackHandset.ReadOnly = False
            ' In handset-tariff mode the handset controls are disabled or hidden, and the labels
            ' are renamed so that cash back reads as tariff and average cost reads as handset.
            pnlHandset.Enabled = False
            chkHandset.Visible = False
            lblCommissionHeaderSandSet.Visible = False
            pnlSupplier.Visible = False
            Label21.Visible = False
            dtpHandsetDate.Enabled = False
            lnkHistoryHandset.Enabled = False
            txtCashBackHandset.Enabled = False
            Label31.Enabled = False
            Label30.Enabled = False
            Panel10.Visible = False
            Label33.Text = "Cash Back (Tariff) :"
            Label27.Text = "Avg Cost Price (Handset) :"

        Catch ex As Exception
            MessageBox.Show((ex.Message), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class
