' Saves the handset-and-tariff pricing entered on the price setup form and opens the history
' dialogs for each price kind. SaveHandSetTariffData runs the commission save first, then the
' selling price, cashback and average cost saves, each only when its checkbox is ticked. These
' saves share form-level datasets, the handset and tariff IDs, the session and the oWS service,
' and each sends only a dataset's changed rows to the service. A failed commission save stops the
' sequence with False. The later saves catch and report their own errors, so the sequence still
' returns True after they fail.
Option Compare Text

Imports System.Data.SqlClient
Imports Microsoft.Office.Interop

Imports System.Windows.Forms
Imports Calritro.View.Common
Imports callarel.StaffCommission.clsShared
Partial Public Class frmPriceSetup
    Inherits callarel.frmBase

    ''' <summary>
    ''' Returns False only in two cases: the commission save reports failure, or an exception
    ''' reaches the Catch, where the function ends without a Return and so yields the Boolean
    ''' default False. Otherwise it returns True.
    ''' </summary>
    Private Function SaveHandSetTariffData() As Boolean
        Try
            Dim i As Integer
            ' Commission data is saved only when the tariff checkbox is both shown and ticked. If
            ' it is hidden or unticked, the method moves straight on to the other saves.
            If chkTariff.Visible And chkTariff.Checked = True Then
                Dim cAccepted As Boolean
                ' cAccepted is read after the call to choose the message. True means no commission
                ' structure exists for the chosen effective date. Otherwise the structure has
                ' changed, and the commission boxes are rebound so the user can enter values for
                ' the new structure.
                If SaveHandSetTariffCommissionData(cAccepted) = False Then
                    If cAccepted = True Then
                        MessageBox.Show("Product category commission structure is not available for the selected effective date. Updation failed.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else

                        MessageBox.Show("Commission structure is changed for the selected effective date. Please enter the commission values for the new structure.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        ' i + 1 maps the loop range 0 to 4 onto the box names
                        ' txtTariffCommissionEle1 to txtTariffCommissionEle5, and Find also
                        ' searches nested containers. If a name is missing, (0) throws, and the
                        ' outer Catch reports the error. Only boxes that are visible are unlocked.
                        For i = 0 To 4
                            Dim txt As TextBox = grpTariff.Controls.Find("txtTariffCommissionEle" & i + 1, True)(0)
                            If txt.Visible = True Then
                                txt.ReadOnly = False
                            End If
                        Next
                        ' The unlock loop runs again after rebinding, so the visible boxes are
                        ' left editable whatever state the rebind sets.
                        BindHandSetTariffCommissionData()
                        For i = 0 To 4
                            Dim txt As TextBox = grpTariff.Controls.Find("txtTariffCommissionEle" & i + 1, True)(0)

                            If txt.Visible = True Then
                                txt.ReadOnly = False
                            End If
                        Next
                    End If
                    ' Returning here skips the selling price, cashback and cost saves, so nothing
                    ' else is written until the commission values are entered again.
                    Return False
                End If
            End If

            ' The three remaining saves do not depend on each other. Each one shows its own error
            ' message, so a failure in one does not stop the next or change the True result.
            If chkPrice.Checked = True Then
                SaveHandSetTariffSellingPrice()
            End If

            If chkCashBack.Checked = True Then
                SaveHandSetTariffCashBackData()
            End If

            If chkCost.Checked = True Then
                SaveProductAverageCostPriceChanges()
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Writes the average cost into the first row of the cost table, so that row must already
    ''' exist. If it does not, Rows(0) throws and the error is shown. Text that is not numeric is
    ''' saved as 0: "12.50" gives 12.5 and "abc" gives 0. The function has no return value assigned.
    ''' </summary>
    Private Function SaveProductAverageCostPriceChanges()
        Try
            Dim sAvgcost As Decimal
            Dim dtAveragecost As DataTable = mdsProductAverageCost.Tables("tblProductCountryAverageCost")
            If IsNumeric(txtAvgCost.Text) Then
                sAvgcost = txtAvgCost.Text
            Else
                sAvgcost = 0
            End If

            dtAveragecost.Rows(0).Item("AverageCost") = sAvgcost
            dtAveragecost.Rows(0).Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            ' GetChanges picks out only the edited rows, so the service receives just this cost
            ' update and no unchanged data.
            Dim dSmallPriceChanges As DataSet = mdsProductAverageCost.GetChanges()

            oWS.ProductCountryAverageCostSave(dSmallPriceChanges, cSession.DealerCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' A cashback row that was added and never saved is edited in place. Otherwise the row for the
    ''' chosen effective date is fetched again, and then updated if found or added if not. A stored
    ''' cashback for a different date is therefore never overwritten. Text that is not numeric is
    ''' saved as 0.
    ''' </summary>
    Private Function SaveHandSetTariffCashBackData()
        Try
            ' Formatting to a day-month-year string and converting back to Date drops the time of
            ' day, so the effective date is stored as midnight of the picked day.
            dCashBackEffectiveDate = Format(dtpCashBack.Value, "dd/MMM/yyyy")
            Dim sCashBack As Decimal
            If IsNumeric(txtCashBack.Text) Then
                sCashBack = txtCashBack.Text
            Else
                sCashBack = 0
            End If
            Dim dtRow As DataRow
            dtRow = mdsHandSetTariffCashBack.Tables("tblHandsetTariffCashBackCountry").Rows(0)
            If dtRow.RowState = DataRowState.Added Then
                With dtRow
                    .Item("Price") = sCashBack
                    .Item("EffectiveDate") = Format(dtpCashBack.Value, "dd/MMM/yyyy")
                    .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                End With
            Else
                Dim sPrice As Decimal, dtEffectiveDate As Date
                sPrice = sCashBack
                dtEffectiveDate = Format(dtpCashBack.Value, "dd/MMM/yyyy")


                ' Replacing the dataset discards the rows loaded earlier and their change states.
                ' GetChanges then sees only the edit or insert made below.
                mdsHandSetTariffCashBack = New DataSet
                mdsHandSetTariffCashBack.Merge(oWS.HandSetTariffCashBackList(iHandsetID, iTariffID, dtEffectiveDate, 0, 1, cSession.DealerCode))

                If Not mdsHandSetTariffCashBack.Tables("tblHandsetTariffCashBackCountry").Rows.Count = 0 Then
                    Dim drPriceRow As DataRow
                    drPriceRow = mdsHandSetTariffCashBack.Tables("tblHandsetTariffCashBackCountry").Rows(0)
                    With drPriceRow
                        .Item("Price") = sCashBack
                        .Item("EffectiveDate") = Format(dtpCashBack.Value, "dd/MMM/yyyy")
                        .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    End With
                Else
                    Dim drNewPriceRow As DataRow
                    ' No row exists for this handset, tariff and date, so a complete new row is
                    ' built with the IDs and the session's country and employee. Adding it marks
                    ' it Added, and the service will insert it.
                    drNewPriceRow = mdsHandSetTariffCashBack.Tables("tblHandsetTariffCashBackCountry").NewRow
                    With drNewPriceRow
                        .Item("HandSetID") = iHandsetID
                        .Item("TariffID") = iTariffID
                        .Item("Price") = sCashBack
                        .Item("EffectiveDate") = Format(dtpCashBack.Value, "dd/MMM/yyyy")
                        .Item("CountryID") = cSession.LogedInCountryID
                        .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        .Item("PriceTypeID") = 1
                    End With
                    mdsHandSetTariffCashBack.Tables("tblHandsetTariffCashBackCountry").Rows.Add(drNewPriceRow)
                End If
            End If
            Dim dsChanges As DataSet = mdsHandSetTariffCashBack.GetChanges()

            ' GetChanges returns Nothing when no row was edited or added, and in that case the
            ' service call is skipped.
            If Not dsChanges Is Nothing Then
                oWS.HandSetTariffCashBackSave(dsChanges, cSession.DealerCode)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Uses the same added-row, refetch-then-update-or-insert steps as the cashback save, but for
    ''' the ex-VAT selling price, and always sets ChannelID to 1. A blank box is saved as 0. Text
    ''' that is not numeric makes CDec throw, the Catch shows the message, and nothing is saved.
    ''' </summary>
    Private Function SaveHandSetTariffSellingPrice()
        Try
            dSellingPriceEffectiveDate = Format(dtpPriceDate.Value, "dd/MMM/yyyy")
            Dim dtRow As DataRow
            dtRow = mdsHandSetTariffPrice.Tables("tblHandSetTariffPriceCountry").Rows(0)
            If dtRow.RowState = DataRowState.Added Then
                With dtRow

                    ' IIf evaluates both of its branches, but CDec is applied only to the branch
                    ' it returns, so a blank box converts from 0 and not from the text.
                    .Item("Price") = CDec(IIf(txtSellingPriceExVat.Text.Trim = "", 0, txtSellingPriceExVat.Text))
                    .Item("EffectiveDate") = Format(dtpPriceDate.Value, "dd/MMM/yyyy")
                    .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    .Item("ChannelID") = 1
                End With
            Else
                Dim sPrice As Decimal, dtEffectiveDate As Date
                sPrice = CDec(IIf(txtSellingPriceExVat.Text.Trim = "", 0, txtSellingPriceExVat.Text))
                dtEffectiveDate = Format(dtpPriceDate.Value, "dd/MMM/yyyy")


                mdsHandSetTariffPrice = New DataSet
                ' The refetch is filtered by handset, tariff and the formatted effective date. A
                ' matching row is updated in place, so saving twice for the same date changes the
                ' record already stored and does not add a second one.
                mdsHandSetTariffPrice.Merge(oWS.HandSetTariffPriceCountryList(iHandsetID, iTariffID, dtEffectiveDate, 0, 1, 1, cSession.DealerCode))

                If Not mdsHandSetTariffPrice.Tables("tblHandSetTariffPriceCountry").Rows.Count = 0 Then
                    Dim drPriceRow As DataRow
                    drPriceRow = mdsHandSetTariffPrice.Tables("tblHandSetTariffPriceCountry").Rows(0)
                    With drPriceRow
                        .Item("Price") = CDec(IIf(txtSellingPriceExVat.Text.Trim = "", 0, txtSellingPriceExVat.Text))
                        .Item("EffectiveDate") = Format(dtpPriceDate.Value, "dd/MMM/yyyy")
                        .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        .Item("ChannelID") = 1
                    End With
                Else
                    Dim drNewPriceRow As DataRow
                    drNewPriceRow = mdsHandSetTariffPrice.Tables("tblHandSetTariffPriceCountry").NewRow
                    With drNewPriceRow
                        .Item("HandSetID") = iHandsetID
                        .Item("TariffID") = iTariffID
                        .Item("CountryID") = cSession.LogedInCountryID
                        .Item("Price") = CDec(IIf(txtSellingPriceExVat.Text.Trim = "", 0, txtSellingPriceExVat.Text))
                        .Item("EffectiveDate") = Format(dtpPriceDate.Value, "dd/MMM/yyyy")
                        .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        .Item("ChannelID") = 1
                    End With
                    mdsHandSetTariffPrice.Tables("tblHandSetTariffPriceCountry").Rows.Add(drNewPriceRow)
                End If
            End If
            ' Only the single edited or added price row goes to HandSetTariffPriceSave, and the
            ' call is skipped when GetChanges finds no change.
            Dim dsChanges As DataSet = mdsHandSetTariffPrice.GetChanges()

            If Not dsChanges Is Nothing Then
                oWS.HandSetTariffPriceSave(dsChanges, cSession.DealerCode)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' The five history links open the same modal frmCommissionHistory. They pass the same
    ''' supplier, product, handset, tariff and option IDs, plus a "handset / tariff" caption, and
    ''' differ only in TypeID, which picks the history kind. The dialog is disposed once ShowDialog
    ''' returns.
    ''' </summary>
    Private Sub lnkHistorySellingPrice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkHistorySellingPrice.Click
        Try
            Dim ofrmHistory As New frmCommissionHistory

            With ofrmHistory
                .SalestarOwner = Me
                .SuppilerID = iSupplierID
                .CategoryID = iProductID
                .TypeID = TypeID.frmSellingPrice
                .sHandSetTariffName = sHandsetName & " / " & sTariffName
                .IsCombination = True
                .HandSetID = iHandsetID
                .TariffID = iTariffID
                .iSelectedOptionID = iSelectedOptionID
                .StartPosition = FormStartPosition.CenterScreen
                .ShowDialog()
                .Dispose()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Tariff commission history, set up the same way as the other history links.
    ''' </summary>
    Private Sub lnkHistoryTariff_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHistoryTariff.LinkClicked
        Try
            Dim ofrmHistory As New frmCommissionHistory

            With ofrmHistory
                .SalestarOwner = Me
                .SuppilerID = iSupplierID
                .CategoryID = iProductID
                .TypeID = TypeID.frmTariff
                .sHandSetTariffName = sHandsetName & " / " & sTariffName
                .IsCombination = True
                .HandSetID = iHandsetID
                .TariffID = iTariffID
                .iSelectedOptionID = iSelectedOptionID
                .StartPosition = FormStartPosition.CenterScreen
                .ShowDialog()
                .Dispose()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Handset history, using the same setup with TypeID.frmHandSet.
    ''' </summary>
    Private Sub lnkHistoryHandset_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHistoryHandset.LinkClicked
        Try
            Dim ofrmHistory As New frmCommissionHistory

            With ofrmHistory
                .SalestarOwner = Me
                .SuppilerID = iSupplierID
                .CategoryID = iProductID
                .TypeID = TypeID.frmHandSet
                .sHandSetTariffName = sHandsetName & " / " & sTariffName
                .IsCombination = True
                .HandSetID = iHandsetID
                .TariffID = iTariffID
                .iSelectedOptionID = iSelectedOptionID
                .StartPosition = FormStartPosition.CenterScreen
                .ShowDialog()
                .Dispose()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Cashback history. It uses the same IDs as the other links, so the dialog covers the same
    ''' handset and tariff pair.
    ''' </summary>
    Private Sub lnkHistoryCashBack_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHistoryCashBack.LinkClicked
        Try
            Dim ofrmHistory As New frmCommissionHistory

            With ofrmHistory
                .SalestarOwner = Me
                .SuppilerID = iSupplierID
                .CategoryID = iProductID
                .TypeID = TypeID.frmCashback
                .sHandSetTariffName = sHandsetName & " / " & sTariffName
                .IsCombination = True
                .HandSetID = iHandsetID
                .TariffID = iTariffID
                .iSelectedOptionID = iSelectedOptionID
                .StartPosition = FormStartPosition.CenterScreen
                .ShowDialog()
                .Dispose()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Supplier history. IsCombination is True here as well, so the handset and tariff IDs are
    ''' passed along with the supplier.
    ''' </summary>
    Private Sub lnkHistorySupplier_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHistorySupplier.LinkClicked
        Try
            Dim ofrmHistory As New frmCommissionHistory

            With ofrmHistory
                .SalestarOwner = Me
                .SuppilerID = iSupplierID
                .CategoryID = iProductID
                .TypeID = TypeID.frmSupplier
                .sHandSetTariffName = sHandsetName & " / " & sTariffName
                .IsCombination = True
                .HandSetID = iHandsetID
                .TariffID = iTariffID
                .iSelectedOptionID = iSelectedOptionID
                .StartPosition = FormStartPosition.CenterScreen
                .ShowDialog()
                .Dispose()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click

    End Sub

End Class
