' Fills a sale-connection form's tracking fields from the chosen handset, SIM and tariff, and
' works out which supplier a product's commission goes to. DisplayTrackableNumbers reads the
' Product objects kept in the Tag of cmbPhoneSearch, txtSelectedSIM and cmbTariffSearch. It looks
' up each one's row in dtTrackableItem, using the column names that GetTrackableColmunName gives
' for the product class, then sets the renewal date from the tariff class's duration. The supplier
' helpers share iConnectionDefinitionID and iServiceProviderID and find the component row in
' dtConnectionDefinitionComponent by connection definition and product type, so both fields must
' be set before they run. Option Compare Text makes string comparisons such as
' strProductTrackField <> "" ignore case.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports Calritro.View.Sale
Imports Calritro.View.UserControls
Imports Calritro.View.motorinsurance
Imports System.Windows.Forms
Imports Calritro.View.masterpage
Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase

#Region "Member Veriables"
    ''' <summary>
    ''' Key used by every dtConnectionDefinitionComponent filter in the supplier helpers below.
    ''' </summary>
    Private iConnectionDefinitionID As Integer
    Private iConnectionTypeID As Integer
    ''' <summary>
    ''' Supplier returned when a component row says the service provider pays commission, or, in
    ''' GetCommissionProvider, when the row has no SupplierID.
    ''' </summary>
    Private iServiceProviderID As Integer
    ''' <summary>
    ''' Months added to the connection date to give the renewal date. It is 0 when the tariff's
    ''' product class has a null ConnectionDuration.
    ''' </summary>
    Private iConnectionDuration As Integer

    ''' <summary>
    ''' Rows keyed by TrackableItemID. Class-specific columns hold the tracked values, and the
    ''' SupplierID column is read by the supplier helpers.
    ''' </summary>
    Private dtTrackableItem As DataTable
    Private dtConnectionDefinition As DataTable
    Private dtConnectionDefinitionComponent As DataTable
    Private dtProductClass As DataTable
    Private bStopValidateDate As Boolean

    'This flag is to detect whether the dates are changed by programmaticaly
    'or by using date picker
    Private blChangeAltered As Boolean

#End Region

    ''' <summary>
    ''' Taken from the tariff's IntegSupplierProductCode in the cached tblProduct table, or "" when
    ''' that value is null.
    ''' </summary>
    Private strTarieffSupplierProductCode As String
    ''' <summary>
    ''' Starts as "" so a class without an IMEI column leaves an empty value rather than Nothing.
    ''' </summary>
    Private strIMEI As String = ""
    Private strSerialNo As String = ""
    ''' <summary>
    ''' Has no initializer, so it stays Nothing until a class has a column for trackable item 5.
    ''' </summary>
    Private strPINNo As String

    Friend WithEvents chkOverrideHTRestrictions As System.Windows.Forms.CheckBox
    Friend WithEvents lblReference As System.Windows.Forms.Label
    Friend WithEvents lblAltReference As System.Windows.Forms.Label
    Friend WithEvents dtpConnectionRenewalDate As System.Windows.Forms.DateTimePicker

#Region "Set Reference Label values"
    ''' <summary>
    ''' Copies the tracked values of the selected handset and SIM into fields and text boxes, then
    ''' applies the tariff's duration and refreshes the dependent lists.
    ''' </summary>
    Public Sub DisplayTrackableNumbers()

        Dim pHandset As Product
        Dim pTariff As Product

        Dim iProductClassID As Integer
        Dim strProductTrackField As String

        Try

            If iConnectionID > 0 Then


            End If

            If Not cmbPhoneSearch.Tag Is Nothing Then

                pHandset = CType(cmbPhoneSearch.Tag, Product)
                ' The handset's product class decides which column, if any, holds each tracked
                ' value.
                iProductClassID = pHandset.pProductClassID

                '/// IMEI Code (Trackable Item 1) 
                strProductTrackField = GetTrackableColmunName(cProductTrackableItem.IMEI, iProductClassID)
                ' An empty column name means this class does not track the item, so the step is
                ' skipped.
                If strProductTrackField <> "" Then
                    ' A null IMEI gives an empty string, so the serial, the SIM and the tariff
                    ' steps that follow still run.
                    strIMEI = dtTrackableItem.Select("TrackableItemID='" & CType(cmbPhoneSearch.Tag, Product).pTrackableItemID & "'")(0)(strProductTrackField).ToString()
                End If

                '/// Serial No (Trackable Item 2) 
                strProductTrackField = GetTrackableColmunName(cProductTrackableItem.SERIALNO, iProductClassID)
                If strProductTrackField <> "" Then
                    ' This filter quotes the ID, unlike the numeric filter used for the SIM. A
                    ' null serial leaves strSerialNo as it was.
                    If IsDBNull(dtTrackableItem.Select("TrackableItemID='" & CType(cmbPhoneSearch.Tag, Product).pTrackableItemID & "'")(0)(strProductTrackField)) = True Then
                    Else
                        strSerialNo = CType(dtTrackableItem.Select("TrackableItemID='" & CType(cmbPhoneSearch.Tag, Product).pTrackableItemID & "'")(0)(strProductTrackField), String)
                    End If
                End If

                '/// PuK Code (Trackable Item 3) 
                strProductTrackField = GetTrackableColmunName(cProductTrackableItem.PIN, iProductClassID)
                If strProductTrackField <> "" Then
                    If IsDBNull(dtTrackableItem.Select("TrackableItemID='" & CType(cmbPhoneSearch.Tag, Product).pTrackableItemID & "'")(0)(strProductTrackField)) = True Then
                    Else
                        ' Both phone boxes get the same value, so the confirmation box already
                        ' matches.
                        txtPhoneNo.Text = dtTrackableItem.Select("TrackableItemID='" & CType(cmbPhoneSearch.Tag, Product).pTrackableItemID & "'")(0)(strProductTrackField)
                        txtRePhoneNo.Text = txtPhoneNo.Text
                        If iConnectionTypeID = 2 Or iConnectionTypeID = 3 Then
                        Else
                        End If

                    End If
                End If

                ' Trackable item 5 is passed as a literal number, and its value is stored as text
                ' in strPINNo.
                strProductTrackField = GetTrackableColmunName(5, iProductClassID)
                If strProductTrackField <> "" Then
                    strPINNo = dtTrackableItem.Select("TrackableItemID='" & CType(cmbPhoneSearch.Tag, Product).pTrackableItemID & "'")(0)(strProductTrackField).ToString()

                End If

            End If

            ' The SIM serial replaces any handset serial found above. If the handset gave "A" and
            ' the SIM row is missing, strSerialNo ends up empty.
            If Not txtSelectedSIM.Tag Is Nothing Then

                '/// PuK Code (Trackable Item 
                If Not txtSelectedSIM.Tag Is Nothing Then
                    iProductClassID = CType(txtSelectedSIM.Tag, Product).pProductClassID
                End If
                strProductTrackField = GetTrackableColmunName(cProductTrackableItem.SERIALNO, iProductClassID)
                If strProductTrackField <> "" Then
                    Dim drTrackable As DataRow
                    Dim iTrackableItemID As Integer = CType(txtSelectedSIM.Tag, Product).pTrackableItemID
                    Dim drFoundTrackables() As DataRow = dtTrackableItem.Select(String.Format("TrackableItemID={0}", iTrackableItemID))
                    If drFoundTrackables.Length > 0 Then
                        drTrackable = drFoundTrackables(0)
                    End If
                    'This is to avoid old PAYM connections, cause they are not having TrackableItemIDs 
                    If Not drTrackable Is Nothing AndAlso Not drTrackable(strProductTrackField) Is Nothing Then
                        strSerialNo = drTrackable(strProductTrackField).ToString
                    Else
                        strSerialNo = String.Empty
                    End If

                End If

            End If

            If Not cmbTariffSearch.Tag Is Nothing Then
                pTariff = CType(cmbTariffSearch.Tag, Product)
                ' Only a tariff with a positive ProductID updates the duration and the supplier
                ' code. Otherwise the earlier iConnectionDuration is still used for the renewal
                ' date.
                If pTariff.pProductID > 0 Then
                    ' IIf evaluates both branches, so the class row is selected twice. If no row
                    ' exists, Select(...)(0) throws and the Catch below handles it.
                    iConnectionDuration = IIf( _
                            IsDBNull( _
                                dtProductClass.Select( _
                                    "ProductClassID=" & pTariff.pProductClassID _
                                )(0)("ConnectionDuration") _
                            ), _
                            0, _
                            dtProductClass.Select("ProductClassID=" & pTariff.pProductClassID)(0)("ConnectionDuration") _
                        )

                    ' The supplier code comes only from the session cache. Without the cache or
                    ' the tblProduct table, intMainTariffID and the code keep their earlier
                    ' values.
                    If Not cSession.dsCache Is Nothing AndAlso _
                        cSession.dsCache.Tables.Contains("tblProduct") Then
                        Dim drFoundTariffs() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & pTariff.pProductID)
                        If (drFoundTariffs.Length > 0) Then
                            intMainTariffID = drFoundTariffs(0)("ProductID")
                            strTarieffSupplierProductCode = IIf( _
                                IsDBNull( _
                                    drFoundTariffs(0)("IntegSupplierProductCode") _
                                ), _
                                "", _
                                drFoundTariffs(0)("IntegSupplierProductCode") _
                            )
                        End If

                    End If
                End If

                ' The flag is raised and lowered with nothing in between, so it is False again
                ' before the renewal date is set.
                bStopValidateDate = True

                bStopValidateDate = False
                blChangeAltered = False

                ' DateAdd moves by whole months. With a duration of 24 the renewal falls 24 months
                ' after the connection date, and a day past the end of a shorter month becomes
                ' that month's last day.
                dtpConnectionRenewalDate.Value = DateAdd(DateInterval.Month, iConnectionDuration, dtpConnectionDate.Value)
                ''' Populate Network for Current tariff
                PopulateOtherNetworks()
                PopulateTariffTypes()

            End If

        Catch ex As System.Exception
            ' Any failure stops the method with a message box. Fields already set above keep their
            ' new values.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

#End Region


    ''' <summary>
    ''' When checked, the user needs right 1166, either held already or granted through the verify
    ''' dialog. Refusal unchecks the box. Every other path refilters the handset and tariff lists,
    ''' but only the lists that have no selection (Nothing or -1).
    ''' </summary>
    Private Sub chkOverrideHTRestrictions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If chkOverrideHTRestrictions.Checked = True Then
            Dim bAccessCommission As Boolean = False
            If Not CheckUserRight(1166, bAccessCommission, False) Then
                If frmUserRightsValidate.VerifyUserRight(1166, 2, cSession.LogedInEmployeeID, True) = False Then
                    chkOverrideHTRestrictions.Checked = False
                Else
                    ' SelectedValue is an Object, so the comparison with -1 is late-bound.
                    If cmbPhoneSearch.SelectedValue Is Nothing OrElse cmbPhoneSearch.SelectedValue = -1 Then
                        FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
                    End If
                    If cmbTariffSearch.SelectedValue Is Nothing OrElse cmbTariffSearch.SelectedValue = -1 Then
                        FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
                    End If
                End If

            Else
                If cmbPhoneSearch.SelectedValue Is Nothing OrElse cmbPhoneSearch.SelectedValue = -1 Then
                    FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
                End If

                If cmbTariffSearch.SelectedValue Is Nothing OrElse cmbTariffSearch.SelectedValue = -1 Then
                    FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
                End If
            End If
        Else
            If cmbPhoneSearch.SelectedValue Is Nothing OrElse cmbPhoneSearch.SelectedValue = -1 Then
                FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
            End If

            If cmbTariffSearch.SelectedValue Is Nothing OrElse cmbTariffSearch.SelectedValue = -1 Then
                FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
            End If

        End If

    End Sub

    Private Sub SetReferenceLebels(ByVal ConnectionDefinitionID As Integer)
        ' Only the first matching definition row is used. With no match the labels keep their old
        ' text.
        For Each dr As DataRow In dtConnectionDefinition.Select("ConnectionDefinitionID=" & ConnectionDefinitionID)
            lblReference.Text = dr("ConnectionRefFormat") & " :"
            lblAltReference.Text = dr("AlternateRefFormat") & " :"
            Exit For
        Next

    End Sub

    ''' <summary>
    ''' True when the web service returns any commission row for this supplier and product. No rows
    ''' fall through to the default False, and any exception also gives False.
    ''' </summary>
    Private Function IsHasProductSupplier(ByVal iProductID As Integer, ByVal iSupplierID As Integer) As Boolean
        Try
            Dim ds As DataSet = oWS.ProductCommissionBySupplierList(iSupplierID, iProductID, cSession.DealerCode)
            Dim dt As DataTable = ds.Tables("tblProductCommission")
            If dt.Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Chooses the commission supplier in this order: the service provider when the component is
    ''' flagged as provider-paid, then the supplier of the given trackable item, then the
    ''' component's own SupplierID, then the service provider if that is null. With no component
    ''' row, or on any error, it returns 0.
    ''' </summary>
    Private Function GetCommissionProvider(ByVal iProductID As Integer, Optional ByVal iTrackableItemID As Integer = 0) As Integer
        Try
            Dim dr() As DataRow
            Dim drTrackableItem() As DataRow

            Dim iProductClassID As Integer
            Dim iProductTypeID As Integer
            Dim iSupplierID As Integer

            ' A product or class missing from the tables throws here, and the Catch turns that
            ' into 0.
            iProductClassID = dtProduct.Select("ProductID=" & iProductID)(0)("ProductClassID")
            iProductTypeID = dtProductClass.Select("ProductClassID=" & iProductClassID)(0)("ProductTypeID")

            dr = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)
            iSupplierID = 0
            If Not dr Is Nothing AndAlso dr.Length > 0 Then
                If CType(dr(0)("bCommissionPaidByServiceProvider"), Boolean) = True Then
                    iSupplierID = iServiceProviderID
                Else
                    drTrackableItem = dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID)
                    If drTrackableItem.Length > 0 Then
                        '//Serial Number Selected case
                        iSupplierID = drTrackableItem(0)("SupplierID")
                    Else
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
    ''' Like GetCommissionProvider, but it goes through ShowProductSupplierScreen, which also fills
    ''' dCommission and dNonSaleStaffCommission by reference. With no component row it falls through
    ''' and returns the default 0.
    ''' </summary>
    Private Function GetRestrictedSupplier(ByVal iProductID As Integer, Optional ByRef dCommission As Decimal = 0, Optional ByVal iTrackableItemID As Integer = 0, _
                    Optional ByRef dNonSaleStaffCommission As Decimal = 0) As Integer
        Try
            Dim dr() As DataRow
            Dim drTrackableItem() As DataRow

            Dim iProductClassID As Integer
            Dim iProductTypeID As Integer
            Dim iSupplierID As Integer

            iProductClassID = dtProduct.Select("ProductID=" & iProductID)(0)("ProductClassID")
            iProductTypeID = dtProductClass.Select("ProductClassID=" & iProductClassID)(0)("ProductTypeID")

            dr = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)

            If Not dr Is Nothing AndAlso dr.Length > 0 Then
                ' With no fixed supplier on the component, the supplier comes from the screen when
                ' there is no trackable item, or otherwise from the trackable item's row.
                If IsDBNull(dr(0)("SupplierID")) Then
                    If iTrackableItemID = 0 Then
                        iSupplierID = ShowProductSupplierScreen(iProductID, 0, dCommission, dNonSaleStaffCommission)
                    Else
                        drTrackableItem = dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID)
                        If drTrackableItem.Length > 0 Then
                            '//Serial Number Selected case
                            iSupplierID = drTrackableItem(0)("SupplierID")
                        End If
                    End If
                    ' For example, if the screen returns supplier 7, it is shown again for 7, or
                    ' for the service provider when provider-paid. Either way the function still
                    ' returns 7.
                    If iTrackableItemID <> 0 OrElse iSupplierID <> 0 Then
                        ShowProductSupplierScreen(iProductID, IIf(CType(dr(0)("bCommissionPaidByServiceProvider"), Boolean) = True, iServiceProviderID, iSupplierID), dCommission, dNonSaleStaffCommission)
                    End If
                    Return iSupplierID
                Else
                    ' With a fixed supplier, the provider-paid flag chooses between the service
                    ' provider and that SupplierID.
                    If CType(dr(0)("bCommissionPaidByServiceProvider"), Boolean) = True Then
                        iSupplierID = iServiceProviderID
                    Else
                        iSupplierID = dr(0)("SupplierID")
                    End If

                    ' A zero result from the screen makes the whole lookup return 0.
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
    ''' Checks run in order: a null component SupplierID accepts any supplier, then an exact match,
    ''' then the trackable item's supplier. Anything else falls through to False.
    ''' </summary>
    Private Function IsProductSupplierValid(ByVal iTrackableItemID As Integer, ByVal iSupplierID As Integer, ByVal iProductTypeID As Integer) As Boolean
        'This will return true if provided supplier is the main supplier for this product or
        ' product is serialized and supplier is associated to the serial number
        Try

            ' A missing component row makes (0) throw, and the Catch returns False.
            If IsDBNull(dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)(0)("SupplierID")) Then
                Return True
            End If

            ' The column value is an Object, so this equality test is late-bound.
            If dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)(0)("SupplierID") = iSupplierID Then
                Return True
            End If

            Dim drTrackableItem() As DataRow = dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID)
            If drTrackableItem.Length > 0 Then
                '//Serial Number Selected case
                If drTrackableItem(0)("SupplierID") = iSupplierID Then
                    Return True
                End If
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True only when the web service lists at least one matrix row for this handset, tariff,
    ''' network and service provider. No rows or any exception give False.
    ''' </summary>
    Private Function IsHandsetTariffInMatrix(ByVal HandsetID As Integer, ByVal TariffID As Integer, ByVal NetworkID As Integer, ByVal ServiceProviderID As Integer) As Boolean
        Try
            Dim ds As DataSet = oWS.HansetTariffInMetrix(NetworkID, ServiceProviderID, HandsetID, TariffID, cSession.DealerCode)
            Dim dt As DataTable = ds.Tables("tblHandsetTariffInMatrixList")
            If dt.Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
