' Connection-wizard form code that turns chosen stock items into the handset and SIM selections
' for a sale, and exposes the wizard's fields to callers through properties. The write-only
' TrackableItemIDs property resolves each item id to a Product, branches on product type, and
' keeps the result in a control's Tag: cmbPhoneSearch for handsets and txtSelectedSIM for SIMs.
' For a handset it asks the web service for handset-and-tariff pricing, and rebuilds the tariff
' Product held in cmbTariffSearch.Tag with the returned commissions. This lookup only happens when
' a tariff has already been chosen, so tariff-before-handset order matters. Both branches then
' call CalculateGP and CalculateDealValue. The remaining properties pass values straight to the
' form's controls or to its backing fields.
Option Compare Text

Imports System.Data.SqlClient
Imports Calritro.View.Common
Imports Calritro.Reports
Imports Calritro.View.Presenter
Imports System.Windows.Forms

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits callarel.frmBase


#Region "Variables"
#Region "Page 4"


#End Region


#Region "Page 3"

#End Region

#Region "Common for All"

#End Region

#End Region

#Region "Properties"

    ''' <summary>
    ''' Callers pass -1 to mean "no value". A price of -1 leaves the product's own price alone, and
    ''' a cash back of -1 is passed on as is. dCommission and dPrice only reach AddTrackableItem;
    ''' the pricing lookup below replaces them. When pProduct has a positive pTrackableItemID, that
    ''' same Product is used for every id in the array instead of building one from the id.
    ''' </summary>
    Public WriteOnly Property TrackableItemIDs(Optional ByVal dCommission As Decimal = 0, Optional ByVal dPrice As Decimal = -1, _
                                    Optional ByVal dCashBack As Decimal = -1, Optional ByVal bDealItem As Boolean = False, _
                                    Optional ByVal dCost As Decimal = -1, Optional ByVal NonSaleStaffCommission As Decimal = -1, _
                                    Optional ByVal dCommissionForGP As Decimal = -1, Optional ByVal dNonsaleStaffCommissionForGP As Decimal = -1, _
                                    Optional ByVal dActualCost As Decimal = -1, Optional ByVal pProduct As Product = Nothing) As Integer()
        Set(ByVal value As Integer())
            Dim dtHandsetTariffPriceCommissionCashBack As DataTable
            Dim drHandsetTariffPriceCommissionCashBack As DataRow
            Dim _Product As Product
            Dim iTrackableItemID As Integer
            Dim strColumn As String
            Dim iSupplierID As Integer
            Dim strSerialColumnName As String
            Dim strPhoneNoColumnName As String

            ' The array is kept in the form-level field, and the loop walks that field rather than
            ' the parameter.
            iTrackableItemIDs = value

            For Each iTrackableItemID In iTrackableItemIDs

                If pProduct.pTrackableItemID > 0 Then
                    _Product = pProduct
                Else
                    ' The product is built from the item id and service provider, with the
                    ' caller's commission and price. All of the later cost and commission slots
                    ' are -1.
                    _Product = AddTrackableItem(iTrackableItemID, iServiceProviderID, dCommission, dPrice, -1, -1, -1, -1, -1, -1)
                End If

                ' The supplier check is skipped while a saved connection is loading. Otherwise a
                ' product with no supplier shows a message and leaves the property at once, so
                ' later ids in the array and SetAutomateStyle are not processed.
                If bIsLoadingConnection = False Then
                    If IsHasProductSupplier(_Product.pProductID, 0) = False Then
                        MsgBox(GetResourceString("frmSaleConnectionWizard_Handset_NoSupplier"), vbInformation, "calritro connect")
                        Exit Property
                    End If
                End If

                ' Product type 1 is handled as the handset, and type 5 further down as the SIM.
                ' Any other type only reaches the tariff-filter step at the end of the loop.
                If _Product.pProductTypeID = 1 Then

                    ' When editing an existing connection, the stored cost and actual cost passed
                    ' in by the caller override whatever the product carried.
                    If bIsEditConnection = True Then
                        _Product.pCost = dCost
                        _Product.pActualCost = dActualCost
                    End If

                    ' The handset Product is kept on the search combo's Tag. It is assigned again
                    ' after its price may have changed below.
                    cmbPhoneSearch.Tag = _Product
                    strColumn = GetTrackableColmunName(1, _Product.pProductClassID)
                    ' The column chosen by GetTrackableColmunName(1, class) supplies the number
                    ' shown in brackets. For example, a product named "Phone A" whose formatted
                    ' value is "12345" gives "Phone A (IMEI: 12345)".
                    strHandsetName = _Product.pName & " (IMEI: " & _Product.pTrackableFormatNumber(strColumn) & ")"

                    If bIsLoadingConnection = False Then
                        ' Pricing and commission depend on the handset and tariff pair. Without a
                        ' tariff on cmbTariffSearch.Tag, the handset keeps its current price and
                        ' no commission lookup happens.
                        If cmbTariffSearch.Tag IsNot Nothing Then
                            ' The item's row must exist in dtTrackableItem, because Select(...)(0)
                            ' throws on an empty result. A DBNull SupplierID becomes 0.
                            iSupplierID = CType(IIf(IsDBNull(dtTrackableItem.Select("TrackableItemID=" & _Product.pTrackableItemID)(0)("SupplierID")), 0, dtTrackableItem.Select("TrackableItemID=" & _Product.pTrackableItemID)(0)("SupplierID")), Integer)

                            Dim isForceApplyRetailCom As Boolean = False
                            ' The connection-definition row must exist for the same reason. Retail
                            ' commission is forced only when the connection type is 1 and the
                            ' definition is not prepay.
                            Dim isConnectionDefinitionPrepay As Boolean = CType(dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)("bPrePay"), Boolean)
                            If iConnectionTypeID = 1 AndAlso isConnectionDefinitionPrepay = False Then
                                isForceApplyRetailCom = True
                            End If
                            Dim _Tariff As Product = CType(cmbTariffSearch.Tag, Product)
                            ' The web service returns a DataSet. Only its
                            ' tblHandsetTariffPriceCommissionCashBack table is used, and only the
                            ' first row of it.
                            dtHandsetTariffPriceCommissionCashBack = Common.oWS.HandsetTariffPriceCommissionCashBackListRetail(cSession.LogedInSiteID, _Product.pProductID, _Tariff.pProductID, iServiceProviderID, iSupplierID, isForceApplyRetailCom, cSession.DealerCode).Tables("tblHandsetTariffPriceCommissionCashBack")

                            ' With no rows, neither the handset price nor the tariff product is
                            ' changed, but GP and deal value are still recalculated.
                            If dtHandsetTariffPriceCommissionCashBack.Rows.Count > 0 Then

                                drHandsetTariffPriceCommissionCashBack = dtHandsetTariffPriceCommissionCashBack.Rows(0)

                                ' Deal items keep the price the caller supplied. Otherwise the
                                ' handset-tariff price is used, and DBNull becomes -1 so that the
                                ' price update below is skipped.
                                If Not bDealItem Then
                                    dPrice = CDec(IIf(IsDBNull(dtHandsetTariffPriceCommissionCashBack.Rows(0)("HandsetTariffPrice")), -1, dtHandsetTariffPriceCommissionCashBack.Rows(0)("HandsetTariffPrice")))
                                End If


                                ' Handset commission prefers the country value, then the category
                                ' value, then 0.
                                If IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetCountryCommission")) Then
                                    dCommission = CDec(IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetCategoryCommission")), 0, drHandsetTariffPriceCommissionCashBack("HandsetCategoryCommission")))
                                Else
                                    dCommission = CDec(drHandsetTariffPriceCommissionCashBack("HandsetCountryCommission"))
                                End If

                                ' With -1 the product keeps its existing price. For example, a
                                ' HandsetTariffPrice of 99.00 sets pPrice to 99.00.
                                If dPrice <> -1 Then
                                    _Product.pPrice = dPrice
                                End If
                                cmbPhoneSearch.Tag = _Product

                                ' Tariff commission is taken from the most specific non-null tier:
                                ' handset-tariff, then tariff country, then tariff category, else
                                ' 0. For example, a null HandsetTariffCommission and a
                                ' TariffCountryCommission of 12.50 give 12.50.
                                If IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetTariffCommission")) Then
                                    If IsDBNull(drHandsetTariffPriceCommissionCashBack("TariffCountryCommission")) Then
                                        dCommission = CDec(IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("TariffCategoryCommission")), 0, drHandsetTariffPriceCommissionCashBack("TariffCategoryCommission")))
                                    Else
                                        dCommission = CDec(drHandsetTariffPriceCommissionCashBack("TariffCountryCommission"))
                                    End If
                                Else
                                    dCommission = CDec(drHandsetTariffPriceCommissionCashBack("HandsetTariffCommission"))
                                End If

                                ' The tier for non-sale-staff commission is chosen by testing the
                                ' sale-commission columns, not the non-staff ones. The non-staff
                                ' value is therefore read from the same tier that supplied
                                ' dCommission.
                                If IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetTariffCommission")) Then
                                    If IsDBNull(drHandsetTariffPriceCommissionCashBack("TariffCountryCommission")) Then
                                        ' At the category tier, 0 is used when either the category
                                        ' commission or the category non-staff commission is null.
                                        NonSaleStaffCommission = CDec(IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("TariffCategoryCommission")) OrElse IsDBNull(drHandsetTariffPriceCommissionCashBack("TariffCategoryNonStaffCommission")), 0, drHandsetTariffPriceCommissionCashBack("TariffCategoryNonStaffCommission")))
                                    Else
                                        NonSaleStaffCommission = CDec(drHandsetTariffPriceCommissionCashBack("TariffCountryNonStaffCommission"))
                                    End If
                                Else
                                    NonSaleStaffCommission = CDec(drHandsetTariffPriceCommissionCashBack("HandsetTariffNonStaffCommission"))
                                End If

                                ' GP commission has only two tiers, handset-tariff then tariff
                                ' country, and falls to 0 when both are null. There is no category
                                ' tier.
                                If IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetTariffCommissionForGP")) Then
                                    If IsDBNull(drHandsetTariffPriceCommissionCashBack("TariffCountryCommissionForGP")) Then
                                        dCommissionForGP = 0
                                    Else
                                        dCommissionForGP = CDec(drHandsetTariffPriceCommissionCashBack("TariffCountryCommissionForGP"))
                                    End If
                                Else
                                    dCommissionForGP = CDec(drHandsetTariffPriceCommissionCashBack("HandsetTariffCommissionForGP"))
                                End If

                                ' Non-sale-staff GP commission is keyed on the same sale GP
                                ' columns as above, so it uses the same tier as dCommissionForGP.
                                If IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetTariffCommissionForGP")) Then
                                    If IsDBNull(drHandsetTariffPriceCommissionCashBack("TariffCountryCommissionForGP")) Then
                                        dNonsaleStaffCommissionForGP = 0
                                    Else
                                        dNonsaleStaffCommissionForGP = CDec(drHandsetTariffPriceCommissionCashBack("TariffCountryNonSaleStaffCommissionForGP"))
                                    End If
                                Else
                                    dNonsaleStaffCommissionForGP = CDec(drHandsetTariffPriceCommissionCashBack("HandsetTariffNonSaleStaffCommissionForGP"))
                                End If


                                ' Cash back follows the same rule as price: deal items keep the
                                ' caller's value, and DBNull becomes -1.
                                If Not bDealItem Then
                                    dCashBack = CDec(IIf(IsDBNull(drHandsetTariffPriceCommissionCashBack("HandsetTariffCashBack")), -1, drHandsetTariffPriceCommissionCashBack("HandsetTariffCashBack")))
                                End If

                                ' The tariff is rebuilt with the looked-up commissions, with 0 in
                                ' the slot after the commission and -1 in the trailing slots. The
                                ' new Product replaces the old one on the tariff combo's Tag.
                                _Product = AddProduct(CType(cmbTariffSearch.Tag, Product).pProductID, iServiceProviderID, dCommission, 0, dCashBack, bDealItem, NonSaleStaffCommission, dCommissionForGP, dNonsaleStaffCommissionForGP, -1, -1, -1, -1, -1)

                                cmbTariffSearch.Tag = _Product
                            End If
                        End If
                    End If
                    ' Recalculation runs after every handset, whether or not a lookup happened, so
                    ' totals reflect the latest Tag values.
                    CalculateGP()
                    CalculateDealValue()

                Else ' if not handset
                    If _Product.pProductTypeID = 5 Then
                        ' When editing, the SIM keeps the stored cost passed in. Actual cost is
                        ' not applied on this branch.
                        If bIsEditConnection = True Then
                            _Product.pCost = dCost
                        End If

                        txtSelectedSIM.Tag = _Product
                        strSimCardComponent = _Product.pName

                        ' Column kind 2 gives the SIM serial column and kind 3 gives the
                        ' phone-number column for this product class.
                        strSerialColumnName = GetTrackableColmunName(2, _Product.pProductClassID)
                        strPhoneNoColumnName = GetTrackableColmunName(3, _Product.pProductClassID)

                        ' If the class has no serial column, strSerialNo keeps its previous value.
                        If strSerialColumnName <> "" Then
                            strSerialNo = _Product.pTrackableFormatNumber(strSerialColumnName).ToString
                        End If

                        ' This test is true for any non-empty column name. The phone number and
                        ' its re-entry box receive the same value, so they match.
                        If strPhoneNoColumnName > "" Then
                            txtPhoneNo.Text = _Product.pTrackableFormatNumber(strPhoneNoColumnName).ToString
                            txtRePhoneNo.Text = _Product.pTrackableFormatNumber(strPhoneNoColumnName).ToString
                        End If

                        CalculateGP()
                        CalculateDealValue()

                    End If

                End If


                ' For each item, the tariff list is filtered by connection definitions again,
                ' after restrictions are removed from dtProduct. This happens only when products
                ' are loaded and no tariff is chosen (SelectedValue -1).
                If Not dtProduct Is Nothing Then
                    If dtProduct.Rows.Count > 0 Then
                        If cmbTariffSearch.SelectedValue = -1 Then
                            FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
                        End If
                    End If
                End If

            Next

            ' Automatic styling is applied once, after all items are processed, and only for new
            ' connections.
            If Not bIsEditConnection Then
                SetAutomateStyle()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Backed by iSaleOrderID, with no checks.
    ''' </summary>
    Public Property SaleOrderID() As Integer
        Get
            Return iSaleOrderID
        End Get
        Set(ByVal value As Integer)
            iSaleOrderID = value
        End Set
    End Property
    ''' <summary>
    ''' The DataSet is stored in mdsCustomerReturn as given.
    ''' </summary>
    Public WriteOnly Property CustomerMainData As DataSet
        Set(ByVal value As DataSet)
            mdsCustomerReturn = value
        End Set
    End Property
    ''' <summary>
    ''' NetworkID and ServiceProviderID set the fields the pricing code reads. ServiceProviderID
    ''' feeds AddTrackableItem, AddProduct and the web-service lookup.
    ''' </summary>
    Public Property NetworkID() As Integer
        Get
            Return iNetworkID
        End Get
        Set(ByVal value As Integer)
            iNetworkID = value
        End Set
    End Property
    Public Property ServiceProviderID() As Integer
        Get
            Return iServiceProviderID
        End Get
        Set(ByVal value As Integer)
            iServiceProviderID = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by iConnectionType. This is a separate field from iConnectionTypeID, which the
    ''' retail-commission rule above tests.
    ''' </summary>
    Public Property ConnectionType() As Integer
        Get
            Return iConnectionType
        End Get
        Set(ByVal Value As Integer)
            iConnectionType = Value
        End Set
    End Property

    ''' <summary>
    ''' The scan properties read and write the scan text boxes directly, with no parsing.
    ''' </summary>
    Public Property ScanSerialNo() As String
        Get
            Return txtScanSerial.Text
        End Get
        Set(ByVal value As String)
            txtScanSerial.Text = value
        End Set
    End Property
    Public Property ScanProductCode() As String
        Get
            Return txtSacnProductCode.Text
        End Get
        Set(ByVal value As String)
            txtSacnProductCode.Text = value
        End Set
    End Property
    ''' <summary>
    ''' SelectedValue is converted through ToString, so a combo with nothing selected throws instead
    ''' of returning 0. The value must be numeric text.
    ''' </summary>
    Public Property SelectedTariffID() As Integer
        Get
            Return Convert.ToInt32(cmbTariffSearch.SelectedValue.ToString())
        End Get
        Set(ByVal value As Integer)
            cmbTariffSearch.SelectedValue = value
        End Set
    End Property
    ''' <summary>
    ''' ComboBox.SelectedText is the highlighted text in the edit portion, which can be empty even
    ''' when an item is selected.
    ''' </summary>
    Public ReadOnly Property SelectedTariff() As String
        Get
            Return cmbTariffSearch.SelectedText
        End Get
    End Property
    ''' <summary>
    ''' Same conversion rule as SelectedTariffID: no selection or a non-numeric value throws.
    ''' </summary>
    Public Property SelectedDeviceID() As Integer

        Get
            Return Convert.ToInt32(cmbPhoneSearch.SelectedValue.ToString())
        End Get
        Set(ByVal value As Integer)
            cmbPhoneSearch.SelectedValue = value
        End Set
    End Property
    Public ReadOnly Property SelectedDevice() As String
        Get
            Return cmbPhoneSearch.SelectedText
        End Get
    End Property
    ''' <summary>
    ''' Same conversion rule as the tariff and device ids.
    ''' </summary>
    Public Property SelectedSIMID() As Integer

        Get
            Return Convert.ToInt32(cmbSIM.SelectedValue.ToString())
        End Get
        Set(ByVal value As Integer)
            cmbSIM.SelectedValue = value
        End Set
    End Property
    Public ReadOnly Property SelectedSIM() As String
        Get
            Return cmbSIM.SelectedText
        End Get
    End Property
    ''' <summary>
    ''' Reads and writes strIMEI. The handset branch above fills strHandsetName, not this field.
    ''' </summary>
    Public Property SelectedDeviceInformation() As String
        Get
            Return strIMEI
        End Get
        Set(ByVal value As String)
            strIMEI = value
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes strSerialNo, the same field the SIM branch of TrackableItemIDs fills from
    ''' the serial column.
    ''' </summary>
    Public Property SelectedSIMInformation() As String
        Get
            Return strSerialNo
        End Get
        Set(ByVal value As String)
            strSerialNo = value
        End Set
    End Property
    Public Property PhoneNumber() As String
        Get
            Return txtPhoneNo.Text
        End Get
        Set(ByVal value As String)
            txtPhoneNo.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the re-entered number, which the SIM branch sets to the same value as PhoneNumber.
    ''' </summary>
    Public Property ReEnterPhoneNumber() As String
        Get
            Return txtRePhoneNo.Text
        End Get
        Set(ByVal value As String)
            txtRePhoneNo.Text = value
        End Set
    End Property
    Public Property RegisterConnectionAutomatically() As Boolean
        Get
            Return chkRegisterConAuto.Checked
        End Get
        Set(ByVal value As Boolean)
            chkRegisterConAuto.Checked = value
        End Set
    End Property
    Public Property OverrideHTRestrictions() As Boolean
        Get
            Return chkOverrideHTRestrictions.Checked
        End Get
        Set(ByVal value As Boolean)
            chkOverrideHTRestrictions.Checked = value
        End Set
    End Property
    Public Property PaybyInvoice() As Boolean
        Get
            Return optInvoice.Checked
        End Get
        Set(ByVal value As Boolean)
            optInvoice.Checked = value
        End Set
    End Property
    Public Property PaybyDirectDebit() As Boolean
        Get
            Return optDirectDebit.Checked
        End Get
        Set(ByVal value As Boolean)
            optDirectDebit.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' Convert.ToInt32 on the text throws FormatException for empty or non-numeric input. Callers
    ''' must validate the box first.
    ''' </summary>
    Public Property NumberOfConnectionsRequired() As Integer
        Get
            Return Convert.ToInt32(txtNumberOfConnectionsRequired.Text.ToString())
        End Get
        Set(ByVal value As Integer)
            txtNumberOfConnectionsRequired.Text = value.ToString()
        End Set
    End Property

    Public Property ManualCreditCheckWithoutConnect() As Boolean
        Get
            Return chkManualCreditCheckWithoutConnect.Checked
        End Get
        Set(ByVal value As Boolean)
            chkManualCreditCheckWithoutConnect.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' Like the other ids, this throws if nothing is selected.
    ''' </summary>
    Public Property SelectedCreditStatusID() As Integer
        Get
            Return Convert.ToInt32(cmbCreditStatus.SelectedValue.ToString())
        End Get
        Set(ByVal value As Integer)
            cmbCreditStatus.SelectedValue = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the selected value as text, not the displayed status name, so it matches
    ''' SelectedCreditStatusID.
    ''' </summary>
    Public ReadOnly Property SelectedCreditStatus() As String
        Get
            Return cmbCreditStatus.SelectedValue.ToString()
        End Get
    End Property
    ''' <summary>
    ''' The text is parsed with the current culture. Empty or invalid text throws, so a blank credit
    ''' limit cannot be read.
    ''' </summary>
    Public Property CreditLimit() As Decimal
        Get
            Return Convert.ToDecimal(txtCreditLimit1.Text.ToString())
        End Get
        Set(ByVal value As Decimal)
            txtCreditLimit1.Text = value.ToString()
        End Set
    End Property

    ''' <summary>
    ''' Same parsing rule: the box must hold an integer, or the getter throws.
    ''' </summary>
    Public Property Maxhandset() As Int32
        Get
            Return Convert.ToInt32(txtMaxhandset.Text.ToString())
        End Get
        Set(ByVal value As Int32)
            txtMaxhandset.Text = value.ToString()
        End Set
    End Property


    ''' <summary>
    ''' Culture-dependent decimal parse. Blank text throws rather than giving 0.
    ''' </summary>
    Public Property DepositAmount() As Decimal
        Get
            Return Convert.ToDecimal(txtDepAmt.Text.ToString())
        End Get
        Set(ByVal value As Decimal)
            txtDepAmt.Text = value.ToString()
        End Set
    End Property

    Public Property RoamingAuthorized() As Boolean
        Get
            Return chkRomingAuth.Checked
        End Get
        Set(ByVal value As Boolean)
            chkRomingAuth.Checked = value
        End Set
    End Property
    Public Property DepositReference() As String
        Get
            Return DepRef.Text
        End Get
        Set(ByVal value As String)
            DepRef.Text = value
        End Set
    End Property
    Public Property ReasonText() As String
        Get
            Return txtreason.Text
        End Get
        Set(ByVal value As String)
            txtreason.Text = value
        End Set
    End Property

    Public Property CreditReference() As String
        Get
            Return txtCreditReference.Text
        End Get
        Set(ByVal value As String)
            txtCreditReference.Text = value
        End Set
    End Property
    Public Property Notes() As String
        Get
            Return txtNotes.Text
        End Get
        Set(ByVal value As String)
            txtNotes.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the ToString-based ids above, Convert.ToInt32 on a Nothing SelectedValue returns 0.
    ''' An empty selection therefore reads as 0 rather than throwing.
    ''' </summary>
    Public Property SelectedAddressID() As Integer
        Get
            Return Convert.ToInt32(cmbMultipleAddress.SelectedValue)
        End Get
        Set(ByVal value As Integer)
            cmbMultipleAddress.SelectedValue = value
        End Set
    End Property
    Public ReadOnly Property SelectedAddress() As String
        Get
            Return cmbMultipleAddress.SelectedText
        End Get
    End Property

    Public Property ShowPrevious() As Boolean
        Get
            Return chkProofShowPrevious.Checked
        End Get
        Set(ByVal value As Boolean)
            chkProofShowPrevious.Checked = value
        End Set
    End Property

    Public Property ProofNameFilter() As String
        Get
            Return txtProofNameFilter.Text
        End Get
        Set(ByVal value As String)
            txtProofNameFilter.Text = value
        End Set
    End Property

    ''' <summary>
    ''' A missing selection reads as 0 here too.
    ''' </summary>
    Public Property SelectedProofCategoryFilterId() As Integer
        Get
            Return Convert.ToInt32(cmbProofCategoryFilter.SelectedValue)
        End Get
        Set(ByVal value As Integer)
            cmbProofCategoryFilter.SelectedValue = value
        End Set
    End Property

    Public ReadOnly Property SelectedProofCategoryFilter() As String
        Get
            Return cmbProofCategoryFilter.SelectedText
        End Get
    End Property

    ''' <summary>
    ''' A missing selection gives 0.
    ''' </summary>
    Public Property SelectedProofTypeId() As Integer
        Get
            Return Convert.ToInt32(cmbProofType.SelectedValue)
        End Get
        Set(ByVal value As Integer)
            cmbProofType.SelectedValue = value
        End Set
    End Property
    Public ReadOnly Property SelectedProofType() As String
        Get
            Return cmbProofType.SelectedText
        End Get
    End Property

    ''' <summary>
    ''' A missing selection gives 0.
    ''' </summary>
    Public Property SelectedProofCategoryId() As Integer
        Get
            Return Convert.ToInt32(cmbProofCategory.SelectedValue)
        End Get
        Set(ByVal value As Integer)
            cmbProofCategory.SelectedValue = value
        End Set
    End Property
    Public ReadOnly Property SelectedProofCategory() As String
        Get
            Return cmbProofCategory.SelectedText
        End Get
    End Property
    Public Property ProofDescription() As String
        Get
            Return txtProofName.Text
        End Get
        Set(ByVal Value As String)
            txtProofName.Text = Value
        End Set
    End Property

    Public Property ExistingPortPhoneNo() As String
        Get
            Return txtExistingPortPhoneNo.Text
        End Get
        Set(ByVal Value As String)
            txtExistingPortPhoneNo.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' DateTimePicker rejects dates outside its MinDate and MaxDate range with
    ''' ArgumentOutOfRangeException. The same holds for every date setter here.
    ''' </summary>
    Public Property EstimatedActivationDate() As Date
        Get
            Return dtpEstimatedActivationDate.Value
        End Get
        Set(ByVal Value As Date)
            dtpEstimatedActivationDate.Value = Value

        End Set
    End Property

    ''' <summary>
    ''' A missing selection gives 0.
    ''' </summary>
    Public Property SelectedOtherNetworkId() As Integer
        Get
            Return Convert.ToInt32(cmdOtherNetworks.SelectedValue)
        End Get
        Set(ByVal Value As Integer)
            cmdOtherNetworks.SelectedValue = Value
        End Set
    End Property

    Public ReadOnly Property SelectedOtherNetwork() As String
        Get
            Return cmdOtherNetworks.SelectedText
        End Get
    End Property

    ''' <summary>
    ''' A missing selection gives 0.
    ''' </summary>
    Public Property SelectedExistingTariffTypeID() As Integer
        Get
            Return Convert.ToInt32(cmbTariffType.SelectedValue)
        End Get
        Set(ByVal Value As Integer)
            cmbTariffType.SelectedValue = Value
        End Set
    End Property

    Public ReadOnly Property SelectedExistingTariffType() As String
        Get
            Return cmbTariffType.SelectedText
        End Get
    End Property

    Public Property PACNumber() As String
        Get
            Return txtPACNumber.Text
        End Get
        Set(ByVal Value As String)
            txtPACNumber.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Subject to the picker's MinDate and MaxDate range, like the other date setters.
    ''' </summary>
    Public Property PACExpiryDate() As Date
        Get
            Return dtpPACExpiryDate.Value
        End Get
        Set(ByVal Value As Date)
            dtpPACExpiryDate.Value = Value

        End Set

    End Property

    Public Property AgreementReferenceNo() As String
        Get
            Return txtAgreementReferenceNo.Text
        End Get
        Set(ByVal Value As String)
            txtAgreementReferenceNo.Text = Value
        End Set
    End Property

    Public Property AlternativeAgreementReferenceNo() As String
        Get
            Return txtAlternativeAgreementReferenceNo.Text
        End Get
        Set(ByVal Value As String)
            txtAlternativeAgreementReferenceNo.Text = Value
        End Set
    End Property


    Public Property UserName() As String
        Get
            Return txtUserName.Text
        End Get
        Set(ByVal Value As String)
            txtUserName.Text = Value
        End Set
    End Property



    ''' <summary>
    ''' The connection, renewal and billing dates are each held only in their own picker. Nothing
    ''' here keeps them consistent with one another.
    ''' </summary>
    Public Property ConnectionDate() As Date
        Get
            Return dtpConnectionDate.Value
        End Get
        Set(ByVal value As Date)
            dtpConnectionDate.Value = value
        End Set
    End Property

    Public Property ConnectionRenewalDate() As Date
        Get
            Return dtpConnectionRenewalDate.Value
        End Get
        Set(ByVal value As Date)
            dtpConnectionRenewalDate.Value = value
        End Set
    End Property

    Public Property BillingDate() As Date
        Get
            Return DtpBillingDate.Value
        End Get
        Set(ByVal value As Date)
            DtpBillingDate.Value = value
        End Set
    End Property

    Public Property CompleteNote() As String
        Get
            Return Nothing
        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    ''' <summary>
    ''' Backed by bAllowViewProofs. Nothing in this file reads the flag.
    ''' </summary>
    Public Property AllowViewProofs() As Boolean
        Get
            Return bAllowViewProofs
        End Get
        Set(ByVal Value As Boolean)
            bAllowViewProofs = Value
        End Set
    End Property


#End Region

End Class
