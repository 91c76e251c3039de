' Builds the product search grid and, for call-centre sales, hides handsets or tariffs that the
' restriction table pairs with the product already chosen on the other side. BindData first adds
' the editable Selected and SelectedQty columns. It then picks RemoveHandsetRestriction for
' product type 1 or RemoveTariffRestriction for type 2. Each returns the original table, a
' filtered copy held in a new DataSet, or Nothing when every row is excluded. BindData then adopts
' the returned table's DataSet and binds its default view, sorted by Name. With Option Compare
' Text, string comparisons in this file ignore case.
Option Compare Text

Imports Guifreaks.NavigationBar

Partial Public Class frmProductSearchForChannels
    Inherits frmBase

    'handset tariff restriction overriding

    Private Sub BindData()
        Try
            ' Each column is added only when absent, so calling BindData again on the same DataSet
            ' does not raise a duplicate column error.
            If mdsProductDetails.Tables("tblProductSearch").Columns("Selected") Is Nothing Then
                Dim cSelected As New DataColumn("Selected", Type.GetType("System.Boolean"))
                cSelected.DefaultValue = 0
                mdsProductDetails.Tables("tblProductSearch").Columns.Add(cSelected)
            End If

            If mdsProductDetails.Tables("tblProductSearch").Columns("SelectedQty") Is Nothing Then
                ' No default is set, so existing and new rows hold DBNull until a quantity is
                ' entered.
                Dim cSelectedQty As New DataColumn("SelectedQty", Type.GetType("System.Int64"))
                mdsProductDetails.Tables("tblProductSearch").Columns.Add(cSelectedQty)
            End If
            ' For a distribution owner, mbColumnChanging is reset and Product_ColChange is
            ' attached to the table before any filtering, so edits to that table reach the owner's
            ' logic.
            If TypeOf (CalritroOwner) Is frmSaleDistribution Then
                mbColumnChanging = False
                If Not mdsProductDetails Is Nothing AndAlso Not mdsProductDetails.Tables("tblProductSearch") Is Nothing Then
                    AddHandler mdsProductDetails.Tables("tblProductSearch").ColumnChanging, AddressOf Product_ColChange
                End If
            End If
            If miSaleChannel = callarel.mCommon.SaleOrderChannel.CallCentre Then
                If miProductTypeID = 1 Then
                    Dim dtHandSets = RemoveHandsetRestriction(mdsProductDetails.Tables("tblProductSearch"))
                    If Not dtHandSets Is Nothing Then

                        ' A filtered table lives in a new DataSet, so it needs its own handler.
                        ' When the helper returned the original table, the handler attached above
                        ' already covers it.
                        If TypeOf (CalritroOwner) Is frmSaleDistribution AndAlso Not dtHandSets.DataSet() Is mdsProductDetails Then
                            AddHandler dtHandSets.ColumnChanging, AddressOf Product_ColChange
                        End If
                        ' AcceptChanges marks the merged rows as unchanged, so later row states
                        ' reflect only the user's grid edits.
                        mdsProductDetails = dtHandSets.DataSet()
                        mdsProductDetails.AcceptChanges()
                        mdvResult = mdsProductDetails.Tables("tblProductSearch").DefaultView
                        mdvResult.AllowNew = False
                        mdvResult.AllowEdit = True
                        mdvResult.AllowDelete = False
                        mdvResult.Sort = "Name"

                        dgvDetails.DataSource = mdvResult
                        mCommon.GridStylingSetEditableColor(dgvDetails)
                    Else
                        ' Nothing means every handset was excluded by the restriction, so the form
                        ' drops its DataSet and shows an empty grid.
                        mdsProductDetails = Nothing
                        dgvDetails.DataSource = Nothing
                        dgvDetails.AllowUserToAddRows = False
                        mCommon.GridStylingSetEditableColor(dgvDetails)
                    End If


                ElseIf miProductTypeID = 2 Then
                    ' Same flow as the handset branch, but tariffs are filtered against the chosen
                    ' handset.
                    Dim dtTariffs = RemoveTariffRestriction(mdsProductDetails.Tables("tblProductSearch"))
                    If Not dtTariffs Is Nothing Then

                        If TypeOf (CalritroOwner) Is frmSaleDistribution AndAlso Not dtTariffs.DataSet() Is mdsProductDetails Then
                            AddHandler dtTariffs.ColumnChanging, AddressOf Product_ColChange
                        End If
                        mdsProductDetails = dtTariffs.DataSet()
                        mdsProductDetails.AcceptChanges()
                        mdvResult = mdsProductDetails.Tables("tblProductSearch").DefaultView
                        mdvResult.AllowNew = False
                        mdvResult.AllowEdit = True
                        mdvResult.AllowDelete = False
                        mdvResult.Sort = "Name"

                        dgvDetails.DataSource = mdvResult
                        mCommon.GridStylingSetEditableColor(dgvDetails)
                    Else
                        mdsProductDetails = Nothing
                        dgvDetails.DataSource = Nothing
                        dgvDetails.AllowUserToAddRows = False
                        mCommon.GridStylingSetEditableColor(dgvDetails)
                    End If

                Else
                    ' Other product types are bound unfiltered.
                    mdvResult = mdsProductDetails.Tables("tblProductSearch").DefaultView
                    mdvResult.AllowNew = False
                    mdvResult.AllowEdit = True
                    mdvResult.AllowDelete = False
                    mdvResult.Sort = "Name"

                    dgvDetails.DataSource = mdvResult
                    mCommon.GridStylingSetEditableColor(dgvDetails)
                End If

            Else
                ' Sales channels other than call centre skip restriction filtering entirely.
                mdvResult = mdsProductDetails.Tables("tblProductSearch").DefaultView
                mdvResult.AllowNew = False
                mdvResult.AllowEdit = True
                mdvResult.AllowDelete = False
                mdvResult.Sort = "Name"

                dgvDetails.DataSource = mdvResult
                mCommon.GridStylingSetEditableColor(dgvDetails)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' A blank duration counts as valid; only non-blank text that is not an integer is rejected.
    ''' For example, "12" and "" pass, while "1.5" shows the message and returns False.
    ''' </summary>
    Private Function ValidateInput() As Boolean
        Dim iDuration As Integer

        If Integer.TryParse(txtDuration.Text.Trim, iDuration) = False Then
            If txtDuration.Text.Trim = "" Then
                Return True
            End If
            mCommon.MsgBox("Please enter a valid duration.", MsgBoxStyle.Information, "calritro connect")
            Return False
        End If
        Return True
    End Function
    Private Sub btnOrderHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderHistory.Click

        Try

            ' The CurrencyManager for mdvResult yields the grid's current row. Any exception, such
            ' as when there is no current row, is caught and swallowed, so the click then has no
            ' visible effect.
            Dim crr As CurrencyManager = CType(BindingContext(mdvResult), CurrencyManager)
            Dim iProductID As Integer = CType(crr.Current, DataRowView)("ProductID")
            Dim frmPriceHist As New frmPriceHistory(iProductID, drSaleCustomer)
            frmPriceHist.CalritroOwner = Me
            frmPriceHist.StartPosition = FormStartPosition.CenterScreen
            frmPriceHist.Show()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub chkPurchasedByCustomer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPurchasedByCustomer.CheckedChanged
        Try
            ' The date range pickers are usable only while the purchased-by-customer filter is
            ' ticked.
            If chkPurchasedByCustomer.Checked = True Then
                dtpFromDate.Enabled = True
                dtpToDate.Enabled = True
            Else
                dtpFromDate.Enabled = False
                dtpToDate.Enabled = False
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Filtering happens only when the override flag is off, the restriction table has rows and a
    ''' handset has been chosen. Otherwise the input table is returned as is.
    ''' </summary>
    Private Function RemoveTariffRestriction(ByVal dtTariffs As System.Data.DataTable) As DataTable

        Dim mdsProductDetailsNew As New System.Data.DataSet
        If (bOverrideHandsetTariffRestriction = False) AndAlso (Not dtHandSetRestriction Is Nothing AndAlso dtHandSetRestriction.Rows.Count > 0) AndAlso (iProductHandsetID <> 0) Then
            If Not dtProduct Is Nothing AndAlso dtProduct.Rows.Count > 0 Then

                ' drCats(0) requires the chosen handset to be present in dtProduct; its category
                ' selects the relevant restriction rows.
                Dim drCats() As DataRow = dtProduct.Select("ProductID = " & iProductHandsetID)
                Dim iProductCat As Integer
                iProductCat = drCats(0)("ProductCategoryID")
                Dim Str As String = ""
                Dim iCnt As Integer = 0
                ' Builds a comma list of the restricted ProductClassIDs. For example, matching
                ' rows with classes 3 and 7 give "3,7". The Select is repeated on each pass only
                ' to detect the last row, which gets no trailing comma.
                For Each drV As DataRow In dtHandSetRestriction.Select("ProductCategoryID=" & iProductCat)
                    iCnt += 1
                    If iCnt <> dtHandSetRestriction.Select("ProductCategoryID=" & iProductCat).Length Then
                        Str &= drV("ProductClassID") & ","
                    Else
                        Str &= drV("ProductClassID")
                    End If
                Next
                If Str.Length > 0 Then
                    ' Keeps the tariffs whose class is not in the list. If none remain, Nothing
                    ' tells BindData to clear the grid.
                    Dim drArray As DataRow() = dtTariffs.Select("ProductClassID not in(" & Str & ")")
                    If drArray.Length = 0 Then
                        Return Nothing
                    End If
                    ' Merge copies the surviving rows into the fresh DataSet, so the caller's
                    ' original table is left untouched.
                    mdsProductDetailsNew.Merge(drArray)
                End If
            End If

        End If
        ' An empty new DataSet means no filter ran, so the caller gets back its own table and
        ' DataSet.
        If mdsProductDetailsNew.Tables.Count > 0 AndAlso mdsProductDetailsNew.Tables(0).Rows.Count > 0 Then
            Return mdsProductDetailsNew.Tables(0)
        End If
        Return dtTariffs
    End Function
    Private Function RemoveHandsetRestriction(ByVal dtHandsets As System.Data.DataTable) As DataTable
        Dim mdsProductDetailsNew As New System.Data.DataSet
        ' This mirrors the tariff filter: a chosen tariff's class picks the restriction rows, and
        ' handsets in the listed categories are hidden.
        If (bOverrideHandsetTariffRestriction = False) AndAlso (Not dtHandSetRestriction Is Nothing AndAlso dtHandSetRestriction.Rows.Count > 0) AndAlso (iProductTariffID <> 0) Then
            If Not dtProduct Is Nothing AndAlso dtProduct.Rows.Count > 0 Then

                Dim drCats() As DataRow = dtProduct.Select("ProductID = " & iProductTariffID)
                Dim iProductClass As Integer
                ' drCats(0) requires the chosen tariff to be present in dtProduct.
                iProductClass = drCats(0)("ProductClassID")
                Dim Str As String = ""
                Dim iCnt As Integer = 0
                For Each drV As DataRow In dtHandSetRestriction.Select("ProductClassID=" & iProductClass)
                    iCnt += 1
                    If iCnt <> dtHandSetRestriction.Select("ProductClassID=" & iProductClass).Length Then
                        Str &= drV("ProductCategoryID") & ","
                    Else
                        Str &= drV("ProductCategoryID")
                    End If

                Next

                ' An empty list, meaning no restriction rows for this class, leaves the handsets
                ' unfiltered.
                If Str.Trim.Length > 0 Then
                    Dim drArray As DataRow() = dtHandsets.Select("ProductCategoryID not in(" & Str & ")")
                    If drArray.Length = 0 Then
                        Return Nothing
                    End If

                    mdsProductDetailsNew.Merge(drArray)
                    ' The merged table is named tblProductSearch so that BindData's lookup by that
                    ' name finds it in the new DataSet.
                    mdsProductDetailsNew.Tables(0).TableName = "tblProductSearch"
                End If
            End If

        End If
        ' As in the tariff filter, the input table is returned when nothing was merged.
        If mdsProductDetailsNew.Tables.Count > 0 AndAlso mdsProductDetailsNew.Tables(0).Rows.Count > 0 Then
            Return mdsProductDetailsNew.Tables(0)
        End If
        Return dtHandsets
    End Function

End Class
