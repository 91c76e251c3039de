' Manages part of a sale connection wizard form: showing the phone details tab, looking up the
' default supplier, syncing the handset tariff override checkbox, totalling the deal value and
' keeping proof selections. The form's controls and the cached connection data are read and
' written directly, with no state passed between methods. GetSelectedProofIDs and
' SetSelectedProofIDs share iSelectedProofIDs, so the selection captured by the first can later be
' reapplied to the grid by the second. Most methods rethrow any exception to their caller.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmSaleConectionWizardNEW
    Inherits callarel.frmBase

    ''' <summary>
    ''' A proof ID that GetSelectedProofIDs adds to the selection whenever it is positive, even if
    ''' its grid row is unchecked.
    ''' </summary>
    Dim iProofID As Integer
    ''' <summary>
    ''' Proof IDs written by GetSelectedProofIDs and read by SetSelectedProofIDs.
    ''' </summary>
    Dim iSelectedProofIDs() As Integer

    Friend WithEvents flpConDtls As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlPhoneNumber As System.Windows.Forms.Panel
    Friend WithEvents lblDealValue As System.Windows.Forms.Label

    Private Sub AddPhoneTabpage()
        ' Acts only when the tab is missing, so repeated calls neither insert a second copy nor
        ' reset which controls are shown.
        If Not tcFotter.TabPages.Contains(tpgConDetails) Then
            tcFotter.TabPages.Insert(0, tpgConDetails)
            ' Hides every control in the flow panel, then shows only pnlPhoneNumber and selects
            ' the newly inserted first tab.
            For Each c As Control In flpConDtls.Controls
                c.Visible = False
            Next
            pnlPhoneNumber.Visible = True
            tcFotter.SelectedIndex = 0
        End If
    End Sub

    Private Function GetDefaultSupplierID() As Integer
        Try
            Dim iSupplierID As Integer = 0
            ' Takes rows of product type 1 for the current connection definition from the session
            ' cache; only the first match is used.
            Dim rows() As DataRow = cSession.dsCache.Tables("tblConnectionDefinitionComponent").Select("ConnectionDefinitionID =" & iConnectionDefinitionID & " AND ProductTypeID = 1")
            If rows.Length > 0 Then
                ' Returns 0 both when no row matches and when the first row's SupplierID is null.
                iSupplierID = IIf(IsDBNull(rows(0)("SupplierID")), 0, rows(0)("SupplierID"))
            End If
            Return iSupplierID
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function IsHandSetTariffOverridenConnection() As Boolean
        Dim isChecked As Boolean = False
        Try

            If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then

                ' Finds rows of product type 2 whose OverrideHandSetTariffRestriction flag is set.
                Dim disableProceedButton As Object = From row In dtConnection
                Where row.Field(Of Integer)("ProductTypeID") = 2 AndAlso row.Field(Of Boolean)("OverrideHandSetTariffRestriction") = True
                Select row

                isChecked = (Enumerable.Count(disableProceedButton) > 0)
                ' The checkbox is updated only when dtConnection has rows; otherwise it keeps its
                ' current state.
                chkOverrideHTRestrictions.Checked = isChecked
            End If


        Catch ex As Exception
            ' Any failure, such as a null field that Field(Of Integer) or Field(Of Boolean) cannot
            ' convert, returns False and leaves the checkbox unchanged.
            isChecked = False
        End Try
        Return isChecked
    End Function


    Private Sub CalculateDealValue()

        Try
            Dim decDealValue As Decimal = 0
            ' A temporary frmRetailNew is created only to read NewSale and MarkAsVatExempt, and is
            ' disposed once the flag is known.
            Dim ofrmRetailNew As New frmRetailNew
            ofrmRetailNew.CalritroOwner = Me
            Dim bNewSale As Boolean = ofrmRetailNew.NewSale
            Dim blnVatExempt As Boolean = False

            ' An existing order that is not a new sale takes the flag from the retail form;
            ' otherwise the customer row decides, with null meaning not exempt.
            If iSaleOrderID > 0 AndAlso bNewSale = False Then
                blnVatExempt = ofrmRetailNew.MarkAsVatExempt
            Else
                blnVatExempt = CBool(IIf(IsDBNull(drSaleCustomer("bMarkAsVatExempt")), 0, drSaleCustomer("bMarkAsVatExempt"))) 'MarkAsVatExempt
            End If
            ofrmRetailNew.Dispose()

            ' Exempt deals add net prices only; every selected product contributes: tariff, phone,
            ' SIM, insurance, each checked tariff option and each checked service.
            If blnVatExempt Then
                If Not cmbTariffSearch.Tag Is Nothing Then
                    Dim oProduct As Product = CType(cmbTariffSearch.Tag, Product)
                    decDealValue = decDealValue + oProduct.pPrice
                End If
                If Not cmbPhoneSearch.Tag Is Nothing Then
                    Dim oProduct As Product = CType(cmbPhoneSearch.Tag, Product)
                    decDealValue = decDealValue + oProduct.pPrice
                End If
                If Not txtSelectedSIM.Tag Is Nothing Then
                    Dim oProduct As Product = CType(txtSelectedSIM.Tag, Product)
                    decDealValue = decDealValue + oProduct.pPrice
                End If

                If Not cmbInsurance.SelectedItem Is Nothing Then
                    Dim oProduct As Product = CType(CType(cmbInsurance.SelectedItem, cListItems).ItemData, Product)
                    decDealValue = decDealValue + oProduct.pPrice
                End If
                For Each tariffOptions As Object In chkTariffOptions.SelectedItems
                    Dim oProduct As Product = CType(CType(tariffOptions, cListItems).ItemData, Product)
                    decDealValue = decDealValue + oProduct.pPrice
                Next
                For Each chkService As Object In chkServices.SelectedItems
                    Dim oProduct As Product = CType(CType(chkService, cListItems).ItemData, Product)
                    decDealValue = decDealValue + oProduct.pPrice
                Next
            Else
                ' Non-exempt deals add the gross price, price plus price times tax rate over 100;
                ' a price of 100 at rate 20 adds 120.
                If Not cmbTariffSearch.Tag Is Nothing Then
                    Dim oProduct As Product = CType(cmbTariffSearch.Tag, Product)
                    decDealValue = decDealValue + (oProduct.pPrice + ((oProduct.pPrice * oProduct.pTaxRate) / 100))
                End If
                If Not cmbPhoneSearch.Tag Is Nothing Then
                    Dim oProduct As Product = CType(cmbPhoneSearch.Tag, Product)
                    decDealValue = decDealValue + (oProduct.pPrice + ((oProduct.pPrice * oProduct.pTaxRate) / 100))
                End If
                If Not txtSelectedSIM.Tag Is Nothing Then
                    Dim oProduct As Product = CType(txtSelectedSIM.Tag, Product)
                    decDealValue = decDealValue + (oProduct.pPrice + ((oProduct.pPrice * oProduct.pTaxRate) / 100))
                End If
                If Not cmbInsurance.SelectedItem Is Nothing Then
                    Dim oProduct As Product = CType(CType(cmbInsurance.SelectedItem, cListItems).ItemData, Product)
                    decDealValue = decDealValue + (oProduct.pPrice + ((oProduct.pPrice * oProduct.pTaxRate) / 100))
                End If
                For Each tariffOptions As Object In chkTariffOptions.SelectedItems
                    Dim oProduct As Product = CType(CType(tariffOptions, cListItems).ItemData, Product)
                    decDealValue = decDealValue + (oProduct.pPrice + ((oProduct.pPrice * oProduct.pTaxRate) / 100))
                Next
                For Each chkService As Object In chkServices.SelectedItems
                    Dim oProduct As Product = CType(CType(chkService, cListItems).ItemData, Product)
                    decDealValue = decDealValue + (oProduct.pPrice + ((oProduct.pPrice * oProduct.pTaxRate) / 100))
                Next
            End If
            ' The total is always shown with two decimals, so 120 appears as 120.00 and 0.5 as
            ' 0.50, after sDealValue and the currency symbol.
            lblDealValue.Text = sDealValue & cSession.CurrencySymbol & decDealValue.ToString("#0.00")
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub GetSelectedProofIDs()
        Try
            If dgvProof.DataSource IsNot Nothing Then

                ' The current filter is saved so it can be restored after all rows have been read.
                Dim strRowFilter As String = CType(dgvProof.DataSource, DataView).RowFilter
                ' Clearing the DataView filter makes dgvProof.Rows include rows that the filter
                ' had hidden.
                CType(dgvProof.DataSource, DataView).RowFilter = ""

                ' The array is pre-sized from the table's count of selected rows; a count of 0
                ' gives ReDim with -1, which makes an empty array.
                Dim iSelectedCount As Integer = CType(dgvProof.DataSource, DataView).Table.Select("ISNULL(Select,0)=1").Length

                ReDim iSelectedProofIDs(iSelectedCount - 1)
                Dim i As Integer = 0

                For Each drProof As DataGridViewRow In dgvProof.Rows

                    If If(Common.IsNullOrEmpty(drProof.Cells("Select").Value), False, Boolean.Parse(drProof.Cells("Select").Value.ToString)) = True Then

                        ' Grows the array when the grid shows more checked rows than the table
                        ' count predicted.
                        If i > iSelectedProofIDs.Length - 1 Then
                            ReDim Preserve iSelectedProofIDs(i)
                        End If
                        iSelectedProofIDs.SetValue(drProof.Cells("ProofID").Value, i)
                        i = i + 1
                    End If
                Next
                CType(dgvProof.DataSource, DataView).RowFilter = strRowFilter
                ' Shrinks the array to the checked rows actually found; with a count of 3 but 2
                ' checked rows, the length becomes 2.
                If i < iSelectedProofIDs.Length Then
                    ReDim Preserve iSelectedProofIDs(i - 1)
                End If
                ' With iProofID 7 absent from two collected IDs, the array grows to three entries
                ' with 7 last.
                If iProofID > 0 AndAlso iSelectedProofIDs.Contains(iProofID) = False Then
                    ReDim Preserve iSelectedProofIDs(i)
                    iSelectedProofIDs.SetValue(iProofID, i)
                End If

            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub SetSelectedProofIDs()
        Try

            ' A Nothing or empty selection leaves the grid's checkboxes as they are.
            If iSelectedProofIDs IsNot Nothing AndAlso iSelectedProofIDs.Length > 0 Then

                Dim strRowFilter As String = CType(dgvProof.DataSource, DataView).RowFilter
                CType(dgvProof.DataSource, DataView).RowFilter = ""
                ' Every row is unchecked first, so only the saved IDs end up checked.
                For Each row As DataGridViewRow In dgvProof.Rows
                    row.Cells("Select").Value = False
                Next
                For Each iID As Integer In iSelectedProofIDs
                    For Each row As DataGridViewRow In dgvProof.Rows
                        ' Only the first row with a matching ProofID is checked, and saved IDs
                        ' with no matching row are ignored.
                        If iID = IIf(Common.IsNullOrEmpty(row.Cells("ProofID")), 0, row.Cells("ProofID").Value) Then
                            row.Cells("Select").Value = True
                            Exit For
                        End If
                    Next
                Next

                ' The saved filter is reapplied once all rows have been updated.
                CType(dgvProof.DataSource, DataView).RowFilter = strRowFilter
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub EnableDisableHandsetTariffRestriction()
        Try

            Dim enable As Boolean = True
            ' The override checkbox is disabled only when both a tariff and a phone are chosen
            ' with positive product IDs; in every other case it is enabled.
            If Not (cmbTariffSearch.Tag Is Nothing OrElse CType(cmbTariffSearch.Tag, Product).pProductID <= 0) AndAlso Not (cmbPhoneSearch.Tag Is Nothing OrElse CType(cmbPhoneSearch.Tag, Product).pProductID <= 0) Then
                enable = False
            End If
            chkOverrideHTRestrictions.Enabled = enable

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
