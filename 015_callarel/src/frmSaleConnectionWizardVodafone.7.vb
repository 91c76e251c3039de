' Handles the handset, SIM and tariff steps of a connection wizard form that shares its state with
' the rest of the partial class. DisplayTrackableNumbers copies stock-item values such as serial
' and phone number from cached tables into fields and text boxes, then derives the contract
' renewal date and the main tariff's supplier code from the chosen tariff. GetPrice calls the
' network integration web service for upgrade offers and stores them in dsTariffAndOptions as
' tblGetPrice; the credential objects it builds on first use are kept on the form and reused on
' later calls. The remaining helpers resolve which supplier pays commission for a product from the
' connection definition components, and ask the server whether a product/supplier or
' handset/tariff pairing exists.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.wsNetworkIntegration

Partial Public Class frmSaleConnectionWizardVodafone
    Inherits frmBase

    ''' <summary>
    ''' Fills the phone number boxes, strIMEI and strSerialNo from the trackable item rows of the
    ''' selected handset and SIM, then applies the selected tariff's duration and supplier data.
    ''' Every lookup indexes (0) on a Select result, so a missing row throws; the single Catch shows
    ''' the message and the steps after the failure point, including the tariff section, are
    ''' skipped.
    ''' </summary>
    Private Sub DisplayTrackableNumbers()

        Try
            Dim bIsDBNULL As Boolean

            If Me.iConnectionID > 0 Then

            End If

            'Handset
            If (txtSelectedDevice.Tag Is Nothing) = False Then

                ' GetTrackableColmunName is called with codes 1, 2, 3 and 5 for the handset's
                ' product class, and an empty result means that class has no such column, so that
                ' value is left untouched.
                Dim oProduct As Product = CType(txtSelectedDevice.Tag, Product)
                Dim iProdcutClassID As Integer = oProduct.pProductClassID

                Dim strIMEIColName As String = GetTrackableColmunName(1, iProdcutClassID)
                If strIMEIColName <> "" Then
                    ' This filter quotes the ID as text, while the SIM lookup below passes it as a
                    ' bare number.
                    strIMEI = dtTrackableItem.Select("TrackableItemID='" & CType(txtSelectedDevice.Tag, Product).pTrackableItemID & "'")(0)(strIMEIColName).ToString()
                End If

                'Serial
                Dim strSerailColName As String = GetTrackableColmunName(2, iProdcutClassID)
                If strSerailColName <> "" Then
                    ' A DBNull serial is skipped rather than converted, so strSerialNo keeps
                    ' whatever value it already had.
                    bIsDBNULL = IsDBNull(dtTrackableItem.Select("TrackableItemID='" & CType(txtSelectedDevice.Tag, Product).pTrackableItemID & "'")(0)(strSerailColName))
                    If bIsDBNULL = True Then
                    Else
                        strSerialNo = CType(dtTrackableItem.Select("TrackableItemID='" & CType(txtSelectedDevice.Tag, Product).pTrackableItemID & "'")(0)(strSerailColName), String)
                    End If
                End If

                'Phone Number
                Dim strTelNumberColName As String = GetTrackableColmunName(3, iProdcutClassID)

                If strTelNumberColName <> "" Then
                    bIsDBNULL = IsDBNull(dtTrackableItem.Select("TrackableItemID='" & CType(txtSelectedDevice.Tag, Product).pTrackableItemID & "'")(0)(strTelNumberColName))
                    If bIsDBNULL = True Then
                    Else
                        txtPhoneNo.Text = CType(dtTrackableItem.Select("TrackableItemID='" & CType(txtSelectedDevice.Tag, Product).pTrackableItemID & "'")(0)(strTelNumberColName), String)
                        ' The confirmation box is filled with the same number, so a number taken
                        ' from stock needs no retyping to match.
                        txtRePhoneNo.Text = txtPhoneNo.Text

                        If iConnectionTypeID = 2 Or iConnectionTypeID = 3 Then
                            'Upgrade Or Prepaid
                        Else
                        End If
                    End If
                End If


                'Email
                Dim strEmailColName As String = GetTrackableColmunName(5, iProdcutClassID)

                If strEmailColName <> "" Then
                End If
            End If

            'Simcard
            If (txtSelectedSIM.Tag Is Nothing) = False Then
                ' The SIM block runs after the handset block, so when both are selected the SIM's
                ' serial overwrites the handset's value in strSerialNo.
                Dim iProductClassID As Integer = CType(txtSelectedSIM.Tag, Product).pProductClassID
                'Serial No
                Dim strSerailColNameAdmin As String = GetTrackableColmunName(2, iProductClassID)
                If strSerailColNameAdmin <> "" Then
                    Dim iTrackableItemID As Integer
                    Dim drTrackableItem As DataRow
                    Dim bISData As Boolean

                    iTrackableItemID = CType(txtSelectedSIM.Tag, Product).pTrackableItemID
                    drTrackableItem = dtTrackableItem.Select(String.Format("TrackableItemID={0}", iTrackableItemID))(0)

                    ' A DBNull cell is not Nothing, so it passes this test and ToString turns it
                    ' into an empty string.
                    bISData = Not drTrackableItem Is Nothing AndAlso Not drTrackableItem(strSerailColNameAdmin) Is Nothing
                    If bISData = True Then
                        strSerialNo = drTrackableItem(strSerailColNameAdmin).ToString()
                    Else
                        strSerialNo = String.Empty
                    End If

                End If
            End If


            If cmbTariffSearch.Tag Is Nothing = False Then
                Dim oProduct As Product = CType(cmbTariffSearch.Tag, Product)
                If oProduct.pProductID > 0 Then

                    ' The tariff's product class gives the contract length in months, with DBNull
                    ' read as 0.
                    iConnectionDuration = IIf(IsDBNull(dtProductClass.Select("ProductClassID=" & oProduct.pProductClassID)(0)("ConnectionDuration")), 0, _
                            dtProductClass.Select("ProductClassID=" & oProduct.pProductClassID)(0)("ConnectionDuration"))

                    Dim drProduct As DataRow()
                    ' intMainTariffID and the supplier product code change only when the cached
                    ' product table exists and has the row; otherwise earlier values stay.
                    If Not cSession.dsCache Is Nothing AndAlso cSession.dsCache.Tables.Contains("tblProduct") Then
                        drProduct = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & oProduct.pProductID)

                        If drProduct.Length > 0 Then
                            intMainTariffID = CType(drProduct(0)("ProductID"), Integer)
                            strTarieffSupplierProductCode = CType(IIf(IsDBNull(drProduct(0)("IntegSupplierProductCode")), "", drProduct(0)("IntegSupplierProductCode")), String)
                        End If
                    End If


                End If
                bStopValidateDate = True

                bStopValidateDate = False
                blChangeAltered = False

                ' The renewal date is the connection date plus the duration: 24 months on a
                ' connection date gives the same day two years later, and a duration of 0 makes
                ' the two dates equal.
                dtpConnectionRenewalDate.Value = DateAdd(DateInterval.Month, iConnectionDuration, dtpConnectionDate.Value)
                ' Both lists are rebuilt after the renewal date is set, whether or not the tariff
                ' had a positive product ID.
                PopulateOtherNetworks()

                PopulateTariffTypes()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Asks the network service for the upgrade price of the number in txtPhoneNo as an outright
    ''' handset purchase and merges each returned offer into dsTariffAndOptions. A service error or
    ''' any exception shows the message and closes the wizard through the cancel handler.
    ''' </summary>
    Private Sub GetPrice()
        Try
            ' The tariff controls are enabled before any lookup, so they stay enabled even when
            ' this method returns early.
            cmbTariffSearch.Enabled = True
            btnTariffBrowse.Enabled = True

            Dim BIProcessID As Integer = 5
            ' The service URL and service login come from eBusiness process 13 in the session
            ' list; without that row the user is told and nothing is requested.
            Dim drrBIProcess As DataRow() = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=13")
            If drrBIProcess.Length > 0 Then
                Me.service = New NetworkService()
                service.Url = CStr(IIf(IsDBNull(drrBIProcess(0)("AddressToSend")), "", drrBIProcess(0)("AddressToSend").ToString()))
                Me.strWsTPointNetwrokServiceURL = CStr(IIf(IsDBNull(drrBIProcess(0)("AddressToSend")), "", drrBIProcess(0)("AddressToSend").ToString()))
                Me.strWsTPointNetwrokServiceUserName = IIf(IsDBNull(drrBIProcess(0)("LoginID")), "", drrBIProcess(0)("LoginID"))
                Me.strWsTPointNetwrokServicePassword = CStr(IIf(IsDBNull(drrBIProcess(0)("Password")), "", drrBIProcess(0)("Password")))

            Else
                mCommon.MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "salestar connect")
                Return
            End If

            Dim ds As DataSet
            ' netAuth holds the dealer's network credentials from the server; once built it is
            ' kept on the form, so later calls skip this web call. Only row 0 of
            ' tblNetworkIntegDetail is read, so an empty table throws into the Catch and closes
            ' the wizard.
            If netAuth Is Nothing Then
                'GET The network integration username and password
                ds = Common.oWS.GetNetworkIntegratePassword(BIProcessID, cSession.DealerCode)

                netAuth = New Authentication()
                netAuth.UserName = IIf(IsDBNull(ds.Tables("tblNetworkIntegDetail").Rows(0)("UserName")), "", ds.Tables("tblNetworkIntegDetail").Rows(0)("UserName"))
                netAuth.Password = IIf(IsDBNull(ds.Tables("tblNetworkIntegDetail").Rows(0)("Password")), "", ds.Tables("tblNetworkIntegDetail").Rows(0)("Password"))
                netAuth.DealerCode = IIf(IsDBNull(ds.Tables("tblNetworkIntegDetail").Rows(0)("DealerID")), "", ds.Tables("tblNetworkIntegDetail").Rows(0)("DealerID"))
            End If
            ' serAuth, like netAuth, is created once and reused, so URL and login values reloaded
            ' by later calls do not change its user name and password.
            If serAuth Is Nothing Then
                'service authentication object
                serAuth = New Authentication()
                serAuth.DealerCode = cSession.DealerCode
                serAuth.UserName = strWsTPointNetwrokServiceUserName
                serAuth.Password = strWsTPointNetwrokServicePassword
            End If


            'Create new UpgradeInfo instance
            Dim oUpgradeInfo As New UpgradeInfo()
            oUpgradeInfo.Dealer = netAuth.UserName
            oUpgradeInfo.ExternalTransactionID = Me.strVendorTransactionID
            oUpgradeInfo.Msisdn = Me.txtPhoneNo.Text

            'Value set to  OutrightPurchase
            oUpgradeInfo.HandsetOption = wsNetworkIntegration.HandsetOption.OutrightPurchase

            'GetUpgradePrice
            Dim result As BusinessObjectOutOfUpgradeInfo = service.GetUpgradePrice(5, oUpgradeInfo, serAuth, netAuth)

            If result.IsError = False Then

                If result.BusinessObjectList.Length > 0 Then
                    For Each orderUpgradePrice As UpgradeInfo In result.BusinessObjectList

                        ' Each offer gets a one-row table with the offer ID, amounts and
                        ' free-of-charge flag from its price plan.
                        Dim dt As New DataTable("tblGetPrice")
                        dt.Columns.Add("OfferID", Type.GetType("System.String"))
                        dt.Columns.Add("FOCAmount", Type.GetType("System.Decimal"))
                        dt.Columns.Add("UpgradePremium", Type.GetType("System.Decimal"))
                        dt.Columns.Add("OfferValue", Type.GetType("System.Decimal"))
                        dt.Columns.Add("IsFreeOfCharge", Type.GetType("System.Boolean"))
                        Dim dr As DataRow
                        dr = dt.NewRow
                        dr("OfferID") = orderUpgradePrice.Offer.OfferID
                        dr("FOCAmount") = orderUpgradePrice.Offer.FOCAmount
                        dr("UpgradePremium") = orderUpgradePrice.Offer.UpgradePremium
                        dr("OfferValue") = orderUpgradePrice.Offer.OfferValue
                        dr("IsFreeOfCharge") = orderUpgradePrice.Offer.PricePlan.IsFreeOfCharge

                        dt.Rows.Add(dr)
                        If dsTariffAndOptions Is Nothing Then
                            dsTariffAndOptions = New DataSet()
                        End If
                        ' The identity test with Is is true only while handling the first offer in
                        ' the list.
                        If dsTariffAndOptions.Tables.Contains("tblGetPrice") AndAlso orderUpgradePrice Is result.BusinessObjectList(0) Then
                            dsTariffAndOptions.Tables.Remove("tblGetPrice")
                        End If
                        ' Each offer builds a fresh tblGetPrice, and the old one is removed before
                        ' the first merge only. After the loop the data set therefore holds every
                        ' offer in the list. An empty list leaves any earlier tblGetPrice in place.
                        dsTariffAndOptions.Merge(dt)

                    Next
                End If
            ElseIf result.IsError = True Then
                ' Two messages are shown in turn before the cancel handler runs.
                MessageBox.Show(result.Status.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                MessageBox.Show("Connection wizard will be closed.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnCancel_Click(Nothing, Nothing)
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            MessageBox.Show("Connection wizard will be closed.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnCancel_Click(Nothing, Nothing)
        End Try


    End Sub


    ''' <summary>
    ''' Turning the override on needs the override right; a user without it must pass the
    ''' verification dialog, and on failure the box is unchecked and no filter is run. Every other
    ''' path, including unchecking, rebuilds both the handset and tariff lists from dtProduct
    ''' through the same pair of calls.
    ''' </summary>
    Private Sub chkOverrideHTRestrictions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If chkOverrideHTRestrictions.Checked = True Then

            If mCommon.CheckUserRight(USERRIGHTS.frmSaleConnectionWizard_OverrideHandSetTariffRestriction, False, False) = False Then
                If frmUserRightsValidate.VerifyUserRight(USERRIGHTS.frmSaleConnectionWizard_OverrideHandSetTariffRestriction, 2, cSession.LogedInEmployeeID, True) = False Then
                    chkOverrideHTRestrictions.Checked = False
                    Exit Sub
                Else
                    'remove handset resritions
                    FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))

                    'remove tariff restrictions
                    FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))

                End If
            Else

                'remove handset resritions
                FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))

                'remove tariff restrictions
                FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))

            End If

        Else
            'remove handset resritions
            FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))

            'remove tariff restrictions
            FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))

        End If


    End Sub

    ''' <summary>
    ''' Only the first matching definition row sets the labels, and with no match both labels keep
    ''' their current text.
    ''' </summary>
    Private Sub SetReferenceLebels(ByVal ConnectionDefinitionID As Integer)

        For Each dr As DataRow In dtConnectionDefinition.Select("ConnectionDefinitionID=" & ConnectionDefinitionID)
            lblReference.Text = dr("ConnectionRefFormat") & " :"
            lblAltReference.Text = dr("AlternateRefFormat") & " :"
            Exit For
        Next

    End Sub

    ''' <summary>
    ''' Returns True when the server lists at least one commission row for this product and supplier
    ''' for the session dealer. Any exception, such as a missing tblProductCommission table, gives
    ''' False.
    ''' </summary>
    Private Function IsHasProductSupplier(ByVal iProductID As Integer, ByVal iSupplierID As Integer) As Boolean
        Try

            Dim dsProductCommission As DataSet
            dsProductCommission = Common.oWS.ProductCommissionBySupplierList(iSupplierID, iProductID, cSession.DealerCode)
            Dim dt As DataTable = dsProductCommission.Tables("tblProductCommission")

            If dt.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Finds the supplier that earns commission on a product from the current connection
    ''' definition's component for that product's type. A component flagged as paid by the service
    ''' provider uses iServiceProviderID; otherwise the component's fixed supplier is used, or, when
    ''' it has none, the stock item's supplier or a supplier picked on the supplier screen. The
    ''' result is returned only when ShowProductSupplierScreen returns non-zero; a zero from it, an
    ''' exception, or no matching component gives 0.
    ''' </summary>
    Private Function GetRestrictedSupplier(ByVal iProductID As Integer,
                                Optional ByRef dCommission As Decimal = 0,
                                Optional ByVal iTrackableItemID As Integer = 0,
                                Optional ByVal dNonSaleStaffCommission As Decimal = 0) As Integer
        Try

            'Get the product's Product type.
            Dim iProductClassID As Integer = CInt(dtProduct.Select("ProductID=" & iProductID)(0)("ProductClassID"))
            Dim iProductTypeID As Integer = CInt(dtProductClass.Select("ProductClassID=" & iProductClassID)(0)("ProductTypeID"))

            'Get the connedtion definiton item.
            Dim dr As DataRow()
            dr = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & Me.iConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)

            If dr Is Nothing = False AndAlso dr.Length > 0 Then
                Dim iSupplierID As Integer

                'Verify it has supplier.
                If IsDBNull(dr(0)("SupplierID")) = True Then
                    Dim bProductMustPaidBySP As Boolean = CBool(dr(0)("bCommissionPaidByServiceProvider"))

                    If bProductMustPaidBySP = True Then
                        iSupplierID = iServiceProviderID
                    ElseIf iTrackableItemID = 0 Then
                        ' With no stock item the supplier screen is opened with supplier 0 and its
                        ' return value is taken as the supplier, and then the screen is called
                        ' again below with that supplier.
                        iSupplierID = ShowProductSupplierScreen(iProductID, 0, dCommission, dNonSaleStaffCommission)
                    Else

                        Dim drTrackableItem As DataRow()
                        drTrackableItem = dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID)

                        If drTrackableItem.Length > 0 Then
                            'Found tariff.
                            iSupplierID = CInt(drTrackableItem(0)("SupplierID"))
                        End If

                    End If

                    If ShowProductSupplierScreen(iProductID, iSupplierID, dCommission, dNonSaleStaffCommission) = 0 Then
                        Return 0
                    Else
                        Return iSupplierID
                    End If
                Else
                    Dim bProductMustPaidBySP As Boolean = CBool(dr(0)("bCommissionPaidByServiceProvider"))

                    If bProductMustPaidBySP = True Then
                        iSupplierID = iServiceProviderID
                    Else
                        iSupplierID = CInt(dr(0)("SupplierID"))

                    End If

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
    ''' Returns True when the component for this product type has no fixed supplier, or when the
    ''' stock item's SupplierID equals iSupplierID. A mismatch or missing stock row falls through to
    ''' the end of the function, which gives False, and an exception also gives False.
    ''' </summary>
    Private Function IsProductSupplierValid(ByVal iTrackableItemID As Integer,
                            ByVal iSupplierID As Integer,
                            ByVal iProductTypeID As Integer) As Boolean

        Try

            Dim dr As DataRow()
            dr = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & Me.iConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)


            ' Only the first component row is checked; an empty result throws and is caught as
            ' False.
            If IsDBNull(dr(0)("SupplierID")) = True Then
                Return True
            End If

            'Check the tariff from that supplier
            Dim drTrackableItem As DataRow()
            drTrackableItem = dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID)

            If drTrackableItem.Length > 0 Then
                'Found tariff.
                If drTrackableItem(0)("SupplierID") = iSupplierID Then
                    Return True
                End If
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns True when the server finds the handset and tariff pairing in
    ''' tblHandsetTariffInMatrixList for the given network and service provider. No rows, a missing
    ''' table or any exception give False.
    ''' </summary>
    Private Function IsHandsetTariffInMatrix(ByVal HandsetID As Integer, ByVal TariffID As Integer, ByVal NetworkID As Integer, ByVal ServiceProviderID As Integer) As Boolean
        Try

            Dim dsHandset As DataSet
            dsHandset = Common.oWS.HansetTariffInMetrix(NetworkID, ServiceProviderID, HandsetID, TariffID, cSession.DealerCode)

            Dim dt As DataTable = dsHandset.Tables("tblHandsetTariffInMatrixList")

            If dt.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

End Class
