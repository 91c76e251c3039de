' These private helpers for the product price form decide whether the logged-in dealer may edit
' prices, reload the commission grid and its buttons for the selected supplier, and build a
' per-product table from search rows. IsAllow checks the supplier, the category and a remote
' dealer record in turn, and it reaches that remote service through the address that GetIPAddress
' returns. Text comparison is case-insensitive for the whole file, so checks such as the dealer
' code against the repository name ignore case. The form's combo boxes, the session and the oWS
' service supply all of their inputs.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmProductPrice
    Inherits callarel.frmBase

#Region "Private Methods"

    ''' <summary>
    ''' Each Exit Try skips the Return and reaches End Function, so those paths give the Boolean
    ''' default False, as does an exception after its message. Only paths that set mSaved to True
    ''' reach the Return.
    ''' </summary>
    Private Function IsAllow(ByVal ProductCategoryID As Integer) As Boolean
        Dim strRepository As String = My.Settings.Repository
        Try
            Dim mSaved As Boolean = False
            If cSession.DealerCode = strRepository Then
                '' if repository is logged in (Repo side) it should not be allowed to edit price 
                mSaved = False
                Exit Try
            End If
            Dim irtSupplierID As Integer = 0

            Dim objProductCategoryData, objSupplier As DataSet
            objSupplier = oWS.SupplierList(cmbSupplier.SelectedValue, cSession.DealerCode)
            If Not objSupplier.Tables(0) Is Nothing Then
                If objSupplier.Tables(0).Rows.Count > 0 Then
                    ' A null global supplier id becomes 0, which the next check treats as not
                    ' allowed. An empty supplier table leaves it at 0 too.
                    irtSupplierID = IIf(IsDBNull(objSupplier.Tables(0).Rows(0)("SalestarGlobalSupplierID")), 0, objSupplier.Tables(0).Rows(0)("SalestarGlobalSupplierID"))
                End If
            End If

            If irtSupplierID = 0 Then
                ''if its irt related supplier 
                mSaved = False
                Exit Try
            Else
                If ProductCategoryID = -99 Then
                    '' When ProductCategory = All
                    mSaved = True
                Else
                    objProductCategoryData = oWS.ProductCategoryList(ProductCategoryID, cSession.DealerCode)
                    ' Only the first row of the category lookup is read. A null global id there
                    ' means a local category.
                    If IsDBNull(objProductCategoryData.Tables(0).Rows(0)("SalestarGlobalID")) Then
                        ' if this is a local Product Category
                        mSaved = False
                        Exit Try
                    Else
                        ' If repo side is a Global Product Category
                        mSaved = True
                    End If
                End If
                Dim strIPAddress As String = GetIPAddress()
                ' Nothing signals a failed company lookup, which denies editing. An empty string
                ' instead skips the remote check and allows editing.
                If strIPAddress Is Nothing Then
                    mSaved = False
                    Exit Try
                End If
                If Not (strIPAddress = "") Then

                    Dim oInfo As New Calritro.View.Common.ws.wsMain
                    ' GetIPAddress is called a second time here, so the company list is fetched
                    ' again for the service URL.
                    oInfo.Url = GetIPAddress()
                    Dim objDataSet As DataSet = oInfo.DealerSupplierInfo(cSession.DealerCode, irtSupplierID, strRepository)

                    If objDataSet.Tables(0) Is Nothing Then
                        mSaved = False
                        Exit Try
                    Else
                        If objDataSet.Tables(0).Rows.Count = 0 Then
                            mSaved = False
                            Exit Try
                        Else
                            Dim odr As DataRow = objDataSet.Tables(0).Rows(0)
                            ' A null or zero commission flag on the remote dealer-supplier row
                            ' denies editing, and any other value allows it.
                            If IIf(IsDBNull(odr("GetCommissionForSupplier")), 0, odr("GetCommissionForSupplier")) = 0 Then
                                'CHECK SUPPLIER IS COMMISSION ELEMENT
                                mSaved = False
                                Exit Try
                            Else
                                'SUPPLIER IS COMMISSION ELEMENT
                                mSaved = True
                            End If
                        End If
                    End If
                Else
                    ' IF ws has no IP
                    mSaved = True
                End If
            End If
            Return mSaved
        Catch ex As Exception
            MessageBox.Show("Couldn’t access the D-point. Please try again later", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Function

    Private Function GetIPAddress() As String
        Try
            ' Returns "" when there is no company row or the address is blank or null, and
            ' Nothing when the lookup fails.
            GetIPAddress = ""

            Dim dsCo As DataSet = oWS.CompanyList(cSession.DealerCode)
            If dsCo.Tables(0).Rows.Count > 0 Then
                Dim strIP As String
                ' Appending "" turns a DBNull address into an empty string before Trim, so a null
                ' column counts as blank.
                strIP = Trim(dsCo.Tables(0).Rows(0)("SalestarIPAddress") & "")
                If Not (strIP = "") Then
                    GetIPAddress = strIP
                    Exit Try
                End If
            End If

        Catch ex As Exception
            GetIPAddress = Nothing
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub LoadCommission()
        Try
            Cursor.Current = Cursors.WaitCursor
            ' The commission data is reloaded before the grid columns are rebuilt and the search
            ' rows are bound.
            LoadCommision()
            Dim IsCommission As Boolean = False
            ' Both sides are upper-cased and trimmed, so the placeholder matches regardless of
            ' case or padding.
            If cmbSupplier.Text.ToUpper.Trim = "<Not Selected>".ToUpper.Trim Then
                '' if no supplier has been selected then remove all commission
                '' element form grid
                CreateGridColumnStyle(False, False)
            Else
                Dim ds As DataSet = oWS.ServiceProviderList(cmbSupplier.SelectedValue, cSession.DealerCode)
                If Not (ds Is Nothing) Then
                    If (ds.Tables(0).Rows.Count > 0) Then
                        ' Commission columns are shown only when the service provider lookup
                        ' returns at least one row for the selected supplier.
                        IsCommission = True
                    End If
                End If
                CreateGridColumnStyle(True, IsCommission)
            End If
            BindSerchData()
            mSaved = False
            ' Both buttons need a non-empty grid and a real supplier. The commission button also
            ' needs service provider rows, while the period button does not.
            If (dgvResults.Rows.Count <> 0) And (cmbSupplier.Text.ToUpper.Trim <> "<Not Selected>".ToUpper.Trim) Then
                btnCommission.Enabled = IsCommission
                btnCommPeriod.Enabled = True
            Else
                btnCommission.Enabled = False
                btnCommPeriod.Enabled = False
            End If
            setUpControls(False)
            btnWithinResult_Click(Nothing, Nothing)
            Cursor.Current = Cursors.Default
            mCommon.GridStylingSetEditableColor(dgvResults)
            ' The flag is cleared after every reload, so a new category commission counts only
            ' until the grid is rebuilt.
            IsNewProductCategoryCommissionCreated = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function createdataset(ByVal ds As DataSet) As DataSet
        Dim dsPrice As DataSet
        Dim dtPrice As DataTable
        Dim OldProductID As Integer = -99
        Dim obj As Object
        dsPrice = New DataSet
        dtPrice = New DataTable("tblCommission")

        With dtPrice
            'Create columns for dtPrice data table
            .Columns.Clear()
            .Columns.Add("CallingBy", System.Type.GetType("System.Int32"))
            .Columns.Add("CountryID", System.Type.GetType("System.Int32"))
            .Columns.Add("SupplierID", System.Type.GetType("System.Int32"))
            .Columns.Add("ProductCategoryID", System.Type.GetType("System.Int32"))
            .Columns.Add("ProductID", System.Type.GetType("System.Int32"))
            .Columns.Add("HandsetID", System.Type.GetType("System.Int32"))
            .Columns.Add("TariffID", System.Type.GetType("System.Int32"))
            .Columns.Add("EffectiveDate", System.Type.GetType("System.DateTime"))


            .Rows.Clear()
        End With


        ' Each source row gets a new row, but it is added only when its ProductID differs from the
        ' previous row's. So IDs 5,5,7,5 give rows 5,7,5: only consecutive repeats collapse.
        For Each obj In ds.Tables(0).Rows

            Dim dr As DataRow
            Dim dr1 As DataRow

            dr = obj

            dr1 = dtPrice.NewRow

            ' The row is added before its fields are filled. Because the table holds the same
            ' DataRow object, the values set below still land in it. Skipped rows stay detached
            ' and are discarded.
            If OldProductID <> dr("ProductID") Then
                '' store this combination in datatable
                dtPrice.Rows.Add(dr1)
            End If


            With dr1
                .Item("CallingBy") = 2
                .Item("CountryID") = cSession.LogedInCountryID
                .Item("SupplierID") = cmbSupplier.SelectedValue
                .Item("ProductCategoryID") = 0
                .Item("ProductID") = dr("ProductID")
                ' OldProductID is -99 before the loop, so the first row is always kept unless its
                ' ProductID is -99.
                OldProductID = dr("ProductID")
                .Item("HandsetID") = 0
                .Item("TariffID") = 0
                .Item("EffectiveDate") = dtpDate.Value.Date
            End With
        Next obj
        ' The filled table is merged into a new DataSet, which then holds a table named
        ' tblCommission.
        dsPrice.Merge(dtPrice)
        Return dsPrice
    End Function

    Private Function RepalceEx(ByVal str As String) As String
        Dim strName As String
        Dim c As Char
        Dim i As Integer
        Dim strResult As String
        Try
            ' The allowed characters are the digits, the point, the minus sign and the session
            ' currency symbol. Every other character becomes a space, so the output has the same
            ' length as the input.
            strName = "123456789.0-" & cSession.CurrencySymbol
            ' With currency symbol "$", "$1,200" becomes "$1 200". An empty input never enters the
            ' loop and returns Nothing.
            For i = 1 To Len(str)
                c = Mid(str, i, 1)
                If InStr(strName, c.ToString, CompareMethod.Text) > 0 Then
                    strResult = strResult & c.ToString
                Else
                    strResult = strResult & " "
                End If
            Next
            RepalceEx = strResult
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    Private Sub LoadProductFromProductSetup()
        Try
            cmbDepartment.SelectedValue = iProductDepartmentID
            cmbProductCategpry.SelectedValue = iProductCategoryID
            cmbSupplier.SelectedValue = iProductSupplierID
            txtProductSerch.Text = strProductName
            ' The combos and the search text are always filled, but a search runs only when a
            ' positive supplier id was passed in.
            If (iProductSupplierID > 0) Then
                btnSearch_Click(Nothing, Nothing)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function GetCommissionIndex(ByVal ColName As String) As Integer
        Try
            Dim intIndex As Integer = 0
            ' "Commission3" yields 3. A name whose remainder is not a number leaves intIndex at 0.
            Integer.TryParse(ColName.Replace("Commission", ""), intIndex)
            ' Only indexes from 1 through CategoryCommList.Count are returned. Any other value
            ' falls through to the Integer default of 0.
            If (intIndex > 0 And intIndex <= CategoryCommList.Count) Then
                Return intIndex
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub DeleteCategoryCommission(ByVal ProductCategoryCommissionID As Integer)
        Try
            ' Zero or negative ids are ignored. If the service call throws, the message is shown
            ' and the stored id and flag keep their values.
            If (ProductCategoryCommissionID > 0) Then
                oWS.ProductCategoryCommissionDelete(ProductCategoryCommissionID, cSession.DealerCode)
                IsNewProductCategoryCommissionCreated = False
                iProductCategoryCommissionID = 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Control Events"

    ''' <summary>
    ''' e.Handled is left unset, so the grid falls back to its own comparison of the two cells.
    ''' </summary>
    Private Sub dgvResults_SortCompare(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles dgvResults.SortCompare

    End Sub

    Private Sub dgvResults_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvResults.Sorted

    End Sub

    Private Sub dgvResults_ColumnSortModeChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvResults.ColumnSortModeChanged

    End Sub


#End Region

End Class
