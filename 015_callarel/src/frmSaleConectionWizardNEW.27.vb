Option Compare Text

#Region " Imports "

Imports Calritro.View.Common
Imports Calritro.View.UserControls
Imports Calritro.View.Presenter
Imports Calritro.View.Sale
Imports Calritro.Reports
Imports Calritro.View.Customer
Imports Jacksonsoft
Imports calritro.cardtransaction
Imports BarTender

#End Region

Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase

#Region " Declarations "

#End Region

#Region " Methods "

#Region "Offer Tariff"

    ''' <summary>
    ''' Fetch price from networkIntegration and populate dsTariffAndOption.tblGetPrice table
    ''' </summary>
    ''' <remarks>current dataset is merged with dsTariffAndOption structure</remarks>
    Private Sub GetPrice()
        Try
            cmbTariffSearch.Enabled = True
            ' Only the first eBusiness process row with ID 13 is used. With no such row, the user
            ' is told and nothing is fetched.
            Dim dr() As DataRow = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=13")
            If dr.Length > 0 Then
                service = New wsNetworkIntegration.NetworkService
                ' A DBNull address becomes an empty URL.
                service.Url = IIf(IsDBNull(dr(0)("AddressToSend")), "", dr(0)("AddressToSend").ToString)
                strWsTPointNetwrokServiceURL = IIf(IsDBNull(dr(0)("AddressToSend")), "", dr(0)("AddressToSend").ToString)
                strWsTPointNetwrokServiceUserName = IIf(IsDBNull(dr(0)("LoginID")), "", dr(0)("LoginID"))
                strWsTPointNetwrokServicePassword = IIf(IsDBNull(dr(0)("Password")), "", dr(0)("Password"))
            Else
                mCommon.MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "calritro connect")
                Return
            End If

            ' netAuth is read once from row 0 of tblNetworkIntegDetail and reused on later calls.
            ' GetPrice and FetchOffer share it, so whichever runs first sets it.
            If netAuth Is Nothing Then
                Dim ds As DataSet = Common.oWS.GetNetworkIntegratePassword(Enum_NetworkIntegSuppliers.TPoint, cSession.DealerCode)
                netAuth = New wsNetworkIntegration.Authentication
                netAuth.UserName = IIf(IsDBNull(ds.Tables("tblNetworkIntegDetail").Rows(0)("UserName")), "", ds.Tables("tblNetworkIntegDetail").Rows(0)("UserName"))
                netAuth.Password = IIf(IsDBNull(ds.Tables("tblNetworkIntegDetail").Rows(0)("Password")), "", ds.Tables("tblNetworkIntegDetail").Rows(0)("Password"))
                netAuth.DealerCode = IIf(IsDBNull(ds.Tables("tblNetworkIntegDetail").Rows(0)("DealerID")), "", ds.Tables("tblNetworkIntegDetail").Rows(0)("DealerID"))
            End If
            ' serAuth is also built only once, from the user name and password read on that first
            ' call. Later changes to the eBusiness row do not reach it, although service.Url is
            ' refreshed on every call.
            If serAuth Is Nothing Then
                serAuth = New wsNetworkIntegration.Authentication
                serAuth.DealerCode = cSession.DealerCode
                serAuth.UserName = strWsTPointNetwrokServiceUserName
                serAuth.Password = strWsTPointNetwrokServicePassword
            End If

            Dim newContract As New wsNetworkIntegration.UpgradeInfo
            newContract.Dealer = netAuth.UserName
            newContract.ExternalTransactionID = strVendorTransactionID
            newContract.Msisdn = txtPhoneNo.Text
            ' The upgrade price is always requested as SIM only.
            newContract.HandsetOption = wsNetworkIntegration.HandsetOption.SimOnly
            Dim oObjectOut As wsNetworkIntegration.BusinessObjectOutOfUpgradeInfo = service.GetUpgradePrice(Enum_NetworkIntegSuppliers.TPoint, newContract, serAuth, netAuth)
            If Not oObjectOut.IsError Then
                If oObjectOut.BusinessObjectList.Length > 0 Then

                    ' The first pass removes tblGetPrice and each pass merges a new one-row table,
                    ' so after the loop tblGetPrice holds every offer in BusinessObjectList.
                    For Each p As wsNetworkIntegration.UpgradeInfo In oObjectOut.BusinessObjectList

                        Dim oFetchPrice As New DataTable("tblGetPrice")
                        oFetchPrice.Columns.Add("OfferID", System.Type.GetType("System.String"))
                        oFetchPrice.Columns.Add("FOCAmount", System.Type.GetType("System.Decimal"))
                        oFetchPrice.Columns.Add("UpgradePremium", System.Type.GetType("System.Decimal"))
                        oFetchPrice.Columns.Add("OfferValue", System.Type.GetType("System.Decimal"))
                        oFetchPrice.Columns.Add("IsFreeOfCharge", System.Type.GetType("System.Boolean"))

                        Dim dr1 As DataRow = oFetchPrice.NewRow

                        dr1("OfferID") = p.Offer.OfferID
                        dr1("FOCAmount") = p.Offer.FOCAmount
                        dr1("UpgradePremium") = p.Offer.UpgradePremium
                        dr1("OfferValue") = p.Offer.OfferValue
                        dr1("IsFreeOfCharge") = p.Offer.PricePlan.IsFreeOfCharge
                        oFetchPrice.Rows.Add(dr1)

                        If dsTariffAndOptions Is Nothing Then dsTariffAndOptions = New DataSet
                        ' Merge appends rows to an existing table of the same name (these tables
                        ' have no primary key), so an earlier request's table is removed on the
                        ' first pass only.
                        If dsTariffAndOptions.Tables.Contains("tblGetPrice") AndAlso p Is oObjectOut.BusinessObjectList(0) Then _
                            dsTariffAndOptions.Tables.Remove("tblGetPrice")
                        dsTariffAndOptions.Merge(oFetchPrice)
                    Next
                End If
            Else
                If oObjectOut.IsError Then
                    MessageBox.Show(oObjectOut.Status.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    MessageBox.Show("Connection wizard will be closed.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' A service error closes the whole wizard through the cancel handler, called
                    ' with no sender or event arguments.
                    btnCancel_Click(Nothing, Nothing)
                End If
            End If
        Catch ex As Exception
            ' Any exception during the price fetch also closes the wizard.
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            MessageBox.Show("Connection wizard will be closed.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnCancel_Click(Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' fetch offer using networkIntegration webservice and populate dsTariffAndOptions.tblFetchoffer table
    ''' </summary>
    ''' <remarks>current dataset is merged with dsTariffAndOption structure</remarks>
    Private Sub FetchOffer()
        Try
            Dim dr() As DataRow = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=13")
            If dr.Length > 0 Then
                service = New wsNetworkIntegration.NetworkService
                service.Url = IIf(IsDBNull(dr(0)("AddressToSend")), "", dr(0)("AddressToSend").ToString)
                strWsTPointNetwrokServiceURL = IIf(IsDBNull(dr(0)("AddressToSend")), "", dr(0)("AddressToSend").ToString)
                strWsTPointNetwrokServiceUserName = IIf(IsDBNull(dr(0)("LoginID")), "", dr(0)("LoginID"))
                strWsTPointNetwrokServicePassword = IIf(IsDBNull(dr(0)("Password")), "", dr(0)("Password"))
            Else
                mCommon.MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "calritro connect")
                Return
            End If

            If netAuth Is Nothing Then
                Dim ds As DataSet = Common.oWS.GetNetworkIntegratePassword(Enum_NetworkIntegSuppliers.TPoint, cSession.DealerCode)
                netAuth = New wsNetworkIntegration.Authentication
                netAuth.UserName = IIf(IsDBNull(ds.Tables("tblNetworkIntegDetail").Rows(0)("UserName")), "", ds.Tables("tblNetworkIntegDetail").Rows(0)("UserName"))
                netAuth.Password = IIf(IsDBNull(ds.Tables("tblNetworkIntegDetail").Rows(0)("Password")), "", ds.Tables("tblNetworkIntegDetail").Rows(0)("Password"))
                netAuth.DealerCode = IIf(IsDBNull(ds.Tables("tblNetworkIntegDetail").Rows(0)("DealerID")), "", ds.Tables("tblNetworkIntegDetail").Rows(0)("DealerID"))
            End If
            If serAuth Is Nothing Then
                serAuth = New wsNetworkIntegration.Authentication
                serAuth.DealerCode = cSession.DealerCode
                serAuth.UserName = strWsTPointNetwrokServiceUserName
                serAuth.Password = strWsTPointNetwrokServicePassword
            End If

            Dim objFetchOffer As New wsNetworkIntegration.ContractInfo
            objFetchOffer.TransactionID = strVendorTransactionID
            ' The same vendor transaction ID is sent as both the internal and the external ID.
            objFetchOffer.ExternalTransactionID = strVendorTransactionID 'MATNM;220
            Dim lstConnInfo As New List(Of wsNetworkIntegration.ConnectionInfo)
            Dim conInfo As New wsNetworkIntegration.ConnectionInfo
            conInfo.MSISDN = txtPhoneNo.Text
            lstConnInfo.Add(conInfo)
            objFetchOffer.HandsetOption = wsNetworkIntegration.HandsetOption.SimOnly
            objFetchOffer.ConnectionInfo = lstConnInfo.ToArray
            Dim oFetchOffer As New Calritro.View.Customer.frmFetchOffer()
            oFetchOffer.ServiceAuth = serAuth
            oFetchOffer.NetworkAuth = netAuth

            oFetchOffer.ContractInfo = objFetchOffer
            oFetchOffer.StartPosition = FormStartPosition.CenterParent
            ' The dialog is modal. OfferInfo is read after it closes and before Dispose.
            oFetchOffer.ShowDialog()
            Dim result As wsNetworkIntegration.Offer = oFetchOffer.OfferInfo
            oFetchOffer.Dispose()
            ' With no offer or no price plan returned, nothing on the form changes.
            If Not result Is Nothing _
               AndAlso Not result.PricePlan Is Nothing Then

                ' The product is looked up by PricePlan.Code, then by CurrentPricePlanCode when
                ' that is empty, then by the literal "###". For example, Code "" with
                ' CurrentPricePlanCode "ABC" gives the filter IntegSupplierProductCode= 'ABC'. In
                ' VB a Nothing string compares equal to "", so a missing code also falls through.
                dr = cSession.dsCache.Tables("tblProduct").Select("IntegSupplierProductCode= '" & IIf(result.PricePlan.Code = "", IIf(result.CurrentPricePlanCode = "", "###", result.CurrentPricePlanCode), result.PricePlan.Code) & "'")

                ' When the offer allows no handset and a phone is already chosen
                ' (cmbPhoneSearch.Tag set), the method exits here. In that case tblFetchOffer is
                ' not replaced and no tariff is added.
                If Not result.IsHandSetAllowed Then
                    If Not cmbPhoneSearch.Tag Is Nothing Then
                        MessageBox.Show("Selected offer can not have a handset.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    EnumHandsetOption = HandsetOption.SimOnly
                Else
                    EnumHandsetOption = HandsetOption.OptionalSelection
                End If

                If EnumHandsetOption = HandsetOption.SimOnly Then
                    cmbPhoneSearch.Enabled = False
                Else
                    cmbPhoneSearch.Enabled = True
                End If

                ' populate this table and merge with dsTariffAndOptions
                Dim dtFetchOffer As New DataTable("tblFetchOffer")
                dtFetchOffer.Columns.Add("OfferID", System.Type.GetType("System.String"))
                dtFetchOffer.Columns.Add("FOCAmount", System.Type.GetType("System.Decimal"))
                dtFetchOffer.Columns.Add("UpgradePremium", System.Type.GetType("System.Decimal"))
                dtFetchOffer.Columns.Add("OfferValue", System.Type.GetType("System.Decimal"))
                dtFetchOffer.Columns.Add("IsHandsetAllowed", System.Type.GetType("System.Boolean"))
                dtFetchOffer.Columns.Add("IsFreeOfCharge", System.Type.GetType("System.Boolean"))
                dtFetchOffer.Columns.Add("OfferDescription", System.Type.GetType("System.String"))
                dtFetchOffer.Columns.Add("Code", System.Type.GetType("System.String"))
                dtFetchOffer.Columns.Add("CurrentPricePlanCode", System.Type.GetType("System.String"))

                Dim dr1 As DataRow = dtFetchOffer.NewRow
                dr1("OfferID") = result.OfferID
                dr1("FOCAmount") = result.FOCAmount
                dr1("UpgradePremium") = result.UpgradePremium
                dr1("OfferValue") = result.OfferValue
                dr1("IsHandsetAllowed") = result.IsHandSetAllowed
                dr1("IsFreeOfCharge") = result.IsFreeOfCharge
                dr1("OfferDescription") = result.OfferDescription
                dr1("CurrentPricePlanCode") = result.CurrentPricePlanCode
                'BEGIN TASK TT-155

                If Not result.PricePlan Is Nothing Then
                    ' A missing price plan code is stored as an empty string rather than DBNull.
                    dr1("Code") = IIf(result.PricePlan.Code Is Nothing, "", result.PricePlan.Code)
                End If

                'END TASK TT-155

                dtFetchOffer.Rows.Add(dr1)

                If dsTariffAndOptions Is Nothing Then dsTariffAndOptions = New DataSet
                If dsTariffAndOptions.Tables.Contains("tblFetchOffer") Then _
                    dsTariffAndOptions.Tables.Remove("tblFetchOffer")
                dsTariffAndOptions.Merge(dtFetchOffer)

                ' tblFetchOffer is already stored at this point, so an offer with no matching
                ' product in tblProduct is still kept. Only addTariff is skipped.
                If dr.Length = 0 Then Exit Sub
                Dim p As New Product
                ' addTariff runs only when SearchDetails finds the product; otherwise nothing
                ' further happens.
                If SearchDetails(dr(0)("ProductID"), Nothing, p) = True Then
                    Call addTariff()
                Else
                End If
            End If
        Catch ex As Exception
            ' Unlike GetPrice, a failure here only shows the message and leaves the wizard open.
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Users specified proof field update status update into the global data table
    ''' since users navigate among proofs to update field value. Global data table 
    ''' is used to update finally update field values while saving the connection.
    ''' </summary>
    ''' <param name="dsProofField">dataser which holds proof field value</param>
    ''' <remarks>prooffieldvalue table</remarks>
    Private Sub ProofFieldValueGlobal(ByVal dsProofField As DataSet)
        If dsProofField.Tables.Contains("tblProofFieldValue") Then

            Dim drProofFieldValue As DataRow()

            ' The clone is created once, from the schema of the first dataset passed in. Later
            ' datasets are expected to have the same columns.
            If dtProofFieldValueClone Is Nothing _
                                      Then dtProofFieldValueClone = dsProofField.Tables("tblProofFieldValue").Clone()

            If dsProofField.Tables("tblProofFieldValue").Rows.Count > 0 Then
                For Each drNewProofFieldValue As DataRow In dsProofField.Tables("tblProofFieldValue").Rows
                    ' There is one row per ProofID and ProofFieldID pair: an existing pair has its
                    ' value overwritten, and a new pair is imported.
                    drProofFieldValue = dtProofFieldValueClone.Select("ProofID = " & _
                                                                       drNewProofFieldValue("ProofID") & _
                                                                       "AND ProofFieldID = " & _
                                                                       drNewProofFieldValue("ProofFieldID"))

                    If drProofFieldValue.Length > 0 Then
                        ' Only ProofFieldValue is overwritten; other columns keep the values from
                        ' when the row was first imported.
                        drProofFieldValue(0)("ProofFieldValue") = drNewProofFieldValue("ProofFieldValue")
                    Else
                        dtProofFieldValueClone.ImportRow(drNewProofFieldValue)
                    End If
                Next drNewProofFieldValue
            End If
        End If
    End Sub

    ''' <summary>
    ''' Method perform initial setting for proof tab. 
    ''' </summary>
    ''' <remarks>Method clear proof edit area, proof data stored in Connection object</remarks>
    Private Sub InitializeProofOnSetCustomer()
        Try
            Call ClearProofEditArea()
            Call PopulateProofView()
            CreateGridColumnStyle()
            ' This must run after PopulateProofView, because it casts dgvProof.DataSource to a
            ' DataView. If the grid has no DataView yet, the cast throws and the error is shown as
            ' a message.
            Call ClearConnectionProofData()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Method clear proof edit area on proof setting, new proof and update proof.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearProofEditArea()
        Try
            btnProofViewFullSize.Enabled = False

            iProofID = Nothing
            imgProof = Nothing
            picProofPreview.Image = Nothing
            txtProofName.Text = ""
            ' This guards SelectedIndex = 0, which would throw on an empty combo box.
            If cmbProofType.Items.Count > 0 Then
                cmbProofType.SelectedIndex = 0
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Method clear proof data stored in connection object in case the proofid is not
    ''' present in the proof grid datasource.
    ''' </summary>
    ''' <remarks>Method clear proof data stored in connection object in case the proofid is not present in the proof grid datasource.</remarks>
    Private Sub ClearConnectionProofData()
        Try
            If dtProofConnection.Rows.Count > 0 Then

                ' Only the first connection proof row is checked against the grid; when its
                ' ProofID is absent, every row is cleared.
                Dim iConnectionProofID As Integer = dtProofConnection.Rows(0)("ProofID")
                Dim drProofID As DataRow()

                drProofID = CType(dgvProof.DataSource, DataView).Table.Select("ProofID = " + iConnectionProofID.ToString())
                'If ProofID is not present in datasource then remove proof field reference from connection object
                If drProofID.Length = 0 Then
                    dtProofConnection.Clear()
                    dtProofConnection.AcceptChanges()
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub SetTitleOnLoad()
        Dim frmText As String
        Try
            Dim saleText As String = String.Empty
            If (cSession.NetworksList Is Nothing OrElse cSession.NetworksList.Tables.Count <= 0 OrElse cSession.NetworksList.Tables(0) Is Nothing) = False Then
                Dim drResult As DataRow() = cSession.NetworksList.Tables(0).Select(String.Format("NetworkID={0}", NetworkID))
                If drResult IsNot Nothing AndAlso drResult.Length > 0 Then
                    saleText = IIf(IsDBNull(drResult(0)("Name")), String.Empty, drResult(0)("Name"))
                End If
            End If
            ' The network name is lowercased and then only "o2" is restored to capitals. For
            ' example, "O2 Business" becomes "o2 business" and then "O2 business".
            saleText = saleText.ToLower()

            If ConnectionType = Enum_SaleType.NewConnection Then
                frmText = mCommon.GetResourceString("frmSaleConnectionWizard_Text_New")
            ElseIf ConnectionType = Enum_SaleType.PrepayConnection Then
                frmText = mCommon.GetResourceString("frmSaleConnectionWizard_Text_Prepay")
            ElseIf ConnectionType = Enum_SaleType.UpgradeConnection Then
                frmText = mCommon.GetResourceString("frmSaleConnectionWizard_Text_Upgrade")
            ElseIf ConnectionType = Enum_SaleType.MigrateConnection Then
                frmText = mCommon.GetResourceString("frmSaleConnectionWizard_Text_Migrate")
            End If
            If saleText.Contains("o2") Then
                saleText = saleText.Replace("o2", "O2")
            End If
            ' When no network matches, the title starts with a space. When ConnectionType is none
            ' of the four types, frmText is Nothing and VB concatenates it as an empty string.
            Text = saleText + " " + frmText

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Method call public method from userControl (UCCustomerPanel2) to update customer
    ''' </summary>
    ''' <param name="bwithReload"></param>
    ''' <returns>If successfully updated, returns TRUE; otherwise FALSE</returns>
    ''' <remarks></remarks>
    Private Function UpdateCustomerUsingControl(ByVal bwithReload As Boolean) As Boolean
        Try
            ' This returns True whenever the control's update succeeds. SaleCustomer and bMoreInfo
            ' change only when the control also returns a customer row.
            If UcCustomerPanel2.UpdateCustomer(bwithReload) Then
                Dim drCust As DataRow = UcCustomerPanel2.CustomerRow
                If Not drCust Is Nothing Then
                    bMoreInfo = True
                    SaleCustomer = drCust
                End If
                Return True
            End If
            Return False
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Method call the customer validation public method from UCCustomerPanel2
    ''' </summary>
    ''' <returns>If success return TRUE: otherwise FALSE</returns>
    ''' <remarks></remarks>
    Private Function ValidateCustomerBeforeSaveUsingControl() As Boolean
        Try
            If UcCustomerPanel2.ValidateCustomerBeforeSave(Nothing) Then
                Return True
            Else
                tcConectionWizard.SelectedTab = tcConectionWizard.TabPages.Item("tpgCustomer")
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Method handles the SIM object visibility to enable paytm number or the
    ''' hand set quantity selection based on user preference.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowHideSIMControls(ByVal bShow As Boolean)
        Try
            pnlSIM.Visible = bShow
            txtSelectedSIM.Visible = bShow
            btnClearSIM.Visible = bShow

            ' Hiding only adds to heights and moves controls, and bShow = True never undoes it.
            ' Calling this with False twice grows pnlTrackableNumbers and txtSelectedDevice twice,
            ' so it must run at most once per form.
            If Not bShow Then
                txtSelectedDevice.Width = Me.cmbInsurance.Width

                Me.pnlTrackableNumbers.Height = pnlTrackableNumbers.Height + Me.pnlSIM.Height
                Me.txtSelectedDevice.Height += Me.cmbSIM.Height

                ' Point is a structure and Location returns a copy, so the coordinates are set on
                ' a local value and assigned back; changing Location.X in place would not move the
                ' control.
                Dim p As System.Drawing.Point
                p.Y = Me.txtSelectedDevice.Location.Y
                p.X = Me.cmbInsurance.Location.X
                Me.txtSelectedDevice.Location = p

                p.Y = Me.btnClearDevice.Location.Y
                p.X = Me.btnViewInsurance.Location.X
                Me.btnClearDevice.Location = p

            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Method display appropriate image according to the status of pnlProofSearch
    ''' visibility.
    ''' </summary>
    ''' <remarks>When pnlproofsearch is visible, minimize image is displayed</remarks>
    Private Sub ShowHideProofSearch()
        Try
            pnlProofSearch.Visible = Not pnlProofSearch.Visible
            ' This must follow the toggle, because SetPreviousProofPanelHeight reads the new
            ' Visible value to decide whether to shrink or grow pnlproof.
            SetPreviousProofPanelHeight()

            If pnlProofSearch.Visible Then
                lnkSrchPrevious.Text = "Search <<"

            Else
                lnkSrchPrevious.Text = "Search >>"
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Method show/hide number porting tab based on the system setting for handling number porting
    ''' </summary>
    ''' <param name="bShow">True value make tab visible else otherwise</param>
    ''' <remarks></remarks>
    Private Sub ShowHideNumberPorting(ByVal bShow As Boolean)
        Try
            If bShow Then
                ' The Contains checks keep the tab from being added twice. Removing the page keeps
                ' the page object, so it can be added back.
                If Not tcFotter.TabPages.Contains(tpgNumberPorting) Then tcFotter.TabPages.Add(tpgNumberPorting)
            Else
                If tcFotter.TabPages.Contains(tpgNumberPorting) Then tcFotter.TabPages.Remove(tpgNumberPorting)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Method makes controls visibility according to the connectio type.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowHideControlsOnUpdateConnection()
        Try
            Dim bIsNumberPorting As Boolean = False

            ' Upgrades hide the number porting tab; every other connection type shows it.
            If ConnectionType = Enum_SaleType.UpgradeConnection Then
                bIsNumberPorting = True
            End If

            ShowHideNumberPorting(Not bIsNumberPorting)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Method set height of pnlproof according to the status of pnlProofSearch property.
    ''' </summary>
    ''' <remarks>when pnlProofSearch is visible, the height is subtracted to show search area on the screen resolutio less then 1024 </remarks>
    Private Sub SetPreviousProofPanelHeight()
        Try
            ' The height change is relative, so calls must alternate with the visibility toggle to
            ' stay balanced. For example, pnlproof at 400 with a search panel of 120 becomes 280
            ' when the search panel is shown and 400 again when it is hidden.
            If pnlProofSearch.Visible Then
                pnlproof.Height -= pnlProofSearch.Height
            Else
                pnlproof.Height += pnlProofSearch.Height
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub SetFocusOnLoad()
        Try
            txtScanSerial.Focus()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Method validate data in the current tabpage before user moves to next one.
    ''' </summary>
    ''' <returns>If validation success, return TRUE, else return FALSE</returns>
    ''' <remarks></remarks>
    Private Function ValidateTabsOnChange() As Boolean
        Dim MsgString As String = ""
        Try
            ' The tab being left, tpPreviousTabPage, is validated, and the result is kept in
            ' bTabValidated for later checks.
            bTabValidated = ValidateTabMandetoryFields(tpPreviousTabPage, MsgString)
            If Not bTabValidated Then
                ' A message of zero or one character is not shown, but the change is still
                ' refused.
                If MsgString.Length > 1 Then
                    mCommon.MsgBox(MsgString, MsgBoxStyle.Information, "calritro connect")
                End If
                Return False
            End If
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Method set the width of bolt-Ons non visible panels to 0 and
    ''' visible panels to 100%
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetBoltOnsWidth()
        Try
            ' Each panel fills the area only when the other is hidden; with both visible, neither
            ' docks. A hidden panel keeps its last Dock setting.
            If pnlTariffOptions.Visible Then
                'set the panel width to 100%
                If Not pnlServices.Visible Then
                    pnlTariffOptions.Dock = DockStyle.Fill
                Else
                    pnlTariffOptions.Dock = DockStyle.None
                End If
            End If
            If pnlServices.Visible Then
                'set the panel width to 100%
                If Not pnlTariffOptions.Visible Then
                    pnlServices.Dock = DockStyle.Fill
                Else
                    pnlServices.Dock = DockStyle.None
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Method enables/disables the Tariff Option tab selection
    ''' </summary>
    ''' <param name="bStatus">true value enables tab else otherwise</param>
    ''' <remarks></remarks>
    Private Sub DisableEnableTariffOptionsTab(ByVal bStatus As Boolean)
        ' In a manual sale the checkbox keeps whatever enabled state it already has.
        If Not bIsManualSale Then chkTariffOptions.Enabled = bStatus
    End Sub


    ''' <summary>
    ''' Method enables/disables the Service Option tab selection
    ''' </summary>
    ''' <param name="bStatus">true value enables tab else otherwise</param>
    ''' <remarks></remarks>
    Private Sub DisableEnableServicesTab(ByVal bStatus As Boolean)
        ' In a manual sale the checkbox keeps whatever enabled state it already has.
        If Not bIsManualSale Then chkServices.Enabled = bStatus
    End Sub

#End Region

#End Region


End Class
