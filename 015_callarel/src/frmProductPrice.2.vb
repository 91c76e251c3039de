' Product price grid: edits in dgvResults are sent, by column name, to save routines for prices,
' costs, supplier codes, cashback, kit fund and commissions. Some of these edits also mark the
' product for price-rule checks. Paste from the context menu or Ctrl+V goes through PasteRows, but
' is refused when the current column is the grid's sorted column. The write-only properties put
' caller values into form fields that other code reads. Option Compare Text makes the string tests
' here case-insensitive, including the column-name matches.
Option Compare Text

Partial Public Class frmProductPrice
    Inherits frmBase


#Region "Indirect methods"
#Region "Private Methods"

    ''' <summary>
    ''' The value is only stored in iProductID; nothing reloads when it is set, so set it before the
    ''' code that reads the field runs.
    ''' </summary>
    Public WriteOnly Property ProductID() As Integer
        Set(ByVal Value As Integer)
            iProductID = Value
        End Set
    End Property

    Public WriteOnly Property ProductDepartmentID() As Integer
        Set(ByVal Value As Integer)
            iProductDepartmentID = Value
        End Set
    End Property
    Public WriteOnly Property ProductCategoryID() As Integer
        Set(ByVal Value As Integer)
            iProductCategoryID = Value
        End Set
    End Property
    Public WriteOnly Property ProductName() As String
        Set(ByVal Value As String)
            strProductName = Value
        End Set
    End Property
    Public WriteOnly Property ProductSupplierID() As Integer
        Set(ByVal Value As Integer)
            iProductSupplierID = Value
        End Set
    End Property
    ''' <summary>
    ''' The value passed is ignored: any assignment clears the grid and search text and reloads
    ''' commission data. The date picker value is saved before setUpControls(True) and put back
    ''' after it, so the reload uses the same date even if that call changes the picker.
    ''' LoadCommission runs between setUpControls(True) and setUpControls(False).
    ''' </summary>
    Public WriteOnly Property CommissionChange() As Boolean
        Set(ByVal Value As Boolean)
            ClearGrid(dgvResults)
            txtProductSerch.Text = ""
            Dim datTemp As DateTime = dtpDate.Value
            setUpControls(True)
            dtpDate.Value = datTemp
            LoadCommission()
            setUpControls(False)
        End Set
    End Property

    ''' <summary>
    ''' Uses the same rule as Ctrl+V in dgvResults_KeyDown: pasting is allowed unless the current
    ''' cell's column is the one the grid is sorted by.
    ''' </summary>
    Private Sub CMpaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMpaste.Click
        Dim sortcolumn As DataGridViewColumn = dgvResults.SortedColumn
        If sortcolumn Is Nothing = False Then
            If sortcolumn.Name = dgvResults.Columns(dgvResults.CurrentCell.ColumnIndex).Name Then
                MessageBox.Show("Unable to paste on sorted column", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
        End If

        PasteRows()

    End Sub
#End Region

#Region "Grid Events"
    ''' <summary>
    ''' Runs for every committed cell edit and picks one save path from the column's name.
    ''' </summary>
    Private Sub dgvResults_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellValueChanged

        Try
            ' A negative row index is a header change, so it is skipped.
            If e.RowIndex >= 0 Then

                Dim datEffectiveDate As Date
                ' Index 0 of cmbViewPrice uses today. Any other index uses the picker. Format
                ' followed by the implicit conversion back to Date drops the time of day.
                If cmbViewPrice.SelectedIndex = 0 Then
                    datEffectiveDate = Format(Date.Today, "dd/MMM/yyyy")
                Else
                    datEffectiveDate = Format(dtpDate.Value, "dd/MMM/yyyy")
                End If

                If Me.dgvResults.Rows.Count = 0 Then Return

                'Get based on row numbers 
                Dim thisCurrencyManager As CurrencyManager = CType(Me.BindingContext(dvPriceProduct), CurrencyManager)
                Dim dr As DataRow = CType(thisCurrencyManager.List(e.RowIndex), DataRowView).Row
                Dim iProductId As Integer = Integer.Parse(CType(thisCurrencyManager.List(e.RowIndex), DataRowView).Item("ProductId").ToString)
                Dim iProductSupplierID As Integer = Integer.Parse(CType(thisCurrencyManager.List(e.RowIndex), DataRowView).Item("ProductSupplierID").ToString)
                Dim iProductCategoryID As Integer = Integer.Parse(CType(thisCurrencyManager.List(e.RowIndex), DataRowView).Item("ProductCategoryID").ToString)
                Dim datVATEffectiveDateStart As Object = CType(thisCurrencyManager.List(e.RowIndex), DataRowView).Item("EffectiveDate").ToString
                Dim datVATEffectiveDate As Date = datEffectiveDate
                Dim decVatRate As Decimal = Decimal.Parse(CType(thisCurrencyManager.List(e.RowIndex), DataRowView).Item("VatRate").ToString)
                Dim sColumnManeName As String = dgvResults.Columns(e.ColumnIndex).Name
                ' A result greater than 0 marks a commission column. Its number selects the
                ' matching row fields, e.g. 2 reads bUsed2 and Comm2CommissionElementID.
                Dim iCommissionIndex As Integer = GetCommissionIndex(sColumnManeName)


                If iCommissionIndex > 0 Then
                    'this is commission columns
                    Dim bVatP As Boolean = Boolean.Parse(IIf(CType(thisCurrencyManager.List(e.RowIndex), DataRowView).Item("bUsed" & iCommissionIndex.ToString).ToString = "", False, CType(thisCurrencyManager.List(e.RowIndex), DataRowView).Item("bUsed" & iCommissionIndex.ToString).ToString))
                    Dim iCommEleID As Decimal = Integer.Parse(IIf(CType(thisCurrencyManager.List(e.RowIndex), DataRowView).Item("Comm" & iCommissionIndex.ToString & "CommissionElementID").ToString = "", 0, CType(thisCurrencyManager.List(e.RowIndex), DataRowView).Item("Comm" & iCommissionIndex.ToString & "CommissionElementID").ToString))
                    Dim iCommissionTypeID As Integer = iCommissionIndex
                    ' An unused commission with a zero value has nothing to store, so no save is
                    ' made.
                    If bVatP = False AndAlso Me.dgvResults.Item(e.ColumnIndex, e.RowIndex).Value = 0 Then Exit Sub
                    ' Val on the value joined to "" turns a null or empty cell into 0. The column
                    ' header text is passed along with the values.
                    SaveCommission(iProductId, Val(Me.dgvResults.Item(e.ColumnIndex, e.RowIndex).Value & ""), iProductSupplierID, iCommEleID, Me.dgvResults.Columns(e.ColumnIndex).HeaderText, bVatP, datVATEffectiveDate, e.RowIndex, iProductCategoryID, iCommissionTypeID)

                Else
                    Select Case Me.dgvResults.Columns(e.ColumnIndex).Name
                        ' The three price columns map to price types 1, 2 and 3. Each is saved
                        ' with the row's VAT rate.
                        Case "SellingPrice", "DealerPrice", "DealerPriceSpecial"

                            Dim iPriceType As Integer
                            Select Case Me.dgvResults.Columns(e.ColumnIndex).Name
                                Case "SellingPrice"
                                    iPriceType = 1
                                Case "DealerPrice"
                                    iPriceType = 2
                                    ' UpdateDatasetForValidatePriceRule takes four flag positions.
                                    ' AverageCost, PurchasePrice, DealerPrice and
                                    ' DealerPriceSpecial each pass 1 in their own position, in
                                    ' that order, and -99 in the others.
                                    UpdateDatasetForValidatePriceRule(iProductId, -99, -99, 1, -99)
                                Case "DealerPriceSpecial"
                                    iPriceType = 3
                                    UpdateDatasetForValidatePriceRule(iProductId, -99, -99, -99, 1)
                            End Select
                            SavePrice(iProductId, iPriceType, Me.dgvResults.Item(e.ColumnIndex, e.RowIndex).Value, decVatRate)

                        Case "AverageCost"
                            SaveAvgPrice(iProductId, CStr(dgvResults.Item(e.ColumnIndex, e.RowIndex).Value))
                            UpdateDatasetForValidatePriceRule(iProductId, 1, -99, -99, -99)
                        Case "SupplierProductCode"
                            ' Supplier code and supplier product ID are always saved as a pair.
                            ' Whichever one was edited, the other is read from the same row, and a
                            ' DBNull default-supplier flag becomes False.
                            SaveProductSupplier(iProductId, CStr(Me.dgvResults.Item(e.ColumnIndex, e.RowIndex).Value & ""), Me.dgvResults.Item("SupplierProductID", e.RowIndex).Value & "", CBool(IIf(IsDBNull(dr("bDefaultSupplier")), 0, dr("bDefaultSupplier"))))
                        Case "SupplierProductID"
                            SaveProductSupplier(iProductId, CStr(Me.dgvResults.Item("SupplierProductCode", e.RowIndex).Value & ""), Me.dgvResults.Item(e.ColumnIndex, e.RowIndex).Value & "", CBool(IIf(IsDBNull(dr("bDefaultSupplier")), 0, dr("bDefaultSupplier"))))

                        Case "CashBack"
                            SaveCashback(iProductId, Me.dgvResults.Item(e.ColumnIndex, e.RowIndex).Value)
                        Case "KitFund"
                            SaveKitFund(iProductId, Me.dgvResults.Item(e.ColumnIndex, e.RowIndex).Value)
                        Case "PurchasePrice"
                            SaveProductCostPrice(iProductId, Me.dgvResults.Item(e.ColumnIndex, e.RowIndex).Value)
                            UpdateDatasetForValidatePriceRule(iProductId, -99, 1, -99, -99)
                        Case "bDefaultSupplier"
                            ' These flags come from the CurrencyManager's current row, not from
                            ' e.RowIndex like the other fields.
                            Dim blnIsActive As Boolean = Boolean.Parse(CType(thisCurrencyManager.Current, DataRowView).Item("SupplierIsActive").ToString())
                            Dim blnIsDefault As Boolean = Boolean.Parse(CType(thisCurrencyManager.Current, DataRowView).Item("bDefaultSupplier").ToString())
                            CheckDefaultSupplier(mdsProductSupplierUpdate.Tables("tblProductSupplier"), iProductId, Me.cmbSupplier.SelectedValue, True, blnIsActive, blnIsDefault, True)
                    End Select
                End If


            End If

        Catch ex As Exception
            ' Errors are only reported. The edited value stays in the grid even if its save
            ' failed.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Every grid data error gets the numeric-format message. Setting Cancel keeps the bad value
    ''' from being committed.
    ''' </summary>
    Private Sub dgvResults_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvResults.DataError
        Try
            MessageBox.Show("Please enter data in numeric format.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub dgvResults_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dgvResults.KeyDown
        Try
            ' Comparison binds tighter than And, so this tests Control held together with the V
            ' key.
            If e.Control And e.KeyCode = Keys.V Then
                Dim sortcolumn As DataGridViewColumn = dgvResults.SortedColumn
                If sortcolumn Is Nothing = False Then
                    If sortcolumn.Name = dgvResults.Columns(dgvResults.CurrentCell.ColumnIndex).Name Then
                        MessageBox.Show("Unable to paste on sorted column", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                End If
                ' Paste is allowed here after the sorted-column check, the same way as from the
                ' context menu.
                PasteRows()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


#End Region

End Class
