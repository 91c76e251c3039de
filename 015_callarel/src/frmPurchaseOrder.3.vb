' Option Compare Text makes string comparisons in this file case-insensitive. This part of the
' purchase order form keeps the total and tax labels in step with their values and recalculates
' the grand total on each change. On load it reloads the order, fills lookups, and picks the
' Start, View or Edit mode from the order's status. It also reads the site and system settings
' that control VAT handling and PO date editing. The site and address combos drive each other: the
' issuing site sets the channel checks and the invoice address, and the receiving site sets the
' delivery address list. The products button checks the supplier and invoice site, then opens a
' details dialog that edits the shared dsMain before the grid is rebuilt; Cancel and New reset the
' per-order fields and reload.
Option Compare Text

Imports callarel.uiCommon
Imports callarel.mCommon
Imports Calritro.View.Common
Imports Calritro.View.Common.cSession
Imports callarel.wsi

Partial Public Class frmPurchaseOrder
    Inherits callarel.ReportPageBase

#Region " DECLARATIONS "

#Region "PerformanceImprovementForSave"
#End Region
    'in edit mode dataset holding PurchaseOrderID
    'container for lookups data

    'needed for filer and sort

    'important for comibinig product search with orders, pass on this ID


#End Region

#Region " PROPERTIES "

    ''' <summary>
    ''' The setter stores the value, then writes it to the label with CurrencySymbol and "N2"
    ''' formatting (1234.5 shows as "1,234.50") and calls CalculateGrandTotal. Assign through this
    ''' property rather than the field so the label and grand total stay in step.
    ''' </summary>
    Public Property POTotal() As Decimal
        Set(ByVal Value As Decimal)
            mdecPOTotal = Value
            lblTotalAmount.Text = CurrencySymbol & mdecPOTotal.ToString("N2")
            CalculateGrandTotal()
        End Set
        Get
            Return mdecPOTotal
        End Get
    End Property

    ''' <summary>
    ''' While chkNoVAT is checked, any value is stored as 0: setting 20 shows the symbol followed by
    ''' "0.00". Ticking the box later does not change a stored tax; POTax must be assigned again for
    ''' the new state to apply.
    ''' </summary>
    Public Property POTax() As Decimal
        Set(ByVal Value As Decimal)
            If chkNoVAT.Checked = True Then
                mdecPOTax = 0
            Else
                mdecPOTax = Value
            End If
            lblTotalTax.Text = CurrencySymbol & mdecPOTax.ToString("N2")
            CalculateGrandTotal()
        End Set
        Get
            Return mdecPOTax
        End Get
    End Property


#End Region

#Region " EVENTS "

    ''' <summary>
    ''' Warn_To_Save returning True cancels the close and keeps the form open; otherwise closing
    ''' goes ahead.
    ''' </summary>
    Private Sub frmPurchaseOrder_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Warn_To_Save() Then
            e.Cancel = True
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' btnCancel_Click calls this handler again with Nothing arguments to reset the form, so every
    ''' step here must cope with running on a form that is already open and filled.
    ''' </summary>
    Private Sub frmPurchaseOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Lables needs to be translated first, because the LoadPO changes some lbls
            Me.Text = TranslateText("purchase order", "")
            lblReversCharge.Visible = False
            Label11.Text = TranslateText("Total", "") & " " & sVATText & ":"
            Call NavTitleChange()
            mCommon.GridStyling(dgvDetails)
            lblSupplierRespondedStatus.Text = ""
            lblSupplierResComments.Text = ""
            LoadPurchaseOrder()

            'Added for Live connectivity
            owInt.Url = cSession.ServerPath.ToUpper().Replace("WSMAIN", "wsIntegration")

            Dim dc As Integer
            Dim iOrderStatusTypeID As Integer
            ' If the lookups cannot be filled, a modal form returns Cancel and a modeless form is
            ' closed.
            If PopulateLookups(True) = False Then
                If Me.Modal = True Then
                    Me.DialogResult = DialogResult.Cancel
                Else
                    Me.Close()
                End If
            End If

            'IS THIS EDIT OR ADD NEW : NEED TO CHECK THIS BY SEEING IF PURCHASE ORDER ID IS THERE OR NOT THERE
            If iPurchaseOrderID = 0 Then
                eMode = enumMode.Start
            Else
                ' The status is read from the first PurchaseOrder row that LoadPurchaseOrder put
                ' in dsMain and compared with ids looked up by name in lstPOStatusType. The six
                ' statuses listed open the order read-only in View mode; any other status opens it
                ' in Edit mode.
                iOrderStatusTypeID = dsMain.Tables("PurchaseOrder").Rows(0)("OrderStatusTypeID")
                dc = iOrderStatusTypeID
                Select Case dc
                    Case lstPOStatusType.Item("Error"), _
                         lstPOStatusType.Item("Cancelled"), _
                         lstPOStatusType.Item("Finalised"), _
                         lstPOStatusType.Item("Closed"), _
                         lstPOStatusType.Item("Fully Received"), _
                         lstPOStatusType.Item("Partially Received")
                        eMode = enumMode.View
                    Case Else
                        eMode = enumMode.Edit
                End Select
            End If

            'get site details
            If cSession.LoggedInSite IsNot Nothing Then
                ' The session's site table is merged into dsSite, which is created first if
                ' needed; otherwise the site list is fetched from the service. The code below
                ' reads only Tables(0).Rows(0), so at least one site row must be present.
                If dsSite Is Nothing Then
                    dsSite = New Data.DataSet
                End If
                dsSite.Merge(cSession.LoggedInSite.Tables("tblSite"))
            Else
                dsSite = Common.oWS.SiteList(cSession.LogedInSiteID, cSession.DealerCode)
            End If
            ' A null bVirtualWareHouse counts as False. A virtual site shows the supplier response
            ' labels, and the flag is later passed to the details dialog.
            If CBool(IIf(IsDBNull(dsSite.Tables(0).Rows(0)("bVirtualWareHouse")), False, dsSite.Tables(0).Rows(0)("bVirtualWareHouse"))) Then
                bVirtualSite = True
                lblSupplierRespondedStatus.Visible = True
                lblSupResStatus.Visible = True
                lblSupProductCodeEditMsg.Visible = True
            Else
                lblSupplierRespondedStatus.Visible = False
                lblSupResStatus.Visible = False
                lblSupProductCodeEditMsg.Visible = False
                bVirtualSite = False
            End If

            ' Both address text boxes are read-only and are filled only by the address combo
            ' handlers below.
            txtAddressDelivery.Enabled = False
            txtAddressInvoice.Enabled = False

            ' Setting 64 is converted implicitly to the boolean bEditPODate; when the row is
            ' missing, the flag keeps its previous value.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=64").Length > 0 Then
                bEditPODate = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=64")(0).Item("Value")
            End If

            ' Setting 84 turns on the VAT rule, which btnProducts_Click applies through
            ' CalculatePOTotalByVATRule. A missing table, a missing row or a null value all leave
            ' it False.
            If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=84").Length > 0 Then
                mbVATRule = CBool(IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=84")(0).Item("Value")), False, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=84")(0).Item("Value")))
            Else
                mbVATRule = False
            End If

            ' A null bUseSiteDetailsonPO counts as False.
            If dsSite IsNot Nothing Then
                bUseSiteDetailsOnPO = CBool(IIf(IsDBNull(dsSite.Tables(0).Rows(0)("bUseSiteDetailsonPO")), False, dsSite.Tables(0).Rows(0)("bUseSiteDetailsonPO")))
            End If



            ' Setting 1042 decides whether the No VAT box exists for the user at all. When it is
            ' off, the box is unchecked and hidden, so POTax can never be zeroed through it.
            If cSession.SystemSettings IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1042").Length > 0 Then
                SysSettingPOCreationgWithoutVAT = (cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1042")(0)("Value"))
            End If

            If SysSettingPOCreationgWithoutVAT = False Then
                chkNoVAT.Checked = False
                chkNoVAT.Visible = False
            Else
                chkNoVAT.Visible = True
            End If
            Dim blncanHideShowPrices As Boolean = False
            ' User right 10027 only enables or disables the box. Both gates are needed to use it:
            ' setting 1042 makes it visible and the right makes it editable. btnNew_Click
            ' reapplies this cached result.
            bPOwithoutVATAllowed = CheckUserRight(10027, blncanHideShowPrices, False)

            If bPOwithoutVATAllowed = False Then
                chkNoVAT.Enabled = False
            Else
                chkNoVAT.Enabled = True
            End If


        Catch ex As Exception
            ' An exception stops the load at that step and leaves the form open with whatever was
            ' set up before it.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnNavNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNavNext.Click
        Call NavNext()
    End Sub

    Private Sub btnNavPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNavPrevious.Click
        Call NavPrevious()
    End Sub

    ''' <summary>
    ''' Products can only be added once a numeric supplier is selected and the invoice address
    ''' belongs to a site. The dialog edits dsMain directly, and PopulatePurchaseOrderDetails
    ''' rebuilds the grid from it afterwards.
    ''' </summary>
    Private Sub btnProducts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProducts.Click

        Try
            'check required data populated
            Dim iSiteID As Integer = 0
            If IsNumeric(cmbSupplier.SelectedValue) = False Then
                MsgBox("Please select a Supplier.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            ' The invoice address is mapped back to a site through tblSite.AddressID. For example,
            ' AddressID 17 on a site row with SiteID 3 gives iSiteID 3. An address that no site
            ' row uses leaves iSiteID at 0 and blocks the dialog.
            Dim iAddressID As Integer = IIf(IsNumeric(cmbAddressInvoice.SelectedValue), CInt(cmbAddressInvoice.SelectedValue), 0)
            If iAddressID > 0 Then
                Dim drAddress As DataRow() = dsLookups.Tables("tblSite").Select("AddressID=" & iAddressID)

                If Not drAddress Is Nothing AndAlso drAddress.Length <> 0 AndAlso Not IsDBNull(drAddress(0)("SiteID")) Then
                    iSiteID = drAddress(0)("SiteID")
                End If
            End If

            If iSiteID = 0 Then
                MsgBox("Please select a Invoice Address.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            ' The grid is unbound and emptied before the dialog opens, then rebuilt by
            ' PopulatePurchaseOrderDetails once it closes.
            Me.dgvDetails.DataSource = Nothing
            Me.dgvDetails.Rows.Clear()
            Me.dgvDetails.Columns.Clear()


            ' Both branches build the dialog with the same arguments. For a PO-integrated
            ' supplier, the dialog is limited to this supplier with the advance link disabled, and
            ' CheckAvailability runs after it closes.
            If CBool(CType(cmbSupplier.SelectedItem, DataRowView).Row("IsPOIntegratedSupplier")) Then
                'load Products form with iPurchaseOrderID as it holds products added in PurchaseOrderDetail table
                Dim frmPOD As frmPurchaseOrderDetails = New frmPurchaseOrderDetails(dsMain, iPurchaseOrderID, CInt(IIf(IsNumeric(cmbIssuingSite.SelectedValue), cmbIssuingSite.SelectedValue, 0)), iSiteID, CInt(IIf(IsNumeric(cmbReceivingSite.SelectedValue), cmbReceivingSite.SelectedValue, 0)), cmbSupplier.SelectedValue, iCountryID)
                frmPOD.CalritroOwner = Me
                frmPOD.bVirtualSite = bVirtualSite
                frmPOD.StartPosition = FormStartPosition.CenterScreen
                frmPOD.rbAllSuppliers.Enabled = False
                frmPOD.rbThisSupplier.Enabled = True
                frmPOD.llAdvance.Enabled = False
                frmPOD.miTpointSupId = CInt(cmbSupplier.SelectedValue)
                frmPOD.ShowDialog()
                frmPOD.Dispose()

                ' check stock availability
                CheckAvailability()
            Else

                Dim frmPOD As frmPurchaseOrderDetails = New frmPurchaseOrderDetails(dsMain, iPurchaseOrderID, CInt(IIf(IsNumeric(cmbIssuingSite.SelectedValue), cmbIssuingSite.SelectedValue, 0)), iSiteID, CInt(IIf(IsNumeric(cmbReceivingSite.SelectedValue), cmbReceivingSite.SelectedValue, 0)), cmbSupplier.SelectedValue, iCountryID)
                frmPOD.CalritroOwner = Me
                frmPOD.bVirtualSite = bVirtualSite
                frmPOD.StartPosition = FormStartPosition.CenterScreen
                frmPOD.ShowDialog()
                frmPOD.Dispose()

            End If

            ' With the VAT rule on, totals are recalculated before the grid is repopulated.
            If mbVATRule = True Then
                Call CalculatePOTotalByVATRule()
            End If

            PopulatePurchaseOrderDetails()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' bCancelButtonClick stays True while the form reloads. Setting iPurchaseOrderID to 0 makes
    ''' the reload below enter Start mode with no order.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Try

            bCancelButtonClick = True

            'Resetting counters
            bErrorNextRef = False
            iPurchaseOrderID = 0
            iCountryID = 0
            iSupResponseID = 0
            iSupConfirmedID = 0
            strSupRespondComments = 0
            strSupOrderNo = ""
            strFullfilmentSupplierOrderNo = ""


            dgvDetails.DataSource = Nothing
            cmbSupplier.Tag = Nothing
            frmPurchaseOrder_Load(Nothing, Nothing)

            ' After the reload no delivery address is preselected, and ChangeStatusForSupplier
            ' then runs against this reset state.
            cmbAddressDelivery.SelectedIndex = -1

            ChangeStatusForSupplier()
            bCancelButtonClick = False

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Channel checks are changed only in Add mode. Issuing site value 0 checks every channel.
    ''' Checklist positions are taken from row indexes in dsLookups tblChannel, so the checklist
    ''' items must be in the same order as those rows.
    ''' </summary>
    Private Sub cmbIssuingSite_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIssuingSite.SelectedValueChanged

        Try

            If cmbIssuingSite.SelectedIndex > -1 And eMode = enumMode.Add Then
                If cmbIssuingSite.SelectedValue = 0 Then
                    For Each dr As DataRow In dsLookups.Tables("tblChannel").Rows
                        Me.chklbChannels.SetItemChecked(dsLookups.Tables("tblChannel").Rows.IndexOf(dr), True)
                    Next
                Else
                    Dim ds As Data.DataSet


                    ' When a session channel list exists it is used as it is, not filtered by the
                    ' chosen site. It is renamed to tblSiteChannel so the lookup below works for
                    ' either source.
                    If Not cSession.ChannelList Is Nothing Then
                        'session level channel list is already loaded
                        ds = New Data.DataSet
                        ds.Merge(cSession.ChannelList.Tables("tblChannel"))
                        ds.Tables("tblChannel").TableName = "tblSiteChannel"
                    Else
                        'set SiteID to get list of channels associated to that site
                        ds = Common.oWS.SiteChannelList(cmbIssuingSite.SelectedValue, 0, cSession.DealerCode)
                    End If

                    For Each dr As DataRow In dsLookups.Tables("tblChannel").Rows
                        Dim dra As DataRow()
                        dra = ds.Tables("tblSiteChannel").Select("ChannelID = " & dr("ChannelID").ToString)
                        ' A channel is checked only when it matches exactly one row: ChannelID 5
                        ' found once is checked, while 5 found zero times or twice is unchecked.
                        If dra.Length = 1 Then
                            Me.chklbChannels.SetItemChecked(dsLookups.Tables("tblChannel").Rows.IndexOf(dr), True)
                        Else
                            Me.chklbChannels.SetItemChecked(dsLookups.Tables("tblChannel").Rows.IndexOf(dr), False)
                        End If
                    Next

                End If
            End If

            'set the address of issuing site in the Invoice address if not already filled for any saved orders
            If bCreatedForSaleOrder Then
                ' Channels are locked for a purchase order created from a sale order.
                chklbChannels.Enabled = False
            Else
                chklbChannels.Enabled = True
            End If

            ' The invoice address follows the issuing site only while its combo is enabled and the
            ' form is not in Start mode. Rows.Find needs a primary key on tblSite.
            If cmbAddressInvoice.Enabled Then
                If cmbIssuingSite.SelectedIndex > -1 And eMode <> enumMode.Start Then

                    Dim dr As DataRow = dsLookups.Tables("tblSite").Rows.Find(cmbIssuingSite.SelectedValue)

                    If Not dr Is Nothing Then
                        If Not IsDBNull(dr("AddressID")) Then

                            ' Selecting -1 first means the next assignment is a change even when
                            ' that address is already selected, so the invoice handler fills the
                            ' text box again.
                            cmbAddressInvoice.SelectedValue = -1
                            cmbAddressInvoice.SelectedValue = CInt(dr("AddressID"))

                        End If
                    End If

                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub


    ''' <summary>
    ''' For a virtual-warehouse receiving site, delivery addresses and the contact come from the
    ''' supplier that GetTpointSupplierID returns. Any other site narrows the shared address view to
    ''' that site's own address.
    ''' </summary>
    Private Sub cmbReceivingSite_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReceivingSite.SelectedValueChanged

        Try

            If cmbReceivingSite.SelectedIndex > -1 And eMode <> enumMode.Start Then

                Dim dr As DataRow = dsLookups.Tables("tblSite").Rows.Find(cmbReceivingSite.SelectedValue)

                If Not dr Is Nothing AndAlso CBool(IIf(IsDBNull(dr("bVirtualWarehouse")), False, dr("bVirtualWarehouse"))) = True Then

                    'Getting Data for Delivery Supplier(Only for Virtual Wareshouse)
                    Dim iSupplierID As Integer
                    Dim dsDeliveryAdd As DataSet
                    Dim dsDeliveryContact As DataSet

                    'Getting Address and Contact Data
                    iSupplierID = GetTpointSupplierID()
                    dsDeliveryAdd = Common.oWS.SupplierAddressList(iSupplierID, cSession.DealerCode)
                    dsDeliveryContact = Common.oWS.SupplierContactList(iSupplierID, cSession.DealerCode)
                    ' The logged-in employee is the fallback contact. It is replaced by the
                    ' primary supplier contact, or else by the first supplier contact, when any
                    ' contacts exist.
                    txtContactPerson.Text = GetEmployeeFullName(cSession.LogedInEmployeeID)

                    If dsDeliveryContact.Tables(0).Rows.Count > 0 Then
                        Dim dra As DataRow() = dsDeliveryContact.Tables(0).Select("bPrimaryContact=true")
                        If dra.Length > 0 Then
                            txtContactPerson.Text = dra(0)("DisplayName")
                        Else
                            txtContactPerson.Text = dsDeliveryContact.Tables(0).Rows(0)("DisplayName")
                        End If
                    End If


                    ' This flag makes cmbAddressDelivery_SelectedValueChanged read FullAddress
                    ' from the bound supplier row instead of from dsLookups.
                    bVirtualSite = True

                    With cmbAddressDelivery
                        .DataSource = Nothing
                        .Items.Clear()
                        .DataSource = dsDeliveryAdd.Tables(0).DefaultView
                        .ValueMember = "AddressID"
                        .DisplayMember = "FullAddress"
                    End With
                    If cmbAddressDelivery.Items.Count > 0 Then
                        cmbAddressDelivery.SelectedIndex = 0
                    End If


                    ' The handler is called directly so txtAddressDelivery is filled from the
                    ' newly bound list, whether or not setting the selection raised the event.
                    Call cmbAddressDelivery_SelectedValueChanged(Nothing, Nothing)

                Else
                    txtContactPerson.Text = GetEmployeeFullName(cSession.LogedInEmployeeID)

                    If Not dr Is Nothing AndAlso Not IsDBNull(dr("AddressID")) Then

                        ' The filter narrows the view to the site's single address. When the site
                        ' has no address, the empty filter shows every address.
                        vwAddressDelivery.RowFilter = "AddressID=" & CInt(dr("AddressID"))

                    Else

                        vwAddressDelivery.RowFilter = ""

                    End If


                    With cmbAddressDelivery
                        .DataSource = Nothing
                        .Items.Clear()
                        .DataSource = vwAddressDelivery
                        .ValueMember = "AddressID"
                        .DisplayMember = "ShortAddress"
                    End With

                    If Not dr Is Nothing AndAlso Not IsDBNull(dr("AddressID")) Then

                        cmbAddressDelivery.SelectedValue = -1
                        ' As with the invoice combo, selecting -1 first forces a change event, so
                        ' the delivery text box is filled again.
                        cmbAddressDelivery.SelectedValue = CInt(dr("AddressID"))

                    End If

                End If

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Sub cmbAddressInvoice_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAddressInvoice.SelectedValueChanged

        Try

            'populated textbox with selection from combo
            If cmbAddressInvoice.SelectedIndex > -1 And eMode <> enumMode.Start Then
                If IsNumeric(cmbAddressInvoice.SelectedValue) Then
                    ' When several rows match, the last one wins. The text is FullAddress, a comma
                    ' and a space, then PostCode.
                    Dim dra As DataRow() = dsLookups.Tables("tblAddress").Select("AddressID=" & cmbAddressInvoice.SelectedValue.ToString)
                    Dim dr As DataRow
                    For Each dr In dra
                        txtAddressInvoice.Text = dr("FullAddress").ToString & ", " & dr("PostCode").ToString
                    Next
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Sub cmbAddressDelivery_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAddressDelivery.SelectedValueChanged

        Try

            'populated textbox with selection from combo
            If cmbAddressDelivery.SelectedIndex > -1 And eMode <> enumMode.Start Then
                ' A missing or non-numeric selection, or Start mode, clears the delivery text box.
                If IsNumeric(cmbAddressDelivery.SelectedValue) Then
                    If bVirtualSite = True Then

                        ' In the virtual-site case the supplier addresses are not in dsLookups, so
                        ' the text comes from the selected bound row.
                        txtAddressDelivery.Text = CType(cmbAddressDelivery.SelectedItem, DataRowView).Row("FullAddress")

                    Else
                        Dim dra As DataRow() = dsLookups.Tables("tblAddress").Select("AddressID=" & cmbAddressDelivery.SelectedValue.ToString)
                        Dim dr As DataRow
                        For Each dr In dra
                            txtAddressDelivery.Text = dr("FullAddress").ToString & ", " & dr("PostCode").ToString
                        Next
                    End If

                Else
                    txtAddressDelivery.Text = ""
                End If
            Else
                txtAddressDelivery.Text = ""
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try


    End Sub

    ''' <summary>
    ''' Clears the supplier response fields and hides the delivery method, then reloads and fills
    ''' the lookups. The mode becomes Add only after PopulateLookups, so any handlers it raises
    ''' still see the previous mode.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            'Resetting counters
            iSupResponseID = 0
            iSupConfirmedID = 0
            strSupRespondComments = 0
            strSupOrderNo = ""
            strFullfilmentSupplierOrderNo = ""

            cmbDeliveryMethod.Visible = False
            Label22.Visible = False

            bErrorNextRef = False

            LoadPurchaseOrder()
            PopulateLookups(False)

            'Set Add mode 
            eMode = enumMode.Add

            ' If loading flagged an error getting the next reference, the form is reset through
            ' Cancel instead of changing the supplier status.
            If bErrorNextRef = False Then
                ChangeStatusForSupplier()
            Else
                btnCancel_Click(Nothing, Nothing)
            End If

            ' A new order gets the shorter header with the sale reference hidden.
            pnlHeaderDetail.Height = 215

            lblSaleReference.Visible = False

            txtSaleReference.Visible = False

            txtAddressDelivery.Enabled = False
            txtAddressInvoice.Enabled = False

            ' The No VAT box is enabled again from the right that was cached at load.
            If bPOwithoutVATAllowed = False Then
                chkNoVAT.Enabled = False
            Else
                chkNoVAT.Enabled = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


#Region "EXCLUDE VAT ON SUPPLIER"

    ''' <summary>
    ''' A supplier marked bVATNotApplicable ticks the No VAT box, but only while setting 1042 allows
    ''' POs without VAT. If the supplier is not found exactly once, the flag stays False and the box
    ''' is unchecked.
    ''' </summary>
    Private Sub ExcludeVATSettings(ByVal SupplierID As Integer)
        Dim bVATNotApplicable As Boolean
        Dim dra As DataRow() = dsLookups.Tables("tblSupplier").Select("SupplierID = " & SupplierID)
        If dra.Length = 1 Then
            bVATNotApplicable = dra(0)("bVATNotApplicable")
        End If
        If SysSettingPOCreationgWithoutVAT Then
            chkNoVAT.Checked = bVATNotApplicable
        Else
            chkNoVAT.Checked = False
        End If
    End Sub

#End Region
#End Region


End Class
