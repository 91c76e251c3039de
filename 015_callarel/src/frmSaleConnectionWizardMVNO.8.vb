' Fills in sale-connection details from the handset, SIM and tariff the user has picked,
' re-filters the handset and tariff lists when the restriction override is toggled, and works out
' which supplier a product's commission belongs to. Each picked item is a Product stored in its
' control's Tag, and its details are looked up in the form's cached tables dtTrackableItem,
' dtProduct and dtProductClass. The supplier functions match rows in
' dtConnectionDefinitionComponent against the current iConnectionDefinitionID, so that field must
' be set before they are called. Option Compare Text makes every string comparison here
' case-insensitive.
Option Compare Text

Imports Calritro.BusinessLogic
Imports Calritro.GlobalFunction
Imports Calritro.View.Common
Imports Microsoft.Office


Imports System.Data.SqlClient


Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase


    ''' <summary>
    ''' Reads the Product from each Tag. GetTrackableColmunName maps a numeric field index and the
    ''' product class to a column of dtTrackableItem, and an empty name means that class has no such
    ''' field. Any exception is shown in a message box, and the steps after it are skipped.
    ''' </summary>
    Public Sub DisplayTrackableNumbers()
        Try

            Dim oProduct As Product
            Dim strColumnName As String

            If iConnectionID > 0 Then

            End If

            'load HandsetIMEI
            If Not cmbPhoneSearch.Tag Is Nothing Then

                oProduct = cmbPhoneSearch.Tag
                Dim iProductClassId As Integer = oProduct.pProductClassID

                strColumnName = GetTrackableColmunName(1, iProductClassId)
                If strColumnName <> "" Then
                    ' Select(...)(0) throws if no row has this TrackableItemID. The Catch at the
                    ' end of the method takes that case.
                    Me.strIMEI = dtTrackableItem.Select("TrackableItemID='" & CType(cmbPhoneSearch.Tag, Product).pTrackableItemID & "'")(0).Item(strColumnName).ToString
                End If

                strColumnName = GetTrackableColmunName(2, iProductClassId)
                If strColumnName <> "" Then
                    If IsDBNull(dtTrackableItem.Select("TrackableItemID='" & CType(cmbPhoneSearch.Tag, Product).pTrackableItemID & "'")(0).Item(strColumnName)) Then
                    Else
                        ' If a SIM is also chosen, the SIM block below overwrites strSerialNo. A
                        ' SIM serial therefore wins over a handset serial.
                        Me.strSerialNo = dtTrackableItem.Select("TrackableItemID='" & CType(cmbPhoneSearch.Tag, Product).pTrackableItemID & "'")(0).Item(strColumnName)
                    End If
                End If

                strColumnName = GetTrackableColmunName(3, iProductClassId)
                If strColumnName <> "" Then
                    If IsDBNull(dtTrackableItem.Select("TrackableItemID='" & CType(cmbPhoneSearch.Tag, Product).pTrackableItemID & "'")(0).Item(strColumnName)) Then
                    Else
                        txtPhoneNo.Text = dtTrackableItem.Select("TrackableItemID='" & CType(cmbPhoneSearch.Tag, Product).pTrackableItemID & "'")(0).Item(strColumnName)
                        ' The confirmation box gets the same number, so the two fields match
                        ' without retyping.
                        txtRePhoneNo.Text = txtPhoneNo.Text
                        If iConnectionTypeID = 2 Or iConnectionTypeID = 3 Then
                        Else
                        End If

                    End If
                End If

                strColumnName = GetTrackableColmunName(5, iProductClassId)
                If strColumnName <> "" Then
                    Me.strPINNo = dtTrackableItem.Select("TrackableItemID='" & CType(cmbPhoneSearch.Tag, Product).pTrackableItemID & "'")(0).Item(strColumnName).ToString
                End If

            End If

            'load SimSerialNumber
            If Not txtSelectedSIM.Tag Is Nothing Then

                oProduct = txtSelectedSIM.Tag
                Dim iProductClassId As Integer = oProduct.pProductClassID

                strColumnName = GetTrackableColmunName(2, iProductClassId)
                If strColumnName <> "" Then

                    Dim iTrackableItemID As Integer = CType(txtSelectedSIM.Tag, Product).pTrackableItemID
                    ' Unlike the handset lookups, this filter compares the ID as a number, without
                    ' quotes.
                    Dim dr As DataRow = dtTrackableItem.Select(String.Format("TrackableItemID={0}", iTrackableItemID))(0)

                    ' A DBNull cell is not Nothing, so it passes this test, and its ToString gives
                    ' an empty string.
                    If (Not dr Is Nothing AndAlso Not dr.Item(strColumnName) Is Nothing) Then
                        strSerialNo = dr.Item(strColumnName).ToString
                    Else
                        strSerialNo = String.Empty
                    End If

                End If
            End If

            If Not cmbTariffSearch.Tag Is Nothing Then

                Dim oTariff As Product = cmbTariffSearch.Tag

                If oTariff.pProductID > 0 Then
                    ' ConnectionDuration is a number of months, and a null value becomes 0. It is
                    ' set only when the tariff has a positive ProductID. Otherwise the value
                    ' already held is kept.
                    iConnectionDuration = IIf(IsDBNull(dtProductClass.Select("ProductClassID=" + oTariff.pProductClassID.ToString())(0)("ConnectionDuration")), 0, dtProductClass.Select("ProductClassID=" + oTariff.pProductClassID.ToString())(0)("ConnectionDuration"))
                    ' When the session cache or its tblProduct table is missing, intMainTariffID
                    ' and strTarieffSupplierProductCode keep their earlier values.
                    If Not (cSession.dsCache Is Nothing) AndAlso cSession.dsCache.Tables.Contains("tblProduct") Then

                        Dim aProducts = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & oTariff.pProductID)

                        If aProducts.Length > 0 Then
                            intMainTariffID = CType(aProducts(0)("ProductID"), Integer)
                            strTarieffSupplierProductCode = IIf(IsDBNull(aProducts(0)("IntegSupplierProductCode")), "", aProducts(0)("IntegSupplierProductCode"))
                        End If

                    End If

                End If


                bStopValidateDate = True
                bStopValidateDate = False
                blChangeAltered = False


                ' The renewal date is the connection date plus iConnectionDuration months. For
                ' example, a duration of 24 gives a date two years later, and 0 gives the
                ' connection date itself.
                dtpConnectionRenewalDate.Value = DateAdd(DateInterval.Month, iConnectionDuration, dtpConnectionDate.Value)

                ' These lists are refreshed only when a tariff is set, after the duration and
                ' tariff IDs above are updated.
                PopulateOtherNetworks()
                PopulateTariffTypes()
            End If


        Catch ex As Exception
            Call MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Checking the box needs right 1166. A user without it is asked to validate through
    ''' frmUserRightsValidate. Every path that re-filters calls the same pair of filters.
    ''' </summary>
    Private Sub chkOverrideHTRestrictions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOverrideHTRestrictions.CheckedChanged
        If chkOverrideHTRestrictions.Checked Then
            If Not CheckUserRight(1166, False, False) Then
                If Not frmUserRightsValidate.VerifyUserRight(1166, AccessLevels.Update_Access, cSession.LogedInEmployeeID, True) Then
                    ' Clearing the box here raises CheckedChanged again. That second call goes
                    ' through the unchecked branch and re-filters the lists.
                    chkOverrideHTRestrictions.Checked = False
                Else
                    ' A list is re-filtered only when nothing is picked in it or it holds -1. This
                    ' leaves a current choice untouched.
                    If cmbPhoneSearch.SelectedValue Is Nothing OrElse cmbPhoneSearch.SelectedValue = -1 Then
                        FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
                    End If

                    If cmbTariffSearch.SelectedValue Is Nothing OrElse cmbTariffSearch.SelectedValue = -1 Then
                        FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
                    End If
                End If
            Else
                ' A user who already holds right 1166 gets both lists re-filtered.
                If cmbPhoneSearch.SelectedValue Is Nothing OrElse cmbPhoneSearch.SelectedValue = -1 Then
                    FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
                End If

                If cmbTariffSearch.SelectedValue Is Nothing OrElse cmbTariffSearch.SelectedValue = -1 Then
                    FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
                End If
            End If
        Else
            ' Unchecking the box re-filters both lists the same way, again only where nothing is
            ' picked.
            If cmbPhoneSearch.SelectedValue Is Nothing OrElse cmbPhoneSearch.SelectedValue = -1 Then
                FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
            End If

            If cmbTariffSearch.SelectedValue Is Nothing OrElse cmbTariffSearch.SelectedValue = -1 Then
                FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
            End If

        End If
    End Sub

    ''' <summary>
    ''' Only the first matching definition row is used, because of the Return inside the loop. If no
    ''' row matches, both labels keep their old text.
    ''' </summary>
    Private Sub SetReferenceLebels(ConnectionDefinitionID As Integer)


        Dim adrConnectionDefinitions As DataRow() = dtConnectionDefinition.Select("ConnectionDefinitionID=" & ConnectionDefinitionID)


        For Each drConnectionDefinition As DataRow In adrConnectionDefinitions

            lblReference.Text = drConnectionDefinition.Item("ConnectionRefFormat") & " :"
            lblAltReference.Text = drConnectionDefinition.Item("AlternateRefFormat") & " :"

            Return

        Next
    End Sub

    ''' <summary>
    ''' Asks the web service for commission rows for this supplier, product and dealer. It returns
    ''' True when any row exists. With no rows it reaches the end and returns False, and an error
    ''' also gives False.
    ''' </summary>
    Private Function IsHasProductSupplier(iProductID As Integer, iSupplierID As Integer) As Boolean
        Try
            Dim ds As DataSet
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
    ''' Goes from product to class to product type, and finds the component of the current
    ''' connection definition for that type. The supplier is chosen in this order: the service
    ''' provider if the component says it pays commission, then the trackable item's supplier, then
    ''' the component's SupplierID, and the service provider if that is null. With no component row,
    ''' or on any error, it returns 0.
    ''' </summary>
    Private Function GetCommissionProvider(iProductID As Integer, Optional iTrackableItemID As Integer = 0) As Integer
        Try
            Dim iProductClassId As Integer = dtProduct.Select("ProductID=" + iProductID.ToString())(0)("ProductClassID")
            Dim iProductTypeId As Integer = dtProductClass.Select("ProductClassID=" + iProductClassId.ToString())(0)("ProductTypeID")
            Dim dr As DataRow() = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" + iConnectionDefinitionID.ToString() + " and ProductTypeID=" + iProductTypeId.ToString())
            Dim iSupplierID As Integer = 0

            If (Not dr Is Nothing) AndAlso dr.Length > 0 Then
                If CBool(dr(0)("bCommissionPaidByServiceProvider")) Then 'commission paid by service provider
                    iSupplierID = iServiceProviderID
                Else ' check handset supplier

                    ' Example: the flag is false and no row has this TrackableItemID. The choice
                    ' then falls to the component's SupplierID.
                    Dim drTrackable As DataRow() = dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID)

                    If drTrackable.Length > 0 Then
                        iSupplierID = drTrackable(0)("SupplierID")
                    Else ' check tariff supplier
                        'the supplier of that productType
                        If IsDBNull(dr(0)("SupplierID")) Then
                            iSupplierID = iServiceProviderID
                        Else
                            iSupplierID = dr(0)("SupplierID")
                        End If
                    End If
                End If
            End If

            Return iSupplierID
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' dCommission and dNonSaleStaffCommission are passed ByRef to ShowProductSupplierScreen, which
    ''' fills them in for the caller. If no component row matches, the function returns 0, and any
    ''' exception also gives 0.
    ''' </summary>
    Private Function GetRestrictedSupplier(iProductID As Integer, Optional ByRef dCommission As Decimal = 0, Optional iTrackableItemID As Integer = 0, Optional ByRef dNonSaleStaffCommission As Decimal = 0) As Integer
        Try


            Dim iProductClassId As Integer = dtProduct.Select("ProductID=" + iProductID.ToString())(0)("ProductClassID")
            Dim iProductTypeId As Integer = dtProductClass.Select("ProductClassID=" + iProductClassId.ToString())(0)("ProductTypeID")
            Dim dr As DataRow() = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" + Me.iConnectionDefinitionID.ToString() + " and ProductTypeID=" + iProductTypeId.ToString)
            Dim iSupplierID As Integer = 0

            If (Not dr Is Nothing) AndAlso dr.Length > 0 Then
                If IsDBNull(dr(0)("SupplierID")) Then
                    If iTrackableItemID = 0 Then ' phone was not chosen
                        ' With no phone chosen, the user picks the supplier on the screen.
                        iSupplierID = ShowProductSupplierScreen(iProductID, 0, dCommission, dNonSaleStaffCommission)
                    Else
                        ' With a phone chosen, the supplier comes from that trackable item. If the
                        ' item has no row, the supplier stays 0.
                        Dim drTrackable As DataRow() = dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID)
                        If drTrackable.Length > 0 Then
                            iSupplierID = drTrackable(0)("SupplierID")
                        End If
                    End If
                    ' The return value is discarded. The call is made for the commission it
                    ' records, with the service provider as payer when the flag is set. Given no
                    ' supplier it would open the screen again, so with no phone chosen it is skipped then.
                    Dim iCommissionSupplierID As Integer = IIf(CBool(dr(0)("bCommissionPaidByServiceProvider")), iServiceProviderID, iSupplierID)
                    If iTrackableItemID <> 0 OrElse iCommissionSupplierID <> 0 Then
                        ShowProductSupplierScreen(iProductID, iCommissionSupplierID, dCommission, dNonSaleStaffCommission) ' We have to save commission in any case
                    End If
                    Return iSupplierID
                Else
                    ' The component names a fixed supplier, but when the service provider pays
                    ' commission, the service provider is used instead.
                    If CBool(dr(0)("bCommissionPaidByServiceProvider")) Then
                        iSupplierID = iServiceProviderID
                    Else
                        iSupplierID = dr(0)("SupplierID")
                    End If

                    ' A zero from the supplier screen makes the whole call return 0, whatever
                    ' supplier was found above.
                    If ShowProductSupplierScreen(iProductID, iSupplierID, dCommission, dNonSaleStaffCommission) = 0 Then
                        Return 0
                    Else
                        Return iSupplierID
                    End If
                End If
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function


    ''' <summary>
    ''' Returns True when the component for this product type has no fixed supplier. It also returns
    ''' True when the trackable item's supplier equals iSupplierID. In every other case it returns
    ''' False, including when no component row exists, because indexing the empty result throws.
    ''' </summary>
    Private Function IsProductSupplierValid(iTrackableItemID As Integer, iSupplierID As Integer, iProductTypeID As Integer) As Boolean
        Try
            If IsDBNull(dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)(0).Item("SupplierID")) Then
                Return True
            End If

            Dim drTrackableItem() As DataRow = dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID)
            If drTrackableItem.Length > 0 Then
                If drTrackableItem(0)("SupplierID") = iSupplierID Then
                    Return True
                End If
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Asks the web service whether the handset and tariff pair appears in the matrix for this
    ''' network, service provider and dealer. Any returned row means True. No rows, or an error,
    ''' means False.
    ''' </summary>
    Private Function IsHandsetTariffInMatrix(HandsetID As Integer, TariffID As Integer, NetworkID As Integer, ServiceProviderID As Integer) As Boolean
        Try
            Dim ds As DataSet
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
