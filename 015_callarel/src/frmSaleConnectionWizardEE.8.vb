' Works out the connection wizard's tracking numbers and tariff dates from the selected handset,
' SIM and tariff, and decides which supplier gets credit for a product's commission. The lookups
' run against the form's shared DataTables (dtTrackableItem, dtProduct, dtProductClass and
' dtConnectionDefinitionComponent) and use the current iConnectionDefinitionID and
' iServiceProviderID, so these must be loaded before any method here runs. DisplayTrackableNumbers
' writes what it finds into form fields and controls. The supplier functions map a product to its
' product type and then to that type's connection definition component, whose SupplierID and
' bCommissionPaidByServiceProvider flag choose the provider. Option Compare Text makes the string
' comparisons here case-insensitive.
Option Compare Text

Imports System.ServiceProcess
Imports Salestar.PDFGenarator
Imports System.Web.HttpUtility
Imports Calritro.View.Common

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase



    ''' <summary>
    ''' Works in three passes: first the handset in cmbPhoneSearch.Tag, then the SIM in
    ''' txtSelectedSIM.Tag, then the tariff in cmbTariffSearch.Tag. Each is a Product whose
    ''' pProductClassID and pTrackableItemID drive the lookups. Any failure ends the method at the
    ''' message box and keeps the fields set so far. One such failure is a Select that matches no
    ''' row, where indexing (0) throws.
    ''' </summary>
    Public Sub DisplayTrackableNumbers()
        Try
            Dim SelectedTariff As Product
            Dim SelectedPhone As Product
            Dim ProductClassId As Integer
            Dim TrackableColumnName As String

            If iConnectionID > 0 Then
            End If

            'Display SelectedPhone Tracking numbers
            If Not cmbPhoneSearch.Tag Is Nothing Then
                SelectedPhone = cmbPhoneSearch.Tag
                ProductClassId = SelectedPhone.pProductClassID

                ' GetTrackableColmunName returns the dtTrackableItem column that holds this
                ' tracking type for the product class. An empty name means the class does not
                ' track that type, and the field is left unchanged.
                TrackableColumnName = GetTrackableColmunName(ItemTrackingTypesEnum.IMEI, ProductClassId)
                If TrackableColumnName <> "" Then
                    strIMEI = dtTrackableItem.Select("TrackableItemID='" & CType(cmbPhoneSearch.Tag, Product).pTrackableItemID & "'")(0).Item(TrackableColumnName)
                End If

                TrackableColumnName = GetTrackableColmunName(ItemTrackingTypesEnum.MakeModelSerialNo, ProductClassId)
                If TrackableColumnName <> "" Then
                    ' A null serial number leaves strSerialNo as it was rather than clearing it.
                    If IsDBNull(dtTrackableItem.Select("TrackableItemID='" & CType(cmbPhoneSearch.Tag, Product).pTrackableItemID & "'")(0).Item(TrackableColumnName)) Then
                    Else
                        strSerialNo = dtTrackableItem.Select("TrackableItemID='" & CType(cmbPhoneSearch.Tag, Product).pTrackableItemID & "'")(0).Item(TrackableColumnName)
                    End If
                End If

                TrackableColumnName = GetTrackableColmunName(ItemTrackingTypesEnum.MobilePhoneNumber, ProductClassId)
                If TrackableColumnName <> "" Then
                    If IsDBNull(dtTrackableItem.Select("TrackableItemID='" & CType(cmbPhoneSearch.Tag, Product).pTrackableItemID & "'")(0).Item(TrackableColumnName)) Then
                    Else
                        ' The number is copied into both the entry box and the re-entry box, so
                        ' the two boxes match.
                        txtPhoneNo.Text = dtTrackableItem.Select("TrackableItemID='" & CType(cmbPhoneSearch.Tag, Product).pTrackableItemID & "'")(0).Item(TrackableColumnName)
                        txtRePhoneNo.Text = txtPhoneNo.Text
                        If iConnectionTypeID = enumSaleConnectionTypes.HomeZone Or iConnectionTypeID = enumSaleConnectionTypes.TourOfDuty Then
                        Else
                        End If
                    End If
                End If
                TrackableColumnName = GetTrackableColmunName(ItemTrackingTypesEnum.PIN, ProductClassId)
                If TrackableColumnName <> "" Then
                    ' ToString turns a null PIN into an empty string rather than failing the
                    ' assignment.
                    strPINNo = dtTrackableItem.Select("TrackableItemID='" & CType(cmbPhoneSearch.Tag, Product).pTrackableItemID & "'")(0).Item(TrackableColumnName).ToString
                End If
            End If

            'Display Selected SIM Tracking numbers
            If Not txtSelectedSIM.Tag Is Nothing Then
                ' For the SIM only the serial number is read. Because this pass runs after the
                ' handset pass, it overwrites any serial number taken from the handset.
                ProductClassId = CType(txtSelectedSIM.Tag, Product).pProductClassID
                'sim
                TrackableColumnName = GetTrackableColmunName(ItemTrackingTypesEnum.MakeModelSerialNo, ProductClassId)
                If TrackableColumnName <> "" Then
                    Dim iTrackableItemID As Integer = CType(txtSelectedSIM.Tag, Product).pTrackableItemID
                    Dim dr As DataRow() = dtTrackableItem.Select(String.Format("TrackableItemID={0}", iTrackableItemID))
                    ' A null serial number arrives as DBNull, which is not Nothing, so it reaches
                    ' ToString and becomes an empty string.
                    If dr(0) IsNot Nothing AndAlso dr(0)(TrackableColumnName) IsNot Nothing Then
                        strSerialNo = dr(0).Item(TrackableColumnName).ToString
                    Else
                        strSerialNo = String.Empty
                    End If

                End If
            End If

            'display Tariff Values
            If cmbTariffSearch.Tag IsNot Nothing Then
                SelectedTariff = cmbTariffSearch.Tag
                If SelectedTariff.pProductID > 0 Then
                    ' ConnectionDuration is the tariff class's term in months and is taken as 0
                    ' when null. IIf evaluates both branches, so the class row must exist in
                    ' either case.
                    iConnectionDuration = IIf(IsDBNull((dtProductClass.Select("ProductClassID=" & SelectedTariff.pProductClassID))(0)("ConnectionDuration")), 0, (dtProductClass.Select("ProductClassID=" & SelectedTariff.pProductClassID))(0)("ConnectionDuration"))
                    ' The cache is optional. Without tblProduct, or with no matching row,
                    ' intMainTariffID and strTarieffSupplierProductCode keep their previous
                    ' values.
                    If Not cSession.dsCache Is Nothing AndAlso cSession.dsCache.Tables.Contains("tblProduct") Then
                        Dim drr As DataRow() = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & SelectedTariff.pProductID)
                        If drr.Length > 0 Then
                            intMainTariffID = drr(0)("ProductID")
                            strTarieffSupplierProductCode = IIf(IsDBNull((drr(0)("IntegSupplierProductCode"))) = True, "", (drr(0)("IntegSupplierProductCode")))
                        End If
                    End If


                End If
                bStopValidateDate = True

                bStopValidateDate = False
                blChangeAltered = False
                ' The renewal date is the connection date moved forward by the duration in months.
                ' With a 24-month tariff, a connection on the 10th renews on the 10th two years
                ' later, and a null duration (0) makes the two dates equal. DateAdd clamps to the
                ' end of the month, so the 31st plus one month lands on the last day of a 30-day
                ' month.
                dtpConnectionRenewalDate.Value = DateAdd(DateInterval.Month, iConnectionDuration, dtpConnectionDate.Value)
                ' The network and tariff-type lists are refreshed only when a tariff is selected.
                PopulateOtherNetworks()
                PopulateTariffTypes()
            End If
            ' An empty phone number drops the chosen SIM and clears both number boxes. This
            ' happens whether no number came from the handset or none was entered, so the method
            ' never leaves a SIM selected without a number.
            If txtPhoneNo.Text = "" Then
                txtSelectedSIM.Clear()
                txtSelectedSIM.Tag = Nothing
                cmbSIM.SelectedValue = -1
                txtPhoneNo.Clear()
                txtRePhoneNo.Clear()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Turning the override on needs the OverrideHandsetTariffRestrictions right, either already
    ''' held or granted through frmUserRightsValidate. A refusal unticks the box. That raises this
    ''' event again with Checked false, which runs the outer Else branch before Exit Sub.
    ''' </summary>
    Private Sub chkOverrideHTRestrictions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOverrideHTRestrictions.CheckedChanged
        If chkOverrideHTRestrictions.Checked Then
            If CheckUserRight(enumUserRights.Submodules.OverrideHandsetTariffRestrictions, False, False) = False Then
                If frmUserRightsValidate.VerifyUserRight(enumUserRights.Submodules.OverrideHandsetTariffRestrictions, enumUserRights.States.Access, cSession.LogedInEmployeeID, True) = False Then
                    chkOverrideHTRestrictions.Checked = False
                    Exit Sub
                End If
                ' Every path that is not refused runs the same refiltering. Each list is rebuilt
                ' only when its combo has nothing selected (-1), so a handset or tariff already
                ' chosen keeps its list.
                If cmbPhoneSearch.SelectedValue = -1 Then
                    FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
                End If
                If cmbTariffSearch.SelectedValue = -1 Then
                    FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
                End If
            Else
                If cmbPhoneSearch.SelectedValue = -1 Then
                    FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
                End If
                If cmbTariffSearch.SelectedValue = -1 Then
                    FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
                End If
            End If
        Else
            If cmbPhoneSearch.SelectedValue = -1 Then
                FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
            End If
            If cmbTariffSearch.SelectedValue = -1 Then
                FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Because of Exit For, only the first definition row matching the ID is used. With no match
    ''' the labels keep their current text. Each label becomes the row's format text followed by "
    ''' :".
    ''' </summary>
    Private Sub SetReferenceLebels(ByVal ConnectionDefinitionID As Integer)
        Dim dr As DataRow
        For Each dr In dtConnectionDefinition.Select("ConnectionDefinitionID=" & ConnectionDefinitionID)
            lblReference.Text = dr("ConnectionRefFormat") & " :"
            lblAltReference.Text = dr("AlternateRefFormat") & " :"
            Exit For
        Next
    End Sub

    ''' <summary>
    ''' Asks the web service for commission rows for the product under this supplier and dealer. Any
    ''' row gives True. No rows fall through to the default False, and an exception also returns
    ''' False.
    ''' </summary>
    Private Function IsHasProductSupplier(ByVal iProductID As Integer, ByVal iSupplierID As Integer) As Boolean
        Dim ds As DataSet

        Try
            ds = oWS.ProductCommissionBySupplierList(iSupplierID, iProductID, cSession.DealerCode)
            Dim dt As DataTable = ds.Tables("tblProductCommission")
            If dt.Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Maps the product to its class and product type, then finds the connection definition
    ''' component for that type. If the service provider pays commission, the service provider is
    ''' the answer. Otherwise the supplier of the given trackable item is used, then the component's
    ''' SupplierID, and a null SupplierID falls back to the service provider. Example: with the flag
    ''' false, component SupplierID 7 and no trackable row, the result is 7. No component row gives
    ''' 0, and any failed lookup, such as an unknown product ID, is caught and also gives 0.
    ''' </summary>
    Private Function GetCommissionProvider(ByVal iProductID As Integer, Optional ByVal iTrackableItemID As Integer = 0) As Integer
        Dim drTrackableItem() As DataRow
        Dim dr() As DataRow
        Dim ProductClassId As Integer
        Dim iProductTypeID As Integer
        Dim iProviderID As Integer

        Try
            ProductClassId = dtProduct.Select("ProductID=" & iProductID)(0).Item("ProductClassID")
            iProductTypeID = dtProductClass.Select("ProductClassID=" & ProductClassId)(0).Item("ProductTypeID")
            dr = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)

            iProviderID = 0
            If Not dr Is Nothing AndAlso dr.Length > 0 Then
                If CBool(dr(0).Item("bCommissionPaidByServiceProvider")) Then
                    iProviderID = iServiceProviderID
                Else
                    drTrackableItem = dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID)
                    If drTrackableItem.Length > 0 Then
                        iProviderID = drTrackableItem(0).Item("SupplierID")
                    Else
                        If IsDBNull(dr(0).Item("SupplierID")) Then
                            iProviderID = iServiceProviderID
                        Else
                            iProviderID = dr(0).Item("SupplierID")
                        End If
                    End If
                End If
            End If

            Return iProviderID
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Uses the same product-to-component lookup as GetCommissionProvider but also calls
    ''' ShowProductSupplierScreen. The screen receives dCommission and dNonSaleStaffCommission and,
    ''' through ByRef, can set dCommission for the caller. No component row exits with the default
    ''' 0.
    ''' </summary>
    Private Function GetRestrictedSupplier(ByVal iProductID As Integer, Optional ByRef dCommission As Decimal = 0, Optional ByVal iTrackableItemID As Integer = 0, Optional ByVal dNonSaleStaffCommission As Decimal = 0) As Integer
        Dim drTrackableItem() As DataRow
        Dim dr() As DataRow
        Dim ProductClassId As Integer
        Dim iProductTypeID As Integer
        Dim iProviderID As Integer

        Try
            ProductClassId = dtProduct.Select("ProductID=" & iProductID)(0).Item("ProductClassID")
            iProductTypeID = dtProductClass.Select("ProductClassID=" & ProductClassId)(0).Item("ProductTypeID")
            dr = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)
            If dr Is Nothing OrElse dr.Length <= 0 Then Exit Function

            ' A null component SupplierID leaves the supplier open. Without a trackable item the
            ' user picks one on the screen. With one, the item's own supplier is used, and the
            ' result stays 0 if the item is not in dtTrackableItem.
            If IsDBNull(dr(0).Item("SupplierID")) Then
                If iTrackableItemID = 0 Then
                    iProviderID = ShowProductSupplierScreen(iProductID, 0, dCommission, dNonSaleStaffCommission)
                Else
                    drTrackableItem = dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID)
                    If drTrackableItem.Length > 0 Then
                        iProviderID = drTrackableItem(0).Item("SupplierID")
                    End If
                End If

                ' The screen is called again for the commission. It is given the service provider when that provider
                ' pays commission, otherwise the provider found above. Its result is ignored and
                ' iProviderID is returned. Given no provider, it would open the screen a second time,
                ' so without a trackable item it is skipped then.
                Dim iCommissionProviderID As Integer = IIf(CBool(dr(0).Item("bCommissionPaidByServiceProvider")), iServiceProviderID, iProviderID)
                If iTrackableItemID <> 0 OrElse iCommissionProviderID <> 0 Then
                    ShowProductSupplierScreen(iProductID, iCommissionProviderID, dCommission, dNonSaleStaffCommission)
                End If
                Return iProviderID
            Else
                ' A fixed supplier skips the choice. The provider is the service provider when it
                ' pays commission, otherwise the component's supplier, and the screen is shown for
                ' that provider. A 0 from the screen makes the function return 0 instead of the
                ' provider.
                If CBool(dr(0).Item("bCommissionPaidByServiceProvider")) Then
                    iProviderID = iServiceProviderID
                Else
                    iProviderID = CInt(dr(0).Item("SupplierID"))
                End If
                If ShowProductSupplierScreen(iProductID, iProviderID, dCommission, dNonSaleStaffCommission) = 0 Then
                    Return 0
                Else
                    Return iProviderID
                End If
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Passes when the component for this product type has a null SupplierID. Otherwise it passes
    ''' only when the trackable item's supplier equals iSupplierID. A trackable item that is not
    ''' found falls through to False. A component that is not found throws at (0) and returns False
    ''' through the catch.
    ''' </summary>
    Private Function IsProductSupplierValid(ByVal iTrackableItemID As Integer, ByVal iSupplierID As Integer, ByVal iProductTypeID As Integer) As Boolean 'Product can be sold by any supplier
        Dim dr() As DataRow

        Try
            If IsDBNull(dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)(0).Item("SupplierID")) Then Return True
            dr = dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID)
            If dr.Length > 0 Then
                If dr(0).Item("SupplierID") = iSupplierID Then
                    Return True
                End If
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Asks the web service whether this handset and tariff pair is in the matrix for this network,
    ''' service provider and dealer. Rows mean True, no rows fall through to the default False, and
    ''' an exception returns False.
    ''' </summary>
    Private Function IsHandsetTariffInMatrix(ByVal HandsetID As Integer, ByVal TariffID As Integer, ByVal NetworkID As Integer, ByVal ServiceProviderID As Integer) As Boolean
        Dim ds As DataSet

        Try
            ds = oWS.HansetTariffInMetrix(NetworkID, ServiceProviderID, HandsetID, TariffID, cSession.DealerCode)
            Dim dt As DataTable = ds.Tables("tblHandsetTariffInMatrixList")
            If dt.Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function


End Class
