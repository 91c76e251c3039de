' Handles the product setup form's bin/bulk grid, shows or enables product-type-dependent fields,
' and opens the selling price book history. The grid keeps bin and bulk choices apart per row and
' loads each container list for the row's SiteID on click. ViewTariffControls and ViewPeriodValid
' both look up the selected product class row, from the session cache when it holds
' tblProductClass and otherwise from the web service. They then switch controls on its
' ProductTypeID.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmProductSetup
    Inherits frmBase

#Region "Variables"
    Enum Mode As Short
        Display = 1
        NewCopy = 2
        NewBlank = 3
    End Enum

    Private Enum TabPage As Short
        General = 0
        Advanced = 1
        Supplier = 2
    End Enum

    ''' <summary>
    ''' Passed to FillContainer to choose whether a bin or a bulk container list is loaded.
    ''' </summary>
    Private Enum ContainerType As Integer
        Bin = 1
        bulk = 2
    End Enum

#End Region

#Region "dgvBinBulk Grid"


    ''' <summary>
    ''' Clicking column 3 or 5 reloads that combo cell's list for the row's SiteID, so the choices
    ''' match the row's site. Column 1 exits at once. Any error, such as a cell that is not a combo
    ''' box or a header click with row index -1, is dropped by the empty Catch.
    ''' </summary>
    Private Sub dgvBinBulk_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvBinBulk.CellMouseClick
        Try
            If (e.ColumnIndex = 1) Then Exit Sub

            Dim tmpCell As DataGridViewComboBoxCell = dgvBinBulk.Item(e.ColumnIndex, e.RowIndex)

            If (e.ColumnIndex = 3) Then

                tmpCell.DataSource = FillContainer(dgvBinBulk.Item("SiteID", e.RowIndex).Value, ContainerType.Bin)

            ElseIf (e.ColumnIndex = 5) Then

                tmpCell.DataSource = FillContainer(dgvBinBulk.Item("SiteID", e.RowIndex).Value, ContainerType.bulk)

            End If


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Column 2 is paired with 3 and column 4 with 5. A bin value in 3 sets flag 2 and clears both
    ''' bulk cells, and a bulk value in 5 does the reverse. Choosing bin 7 gives column 2 = 1 and
    ''' columns 4 and 5 = 0. The write to 5 raises this handler again, and its Else branch sets
    ''' column 4 to 0 once more before the calls stop.
    ''' </summary>
    Private Sub dgvBinBulk_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvBinBulk.CellValueChanged

        ' A flag cleared to DBNull resets its paired selection to 0.
        If (e.ColumnIndex = 2) Then
            If (IsDBNull(dgvBinBulk.Item(2, e.RowIndex).Value)) Then
                dgvBinBulk.Item(3, e.RowIndex).Value = 0
            End If
        End If

        If (e.ColumnIndex = 4) Then
            If (IsDBNull(dgvBinBulk.Item(4, e.RowIndex).Value)) Then
                dgvBinBulk.Item(5, e.RowIndex).Value = 0
            End If
        End If

        If (e.ColumnIndex = 3) Then
            If (Not IsDBNull(dgvBinBulk.Item(3, e.RowIndex).Value) AndAlso Not dgvBinBulk.Item(3, e.RowIndex).Value = 0) Then
                dgvBinBulk.Item(2, e.RowIndex).Value = 1
                dgvBinBulk.Item(4, e.RowIndex).Value = 0
                dgvBinBulk.Item(5, e.RowIndex).Value = 0
            Else
                dgvBinBulk.Item(2, e.RowIndex).Value = 0
            End If
        End If

        If (e.ColumnIndex = 5) Then
            If (Not IsDBNull(dgvBinBulk.Item(5, e.RowIndex).Value) AndAlso Not dgvBinBulk.Item(5, e.RowIndex).Value = 0) Then
                dgvBinBulk.Item(4, e.RowIndex).Value = 1
                dgvBinBulk.Item(2, e.RowIndex).Value = 0
                dgvBinBulk.Item(3, e.RowIndex).Value = 0
            Else
                dgvBinBulk.Item(4, e.RowIndex).Value = 0
            End If
        End If

    End Sub

#End Region

#Region "Show Tariff Controls If tariff"


    Private Sub ViewTariffControls()
        Try
            Dim tmpRow As DataRow
            Dim dtProductClass As New DataTable
            Dim dsProductClass As New DataSet

            If cSession.dsCache.Tables("tblProductClass") Is Nothing Then
                dsProductClass = oWS.ProductClassList(0, False, 0, cSession.DealerCode)
            Else
                dsProductClass = New DataSet()
                dsProductClass.Merge(cSession.dsCache.Tables("tblProductClass"))
            End If
            ' Rows.Find searches on the table's primary key. If no row matches, tmpRow is Nothing,
            ' and the next line throws into the message box below.
            tmpRow = dsProductClass.Tables(0).Rows.Find(cmbProductClass.SelectedValue)

            ' Types 2 and 3 enable the tariff controls and reset their selections each time, then
            ' run CheckManufacturer. Other types only disable them and leave their values as they
            ' are.
            If ((tmpRow("ProductTypeID") = 2) Or (tmpRow("ProductTypeID") = 3)) Then
                chkSharerTariff.Enabled = True
                cmbTariffProfitability.Enabled = True
                cmbBonusBand.Enabled = True

                cmbBonusBand.SelectedIndex = -1
                cmbTariffProfitability.SelectedIndex = -1
                chkSharerTariff.Checked = False
                CheckManufacturer()
                chkExcludeFromKeyIndicator.Enabled = True

            Else

                chkSharerTariff.Enabled = False
                cmbTariffProfitability.Enabled = False
                cmbBonusBand.Enabled = False
                chkExcludeFromKeyIndicator.Enabled = False

            End If
            ' Set after either branch, so it follows every class change. A DBNull bIntangible
            ' counts as False.
            mIsIntangible = IIf(IsDBNull(tmpRow("bIntangible")), False, tmpRow("bIntangible"))
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "period validation for sundry product "
    Private Sub txtPeriodValid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPeriodValid.KeyPress
        Try
            ' Only digits and Backspace pass. Any other key has its character cleared, so the text
            ' box does not take it.
            If Not InStr("1234567890" & Chr(Keys.Back), e.KeyChar) > 0 Then
                e.KeyChar = ""
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ViewPeriodValid()
        Try
            Dim tmpRow As DataRow
            Dim dtProductClass As New DataTable
            Dim dsProductClass As New DataSet

            If cSession.dsCache.Tables("tblProductClass") Is Nothing Then
                dsProductClass = oWS.ProductClassList(0, False, 0, cSession.DealerCode)
            Else
                dsProductClass = New DataSet()
                dsProductClass.Merge(cSession.dsCache.Tables("tblProductClass"))
            End If

            tmpRow = dsProductClass.Tables(0).Rows.Find(cmbProductClass.SelectedValue)

            ' Only ProductTypeID 20 shows the period-valid label and box.
            If (tmpRow("ProductTypeID") = 20) Then
                lblPeriodValid.Visible = True
                txtPeriodValid.Visible = True
            Else
                lblPeriodValid.Visible = False
                txtPeriodValid.Visible = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

#Region "Selling Price Book"

    Private Sub lnkDealerSellingPriceBook_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDealerSellingPriceBook.LinkClicked
        Try
            ' Parses as (iProductID > 0) = False, so the handler leaves when the product ID is
            ' zero or negative.
            If iProductID > 0 = False Then Exit Sub
            Me.Cursor = cSession.BusyMousePointer
            Dim frm As New Calritro.View.Commission.frmSellingPriceBookProductHistory
            ' Set through the frmBase cast so the history form knows this form as its owner.
            CType(frm, Calritro.View.Common.frmBase).CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ProductID = iProductID
            frm.Product = txtProductName.Text.Trim
            ' The cursor is restored before ShowDialog, because the modal call blocks until the
            ' dialog closes. The form is disposed after it returns.
            Me.Cursor = cSession.NormalMousePointer
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "capture the objIdPoundTypeSearch"
    ''' <summary>
    ''' Keeps the given search form in productSearchObjId, replacing any earlier reference.
    ''' </summary>
    Public Sub caputerObjId(ByVal objId As frmProductSearchNew)
        productSearchObjId = objId
    End Sub


#End Region

End Class
