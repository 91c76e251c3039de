' Filters the sale wizard's handset and tariff combo boxes so each shows only products allowed for
' the current connection definition and for whatever is already chosen in the other box. It also
' fills the tariff option, service and insurance lists, copies connection definition details into
' form state, and fills the other-network and tariff-type combos. All of this works from
' form-level tables (dtProduct, dtConnectionDefinition, dtConnectionDefinitionComponent,
' dtConnectionDefinitionComponentProductClass) and from the Product objects held in
' cmbPhoneSearch.Tag and cmbTariffSearch.Tag. SetConnectionDefinitionDetail sets
' iServiceProviderID, which PopulateOtherNetworks later reads. Option Compare Text makes string
' comparisons here case-insensitive.
Option Compare Text

Imports Calritro.View.Common.wsReference

Partial Public Class frmSaleConectionWizardNEW
    Inherits callarel.frmBase

#Region "Fields"
    ''' <summary>
    ''' Network of the selected connection definition, set by SetConnectionDefinitionDetail.
    ''' </summary>
    Dim iNetworkID As Integer

    ''' <summary>
    ''' Copied from the definition's bNonMobileConnection column by SetConnectionDefinitionDetail.
    ''' </summary>
    Private bNonMobileConnection As Boolean

    ''' <summary>
    ''' Bound by PopulateOtherNetworks to the networks of other service providers.
    ''' </summary>
    Friend WithEvents cmdOtherNetworks As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Bound by PopulateTariffTypes to a small built-in list of tariff types.
    ''' </summary>
    Friend WithEvents cmbTariffType As System.Windows.Forms.ComboBox

#End Region

#Region "Functions"

    ''' <summary>
    ''' Limits the handsets in cmbPhoneSearch to the product classes that the current definition's
    ''' handset components (ProductTypeID 1) allow. It maps component IDs to product classes and
    ''' keeps matching handsets, then binds them with a blank -1 row on top. It falls back to
    ''' LoadDeviceList when there are no handsets or no tariff is picked yet.
    ''' </summary>
    Private Sub FilterHandsetsByConnectionDefintions(ByVal dtHandsets As DataTable)

        If Not dtHandsets Is Nothing AndAlso dtHandsets.Rows.Count > 0 Then
        Else
            LoadDeviceList()
            Exit Sub
        End If

        If Not cmbTariffSearch.Tag Is Nothing Then
        Else
            LoadDeviceList()
            Exit Sub
        End If

        Dim ds As New DataSet
        ' With no component-to-class links, ds stays empty, so the jump leads to the branch that
        ' unbinds the combo.
        If Not dtConnectionDefinitionComponentProductClass Is Nothing AndAlso dtConnectionDefinitionComponentProductClass.Rows.Count > 0 Then
        Else
            GoTo continueNoRestriction
        End If

        Dim iInquery As Integer = 0
        Dim sConnectionDefinitionComponentID As String = ""
        ' Builds a comma-joined ID list for the in() filter. The Select is run again on each pass
        ' to spot the last row, which gets no trailing comma. For example, components 5 and 9 give
        ' "5,9".
        For Each dr As DataRow In dtConnectionDefinitionComponent.Select("ProductTypeID in(1) and ConnectionDefinitionID in(" & iConnectionDefinitionID & ")")

            iInquery = iInquery + 1
            If iInquery = dtConnectionDefinitionComponent.Select("ProductTypeID in(1) and ConnectionDefinitionID in(" & iConnectionDefinitionID & ")").Length Then
                sConnectionDefinitionComponentID = sConnectionDefinitionComponentID & CStr(dr("ConnectionDefinitionComponentID"))
            Else
                sConnectionDefinitionComponentID = sConnectionDefinitionComponentID & CStr(dr("ConnectionDefinitionComponentID")) & ","
            End If
        Next

        Dim iInquery1 As Integer = 0
        Dim sProductClassID As String = ""
        ' Keeps an empty in() list out of the filter expression.
        If sConnectionDefinitionComponentID.Trim.Length > 0 Then
            For Each dr1 As DataRow In dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID in(" & sConnectionDefinitionComponentID & ")")

                iInquery1 = iInquery1 + 1
                If iInquery1 = dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID in(" & sConnectionDefinitionComponentID & ")").Length Then
                    sProductClassID = sProductClassID & CStr(dr1("ProductClassID"))
                Else
                    sProductClassID = sProductClassID & CStr(dr1("ProductClassID")) & ","
                End If
            Next
        End If

        If sProductClassID.Length > 0 Then
            ' Merging a row array adds a table with the source schema to the empty DataSet, so
            ' Tables(0) holds the matching handsets.
            Dim drExisting() As DataRow = dtHandsets.Select("ProductTypeID in(1) and ProductClassID in(" & sProductClassID & ")")
            ds.Merge(drExisting)
        End If

continueNoRestriction:
        ' With no matching handsets the combo is unbound, leaving the user nothing to pick.
        If Not ds Is Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
        Else
            cmbPhoneSearch.DataSource = Nothing
            cmbPhoneSearch.DisplayMember = "Name"
            cmbPhoneSearch.ValueMember = "ProductID"
            cmbPhoneSearch.SelectedValue = -1
            Exit Sub
        End If

        ' Every branch binds the same way, with a single blank -1 row first and that row selected,
        ' whether or not the chosen handset survived the filter.
        If Not cmbPhoneSearch.Tag Is Nothing Then
            If ds.Tables(0).Select("ProductID=" & CType(cmbPhoneSearch.Tag, Product).pProductID).Length = 0 Then
                ' The blank row is inserted only once. Its fields are set after InsertAt because
                ' the row is already in the table.
                If ds.Tables(0).Select("ProductID=-1").Length = 0 Then
                    Dim dr As DataRow = ds.Tables(0).NewRow
                    ds.Tables(0).Rows.InsertAt(dr, 0)
                    dr("Name") = ""
                    dr("ProductID") = -1
                End If
                cmbPhoneSearch.DataSource = ds.Tables(0).DefaultView
                cmbPhoneSearch.DisplayMember = "Name"
                cmbPhoneSearch.ValueMember = "ProductID"
                cmbPhoneSearch.SelectedValue = -1
            Else

                If ds.Tables(0).Select("ProductID=-1").Length = 0 Then
                    Dim dr1 As DataRow = ds.Tables(0).NewRow
                    ds.Tables(0).Rows.InsertAt(dr1, 0)
                    dr1("Name") = ""
                    dr1("ProductID") = -1
                End If
                cmbPhoneSearch.DataSource = ds.Tables(0).DefaultView
                cmbPhoneSearch.DisplayMember = "Name"
                cmbPhoneSearch.ValueMember = "ProductID"
                cmbPhoneSearch.SelectedValue = -1
            End If

        Else
            If ds.Tables(0).Select("ProductID=-1").Length = 0 Then
                Dim dr As DataRow = ds.Tables(0).NewRow
                ds.Tables(0).Rows.InsertAt(dr, 0)
                dr("Name") = ""
                dr("ProductID") = -1
            End If
            cmbPhoneSearch.DataSource = ds.Tables(0).DefaultView
            cmbPhoneSearch.DisplayMember = "Name"
            cmbPhoneSearch.ValueMember = "ProductID"
            cmbPhoneSearch.SelectedValue = -1
        End If
    End Sub
    ''' <summary>
    ''' Removes handsets whose category is restricted for the chosen tariff's product class, using
    ''' the cached restriction table. It returns the input table unchanged if the override box is
    ''' ticked, there are no restrictions, no tariff is chosen, or dtProduct is empty. It also does
    ''' so when the filter would leave no rows.
    ''' </summary>
    Private Function RemoveHandsetRestriction(ByVal dtHandsets As DataTable) As DataTable
        Dim dtRestrictions As DataTable = Calritro.View.Common.cSession.dsCache.Tables("tblProductClassProductCategoryProductSearch")
        Dim ds1 As New DataSet
        If chkOverrideHTRestrictions.Checked OrElse dtRestrictions Is Nothing OrElse dtRestrictions.Rows.Count <= 0 OrElse cmbTariffSearch.Tag Is Nothing Then GoTo continuseNoRestriction


        If Not dtProduct Is Nothing AndAlso dtProduct.Rows.Count > 0 Then
        Else
            GoTo continuseNoRestriction
        End If

        ' Index 0 requires the chosen tariff's product to be present in dtProduct.
        Dim iProductClassID As Integer = dtProduct.Select("ProductID = " & CType(cmbTariffSearch.Tag, Product).pProductID)(0)("ProductClassID")
        Dim sProductCategory As String = ""
        Dim iInquery As Integer = 0
        ' Collects the categories linked to the tariff's class. For example, if class 4 is linked
        ' to categories 2 and 7, the list is "2,7" and handsets in those categories are dropped.
        For Each dr As DataRow In dtRestrictions.Select("ProductClassID=" & iProductClassID)

            iInquery = iInquery + 1
            If iInquery = dtRestrictions.Select("ProductClassID=" & iProductClassID).Length Then
                sProductCategory = sProductCategory & CStr(dr("ProductCategoryID"))
            Else
                sProductCategory = sProductCategory & CStr(dr("ProductCategoryID")) & ","
            End If
        Next

        If sProductCategory.Trim.Length > 0 Then
            Dim drdrProduct() As DataRow = dtHandsets.Select("ProductCategoryID not in(" & sProductCategory & ")")
            ds1.Merge(drdrProduct)
        End If

' ds1 is still empty when reached by a jump, so the unfiltered table is returned.
continuseNoRestriction:
        If ds1.Tables.Count > 0 AndAlso ds1.Tables(0).Rows.Count > 0 Then
            Return ds1.Tables(0)
        Else
            Return dtHandsets
        End If
    End Function
    ''' <summary>
    ''' Fills the tariff options (type 4) and services (type 6) check lists and the insurance combo
    ''' (type 11) for one connection definition. Only products with a supplier in the definition's
    ''' product classes are listed, sorted by name, each shown as "name, currency symbol, price".
    ''' </summary>
    Private Sub ListServiceItem(ByVal ConnectionDefinitionID As Integer)
        Try


            Dim dt() As DataRow
            Dim price As Decimal

            'Tariff Options
            Dim strCriteria As String = "ProductClassID in ("
            ' Reads the definition ID directly from the component-product-class rows, not through
            ' the component table.
            For Each dr As DataRow In dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionID=" & ConnectionDefinitionID)
                strCriteria = strCriteria & dr("ProductClassID") & ","
            Next
            ' The last comma is removed. With product classes 3 and 8 the string becomes
            ' "ProductClassID in (3,8)"; with none, no product matches.
            If strCriteria.EndsWith(",") Then
                strCriteria = strCriteria.Remove(strCriteria.Length - 1, 1) & ")"
            Else
                strCriteria = "False"
            End If

            dt = dtProduct.Select("bHasSupplier=1 and ProductTypeID=4 AND (" & strCriteria & ")", "Name ASC")
            ' The two check lists are skipped when absent. The insurance combo is used
            ' unconditionally.
            If chkTariffOptions IsNot Nothing Then
                chkTariffOptions.Items.Clear()
                For Each dr As DataRow In dt
                    ' The retail price is looked up again by ProductID. Decimal.Round uses
                    ' banker's rounding, so 12.345 shows as 12.34.
                    price = dtProduct.Select("ProductID=" & dr("ProductID"))(0)("RetailPrice")
                    Dim objValue As String = dr("Name") & " " & Calritro.View.Common.cSession.CurrencySymbol & Decimal.Round(price, 2)
                    Dim item As New cListItems(objValue, dr("ProductID"))
                    chkTariffOptions.Items.Add(item)
                Next
            End If


            ''Services
            dt = dtProduct.Select("bHasSupplier=1 and ProductTypeID=6 AND (" & strCriteria & ")", "Name ASC")
            If chkServices IsNot Nothing Then
                chkServices.Items.Clear()
                For Each dr As DataRow In dt
                    price = dtProduct.Select("ProductID=" & dr("ProductID"))(0)("RetailPrice")
                    Dim objValue As String = dr("Name") & " " & Calritro.View.Common.cSession.CurrencySymbol & Decimal.Round(price, 2)
                    Dim item As New cListItems(objValue, dr("ProductID"))
                    chkServices.Items.Add(item)
                Next
            End If


            'Insurance
            dt = dtProduct.Select("bHasSupplier=1 and ProductTypeID=11 AND (" & strCriteria & ")", "Name ASC")
            cmbInsurance.Items.Clear()
            For Each dr As DataRow In dt
                price = dtProduct.Select("ProductID=" & dr("ProductID"))(0)("RetailPrice")
                Dim objValue As String = dr("Name") & " " & Calritro.View.Common.cSession.CurrencySymbol & Decimal.Round(price, 2)
                Dim item As New cListItems(objValue, dr("ProductID"))
                cmbInsurance.Items.Add(item)
            Next
            ' A "<<None>>" entry with value 0 is put first and selected, so no insurance is the
            ' default.
            Dim it As New cListItems("<<None>>", 0)
            cmbInsurance.Items.Insert(0, it)
            cmbInsurance.SelectedIndex = 0

        Catch ex As Exception
            ' An error is shown in a message box, and the lists stay as far as they were filled.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Copies network, connection type, service provider and non-mobile flag from the definition
    ''' row into fields and sets the form caption. It returns True even when no row matches. After
    ''' an exception it shows a message and returns the default False.
    ''' </summary>
    Private Function SetConnectionDefinitionDetail(ByVal ConnectionDefinitionID As Integer) As Boolean
        Try
            Dim dr() As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & ConnectionDefinitionID)
            If dr.Length > 0 Then
                iNetworkID = dr(0)("NetworkID")
                iConnectionTypeID = dr(0)("ConnectionTypeID")
                iServiceProviderID = dr(0)("ServiceProviderID")
                bNonMobileConnection = dr(0)("bNonMobileConnection")
                ' Type 1 gets the "new" caption and type 2 the "upgrade" caption. Any other type
                ' leaves the caption as it was.
                Select Case iConnectionTypeID
                    Case 1
                        Me.Text = mCommon.GetResourceString("frmSaleConnectionWizard_Text_New")
                    Case 2
                        Me.Text = mCommon.GetResourceString("frmSaleConnectionWizard_Text_Upgrade")
                End Select
                ' Checked after the type switch, so the prepay caption wins over new or upgrade.
                If dr(0)("bPrepay") Then
                    Me.Text = mCommon.GetResourceString("frmSaleConnectionWizard_Text_Prepay")
                End If
            End If
            Return True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
    ''' <summary>
    ''' Mirror of FilterHandsetsByConnectionDefintions for tariffs (ProductTypeID 2 or 3). It
    ''' depends on a handset being chosen and binds cmbTariffSearch. The blank -1 row is appended
    ''' and the view sorted by Name, so the empty name sorts to the top.
    ''' </summary>
    Private Sub FilterTariffsByConnectionDefintions(ByVal dtTariffs As DataTable)

        If Not dtTariffs Is Nothing AndAlso dtTariffs.Rows.Count > 0 Then
        Else
            LoadTariffList()
            Exit Sub
        End If

        If Not cmbPhoneSearch.Tag Is Nothing Then
        Else
            LoadTariffList()
            Exit Sub
        End If

        Dim ds As New DataSet
        Dim iInquery As Integer = 0
        Dim sConnectionDefinitionComponentID As String = ""
        ' Uses the form's iConnectionDefinitionID, not a parameter.
        For Each dr As DataRow In dtConnectionDefinitionComponent.Select("ProductTypeID in(2,3) and ConnectionDefinitionID in(" & iConnectionDefinitionID & ")")

            iInquery = iInquery + 1
            If iInquery = dtConnectionDefinitionComponent.Select("ProductTypeID in(2,3) and ConnectionDefinitionID in(" & iConnectionDefinitionID & ")").Length Then
                sConnectionDefinitionComponentID = sConnectionDefinitionComponentID & CStr(dr("ConnectionDefinitionComponentID"))
            Else
                sConnectionDefinitionComponentID = sConnectionDefinitionComponentID & CStr(dr("ConnectionDefinitionComponentID")) & ","
            End If
        Next

        Dim iInquery1 As Integer = 0
        Dim sProductClassID As String = ""
        If sConnectionDefinitionComponentID.Trim.Length > 0 Then
            For Each dr1 As DataRow In dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID in(" & sConnectionDefinitionComponentID & ")")

                iInquery1 = iInquery1 + 1
                If iInquery1 = dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID in(" & sConnectionDefinitionComponentID & ")").Length Then
                    sProductClassID = sProductClassID & CStr(dr1("ProductClassID"))
                Else
                    sProductClassID = sProductClassID & CStr(dr1("ProductClassID")) & ","
                End If
            Next
        End If

        If sProductClassID.Length > 0 Then
            Dim drExisting() As DataRow = dtTariffs.Select("ProductTypeID in(2,3) and ProductClassID in(" & sProductClassID & ")")
            ds.Merge(drExisting)
        End If

        ' No matching tariffs sends control to the label that unbinds the combo.
        If Not ds Is Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
        Else
            GoTo continueNoRestriction
        End If

        If Not cmbTariffSearch.Tag Is Nothing Then
            If ds.Tables(0).Select("ProductID=" & CType(cmbTariffSearch.Tag, Product).pProductID).Length = 0 Then
                If ds.Tables(0).Select("ProductID=-1").Length = 0 Then
                    Dim dr As DataRow = ds.Tables(0).NewRow
                    dr("Name") = ""
                    dr("ProductID") = -1
                    ds.Tables(0).Rows.Add(dr)
                End If
                ' Sorting the DefaultView, which is what gets bound, is what moves the appended
                ' blank row to the top.
                ds.Tables(0).DefaultView.Sort = "Name"
                cmbTariffSearch.DataSource = ds.Tables(0).DefaultView
                cmbTariffSearch.DisplayMember = "Name"
                cmbTariffSearch.ValueMember = "ProductID"
                cmbTariffSearch.SelectedValue = -1
            Else

                If ds.Tables(0).Select("ProductID=-1").Length = 0 Then
                    Dim dr1 As DataRow = ds.Tables(0).NewRow
                    dr1("Name") = ""
                    dr1("ProductID") = -1
                    ds.Tables(0).Rows.Add(dr1)
                End If
                ds.Tables(0).DefaultView.Sort = "Name"
                cmbTariffSearch.DataSource = ds.Tables(0).DefaultView
                cmbTariffSearch.DisplayMember = "Name"
                cmbTariffSearch.ValueMember = "ProductID"
                cmbTariffSearch.SelectedValue = -1
            End If

        Else
            If ds.Tables(0).Select("ProductID=-1").Length = 0 Then
                Dim dr As DataRow = ds.Tables(0).NewRow
                dr("Name") = ""
                dr("ProductID") = -1
                ds.Tables(0).Rows.Add(dr)
            End If
            ds.Tables(0).DefaultView.Sort = "Name"
            cmbTariffSearch.DataSource = ds.Tables(0).DefaultView
            cmbTariffSearch.DisplayMember = "Name"
            cmbTariffSearch.ValueMember = "ProductID"
            cmbTariffSearch.SelectedValue = -1
        End If

        ' Stops a successful bind from falling through into the unbinding code below the label.
        Exit Sub

continueNoRestriction:

        cmbTariffSearch.DataSource = Nothing
        cmbTariffSearch.DisplayMember = "Name"
        cmbTariffSearch.ValueMember = "ProductID"
        cmbTariffSearch.SelectedValue = -1
    End Sub
    ''' <summary>
    ''' Inverse of RemoveHandsetRestriction. It takes the chosen handset's product category,
    ''' collects the tariff product classes linked to it, and returns tariffs outside those classes.
    ''' It returns the input table when skipped or when nothing would remain.
    ''' </summary>
    Private Function RemoveTariffRestriction(ByVal dtTariffs As DataTable) As DataTable
        Dim dtRestrictions As DataTable = Calritro.View.Common.cSession.dsCache.Tables("tblProductClassProductCategoryProductSearch")
        Dim ds1 As New DataSet
        If chkOverrideHTRestrictions.Checked OrElse dtRestrictions Is Nothing OrElse dtRestrictions.Rows.Count <= 0 OrElse cmbPhoneSearch.Tag Is Nothing Then GoTo continuseNoRestriction


        If Not dtProduct Is Nothing AndAlso dtProduct.Rows.Count > 0 Then
        Else
            GoTo continuseNoRestriction
        End If

        ' Index 0 requires the chosen handset's product to be present in dtProduct.
        Dim iProductCategoryID As Integer = dtProduct.Select("ProductID = " & CType(cmbPhoneSearch.Tag, Product).pProductID)(0)("ProductCategoryID")
        Dim sProductClass As String = ""
        Dim iInquery As Integer = 0
        ' For example, category 2 linked to classes 4 and 6 gives "4,6", and tariffs of those
        ' classes are removed.
        For Each dr As DataRow In dtRestrictions.Select("ProductCategoryID=" & iProductCategoryID)

            iInquery = iInquery + 1
            If iInquery = dtRestrictions.Select("ProductCategoryID=" & iProductCategoryID).Length Then
                sProductClass = sProductClass & CStr(dr("ProductClassID"))
            Else
                sProductClass = sProductClass & CStr(dr("ProductClassID")) & ","
            End If
        Next

        If sProductClass.Length > 0 Then
            Dim drdrProduct() As DataRow = dtTariffs.Select("ProductClassID not in(" & sProductClass & ")")
            ds1.Merge(drdrProduct)
        End If

continuseNoRestriction:
        If ds1.Tables.Count > 0 AndAlso ds1.Tables(0).Rows.Count > 0 Then
            Return ds1.Tables(0)
        Else
            Return dtTariffs
        End If
    End Function
    ''' <summary>
    ''' Returns 0 for Nothing, otherwise the list's count.
    ''' </summary>
    Private Function CheckNullAndReturnArraySize(ByVal value As List(Of ReferenceData)) As Integer
        Try
            If value Is Nothing Then Return 0
            Return value.Count
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
    ''' <summary>
    ''' Chooses the customer field validation level. When mandatory-field validation is off the
    ''' result is NonConnection. Otherwise the prepay flag comes from the existing connection row if
    ''' there is one, else from the current definition row. A prepay flag gives ConnectionPrePay, a
    ''' non-prepay flag gives ConnectionNewContact, and a missing row gives NonConnection.
    ''' </summary>
    Private Function MandetoryFieldLevel() As CustomerFieldValidationLevel
        If bCustomerMandetoryFieldValidation = True Then
            ' For an Integer, comparing with Nothing means comparing with 0, so this branch needs
            ' a non-zero connection ID.
            If iConnectionID <> Nothing AndAlso dtConnection IsNot Nothing AndAlso dtConnection.Rows.Count > 0 Then
                Dim dRows() As DataRow = dtConnection.Select("ConnectionID =" & iConnectionID, Nothing, DataViewRowState.CurrentRows)
                If dRows.Length > 0 Then
                    If CBool(dRows(0)("bPrepay")) Then
                        Return CustomerFieldValidationLevel.ConnectionPrePay
                    Else
                        Return CustomerFieldValidationLevel.ConnectionNewContact
                    End If
                Else
                    Return CustomerFieldValidationLevel.NonConnection
                End If
            ElseIf dtConnectionDefinition IsNot Nothing AndAlso dtConnectionDefinition.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                Dim Rows() As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)
                If Rows.Length > 0 Then
                    If CBool(Rows(0)("bPrepay")) Then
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
        Else
            Return CustomerFieldValidationLevel.NonConnection
        End If
    End Function
    ''' <summary>
    ''' Builds a copy of the cached network list that leaves out networks of the current service
    ''' provider. A "&lt;&lt;Not Set&gt;&gt;" row with NetworkID 0 goes first and is selected.
    ''' iServiceProviderID must already be set, as SetConnectionDefinitionDetail does.
    ''' </summary>
    Private Sub PopulateOtherNetworks()
        Try
            Dim dr As DataRow
            Dim ds As New DataSet
            Dim dtNetworks As DataSet = Calritro.View.Common.cSession.NetworksList
            ' Clone copies only the schema, so rows are added one by one below.
            Dim dtOtherNetworks As DataTable = dtNetworks.Tables(0).Clone()

            ' Late-bound comparison of the row value with the current provider ID; matching
            ' networks are left out.
            Dim Result = From std In dtNetworks.Tables(0) Where std("ServiceProviderID") <> iServiceProviderID Select std

            For Each row In Result
                dtOtherNetworks.ImportRow(row)
            Next

            'add a not set row
            dr = dtOtherNetworks.NewRow
            dr("NetworkID") = 0
            dr("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            dtOtherNetworks.Rows.InsertAt(dr, 0)

            cmdOtherNetworks.DataSource = dtOtherNetworks.DefaultView
            cmdOtherNetworks.DisplayMember = "Name"
            cmdOtherNetworks.ValueMember = "NetworkID"
            cmdOtherNetworks.SelectedValue = 0


        Catch ex As Exception
            ' Errors go to the caller rather than to a message box.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds a one-column table holding "&lt;&lt;Not Set&gt;&gt;", "Contract" and "Pay as you go"
    ''' in that order and binds it to cmbTariffType. Value and display members are both Name, so the
    ''' selected value is the shown text.
    ''' </summary>
    Private Sub PopulateTariffTypes()
        Try
            Dim dtTariffTypes As New DataTable("tblTariffType")
            Dim colName As New DataColumn("Name")
            Dim drNotSet, drContract, drPayAsUGo As DataRow


            colName.DataType = Type.GetType("System.String")
            dtTariffTypes.Columns.Add(colName)

            drNotSet = dtTariffTypes.NewRow
            drContract = dtTariffTypes.NewRow
            drPayAsUGo = dtTariffTypes.NewRow

            drNotSet = dtTariffTypes.NewRow
            drNotSet("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            ' InsertAt 0 keeps the Not Set row first, ahead of the rows added after it.
            dtTariffTypes.Rows.InsertAt(drNotSet, 0)

            drContract("Name") = "Contract"
            dtTariffTypes.Rows.Add(drContract)

            drPayAsUGo("Name") = "Pay as you go"
            dtTariffTypes.Rows.Add(drPayAsUGo)


            ' No SelectedValue is set, so binding leaves the first row, Not Set, selected.
            cmbTariffType.DataSource = dtTariffTypes
            cmbTariffType.DisplayMember = "Name"
            cmbTariffType.ValueMember = "Name"


        Catch ex As Exception
            Throw ex
        End Try


    End Sub

#End Region
End Class
