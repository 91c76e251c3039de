' Pastes one clipboard column into the product price grid and saves each pasted cell as soon as it
' is written. PasteRows reads CSV or plain-text clipboard data line by line. For CSV it passes
' each line through SplitDelimitedLine, then cleans numeric values, writes them to dgvResults and
' hands each written cell to dgvResultsPasteEdit, which picks a save routine by column name. The
' CurrencyManager over dvPriceProduct is shared state: commission handling reads its current row
' and moves Position on once per row, so it must start on the row of the current cell. The form
' fields mCatId and mIsCommAllow keep the last category's commission permission across rows and
' pastes, and Option Compare Text makes the column-name comparisons with = and Select Case
' case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmProductPrice
    Inherits frmBase

#Region "Declaration"

#End Region

#Region "Default Event Handlers"
    ''' <summary>
    ''' Pastes clipboard lines down the current column, one line per row, starting at the current
    ''' cell. CSV data is used when present, with plain text as the fallback. Each written cell is
    ''' saved at once through dgvResultsPasteEdit, so rows already saved stay saved if a later row
    ''' fails. Any exception here ends the paste and its message is shown.
    ''' </summary>
    Private Sub PasteRows()
        Try

            Dim iRowIndex As Integer
            Dim iColIndex As Integer
            ' The paste starts at the current cell and only moves down; iColIndex never changes,
            ' so one column is filled per paste.
            iRowIndex = dgvResults.CurrentCell.RowIndex
            iColIndex = dgvResults.CurrentCell.ColumnIndex

            Dim oDataObject As System.Windows.Forms.IDataObject
            oDataObject = Clipboard.GetDataObject()
            ' CSV is preferred; the clipboard is queried again for plain text only when no CSV
            ' format is present.
            If oDataObject.GetDataPresent(DataFormats.CommaSeparatedValue) Then
                Dim oStreamReader As System.IO.StreamReader
                Dim sCurrentLine As String
                Dim sNextLine As String
                Dim saryData() As String
                Dim sVal As String
                Dim sComName As String
                Dim vCurrentCommIndex As Object
                Dim iCatId As Integer
                Dim IsComAllow As Boolean

                oStreamReader = New System.IO.StreamReader(CType(oDataObject.GetData(DataFormats.CommaSeparatedValue, True), System.IO.Stream))
                ' Peek returns -1 at the end of the stream, and the > 0 test also stops at a NUL
                ' character, so reading ends at a terminating zero as well as at the true end.
                While oStreamReader.Peek() > 0

                    sCurrentLine = oStreamReader.ReadLine
                    ' Lines beyond the last grid row are discarded; no rows are added.
                    If iRowIndex + 1 > dgvResults.Rows.Count Then Exit While
                    ' The line is rebuilt as plain comma-separated fields, and only saryData(0),
                    ' the first field, is pasted; any further fields on the line are ignored.
                    sNextLine = SplitDelimitedLine(sCurrentLine, ",", """")
                    saryData = Split(sNextLine, ",")

                    ' Supplier code and ID columns take the text as it is, with no numeric
                    ' cleaning, so letters and leading zeros survive.
                    If (dgvResults.Columns(iColIndex).Name = "SupplierProductCode" Or dgvResults.Columns(iColIndex).Name = "SupplierProductID") Then
                        dgvResults.Rows(iRowIndex).Cells(iColIndex).Value = saryData(0)
                        dgvResults.CurrentCell = dgvResults.Rows(iRowIndex).Cells(iColIndex)
                        dgvResultsPasteEdit(iRowIndex, iColIndex)

                    Else
                        sVal = ""
                        sComName = dgvResults.Columns(iColIndex).Name
                        ' A positive index marks a commission column; the category check below
                        ' decides whether the value may be written at all.
                        vCurrentCommIndex = GetCommissionIndex(sComName)
                        If vCurrentCommIndex > 0 Then

                            Dim obCM As CurrencyManager = CType(Me.BindingContext(dvPriceProduct), CurrencyManager)
                            ' The category comes from the CurrencyManager's current row, not from
                            ' iRowIndex, which is why Position is advanced after every commission
                            ' row.
                            iCatId = Integer.Parse(CType(obCM.Current, DataRowView)("ProductCategoryID").ToString())
                            ' mCatId and mIsCommAllow (1 for not allowed, 2 for allowed, as set
                            ' below) let consecutive rows of one category reuse the IsAllow
                            ' answer; a matching cached category of 0 is still checked with
                            ' IsAllow.
                            If iCatId = mCatId Then
                                If mCatId = 0 Then
                                    IsComAllow = IsAllow(iCatId)
                                    mCatId = iCatId
                                    mIsCommAllow = IIf(Not IsComAllow = True, 1, 2)
                                Else
                                    IsComAllow = IIf(mIsCommAllow = 1, False, True)
                                End If

                            Else
                                IsComAllow = IsAllow(iCatId)
                                mCatId = iCatId
                                mIsCommAllow = IIf(Not IsComAllow = True, 1, 2)
                            End If
                            If IsComAllow = True Then
                                Dim iC As Integer
                                ' Only the final character of the column name is parsed, so a name
                                ' ending in 3 gives iC = 3 and reads table row 2 below; a
                                ' non-digit ending throws and ends the paste.
                                iC = Integer.Parse(Mid(dgvResults.Columns(iColIndex).Name, Len(dgvResults.Columns(iColIndex).Name)))
                                Dim ds As DataSet
                                ' The commission list is fetched again for every pasted row, for
                                ' the supplier, category and date currently shown on the form.
                                ds = oWS.ProductCategoryCommissionList(cSession.CountryID, CInt(cmbSupplier.SelectedValue), iCatId, dtpDate.Value.Date, cSession.DealerCode)
                                ' Elements whose bUsed is false are skipped: nothing is written or
                                ' saved, but the CurrencyManager still moves on to the next row.
                                If ds.Tables("tblProductCategoryCommissionElement").Rows(iC - 1).Item("bUsed") = True Then
                                    sVal = RepalceEx(saryData(0).ToString)
                                    ' The currency symbol becomes "0", so with symbol "$" the text
                                    ' "$12.50" turns into "012.50", which IsNumeric accepts and
                                    ' Val reads as 12.5; non-numeric text is stored as 0 and still
                                    ' saved.
                                    sVal = Replace(sVal.ToString, cSession.CurrencySymbol, "0")
                                    If (IsNumeric(sVal)) Then
                                        dgvResults.Rows(iRowIndex).Cells(iColIndex).Value = Val(Replace(sVal.ToString, cSession.CurrencySymbol, "0"))
                                    Else
                                        dgvResults.Rows(iRowIndex).Cells(iColIndex).Value = 0
                                    End If
                                    dgvResults.CurrentCell = dgvResults.Rows(iRowIndex).Cells(iColIndex)
                                    dgvResultsPasteEdit(iRowIndex, iColIndex)
                                    ' dgvResultsPasteEdit has already read the commission fields
                                    ' from obCM.Current, so Position moves only after the save,
                                    ' lining it up with the next iRowIndex.
                                    obCM.Position += 1
                                Else
                                    obCM.Position += 1
                                End If
                            Else
                                ' When the category does not allow commissions, the value is
                                ' written and saved without consulting the element list.
                                sVal = RepalceEx(saryData(0).ToString)
                                sVal = Replace(sVal.ToString, cSession.CurrencySymbol, "0")
                                If (IsNumeric(sVal)) Then
                                    dgvResults.Rows(iRowIndex).Cells(iColIndex).Value = Val(Replace(sVal.ToString, cSession.CurrencySymbol, "0"))
                                Else
                                    dgvResults.Rows(iRowIndex).Cells(iColIndex).Value = 0
                                End If
                                dgvResults.CurrentCell = dgvResults.Rows(iRowIndex).Cells(iColIndex)
                                dgvResultsPasteEdit(iRowIndex, iColIndex)
                                obCM.Position += 1
                            End If
                        Else
                            ' Name, code, flag, margin, GP and Details columns are left untouched
                            ' by a paste; every other non-commission column gets the numeric
                            ' cleaning and is saved.
                            Select Case sComName
                                Case "Name", "ProductCode"
                                Case "Active", "IsSupplied", "bDefaultSupplier", "MarginValue", "GP", "Details"
                                Case Else
                                    sVal = RepalceEx(saryData(0).ToString)
                                    sVal = Replace(sVal.ToString, cSession.CurrencySymbol, "0")
                                    If (IsNumeric(sVal)) Then
                                        dgvResults.Rows(iRowIndex).Cells(iColIndex).Value = Val(Replace(sVal.ToString, cSession.CurrencySymbol, "0"))
                                    Else
                                        dgvResults.Rows(iRowIndex).Cells(iColIndex).Value = 0
                                    End If
                                    dgvResults.CurrentCell = dgvResults.Rows(iRowIndex).Cells(iColIndex)
                                    dgvResultsPasteEdit(iRowIndex, iColIndex)
                            End Select
                        End If
                    End If

                    iRowIndex += 1
                End While
            Else
                Dim sText As String
                Dim sNextLine As String
                Dim saryData() As String
                Dim iCount As Integer
                Dim sVal As String
                Dim sComName As String
                Dim vCurrentCommIndex As Object
                Dim iCatId As Integer
                Dim IsComAllow As Boolean
                Dim oDataObject1 As System.Windows.Forms.IDataObject
                oDataObject1 = Clipboard.GetDataObject()
                With oDataObject1
                    If .GetDataPresent(DataFormats.Text) Then
                        sText = CType(oDataObject1.GetData(DataFormats.Text),  _
                            System.String)
                        ' Text is split on CR only, so for CRLF text every piece after the first
                        ' begins with the LF that the loop strips.
                        saryData = sText.Split(ControlChars.Cr)
                        iCount = 0
                        For Each sNextLine In saryData

                            If iRowIndex + 1 > dgvResults.Rows.Count Then Exit For
                            ' Example: "5\r\n7\r\n" splits into "5", "\n7" and "\n", which become
                            ' "5", "7" and "" once the first character is removed from all but the
                            ' first piece.
                            If iCount > 0 Then sNextLine = sNextLine.Substring(1)
                            If (dgvResults.Columns(iColIndex).Name = "SupplierProductCode" Or dgvResults.Columns(iColIndex).Name = "SupplierProductID") Then
                                dgvResults.Rows(iRowIndex).Cells(iColIndex).Value = sNextLine
                                dgvResults.CurrentCell = dgvResults.Rows(iRowIndex).Cells(iColIndex)
                                dgvResultsPasteEdit(iRowIndex, iColIndex)
                            Else


                                ' Only lines whose value, after the currency-symbol swap, is
                                ' non-zero are pasted, so blank lines, zeros and the empty piece
                                ' after a final line break leave the cell unchanged while
                                ' iRowIndex still advances.
                                If Val(Replace(sNextLine, cSession.CurrencySymbol, "0")) <> 0 Then
                                    sVal = ""
                                    sComName = dgvResults.Columns(iColIndex).Name
                                    vCurrentCommIndex = GetCommissionIndex(sComName)
                                    If vCurrentCommIndex > 0 Then

                                        Dim obCM As CurrencyManager = CType(Me.BindingContext(dvPriceProduct), CurrencyManager)
                                        iCatId = Integer.Parse(CType(obCM.Current, DataRowView)("ProductCategoryID").ToString())
                                        ' Here a matching category is checked again with IsAllow
                                        ' while the cached flag mIsCommAllow is still 0.
                                        If iCatId = mCatId Then
                                            If mIsCommAllow = 0 Then
                                                IsComAllow = IsAllow(iCatId)
                                                mCatId = iCatId
                                                mIsCommAllow = IIf(Not IsComAllow = True, 1, 2)
                                            Else
                                                IsComAllow = IIf(mIsCommAllow = 1, False, True)
                                            End If
                                        Else
                                            IsComAllow = IsAllow(iCatId)
                                            mCatId = iCatId
                                            mIsCommAllow = IIf(Not IsComAllow = True, 1, 2)
                                        End If

                                        If IsComAllow = True Then
                                            Dim iC As Integer
                                            iC = Integer.Parse(Mid(dgvResults.Columns(iColIndex).Name, Len(dgvResults.Columns(iColIndex).Name)))
                                            Dim ds As DataSet
                                            ds = oWS.ProductCategoryCommissionList(cSession.CountryID, CInt(cmbSupplier.SelectedValue), iCatId, dtpDate.Value.Date, cSession.DealerCode)
                                            If ds.Tables("tblProductCategoryCommissionElement").Rows(iC - 1).Item("bUsed") = True Then

                                                sVal = RepalceEx(sNextLine.ToString)
                                                sVal = Replace(sVal.ToString, cSession.CurrencySymbol, "0")

                                                If (IsNumeric(sVal)) Then
                                                    dgvResults.Rows(iRowIndex).Cells(iColIndex).Value = Val(Replace(sVal, cSession.CurrencySymbol, "0"))

                                                Else
                                                    dgvResults.Rows(iRowIndex).Cells(iColIndex).Value = 0
                                                End If
                                                dgvResults.CurrentCell = dgvResults.Rows(iRowIndex).Cells(iColIndex)
                                                dgvResultsPasteEdit(iRowIndex, iColIndex)

                                                obCM.Position += 1
                                            Else
                                                obCM.Position += 1
                                            End If
                                        Else
                                            sVal = RepalceEx(sNextLine.ToString)
                                            sVal = Replace(sVal.ToString, cSession.CurrencySymbol, "0")

                                            If (IsNumeric(sVal)) Then
                                                dgvResults.Rows(iRowIndex).Cells(iColIndex).Value = Val(Replace(sVal, cSession.CurrencySymbol, "0"))

                                            Else
                                                dgvResults.Rows(iRowIndex).Cells(iColIndex).Value = 0
                                            End If
                                            dgvResults.CurrentCell = dgvResults.Rows(iRowIndex).Cells(iColIndex)
                                            dgvResultsPasteEdit(iRowIndex, iColIndex)
                                            obCM.Position += 1
                                        End If
                                    Else
                                        Select Case sComName
                                            Case "Name", "ProductCode"
                                            Case "Active", "IsSupplied", "bDefaultSupplier", "MarginValue", "GP", "Details"
                                            Case Else
                                                sVal = RepalceEx(sNextLine.ToString)
                                                sVal = Replace(sVal.ToString, cSession.CurrencySymbol, "0")

                                                If (IsNumeric(sVal)) Then
                                                    dgvResults.Rows(iRowIndex).Cells(iColIndex).Value = Val(Replace(sVal, cSession.CurrencySymbol, "0"))

                                                Else
                                                    dgvResults.Rows(iRowIndex).Cells(iColIndex).Value = 0
                                                End If
                                                dgvResults.CurrentCell = dgvResults.Rows(iRowIndex).Cells(iColIndex)
                                                dgvResultsPasteEdit(iRowIndex, iColIndex)
                                        End Select
                                    End If
                                ElseIf GetCommissionIndex(dgvResults.Columns(iColIndex).Name) > 0 Then
                                    CType(Me.BindingContext(dvPriceProduct), CurrencyManager).Position += 1
                                End If


                            End If

                            iRowIndex += 1
                            ' iCount only marks whether a piece is the first one, which has no
                            ' leading LF.
                            iCount += 1
                        Next
                    End If
                End With
            End If

        Catch ex As Exception
            ' Failures while reading the clipboard, parsing a column-name index or looking up
            ' commission elements end the paste here; failures while saving are caught inside
            ' dgvResultsPasteEdit and do not stop the loop.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds a CSV line so that a comma between qualifier characters does not split a field,
    ''' drops the qualifiers, and returns the fields joined by plain commas for the caller to Split.
    ''' </summary>
    Private Function SplitDelimitedLine(ByVal CurrentLine As String, ByVal Delimiter As String, ByVal Qualifier As String) As String

        Dim charindex As Integer
        Dim currentchar As Char
        Dim pendingsegment As String
        Dim inContinuation As Boolean
        Dim collRows As New Collection
        Dim sRows As String = ""
        Dim iCountDel As Integer

        iCountDel = 0
        ' inContinuation True means outside a qualified field, where a delimiter ends the current
        ' segment.
        inContinuation = True
        Dim iDbl As Integer = 0

        pendingsegment = ""

        For charindex = 1 To Len(CurrentLine)
            currentchar = CChar(Mid(CurrentLine, charindex, 1))

            Select Case currentchar
                ' Qualifier characters are never copied to the output; each one flips the
                ' inside/outside state.
                Case CChar(Qualifier)
                    If inContinuation Then
                        inContinuation = False
                    Else
                        inContinuation = True
                    End If

                ' For the line "1,234",5 the opening quote sets inContinuation False, the comma
                ' after 1 raises iCountDel to 1 and is dropped, the closing quote sets it True,
                ' the next comma raises iCountDel to 2 and flushes "1234,", and the trailing 5 is
                ' added at the end, giving "1234,5".
                Case CChar(Delimiter)
                    iCountDel += 1
                    ' iCountDel is cleared only when a segment is flushed, so a second delimiter
                    ' since the last flush always ends the segment, even inside a qualifier.
                    If iCountDel > 1 Then
                        inContinuation = True
                    End If
                    If inContinuation Then
                        sRows = sRows & pendingsegment & ","
                        pendingsegment = ""
                        iDbl += 1
                        iCountDel = 0
                    End If
                Case Else
                    pendingsegment = pendingsegment & CStr(currentchar)
            End Select

        Next charindex


        ' The last segment has no trailing delimiter and is appended here; an empty input returns
        ' an empty string.
        sRows = sRows & pendingsegment
        Return sRows

    End Function


    ''' <summary>
    ''' Saves the single cell at Row and col, choosing the save routine from the column name; values
    ''' are read back from the grid cell, so the caller must write the cell first.
    ''' </summary>
    Private Sub dgvResultsPasteEdit(ByVal Row As Integer, ByVal col As Integer)
        Try
            Dim bUsed As Boolean
            Dim iCommElementId As Decimal
            Dim iCommIndex As Integer
            Dim dtNewEffDate As DateTime
            ' Index 0 of cmbViewPrice dates the change today and any other index uses the date
            ' picker; the round trip through Format drops the time part.
            If cmbViewPrice.SelectedIndex = 0 Then
                dtNewEffDate = Format(Date.Today, "dd/MMM/yyyy")
            Else
                dtNewEffDate = Format(dtpDate.Value, "dd/MMM/yyyy")
            End If

            If dgvResults.Rows.Count = 0 Then Exit Sub
            Dim iCurrentid As Integer
            Dim iCatId As Integer
            Dim obCM As CurrencyManager = CType(Me.BindingContext(dvPriceProduct), CurrencyManager)
            Dim drView As DataRowView
            ' Product fields are read by Row from the bound list, independent of the
            ' CurrencyManager position.
            drView = CType(obCM.List(Row), DataRowView)

            Dim iProductId As Integer
            Dim ProductSupplierId As Integer
            Dim Effdate As String
            Dim decVatrate As Decimal

            iProductId = Integer.Parse(CType(obCM.List(Row), DataRowView)("ProductId").ToString())
            ProductSupplierId = Integer.Parse(CType(obCM.List(Row), DataRowView)("ProductSupplierID").ToString())
            iCatId = Integer.Parse(CType(obCM.List(Row), DataRowView)("ProductCategoryID").ToString())
            Effdate = CType(obCM.List(Row), DataRowView)("EffectiveDate").ToString()
            decVatrate = Decimal.Parse(CType(obCM.List(Row), DataRowView)("VatRate").ToString())
            Dim temp As DateTime
            temp = dtNewEffDate
            Dim sComName As String = dgvResults.Columns(col).Name

            iCommIndex = GetCommissionIndex(sComName)

            If iCommIndex > 0 Then


                ' Commission fields, however, come from obCM.Current, so the current row must be
                ' Row; for iCommIndex 2 the columns read are bUsed2 and Comm2CommissionElementID,
                ' and a null bUsed skips the save.
                If IsDBNull(CType(obCM.Current, DataRowView)("bUsed" + iCommIndex.ToString)) = False Then
                    bUsed = Boolean.Parse(CType(obCM.Current, DataRowView)("bUsed" + iCommIndex.ToString).ToString)
                    iCommElementId = Integer.Parse(CType(obCM.Current, DataRowView)("Comm" + iCommIndex.ToString + "CommissionElementID").ToString)
                    SaveCommission(iProductId, CDec(Me.dgvResults.Item(col, Row).Value), ProductSupplierId, iCommElementId, Me.dgvResults.Columns(col).HeaderText, bUsed, temp, Row, iCatId, iCommIndex)
                End If

            Else
                ' Columns not listed here are not saved, so a pasted value in them only changes
                ' the grid.
                Select Case sComName
                    ' The price columns map to PriceType 1, 2 or 3 for SavePrice, which also
                    ' receives the row's VAT rate.
                    Case "SellingPrice", "DealerPrice", "DealerPriceSpecial"
                        Dim PriceType As Integer
                        Select Case dgvResults.Columns(col).Name
                            Case "SellingPrice"
                                PriceType = 1
                            Case "DealerPrice"
                                PriceType = 2
                                ' Each price-related column passes 1 in a different argument of
                                ' UpdateDatasetForValidatePriceRule and -99 in the rest:
                                ' AverageCost the first, PurchasePrice the second, DealerPrice the
                                ' fourth and DealerPriceSpecial the fifth.
                                UpdateDatasetForValidatePriceRule(iProductId, -99, -99, 1, -99)
                            Case "DealerPriceSpecial"
                                PriceType = 3
                                UpdateDatasetForValidatePriceRule(iProductId, -99, -99, -99, 1)
                        End Select
                        SavePrice(iProductId, PriceType, CDec(Me.dgvResults.Item(col, Row).Value), decVatrate)
                    Case "AverageCost"
                        SaveAvgPrice(iProductId, CType(Me.dgvResults.Item(col, Row).Value, String))
                        UpdateDatasetForValidatePriceRule(iProductId, 1, -99, -99, -99)
                    Case "SupplierProductCode"
                        ' Code and ID are saved as a pair, the other half read by column name from
                        ' the same row; appending "" turns a Nothing cell into an empty string,
                        ' and a null bDefaultSupplier is sent as False.
                        SaveProductSupplier(iProductId, CType(Me.dgvResults.Item(col, Row).Value & "", String), CType(Me.dgvResults.Item("SupplierProductID", Row).Value & "", String), CType(IIf(IsDBNull(drView.Item("bDefaultSupplier")), 0, drView.Item("bDefaultSupplier")), Boolean))
                    Case "SupplierProductID"
                        SaveProductSupplier(iProductId, CType(Me.dgvResults.Item("SupplierProductCode", Row).Value & "", String), CType(Me.dgvResults.Item(col, Row).Value & "", String), CType(IIf(IsDBNull(drView.Item("bDefaultSupplier")), 0, drView.Item("bDefaultSupplier")), Boolean))
                    Case "CashBack"
                        SaveCashback(iProductId, CType(Me.dgvResults.Item(col, Row).Value, Decimal))
                    Case "PurchasePrice"
                        SaveProductCostPrice(iProductId, CDec(Me.dgvResults.Item(col, Row).Value))
                        UpdateDatasetForValidatePriceRule(iProductId, -99, 1, -99, -99)
                End Select
            End If
        Catch ex As Exception
            ' Errors are shown and not rethrown, so PasteRows goes on to the next line after a
            ' failed save.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

End Class
