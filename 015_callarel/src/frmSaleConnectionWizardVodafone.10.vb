' Filters and binds the handset, tariff-option, service and insurance lists of the connection
' wizard, using cached product and connection-definition tables. Handsets are narrowed by walking
' from the selected tariff's product class, through connection definition components, to the
' product classes that may be sold with it. They can also be stripped of restricted categories
' unless the override box is ticked. SetConnectionDefinitionDetail stores the chosen definition's
' network, connection type and service provider in form fields, and ListServiceItem reads the
' service provider field when it builds items. Option Compare Text makes plain string comparisons
' in this file case-insensitive.
Option Compare Text

Partial Public Class frmSaleConnectionWizardVodafone
    Inherits frmBase

#Region " Properties "
#Region "   Variables "
#End Region

#Region "   Controls "
#End Region
#End Region

    ''' <summary>
    ''' Rebinds cmbPhoneSearch to the handsets (ProductTypeID 1) in dtHandsets. When a tariff is
    ''' chosen, only handsets whose product class shares a connection definition with the tariff's
    ''' class are kept. Every non-empty binding gets a blank entry with ProductID -1, and that entry
    ''' is selected so that no handset is preselected.
    ''' </summary>
    Private Sub FilterHandsetsByConnectionDefintions(ByVal dtHandsets As DataTable)
        Dim iCount As Integer = 0
        Dim bFlagFilterHandset As Integer = 0
        Dim sComponentID As String
        Dim sCDid As String
        Dim sproductclassid As String
        Dim dsHandsets As DataSet


        ' Filtering happens only when there are rows and a tariff is held in cmbTariffSearch.Tag;
        ' otherwise the unfiltered branch further down runs.
        If Not dtHandsets Is Nothing AndAlso dtHandsets.Rows.Count > 0 Then
            If Not cmbTariffSearch.Tag Is Nothing Then
                bFlagFilterHandset = 1
            End If
        End If

        'now filer handset according to selected tariff.


        If bFlagFilterHandset Then
            Dim drCDCPC As DataRow
            Dim iProductClassID As Integer
            Dim drCD As DataRow
            Dim drCDC As DataRow
            Dim drPC As DataRow

            dsHandsets = New DataSet

            ' Takes the tariff's ProductClassID from its first match in dtProduct; if the tariff's
            ' ProductID is absent there, indexing (0) throws.
            iProductClassID = CInt(dtProduct.Select("ProductID = " & DirectCast(cmbTariffSearch.Tag, Product).pProductID)(0).Item("ProductClassID"))
            If Not dtConnectionDefinitionComponentProductClass Is Nothing AndAlso dtConnectionDefinitionComponentProductClass.Rows.Count > 0 Then
                iCount = 0
                sComponentID = ""
                ' Joins the matching component IDs into a comma list for the IN filters below. The
                ' counter leaves the comma off the last item, so IDs 5, 7 and 9 become "5,7,9".
                For Each drCDCPC In dtConnectionDefinitionComponentProductClass.Select("ProductClassID=" & iProductClassID)
                    iCount += 1
                    If iCount <> dtConnectionDefinitionComponentProductClass.Select("ProductClassID=" & iProductClassID).Length Then
                        sComponentID &= drCDCPC.Item("ConnectionDefinitionComponentID") & ","
                    Else
                        sComponentID &= drCDCPC.Item("ConnectionDefinitionComponentID")
                    End If
                Next
                If Not dtConnectionDefinitionComponent Is Nothing AndAlso dtConnectionDefinitionComponent.Rows.Count > 0 AndAlso sComponentID.Trim.Length > 0 Then
                    iCount = 0
                    sCDid = ""
                    ' Keeps components of product type 2 or 3 among those linked to the tariff's
                    ' class and collects their ConnectionDefinitionIDs; a definition may appear
                    ' more than once, which IN tolerates.
                    For Each drCD In dtConnectionDefinitionComponent.Select("ProductTypeID in(2,3) and ConnectionDefinitionComponentID in(" & sComponentID & ")")
                        iCount += 1
                        If iCount <> dtConnectionDefinitionComponent.Select("ProductTypeID in(2,3) and ConnectionDefinitionComponentID in(" & sComponentID & ")").Length Then
                            sCDid &= drCD.Item("ConnectionDefinitionID") & ","
                        Else
                            sCDid &= drCD.Item("ConnectionDefinitionID")
                        End If
                    Next
                    iCount = 0
                    sComponentID = ""
                    If sCDid.Trim.Length > 0 Then
                        ' Within those definitions, takes the type 1 components, which is the same
                        ' product type used to pick handsets below.
                        For Each drCDC In dtConnectionDefinitionComponent.Select("ProductTypeID in(1) and ConnectionDefinitionID in(" & sCDid & ")")
                            iCount += 1
                            If iCount <> dtConnectionDefinitionComponent.Select("ProductTypeID in(1) and ConnectionDefinitionID in(" & sCDid & ")").Length Then
                                sComponentID &= drCDC.Item("ConnectionDefinitionComponentID") & ","
                            Else
                                sComponentID &= drCDC.Item("ConnectionDefinitionComponentID")
                            End If
                        Next
                    End If
                    iCount = 0
                    sproductclassid = ""
                    If sComponentID.Trim.Length > 0 Then
                        ' Maps those type 1 components back to their product classes, giving the
                        ' classes a handset may belong to.
                        For Each drPC In dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID in(" & sComponentID & ")")
                            iCount += 1
                            If iCount <> dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID in(" & sComponentID & ")").Length Then
                                sproductclassid &= drPC.Item("ProductClassID") & ","
                            Else
                                sproductclassid &= drPC.Item("ProductClassID")
                            End If
                        Next
                    End If
                    If sproductclassid.Length > 0 Then
                        ' Merging the selected rows into the empty DataSet creates its first table
                        ' with the dtHandsets schema; if no row matches, Tables(0) may be absent
                        ' or empty, and the check below covers both.
                        dsHandsets.Merge(dtHandsets.Select("ProductTypeID in(1) and ProductClassID in(" & sproductclassid & ")"))
                    End If
                End If
            End If
            ' dsHandsets is always created above, so only the table count and its rows decide
            ' whether anything is bound.
            If Not dsHandsets Is Nothing AndAlso dsHandsets.Tables.Count > 0 AndAlso dsHandsets.Tables(0).Rows.Count > 0 Then
                If Not txtSelectedDevice.Tag Is Nothing Then
                    ' Whether or not the previously selected device is still in the filtered list,
                    ' the combo is rebound the same way with the blank entry selected.
                    If dsHandsets.Tables(0).Select("ProductID=" & DirectCast(txtSelectedDevice.Tag, Product).pProductID).Length = 0 Then
                        ' The blank row is added only if it is missing; only Name and ProductID
                        ' are set, so the other columns keep their defaults.
                        If dsHandsets.Tables(0).Select("ProductID=-1").Length = 0 Then
                            Dim dr3 As DataRow
                            dr3 = dsHandsets.Tables(0).NewRow
                            dr3("Name") = ""
                            dr3("ProductID") = -1
                            dsHandsets.Tables(0).Rows.Add(dr3)
                        End If

                        Me.cmbPhoneSearch.DataSource = dsHandsets.Tables(0).DefaultView
                        Me.cmbPhoneSearch.DisplayMember = "Name"
                        Me.cmbPhoneSearch.ValueMember = "ProductID"
                        Me.cmbPhoneSearch.SelectedValue = -1
                    Else
                        If dsHandsets.Tables(0).Select("ProductID=-1").Length = 0 Then
                            Dim dr2 As DataRow
                            dr2 = dsHandsets.Tables(0).NewRow
                            dr2("Name") = ""
                            dr2("ProductID") = -1
                            dsHandsets.Tables(0).Rows.Add(dr2)
                        End If
                        Me.cmbPhoneSearch.DataSource = dsHandsets.Tables(0).DefaultView
                        Me.cmbPhoneSearch.DisplayMember = "Name"
                        Me.cmbPhoneSearch.ValueMember = "ProductID"
                        Me.cmbPhoneSearch.SelectedValue = -1
                    End If
                Else
                    If dsHandsets.Tables(0).Select("ProductID=-1").Length = 0 Then
                        Dim dr1 As DataRow
                        dr1 = dsHandsets.Tables(0).NewRow
                        dr1("Name") = ""
                        dr1("ProductID") = -1
                        dsHandsets.Tables(0).Rows.Add(dr1)
                    End If
                    Me.cmbPhoneSearch.DataSource = dsHandsets.Tables(0).DefaultView
                    Me.cmbPhoneSearch.DisplayMember = "Name"
                    Me.cmbPhoneSearch.ValueMember = "ProductID"
                    Me.cmbPhoneSearch.SelectedValue = -1
                End If
            Else
                ' With no compatible handsets the combo is emptied rather than left showing the
                ' previous list.
                Me.cmbPhoneSearch.DataSource = Nothing
                Me.cmbPhoneSearch.DisplayMember = "Name"
                Me.cmbPhoneSearch.ValueMember = "ProductID"
                Me.cmbPhoneSearch.SelectedValue = -1
            End If
        Else
            Dim drHandsets() As DataRow
            Dim dr As DataRow
            dsHandsets = New DataSet
            ' Without a tariff, every type 1 row is offered. When there are none, a cloned empty
            ' table keeps the schema so that the blank row can still be added and bound.
            drHandsets = dtHandsets.Select("ProductTypeID in(1)")
            If drHandsets.Length > 0 Then
                dsHandsets.Merge(drHandsets)
            Else
                dsHandsets.Tables.Add(dtHandsets.Clone())
            End If
            If dsHandsets.Tables(0).Select("ProductID=-1").Length = 0 Then
                dr = dsHandsets.Tables(0).NewRow
                dr("Name") = ""
                dr("ProductID") = -1
                dsHandsets.Tables(0).Rows.Add(dr)
            End If
            Me.cmbPhoneSearch.DataSource = dsHandsets.Tables(0).DefaultView
            Me.cmbPhoneSearch.DisplayMember = "Name"
            Me.cmbPhoneSearch.ValueMember = "ProductID"
            Me.cmbPhoneSearch.SelectedValue = -1
        End If
    End Sub

    ''' <summary>
    ''' Drops handsets whose ProductCategoryID is linked to the selected tariff's product class in
    ''' the cached category table. Nothing is dropped if chkOverrideHTRestrictions is ticked or the
    ''' cache, tariff or product data is missing.
    ''' </summary>
    Private Function RemoveHandsetRestriction(ByVal dtHandsets As DataTable) As DataTable
        Dim dtProductClassProductCacheProductSearch As DataTable = Calritro.View.Common.cSession.dsCache.Tables("tblProductClassProductCategoryProductSearch")
        Dim ds As New DataSet
        If chkOverrideHTRestrictions.Checked = False AndAlso Not dtProductClassProductCacheProductSearch Is Nothing AndAlso dtProductClassProductCacheProductSearch.Rows.Count > 0 AndAlso Not cmbTariffSearch.Tag Is Nothing Then
            If Not dtProduct Is Nothing AndAlso dtProduct.Rows.Count > 0 Then
                Dim iProductClassID As Integer = CInt(dtProduct.Select("ProductID = " & DirectCast(cmbTariffSearch.Tag, Product).pProductID)(0).Item("ProductClassID"))
                Dim sProductCategoryID As String = ""
                Dim dr As DataRow
                Dim iCount As Integer = 0

                ' Same comma-join pattern as above, giving for example "3,8" for the categories
                ' tied to this class.
                For Each dr In dtProductClassProductCacheProductSearch.Select("ProductClassID=" & iProductClassID)
                    iCount += 1
                    If iCount <> dtProductClassProductCacheProductSearch.Select("ProductClassID=" & iProductClassID).Length Then
                        sProductCategoryID &= dr.Item("ProductCategoryID") & ","
                    Else
                        sProductCategoryID &= dr.Item("ProductCategoryID")
                    End If
                Next
                If sProductCategoryID.Trim.Length > 0 Then
                    Dim drHandsets() As DataRow
                    ' NOT IN keeps only the handsets outside the restricted categories.
                    drHandsets = dtHandsets.Select("ProductCategoryID not in(" & sProductCategoryID & ")")
                    ds.Merge(drHandsets)
                End If
            End If
        End If

        ' An empty result, whether from no filtering or from every handset being excluded, falls
        ' back to the unfiltered input table.
        If Not ds Is Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
            Return ds.Tables(0)
        Else
            Return dtHandsets
        End If
    End Function

    ''' <summary>
    ''' Fills chkTariffOptions, chkServices and cmbInsurance with supplier-backed products of types
    ''' 4, 6 and 11 whose product class belongs to the given connection definition.
    ''' </summary>
    Private Sub ListServiceItem(ByVal ConnectionDefinitionID As Integer)
        Try
            Dim drs() As DataRow
            Dim dr As DataRow
            Dim iPrice As Decimal
            Dim dr1 As DataRow
            Dim sCriteria As String = ""
            Dim sItemName As String

            For Each dr In Me.dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionID=" & ConnectionDefinitionID)
                ' Builds an OR chain. Removing the last three characters strips the trailing "OR
                ' ", so classes 2 and 5 give "ProductClassID=2 OR ProductClassID=5 ".
                sCriteria &= "ProductClassID=" & dr("ProductClassID") & " OR "
            Next
            If sCriteria.Length > 0 Then
                sCriteria = sCriteria.Remove(sCriteria.Length - 3, 3)
            Else
                ' With no linked classes, "1=0" matches nothing, and all three lists end up empty
                ' apart from the <<None>> insurance entry.
                sCriteria = "1=0"
            End If
            drs = Me.dtProduct.Select("bHasSupplier=1 and ProductTypeID=4 AND (" & sCriteria & ")")
            Me.chkTariffOptions.Items.Clear()
            For Each dr1 In drs
                ' The price comes from the product's own row; Decimal.Round uses banker's
                ' rounding, so 2.345 shows as 2.34.
                iPrice = Me.dtProduct.Select("ProductID=" & dr1("ProductID"))(0)("RetailPrice")
                sItemName = dr1("Name") & " " & Calritro.View.Common.cSession.CurrencySymbol & Decimal.Round(iPrice, 2)
                Dim cli As New cListItems(sItemName, dr1("ProductID"))
                ' Tariff options and services carry the result of AddProduct, built with the
                ' current iServiceProviderID, as ItemData; insurance items carry none.
                cli.ItemData = AddProduct(dr1("ProductID"), iServiceProviderID)
                Me.chkTariffOptions.Items.Add(cli)
            Next
            drs = Me.dtProduct.Select("bHasSupplier=1 and ProductTypeID=6 AND (" & sCriteria & ")")
            Me.chkServices.Items.Clear()
            For Each dr1 In drs
                iPrice = Me.dtProduct.Select("ProductID=" & dr1("ProductID"))(0)("RetailPrice")
                sItemName = dr1("Name") & " " & Calritro.View.Common.cSession.CurrencySymbol & Decimal.Round(iPrice, 2)
                Dim cli As New cListItems(sItemName, dr1("ProductID"))
                cli.ItemData = AddProduct(dr1("ProductID"), iServiceProviderID)
                Me.chkServices.Items.Add(cli)
            Next
            drs = Me.dtProduct.Select("bHasSupplier=1 and ProductTypeID=11 AND (" & sCriteria & ")")
            Me.cmbInsurance.Items.Clear()
            For Each dr1 In drs
                iPrice = Me.dtProduct.Select("ProductID=" & dr1("ProductID"))(0)("RetailPrice")
                sItemName = dr1("Name") & " " & Calritro.View.Common.cSession.CurrencySymbol & Decimal.Round(iPrice, 2)
                Dim cli As New cListItems(sItemName, dr1("ProductID"))
                Me.cmbInsurance.Items.Add(cli)
            Next
            ' The "<<None>>" entry goes first and is selected, as ValidateInsurance reads index 0 as no insurance.
            Me.cmbInsurance.Items.Insert(0, New cListItems("<<None>>", 0))
            Me.cmbInsurance.SelectedIndex = 0
        Catch ex As Exception
            ' Any failure is reported in a message box, and the lists keep whatever was added
            ' before it.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' Copies the network, connection type, service provider and non-mobile flag of the given
    ''' definition into form fields, and sets the window title from that definition.
    ''' </summary>
    Private Function SetConnectionDefinitionDetail(ByVal ConnectionDefinitionID As Integer) As Boolean
        Try
            Dim drs() As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & ConnectionDefinitionID)
            If drs.Length > 0 Then
                iNetworkID = drs(0)("NetworkID")
                iConnectionTypeID = drs(0)("ConnectionTypeID")
                iServiceProviderID = drs(0)("ServiceProviderID")
                bNonMobileConnection = drs(0)("bNonMobileConnection")
                If bNonMobileConnection Then
                Else
                End If
                ' Type 1 titles the form as a new connection and type 2 as an upgrade; other types
                ' leave the title unchanged, and a prepay definition overrides either title.
                Select Case iConnectionTypeID
                    Case 1
                        Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmSaleConnectionWizard_Text_New"), "")
                    Case 2
                        Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmSaleConnectionWizard_Text_Upgrade"), "")
                End Select
                If drs(0)("bPrepay") Then
                    Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmSaleConnectionWizard_Text_Prepay"), "")
                End If
            End If
            ' True is returned even when no definition row is found; only an exception yields the
            ' Boolean default False, after the message box.
            Return True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

End Class
