' Event handlers for a form that shows either a deals panel (tab 0) or a handset–tariff matrix
' grid (any other tab) for the network picked in lstNetwork. Changing the network, a filter or the
' VAT option rebuilds a view through CreateDeals or HandsetTariffMatrixList, then disables btnOK
' and clears mCustomPanel so no earlier selection survives. A grid click copies IDs, commissions,
' cashback and handset price into form-level fields and enables btnOK only on a usable cell;
' double-click then acts as OK. The Tag of fcpDeal and dgv records the network ID each view was
' last built for, so switching tabs rebuilds only a stale view, and the chosen tab index is saved
' and restored on load.
Option Compare Text

Imports Calritro.View.JustUI

Partial Public Class frmDealsandMatrix

    Inherits frmBase


    Private Sub frmDealsandMatrix_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' The checkbox caption is the translated phrase followed by the form's VAT label text.
            chkIncludingVAT.Text = Calritro.View.Common.mCommon.TranslateText("Display price including", "") & " " & sVATText
            ' Inisettings runs before the tab is restored; setting a different SelectedIndex
            ' raises tcDealsandMatrix_SelectedIndexChanged, which saves the index again and may
            ' build a view.
            Inisettings()
            ' An empty stored value means no tab was saved yet; a non-numeric value makes CInt
            ' throw, which ends in the message box below.
            If Not GetSetting("SelraroSearchDetails", "frmDealsandMatrix", "Defualt Tab ID", "").Trim.Equals("") Then
                tcDealsandMatrix.SelectedIndex = CInt(GetSetting("SelraroSearchDetails", "frmDealsandMatrix", "Defualt Tab ID", ""))
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub lstNetwork_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstNetwork.SelectedIndexChanged
        Try
            ' Only the active view is rebuilt; the other one is refreshed later when its tab is
            ' selected and its Tag no longer matches.
            If tcDealsandMatrix.SelectedIndex = 0 Then
                CreateDeals()
                If Not IsNothing(lstNetwork.SelectedItem) Then
                    ' This network ID is compared against in tcDealsandMatrix_SelectedIndexChanged
                    ' to skip a needless rebuild.
                    fcpDeal.Tag = DirectCast(lstNetwork.SelectedItem, cListItems).ID
                End If
            Else
                HandsetTariffMatrixList()
                If Not IsNothing(lstNetwork.SelectedItem) Then
                    dgv.Tag = DirectCast(lstNetwork.SelectedItem, cListItems).ID
                End If
            End If
            DisplayLogo()
            ' Any rebuilt view drops the old cell choice; only dgv_CellClick turns btnOK back on.
            btnOK.Enabled = False
            mCustomPanel = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub cboBusinessType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBusinessType.SelectedIndexChanged
        ' These filters rebuild the matrix only once a network is selected, whichever tab is
        ' active.
        If lstNetwork.SelectedIndex <> -1 Then
            HandsetTariffMatrixList()
        End If
        btnOK.Enabled = False
        mCustomPanel = Nothing
    End Sub

    Private Sub cboManufacture_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboManufacture.SelectedIndexChanged
        If lstNetwork.SelectedIndex <> -1 Then
            HandsetTariffMatrixList()
        End If
        btnOK.Enabled = False
        mCustomPanel = Nothing
    End Sub

    Private Sub chkIncludingVAT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludingVAT.CheckedChanged
        If chkIncludingVAT.Checked Then

            ' The True or False argument picks whether dtMatrix prices are shown with or without
            ' VAT.
            CalculateVAT(dtMatrix, True)

        Else

            CalculateVAT(dtMatrix, False)

        End If


        btnOK.Enabled = False
        mCustomPanel = Nothing
    End Sub

    Private Sub cboConnectionType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboConnectionType.SelectedIndexChanged
        ' Unlike the business type and manufacturer filters, this rebuilds without checking for a
        ' selected network.
        HandsetTariffMatrixList()
        btnOK.Enabled = False
        mCustomPanel = Nothing
    End Sub

    Private Sub chkHideUnavailableHandset_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHideUnavailableHandset.CheckedChanged
        HandsetTariffMatrixList()

        btnOK.Enabled = False
        mCustomPanel = Nothing
    End Sub

    Private Sub tcDealsandMatrix_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tcDealsandMatrix.SelectedIndexChanged
        Try
            ' Read back in frmDealsandMatrix_Load to reopen the same tab next time.
            SaveSetting("SelraroSearchDetails", "frmDealsandMatrix", "Defualt Tab ID", tcDealsandMatrix.SelectedIndex)

            If tcDealsandMatrix.SelectedIndex = 0 Then
                pnlChannel.Visible = True
                pnlTypes.Visible = False
                ' Rebuild the deals only when they were built for a different network than the one
                ' now selected.
                If Not IsNothing(lstNetwork.SelectedItem) AndAlso fcpDeal.Tag <> DirectCast(lstNetwork.SelectedItem, cListItems).ID Then
                    CreateDeals()
                    fcpDeal.Tag = DirectCast(lstNetwork.SelectedItem, cListItems).ID
                End If
            Else
                pnlChannel.Visible = False
                pnlTypes.Visible = True
                ' btnOK is shown when the matrix tab opens; the deals branch leaves its visibility
                ' as it was.
                btnOK.Visible = True
                If Not IsNothing(lstNetwork.SelectedItem) AndAlso dgv.Tag <> DirectCast(lstNetwork.SelectedItem, cListItems).ID Then


                    HandsetTariffMatrixList()
                    dgv.Tag = DirectCast(lstNetwork.SelectedItem, cListItems).ID

                End If
            End If
            btnOK.Enabled = False
            mCustomPanel = Nothing

        Catch ex As Exception

        End Try
    End Sub

    Private Sub tcDealsandMatrix_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tcDealsandMatrix.KeyPress

        ' Repeats the panel switch and the saved tab index, but never rebuilds either view.
        If tcDealsandMatrix.SelectedIndex = 0 Then
            pnlChannel.Visible = True
            pnlTypes.Visible = False
        Else
            pnlChannel.Visible = False
            pnlTypes.Visible = True
        End If

        SaveSetting("SelraroSearchDetails", "frmDealsandMatrix", "Defualt Tab ID", tcDealsandMatrix.SelectedIndex)

        btnOK.Enabled = False
        mCustomPanel = Nothing

    End Sub

    Private Sub dgv_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellClick

        Try
            ' Clicks on the column header row are ignored.
            If e.RowIndex = -1 Then Exit Sub

            If bAllowRunningTotalMatrix Then
                If e.RowIndex = -1 And e.ColumnIndex < 2 Then Exit Sub
            Else
                If e.RowIndex = -1 And e.ColumnIndex < 5 Then Exit Sub
            End If

            Dim currencyManager1 As CurrencyManager
            ' The CurrencyManager for dtMatrix.DefaultView yields the row at the current binding
            ' position; only the branch without running totals reads it.
            currencyManager1 = CType(Me.BindingContext(Me.dtMatrix.DefaultView), CurrencyManager)

            Dim drowvw As DataRowView = currencyManager1.Current


            ' In running-total mode the first two grid columns are not tariffs, and a row with
            ' HandsetID -1 in dtMatrix holds each column's tariff ID. Example: a click in column 4
            ' on handset 12 reads that row's column 4, say 305, then looks up HandsetID '12' and
            ' TariffID '305'.
            If bAllowRunningTotalMatrix Then
                Dim iRowHandsetID As Integer = CInt(Me.dgv.CurrentRow.Cells("HandsetID").Value)
                If Me.dgv.CurrentCell.ColumnIndex < 2 Then Exit Sub

                Dim iColumnTariffID As Integer = CInt(dtMatrix.Select("HandsetID = -1")(0)(Me.dgv.CurrentCell.ColumnIndex))

                ' With no matching running row, the fields keep their previous values and btnOK
                ' stays as the last handler left it.
                If dtTariffHandsetMatrixRunningTable.Select("HandsetID = '" & iRowHandsetID.ToString & "' and TariffID = '" & iColumnTariffID.ToString & "'").Length > 0 Then

                    dTariffCommission = dtTariffHandsetMatrixRunningTable.Select("HandsetID = '" & iRowHandsetID.ToString & "' and TariffID = '" & iColumnTariffID.ToString & "'")(0)("TariffCommission")
                    dTariffCashBack = dtTariffHandsetMatrixRunningTable.Select("HandsetID = '" & iRowHandsetID.ToString & "' and TariffID = '" & iColumnTariffID.ToString & "'")(0)("TariffCashBack")
                    dHandsetCommission = dtTariffHandsetMatrixRunningTable.Select("HandsetID = '" & iRowHandsetID.ToString & "' and TariffID = '" & iColumnTariffID.ToString & "'")(0)("HandsetCommission")
                    iHandsetID = iRowHandsetID
                    iTariffID = iColumnTariffID

                    dHandsetPrice = dtTariffHandsetMatrixRunningTable.Select("HandsetID = '" & iRowHandsetID.ToString & "' and TariffID = '" & iColumnTariffID.ToString & "'")(0)("HandsetPrice")

                    ' Only columns past index 2 holding a real value count; the markers "n/a",
                    ' "restrict", "n/a & restrict" and an empty cell keep OK disabled.
                    If (e.ColumnIndex > 2 And e.RowIndex <> -1 And Me.dgv(e.ColumnIndex, e.RowIndex).Value <> "n/a" And Me.dgv(e.ColumnIndex, e.RowIndex).Value <> "restrict" And Me.dgv(e.ColumnIndex, e.RowIndex).Value <> "n/a & restrict" And Me.dgv(e.ColumnIndex, e.RowIndex).Value <> "") Then
                        btnOK.Enabled = True
                    Else
                        btnOK.Enabled = False
                        mCustomPanel = Nothing
                    End If
                End If
            Else

                ' The header text names the dtMatrix column, whose ExtendedProperties carry the
                ' tariff's ProductID and values keyed per handset, such as "Commission:42" for
                ' handset ProductID 42.
                Dim TariffProductName As String = dgv.Columns(e.ColumnIndex).HeaderText
                Dim TariffDataColumn As DataColumn = dtMatrix.Columns(TariffProductName)
                iSelectedProductIDs = New Integer() {CInt(TariffDataColumn.ExtendedProperties("ProductID"))}
                iTariffID = CInt(TariffDataColumn.ExtendedProperties("ProductID"))

                ' Fallback order: handset-specific commission, then CountryCommission, then
                ' CategoryCommission, then 0. Example: no "Commission:42", CountryCommission
                ' DBNull and CategoryCommission 3.5 give 3.5. IIf evaluates every argument before
                ' choosing.
                dTariffCommission = IIf(TariffDataColumn.ExtendedProperties("Commission:" & drowvw("ProductID")) Is Nothing, IIf(IsDBNull(TariffDataColumn.ExtendedProperties("CountryCommission")), (IIf(IsDBNull(TariffDataColumn.ExtendedProperties("CategoryCommission")), 0, TariffDataColumn.ExtendedProperties("CategoryCommission"))), TariffDataColumn.ExtendedProperties("CountryCommission")), TariffDataColumn.ExtendedProperties("Commission:" & drowvw("ProductID")))

                ' Handset-specific cashback wins; otherwise the column's general CashBack, with
                ' DBNull treated as 0.
                dTariffCashBack = IIf(TariffDataColumn.ExtendedProperties("CashBack:" & drowvw("ProductID")) Is Nothing, (IIf(IsDBNull(TariffDataColumn.ExtendedProperties("CashBack")), 0, TariffDataColumn.ExtendedProperties("CashBack"))), TariffDataColumn.ExtendedProperties("CashBack:" & drowvw("ProductID")))

                iHandsetID = drowvw("ProductID")
                ' Handset commission comes from the bound row itself: CountryCommission, else
                ' CategoryCommission, else 0.
                dHandsetCommission = IIf(IsDBNull(drowvw("CountryCommission")), (IIf(IsDBNull(drowvw("CategoryCommission")), 0, drowvw("CategoryCommission"))), drowvw("CountryCommission"))


                ' A handset with no per-handset price entry on this tariff column gets a price of
                ' 0.
                dHandsetPrice = IIf(TariffDataColumn.ExtendedProperties("Price:" & drowvw("ProductID")) Is Nothing, 0, TariffDataColumn.ExtendedProperties("Price:" & drowvw("ProductID")))


                ' Here tariffs start after column index 5, and an empty cell is not excluded from
                ' enabling OK.
                If (e.ColumnIndex > 5 And e.RowIndex <> -1 And Me.dgv(e.ColumnIndex, e.RowIndex).Value <> "n/a" And Me.dgv(e.ColumnIndex, e.RowIndex).Value <> "restrict" And Me.dgv(e.ColumnIndex, e.RowIndex).Value <> "n/a & restrict") Then
                    btnOK.Enabled = True
                Else
                    btnOK.Enabled = False
                    mCustomPanel = Nothing
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub dgv_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellDoubleClick

        If e.RowIndex = -1 Then Exit Sub

        ' CellClick runs before this event, so OK fires only when that click judged the cell
        ' selectable.
        If Me.btnOK.Enabled Then btnOK_Click(Me.btnOK, New System.EventArgs())

    End Sub

    Private Sub dgv_CellMouseEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellMouseEnter

        Try
            Dim sTitle As String
            ' Uses the same column and marker test as the click handler without running totals;
            ' errors are swallowed so hovering never raises a message box.
            If (e.ColumnIndex > 5 And e.RowIndex <> -1 And Me.dgv(e.ColumnIndex, e.RowIndex).Value <> "n/a" And Me.dgv(e.ColumnIndex, e.RowIndex).Value <> "restrict" And Me.dgv(e.ColumnIndex, e.RowIndex).Value <> "n/a & restrict") Then

                ToolTip1.SetToolTip(Me.dgv, GetCellToolTip(e.ColumnIndex, e.RowIndex, sTitle))
                ToolTip1.ToolTipTitle = sTitle
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub dgv_CellMouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellMouseLeave
        ' Clearing the text stops a tooltip from lingering after the pointer leaves a cell.
        ToolTip1.SetToolTip(Me.dgv, "")
    End Sub


End Class
