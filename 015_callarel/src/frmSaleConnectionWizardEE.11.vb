' Narrows the handset and tariff drop-downs to what the current connection definition allows, and
' optionally to what suits the handset or tariff already picked. It also fills the add-on lists,
' sets the form title from the connection definition, chooses the customer validation level, and
' builds the other-network and tariff-type drop-downs. These methods share the form fields
' iConnectionDefinitionID, dtConnectionDefinitionComponent,
' dtConnectionDefinitionComponentProductClass and dtProduct. The Tag of cmbPhoneSearch and of
' cmbTariffSearch holds the Product picked in that box, and each filter reads the other box's Tag.
' PopulateOtherNetworks reads iNetworkID, which SetConnectionDefinitionDetail assigns, so that
' method must run first for the current network to be left out.
Imports Calritro.View.Common
Imports Calritro.View.Presenter

Partial Public Class frmSaleConnectionWizardEE
    Inherits callarel.frmBase

    ''' <summary>
    ''' Filter the handsets by connection defintions.
    ''' </summary>
    ''' <param name="dtHandsets"></param>
    ''' <remarks></remarks>
    Private Sub FilterHandsetsByConnectionDefintions(ByVal dtHandsets As DataTable)
        ' Filtering only starts once a tariff is picked (its Product in cmbTariffSearch.Tag); an
        ' empty or missing handset table, or no tariff, falls back to LoadDeviceList.
        If Not dtHandsets Is Nothing AndAlso dtHandsets.Rows.Count > 0 AndAlso Not cmbTariffSearch.Tag Is Nothing Then
            Dim ds As DataSet
            Dim dtFilter() As DataRow

            'find connection defintion component 
            'that has handsets restriction
            ds = New DataSet
            ' The check is on the component-to-product-class table, but the first loop reads
            ' dtConnectionDefinitionComponent; both must be loaded for the filter to give any
            ' rows.
            If Not dtConnectionDefinitionComponentProductClass Is Nothing AndAlso dtConnectionDefinitionComponentProductClass.Rows.Count > 0 Then

                Dim dr As DataRow
                Dim row As DataRow
                Dim count As Integer = 0 'count the number of tarrif
                Dim ProductList As String = "" 'Product list

                ' First stage gathers the IDs of the current definition's components with
                ' ProductTypeID 1 into a comma list, e.g. components 7 and 9 give "7,9". The
                ' Select runs again on every pass to find the last row, which must not get a
                ' trailing comma.
                For Each dr In dtConnectionDefinitionComponent.Select("ProductTypeID in(1) and ConnectionDefinitionID in(" & iConnectionDefinitionID & ")")
                    count += 1
                    If count = dtConnectionDefinitionComponent.Select("ProductTypeID in(1) and ConnectionDefinitionID in(" & iConnectionDefinitionID & ")").Length Then
                        'don't put comma if last item of not
                        ProductList &= CStr(dr("ConnectionDefinitionComponentID"))
                    Else
                        'separate with comma if not last item of not
                        ProductList &= CStr(dr("ConnectionDefinitionComponentID")) & ","
                    End If
                Next

                ' The counter is reset because the second loop uses the same last-item test on a
                ' different Select.
                count = 0
                Dim ConnectionDefinitionComponentIDList As String = ""

                If ProductList.Trim.Length > 0 Then
                    ' Second stage maps those components to product classes, e.g. "7,9" with class
                    ' rows 3, 3 and 5 gives "3,3,5"; repeated IDs do no harm inside an IN list.
                    For Each row In dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID in(" & ProductList & ")")
                        count += 1
                        If count = dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID in(" & ProductList & ")").Length Then
                            'don't put comma if last item of not
                            ConnectionDefinitionComponentIDList &= CStr(row("ProductClassID"))
                        Else
                            'separate with comma if not last item of not
                            ConnectionDefinitionComponentIDList &= CStr(row("ProductClassID")) & ","
                        End If
                    Next
                End If
                ' If no component maps to a class, nothing is merged and ds stays without tables,
                ' so the empty-list branch below clears the combo.
                If ConnectionDefinitionComponentIDList.Length > 0 Then
                    ' Keeps only handsets (ProductTypeID 1) whose class the definition allows;
                    ' Merge of the row array creates ds.Tables(0) from those rows.
                    dtFilter = dtHandsets.Select("ProductTypeID in(1) and ProductClassID in(" & ConnectionDefinitionComponentIDList & ")")
                    ds.Merge(dtFilter)
                End If
            End If

            ' ds has a table only when at least one handset passed the filter above.
            If Not ds Is Nothing AndAlso Not ds.Tables.Count <= 0 AndAlso Not ds.Tables(0).Rows.Count <= 0 Then
                If Not cmbPhoneSearch.Tag Is Nothing Then
                    ' Both branches bind the same list. The chosen handset stays selected when it
                    ' survived the filter; otherwise the blank row is selected.
                    If ds.Tables(0).Select("ProductID=" & CType(cmbPhoneSearch.Tag, Product).pProductID).Length = 0 Then
                        ' The blank row with ProductID -1 is added only if the filtered rows don't
                        ' hold one already, so the list never shows two blanks.
                        If ds.Tables(0).Select("ProductID=-1").Length = 0 Then
                            ' The blank handset row goes at the top of the list; the tariff list
                            ' below adds its blank at the end instead.
                            Dim row As DataRow = ds.Tables(0).NewRow()
                            ds.Tables(0).Rows.InsertAt(row, 0)
                            row("Name") = ""
                            row("ProductID") = -1
                        End If
                        ' DisplayMember and ValueMember are set after DataSource, and
                        ' SelectedValue last, so -1 picks the blank row that was just added.
                        cmbPhoneSearch.DataSource = ds.Tables(0).DefaultView
                        cmbPhoneSearch.DisplayMember = "Name"
                        cmbPhoneSearch.ValueMember = "ProductID"
                        cmbPhoneSearch.SelectedValue = -1
                    Else
                        If ds.Tables(0).Select("ProductID=-1").Length = 0 Then
                            Dim row As DataRow = ds.Tables(0).NewRow()
                            ds.Tables(0).Rows.InsertAt(row, 0)
                            row("Name") = ""
                            row("ProductID") = -1
                        End If
                        cmbPhoneSearch.DataSource = ds.Tables(0).DefaultView
                        cmbPhoneSearch.DisplayMember = "Name"
                        cmbPhoneSearch.ValueMember = "ProductID"
                        cmbPhoneSearch.SelectedValue = CType(cmbPhoneSearch.Tag, Product).pProductID
                    End If
                Else
                    If ds.Tables(0).Select("ProductID=-1").Length = 0 Then
                        Dim row As DataRow = ds.Tables(0).NewRow()
                        ds.Tables(0).Rows.InsertAt(row, 0)
                        row("Name") = ""
                        row("ProductID") = -1
                    End If
                    cmbPhoneSearch.DataSource = ds.Tables(0).DefaultView
                    cmbPhoneSearch.DisplayMember = "Name"
                    cmbPhoneSearch.ValueMember = "ProductID"
                    cmbPhoneSearch.SelectedValue = -1
                End If
            Else
                ' No handset matched, so the combo is unbound and left empty rather than still
                ' showing the previous list.
                cmbPhoneSearch.DataSource = Nothing
                cmbPhoneSearch.DisplayMember = "Name"
                cmbPhoneSearch.ValueMember = "ProductID"
                cmbPhoneSearch.SelectedValue = -1
            End If
        Else
            ' Falls back to the unfiltered device list.
            LoadDeviceList()

        End If
    End Sub

    ''' <summary>
    ''' Remove handset restriction based on product class and product type filter on the peoduct type search.
    ''' </summary>
    ''' <param name="dtHandsets"></param>
    ''' <returns>datatable</returns>
    ''' <remarks></remarks>
    Private Function RemoveHandsetRestriction(ByVal dtHandsets As DataTable) As DataTable
        ' Cached mapping of product classes to product categories, read from the session's dataset
        ' by table name.
        Dim dtProducClasstCategory As DataTable = cSession.dsCache.Tables("tblProductClassProductCategoryProductSearch")
        Dim dsProductClassProductCategory As New DataSet

        ' Ticking chkOverrideHTRestrictions skips the whole filter, and so does a missing or empty
        ' mapping; either way the input table comes back as it is.
        If Not chkOverrideHTRestrictions.Checked AndAlso Not dtProducClasstCategory Is Nothing AndAlso dtProducClasstCategory.Rows.Count > 0 Then
            If Not cmbTariffSearch.Tag Is Nothing Then
                Dim dtFilter() As DataRow
                If Not dtProduct Is Nothing AndAlso Not dtProduct.Rows.Count <= 0 Then
                    Dim iproductclassid As Integer
                    ' Finds the product class of the tariff held in cmbTariffSearch.Tag; this
                    ' tariff must be in dtProduct, because (0) needs at least one match.
                    iproductclassid = CInt(dtProduct.Select("ProductID = " & CType(cmbTariffSearch.Tag, Product).pProductID)(0)("ProductClassID"))


                    Dim iproductcategoryid As String = ""
                    Dim count As Integer = 0 'count the number of Product catedory
                    ' Builds a comma list of the categories mapped to that class, e.g. class 4
                    ' mapped to categories 2 and 8 gives "2,8"; the last row gets no trailing
                    ' comma.
                    For Each row In dtProducClasstCategory.Select("ProductClassID=" & iproductclassid)
                        count += 1

                        If count = dtProducClasstCategory.Select("ProductClassID=" & iproductclassid).Length Then
                            iproductcategoryid &= CStr(row("ProductCategoryID")) 'don't put comma if last item of not
                        Else
                            iproductcategoryid &= CStr(row("ProductCategoryID")) & "," 'separate with comma if not last item of not
                        End If
                    Next

                    If iproductcategoryid.Trim.Length > 0 Then
                        ' Drops every handset whose category is mapped to the tariff's class, e.g.
                        ' categories 2 and 8 above.
                        dtFilter = dtHandsets.Select("ProductCategoryID not in(" & iproductcategoryid & ")")
                        dsProductClassProductCategory.Merge(dtFilter)
                    End If
                End If
            End If
        End If

        ' If the filter left no rows, or never ran, the caller gets the original dtHandsets back
        ' rather than an empty table.
        If dsProductClassProductCategory.Tables.Count > 0 AndAlso dsProductClassProductCategory.Tables(0).Rows.Count > 0 Then
            Return dsProductClassProductCategory.Tables(0)
        Else
            Return dtHandsets
        End If
    End Function

    ''' <summary>
    ''' Gets add on such as services  insurance in productcs tatable.
    ''' </summary>
    ''' <param name="ConnectionDefinitionID"></param>
    ''' <remarks></remarks>
    Private Sub ListServiceItem(ByVal ConnectionDefinitionID As Integer)
        'related tarrifoption
        Try

            Dim newServiceItem As cListItems
            Dim strproductID As String
            Dim dr As DataRow
            Dim cst As Decimal
            Dim TariffOptionList() As DataRow
            Dim strCost As String
            Dim newInsuranceItem As cListItems
            ' strproductID starts as Nothing, which VB's & operator treats as an empty string, so
            ' the filter text begins with the IN clause.
            strproductID &= "ProductClassID in ("

            ' Each product class linked to the connection definition is added with a trailing "
            ' ,", e.g. classes 3 and 5 give "ProductClassID in (3 ,5 ,".
            For Each drCDComponent As DataRow In dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionID=" & ConnectionDefinitionID)
                strproductID &= drCDComponent("ProductClassID") & " ,"
            Next

            ' A trailing comma means at least one class was found; it is removed and the bracket
            ' closed, giving "ProductClassID in (3 ,5  )".
            If strproductID.EndsWith(",") Then
                strproductID = strproductID.Remove(strproductID.Length - 1, 1) & " )"
            Else
                ' With no classes the clause becomes the literal False, so every Select below
                ' matches no rows and the lists stay empty.
                strproductID = "False"
            End If


            ' ProductTypeID 4 rows with a supplier fill the tariff-option checklist.
            TariffOptionList = dtProduct.Select("bHasSupplier=1 and ProductTypeID=4 AND  " & strproductID)

            If Not chkTariffOptions Is Nothing Then

                chkTariffOptions.Items.Clear()

                For Each dr In TariffOptionList
                    ' The retail price is read again from dtProduct by ProductID, using the first
                    ' match, and rounded to 2 places for display, e.g. 12.345 shows as 12.34 under
                    ' Decimal.Round's banker's rounding.
                    cst = CDec(dtProduct.Select("ProductID=" & dr("ProductID"))(0)("RetailPrice"))
                    ' The item text is the name followed by the session's currency symbol and the
                    ' price; the ProductID is kept as the item's value.
                    strCost = dr("Name") & " " & cSession.CurrencySymbol & Decimal.Round(cst, 2)

                    newServiceItem = New cListItems(strCost, CInt(dr("ProductID")))
                    chkTariffOptions.Items.Add(newServiceItem)
                Next

            End If


            ' The same class clause picks ProductTypeID 6 rows for the services checklist.
            TariffOptionList = dtProduct.Select("bHasSupplier=1 and ProductTypeID=6 AND  " & strproductID)


            If Not chkServices Is Nothing Then

                chkServices.Items.Clear()


                For Each dr In TariffOptionList
                    cst = CDec(dtProduct.Select("ProductID=" & dr("ProductID"))(0)("RetailPrice"))
                    strCost = dr("Name") & " " & cSession.CurrencySymbol & Decimal.Round(cst, 2)
                    newInsuranceItem = New cListItems(strCost, CInt(dr("ProductID")))
                    chkServices.Items.Add(newInsuranceItem)
                Next

            End If


            ' ProductTypeID 11 rows fill cmbInsurance, which, unlike the two checklists, is
            ' cleared and filled without a null check.
            TariffOptionList = dtProduct.Select("bHasSupplier=1 and ProductTypeID=11 AND " & strproductID)
            Me.cmbInsurance.Items.Clear()

            For Each dr In TariffOptionList
                cst = CDec(dtProduct.Select("ProductID=" & dr("ProductID"))(0)("RetailPrice"))
                strCost = dr("Name") & " " & cSession.CurrencySymbol & Decimal.Round(cst, 2)
                newInsuranceItem = New cListItems(strCost, CInt(dr("ProductID")))
                cmbInsurance.Items.Add(newInsuranceItem)
            Next
            ' A "<<None>>" item with value 0 goes in at index 0 and is selected, so by default no
            ' insurance is chosen.
            newServiceItem = New cListItems("<<None>>", 0)
            cmbInsurance.Items.Insert(0, newServiceItem)
            cmbInsurance.SelectedIndex = 0

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Sets connection defintion detail to the form.
    ''' </summary>
    ''' <param name="ConnectionDefinitionID"></param>
    ''' <remarks></remarks>
    Private Function SetConnectionDefinitionDetail(ByVal ConnectionDefinitionID As Integer) As Boolean
        Try

            ' Only the first row for this definition is used; with no match the fields and title
            ' stay as they were, and the method still returns True.
            Dim drConnectionDefinition() As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & ConnectionDefinitionID)
            If drConnectionDefinition.Length > 0 Then
                iNetworkID = drConnectionDefinition(0)("NetworkID")
                iConnectionTypeID = drConnectionDefinition(0)("ConnectionTypeID")
                iServiceProviderID = drConnectionDefinition(0)("ServiceProviderID")
                bNonMobileConnection = drConnectionDefinition(0)("bNonMobileConnection")
                ' Connection type 1 sets the "new" title and 2 the "upgrade" title; any other type
                ' leaves the title unchanged.
                Select Case iConnectionTypeID
                    Case 1
                        Me.Text = mCommon.GetResourceString("frmSaleConnectionWizard_Text_New")
                    Case 2
                        Me.Text = mCommon.GetResourceString("frmSaleConnectionWizard_Text_Upgrade")
                End Select
                ' A prepay definition replaces the title set just above, whatever the connection
                ' type.
                If drConnectionDefinition(0)("bPrepay") Then
                    Me.Text = mCommon.GetResourceString("frmSaleConnectionWizard_Text_Prepay")
                End If
            End If

            Return True
        Catch ex As Exception
            ' After the message the function ends without a Return, so VB gives the caller False.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function

    ''' <summary>
    ''' Filter tariff by connection defintion.
    ''' </summary>
    ''' <param name="dtTariffs"></param>
    ''' <remarks></remarks>
    Private Sub FilterTariffsByConnectionDefintions(ByVal dtTariffs As DataTable)
        ' Mirror of the handset filter: it runs only once a handset is picked
        ' (cmbPhoneSearch.Tag), and otherwise falls back to LoadTariffList.
        If Not dtTariffs Is Nothing AndAlso dtTariffs.Rows.Count > 0 AndAlso Not cmbPhoneSearch.Tag Is Nothing Then
            Dim ds As DataSet
            Dim dtFilter() As DataRow
            'find connection defintion component 
            'that has tariff restriction
            ds = New DataSet
            Dim dr As DataRow
            Dim count As Integer = 0 'count the number of tarrif
            Dim ProductList As String = "" 'Product list

            ' Tariffs are components with ProductTypeID 2 or 3; their IDs are joined as in the
            ' handset filter, e.g. "11,12".
            For Each dr In dtConnectionDefinitionComponent.Select("ProductTypeID in(2,3) and ConnectionDefinitionID in(" & iConnectionDefinitionID & ")")
                count += 1
                If count = dtConnectionDefinitionComponent.Select("ProductTypeID in(2,3) and ConnectionDefinitionID in(" & iConnectionDefinitionID & ")").Length Then
                    'don't put comma if last item of not
                    ProductList &= CStr(dr("ConnectionDefinitionComponentID"))
                Else
                    'separate with comma if not last item of not
                    ProductList &= CStr(dr("ConnectionDefinitionComponentID")) & ","
                End If
            Next

            count = 0
            Dim ConnectionDefinitionComponentIDList As String = ""

            If ProductList.Trim.Length > 0 Then
                ' Maps the components to product class IDs in a comma list, with the same last-row
                ' test as above.
                For Each row As DataRow In dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID in(" & ProductList & ")")
                    count += 1
                    If count = dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID in(" & ProductList & ")").Length Then
                        'don't put comma if last item of not
                        ConnectionDefinitionComponentIDList &= CStr(row("ProductClassID"))
                    Else
                        'separate with comma if not last item of not
                        ConnectionDefinitionComponentIDList &= CStr(row("ProductClassID")) & ","
                    End If
                Next
            End If
            If ConnectionDefinitionComponentIDList.Length > 0 Then
                ' Keeps only tariff products (types 2 and 3) whose class the definition allows.
                dtFilter = dtTariffs.Select("ProductTypeID in(2,3) and ProductClassID in(" & ConnectionDefinitionComponentIDList & ")")
                ds.Merge(dtFilter)
            End If

            ' No matching tariff leaves ds without tables and the combo is cleared below.
            If Not ds Is Nothing AndAlso Not ds.Tables.Count <= 0 AndAlso Not ds.Tables(0).Rows.Count <= 0 Then
                If Not cmbTariffSearch.Tag Is Nothing Then


                    If ds.Tables(0).Select("ProductID=" & CType(cmbTariffSearch.Tag, Product).pProductID).Length = 0 Then
                        If ds.Tables(0).Select("ProductID=-1").Length = 0 Then
                            Dim row As DataRow = ds.Tables(0).NewRow()
                            row("Name") = ""
                            row("ProductID") = -1
                            ' Here the blank -1 row is added at the end of the list, not the start
                            ' as in the handset list.
                            ds.Tables(0).Rows.Add(row)
                        End If
                        cmbTariffSearch.DataSource = ds.Tables(0).DefaultView
                        cmbTariffSearch.DisplayMember = "Name"
                        cmbTariffSearch.ValueMember = "ProductID"
                        cmbTariffSearch.SelectedValue = -1
                    Else
                        If ds.Tables(0).Select("ProductID=-1").Length = 0 Then
                            Dim row As DataRow = ds.Tables(0).NewRow()
                            row("Name") = ""
                            row("ProductID") = -1
                            ds.Tables(0).Rows.Add(row)
                        End If
                        cmbTariffSearch.DataSource = ds.Tables(0).DefaultView
                        cmbTariffSearch.DisplayMember = "Name"
                        cmbTariffSearch.ValueMember = "ProductID"
                        cmbTariffSearch.SelectedValue = CType(cmbTariffSearch.Tag, Product).pProductID
                    End If
                Else
                    If ds.Tables(0).Select("ProductID=-1").Length = 0 Then
                        Dim row As DataRow = ds.Tables(0).NewRow()
                        row("Name") = ""
                        row("ProductID") = -1
                        ds.Tables(0).Rows.Add(row)
                    End If
                    cmbTariffSearch.DataSource = ds.Tables(0).DefaultView
                    cmbTariffSearch.DisplayMember = "Name"
                    cmbTariffSearch.ValueMember = "ProductID"
                    cmbTariffSearch.SelectedValue = -1
                End If
            Else
                ' Unbinds the tariff combo so no out-of-date tariffs stay selectable.
                cmbTariffSearch.DataSource = Nothing
                cmbTariffSearch.DisplayMember = "Name"
                cmbTariffSearch.ValueMember = "ProductID"
                cmbTariffSearch.SelectedValue = -1
            End If
        Else
            LoadTariffList()
        End If
    End Sub

    ''' <summary>
    ''' Remove tariff restriction based on product class and product type filter on the peoduct type search.
    ''' </summary>
    ''' <param name="dtTariffs"></param>
    ''' <returns>datatable</returns>
    ''' <remarks></remarks>
    Private Function RemoveTariffRestriction(ByVal dtTariffs As DataTable) As DataTable
        ' The same cached class-to-category mapping as in RemoveHandsetRestriction, read here in
        ' the other direction.
        Dim dtProducClasstCategory As DataTable = cSession.dsCache.Tables("tblProductClassProductCategoryProductSearch")
        Dim dsProductClassProductCategory As New DataSet

        If Not chkOverrideHTRestrictions.Checked AndAlso Not dtProducClasstCategory Is Nothing AndAlso dtProducClasstCategory.Rows.Count > 0 Then
            If Not cmbPhoneSearch.Tag Is Nothing Then
                Dim dtFilter() As DataRow
                If Not dtProduct Is Nothing AndAlso Not dtProduct.Rows.Count <= 0 Then

                    ' Finds the product category of the handset in cmbPhoneSearch.Tag; that
                    ' handset must be in dtProduct.
                    Dim iproductcategoryid As Integer = CInt(dtProduct.Select("ProductID = " & CType(cmbPhoneSearch.Tag, Product).pProductID)(0)("ProductCategoryID"))

                    Dim strproductclassid As String = ""
                    Dim count As Integer = 0 'count the number of tarrif
                    ' Collects the classes mapped to the handset's category, e.g. category 2
                    ' mapped to classes 4 and 6 gives "4,6".
                    For Each row In dtProducClasstCategory.Select("ProductCategoryID=" & iproductcategoryid)
                        count += 1

                        If count = dtProducClasstCategory.Select("ProductCategoryID=" & iproductcategoryid).Length Then
                            strproductclassid &= CStr(row("ProductClassID")) 'don't put comma if last item of not
                        Else
                            strproductclassid &= CStr(row("ProductClassID")) & "," 'separate with comma if not last item of not
                        End If
                    Next

                    If strproductclassid.Length > 0 Then
                        ' Drops every tariff whose class is in that list.
                        dtFilter = dtTariffs.Select("ProductClassID not in(" & strproductclassid & ")")
                        dsProductClassProductCategory.Merge(dtFilter)
                    End If
                End If
            End If
        End If

        ' As with handsets, an empty result returns the unfiltered dtTariffs.
        If dsProductClassProductCategory.Tables.Count > 0 AndAlso dsProductClassProductCategory.Tables(0).Rows.Count > 0 Then
            Return dsProductClassProductCategory.Tables(0)
        Else
            Return dtTariffs
        End If
    End Function

    ''' <summary>
    ''' Check null and return length of given array.
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns>integer</returns>
    ''' <remarks></remarks>
    Private Function CheckNullAndReturnArraySize(ByVal value As List(Of Calritro.View.Common.wsReference.ReferenceData)) As Integer
        Try
            ' A missing list counts as 0 items.
            Return If(value Is Nothing, 0, value.Count)
        Catch ex As Exception
            ' If an error is caught, the function ends without a Return and gives 0.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Determine customer mandetory field validation and return in integer.
    ''' </summary>
    ''' <returns>integer</returns>
    ''' <remarks></remarks>
    Private Function MandetoryFieldLevel() As CustomerFieldValidationLevel
        ' With mandatory-field validation switched off, the level is always NonConnection.
        Dim value As Boolean = bCustomerMandetoryFieldValidation

        If value Then
            Dim drConn() As DataRow
            ' An existing connection (iConnectionID not 0) takes priority over the connection
            ' definition when deciding on prepay.
            If iConnectionID <> 0 AndAlso Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                drConn = dtConnection.Select("ConnectionID =" & iConnectionID, Nothing, DataViewRowState.CurrentRows)
                If drConn.Length > 0 Then

                    ' bPrepay of the connection row picks ConnectionPrePay or
                    ' ConnectionNewContact; no matching row gives NonConnection.
                    value = drConn(0)("bPrepay")
                    If (value) Then
                        'If prepay = 1 then register conditions only
                        Return CustomerFieldValidationLevel.ConnectionPrePay
                    Else
                        Return CustomerFieldValidationLevel.ConnectionNewContact

                    End If
                Else
                    Return CustomerFieldValidationLevel.NonConnection
                End If
            Else
                ' With no connection yet, the level comes from the selected connection
                ' definition's bPrepay, provided dtConnectionDefinition has current rows.
                If Not dtConnectionDefinition Is Nothing AndAlso dtConnectionDefinition.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length > 0 Then

                    'If there are Tariffs based on the Connection type find out if the selected tariff is a pre pay
                    drConn = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)
                    If drConn.Length > 0 Then
                        value = drConn(0)("bPrepay")
                        If (value) Then
                            'if prepay = 1
                            Return CustomerFieldValidationLevel.ConnectionPrePay
                        Else
                            Return CustomerFieldValidationLevel.ConnectionNewContact
                        End If
                    Else
                        Return CustomerFieldValidationLevel.NonConnection
                    End If
                Else
                    Return CustomerFieldValidationLevel.NonConnection
                End If

            End If
        Else
            Return CustomerFieldValidationLevel.NonConnection
        End If

    End Function

    ''' <summary>
    ''' Fills cmdOtherNetworks with networks other than the current iNetworkID and the IDs 5 and 4,
    ''' with a "&lt;&lt;Not Set&gt;&gt;" row first.
    ''' </summary>
    Private Sub PopulateOtherNetworks()
        Try
            Dim snl As New DataSet
            Dim ds As DataSet = cSession.NetworksList

            ' The filtered rows are merged into a new DataSet, so inserting the blank row below
            ' does not touch the session's NetworksList table.
            snl.Merge(ds.Tables(0).Select("NetworkID not in (5,4," & iNetworkID & ")").Clone)
            Dim dr As DataRow = snl.Tables(0).NewRow
            ' NetworkID 0 marks the "<<Not Set>>" choice, and the combo starts on it.
            dr("NetworkID") = 0
            dr("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>")
            snl.Tables(0).Rows.InsertAt(dr, 0)

            cmdOtherNetworks.DataSource = snl.Tables(0).DefaultView
            cmdOtherNetworks.DisplayMember = "Name"
            cmdOtherNetworks.ValueMember = "NetworkID"
            cmdOtherNetworks.SelectedValue = 0

        Catch ex As Exception
            ' Errors are passed on to the caller instead of being shown here.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Manual populating of Tariff types
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PopulateTariffTypes()
        Dim dtTariffTypes As DataTable
        Dim drTariffTypes, drTariffTypesBlank, drTariffTypesPAYG As DataRow
        Dim dcTariffTypes As DataColumn
        Try
            ' Builds a one-column table in memory; Name is both the display text and the value, so
            ' SelectedValue is the shown string.
            dtTariffTypes = New DataTable("tblTariffType")
            dcTariffTypes = New DataColumn("Name")
            dcTariffTypes.DataType = Type.GetType("System.String")
            dtTariffTypes.Columns.Add(dcTariffTypes)

            drTariffTypesBlank = dtTariffTypes.NewRow
            drTariffTypes = dtTariffTypes.NewRow
            drTariffTypesPAYG = dtTariffTypes.NewRow

            drTariffTypesBlank = dtTariffTypes.NewRow
            drTariffTypesBlank("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>")
            ' The "<<Not Set>>" row goes in at index 0, ahead of "Contract" and "Pay as you go",
            ' which are added after it.
            dtTariffTypes.Rows.InsertAt(drTariffTypesBlank, 0)

            drTariffTypes("Name") = "Contract"
            dtTariffTypes.Rows.Add(drTariffTypes)

            drTariffTypesPAYG("Name") = "Pay as you go"
            dtTariffTypes.Rows.Add(drTariffTypesPAYG)

            ' No SelectedValue is set, so the combo shows its first row, "<<Not Set>>", when
            ' binding makes it current.
            cmbTariffType.DataSource = dtTariffTypes
            cmbTariffType.DisplayMember = "Name"
            cmbTariffType.ValueMember = "Name"
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
