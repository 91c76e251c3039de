' Narrows the phone and tariff combo boxes of the connection sale wizard to products the current
' connection definition allows, strips pairings that the cached category table restricts, fills
' the tariff option, service and insurance lists, and picks the customer field validation level.
' The filters follow one chain through shared form tables: iConnectionDefinitionID selects rows in
' dtConnectionDefinitionComponent, their component IDs select product classes in
' dtConnectionDefinitionComponentProductClass, and those classes select products. The handset
' filter needs a tariff already chosen in cmbTariffSearch.Tag, and the tariff filter needs a phone
' in cmbPhoneSearch.Tag; both Tags hold a Product. Each selection therefore narrows the other
' list. Filtered results are copied into new DataSets and bound through DefaultView, with a blank
' ProductID -1 row as the "nothing chosen" entry.
Option Compare Text

#Region " Imports "

Imports Calritro.View.Common.wsReference
Imports Calritro.View.Common

#End Region

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

#Region " Member Variables "

#End Region

#Region " Methods "

    ''' <summary>
    ''' Rebinds cmbPhoneSearch to the handsets allowed by the current connection definition. The
    ''' chain runs from handset components (ProductTypeID 1) of iConnectionDefinitionID, to their
    ''' product classes, to the handsets in those classes. When no handsets are passed in or no
    ''' tariff is chosen, it falls back to LoadDeviceList instead.
    ''' </summary>
    Private Sub FilterHandsetsByConnectionDefintions(ByVal dtHandsets As DataTable)
        If dtHandsets IsNot Nothing AndAlso dtHandsets.Rows.Count > 0 AndAlso cmbTariffSearch.Tag IsNot Nothing Then
            Dim dsHandsets As New DataSet
            ' If the component-to-product-class table is missing or empty, dsHandsets gets no
            ' tables, and the combo is cleared further down.
            If dtConnectionDefinitionComponentProductClass IsNot Nothing AndAlso dtConnectionDefinitionComponentProductClass.Rows.Count > 0 Then
                Dim iCount As Integer = 0
                Dim sFindExpression As String = ""
                Dim drConnectionDefinitionComponent() As DataRow = dtConnectionDefinitionComponent.Select("ProductTypeID in(1) and ConnectionDefinitionID in(" & iConnectionDefinitionID & ")")
                ' Joins the component IDs into a comma list with no trailing comma. The last row
                ' is found by comparing the running count to the size of the same Select, so IDs
                ' 5, 7 and 9 give "5,7,9".
                For Each dr As DataRow In drConnectionDefinitionComponent
                    iCount += 1
                    If iCount <> dtConnectionDefinitionComponent.Select("ProductTypeID in(1) and ConnectionDefinitionID in(" & iConnectionDefinitionID & ")").Length Then
                        sFindExpression &= CStr(dr.Item("ConnectionDefinitionComponentID")) & ","
                    Else
                        sFindExpression &= CStr(dr.Item("ConnectionDefinitionComponentID"))
                    End If
                Next
                Dim iCount2 As Integer = 0
                Dim sFindExpression2 As String = ""
                If sFindExpression.Trim.Length > 0 Then
                    ' Second hop, joined the same way. A class linked to two components appears
                    ' twice in the list, which the IN filter tolerates.
                    Dim drConnectionDefinitionComponentProductClass() As DataRow = dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID in(" & sFindExpression & ")")
                    For Each dr As DataRow In drConnectionDefinitionComponentProductClass
                        iCount2 += 1
                        If iCount2 <> dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID in(" & sFindExpression & ")").Length Then
                            sFindExpression2 &= CStr(dr.Item("ProductClassID")) & ","
                        Else
                            sFindExpression2 &= CStr(dr.Item("ProductClassID"))
                        End If
                    Next
                End If


                If sFindExpression2.Length > 0 Then
                    Dim drHandsets() As DataRow = dtHandsets.Select("ProductTypeID in(1) and ProductClassID in(" & sFindExpression2 & ")")
                    ' Merging the row array fills a new table in the empty DataSet with copies of
                    ' the rows and their schema. The placeholder row added below therefore lands
                    ' in the copy and not in dtHandsets.
                    dsHandsets.Merge(drHandsets)
                End If
            End If

            ' All three branches below do the same work. Each adds one blank placeholder row with
            ' ProductID -1 if it is absent, binds the view with Name and ProductID, and selects
            ' the placeholder, so no handset starts out chosen.
            If dsHandsets IsNot Nothing AndAlso dsHandsets.Tables.Count > 0 AndAlso dsHandsets.Tables(0).Rows.Count > 0 Then

                If cmbPhoneSearch.Tag IsNot Nothing Then
                    If dsHandsets.Tables(0).Select("ProductID=" & CType(cmbPhoneSearch.Tag, Product).pProductID).Length = 0 Then
                        If dsHandsets.Tables(0).Select("ProductID=-1").Length = 0 Then
                            Dim dr1 As DataRow = dsHandsets.Tables(0).NewRow()
                            ' InsertAt 0 puts the blank entry first in the list. Name and
                            ' ProductID are set on the same row object after it is inserted.
                            dsHandsets.Tables(0).Rows.InsertAt(dr1, 0)
                            dr1.Item("Name") = ""
                            dr1.Item("ProductID") = -1
                        End If
                        cmbPhoneSearch.DataSource = dsHandsets.Tables(0).DefaultView
                        cmbPhoneSearch.DisplayMember = "Name"
                        cmbPhoneSearch.ValueMember = "ProductID"
                        cmbPhoneSearch.SelectedValue = -1
                    Else
                        If dsHandsets.Tables(0).Select("ProductID=-1").Length = 0 Then
                            Dim dr As DataRow = dsHandsets.Tables(0).NewRow()
                            dsHandsets.Tables(0).Rows.InsertAt(dr, 0)
                            dr.Item("Name") = ""
                            dr.Item("ProductID") = -1
                        End If
                        cmbPhoneSearch.DataSource = dsHandsets.Tables(0).DefaultView
                        cmbPhoneSearch.DisplayMember = "Name"
                        cmbPhoneSearch.ValueMember = "ProductID"
                        cmbPhoneSearch.SelectedValue = -1
                    End If
                Else
                    If dsHandsets.Tables(0).Select("ProductID=-1").Length = 0 Then
                        Dim dr As DataRow = dsHandsets.Tables(0).NewRow()
                        dsHandsets.Tables(0).Rows.InsertAt(dr, 0)
                        dr.Item("Name") = ""
                        dr.Item("ProductID") = -1
                    End If
                    cmbPhoneSearch.DataSource = dsHandsets.Tables(0).DefaultView
                    cmbPhoneSearch.DisplayMember = "Name"
                    cmbPhoneSearch.ValueMember = "ProductID"
                    cmbPhoneSearch.SelectedValue = -1
                End If
            Else
                ' When no handset matches, the list is emptied, but DisplayMember and ValueMember
                ' are kept the same as on the bound path.
                cmbPhoneSearch.DataSource = Nothing
                cmbPhoneSearch.DisplayMember = "Name"
                cmbPhoneSearch.ValueMember = "ProductID"
                cmbPhoneSearch.SelectedValue = -1
            End If

        Else
            ' Without handsets or a selected tariff there is nothing to filter against, so the
            ' unfiltered device list is reloaded.
            LoadDeviceList()
        End If
    End Sub

    ''' <summary>
    ''' Drops handsets whose product category is tied to the selected tariff's product class in the
    ''' cached tblProductClassProductCategoryProductSearch table, unless chkOverrideHTRestrictions
    ''' is ticked. The original table comes back whenever no filter runs or the filter leaves no
    ''' rows.
    ''' </summary>
    Private Function RemoveHandsetRestriction(ByVal dtHandsets As DataTable) As DataTable

        Dim dtProductClassProductCategory As DataTable = cSession.dsCache.Tables("tblProductClassProductCategoryProductSearch")
        Dim dsHandsets As New DataSet
        If Not chkOverrideHTRestrictions.Checked AndAlso dtProductClassProductCategory IsNot Nothing AndAlso dtProductClassProductCategory.Rows.Count > 0 AndAlso cmbTariffSearch.Tag IsNot Nothing Then
            If dtProduct IsNot Nothing AndAlso dtProduct.Rows.Count > 0 Then
                ' Expects the selected tariff's ProductID to be present in dtProduct. The (0)
                ' index throws when it is not, and nothing in this method catches that.
                Dim proClass As Integer = dtProduct.Select("ProductID = " & CType(cmbTariffSearch.Tag, Product).pProductID)(0)("ProductClassID")
                Dim sFindExpression As String = ""
                Dim iCount As Integer = 0
                ' Category IDs linked to the tariff's class are joined with the same
                ' count-against-Select trick, for example "3,8".
                Dim drProductClassProductCategory() As DataRow = dtProductClassProductCategory.Select("ProductClassID=" & proClass)
                For Each dr As DataRow In drProductClassProductCategory
                    iCount += 1
                    If iCount <> dtProductClassProductCategory.Select("ProductClassID=" & proClass).Length Then
                        sFindExpression &= CStr(dr.Item("ProductCategoryID")) & ","
                    Else
                        sFindExpression &= CStr(dr.Item("ProductCategoryID"))
                    End If
                Next
                If sFindExpression.Trim.Length > 0 Then
                    ' NOT IN keeps handsets outside the listed categories. With "3,8", a handset
                    ' in category 5 stays and one in category 3 is removed.
                    Dim drHandsets() As DataRow = dtHandsets.Select("ProductCategoryID not in(" & sFindExpression & ")")
                    dsHandsets.Merge(drHandsets)
                End If
            End If
        End If
        ' An empty result means either no restriction applied or every handset was excluded. In
        ' both cases the input table is returned unchanged.
        If dsHandsets.Tables.Count > 0 AndAlso dsHandsets.Tables(0).Rows.Count > 0 Then
            Return dsHandsets.Tables(0)
        Else
            Return dtHandsets
        End If
    End Function

    ''' <summary>
    ''' Fills chkTariffOptions (ProductTypeID 4), chkServices (6) and cmbInsurance (11) with
    ''' products that have a supplier and whose class belongs to the given connection definition.
    ''' </summary>
    Private Sub ListServiceItem(ByVal ConnectionDefinitionID As Integer)
        Try
            Dim sFindExpression As String = ""
            Dim drConnectionDefinitionComponentProductClass() As DataRow = dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionID=" & ConnectionDefinitionID)
            For Each dr As DataRow In drConnectionDefinitionComponentProductClass
                ' Builds an OR chain of class tests, one per component product class row.
                sFindExpression &= "ProductClassID=" & dr("ProductClassID") & " OR "
            Next
            ' With no component product class rows for this definition, the expression matches no
            ' product, so the lists end up empty.
            If sFindExpression.Length > 0 Then
                ' Cutting the last three characters drops the trailing "OR " and leaves a harmless
                ' space. Classes 4 and 7 give "ProductClassID=4 OR ProductClassID=7 ".
                sFindExpression = sFindExpression.Remove(sFindExpression.Length - 3, 3)
            Else
                sFindExpression = "1=0"
            End If
            'Additional Settings for Dealer

            Dim dsDealerAdditionalSettings As DataSet = oWS.GetEbusinessProcessAdditionalSettings(cSession.DealerCode, MVNO_EBUSINESS_PROCESS_ID, 2)
            ' Product IDs from the dealer's additional settings for the MVNO process are gathered
            ' here. They are excluded from the tariff options only.
            Dim item As String = ""
            For Each dr As DataRow In dsDealerAdditionalSettings.Tables("tblEBusinessProcessAdditionalSetting").Rows
                item &= dr("items") & ","
            Next
            ' Strips the trailing comma, so "12,15," becomes "12,15".
            If item.Length > 1 Then
                item = item.Substring(0, item.Length - 1)
            End If

            Dim drTariffProduct() As DataRow
            ' With no dealer settings, the NOT IN clause is left out so that it never receives an
            ' empty list.
            If item = "" Then
                drTariffProduct = dtProduct.Select("bHasSupplier=1 and ProductTypeID=4 AND (" & sFindExpression & ")")
            Else
                drTariffProduct = dtProduct.Select("bHasSupplier=1 and ProductTypeID=4 AND (" & sFindExpression & ") AND ProductID not in (" & item & ")")
            End If

            If Not chkTariffOptions Is Nothing Then
                chkTariffOptions.Items.Clear()
                For Each dr As DataRow In drTariffProduct
                    ' The price is read again from dtProduct by ProductID. The label is the name,
                    ' a space, the currency symbol and the price rounded to two places.
                    ' Decimal.Round rounds midpoints to even, so 12.345 shows as 12.34. Each item
                    ' carries the ProductID as its value.
                    Dim price As Decimal = CDec(dtProduct.Select("ProductID=" & dr.Item("ProductID"))(0)("RetailPrice"))
                    Dim name As String = dr.Item("Name") & " " & cSession.CurrencySymbol & Decimal.Round(price, 2)
                    Dim pItem As New cListItems(name, CInt(dr("ProductID")))
                    chkTariffOptions.Items.Add(pItem)
                Next
            End If

            ' Services use the definition's class filter but not the dealer exclusion list.
            drTariffProduct = dtProduct.Select("bHasSupplier=1 and ProductTypeID=6 AND (" & sFindExpression & ")")
            If Not chkServices Is Nothing Then
                chkServices.Items.Clear()
                For Each dr As DataRow In drTariffProduct
                    Dim price As Decimal = CDec(dtProduct.Select("ProductID=" & dr.Item("ProductID"))(0)("RetailPrice"))
                    Dim name As String = dr.Item("Name") & " " & cSession.CurrencySymbol & Decimal.Round(price, 2)
                    Dim pItem As New cListItems(name, CInt(dr("ProductID")))
                    chkServices.Items.Add(pItem)
                Next
            End If

            ' Unlike the two checked lists, cmbInsurance is used without a null check.
            drTariffProduct = dtProduct.Select("bHasSupplier=1 and ProductTypeID=11 AND (" & sFindExpression & ")")
            cmbInsurance.Items.Clear()
            For Each dr As DataRow In drTariffProduct
                Dim price As Decimal = CDec(dtProduct.Select("ProductID=" & dr.Item("ProductID"))(0)("RetailPrice"))
                Dim name As String = dr.Item("Name") & " " & cSession.CurrencySymbol & Decimal.Round(price, 2)
                Dim pItem As New cListItems(name, CInt(dr("ProductID")))
                cmbInsurance.Items.Add(pItem)
            Next

            ' "<<None>>", with value 0, is inserted first and selected, so the default is no
            ' insurance.
            Dim pNone As New cListItems("<<None>>", 0)
            cmbInsurance.Items.Insert(0, pNone)
            cmbInsurance.SelectedIndex = 0
        Catch ex As Exception
            ' Any failure, including the web service call, is shown in a message box. Lists filled
            ' before the failure keep their new items.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the definition's network, connection type, service provider and non-mobile flag into
    ''' the form fields and sets the window title. It returns True even when no row matches, leaving
    ''' the fields as they were. After an exception and its message box, the function returns False,
    ''' the default Boolean.
    ''' </summary>
    Private Function SetConnectionDefinitionDetail(ByVal ConnectionDefinitionID As Integer) As Boolean
        Try
            Dim dr() As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & ConnectionDefinitionID)
            If dr.Length > 0 Then
                iNetworkID = dr(0).Item("NetworkID")

                iConnectionTypeID = dr(0).Item("ConnectionTypeID")
                iServiceProviderID = dr(0)("ServiceProviderID")
                bNonMobileConnection = dr(0)("bNonMobileConnection")
                ' Only the New and Upgrade types change the title. Other types keep the current
                ' one.
                Select Case iConnectionTypeID
                    Case enumConnectionType.NewConnection
                        Me.Text = GetResourceString("frmSaleConnectionWizard_Text_New")
                    Case enumConnectionType.Upgrade
                        Me.Text = GetResourceString("frmSaleConnectionWizard_Text_Upgrade")
                End Select
                ' The prepay check runs last, so its title replaces the one set by connection
                ' type.
                If dr(0)("bPrepay") Then
                    Me.Text = GetResourceString("frmSaleConnectionWizard_Text_Prepay")
                End If
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Mirror of the handset filter for tariffs (ProductTypeID 2 and 3), driven by the phone chosen
    ''' in cmbPhoneSearch.Tag. The component product class table is consulted only when the
    ''' definition has tariff components. When there are no tariffs or no phone is chosen,
    ''' LoadTariffList runs instead.
    ''' </summary>
    Private Sub FilterTariffsByConnectionDefintions(ByVal dtTariffs As DataTable)
        If dtTariffs IsNot Nothing AndAlso dtTariffs.Rows.Count > 0 AndAlso cmbPhoneSearch.Tag IsNot Nothing Then
            Dim dsConnectionDefinitionTariff As New DataSet
            Dim iCount As Integer = 0
            Dim sFindExpression As String = ""
            Dim drConnectionDefinitionComponent() As DataRow = dtConnectionDefinitionComponent.Select("ProductTypeID in(2,3) and ConnectionDefinitionID in(" & iConnectionDefinitionID & ")")
            For Each dr As DataRow In drConnectionDefinitionComponent
                iCount += 1
                If iCount <> dtConnectionDefinitionComponent.Select("ProductTypeID in(2,3) and ConnectionDefinitionID in(" & iConnectionDefinitionID & ")").Length Then
                    sFindExpression &= CStr(dr.Item("ConnectionDefinitionComponentID")) & ","
                Else
                    sFindExpression &= CStr(dr.Item("ConnectionDefinitionComponentID"))
                End If
            Next
            Dim iCount2 As Integer = 0
            Dim sFindExpression2 As String = ""
            If sFindExpression.Trim.Length > 0 Then
                Dim drConnectionDefinitionComponentProductClass() As DataRow = dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID in(" & sFindExpression & ")")
                For Each dr As DataRow In drConnectionDefinitionComponentProductClass
                    iCount2 += 1
                    ' A class shared by several tariff components is listed more than once, which
                    ' IN tolerates.
                    If iCount2 <> dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID in(" & sFindExpression & ")").Length Then
                        sFindExpression2 &= CStr(dr.Item("ProductClassID")) & ","
                    Else
                        sFindExpression2 &= CStr(dr.Item("ProductClassID"))
                    End If
                Next
            End If
            If sFindExpression2.Length > 0 Then
                Dim drTariffs() As DataRow = dtTariffs.Select("ProductTypeID in(2,3) and ProductClassID in(" & sFindExpression2 & ")")
                ' Copies the matching rows into a new table, so the placeholder added below does
                ' not touch dtTariffs.
                dsConnectionDefinitionTariff.Merge(drTariffs)
            End If

            ' The three branches bind identically and select the -1 placeholder, so no tariff
            ' starts out chosen.
            If dsConnectionDefinitionTariff IsNot Nothing AndAlso dsConnectionDefinitionTariff.Tables.Count > 0 AndAlso dsConnectionDefinitionTariff.Tables(0).Rows.Count > 0 Then

                If cmbTariffSearch.Tag IsNot Nothing Then
                    If dsConnectionDefinitionTariff.Tables(0).Select("ProductID=" & CType(cmbTariffSearch.Tag, Product).pProductID).Length = 0 Then
                        If dsConnectionDefinitionTariff.Tables(0).Select("ProductID=-1").Length = 0 Then
                            Dim dr1 As DataRow = dsConnectionDefinitionTariff.Tables(0).NewRow
                            dr1.Item("Name") = ""
                            dr1.Item("ProductID") = -1
                            ' Rows.Add puts the blank tariff placeholder at the end of the list,
                            ' whereas the handset placeholder goes first. Its fields are set
                            ' before the row is added.
                            dsConnectionDefinitionTariff.Tables(0).Rows.Add(dr1)
                        End If

                        cmbTariffSearch.DataSource = dsConnectionDefinitionTariff.Tables(0).DefaultView
                        cmbTariffSearch.DisplayMember = "Name"
                        cmbTariffSearch.ValueMember = "ProductID"
                        cmbTariffSearch.SelectedValue = -1
                    Else
                        If dsConnectionDefinitionTariff.Tables(0).Select("ProductID=-1").Length = 0 Then
                            Dim dr As DataRow = dsConnectionDefinitionTariff.Tables(0).NewRow
                            dr.Item("Name") = ""
                            dr.Item("ProductID") = -1
                            dsConnectionDefinitionTariff.Tables(0).Rows.Add(dr)
                        End If

                        cmbTariffSearch.DataSource = dsConnectionDefinitionTariff.Tables(0).DefaultView
                        cmbTariffSearch.DisplayMember = "Name"
                        cmbTariffSearch.ValueMember = "ProductID"
                        cmbTariffSearch.SelectedValue = -1
                    End If
                Else
                    If dsConnectionDefinitionTariff.Tables(0).Select("ProductID=-1").Length = 0 Then
                        Dim dr As DataRow = dsConnectionDefinitionTariff.Tables(0).NewRow
                        dr.Item("Name") = ""
                        dr.Item("ProductID") = -1
                        dsConnectionDefinitionTariff.Tables(0).Rows.Add(dr)
                    End If

                    cmbTariffSearch.DataSource = dsConnectionDefinitionTariff.Tables(0).DefaultView
                    cmbTariffSearch.DisplayMember = "Name"
                    cmbTariffSearch.ValueMember = "ProductID"
                    cmbTariffSearch.SelectedValue = -1

                End If
            Else
                ' When no tariff matches, the list is emptied, but the member names stay as on the
                ' bound path.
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
    ''' Reverse of the handset restriction. The selected handset's category leads to its linked
    ''' product classes, and tariffs in those classes are removed unless chkOverrideHTRestrictions
    ''' is ticked. The input table is returned when nothing is filtered or nothing would remain.
    ''' </summary>
    Private Function RemoveTariffRestriction(ByVal dtTariffs As DataTable) As DataTable
        Dim dtProductClassProductCategory As DataTable = cSession.dsCache.Tables("tblProductClassProductCategoryProductSearch")
        Dim dsTariffs As New DataSet
        If Not chkOverrideHTRestrictions.Checked AndAlso dtProductClassProductCategory IsNot Nothing AndAlso dtProductClassProductCategory.Rows.Count > 0 AndAlso cmbPhoneSearch.Tag IsNot Nothing Then
            If dtProduct IsNot Nothing AndAlso dtProduct.Rows.Count > 0 Then
                ' Expects the selected phone's ProductID to exist in dtProduct. The (0) index
                ' throws when it does not.
                Dim proCategory As Integer = dtProduct.Select("ProductID = " & CType(cmbPhoneSearch.Tag, Product).pProductID)(0)("ProductCategoryID")
                Dim sFindExpression As String = ""
                Dim iCount As Integer = 0
                Dim drProductClassProductCategory() As DataRow = dtProductClassProductCategory.Select("ProductCategoryID=" & proCategory)
                For Each dr As DataRow In drProductClassProductCategory
                    iCount += 1
                    If iCount <> dtProductClassProductCategory.Select("ProductCategoryID=" & proCategory).Length Then
                        sFindExpression &= CStr(dr.Item("ProductClassID")) & ","
                    Else
                        sFindExpression &= CStr(dr.Item("ProductClassID"))
                    End If
                Next
                If sFindExpression.Length > 0 Then
                    ' Keeps tariffs outside the listed classes. With "4,7", a tariff of class 9
                    ' stays and one of class 4 is dropped.
                    Dim dr1() As DataRow = dtTariffs.Select("ProductClassID not in(" & sFindExpression & ")")
                    dsTariffs.Merge(dr1)
                End If
            End If
        End If
        If dsTariffs.Tables.Count > 0 AndAlso dsTariffs.Tables(0).Rows.Count > 0 Then
            Return dsTariffs.Tables(0)
        Else
            Return dtTariffs
        End If
    End Function

    ''' <summary>
    ''' Returns the element count, or 0 for Nothing, so callers can size arrays without a separate
    ''' null test.
    ''' </summary>
    Private Function CheckNullAndReturnArraySize(ByVal value As List(Of ReferenceData)) As Integer
        Try
            If value Is Nothing Then
                Return 0
            Else
                Return value.Count
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Picks how strictly customer fields are validated. When bCustomerMandetoryFieldValidation is
    ''' off, the level is always NonConnection. Otherwise an existing connection's own prepay flag
    ''' decides the level before the connection definition is considered.
    ''' </summary>
    Private Function MandetoryFieldLevel() As CustomerFieldValidationLevel
        If bCustomerMandetoryFieldValidation Then
            If iConnectionID <> 0 AndAlso dtConnection IsNot Nothing AndAlso dtConnection.Rows.Count > 0 Then
                ' CurrentRows leaves out deleted rows, so a connection removed in memory is
                ' treated as not found and gives NonConnection.
                Dim dr() As DataRow = dtConnection.Select("ConnectionID =" & iConnectionID, Nothing, DataViewRowState.CurrentRows)
                If dr.Length > 0 Then
                    If dr(0).Item("bPrepay") Then
                        Return CustomerFieldValidationLevel.ConnectionPrePay
                    Else
                        Return CustomerFieldValidationLevel.ConnectionNewContact
                    End If
                Else
                    Return CustomerFieldValidationLevel.NonConnection
                End If
            Else
                ' The definition is consulted only when the table has at least one current row.
                ' The matched definition's bPrepay then chooses between the prepay and
                ' new-contract levels.
                If dtConnectionDefinition IsNot Nothing AndAlso dtConnectionDefinition.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                    Dim dr() As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)
                    If dr.Length > 0 Then
                        If dr(0).Item("bPrepay") Then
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

#End Region

End Class
