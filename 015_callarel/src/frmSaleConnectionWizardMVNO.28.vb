' Drives the upgrade-price lookup, offer choice, proof bookkeeping, caption, layout toggles and
' tab validation of the MVNO connection wizard. GetPrice and FetchOffer both read the service
' address and login from the session's e-business process list, build the shared netAuth and
' serAuth objects only while they are still Nothing, then call the network service or the offer
' dialog and store the results as tables in the shared dsTariffAndOptions dataset. FetchOffer also
' sets EnumHandsetOption and phone-search availability, then looks up the cached product and calls
' addTariff. The show/hide helpers change sizes in place, so their calls must stay paired.
Option Compare Text
Imports Calritro.View.Presenter
Imports Calritro.View.Common
Imports Calritro.View.Common.wsNetworkIntegration
Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase
    ''' <summary>
    ''' Requests SIM-only upgrade prices for the number in txtPhoneNo and stores them as tblGetPrice
    ''' in dsTariffAndOptions, one row per returned offer. A service error or any exception shows
    ''' the message and closes the wizard through btnCancel_Click.
    ''' </summary>
    Private Sub GetPrice()
        Try
            cmbTariffSearch.Enabled = True
            ' Only the first matching process row is used. Without one the method stops before any
            ' service call.
            Dim rowarr() As DataRow = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=13")
            If rowarr.Length > 0 Then
                service = New NetworkService()
                service.Url = IIf(IsDBNull(rowarr(0)("AddressToSend")), "", rowarr(0)("AddressToSend").ToString())
                strWsTPointNetwrokServiceURL = IIf(IsDBNull(rowarr(0)("AddressToSend")), "", rowarr(0)("AddressToSend").ToString())
                strWsTPointNetwrokServiceUserName = IIf(IsDBNull(rowarr(0)("LoginID")), "", rowarr(0)("LoginID"))
                strWsTPointNetwrokServicePassword = IIf(IsDBNull(rowarr(0)("Password")), "", rowarr(0)("Password"))
            Else
                mCommon.MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            ' netAuth is built only while Nothing, so the dealer login fetched on the first call
            ' is reused by later calls of GetPrice and FetchOffer. An empty tblNetworkIntegDetail
            ' makes Rows(0) throw, which lands in the Catch and closes the wizard.
            If netAuth Is Nothing Then
                Dim dsNetServicePassword As DataSet = Common.oWS.GetNetworkIntegratePassword(5, cSession.DealerCode)
                netAuth = New Authentication()
                netAuth.UserName = IIf(IsDBNull(dsNetServicePassword.Tables("tblNetworkIntegDetail").Rows(0)("UserName")), "", dsNetServicePassword.Tables("tblNetworkIntegDetail").Rows(0)("UserName"))
                netAuth.Password = IIf(IsDBNull(dsNetServicePassword.Tables("tblNetworkIntegDetail").Rows(0)("Password")), "", dsNetServicePassword.Tables("tblNetworkIntegDetail").Rows(0)("Password"))
                netAuth.DealerCode = IIf(IsDBNull(dsNetServicePassword.Tables("tblNetworkIntegDetail").Rows(0)("DealerID")), "", dsNetServicePassword.Tables("tblNetworkIntegDetail").Rows(0)("DealerID"))
            End If
            ' serAuth is also built only once, from the strings read on that first call. Later
            ' changes to the process row's login update the strWsTPoint fields but not serAuth.
            If serAuth Is Nothing Then
                serAuth = New Authentication()
                serAuth.DealerCode = cSession.DealerCode
                serAuth.UserName = strWsTPointNetwrokServiceUserName
                serAuth.Password = strWsTPointNetwrokServicePassword
            End If

            ' Dealer takes netAuth.UserName rather than the session dealer code. The handset
            ' option is fixed to SimOnly for this lookup.
            Dim objInput As New UpgradeInfo
            objInput.Dealer = netAuth.UserName
            objInput.ExternalTransactionID = strVendorTransactionID
            objInput.Msisdn = txtPhoneNo.Text
            objInput.HandsetOption = wsNetworkIntegration.HandsetOption.SimOnly

            Dim objOutput As BusinessObjectOutOfUpgradeInfo = service.GetUpgradePrice(5, objInput, serAuth, netAuth)
            ' An error-free reply with an empty BusinessObjectList leaves any earlier tblGetPrice
            ' untouched.
            If Not objOutput.IsError Then
                If objOutput.BusinessObjectList.Length > 0 Then
                    For Each objprod As UpgradeInfo In objOutput.BusinessObjectList
                        ' A fresh one-row table is built for each offer and merged in turn.
                        Dim dtGetPrice As New Data.DataTable("tblGetPrice")
                        dtGetPrice.Columns.Add("OfferID", Type.GetType("System.String"))
                        dtGetPrice.Columns.Add("FOCAmount", Type.GetType("System.Decimal"))
                        dtGetPrice.Columns.Add("UpgradePremium", Type.GetType("System.Decimal"))
                        dtGetPrice.Columns.Add("OfferValue", Type.GetType("System.Decimal"))
                        dtGetPrice.Columns.Add("IsFreeOfCharge", Type.GetType("System.Boolean"))
                        Dim dr As Data.DataRow = dtGetPrice.NewRow
                        dr("OfferID") = objprod.Offer.OfferID
                        dr("FOCAmount") = objprod.Offer.FOCAmount
                        dr("UpgradePremium") = objprod.Offer.UpgradePremium
                        dr("OfferValue") = objprod.Offer.OfferValue
                        ' Offer.PricePlan must be present. A missing one throws, and the Catch
                        ' closes the wizard.
                        dr("IsFreeOfCharge") = objprod.Offer.PricePlan.IsFreeOfCharge
                        dtGetPrice.Rows.Add(dr)
                        If dsTariffAndOptions Is Nothing Then
                            dsTariffAndOptions = New DataSet
                        End If
                        ' The identity test against element 0 limits removal to the first pass.
                        ' For example, three offers drop the old table once and end with three
                        ' rows.
                        If dsTariffAndOptions.Tables.Contains("tblGetPrice") AndAlso objprod Is objOutput.BusinessObjectList(0) Then
                            dsTariffAndOptions.Tables.Remove("tblGetPrice")
                        End If
                        ' The old tblGetPrice is removed before Merge because merging into an
                        ' existing table without a key appends rows. This is done on the first
                        ' pass only, so every returned offer is kept.
                        dsTariffAndOptions.Merge(dtGetPrice)
                    Next
                End If
            ElseIf objOutput.IsError Then
                MessageBox.Show(objOutput.Status.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                MessageBox.Show("Connection wizard will be closed.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnCancel_Click(Nothing, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            MessageBox.Show("Connection wizard will be closed.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnCancel_Click(Nothing, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Opens frmFetchOffer modally with the shared authentication and a SIM-only contract for
    ''' txtPhoneNo, then applies the offer picked there. A picked offer sets the handset mode and
    ''' phone search and replaces tblFetchOffer. When its plan code matches a cached product, that
    ''' tariff is also added. Unlike GetPrice, an exception only shows its message and the wizard
    ''' stays open.
    ''' </summary>
    Private Sub FetchOffer()
        Try
            Dim rowArr() As DataRow = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=13")
            If rowArr.Length > 0 Then
                service = New NetworkService()
                service.Url = IIf(IsDBNull(rowArr(0)("AddressToSend")), "", rowArr(0)("AddressToSend").ToString())
                strWsTPointNetwrokServiceURL = IIf(IsDBNull(rowArr(0)("AddressToSend")), "", rowArr(0)("AddressToSend").ToString())
                strWsTPointNetwrokServiceUserName = IIf(IsDBNull(rowArr(0)("LoginID")), "", rowArr(0)("LoginID"))
                strWsTPointNetwrokServicePassword = IIf(IsDBNull(rowArr(0)("Password")), "", rowArr(0)("Password"))
            Else
                mCommon.MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            If netAuth Is Nothing Then
                Dim dsNetServicePassword As DataSet = Common.oWS.GetNetworkIntegratePassword(5, cSession.DealerCode)
                netAuth = New Authentication()
                netAuth.UserName = IIf(IsDBNull(dsNetServicePassword.Tables("tblNetworkIntegDetail").Rows(0)("UserName")), "", dsNetServicePassword.Tables("tblNetworkIntegDetail").Rows(0)("UserName"))
                netAuth.Password = IIf(IsDBNull(dsNetServicePassword.Tables("tblNetworkIntegDetail").Rows(0)("Password")), "", dsNetServicePassword.Tables("tblNetworkIntegDetail").Rows(0)("Password"))
                netAuth.DealerCode = IIf(IsDBNull(dsNetServicePassword.Tables("tblNetworkIntegDetail").Rows(0)("DealerID")), "", dsNetServicePassword.Tables("tblNetworkIntegDetail").Rows(0)("DealerID"))
            End If

            If serAuth Is Nothing Then
                serAuth = New Authentication()
                serAuth.DealerCode = cSession.DealerCode
                serAuth.UserName = strWsTPointNetwrokServiceUserName
                serAuth.Password = strWsTPointNetwrokServicePassword
            End If
            Dim contractInf As New ContractInfo
            ' Both transaction IDs carry the same strVendorTransactionID.
            contractInf.TransactionID = strVendorTransactionID
            contractInf.ExternalTransactionID = strVendorTransactionID
            ' The contract carries a one-element ConnectionInfo array holding only the phone
            ' number.
            Dim conInList As New List(Of ConnectionInfo)
            Dim conIn As New ConnectionInfo
            conIn.MSISDN = txtPhoneNo.Text
            conInList.Add(conIn)
            contractInf.HandsetOption = wsNetworkIntegration.HandsetOption.SimOnly
            contractInf.ConnectionInfo = conInList.ToArray
            Dim fochForm As New Calritro.View.Customer.frmFetchOffer
            fochForm.ServiceAuth = serAuth
            fochForm.NetworkAuth = netAuth
            fochForm.ContractInfo = contractInf
            fochForm.StartPosition = FormStartPosition.CenterParent
            fochForm.ShowDialog()
            ' OfferInfo is read before the dialog is disposed.
            Dim offInfo As Offer = fochForm.OfferInfo
            fochForm.Dispose()
            ' When no offer or no price plan comes back, nothing on the form changes.
            If offInfo IsNot Nothing AndAlso offInfo.PricePlan IsNot Nothing Then
                ' The product key falls back in order: PricePlan.Code, then CurrentPricePlanCode,
                ' then the literal ###. For example, Code "" and CurrentPricePlanCode "ABC"
                ' filters on IntegSupplierProductCode = 'ABC'. In Visual Basic a Nothing string
                ' also equals "", so a null code falls back too.
                Dim rowArrTariff() As DataRow = cSession.dsCache.Tables("tblProduct").Select("IntegSupplierProductCode= '" & IIf(offInfo.PricePlan.Code = "", IIf(offInfo.CurrentPricePlanCode = "", "###", offInfo.CurrentPricePlanCode), offInfo.PricePlan.Code) & "'")
                ' A handset-free offer is refused only when cmbPhoneSearch.Tag is set. Otherwise
                ' the mode becomes SimOnly.
                If Not offInfo.IsHandSetAllowed Then
                    If Not cmbPhoneSearch.Tag Is Nothing Then
                        MessageBox.Show("Selected offer can not have a handset.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Leaves EnumHandsetOption, cmbPhoneSearch and the stored offer as they
                        ' were, so an already chosen phone keeps the previous offer data.
                        Return
                    End If
                    EnumHandsetOption = HandsetOption.SimOnly
                Else
                    EnumHandsetOption = HandsetOption.OptionalSelection
                End If

                ' Phone search is disabled for SimOnly and enabled for OptionalSelection.
                If EnumHandsetOption = HandsetOption.SimOnly Then
                    cmbPhoneSearch.Enabled = False
                Else
                    cmbPhoneSearch.Enabled = True
                End If
                ' tblFetchOffer holds only the latest offer, because the old table is removed
                ' before this one-row table is merged.
                Dim dtFetchOffer As New Data.DataTable("tblFetchOffer")
                dtFetchOffer.Columns.Add("OfferID", Type.GetType("System.String"))
                dtFetchOffer.Columns.Add("FOCAmount", Type.GetType("System.Decimal"))
                dtFetchOffer.Columns.Add("UpgradePremium", Type.GetType("System.Decimal"))
                dtFetchOffer.Columns.Add("OfferValue", Type.GetType("System.Decimal"))
                dtFetchOffer.Columns.Add("IsHandsetAllowed", Type.GetType("System.Boolean"))
                dtFetchOffer.Columns.Add("IsFreeOfCharge", Type.GetType("System.Boolean"))
                dtFetchOffer.Columns.Add("OfferDescription", Type.GetType("System.String"))
                dtFetchOffer.Columns.Add("Code", Type.GetType("System.String"))
                dtFetchOffer.Columns.Add("CurrentPricePlanCode", Type.GetType("System.String"))
                Dim dr As Data.DataRow = dtFetchOffer.NewRow
                dr("OfferID") = offInfo.OfferID
                dr("FOCAmount") = offInfo.FOCAmount
                dr("UpgradePremium") = offInfo.UpgradePremium
                dr("OfferValue") = offInfo.OfferValue
                dr("IsHandsetAllowed") = offInfo.IsHandSetAllowed
                dr("IsFreeOfCharge") = offInfo.IsFreeOfCharge
                dr("OfferDescription") = offInfo.OfferDescription
                dr("CurrentPricePlanCode") = offInfo.CurrentPricePlanCode
                If offInfo.PricePlan IsNot Nothing Then
                    ' A Nothing plan code is stored as an empty string rather than left null.
                    dr("Code") = IIf(offInfo.PricePlan.Code Is Nothing, "", offInfo.PricePlan.Code)
                End If
                dtFetchOffer.Rows.Add(dr)
                If dsTariffAndOptions Is Nothing Then
                    dsTariffAndOptions = New DataSet()
                End If
                If dsTariffAndOptions.Tables.Contains("tblFetchOffer") Then
                    dsTariffAndOptions.Tables.Remove("tblFetchOffer")
                End If
                dsTariffAndOptions.Merge(dtFetchOffer)
                ' The offer stays stored even when no cached product matches; only the tariff step
                ' is skipped.
                If rowArrTariff.Length = 0 Then
                    Exit Sub
                End If
                Dim selectedProduct As frmSaleConnectionWizardMVNO.Product
                ' The first match's ProductID is passed to SearchDetails. addTariff runs only when
                ' that returns True, and a False result changes nothing here.
                If SearchDetails(CLng(rowArrTariff(0).Item("ProductID")), 0, selectedProduct) Then
                    Call addTariff()
                Else

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Merges incoming proof field values into dtProofFieldValueClone, keyed on the pair ProofID
    ''' and ProofFieldID. The clone's schema is copied from the first dataset that has
    ''' tblProofFieldValue and is kept afterwards. A pair already present gets its ProofFieldValue
    ''' overwritten, and a new pair is imported as a whole row. For example, ProofID 4 with
    ''' ProofFieldID 2 arriving twice leaves one row holding the later value. A dataset without the
    ''' table changes nothing.
    ''' </summary>
    Private Sub ProofFieldValueGlobal(ByVal dsProofField As DataSet)
        If dsProofField.Tables.Contains("tblProofFieldValue") Then
            If dtProofFieldValueClone Is Nothing Then
                dtProofFieldValueClone = dsProofField.Tables("tblProofFieldValue").Clone
            End If
            If dsProofField.Tables("tblProofFieldValue").Rows.Count > 0 Then
                For Each dr As DataRow In dsProofField.Tables("tblProofFieldValue").Rows

                    ' The filter concatenates the raw values unquoted, so both IDs must be numeric
                    ' for Select to parse.
                    Dim drProofFieldValueClonerows As DataRow() = dtProofFieldValueClone.Select("ProofID = " & dr("ProofID") & " AND ProofFieldID = " & dr("ProofFieldID"))
                    If drProofFieldValueClonerows.Length > 0 Then
                        drProofFieldValueClonerows(0).Item("ProofFieldValue") = dr("ProofFieldValue")
                    Else
                        dtProofFieldValueClone.ImportRow(dr)
                    End If

                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets proof state for a newly set customer. ClearConnectionProofData runs last, so it
    ''' checks the connection proof against the grid as the earlier calls left it. Any failure is
    ''' rethrown to the caller.
    ''' </summary>
    Private Sub InitializeProofOnSetCustomer()
        Try
            ClearProofEditArea()
            PopulateProofView()
            CreateGridColumnStyle()
            ClearConnectionProofData()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Errors here are shown rather than rethrown, so InitializeProofOnSetCustomer carries on after
    ''' a failure in this step.
    ''' </summary>
    Private Sub ClearProofEditArea()
        Try
            btnProofViewFullSize.Enabled = False
            iProofID = 0
            imgProof = Nothing
            picProofPreview.Image = Nothing
            txtProofName.Text = ""
            ' The count check avoids an out-of-range SelectedIndex on an empty list.
            If cmbProofType.Items.Count > 0 Then cmbProofType.SelectedIndex = 0
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Empties dtProofConnection when the ProofID of its first row no longer appears in the table
    ''' behind dgvProof. Only row 0 is checked. dgvProof.DataSource must be a DataView, otherwise
    ''' the cast throws and the message is shown.
    ''' </summary>
    Private Sub ClearConnectionProofData()
        Try
            If dtProofConnection.Rows.Count > 0 Then
                Dim iConnProofID As Integer = dtProofConnection.Rows(0)("ProofID")
                Dim drProofCons() As DataRow = CType(dgvProof.DataSource, DataView).Table.Select("ProofID = " & iConnProofID.ToString)
                If drProofCons.Length = 0 Then
                    dtProofConnection.Clear()
                    dtProofConnection.AcceptChanges()
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Sets the caption to the network name for NetworkID followed by a resource title for the
    ''' connection type. A missing network list or row gives an empty name. A type outside the four
    ''' handled cases leaves strTitle Nothing, which concatenates as empty.
    ''' </summary>
    Private Sub SetTitleOnLoad()
        Try
            Dim strTitle As String
            Dim strNetwork As String = String.Empty
            If (cSession.NetworksList IsNot Nothing AndAlso cSession.NetworksList.Tables.Count > 0 AndAlso cSession.NetworksList.Tables(0) IsNot Nothing) Then
                Dim drNetworks As DataRow() = cSession.NetworksList.Tables(0).Select(String.Format("NetworkID={0}", NetworkID))
                If (drNetworks IsNot Nothing AndAlso drNetworks.Length > 0) Then
                    strNetwork = IIf(IsDBNull(drNetworks(0)("Name")), String.Empty, drNetworks(0)("Name"))
                End If
            End If
            ' The name is lower-cased and then any o2 is restored. For example, "O2 Business"
            ' becomes "O2 business".
            strNetwork = strNetwork.ToLower
            If ConnectionType = ConnectionTypes.NEW_ Then
                strTitle = mCommon.GetResourceString("frmSaleConnectionWizard_Text_New")
            ElseIf ConnectionType = ConnectionTypes.PREPAY Then
                strTitle = mCommon.GetResourceString("frmSaleConnectionWizard_Text_Prepay")
            ElseIf ConnectionType = ConnectionTypes.Upgrade Then
                strTitle = mCommon.GetResourceString("frmSaleConnectionWizard_Text_Upgrade")
            ElseIf ConnectionType = ConnectionTypes.Migrate Then
                strTitle = mCommon.GetResourceString("frmSaleConnectionWizard_Text_Migrate")
            End If
            If strNetwork.Contains("o2") Then strNetwork = strNetwork.Replace("o2", "O2")
            Me.Text = strNetwork & " " & strTitle
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Saves the customer through UcCustomerPanel2. On success it adopts the control's CustomerRow
    ''' as SaleCustomer and sets bMoreInfo. A success with no row still returns True but leaves
    ''' SaleCustomer unchanged.
    ''' </summary>
    Private Function UpdateCustomerUsingControl(ByVal bwithReload As Boolean) As Boolean
        Try
            Dim b As Boolean = UcCustomerPanel2.UpdateCustomer(bwithReload)
            If b Then
                Dim dr As DataRow = UcCustomerPanel2.CustomerRow
                If Not dr Is Nothing Then
                    bMoreInfo = True
                    Me.SaleCustomer = dr
                End If
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function ValidateCustomerBeforeSaveUsingControl() As Boolean
        Try
            If UcCustomerPanel2.ValidateCustomerBeforeSave(Nothing) Then
                Return True
            Else
                ' On failure the Customer tab is brought to the front so the user is returned to
                ' it.
                tcConectionWizard.SelectedTab = tcConectionWizard.TabPages("tpgCustomer")
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Hiding widens the device box and moves it and btnClearDevice into the SIM controls' space.
    ''' Showing only restores visibility, without undoing those moves. Each call with False also
    ''' adds the SIM heights again, so two hides grow the panels twice.
    ''' </summary>
    Private Sub ShowHideSIMControls(ByVal bShow As Boolean)
        Try
            pnlSIM.Visible = bShow
            txtSelectedSIM.Visible = bShow
            btnClearSIM.Visible = bShow
            If Not bShow Then
                txtSelectedDevice.Width = cmbInsurance.Width
                pnlTrackableNumbers.Height += pnlSIM.Height
                txtSelectedDevice.Height += cmbSIM.Height
                Dim loc As New Drawing.Point
                loc.Y = txtSelectedDevice.Location.Y
                loc.X = cmbInsurance.Location.X
                txtSelectedDevice.Location = loc
                loc.Y = btnClearDevice.Location.Y
                loc.X = btnViewInsurance.Location.X
                btnClearDevice.Location = loc
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The panel must be toggled before SetPreviousProofPanelHeight, which reads the new
    ''' visibility. For example, a pnlproof 300 high with an 80-high search panel becomes 220 when
    ''' search is shown and 300 again when it is hidden.
    ''' </summary>
    Private Sub ShowHideProofSearch()
        Try
            pnlProofSearch.Visible = Not pnlProofSearch.Visible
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

    Private Sub ShowHideNumberPorting(ByVal bShow As Boolean)
        Try
            If bShow Then
                ' The Contains checks stop the tab being added twice or a missing tab being
                ' removed.
                If Not tcFotter.TabPages.Contains(tpgNumberPorting) Then tcFotter.TabPages.Add(tpgNumberPorting)
            Else
                If tcFotter.TabPages.Contains(tpgNumberPorting) Then tcFotter.TabPages.Remove(tpgNumberPorting)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Number porting is hidden only for Upgrade connections and shown for every other type.
    ''' </summary>
    Private Sub ShowHideControlsOnUpdateConnection()
        Try
            Dim bHide As Boolean = False
            If Me.ConnectionType = ConnectionTypes.Upgrade Then bHide = True
            ShowHideNumberPorting(Not bHide)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Assumes visibility was just flipped: a shown search panel shrinks pnlproof by its height,
    ''' and a hidden one gives that height back.
    ''' </summary>
    Private Sub SetPreviousProofPanelHeight()
        Try
            If pnlProofSearch.Visible Then
                pnlproof.Height = pnlproof.Height - pnlProofSearch.Height
            Else
                pnlproof.Height = pnlproof.Height + pnlProofSearch.Height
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
    ''' Validates the tab being left, tpPreviousTabPage, and returns whether the move may go ahead;
    ''' bTabValidated keeps the generic result. For the customer tab, the control's MVNO check
    ''' decides the outcome alone, so a failed generic check still returns True when that check
    ''' gives an empty message. Any other tab that fails returns False and shows strTabMesg only
    ''' when it is longer than one character.
    ''' </summary>
    Private Function ValidateTabsOnChange() As Boolean
        Dim strTabMesg As String = ""
        Try
            bTabValidated = ValidateTabMandetoryFields(tpPreviousTabPage, strTabMesg)
            If bTabValidated = False Then
                If tpPreviousTabPage = frmSaleConnectionWizardMVNO.TabPages.tpCustomer Then
                    Dim strMesgreturn As String = UcCustomerPanel2.ValidateCustomerMandatoryFieldsMVNO()
                    If strMesgreturn <> "" Then
                        MessageBox.Show(strMesgreturn, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    Else
                        Return True
                    End If
                Else
                    If strTabMesg.Length > 1 Then
                        mCommon.MsgBox(strTabMesg, MsgBoxStyle.Information, "salestar connect")
                    End If
                    Return False
                End If
            Else
                If tpPreviousTabPage = frmSaleConnectionWizardMVNO.TabPages.tpCustomer Then
                    Dim strMesgreturn As String = UcCustomerPanel2.ValidateCustomerMandatoryFieldsMVNO()
                    If strMesgreturn <> "" Then
                        MessageBox.Show(strMesgreturn, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                End If

                Return True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
